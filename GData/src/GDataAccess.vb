Imports System.Reflection

''' <summary>
''' Reading G7 rows into objects: each table is named as its class without the leading G
''' (GUnit -> Unit), and each column fills the field of the same name.
''' </summary>
Friend Module GDataAccess

    Friend Function TableOf(ByVal Obj As Object) As String
        Return Obj.GetType.Name.Substring(1)
    End Function

    ''' <summary>
    ''' Copies the columns of Row into the fields of the same name of Obj.
    ''' </summary>
    Friend Sub Fill(ByVal Obj As Object, ByVal Row As DataRow)
        For Each Field As FieldInfo In Obj.GetType.GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            If Not Row.Table.Columns.Contains(Field.Name) Then Continue For
            Dim V As Object = Row(Field.Name)
            If TypeOf Field.GetValue(Obj) Is GBValue Then
                CType(Field.GetValue(Obj), GBValue).SQLToVB(V)
            ElseIf IsDBNull(V) Then
                Field.SetValue(Obj, Nothing)
            Else
                Dim T As Type = If(Nullable.GetUnderlyingType(Field.FieldType), Field.FieldType)
                Field.SetValue(Obj, If(T.IsEnum, [Enum].ToObject(T, V), Convert.ChangeType(V, T)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The condition on CompanyCode (or Column) for the company @p0, and with WithSuppliers for
    ''' the companies that supply its configuration.
    ''' </summary>
    Friend Function CompanyCondition(ByVal WithSuppliers As Boolean, Optional ByVal Column As String = "CompanyCode") As String
        If Not WithSuppliers Then Return Column & "=@p0"
        Return "(" & Column & "=@p0 OR " & Column & " IN (SELECT Supplier_CompanyCode FROM ConfigSupplier WHERE CompanyCode=@p0))"
    End Function

    ''' <summary>
    ''' The items of the rows of Query (columns Code, CompanyCode and Label or Name); with WithCode
    ''' the label starts with the code.
    ''' </summary>
    Friend Function MakeList(ByVal Query As String, ByVal WithCode As Boolean, ByVal ParamArray P() As Object) As GItemList
        Dim List As New GItemList
        Dim Table As DataTable = Nothing
        If Not GD.MDB.ExecuteQueryWithResultNoNbr(Query, Table, P) Then Return List
        For Each Row As DataRow In Table.Rows
            Dim Code As String = GBString.ConvertFromSQL(Row("Code"))
            Dim Label As String = GBString.ConvertFromSQL(Row(If(Table.Columns.Contains("Label"), "Label", "Name")))
            List.Add(New GItem(Code, GBString.ConvertFromSQL(Row("CompanyCode")), If(WithCode, Code & " ", "") & Label))
        Next
        Return List
    End Function

    ''' <summary>
    ''' The items of a table for a company (with its suppliers), or for all companies when Company
    ''' is Nothing; Condition may add a test on @p1 = Value.
    ''' </summary>
    Friend Function TableList(ByVal Table As String, ByVal Company As GCompany, ByVal WithSuppliers As Boolean, ByVal WithCode As Boolean, Optional ByVal Condition As String = "", Optional ByVal Value As Object = Nothing) As GItemList
        If Company Is Nothing Then Return MakeList("SELECT * FROM " & Table & " ORDER BY CompanyCode, Code", WithCode)
        Dim Query As String = "SELECT * FROM " & Table & " WHERE " & CompanyCondition(WithSuppliers) & Condition & " ORDER BY CompanyCode, Code"
        If Condition = "" Then Return MakeList(Query, WithCode, Company.Code)
        Return MakeList(Query, WithCode, Company.Code, Value)
    End Function
End Module

''' <summary>
''' The rows of FindFirst... searches, handed out one by one by FindNext...: one search per kind
''' of object.
''' </summary>
Friend Class GSearch
    Private ReadOnly mRows As New Dictionary(Of Type, Queue(Of DataRow))

    Public Function FirstOf(ByVal Obj As Object, ByVal Query As String, ByVal ParamArray P() As Object) As Boolean
        Dim Table As DataTable = Nothing
        If Not GD.MDB.ExecuteQueryWithResultNoNbr(Query, Table, P) Then Return False
        mRows(Obj.GetType) = New Queue(Of DataRow)(Table.Rows.Cast(Of DataRow))
        Return [Next](Obj)
    End Function

    ''' <summary>
    ''' Searches the rows of the object's table of the company (with its suppliers), or of every
    ''' company when CompanyCode is Nothing.
    ''' </summary>
    Public Function First(ByVal Obj As Object, ByVal CompanyCode As GBString, ByVal WithSuppliers As Boolean) As Boolean
        If CompanyCode Is Nothing Then Return FirstOf(Obj, "SELECT * FROM " & TableOf(Obj) & " ORDER BY CompanyCode, Code")
        Return FirstOf(Obj, "SELECT * FROM " & TableOf(Obj) & " WHERE " & CompanyCondition(WithSuppliers) & " ORDER BY CompanyCode, Code", CompanyCode)
    End Function

    Public Function [Next](ByVal Obj As Object) As Boolean
        Dim Rows As Queue(Of DataRow) = Nothing
        If Not mRows.TryGetValue(Obj.GetType, Rows) OrElse Rows.Count = 0 Then Return False
        Fill(Obj, Rows.Dequeue)
        Return True
    End Function
End Class
