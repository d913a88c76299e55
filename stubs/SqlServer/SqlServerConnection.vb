' Stands in for a SQL Server connection (SqlConnection): the database is the SQLite file named by
' "Data Source"; it is created when missing, and the "Schema" scripts (paths joined by |) are run once each.
' The server is this machine: a "Server" must name it, and a "Database" other than the Data Source's
' is the file of that name beside it, which must exist.

''' <summary>
''' Connection string: Data Source=&lt;sqlite file&gt;[;Schema=&lt;sql file&gt;|&lt;sql file&gt;...][;Server=&lt;this machine&gt;][;Database=&lt;name&gt;].
''' </summary>
Public Class SqlServerConnection
    Inherits DbConnection

    Friend ReadOnly Inner As New SqliteConnection
    Private mConnectionString As String = ""
    Private mDataSource As String = ""
    Private mSchema As String = ""
    Private mServer As String = ""
    Private mMustExist As Boolean

    Shared Sub New()
        SqliteFunction.RegisterFunction(GetType(LeftStrFunction))
        SqliteFunction.RegisterFunction(GetType(LenFunction))
        SqliteFunction.RegisterFunction(GetType(GetDateFunction))
    End Sub

    Public Overrides Property ConnectionString As String
        Get
            Return mConnectionString
        End Get
        Set(value As String)
            Dim b As New DbConnectionStringBuilder With {.ConnectionString = value}
            mConnectionString = value
            mDataSource = If(b.ContainsKey("Data Source"), CStr(b("Data Source")), "")
            mSchema = If(b.ContainsKey("Schema"), CStr(b("Schema")), "")
            mServer = If(b.ContainsKey("Server"), CStr(b("Server")), "")
            Dim database As String = If(b.ContainsKey("Database"), CStr(b("Database")), "")
            mMustExist = database <> "" AndAlso Not database.Equals(Path.GetFileNameWithoutExtension(mDataSource), StringComparison.OrdinalIgnoreCase)
            If mMustExist Then
                mDataSource = Path.Combine(Path.GetDirectoryName(mDataSource), database & ".db")
                mSchema = ""
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property Database As String
        Get
            Return Path.GetFileNameWithoutExtension(mDataSource)
        End Get
    End Property

    Public Overrides ReadOnly Property DataSource As String
        Get
            Return mDataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion As String
        Get
            Return Inner.ServerVersion
        End Get
    End Property

    Public Overrides ReadOnly Property State As ConnectionState
        Get
            Return Inner.State
        End Get
    End Property

    ''' <summary>
    ''' Opens the file and runs each schema script that exists and has not run on it yet (the
    ''' table SchemaScript remembers them), so a script that another program ships is added when
    ''' that program first connects. A new file is removed again if a script fails.
    ''' </summary>
    Public Overrides Sub Open()
        If mServer <> "" AndAlso Array.IndexOf({"localhost", ".", "(local)", "127.0.0.1", Environment.MachineName.ToLower}, mServer.ToLower) < 0 Then
            Throw New InvalidOperationException("SQL Server """ & mServer & """ was not found or was not accessible: this machine is the only server.")
        End If
        Dim isNew As Boolean = Not File.Exists(mDataSource)
        If isNew AndAlso mMustExist Then
            Throw New InvalidOperationException("Cannot open database """ & Database & """ requested by the login. The login failed.")
        End If
        If isNew Then Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(mDataSource)))
        Inner.ConnectionString = (New DbConnectionStringBuilder From {{"Data Source", mDataSource}}).ConnectionString
        Inner.Open()
        If mSchema = "" Then Return
        Try
            Using c As New SqliteCommand("CREATE TABLE IF NOT EXISTS SchemaScript (Name TEXT PRIMARY KEY)", Inner)
                c.ExecuteNonQuery()
            End Using
            For Each script As String In mSchema.Split("|"c)
                Dim name As String = Path.GetFileName(script)
                Using c As New SqliteCommand("SELECT COUNT(*) FROM SchemaScript WHERE Name=@n", Inner)
                    c.Parameters.AddWithValue("@n", name)
                    If Not File.Exists(script) OrElse CLng(c.ExecuteScalar()) > 0 Then Continue For
                End Using
                Using c As New SqlServerCommand With {.Connection = Me, .CommandText = File.ReadAllText(script)}
                    c.ExecuteNonQuery()
                End Using
                Using c As New SqliteCommand("INSERT INTO SchemaScript VALUES (@n)", Inner)
                    c.Parameters.AddWithValue("@n", name)
                    c.ExecuteNonQuery()
                End Using
            Next
        Catch
            Inner.Close()
            If isNew Then File.Delete(mDataSource)
            Throw
        End Try
    End Sub

    Public Overrides Sub Close()
        Inner.Close()
    End Sub

    Public Overrides Sub ChangeDatabase(databaseName As String)
        Throw New NotSupportedException("SqlServer stand-in: ChangeDatabase")
    End Sub

    Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
        Return Inner.BeginTransaction(isolationLevel)
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Return New SqlServerCommand With {.Connection = Me}
    End Function

    ''' <summary>
    ''' "Databases" lists the .db files beside the connected one (column database_name).
    ''' </summary>
    Public Overrides Function GetSchema(collectionName As String) As DataTable
        If collectionName <> "Databases" Then Return MyBase.GetSchema(collectionName)
        Dim t As New DataTable(collectionName)
        t.Columns.Add("database_name")
        For Each f As String In Directory.GetFiles(Path.GetDirectoryName(Path.GetFullPath(mDataSource)), "*.db")
            t.Rows.Add(Path.GetFileNameWithoutExtension(f))
        Next
        Return t
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then Inner.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
