Imports Xunit
Imports GUIDevice

''' <summary>
''' GUIDevice driven through its windows: forms are shown, filled and their buttons clicked; the
''' results are read from GUIDevice.ini, GDevice.ini, the database and the device stand-ins' files.
''' </summary>
Public Class GUIDeviceTests
    ''' <summary>
    ''' Holds the ReturnList value that Init read from the settings, captured in Start before it is
    ''' switched off; D01 asserts it.
    ''' </summary>
    Private Shared mReturnListRead As Boolean
    ''' <summary>
    ''' Shared field initializers run once, on the class's first use, so every test shares the site
    ''' folder, the signed-in session and the main window that Start builds; an exception in Start
    ''' makes the class fail to initialise and every test fail with it.
    ''' </summary>
    Private Shared ReadOnly mSite As String = Start()

    ''' <summary>
    ''' Answers, with Result, each modal window that opens while it lives (message box, pick list,
    ''' dialog) and keeps their titles.
    ''' </summary>
    Private Class ModalAnswer
        Implements IDisposable
        ''' <summary>
        ''' Titles of the answered windows, one per window, in the order they were found; tests
        ''' check their count or text after the action returns.
        ''' </summary>
        Public ReadOnly Titles As New List(Of String)
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread, and a modal window's own message loop
        ''' keeps pumping those ticks, so the handler runs while ShowDialog or a message box still
        ''' blocks the test.
        ''' </summary>
        Private ReadOnly mTimer As New Timer With {.Interval = 100}

        ''' <summary>
        ''' The forms already open are snapshotted first, so only windows opening afterwards are
        ''' answered. Prepare runs before the result is set, so it can fill the window, for example
        ''' pick a list entry, before it closes.
        ''' </summary>
        Public Sub New(ByVal Result As DialogResult, Optional ByVal Prepare As Action(Of Form) = Nothing)
            Dim Before As New List(Of Form)(Application.OpenForms.Cast(Of Form))
            AddHandler mTimer.Tick, Sub()
                                        For Each F As Form In Application.OpenForms
                                            If F.Modal AndAlso Not Before.Contains(F) Then
                                                ' Adding the form to Before stops a later tick from
                                                ' answering it again while it is still closing.
                                                Before.Add(F)
                                                Titles.Add(F.Text)
                                                If Prepare IsNot Nothing Then Prepare(F)
                                                ' Setting DialogResult on a modal form closes it and
                                                ' ends its ShowDialog with that value.
                                                F.DialogResult = Result
                                                ' One window per tick: a window opened from inside
                                                ' another is answered on a later tick, 100 ms on.
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            mTimer.Start()
        End Sub

        ''' <summary>
        ''' After disposal no window is answered, so a modal window opened after the Using block
        ''' would wait for a person; Titles stays readable.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            mTimer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' The site is prepared before Init so Init reads its settings from there; when Init returns
    ''' False, GB's error text is thrown and the class cannot start.
    ''' </summary>
    Private Shared Function Start() As String
        Dim Site As String = TestSite.Prepare()
        UpgradeSupport.InitUpgradeSupport()
        GGlobal.UI = New GGUIDevice
        If Not GGlobal.UI.Init() Then Throw New Exception(GBasic.GBGlobal.GB.Error.ToString)
        ' Closed editors would otherwise reopen their list as a modal window.
        mReturnListRead = GGlobal.UI.ReturnList
        GGlobal.UI.ReturnList = False
        ' The session is signed in as ADMIN before the main window is built; tests that sign in as
        ' someone else sign back in as ADMIN.
        SignIn("ADMIN", "1234")
        GGlobal.MDIMainWindow = New frmDevice
        GGlobal.MDIMainWindow.Show()
        Return Site
    End Function

    ''' <summary>
    ''' The form is shown modeless and OK is clicked in code, so no modal loop runs; it is returned
    ''' so callers can read its DialogResult or see that it stayed open. A refused sign-in shows a
    ''' message box that only a live ModalAnswer answers.
    ''' </summary>
    Private Shared Function SignIn(ByVal User As String, ByVal Password As String) As frmConnect
        Dim F As New frmConnect
        F.Show()
        F.mskUserCode.Text = User
        F.mskPassword.Text = Password
        F.cmdOK.PerformClick()
        Return F
    End Function

    ''' <summary>
    ''' Each call opens the file afresh under the site folder, so it sees what a form has just
    ''' written; a missing key yields the empty default.
    ''' </summary>
    Private Shared Function ReadIni(ByVal File As String, ByVal Section As String, ByVal Key As String) As String
        Dim Config As New GBasic.GConfig, Value As String = ""
        Config.Init(IO.Path.Combine(mSite, File))
        Config.ReadString(Section, Key, "", Value)
        Return Value
    End Function

    Private Shared Function DeviceIni(ByVal Section As String, ByVal Key As String) As String
        Return ReadIni("Local/LocalIni/GDevice.ini", Section, Key)
    End Function

    <Fact>
    Public Sub D01_StartUpReadsSettingsMessagesAndHelp()
        Assert.True(mReturnListRead)
        Assert.Equal("&Printers", GGlobal.MMessage.FindMessage(1, 5))
        Assert.Equal(IO.Path.Combine(mSite, "Help", "GUIDevice.htm"), GGlobal.MHelp.FileName)
        ' Ampersands mark access keys in menu captions and are removed before comparing.
        Assert.Equal("Printers", GGlobal.MDIMainWindow.mnuPrinters.Text.Replace("&", ""))
    End Sub

    ''' <summary>
    ''' Fails at once on a machine that lists no serial port, which the serial devices' tests need.
    ''' </summary>
    Private Shared Sub NeedSerialPort()
        Assert.True(GBasicCS.Tool.GetSerialPortNames.Length > 0, "This machine lists no serial port.")
    End Sub

    ''' <summary>
    ''' Forms that the code under test hands back through GGlobal.FormToShow are not shown by it;
    ''' the test shows them as children of the main window.
    ''' </summary>
    Private Shared Sub ShowMdi(ByVal F As Form)
        F.MdiParent = GGlobal.MDIMainWindow
        F.Show()
    End Sub

    ''' <summary>
    ''' First throws when no printer has the name, which fails the calling test; with several of one
    ''' name it takes the first listed.
    ''' </summary>
    Private Shared Function Printer(ByVal Name As String) As GDevice.GPrinter
        Return GDevice.GPrinter.GetAllPrinters.First(Function(P) P.PrinterName = Name)
    End Function

    ''' <summary>
    ''' A new local EKD35 printer printing into Folder, chosen in frmNewPrinter and filled in its
    ''' window; the window is left open.
    ''' </summary>
    Private Shared Function NewDiscPrinter(ByVal Name As String, ByVal Folder As String) As mdiPrinter
        Dim N As New frmNewPrinter
        N.Show()
        N.cmbType.SelectedItem = GDevice.GPrinterType.GetKnownPrinterType(GDevice.GDeclaration.EPrinterType.EKD35).Label
        N.cmdOK.PerformClick()
        ' OK does not show the editor itself; it sets GGlobal.ShowAction and leaves the editor in
        ' GGlobal.FormToShow.
        Assert.Equal(GGlobal.EShowAction.EShowMdi, GGlobal.ShowAction)
        Dim P As mdiPrinter = CType(GGlobal.FormToShow, mdiPrinter)
        ShowMdi(P)
        ' The folder is created first so the disc path exists when the printer is tested or saved.
        IO.Directory.CreateDirectory(Folder)
        ' _optConnect_4 selects output into a folder, saved as Param "DISC," followed by the
        ' folder, as D06 checks.
        P._optConnect_4.Checked = True
        P.txtDiscPath.Text = Folder
        P.mskName.Text = Name
        Return P
    End Function

    <Fact>
    Public Sub D02_SignInGivesTheRights()
        Dim F As frmConnect = SignIn("ADMIN", "1234")
        Assert.Equal(DialogResult.OK, F.DialogResult)
        Assert.False(GGlobal.ReadOnlyUser)
        Assert.Equal("ADMIN", GGlobal.UI.Cashier.Code.Value)
    End Sub

    <Fact>
    Public Sub RuleWrongPasswordIsRefused()
        Dim F As frmConnect
        ' The refused password must raise exactly one message box; answering OK lets SignIn
        ' return.
        Using Box As New ModalAnswer(DialogResult.OK)
            F = SignIn("ADMIN", "wrong")
            Assert.Single(Box.Titles)
        End Using
        ' A refused sign-in leaves the window open for another try, so the test closes it itself.
        Assert.False(F.IsDisposed)
        Assert.Equal("Wrong cashier code or password", GData.GDGlobal.GD.Error.message.Message)
        F.Close()
    End Sub

    <Fact>
    Public Sub RuleReadOnlyUserChangesNothing()
        Dim MDB As New GBasic.GMDB
        MDB.Init("G7")
        ' The database is changed directly: USER keeps the single right SDeviceConfiguration, and
        ' with it the sign-in is read-only.
        MDB.ExecuteQuery("DELETE FROM CashierRight WHERE Cashier_Code='USER'")
        MDB.ExecuteQuery("INSERT INTO CashierRight (CompanyCode, Cashier_Code, RightName) VALUES (@p0, @p1, @p2)", "01", "USER", "SDeviceConfiguration")
        ' Finally signs back in as ADMIN even when an assert fails, so later tests do not run
        ' read-only.
        Try
            Assert.Equal(DialogResult.OK, SignIn("USER", "1111").DialogResult)
            Assert.True(GGlobal.ReadOnlyUser)
            Dim Used As String = DeviceIni("TouchScreen", "Used")
            ' A read-only user's click on the touch screen menu must leave the stored value
            ' unchanged.
            GGlobal.MDIMainWindow.mnuTouchScreen.PerformClick()
            Assert.Equal(Used, DeviceIni("TouchScreen", "Used"))
            Dim L As New frmPhysicalPrinterList
            L.Show()
            Assert.False(L.cmdNew.Enabled)
            Assert.False(L.cmdDelete.Enabled)
            L.Close()
        Finally
            SignIn("ADMIN", "1234")
        End Try
        Assert.False(GGlobal.ReadOnlyUser)
    End Sub

    <Fact>
    Public Sub D03_MainWindowOpensScreensArrangesAndQuits()
        Dim Main As frmDevice = GGlobal.MDIMainWindow
        Using Box As New ModalAnswer(DialogResult.Cancel)
            Main.mnuReaders.PerformClick()
            Assert.Equal({"Readers"}, Box.Titles)
        End Using
        Using Box As New ModalAnswer(DialogResult.Cancel)
            Main.mnuAbout.PerformClick()
            Assert.Single(Box.Titles)
        End Using
        ' ShowNew opens no window itself; it leaves a new barcode reader editor in FormToShow.
        mdiReader.ShowNew(GDevice.GReaderType.GetKnownReaderType(GDevice.GDeclaration.EReaderType.Barcode))
        ShowMdi(GGlobal.FormToShow)
        Main.mnuWindow.PerformClick()
        Assert.True(Main.mnuWindowCascade.Enabled)
        ' Close all asks for confirmation; Yes lets it close every child window.
        Using Box As New ModalAnswer(DialogResult.Yes)
            Main.mnuWindowCloseAll.PerformClick()
        End Using
        ' Cast(Of Object) lets the form be compared with the window list's items.
        Assert.DoesNotContain(GGlobal.FormToShow, Main.MDIs.Cast(Of Object))
        ' Closing the main window asks first: No must keep it open, Yes must close and dispose it.
        Using Box As New ModalAnswer(DialogResult.No)
            Main.Close()
            Assert.Single(Box.Titles)
        End Using
        Assert.False(Main.IsDisposed)
        Using Box As New ModalAnswer(DialogResult.Yes)
            Main.Close()
        End Using
        Assert.True(Main.IsDisposed)
        ' Closing the main window must also mark ADMIN as no longer connected in the Cashier
        ' table.
        Dim Table As DataTable = Nothing, MDB As New GBasic.GMDB
        MDB.Init("G7")
        MDB.ExecuteQueryWithResultNoNbr("SELECT Connected FROM Cashier WHERE Code='ADMIN'", Table)
        Assert.Equal(0, CInt(Table.Rows(0)(0)))
        ' The session and the main window are rebuilt because the other tests use
        ' GGlobal.MDIMainWindow and the signed-in cashier.
        SignIn("ADMIN", "1234")
        GGlobal.MDIMainWindow = New frmDevice
        GGlobal.MDIMainWindow.Show()
    End Sub

    <Fact>
    Public Sub D04_OptionsAreWrittenAndApplied()
        Dim Picture As String = IO.Path.Combine(mSite, "logo.png")
        Using B As New Bitmap(4, 4)
            B.Save(Picture)
        End Using
        Dim F As New frmConfig
        F.Show()
        F.chkReturnList.Checked = True
        F.mskLogo.Text = Picture
        F.cmdOK.PerformClick()
        ' A checked box is written as "1"; both settings must reach GUIDevice.ini and be applied
        ' to GGlobal.UI at once.
        Assert.Equal("1", ReadIni("ini/GUIDevice.ini", "Parameters", "ReturnList"))
        Assert.Equal(Picture, ReadIni("ini/GUIDevice.ini", "Parameters", "Picture"))
        Assert.True(GGlobal.UI.ReturnList)
        Assert.Equal(Picture, GGlobal.UI.PictureName)
        ' ReturnList is switched off again for the reason given in Start.
        GGlobal.UI.ReturnList = False
    End Sub

    <Fact>
    Public Sub D05_PrinterListOpensCreatesAndDeletes()
        NewDiscPrinter("LISTED", IO.Path.Combine(mSite, "Out")).CmdOk.PerformClick()
        Dim L As New frmPhysicalPrinterList
        L.Show()
        ' Grid rows count from 0 and local printer codes from 1: a printer with code 3 sits in row
        ' 2 and is saved as section Printer3.
        Dim Row As Integer = Printer("LISTED").LocalPrinterCode - 1
        Assert.Equal("LISTED", L.TDBGridPrinter.Columns(2).CellText(Row))
        ' Setting Bookmark selects the row that Open and Delete act on.
        L.TDBGridPrinter.Bookmark = Row
        L.cmdOpen.PerformClick()
        Assert.IsType(Of mdiPrinter)(GGlobal.FormToShow)
        ShowMdi(GGlobal.FormToShow)
        GGlobal.FormToShow.Close()
        ' A new list window is opened for each step, so each shows the printers as they are
        ' stored.
        L = New frmPhysicalPrinterList
        L.Show()
        L.cmdNew.PerformClick()
        Assert.Equal(GGlobal.EShowAction.EShowNew, GGlobal.ShowAction)
        Dim N As frmNewPrinter = CType(GGlobal.FormToShow, frmNewPrinter)
        N.Show()
        N.optDistant.Checked = True
        N.cmdOK.PerformClick()
        Dim D As mdiPrinterDist = CType(GGlobal.FormToShow, mdiPrinterDist)
        ' D.Create is True and the code is the next one: with 4 printers stored, Code is "5".
        Assert.True(D.Create)
        Assert.Equal(CStr(GDevice.GPrinter.GetAllPrinters.Length + 1), D.Code)
        ' Showing the new remote editor must raise no modal window; No is there only to answer one
        ' should it appear.
        Using Box As New ModalAnswer(DialogResult.No)
            ShowMdi(D)
            Assert.Empty(Box.Titles)
        End Using
        D.Close()
        L = New frmPhysicalPrinterList
        L.Show()
        L.TDBGridPrinter.Bookmark = Row
        ' Delete asks for confirmation, answered Yes.
        Using Box As New ModalAnswer(DialogResult.Yes)
            L.cmdDelete.PerformClick()
        End Using
        Assert.DoesNotContain(GDevice.GPrinter.GetAllPrinters, Function(P) P.PrinterName = "LISTED")
        ' The section at the deleted printer's code must no longer hold its name.
        Assert.NotEqual("LISTED", DeviceIni("Printer" & (Row + 1), "Name"))
        L.Close()
    End Sub

    <Fact>
    Public Sub D06_LocalPrinterIsTestedAndSaved()
        NeedSerialPort()
        Dim Folder As String = IO.Path.Combine(mSite, "DESK")
        Dim P As mdiPrinter = NewDiscPrinter("DESK", Folder)
        ' Tab 1 holds the cut option and the test button.
        P.SSTab1.SelectedIndex = 1
        P.optGroupCut.Checked = True
        P.cmdConfigureAndTest.PerformClick()
        Assert.StartsWith("TEST DESK", IO.File.ReadAllText(IO.Path.Combine(Folder, "DESK.txt")))
        P.CmdOk.PerformClick()
        ' The section is named after the local code, for example Printer4 for code 4; group cut is
        ' saved as cut "0".
        Dim Section As String = "Printer" & Printer("DESK").LocalPrinterCode
        Assert.Equal("DISC," & Folder, DeviceIni(Section, "Param"))
        Assert.Equal("0", DeviceIni(Section, "cut"))

        ' A printer on the system's first serial port, COM1, reopens on it.
        P = NewDiscPrinter("TILL", Folder)
        ' _optConnect_0 moves the printer from the folder to a serial port, and each port setting
        ' takes its first choice.
        P._optConnect_0.Checked = True
        For Each C As ComboBox In {P.CmbSpeed, P.CmbParity, P.CmbWordLenght, P.CmbStopbit}
            C.SelectedIndex = 0
        Next
        P.CmbPortS.SelectedItem = "COM1"
        P.SSTab1.SelectedIndex = 1
        P.cmdConfigureAndTest.PerformClick()
        ' Output sent to COM1 is written to COM1.txt under Local/Devices/Serial in the site.
        Assert.Contains("TEST TILL", IO.File.ReadAllText(IO.Path.Combine(mSite, "Local", "Devices", "Serial", "COM1.txt")))
        P.CmdOk.PerformClick()
        Dim L As New frmPhysicalPrinterList
        L.Show()
        ' The printer is reopened from the list to check that the serial choice and the port were
        ' stored and read back.
        L.TDBGridPrinter.Bookmark = Printer("TILL").LocalPrinterCode - 1
        L.cmdOpen.PerformClick()
        P = CType(GGlobal.FormToShow, mdiPrinter)
        ShowMdi(P)
        Assert.True(P._optConnect_0.Checked)
        Assert.Equal("COM1", P.CmbPortS.Text)
        P.Close()
        L.Close()
    End Sub

    <Fact>
    Public Sub D07_RemotePrinterListsTheOtherSiteAndSavesAnEdit()
        ' A second site is built in Other: INI/GSeason.ini names season 2025, and
        ' LocalIni/2025/GDevice.ini holds one printer, Gate.
        Dim Other As String = IO.Path.Combine(mSite, "Other")
        IO.Directory.CreateDirectory(IO.Path.Combine(Other, "INI"))
        IO.Directory.CreateDirectory(IO.Path.Combine(Other, "LocalIni", "2025"))
        IO.File.WriteAllText(IO.Path.Combine(Other, "INI", "GSeason.ini"), "[Season]" & vbLf & "Code=2025" & vbLf)
        IO.File.WriteAllText(IO.Path.Combine(Other, "LocalIni", "2025", "GDevice.ini"), "[Device]" & vbLf & "NumberOfPrinter=1" & vbLf & "[Printer1]" & vbLf & "Type=2" & vbLf & "Name=Gate" & vbLf & "Param=LPT1," & vbLf)
        ' The remote printer is stored locally with Connection set to the other site and
        ' DistantPrinterCode 1, its number there; AddNew gives it a LocalPrinterCode.
        Dim Remote As New GDevice.GPrinter With {.Connection = Other, .DistantPrinterCode = 1, .PrinterName = "Gate",
            .PrinterType = GDevice.GPrinterType.GetKnownPrinterType(GDevice.GDeclaration.EPrinterType._TCPDF)}
        Remote.AddNew()
        Dim F As New mdiPrinterDist With {.Code = CStr(Remote.LocalPrinterCode)}
        ' The other site is of the active season.
        GBasic.GBGlobal.GB.ActiveSeasonCode = "2025"
        ' Any modal window raised while the editor opens is answered OK.
        Using Box As New ModalAnswer(DialogResult.OK)
            ShowMdi(F)
        End Using
        ' The season is reset at once so the other tests see no active season.
        GBasic.GBGlobal.GB.ActiveSeasonCode = ""
        ' The printer list comes from the other site's GDevice.ini, which holds exactly one
        ' printer.
        Assert.Equal(1, F.CmbPrinter.Items.Count)
        F.GMaskLib.Text = "GATE 2"
        F.CmdOk.PerformClick()
        ' The new name and the connection are saved under the remote printer's local section.
        Assert.Equal("GATE 2", DeviceIni("Printer" & Remote.LocalPrinterCode, "Name"))
        Assert.Equal(Other, DeviceIni("Printer" & Remote.LocalPrinterCode, "Connection"))
    End Sub

    <Fact>
    Public Sub D08_ReaderListCreatesAReaderOfTheChosenType()
        Dim L As New frmReaderList
        L.Show()
        L.cmdNew.PerformClick()
        Dim N As frmNewReader = CType(GGlobal.FormToShow, frmNewReader)
        N.Show()
        ' The reader type list must not offer the Printer type.
        Assert.DoesNotContain(GDevice.GReaderType.GetKnownReaderType(GDevice.GDeclaration.EReaderType.Printer).Label, N.cmbType.Items.Cast(Of String))
        N.cmbType.SelectedItem = GDevice.GReaderType.GetKnownReaderType(GDevice.GDeclaration.EReaderType.Barcode).Label
        N.cmdOK.PerformClick()
        Dim R As mdiReader = CType(GGlobal.FormToShow, mdiReader)
        ShowMdi(R)
        Assert.Equal(GDevice.GReaderType.GetKnownReaderType(GDevice.GDeclaration.EReaderType.Barcode).Label, R.lblTypeValue.Text)
        ' Closing the new, unsaved reader asks first; Yes lets it close.
        Using Box As New ModalAnswer(DialogResult.Yes)
            R.Close()
        End Using
    End Sub

    <Fact>
    Public Sub D09_ReaderIsTestedAndSaved()
        NeedSerialPort()
        mdiReader.ShowNew(GDevice.GReaderType.GetKnownReaderType(GDevice.GDeclaration.EReaderType.MagneticTrack))
        Dim R As mdiReader = CType(GGlobal.FormToShow, mdiReader)
        ShowMdi(R)
        R.SSTab1.SelectedIndex = 1
        R.GNumTimeOut.Text = "25"
        R.cmdConfigureAndTest.PerformClick()
        Dim Port As String = R.CmbPortS.Text
        ' The port becomes the file name with each "/" turned into "_" and underscores trimmed
        ' from both ends: "/dev/ttyS0" gives "dev_ttyS0.txt", while "COM1" stays "COM1.txt".
        Assert.Contains("timeout=25", IO.File.ReadAllText(IO.Path.Combine(mSite, "Local", "Devices", "Serial", Port.Replace("/", "_").Trim("_"c) & ".txt")))
        ' The saved reader is appended: with 2 readers stored it becomes the third, section
        ' Reader3.
        Dim Count As Integer = GDevice.GReader.GetAllReaders.Length
        R.cmdOK.PerformClick()
        Assert.Equal(Count + 1, GDevice.GReader.GetAllReaders.Length)
        Assert.Equal("25", DeviceIni("Reader" & (Count + 1), "TimeOut"))
        ' Only the start of Param is checked: the port, then speed, parity, word length and stop
        ' bits.
        Assert.StartsWith(Port & ",9600,N,8,1", DeviceIni("Reader" & (Count + 1), "Param"))
    End Sub

    <Fact>
    Public Sub D10_SupportsTakeAPrinterAndAReader()
        Dim MDB As New GBasic.GMDB
        MDB.Init("G7")
        ' Support is cleared down to one support, TK, which fills row 0 of the grid.
        MDB.ExecuteQuery("DELETE FROM Support")
        MDB.ExecuteQuery("INSERT INTO Support (CompanyCode, Code, Label) VALUES ('01', 'TK', 'Ticket')")
        NewDiscPrinter("SUPPORT PRINTER", IO.Path.Combine(mSite, "Out")).CmdOk.PerformClick()
        Dim F As New frmSupportList
        F.Show()
        ' Pick runs on the pick list window, a frmDBList, and selects the printer's entry before
        ' ModalAnswer answers OK.
        Dim Pick As Action(Of Form) = Sub(L) CType(L, frmDBList).lstItems.SelectedItem = CType(L, frmDBList).lstItems.Items.Cast(Of Object).First(Function(I) I.ToString = "SUPPORT PRINTER")
        Using Box As New ModalAnswer(DialogResult.OK, Pick)
            F.tdbgPrintSupport.CurrentCell = F.tdbgPrintSupport.Rows(0).Cells(1)
            ' OnCellClick is protected in DataGridView, so reflection invokes it to raise
            ' CellClick for row 0, column 1, which opens the pick list.
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.tdbgPrintSupport, {New DataGridViewCellEventArgs(1, 0)})
        End Using
        Assert.Equal("SUPPORT PRINTER", F.tdbgPrintSupport.Columns(1).CellText(0))
        F.cmdOk.PerformClick()
        Assert.True(F.IsDisposed)
        ' The saved print support for company 01 and code TK must name the chosen printer.
        Dim Saved As GDevice.GDSupport = GDevice.GDSupport.Find("01", "TK", GDevice.GDeclaration.SupportTypeEnum.Print)
        Assert.Equal("SUPPORT PRINTER", Saved.Printer.PrinterName)
    End Sub

    <Fact>
    Public Sub D11_CameraIsTestedAndSaved()
        Dim F As New frmPhotoDevice
        F.Show()
        F.chkCamera.Checked = True
        ' The last driver in the list is chosen; its Index is what is saved as NumDriver.
        F.cboDriver.SelectedIndex = F.cboDriver.Items.Count - 1
        ' Configuring opens one modal window; Cancel there must leave the camera checked.
        Using Box As New ModalAnswer(DialogResult.Cancel)
            F.cmdConfig.PerformClick()
            Assert.Single(Box.Titles)
        End Using
        Assert.True(F.chkCamera.Checked)
        F.cmdOK.PerformClick()
        Assert.Equal("1", DeviceIni("Camera", "ExistCamera"))
        Assert.Equal(CStr(CType(F.cboDriver.SelectedItem, Torvozo.WebCam.IWebCamDevice).Index), DeviceIni("Camera", "NumDriver"))
    End Sub

    <Fact>
    Public Sub D12_PaymentTerminalLinksAreSavedAndADebitIsTested()
        Dim MDB As New GBasic.GMDB, Folder As String = IO.Path.Combine(mSite, "Terminal")
        MDB.Init("G7")
        ' PaymentType is cleared down to one type, CC.
        MDB.ExecuteQuery("DELETE FROM PaymentType")
        MDB.ExecuteQuery("INSERT INTO PaymentType (CompanyCode, Code, Label) VALUES ('01', 'CC', 'Credit card')")
        IO.Directory.CreateDirectory(Folder)
        Dim F As New frmPTDevice
        F.Show()
        F.chkAutomatic.Checked = True
        F.optOtherComm.Checked = True
        F.txtOtherComm.Text = Folder
        F.cmdAdd.PerformClick()
        F.cmdOK.PerformClick()
        Assert.Equal("SIM", DeviceIni("PaymentTerminal", "PTType_Code"))
        Assert.Equal(Folder, DeviceIni("PaymentTerminal", "Param"))
        ' The terminal also has serial and network channels; its stored channel shows again.
        Dim Again As New frmPTDevice
        Again.Show()
        Assert.Equal(Folder, Again.txtOtherComm.Text)
        Again.Close()
        ' A debit of 1.2 runs through the terminal that FindPT returns; its result is read from
        ' 00.log under Local/Devices/PaymentTerminal.
        Using T As New PaymentTerminalTest(GDevice.GPT.FindPT)
            T.Init()
            T.TestPayment(1.2D)
        End Using
        Assert.Contains("DEBIT 1.2 DONE", IO.File.ReadAllText(IO.Path.Combine(mSite, "Local", "Devices", "PaymentTerminal", "00.log")))
    End Sub

    <Fact>
    Public Sub RuleFailedDeviceTestShowsItsMessage()
        Dim F As New frmPTDevice
        F.Show()
        F.chkAutomatic.Checked = True
        F.optOtherComm.Checked = True
        ' A folder that does not exist makes the test debit fail.
        F.txtOtherComm.Text = IO.Path.Combine(mSite, "NoSuchTerminal")
        Using Box As New ModalAnswer(DialogResult.OK)
            F.cmdTestDebit.PerformClick()
            ' The failure shows one message box titled with the window's own caption.
            Assert.Equal({F.Text}, Box.Titles)
        End Using
        ' Closing asks first; Yes lets the window close and be disposed.
        Using Box As New ModalAnswer(DialogResult.Yes)
            F.Close()
        End Using
        Assert.True(F.IsDisposed)
    End Sub

    <Fact>
    Public Sub D13_DisplayIsTestedAndSaved()
        NeedSerialPort()
        Dim F As New frmDisplay
        F.Show()
        F.chkDisplay.Checked = True
        F.cmbPort.SelectedIndex = 0
        F.txtMessage.Text = "Thank you"
        F.cmdTest.PerformClick()
        ' The port becomes the file name as in D09.
        Assert.Contains("Thank you", IO.File.ReadAllText(IO.Path.Combine(mSite, "Local", "Devices", "Serial", F.cmbPort.Text.Replace("/", "_").Trim("_"c) & ".txt")))
        F.cmdOK.PerformClick()
        Assert.Equal("1", DeviceIni("Display", "ExistDisplay"))
        Assert.Equal("Thank you", DeviceIni("Display", "Message"))
    End Sub

    <Fact>
    Public Sub D14_InvoicingPrinterIsSaved()
        Dim F As New frmWinPrinters
        F.Show()
        F.cmbIWinPrinter.SelectedIndex = 0
        F.cmdOK.PerformClick()
        ' Only the first comma-separated field of Invoicing is compared with the chosen printer.
        Assert.Equal(CStr(F.cmbIWinPrinter.Items(0)), DeviceIni("WinPrinters", "Invoicing").Split(","c)(0))
    End Sub

    <Fact>
    Public Sub D15_TouchScreenIsToggled()
        Dim Main As frmDevice = GGlobal.MDIMainWindow
        ' Each click flips the stored value: when the menu was unchecked, the first click stores
        ' "1" and the second "0", leaving the setting as it was.
        Dim Was As Boolean = Main.mnuTouchScreen.Checked
        Main.mnuTouchScreen.PerformClick()
        Assert.Equal(If(Was, "0", "1"), DeviceIni("TouchScreen", "Used"))
        Main.mnuTouchScreen.PerformClick()
        Assert.Equal(If(Was, "1", "0"), DeviceIni("TouchScreen", "Used"))
    End Sub

    <Fact>
    Public Sub D16_CashDrawerIsTestedAndSaved()
        Dim F As New frmCashDrawer
        F.Show()
        F.chkUseCashDrawer.Checked = True
        F.cmbPrinter.SelectedIndex = 0
        F.updPulse.Value = 120
        F.cmdTestDrawer.PerformClick()
        ' The drawer test writes a .prn file named after the chosen printer; its first five bytes
        ' must match the expected command for a pulse of 120.
        Assert.Equal({27, 112, 0, 60, 60}, IO.File.ReadAllBytes(IO.Path.Combine(mSite, "Local", "Devices", "WinPrinters", F.cmbPrinter.Text & ".prn")).Take(5).Select(Function(B) CInt(B)))
        F.cmdOK.PerformClick()
        Assert.Equal("1", DeviceIni("CashDrawer", "Use"))
        Assert.Equal("120", DeviceIni("CashDrawer", "Pulse"))
    End Sub

    <Fact>
    Public Sub D17_FiscalDeviceIsSaved()
        Dim F As New frmFiscalDevice
        F.Show()
        F.chkEnabled.Checked = True
        F.txtCommunicationChannel.Text = "COM3"
        F.txtDeviceId.Text = "FD1"
        ' The service window is modal; exactly one must open, and it is answered OK.
        Using Box As New ModalAnswer(DialogResult.OK)
            F.cmdServiceDialog.PerformClick()
            Assert.Single(Box.Titles)
        End Using
        F.cmdOK.PerformClick()
        Assert.Equal("1", DeviceIni("FiscalDevice", "Enabled"))
        Assert.Equal("FD1", DeviceIni("FiscalDevice", "DeviceId"))
    End Sub
End Class
