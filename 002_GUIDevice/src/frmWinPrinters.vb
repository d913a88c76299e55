''' <summary>
''' Lets the user choose which installed Windows printer the device layer records, and shows the
''' system default printer for reference. On Load the form sets its captions from the message store,
''' fills the combo and preselects the printer that GDev already holds. OK registers the chosen name
''' and saves it. The Modify and UserChooseCancel flags tell the Closing handler whether to ask
''' before discarding a change or to save it. Read-only users can view the choice but cannot change
''' it.
''' </summary>
Friend Class frmWinPrinters
    Inherits System.Windows.Forms.Form

    Private Enum EfrmWinPrinters
        ETitle = 0
        ElblDefaultPrinter = 1
        ElblIWinPrinter = 2
    End Enum

    Private IWinPrinterName As String
    Private Modify As Boolean
    Private UserChooseCancel As Boolean
    Private bComponentsLoaded As Boolean
    Private Const MyDomain As GDeclaration.EUIDeviceDomain = GDeclaration.EUIDeviceDomain.EUIDWinPrinters

    Private Sub cmbIWinPrinter_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbIWinPrinter.SelectedIndexChanged
        ' Changes only count once Load has started; selections made while the combo fills are
        ' cleared again in Load.
        If bComponentsLoaded Then
            Modify = True
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        UserChooseCancel = True
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' With nothing selected, the form closes without registering or saving anything.
        If cmbIWinPrinter.SelectedIndex >= 0 Then
            UpgradeSupport.GDeviceGDevGlobal_definst.GDev.AddNewIWinPrinter(cmbIWinPrinter.Items.Item(cmbIWinPrinter.SelectedIndex))
            UpgradeSupport.GDeviceGDevGlobal_definst.GDev.Save()
        End If

        ' Clearing Modify makes the Closing handler skip its prompt and its second save.
        Modify = False
        UserChooseCancel = False
        Me.Close()
    End Sub

    Private Sub loadCmbPrinters()
        Dim Index As Short
        Dim PrinterName As String
        Dim DefaultPrinterName As String
        Dim prtInstall As System.Drawing.Printing.PrinterSettings = New System.Drawing.Printing.PrinterSettings()

        ' A new PrinterSettings starts out set to the system default printer, so its name is shown
        ' here.
        DefaultPrinterName = prtInstall.PrinterName
        lblDefaultPrinterName.Text = "-"

        lblDefaultPrinterName.Text = DefaultPrinterName

        IWinPrinterName = UpgradeSupport.GDeviceGDevGlobal_definst.GDev.FindIWinPrinter()

        ' Index follows the position of each added item. For example, if the stored printer is the
        ' third one listed, SelectedIndex becomes 2. With no match, nothing is selected.
        For Each PrinterName In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            cmbIWinPrinter.Items.Add(PrinterName)
            If PrinterName = IWinPrinterName Then
                cmbIWinPrinter.SelectedIndex = Index
            End If
            Index = Index + 1
        Next PrinterName

    End Sub

    Private Sub frmWinPrinters_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim Ask As Boolean
        Ask = True
        ' Read-only users and unchanged forms close without a prompt.
        If Modify And Not ReadOnlyUser Then
            If UserChooseCancel Then
                ' Answering No keeps the form open. Answering Yes sets Ask to False, which skips
                ' the save below, so the change is discarded.
                Ask = GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.EMessageYesNoQuestion) = MsgBoxResult.No
                If Ask Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            If Ask Then
                Ask = UpgradeSupport.GDeviceGDevGlobal_definst.GDev.Save()
                ' A failed save stops the form from closing.
                If Not Ask Then e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmWinPrinters_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        bComponentsLoaded = True
        LoadMessage()
        loadCmbPrinters()
        ' The preselection made by loadCmbPrinters has already set Modify, so it is cleared here.
        Modify = False
        ' UserChooseCancel starts as True, so closing through the window's close box is treated
        ' like Cancel. Only OK sets it to False.
        UserChooseCancel = True

        If ReadOnlyUser Then
            cmdOK.Enabled = False
            cmbIWinPrinter.Enabled = False
        End If
    End Sub

    Private Sub LoadMessage()
        Me.Text = MMessage.FindMessage(MyDomain, EfrmWinPrinters.ETitle)
        cmdOK.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EMDOK)
        cmdCancel.Text = UpgradeSupport.GUIGUIGlobal_definst.GU.Translator.GetGlobalMessage(GUI.GDeclaration.EGGUIDglobalMessages.EMDCancel)

        lblDefaultPrinter.Text = MMessage.FindMessage(MyDomain, EfrmWinPrinters.ElblDefaultPrinter)
        lblIWinPrinter.Text = MMessage.FindMessage(MyDomain, EfrmWinPrinters.ElblIWinPrinter)
    End Sub

End Class
