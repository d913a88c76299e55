Imports Xunit
Imports GBasic

Public Class GBasicTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so TestSite.Prepare runs before every test here,
    ''' and its returned folder is the root that the ini, Message and Local paths below are built
    ''' from.
    ''' </summary>
    Private ReadOnly mSite As String = TestSite.Prepare()

    ''' <summary>
    ''' Writes a "Test" section into DSN.ini before GMDB.Init reads that section by name, so the two
    ''' WriteString calls must come first. It then drops and recreates Item, so every test starts
    ''' with an empty table whose five columns are in the order that the positional INSERTs rely on.
    ''' </summary>
    Private Function OpenTestDatabase() As GMDB
        Dim Config As New GConfig
        Config.Init(IO.Path.Combine(mSite, "ini", "DSN.ini"))
        Config.WriteString("Test", "Provider", "SqlServer.SqlServerFactory, SqlServer")
        Config.WriteString("Test", "ConnectionString", "Data Source={GPath}/Database/Test.db")
        Dim MDB As New GMDB
        Assert.True(MDB.Init("Test"))
        ' The result is not asserted; only the CREATE below has to succeed.
        MDB.ExecuteQuery("DROP TABLE IF EXISTS Item")
        Assert.True(MDB.ExecuteQuery("CREATE TABLE Item (Code VARCHAR(10), Label VARCHAR(50), Price FLOAT, Valid BIT, Created DATETIME)"))
        Return MDB
    End Function

    <Fact>
    Public Sub QueryWalksRowsAndValuesReadBack()
        Dim MDB As GMDB = OpenTestDatabase()
        Dim Label As New GBString("O'Neil"), Valid As New GBBoolean(True), Created As New GBDate(#2026-12-01 08:30:00#)
        ' Builds a literal INSERT from the values' own SQL renderings: the label's apostrophe is
        ' doubled inside quotes (see ValueTypesRenderSQL), and the boolean and date renderings
        ' depend on the database's driver type.
        Assert.True(MDB.ExecuteQuery("INSERT INTO Item VALUES ('A'," & Label.VBtoSQL & ",1.5," & Valid.VBtoSQL(MDB.BaseType) & "," & Created.DateTimeVBtoSQL(MDB.BaseType) & ")"))
        ' The @p0 to @p4 placeholders are bound in order to the trailing arguments; the empty
        ' GBString and GBDate go in as NULL, which the second row reads back as IsNull and
        ' DateIsNull.
        Assert.True(MDB.ExecuteQuery("INSERT INTO Item VALUES (@p0, @p1, @p2, @p3, @p4)", "B", New GBString, 2.25, False, New GBDate))
        Dim Result As GMDBResultSet = Nothing, Nbr As Integer
        ' ORDER BY Code puts row 'A' first and row 'B' second; Nbr receives the row count, 2.
        Assert.True(MDB.ExecuteQueryWithResult("SELECT * FROM Item ORDER BY Code", Result, Nbr))
        Assert.Equal(2, Nbr)
        Dim Read As New GBString, ReadValid As New GBBoolean, ReadDate As New GBDate, Price As New GBDouble
        ' The default indexer, Item and get_rdoColumns are three routes to the same column of the
        ' current row.
        Read.SQLToVB(Result.rdoColumns("Label").Value)
        ReadValid.SQLToVB(Result.rdoColumns.Item("Valid").Value)
        ReadDate.SQLToVB(Result.get_rdoColumns("Created").Value)
        Assert.Equal("O'Neil", Read.Value)
        Assert.True(CBool(ReadValid.Value))
        Assert.Equal(#2026-12-01 08:30:00#, ReadDate.Value)
        Result.MoveNext()
        Read.SQLToVB(Result.rdoColumns("Label").Value)
        ReadDate.SQLToVB(Result.rdoColumns("Created").Value)
        Price.SQLToVB(Result.rdoColumns("Price").Value)
        Assert.True(Read.IsNull)
        Assert.True(ReadDate.DateIsNull)
        Assert.Equal(2.25, Price.Value)
        ' Moving past the second and last row must set EOF.
        Result.MoveNext()
        Assert.True(Result.EOF)
    End Sub

    <Fact>
    Public Sub TransactionCommitsOrRollsBack()
        Dim MDB As GMDB = OpenTestDatabase()
        Dim Table As DataTable = Nothing
        MDB.BeginTransaction()
        MDB.ExecuteQuery("INSERT INTO Item (Code) VALUES ('KEEP')")
        MDB.EndTransaction(True)
        MDB.BeginTransaction()
        MDB.ExecuteQuery("INSERT INTO Item (Code) VALUES ('DROP')")
        ' Inner level: rolling it back at the next line is expected to discard the outer level's
        ' 'DROP' row too, even though the outer EndTransaction(True) follows, so only 'KEEP' is
        ' left.
        MDB.BeginTransaction()
        MDB.EndTransaction(False)
        MDB.EndTransaction(True)
        ' This variant fills a DataTable instead of a result set and a row count.
        Assert.True(MDB.ExecuteQueryWithResultNoNbr("SELECT Code FROM Item", Table))
        Assert.Equal(1, Table.Rows.Count)
        Assert.Equal("KEEP", Table.Rows(0)("Code"))
    End Sub

    <Fact>
    Public Sub FailedStatementLeavesItsMessageInError()
        Dim MDB As GMDB = OpenTestDatabase()
        ' A failing statement returns False rather than throwing, and leaves the method name and
        ' the database's message, which names the missing table, in the shared GB.Error.
        Assert.False(MDB.ExecuteQuery("INSERT INTO Missing VALUES (1)"))
        Assert.Equal("ExecuteQuery", GBGlobal.GB.Error.Method)
        Assert.Contains("Missing", GBGlobal.GB.Error.System)
        ' Init with a DSN name that has no section fails with False.
        Assert.False(New GMDB().Init("NoSuchDSN"))
    End Sub

    <Fact>
    Public Sub ValueTypesRenderSQL()
        ' An empty GBString renders as NULL, and as " IS NULL" in the equality form, so a
        ' comparison with a null value stays valid SQL.
        Assert.Equal("NULL", New GBString().VBtoSQL)
        Assert.Equal(" IS NULL", New GBString().VBtoSQLEgal)
        Assert.Equal("='It''s'", New GBString("It's").VBtoSQLEgal)
        Assert.Equal("<>'A'", New GBString("A").VBtoSQLDiff)
        ' The shared form turns the * wildcard into %; the instance form with True appends % to
        ' the value, so "AB" also gives 'AB%'.
        Assert.Equal("'AB%'", GBString.TranslateLikeCriteria("AB*", False))
        Assert.Equal("'AB%'", New GBString("AB").TranslateLikeCriteria(True))
        Assert.Equal("0", New GBBoolean(False).VBtoSQL(GDeclaration.EDBDriverType.DBTNative))
        Assert.Equal("1.5", New GBDouble("1.5").VBtoSQL)
        ' The date form drops the time: 10:11:12 becomes 00:00:00.
        Assert.Equal("'2026-03-04 00:00:00'", New GBDate(#2026-03-04 10:11:12#).DateVBtoSQL(GDeclaration.EDBDriverType.DBTNative))
        Assert.Equal("", GBString.ConvertFromSQL(DBNull.Value))
    End Sub

    <Fact>
    Public Sub ConfigWritesAndReadsBack()
        Dim File As String = IO.Path.Combine(mSite, "ini", "Unicode.ini")
        ' Encoding.Unicode writes UTF-16 with the FF FE byte order mark; the last assertion checks
        ' that the writes below keep that first byte.
        IO.File.WriteAllText(File, "[Geski]" & vbCrLf & "Version=7" & vbCrLf, System.Text.Encoding.Unicode)
        Dim Config As New GConfig, Text As String = "", Number As Integer, Flag As Boolean
        Config.Init(File)
        ' Section and key are found whatever their case: "geski" and "VERSION" match [Geski] and
        ' Version=.
        Assert.True(Config.ReadString("geski", "VERSION", "", Text))
        Assert.Equal("7", Text)
        Assert.True(Config.WriteString("Geski", "Version", "8"))
        Assert.True(Config.WriteString("Parameters", "ReturnList", "1"))
        Assert.True(Config.WriteBoolean("Parameters", "Touch", True))
        Assert.True(Config.ReadInteger("Parameters", "ReturnList", 0, Number))
        Assert.Equal(1, Number)
        Assert.True(Config.ReadBoolean("Parameters", "Touch", False, Flag) AndAlso Flag)
        ' A missing key returns False and still sets the out value to the given default.
        Assert.False(Config.ReadString("Parameters", "Missing", "dflt", Text))
        Assert.Equal("dflt", Text)
        Config.ReadString("Geski", "Version", "", Text)
        Assert.Equal("8", Text)
        Assert.Equal(&HFF, IO.File.ReadAllBytes(File)(0))
    End Sub

    <Fact>
    Public Sub PathsTakeBackslashesAndAnyCase()
        Dim GB As GGBasic = GBGlobal.GB
        ' Backslashes are accepted and the mismatched case "Ini\GBASIC.ini" resolves to the
        ' ini/GBasic.ini path under GPath.
        Assert.Equal(IO.Path.Combine(mSite, "ini", "GBasic.ini"), GB.ConcatDirectoryFile(GB.GPath, "Ini\GBASIC.ini"))
        ' Here the parts are kept as given and placed under GLocalPath, which is the site's Local
        ' folder.
        Assert.Equal(IO.Path.Combine(mSite, "Local", "New", "a.txt"), GB.ConcatDirectoryFile(GB.GLocalPath, "New\a.txt"))
    End Sub

    <Fact>
    Public Sub MessagesAreFoundByGroupAndNumber()
        Dim File As String = IO.Path.Combine(mSite, "Message", "GMTest.txt")
        ' Each line is group;number;text. Only the first two semicolons split the line, so the
        ' text keeps its own semicolon; the "#" line is not counted as a message.
        IO.File.WriteAllLines(File, {"# test", "3;1;One", "3;2;Two; with semicolon", "4;1;Other"})
        Dim MMessage As New GMMessage, Message As GMessage = Nothing
        ' Init is given a .mdb path but reads the .txt of the same name beside it; the None.mdb
        ' case below reports None.txt in its error.
        Assert.True(MMessage.Init(IO.Path.Combine(mSite, "Message\GMTest.mdb")))
        Assert.Equal("Two; with semicolon", MMessage.FindMessage(3, 2))
        ' A missing message comes back as group-number followed by " ?".
        Assert.Equal("3-9 ?", MMessage.FindMessage(3, 9))
        ' FindFirstMessage and FindNextMessage walk group 3 only, codes 1 then 2, and the group 4
        ' line is never reached.
        Assert.True(MMessage.FindFirstMessage(3, Message))
        Assert.Equal(1, Message.Code)
        Assert.True(MMessage.FindNextMessage(Message))
        Assert.Equal(2, Message.Code)
        Assert.False(MMessage.FindNextMessage(Message))
        Assert.False(New GMMessage().Init(IO.Path.Combine(mSite, "Message\None.mdb")))
        Assert.Contains("None.txt", GBGlobal.GB.Error.ToString)
    End Sub
End Class
