Partial Class frmControlInterface
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmControlInterface))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.tmrDongle = New System.Windows.Forms.Timer(Me.components)
		Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
		Me.mnuControl = New System.Windows.Forms.MenuItem()
		Me.mnuControlConfig = New System.Windows.Forms.MenuItem()
		Me.mnuControlS1 = New System.Windows.Forms.MenuItem()
		Me.mnuControlExit = New System.Windows.Forms.MenuItem()
		Me.mnuSkiAC = New System.Windows.Forms.MenuItem()
		Me.mnuControlActualization = New System.Windows.Forms.MenuItem()
		Me.mnuControlRAZ = New System.Windows.Forms.MenuItem()
		Me.mnuOcc = New System.Windows.Forms.MenuItem()
		Me.mnuOccKeyImport = New System.Windows.Forms.MenuItem()
		Me.mnuOccCashDeskMap = New System.Windows.Forms.MenuItem()
		Me.mnuControlS2 = New System.Windows.Forms.MenuItem()
		Me.mnuProductACSkiCustomerType = New System.Windows.Forms.MenuItem()
		Me.mnuACSkiCTList = New System.Windows.Forms.MenuItem()
		Me.mnuACSkiCTMatchingTicketing = New System.Windows.Forms.MenuItem()
		Me.mnuACSkiCTGroup = New System.Windows.Forms.MenuItem()
		Me.mnuProductACSkiValidity = New System.Windows.Forms.MenuItem()
		Me.mnuACSkiVList = New System.Windows.Forms.MenuItem()
		Me.mnuACSkiVMatchingTicketing = New System.Windows.Forms.MenuItem()
		Me.mnuACSKIActuMask54 = New System.Windows.Forms.MenuItem()
		Me.mnuACSkiVGroup = New System.Windows.Forms.MenuItem()
		Me.mnuProductS1 = New System.Windows.Forms.MenuItem()
		Me.mnuProductACSkiTicket = New System.Windows.Forms.MenuItem()
		Me.mnuACHS2 = New System.Windows.Forms.MenuItem()
		Me.mnuACDTA = New System.Windows.Forms.MenuItem()
		Me.mnuACDTAConfig = New System.Windows.Forms.MenuItem()
		Me.MnuContractorImport = New System.Windows.Forms.MenuItem()
		Me.MnuB2BExport = New System.Windows.Forms.MenuItem()
		Me.mnuWindow = New System.Windows.Forms.MenuItem()
		Me.mnuWindowCascade = New System.Windows.Forms.MenuItem()
		Me.mnuWindowS1 = New System.Windows.Forms.MenuItem()
		Me.mnuWindowMinimize = New System.Windows.Forms.MenuItem()
		Me.mnuWindowCloseAll = New System.Windows.Forms.MenuItem()
		Me.mnuHelp = New System.Windows.Forms.MenuItem()
		Me.mnuMainHelp = New System.Windows.Forms.MenuItem()
		Me.mnuHelpS1 = New System.Windows.Forms.MenuItem()
		Me.mnuAbout = New System.Windows.Forms.MenuItem()
		Me.StatBar = New System.Windows.Forms.StatusBar()
		Me.MyToolStrip = New System.Windows.Forms.ToolStrip()
		Me.ToolStripButtonConfig = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripButtonPersonCategory = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButtonPersonCorrespond = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripButtonValidityCategory = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButtonValidityCorrespond = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripButtonTicket = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripButtonHandShake = New System.Windows.Forms.ToolStripButton()
		Me.mnuSupportedChipType = New System.Windows.Forms.MenuItem()
		Me.MyToolStrip.SuspendLayout()
		Me.SuspendLayout()
		'
		'tmrDongle
		'
		Me.tmrDongle.Enabled = True
		Me.tmrDongle.Interval = 1000
		'
		'MainMenu1
		'
		Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuControl, Me.mnuSkiAC, Me.mnuACHS2, Me.mnuACDTA, Me.mnuWindow, Me.mnuHelp})
		'
		'mnuControl
		'
		Me.mnuControl.Index = 0
		Me.mnuControl.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuControlConfig, Me.mnuSupportedChipType, Me.mnuControlS1, Me.mnuControlExit})
		Me.mnuControl.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuControl.Text = "Exploitation"
		'
		'mnuControlConfig
		'
		Me.mnuControlConfig.Index = 0
		Me.mnuControlConfig.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuControlConfig.Text = "Configuration"
		'
		'mnuControlS1
		'
		Me.mnuControlS1.Index = 2
		Me.mnuControlS1.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuControlS1.Text = "-"
		'
		'mnuControlExit
		'
		Me.mnuControlExit.Index = 3
		Me.mnuControlExit.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuControlExit.Text = "Quitter"
		'
		'mnuSkiAC
		'
		Me.mnuSkiAC.Index = 1
		Me.mnuSkiAC.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuControlActualization, Me.mnuControlRAZ, Me.mnuOcc, Me.mnuControlS2, Me.mnuProductACSkiCustomerType, Me.mnuProductACSkiValidity, Me.mnuProductS1, Me.mnuProductACSkiTicket})
		Me.mnuSkiAC.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuSkiAC.Text = "Ski Access Control"
		'
		'mnuControlActualization
		'
		Me.mnuControlActualization.Index = 0
		Me.mnuControlActualization.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuControlActualization.Text = "Actualisation"
		'
		'mnuControlRAZ
		'
		Me.mnuControlRAZ.Index = 1
		Me.mnuControlRAZ.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuControlRAZ.Text = "Remise à zéro"
		'
		'mnuOcc
		'
		Me.mnuOcc.Index = 2
		Me.mnuOcc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOccKeyImport, Me.mnuOccCashDeskMap})
		Me.mnuOcc.Text = "mnuOcc"
		'
		'mnuOccKeyImport
		'
		Me.mnuOccKeyImport.Index = 0
		Me.mnuOccKeyImport.Text = "mnuOccKeyImport"
		'
		'mnuOccCashDeskMap
		'
		Me.mnuOccCashDeskMap.Index = 1
		Me.mnuOccCashDeskMap.Text = "mnuOccCashDeskMap"
		'
		'mnuControlS2
		'
		Me.mnuControlS2.Index = 3
		Me.mnuControlS2.Text = "-"
		'
		'mnuProductACSkiCustomerType
		'
		Me.mnuProductACSkiCustomerType.Index = 4
		Me.mnuProductACSkiCustomerType.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuACSkiCTList, Me.mnuACSkiCTMatchingTicketing, Me.mnuACSkiCTGroup})
		Me.mnuProductACSkiCustomerType.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuProductACSkiCustomerType.Text = "Catégorie de clientèle"
		'
		'mnuACSkiCTList
		'
		Me.mnuACSkiCTList.Index = 0
		Me.mnuACSkiCTList.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuACSkiCTList.Text = "Liste"
		'
		'mnuACSkiCTMatchingTicketing
		'
		Me.mnuACSkiCTMatchingTicketing.Index = 1
		Me.mnuACSkiCTMatchingTicketing.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuACSkiCTMatchingTicketing.Text = "Correspondance billetterie"
		'
		'mnuACSkiCTGroup
		'
		Me.mnuACSkiCTGroup.Enabled = False
		Me.mnuACSkiCTGroup.Index = 2
		Me.mnuACSkiCTGroup.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuACSkiCTGroup.Text = "Groupe"
		'
		'mnuProductACSkiValidity
		'
		Me.mnuProductACSkiValidity.Index = 5
		Me.mnuProductACSkiValidity.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuACSkiVList, Me.mnuACSkiVMatchingTicketing, Me.mnuACSKIActuMask54, Me.mnuACSkiVGroup})
		Me.mnuProductACSkiValidity.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuProductACSkiValidity.Text = "Validité"
		'
		'mnuACSkiVList
		'
		Me.mnuACSkiVList.Index = 0
		Me.mnuACSkiVList.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuACSkiVList.Text = "Liste"
		'
		'mnuACSkiVMatchingTicketing
		'
		Me.mnuACSkiVMatchingTicketing.Index = 1
		Me.mnuACSkiVMatchingTicketing.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuACSkiVMatchingTicketing.Text = "Correspondance billetterie"
		'
		'mnuACSKIActuMask54
		'
		Me.mnuACSKIActuMask54.Index = 2
		Me.mnuACSKIActuMask54.Text = "Actu Mask 54"
		'
		'mnuACSkiVGroup
		'
		Me.mnuACSkiVGroup.Enabled = False
		Me.mnuACSkiVGroup.Index = 3
		Me.mnuACSkiVGroup.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuACSkiVGroup.Text = "Groupe"
		'
		'mnuProductS1
		'
		Me.mnuProductS1.Index = 6
		Me.mnuProductS1.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuProductS1.Text = "-"
		'
		'mnuProductACSkiTicket
		'
		Me.mnuProductACSkiTicket.Index = 7
		Me.mnuProductACSkiTicket.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuProductACSkiTicket.Text = "Titre"
		'
		'mnuACHS2
		'
		Me.mnuACHS2.Index = 2
		Me.mnuACHS2.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuACHS2.Text = "HandShake 2 Access control"
		'
		'mnuACDTA
		'
		Me.mnuACDTA.Index = 3
		Me.mnuACDTA.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuACDTAConfig, Me.MnuContractorImport, Me.MnuB2BExport})
		Me.mnuACDTA.Text = "DTA Access Control"
		'
		'mnuACDTAConfig
		'
		Me.mnuACDTAConfig.Index = 0
		Me.mnuACDTAConfig.Text = "Config"
		'
		'MnuContractorImport
		'
		Me.MnuContractorImport.Index = 1
		Me.MnuContractorImport.Text = "ContractorImport"
		'
		'MnuB2BExport
		'
		Me.MnuB2BExport.Index = 2
		Me.MnuB2BExport.Text = "B2BExport"
		'
		'mnuWindow
		'
		Me.mnuWindow.Index = 4
		Me.mnuWindow.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuWindowCascade, Me.mnuWindowS1, Me.mnuWindowMinimize, Me.mnuWindowCloseAll})
		Me.mnuWindow.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuWindow.Text = "Window"
		'
		'mnuWindowCascade
		'
		Me.mnuWindowCascade.Index = 0
		Me.mnuWindowCascade.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuWindowCascade.Text = "Cascade"
		'
		'mnuWindowS1
		'
		Me.mnuWindowS1.Index = 1
		Me.mnuWindowS1.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuWindowS1.Text = "-"
		'
		'mnuWindowMinimize
		'
		Me.mnuWindowMinimize.Index = 2
		Me.mnuWindowMinimize.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuWindowMinimize.Text = "Reduce all windows"
		'
		'mnuWindowCloseAll
		'
		Me.mnuWindowCloseAll.Index = 3
		Me.mnuWindowCloseAll.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuWindowCloseAll.Text = "Close all windows"
		'
		'mnuHelp
		'
		Me.mnuHelp.Index = 5
		Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMainHelp, Me.mnuHelpS1, Me.mnuAbout})
		Me.mnuHelp.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuHelp.Text = "?"
		'
		'mnuMainHelp
		'
		Me.mnuMainHelp.Index = 0
		Me.mnuMainHelp.MergeType = System.Windows.Forms.MenuMerge.Remove
		Me.mnuMainHelp.Text = "Help summary"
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
		Me.mnuAbout.Text = "About"
		'
		'StatBar
		'
		Me.StatBar.Location = New System.Drawing.Point(0, 421)
		Me.StatBar.Name = "StatBar"
		Me.StatBar.Size = New System.Drawing.Size(766, 22)
		Me.StatBar.TabIndex = 6
		Me.StatBar.Text = "StatusBar1"
		'
		'MyToolStrip
		'
		Me.MyToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.MyToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
		Me.MyToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonConfig, Me.ToolStripSeparator1, Me.ToolStripButtonPersonCategory, Me.ToolStripButtonPersonCorrespond, Me.ToolStripSeparator2, Me.ToolStripButtonValidityCategory, Me.ToolStripButtonValidityCorrespond, Me.ToolStripSeparator3, Me.ToolStripButtonTicket, Me.ToolStripSeparator4, Me.ToolStripButtonHandShake})
		Me.MyToolStrip.Location = New System.Drawing.Point(0, 0)
		Me.MyToolStrip.Name = "MyToolStrip"
		Me.MyToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
		Me.MyToolStrip.Size = New System.Drawing.Size(766, 31)
		Me.MyToolStrip.TabIndex = 8
		Me.MyToolStrip.Text = "ToolStrip1"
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
		'ToolStripButtonPersonCategory
		'
		Me.ToolStripButtonPersonCategory.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButtonPersonCategory.Image = CType(resources.GetObject("ToolStripButtonPersonCategory.Image"), System.Drawing.Image)
		Me.ToolStripButtonPersonCategory.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButtonPersonCategory.Name = "ToolStripButtonPersonCategory"
		Me.ToolStripButtonPersonCategory.Size = New System.Drawing.Size(28, 28)
		'
		'ToolStripButtonPersonCorrespond
		'
		Me.ToolStripButtonPersonCorrespond.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButtonPersonCorrespond.Image = CType(resources.GetObject("ToolStripButtonPersonCorrespond.Image"), System.Drawing.Image)
		Me.ToolStripButtonPersonCorrespond.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButtonPersonCorrespond.Name = "ToolStripButtonPersonCorrespond"
		Me.ToolStripButtonPersonCorrespond.Size = New System.Drawing.Size(28, 28)
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
		'
		'ToolStripButtonValidityCategory
		'
		Me.ToolStripButtonValidityCategory.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButtonValidityCategory.Image = CType(resources.GetObject("ToolStripButtonValidityCategory.Image"), System.Drawing.Image)
		Me.ToolStripButtonValidityCategory.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButtonValidityCategory.Name = "ToolStripButtonValidityCategory"
		Me.ToolStripButtonValidityCategory.Size = New System.Drawing.Size(28, 28)
		'
		'ToolStripButtonValidityCorrespond
		'
		Me.ToolStripButtonValidityCorrespond.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButtonValidityCorrespond.Image = CType(resources.GetObject("ToolStripButtonValidityCorrespond.Image"), System.Drawing.Image)
		Me.ToolStripButtonValidityCorrespond.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButtonValidityCorrespond.Name = "ToolStripButtonValidityCorrespond"
		Me.ToolStripButtonValidityCorrespond.Size = New System.Drawing.Size(28, 28)
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
		'
		'ToolStripButtonTicket
		'
		Me.ToolStripButtonTicket.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButtonTicket.Image = CType(resources.GetObject("ToolStripButtonTicket.Image"), System.Drawing.Image)
		Me.ToolStripButtonTicket.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButtonTicket.Name = "ToolStripButtonTicket"
		Me.ToolStripButtonTicket.Size = New System.Drawing.Size(28, 28)
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
		'
		'ToolStripButtonHandShake
		'
		Me.ToolStripButtonHandShake.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButtonHandShake.Image = CType(resources.GetObject("ToolStripButtonHandShake.Image"), System.Drawing.Image)
		Me.ToolStripButtonHandShake.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButtonHandShake.Name = "ToolStripButtonHandShake"
		Me.ToolStripButtonHandShake.Size = New System.Drawing.Size(28, 28)
		'
		'mnuSupportedChipType
		'
		Me.mnuSupportedChipType.Index = 1
		Me.mnuSupportedChipType.Text = "mnuSupportedChipType"
		'
		'frmControlInterface
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.AppWorkspace
		Me.ClientSize = New System.Drawing.Size(766, 443)
		Me.Controls.Add(Me.MyToolStrip)
		Me.Controls.Add(Me.StatBar)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.IsMdiContainer = True
		Me.Location = New System.Drawing.Point(11, 49)
		Me.Menu = Me.MainMenu1
		Me.Name = "frmControlInterface"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Données Générale de contrôle"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		Me.MyToolStrip.ResumeLayout(False)
		Me.MyToolStrip.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents tmrDongle As System.Windows.Forms.Timer
	Public WithEvents mnuControlConfig As System.Windows.Forms.MenuItem
	Public WithEvents mnuControlS1 As System.Windows.Forms.MenuItem
	Public WithEvents mnuControlExit As System.Windows.Forms.MenuItem
	Public WithEvents mnuControl As System.Windows.Forms.MenuItem
	Public WithEvents mnuControlActualization As System.Windows.Forms.MenuItem
	Public WithEvents mnuControlRAZ As System.Windows.Forms.MenuItem
	Public WithEvents mnuControlS2 As System.Windows.Forms.MenuItem
	Public WithEvents mnuACSkiCTList As System.Windows.Forms.MenuItem
	Public WithEvents mnuACSkiCTMatchingTicketing As System.Windows.Forms.MenuItem
	Public WithEvents mnuACSkiCTGroup As System.Windows.Forms.MenuItem
	Public WithEvents mnuProductACSkiCustomerType As System.Windows.Forms.MenuItem
	Public WithEvents mnuACSkiVList As System.Windows.Forms.MenuItem
	Public WithEvents mnuACSkiVMatchingTicketing As System.Windows.Forms.MenuItem
	Public WithEvents mnuACSkiVGroup As System.Windows.Forms.MenuItem
	Public WithEvents mnuProductACSkiValidity As System.Windows.Forms.MenuItem
	Public WithEvents mnuProductS1 As System.Windows.Forms.MenuItem
	Public WithEvents mnuProductACSkiTicket As System.Windows.Forms.MenuItem
	Public WithEvents mnuSkiAC As System.Windows.Forms.MenuItem
	Public WithEvents mnuACHS2 As System.Windows.Forms.MenuItem
	Public WithEvents mnuWindowCascade As System.Windows.Forms.MenuItem
	Public WithEvents mnuWindowS1 As System.Windows.Forms.MenuItem
	Public WithEvents mnuWindowMinimize As System.Windows.Forms.MenuItem
	Public WithEvents mnuWindowCloseAll As System.Windows.Forms.MenuItem
	Public WithEvents mnuWindow As System.Windows.Forms.MenuItem
	Public WithEvents mnuMainHelp As System.Windows.Forms.MenuItem
	Public WithEvents mnuHelpS1 As System.Windows.Forms.MenuItem
	Public WithEvents mnuAbout As System.Windows.Forms.MenuItem
	Public WithEvents mnuHelp As System.Windows.Forms.MenuItem
	Public MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents StatBar As System.Windows.Forms.StatusBar
	Friend WithEvents MyToolStrip As ToolStrip
	Friend WithEvents ToolStripButtonConfig As ToolStripButton
	Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
	Friend WithEvents ToolStripButtonPersonCategory As ToolStripButton
	Friend WithEvents ToolStripButtonPersonCorrespond As ToolStripButton
	Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
	Friend WithEvents ToolStripButtonValidityCategory As ToolStripButton
	Friend WithEvents ToolStripButtonValidityCorrespond As ToolStripButton
	Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
	Friend WithEvents ToolStripButtonTicket As ToolStripButton
	Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
	Friend WithEvents ToolStripButtonHandShake As ToolStripButton
	Friend WithEvents mnuACDTA As MenuItem
	Friend WithEvents mnuACDTAConfig As MenuItem
	Friend WithEvents MnuContractorImport As MenuItem
	Friend WithEvents MnuB2BExport As MenuItem
	Friend WithEvents mnuOcc As MenuItem
	Friend WithEvents mnuOccKeyImport As MenuItem
	Friend WithEvents mnuOccCashDeskMap As MenuItem
	Friend WithEvents mnuSupportedChipType As MenuItem
	Friend WithEvents mnuACSKIActuMask54 As MenuItem
#End Region
End Class
