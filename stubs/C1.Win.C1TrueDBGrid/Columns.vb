Imports System.Collections.ObjectModel

' Stand-in for the ComponentOne True DBGrid for WinForms (C1.Win.C1TrueDBGrid): its columns,
' display columns, split, styles and value items.

''' <summary>
''' A grid column: the field it shows and how its values are translated.
''' </summary>
Public Class C1DataColumn
    ' Cells are typed in as text: BeforeColUpdate checks the text (see C1TrueDBGrid.CommitValue).
    Friend ReadOnly Column As New DataGridViewTextBoxColumn With {.SortMode = DataGridViewColumnSortMode.NotSortable, .ValueType = GetType(String)}
    Friend ReadOnly Display As C1DisplayColumn
    Friend Grid As C1TrueDBGrid
    ' While a value entered is being checked and written, Value is that value (typed: its text).
    Friend Editing As Boolean
    Friend EditValue As Object

    Public Property DataField As String = ""
    ''' <summary>
    ''' "FormatText Event" makes the grid raise FormatText for the column's cells.
    ''' </summary>
    Public Property NumberFormat As String = ""
    Public ReadOnly Property ValueItems As New ValueItems

    ''' <summary>
    ''' dataType is the field's type; values are shown as the list holds them.
    ''' </summary>
    Public Sub New(ByVal caption As String, ByVal dataField As String, ByVal dataType As Type)
        Display = New C1DisplayColumn(Me)
        Me.Caption = caption
        Me.DataField = dataField
    End Sub

    Public Property Caption As String
        Get
            Return Column.HeaderText
        End Get
        Set(ByVal value As String)
            Column.HeaderText = value
        End Set
    End Property

    ''' <summary>
    ''' The value in the current row.
    ''' </summary>
    Public Property Value As Object
        Get
            If Editing Then Return EditValue
            Return Grid.GetValue(Grid.Row, Me)
        End Get
        Set(ByVal value As Object)
            If Editing Then
                EditValue = value
            Else
                Grid.PutValue(Grid.Row, Me, value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text shown in the current row.
    ''' </summary>
    Public ReadOnly Property Text As String
        Get
            Return Grid.CellText(Grid.Row, Me)
        End Get
    End Property

    Public Function CellText(ByVal row As Integer) As String
        Return Grid.CellText(row, Me)
    End Function
End Class

Public Class C1DataColumnCollection
    Inherits Collection(Of C1DataColumn)

    Private mGrid As C1TrueDBGrid

    Friend Sub New(ByVal Grid As C1TrueDBGrid)
        mGrid = Grid
    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As C1DataColumn)
        MyBase.InsertItem(index, item)
        item.Grid = mGrid
        mGrid.GridColumns.Insert(index, item.Column)
        mGrid.Reload()
    End Sub

    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        mGrid.GridColumns.Remove(Me(index).Column)
        MyBase.RemoveItem(index)
    End Sub

    Protected Overrides Sub ClearItems()
        mGrid.GridColumns.Clear()
        MyBase.ClearItems()
    End Sub
End Class

''' <summary>
''' How a column is shown.
''' </summary>
Public Class C1DisplayColumn
    Private mColumn As C1DataColumn

    Public ReadOnly Property Style As Style
    Public ReadOnly Property HeadingStyle As Style
    ''' <summary>
    ''' The cells show a button; a click on them raises ButtonClick.
    ''' </summary>
    Public Property Button As Boolean

    Friend Sub New(ByVal Column As C1DataColumn)
        mColumn = Column
        Style = New Style(Column.Column.DefaultCellStyle)
        HeadingStyle = New Style(Column.Column.HeaderCell.Style)
    End Sub

    Public Property Width As Integer
        Get
            Return mColumn.Column.Width
        End Get
        Set(ByVal value As Integer)
            mColumn.Column.Width = value
        End Set
    End Property

    Public Property Visible As Boolean
        Get
            Return mColumn.Column.Visible
        End Get
        Set(ByVal value As Boolean)
            mColumn.Column.Visible = value
        End Set
    End Property

    Public Property Locked As Boolean
        Get
            Return mColumn.Column.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            mColumn.Column.ReadOnly = value
        End Set
    End Property
End Class

Public Class C1DisplayColumnCollection
    Private mGrid As C1TrueDBGrid

    Friend Sub New(ByVal Grid As C1TrueDBGrid)
        mGrid = Grid
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As C1DisplayColumn
        Get
            Return mGrid.Columns(index).Display
        End Get
    End Property

    ''' <summary>
    ''' The display column of the column with this data field or caption.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As C1DisplayColumn
        Get
            For Each c As C1DataColumn In mGrid.Columns
                If c.DataField = name OrElse c.Caption = name Then Return c.Display
            Next
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return mGrid.Columns.Count
        End Get
    End Property
End Class

''' <summary>
''' The grid's one split (view of the columns).
''' </summary>
Public Class Split
    Private mGrid As C1TrueDBGrid

    Public ReadOnly Property DisplayColumns As C1DisplayColumnCollection

    Friend Sub New(ByVal Grid As C1TrueDBGrid)
        mGrid = Grid
        DisplayColumns = New C1DisplayColumnCollection(Grid)
    End Sub

    Public Property ColumnCaptionHeight As Integer
        Get
            Return mGrid.ColumnHeadersHeight
        End Get
        Set(ByVal value As Integer)
            mGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
            mGrid.ColumnHeadersHeight = value
        End Set
    End Property

    Public ReadOnly Property ExtendRightColumn As Boolean
        Get
            Return mGrid.ExtendRightColumn
        End Get
    End Property
End Class

Public Class SplitCollection
    Private mSplit As Split

    Friend Sub New(ByVal Grid As C1TrueDBGrid)
        mSplit = New Split(Grid)
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As Split
        Get
            If index <> 0 Then Throw New ArgumentOutOfRangeException("index")
            Return mSplit
        End Get
    End Property
End Class

''' <summary>
''' Look of cells or headings, kept in the DataGridView's cell style.
''' </summary>
Public Class Style
    Private mStyle As DataGridViewCellStyle
    Private mAlign As AlignHorzEnum = AlignHorzEnum.General

    Friend Sub New(ByVal CellStyle As DataGridViewCellStyle)
        mStyle = CellStyle
    End Sub

    Public Property HorizontalAlignment As AlignHorzEnum
        Get
            Return mAlign
        End Get
        Set(ByVal value As AlignHorzEnum)
            mAlign = value
            Select Case value
                Case AlignHorzEnum.Near : mStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case AlignHorzEnum.Center : mStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case AlignHorzEnum.Far : mStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case Else : mStyle.Alignment = DataGridViewContentAlignment.NotSet
            End Select
        End Set
    End Property

    Public Property WrapText As Boolean
        Get
            Return mStyle.WrapMode = DataGridViewTriState.True
        End Get
        Set(ByVal value As Boolean)
            mStyle.WrapMode = If(value, DataGridViewTriState.True, DataGridViewTriState.False)
        End Set
    End Property

    Public Property BackColor As Color
        Get
            Return mStyle.BackColor
        End Get
        Set(ByVal value As Color)
            mStyle.BackColor = value
        End Set
    End Property

    Public Property ForeColor As Color
        Get
            Return mStyle.ForeColor
        End Get
        Set(ByVal value As Color)
            mStyle.ForeColor = value
        End Set
    End Property
End Class

''' <summary>
''' The values a column can hold, each with the text shown for it when Translate is on; a column
''' with values is edited by choosing one of them.
''' </summary>
Public Class ValueItems
    Public Property Translate As Boolean
    Public Property Values As New ValueItemCollection
End Class

Public Class ValueItemCollection
    Inherits Collection(Of ValueItem)
End Class

Public Class ValueItem
    Public Property Value As Object
    Public Property DisplayValue As Object

    Public Sub New()
    End Sub

    Public Sub New(ByVal value As Object, ByVal displayValue As Object)
        Me.Value = value
        Me.DisplayValue = displayValue
    End Sub
End Class

''' <summary>
''' The selected rows, as bookmarks in ascending order.
''' </summary>
Public Class SelectedRowCollection
    Implements IEnumerable

    Private mGrid As C1TrueDBGrid

    Friend Sub New(ByVal Grid As C1TrueDBGrid)
        mGrid = Grid
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return mGrid.SelectedIndexes().Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As Integer
        Get
            Return mGrid.SelectedIndexes()(index)
        End Get
    End Property

    Public Function IndexOf(ByVal bookmark As Integer) As Integer
        Return mGrid.SelectedIndexes().IndexOf(bookmark)
    End Function

    Public Sub Add(ByVal bookmark As Integer)
        mGrid.Rows(bookmark).Selected = True
    End Sub

    Public Sub Clear()
        mGrid.ClearSelection()
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mGrid.SelectedIndexes().GetEnumerator()
    End Function
End Class

Public Class PrintInfo
    Public Property PageSettings As Printing.PageSettings
End Class

Public Class PreviewInfo
    Public Property Location As Point
    Public Property Size As Size
    Public Property ZoomFactor As Double
End Class

Public Class ColEventArgs
    Inherits EventArgs

    Public ReadOnly Property ColIndex As Integer

    Public Sub New(ByVal ColIndex As Integer)
        Me.ColIndex = ColIndex
    End Sub
End Class

Public Class BeforeColUpdateEventArgs
    Inherits ColEventArgs

    Public ReadOnly Property OldValue As Object
    Public Property Cancel As Boolean

    Public Sub New(ByVal ColIndex As Integer, ByVal OldValue As Object)
        MyBase.New(ColIndex)
        Me.OldValue = OldValue
    End Sub
End Class

''' <summary>
''' FormatText: Value is the text to show in the cell of row Row and column ColIndex.
''' </summary>
Public Class FormatTextEventArgs
    Inherits ColEventArgs

    Public ReadOnly Property Row As Integer
    Public Property Value As String

    Public Sub New(ByVal ColIndex As Integer, ByVal Row As Integer, ByVal Value As String)
        MyBase.New(ColIndex)
        Me.Row = Row
        Me.Value = Value
    End Sub
End Class

Public Class RowColChangeEventArgs
    Inherits EventArgs
End Class

Public Class CancelEventArgs
    Inherits System.ComponentModel.CancelEventArgs
End Class

Public Enum AlignHorzEnum
    General
    Near
    Center
    Far
End Enum

Public Enum MarqueeEnum
    DottedCellBorder
    SolidCellBorder
    HighlightRow
    FloatingEditor
End Enum

Public Enum MultiSelectEnum
    None
    Simple
End Enum

Public Enum RowSizingEnum
    None
    AllRows
End Enum
