''' <summary>
''' Asks whether the new printer is local or remote and, for a local one, its type. OK leaves the
''' printer window in create mode in GGlobal.FormToShow; Cancel lets ShowForm reopen the list.
''' </summary>
Friend Class frmNewPrinter

    Private Const MyDomain As GDeclaration.EUIDeviceDomain = GDeclaration.EUIDeviceDomain.EUIDDPrinterNew

    Private Enum ELabel
        ETitle = 0
        EfraLocation = 1
        EoptLocal = 2
        EoptDistant = 3
        ElblType = 4
    End Enum

    Private mTypes As GDevice.GPrinterType()

    Private Sub frmNewPrinter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Text = MMessage.FindMessage(MyDomain, ELabel.ETitle)
        fraLocation.Text = MMessage.FindMessage(MyDomain, ELabel.EfraLocation)
        optLocal.Text = MMessage.FindMessage(MyDomain, ELabel.EoptLocal)
        optDistant.Text = MMessage.FindMessage(MyDomain, ELabel.EoptDistant)
        lblType.Text = MMessage.FindMessage(MyDomain, ELabel.ElblType)
        cmdOK.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.Ok)
        cmdCancel.Text = GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.Cancel)

        mTypes = GDevice.GPrinterType.GetAllPrinterTypes(True)
        For Each T As GDevice.GPrinterType In mTypes
            cmbType.Items.Add(T.Label)
        Next
        If cmbType.Items.Count > 0 Then cmbType.SelectedIndex = 0
        optLocal.Checked = True
    End Sub

    Private Sub optLocal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optLocal.CheckedChanged
        ' A remote printer takes its type from the printer chosen on the other site.
        cmbType.Enabled = optLocal.Checked
        cmdOK.Enabled = Not optLocal.Checked Or cmbType.SelectedIndex >= 0
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If optLocal.Checked Then
            Dim P As New mdiPrinter
            P.Create = True
            P.PrinterType = mTypes(cmbType.SelectedIndex)
            GGlobal.FormToShow = P
        Else
            ' The new printer takes the number after the last one of the list.
            Dim D As New mdiPrinterDist
            D.Create = True
            D.Code = CStr(GDevice.GPrinter.GetAllPrinters.Length + 1)
            GGlobal.FormToShow = D
        End If
        GGlobal.ShowAction = GGlobal.EShowAction.EShowMdi
        Close()
    End Sub
End Class
