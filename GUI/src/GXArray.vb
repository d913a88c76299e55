Imports C1.Win.C1TrueDBGrid

''' <summary>
''' A two-dimensional array of values (rows, columns) that a grid shows and edits: the grid is
''' bound to the array's table, so a value edited in the grid is the array's value. Indexes start
''' at the lower bounds given to Redim (0 otherwise).
''' </summary>
Public Class GXArray
    Private ReadOnly mTable As New DataTable
    Private mFirstRow As Integer
    Private mFirstCol As Integer

    ''' <summary>
    ''' Makes the array rows FirstRow to LastRow by columns FirstCol to LastCol, all empty;
    ''' LastRow below FirstRow gives no row.
    ''' </summary>
    Public Sub [Redim](ByVal FirstRow As Integer, ByVal LastRow As Integer, ByVal FirstCol As Integer, ByVal LastCol As Integer)
        mTable.Rows.Clear()
        mTable.Columns.Clear()
        mFirstRow = FirstRow
        mFirstCol = FirstCol
        AddColumn(GetType(Object), LastCol - FirstCol + 1)
        NumberOfRows = LastRow - FirstRow + 1
    End Sub

    ''' <summary>
    ''' Adds Count columns at the end, holding values of ColumnType.
    ''' </summary>
    Public Sub AddColumn(ByVal ColumnType As Type, ByVal Count As Integer)
        For i As Integer = 1 To Count
            mTable.Columns.Add(NewColumnName(), ColumnType)
        Next
    End Sub

    Private Function NewColumnName() As String
        Dim i As Integer = mTable.Columns.Count
        While mTable.Columns.Contains("C" & i)
            i += 1
        End While
        Return "C" & i
    End Function

    Public Property NumberOfRows As Integer
        Get
            Return mTable.Rows.Count
        End Get
        Set(ByVal value As Integer)
            While mTable.Rows.Count < value
                mTable.Rows.Add(mTable.NewRow())
            End While
            While mTable.Rows.Count > Math.Max(value, 0)
                mTable.Rows.RemoveAt(mTable.Rows.Count - 1)
            End While
        End Set
    End Property

    ''' <summary>
    ''' The value of a cell; Nothing when it is empty.
    ''' </summary>
    Public Property Value(ByVal Row As Integer, ByVal Col As Integer) As Object
        Get
            Dim V As Object = mTable.Rows(Row - mFirstRow)(Col - mFirstCol)
            Return If(IsDBNull(V), Nothing, V)
        End Get
        Set(ByVal V As Object)
            mTable.Rows(Row - mFirstRow)(Col - mFirstCol) = If(V, DBNull.Value)
        End Set
    End Property

    ''' <summary>
    ''' Inserts an empty row (Dimension 1) or column (Dimension 2) at Index; what was there moves
    ''' one place on.
    ''' </summary>
    Public Sub Insert(ByVal Dimension As Integer, ByVal Index As Integer)
        If Dimension = 1 Then
            mTable.Rows.InsertAt(mTable.NewRow(), Index - mFirstRow)
        Else
            mTable.Columns.Add(NewColumnName(), GetType(Object)).SetOrdinal(Index - mFirstCol)
        End If
    End Sub

    ''' <summary>
    ''' Removes the row (Dimension 1) or column (Dimension 2) at Index; what follows moves one
    ''' place back.
    ''' </summary>
    Public Sub Delete(ByVal Dimension As Integer, ByVal Index As Integer)
        If Dimension = 1 Then
            mTable.Rows.RemoveAt(Index - mFirstRow)
        Else
            mTable.Columns.RemoveAt(Index - mFirstCol)
        End If
    End Sub

    ''' <summary>
    ''' Shows the array in Grid: the grid's columns show the array's columns in order (a grid
    ''' without columns gets one per array column).
    ''' </summary>
    Public Sub BindToGrid(ByVal Grid As C1TrueDBGrid)
        For i As Integer = 0 To Math.Min(Grid.Columns.Count, mTable.Columns.Count) - 1
            Grid.Columns(i).DataField = mTable.Columns(i).ColumnName
        Next
        Grid.DataSource = mTable
    End Sub
End Class
