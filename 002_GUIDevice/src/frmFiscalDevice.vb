' A settings form for the fiscal device: Load fills the checkbox and two text fields from
' GDev.FiscalDevice, then each edit sets Modify and reruns UpdateContext, which enables controls
' and marks empty fields. OK builds new params from the trimmed fields, stores them on the device,
' saves through GDev and closes. Closing with unsaved edits asks a question and stays open on No.
' Read-only users get OK and the text fields disabled.
Imports GDevice
Imports GUI.GDeclaration
Imports TorvoZo.FiscalDevices
Public Class frmFiscalDevice

    ''' <summary>
    ''' Each value is the message index that FindMsg looks up for that control's caption.
    ''' </summary>
    Private Enum ELabel
        Title = 0
        chkEnabled = 1
        txtCommunicationChannel = 2
        txtDeviceId = 3
        cmdServiceDialog = 4
    End Enum

    Private Modify As Boolean


    Private Shared Function FindMsg(ByVal num As ELabel) As String

        Return GGlobal.MMessage.FindMessage(MMessage.EMessage.FRM07_SETUP_CSH, CInt(num))

    End Function

    Private Sub frmFiscalDevice_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        LoadMessages()

        With GDev.FiscalDevice

            chkEnabled.Enabled = .IsAvailable
            ' Checked only when the device is available and its stored params enable it.
            chkEnabled.Checked = (.IsAvailable And .Params.Enabled)
            txtCommunicationChannel.Text = .Params.CommunicationChannel
            txtDeviceId.Text = .Params.DeviceId

        End With

        ' Assigning Checked and Text above fires the change handlers, which set Modify, so it is
        ' cleared afterwards.
        Modify = False

        If GGlobal.ReadOnlyUser Then

            cmdOK.Enabled = False
            cmdServiceDialog.Enabled = chkEnabled.Checked

            txtDeviceId.Enabled = False
            txtCommunicationChannel.Enabled = False

        End If

        UpdateContext()

    End Sub

    Private Sub LoadMessages()

        Me.Text = FindMsg(ELabel.Title)

        cmdOK.Text() = GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.Accept)
        cmdCancel.Text() = GU.Translator.GetGlobalMessage(EGGUIDglobalMessages.Abort)

        chkEnabled.Text = FindMsg(ELabel.chkEnabled)
        lblCommunicationChannel.Text = FindMsg(ELabel.txtCommunicationChannel)
        lblDeviceId.Text = FindMsg(ELabel.txtDeviceId)

        cmdServiceDialog.Text() = FindMsg(ELabel.cmdServiceDialog)

    End Sub

    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        GDev.FiscalDevice.Params = GetData()
        GDev.Save()
        ' Cleared before Close so FormClosing does not prompt after a save.
        Modify = False
        Close()
    End Sub

    Private Function GetData() As GFiscalDeviceParams

        ' Trimming means whitespace-only input is saved as an empty string.
        Return New GFiscalDeviceParams With {.Enabled = chkEnabled.Checked,
                .DeviceId = txtDeviceId.Text.Trim(),
                .CommunicationChannel = txtCommunicationChannel.Text.Trim()}

    End Function

    Private Sub UpdateContext()

        Dim contextEnabled As Boolean
        Dim fieldOK As Boolean

        ' Read-only users keep the control states set in Load.
        If GGlobal.ReadOnlyUser Then

            Exit Sub

        End If

        contextEnabled = chkEnabled.Checked
        fieldOK = True
        fraFiscalDevice.Enabled = contextEnabled
        If contextEnabled Then

            ' And, not AndAlso, so both IsFieldValid calls run and each label is marked even when
            ' the first field fails.
            fieldOK = fieldOK And _
                GU.IsFieldValid(txtCommunicationChannel.Text.Trim <> "", lblCommunicationChannel)

            fieldOK = fieldOK And _
                GU.IsFieldValid(txtDeviceId.Text.Trim <> "", lblDeviceId)

            cmdServiceDialog.Enabled = fieldOK

        Else

            ' With the device disabled, both labels are reset to the valid look.
            GU.IsFieldValid(True, lblCommunicationChannel)
            GU.IsFieldValid(True, lblDeviceId)

        End If

        ' Unchecked gives an enabled OK whatever the fields hold; checked with an empty device id
        ' makes fieldOK False and disables OK.
        cmdOK.Enabled = (Not chkEnabled.Checked) Or fieldOK

    End Sub

    Private Sub frmFiscalDevice_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If Modify And Not GGlobal.ReadOnlyUser Then

            ' Answering No cancels the close and keeps the edits on screen.
            If GUI.GMessageBox.Display(ETypeMessageBox.EQuestion) = MsgBoxResult.No Then

                e.Cancel = True

            End If

        End If

    End Sub

    Private Sub chkEnabled_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkEnabled.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub txtCommunicationChannel_TextChanged(sender As Object, e As System.EventArgs) Handles txtCommunicationChannel.TextChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub txtDeviceId_TextChanged(sender As Object, e As System.EventArgs) Handles txtDeviceId.TextChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub cmdServiceDialog_Click(sender As System.Object, e As System.EventArgs) Handles cmdServiceDialog.Click

        Dim level As ServiceLevel

        ' An admin cashier opens the dialog at Admin level, any other cashier at User level.
        If chkEnabled.Checked Then

            If GGlobal.UI.Cashier.IsAdmin Then

                level = ServiceLevel.Admin

            Else

                level = ServiceLevel.User

            End If

            GDev.FiscalDevice.Adapter.StartServiceDialog(Me.Handle, level)

        End If

    End Sub

End Class
