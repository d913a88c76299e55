<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDevice
    Inherits System.Windows.Forms.Form

#Region "users code"
#End Region
#Region "designer generated code"

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mnuOption As System.Windows.Forms.MenuItem
    Public WithEvents mnuTicketingS2 As System.Windows.Forms.MenuItem
    Public WithEvents mnuDeviceExit As System.Windows.Forms.MenuItem
    Public WithEvents mnuConfiguration As System.Windows.Forms.MenuItem
    Public WithEvents mnuPrinters As System.Windows.Forms.MenuItem
    Public WithEvents mnuReaders As System.Windows.Forms.MenuItem
    Public WithEvents mnuSupports As System.Windows.Forms.MenuItem
    Public WithEvents mnuPhotoDevice As System.Windows.Forms.MenuItem
    Public WithEvents mnuPTDevice As System.Windows.Forms.MenuItem
    Public WithEvents mnuDisplay As System.Windows.Forms.MenuItem
    Public WithEvents mnuWinPrinters As System.Windows.Forms.MenuItem
    Public WithEvents mnuOther As System.Windows.Forms.MenuItem
    Public WithEvents mnuWindowCascade As System.Windows.Forms.MenuItem
    Public WithEvents mnuWindowS1 As System.Windows.Forms.MenuItem
    Public WithEvents mnuWindowCloseAll As System.Windows.Forms.MenuItem
    Public WithEvents mnuWindow As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpSummary As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpS1 As System.Windows.Forms.MenuItem
    Public WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Public MainMenu1 As System.Windows.Forms.MainMenu
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDevice))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuConfiguration = New System.Windows.Forms.MenuItem()
        Me.mnuOption = New System.Windows.Forms.MenuItem()
        Me.mnuTicketingS2 = New System.Windows.Forms.MenuItem()
        Me.mnuDeviceExit = New System.Windows.Forms.MenuItem()
        Me.mnuPrinters = New System.Windows.Forms.MenuItem()
        Me.mnuReaders = New System.Windows.Forms.MenuItem()
        Me.mnuSupports = New System.Windows.Forms.MenuItem()
        Me.mnuOther = New System.Windows.Forms.MenuItem()
        Me.mnuPhotoDevice = New System.Windows.Forms.MenuItem()
        Me.mnuPTDevice = New System.Windows.Forms.MenuItem()
        Me.mnuDisplay = New System.Windows.Forms.MenuItem()
        Me.mnuWinPrinters = New System.Windows.Forms.MenuItem()
        Me.mnuTouchScreen = New System.Windows.Forms.MenuItem()
        Me.mnuCashDrawer = New System.Windows.Forms.MenuItem()
        Me.mnuFiscalDevice = New System.Windows.Forms.MenuItem()
        Me.mnuWindow = New System.Windows.Forms.MenuItem()
        Me.mnuWindowCascade = New System.Windows.Forms.MenuItem()
        Me.mnuWindowS1 = New System.Windows.Forms.MenuItem()
        Me.mnuWindowCloseAll = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuHelpSummary = New System.Windows.Forms.MenuItem()
        Me.mnuHelpS1 = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.MyToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonConfig = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonPrinter = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonReader = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSupport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonCamera = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonPaymentReader = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDisplay = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonWindowPrinter = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonCashDrawer = New System.Windows.Forms.ToolStripButton()
        Me.MyToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConfiguration, Me.mnuPrinters, Me.mnuReaders, Me.mnuSupports, Me.mnuOther, Me.mnuWindow, Me.mnuHelp})
        '
        'mnuConfiguration
        '
        Me.mnuConfiguration.Index = 0
        Me.mnuConfiguration.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOption, Me.mnuTicketingS2, Me.mnuDeviceExit})
        Me.mnuConfiguration.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuConfiguration.Text = "&Configuration"
        '
        'mnuOption
        '
        Me.mnuOption.Index = 0
        Me.mnuOption.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuOption.Text = "&Option"
        '
        'mnuTicketingS2
        '
        Me.mnuTicketingS2.Index = 1
        Me.mnuTicketingS2.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuTicketingS2.Text = "-"
        '
        'mnuDeviceExit
        '
        Me.mnuDeviceExit.Index = 2
        Me.mnuDeviceExit.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuDeviceExit.Text = "&Quit"
        '
        'mnuPrinters
        '
        Me.mnuPrinters.Index = 1
        Me.mnuPrinters.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuPrinters.Text = "&Printers"
        '
        'mnuReaders
        '
        Me.mnuReaders.Index = 2
        Me.mnuReaders.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuReaders.Text = "&Readers"
        '
        'mnuSupports
        '
        Me.mnuSupports.Index = 3
        Me.mnuSupports.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuSupports.Text = "&Supports"
        '
        'mnuOther
        '
        Me.mnuOther.Index = 4
        Me.mnuOther.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPhotoDevice, Me.mnuPTDevice, Me.mnuDisplay, Me.mnuWinPrinters, Me.mnuTouchScreen, Me.mnuCashDrawer, Me.mnuFiscalDevice})
        Me.mnuOther.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuOther.Text = "&Other"
        '
        'mnuPhotoDevice
        '
        Me.mnuPhotoDevice.Index = 0
        Me.mnuPhotoDevice.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuPhotoDevice.Text = "PhotoDevice"
        '
        'mnuPTDevice
        '
        Me.mnuPTDevice.Index = 1
        Me.mnuPTDevice.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuPTDevice.Text = "PTDevice"
        '
        'mnuDisplay
        '
        Me.mnuDisplay.Index = 2
        Me.mnuDisplay.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuDisplay.Text = "Display"
        '
        'mnuWinPrinters
        '
        Me.mnuWinPrinters.Index = 3
        Me.mnuWinPrinters.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuWinPrinters.Text = "WinPrinters"
        '
        'mnuTouchScreen
        '
        Me.mnuTouchScreen.Index = 4
        Me.mnuTouchScreen.Text = "Touch Screen"
        '
        'mnuCashDrawer
        '
        Me.mnuCashDrawer.Index = 5
        Me.mnuCashDrawer.Text = "Cash Drawer"
        '
        'mnuFiscalDevice
        '
        Me.mnuFiscalDevice.Index = 6
        Me.mnuFiscalDevice.Text = "Fiscal Device"
        '
        'mnuWindow
        '
        Me.mnuWindow.Index = 5
        Me.mnuWindow.MdiList = True
        Me.mnuWindow.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuWindowCascade, Me.mnuWindowS1, Me.mnuWindowCloseAll})
        Me.mnuWindow.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuWindow.Text = "&Window"
        '
        'mnuWindowCascade
        '
        Me.mnuWindowCascade.Index = 0
        Me.mnuWindowCascade.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuWindowCascade.Text = "&Cascade"
        '
        'mnuWindowS1
        '
        Me.mnuWindowS1.Index = 1
        Me.mnuWindowS1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuWindowS1.Text = "-"
        '
        'mnuWindowCloseAll
        '
        Me.mnuWindowCloseAll.Index = 2
        Me.mnuWindowCloseAll.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuWindowCloseAll.Text = "&CloseAllWindows"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 6
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpSummary, Me.mnuHelpS1, Me.mnuAbout})
        Me.mnuHelp.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuHelp.Text = "&?"
        '
        'mnuHelpSummary
        '
        Me.mnuHelpSummary.Index = 0
        Me.mnuHelpSummary.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuHelpSummary.Text = "&Help"
        '
        'mnuHelpS1
        '
        Me.mnuHelpS1.Index = 1
        Me.mnuHelpS1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuHelpS1.Text = "-"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 2
        Me.mnuAbout.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuAbout.Text = "About GUIDevice"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 441)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(616, 22)
        Me.StatusBar1.TabIndex = 4
        Me.StatusBar1.Text = "StatusBar1"
        '
        'MyToolStrip
        '
        Me.MyToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MyToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MyToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonConfig, Me.ToolStripSeparator1, Me.ToolStripButtonPrinter, Me.ToolStripButtonReader, Me.ToolStripSeparator2, Me.ToolStripButtonSupport, Me.ToolStripSeparator3, Me.ToolStripButtonCamera, Me.ToolStripSeparator4, Me.ToolStripButtonPaymentReader, Me.ToolStripSeparator5, Me.ToolStripButtonDisplay, Me.ToolStripSeparator6, Me.ToolStripButtonWindowPrinter, Me.ToolStripButtonCashDrawer})
        Me.MyToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.MyToolStrip.Name = "MyToolStrip"
        Me.MyToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MyToolStrip.Size = New System.Drawing.Size(616, 31)
        Me.MyToolStrip.TabIndex = 6
        '
        'ToolStripButtonConfig
        '
        Me.ToolStripButtonConfig.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonConfig.Image = CType(resources.GetObject("ToolStripButtonConfig.Image"), System.Drawing.Image)
        Me.ToolStripButtonConfig.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonConfig.Name = "ToolStripButtonConfig"
        Me.ToolStripButtonConfig.Size = New System.Drawing.Size(28, 28)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonPrinter
        '
        Me.ToolStripButtonPrinter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPrinter.Image = CType(resources.GetObject("ToolStripButtonPrinter.Image"), System.Drawing.Image)
        Me.ToolStripButtonPrinter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrinter.Name = "ToolStripButtonPrinter"
        Me.ToolStripButtonPrinter.Size = New System.Drawing.Size(28, 28)
        '
        'ToolStripButtonReader
        '
        Me.ToolStripButtonReader.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonReader.Image = CType(resources.GetObject("ToolStripButtonReader.Image"), System.Drawing.Image)
        Me.ToolStripButtonReader.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonReader.Name = "ToolStripButtonReader"
        Me.ToolStripButtonReader.Size = New System.Drawing.Size(28, 28)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonSupport
        '
        Me.ToolStripButtonSupport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSupport.Image = CType(resources.GetObject("ToolStripButtonSupport.Image"), System.Drawing.Image)
        Me.ToolStripButtonSupport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSupport.Name = "ToolStripButtonSupport"
        Me.ToolStripButtonSupport.Size = New System.Drawing.Size(28, 28)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonCamera
        '
        Me.ToolStripButtonCamera.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCamera.Image = CType(resources.GetObject("ToolStripButtonCamera.Image"), System.Drawing.Image)
        Me.ToolStripButtonCamera.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCamera.Name = "ToolStripButtonCamera"
        Me.ToolStripButtonCamera.Size = New System.Drawing.Size(28, 28)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonPaymentReader
        '
        Me.ToolStripButtonPaymentReader.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPaymentReader.Image = CType(resources.GetObject("ToolStripButtonPaymentReader.Image"), System.Drawing.Image)
        Me.ToolStripButtonPaymentReader.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPaymentReader.Name = "ToolStripButtonPaymentReader"
        Me.ToolStripButtonPaymentReader.Size = New System.Drawing.Size(28, 28)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonDisplay
        '
        Me.ToolStripButtonDisplay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDisplay.Image = CType(resources.GetObject("ToolStripButtonDisplay.Image"), System.Drawing.Image)
        Me.ToolStripButtonDisplay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDisplay.Name = "ToolStripButtonDisplay"
        Me.ToolStripButtonDisplay.Size = New System.Drawing.Size(28, 28)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonWindowPrinter
        '
        Me.ToolStripButtonWindowPrinter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonWindowPrinter.Image = CType(resources.GetObject("ToolStripButtonWindowPrinter.Image"), System.Drawing.Image)
        Me.ToolStripButtonWindowPrinter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonWindowPrinter.Name = "ToolStripButtonWindowPrinter"
        Me.ToolStripButtonWindowPrinter.Size = New System.Drawing.Size(28, 28)
        '
        'ToolStripButtonCashDrawer
        '
        Me.ToolStripButtonCashDrawer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCashDrawer.Image = CType(resources.GetObject("ToolStripButtonCashDrawer.Image"), System.Drawing.Image)
        Me.ToolStripButtonCashDrawer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCashDrawer.Name = "ToolStripButtonCashDrawer"
        Me.ToolStripButtonCashDrawer.Size = New System.Drawing.Size(28, 28)
        '
        'frmDevice
        '
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ClientSize = New System.Drawing.Size(616, 463)
        Me.Controls.Add(Me.MyToolStrip)
        Me.Controls.Add(Me.StatusBar1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Location = New System.Drawing.Point(11, 49)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmDevice"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Configuration des périphériques"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MyToolStrip.ResumeLayout(False)
        Me.MyToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MyToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonConfig As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonPrinter As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonReader As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonSupport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonCamera As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonPaymentReader As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonDisplay As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonWindowPrinter As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuTouchScreen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCashDrawer As System.Windows.Forms.MenuItem
    Friend WithEvents ToolStripButtonCashDrawer As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuFiscalDevice As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
#End Region
End Class
