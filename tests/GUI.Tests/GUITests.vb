Imports C1.Win.C1TrueDBGrid

''' <summary>
''' The GUI library on a copy of the site (GPATH names it, so the checkout is not changed).
''' </summary>
Public Class GUITests
    ''' <summary>
    ''' Each test instance gets the path of the site copy; the DSN test writes its ini file inside
    ''' it.
    ''' </summary>
    Private ReadOnly mSite As String = TestSite.Prepare()

    Public Sub New()
        Assert.True(GU.Init())
    End Sub

    <Fact>
    Public Sub TranslatorGivesOneGlobalMessagePerMeaning()
        ' The test expects two members of the enumeration to give the same message, and
        ' EGUIDGMBTCopy to give "&Open".
        Assert.Equal("&Cancel", GU.Translator.GetGlobalMessage(GDeclaration.EGGUIDglobalMessages.Cancel))
        Assert.Equal("&Cancel", GU.Translator.GetGlobalMessage(GDeclaration.EGGUIDglobalMessages.EGGUID_gmCancel))
        Assert.Equal("&Open", GU.Translator.GetGlobalMessage(GDeclaration.EGGUIDglobalMessages.EGUIDGMBTCopy))
        Assert.Equal("OK", GU.Translator.GetCleanMessage(GU.Translator.GetGlobalMessage(GDeclaration.EGGUIDglobalMessages.ggmOK)))
        ' GetCleanMessage drops a single ampersand and turns a doubled one into one, so "&Save &&
        ' quit" becomes "Save & quit".
        Assert.Equal("Save & quit", GU.Translator.GetCleanMessage("&Save && quit"))
    End Sub

    <Fact>
    Public Sub IsFieldValidMarksTheLabelUntilTheFieldIsValid()
        Dim Label As New Label With {.ForeColor = Color.Blue}
        ' The first invalid call turns the label red and a second keeps it red. The valid call
        ' then restores blue, the colour the label had before the first call.
        Assert.False(GU.IsFieldValid(False, Label))
        Assert.Equal(Color.Red, Label.ForeColor)
        Assert.False(GU.IsFieldValid(False, Label))
        Assert.True(GU.IsFieldValid(True, Label))
        Assert.Equal(Color.Blue, Label.ForeColor)
    End Sub

    <Fact>
    Public Sub XArrayInsertsAndDeletesRowsSeenByTheGrid()
        Dim X As New GXArray
        ' Rows 0 to 2 and columns 0 to 1, so the array starts with three rows holding 0, 1 and 2
        ' in column 0.
        X.Redim(0, 2, 0, 1)
        For i As Integer = 0 To 2
            X.Value(i, 0) = i
        Next
        Dim Grid As New C1TrueDBGrid
        Grid.Columns.Add(New C1DataColumn("Number", "Designer", GetType(String)))
        X.BindToGrid(Grid)
        ' Inserting one row at index 1 gives the rows 0, empty, 1, 2. That makes four rows, with
        ' the old row 1 moved to index 2.
        X.Insert(1, 1)
        Assert.Equal(4, X.NumberOfRows)
        Assert.Null(X.Value(1, 0))
        Assert.Equal(1, X.Value(2, 0))
        ' Deleting one row at index 0 leaves empty, 1, 2. The bound grid's third cell then reads
        ' "2", so the grid follows both changes.
        X.Delete(1, 0)
        Assert.Equal(3, X.NumberOfRows)
        Assert.Null(X.Value(0, 0))
        Assert.Equal("2", Grid.Columns(0).CellText(2))
    End Sub

    <Fact>
    Public Sub TDBGridIsFilledFromItsQuery()
        Dim Config As New GConfig
        Config.Init(Path.Combine(mSite, "ini", "DSN.ini"))
        ' Adds a GUITest DSN to the copy's DSN.ini, using the SqlServer factory and a database
        ' file under the site path.
        Config.WriteString("GUITest", "Provider", "SqlServer.SqlServerFactory, SqlServer")
        Config.WriteString("GUITest", "ConnectionString", "Data Source={GPath}/Database/GUITest.db")
        Dim MDB As New GMDB
        Assert.True(MDB.Init("GUITest"))
        Assert.True(MDB.ExecuteQuery("CREATE TABLE Item (Code INT, Label VARCHAR(20))"))
        For Each Label As String In {"a", "b", "c"}
            ' The values bind to @p0 and @p1 by position. Asc gives the codes 97, 98 and 99 for a,
            ' b and c.
            Assert.True(MDB.ExecuteQuery("INSERT INTO Item (Code, Label) VALUES (@p0, @p1)", Asc(Label), Label))
        Next
        ' Closed before GTDBGrid.Init opens the same DSN itself.
        MDB.Close()
        ' Code > 97 keeps b (98) and c (99), and DESC puts c first. Hence two rows, with "c" in
        ' row 0, column 1.
        Dim MyList As New GTDBGrid With {.List = New C1TrueDBGrid, .Req = "SELECT Code, Label FROM Item WHERE Code > 97 ORDER BY Code DESC"}
        Assert.True(MyList.Init("GUITest", 2, 0.3))
        Assert.Equal(2, MyList.RowCount)
        Assert.Equal("c", MyList.List.Columns(1).CellText(0))
        MyList.Req = "SELECT Code FROM Missing"
        ' A query on a missing table makes Refresh return False and leaves RowCount at -1.
        Assert.False(MyList.Refresh())
        Assert.Equal(-1, MyList.RowCount)
    End Sub

    <Fact>
    Public Sub AskItemsReturnsTheChosenItems()
        Dim Params As New AskItemsParams With {.List = New String() {"b", "a", "c"}, .DefaultSelectedItems = New String() {"c"},
                                               .SelectionMode = SelectionMode.MultiExtended, .SortList = True, .FormTitle = "Choose"}
        Dim Shown As New List(Of String)
        ' AskItems shows its window modally, so the pick runs from Application.Idle during that
        ' modal loop. The handler waits until the window titled Choose is open, then removes
        ' itself so that it answers only once.
        Dim Choose As EventHandler = Sub(s, e)
                                         Dim F As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Text = "Choose")
                                         If F Is Nothing Then Exit Sub
                                         RemoveHandler Application.Idle, Choose
                                         Dim List As ListBox = F.Controls.OfType(Of ListBox).Single
                                         Shown.AddRange(List.Items.Cast(Of String))
                                         ' In MultiExtended mode, selecting "a" keeps the default
                                         ' "c" selected, so the answer is a and c in list order.
                                         List.SetSelected(0, True)
                                         CType(F.AcceptButton, Button).PerformClick()
                                     End Sub
        AddHandler Application.Idle, Choose
        Dim Answer() As Object = GU.AskItems(Params)
        ' The items were given as b, a, c; with SortList set, the window shows them sorted.
        Assert.Equal({"a", "b", "c"}, Shown)
        Assert.Equal(New Object() {"a", "c"}, Answer)
    End Sub
End Class
