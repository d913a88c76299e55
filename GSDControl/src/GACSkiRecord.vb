Imports System.Reflection

''' <summary>
''' A row of an access-control table. The public fields of the class are its columns, under the
''' same names in the control database (table ACSki...) and on SD370; Key is the column that
''' identifies the row (with Identity, AddNew numbers it). Errors are kept in GB.Error (GGSDC.Error).
''' </summary>
Public MustInherit Class GACSkiRecord
    Private ReadOnly mTable As String
    Private ReadOnly mSDTable As String
    Private ReadOnly mKey As String
    Private ReadOnly mIdentity As Boolean

    Protected Sub New(ByVal Table As String, ByVal SDTable As String, Optional ByVal Key As String = "SDInternalRef", Optional ByVal Identity As Boolean = False)
        mTable = Table
        mSDTable = SDTable
        mKey = Key
        mIdentity = Identity
    End Sub

    ''' <summary>
    ''' Adds the row to the control database; with GCommit in a transaction of its own.
    ''' </summary>
    Public Overridable Function AddNew(Optional ByVal GCommit As Boolean = True) As Boolean
        Return Commit(False, GCommit, Function() Insert(False))
    End Function

    Public Overridable Function Update(Optional ByVal GCommit As Boolean = True) As Boolean
        Return Commit(False, GCommit, Function() Save(False))
    End Function

    Public Overridable Function Delete(Optional ByVal GCommit As Boolean = True) As Boolean
        Return Commit(False, GCommit, Function() Remove(False))
    End Function

    Private Function TableOf(ByVal OnSD370 As Boolean) As String
        Return If(OnSD370, mSDTable, mTable)
    End Function

    Friend Function KeyOf() As Object
        Return ParameterOf(Me, Me.GetType.GetField(mKey))
    End Function

    ''' <summary>
    ''' Reads the first row of the table (of SD370 with OnSD370) that Where selects.
    ''' </summary>
    Friend Function Load(ByVal OnSD370 As Boolean, ByVal Where As String, ByVal ParamArray P() As Object) As Boolean
        Return LoadRow(Me, OnSD370, TableOf(OnSD370), Where, P)
    End Function

    Friend Function Find(ByVal OnSD370 As Boolean, ByVal Key As Object) As Boolean
        Return Load(OnSD370, mKey & "=@p0", Key)
    End Function

    Friend Function Insert(ByVal OnSD370 As Boolean) As Boolean
        If mIdentity Then
            Dim Table As DataTable = Nothing
            If Not Query(OnSD370, "SELECT MAX(" & mKey & ") AS Last FROM " & TableOf(OnSD370), Table) Then Return False
            Me.GetType.GetField(mKey).SetValue(Me, If(IsDBNull(Table.Rows(0)("Last")), 0, CInt(Table.Rows(0)("Last"))) + 1)
        End If
        Return InsertRow(Me, OnSD370, TableOf(OnSD370))
    End Function

    ''' <summary>
    ''' Writes every column of the row that has this key.
    ''' </summary>
    Friend Function Save(ByVal OnSD370 As Boolean) As Boolean
        Dim Sets As New List(Of String), P As New List(Of Object)
        For Each Field As FieldInfo In ColumnsOf(Me)
            Sets.Add(Field.Name & "=@p" & P.Count)
            P.Add(ParameterOf(Me, Field))
        Next
        P.Add(KeyOf)
        Return Execute(OnSD370, "UPDATE " & TableOf(OnSD370) & " SET " & String.Join(",", Sets) & " WHERE " & mKey & "=@p" & (P.Count - 1), P.ToArray)
    End Function

    Friend Function Remove(ByVal OnSD370 As Boolean) As Boolean
        Return Execute(OnSD370, "DELETE FROM " & TableOf(OnSD370) & " WHERE " & mKey & "=@p0", KeyOf)
    End Function

    ''' <summary>
    ''' Writes the row whether or not it is there yet.
    ''' </summary>
    Friend Function Replace(ByVal OnSD370 As Boolean) As Boolean
        Return Remove(OnSD370) AndAlso Insert(OnSD370)
    End Function

    Private Shared Function ColumnsOf(ByVal Obj As Object) As FieldInfo()
        Return Obj.GetType.GetFields(BindingFlags.Instance Or BindingFlags.Public)
    End Function

    ''' <summary>
    ''' The value of a column as a query parameter.
    ''' </summary>
    Private Shared Function ParameterOf(ByVal Obj As Object, ByVal Field As FieldInfo) As Object
        Dim V As Object = Field.GetValue(Obj)
        If V IsNot Nothing AndAlso V.GetType.IsEnum Then Return CInt(V)
        Return V
    End Function

    ''' <summary>
    ''' Copies the columns of Row into the public fields of the same name of Obj.
    ''' </summary>
    Friend Shared Sub Fill(ByVal Obj As Object, ByVal Row As DataRow)
        For Each Field As FieldInfo In ColumnsOf(Obj)
            If Not Row.Table.Columns.Contains(Field.Name) Then Continue For
            Dim V As Object = Row(Field.Name)
            If TypeOf Field.GetValue(Obj) Is GBString AndAlso IsDBNull(V) Then
                CType(Field.GetValue(Obj), GBString).Value = ""
            ElseIf TypeOf Field.GetValue(Obj) Is GBValue Then
                CType(Field.GetValue(Obj), GBValue).SQLToVB(V)
            ElseIf IsDBNull(V) Then
                Field.SetValue(Obj, If(Field.FieldType Is GetType(String), "", Nothing))
            Else
                Dim T As Type = If(Nullable.GetUnderlyingType(Field.FieldType), Field.FieldType)
                Field.SetValue(Obj, If(T.IsEnum, [Enum].ToObject(T, V), Convert.ChangeType(V, T)))
            End If
        Next
    End Sub

    Friend Shared Function LoadRow(ByVal Obj As Object, ByVal OnSD370 As Boolean, ByVal Table As String, ByVal Where As String, ByVal ParamArray P() As Object) As Boolean
        Dim Rows As DataTable = Nothing
        If Not Query(OnSD370, "SELECT * FROM " & Table & " WHERE " & Where, Rows, P) Then Return False
        If Rows.Rows.Count = 0 Then
            GB.Error.InitWithString("Record not found", GBasic.GDeclaration.EErrorLevel.ELError, Obj.GetType.Name, "Find", Table & " " & Where & " " & String.Join(",", P))
            Return False
        End If
        Fill(Obj, Rows.Rows(0))
        Return True
    End Function

    Friend Shared Function InsertRow(ByVal Obj As Object, ByVal OnSD370 As Boolean, ByVal Table As String) As Boolean
        Dim Names As New List(Of String), Values As New List(Of String), P As New List(Of Object)
        For Each Field As FieldInfo In ColumnsOf(Obj)
            Names.Add(Field.Name)
            Values.Add("@p" & P.Count)
            P.Add(ParameterOf(Obj, Field))
        Next
        Return Execute(OnSD370, "INSERT INTO " & Table & " (" & String.Join(",", Names) & ") VALUES (" & String.Join(",", Values) & ")", P.ToArray)
    End Function

    ''' <summary>
    ''' Runs Action inside a transaction of the control database (of SD370 with OnSD370) when
    ''' GCommit is True.
    ''' </summary>
    Friend Shared Function Commit(ByVal OnSD370 As Boolean, ByVal GCommit As Boolean, ByVal Action As Func(Of Boolean)) As Boolean
        Dim MDB As GMDB = MDBOf(OnSD370)
        If MDB Is Nothing OrElse GCommit AndAlso Not MDB.BeginTransaction() Then Return False
        Dim Ok As Boolean = Action()
        If GCommit Then Ok = MDB.EndTransaction(Ok) AndAlso Ok
        Return Ok
    End Function

    ''' <summary>
    ''' The connection to the control database, or to SD370 (Nothing, with the error set, when
    ''' SD370 is not connected).
    ''' </summary>
    Friend Shared Function MDBOf(ByVal OnSD370 As Boolean) As GMDB
        If Not OnSD370 Then Return GSDGlobal.GGSDC.MDB
        If GSDGlobal.GGSD370.MDB Is Nothing Then GB.Error.InitWithString("Not connected to the access-control server", GBasic.GDeclaration.EErrorLevel.ELError, "GGSD370", "MDB")
        Return GSDGlobal.GGSD370.MDB
    End Function

    Friend Shared Function Execute(ByVal OnSD370 As Boolean, ByVal Sql As String, ByVal ParamArray P() As Object) As Boolean
        Dim MDB As GMDB = MDBOf(OnSD370)
        Return MDB IsNot Nothing AndAlso MDB.ExecuteQuery(Sql, P)
    End Function

    Friend Shared Function Query(ByVal OnSD370 As Boolean, ByVal Sql As String, ByRef Table As DataTable, ByVal ParamArray P() As Object) As Boolean
        Dim MDB As GMDB = MDBOf(OnSD370)
        Return MDB IsNot Nothing AndAlso MDB.ExecuteQueryWithResultNoNbr(Sql, Table, P)
    End Function

    ''' <summary>
    ''' The records of the rows of Sql, each made by New T; Nothing when the query fails.
    ''' </summary>
    Friend Shared Function ReadAll(Of T As New)(ByVal OnSD370 As Boolean, ByVal Sql As String, ByVal ParamArray P() As Object) As T()
        Dim Table As DataTable = Nothing
        If Not Query(OnSD370, Sql, Table, P) Then Return Nothing
        Return Table.Rows.Cast(Of DataRow).Select(Function(Row)
                                                       Dim Record As New T
                                                       Fill(Record, Row)
                                                       Return Record
                                                   End Function).ToArray
    End Function
End Class

''' <summary>
''' The rows of a FindFirst... search, handed out one by one by FindNext...
''' </summary>
Friend Class GCursor
    Private mRows As New Queue(Of DataRow)
    Public LastRow As DataRow

    Public Function First(ByVal OnSD370 As Boolean, ByVal Record As Object, ByVal Sql As String, ByVal ParamArray P() As Object) As Boolean
        Dim Table As DataTable = Nothing
        mRows.Clear()
        If Not GACSkiRecord.Query(OnSD370, Sql, Table, P) Then Return False
        mRows = New Queue(Of DataRow)(Table.Rows.Cast(Of DataRow))
        Return [Next](Record)
    End Function

    Public Function [Next](ByVal Record As Object) As Boolean
        If mRows.Count = 0 Then Return False
        LastRow = mRows.Dequeue
        GACSkiRecord.Fill(Record, LastRow)
        Return True
    End Function
End Class

''' <summary>
''' A keyed collection as the callers use it: Add(Item, Key, Before, After), Item(index from 1),
''' ExistItem / FindItem / Remove by key (a key is compared as text).
''' </summary>
Public Class GCollection(Of T)
    Implements IEnumerable(Of T)
    Private ReadOnly mItems As New Collection

    Public Sub Add(ByVal Item As T, Optional ByVal Key As Object = Nothing, Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
        mItems.Add(Item, If(Key Is Nothing, Nothing, CStr(Key)), Before, After)
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return mItems.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As T
        Get
            Return CType(mItems(Index), T)
        End Get
    End Property

    Public Function ExistItem(ByVal Key As Object) As Boolean
        Return mItems.Contains(CStr(Key))
    End Function

    Public Function FindItem(ByVal Key As Object) As T
        If ExistItem(Key) Then Return CType(mItems(CStr(Key)), T)
        Return Nothing
    End Function

    Public Sub Remove(ByVal Key As Object)
        mItems.Remove(CStr(Key))
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
        Return mItems.Cast(Of T).GetEnumerator
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class

Public Class GCollectionInteger
    Inherits GCollection(Of Integer)
End Class

Public Class GCollectionGACSkiCustomerType
    Inherits GCollection(Of GACSkiCustomerType)
End Class

Public Class GCollectionGACSkiValidity
    Inherits GCollection(Of GACSkiValidity)
End Class

Public Class GCollectionGACSkiTicket
    Inherits GCollection(Of GACSkiTicket)
End Class

Public Class GCollectionGACSkiCustomerTypeLink
    Inherits GCollection(Of GACSkiCustomerTypeLink)
End Class

Public Class GCollectionGACSkiValidityLink
    Inherits GCollection(Of GACSkiValidityLink)
End Class
