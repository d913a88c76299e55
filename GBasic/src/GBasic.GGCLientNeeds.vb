' Members that GGCLient's files call and GBasic lacked, added by the GGCLient helper (GBasic was
' not its folder): the lead may fold them into the classes' own files.

Partial Class GBValue
    ''' <summary>
    ''' Reads a result column as the database returns it.
    ''' </summary>
    Public Sub SQLToVB(ByVal Column As GMDBColumn)
        Value = Column.Value
    End Sub
End Class

Partial Class GBString
    ''' <summary>
    ''' A copy of another value.
    ''' </summary>
    Public Sub New(ByVal V As GBValue)
        Value = V.Value
    End Sub
End Class

Partial Class GBBoolean
    ''' <summary>
    ''' Reads a flag column, whatever the driver stores it as.
    ''' </summary>
    Public Overloads Sub SQLToVB(ByVal Column As GMDBColumn, ByVal BaseType As GDeclaration.EDBDriverType)
        Value = Column.Value
    End Sub
End Class

Partial Class GBasicFile
    Public Function IsAccessible(ByVal ForWriting As Boolean) As Boolean
        Return GBGlobal.GB.FileIsAccessible(Path, ForWriting)
    End Function
End Class

Partial Class GMDB
    ''' <summary>
    ''' Runs a query and returns its rows, without their count.
    ''' </summary>
    Public Function ExecuteQueryWithResultNoNbr(ByVal Query As String, ByRef Result As GMDBResultSet, ByVal ParamArray Parameters() As Object) As Boolean
        Dim Nbr As Integer
        Return ExecuteQueryWithResult(Query, Result, Nbr, Parameters)
    End Function
End Class
