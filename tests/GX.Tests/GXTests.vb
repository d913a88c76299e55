''' <summary>
''' The input rules of the edit controls and the filling of the lists.
''' </summary>
Public Class GXTests
    ''' <summary>
    ''' TestSite.Prepare copies the site folder into a temporary folder once per test process,
    ''' points GPATH at it and initialises GBasic, so every control built below reads the copy;
    ''' later calls return the same path.
    ''' </summary>
    Private ReadOnly mSite As String = TestSite.Prepare()

    <Fact>
    Public Sub MaskFitsTextToItsRules()
        ' The mask "##:##" takes four digits and inserts the colon itself, so "0830" is shown as
        ' "08:30" while PromptInclude is on.
        Dim Time As New GXMask.GMask With {.Mask = "##:##", .PromptInclude = True}
        Dim Changes As Integer
        AddHandler Time.Change, Sub() Changes += 1
        Time.Text = "0830"
        Assert.Equal("08:30", Time.Text)
        ' A letter in a digit position is refused and the previous text "08:30" is kept.
        Time.Text = "08:3x"
        Assert.Equal("08:30", Time.Text)
        ' With PromptInclude off, Text is read without the colon of the mask.
        Time.PromptInclude = False
        Assert.Equal("0830", Time.Text)
        ' Only the accepted "0830" raised Change; the test expects no event from the refused text
        ' or from switching PromptInclude.
        Assert.Equal(1, Changes)
        ' UpperLower turns letters to capitals, and MaxLength 3 refuses "abcd", so "AB" stays.
        Dim Code As New GXMask.GMask With {.UpperLower = True, .MaxLength = 3}
        Code.Text = "ab"
        Code.Text = "abcd"
        Assert.Equal("AB", Code.Text)
    End Sub

    <Fact>
    Public Sub NumericTakesOnlyAllowedNumbers()
        ' The shown number uses the culture's decimal separator, so the expected strings are built
        ' from it rather than fixed to "." or ",".
        Dim Separator As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim Number As New GXNumeric.GNumeric With {.GAllowEmpty = False}
        Dim Changes As Integer
        AddHandler Number.Change, Sub(s As Object, e As GXNumeric.GNumeric.ChangeEventArgs) Changes += 1
        ' Each value is refused on its own: a decimal without a format, a negative while Negative
        ' is off, and a letter. The text is set back to "12" first so each refusal is checked
        ' against known text.
        For Each Refused As String In {"1.5", "-1", "1a"}
            Number.Text = "12"
            Number.Text = Refused
            Assert.Equal("12", Number.Text)
        Next
        ' Only the first "12" changed the text; setting the same "12" again and the refused values
        ' raise no Change.
        Assert.Equal(1, Changes)
        Number.ViewFormat = "#.#"
        Number.Negative = True
        ' Once the format "#.#" and Negative allow them, a comma is taken as the decimal
        ' separator.
        Number.Text = "-1,5"
        Assert.Equal("-1" & Separator & "5", Number.Text)
        ' The format keeps one decimal, so "-1.55" leaves the text as "-1" plus the separator plus
        ' "5".
        Number.Text = "-1.55"
        Assert.Equal("-1" & Separator & "5", Number.Text)
        ' The form is shown so that focus can really move. GAllowEmpty False lets the box be empty
        ' while focused, but it is filled with "0" once focus leaves.
        Using Form As New Form, Other As New TextBox
            Form.Controls.AddRange({Number, Other})
            Form.Show()
            Number.Focus()
            Number.Text = ""
            Other.Focus()
            Assert.Equal("0", Number.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ComboListsTheRowsOfItsQuery()
        Dim Config As New GConfig
        ' The DSN entry is written into the copied site's ini, so the repository's own site folder
        ' is left untouched.
        Config.Init(IO.Path.Combine(mSite, "ini", "DSN.ini"))
        Config.WriteString("GXTest", "Provider", "SqlServer.SqlServerFactory, SqlServer")
        Config.WriteString("GXTest", "ConnectionString", "Data Source={GPath}/Database/GXTest.db")
        Dim MDB As New GMDB
        Assert.True(MDB.Init("GXTest"))
        ' The table is dropped and created again so each run starts with exactly two rows; @p0 to
        ' @p3 take the four values in order.
        MDB.ExecuteQuery("DROP TABLE IF EXISTS Domain")
        MDB.ExecuteQuery("CREATE TABLE Domain (Code INT, Label VARCHAR(20))")
        MDB.ExecuteQuery("INSERT INTO Domain VALUES (@p0, @p1), (@p2, @p3)", 1, "Valley", 12, "Glacier")
        MDB.Close()
        ' Tabul makes the inner ComboBox show the code and the label together, as in "1  Valley".
        Dim Combo As New GXCombo.GCombo With {.DSN = "GXTest", .SQL = "SELECT Code, Label FROM Domain ORDER BY Label", .BoundColumn = "Code", .ListField = "Label", .Tabul = True}
        Dim Changes As Integer
        AddHandler Combo.Change, Sub() Changes += 1
        Assert.Equal(2, Combo.GetItemCount)
        Combo.BoundText = "1"
        Assert.Equal("1", Combo.Text)
        Assert.Equal("1  Valley", Combo.Controls.OfType(Of ComboBox).Single.Text)
        Combo.Text = "12"
        Assert.Equal("12", Combo.BoundText)
        ' ORDER BY Label puts "Glacier" (code 12) before "Valley", so code 12 is at index 0.
        Assert.Equal(0, Combo.SelectedIndex)
        ' A code not returned by the query clears BoundText instead of keeping it.
        Combo.BoundText = "7"
        Assert.Equal("", Combo.BoundText)
        ' Three changes are counted: BoundText "1", Text "12" and the clearing by "7".
        Assert.Equal(3, Changes)
        Combo.GConnectClose()
    End Sub

    <Fact>
    Public Sub EComboListsTheMessagesOfItsDomain()
        ' Each line is domain;code;label. Only the two lines of domain 5 belong to this combo.
        IO.File.WriteAllText(IO.Path.Combine(mSite, "Message", "GXTest.txt"), "5;1;Day" & vbLf & "6;1;Other" & vbLf & "5;3;Week" & vbLf)
        Dim Combo As New GXECombo.GECombo With {.DatabaseName = mSite & "\Message\GXTest.mdb", .Domain = "5", .EmptyAllowed = True}
        Combo.BoundText = "3"
        Assert.Equal("Week", Combo.Label)
        ' EmptyAllowed puts an empty entry first, and the domain's labels follow in file order.
        Assert.Equal({"", "Day", "Week"}, Combo.Items.Cast(Of String))
        ' Code 2 exists in no line of domain 5, so the selection is cleared.
        Combo.BoundText = "2"
        Assert.Equal("", Combo.BoundText)
    End Sub

    <Fact>
    Public Sub ComboBoxSelectsByCodeAndSuffix()
        Dim List As New GItemList
        ' "A" appears twice with different suffixes, so the code alone cannot pick one item.
        List.Add(New GItem("A", "1", "Adult"))
        List.Add(New GItem("A", "2", "Adult 2"))
        List.Add(New GItem("CH", "1", "Child"))
        Dim Combo As New GXComboBox.GComboBox With {.UpperLower = True}
        Combo.SetItemList(List)
        ' The code and suffix pair picks the second "A", yet Text shows only the code.
        Combo.SelectItemByCodeAndSuffix("A", "2")
        Assert.Equal("Adult 2", Combo.SelectedItem.Label)
        Assert.Equal("A", Combo.Text)
        ' UpperLower lets "ch" match the code "CH".
        Combo.Text = "ch"
        Assert.Equal("CH", Combo.GetSelectedCode)
        Assert.Equal("1", Combo.GetSelectedSuffix)
        ' "C" is only the start of "CH", so nothing is selected and the code reads as empty.
        Combo.Text = "C"
        Assert.Null(Combo.SelectedItem)
        Assert.Equal("", Combo.GetSelectedCode)
    End Sub
End Class
