Imports C1.Win.C1TrueDBGrid

''' <summary>
''' A list window's grid (List) filled with the rows of a query (Req) run on the DSN given to Init.
''' </summary>
Public Class GTDBGrid
    Public List As C1TrueDBGrid
    Public Req As String = ""
    ''' <summary>
    ''' The values of Req's parameters @p0, @p1 ...
    ''' </summary>
    Public ReqParameters() As Object = {}
    ''' <summary>
    ''' The number of rows of the last fill; -1 when its query failed (the error is in GB.Error).
    ''' </summary>
    Public RowCount As Integer = -1
    Private mDSN As String = ""

    ''' <summary>
    ''' Fills the list from Req on DSN; the grid gets a column per field of the query unless it has
    ''' columns already. Columns and Ratio, the original grid's layout, are left to the callers,
    ''' which size the columns themselves.
    ''' </summary>
    Public Function Init(ByVal DSN As String, Optional ByVal Columns As Integer = 0, Optional ByVal Ratio As Double = 0) As Boolean
        mDSN = DSN
        Return Refresh()
    End Function

    ''' <summary>
    ''' Runs Req again and shows its rows; the columns and their layout stay.
    ''' </summary>
    Public Function Refresh() As Boolean
        Dim MDB As New GMDB
        Dim Table As DataTable = Nothing
        RowCount = -1
        If Not MDB.Init(mDSN) Then Return False
        Dim Ok As Boolean = MDB.ExecuteQueryWithResultNoNbr(Req, Table, ReqParameters)
        MDB.Close()
        If Not Ok Then Return False
        List.SetDataBinding(Table, "", True)
        RowCount = Table.Rows.Count
        Return True
    End Function

    Public Property MultipleSelect As Boolean
        Get
            Return List.MultiSelect <> MultiSelectEnum.None
        End Get
        Set(ByVal value As Boolean)
            List.MultiSelect = If(value, MultiSelectEnum.Simple, MultiSelectEnum.None)
        End Set
    End Property

    ''' <summary>
    ''' The bookmarks of the selected rows.
    ''' </summary>
    Public ReadOnly Property SelBookmarks As SelectedRowCollection
        Get
            Return List.SelectedRows
        End Get
    End Property

    Public Sub SelectAllRows()
        For i As Integer = 0 To List.RowCount - 1
            List.SelectedRows.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' The suite's flat look: single borders around the grid, its headings and its cells.
    ''' </summary>
    Public Shared Sub SetFlatStyle(ByVal Grid As C1TrueDBGrid)
        Grid.BorderStyle = BorderStyle.FixedSingle
        Grid.CellBorderStyle = DataGridViewCellBorderStyle.Single
        Grid.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        Grid.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
    End Sub
End Class

''' <summary>
''' Helpers of the programs' windows.
''' </summary>
Public Module MainWindow
    ''' <summary>
    ''' The suite's standard grid: the flat look; an editable grid edits in place, a read-only one
    ''' highlights the whole current row.
    ''' </summary>
    Public Sub SetStandardStyle(ByVal Grid As C1TrueDBGrid, ByVal Editable As Boolean)
        GTDBGrid.SetFlatStyle(Grid)
        Grid.AllowUpdate = Editable
        Grid.MarqueeStyle = If(Editable, MarqueeEnum.FloatingEditor, MarqueeEnum.HighlightRow)
    End Sub
End Module
