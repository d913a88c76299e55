' Hosts the device-setup main window and routes its menu items and toolbar buttons to the device
' dialogs. On load it localises every caption, sets the title from company and cashier data, wraps
' the status bar, may set a background picture and mirrors the touch-screen setting. Most entries
' open a modal dialog that is disposed right after it closes, while printers and readers open
' through GGlobal.ShowForm by type. The public MDIs collection is treated as the list of open
' child windows by the Window menu, Close All and IsOpen. Closing asks a yes/no question, and only
' a completed close disconnects the cashier.
Option Strict Off
Option Explicit On
Friend Class frmDevice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every FindMessage call pairs this domain with an ELabel value, so the domain and the enum
    ''' value together select each caption.
    ''' </summary>
    Const MyDomain As GDeclaration.EUIDeviceDomain = GDeclaration.EUIDeviceDomain.EUIDDDevice
    ''' <summary>
    ''' Late-bound VB Collection, indexed from 1; items are closed through Item(1).Close(), which
    ''' works only because Option Strict is Off.
    ''' </summary>
    Public MDIs As New Collection
    Public MDIKey As Integer
    Public MyStatusBar As GUI.GStatusBar
    Public MyForm As New GUI.GForm

    Private Sub frmDevice_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
        ' Frm is assigned first, ahead of the Title call that goes through the same helper object.
        MyForm.Frm = Me
        Me.Cursor = Cursors.WaitCursor

        Me.Icon = GGPLApplication.GetApplicationIcon(GPLApplication.ApplicationEnum.eDevices)

        ' Captions are loaded before the title and status bar are set up, so the menus are already
        ' localised when the form first appears.
        LoadMessages()

        ' The title gets the cashier as "Surname Name" with a single space between them, and an
        ' empty last argument.
        MyForm.Title(GPLApplication.ApplicationEnum.eDevices, GGlobal.UI.Company.Name.Value, GGlobal.UI.Cashier.Surname.Value & " " & GGlobal.UI.Cashier.Name.Value, "")

        MDIKey = 0
        MyStatusBar = New GUI.GStatusBar(StatusBar1)

        ' Only non-admin cashiers get the picture. Resume Next makes any failure in the path check
        ' or image load leave the default background without an error, and GoTo 0 restores normal
        ' error handling for the rest of the load.
        If Not GGlobal.UI.Cashier.IsAdmin Then
            On Error Resume Next
            ' A blank or whitespace-only path is skipped before the file system is checked.
            If Not (Trim(GGlobal.UI.PictureName) = "") Then
                If System.IO.File.Exists(GGlobal.UI.PictureName) Then
                    Me.BackgroundImage = System.Drawing.Image.FromFile(GGlobal.UI.PictureName)
                End If
            End If
            On Error GoTo 0
        End If

        ' The check mark starts from the stored setting, and mnuTouchScreen_Click keeps the two in
        ' step.
        mnuTouchScreen.Checked = GDev.TouchScreenIsUsed

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmDevice_Closing(eventSender As System.Object, eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Under Option Strict Off, True becomes -1 here and any nonzero value converts back to
        ' True. Starting from the current Cancel keeps a cancel already set, and a Yes answer
        ' never clears it.
        Dim Cancel As Integer = eventArgs.Cancel
        If GUI.GMessageBox.Display(GUI.GDeclaration.ETypeMessageBox.eQuestion) <> MsgBoxResult.Yes Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub frmDevice_Closed(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Closed fires only when Closing was not cancelled, so the cashier is disconnected only
        ' after the user confirmed with Yes.
        GGlobal.UI.Cashier.Disconnect()
    End Sub
    
    Public Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
        GU.ShowAbout(GPLApplication.ApplicationEnum.eDevices)
    End Sub

    Public Sub mnuDisplay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplay.Click
        ' ShowDialog blocks until the dialog closes, and a form shown modally is not disposed on
        ' close, so Dispose is called explicitly. The other modal handlers below follow the same
        ' pattern.
        Dim dialog As New frmDisplay()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Public Sub mnuHelpSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpSummary.Click
        ' The window handle is passed to the help call as a 32-bit integer.
        MHelp.Display(Me.Handle.ToInt32())
    End Sub

    Public Sub mnuOption_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOption.Click
        Dim dialog As New frmConfig()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Public Sub mnuPrinters_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrinters.Click
        ' Unlike the modal dialogs, printers and readers open through GGlobal.ShowForm, which
        ' receives the form type rather than an instance.
        GGlobal.ShowForm(GetType(GUIDevice.frmPhysicalPrinterList))
    End Sub

    Public Sub mnuReaders_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReaders.Click
        GGlobal.ShowForm(GetType(GUIDevice.frmReaderList))
    End Sub

    Public Sub mnuSupports_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSupports.Click
        Dim dialog As New frmSupportList()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Public Sub mnuWinPrinters_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWinPrinters.Click
        Dim dialog As New frmWinPrinters()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Public Sub mnuPhotoDevice_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPhotoDevice.Click
        Dim dialog As New frmPhotoDevice()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Public Sub mnuPTDevice_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPTDevice.Click
        Dim dialog As New frmPTDevice()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Public Sub mnuDeviceExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeviceExit.Click
        Me.Close()
    End Sub

    Public Sub mnuWindow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWindow.Click
        ' Recomputed each time the Window menu is clicked. With zero children, Cascade and Close
        ' All are both disabled.
        If MDIs.Count > 0 Then
            mnuWindowCascade.Enabled = True
            mnuWindowCloseAll.Enabled = True
        Else
            mnuWindowCascade.Enabled = False
            mnuWindowCloseAll.Enabled = False
        End If
    End Sub

    Public Sub mnuWindowCascade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWindowCascade.Click
        LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)
    End Sub

    Public Sub mnuWindowCloseAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWindowCloseAll.Click
        Dim returnListWasOn As Boolean
        Dim lIndex As Integer

        ' ReturnList is switched off for the duration of the closes and switched back on only if
        ' it was on. For example, True becomes False, the windows close, then it is True again. If
        ' it was False it stays False.
        If GGlobal.UI.ReturnList Then
            GGlobal.UI.ReturnList = False
            returnListWasOn = True
        End If
        ' Count is read once, when the loop starts, and each pass closes Item(1). This relies on
        ' every Close removing that form from MDIs, so the next one moves to index 1. With three
        ' children, Item(1) is closed three times.
        For lIndex = 1 To MDIs.Count
            MDIs.Item(1).Close()
        Next
        If returnListWasOn Then GGlobal.UI.ReturnList = True
    End Sub
    ''' <summary>
    ''' Values run from 1 upward in declaration order, for example EmnuPTDevice = 15 and
    ''' EmnuFiscalDevice = 21. They serve as message ids, so inserting or reordering a member shifts
    ''' the caption of every later member.
    ''' </summary>
    Private Enum ELabel
        EmnuConfiguration = 1
        EmnuOption
        EmnuExport
        EmnuDeviceExit
        EmnuPrinters
        EmnuReaders
        EmnuSupports
        EmnuWindow
        EmnuWindowCascade
        EmnuWindowCloseAll
        EmnuHelp
        EmnuAbout
        EmnuOther
        EmnuPhotoDevice
        EmnuPTDevice
        EmnuDisplay
        EmnuHelpSummary
        EmnuWinPrinters
        EmnuTouchScreen
        EmnuCashDrawer
        EmnuFiscalDevice

    End Enum
    ''' <summary>
    ''' Menu captions come straight from FindMessage. Toolbar tooltips reuse the same ids as the
    ''' matching menu items, passed through GetCleanMessage before they are shown.
    ''' </summary>
    Private Sub LoadMessages()
        mnuConfiguration.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuConfiguration)
        mnuOption.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuOption)
        mnuDeviceExit.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuDeviceExit)

        mnuPrinters.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuPrinters)
        mnuReaders.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuReaders)
        mnuSupports.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuSupports)
        mnuOther.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuOther)
        mnuPhotoDevice.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuPhotoDevice)
        mnuPTDevice.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuPTDevice)
        mnuDisplay.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuDisplay)
        mnuWinPrinters.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuWinPrinters)
        mnuTouchScreen.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuTouchScreen)
        mnuCashDrawer.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuCashDrawer)
        mnuWindow.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuWindow)

        mnuWindowCascade.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuWindowCascade)
        mnuWindowCloseAll.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuWindowCloseAll)
        mnuHelpSummary.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuHelpSummary)
        mnuAbout.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuAbout)

        mnuFiscalDevice.Text = GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuFiscalDevice)

        With GU.Translator
            ToolStripButtonConfig.ToolTipText = .GetCleanMessage(GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuOption))
            ToolStripButtonPrinter.ToolTipText = .GetCleanMessage(GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuPrinters))
            ToolStripButtonReader.ToolTipText = .GetCleanMessage(GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuReaders))
            ToolStripButtonSupport.ToolTipText = .GetCleanMessage(GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuSupports))
            ToolStripButtonPaymentReader.ToolTipText = .GetCleanMessage(GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuPTDevice))
            ToolStripButtonCamera.ToolTipText = .GetCleanMessage(GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuPhotoDevice))
            ToolStripButtonWindowPrinter.ToolTipText = .GetCleanMessage(GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuWinPrinters))
            ToolStripButtonDisplay.ToolTipText = .GetCleanMessage(GGlobal.MMessage.FindMessage(MyDomain, ELabel.EmnuDisplay))
        End With


    End Sub

    ''' <summary>
    ''' Uses exact type identity through Is, so an instance of a derived form type does not count.
    ''' An empty MDIs returns False.
    ''' </summary>
    Public Function IsOpen(ByVal mdiType As Type) As Boolean
        For Each iMDI As Object In MDIs
            If iMDI.GetType Is mdiType Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The toolbar handlers repeat what the matching menu handlers do, so a change to one usually
    ''' needs the same change in the other.
    ''' </summary>
    Private Sub ToolStripButtonConfig_Click(sender As Object, e As EventArgs) Handles ToolStripButtonConfig.Click
        Dim dialog As New frmConfig()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Private Sub ToolStripButtonPrinter_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrinter.Click
        GGlobal.ShowForm(GetType(GUIDevice.frmPhysicalPrinterList))
    End Sub

    Private Sub ToolStripButtonReader_Click(sender As Object, e As EventArgs) Handles ToolStripButtonReader.Click
        GGlobal.ShowForm(GetType(GUIDevice.frmReaderList))
    End Sub

    Private Sub ToolStripButtonSupport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSupport.Click
        Dim dialog As New frmSupportList()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Private Sub ToolStripButtonCamera_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCamera.Click
        Dim dialog As New frmPhotoDevice()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Private Sub ToolStripButtonPaymentReader_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPaymentReader.Click
        Dim dialog As New frmPTDevice()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Private Sub ToolStripButtonDisplay_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDisplay.Click
        Dim dialog As New frmDisplay()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Private Sub ToolStripButtonWindowPrinter_Click(sender As Object, e As EventArgs) Handles ToolStripButtonWindowPrinter.Click
        Dim dialog As New frmWinPrinters()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Private Sub mnuTouchScreen_Click(sender As Object, e As EventArgs) Handles mnuTouchScreen.Click
        ' For a read-only user the click does nothing and the check mark stays as loaded.
        ' Otherwise the mark flips and its new state is passed on: unchecked becomes checked and
        ' then AddNewTouchScreen(True) is called.
        If Not GGlobal.ReadOnlyUser Then
            mnuTouchScreen.Checked = Not mnuTouchScreen.Checked
            GDev.AddNewTouchScreen(mnuTouchScreen.Checked)
        End If
    End Sub

    Private Sub mnuCashDrawer_Click(sender As Object, e As EventArgs) Handles mnuCashDrawer.Click
        ' The cash drawer dialog opens the same way from this menu item and from its toolbar
        ' button.
        Dim dialog As New frmCashDrawer()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Private Sub ToolStripButtonCashDrawer_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCashDrawer.Click
        Dim dialog As New frmCashDrawer()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Private Sub mnuFiscalDevice_Click(sender As Object, e As EventArgs) Handles mnuFiscalDevice.Click
        Dim dialog As New frmFiscalDevice()
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub
End Class
