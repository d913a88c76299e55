Imports System.Data.Common

''' <summary>
''' A connection to one database, named by a DSN. The DSN is looked up in GPath\ini\DSN.ini: its
''' section gives the ADO.NET provider (a DbProviderFactory type, or an invariant name registered
''' with DbProviderFactories) and the connection string. Errors are kept in GB.Error.
''' </summary>
Public Class GMDB
    Implements IDisposable

    Private mFactory As DbProviderFactory
    Private mConnection As DbConnection
    Private mTransaction As DbTransaction
    Private mTransactionLevel As Integer
    Private mTransactionResult As Boolean

    ''' <summary>
    ''' A DSN reaches a server database (SQL Server), as ODBC did.
    ''' </summary>
    Public ReadOnly Property BaseType As GDeclaration.EDBDriverType
        Get
            Return GDeclaration.EDBDriverType.DBTODBC
        End Get
    End Property

    Public Function Init(ByVal DSN As String) As Boolean
        Return Init(DSN, "", "")
    End Function

    ''' <summary>
    ''' Connects to the database Database of the server Server through the DSN's provider: they
    ''' take the place of the connection string's Server and Database when they are not empty.
    ''' </summary>
    Public Function Init(ByVal DSN As String, ByVal Server As String, ByVal Database As String) As Boolean
        Try
            Dim ConnectionString As String = ""
            mFactory = GetFactory(DSN, ConnectionString)
            If Server <> "" OrElse Database <> "" Then
                Dim Builder As New DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
                If Server <> "" Then Builder("Server") = Server
                If Database <> "" Then Builder("Database") = Database
                ConnectionString = Builder.ConnectionString
            End If
            mConnection = mFactory.CreateConnection()
            mConnection.ConnectionString = ConnectionString
            mConnection.Open()
            Return True
        Catch ex As Exception
            GBGlobal.GB.Error.InitWithString("Database connection failed", GDeclaration.EErrorLevel.ELError, "GMDB", "Init", DSN, ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The provider and connection string of a DSN; {GPath} and {AppDir} in the string are
    ''' replaced by those folders.
    ''' </summary>
    Friend Shared Function GetFactory(ByVal DSN As String, ByRef ConnectionString As String) As DbProviderFactory
        Dim Config As New GConfig
        Dim Provider As String = ""
        Config.Init(GBGlobal.GB.ConcatDirectoryFile(GBGlobal.GB.GPath, "ini\DSN.ini"))
        If Not Config.ReadString(DSN, "Provider", "", Provider) Then Throw New ArgumentException("Unknown DSN " & DSN)
        Config.ReadString(DSN, "ConnectionString", "", ConnectionString)
        ConnectionString = ConnectionString.Replace("{GPath}", GBGlobal.GB.GPath).Replace("{AppDir}", AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c))
        Dim FactoryType As Type = Type.GetType(Provider)
        If FactoryType Is Nothing Then Return DbProviderFactories.GetFactory(Provider)
        Return CType(FactoryType.GetField("Instance").GetValue(Nothing), DbProviderFactory)
    End Function

    Public Sub Close()
        If mConnection IsNot Nothing Then mConnection.Close()
        mConnection = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub

    Private Function CreateCommand(ByVal Query As String, ByVal Parameters() As Object) As DbCommand
        Dim Command As DbCommand = mConnection.CreateCommand()
        Command.CommandText = Query
        Command.Transaction = mTransaction
        For i As Integer = 0 To Parameters.Length - 1
            Dim Parameter As DbParameter = Command.CreateParameter()
            Parameter.ParameterName = "@p" & i
            If TypeOf Parameters(i) Is GBValue Then Parameter.Value = If(CType(Parameters(i), GBValue).IsNull, DBNull.Value, CType(Parameters(i), GBValue).Value) Else Parameter.Value = If(Parameters(i), DBNull.Value)
            Command.Parameters.Add(Parameter)
        Next
        Return Command
    End Function

    ''' <summary>
    ''' Runs a statement. Parameters, when given, are named @p0, @p1 ... in the query.
    ''' </summary>
    Public Function ExecuteQuery(ByVal Query As String, ByVal ParamArray Parameters() As Object) As Boolean
        Try
            Using Command As DbCommand = CreateCommand(Query, Parameters)
                Command.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            Return Failed("ExecuteQuery", Query, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs a query and returns its rows in Result and their count in Nbr.
    ''' </summary>
    Public Function ExecuteQueryWithResult(ByVal Query As String, ByRef Result As GMDBResultSet, ByRef Nbr As Integer, ByVal ParamArray Parameters() As Object) As Boolean
        Dim Table As DataTable = Nothing
        If Not ExecuteQueryWithResultNoNbr(Query, Table, Parameters) Then Return False
        Result = New GMDBResultSet(Table)
        Nbr = Table.Rows.Count
        Return True
    End Function

    Public Function ExecuteQueryWithResultNoNbr(ByVal Query As String, ByRef Table As DataTable, ByVal ParamArray Parameters() As Object) As Boolean
        Try
            Using Command As DbCommand = CreateCommand(Query, Parameters)
                Using Reader As DbDataReader = Command.ExecuteReader()
                    Table = New DataTable
                    Table.Load(Reader)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return Failed("ExecuteQueryWithResult", Query, ex)
        End Try
    End Function

    Public Function ExecuteQueryWithResultNoNbr(ByVal Query As String, ByRef Result As GMDBResultSet, ByVal ParamArray Parameters() As Object) As Boolean
        Dim Nbr As Integer
        Return ExecuteQueryWithResult(Query, Result, Nbr, Parameters)
    End Function

    ''' <summary>
    ''' Stores the content of a file in a binary column of the rows that Where selects.
    ''' </summary>
    Public Function UpdateBlob(ByVal Table As String, ByVal Column As String, ByVal Where As String, ByVal FileName As String) As Boolean
        Try
            Return ExecuteQuery("UPDATE " & Table & " SET " & Column & "=@p0 " & Where, IO.File.ReadAllBytes(FileName))
        Catch ex As Exception
            Return Failed("UpdateBlob", FileName, ex)
        End Try
    End Function

    ''' <summary>
    ''' Transactions nest: only the outermost EndTransaction commits, and it rolls back when any
    ''' level ended with False.
    ''' </summary>
    Public Function BeginTransaction() As Boolean
        Try
            If mTransactionLevel = 0 Then
                mTransaction = mConnection.BeginTransaction()
                mTransactionResult = True
            End If
            mTransactionLevel += 1
            Return True
        Catch ex As Exception
            Return Failed("BeginTransaction", "", ex)
        End Try
    End Function

    Public Function EndTransaction(ByVal Result As Boolean) As Boolean
        If mTransactionLevel = 0 Then Return False
        mTransactionResult = mTransactionResult And Result
        mTransactionLevel -= 1
        If mTransactionLevel > 0 Then Return Result
        EndTransaction = mTransactionResult
        Try
            If mTransactionResult Then mTransaction.Commit() Else mTransaction.Rollback()
        Catch ex As Exception
            EndTransaction = Failed("EndTransaction", "", ex)
        End Try
        mTransaction = Nothing
    End Function

    Private Function Failed(ByVal Method As String, ByVal Query As String, ByVal ex As Exception) As Boolean
        GBGlobal.GB.Error.InitWithString("Database error", GDeclaration.EErrorLevel.ELError, "GMDB", Method, Query, ex.Message)
        Return False
    End Function
End Class

''' <summary>
''' The rows of a query, walked with MoveFirst / MoveNext until EOF.
''' </summary>
Public Class GMDBResultSet
    Private ReadOnly mTable As DataTable
    Private mPosition As Integer
    Public ReadOnly rdoColumns As GMDBColumns

    Public Sub New(ByVal Table As DataTable)
        mTable = Table
        rdoColumns = New GMDBColumns(Me)
    End Sub

    Public ReadOnly Property EOF As Boolean
        Get
            Return mPosition >= mTable.Rows.Count
        End Get
    End Property

    Public Sub MoveFirst()
        mPosition = 0
    End Sub

    Public Sub MoveNext()
        mPosition += 1
    End Sub

    Public Sub Close()
        mPosition = mTable.Rows.Count
    End Sub

    Public Function get_rdoColumns(ByVal Name As Object) As GMDBColumn
        Return rdoColumns(Name)
    End Function

    Friend ReadOnly Property Row As DataRow
        Get
            Return mTable.Rows(mPosition)
        End Get
    End Property
End Class

Public Class GMDBColumns
    Private ReadOnly mResult As GMDBResultSet

    Friend Sub New(ByVal Result As GMDBResultSet)
        mResult = Result
    End Sub

    ''' <summary>
    ''' The column of the current row, by name or index.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Name As Object) As GMDBColumn
        Get
            If TypeOf Name Is String Then Return New GMDBColumn(mResult.Row(CStr(Name)))
            Return New GMDBColumn(mResult.Row(CInt(Name)))
        End Get
    End Property
End Class

Public Class GMDBColumn
    Public ReadOnly Value As Object

    Friend Sub New(ByVal V As Object)
        Value = V
    End Sub
End Class

''' <summary>
''' Browses the SQL servers and their databases through the provider of the DSN "SQLServer".
''' </summary>
Public Class GSQLServer
    Private mConnection As DbConnection

    Public Shared Function GetAvailableServerNames() As String()
        Dim Names As New List(Of String)
        Dim Enumerator As DbDataSourceEnumerator = GMDB.GetFactory("SQLServer", "").CreateDataSourceEnumerator()
        If Enumerator Is Nothing Then Return Names.ToArray()
        For Each Row As DataRow In Enumerator.GetDataSources().Rows
            Names.Add(CStr(Row("ServerName")) & If(IsDBNull(Row("InstanceName")), "", "\" & CStr(Row("InstanceName"))))
        Next
        Return Names.ToArray()
    End Function

    ''' <summary>
    ''' {Server}, {User} and {Password} in the DSN's connection string take the given values.
    ''' </summary>
    Public Function Connect(ByVal Server As String, ByVal User As String, ByVal Password As String) As Boolean
        Try
            Dim ConnectionString As String = ""
            mConnection = GMDB.GetFactory("SQLServer", ConnectionString).CreateConnection()
            mConnection.ConnectionString = ConnectionString.Replace("{Server}", Server).Replace("{User}", User).Replace("{Password}", Password)
            mConnection.Open()
            Return True
        Catch ex As Exception
            GBGlobal.GB.Error.InitWithString("Database connection failed", GDeclaration.EErrorLevel.ELError, "GSQLServer", "Connect", Server, ex.Message)
            Return False
        End Try
    End Function

    Public Function GetDatabaseNames() As String()
        Dim Names As New List(Of String)
        For Each Row As DataRow In mConnection.GetSchema("Databases").Rows
            Names.Add(CStr(Row("database_name")))
        Next
        Return Names.ToArray()
    End Function

    Public Sub Disconnect()
        If mConnection IsNot Nothing Then mConnection.Close()
    End Sub
End Class
