''' <summary>
''' Runs T-SQL through the stand-in, loaded the way GBasic loads a DSN's provider.
''' </summary>
Public Class SqlServerTests
    Implements IDisposable

    Private ReadOnly mFolder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))

    Private Const Schema As String =
        "CREATE TABLE T (Code CHAR(6) PRIMARY KEY, Name VARCHAR(20), N INT);" & vbLf &
        "INSERT INTO T VALUES ('A', 'Alpha', 1); INSERT INTO T VALUES ('B', 'Beta', 2); INSERT INTO T VALUES ('C', NULL, 3);" & vbLf &
        "CREATE VIEW V AS (SELECT Code FROM T) UNION (SELECT Name FROM T WHERE Name IS NOT NULL);"

    ''' <summary>
    ''' A new database in a new folder, created from the schema script on first connect.
    ''' </summary>
    Private Function Connect(Optional ByRef factory As DbProviderFactory = Nothing) As DbConnection
        Directory.CreateDirectory(mFolder)
        File.WriteAllText(Path.Combine(mFolder, "schema.sql"), Schema)
        factory = CType(Type.GetType("SqlServer.SqlServerFactory, SqlServer").GetField("Instance").GetValue(Nothing), DbProviderFactory)
        Dim c As DbConnection = factory.CreateConnection()
        c.ConnectionString = "Data Source=" & Path.Combine(mFolder, "G7.db") & ";Schema=" & Path.Combine(mFolder, "schema.sql")
        c.Open()
        Return c
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(mFolder, True)
    End Sub

    <Theory>
    <InlineData("SELECT COUNT(*) FROM (SELECT TOP 2 c.* FROM (SELECT TOP 3 Code FROM T ORDER BY Code DESC) AS c ORDER BY Code) AS x", "2")>
    <InlineData("SELECT DISTINCT TOP 1 Code FROM T ORDER BY Code DESC", "C")>
    <InlineData("SELECT Code+' '+Name FROM T WHERE N = 1", "A Alpha")>
    <InlineData("SELECT LTRIM(RTRIM(Name)) + ' (' + Code + ')' FROM T WHERE N = 2", "Beta (B)")>
    <InlineData("SELECT Code + Name FROM T WHERE N = 1", "AAlpha")>
    <InlineData("SELECT N + N FROM T WHERE N = 2", "4")>
    <InlineData("SELECT Left(Code + '     ', 3) + '|' FROM T WHERE N = 1", "A  |")>
    <InlineData("SELECT LEN('ab  ')", "2")>
    <InlineData("SELECT ISNULL(Name, 'none') FROM T WHERE N = 3", "none")>
    <InlineData("SELECT COUNT(*) FROM V", "5")>
    Public Sub TranslatesTSql(sql As String, expected As String)
        Using c As DbConnection = Connect(), k As DbCommand = c.CreateCommand()
            k.CommandText = sql
            Assert.Equal(expected, CStr(k.ExecuteScalar()))
        End Using
    End Sub

    <Fact>
    Public Sub GetDateIsLocalTimeText()
        Using c As DbConnection = Connect(), k As DbCommand = c.CreateCommand()
            k.CommandText = "SELECT GETDATE()"
            Dim d As Date = Date.ParseExact(CStr(k.ExecuteScalar()), "yyyy-MM-dd HH:mm:ss", Nothing)
            Assert.True(Math.Abs((Now - d).TotalSeconds) < 5)
        End Using
    End Sub

    <Fact>
    Public Sub LoadsEveryRowOfAJoin()
        Using c As DbConnection = Connect(), k As DbCommand = c.CreateCommand()
            k.CommandText = "SELECT a.Code FROM T AS a, T AS b"
            Dim t As New DataTable
            t.Load(k.ExecuteReader())
            Assert.Equal(9, t.Rows.Count)
        End Using
    End Sub

    <Theory>
    <InlineData("SELECT CONVERT(VARCHAR, N) FROM T")>
    <InlineData("SELECT TOP (1) Code FROM T")>
    <InlineData("SELECT Unknown + 1 FROM T")>
    Public Sub RefusesWhatItCannotTranslate(sql As String)
        Using c As DbConnection = Connect(), k As DbCommand = c.CreateCommand()
            k.CommandText = sql
            Assert.Contains("cannot translate", Assert.Throws(Of NotSupportedException)(Function() k.ExecuteNonQuery()).Message)
        End Using
    End Sub

    <Fact>
    Public Sub FillsThroughAdapterAndBrowsesServer()
        Dim factory As DbProviderFactory = Nothing
        Using c As DbConnection = Connect(factory), a As DbDataAdapter = factory.CreateDataAdapter()
            a.SelectCommand = c.CreateCommand()
            a.SelectCommand.CommandText = "SELECT TOP 2 Code + '-' + Name AS L FROM T ORDER BY N"
            Dim t As New DataTable
            a.Fill(t)
            Assert.Equal({"A-Alpha", "B-Beta"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("L"))))
            Assert.Equal(Environment.MachineName, factory.CreateDataSourceEnumerator().GetDataSources().Rows(0)("ServerName"))
            Assert.Equal("G7", c.GetSchema("Databases").Rows(0)("database_name"))
        End Using
    End Sub
End Class
