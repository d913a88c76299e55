''' <summary>
''' Shows a modal dialog that previews a webcam device and, for Video for Windows devices, opens the
''' driver's format and source dialogs. ShowConfig sets the device and shows the dialog. On load the
''' form connects to the device, and it closes itself straight away if the connection fails.
''' ShowConfig then returns whether the connection succeeded. Closing the form always releases the
''' capture object, and ShowConfig disposes the form.
''' </summary>
Public Class frmConfigCamera
    Const MyDomain As Integer = GDeclaration.EUIDeviceDomain.EUIDfrmConfigCamera

#Region " Globals "

    'Camera interface
    Dim _webcamDevice As Torvozo.WebCam.IWebCamDevice
    Dim _webcamCapture As Torvozo.WebCam.IWebCam
    ''' <summary>
    ''' Set only in the Load handler from ConnectDevice, and read by ShowConfig after the dialog
    ''' closes.
    ''' </summary>
    Dim _webcamOk As Boolean

    Public Enum ELabel
        Title
        cmdFormat
        cmdSource
        ErrCapConnect
    End Enum

    Public Shared Function ShowConfig(ByVal webcamDevice As Torvozo.WebCam.IWebCamDevice) As Boolean
        ' The Format and Source handlers cast the capture to VfwCapture, so their buttons are
        ' shown only for a VfwDevice.
        Dim VfwOk As Boolean = TypeOf webcamDevice Is Torvozo.WebCam.VfwDevice

        Dim frm As New frmConfigCamera
        frm._webcamDevice = webcamDevice
        frm.cmdFormat.Visible = VfwOk
        frm.cmdSource.Visible = VfwOk
        Try
            frm.ShowDialog()
            ' The result is read before the Finally block disposes the form.
            Return frm._webcamOk
        Finally
            frm.Dispose()
        End Try
    End Function

    Private Function ConnectDevice() As Boolean
        Try
            ' The preview is drawn into picCapture. If StartPreview throws, _webcamCapture is
            ' already set and is disposed on closing.
            _webcamCapture = _webcamDevice.CreateWebCam(picCapture)
            _webcamCapture.StartPreview()
            Return True
        Catch ex As Exception
            ' Any failure is logged and reported with the device name, and the method returns
            ' False.
            UpgradeSupport.GBasicGBGlobal_definst.GB.Error.InitWithStringAndLog(GBasicCS.TraceLevel.Erreur, ex.ToString, "VfwCapture", "StartPreview", _webcamDevice.Name, "")
            MsgBox(GGlobal.MMessage.FindMessage(MyDomain, ELabel.ErrCapConnect) & " " & _webcamDevice.Name)
            Return False
        End Try
    End Function

#End Region

#Region " Message "

    Private Sub LoadMessage()
        Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.Title)
        cmdFormat.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.cmdFormat)
        cmdSource.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.cmdSource)
        cmdClose.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.LCMDClose)
    End Sub

#End Region

#Region " Events "

    Private Sub frmConfigCamera_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadMessage()
        _webcamOk = ConnectDevice()
        ' Closing from Load ends ShowDialog at once, so ShowConfig returns False.
        If Not _webcamOk Then Me.Close()
    End Sub

    Private Sub cmdFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFormat.Click
        CType(_webcamCapture, Torvozo.WebCam.VfwCapture).ShowDialogVideoFormat()
    End Sub

    Private Sub cmdSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSource.Click
        CType(_webcamCapture, Torvozo.WebCam.VfwCapture).ShowDialogVideoSource()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub frmConfigCamera_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The capture is Nothing if CreateWebCam threw. Clearing it stops a second closing from
        ' disposing it again.
        If _webcamCapture IsNot Nothing Then
            CType(_webcamCapture, IDisposable).Dispose()
            _webcamCapture = Nothing
        End If
    End Sub

#End Region

End Class
