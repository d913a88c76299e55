' Edits the cash drawer settings. On load it lists the installed printers and copies the stored
' GDevice.GCashDrawer.CashDrawer values into the controls. Each edit sets Modify, and most edits
' re-run UpdateContext to re-enable controls. GetData builds a new settings object from the
' controls: Test uses it without saving, while OK stores it and calls GDevice.GDev.Save.
Option Strict Off
Option Explicit On

Imports GUI

Public Class frmCashDrawer

#Region "Messages"

    Private Enum ELabel
        Title = 0
        chkUseCashDrawer = 1
        lblPrinter = 2
        lblPulse = 3
        cmdTestDrawer = 4
    End Enum

    Private Shared Function FindMsg(ByVal num As ELabel) As String
        ' Every label of this form uses message group 23; the enum value picks the entry.
        Return GGlobal.MMessage.FindMessage(23, CInt(num))
    End Function

#End Region

    Dim Modify As Boolean

    Private Sub frmCashDrawer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadMessages()

        Dim s As String
        For Each s In Printing.PrinterSettings.InstalledPrinters
            cmbPrinter.Items.Add(s)
        Next

        Dim data As GDevice.GCashDrawer
        data = GDevice.GCashDrawer.CashDrawer

        chkUseCashDrawer.Checked = data.UseCashDrawer
        updPulse.Value = data.PulseLength
        ' Any exception from selecting the saved printer is ignored, so a printer no longer
        ' installed does not stop the form loading.
        Try
            cmbPrinter.SelectedItem = data.PrinterName
        Catch
        End Try

        data = Nothing

        ' The assignments above raise the change handlers, which set Modify, so it is cleared here
        ' to keep loading from counting as an edit.
        Modify = False

        ' UpdateContext exits early for read-only users, so OK stays disabled for them.
        If GGlobal.ReadOnlyUser Then cmdOK.Enabled = False

        UpdateContext()

    End Sub

    Private Sub LoadMessages()
        Text = FindMsg(ELabel.Title)
        cmdOK.Text = GUIGlobal.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.eOk)
        cmdCancel.Text = GUIGlobal.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.eCancel)
        chkUseCashDrawer.Text = FindMsg(ELabel.chkUseCashDrawer)
        lblPrinter.Text = FindMsg(ELabel.lblPrinter)
        lblPulse.Text = FindMsg(ELabel.lblPulse)
        cmdTestDrawer.Text = FindMsg(ELabel.cmdTestDrawer)
    End Sub

    Private Sub cmdTestDrawer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTestDrawer.Click
        ' Tests the unsaved values on screen, so a printer or pulse can be tried before pressing
        ' OK.
        If Not GetData().OpenCashDrawer() Then
            GErrorMessage.Display(GDevice.GDev.Error, True, "", "", Nothing)
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        GDevice.GCashDrawer.CashDrawer = GetData()
        GDevice.GDev.Save()
        Modify = False
        Me.Close()
    End Sub

    Private Function GetData() As GDevice.GCashDrawer
        Dim data As New GDevice.GCashDrawer
        data.UseCashDrawer = chkUseCashDrawer.Checked
        data.PrinterName = cmbPrinter.Text
        data.PulseLength = updPulse.Value
        Return data
    End Function

    Private Sub chkUseCashDrawer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseCashDrawer.CheckedChanged
        Modify = True
        UpdateContext()
    End Sub

    Private Sub cmbPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPrinter.SelectedIndexChanged
        Modify = True
        UpdateContext()
    End Sub

    ''' <summary>
    ''' The pulse length has no effect on which controls are enabled, so UpdateContext is not
    ''' called.
    ''' </summary>
    Private Sub updPulse_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updPulse.ValueChanged
        Modify = True
    End Sub

    Private Sub UpdateContext()
        If GGlobal.ReadOnlyUser Then Exit Sub
        Dim b As Boolean
        b = chkUseCashDrawer.Checked
        fraCashDrawer.Enabled = b
        ' Example: box checked with no printer selected (index -1) disables both Test and OK; with
        ' the box unchecked, OK is enabled whatever the printer.
        cmdTestDrawer.Enabled = b And (cmbPrinter.SelectedIndex >= 0)
        cmdOK.Enabled = (Not chkUseCashDrawer.Checked) Or (cmbPrinter.SelectedIndex >= 0)
    End Sub

    Private Sub frmCashDrawer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' OK clears Modify before closing, so only unsaved edits ask here; answering No cancels
        ' the close.
        If Modify And Not GGlobal.ReadOnlyUser Then
            If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.eModification) = MsgBoxResult.No Then e.Cancel = True
        End If
    End Sub

End Class
