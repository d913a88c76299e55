' Windows form for setting up the customer display: whether one exists, its type, serial port and
' message, saved through the global device object. Load reads the stored settings with FindDisplay
' and fills the port and type combos. Only then does it set bFormLoaded, so the change handlers
' start reacting. UpdateContext enables the fields from the checkbox and requires a port before OK
' and Test are allowed. Closing with pending edits can prompt and then calls Save, and Closed
' disposes any driver that Test opened.
Option Strict Off
Option Explicit On
Imports UpgradeSupport
Imports GDevice.GDevGlobal
Imports GUI.GUIGlobal
Imports GBasic.GBGlobal

Friend Class frmDisplay
	Inherits System.Windows.Forms.Form
	'File : frmDisplay
	'___________________________________________________________________________
	'PURPOSE           Configuration of the display for customer information
	'USED MODULE       None
	'___________________________________________________________________________
	'PUBLIC FUNCTIONS  None
	'PUBLIC PROCEDURES None
	'PUBLIC VARIABLES  None
	'___________________________________________________________________________

	Private Enum ELabel
		''' <summary>
		''' Indices passed with the EGDdisplay domain to MMessage.FindMessage to fetch the caption
		''' of each control.
		''' </summary>
		ETitle = 0
		EchkDisplay = 1
		ElblType = 2
		ElblPort = 3
		ElblMess = 4
	End Enum

    Private Const MyDomain As GDeclaration.EUIDeviceDomain = GDeclaration.EUIDeviceDomain.EUIDisplay
	Private Const MAXSERIAL As Short = 10
	''' <summary>
	''' Set by the change handlers and cleared at the end of Load; Closing only prompts or saves
	''' when it is True and the user is not read-only.
	''' </summary>
	Private Modify As Boolean
	''' <summary>
	''' Stays True unless OK was clicked, so closing by Cancel or the title bar goes through the
	''' save question.
	''' </summary>
	Private UserChooseCancel As Boolean = True
    Private bFormLoaded As Boolean
    ''' <summary>
    ''' Kept between Test clicks so the same port is reused, and replaced only when the chosen port
    ''' changes.
    ''' </summary>
    Private _displayDriver As GDevice.GDisplayDriver

	Public Sub New()
		InitializeComponent()
	End Sub

	Private Sub chkDisplay_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDisplay.CheckStateChanged
		' Skips events raised while Load assigns the stored values.
		If bFormLoaded Then
			UpdateContext()
			Modify = True
		End If
	End Sub

	Private Sub UpdateContext()
		Dim bEnabled As Boolean
		Dim bOk As Boolean
		
		' Read-only users keep the control state left by Load.
		If Not ReadOnlyUser Then
			
			bEnabled = chkDisplay.Checked
			
			fraDisplay.Enabled = bEnabled
			lblType.Enabled = bEnabled
			lblPort.Enabled = bEnabled
            cmbType.GEnabled = bEnabled
			cmbPort.Enabled = bEnabled
			txtMessage.Enabled = bEnabled
			
			bOk = True
			' With the display checked and no port, bOk is False and both OK and Test are
			' disabled. With it unchecked, the port label is marked valid and both buttons stay
			' enabled.
			If cmbPort.Enabled Then
				bOk = bOk And GUIGUIGlobal_definst.GU.IsFieldValid((cmbPort.Text <> ""), lblPort)
			Else
				GUIGUIGlobal_definst.GU.IsFieldValid(True, lblPort)
			End If
			
            cmdTest.Enabled = bOk
            cmdOK.Enabled = bOk
		End If
	End Sub
	
	Private Sub cmbType_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbType.Change
		Modify = True
	End Sub

    Private Sub cmbPort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPort.SelectedIndexChanged
        If bFormLoaded Then
            Modify = True
            UpdateContext()
        End If
    End Sub

    Private Sub txtMessage_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMessage.TextChanged
        Modify = True
    End Sub

	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		MHelp.DisplayTopic(Me.Handle.ToInt32, "GUIDevice_Display.htm")
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Stores the edited settings. Writing them out happens later in Closing through Save,
        ' since Modify is normally True by then.
        GDeviceGDevGlobal_definst.GDev.AddNewDisplay(GetDisplay())
		UserChooseCancel = False
		Me.Close()
	End Sub

    Private Function GetDisplay() As GDevice.GDisplay
        GetDisplay = New GDevice.GDisplay
        With GetDisplay
            .ExistDisplay = (chkDisplay.CheckState = System.Windows.Forms.CheckState.Checked)
            .Param = cmbPort.Text
            ' BoundText holds the type code as text; for example "1" becomes the EDisplayType with
            ' value 1.
            .DisplayType.Code = CType(cmbType.BoundText, GDevice.GDeclaration.EDisplayType)
            .DisplayType.Label.Value = GDeviceGDevGlobal_definst.GDev.GetDisplayTypeLabel(CType(cmbType.BoundText, Integer))
            .Message = txtMessage.Text
        End With
    End Function

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub LoadMessage()
        'Title
        Me.Text = MMessage.FindMessage(GDeclaration.EGDevMessage.EGDdisplay, frmDisplay.ELabel.ETitle)
        cmdOK.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EConfirm)
        cmdCancel.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.ECancel)
        chkDisplay.Text = MMessage.FindMessage(GDeclaration.EGDevMessage.EGDdisplay, frmDisplay.ELabel.EchkDisplay)
        lblType.Text = MMessage.FindMessage(GDeclaration.EGDevMessage.EGDdisplay, frmDisplay.ELabel.ElblType)
        lblPort.Text = MMessage.FindMessage(GDeclaration.EGDevMessage.EGDdisplay, frmDisplay.ELabel.ElblPort)
        lblMessage.Text = MMessage.FindMessage(GDeclaration.EGDevMessage.EGDdisplay, frmDisplay.ELabel.ElblMess)
        cmdHelp.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EHelp)
    End Sub
	
	Private Sub frmDisplay_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Declaration
        Dim adc As GDevice.GDisplay

        adc = New GDevice.GDisplay

        'Message
        LoadMessage()

        'Add serial port list in combo box
        LoadSerialCom(cmbPort)

        'Add display type list in combo box
        loadTypes()


        ' Fills adc with the currently stored display settings.
        GDeviceGDevGlobal_definst.GDev.FindDisplay(adc)

        chkDisplay.Checked = adc.ExistDisplay
		
        cmbType.BoundText = CStr(CInt(adc.DisplayType.Code))
        ' An empty BoundText after the assignment means the stored code is not in the list, so
        ' type 1 is selected instead.
        If cmbType.BoundText = "" Then
            cmbType.BoundText = "1"
        End If

        txtMessage.Text = adc.Message

        ' Lets the form open even if assigning the stored port to the combo raises an error.
        On Error Resume Next
        cmbPort.Text = adc.Param
        On Error GoTo 0

        bFormLoaded = True

		If ReadOnlyUser Then
			cmdOK.Enabled = False
		End If
		
		UpdateContext()
		' Clears the flag set by TextChanged and Change while the stored values were assigned
		' above.
		Modify = False
	End Sub

    Private Sub frmDisplay_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim bClose As Boolean
        bClose = True
        If Modify And Not ReadOnlyUser Then
            If UserChooseCancel Then
                bClose = (GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.EMQuestionSaveChanges) = MsgBoxResult.No)
                If bClose Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            If bClose Then
                ' If Save returns False, the close is cancelled and the form stays open.
                bClose = GDeviceGDevGlobal_definst.GDev.Save
                e.Cancel = Not bClose
            End If
        End If
    End Sub

    Private Sub frmDisplay_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        If Not _displayDriver Is Nothing Then
            _displayDriver.Dispose()
            _displayDriver = Nothing
        End If

        Me.cmbType.GConnectClose()
    End Sub

    Private Sub loadTypes()
        cmbType.Language = GBasicGBGlobal_definst.GB.Language
        ' The type list is read from the message database found under GB.G7Path.
        cmbType.DatabaseName = GBasicGBGlobal_definst.GB.G7Path + "\" + GDeviceGDevGlobal_definst.GDev.PathMessage
        cmbType.Domain = GDeclaration.EGDevMessage.EGDdisplayType
    End Sub

    Private Sub cmdTest_Click(sender As Object, e As EventArgs) Handles cmdTest.Click
        Dim display As GDevice.GDisplay
        Dim info As String
        display = GetDisplay()
        info = cmbType.Label + " - " + cmbPort.Text

        ' An open driver bound to another port is disposed so a new one is created for the
        ' selected port.
        If Not _displayDriver Is Nothing AndAlso _displayDriver.m_Display.Param <> display.Param Then
            _displayDriver.Dispose()
            _displayDriver = Nothing
        End If

        If _displayDriver Is Nothing Then
            _displayDriver = GDriverFactory.GDisplayFactory.CreateDisplayDriver(display)

            ' On a failed Init, GB.Error is shown under the "type - port" caption and the driver
            ' is dropped, so the next Test tries again.
            If Not _displayDriver.Init Then
                MessageBox.Show(GBasicGBGlobal_definst.GB.Error.ToString(), info)
                _displayDriver.Dispose()
                _displayDriver = Nothing
                Return
            End If
        End If

        ' Sends the current time and the entered message to the display, and reports GB.Error if
        ' that fails.
        If Not _displayDriver.Display(DateTime.Now.ToString(), display.Message) Then

            MessageBox.Show(GBasicGBGlobal_definst.GB.Error.ToString(), info)
        End If
    End Sub
End Class
