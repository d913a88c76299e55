' Provides an MDI child form for viewing, creating or editing one card reader's settings:
' connection type, serial parameters, printer, timeout and the swallowing flag. The shared
' ShowOpen and ShowNew methods only build the form and hand it to the global show mechanism. On
' Load the form translates its captions, fills the combo lists, then copies values from either the
' existing reader or the reader type's defaults. Control events funnel into UpdateContext, which
' picks the visible frame and enables OK, and they set the Modify flag that the Closing handler
' checks. OK copies the form into a temporary GReader through GetData and either adds it or
' applies it to the existing reader, and closing then triggers the global save.
Imports GBasic
Imports GBasic.GDeclaration
Imports GDevice
Imports GDevice.GDeclaration
Imports GUI.GDeclaration
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class mdiReader
	Inherits System.Windows.Forms.Form
	
	'-------------------------------------------------------------
	' CONSTANTS
	'-------------------------------------------------------------
	' Label indexes (match in Translation table)
    Private Enum ELabel
        ''' <summary>
        ''' Each value is passed as a message id to FindMessage, so it must stay aligned with the
        ''' translation table; the numbers this form skips are simply never requested.
        ''' </summary>
        ETitle = 0
		EOptKeyboard = 1
		EOptDisk = 2
		EOptPrinter = 3
		ELFraId = 4
		ELlblLocal = 6
		ELlblType = 7
		EOptserial = 8
		EOptParallel = 9
		ElblConnect = 10
		ELblSpeed = 11
		ELlblParity = 12
		ECMBParityN = 13
		ECMBParityE = 14
        ECMBParityO = 15
        ESSTabCommunication = 16
		ESSTabGeneal = 17
		ELUndefine = 19
		EcmdConfigureAndTest = 20
		ELblLongWord = 21
        ELblStopBit = 22
		EChkSwalling = 23
		ElblMagCardSupport = 24
		ElblSmartCardSupport = 25
		ElblTimeOut = 26
		ElblUnit = 27
        EReaderTypeUnknown = 28
        EErrorInitializingReader = 29
		ElblParallelPort = 30
		ElblSerialPort = 31
    End Enum

    '------------------------------------------
    ' Constants
    '------------------------------------------
    Private Const MyDomain As EUIDeviceDomain = EUIDeviceDomain.EUIDDReader

    Private Const MAXSERIAL As Short = 10
    ''' <summary>
    ''' Drives Load_Combos, which lists parallel ports LPT1 through LPT3.
    ''' </summary>
    Private Const MAXLPT As Short = 3

    'SSTab1 tab constants
    Private Const TAB_COMMUNICATION As Short = 0
    ''' <summary>
    ''' Tab indexes into SSTab1; for read-only users InitForm removes the communication tab, so
    ''' these indexes are only valid before that removal.
    ''' </summary>
    Private Const TAB_PARAMETER As Short = 1

    ' OptConnect constants. Do not change. Index constants
    Private Const OPT_Serial As Short = 0
    ''' <summary>
    ''' These indexes address the optConnect control array and are compared with GetIndex in the
    ''' CheckedChanged handler, so they must match the control indexes or the wrong frame is shown
    ''' and filled.
    ''' </summary>
    Private Const OPT_Parallel As Short = 1
    Private Const OPT_Keyboard As Short = 2
    Private Const OPT_Disk As Short = 3
    Private Const OPT_Printer As Short = 4

    '------------------------------------------
    ' Mdi variables
    '------------------------------------------
    Private Create As Boolean
    ''' <summary>
    ''' Nothing when the form was opened through ShowNew; Code and cmdOK_Click rely on that to tell
    ''' create from update.
    ''' </summary>
    Private _reader As GReader
    ''' <summary>
    ''' Set in both modes; supplies the defaults, the allowed connection types and whether
    ''' swallowing may be toggled.
    ''' </summary>
    Private _readerType As GReaderType
    ''' <summary>
    ''' Key under which this form is registered in MDIMainWindow.MDIs; mdiReader_Closed removes it
    ''' with the same key.
    ''' </summary>
    Private MDIKey As String

    '------------------------------------------
    ' Form variables
    '------------------------------------------
    Private Modify As Boolean
    ''' <summary>
    ''' Starts True in InitForm so closing by the window's close box is treated like Cancel; only OK
    ''' clears it.
    ''' </summary>
    Private UserChooseCancel As Boolean
    ''' <summary>
    ''' Gates the change handlers so that events raised while the designer builds the controls do
    ''' not mark the form as modified.
    ''' </summary>
    Private bComponentsLoaded As Boolean

    '------------------------------------------
    ' Sub New Management
    '------------------------------------------
    Public Sub New()
        MyBase.New()

        ' Str puts a leading space before a non-negative number, so Trim is needed: a counter of 5
        ' gives " 5" and then the key "5".
        MDIKey = Trim(Str(GGlobal.MDIMainWindow.MDIKey))
        ' Registration happens here, before the object initializer in ShowOpen or ShowNew assigns
        ' Create and _reader, so nothing in the constructor may read those fields.
        GGlobal.MDIMainWindow.MDIs.Add(Me, MDIKey)
        GGlobal.MDIMainWindow.MDIKey = GGlobal.MDIMainWindow.MDIKey + 1
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    '------------------------------------------
    ' Read-Only Showing Management
    '------------------------------------------
    Public Shared Sub ShowOpen(ByVal reader As GReader)
        ' The form is only built here; it is displayed later by whatever code acts on FormToShow
        ' and ShowAction, and its fields are filled before Load runs InitForm.
        GGlobal.FormToShow = New mdiReader() With {
            .Create = False,
            ._reader = reader,
            ._readerType = reader.ReaderType
        }
        GGlobal.ShowAction = GGlobal.EShowAction.EShowMdi
    End Sub

    '------------------------------------------
    ' Edit-Mode Showing Management
    '------------------------------------------
    'Create a new instance of a reader for a given type
    Public Shared Sub ShowNew(ByVal readerType As GReaderType)
        ' Only the type is known in create mode; _reader stays Nothing until OK calls AddNew on a
        ' fresh object.
        Dim frm As mdiReader = New mdiReader With {.Create = True, ._readerType = readerType}

        GGlobal.ShowAction = GGlobal.EShowAction.EShowMdi
        GGlobal.FormToShow = frm
    End Sub

    '------------------------------------------
    ' Code Management
    '------------------------------------------
    Public ReadOnly Property Code() As String
        Get
            ' In create mode no reader exists yet, so the code is reported as an empty string.
            If Not _reader Is Nothing Then
                Return _reader.ReaderCode
            Else
                Return ""
            End If
        End Get
    End Property

    '------------------------------------------
    ' Form Management
    '------------------------------------------

    Private Sub chkSwalling_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkSwalling.CheckStateChanged
        ' The checkbox has no bearing on which fields are required, so unlike the combos it does
        ' not call UpdateContext.
        If bComponentsLoaded Then
            Modify = True
        End If
    End Sub

    Private Sub CmbParity_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CmbParity.SelectedIndexChanged
        If bComponentsLoaded Then
            ' UpdateContext runs first so OK is re-enabled or disabled according to the new text
            ' before the change is recorded.
            UpdateContext()
            Modify = True
        End If
    End Sub

    Private Sub CmbPortS_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CmbPortS.SelectedIndexChanged
        If bComponentsLoaded Then
            UpdateContext()
            Modify = True
        End If
    End Sub

    Private Sub CmbPortP_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CmbPortP.SelectedIndexChanged
        If bComponentsLoaded Then
            UpdateContext()
            Modify = True
        End If
    End Sub

    Private Sub cmbPrinters_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbPrinters.SelectedIndexChanged
        If bComponentsLoaded Then
            UpdateContext()
            Modify = True
        End If
    End Sub

    Private Sub CmbSpeed_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CmbSpeed.SelectedIndexChanged
        If bComponentsLoaded Then
            UpdateContext()
            Modify = True
        End If
    End Sub

    Private Sub CmbStopbit_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CmbStopbit.SelectedIndexChanged
        If bComponentsLoaded Then
            UpdateContext()
            Modify = True
        End If
    End Sub

    Private Sub CmbWordLenght_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CmbWordLenght.SelectedIndexChanged
        If bComponentsLoaded Then
            UpdateContext()
            Modify = True
        End If
    End Sub

    Private Sub cmdConfigureAndTest_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdConfigureAndTest.Click
        ' The test works on a throwaway reader filled from the current, unsaved form values, so
        ' the stored reader is left untouched until OK.
        Dim tmpReader As GReader = New GReader()

        Cursor = Cursors.WaitCursor

        GetData(tmpReader)

        ' If the driver cannot be initialised, the reader name is appended to the translated error
        ' and the cursor is restored before leaving.
        If Not GDriverFactory.GReaderFactory.InitReaderDriver(tmpReader) Then
            MsgBox(GGlobal.MMessage.FindMessage(14, ELabel.EErrorInitializingReader) & " " & tmpReader.ReaderName)
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' Passes whether the user may change settings, so a read-only user gets the test without
        ' being able to configure.
        tmpReader.ReaderDriver.ConfigureAndTest(Not GGlobal.ReadOnlyUser)

        ' The driver is released right after the test because tmpReader goes out of scope at the
        ' end of this handler.
        tmpReader.DisposeDriver()

        ' Counts as a modification so the Closing handler will run the save even if no field on
        ' the form changed.
        Modify = True

        Cursor = Cursors.Default
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdHelp.Click
        GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32, "GUIDevice_CardReader.htm")
    End Sub


    ''' <summary>
    ''' Unlike the combo handlers this one is not gated by bComponentsLoaded; any Modify it sets
    ''' during InitForm is cleared at the end of InitForm.
    ''' </summary>
    Private Sub GNumTimeOut_Change(ByVal eventSender As Object, ByVal eventArgs As GXNumeric.GNumeric.ChangeEventArgs) Handles GNumTimeOut.Change
        UpdateContext()
        Modify = True
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click
        ' Marks the close as a cancel so the Closing handler asks before discarding pending
        ' changes.
        UserChooseCancel = True
        Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOK.Click
        Dim tmpReader As GReader = New GReader()

        ' When nothing changed on an existing reader, no data is copied and the Closing handler
        ' skips the save as well.
        If Modify Or Create Then
            GetData(tmpReader)
            If Create Then
                ' A new reader is added from the form data; an existing one instead receives the
                ' form values through Update.
                tmpReader.AddNew()
            Else
                _reader.Update(tmpReader)
            End If
        End If

        ' Cleared just before Close so the Closing handler goes straight to saving without the
        ' discard question.
        UserChooseCancel = False
        Close()
    End Sub

    Private Sub GetData(ByRef TmpReader As GReader)

        Dim DisplayText As GBString = New GBString()
        Dim DisplayDescription As GBString = New GBString()
        Dim ReturnCode As GBString = New GBString()

        ' Only the three listed reader types get connection parameters; any other type keeps just
        ' the timeout and swallowing values set below.
        Select Case _readerType.Code
            Case EReaderType.EReaderBarcode
                TmpReader.SetReaderBarCode()
            Case EReaderType.EReaderMagneticCard
                TmpReader.SetReaderTC42(GetParamTC42())
            Case EReaderType.EReaderPrinter
                TmpReader.SetReaderPrinter(CType(cmbPrinters.SelectedItem, GPrinter))
        End Select
        ' CShort fails on empty or non-numeric text; UpdateContext keeps OK disabled while the
        ' timeout box is empty.
        TmpReader.TimeOut = CShort(GNumTimeOut.Text)
        ' Stores the CheckState enum value (unchecked 0, checked 1) rather than a Boolean.
        TmpReader.Swalling = chkSwalling.CheckState
    End Sub

    Private Function GetParamTC42() As String
        Dim ret As String
        Dim parity As String

        ' Builds the serial string port,speed,parity,wordlength,stopbit, for example
        ' "COM1,9600,N,8,1", which SetParamTC42 parses back in the same order; Mid from 1 for the
        ' full length keeps the whole port text.
        ret = Mid(CmbPortS.Text, 1, Len(CmbPortS.Text)) & ","
        ret = ret & CmbSpeed.Text & ","
        ' The combo shows translated parity names, so they are matched against the same messages
        ' Load_Combos added; any other text, including an empty one, is written as "O".
        Select Case CmbParity.Text
            Case GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityN)
                parity = "N"
            Case GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityE)
                parity = "E"
            Case Else
                parity = "O"
        End Select
        ret = ret & parity & ","
        ret = ret & CmbWordLenght.Text & ","
        ret = ret & CmbStopbit.Text

        Return ret
    End Function

    Private Sub InitForm()
        Dim i As Integer
        Dim CardSupport As ECardSupportType

        ' Check states are cleared first so exactly one option ends up checked; with
        ' bComponentsLoaded already True, each Checked assignment below also runs
        ' optConnect_CheckedChanged.
        Cursor = Cursors.WaitCursor

        'Set Connect to False for all entries in the option buttons
        For i = optConnect.LBound To optConnect.UBound
            optConnect.Item(i).Checked = False
        Next i

        ' An existing reader shows its own stored values, while a new one starts from the defaults
        ' of its reader type.
        If Not Create Then
            ' => Update
            GNumTimeOut.Text = _reader.TimeOut
            chkSwalling.Checked = _reader.Swalling

            CardSupport = _reader.ReaderType.CardSupport
            DisplayCardSupport(CardSupport)

            Select Case _reader.ReaderType.Code
                Case EReaderType.EReaderBarcode
                    optConnect.Item(OPT_Keyboard).Checked = True
                Case EReaderType.EReaderMagneticCard
                    optConnect.Item(OPT_Serial).Checked = True
                    ' The CheckedChanged handler has just filled empty serial combos with
                    ' defaults; this call then overwrites them with the stored parameter string.
                    SetParamTC42(_reader.ParamTC42)
                Case EReaderType.EReaderPrinter
                    optConnect.Item(OPT_Printer).Checked = True
                    ' Selecting by object only works if the reader's printer is one of the
                    ' GPrinter items loaded in Load_Combos; otherwise the selection stays empty
                    ' and OK remains disabled.
                    cmbPrinters.SelectedItem = _reader.Printer
            End Select
        Else
            ' => Add new
            CardSupport = _readerType.CardSupport
            DisplayCardSupport(CardSupport)

            Select Case _readerType.ConnectType
                Case EConnectType.EConnect_RS
                    ' The option change already fills empty combos from the type defaults; the
                    ' assignments below set them explicitly again, mapping parity letters to
                    ' translated names.
                    optConnect.Item(OPT_Serial).Checked = True

                    CmbSpeed.Text = _readerType.Speed
                    Select Case _readerType.Parity
                        Case "N"
                            CmbParity.Text = GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityN)
                        Case "E"
                            CmbParity.Text = GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityE)
                        Case "O"
                            CmbParity.Text = GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityO)
                        Case Else
                            CmbParity.Text = ""
                    End Select
                    CmbWordLenght.Text = _readerType.LongWord
                    CmbStopbit.Text = _readerType.StopBit
                Case EConnectType.EConnect_LPT
                    optConnect.Item(OPT_Parallel).Checked = True
                Case EConnectType.EConnect_Keyboard
                    optConnect.Item(OPT_Keyboard).Checked = True
                Case EConnectType.EConnect_Disk
                    optConnect.Item(OPT_Disk).Checked = True
                Case EConnectType.EConnect_Printer
                    optConnect.Item(OPT_Printer).Checked = True
            End Select

            ' A new reader always starts with swallowing off, whatever the type allows.
            chkSwalling.Checked = False
            GNumTimeOut.Text = _readerType.TimeOut
        End If

        ' Applied after the values are loaded so a stored swallowing state stays visible even when
        ' the type does not allow changing it.
        chkSwalling.Enabled = _readerType.Swalling

        lblTypeValue.Text = _readerType.Label
        ShowConnectTypes()

        ' Recomputes frame visibility and OK state, then Modify is reset because the option and
        ' combo events raised during loading set it to True.
        UpdateContext()
        Modify = False
        UserChooseCancel = True

        ' UpdateContext exits early for read-only users, so OK is disabled here; the communication
        ' tab is removed after LoadMessage has already captioned both tabs.
        If GGlobal.ReadOnlyUser Then
            cmdOK.Enabled = False
            SSTab1.TabPages.RemoveAt(TAB_COMMUNICATION)
            chkSwalling.Enabled = False
            GNumTimeOut.Enabled = False
        End If

        Cursor = Cursors.Default
    End Sub

    Private Sub SetParamTC42(ByVal paramTC As String)
        Dim pos1 As Integer
        Dim pos2 As Integer
        Dim temp As String

        ' Without a comma the string is treated as unusable and every serial combo keeps its
        ' current value.
        pos1 = InStr(1, paramTC, ",")
        If pos1 = 0 Then
            Exit Sub
        End If

        temp = Mid(paramTC, 1, pos1 - 1)
        ' Errors from assigning the port text are suppressed and the selection is cleared instead
        ' of aborting the parse.
        On Error Resume Next
        CmbPortS.Text = temp
        If Err.Number <> 0 Then
            CmbPortS.SelectedIndex = -1
        End If
        On Error GoTo 0

        ' Trace for "COM1,9600,N,8,1": pos1 is 5 and pos2 is 10, so Mid(6, 4) gives "9600"; each
        ' later field starts one past the previous comma.
        pos2 = InStr(pos1 + 1, paramTC, ",")
        temp = Mid(paramTC, pos1 + 1, pos2 - 1 - pos1)
        CmbSpeed.Text = temp

        pos1 = pos2

        ' For the sample string the comma positions 10 and 12 give Mid(11, 1) = "N", which becomes
        ' the translated parity name.
        pos2 = InStr(pos1 + 1, paramTC, ",")
        temp = Mid(paramTC, pos1 + 1, pos2 - 1 - pos1)
        Select Case temp
            Case "N"
                CmbParity.Text = GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityN)
            Case "E"
                CmbParity.Text = GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityE)
            Case "O"
                CmbParity.Text = GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityO)
            Case Else
                CmbParity.Text = ""
        End Select

        pos1 = pos2
        pos2 = InStr(pos1 + 1, paramTC, ",")
        temp = Mid(paramTC, pos1 + 1, pos2 - 1 - pos1)
        CmbWordLenght.Text = temp

        pos1 = pos2
        ' The last field runs to the end of the string: pos1 is 14 in the sample, so Mid(15, 1)
        ' gives the stop bit "1".
        temp = Mid(paramTC, pos1 + 1, Len(paramTC) - pos1)
        CmbStopbit.Text = temp
    End Sub

    Private Sub ShowConnectTypes()
        'Disable connect option if needed
        optConnect.Item(OPT_Serial).Enabled = _readerType.AvailConnectTypes And EConnectType.EConnect_RS
        optConnect.Item(OPT_Parallel).Enabled = _readerType.AvailConnectTypes And EConnectType.EConnect_LPT
        optConnect.Item(OPT_Keyboard).Enabled = _readerType.AvailConnectTypes And EConnectType.EConnect_Keyboard
        optConnect.Item(OPT_Disk).Enabled = _readerType.AvailConnectTypes And EConnectType.EConnect_Disk
        optConnect.Item(OPT_Printer).Enabled = _readerType.AvailConnectTypes And EConnectType.EConnect_Printer
    End Sub


    ''' <summary>
    ''' Only magnetic and smartcard support get a caption; any other value leaves the label empty.
    ''' </summary>
    Private Sub DisplayCardSupport(ByRef CardSupport As ECardSupportType)
        Select Case CardSupport
            Case ECardSupportType.ECardSupportTypeMagnetic
                lblCardSupport.Text = GGlobal.MMessage.FindMessage(14, ELabel.ElblMagCardSupport)
            Case ECardSupportType.ECardSupportTypeSmartcard
                lblCardSupport.Text = GGlobal.MMessage.FindMessage(14, ELabel.ElblSmartCardSupport)
            Case Else
                lblCardSupport.Text = ""
        End Select
    End Sub

    Private Sub mdiReader_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        GGlobal.MDIMainWindow.Cursor = Cursors.WaitCursor

        ' Set before the combos and values are loaded, so the change events raised by InitForm
        ' already run their handlers; InitForm resets Modify afterwards.
        bComponentsLoaded = True
        LoadMessage()

        ' Must precede InitForm, whose text and SelectedItem assignments need the list items
        ' already present to match them.
        Load_Combos()
        InitForm()

        GGlobal.MDIMainWindow.Cursor = Cursors.Default
    End Sub

    Private Sub LoadMessage()
        ' Captions for OK, Cancel and Help come from the shared global message set; everything
        ' else comes from this form's table using the ELabel ids.
        Text = GGlobal.MMessage.FindMessage(14, ELabel.ETitle)
        ' finds texts
        cmdOK.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGG_MDISave)
        cmdCancel.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGG_MDICancel)
        cmdHelp.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EGG_MDIHelp)
        ' groupbox title
        FraId.Text = GGlobal.MMessage.FindMessage(14, ELabel.ELFraId)
        'label
        lblType.Text = GGlobal.MMessage.FindMessage(14, ELabel.ELlblType)
        'frame COMMUNICATION and labels
        fraConnect.Text = GGlobal.MMessage.FindMessage(14, ELabel.ElblConnect)
        lblSpeed.Text = GGlobal.MMessage.FindMessage(14, ELabel.ELblSpeed)
        lblParity.Text = GGlobal.MMessage.FindMessage(14, ELabel.ELlblParity)
        lblLongWord.Text = GGlobal.MMessage.FindMessage(14, ELabel.ELblLongWord)
        lblStopBit.Text = GGlobal.MMessage.FindMessage(14, ELabel.ELblStopBit)

        optConnect.Item(OPT_Serial).Text = GGlobal.MMessage.FindMessage(14, ELabel.EOptserial)
        optConnect.Item(OPT_Parallel).Text = GGlobal.MMessage.FindMessage(14, ELabel.EOptParallel)
        optConnect.Item(OPT_Keyboard).Text = GGlobal.MMessage.FindMessage(14, ELabel.EOptKeyboard)
        optConnect.Item(OPT_Disk).Text = GGlobal.MMessage.FindMessage(14, ELabel.EOptDisk)
        optConnect.Item(OPT_Printer).Text = GGlobal.MMessage.FindMessage(14, ELabel.EOptPrinter)

        cmdConfigureAndTest.Text = GGlobal.MMessage.FindMessage(14, ELabel.EcmdConfigureAndTest)
        lblParallelPort.Text = GGlobal.MMessage.FindMessage(14, ELabel.ElblParallelPort)
        lblSerialPort.Text = GGlobal.MMessage.FindMessage(14, ELabel.ElblSerialPort)

        ' These captions rely on both tab pages still existing; InitForm removes the communication
        ' tab only after this method has run.
        SSTab1.TabPages(TAB_COMMUNICATION).Text = GGlobal.MMessage.FindMessage(14, ELabel.ESSTabCommunication)
        SSTab1.TabPages(TAB_PARAMETER).Text = GGlobal.MMessage.FindMessage(14, ELabel.ESSTabGeneal)

        lblTimeOut.Text = GGlobal.MMessage.FindMessage(14, ELabel.ElblTimeOut)
        lblUnit.Text = GGlobal.MMessage.FindMessage(14, ELabel.ElblUnit)
        chkSwalling.Text = GGlobal.MMessage.FindMessage(14, ELabel.EChkSwalling)

    End Sub

    'optConnect : Controls which line is visible
    Private Sub UpdateContext(Optional ByRef Index As Short = -1)
        ' Index -1 means the context is derived from whichever option is checked; Printer is the
        ' fallback when none of the others is checked.
        Dim fieldsValid As Boolean

        ' Read-only users get no frame switching or OK enabling; InitForm has already disabled OK
        ' for them.
        If GGlobal.ReadOnlyUser Then Exit Sub

        Dim ContextIndex As Short = Index
        If ContextIndex = -1 Then
            If optConnect.Item(OPT_Serial).Checked Then
                ContextIndex = OPT_Serial
            ElseIf optConnect.Item(OPT_Parallel).Checked Then
                ContextIndex = OPT_Parallel
            ElseIf optConnect.Item(OPT_Keyboard).Checked Then
                ContextIndex = OPT_Keyboard
            ElseIf optConnect.Item(OPT_Disk).Checked Then
                ContextIndex = OPT_Disk
            Else
                ContextIndex = OPT_Printer
            End If
        End If

        ' Keyboard and disk connections need no extra settings, so they hide all three frames.
        Select Case ContextIndex
            Case OPT_Serial
                fraSerial.Visible = True
                fraParallel.Visible = False
                fraPrinter.Visible = False
            Case OPT_Parallel
                fraSerial.Visible = False
                fraParallel.Visible = True
                fraPrinter.Visible = False
            Case OPT_Printer
                fraSerial.Visible = False
                fraParallel.Visible = False
                fraPrinter.Visible = True
            Case Else
                fraSerial.Visible = False
                fraParallel.Visible = False
                fraPrinter.Visible = False
        End Select
        'Enable or disable display
        fieldsValid = True

        ' OK is enabled only when every field required by the chosen connection is filled; the
        ' timeout box is required in every case.
        Select Case ContextIndex
            Case OPT_Parallel
                fieldsValid = fieldsValid And CmbPortP.Text <> ""
            Case OPT_Serial
                fieldsValid = fieldsValid And CmbPortS.Text <> ""
                fieldsValid = fieldsValid And Me.CmbSpeed.Text <> ""
                fieldsValid = fieldsValid And Me.CmbParity.Text <> ""
                fieldsValid = fieldsValid And Me.CmbWordLenght.Text <> ""
                fieldsValid = fieldsValid And Me.CmbStopbit.Text <> ""
            Case OPT_Printer
                fieldsValid = fieldsValid And cmbPrinters.SelectedIndex >= 0
        End Select

        fieldsValid = fieldsValid And GNumTimeOut.Text <> ""
        cmdOK.Enabled = fieldsValid
    End Sub

    ' loads combos
    Private Sub Load_Combos()
        Dim i As Integer

        ' Load CmbParity
        CmbParity.Items.Add(GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityN))
        CmbParity.Items.Add(GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityE))
        CmbParity.Items.Add(GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityO))

        ' Load CmbSpeed
        CmbSpeed.Items.Add("1200")
        CmbSpeed.Items.Add("2400")
        CmbSpeed.Items.Add("4800")
        CmbSpeed.Items.Add("9600")
        CmbSpeed.Items.Add("19200")
        CmbSpeed.Items.Add("38400")

        ' Load CmbWordLenght
        CmbWordLenght.Items.Add("7")
        CmbWordLenght.Items.Add("8")

        ' Load CmbStopbit
        CmbStopbit.Items.Add("1")
        CmbStopbit.Items.Add("2")

        ' Load CmbPortS
        GGlobal.LoadSerialCom(CmbPortS)

        ' Load CmbPortP
        For i = 1 To MAXLPT
            CmbPortP.Items.Add("LPT" & i)
        Next

        'Load cmbPrinters
        For Each P As GPrinter In GPrinter.GetAllPrinters
            ' Only printers whose type grants read permission can be chosen as readers.
            If P.PrinterType.CanReadPermission Then
                cmbPrinters.Items.Add(P)
            End If
        Next
    End Sub

    Private Sub mdiReader_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim Answer As Boolean

        Answer = True
        'That's a definitive choices, or the user answers YES in a dialog box
        If (Modify Or Create) And Not GGlobal.ReadOnlyUser Then
            If UserChooseCancel Then
                ' Answer becomes True when the user replies No; that keeps the window open, while
                ' Yes closes it and skips the save below.
                Answer = GUI.GMessageBox.Display(ETypeMessageBox.EMsgBoxTypeYesNo) = vbNo
                ' cancel unload
                If Answer Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            'Quit
            If Answer Then
                ' Reached after OK, or when no prompt was shown; it saves through the global
                ' device object.
                Answer = UpgradeSupport.GDeviceGDevGlobal_definst.GDev.Save()
                ' A failed save keeps the window open.
                If Not Answer Then
                    e.Cancel = True
                End If
            End If
        End If

    End Sub
    '------------------------------------------
    ' Form Management
    ' Mdi Class implementation
    '------------------------------------------
    Private Sub mdiReader_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Uses the key assigned in the constructor, so the main window's list no longer holds this
        ' form.
        GGlobal.MDIMainWindow.MDIs.Remove(MDIKey)
        If GGlobal.UI.ReturnList Then
            ' The reader list is shown only when no other reader form is still open, so closing
            ' one of several editors returns to the others.
            If Not GGlobal.MDIMainWindow.IsOpen(Me.GetType()) Then
                Me.Hide()
                GGlobal.ShowForm(GetType(frmReaderList))
            End If
        End If
    End Sub

    Private Sub optConnect_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optConnect.CheckedChanged
        ' Setting Checked fires this event both for the option being unchecked and for the one
        ' being checked; only the newly checked one is handled below.
        If Not bComponentsLoaded Then Exit Sub
        If eventSender.Checked Then
            Dim Index As Short = optConnect.GetIndex(eventSender)
            Select Case Index
                Case OPT_Serial
                    ' Empty serial fields take the reader type's own values when its native
                    ' connection is RS, otherwise the first list entry; filled fields are kept.
                    If CmbPortS.Text = "" Then If CmbPortS.Items.Count > 0 Then CmbPortS.Text = VB6.GetItemString(CmbPortS, 0)
                    If CmbSpeed.Text = "" Then
                        If _readerType.ConnectType = EConnectType.EConnect_RS Then
                            CmbSpeed.Text = _readerType.Speed
                        Else
                            If CmbSpeed.Items.Count > 0 Then CmbSpeed.Text = VB6.GetItemString(CmbSpeed, 0)
                        End If
                    End If
                    If CmbParity.Text = "" Then
                        If _readerType.ConnectType = EConnectType.EConnect_RS Then
                            Select Case _readerType.Parity
                                Case "E"
                                    CmbParity.Text = GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityE)
                                Case "N"
                                    CmbParity.Text = GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityN)
                                Case "O"
                                    CmbParity.Text = GGlobal.MMessage.FindMessage(14, ELabel.ECMBParityO)
                            End Select
                        Else
                            If CmbParity.Items.Count > 0 Then CmbParity.Text = VB6.GetItemString(CmbParity, 0)
                        End If
                    End If
                    If CmbWordLenght.Text = "" Then
                        If _readerType.ConnectType = EConnectType.EConnect_RS Then
                            CmbWordLenght.Text = _readerType.LongWord
                        Else
                            If CmbWordLenght.Items.Count > 0 Then CmbWordLenght.Text = VB6.GetItemString(CmbWordLenght, 0)
                        End If
                    End If
                    If CmbStopbit.Text = "" Then
                        If _readerType.ConnectType = EConnectType.EConnect_RS Then
                            CmbStopbit.Text = _readerType.StopBit
                        Else
                            If CmbStopbit.Items.Count > 0 Then CmbStopbit.Text = VB6.GetItemString(CmbStopbit, 0)
                        End If
                    End If
                Case OPT_Parallel
                    ' Parallel and printer always reset to the first entry, even when a value was
                    ' already chosen.
                    If CmbPortP.Items.Count > 0 Then CmbPortP.Text = VB6.GetItemString(CmbPortP, 0)
                Case OPT_Printer
                    If cmbPrinters.Items.Count > 0 Then cmbPrinters.SelectedIndex = 0
            End Select

            ' The explicit index avoids re-reading the option states, and the change is recorded
            ' even when the same defaults were restored.
            UpdateContext(Index)
            Modify = True

            'Skip focus on the first element if it is not enable
            On Error Resume Next
            Select Case Index
                Case OPT_Serial
                    CmbPortS.Focus()
                Case OPT_Parallel
                    CmbPortP.Focus()
                Case OPT_Keyboard
                    cmdOK.Focus()
                Case OPT_Printer
                    cmbPrinters.Focus()
            End Select
        End If
    End Sub

End Class
