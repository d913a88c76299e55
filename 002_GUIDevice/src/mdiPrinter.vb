' Edits one printer definition in an MDI child form. In create mode it starts from a printer
' type's defaults; in edit mode it parses the stored printer's Param connection string back into
' the controls. The checked connection radio button decides which frame is visible, which fields
' UpdateContext checks before enabling OK and Configure-and-Test, and how GetData encodes the
' connection as comma-separated text. Per-source paper choices live in the X array bound to
' TDBGrid1. Callers set Create and either Printer or PrinterType before the form loads; OK adds or
' updates the printer, and the Closing handler then saves, or asks before discarding after a
' cancel.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports GPrinterFactory
Imports GDriverFactory
Imports GBasicCS
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility

Friend Class mdiPrinter
    Inherits System.Windows.Forms.Form
	
    Private Const MyDomain As GDeclaration.EUIDeviceDomain = GDeclaration.EUIDeviceDomain.EUIDDPrinter
	
	''' <summary>
	''' Values are message indices in group 6 passed to MMessage.FindMessage; the numbering has
	''' gaps, and literal calls such as FindMessage(6, 13), (6, 20), (6, 34) and (6, 37) use the
	''' same indices as ECMBParityN, EErrorInitializingPrinter, EPrinterTypeUnknown and
	''' EOptKeyboard.
	''' </summary>
	Private Enum ELabel
		ETitle = 0
		EcmdConfigureAndTest = 1
		ELblLongWord = 2
		ELblStopBit = 3
		ELFraId = 4
		ELlblNumero = 5
		ELlblLocal = 6
		ELlblType = 7
		ELCommunication = 8
		ELReglage = 9
		EfraConnect = 10
		ELblSpeed = 11
		ELlblParity = 12
		ECMBParityN = 13
		ECMBParityE = 14
		ECMBParityO = 15
		ELlblDecalX = 16
		ELlblDecalY = 17
		ELlblCut = 18
		ELUndefine = 19
		EErrorInitializingPrinter = 20
		ElblParallelPort = 21
		ElblSerialPort = 22
		EOptWithoutCut = 23
		EOptGroupCut = 24
		EOptAllCut = 25
		EOptserial = 26
		EOptParallel = 27
		ELPaper = 28
		ETDBGPaperSource = 29
		ETDBGPaper = 30
        EPrinterTypeUnknown = 34
        EOptWinPrinter = 35
        EOptDisc = 36
        EOptKeyboard = 37
        EOptUSB = 38
        chkAutoSelectUSBDevice = 39
        fraUSBManualSelection = 40
        EOptURL = 41
    End Enum

    ''' <summary>
    ''' Column indexes shared by the X array and TDBGrid1: paper source code, paper source display
    ''' text, chosen paper code.
    ''' </summary>
    Private Const CPAPERSOURCECODE As Short = 0
    Private Const CPAPERSOURCE As Short = 1
    Private Const CPAPER As Short = 2

    ''' <summary>
    ''' Indexes into toptConnect; they must follow the order of the array built in mdiPrinter_Load,
    ''' _optConnect_0 through _optConnect_6.
    ''' </summary>
    Private Const OPT_Serial As Short = 0
    Private Const OPT_Parallel As Short = 1
    Private Const OPT_USB As Short = 2
    Private Const OPT_WinPrinter As Short = 3
    Private Const OPT_Disc As Short = 4
    Private Const OPT_Keyboard As Short = 5
    Private Const OPT_URL As Short = 6

    ''' <summary>
    ''' Page indexes of SSTab1; the paper page is last, so removing it for new cash desks leaves the
    ''' other two indexes valid.
    ''' </summary>
    Private Const TAB_COMMUNICATION As Short = 0
    Private Const TAB_SETTINGS As Short = 1
    Private Const TAB_PAPER As Short = 2

    ''' <summary>
    ''' Key of this form in MDIMainWindow.MDIs, taken from the main window counter in the
    ''' constructor and used again on close to unregister.
    ''' </summary>
    Dim MDIKey As String
	''' <summary>
	''' True builds a new printer from PrinterType; False edits Printer, and Load then takes
	''' PrinterType from it.
	''' </summary>
	Public Create As Boolean
	Public Printer As GDevice.GPrinter
	Public PrinterType As GDevice.GPrinterType
	''' <summary>
	''' Set by the change handlers; together with Create it decides whether OK writes data and
	''' whether Closing saves or asks.
	''' </summary>
	Private Modify As Boolean
	''' <summary>
	''' True unless OK was pressed; InitForm sets it so that closing through the window frame counts
	''' as a cancel.
	''' </summary>
	Private UserChooseCancel As Boolean
	''' <summary>
	''' One row per paper source of the printer type with the three C-constant columns; bound to
	''' TDBGrid1 and read back by GetData.
	''' </summary>
	Private X As GUI.GXArray
	''' <summary>
	''' Set at the very start of Load, so guarded handlers do fire while InitForm fills the
	''' controls; that is why Modify is reset afterwards.
	''' </summary>
	Private bComponentsLoaded As Boolean

    ''' <summary>
    ''' Connection radio buttons indexed by the OPT_ constants; Nothing until Load runs.
    ''' </summary>
    Private toptConnect As System.Windows.Forms.RadioButton()
    ''' <summary>
    ''' Reference number embedded between braces in URL connection strings; reused from the stored
    ''' Param when present, otherwise a new one from InternalRef.
    ''' </summary>
    Dim PrinterRef As Double
	
	''' <summary>
	''' Registers the form under the current counter value and advances the counter so the next form
	''' gets a different key; mdiPrinter_Closed removes the entry.
	''' </summary>
	Public Sub New()
        MyBase.New()
        MDIKey = Trim(MDIMainWindow.MDIKey.ToString)
        MDIMainWindow.MDIs.Add(Me, MDIKey, Nothing, Nothing)
        MDIMainWindow.MDIKey = MDIMainWindow.MDIKey + 1
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
	
	''' <summary>
	''' Builds a new, unsaved GPrinter from the current control values, used both by OK and by
	''' Configure-and-Test. Param encodes the connection as text that InitForm parses back; for
	''' example port COM1 at 9600 with parity N, 8 data bits and 1 stop bit gives "COM1,9600,N,8,1".
	''' </summary>
	Private Function GetData() As GDevice.GPrinter
		
		Dim d As GDevice.GPrinter
		Dim obj As GDevice.GDevPaper
		Dim I As Integer
		
		d = New GDevice.GPrinter
		Dim tmp As String
		
		' Called before X is read so that a pending grid edit is not missed.
		TDBGrid1.Update()
		
		d.Connection = GBasicGBGlobal_definst.GB.GLocalPath
		d.IsLocal = True
		d.PrinterType = PrinterType
		d.PrinterName = mskName.Text
		
        If toptConnect(OPT_Serial).Checked Then 'Serial
            ' Mid from position 1 with the full length copies the whole port text.
            d.Param = Mid(CmbPortS.Text, 1, Len(CmbPortS.Text)) & ","
            d.Param = d.Param & CmbSpeed.Text & ","

            ' The parity combo holds translated captions, which are mapped back to one letter; any
            ' text other than the N or E caption yields O.
            Select Case CmbParity.Text
                Case MMessage.FindMessage(6, 13)
                    d.Param = d.Param & "N,"
                Case MMessage.FindMessage(6, 14)
                    d.Param = d.Param & "E,"
                Case Else
                    d.Param = d.Param & "O,"
            End Select

            d.Param = d.Param & CmbWordLenght.Text & ","
            d.Param = d.Param & CmbStopbit.Text
        ElseIf toptConnect(OPT_Parallel).Checked Then 'Parallel
            d.Param = CmbPortP.Text & ","
        ElseIf toptConnect(OPT_WinPrinter).Checked Then 'WinPrinter    
            ' The leading underscore marks a Windows printer; InitForm strips it and the trailing
            ' comma to get the printer name back.
            d.Param = "_" & cmbWinPrinter.Text & ","
        ElseIf toptConnect(OPT_Disc).Checked Then 'Disc
            ' Example: path D:\Out gives "DISC,D:\Out"; InitForm drops the first four characters
            ' and then the comma.
            d.Param = "DISC," & txtDiscPath.Text
        ElseIf toptConnect(OPT_Keyboard).Checked Then 'Keyboard
            ' Stores the keyboard option's caption with its "&" characters removed; InitForm only
            ' checks the KB prefix when reading it back.
            d.Param = "KB," & MMessage.FindMessage(6, 37)
            d.Param = d.Param.Replace("&", "")
        ElseIf toptConnect(OPT_USB).Checked Then 'USB    
            ' An empty device part after "USB," means automatic device selection, and InitForm
            ' reads it back that way.
            d.Param = "USB,"
            If Not chkAutoSelectUSBDevice.Checked Then
                d.Param &= cboUSBDevices.SelectedItem
            End If
        ElseIf toptConnect(OPT_URL).Checked Then 'URL
            ' Example: company code CC, reference 42 and address addr give "URL,CC,{42},addr";
            ' InitForm recovers 42 from between the braces and the address after the following
            ' comma.
            d.Param = "URL," & UI.CompanyCode.Value & ",{" & PrinterRef.ToString() & "}," & txtURL.Text
        End If

        ' The offsets are assigned from the numeric controls' text, relying on the implicit
        ' conversion Option Strict Off allows.
        d.dx = GNumDecalX.Text
		d.dy = GNumDecalY.Text

        ' Cut mode is encoded as -1 without cut, 0 group cut, 1 all cuts; InitForm maps -1 and 0
        ' back and treats any other value as all cuts.
        If optWithoutCut.Checked Then
            d.cut = -1
        Else
            If optGroupCut.Checked Then
                d.cut = 0
            Else
                d.cut = 1
            End If
        End If

        ' Only rows with a paper chosen become GDevPaper entries, keyed by company code plus
        ' source code, the same form Load_Papers searches with.
        For I = 0 To X.NumberOfRows - 1
            If Trim(CStr(X.Value(I, CPAPER))) <> "" Then
                obj = New GDevice.GDevPaper
                obj.CompanyCode.Value = UI.CompanyCode.Value
                obj.PaperCode.Value = CStr(X.Value(I, CPAPER))
                obj.PaperSourceCode = X.Value(I, CPAPERSOURCECODE)
                d.Papers.Add(obj, obj.CompanyCode.Value & Trim(CStr(obj.PaperSourceCode)),  , )
            End If
        Next I

        Return d

    End Function

    ''' <summary>
    ''' Fills the device list only for USB printer types, searching with the type's driver GUID,
    ''' vendor id and product id. A search exception is shown to the user and leaves the list empty.
    ''' The first device found is selected, then validation reruns so OK reflects whether a device
    ''' is selected.
    ''' </summary>
    Public Sub LoadComboUSBDevices()
        If PrinterType IsNot Nothing _
            AndAlso PrinterType.ConnectType = GDevice.GDeclaration.EConnectType.CT_USBDEVICE Then
            Dim allDevices() As USBDevInfo = Nothing
            cboUSBDevices.Items.Clear()
            Try
                allDevices = USBDevInfo.FindUSBDevices(PrinterType.DriverGuid, PrinterType.VendorId, PrinterType.ProductId)

            Catch ex2 As Exception
                MsgBox(ex2.Message)
            End Try
            If allDevices IsNot Nothing Then
                For Each devInfo As USBDevInfo In allDevices
                    cboUSBDevices.Items.Add(devInfo.DeviceId)
                Next

            End If
            If cboUSBDevices.Items.Count > 0 Then _
                 cboUSBDevices.SelectedIndex = 0
            UpdateContext()

        End If
    End Sub

	''' <summary>
	''' Loads the paper column's value items from every paper of the current company, storing the
	''' code and displaying the label, then adds an empty item so a source can be left without
	''' paper; Translate makes the grid show labels for the stored codes.
	''' </summary>
	Public Sub InitComboPaper()
        
		Dim pPaper As New GData.GPaper
        Dim message As String
        Dim bDevFound As Boolean
		Dim Value_Renamed As C1.Win.C1TrueDBGrid.ValueItem
		
		bDevFound = GDataGDGlobal_definst.GD.FindFirstPaper(UI.CompanyCode, True, pPaper)
		Do While bDevFound
			Value_Renamed = New C1.Win.C1TrueDBGrid.ValueItem
			Value_Renamed.Value = pPaper.Code.Value
            Value_Renamed.DisplayValue = pPaper.Label.Value
            TDBGrid1.Columns(CPAPER).ValueItems.Values.Add(Value_Renamed)
			
			bDevFound = GDataGDGlobal_definst.GD.FindNextPaper(pPaper)
		Loop 
		
		Value_Renamed = New C1.Win.C1TrueDBGrid.ValueItem("", "")
		TDBGrid1.Columns(CPAPER).ValueItems.Values.Add(Value_Renamed)
		TDBGrid1.Columns(CPAPER).ValueItems.Translate = True
		
	End Sub
	
	''' <summary>
	''' Parity captions are added in N, E, O order, the same captions GetData and InitForm compare
	''' against; speeds, word lengths and stop bits are plain text written into Param unchanged.
	''' </summary>
	Private Sub Load_Combos()

        CmbParity.Items.Add(MMessage.FindMessage(6, 13))
        CmbParity.Items.Add(MMessage.FindMessage(6, 14))
        CmbParity.Items.Add(MMessage.FindMessage(6, 15))
        CmbSpeed.Items.Add("1200")
		CmbSpeed.Items.Add("2400")
        CmbSpeed.Items.Add("4800")
        CmbSpeed.Items.Add("9600")
        CmbSpeed.Items.Add("19200")
        CmbSpeed.Items.Add("38400")
        CmbSpeed.Items.Add("115200")
        CmbWordLenght.Items.Add("7")
        CmbWordLenght.Items.Add("8")
        CmbStopbit.Items.Add("1")
        CmbStopbit.Items.Add("2")

    End Sub

    ''' <summary>
    ''' Lists the printers installed on this machine by name, for the Windows-printer connection.
    ''' </summary>
    Private Sub LoadComboWinPrinter()

        Dim NamePrint As String

        For Each NamePrint In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            cmbWinPrinter.Items.Add(NamePrint)
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds X with one row per paper source of the given type: the source value, its text and
    ''' an empty paper code that Load_Papers or the grid fills in later. Binding replaces whatever
    ''' TDBGrid1 showed before.
    ''' </summary>
    Private Sub Load_PaperSource(ByVal PrinterType As GDevice.GPrinterType)

        X = New GUI.GXArray
        X.AddColumn(GetType(Object), 3)
        X.NumberOfRows = PrinterType.PrinterSources.Length
        Dim i As Integer = 0
        For Each aPrinterSource As GDevice.PrinterSource In PrinterType.PrinterSources
            X.Value(i, CPAPERSOURCECODE) = aPrinterSource.Value
            X.Value(i, CPAPERSOURCE) = CType(aPrinterSource, Object).ToString
            X.Value(i, CPAPER) = ""
            i = i + 1
        Next
        X.BindToGrid(TDBGrid1)

    End Sub

    ''' <summary>
    ''' For each source row, looks up the printer's stored paper under the company-plus-source key
    ''' GetData adds papers with, and puts its code in the paper column; rows without a match keep
    ''' the empty code. Requires Load_PaperSource to have built X first.
    ''' </summary>
    Private Sub Load_Papers(ByVal Printer As GDevice.GPrinter)
        
        For I As Integer = 0 To X.NumberOfRows - 1
            Dim paper As GDevice.GDevPaper = Nothing
            Dim paperSource As GDevice.GDeclaration.EPaperSource = X.Value(I, CPAPERSOURCECODE)
            If GDeviceGDevGlobal_definst.GDev.FindPapers(UI.CompanyCode.Value & paperSource, Printer.Papers, paper) = True Then
                X.Value(I, CPAPER) = paper.PaperCode.Value
            End If
        Next I

    End Sub
	
	''' <summary>
	''' Sets all captions from message group 6 or the global translator. It runs in Load before the
	''' paper page may be removed, so TAB_PAPER still refers to an existing page here.
	''' </summary>
	Private Sub LoadMessage()

        Me.Text = MMessage.FindMessage(6, ELabel.ETitle)
        CmdOk.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EcmdOK)
        cmdCancel.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EcmdCancel)
        cmdHelp.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EcmdHelp)
        FraId.Text = MMessage.FindMessage(6, ELabel.ELFraId)
        lblLocal.Text = MMessage.FindMessage(6, ELabel.ELlblLocal)
        lblType.Text = MMessage.FindMessage(6, ELabel.ELlblType)
        SSTab1.TabPages.Item(TAB_COMMUNICATION).Text = MMessage.FindMessage(6, ELabel.ELCommunication)
        SSTab1.TabPages.Item(TAB_SETTINGS).Text = MMessage.FindMessage(6, ELabel.ELReglage)
        SSTab1.TabPages.Item(TAB_PAPER).Text = MMessage.FindMessage(6, ELabel.ELPaper)

        fraConnect.Text = MMessage.FindMessage(6, ELabel.EfraConnect)
        lblSerialPort.Text = MMessage.FindMessage(6, ELabel.ElblSerialPort)
        lblSpeed.Text = MMessage.FindMessage(6, ELabel.ELblSpeed)
        lblParity.Text = MMessage.FindMessage(6, ELabel.ELlblParity)
        lblLongWord.Text = MMessage.FindMessage(6, ELabel.ELblLongWord)
        lblStopBit.Text = MMessage.FindMessage(6, ELabel.ELblStopBit)
        lblParallelPort.Text = MMessage.FindMessage(6, ELabel.ElblParallelPort)

        lblDecalX.Text = MMessage.FindMessage(6, ELabel.ELlblDecalX)
        lblDecalY.Text = MMessage.FindMessage(6, ELabel.ELlblDecalY)
        FrmCut.Text = MMessage.FindMessage(6, ELabel.ELlblCut)

        lblName.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.ElblLabel)

        optWithoutCut.Text = MMessage.FindMessage(6, ELabel.EOptWithoutCut)
        optGroupCut.Text = MMessage.FindMessage(6, ELabel.EOptGroupCut)
        optAllCut.Text = MMessage.FindMessage(6, ELabel.EOptAllCut)

        toptConnect(OPT_Serial).Text = MMessage.FindMessage(6, ELabel.EOptserial)
        toptConnect(OPT_Parallel).Text = MMessage.FindMessage(6, ELabel.EOptParallel)
        toptConnect(OPT_USB).Text = MMessage.FindMessage(6, ELabel.EOptUSB)
        toptConnect(OPT_WinPrinter).Text = MMessage.FindMessage(6, ELabel.EOptWinPrinter)
        toptConnect(OPT_Disc).Text = MMessage.FindMessage(6, ELabel.EOptDisc)
        toptConnect(OPT_Keyboard).Text = MMessage.FindMessage(6, ELabel.EOptKeyboard)
        toptConnect(OPT_URL).Text = MMessage.FindMessage(6, ELabel.EOptURL)

        TDBGrid1.Columns(CPAPERSOURCE).Caption = MMessage.FindMessage(6, ELabel.ETDBGPaperSource)
        TDBGrid1.Columns(CPAPER).Caption = MMessage.FindMessage(6, ELabel.ETDBGPaper)
        cmdConfigureAndTest.Text = MMessage.FindMessage(6, ELabel.EcmdConfigureAndTest)

        chkAutoSelectUSBDevice.Text = MMessage.FindMessage(6, ELabel.chkAutoSelectUSBDevice)
        fraUSBManualSelection.Text = MMessage.FindMessage(6, ELabel.fraUSBManualSelection)
        cmdRefreshUSBDeviceList.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EcmdRefresh)

    End Sub
	
	''' <summary>
	''' Shows only the frame for the selected connection, and enables OK and Configure-and-Test when
	''' the name, that connection's fields and both offsets are filled. Index is the button just
	''' checked; -1 means read it from the radio buttons, and if none is checked, only the name and
	''' offsets are tested. Does nothing for read-only users, whose OK is disabled by InitForm.
	''' </summary>
	Private Sub UpdateContext(Optional ByVal Index As Short = -1)
        If Not ReadOnlyUser Then
            Dim OptionIndex As Short
            Dim ValidField As Boolean

            Dim direc As New GBasic.GDirectory

            OptionIndex = Index

            If OptionIndex = -1 Then
                If toptConnect(OPT_Serial).Checked Then
                    OptionIndex = OPT_Serial
                ElseIf toptConnect(OPT_Parallel).Checked Then
                    OptionIndex = OPT_Parallel
                ElseIf toptConnect(OPT_WinPrinter).Checked Then
                    OptionIndex = OPT_WinPrinter
                ElseIf toptConnect(OPT_USB).Checked Then
                    OptionIndex = OPT_USB
                ElseIf toptConnect(OPT_Disc).Checked Then
                    OptionIndex = OPT_Disc
                ElseIf toptConnect(OPT_Keyboard).Checked Then
                    OptionIndex = OPT_Keyboard
                ElseIf toptConnect(OPT_URL).Checked Then
                    OptionIndex = OPT_URL
                End If
            End If

            ValidField = True

            ' And does not short-circuit, so every IsFieldValid call below still runs after an
            ' earlier field has failed.
            ValidField = ValidField And GUIGUIGlobal_definst.GU.IsFieldValid(Trim(mskName.Text) <> "", lblName)

            ' All frames are hidden first, so at most one is visible after the Select.
            fraConnectUSB.Visible = False
            fraConnectParallel.Visible = False
            fraConnectWinPrinter.Visible = False
            fraConnectSerial.Visible = False
            fraConnectDisc.Visible = False
            fraConnectURL.Visible = False

            Select Case OptionIndex
                Case OPT_Serial
                    fraConnectSerial.Visible = True

                    ValidField = ValidField And (CmbPortS.Text <> "")
                    ValidField = ValidField And (CmbSpeed.Text <> "")
                    ValidField = ValidField And (CmbParity.Text <> "")
                    ValidField = ValidField And (CmbWordLenght.Text <> "")
                    ValidField = ValidField And (CmbStopbit.Text <> "")

                Case OPT_Parallel
                    fraConnectParallel.Visible = True

                    ValidField = ValidField And GUIGUIGlobal_definst.GU.IsFieldValid(CmbPortP.Text <> "", lblParallelPort)

                Case OPT_USB
                    fraConnectUSB.Visible = True
                    fraUSBManualSelection.Enabled = Not chkAutoSelectUSBDevice.Checked
                    If Not chkAutoSelectUSBDevice.Checked Then
                        ' Manual USB selection needs a chosen device; with auto-select, any list
                        ' state is accepted.
                        ValidField = ValidField And cboUSBDevices.SelectedIndex >= 0
                    End If

                Case OPT_WinPrinter
                    fraConnectWinPrinter.Visible = True

                    ValidField = ValidField And cmbWinPrinter.Text <> ""

                Case OPT_Disc

                    fraConnectDisc.Visible = True

                    If Not txtDiscPath.Visible Then txtDiscPath.Visible = True
                    If Not cmdDiscPath.Visible Then cmdDiscPath.Visible = True

                    ' An empty path fails; otherwise the folder must pass GDirectory.IsAccessible.
                    If txtDiscPath.Text <> "" Then
                        direc.Root = txtDiscPath.Text
                        ValidField = ValidField And direc.IsAccessible(False)
                    Else
                        ValidField = False
                    End If

                    txtDiscPath.Focus()
                Case OPT_URL

                    fraConnectURL.Visible = True
                    ' The address must be a well-formed absolute URI, so a relative text such as
                    ' "print/x" disables OK.
                    ValidField = ValidField And System.Uri.IsWellFormedUriString(txtURL.Text, UriKind.Absolute)
            End Select

            ValidField = ValidField And GUIGUIGlobal_definst.GU.IsFieldValid(GNumDecalX.Text <> "", lblDecalX)
            ValidField = ValidField And GUIGUIGlobal_definst.GU.IsFieldValid(GNumDecalY.Text <> "", lblDecalY)

            CmdOk.Enabled = ValidField
            cmdConfigureAndTest.Enabled = ValidField
        End If

    End Sub
	
	''' <summary>
	''' Changes before Load sets bComponentsLoaded are ignored; afterwards each combo change
	''' revalidates and marks the form modified, as in the other combo handlers below.
	''' </summary>
	Private Sub CmbParity_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbParity.SelectedIndexChanged
		
		If bComponentsLoaded Then
			UpdateContext()
			Modify = True
		End If
		
	End Sub
	
	Private Sub CmbPortP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbPortP.SelectedIndexChanged
		
		If bComponentsLoaded Then
			UpdateContext()
			Modify = True
		End If
		
	End Sub
	
	Private Sub CmbPortS_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbPortS.SelectedIndexChanged
		
		If bComponentsLoaded Then
			UpdateContext()
			Modify = True
		End If
		
	End Sub

	Private Sub CmbSpeed_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbSpeed.SelectedIndexChanged
		
		If bComponentsLoaded Then
			UpdateContext()
			Modify = True
		End If
		
	End Sub
	
    Private Sub CmbStopbit_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbStopbit.SelectedIndexChanged
        If bComponentsLoaded Then
            UpdateContext()
            Modify = True
        End If
    End Sub

    Private Sub cmbWinPrinter_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbWinPrinter.SelectedIndexChanged
        If bComponentsLoaded Then
            UpdateContext()
            Modify = True
        End If
    End Sub

	Private Sub CmbWordLenght_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbWordLenght.SelectedIndexChanged
		
		If bComponentsLoaded Then
			UpdateContext()
			Modify = True
		End If
		
	End Sub
	
    ''' <summary>
    ''' Marks the close as a cancel so Closing asks before discarding unsaved edits.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        UserChooseCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens a folder picker titled with the form caption and printer name; a changed path goes
    ''' through txtDiscPath_TextChanged, which revalidates and sets Modify.
    ''' </summary>
    Private Sub cmdDiscPath_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDiscPath.Click
        Dim path As String = GUI.GGUI.ShowFolders(Me.Text & " - " & mskName.Text, Nothing)
        If path <> txtDiscPath.Text Then txtDiscPath.Text = path
    End Sub

    ''' <summary>
    ''' Tests the settings currently in the form, not the stored printer: GetData builds an unsaved
    ''' printer, and the factory returns a driver for it or Nothing for an unknown type (message
    ''' 34). The driver must initialise before ConfigureAndTest, which receives False for read-only
    ''' users; an init failure shows message 20 with the driver's error text. The driver is disposed
    ''' on both paths.
    ''' </summary>
    Private Sub cmdConfigureAndTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfigureAndTest.Click
        Dim ErrMsg As System.String = Nothing
        Cursor = Cursors.WaitCursor
        Dim aPrinter As GDevice.GPrinter = GetData()
        Dim printerDriver As GDevice.GPrinterDriver = GGPrinterFactory.CreatePrinterDriver(aPrinter)
        If printerDriver Is Nothing Then
            MsgBox(MMessage.FindMessage(6, 34) + aPrinter.PrinterName)
        Else
            If printerDriver.Init(False, ErrMsg) Then
                printerDriver.ConfigureAndTest(Not ReadOnlyUser)
            Else
                MsgBox(MMessage.FindMessage(6, 20) + ErrMsg)
            End If
            printerDriver.Dispose()
        End If
        Cursor = Cursors.Default
    End Sub


	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		
		' Opens this form's help topic, passing the window handle.
		MHelp.DisplayTopic(Me.Handle.ToInt32, "GUIDevice_Printer.htm")
		
	End Sub
	
    ''' <summary>
    ''' A new printer is added through AddNew and an edited one is updated from a fresh GetData;
    ''' nothing is written if nothing changed. The save itself happens in mdiPrinter_Closing, which
    ''' Close triggers with UserChooseCancel now False.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdOk.Click

        If Modify Or Create Then
            If Create Then
                GetData.AddNew()
            Else
                Printer.Update(GetData)
            End If
        End If

        UserChooseCancel = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' Selects the first item equal to value, ignoring case, and returns True; when none matches,
    ''' it clears the selection. An empty list returns False and leaves the selection unchanged.
    ''' Items are read as strings.
    ''' </summary>
    Private Function SelectValueInCombo(ByVal cbo As ComboBox, ByVal value As String) As Boolean
        If cbo.Items.Count = 0 Then Return False
        For Each item As String In cbo.Items
            If item.Equals(value, StringComparison.OrdinalIgnoreCase) Then
                cbo.SelectedItem = item
                Return True
            End If
        Next
        cbo.SelectedIndex = -1
        Return False
    End Function

    ''' <summary>
    ''' Puts the form in its initial state: all connection buttons are cleared, then filled from
    ''' either the stored printer (edit) or the printer type's defaults (create), then validated.
    ''' Modify is reset at the end because setting controls fires change handlers, and
    ''' UserChooseCancel is set so an unconfirmed close counts as a cancel.
    ''' </summary>
    Private Sub InitForm()
        Dim PrinterParam As String
        Dim NumComma As Integer
        Dim NumCommaNext As Integer
        Dim RadButton As RadioButton

        For Each RadButton In toptConnect
            RadButton.Checked = False
        Next

        SSTab1.SelectedIndex = TAB_COMMUNICATION

        ' Edit mode: the connection is recognised from Param's prefix, tested in the order COM,
        ' LPT, underscore, DISC, KB, USB, URL; an unrecognised prefix leaves every connection
        ' button unchecked.
        If Not Create Then

            lblTypeValue.Text = PrinterType.Label
            ShowConnectTypes()
            Load_PaperSource(PrinterType)
            Load_Papers(Printer)

            mskName.Text = Printer.PrinterName

            GNumDecalX.Text = Printer.dx
            GNumDecalY.Text = Printer.dy

            Select Case Printer.cut
                Case -1
                    optWithoutCut.Checked = True
                Case 0
                    optGroupCut.Checked = True
                Case Else
                    optAllCut.Checked = True
            End Select


            'Read params to determine connection type
            If StrComp(Mid(Printer.Param, 1, 3), "COM", CompareMethod.Text) = 0 Then 'SERIAL

                toptConnect(OPT_Serial).Checked = True

                ' Serial Param is split at each comma. Example "COM1,9600,N,8,1": the first comma
                ' at 5 gives port COM1; the next at 10 gives Mid(6, 4) = 9600; the next at 12
                ' gives N; the next at 14 gives 8; the rest after 14 gives stop bit 1. A Param
                ' with no comma only clears the port selection.
                NumComma = InStr(1, Printer.Param, ",", CompareMethod.Binary)
                If NumComma Then

                    PrinterParam = Mid(Printer.Param, 1, NumComma - 1)
                    SelectValueInCombo(CmbPortS, PrinterParam)

                    NumCommaNext = InStr(NumComma + 1, Printer.Param, ",", CompareMethod.Binary)
                    PrinterParam = Mid(Printer.Param, NumComma + 1, NumCommaNext - 1 - NumComma)
                    CmbSpeed.Text = PrinterParam

                    NumComma = NumCommaNext

                    NumCommaNext = InStr(NumComma + 1, Printer.Param, ",", CompareMethod.Binary)
                    PrinterParam = Mid(Printer.Param, NumComma + 1, NumCommaNext - 1 - NumComma)
                    ' The stored letter is turned back into the translated caption that
                    ' Load_Combos put in the list.
                    Select Case PrinterParam
                        Case "N"
                            CmbParity.Text = (MMessage.FindMessage(6, ELabel.ECMBParityN))
                        Case "E"
                            CmbParity.Text = (MMessage.FindMessage(6, ELabel.ECMBParityE))
                        Case "O"
                            CmbParity.Text = (MMessage.FindMessage(6, ELabel.ECMBParityO))
                        Case Else
                            CmbParity.Text = ("")
                    End Select

                    NumComma = NumCommaNext
                    NumCommaNext = InStr(NumComma + 1, Printer.Param, ",", CompareMethod.Binary)

                    PrinterParam = Mid(Printer.Param, NumComma + 1, NumCommaNext - 1 - NumComma)
                    CmbWordLenght.Text = PrinterParam

                    NumComma = NumCommaNext
                    PrinterParam = Mid(Printer.Param, NumComma + 1, Len(Printer.Param) - NumComma)
                    CmbStopbit.Text = PrinterParam

                Else
                    CmbPortS.SelectedIndex = -1
                End If


            ElseIf StrComp(Mid(Printer.Param, 1, 3), "LPT", CompareMethod.Text) = 0 Then 'PARALLEL
                toptConnect(OPT_Parallel).Checked = True

                NumComma = InStr(1, Printer.Param, ",", CompareMethod.Binary)
                If NumComma Then
                    PrinterParam = Mid(Printer.Param, 1, NumComma - 1)
                    SelectValueInCombo(CmbPortP, PrinterParam)
                Else
                    CmbPortP.SelectedIndex = -1
                End If

            ElseIf VB.Left(Printer.Param, 1) = "_" Then  'WinPrinter
                toptConnect(OPT_WinPrinter).Checked = True

                ' Example "_Office,": the underscore is dropped, then the trailing comma, leaving
                ' "Office". Errors while setting the combo text are ignored.
                PrinterParam = Trim(Mid(Printer.Param, 2))

                If VB.Right(PrinterParam, 1) = "," Then
                    PrinterParam = VB.Left(PrinterParam, Len(PrinterParam) - 1)
                End If

                On Error Resume Next

                cmbWinPrinter.Text = PrinterParam


                On Error GoTo 0

            ElseIf VB.Left(Printer.Param, 4) = "DISC" Then  'Disc
                toptConnect(OPT_Disc).Checked = True
                ' Example "DISC,D:\Out": after the first four characters ",D:\Out" remains, and
                ' the leading comma is removed.
                PrinterParam = Trim(Mid(Printer.Param, 5))

                If VB.Left(PrinterParam, 1) = "," Then
                    PrinterParam = VB.Right(PrinterParam, Len(PrinterParam) - 1)
                End If


                txtDiscPath.Text = PrinterParam

            ElseIf VB.Left(Printer.Param, 2) = "KB" Then  'Keyboard
                toptConnect(OPT_Keyboard).Checked = True

            ElseIf VB.Left(Printer.Param, 3) = "USB" Then  'USB
                ' Skips the four characters "USB,"; an empty remainder means auto-select,
                ' otherwise the stored device id is selected.
                PrinterParam = Trim(Mid(Printer.Param, 5))
                toptConnect(OPT_USB).Checked = True

                ' Loaded before choosing the device so SelectedItem can find the stored id among
                ' the devices present now.
                LoadComboUSBDevices()
                If String.IsNullOrEmpty(PrinterParam) Then
                    chkAutoSelectUSBDevice.Checked = True
                Else
                    chkAutoSelectUSBDevice.Checked = False
                    cboUSBDevices.SelectedItem = PrinterParam
                End If

            ElseIf VB.Left(Printer.Param, 3) = "URL" Then  'URL
                toptConnect(OPT_URL).Checked = True
                ' Example "URL,CC,{42},addr": Mid from 5 gives "CC,{42},addr"; skipping past the
                ' first comma gives "{42},addr"; past the brace "42},addr"; the text before "}"
                ' gives PrinterRef 42; past the next comma "addr" remains. IndexOf is zero-based,
                ' so +2 moves just past the separator in one-based Mid. Without braces, a new
                ' reference is taken and the rest is the address.
                PrinterParam = Trim(Mid(Printer.Param, 5))
                PrinterParam = Trim(Mid(PrinterParam, PrinterParam.IndexOf(","c) + 2))
                If PrinterParam.IndexOf("{"c) >= 0 Then
                    PrinterParam = Trim(Mid(PrinterParam, PrinterParam.IndexOf("{"c) + 2))
                    PrinterRef = CDbl(Trim(Mid(PrinterParam, 1, PrinterParam.IndexOf("}"c))))
                    PrinterParam = Trim(Mid(PrinterParam, PrinterParam.IndexOf(","c) + 2))
                Else
                    PrinterRef = GBasicGBGlobal_definst.GB.InternalRef()
                End If
                If VB.Right(PrinterParam, 1) = "," Then
                    PrinterParam = VB.Left(PrinterParam, Len(PrinterParam) - 1)
                End If
                txtURL.Text = PrinterParam

                On Error GoTo 0
            End If

        Else

            ' Create mode: the name defaults to the type label, offsets to 0 and cutting to none;
            ' the connection button follows the type's ConnectType, and serial settings come from
            ' the type.
            lblTypeValue.Text = PrinterType.Label

            ShowConnectTypes()

            Load_PaperSource(PrinterType)

            mskName.Text = PrinterType.Label

            ' A ConnectType not listed here leaves every connection button unchecked.
            Select Case PrinterType.ConnectType
                Case GDevice.GDeclaration.EConnectType.CT_COMSERIAL
                    toptConnect(OPT_Serial).Checked = True
                    CmbSpeed.Text = PrinterType.Speed

                    Select Case PrinterType.Parity
                        Case "N"c
                            CmbParity.Text = (MMessage.FindMessage(6, ELabel.ECMBParityN))
                        Case "E"c
                            CmbParity.Text = (MMessage.FindMessage(6, ELabel.ECMBParityE))
                        Case "O"c
                            CmbParity.Text = (MMessage.FindMessage(6, ELabel.ECMBParityO))
                        Case Else
                            CmbParity.Text = ("")
                    End Select

                    CmbWordLenght.Text = (PrinterType.LongWord)
                    CmbStopbit.Text = (PrinterType.StopBit)

                Case GDevice.GDeclaration.EConnectType.CT_PARALLEL
                    toptConnect(OPT_Parallel).Checked = True

                Case GDevice.GDeclaration.EConnectType.CT_USBDEVICE

                    toptConnect(OPT_USB).Checked = True

                    LoadComboUSBDevices()
                    ' If this changes the box, its CheckedChanged handler reloads the device list
                    ' again.
                    chkAutoSelectUSBDevice.Checked = True


                Case GDevice.GDeclaration.EConnectType.CT_WINDOWS 'WinPrinter

                    toptConnect(OPT_WinPrinter).Checked = True

                Case GDevice.GDeclaration.EConnectType.CT_DISC

                    toptConnect(OPT_Disc).Checked = True

                    txtDiscPath.Text = ""

                Case GDevice.GDeclaration.EConnectType.CT_KEYBOARD

                    toptConnect(OPT_Keyboard).Checked = True

                Case GDevice.GDeclaration.EConnectType.CT_URL
                    toptConnect(OPT_URL).Checked = True
                    ' New URL printers get a fresh reference, which GetData embeds in Param.
                    PrinterRef = GBasicGBGlobal_definst.GB.InternalRef()

            End Select

            GNumDecalX.Text = 0
            GNumDecalY.Text = 0
            optWithoutCut.Checked = True

        End If

        UpdateContext()
        Modify = False
        ' The paper page is removed here only when Load has not already removed it for new cash
        ' desks; cut and offset controls are locked as well.
        If ReadOnlyUser Then
            CmdOk.Enabled = False
            SSTab1.TabPages.Remove(_SSTab1_TabComm)
            If Not GBasic.GGBasic.IsNewCashDesk Then
                SSTab1.TabPages.Remove(_SSTab1_TabPaper)
            End If
            FrmCut.Enabled = False
            GNumDecalX.Enabled = False
            GNumDecalY.Enabled = False
        End If
        UserChooseCancel = True

    End Sub

    ''' <summary>
    ''' Enables each connection button when its flag is set in the type's AvailConnectTypes bit
    ''' mask; a mask with only the CT_COMSERIAL and CT_USBDEVICE bits leaves the other five
    ''' disabled. Which button is checked does not change.
    ''' </summary>
    Private Sub ShowConnectTypes()
        toptConnect(OPT_Serial).Enabled = ((PrinterType.AvailConnectTypes And GDevice.GDeclaration.EConnectType.CT_COMSERIAL) <> 0)
        toptConnect(OPT_Parallel).Enabled = ((PrinterType.AvailConnectTypes And GDevice.GDeclaration.EConnectType.CT_PARALLEL) <> 0)
        toptConnect(OPT_USB).Enabled = ((PrinterType.AvailConnectTypes And GDevice.GDeclaration.EConnectType.CT_USBDEVICE) <> 0)
        toptConnect(OPT_WinPrinter).Enabled = ((PrinterType.AvailConnectTypes And GDevice.GDeclaration.EConnectType.CT_WINDOWS) <> 0)
        toptConnect(OPT_Disc).Enabled = ((PrinterType.AvailConnectTypes And GDevice.GDeclaration.EConnectType.CT_DISC) <> 0)
        toptConnect(OPT_Keyboard).Enabled = ((PrinterType.AvailConnectTypes And GDevice.GDeclaration.EConnectType.CT_KEYBOARD) <> 0)
        toptConnect(OPT_URL).Enabled = ((PrinterType.AvailConnectTypes And GDevice.GDeclaration.EConnectType.CT_URL) <> 0)
    End Sub

    ''' <summary>
    ''' Order matters: toptConnect must exist before anything touches the radio buttons, PrinterType
    ''' must be known before the port list and InitForm, and the combos must be filled before
    ''' InitForm selects values in them.
    ''' </summary>
    Private Sub mdiPrinter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The order of this array fixes the meaning of the OPT_ constants.
        toptConnect = New RadioButton() {_optConnect_0, _optConnect_1, _optConnect_2, _optConnect_3, _optConnect_4, _optConnect_5, _optConnect_6}

        bComponentsLoaded = True

        MDIMainWindow.Cursor = Cursors.WaitCursor
        GUI.GTDBGrid.SetFlatStyle(TDBGrid1)

        If Create = False Then
            'Load the printer Type
            PrinterType = Printer.PrinterType
        End If

        LoadMessage()

        ' PDF printer types get a single fixed LPT1 entry; other types list the machine's parallel
        ' ports.
        If PrinterType.Code = GDevice.GDeclaration.EPrinterType._TCPDF Or PrinterType.Code = GDevice.GDeclaration.EPrinterType._TCPDFA4 Then
            CmbPortP.Items.Add("LPT1")
        Else
            CmbPortP.Items.AddRange(Tool.GetParallelPortNames())
        End If

        Load_Combos()

        LoadSerialCom(CmbPortS)

        LoadComboWinPrinter()

        ' New cash desks have no paper page, so paper items are not loaded; InitForm still builds
        ' X.
        If GBasic.GGBasic.IsNewCashDesk Then
            SSTab1.TabPages.RemoveAt(TAB_PAPER)
        Else
            InitComboPaper()
        End If

        InitForm()

        Modify = False
        UserChooseCancel = True

        MDIMainWindow.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Acts only when there are changes or a new printer, and the user is not read-only. After a
    ''' cancel, the Yes/No box decides: No keeps the form open, Yes closes without saving. After OK,
    ''' the device data is saved with GDev.Save, and a failed save keeps the form open.
    ''' </summary>
    Private Sub mdiPrinter_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Dim bContinue As Boolean = True

        If (Modify Or Create) And Not ReadOnlyUser Then
            If UserChooseCancel Then
                ' bContinue is True here when the answer is No, which cancels the close.
                bContinue = (GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.EMBYesNo) = MsgBoxResult.No)
                If bContinue Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            If bContinue Then
                bContinue = GDeviceGDevGlobal_definst.GDev.Save()
                If Not bContinue Then e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unregisters the form; when UI.ReturnList is set and no other form of this type is open, it
    ''' hides this one and shows the physical printer list.
    ''' </summary>
    Private Sub mdiPrinter_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        MDIMainWindow.MDIs.Remove(MDIKey)
        If UI.ReturnList = True Then
            If MDIMainWindow.IsOpen(Me.GetType) = False Then
                Me.Hide()
                GGlobal.ShowForm(GetType(frmPhysicalPrinterList))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Offset edits only mark the form modified; validity is rechecked on other events.
    ''' </summary>
    Private Sub GNumDecalX_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles GNumDecalX.Change

        Modify = True

    End Sub

    Private Sub GNumDecalY_Change(ByVal eventSender As System.Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles GNumDecalY.Change

        Modify = True

    End Sub

    ''' <summary>
    ''' Revalidates because an empty name disables OK.
    ''' </summary>
    Private Sub mskName_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskName.Change

        Modify = True
        UpdateContext()

    End Sub

    ''' <summary>
    ''' Acts only for the button that became checked, since the button being unchecked raises the
    ''' event too. Blank serial fields are filled from the printer type, parallel always gets the
    ''' first port, and USB turns auto-select on. The form is then revalidated for this index and
    ''' marked modified, and focus moves to the first field of the chosen connection; errors from
    ''' setting focus are ignored.
    ''' </summary>
    Private Sub optConnect_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optConnect_0.CheckedChanged, _optConnect_1.CheckedChanged, _optConnect_2.CheckedChanged, _optConnect_3.CheckedChanged, _optConnect_4.CheckedChanged, _optConnect_5.CheckedChanged, _optConnect_6.CheckedChanged

        If Not bComponentsLoaded Then Exit Sub
        If eventSender.Checked Then

            Dim Index As Short
            ' The sender's position in toptConnect equals its OPT_ constant.
            Index = Array.IndexOf(toptConnect, eventSender)

            Select Case Index

                Case OPT_Serial

                    If CmbPortS.Text = "" Then
                        If CmbPortS.Items.Count > 0 Then CmbPortS.Text = VB6.GetItemString(CmbPortS, 0)
                    End If

                    If CmbSpeed.Text = "" Then
                        CmbSpeed.Text = PrinterType.Speed
                    End If

                    If CmbParity.Text = "" Then
                        Select Case PrinterType.Parity
                            Case "E"c
                                CmbParity.Text = (MMessage.FindMessage(6, ELabel.ECMBParityE))
                            Case "N"c
                                CmbParity.Text = (MMessage.FindMessage(6, ELabel.ECMBParityN))
                            Case "O"c
                                CmbParity.Text = (MMessage.FindMessage(6, ELabel.ECMBParityO))
                        End Select
                    End If

                    If CmbWordLenght.Text = "" Then
                        CmbWordLenght.Text = PrinterType.LongWord
                    End If

                    If CmbStopbit.Text = "" Then
                        CmbStopbit.Text = PrinterType.StopBit
                    End If

                Case OPT_Parallel

                    If CmbPortP.Items.Count > 0 Then
                        CmbPortP.Text = VB6.GetItemString(CmbPortP, 0)
                    End If

                Case OPT_USB
                    ' Checking auto-select runs its handler, which reloads the USB list when the
                    ' box state changes.
                    chkAutoSelectUSBDevice.Checked = True

                Case OPT_WinPrinter

                Case OPT_Disc

                Case OPT_Keyboard

                Case OPT_URL

            End Select

            UpdateContext(Index)
            Modify = True

            On Error Resume Next

            Select Case Index

                Case OPT_Serial
                    CmbPortS.Focus()
                Case OPT_Parallel
                    CmbPortP.Focus()
                Case OPT_USB
                    chkAutoSelectUSBDevice.Focus()
                Case OPT_WinPrinter
                    cmbWinPrinter.Focus()
                Case OPT_Disc
                    cmdDiscPath.Focus()
                Case OPT_Keyboard
                    CmdOk.Focus()
                Case Else
                    Exit Sub
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Only the newly checked cut option sets Modify, as in the two handlers below; the option
    ''' losing its check raises the event too.
    ''' </summary>
    Private Sub OptGroupCut_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optGroupCut.CheckedChanged
        If Not bComponentsLoaded Then Exit Sub
        If eventSender.Checked Then
            Modify = True
        End If

    End Sub

    Private Sub OptWithoutCut_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWithoutCut.CheckedChanged
        If Not bComponentsLoaded Then Exit Sub
        If eventSender.Checked Then
            Modify = True
        End If

    End Sub

    Private Sub OptAllCut_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAllCut.CheckedChanged
        If Not bComponentsLoaded Then Exit Sub

        If eventSender.Checked Then
            Modify = True
        End If

    End Sub

    Private Sub TDBGrid1_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid1.Change

        Modify = True

    End Sub

    ''' <summary>
    ''' A click alone already counts as a change.
    ''' </summary>
    Private Sub TDBGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TDBGrid1.Click

        Modify = True

    End Sub

	''' <summary>
	''' Copies an edited paper cell back into X at the grid's bookmark row, because GetData reads
	''' papers from X, not from the grid; edits in other columns are not copied.
	''' </summary>
	Private Sub TDBGrid1_AfterColUpdate(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1TrueDBGrid.ColEventArgs) Handles TDBGrid1.AfterColUpdate
		Dim line As Integer
		
		line = TDBGrid1.Bookmark
		
		If eventArgs.ColIndex = CPAPER Then
            X.Value(line, eventArgs.ColIndex) = TDBGrid1.Columns(eventArgs.ColIndex).Value
        End If
		
		TDBGrid1.Refresh()
		
	End Sub
	
	''' <summary>
	''' After Load, each path edit reruns the accessibility check and marks the form modified.
	''' </summary>
	Private Sub txtDiscPath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDiscPath.TextChanged

        If Not bComponentsLoaded Then Exit Sub

        UpdateContext()
        Modify = True
	End Sub

    ''' <summary>
    ''' Rescans the devices; the selection resets to the first one found.
    ''' </summary>
    Private Sub cmdRefreshUSBDeviceList_Click(sender As Object, e As EventArgs) Handles cmdRefreshUSBDeviceList.Click
        LoadComboUSBDevices()
    End Sub

    Private Sub cboUSBDevices_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboUSBDevices.SelectedIndexChanged
        Modify = True
        UpdateContext()
    End Sub

    ''' <summary>
    ''' Turning auto-select on reloads the list, which also revalidates; turning it off only
    ''' revalidates, enabling the manual frame and requiring a selected device.
    ''' </summary>
    Private Sub chkAutoSelectUSBDevice_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoSelectUSBDevice.CheckedChanged
        Modify = True
        If chkAutoSelectUSBDevice.Checked Then
            LoadComboUSBDevices()
        Else
            UpdateContext()
        End If
    End Sub

    ''' <summary>
    ''' Each edit rechecks that the address is a well-formed absolute URI.
    ''' </summary>
    Private Sub txtURL_TextChanged(sender As Object, e As EventArgs) Handles txtURL.TextChanged
        Modify = True
        UpdateContext()
    End Sub


End Class
