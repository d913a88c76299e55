Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form
    Public WithEvents txtHS2ServerName As GXMask.GMask
    Public WithEvents cmdHS2ServerDirectory As System.Windows.Forms.Button
    Public WithEvents txtHS2ServerPort As GXMask.GMask
    Public WithEvents _optHS2Dest_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optHS2Dest_0 As System.Windows.Forms.RadioButton
    Public WithEvents txtHS2CompanyID As GXMask.GMask
    Public WithEvents txtHS2ApplicationID As GXMask.GMask
    Friend WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents lblHS2ReceiverID As System.Windows.Forms.Label
    Public WithEvents lblHS2IssuerID As System.Windows.Forms.Label
    Public WithEvents txtHS2IssuerID As GXMask.GMask
    Public WithEvents txtHS2ReceiverID As GXMask.GMask
    Friend WithEvents TabPageSki As System.Windows.Forms.TabPage
    Public WithEvents lblWeb As System.Windows.Forms.Label
    Public WithEvents lblApplID As System.Windows.Forms.Label
    Public WithEvents txtWebServer As System.Windows.Forms.TextBox
    Public WithEvents fraDefaultCompany As System.Windows.Forms.GroupBox
    Friend WithEvents tvDomains As System.Windows.Forms.TreeView
    Public WithEvents lblMoreInfoPhotoControl As System.Windows.Forms.Label
    Public WithEvents gcmbPhotoControl As GXComboBox.GComboBox
    Friend WithEvents lblDayChange As System.Windows.Forms.Label
    Public WithEvents mskDayChange As GXMask.GMask
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelBarcodePosition As System.Windows.Forms.Panel
    Friend WithEvents panelMoreInfoPhotoControl As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents fraDAZ As System.Windows.Forms.GroupBox
    Friend WithEvents lblDAZDatabase As System.Windows.Forms.Label
    Friend WithEvents lblDAZServer As System.Windows.Forms.Label
    Public WithEvents cmdSkiTestConnection As System.Windows.Forms.Button
    Friend WithEvents cmbDAZDatabase As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDAZServer As System.Windows.Forms.ComboBox
    Friend WithEvents panelReadSerialNumberOnly As System.Windows.Forms.Panel
    Friend WithEvents chkReadOnlyCoder As System.Windows.Forms.CheckBox
    Public WithEvents lblOccRegion As System.Windows.Forms.Label
    Friend WithEvents updOccRegion As System.Windows.Forms.NumericUpDown
    Friend WithEvents updApplId As System.Windows.Forms.NumericUpDown
    Friend WithEvents fraOccSettings As System.Windows.Forms.GroupBox
    Friend WithEvents optOccSeasonUniqueAuto As System.Windows.Forms.RadioButton
    Friend WithEvents optOccSeasonUniqueManual As System.Windows.Forms.RadioButton
    Public WithEvents lblOccSeasonUnique As System.Windows.Forms.Label
    Friend WithEvents updOccSeasonUnique As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtDAZPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblDAZPassword As System.Windows.Forms.Label
    Friend WithEvents lblBlockingDAZ As System.Windows.Forms.Label
    Friend WithEvents cmbBlockingDAZ As System.Windows.Forms.ComboBox
    Friend WithEvents panelSecureMode As System.Windows.Forms.Panel
    Friend WithEvents GEComboSecureMode As GXECombo.GECombo
    Friend WithEvents lblSecureMode As System.Windows.Forms.Label
    Friend WithEvents chkReverseUidISO14443A As System.Windows.Forms.CheckBox

    Friend WithEvents chkCompatibilityChipIdISO14443 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpenBitmapsV3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkQRCodePF4 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageHS2 As System.Windows.Forms.TabPage
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdHelp = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.optHS2Dest = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.SSTab1 = New System.Windows.Forms.TabControl()
		Me.TabPageControl = New System.Windows.Forms.TabPage()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.panelSecureMode = New System.Windows.Forms.Panel()
		Me.GEComboSecureMode = New GXECombo.GECombo()
		Me.lblSecureMode = New System.Windows.Forms.Label()
		Me.panelBarcodePosition = New System.Windows.Forms.Panel()
		Me.fraBarCode = New System.Windows.Forms.GroupBox()
		Me.chkQRCodePF4 = New System.Windows.Forms.CheckBox()
		Me.cmdDelete = New System.Windows.Forms.Button()
		Me.cmdNew = New System.Windows.Forms.Button()
		Me.chkBarCodeControl = New System.Windows.Forms.CheckBox()
		Me.TDBGBarCodes = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
		Me.panelMoreInfoPhotoControl = New System.Windows.Forms.Panel()
		Me.lblMoreInfoPhotoControl = New System.Windows.Forms.Label()
		Me.gcmbPhotoControl = New GXComboBox.GComboBox()
		Me.panelReadSerialNumberOnly = New System.Windows.Forms.Panel()
		Me.chkReadOnlyCoder = New System.Windows.Forms.CheckBox()
		Me.TabPageSki = New System.Windows.Forms.TabPage()
		Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
		Me.Panel3 = New System.Windows.Forms.Panel()
		Me.chkOpenBitmapsV3 = New System.Windows.Forms.CheckBox()
		Me.fraOccSettings = New System.Windows.Forms.GroupBox()
		Me.optOccSeasonUniqueAuto = New System.Windows.Forms.RadioButton()
		Me.optOccSeasonUniqueManual = New System.Windows.Forms.RadioButton()
		Me.lblOccSeasonUnique = New System.Windows.Forms.Label()
		Me.updOccSeasonUnique = New System.Windows.Forms.NumericUpDown()
		Me.lblOccRegion = New System.Windows.Forms.Label()
		Me.updOccRegion = New System.Windows.Forms.NumericUpDown()
		Me.updApplId = New System.Windows.Forms.NumericUpDown()
		Me.fraDAZ = New System.Windows.Forms.GroupBox()
		Me.lblBlockingDAZ = New System.Windows.Forms.Label()
		Me.cmbBlockingDAZ = New System.Windows.Forms.ComboBox()
		Me.txtDAZPassword = New System.Windows.Forms.TextBox()
		Me.lblDAZPassword = New System.Windows.Forms.Label()
		Me.cmbDAZDatabase = New System.Windows.Forms.ComboBox()
		Me.cmbDAZServer = New System.Windows.Forms.ComboBox()
		Me.cmdSkiTestConnection = New System.Windows.Forms.Button()
		Me.lblDAZDatabase = New System.Windows.Forms.Label()
		Me.lblDAZServer = New System.Windows.Forms.Label()
		Me.lblApplID = New System.Windows.Forms.Label()
		Me.txtWebServer = New System.Windows.Forms.TextBox()
		Me.lblWeb = New System.Windows.Forms.Label()
		Me.fraDefaultCompany = New System.Windows.Forms.GroupBox()
		Me.tvDomains = New System.Windows.Forms.TreeView()
		Me.TabPageHS2 = New System.Windows.Forms.TabPage()
		Me.chkReverseUidISO14443A = New System.Windows.Forms.CheckBox()
		Me.chkCompatibilityChipIdISO14443 = New System.Windows.Forms.CheckBox()
		Me.lblDayChange = New System.Windows.Forms.Label()
		Me.mskDayChange = New GXMask.GMask()
		Me.lblHS2ReceiverID = New System.Windows.Forms.Label()
		Me.lblHS2IssuerID = New System.Windows.Forms.Label()
		Me.txtHS2IssuerID = New GXMask.GMask()
		Me.txtHS2ReceiverID = New GXMask.GMask()
		Me.lblHS2ApplicationID = New System.Windows.Forms.Label()
		Me.lblHS2CompanyID = New System.Windows.Forms.Label()
		Me.fraHS2Server = New System.Windows.Forms.GroupBox()
		Me.cmdHS2Test = New System.Windows.Forms.Button()
		Me.txtHS2ServerDirectory = New GXMask.GMask()
		Me.txtHS2ServerName = New GXMask.GMask()
		Me.cmdHS2ServerDirectory = New System.Windows.Forms.Button()
		Me.txtHS2ServerPort = New GXMask.GMask()
		Me._optHS2Dest_1 = New System.Windows.Forms.RadioButton()
		Me._optHS2Dest_0 = New System.Windows.Forms.RadioButton()
		Me.txtHS2CompanyID = New GXMask.GMask()
		Me.txtHS2ApplicationID = New GXMask.GMask()
		Me.TabPageUserInterface = New System.Windows.Forms.TabPage()
		Me.chkReturnList = New System.Windows.Forms.CheckBox()
		Me.cmdSearch = New System.Windows.Forms.Button()
		Me.mskLogo = New System.Windows.Forms.TextBox()
		Me.lblLogo = New System.Windows.Forms.Label()
		CType(Me.optHS2Dest, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSTab1.SuspendLayout()
		Me.TabPageControl.SuspendLayout()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.panelSecureMode.SuspendLayout()
		CType(Me.GEComboSecureMode, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelBarcodePosition.SuspendLayout()
		Me.fraBarCode.SuspendLayout()
		CType(Me.TDBGBarCodes, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelMoreInfoPhotoControl.SuspendLayout()
		CType(Me.gcmbPhotoControl, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panelReadSerialNumberOnly.SuspendLayout()
		Me.TabPageSki.SuspendLayout()
		Me.TableLayoutPanel2.SuspendLayout()
		Me.Panel3.SuspendLayout()
		Me.fraOccSettings.SuspendLayout()
		CType(Me.updOccSeasonUnique, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.updOccRegion, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.updApplId, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraDAZ.SuspendLayout()
		Me.fraDefaultCompany.SuspendLayout()
		Me.TabPageHS2.SuspendLayout()
		CType(Me.mskDayChange, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtHS2IssuerID, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtHS2ReceiverID, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraHS2Server.SuspendLayout()
		CType(Me.txtHS2ServerDirectory, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtHS2ServerName, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtHS2ServerPort, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtHS2CompanyID, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtHS2ApplicationID, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabPageUserInterface.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdHelp
		'
		Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHelp.Location = New System.Drawing.Point(701, 459)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHelp.Size = New System.Drawing.Size(80, 27)
		Me.cmdHelp.TabIndex = 8
		Me.cmdHelp.Text = "A&ide"
		Me.cmdHelp.UseVisualStyleBackColor = True
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(529, 459)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(80, 27)
		Me.cmdOK.TabIndex = 6
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(615, 459)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
		Me.cmdCancel.TabIndex = 7
		Me.cmdCancel.Text = "&Annuler"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'SSTab1
		'
		Me.SSTab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.SSTab1.Controls.Add(Me.TabPageControl)
		Me.SSTab1.Controls.Add(Me.TabPageSki)
		Me.SSTab1.Controls.Add(Me.TabPageHS2)
		Me.SSTab1.Controls.Add(Me.TabPageUserInterface)
		Me.SSTab1.Location = New System.Drawing.Point(10, 11)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 0
		Me.SSTab1.Size = New System.Drawing.Size(771, 435)
		Me.SSTab1.TabIndex = 39
		'
		'TabPageControl
		'
		Me.TabPageControl.BackColor = System.Drawing.SystemColors.Control
		Me.TabPageControl.Controls.Add(Me.TableLayoutPanel1)
		Me.TabPageControl.Location = New System.Drawing.Point(4, 25)
		Me.TabPageControl.Name = "TabPageControl"
		Me.TabPageControl.Size = New System.Drawing.Size(763, 406)
		Me.TabPageControl.TabIndex = 0
		Me.TabPageControl.Text = "Control"
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel1.ColumnCount = 1
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.panelSecureMode, 0, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.panelBarcodePosition, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.panelMoreInfoPhotoControl, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.panelReadSerialNumberOnly, 0, 2)
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 7
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(751, 370)
		Me.TableLayoutPanel1.TabIndex = 54
		'
		'panelSecureMode
		'
		Me.panelSecureMode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.panelSecureMode.Controls.Add(Me.GEComboSecureMode)
		Me.panelSecureMode.Controls.Add(Me.lblSecureMode)
		Me.panelSecureMode.Location = New System.Drawing.Point(3, 272)
		Me.panelSecureMode.Name = "panelSecureMode"
		Me.panelSecureMode.Size = New System.Drawing.Size(745, 35)
		Me.panelSecureMode.TabIndex = 3
		'
		'GEComboSecureMode
		'
		Me.GEComboSecureMode.BoundText = ""
		Me.GEComboSecureMode.DatabaseName = Nothing
		Me.GEComboSecureMode.Domain = "0"
		Me.GEComboSecureMode.EmptyAllowed = False
		Me.GEComboSecureMode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GEComboSecureMode.FontSize = 10
		Me.GEComboSecureMode.GEnabled = True
		Me.GEComboSecureMode.Language = Nothing
		Me.GEComboSecureMode.Location = New System.Drawing.Point(168, 6)
		Me.GEComboSecureMode.Name = "GEComboSecureMode"
		Me.GEComboSecureMode.Size = New System.Drawing.Size(563, 32)
		Me.GEComboSecureMode.TabIndex = 40
		'
		'lblSecureMode
		'
		Me.lblSecureMode.AutoSize = True
		Me.lblSecureMode.Location = New System.Drawing.Point(3, 10)
		Me.lblSecureMode.Name = "lblSecureMode"
		Me.lblSecureMode.Size = New System.Drawing.Size(91, 16)
		Me.lblSecureMode.TabIndex = 0
		Me.lblSecureMode.Text = "lblSecureMode"
		'
		'panelBarcodePosition
		'
		Me.panelBarcodePosition.Controls.Add(Me.fraBarCode)
		Me.panelBarcodePosition.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panelBarcodePosition.Location = New System.Drawing.Point(3, 3)
		Me.panelBarcodePosition.Name = "panelBarcodePosition"
		Me.panelBarcodePosition.Size = New System.Drawing.Size(745, 184)
		Me.panelBarcodePosition.TabIndex = 0
		'
		'fraBarCode
		'
		Me.fraBarCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.fraBarCode.BackColor = System.Drawing.SystemColors.Control
		Me.fraBarCode.Controls.Add(Me.chkQRCodePF4)
		Me.fraBarCode.Controls.Add(Me.cmdDelete)
		Me.fraBarCode.Controls.Add(Me.cmdNew)
		Me.fraBarCode.Controls.Add(Me.chkBarCodeControl)
		Me.fraBarCode.Controls.Add(Me.TDBGBarCodes)
		Me.fraBarCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraBarCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraBarCode.Location = New System.Drawing.Point(6, 3)
		Me.fraBarCode.Name = "fraBarCode"
		Me.fraBarCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBarCode.Size = New System.Drawing.Size(735, 178)
		Me.fraBarCode.TabIndex = 3
		Me.fraBarCode.TabStop = False
		'
		'chkQRCodePF4
		'
		Me.chkQRCodePF4.AutoSize = True
		Me.chkQRCodePF4.Location = New System.Drawing.Point(15, 152)
		Me.chkQRCodePF4.Name = "chkQRCodePF4"
		Me.chkQRCodePF4.Size = New System.Drawing.Size(362, 20)
		Me.chkQRCodePF4.TabIndex = 6
		Me.chkQRCodePF4.Text = "QRCode Intermec/Honeywell PF4/PM43/PM45 - Handshake"
		Me.chkQRCodePF4.UseVisualStyleBackColor = True
		'
		'cmdDelete
		'
		Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDelete.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDelete.Location = New System.Drawing.Point(649, 145)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDelete.Size = New System.Drawing.Size(80, 27)
		Me.cmdDelete.TabIndex = 5
		Me.cmdDelete.Text = "&Supprimer"
		Me.cmdDelete.UseVisualStyleBackColor = True
		'
		'cmdNew
		'
		Me.cmdNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdNew.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNew.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNew.Location = New System.Drawing.Point(563, 145)
		Me.cmdNew.Name = "cmdNew"
		Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNew.Size = New System.Drawing.Size(80, 27)
		Me.cmdNew.TabIndex = 4
		Me.cmdNew.Text = "&Nouveau"
		Me.cmdNew.UseVisualStyleBackColor = True
		'
		'chkBarCodeControl
		'
		Me.chkBarCodeControl.AutoSize = True
		Me.chkBarCodeControl.BackColor = System.Drawing.SystemColors.Control
		Me.chkBarCodeControl.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBarCodeControl.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBarCodeControl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBarCodeControl.Location = New System.Drawing.Point(15, 0)
		Me.chkBarCodeControl.Name = "chkBarCodeControl"
		Me.chkBarCodeControl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBarCodeControl.Size = New System.Drawing.Size(170, 20)
		Me.chkBarCodeControl.TabIndex = 1
		Me.chkBarCodeControl.Text = "Contrôle avec code barre"
		Me.chkBarCodeControl.UseVisualStyleBackColor = False
		'
		'TDBGBarCodes
		'
		Me.TDBGBarCodes.AllowColMove = False
		Me.TDBGBarCodes.AllowColSelect = False
		Me.TDBGBarCodes.AllowFilter = False
		Me.TDBGBarCodes.AllowRowSelect = False
		Me.TDBGBarCodes.AllowSort = False
		Me.TDBGBarCodes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TDBGBarCodes.CaptionHeight = 17
		Me.TDBGBarCodes.ExtendRightColumn = True
		Me.TDBGBarCodes.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TDBGBarCodes.GroupByCaption = "Drag a column header here to group by that column"
		Me.TDBGBarCodes.Images.Add(CType(resources.GetObject("TDBGBarCodes.Images"), System.Drawing.Image))
		Me.TDBGBarCodes.Location = New System.Drawing.Point(5, 30)
		Me.TDBGBarCodes.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.SolidCellBorder
		Me.TDBGBarCodes.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
		Me.TDBGBarCodes.Name = "TDBGBarCodes"
		Me.TDBGBarCodes.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.TDBGBarCodes.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.TDBGBarCodes.PreviewInfo.ZoomFactor = 75.0R
		Me.TDBGBarCodes.PrintInfo.PageSettings = CType(resources.GetObject("TDBGBarCodes.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.TDBGBarCodes.RowHeight = 15
		Me.TDBGBarCodes.Size = New System.Drawing.Size(724, 109)
		Me.TDBGBarCodes.TabIndex = 3
		Me.TDBGBarCodes.PropBag = resources.GetString("TDBGBarCodes.PropBag")
		'
		'panelMoreInfoPhotoControl
		'
		Me.panelMoreInfoPhotoControl.Controls.Add(Me.lblMoreInfoPhotoControl)
		Me.panelMoreInfoPhotoControl.Controls.Add(Me.gcmbPhotoControl)
		Me.panelMoreInfoPhotoControl.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panelMoreInfoPhotoControl.Location = New System.Drawing.Point(3, 193)
		Me.panelMoreInfoPhotoControl.Name = "panelMoreInfoPhotoControl"
		Me.panelMoreInfoPhotoControl.Size = New System.Drawing.Size(745, 35)
		Me.panelMoreInfoPhotoControl.TabIndex = 1
		'
		'lblMoreInfoPhotoControl
		'
		Me.lblMoreInfoPhotoControl.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblMoreInfoPhotoControl.BackColor = System.Drawing.SystemColors.Control
		Me.lblMoreInfoPhotoControl.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMoreInfoPhotoControl.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMoreInfoPhotoControl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMoreInfoPhotoControl.Location = New System.Drawing.Point(3, 9)
		Me.lblMoreInfoPhotoControl.Name = "lblMoreInfoPhotoControl"
		Me.lblMoreInfoPhotoControl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMoreInfoPhotoControl.Size = New System.Drawing.Size(159, 17)
		Me.lblMoreInfoPhotoControl.TabIndex = 53
		Me.lblMoreInfoPhotoControl.Text = "lblMoreInfoPhotoControl"
		'
		'gcmbPhotoControl
		'
		Me.gcmbPhotoControl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.gcmbPhotoControl.BackColor = System.Drawing.SystemColors.Window
		Me.gcmbPhotoControl.FontSize = CType(10, Short)
		Me.gcmbPhotoControl.GEnabled = True
		Me.gcmbPhotoControl.Location = New System.Drawing.Point(168, 5)
		Me.gcmbPhotoControl.Mask = Nothing
		Me.gcmbPhotoControl.MaxLength = CType(0, Short)
		Me.gcmbPhotoControl.Name = "gcmbPhotoControl"
		Me.gcmbPhotoControl.SelectedIndex = -1
		Me.gcmbPhotoControl.SelectedItem = Nothing
		Me.gcmbPhotoControl.Size = New System.Drawing.Size(567, 24)
		Me.gcmbPhotoControl.TabIndex = 52
		Me.gcmbPhotoControl.Tabul = True
		Me.gcmbPhotoControl.TextProportion = 0.2R
		Me.gcmbPhotoControl.UpperLower = False
		Me.gcmbPhotoControl.VisibleText = True
		'
		'panelReadSerialNumberOnly
		'
		Me.panelReadSerialNumberOnly.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.panelReadSerialNumberOnly.Controls.Add(Me.chkReadOnlyCoder)
		Me.panelReadSerialNumberOnly.Location = New System.Drawing.Point(3, 234)
		Me.panelReadSerialNumberOnly.Name = "panelReadSerialNumberOnly"
		Me.panelReadSerialNumberOnly.Size = New System.Drawing.Size(745, 32)
		Me.panelReadSerialNumberOnly.TabIndex = 2
		'
		'chkReadOnlyCoder
		'
		Me.chkReadOnlyCoder.AutoSize = True
		Me.chkReadOnlyCoder.Location = New System.Drawing.Point(6, 3)
		Me.chkReadOnlyCoder.Name = "chkReadOnlyCoder"
		Me.chkReadOnlyCoder.Size = New System.Drawing.Size(201, 20)
		Me.chkReadOnlyCoder.TabIndex = 0
		Me.chkReadOnlyCoder.Text = "Codeur en mode Lecture seule"
		Me.chkReadOnlyCoder.UseVisualStyleBackColor = True
		'
		'TabPageSki
		'
		Me.TabPageSki.BackColor = System.Drawing.SystemColors.Control
		Me.TabPageSki.Controls.Add(Me.TableLayoutPanel2)
		Me.TabPageSki.Location = New System.Drawing.Point(4, 25)
		Me.TabPageSki.Name = "TabPageSki"
		Me.TabPageSki.Size = New System.Drawing.Size(763, 406)
		Me.TabPageSki.TabIndex = 2
		Me.TabPageSki.Text = "&3 - Ski"
		'
		'TableLayoutPanel2
		'
		Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel2.ColumnCount = 2
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.69596!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.30404!))
		Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 0, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.fraDefaultCompany, 1, 0)
		Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 13)
		Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
		Me.TableLayoutPanel2.RowCount = 1
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel2.Size = New System.Drawing.Size(752, 354)
		Me.TableLayoutPanel2.TabIndex = 51
		'
		'Panel3
		'
		Me.Panel3.Controls.Add(Me.chkOpenBitmapsV3)
		Me.Panel3.Controls.Add(Me.fraOccSettings)
		Me.Panel3.Controls.Add(Me.updApplId)
		Me.Panel3.Controls.Add(Me.fraDAZ)
		Me.Panel3.Controls.Add(Me.lblApplID)
		Me.Panel3.Controls.Add(Me.txtWebServer)
		Me.Panel3.Controls.Add(Me.lblWeb)
		Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel3.Location = New System.Drawing.Point(3, 3)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(397, 348)
		Me.Panel3.TabIndex = 0
		'
		'chkOpenBitmapsV3
		'
		Me.chkOpenBitmapsV3.AutoSize = True
		Me.chkOpenBitmapsV3.Location = New System.Drawing.Point(12, 256)
		Me.chkOpenBitmapsV3.Name = "chkOpenBitmapsV3"
		Me.chkOpenBitmapsV3.Size = New System.Drawing.Size(145, 20)
		Me.chkOpenBitmapsV3.TabIndex = 59
		Me.chkOpenBitmapsV3.Text = "Encodage Format V3"
		Me.chkOpenBitmapsV3.UseVisualStyleBackColor = True
		'
		'fraOccSettings
		'
		Me.fraOccSettings.Controls.Add(Me.optOccSeasonUniqueAuto)
		Me.fraOccSettings.Controls.Add(Me.optOccSeasonUniqueManual)
		Me.fraOccSettings.Controls.Add(Me.lblOccSeasonUnique)
		Me.fraOccSettings.Controls.Add(Me.updOccSeasonUnique)
		Me.fraOccSettings.Controls.Add(Me.lblOccRegion)
		Me.fraOccSettings.Controls.Add(Me.updOccRegion)
		Me.fraOccSettings.Location = New System.Drawing.Point(2, 273)
		Me.fraOccSettings.Name = "fraOccSettings"
		Me.fraOccSettings.Size = New System.Drawing.Size(378, 78)
		Me.fraOccSettings.TabIndex = 55
		Me.fraOccSettings.TabStop = False
		Me.fraOccSettings.Text = "fraOcc"
		'
		'optOccSeasonUniqueAuto
		'
		Me.optOccSeasonUniqueAuto.AutoSize = True
		Me.optOccSeasonUniqueAuto.Location = New System.Drawing.Point(157, 48)
		Me.optOccSeasonUniqueAuto.Name = "optOccSeasonUniqueAuto"
		Me.optOccSeasonUniqueAuto.Size = New System.Drawing.Size(51, 20)
		Me.optOccSeasonUniqueAuto.TabIndex = 56
		Me.optOccSeasonUniqueAuto.TabStop = True
		Me.optOccSeasonUniqueAuto.Text = "Auto"
		Me.optOccSeasonUniqueAuto.UseVisualStyleBackColor = True
		'
		'optOccSeasonUniqueManual
		'
		Me.optOccSeasonUniqueManual.AutoSize = True
		Me.optOccSeasonUniqueManual.Location = New System.Drawing.Point(262, 48)
		Me.optOccSeasonUniqueManual.Name = "optOccSeasonUniqueManual"
		Me.optOccSeasonUniqueManual.Size = New System.Drawing.Size(66, 20)
		Me.optOccSeasonUniqueManual.TabIndex = 57
		Me.optOccSeasonUniqueManual.TabStop = True
		Me.optOccSeasonUniqueManual.Text = "Manual"
		Me.optOccSeasonUniqueManual.UseVisualStyleBackColor = True
		'
		'lblOccSeasonUnique
		'
		Me.lblOccSeasonUnique.AutoSize = True
		Me.lblOccSeasonUnique.BackColor = System.Drawing.SystemColors.Control
		Me.lblOccSeasonUnique.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOccSeasonUnique.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOccSeasonUnique.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOccSeasonUnique.Location = New System.Drawing.Point(6, 48)
		Me.lblOccSeasonUnique.Name = "lblOccSeasonUnique"
		Me.lblOccSeasonUnique.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOccSeasonUnique.Size = New System.Drawing.Size(92, 16)
		Me.lblOccSeasonUnique.TabIndex = 55
		Me.lblOccSeasonUnique.Text = "Season Unique"
		'
		'updOccSeasonUnique
		'
		Me.updOccSeasonUnique.Location = New System.Drawing.Point(334, 48)
		Me.updOccSeasonUnique.Maximum = New Decimal(New Integer() {19, 0, 0, 0})
		Me.updOccSeasonUnique.Name = "updOccSeasonUnique"
		Me.updOccSeasonUnique.Size = New System.Drawing.Size(37, 23)
		Me.updOccSeasonUnique.TabIndex = 58
		Me.updOccSeasonUnique.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'lblOccRegion
		'
		Me.lblOccRegion.AutoSize = True
		Me.lblOccRegion.BackColor = System.Drawing.SystemColors.Control
		Me.lblOccRegion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOccRegion.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOccRegion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOccRegion.Location = New System.Drawing.Point(6, 19)
		Me.lblOccRegion.Name = "lblOccRegion"
		Me.lblOccRegion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOccRegion.Size = New System.Drawing.Size(75, 16)
		Me.lblOccRegion.TabIndex = 53
		Me.lblOccRegion.Text = "Region OCC"
		'
		'updOccRegion
		'
		Me.updOccRegion.Location = New System.Drawing.Point(157, 17)
		Me.updOccRegion.Maximum = New Decimal(New Integer() {8191, 0, 0, 0})
		Me.updOccRegion.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.updOccRegion.Name = "updOccRegion"
		Me.updOccRegion.Size = New System.Drawing.Size(52, 23)
		Me.updOccRegion.TabIndex = 54
		Me.updOccRegion.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'updApplId
		'
		Me.updApplId.Location = New System.Drawing.Point(159, 227)
		Me.updApplId.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
		Me.updApplId.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.updApplId.Name = "updApplId"
		Me.updApplId.Size = New System.Drawing.Size(52, 23)
		Me.updApplId.TabIndex = 52
		Me.updApplId.Value = New Decimal(New Integer() {19, 0, 0, 0})
		'
		'fraDAZ
		'
		Me.fraDAZ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.fraDAZ.Controls.Add(Me.lblBlockingDAZ)
		Me.fraDAZ.Controls.Add(Me.cmbBlockingDAZ)
		Me.fraDAZ.Controls.Add(Me.txtDAZPassword)
		Me.fraDAZ.Controls.Add(Me.lblDAZPassword)
		Me.fraDAZ.Controls.Add(Me.cmbDAZDatabase)
		Me.fraDAZ.Controls.Add(Me.cmbDAZServer)
		Me.fraDAZ.Controls.Add(Me.cmdSkiTestConnection)
		Me.fraDAZ.Controls.Add(Me.lblDAZDatabase)
		Me.fraDAZ.Controls.Add(Me.lblDAZServer)
		Me.fraDAZ.Location = New System.Drawing.Point(3, 4)
		Me.fraDAZ.Name = "fraDAZ"
		Me.fraDAZ.Size = New System.Drawing.Size(379, 187)
		Me.fraDAZ.TabIndex = 51
		Me.fraDAZ.TabStop = False
		Me.fraDAZ.Text = "DAZ"
		'
		'lblBlockingDAZ
		'
		Me.lblBlockingDAZ.AutoSize = True
		Me.lblBlockingDAZ.Location = New System.Drawing.Point(6, 114)
		Me.lblBlockingDAZ.Name = "lblBlockingDAZ"
		Me.lblBlockingDAZ.Size = New System.Drawing.Size(89, 16)
		Me.lblBlockingDAZ.TabIndex = 13
		Me.lblBlockingDAZ.Text = "Blocking DAZ :"
		'
		'cmbBlockingDAZ
		'
		Me.cmbBlockingDAZ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbBlockingDAZ.FormattingEnabled = True
		Me.cmbBlockingDAZ.Location = New System.Drawing.Point(156, 111)
		Me.cmbBlockingDAZ.Name = "cmbBlockingDAZ"
		Me.cmbBlockingDAZ.Size = New System.Drawing.Size(214, 24)
		Me.cmbBlockingDAZ.TabIndex = 12
		'
		'txtDAZPassword
		'
		Me.txtDAZPassword.Location = New System.Drawing.Point(156, 82)
		Me.txtDAZPassword.Name = "txtDAZPassword"
		Me.txtDAZPassword.Size = New System.Drawing.Size(214, 23)
		Me.txtDAZPassword.TabIndex = 11
		Me.txtDAZPassword.UseSystemPasswordChar = True
		'
		'lblDAZPassword
		'
		Me.lblDAZPassword.AutoSize = True
		Me.lblDAZPassword.Location = New System.Drawing.Point(6, 85)
		Me.lblDAZPassword.Name = "lblDAZPassword"
		Me.lblDAZPassword.Size = New System.Drawing.Size(129, 16)
		Me.lblDAZPassword.TabIndex = 10
		Me.lblDAZPassword.Text = "Password (sa login) :"
		'
		'cmbDAZDatabase
		'
		Me.cmbDAZDatabase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbDAZDatabase.FormattingEnabled = True
		Me.cmbDAZDatabase.Location = New System.Drawing.Point(156, 52)
		Me.cmbDAZDatabase.Name = "cmbDAZDatabase"
		Me.cmbDAZDatabase.Size = New System.Drawing.Size(216, 24)
		Me.cmbDAZDatabase.TabIndex = 9
		'
		'cmbDAZServer
		'
		Me.cmbDAZServer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbDAZServer.FormattingEnabled = True
		Me.cmbDAZServer.Location = New System.Drawing.Point(157, 22)
		Me.cmbDAZServer.Name = "cmbDAZServer"
		Me.cmbDAZServer.Size = New System.Drawing.Size(216, 24)
		Me.cmbDAZServer.TabIndex = 8
		'
		'cmdSkiTestConnection
		'
		Me.cmdSkiTestConnection.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSkiTestConnection.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSkiTestConnection.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSkiTestConnection.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSkiTestConnection.Location = New System.Drawing.Point(85, 154)
		Me.cmdSkiTestConnection.Name = "cmdSkiTestConnection"
		Me.cmdSkiTestConnection.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSkiTestConnection.Size = New System.Drawing.Size(209, 27)
		Me.cmdSkiTestConnection.TabIndex = 7
		Me.cmdSkiTestConnection.Text = "Test connexion"
		Me.cmdSkiTestConnection.UseVisualStyleBackColor = True
		'
		'lblDAZDatabase
		'
		Me.lblDAZDatabase.AutoSize = True
		Me.lblDAZDatabase.Location = New System.Drawing.Point(6, 52)
		Me.lblDAZDatabase.Name = "lblDAZDatabase"
		Me.lblDAZDatabase.Size = New System.Drawing.Size(65, 16)
		Me.lblDAZDatabase.TabIndex = 1
		Me.lblDAZDatabase.Text = "Database:"
		'
		'lblDAZServer
		'
		Me.lblDAZServer.AutoSize = True
		Me.lblDAZServer.Location = New System.Drawing.Point(6, 22)
		Me.lblDAZServer.Name = "lblDAZServer"
		Me.lblDAZServer.Size = New System.Drawing.Size(50, 16)
		Me.lblDAZServer.TabIndex = 0
		Me.lblDAZServer.Text = "Server:"
		'
		'lblApplID
		'
		Me.lblApplID.AutoSize = True
		Me.lblApplID.BackColor = System.Drawing.SystemColors.Control
		Me.lblApplID.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblApplID.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblApplID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblApplID.Location = New System.Drawing.Point(8, 229)
		Me.lblApplID.Name = "lblApplID"
		Me.lblApplID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblApplID.Size = New System.Drawing.Size(81, 16)
		Me.lblApplID.TabIndex = 50
		Me.lblApplID.Text = "ApplicationID"
		'
		'txtWebServer
		'
		Me.txtWebServer.AcceptsReturn = True
		Me.txtWebServer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtWebServer.BackColor = System.Drawing.SystemColors.Window
		Me.txtWebServer.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtWebServer.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtWebServer.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWebServer.Location = New System.Drawing.Point(159, 197)
		Me.txtWebServer.MaxLength = 64
		Me.txtWebServer.Multiline = True
		Me.txtWebServer.Name = "txtWebServer"
		Me.txtWebServer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtWebServer.Size = New System.Drawing.Size(223, 24)
		Me.txtWebServer.TabIndex = 45
		'
		'lblWeb
		'
		Me.lblWeb.AutoSize = True
		Me.lblWeb.BackColor = System.Drawing.SystemColors.Control
		Me.lblWeb.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWeb.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWeb.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWeb.Location = New System.Drawing.Point(8, 199)
		Me.lblWeb.Name = "lblWeb"
		Me.lblWeb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWeb.Size = New System.Drawing.Size(132, 16)
		Me.lblWeb.TabIndex = 49
		Me.lblWeb.Text = "Nom du Server Web :"
		'
		'fraDefaultCompany
		'
		Me.fraDefaultCompany.BackColor = System.Drawing.SystemColors.Control
		Me.fraDefaultCompany.Controls.Add(Me.tvDomains)
		Me.fraDefaultCompany.Dock = System.Windows.Forms.DockStyle.Fill
		Me.fraDefaultCompany.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraDefaultCompany.Location = New System.Drawing.Point(406, 3)
		Me.fraDefaultCompany.Name = "fraDefaultCompany"
		Me.fraDefaultCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraDefaultCompany.Size = New System.Drawing.Size(343, 348)
		Me.fraDefaultCompany.TabIndex = 46
		Me.fraDefaultCompany.TabStop = False
		Me.fraDefaultCompany.Text = "Default CompanY"
		Me.fraDefaultCompany.UseCompatibleTextRendering = True
		'
		'tvDomains
		'
		Me.tvDomains.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tvDomains.CheckBoxes = True
		Me.tvDomains.Location = New System.Drawing.Point(10, 26)
		Me.tvDomains.Name = "tvDomains"
		Me.tvDomains.Size = New System.Drawing.Size(322, 309)
		Me.tvDomains.TabIndex = 31
		'
		'TabPageHS2
		'
		Me.TabPageHS2.BackColor = System.Drawing.SystemColors.Control
		Me.TabPageHS2.Controls.Add(Me.chkReverseUidISO14443A)
		Me.TabPageHS2.Controls.Add(Me.chkCompatibilityChipIdISO14443)
		Me.TabPageHS2.Controls.Add(Me.lblDayChange)
		Me.TabPageHS2.Controls.Add(Me.mskDayChange)
		Me.TabPageHS2.Controls.Add(Me.lblHS2ReceiverID)
		Me.TabPageHS2.Controls.Add(Me.lblHS2IssuerID)
		Me.TabPageHS2.Controls.Add(Me.txtHS2IssuerID)
		Me.TabPageHS2.Controls.Add(Me.txtHS2ReceiverID)
		Me.TabPageHS2.Controls.Add(Me.lblHS2ApplicationID)
		Me.TabPageHS2.Controls.Add(Me.lblHS2CompanyID)
		Me.TabPageHS2.Controls.Add(Me.fraHS2Server)
		Me.TabPageHS2.Controls.Add(Me.txtHS2CompanyID)
		Me.TabPageHS2.Controls.Add(Me.txtHS2ApplicationID)
		Me.TabPageHS2.Location = New System.Drawing.Point(4, 25)
		Me.TabPageHS2.Name = "TabPageHS2"
		Me.TabPageHS2.Size = New System.Drawing.Size(763, 406)
		Me.TabPageHS2.TabIndex = 3
		Me.TabPageHS2.Text = "&4 - HS2"
		'
		'chkReverseUidISO14443A
		'
		Me.chkReverseUidISO14443A.AutoSize = True
		Me.chkReverseUidISO14443A.Location = New System.Drawing.Point(18, 291)
		Me.chkReverseUidISO14443A.Name = "chkReverseUidISO14443A"
		Me.chkReverseUidISO14443A.Size = New System.Drawing.Size(173, 20)
		Me.chkReverseUidISO14443A.TabIndex = 54
		Me.chkReverseUidISO14443A.Text = "chkReverseUidISO14443A"
		Me.chkReverseUidISO14443A.UseVisualStyleBackColor = True
		'
		'chkCompatibilityChipIdISO14443
		'
		Me.chkCompatibilityChipIdISO14443.AutoSize = True
		Me.chkCompatibilityChipIdISO14443.Location = New System.Drawing.Point(18, 262)
		Me.chkCompatibilityChipIdISO14443.Name = "chkCompatibilityChipIdISO14443"
		Me.chkCompatibilityChipIdISO14443.Size = New System.Drawing.Size(210, 20)
		Me.chkCompatibilityChipIdISO14443.TabIndex = 53
		Me.chkCompatibilityChipIdISO14443.Text = "chkCompatibilityChipIdISO14443"
		Me.chkCompatibilityChipIdISO14443.UseVisualStyleBackColor = True
		'
		'lblDayChange
		'
		Me.lblDayChange.AutoSize = True
		Me.lblDayChange.Location = New System.Drawing.Point(15, 208)
		Me.lblDayChange.Name = "lblDayChange"
		Me.lblDayChange.Size = New System.Drawing.Size(100, 16)
		Me.lblDayChange.TabIndex = 52
		Me.lblDayChange.Text = " Day Change At:"
		'
		'mskDayChange
		'
		Me.mskDayChange.BackColor = System.Drawing.SystemColors.Window
		Me.mskDayChange.BorderStyle = CType(1, Short)
		Me.mskDayChange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mskDayChange.FontBold = False
		Me.mskDayChange.FontSize = CType(10, Short)
		Me.mskDayChange.GEnabled = True
		Me.mskDayChange.Location = New System.Drawing.Point(189, 208)
		Me.mskDayChange.Mask = "##:##"
		Me.mskDayChange.MaxLength = CType(0, Short)
		Me.mskDayChange.Name = "mskDayChange"
		Me.mskDayChange.PasswordChar = Nothing
		Me.mskDayChange.PromptInclude = True
		Me.mskDayChange.Size = New System.Drawing.Size(56, 23)
		Me.mskDayChange.TabIndex = 51
		Me.mskDayChange.UpperLower = True
		'
		'lblHS2ReceiverID
		'
		Me.lblHS2ReceiverID.AutoSize = True
		Me.lblHS2ReceiverID.BackColor = System.Drawing.SystemColors.Control
		Me.lblHS2ReceiverID.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHS2ReceiverID.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHS2ReceiverID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHS2ReceiverID.Location = New System.Drawing.Point(357, 61)
		Me.lblHS2ReceiverID.Name = "lblHS2ReceiverID"
		Me.lblHS2ReceiverID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHS2ReceiverID.Size = New System.Drawing.Size(104, 16)
		Me.lblHS2ReceiverID.TabIndex = 47
		Me.lblHS2ReceiverID.Text = "lblHS2ReceiverID"
		'
		'lblHS2IssuerID
		'
		Me.lblHS2IssuerID.AutoSize = True
		Me.lblHS2IssuerID.BackColor = System.Drawing.SystemColors.Control
		Me.lblHS2IssuerID.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHS2IssuerID.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHS2IssuerID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHS2IssuerID.Location = New System.Drawing.Point(357, 29)
		Me.lblHS2IssuerID.Name = "lblHS2IssuerID"
		Me.lblHS2IssuerID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHS2IssuerID.Size = New System.Drawing.Size(90, 16)
		Me.lblHS2IssuerID.TabIndex = 48
		Me.lblHS2IssuerID.Text = "lblHS2IssuerID"
		'
		'txtHS2IssuerID
		'
		Me.txtHS2IssuerID.BackColor = System.Drawing.SystemColors.Window
		Me.txtHS2IssuerID.BorderStyle = CType(1, Short)
		Me.txtHS2IssuerID.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHS2IssuerID.FontBold = False
		Me.txtHS2IssuerID.FontSize = CType(10, Short)
		Me.txtHS2IssuerID.GEnabled = True
		Me.txtHS2IssuerID.Location = New System.Drawing.Point(522, 26)
		Me.txtHS2IssuerID.Mask = "9999"
		Me.txtHS2IssuerID.MaxLength = CType(7, Short)
		Me.txtHS2IssuerID.Name = "txtHS2IssuerID"
		Me.txtHS2IssuerID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtHS2IssuerID.PromptInclude = False
		Me.txtHS2IssuerID.Size = New System.Drawing.Size(57, 23)
		Me.txtHS2IssuerID.TabIndex = 49
		Me.txtHS2IssuerID.UpperLower = True
		'
		'txtHS2ReceiverID
		'
		Me.txtHS2ReceiverID.BackColor = System.Drawing.SystemColors.Window
		Me.txtHS2ReceiverID.BorderStyle = CType(1, Short)
		Me.txtHS2ReceiverID.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHS2ReceiverID.FontBold = False
		Me.txtHS2ReceiverID.FontSize = CType(10, Short)
		Me.txtHS2ReceiverID.GEnabled = True
		Me.txtHS2ReceiverID.Location = New System.Drawing.Point(522, 58)
		Me.txtHS2ReceiverID.Mask = "99"
		Me.txtHS2ReceiverID.MaxLength = CType(2, Short)
		Me.txtHS2ReceiverID.Name = "txtHS2ReceiverID"
		Me.txtHS2ReceiverID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtHS2ReceiverID.PromptInclude = False
		Me.txtHS2ReceiverID.Size = New System.Drawing.Size(56, 23)
		Me.txtHS2ReceiverID.TabIndex = 50
		Me.txtHS2ReceiverID.UpperLower = True
		'
		'lblHS2ApplicationID
		'
		Me.lblHS2ApplicationID.AutoSize = True
		Me.lblHS2ApplicationID.BackColor = System.Drawing.SystemColors.Control
		Me.lblHS2ApplicationID.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHS2ApplicationID.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHS2ApplicationID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHS2ApplicationID.Location = New System.Drawing.Point(24, 61)
		Me.lblHS2ApplicationID.Name = "lblHS2ApplicationID"
		Me.lblHS2ApplicationID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHS2ApplicationID.Size = New System.Drawing.Size(117, 16)
		Me.lblHS2ApplicationID.TabIndex = 42
		Me.lblHS2ApplicationID.Text = "lblHS2ApplicationID"
		'
		'lblHS2CompanyID
		'
		Me.lblHS2CompanyID.AutoSize = True
		Me.lblHS2CompanyID.BackColor = System.Drawing.SystemColors.Control
		Me.lblHS2CompanyID.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHS2CompanyID.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHS2CompanyID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHS2CompanyID.Location = New System.Drawing.Point(24, 29)
		Me.lblHS2CompanyID.Name = "lblHS2CompanyID"
		Me.lblHS2CompanyID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHS2CompanyID.Size = New System.Drawing.Size(108, 16)
		Me.lblHS2CompanyID.TabIndex = 43
		Me.lblHS2CompanyID.Text = "lblHS2CompanyID"
		'
		'fraHS2Server
		'
		Me.fraHS2Server.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.fraHS2Server.BackColor = System.Drawing.SystemColors.Control
		Me.fraHS2Server.Controls.Add(Me.cmdHS2Test)
		Me.fraHS2Server.Controls.Add(Me.txtHS2ServerDirectory)
		Me.fraHS2Server.Controls.Add(Me.txtHS2ServerName)
		Me.fraHS2Server.Controls.Add(Me.cmdHS2ServerDirectory)
		Me.fraHS2Server.Controls.Add(Me.txtHS2ServerPort)
		Me.fraHS2Server.Controls.Add(Me._optHS2Dest_1)
		Me.fraHS2Server.Controls.Add(Me._optHS2Dest_0)
		Me.fraHS2Server.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraHS2Server.Location = New System.Drawing.Point(18, 88)
		Me.fraHS2Server.Name = "fraHS2Server"
		Me.fraHS2Server.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraHS2Server.Size = New System.Drawing.Size(716, 98)
		Me.fraHS2Server.TabIndex = 41
		Me.fraHS2Server.TabStop = False
		Me.fraHS2Server.Text = "fraHS2Server"
		Me.fraHS2Server.UseCompatibleTextRendering = True
		'
		'cmdHS2Test
		'
		Me.cmdHS2Test.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdHS2Test.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHS2Test.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHS2Test.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHS2Test.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHS2Test.Location = New System.Drawing.Point(574, 24)
		Me.cmdHS2Test.Name = "cmdHS2Test"
		Me.cmdHS2Test.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHS2Test.Size = New System.Drawing.Size(129, 57)
		Me.cmdHS2Test.TabIndex = 39
		Me.cmdHS2Test.Text = "Test connecting"
		Me.cmdHS2Test.UseVisualStyleBackColor = True
		'
		'txtHS2ServerDirectory
		'
		Me.txtHS2ServerDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtHS2ServerDirectory.BackColor = System.Drawing.SystemColors.Window
		Me.txtHS2ServerDirectory.BorderStyle = CType(1, Short)
		Me.txtHS2ServerDirectory.Enabled = False
		Me.txtHS2ServerDirectory.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHS2ServerDirectory.FontBold = False
		Me.txtHS2ServerDirectory.FontSize = CType(10, Short)
		Me.txtHS2ServerDirectory.GEnabled = True
		Me.txtHS2ServerDirectory.Location = New System.Drawing.Point(171, 27)
		Me.txtHS2ServerDirectory.Mask = Nothing
		Me.txtHS2ServerDirectory.MaxLength = CType(0, Short)
		Me.txtHS2ServerDirectory.Name = "txtHS2ServerDirectory"
		Me.txtHS2ServerDirectory.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtHS2ServerDirectory.PromptInclude = False
		Me.txtHS2ServerDirectory.Size = New System.Drawing.Size(312, 23)
		Me.txtHS2ServerDirectory.TabIndex = 17
		Me.txtHS2ServerDirectory.UpperLower = True
		'
		'txtHS2ServerName
		'
		Me.txtHS2ServerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtHS2ServerName.BackColor = System.Drawing.SystemColors.Window
		Me.txtHS2ServerName.BorderStyle = CType(1, Short)
		Me.txtHS2ServerName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHS2ServerName.FontBold = False
		Me.txtHS2ServerName.FontSize = CType(10, Short)
		Me.txtHS2ServerName.GEnabled = True
		Me.txtHS2ServerName.Location = New System.Drawing.Point(171, 58)
		Me.txtHS2ServerName.Mask = Nothing
		Me.txtHS2ServerName.MaxLength = CType(0, Short)
		Me.txtHS2ServerName.Name = "txtHS2ServerName"
		Me.txtHS2ServerName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtHS2ServerName.PromptInclude = False
		Me.txtHS2ServerName.Size = New System.Drawing.Size(312, 23)
		Me.txtHS2ServerName.TabIndex = 19
		Me.txtHS2ServerName.UpperLower = True
		'
		'cmdHS2ServerDirectory
		'
		Me.cmdHS2ServerDirectory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdHS2ServerDirectory.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHS2ServerDirectory.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHS2ServerDirectory.Enabled = False
		Me.cmdHS2ServerDirectory.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHS2ServerDirectory.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHS2ServerDirectory.Location = New System.Drawing.Point(505, 26)
		Me.cmdHS2ServerDirectory.Name = "cmdHS2ServerDirectory"
		Me.cmdHS2ServerDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHS2ServerDirectory.Size = New System.Drawing.Size(49, 25)
		Me.cmdHS2ServerDirectory.TabIndex = 18
		Me.cmdHS2ServerDirectory.Text = "..."
		Me.cmdHS2ServerDirectory.UseVisualStyleBackColor = True
		'
		'txtHS2ServerPort
		'
		Me.txtHS2ServerPort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtHS2ServerPort.BackColor = System.Drawing.SystemColors.Window
		Me.txtHS2ServerPort.BorderStyle = CType(1, Short)
		Me.txtHS2ServerPort.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHS2ServerPort.FontBold = False
		Me.txtHS2ServerPort.FontSize = CType(10, Short)
		Me.txtHS2ServerPort.GEnabled = True
		Me.txtHS2ServerPort.Location = New System.Drawing.Point(506, 58)
		Me.txtHS2ServerPort.Mask = "99999"
		Me.txtHS2ServerPort.MaxLength = CType(5, Short)
		Me.txtHS2ServerPort.Name = "txtHS2ServerPort"
		Me.txtHS2ServerPort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtHS2ServerPort.PromptInclude = False
		Me.txtHS2ServerPort.Size = New System.Drawing.Size(49, 23)
		Me.txtHS2ServerPort.TabIndex = 20
		Me.txtHS2ServerPort.UpperLower = True
		'
		'_optHS2Dest_1
		'
		Me._optHS2Dest_1.AutoSize = True
		Me._optHS2Dest_1.BackColor = System.Drawing.SystemColors.Control
		Me._optHS2Dest_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optHS2Dest_1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optHS2Dest_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optHS2Dest_1.Location = New System.Drawing.Point(8, 58)
		Me._optHS2Dest_1.Name = "_optHS2Dest_1"
		Me._optHS2Dest_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optHS2Dest_1.Size = New System.Drawing.Size(137, 20)
		Me._optHS2Dest_1.TabIndex = 16
		Me._optHS2Dest_1.TabStop = True
		Me._optHS2Dest_1.Text = "optHS2ServerName"
		Me._optHS2Dest_1.UseVisualStyleBackColor = False
		'
		'_optHS2Dest_0
		'
		Me._optHS2Dest_0.AutoSize = True
		Me._optHS2Dest_0.BackColor = System.Drawing.SystemColors.Control
		Me._optHS2Dest_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optHS2Dest_0.Enabled = False
		Me._optHS2Dest_0.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optHS2Dest_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optHS2Dest_0.Location = New System.Drawing.Point(8, 27)
		Me._optHS2Dest_0.Name = "_optHS2Dest_0"
		Me._optHS2Dest_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optHS2Dest_0.Size = New System.Drawing.Size(155, 20)
		Me._optHS2Dest_0.TabIndex = 15
		Me._optHS2Dest_0.TabStop = True
		Me._optHS2Dest_0.Text = "optHS2ServerDirectory"
		Me._optHS2Dest_0.UseVisualStyleBackColor = False
		'
		'txtHS2CompanyID
		'
		Me.txtHS2CompanyID.BackColor = System.Drawing.SystemColors.Window
		Me.txtHS2CompanyID.BorderStyle = CType(1, Short)
		Me.txtHS2CompanyID.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHS2CompanyID.FontBold = False
		Me.txtHS2CompanyID.FontSize = CType(10, Short)
		Me.txtHS2CompanyID.GEnabled = True
		Me.txtHS2CompanyID.Location = New System.Drawing.Point(189, 26)
		Me.txtHS2CompanyID.Mask = "9999"
		Me.txtHS2CompanyID.MaxLength = CType(7, Short)
		Me.txtHS2CompanyID.Name = "txtHS2CompanyID"
		Me.txtHS2CompanyID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtHS2CompanyID.PromptInclude = False
		Me.txtHS2CompanyID.Size = New System.Drawing.Size(57, 23)
		Me.txtHS2CompanyID.TabIndex = 44
		Me.txtHS2CompanyID.UpperLower = True
		'
		'txtHS2ApplicationID
		'
		Me.txtHS2ApplicationID.BackColor = System.Drawing.SystemColors.Window
		Me.txtHS2ApplicationID.BorderStyle = CType(1, Short)
		Me.txtHS2ApplicationID.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHS2ApplicationID.FontBold = False
		Me.txtHS2ApplicationID.FontSize = CType(10, Short)
		Me.txtHS2ApplicationID.GEnabled = True
		Me.txtHS2ApplicationID.Location = New System.Drawing.Point(189, 58)
		Me.txtHS2ApplicationID.Mask = "99"
		Me.txtHS2ApplicationID.MaxLength = CType(2, Short)
		Me.txtHS2ApplicationID.Name = "txtHS2ApplicationID"
		Me.txtHS2ApplicationID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtHS2ApplicationID.PromptInclude = False
		Me.txtHS2ApplicationID.Size = New System.Drawing.Size(56, 23)
		Me.txtHS2ApplicationID.TabIndex = 45
		Me.txtHS2ApplicationID.UpperLower = True
		'
		'TabPageUserInterface
		'
		Me.TabPageUserInterface.BackColor = System.Drawing.SystemColors.Control
		Me.TabPageUserInterface.Controls.Add(Me.chkReturnList)
		Me.TabPageUserInterface.Controls.Add(Me.cmdSearch)
		Me.TabPageUserInterface.Controls.Add(Me.mskLogo)
		Me.TabPageUserInterface.Controls.Add(Me.lblLogo)
		Me.TabPageUserInterface.Location = New System.Drawing.Point(4, 25)
		Me.TabPageUserInterface.Name = "TabPageUserInterface"
		Me.TabPageUserInterface.Size = New System.Drawing.Size(763, 406)
		Me.TabPageUserInterface.TabIndex = 1
		Me.TabPageUserInterface.Text = "Interface utilisateur"
		'
		'chkReturnList
		'
		Me.chkReturnList.AutoSize = True
		Me.chkReturnList.BackColor = System.Drawing.SystemColors.Control
		Me.chkReturnList.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkReturnList.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkReturnList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkReturnList.Location = New System.Drawing.Point(24, 134)
		Me.chkReturnList.Name = "chkReturnList"
		Me.chkReturnList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkReturnList.Size = New System.Drawing.Size(191, 20)
		Me.chkReturnList.TabIndex = 16
		Me.chkReturnList.Text = "Retour à la liste automatique"
		Me.chkReturnList.UseVisualStyleBackColor = False
		'
		'cmdSearch
		'
		Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdSearch.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSearch.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSearch.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSearch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSearch.Location = New System.Drawing.Point(784, 88)
		Me.cmdSearch.Name = "cmdSearch"
		Me.cmdSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSearch.Size = New System.Drawing.Size(96, 27)
		Me.cmdSearch.TabIndex = 15
		Me.cmdSearch.Text = "Parcourir ..."
		Me.cmdSearch.UseVisualStyleBackColor = True
		'
		'mskLogo
		'
		Me.mskLogo.AcceptsReturn = True
		Me.mskLogo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.mskLogo.BackColor = System.Drawing.SystemColors.Window
		Me.mskLogo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.mskLogo.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mskLogo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.mskLogo.Location = New System.Drawing.Point(160, 89)
		Me.mskLogo.MaxLength = 64
		Me.mskLogo.Multiline = True
		Me.mskLogo.Name = "mskLogo"
		Me.mskLogo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.mskLogo.Size = New System.Drawing.Size(559, 25)
		Me.mskLogo.TabIndex = 14
		'
		'lblLogo
		'
		Me.lblLogo.AutoSize = True
		Me.lblLogo.BackColor = System.Drawing.SystemColors.Control
		Me.lblLogo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLogo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLogo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLogo.Location = New System.Drawing.Point(24, 93)
		Me.lblLogo.Name = "lblLogo"
		Me.lblLogo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLogo.Size = New System.Drawing.Size(122, 16)
		Me.lblLogo.TabIndex = 17
		Me.lblLogo.Text = "Chemin de l'image :"
		'
		'frmConfig
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(791, 506)
		Me.Controls.Add(Me.SSTab1)
		Me.Controls.Add(Me.cmdHelp)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdCancel)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(768, 436)
		Me.Name = "frmConfig"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.Text = "Configuration"
		CType(Me.optHS2Dest, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSTab1.ResumeLayout(False)
		Me.TabPageControl.ResumeLayout(False)
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.panelSecureMode.ResumeLayout(False)
		Me.panelSecureMode.PerformLayout()
		CType(Me.GEComboSecureMode, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelBarcodePosition.ResumeLayout(False)
		Me.fraBarCode.ResumeLayout(False)
		Me.fraBarCode.PerformLayout()
		CType(Me.TDBGBarCodes, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelMoreInfoPhotoControl.ResumeLayout(False)
		CType(Me.gcmbPhotoControl, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panelReadSerialNumberOnly.ResumeLayout(False)
		Me.panelReadSerialNumberOnly.PerformLayout()
		Me.TabPageSki.ResumeLayout(False)
		Me.TableLayoutPanel2.ResumeLayout(False)
		Me.Panel3.ResumeLayout(False)
		Me.Panel3.PerformLayout()
		Me.fraOccSettings.ResumeLayout(False)
		Me.fraOccSettings.PerformLayout()
		CType(Me.updOccSeasonUnique, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.updOccRegion, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.updApplId, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraDAZ.ResumeLayout(False)
		Me.fraDAZ.PerformLayout()
		Me.fraDefaultCompany.ResumeLayout(False)
		Me.TabPageHS2.ResumeLayout(False)
		Me.TabPageHS2.PerformLayout()
		CType(Me.mskDayChange, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtHS2IssuerID, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtHS2ReceiverID, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraHS2Server.ResumeLayout(False)
		Me.fraHS2Server.PerformLayout()
		CType(Me.txtHS2ServerDirectory, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtHS2ServerName, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtHS2ServerPort, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtHS2CompanyID, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtHS2ApplicationID, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabPageUserInterface.ResumeLayout(False)
		Me.TabPageUserInterface.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
