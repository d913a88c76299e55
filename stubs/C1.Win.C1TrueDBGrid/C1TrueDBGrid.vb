Imports System.ComponentModel
Imports System.Xml

' Stand-in for the ComponentOne True DBGrid for WinForms (C1.Win.C1TrueDBGrid): a grid over
' System.Windows.Forms.DataGridView with the members that the suite's forms use.

''' <summary>
''' Grid showing the rows of a DataTable, DataView or list. Columns (C1DataColumn) name the field
''' they show (DataField); a bookmark is the row's index in the bound list. The DataGridView runs
''' in virtual mode: cells are read from the list each time they are drawn, so Refresh and
''' RefetchRow show what the list holds now.
''' </summary>
Public Class C1TrueDBGrid
    Inherits DataGridView

    Private mColumns As C1DataColumnCollection
    Private mSplits As SplitCollection
    Private mSelectedRows As SelectedRowCollection
    Private mHeadingStyle As Style
    Private mDataSource As Object
    Private mList As IList
    Private mProps As PropertyDescriptorCollection
    Private mPropBag As String
    Private mMultiSelect As MultiSelectEnum = MultiSelectEnum.Simple
    Private mBinding As Boolean
    Private mUserMove As Boolean

    Public Event HeadClick As EventHandler(Of ColEventArgs)
    Public Event RowColChange As EventHandler(Of RowColChangeEventArgs)
    Public Event SelChange As EventHandler(Of CancelEventArgs)
    Public Event FormatText As EventHandler(Of FormatTextEventArgs)
    Public Event ButtonClick As EventHandler(Of ColEventArgs)
    Public Event ComboSelect As EventHandler(Of ColEventArgs)
    Public Event BeforeColUpdate As EventHandler(Of BeforeColUpdateEventArgs)
    Public Event AfterColUpdate As EventHandler(Of ColEventArgs)
    Public Event Change As EventHandler

    ' Designer settings that only describe the original control's look; kept, not used.
    Public Property AllowColSelect As Boolean = True
    Public Property AllowFilter As Boolean = True
    Public Property AllowRowSelect As Boolean = True
    Public Property AllowSort As Boolean = True
    Public Property CaptionHeight As Integer
    Public Property ExtendRightColumn As Boolean
    Public Property GroupByCaption As String
    Public Property MarqueeStyle As MarqueeEnum
    Public ReadOnly Property Images As New List(Of Image)
    Public ReadOnly Property PrintInfo As New PrintInfo
    Public ReadOnly Property PreviewInfo As New PreviewInfo

    Public Sub New()
        VirtualMode = True
        AutoGenerateColumns = False
        AllowUserToAddRows = False
        AllowUserToDeleteRows = False
        SelectionMode = DataGridViewSelectionMode.FullRowSelect
        EnableHeadersVisualStyles = False
        mColumns = New C1DataColumnCollection(Me)
        mSplits = New SplitCollection(Me)
        mSelectedRows = New SelectedRowCollection(Me)
        mHeadingStyle = New Style(ColumnHeadersDefaultCellStyle)
    End Sub

#Region "Layout"
    Public Shadows ReadOnly Property Columns As C1DataColumnCollection
        Get
            Return mColumns
        End Get
    End Property

    Friend ReadOnly Property GridColumns As DataGridViewColumnCollection
        Get
            Return MyBase.Columns
        End Get
    End Property

    Public ReadOnly Property Splits As SplitCollection
        Get
            Return mSplits
        End Get
    End Property

    Public ReadOnly Property HeadingStyle As Style
        Get
            Return mHeadingStyle
        End Get
    End Property

    Public Property AllowColMove As Boolean
        Get
            Return AllowUserToOrderColumns
        End Get
        Set(ByVal value As Boolean)
            AllowUserToOrderColumns = value
        End Set
    End Property

    Public Property AllowRowSizing As RowSizingEnum
        Get
            Return If(AllowUserToResizeRows, RowSizingEnum.AllRows, RowSizingEnum.None)
        End Get
        Set(ByVal value As RowSizingEnum)
            AllowUserToResizeRows = value <> RowSizingEnum.None
        End Set
    End Property

    Public Property AllowUpdate As Boolean
        Get
            Return Not [ReadOnly]
        End Get
        Set(ByVal value As Boolean)
            [ReadOnly] = Not value
        End Set
    End Property

    Public Shadows Property MultiSelect As MultiSelectEnum
        Get
            Return mMultiSelect
        End Get
        Set(ByVal value As MultiSelectEnum)
            mMultiSelect = value
            MyBase.MultiSelect = value <> MultiSelectEnum.None
        End Set
    End Property

    Public Property RecordSelectors As Boolean
        Get
            Return RowHeadersVisible
        End Get
        Set(ByVal value As Boolean)
            RowHeadersVisible = value
        End Set
    End Property

    Public ReadOnly Property RecordSelectorWidth As Integer
        Get
            Return RowHeadersWidth
        End Get
    End Property

    ''' <summary>
    ''' Height of the rows; 0 fits them to the font. Rows keep at least the font's height and a
    ''' margin: the DataGridView does not draw the text of a lower row.
    ''' </summary>
    Public Property RowHeight As Integer
        Get
            Return RowTemplate.Height
        End Get
        Set(ByVal value As Integer)
            value = Math.Max(value, Font.Height + 2)
            RowTemplate.Height = value
            For Each r As DataGridViewRow In Rows
                r.Height = value
            Next
        End Set
    End Property

    ''' <summary>
    ''' A designer sets RowHeight before the font: the minimum is applied again for the new font.
    ''' </summary>
    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
        MyBase.OnFontChanged(e)
        RowHeight = RowHeight
    End Sub

    ''' <summary>
    ''' The design-time layout. Read from it: each C1DataColumn element (attributes Caption,
    ''' DataField, NumberFormat; a ValueItems child with Translate="True"), then, in the same
    ''' order, the C1DisplayColumn elements (children Visible, Width, Button, Locked).
    ''' </summary>
    Public Property PropBag As String
        Get
            Return mPropBag
        End Get
        Set(ByVal value As String)
            mPropBag = value
            If String.IsNullOrEmpty(value) Then Exit Property
            Dim doc As New XmlDocument
            doc.LoadXml(value)
            mColumns.Clear()
            For Each n As XmlElement In doc.GetElementsByTagName("C1DataColumn")
                Dim c As New C1DataColumn(n.GetAttribute("Caption"), n.GetAttribute("DataField"), GetType(String))
                c.NumberFormat = n.GetAttribute("NumberFormat")
                Dim vi As XmlElement = n("ValueItems")
                c.ValueItems.Translate = vi IsNot Nothing AndAlso vi.GetAttribute("Translate") = "True"
                mColumns.Add(c)
            Next
            Dim i As Integer = 0
            For Each n As XmlElement In doc.GetElementsByTagName("C1DisplayColumn")
                If i >= mColumns.Count Then Exit For
                With mColumns(i).Display
                    If n("Visible") IsNot Nothing Then .Visible = CBool(n("Visible").InnerText)
                    If n("Width") IsNot Nothing Then .Width = CInt(n("Width").InnerText)
                    If n("Button") IsNot Nothing Then .Button = CBool(n("Button").InnerText)
                    If n("Locked") IsNot Nothing Then .Locked = CBool(n("Locked").InnerText)
                End With
                i += 1
            Next
        End Set
    End Property
#End Region

#Region "Data"
    Public Shadows Property DataSource As Object
        Get
            Return mDataSource
        End Get
        Set(ByVal value As Object)
            SetDataBinding(value, "", True)
        End Set
    End Property

    ''' <summary>
    ''' Binds the grid to a list or a table (the suite gives them directly: dataMember is "").
    ''' Unless holdFields keeps the columns there are, one column is made per field of the list,
    ''' captioned with the field's name. No RowColChange or SelChange is raised meanwhile.
    ''' </summary>
    Public Sub SetDataBinding(ByVal dataSource As Object, ByVal dataMember As String, ByVal holdFields As Boolean)
        mBinding = True
        Try
            If Not holdFields OrElse mColumns.Count = 0 Then
                mDataSource = Nothing
                mColumns.Clear()
                Dim fields As PropertyDescriptorCollection = GetFields(GetList(dataSource))
                If fields IsNot Nothing Then
                    For Each p As PropertyDescriptor In fields
                        mColumns.Add(New C1DataColumn(p.Name, p.Name, p.PropertyType))
                    Next
                End If
            End If
            mDataSource = dataSource
            Reload()
        Finally
            mBinding = False
        End Try
    End Sub

    ''' <summary>
    ''' A table gives its default view.
    ''' </summary>
    Private Shared Function GetList(ByVal source As Object) As IList
        If TypeOf source Is IListSource Then Return CType(source, IListSource).GetList()
        Return TryCast(source, IList)
    End Function

    ''' <summary>
    ''' The fields of a view, else of the list's item type, else of its first item.
    ''' </summary>
    Private Shared Function GetFields(ByVal list As IList) As PropertyDescriptorCollection
        If list Is Nothing Then Return Nothing
        If TypeOf list Is ITypedList Then Return CType(list, ITypedList).GetItemProperties(Nothing)
        Dim item As Reflection.PropertyInfo = list.GetType().GetProperty("Item", New Type() {GetType(Integer)})
        Dim t As Type = If(item Is Nothing, GetType(Object), item.PropertyType)
        If t Is GetType(Object) AndAlso list.Count > 0 Then t = list(0).GetType()
        Return TypeDescriptor.GetProperties(t)
    End Function

    ''' <summary>
    ''' Reads the list again and sets the row count to it.
    ''' </summary>
    Friend Sub Reload()
        mList = GetList(mDataSource)
        mProps = GetFields(mList)
        Dim n As Integer = If(mList Is Nothing OrElse MyBase.Columns.Count = 0, 0, mList.Count)
        If MyBase.RowCount <> n Then MyBase.RowCount = n
        Invalidate()
    End Sub

    Public Overrides Sub Refresh()
        Reload()
        MyBase.Refresh()
    End Sub

    ''' <summary>
    ''' Draws the current row again from the list.
    ''' </summary>
    Public Sub RefetchRow()
        If Row >= 0 Then InvalidateRow(Row)
    End Sub

    ''' <summary>
    ''' Ends the edit of the current cell, writing its value to the list.
    ''' </summary>
    Public Shadows Sub Update()
        EndEdit()
    End Sub

    Private Function Field(ByVal col As C1DataColumn) As PropertyDescriptor
        If mProps Is Nothing OrElse String.IsNullOrEmpty(col.DataField) Then Return Nothing
        Return mProps.Find(col.DataField, True)
    End Function

    Friend Function GetValue(ByVal row As Integer, ByVal col As C1DataColumn) As Object
        Dim p As PropertyDescriptor = Field(col)
        If p Is Nothing OrElse row < 0 OrElse row >= mList.Count Then Return Nothing
        Return p.GetValue(mList(row))
    End Function

    ''' <summary>
    ''' Writes a value to the list; a value that the field cannot take leaves the old one.
    ''' </summary>
    Friend Sub PutValue(ByVal row As Integer, ByVal col As C1DataColumn, ByVal value As Object)
        Dim p As PropertyDescriptor = Field(col)
        If p Is Nothing OrElse p.IsReadOnly OrElse row < 0 OrElse row >= mList.Count Then Exit Sub
        Try
            If value IsNot Nothing AndAlso p.PropertyType IsNot GetType(Object) AndAlso Not p.PropertyType.IsInstanceOfType(value) Then
                value = p.Converter.ConvertFromString(Convert.ToString(value))
            End If
            p.SetValue(mList(row), value)
        Catch ex As Exception
        End Try
        InvalidateRow(row)
    End Sub

    ''' <summary>
    ''' The text shown in a cell: the value, translated by the column's ValueItems, then passed to
    ''' FormatText when the column's NumberFormat is "FormatText Event".
    ''' </summary>
    Friend Function CellText(ByVal row As Integer, ByVal col As C1DataColumn) As String
        If mList Is Nothing OrElse row < 0 OrElse row >= mList.Count Then Return ""
        Dim s As String = Convert.ToString(GetValue(row, col))
        If col.ValueItems.Translate Then
            For Each vi As ValueItem In col.ValueItems.Values
                If Convert.ToString(vi.Value) = s Then
                    s = Convert.ToString(vi.DisplayValue)
                    Exit For
                End If
            Next
        End If
        If col.NumberFormat = "FormatText Event" Then
            Dim e As New FormatTextEventArgs(mColumns.IndexOf(col), row, s)
            RaiseEvent FormatText(Me, e)
            s = e.Value
        End If
        Return s
    End Function

    ''' <summary>
    ''' A value entered in a cell: BeforeColUpdate may refuse or change it (through the column's
    ''' Value: the text typed, "" when empty), then it is written and AfterColUpdate follows.
    ''' Chosen from the value list, it is first announced by ComboSelect and Change.
    ''' </summary>
    Private Sub CommitValue(ByVal row As Integer, ByVal col As C1DataColumn, ByVal value As Object, ByVal fromList As Boolean)
        Dim idx As Integer = mColumns.IndexOf(col)
        Dim b As New BeforeColUpdateEventArgs(idx, GetValue(row, col))
        col.EditValue = If(fromList, value, Convert.ToString(value))
        col.Editing = True
        Try
            If fromList Then
                RaiseEvent ComboSelect(Me, New ColEventArgs(idx))
                RaiseEvent Change(Me, EventArgs.Empty)
            End If
            RaiseEvent BeforeColUpdate(Me, b)
            If Not b.Cancel Then
                PutValue(row, col, col.EditValue)
                RaiseEvent AfterColUpdate(Me, New ColEventArgs(idx))
            End If
        Finally
            col.Editing = False
        End Try
    End Sub
#End Region

#Region "Position and selection"
    ''' <summary>
    ''' Index of the current row in the list, -1 when there is none.
    ''' </summary>
    Public Property Bookmark As Integer
        Get
            Return Row
        End Get
        Set(ByVal value As Integer)
            If value >= MyBase.RowCount Then Reload()
            If value < 0 OrElse value >= MyBase.RowCount Then Exit Property
            Dim c As Integer = Col
            If c < 0 OrElse Not MyBase.Columns(c).Visible Then
                Dim first As DataGridViewColumn = MyBase.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
                If first Is Nothing Then Exit Property
                c = first.Index
            End If
            CurrentCell = Rows(value).Cells(c)
        End Set
    End Property

    Public ReadOnly Property Row As Integer
        Get
            Return If(CurrentCell Is Nothing, -1, CurrentCell.RowIndex)
        End Get
    End Property

    Public ReadOnly Property Col As Integer
        Get
            Return If(CurrentCell Is Nothing, -1, CurrentCell.ColumnIndex)
        End Get
    End Property

    Public Sub MoveFirst()
        Bookmark = 0
    End Sub

    Public Sub MovePrevious()
        If Row > 0 Then Bookmark = Row - 1
    End Sub

    ''' <summary>
    ''' Moves to the row offset rows from bookmark; a row that does not exist is an error.
    ''' </summary>
    Public Sub MoveRelative(ByVal offset As Integer, ByVal bookmark As Integer)
        Dim target As Integer = bookmark + offset
        If target < 0 OrElse target >= MyBase.RowCount Then Throw New ArgumentOutOfRangeException("bookmark")
        Me.Bookmark = target
    End Sub

    ''' <summary>
    ''' Number of rows that the grid's height shows, the last one possibly in part.
    ''' </summary>
    Public ReadOnly Property VisibleRows As Integer
        Get
            Dim h As Integer = ClientSize.Height - If(ColumnHeadersVisible, ColumnHeadersHeight, 0)
            Return Math.Min(MyBase.RowCount, Math.Max(0, CInt(Math.Ceiling(h / RowTemplate.Height))))
        End Get
    End Property

    ''' <summary>
    ''' The row under a vertical position of the grid, -1 when none is.
    ''' </summary>
    Public Function RowContaining(ByVal y As Integer) As Integer
        For i As Integer = 0 To MyBase.RowCount - 1
            Dim r As Rectangle = GetRowDisplayRectangle(i, False)
            If r.Height > 0 AndAlso y >= r.Top AndAlso y < r.Bottom Then Return i
        Next
        Return -1
    End Function

    Public Function RowTop(ByVal row As Integer) As Integer
        Return GetRowDisplayRectangle(row, False).Top
    End Function

    Public Shadows ReadOnly Property SelectedRows As SelectedRowCollection
        Get
            Return mSelectedRows
        End Get
    End Property

    Friend Function SelectedIndexes() As List(Of Integer)
        Dim l As New List(Of Integer)
        For Each r As DataGridViewRow In MyBase.SelectedRows
            l.Add(r.Index)
        Next
        l.Sort()
        Return l
    End Function
#End Region

#Region "DataGridView events"
    Protected Overrides Sub OnCellValueNeeded(ByVal e As DataGridViewCellValueEventArgs)
        e.Value = GetValue(e.RowIndex, mColumns(e.ColumnIndex))
        MyBase.OnCellValueNeeded(e)
    End Sub

    Protected Overrides Sub OnCellFormatting(ByVal e As DataGridViewCellFormattingEventArgs)
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            e.Value = CellText(e.RowIndex, mColumns(e.ColumnIndex))
            e.FormattingApplied = True
        End If
        MyBase.OnCellFormatting(e)
    End Sub

    Protected Overrides Sub OnCellValuePushed(ByVal e As DataGridViewCellValueEventArgs)
        CommitValue(e.RowIndex, mColumns(e.ColumnIndex), e.Value, False)
        MyBase.OnCellValuePushed(e)
    End Sub

    ''' <summary>
    ''' Button cells and cells with a value list are not typed in: they are edited by
    ''' ButtonClick or from the list.
    ''' </summary>
    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        Dim c As C1DataColumn = mColumns(e.ColumnIndex)
        If c.Display.Button OrElse c.ValueItems.Values.Count > 0 Then e.Cancel = True
        MyBase.OnCellBeginEdit(e)
    End Sub

    Protected Overrides Sub OnCellClick(ByVal e As DataGridViewCellEventArgs)
        MyBase.OnCellClick(e)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim c As C1DataColumn = mColumns(e.ColumnIndex)
        If c.Display.Button Then
            RaiseEvent ButtonClick(Me, New ColEventArgs(e.ColumnIndex))
        ElseIf c.ValueItems.Values.Count > 0 AndAlso Not [ReadOnly] AndAlso Not c.Display.Locked Then
            ShowValueList(e.RowIndex, c)
        End If
    End Sub

    ''' <summary>
    ''' Drops the column's value list under the cell; the item chosen becomes the cell's value.
    ''' </summary>
    Private Sub ShowValueList(ByVal row As Integer, ByVal col As C1DataColumn)
        Dim menu As New ContextMenuStrip
        For Each vi As ValueItem In col.ValueItems.Values
            menu.Items.Add(Convert.ToString(vi.DisplayValue)).Tag = vi
        Next
        AddHandler menu.ItemClicked, Sub(s, a) CommitValue(row, col, CType(a.ClickedItem.Tag, ValueItem).Value, True)
        Dim r As Rectangle = GetCellDisplayRectangle(mColumns.IndexOf(col), row, False)
        menu.Show(Me, New Point(r.Left, r.Bottom))
    End Sub

    ''' <summary>
    ''' Button cells get a small button at their right.
    ''' </summary>
    Protected Overrides Sub OnCellPainting(ByVal e As DataGridViewCellPaintingEventArgs)
        MyBase.OnCellPainting(e)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse Not mColumns(e.ColumnIndex).Display.Button Then Exit Sub
        e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
        Dim b As Rectangle = e.CellBounds
        ControlPaint.DrawComboButton(e.Graphics, New Rectangle(b.Right - 18, b.Top + 1, 16, b.Height - 3), ButtonState.Normal)
        e.Handled = True
    End Sub

    Protected Overrides Sub OnColumnHeaderMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
        MyBase.OnColumnHeaderMouseClick(e)
        RaiseEvent HeadClick(Me, New ColEventArgs(e.ColumnIndex))
    End Sub

    Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
        MyBase.OnCurrentCellChanged(e)
        If Not mBinding AndAlso Not mUserMove Then RaiseEvent RowColChange(Me, New RowColChangeEventArgs)
    End Sub

    ''' <summary>
    ''' A click or a key moves the current cell before the selection follows it: RowColChange
    ''' waits until both have moved, so that SelectedRows no longer holds the row that was left.
    ''' </summary>
    Private Sub UserMove(ByVal move As Action)
        Dim before As Point = CurrentCellAddress
        mUserMove = True
        Try
            move()
        Finally
            mUserMove = False
        End Try
        If CurrentCellAddress <> before Then RaiseEvent RowColChange(Me, New RowColChangeEventArgs)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        UserMove(Sub() MyBase.OnMouseDown(e))
    End Sub

    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        Dim done As Boolean
        UserMove(Sub() done = MyBase.ProcessDataGridViewKey(e))
        Return done
    End Function

    Protected Overrides Sub OnSelectionChanged(ByVal e As EventArgs)
        MyBase.OnSelectionChanged(e)
        If Not mBinding Then RaiseEvent SelChange(Me, New CancelEventArgs)
    End Sub

    ''' <summary>
    ''' Change follows each change that the user makes to the text of a cell being edited.
    ''' </summary>
    Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
        MyBase.OnEditingControlShowing(e)
        RemoveHandler e.Control.TextChanged, AddressOf OnEditTextChanged
        AddHandler e.Control.TextChanged, AddressOf OnEditTextChanged
    End Sub

    Private Sub OnEditTextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If IsCurrentCellInEditMode AndAlso CType(sender, Control).Text <> Convert.ToString(CurrentCell.FormattedValue) Then RaiseEvent Change(Me, EventArgs.Empty)
    End Sub
#End Region

End Class
