' A dialog that turns use of a camera on or off, picks Video for Windows or DirectShow capture,
' selects one device and writes the choice through GDev. Load reads the current camera, fills the
' device list and then sets bFormLoaded, so only later user changes set Modify and refresh the
' buttons through UpdateContext. OK adds or deletes the camera before closing. The Closing handler
' then either saves through GDev or, after a cancel with changes, asks the user first.
Option Explicit On

Imports Torvozo.WebCam

Friend Class frmPhotoDevice
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Shared default instance, created on demand by DefInstance and replaced once the stored form
	''' is disposed.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmPhotoDevice
	Private Shared m_InitializingDefInstance As Boolean

	Private Const MyDomain As GDeclaration.EUIDeviceDomain = GDeclaration.EUIDeviceDomain.EUIPhotoDevice

	Private Modify As Boolean
	Private UserChooseCancel As Boolean
    Private bFormLoaded As Boolean

    Private Enum ELabel
        ETitle = 0
        EcmdConfig = 1
        ENetworkPathTitle = 2
        ELCamera = 3
    End Enum

	Public Sub New()
		MyBase.New()
		' A new form becomes the default instance only when none exists and either DefInstance is
		' creating it or it is the application's start-up form type. Any exception from the
		' entry-point check is swallowed, and the form is then simply not registered.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		InitializeComponent()
	End Sub

	Public Shared Property DefInstance() As frmPhotoDevice
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmPhotoDevice()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmPhotoDevice)
			m_vb6FormDefInstance = Value
		End Set
	End Property

    ''' <summary>
    ''' Changes are ignored until Load finishes, so the values set while loading do not count as
    ''' user edits.
    ''' </summary>
    Private Sub chkCamera_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCamera.CheckStateChanged
        If bFormLoaded = True Then
            Modify = True
            UpdateContext()
        End If
    End Sub

	Private Sub cmdConfig_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfig.Click
        'Call to proxy camera configuration
        ' Unchecking here marks the form modified, because it happens after load.
        If Not frmConfigCamera.ShowConfig(CType(cboDriver.SelectedItem, IWebCamDevice)) Then 'No camera is valid
            'we have to uncheck the checkbox
            chkCamera.Checked = False
        End If
		
	End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		GGlobal.MHelp.DisplayTopic(Me.Handle.ToInt32, "GUIDevice_Camera.htm")
	End Sub
	
	''' <summary>
	''' UserChooseCancel tells the Closing handler to ask before dropping changes.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		UserChooseCancel = True
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		UserChooseCancel = False

        ' OK is only enabled when the box is unchecked or a device is selected, so SelectedItem is
        ' set whenever the camera is added here.
        If chkCamera.Checked Then
            UpgradeSupport.GDeviceGDevGlobal_definst.GDev.AddNewCamera(CType(cboDriver.SelectedItem, IWebCamDevice).Index, optDirectShow.Checked)
        Else
            UpgradeSupport.GDeviceGDevGlobal_definst.GDev.DeleteCamera()
        End If

		Me.Close()
		
	End Sub
	
	Private Sub frmPhotoDevice_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim BDShow As Boolean
		Dim vNumDevice As Object
		Dim oCamera As GDevice.GCamera
		
		oCamera = New GDevice.GCamera
		LoadMessage()
		
		' When this is false, DirectShow stays disabled and the Video for Windows list is used.
		BDShow = GBasicCS.GG7.IsNewCashDesk ' direct show available only for new Gate

        'set the starting mode
        vNumDevice = -1
        optVideoForWindows.Checked = True
        If BDShow = False Then
            optDirectShow.Enabled = False
        End If

		'Load the list of camera available
		If UpgradeSupport.GDeviceGDevGlobal_definst.GDev.FindCamera(oCamera) = True Then
			chkCamera.Checked = True
			vNumDevice = oCamera.NumDriver
			' A stored DirectShow setting is only restored when DirectShow is available.
			If oCamera.DirectShow And BDShow Then
				optDirectShow.Checked = True
            End If
            
        End If

        'fill all webcam
        LoadWebcams()

        ' Selects the device whose Index matches the stored driver number. If none matches, the
        ' first entry chosen by LoadWebcams stays selected.
        If chkCamera.Checked Then
            For Each cam As IWebCamDevice In cboDriver.Items

                If cam.Index = vNumDevice Then
                    cboDriver.SelectedItem = cam
                    Exit For
                End If
            Next
        End If


        ' Closing through the window frame counts as cancel until OK resets this flag.
        UserChooseCancel = True
		UpdateContext()
		' Resets after UpdateContext, so the form starts unmodified.
		Modify = False

        bFormLoaded = True

	End Sub

    Private Sub LoadWebcams()
        cboDriver.Items.Clear()

        If optDirectShow.Checked Then
            'use DirectShow
            cboDriver.Items.AddRange(DShowDevice.GetAllDevices())
        Else
            cboDriver.Items.AddRange(VfwDevice.GetAllDevices())
        End If

        ' An empty list leaves SelectedIndex at -1, which UpdateContext treats as no valid device.
        If cboDriver.Items.Count > 0 Then
            cboDriver.SelectedIndex = 0
        End If
    End Sub


    Private Sub LoadMessage()
		Me.Text = GGlobal.MMessage.FindMessage(GDeclaration.EGDomain.EConfigurationDevice, GDeclaration.EConfigDeviceMessage.ECPhotoDevice)
		Me.cmdOK.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.eMsgOK)
		Me.cmdCancel.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.eMsgCancel)
		Me.chkCamera.Text = GGlobal.MMessage.FindMessage(GDeclaration.EGDomain.EConfigurationDevice, GDeclaration.EConfigDeviceMessage.ECPhotoDeviceUse)
		Me.cmdConfig.Text = "Test"
		Me.cmdHelp.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.eMsgHelp)
	End Sub
	
	Private Sub frmPhotoDevice_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Dim Saved As Boolean
		
		Saved = True
		' Read-only users and unmodified forms close without a prompt or a save.
		If Modify And Not GGlobal.ReadOnlyUser Then
			If UserChooseCancel = True Then
				' Answering No sets Saved to True, which keeps the form open. Answering Yes closes
				' it without saving.
				Saved = GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.eMsgBoxYesNo) = MsgBoxResult.No
				
				If Saved = True Then
					e.Cancel = True 'the user didn't want to exit without saving
					Exit Sub
				End If
			End If
			
			If Saved Then
				' Reached after OK, or never after a cancel. A failed save keeps the form open.
				Saved = UpgradeSupport.GDeviceGDevGlobal_definst.GDev.Save
				If Not Saved Then e.Cancel = True
			End If
		End If
		
	End Sub
	
	Private Sub UpdateContext()
		
		Dim IsValid As Boolean
		
		IsValid = cboDriver.SelectedIndex >= 0
		
        fraCamera.Enabled = chkCamera.Checked
		cmdConfig.Enabled = IsValid
		' Example: with the box checked and an empty device list, IsValid is False, so OK is
		' disabled.
		cmdOK.Enabled = (Not GGlobal.ReadOnlyUser) And (chkCamera.Checked = False Or IsValid)
	End Sub

    Private Sub chkCamera_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCamera.CheckedChanged
        If bFormLoaded = True Then
            Modify = True
            UpdateContext()
        End If
    End Sub

    Private Sub cboDriver_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDriver.SelectedIndexChanged
        If bFormLoaded = True Then
            Modify = True
            UpdateContext()
        End If
    End Sub

    ''' <summary>
    ''' Switching mode reloads the list from the other device source and resets the selection to its
    ''' first entry.
    ''' </summary>
    Private Sub mode_CheckedChanged(sender As Object, e As EventArgs) Handles optDirectShow.CheckedChanged, optVideoForWindows.CheckedChanged
        If bFormLoaded = True Then
            LoadWebcams()
            Modify = True
            UpdateContext()
        End If
    End Sub

End Class
