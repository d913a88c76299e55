Imports GSDControl

''' <summary>
''' Signs in once as ADMIN on a copy of the site, with the data actualised from the
''' access-control server stand-in, and keeps the main window open.
''' </summary>
Public Class SignedIn
    ''' <summary>
    ''' xUnit creates this fixture once for the test class. Every test therefore runs with this
    ''' sign-in, this main window and the data actualised here.
    ''' </summary>
    Public Sub New()
        ' The local folder of a cash desk holds the Log folder that Actu.log goes to.
        IO.Directory.CreateDirectory(IO.Path.Combine(TestSite.Prepare(), "Local", "Log"))
        ' An error in a window's event would otherwise end the message loop, which asks to quit.
        AddHandler Application.ThreadException, Sub(o, e) Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(e.Exception).Throw()
        ' The new interface goes into GGlobal.UI before Init and before any window opens, because
        ' the windows and the tests read it from there.
        GGlobal.UI = New GGUIControlInterface
        Assert.True(GGlobal.UI.Init)
        Dim F As New frmConnect
        F.Show()
        F.mskUserCode.Text = "ADMIN"
        F.mskPassword.Text = "1234"
        ' The click runs the sign-in at once. DialogResult OK is how the window reports that it
        ' accepted the user.
        F.cmdOK.PerformClick()
        Assert.Equal(DialogResult.OK, F.DialogResult)
        ' LastOpen and the menu tests read the open editors from this window.
        GGlobal.MDIMainWindow = New frmControlInterface
        GGlobal.MDIMainWindow.Show()
        ' Pulls the server's data into the local database before any test runs.
        Assert.True(GGlobal.UI.ActuAll)
        ' Closing an editor would otherwise show its list again, modal.
        GGlobal.UI.ReturnList = False
    End Sub
End Class

''' <summary>
''' The program's jobs driven through its windows.
''' </summary>
Public Class GUIControlInterfaceTests
    Implements IClassFixture(Of SignedIn)

    ''' <summary>
    ''' Clicks, in turn, the buttons Texts of the next windows that show them (questions, dialogs),
    ''' while the caller waits in a modal loop.
    ''' </summary>
    Private Shared Sub Answer(ByVal ParamArray Texts() As String)
        ' Done counts the texts already clicked and selects the next one to look for on each tick.
        Dim Done As Integer = 0
        ' A WinForms timer ticks on the UI thread, so it keeps firing while the caller is blocked
        ' inside a modal window or message box loop.
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, Sub()
                               For Each F As Form In Application.OpenForms
                                   Dim B As Button = FindButton(F, Texts(Done))
                                   ' Only a visible window counts, so a hidden form that still
                                   ' holds a matching button is skipped.
                                   If B IsNot Nothing AndAlso F.Visible Then
                                       ' Done advances, and the timer is disposed after the last
                                       ' text, before the click. The click can open another modal
                                       ' loop that keeps ticking: that nested tick must look for
                                       ' the next text, and no tick may run past the last one.
                                       Done += 1
                                       If Done = Texts.Length Then T.Dispose()
                                       B.PerformClick()
                                       ' One click per tick. The loop stops here because the click
                                       ' may open or close forms while Application.OpenForms is
                                       ' being enumerated.
                                       Exit Sub
                                   End If
                               Next
                           End Sub
        ' Callers must call Answer before the click that blocks, because nothing after that click
        ' runs until the modal window closes.
        T.Start()
    End Sub

    ''' <summary>
    ''' Runs Fill on the next window of type T that shows, while the caller waits in a modal loop.
    ''' </summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal Fill As Action(Of T))
        ' The same polling as Answer, waiting for a whole window instead of one button.
        Dim Tick As New Timer With {.Interval = 200}
        AddHandler Tick.Tick, Sub()
                                  Dim F As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(W) W.Visible)
                                  If F Is Nothing Then Exit Sub
                                  ' Disposed before Fill, so a modal window that Fill opens cannot
                                  ' run Fill again.
                                  Tick.Dispose()
                                  Fill(F)
                              End Sub
        Tick.Start()
    End Sub

    Private Shared Function FindButton(ByVal Parent As Control, ByVal Text As String) As Button
        For Each C As Control In Parent.Controls
            ' Ampersands are removed before comparing, so "&OK" matches "OK", and disabled buttons
            ' are skipped. The search goes depth first into every container and returns the first
            ' match, or Nothing.
            If TypeOf C Is Button AndAlso C.Text.Replace("&", "") = Text AndAlso C.Enabled Then Return CType(C, Button)
            Dim B As Button = FindButton(C, Text)
            If B IsNot Nothing Then Return B
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The first number a query gives on the control database, or on another DSN.
    ''' </summary>
    Private Shared Function Count(ByVal SQL As String, Optional ByVal DSN As String = "Control") As Integer
        ' Each call opens and closes its own connection, so the count sees what the windows have
        ' committed. A failed Init or query fails the test at once.
        Dim MDB As New GBasic.GMDB
        Dim R As GBasic.GMDBResultSet = Nothing
        Assert.True(MDB.Init(DSN) AndAlso MDB.ExecuteQueryWithResult(SQL, R, 0))
        ' Reads the first column of the first row; every query passed here is a COUNT.
        Count = CInt(R.rdoColumns(0).Value)
        R.Close()
        MDB.Close()
    End Function

    ''' <summary>
    ''' The editor of type T opened last in the main window.
    ''' </summary>
    Private Shared Function LastOpen(Of T As Form)() As T
        ' MDIs is read backwards from Count to 1, so the most recently added editor of type T is
        ' returned. Nothing is returned when none is open.
        For i As Integer = GGlobal.MDIMainWindow.MDIs.Count To 1 Step -1
            If TypeOf GGlobal.MDIMainWindow.MDIs(i) Is T Then Return CType(GGlobal.MDIMainWindow.MDIs(i), T)
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub C01_InitReadsTheIniMessagesAndHelp()
        ' The help file name and message 49 were loaded by the fixture's Init, and its sign-in
        ' left the connected mode.
        Assert.EndsWith("GUIControlInterface.htm", GGlobal.MHelp.FileName)
        Assert.Equal("No access control is defined for this site.", GGlobal.MMessage.FindMessage(49, 0))
        Assert.Equal(EUIControlMode.EUICMConnect, GGlobal.UI.CurrentMode)
    End Sub

    <Fact>
    Public Sub C05_ActualisationCopiesTheServerData()
        ' A local customer type, with a link, that the server does not have is purged.
        Dim Stale As New GACSkiCustomerType With {.SDInternalRef = 19999, .SDDomainCode = 1, .SDRightCode = 99}
        ' The link points at the stale type's reference, so the purge must remove the dependent
        ' link as well as the type.
        Dim Link As New GACSkiCustomerTypeLink With {.ACSkiCustomerType_SDInternalRef = 19999}
        Assert.True(Stale.AddNew() AndAlso Link.AddNew())
        ' A second actualisation, after the fixture's one, is what purges the two rows.
        Assert.True(GGlobal.UI.ActuAll)
        Assert.Equal(0, Count("SELECT COUNT(*) FROM ACSkiCustomerType WHERE SDInternalRef=19999"))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM ACSkiCustomerTypeLink WHERE ACSkiCustomerType_SDInternalRef=19999"))
        ' Each local ACSki table must hold as many rows as the server table of the same name
        ' without the prefix.
        Assert.Equal(Count("SELECT COUNT(*) FROM CustomerType", "SD370"), Count("SELECT COUNT(*) FROM ACSkiCustomerType"))
        Assert.Equal(Count("SELECT COUNT(*) FROM PointCredit", "SD370"), Count("SELECT COUNT(*) FROM ACSkiPointCredit"))
        Assert.Equal(Count("SELECT COUNT(*) FROM Ticket", "SD370"), Count("SELECT COUNT(*) FROM ACSkiTicket"))
        ' The log lands in the Log folder that the fixture created under the local path.
        Assert.True(IO.File.Exists(IO.Path.Combine(GB.GLocalPath, "Log", "Actu.log")))
    End Sub

    <Fact>
    Public Sub C09_NewCustomerTypeIsWrittenLocallyAndOnTheServer()
        ' OK on the new-customer-type window opens the mdiACSkiCustomerType editor in the main
        ' window, where LastOpen then finds it.
        Dim N As New frmNewACSkiCustomerType With {.CTSDDomainCode = 1}
        N.Show()
        N.cmdOK.PerformClick()
        Dim M As mdiACSkiCustomerType = LastOpen(Of mdiACSkiCustomerType)()
        M.mskSDCode.Text = "SN"
        M.mskSDLabel.Text = "Senior"
        M.mskSDRightCode.Text = "7"
        ' One OK writes the new type to the local ACSkiCustomerType table and to the server's
        ' CustomerType table.
        M.cmdOK.PerformClick()
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ACSkiCustomerType WHERE SDCode='SN' AND SDRightCode=7"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM CustomerType WHERE SDCode='SN' AND SDRightCode=7", "SD370"))
    End Sub

    <Fact>
    Public Sub RuleDuplicateRightCodeIsRefused()
        ' Opens the editor of 10003; the final count shows that its right code is 2.
        frmACSkiCustomerTypeList.OpenMdiACSkiCustomerType(10003, False)
        Dim M As mdiACSkiCustomerType = LastOpen(Of mdiACSkiCustomerType)()
        ' Right code 1 is taken by another customer type, so saving must be refused.
        M.mskSDRightCode.Text = "1"
        ' Queued before the click, which blocks in the refusal message until the timer presses OK.
        Answer("OK")
        M.cmdOK.PerformClick()
        ' The row still has right code 2, so nothing was written.
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ACSkiCustomerType WHERE SDInternalRef=10003 AND SDRightCode=2"))
        M.Close()
    End Sub

    ''' <summary>
    ''' Fills every empty number with 1 and picks the first entry of every empty list of a window.
    ''' </summary>
    Private Shared Sub FillAll(ByVal Parent As Control)
        ' Recurses into every container. A GNumeric with no text gets 1 and a GECombo with no
        ' bound value gets its first item; fields that already hold a value are left as they are.
        For Each C As Control In Parent.Controls
            If TypeOf C Is GXNumeric.GNumeric AndAlso C.Text = "" Then C.Text = "1"
            If TypeOf C Is GXECombo.GECombo AndAlso CType(C, GXECombo.GECombo).BoundText = "" Then CType(C, ComboBox).SelectedIndex = 0
            FillAll(C)
        Next
    End Sub

    ''' <summary>
    ''' Makes a validity of the law control through the New validity window; returns its number.
    ''' </summary>
    Private Shared Function NewValidity(ByVal Law As ELawControl, ByVal Left As Integer) As Integer
        ' The window needs its domain before it shows; 1 is the domain that every test uses.
        Dim N As New frmNewACSkiValidity With {.VSDDomainCode = 1}
        N.Show()
        ' The law-control combo holds GMessage items. The one whose Code equals Law is chosen, and
        ' First throws when none matches.
        N.cboLawControl.SelectedItem = N.cboLawControl.Items.Cast(Of GBasic.GMessage).First(Function(M) M.Code = Law)
        ' OK opens the validity editor, which LastOpen finds as the newest mdiACSkiValidity.
        N.cmdOK.PerformClick()
        Dim V As mdiACSkiValidity = LastOpen(Of mdiACSkiValidity)()
        ' For Left 30 the code is "V30" and the label "Validity 30". A left code already used by
        ' another validity of the domain is refused, so callers pass a different Left each time.
        V.mskSDCode.Text = "V" & Left
        V.mskSDLabel.Text = "Validity " & Left
        V.mskSDLeftCode.Text = CStr(Left)
        V.cmdOK.PerformClick()
        ' The editor's reference is read after OK, once the validity is saved.
        Return V.VSDInternalRef
    End Function

    <Fact>
    Public Sub C04_MainWindowMenusFollowTheRightsAndWindows()
        Dim W As frmControlInterface = GGlobal.MDIMainWindow
        ' ADMIN's rights make the reset menu visible.
        Assert.True(W.mnuControlRAZ.Visible)
        Assert.Equal("SKI 370", W.mnuSkiAC.Text.Replace("&", ""))
        frmACSkiCustomerTypeList.OpenMdiACSkiCustomerType(10002, False)
        ' The handlers are called directly, as a menu click would call them. With one editor open,
        ' the Cascade item is enabled.
        W.mnuWindow_Click(W, EventArgs.Empty)
        Assert.True(W.mnuWindowCascade.Enabled)
        W.mnuWindowCloseAll_Click(W, EventArgs.Empty)
        ' Close all empties MDIs, which LastOpen depends on.
        Assert.Equal(0, W.MDIs.Count)
    End Sub

    <Fact>
    Public Sub C10_C11_ValidityListNewValidityAndLeftCodeRule()
        Dim Ref As Integer = NewValidity(ELawControl.ELCFreeTime, 30)
        ' The server's Validity table holds the new reference with left code 30.
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Validity WHERE SDInternalRef=" & Ref & " AND SDLeftCode=30", "SD370"))
        ' Its free-time credit, through the validity's law-control button.
        frmACSkiValidityList.OpenMdiACSkiValidity(Ref, False)
        ' The credit window opens modally from the law-control button, so its OK must be queued
        ' before that click.
        WhenShown(Of frmACSkiFreeTimeCredit)(Sub(F) F.cmdOK.PerformClick())
        ' For a free-time validity, the law-control button opens frmACSkiFreeTimeCredit.
        LastOpen(Of mdiACSkiValidity)().cmdLawControl.PerformClick()
        LastOpen(Of mdiACSkiValidity)().Close()
        Assert.Equal(1, Count("SELECT COUNT(*) FROM FreeTimeCredit WHERE ACSkiValidity_SDInternalRef=" & Ref, "SD370"))
        Dim L As New frmACSkiValidityList
        L.Show()
        ' Filtering the list by left code 30 must find only this validity.
        L.mskLeft.Text = "30"
        L.cmdList.PerformClick()
        Assert.Equal(1, L.TDBGrid1.RowCount)
        L.Close()
        ' The left code of another validity of the domain is refused.
        frmACSkiValidityList.OpenMdiACSkiValidity(Ref, False)
        Dim V As mdiACSkiValidity = LastOpen(Of mdiACSkiValidity)()
        ' Left code 1 belongs to another validity of domain 1.
        V.mskSDLeftCode.Text = "1"
        Answer("OK")
        V.cmdOK.PerformClick()
        ' The local row still has left code 30, so the change was refused.
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ACSkiValidity WHERE SDInternalRef=" & Ref & " AND SDLeftCode=30"))
        V.Close()
    End Sub

    <Fact>
    Public Sub C12_EachCreditIsSavedLocallyAndOnTheServer()
        ' Each law control maps to the window that edits its credit.
        Dim Credits As New Dictionary(Of ELawControl, Type) From {
            {ELawControl.ELCTime, GetType(frmACSkiTimeCredit)}, {ELawControl.ELCNoTime, GetType(frmACSkiNoConsTimeCredit)},
            {ELawControl.ELCPoint, GetType(frmACSkiPointCredit)}, {ELawControl.ELCSection, GetType(frmACSkiSectionCredit)},
            {ELawControl.ELCHour, GetType(frmACSkiHourCredit)}, {ELawControl.ELCFreeTime, GetType(frmACSkiFreeTimeCredit)}}
        ' Incremented before use, so the six validities get left codes 41 to 46, clear of the 30
        ' used above and of each other.
        Dim Left As Integer = 40
        For Each Credit In Credits
            Left += 1
            Dim Ref As Integer = NewValidity(Credit.Key, Left)
            ' The window is held as Object so that one loop can drive six window types through
            ' late binding; the members used below have the same names on each of them.
            Dim F As Object = Activator.CreateInstance(Credit.Value)
            F.VSDInternalRef = Ref
            F.VSDDomain = 1
            F.Show()
            ' FillAll gives every empty number and list a value, so only the unit field decides
            ' whether OK is enabled.
            FillAll(F)
            ' OK waits for the number of units, whichever field the window checks last.
            F.mskUnit.Text = ""
            ' Emptying the unit after FillAll must disable OK.
            Assert.False(F.cmdOK.Enabled)
            F.mskUnit.Text = "1"
            F.cmdOK.PerformClick()
            ' Dropping the 8 characters of "frmACSki" gives the table name. For frmACSkiTimeCredit
            ' that is TimeCredit, so the local table is ACSkiTimeCredit and the server table is
            ' TimeCredit.
            Dim Table As String = Credit.Value.Name.Substring(8)
            Assert.Equal(1, Count("SELECT COUNT(*) FROM ACSki" & Table & " WHERE ACSkiValidity_SDInternalRef=" & Ref))
            Assert.Equal(1, Count("SELECT COUNT(*) FROM " & Table & " WHERE ACSkiValidity_SDInternalRef=" & Ref, "SD370"))
        Next
        ' A multi credit, through the law-control button of a validity from the server: its days
        ' fields lie inside the tab page.
        Dim Multi As New GACSkiValidity With {.SDInternalRef = 20012, .SDDomainCode = 1, .SDLeftCode = 12, .SDLawControl = ELawControl.ELCMulti}
        Multi.SDCode.Value = "M12"
        Multi.SDLabel.Value = "Multi"
        ' The validity is written to both stores directly, so it exists on the server as well as
        ' locally.
        Assert.True(Multi.AddNew() AndAlso GGSD370.AddNewValidity(Multi))
        frmACSkiValidityList.OpenMdiACSkiValidity(20012, False)
        Dim Inside As Boolean
        ' Runs once the multi-credit window opens from the law-control button. Inside records
        ' whether the days panel fits within the width of the first tab page.
        WhenShown(Of frmACSkiMultiCredit)(Sub(M)
                                              Inside = M.TableLayoutPanel2.Right <= M._SSTab1_TabPage0.ClientSize.Width
                                              ' Pool 1 with 3 days, the other pools set to 0, and
                                              ' 2 units: the server row that is checked at the
                                              ' end.
                                              M.GcboPool1.BoundText = "1"
                                              M.mskDay1.Text = "3"
                                              For Each Pool As GXCombo.GCombo In {M.GcboPool2, M.GcboPool3, M.GcboPool4, M.GcboPool5}
                                                  Pool.BoundText = "0"
                                              Next
                                              M.mskUnit.Text = "2"
                                              M.cmdOK.PerformClick()
                                          End Sub)
        ' The click blocks in the modal credit window until the queued handler presses its OK.
        LastOpen(Of mdiACSkiValidity)().cmdLawControl.PerformClick()
        LastOpen(Of mdiACSkiValidity)().Close()
        ' Inside is read after the click, once the handler has run.
        Assert.True(Inside)
        Assert.Equal(1, Count("SELECT COUNT(*) FROM MultiCredit WHERE SDPool1=1 AND SDDays1=3 AND ACSkiValidity_SDInternalRef=20012", "SD370"))
    End Sub

    ''' <summary>
    ''' Ticketing data of the company: a day ticket of product type A, customer type A, price
    ''' group PG, for 1 to 3 days; a cash desk.
    ''' </summary>
    Private Shared Sub AddTicketing()
        ' Several tests call this. Ticket T1 shows the data was already added, so a second call
        ' adds nothing.
        If Count("SELECT COUNT(*) FROM Ticket WHERE Code='T1'", "G7") > 0 Then Exit Sub
        Dim MDB As New GBasic.GMDB
        Assert.True(MDB.Init("G7"))
        ' The Ticket insert gives no column list, so its eleven values follow the table's column
        ' order.
        For Each SQL As String In {"INSERT INTO Unit (CompanyCode, Code, Label, RefUnit, NumberOfRefUnit) VALUES ('01', 'J', 'Day', 1, 1)",
                                   "INSERT INTO ProductType (CompanyCode, Code, Label) VALUES ('01', 'A', 'Adult')",
                                   "INSERT INTO CustomerType (CompanyCode, Code, Label) VALUES ('01', 'A', 'Adult')",
                                   "INSERT INTO PriceGroup (CompanyCode, Code, Label) VALUES ('01', 'PG', 'Standard')",
                                   "INSERT INTO Ticket VALUES ('01', 'T1', 'Day pass', '01', 'J', 1, 3, '01', 'A', '01', 'A')",
                                   "INSERT INTO CashDesk (CompanyCode, Code, Label) VALUES ('01', '12', 'Desk 12')"}
            Assert.True(MDB.ExecuteQuery(SQL))
        Next
        MDB.Close()
    End Sub

    <Fact>
    Public Sub C13_C14_C16_LinksAndTicketsAreGeneratedFromTheTicketing()
        AddTicketing()
        ' With bAutoGenerate set, OK generates the validity links from the ticketing data added
        ' above.
        Dim V As New mdiACSkiValidityLink With {.bAutoGenerate = True, .VSDDomainCode = 1}
        V.Show()
        V.cboLawControl.SelectedItem = V.cboLawControl.Items.Cast(Of GBasic.GMessage).First(Function(M) M.Code = ELawControl.ELCTime)
        V.GcboUnit.Text = "J"
        V.gcboProductType.Text = "A"
        V.mskUsage.Text = "*"
        ' Queued before the click, which ends in a message.
        Answer("OK")
        V.cmdOK.PerformClick()
        ' Three links for unit J, as T1 covers 1 to 3 days, each with a time credit on its
        ' validity.
        Assert.Equal(3, Count("SELECT COUNT(*) FROM ACSkiValidityLink WHERE GUnit_Code='J'"))
        Assert.Equal(3, Count("SELECT COUNT(*) FROM ACSkiTimeCredit WHERE ACSkiValidity_SDInternalRef IN (SELECT ACSkiValidity_SDInternalRef FROM ACSkiValidityLink)"))
        Dim C As New mdiACSkiCustomerTypeLink With {.bAutoGenerate = True}
        C.Show()
        C.GcboCustomerType.Text = "A"
        C.GcboDomain.BoundText = "1"
        Answer("OK")
        C.cmdOK.PerformClick()
        ' Customer-type links for type A in domain 1 are generated the same way, and the list
        ' window then shows them.
        Assert.True(Count("SELECT COUNT(*) FROM ACSkiCustomerTypeLink WHERE GCustomerType_Code='A'") > 0)
        Dim L As New frmACSkiCustomerTypeLinkList
        L.Show()
        Assert.True(L.TDBGrid1.RowCount > 0)
        L.Close()
        ' A customer type without a label is not listed; each one listed can still be chosen.
        Dim NoLabel As New GACSkiCustomerType With {.SDInternalRef = 19998, .SDDomainCode = 1, .SDRightCode = 98}
        ' NoLabel gets no label, so the auto-generation list must leave it out.
        Assert.True(NoLabel.AddNew())
        Dim T As New mdiAutoGenerate With {.TSDDomainCode = 1}
        T.Show()
        ' The first item is unselected and every other item selected; OK must then succeed with
        ' all of them.
        T.lstCustomerType.SetSelected(0, False)
        For i As Integer = 1 To T.lstCustomerType.Items.Count - 1
            T.lstCustomerType.SetSelected(i, True)
        Next
        Answer("OK")
        T.cmdOK.PerformClick()
        Assert.True(NoLabel.Delete())
        ' More than two tickets on the server show that tickets were generated.
        Assert.True(Count("SELECT COUNT(*) FROM Ticket", "SD370") > 2)
    End Sub

    ''' <summary>
    ''' Opens the first ticket of a new ticket list in its editor, with Type chosen when given.
    ''' </summary>
    Private Shared Function OpenFirstTicket(Optional ByVal Type As EGCodeType? = Nothing) As mdiACSkiTicket
        Dim L As New frmACSkiTicketList
        L.Show()
        ' Row 0 is selected before Open, and the editor opens on the selected tickets.
        L.TDBGrid1.SelectedRows.Add(0)
        L.cmdOpen.PerformClick()
        Dim T As mdiACSkiTicket = LastOpen(Of mdiACSkiTicket)()
        ' The code-type combo holds GMessage items matched by Code, like the law control in
        ' NewValidity.
        If Type.HasValue Then T.cboCodeType.SelectedItem = T.cboCodeType.Items.Cast(Of GBasic.GMessage).First(Function(M) M.Code = Type.Value)
        Return T
    End Function

    <Fact>
    Public Sub C15_TicketListOpensSeveralTicketsAndTheEditorSavesThePeriodGroup()
        Dim L As New frmACSkiTicketList
        L.Show()
        L.TDBGrid1.SelectedRows.Add(0)
        ' Two selected rows open one editor that holds both references.
        L.TDBGrid1.SelectedRows.Add(1)
        L.cmdOpen.PerformClick()
        Dim T As mdiACSkiTicket = LastOpen(Of mdiACSkiTicket)()
        Assert.Equal(2, T.TSDInternalRefs.Count)
        T.chkMultiPeriodGroup.Checked = True
        ' With the multi-period-group box checked and no group chosen, both tickets are saved with
        ' a NULL period group.
        T.gcboPeriodGroup.BoundText = ""
        T.cmdOK.PerformClick()
        ' The references joined with commas feed the IN lists of both counts.
        Dim Refs As String = String.Join(",", T.TSDInternalRefs)
        Assert.Equal(2, Count("SELECT COUNT(*) FROM ACSkiTicket WHERE ACSkiPeriodGroup_SDInternalRef IS NULL AND SDInternalRef IN (" & Refs & ")"))
        Assert.Equal(2, Count("SELECT COUNT(*) FROM Ticket WHERE ACSkiPeriodGroup_SDInternalRef IS NULL AND SDInternalRef IN (" & Refs & ")", "SD370"))
        ' One ticket made free time: its frame shows and its point credit is saved in both databases.
        T = OpenFirstTicket(EGCodeType.EGCodeTypeFreeTime)
        ' Choosing free time shows the free-time frame.
        Assert.True(T.fraFreeTime.Visible)
        ' The point credit 2.5 is stored as 25 in both databases, ten times the value entered.
        T.mskPointCredit.Text = "2.5"
        T.cmdOK.PerformClick()
        ' The first ticket of the list; the tempo-ski checks below reopen this same ticket.
        Dim Ref As Integer = T.TSDInternalRefs(0)
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ACSkiTicketCodeFreetime WHERE SDPointCredit=25 AND SDInternalRef=" & Ref))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Ticket WHERE GCodeType=5 AND SDPointCredit=25 AND SDInternalRef=" & Ref, "SD370"))
        ' Of three tickets whose last two share a type, the editor opens on standard ticket.
        Dim CT As New GACSkiCustomerType With {.SDInternalRef = 19997, .SDDomainCode = 1, .SDRightCode = 97}
        CT.SDCode.Value = "ZZ"
        ' Two tempo-ski tickets of a new customer type ZZ on validity 10004, so that the last two
        ' rows of the list share a code type.
        Dim Tempo() As GACSkiTicket = {19995, 19996}.Select(Function(i) New GACSkiTicket With {.SDInternalRef = i, .SDEmiterDomain = 1, .ACSkiCustomerType_SDInternalRef = 19997, .ACSkiValidity_SDInternalRef = 10004, .GCodeType = EGCodeType.EGCodeTypeTempoSki}).ToArray
        Assert.True(CT.AddNew() AndAlso Tempo.All(Function(K) K.AddNew()))
        L = New frmACSkiTicketList
        L.Show()
        ' Selects the rows from RowCount - 3 to RowCount - 1. With the two new tickets listed
        ' last, two of the three are tempo ski.
        For i As Integer = L.TDBGrid1.RowCount - 3 To L.TDBGrid1.RowCount - 1
            L.TDBGrid1.SelectedRows.Add(i)
        Next
        L.cmdOpen.PerformClick()
        T = LastOpen(Of mdiACSkiTicket)()
        ' The editor still opens on the standard-ticket coding.
        Assert.Equal(EGCodeType.GCTStandardTicket, T.Coding)
        T.Close()
        ' The temporary tickets and their type are removed so that later lists are as before.
        Assert.True(Tempo.All(Function(K) K.Delete()) AndAlso CT.Delete())
        ' Made tempo ski without an hour value or minimum, it reopens showing 0.
        T = OpenFirstTicket(EGCodeType.EGCodeTypeTempoSki)
        ' Both fields are emptied before saving; the reopened ticket must show 0.
        T.mskHourValue.Text = ""
        T.mskMinAmount.Text = ""
        T.cmdOK.PerformClick()
        ' No type is given, so the editor opens on what was saved.
        T = OpenFirstTicket()
        Assert.Equal("0", T.mskHourValue.Text)
        ' Given an hour value, then opened with the next ticket and only the period group changed,
        ' it keeps its hour value.
        T.mskHourValue.Text = "2"
        ' Hour value 2 is saved on the first ticket, Ref.
        T.cmdOK.PerformClick()
        L = New frmACSkiTicketList
        L.Show()
        L.TDBGrid1.SelectedRows.Add(0)
        L.TDBGrid1.SelectedRows.Add(1)
        L.cmdOpen.PerformClick()
        ' Opened together with the next ticket, with only the period group changed; saving both
        ' must keep the first ticket's hour value of 2.
        T = LastOpen(Of mdiACSkiTicket)()
        T.chkMultiPeriodGroup.Checked = True
        T.cmdOK.PerformClick()
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ACSkiTicketCodeTemposki WHERE GHourValue=2 AND SDInternalRef=" & Ref))
        ' The report's captions.
        L = New frmACSkiTicketList
        L.Show()
        ' Print opens a report viewer titled Tickets. Last picks the newest one, and its first
        ' control is read late-bound for ReportSource.
        L.cmdPrint.PerformClick()
        Dim Viewer As Object = Application.OpenForms.OfType(Of GUI.GReportViewer).Last(Function(F) F.Text = "Tickets").Controls(0)
        ' Formula fields hold quoted string literals, hence the quotes in the expected captions.
        Assert.Equal("'Ticket'", Viewer.ReportSource.FormulaFields("FHRTicket"))
        Assert.Equal("'Law control'", Viewer.ReportSource.FormulaFields("FHRLawControl"))
        L.Close()
    End Sub

    ''' <summary>
    ''' Saves HS2 settings that send to the HS2 server on this machine at Port.
    ''' </summary>
    Private Shared Sub SaveHS2Config(ByVal Port As Integer)
        ' All IDs are 1, and the transmit type is TCP/IP to this machine at Port. WriteConfig
        ' stores the settings under the signed-in company's code.
        With GGlobal.UI.HS2
            .HS2CompanyID = 1
            .HS2ApplicationID = 1
            .HS2IssuerID = 1
            .HS2ReceiverID = 1
            .HS2TransmitType = GHandShake.GGlobal.EACHS2TransmitType.HS2Transmit_TCPIP
            .HS2ServerName.Value = "127.0.0.1"
            .HS2ServerPort = Port
            ' The configuration window shows this 4 AM day change as "04:00".
            .DayChange.Value = #4:00:00 AM#
            Assert.True(.WriteConfig(GGlobal.UI.Company.Code))
        End With
    End Sub

    <Fact>
    Public Sub C07_ConfigurationSavesTheIniTheBarCodesAndTheCompany()
        ' A site with HS2 too, whose saved settings the window shows; OK saves them with the DTA
        ' settings (SIEI right).
        SaveHS2Config(19083)
        ' The flag is set only while the window is created and shown, so that it loads its HS2
        ' part, then cleared for the other tests. Port 19083, saved above, is later changed to
        ' 19084.
        GGlobal.bControlSDHS2Activated = True
        Dim F As New frmConfig
        F.Show()
        GGlobal.bControlSDHS2Activated = False
        Assert.Equal("04:00", F.mskDayChange.Text)
        ' A button fits when its bounds, taken to screen coordinates and back to the form's client
        ' coordinates, lie inside the form's client area.
        Dim Inside = Function(B As Button) F.ClientRectangle.Contains(F.RectangleToClient(B.RectangleToScreen(B.ClientRectangle)))
        Assert.True(Inside(F.cmdDelete))
        ' The HS2 tab must be selected before its button's position is checked.
        F.SSTab1.SelectedTab = F.TabPageHS2
        Assert.True(Inside(F.cmdHS2Test))
        ' A database that the server does not hold fails the test, the shipped one passes it.
        F.SSTab1.SelectedTab = F.TabPageSki
        ' A database name the server does not hold. The failed connection test leaves this name in
        ' GB.Error.System.
        F.cmbDAZDatabase.Text = "NoDb"
        Answer("OK")
        F.cmdSkiTestConnection.PerformClick()
        Assert.Contains("NoDb", GB.Error.System)
        ' The shipped database passes, and the OK queued before the click answers its message.
        F.cmbDAZDatabase.Text = "SD370"
        Answer("OK")
        F.cmdSkiTestConnection.PerformClick()
        ' Checks the first domain node of the ski settings.
        F.tvDomains.Nodes(0).Checked = True
        F.SSTab1.SelectedTab = F.TabPageControl
        F.chkBarCodeControl.CheckState = CheckState.Checked
        ' New adds a bar-code row; column 2 of the current row is then edited to 27, while columns
        ' 0 and 1 keep their defaults.
        F.cmdNew.PerformClick()
        With F.TDBGBarCodes
            .CurrentCell = .Item(2, .Bookmark)
            .BeginEdit(True)
            .EditingControl.Text = "27"
            .EndEdit()
            ' The defaults show as "All printers" and "All sources"; the saved row is checked
            ' later by GXPos 27.
            Assert.Equal("All printers|All sources", .Columns(0).CellText(.Bookmark) & "|" & .Columns(1).CellText(.Bookmark))
        End With
        F.txtHS2ServerPort.Text = "19084"
        F.txtWebServer.Text = "web.example"
        F.chkReturnList.CheckState = CheckState.Checked
        ' Without DTA settings to save, OK stops with its message and the window stays open.
        Dim Dta As New GACDTA.GCConfig
        Dim GDtaDB As New GBasic.GMDB
        ' Dta.Find loads the DTA settings into memory before DTAConfig is emptied, so that
        ' Dta.Update can write them back after the failed OK.
        Assert.True(Dta.Find AndAlso GDtaDB.Init("GDta") AndAlso GDtaDB.ExecuteQuery("DELETE FROM DTAConfig"))
        GDtaDB.Close()
        Answer("OK")
        ' With DTAConfig empty, OK shows the queued message and fails, leaving the window open.
        F.cmdOK.PerformClick()
        Assert.Equal("The DTA configuration failed.", GGSDC.Error.Description)
        Assert.True(F.Visible)
        Assert.True(Dta.Update)
        ' The second OK, with the DTA settings back, saves everything.
        F.cmdOK.PerformClick()
        Dim Value As Integer
        ' ReturnList is written to the ini file as 1 because its box was checked.
        Assert.True(GGlobal.Config.ReadInteger("Parameters", "ReturnList", 0, Value))
        Assert.Equal(1, Value)
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ACSkiBarCode WHERE GXPos=27 AND GPrinterType=255 AND GPaperSource=255"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ACSkiCompany WHERE WebServerName='web.example'"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ACHS2G7Config WHERE HS2ServerPort=19084"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM DTAConfig", "GDta"))
        ' Set back to the value the fixture gave it.
        GGlobal.UI.ReturnList = False
    End Sub

    ''' <summary>
    ''' Runs the program as its scheduled task does, with one argument, on a site of its own (the
    ''' test process keeps the databases of its site open); False when it does not end well.
    ''' </summary>
    Private Shared Function RunProgram(ByVal Argument As String, ByVal Site As String) As Boolean
        ' The program path is quoted so that spaces in it survive, and mono runs it with the
        ' argument. UseShellExecute is False because only then can the child's environment be set.
        Dim Start As New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GUIControlInterface.exe") & """ " & Argument) With {.UseShellExecute = False}
        ' GPATH points the child process at its own site.
        Start.EnvironmentVariables("GPATH") = Site
        Using P As Process = Process.Start(Start)
            ' False when the program is still running after 60 seconds or exits with a non-zero
            ' code.
            Return P.WaitForExit(60000) AndAlso P.ExitCode = 0
        End Using
    End Function

    ''' <summary>
    ''' The first number a query gives on a database file of the SQL Server stand-in.
    ''' </summary>
    Private Shared Function CountIn(ByVal File As String, ByVal SQL As String) As Integer
        ' Opens the database file directly through the SqlServer factory, bypassing the DSN
        ' settings, so it can read another site's files.
        Using C As Data.Common.DbConnection = SqlServer.SqlServerFactory.Instance.CreateConnection()
            C.ConnectionString = "Data Source=" & File
            C.Open()
            Using Q As Data.Common.DbCommand = C.CreateCommand()
                Q.CommandText = SQL
                ' ExecuteScalar gives the first column of the first row.
                Return CInt(Q.ExecuteScalar())
            End Using
        End Using
    End Function

    <Fact>
    Public Sub C02_AutomaticRunsImportContractorsAndExportThemToTheDTA()
        ' A separate site, with a "-auto" suffix, because the test process keeps its own site's
        ' databases open.
        Dim Site As String = TestSite.Prepare() & "-auto"
        FileIO.FileSystem.CopyDirectory(TestSite.Prepare(), Site)
        ' The copy's database files are deleted, so the program starts on that site without them.
        For Each DB As String In IO.Directory.GetFiles(IO.Path.Combine(Site, "Database"))
            IO.File.Delete(DB)
        Next
        ' autoimport must end with exit code 0 and leave three contractors in G7.
        Assert.True(RunProgram("autoimport", Site))
        Assert.Equal(3, CountIn(Site & "/Database/G7.db", "SELECT COUNT(*) FROM ContractCustomer"))
        ' A customer entered at a cash desk has no external reference yet: NULL.
        CountIn(Site & "/Database/G7.db", "UPDATE ContractCustomer SET ExternalRef=NULL")
        ' After every ExternalRef is set to NULL, all three contractors look new. autob2b must
        ' export them as contacts and give each one an external reference.
        Assert.True(RunProgram("autob2b", Site))
        Assert.Equal(3, CountIn(Site & "/Database/Contact.db", "SELECT COUNT(*) FROM Contact"))
        Assert.Equal(0, CountIn(Site & "/Database/G7.db", "SELECT COUNT(*) FROM ContractCustomer WHERE ExternalRef IS NULL OR ExternalRef=''"))
    End Sub

    <Fact>
    Public Sub C17_Mask54WritesTheMultiCreditsToTheServer()
        Dim V As New GACSkiValidity With {.SDInternalRef = 20054, .SDDomainCode = 1, .SDLeftCode = 54, .SDLawControl = ELawControl.ELCMulti}
        V.SDCode.Value = "M54"
        V.SDLabel.Value = "Multi"
        ' A multi validity written to both stores, as in C12.
        Assert.True(V.AddNew() AndAlso GGSD370.AddNewValidity(V))
        Dim M As New frmACSkiMultiCredit With {.VSDInternalRef = 20054, .VSDDomain = 1}
        M.Show()
        ' All five pools set to 0, plus 2 units, so OK saves a local credit.
        For Each Pool As GXCombo.GCombo In {M.GcboPool1, M.GcboPool2, M.GcboPool3, M.GcboPool4, M.GcboPool5}
            Pool.BoundText = "0"
        Next
        M.mskUnit.Text = "2"
        M.cmdOK.PerformClick()
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ACSkiMultiCredit WHERE ACSkiValidity_SDInternalRef=20054"))
        Dim MDB As New GBasic.GMDB
        ' Removing the server's row leaves only the local credit for the menu to send.
        Assert.True(MDB.Init("SD370") AndAlso MDB.ExecuteQuery("DELETE FROM MultiCredit WHERE ACSkiValidity_SDInternalRef=20054"))
        MDB.Close()
        ' Queued before the menu click: Yes to its question, then OK to its closing message.
        Answer("Yes", "OK")
        GGlobal.MDIMainWindow.mnuACSKIActuMask54.PerformClick()
        Assert.Equal(1, Count("SELECT COUNT(*) FROM MultiCredit WHERE ACSkiValidity_SDInternalRef=20054", "SD370"))
    End Sub

    <Fact>
    Public Sub C18_HandShakeDataIsSavedAndSentToTheServer()
        AddTicketing()
        ' The HS2 server writes what it receives into this file, which the test reads back.
        Dim Record As String = IO.Path.Combine(TestSite.Prepare(), "hs2.txt")
        Dim Port As Integer = FreePort()
        ' The server listens on the free port found above.
        Dim Server As New HS2Server.HS2Server(Port, Record)
        Server.Start()
        ' Points the saved HS2 settings at that port.
        SaveHS2Config(Port)
        Dim F As New frmHS2Data
        F.Show()
        ' Nodes.Find with True searches every level and finds price group PG by its key; checking
        ' the node selects it for sending.
        F.TreeView1.Nodes.Find("Price_Group-PG", True)(0).Checked = True
        Answer("OK")
        ' Refresh saves the checked data in ACHS2G7Data and sends it.
        F.cmdRefresh.PerformClick()
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ACHS2G7Data WHERE Category='Price_Group' AND Code='PG'"))
        Assert.Contains("Price_Group", IO.File.ReadAllText(Record))
        ' A label changed since the last send shows pending, and is sent again without the mark.
        Dim MDB As New GBasic.GMDB
        ' The stored label is changed to Old, so the G7 label now differs from the one last sent.
        Assert.True(MDB.Init("Control") AndAlso MDB.ExecuteQuery("UPDATE ACHS2G7Data SET G7Label='Old' WHERE Code='PG'"))
        MDB.Close()
        Dim Again As New frmHS2Data
        Again.Show()
        Answer("OK")
        ' The second window sends PG again with its G7 label.
        Again.cmdRefresh.PerformClick()
        ' The server stops before the file is read, so the last record is complete.
        Server.Stop()
        ' The last line ends with the code and the current label.
        Assert.EndsWith(";PG;Standard", IO.File.ReadAllLines(Record).Last())
    End Sub

    <Fact>
    Public Sub C19_DTAConfigurationIsCheckedOnlineAndContractorsAreImported()
        Dim Port As Integer = FreePort()
        ' A DTA server on a free port with its own login.
        Dim Server As New DTAServer.DTAServer(Port, "dta", "dta")
        Server.Start()
        ' The DTA window is driven with the SDTA access-control type; SDSKI is set back below.
        GGSDC.CommonConfig.AccessControlType = GAccessControl.AccessControlTypeEnum.SDTA
        Dim F As New frmACDTAConfig
        F.Show()
        ' The root address of the local server.
        F.txtServerRoot.Text = "http://127.0.0.1:" & Port & "/"
        Answer("OK")
        F.cmdCheckOnlineServer.PerformClick()
        ' The check reached the server.
        Assert.NotEqual("DTA server offline", GB.Error.Description)
        ' A wrong password: the server refuses the login (401), the settings are kept.
        F.txtPassword.Text = "wrong"
        ' The server refuses the wrong password with 401, and the check still saves the settings
        ' as typed.
        Answer("OK")
        F.cmdCheckOnlineServer.PerformClick()
        GGSDC.CommonConfig.AccessControlType = GAccessControl.AccessControlTypeEnum.SDSKI
        Server.Stop()
        Assert.Equal(1, Count("SELECT COUNT(*) FROM DTAConfig WHERE Password='wrong'", "GDta"))
        Assert.Contains("401", GB.Error.System)
        ' ContractorImport makes the display window import contractors. Yes answers its question,
        ' and the import adds TOUROP to G7.
        Dim D As New frmDTADisplay With {.Destination = frmDTADisplay.Usage.ContractorImport}
        D.Show()
        Answer("Yes")
        D.CmdRun.PerformClick()
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ContractCustomer WHERE Code='TOUROP'", "G7"))
    End Sub

    <Fact>
    Public Sub C20_OccKeysAreImportedAndCashDesksMapped()
        AddTicketing()
        ' Region 1 is set for this test and reset to 0 at its end.
        GGSDC.CommonConfig.RegionId = 1
        ' Two questions are answered Yes before the import menu is clicked.
        Answer("Yes", "Yes")
        GGlobal.MDIMainWindow.mnuOccKeyImport.PerformClick()
        ' Two keys are imported for region 1.
        Assert.Equal(2, Count("SELECT COUNT(*) FROM ACSkiOccKey WHERE RegionId=1"))
        Dim L As New frmOccCashDeskList
        L.Show()
        L.cmdNew.PerformClick()
        Dim M As mdiOccCashDesk = LastOpen(Of mdiOccCashDesk)()
        ' The first G7 cash desk and the first workstation; the saved mapping has workstation 11.
        M.gcomboG7CashDesk.SelectedIndex = 0
        M.cboWorkstationId.SelectedIndex = 0
        M.cmdOK.PerformClick()
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ACSkiOccCashDesk WHERE WorkstationId=11"))
        L.Close()
        ' A second mapping: a click on its row leaves Open enabled, and Open shows its cash desk.
        Dim MDB As New GBasic.GMDB
        ' The same GMDB is initialised again on another DSN for each insert.
        Assert.True(MDB.Init("G7") AndAlso MDB.ExecuteQuery("INSERT INTO CashDesk (CompanyCode, Code, Label) VALUES ('01', '22', 'Back desk')"))
        ' Maps workstation 12 to desk 22 of company 01, with values in column order.
        Assert.True(MDB.Init("Control") AndAlso MDB.ExecuteQuery("INSERT INTO ACSkiOccCashDesk VALUES (12, '01', '22')"))
        L = New frmOccCashDeskList
        L.Show()
        ' Controls.Find with True searches nested controls by name.
        Dim G As C1.Win.C1TrueDBGrid.C1TrueDBGrid = CType(L.Controls.Find("tdbgList", True)(0), C1.Win.C1TrueDBGrid.C1TrueDBGrid)
        ' The display rectangle of column 1, row 1, which is the second mapping.
        Dim R As Rectangle = G.GetCellDisplayRectangle(1, 1, False)
        For Each Name As String In {"OnMouseDown", "OnMouseUp"}
            ' The DataGridView mouse handlers are protected, so they are called through
            ' reflection. The point is 2 pixels inside that cell, which acts as a left click on
            ' the row.
            GetType(DataGridView).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(G, {New MouseEventArgs(MouseButtons.Left, 1, R.X + 2, R.Y + 2, 0)})
        Next
        Assert.True(L.cmdOpen.Enabled)
        L.cmdOpen.PerformClick()
        ' Open shows the mapping of desk 22, the row that was clicked.
        Assert.Equal("22", LastOpen(Of mdiOccCashDesk)().G7CashDeskCode)
        L.Close()
        ' A cash desk whose code is not a number is mapped too, and labels its OCC desk.
        Assert.True(MDB.Init("SD370") AndAlso MDB.ExecuteQuery("INSERT INTO CashDesk (grnr, WorkstationId, CashDeskNumber, CashDeskType, Label, SDDomain, RegionId) VALUES (2, 13, 2, 1, 'OCC desk 2', 1, 1)"))
        ' A server cash desk with workstation 13 in region 1 and domain 1, and a G7 desk B3.
        Assert.True(MDB.Init("G7") AndAlso MDB.ExecuteQuery("INSERT INTO CashDesk (CompanyCode, Code, Label) VALUES ('01', 'B3', 'Desk B3')"))
        L = New frmOccCashDeskList
        L.Show()
        L.cmdNew.PerformClick()
        M = LastOpen(Of mdiOccCashDesk)()
        ' B3 is not a number, so it is picked by its code and company suffix.
        M.gcomboG7CashDesk.SelectItemByCodeAndSuffix("B3", "01")
        M.cboWorkstationId.SelectedIndex = 0
        M.cmdOK.PerformClick()
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ACSkiOccCashDesk WHERE WorkstationId=13 AND G7CashDeskCode='B3'"))
        ' The server desk is relabelled as company, dash, code, space and G7 label: "01-B3 Desk
        ' B3".
        Assert.Equal(1, Count("SELECT COUNT(*) FROM CashDesk WHERE grnr=2 AND Label='01-B3 Desk B3'", "SD370"))
        L.Close()
        ' Offline, the map shows the local mappings without SD370's desks, read-only.
        Assert.False(GGSD370.InitSD370("", "", ""))
        ' Empty arguments make InitSD370 fail, so SD370 cannot be reached while the mode is
        ' offline.
        GGlobal.UI.CurrentMode = EUIControlMode.EUICMNoConnect
        L = New frmOccCashDeskList
        L.Show()
        ' Column 3 shows Not found for the first mapping, because SD370's desks cannot be read.
        Assert.Equal("OCC cash-desk map|Not found", L.Text & "|" & CType(L.Controls.Find("tdbgList", True)(0), C1.Win.C1TrueDBGrid.C1TrueDBGrid).Columns(3).CellText(0))
        ' Offline, no new mapping can be made.
        Assert.False(L.cmdNew.Enabled)
        L.Close()
        GGlobal.UI.CurrentMode = EUIControlMode.EUICMConnect
        ' The server connection, the connected mode and the region are restored for the later
        ' tests.
        Assert.True(GGSD370.InitSD370("01"))
        GGSDC.CommonConfig.RegionId = 0
    End Sub

    <Fact>
    Public Sub C21_SupportedChipTypesAreSaved()
        Dim F As New frmSupportedChipType
        F.Show()
        ' The first supported chip type in the list.
        Assert.Equal(" 1 Flexspace", F.lstChipTypeList.Items(0).ToString)
        F.lstChipTypeList.SelectedIndex = 0
        ' Adds it to the company's chip types; OK then saves one row for company 01.
        F.cmdAddChipType.PerformClick()
        F.cmdOK.PerformClick()
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ACSkiSupportedChipType WHERE CompanyCode='01'"))
    End Sub

    <Fact>
    Public Sub C06_ResetEmptiesBothDatabasesThenActualises()
        ' Queued before the reset menu, to answer its question.
        Answer("Yes")
        GGlobal.MDIMainWindow.mnuControlRAZ.PerformClick()
        Assert.Equal(0, Count("SELECT COUNT(*) FROM ACSkiCustomerType"))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM CustomerType", "SD370"))
        ' The server's data comes back from its schema for the other tests.
        IO.File.Delete(IO.Path.Combine(TestSite.Prepare(), "Database", "SD370.db"))
        ' Initialising SD370 again brings its database back without the deleted file, and ActuAll
        ' then refills the local tables from it.
        Assert.True(GGSD370.InitSD370("01") AndAlso GGlobal.UI.ActuAll)
    End Sub

    <Fact>
    Public Sub C08_CustomerTypeListFiltersOpensDeletesPrintsAndActualises()
        Dim N As New frmNewACSkiCustomerType With {.CTSDDomainCode = 1}
        N.Show()
        ' OK opens the editor of a new customer type in domain 1.
        N.cmdOK.PerformClick()
        Dim M As mdiACSkiCustomerType = LastOpen(Of mdiACSkiCustomerType)()
        M.mskSDCode.Text = "DL"
        M.mskSDLabel.Text = "To delete"
        M.cmdOK.PerformClick()
        Dim L As New frmACSkiCustomerTypeList
        L.Show()
        ' The list filtered by code DL finds the new type.
        L.mskCode.Text = "DL"
        L.cmdList.PerformClick()
        Assert.Equal(1, L.TDBGrid1.RowCount)
        ' Open, with only one row listed, opens the editor of that row, which has the same
        ' reference as the type created above.
        L.cmdOpen.PerformClick()
        Assert.Equal(M.CTSDInternalRef, LastOpen(Of mdiACSkiCustomerType)().CTSDInternalRef)
        LastOpen(Of mdiACSkiCustomerType)().Close()
        L = New frmACSkiCustomerTypeList
        L.Show()
        ' Row 0 of a fresh, unfiltered list is selected and deleted after Yes; both tables must
        ' then lack DL.
        L.TDBGrid1.SelectedRows.Add(0)
        Answer("Yes")
        L.cmdDelete.PerformClick()
        Assert.Equal(0, Count("SELECT COUNT(*) FROM ACSkiCustomerType WHERE SDCode='DL'"))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM CustomerType WHERE SDCode='DL'", "SD370"))
        ' Clear empties the filter, and Print opens a viewer titled Customer types.
        L.cmdClear.PerformClick()
        L.cmdPrint.PerformClick()
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(F) TypeOf F Is GUI.GReportViewer AndAlso F.Text = "Customer types")
        ' Actualisation asks two questions: Yes to the first, No to the second.
        Answer("Yes", "No")
        L.cmdActu.PerformClick()
        ' After actualisation the list holds as many rows as the server has customer types in
        ' domain 1.
        Assert.Equal(Count("SELECT COUNT(*) FROM CustomerType WHERE SDDomainCode=1", "SD370"), L.TDBGrid1.RowCount)
        L.Close()
    End Sub

    ''' <summary>
    ''' Signs in through a new frmConnect; Refused answers the message that a refusal shows.
    ''' </summary>
    Private Shared Function SignIn(ByVal User As String, ByVal Password As String, ByVal Refused As Boolean) As frmConnect
        ' Each sign-in starts from a fresh interface; the test checks it is Nothing after a
        ' refusal.
        GGlobal.UI = New GGUIControlInterface
        Dim F As New frmConnect
        F.Show()
        F.mskUserCode.Text = User
        F.mskPassword.Text = Password
        ' A refusal shows a message, so its OK is queued before the click.
        If Refused Then Answer("OK")
        F.cmdOK.PerformClick()
        Return F
    End Function

    <Fact>
    Public Sub C03_SignInChecksThePasswordTheRightAndTheServer()
        ' Each new GGUIControlInterface replaces GGlobal.MMessage with an empty one.
        Dim Signed As GGUIControlInterface = GGlobal.UI, Messages As GBasic.GMMessage = GGlobal.MMessage
        ' A wrong password keeps the window open with the error.
        Dim F As frmConnect = SignIn("ADMIN", "wrong", True)
        Assert.Equal("Wrong cashier code or password", GGSDC.Error.Description)
        Assert.True(F.Visible)
        F.Close()
        ' USER without the right is refused, and GGlobal.UI is cleared.
        SignIn("USER", "1111", True).Close()
        Assert.Null(GGlobal.UI)
        ' With the right, a cashier who is not an administrator still needs the company's dongle.
        Dim G7 As New GBasic.GMDB
        ' Grants USER the SControlData right in G7 for one sign-in.
        Assert.True(G7.Init("G7") AndAlso G7.ExecuteQuery("INSERT INTO CashierRight (CompanyCode, Cashier_Code, RightName) VALUES (@p0, @p1, @p2)", "01", "USER", "SControlData"))
        F = SignIn("USER", "1111", True)
        ' The right is removed straight after, so the G7 data stays as it was.
        G7.ExecuteQuery("DELETE FROM CashierRight WHERE Cashier_Code=@p0", "USER")
        G7.Close()
        Assert.Equal("No dongle found", GB.Error.Description)
        ' With the right but without the dongle, the window closes with Cancel.
        Assert.Equal(DialogResult.Cancel, F.DialogResult)
        ' ADMIN with the correct password is accepted and connected.
        Assert.Equal(DialogResult.OK, SignIn("ADMIN", "1234", False).DialogResult)
        Assert.Equal(EUIControlMode.EUICMConnect, GGlobal.UI.CurrentMode)
        ' The fixture's interface and messages are put back, because each SignIn replaced them.
        GGlobal.UI = Signed
        GGlobal.MMessage = Messages
    End Sub

    <Fact>
    Public Sub RuleOfflineModeLeavesTheDataReadOnly()
        ' Offline mode for this test only; the connected mode is put back at its end.
        GGlobal.UI.CurrentMode = EUIControlMode.EUICMNoConnect
        Dim L As New frmACSkiCustomerTypeList
        L.Show()
        ' The list's delete button is disabled offline.
        Assert.False(L.cmdDelete.Enabled)
        L.Close()
        frmACSkiCustomerTypeList.OpenMdiACSkiCustomerType(10002, False)
        Dim M As mdiACSkiCustomerType = LastOpen(Of mdiACSkiCustomerType)()
        ' Editors open with OK disabled offline.
        Assert.False(M.cmdOK.Enabled)
        M.Close()
        GGlobal.UI.CurrentMode = EUIControlMode.EUICMConnect
    End Sub
End Class
