<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mdiACSkiCustomerTypeLink
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents mskValue As GXMask.GMask
	Public WithEvents picCTLink As System.Windows.Forms.PictureBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents GcboPriceGroup As GXComboBox.GComboBox
	Public WithEvents GcboProductType As GXComboBox.GComboBox
	Public WithEvents GcboCustomerType As GXComboBox.GComboBox
	Public WithEvents GcboMoreInfo As GXComboBox.GComboBox
	Public WithEvents GcboSDInternalRef As GXCombo.GCombo
	Public WithEvents GcboDomain As GXCombo.GCombo
	Public WithEvents GcboContractCustomer As GXComboBox.GComboBox
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents lblDomain As System.Windows.Forms.Label
	Public WithEvents lblSDInternalRef As System.Windows.Forms.Label
	Public WithEvents lblMoreInfo As System.Windows.Forms.Label
	Public WithEvents lblCustomerType As System.Windows.Forms.Label
	Public WithEvents lblProductType As System.Windows.Forms.Label
	Public WithEvents lblPriceGroup As System.Windows.Forms.Label
	Public WithEvents lblContractCustomer As System.Windows.Forms.Label
	Public WithEvents lblFilterCompany As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents chkWithSuppliers As System.Windows.Forms.CheckBox
	Friend WithEvents cboCompany As System.Windows.Forms.ComboBox
	Friend WithEvents chkMultPriceGroup As System.Windows.Forms.CheckBox
	Friend WithEvents lstPriceGroup As System.Windows.Forms.ListBox
	Friend WithEvents cmdSelectPriceGroup As System.Windows.Forms.Button
	Public WithEvents lblValue As System.Windows.Forms.Label

	'Windows Form Designer nécessite cette procédure
	'Elle peut être modifiée à l'aide du Windows Form Designer.  
	'Ne la modifiez pas à l'aide de l'éditeur de code.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiACSkiCustomerTypeLink))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.mskValue = New GXMask.GMask
		Me.picCTLink = New System.Windows.Forms.PictureBox
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.GcboPriceGroup = New GXComboBox.GComboBox
		Me.GcboProductType = New GXComboBox.GComboBox
		Me.GcboCustomerType = New GXComboBox.GComboBox
		Me.GcboMoreInfo = New GXComboBox.GComboBox
		Me.GcboSDInternalRef = New GXCombo.GCombo
		Me.GcboDomain = New GXCombo.GCombo
		Me.GcboContractCustomer = New GXComboBox.GComboBox
		Me.Line1 = New System.Windows.Forms.Label
		Me.lblDomain = New System.Windows.Forms.Label
		Me.lblSDInternalRef = New System.Windows.Forms.Label
		Me.lblMoreInfo = New System.Windows.Forms.Label
		Me.lblCustomerType = New System.Windows.Forms.Label
		Me.lblProductType = New System.Windows.Forms.Label
		Me.lblPriceGroup = New System.Windows.Forms.Label
		Me.lblContractCustomer = New System.Windows.Forms.Label
		Me.lblValue = New System.Windows.Forms.Label
		Me.lblFilterCompany = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.chkWithSuppliers = New System.Windows.Forms.CheckBox
		Me.cboCompany = New System.Windows.Forms.ComboBox
		Me.chkMultPriceGroup = New System.Windows.Forms.CheckBox
		Me.lstPriceGroup = New System.Windows.Forms.ListBox
		Me.cmdSelectPriceGroup = New System.Windows.Forms.Button
		CType(Me.mskValue, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picCTLink, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GcboPriceGroup, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GcboProductType, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GcboCustomerType, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GcboMoreInfo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GcboSDInternalRef, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GcboContractCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'mskValue
		'
		Me.mskValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.mskValue.BackColor = System.Drawing.SystemColors.Window
		Me.mskValue.BorderStyle = CShort(1)
		Me.mskValue.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mskValue.FontBold = False
		Me.mskValue.FontSize = CType(10, Short)
		Me.mskValue.GEnabled = True
		Me.mskValue.Location = New System.Drawing.Point(208, 304)
		Me.mskValue.Mask = Nothing
		Me.mskValue.MaxLength = CType(0, Short)
		Me.mskValue.Name = "mskValue"
		Me.mskValue.PasswordChar = ""
		Me.mskValue.PromptInclude = False
		Me.mskValue.Size = New System.Drawing.Size(205, 23)
		Me.mskValue.TabIndex = 7
		Me.mskValue.UpperLower = True
		'
		'picCTLink
		'
		Me.picCTLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.picCTLink.BackColor = System.Drawing.SystemColors.Control
		Me.picCTLink.Cursor = System.Windows.Forms.Cursors.Default
		Me.picCTLink.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picCTLink.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picCTLink.Image = CType(resources.GetObject("picCTLink.Image"), System.Drawing.Image)
		Me.picCTLink.Location = New System.Drawing.Point(549, 12)
		Me.picCTLink.Name = "picCTLink"
		Me.picCTLink.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picCTLink.Size = New System.Drawing.Size(32, 32)
		Me.picCTLink.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picCTLink.TabIndex = 17
		Me.picCTLink.TabStop = False
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(415, 422)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(80, 27)
		Me.cmdOK.TabIndex = 23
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
		Me.cmdCancel.Location = New System.Drawing.Point(501, 422)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
		Me.cmdCancel.TabIndex = 24
		Me.cmdCancel.Text = "&Annuler"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'GcboPriceGroup
		'
		Me.GcboPriceGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GcboPriceGroup.BackColor = System.Drawing.SystemColors.Window
		Me.GcboPriceGroup.FontSize = CType(10, Short)
		Me.GcboPriceGroup.GEnabled = True
		Me.GcboPriceGroup.Location = New System.Drawing.Point(208, 141)
		Me.GcboPriceGroup.Mask = Nothing
		Me.GcboPriceGroup.MaxLength = CType(5, Short)
		Me.GcboPriceGroup.Name = "GcboPriceGroup"
		Me.GcboPriceGroup.SelectedIndex = -1
		Me.GcboPriceGroup.SelectedItem = Nothing
		Me.GcboPriceGroup.Size = New System.Drawing.Size(373, 24)
		Me.GcboPriceGroup.TabIndex = 19
		Me.GcboPriceGroup.Tabul = False
		Me.GcboPriceGroup.TextProportion = 0.2
		Me.GcboPriceGroup.UpperLower = False
		Me.GcboPriceGroup.VisibleText = True
		'
		'GcboProductType
		'
		Me.GcboProductType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GcboProductType.BackColor = System.Drawing.SystemColors.Window
		Me.GcboProductType.FontSize = CType(10, Short)
		Me.GcboProductType.GEnabled = True
		Me.GcboProductType.Location = New System.Drawing.Point(208, 202)
		Me.GcboProductType.Mask = Nothing
		Me.GcboProductType.MaxLength = CType(1, Short)
		Me.GcboProductType.Name = "GcboProductType"
		Me.GcboProductType.SelectedIndex = -1
		Me.GcboProductType.SelectedItem = Nothing
		Me.GcboProductType.Size = New System.Drawing.Size(373, 24)
		Me.GcboProductType.TabIndex = 1
		Me.GcboProductType.Tabul = False
		Me.GcboProductType.TextProportion = 0.2
		Me.GcboProductType.UpperLower = False
		Me.GcboProductType.VisibleText = True
		'
		'GcboCustomerType
		'
		Me.GcboCustomerType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GcboCustomerType.BackColor = System.Drawing.SystemColors.Window
		Me.GcboCustomerType.FontSize = CType(10, Short)
		Me.GcboCustomerType.GEnabled = True
		Me.GcboCustomerType.Location = New System.Drawing.Point(208, 237)
		Me.GcboCustomerType.Mask = Nothing
		Me.GcboCustomerType.MaxLength = CType(1, Short)
		Me.GcboCustomerType.Name = "GcboCustomerType"
		Me.GcboCustomerType.SelectedIndex = -1
		Me.GcboCustomerType.SelectedItem = Nothing
		Me.GcboCustomerType.Size = New System.Drawing.Size(373, 24)
		Me.GcboCustomerType.TabIndex = 3
		Me.GcboCustomerType.Tabul = False
		Me.GcboCustomerType.TextProportion = 0.2
		Me.GcboCustomerType.UpperLower = False
		Me.GcboCustomerType.VisibleText = True
		'
		'GcboMoreInfo
		'
		Me.GcboMoreInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GcboMoreInfo.BackColor = System.Drawing.SystemColors.Window
		Me.GcboMoreInfo.FontSize = CType(10, Short)
		Me.GcboMoreInfo.GEnabled = True
		Me.GcboMoreInfo.Location = New System.Drawing.Point(208, 272)
		Me.GcboMoreInfo.Mask = Nothing
		Me.GcboMoreInfo.MaxLength = CType(5, Short)
		Me.GcboMoreInfo.Name = "GcboMoreInfo"
		Me.GcboMoreInfo.SelectedIndex = -1
		Me.GcboMoreInfo.SelectedItem = Nothing
		Me.GcboMoreInfo.Size = New System.Drawing.Size(373, 24)
		Me.GcboMoreInfo.TabIndex = 5
		Me.GcboMoreInfo.Tabul = False
		Me.GcboMoreInfo.TextProportion = 0.2
		Me.GcboMoreInfo.UpperLower = False
		Me.GcboMoreInfo.VisibleText = True
		'
		'GcboSDInternalRef
		'
		Me.GcboSDInternalRef.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GcboSDInternalRef.BackColor = System.Drawing.SystemColors.Window
		Me.GcboSDInternalRef.BoundColumn = Nothing
		Me.GcboSDInternalRef.BoundText = ""
		Me.GcboSDInternalRef.DSN = Nothing
		Me.GcboSDInternalRef.FontSize = CType(10, Short)
		Me.GcboSDInternalRef.GEnabled = True
		Me.GcboSDInternalRef.ListField = Nothing
		Me.GcboSDInternalRef.Location = New System.Drawing.Point(240, 392)
		Me.GcboSDInternalRef.Mask = Nothing
		Me.GcboSDInternalRef.MaxLength = CType(0, Short)
		Me.GcboSDInternalRef.Name = "GcboSDInternalRef"
		Me.GcboSDInternalRef.SelectedIndex = -1
		Me.GcboSDInternalRef.Size = New System.Drawing.Size(341, 24)
		Me.GcboSDInternalRef.SQL = Nothing
		Me.GcboSDInternalRef.TabIndex = 11
		Me.GcboSDInternalRef.Tabul = True
		Me.GcboSDInternalRef.TextProportion = 0.2
		Me.GcboSDInternalRef.UpperLower = False
		Me.GcboSDInternalRef.VisibleText = False
		'
		'GcboDomain
		'
		Me.GcboDomain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GcboDomain.BackColor = System.Drawing.SystemColors.Window
		Me.GcboDomain.BoundColumn = Nothing
		Me.GcboDomain.BoundText = ""
		Me.GcboDomain.DSN = Nothing
		Me.GcboDomain.FontSize = CType(10, Short)
		Me.GcboDomain.GEnabled = True
		Me.GcboDomain.ListField = Nothing
		Me.GcboDomain.Location = New System.Drawing.Point(240, 353)
		Me.GcboDomain.Mask = Nothing
		Me.GcboDomain.MaxLength = CType(0, Short)
		Me.GcboDomain.Name = "GcboDomain"
		Me.GcboDomain.SelectedIndex = -1
		Me.GcboDomain.Size = New System.Drawing.Size(341, 24)
		Me.GcboDomain.SQL = Nothing
		Me.GcboDomain.TabIndex = 10
		Me.GcboDomain.Tabul = True
		Me.GcboDomain.TextProportion = 0.16
		Me.GcboDomain.UpperLower = False
		Me.GcboDomain.VisibleText = False
		'
		'GcboContractCustomer
		'
		Me.GcboContractCustomer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GcboContractCustomer.BackColor = System.Drawing.SystemColors.Window
		Me.GcboContractCustomer.FontSize = CType(10, Short)
		Me.GcboContractCustomer.GEnabled = True
		Me.GcboContractCustomer.Location = New System.Drawing.Point(208, 106)
		Me.GcboContractCustomer.Mask = Nothing
		Me.GcboContractCustomer.MaxLength = CType(5, Short)
		Me.GcboContractCustomer.Name = "GcboContractCustomer"
		Me.GcboContractCustomer.SelectedIndex = -1
		Me.GcboContractCustomer.SelectedItem = Nothing
		Me.GcboContractCustomer.Size = New System.Drawing.Size(373, 24)
		Me.GcboContractCustomer.TabIndex = 17
		Me.GcboContractCustomer.Tabul = False
		Me.GcboContractCustomer.TextProportion = 0.2
		Me.GcboContractCustomer.UpperLower = False
		Me.GcboContractCustomer.VisibleText = True
		'
		'Line1
		'
		Me.Line1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line1.Location = New System.Drawing.Point(21, 337)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(552, 1)
		Me.Line1.TabIndex = 8
		'
		'lblDomain
		'
		Me.lblDomain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblDomain.AutoSize = True
		Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
		Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDomain.Location = New System.Drawing.Point(16, 357)
		Me.lblDomain.Name = "lblDomain"
		Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDomain.Size = New System.Drawing.Size(67, 16)
		Me.lblDomain.TabIndex = 9
		Me.lblDomain.Text = "Domaine :"
		'
		'lblSDInternalRef
		'
		Me.lblSDInternalRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblSDInternalRef.AutoSize = True
		Me.lblSDInternalRef.BackColor = System.Drawing.SystemColors.Control
		Me.lblSDInternalRef.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSDInternalRef.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSDInternalRef.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSDInternalRef.Location = New System.Drawing.Point(16, 396)
		Me.lblSDInternalRef.Name = "lblSDInternalRef"
		Me.lblSDInternalRef.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSDInternalRef.Size = New System.Drawing.Size(209, 16)
		Me.lblSDInternalRef.TabIndex = 10
		Me.lblSDInternalRef.Text = "Catégorie de clientèle de contrôle :"
		'
		'lblMoreInfo
		'
		Me.lblMoreInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblMoreInfo.AutoSize = True
		Me.lblMoreInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblMoreInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMoreInfo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMoreInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMoreInfo.Location = New System.Drawing.Point(16, 276)
		Me.lblMoreInfo.Name = "lblMoreInfo"
		Me.lblMoreInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMoreInfo.Size = New System.Drawing.Size(179, 16)
		Me.lblMoreInfo.TabIndex = 4
		Me.lblMoreInfo.Text = "Information complémentaire :"
		'
		'lblCustomerType
		'
		Me.lblCustomerType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblCustomerType.AutoSize = True
		Me.lblCustomerType.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustomerType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomerType.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustomerType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomerType.Location = New System.Drawing.Point(16, 241)
		Me.lblCustomerType.Name = "lblCustomerType"
		Me.lblCustomerType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomerType.Size = New System.Drawing.Size(141, 16)
		Me.lblCustomerType.TabIndex = 2
		Me.lblCustomerType.Text = "Catégorie de clientèle :"
		'
		'lblProductType
		'
		Me.lblProductType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblProductType.AutoSize = True
		Me.lblProductType.BackColor = System.Drawing.SystemColors.Control
		Me.lblProductType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProductType.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProductType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblProductType.Location = New System.Drawing.Point(16, 206)
		Me.lblProductType.Name = "lblProductType"
		Me.lblProductType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProductType.Size = New System.Drawing.Size(134, 16)
		Me.lblProductType.TabIndex = 0
		Me.lblProductType.Text = "Catégorie de produit :"
		'
		'lblPriceGroup
		'
		Me.lblPriceGroup.AutoSize = True
		Me.lblPriceGroup.BackColor = System.Drawing.SystemColors.Control
		Me.lblPriceGroup.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPriceGroup.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPriceGroup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPriceGroup.Location = New System.Drawing.Point(16, 145)
		Me.lblPriceGroup.Name = "lblPriceGroup"
		Me.lblPriceGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPriceGroup.Size = New System.Drawing.Size(107, 16)
		Me.lblPriceGroup.TabIndex = 18
		Me.lblPriceGroup.Text = "Groupe tarifaire :"
		'
		'lblContractCustomer
		'
		Me.lblContractCustomer.AutoSize = True
		Me.lblContractCustomer.BackColor = System.Drawing.SystemColors.Control
		Me.lblContractCustomer.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblContractCustomer.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblContractCustomer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblContractCustomer.Location = New System.Drawing.Point(16, 110)
		Me.lblContractCustomer.Name = "lblContractCustomer"
		Me.lblContractCustomer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblContractCustomer.Size = New System.Drawing.Size(113, 16)
		Me.lblContractCustomer.TabIndex = 16
		Me.lblContractCustomer.Text = "Client en compte :"
		'
		'lblValue
		'
		Me.lblValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblValue.AutoSize = True
		Me.lblValue.BackColor = System.Drawing.SystemColors.Control
		Me.lblValue.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblValue.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblValue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblValue.Location = New System.Drawing.Point(16, 307)
		Me.lblValue.Name = "lblValue"
		Me.lblValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblValue.Size = New System.Drawing.Size(54, 16)
		Me.lblValue.TabIndex = 6
		Me.lblValue.Text = "Valeur :"
		'
		'lblFilterCompany
		'
		Me.lblFilterCompany.AutoSize = True
		Me.lblFilterCompany.BackColor = System.Drawing.SystemColors.Control
		Me.lblFilterCompany.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFilterCompany.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFilterCompany.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFilterCompany.Location = New System.Drawing.Point(16, 16)
		Me.lblFilterCompany.Name = "lblFilterCompany"
		Me.lblFilterCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFilterCompany.Size = New System.Drawing.Size(105, 16)
		Me.lblFilterCompany.TabIndex = 12
		Me.lblFilterCompany.Text = "Code &exploitant :"
		'
		'Label1
		'
		Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label1.BackColor = System.Drawing.SystemColors.WindowText
		Me.Label1.Location = New System.Drawing.Point(21, 71)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(552, 1)
		Me.Label1.TabIndex = 15
		'
		'chkWithSuppliers
		'
		Me.chkWithSuppliers.AutoSize = True
		Me.chkWithSuppliers.Checked = True
		Me.chkWithSuppliers.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkWithSuppliers.Location = New System.Drawing.Point(208, 42)
		Me.chkWithSuppliers.Name = "chkWithSuppliers"
		Me.chkWithSuppliers.Size = New System.Drawing.Size(110, 20)
		Me.chkWithSuppliers.TabIndex = 14
		Me.chkWithSuppliers.Text = "With Suppliers"
		Me.chkWithSuppliers.UseVisualStyleBackColor = True
		'
		'cboCompany
		'
		Me.cboCompany.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCompany.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboCompany.FormattingEnabled = True
		Me.cboCompany.Location = New System.Drawing.Point(208, 12)
		Me.cboCompany.Name = "cboCompany"
		Me.cboCompany.Size = New System.Drawing.Size(302, 24)
		Me.cboCompany.TabIndex = 13
		'
		'chkMultPriceGroup
		'
		Me.chkMultPriceGroup.AutoSize = True
		Me.chkMultPriceGroup.Location = New System.Drawing.Point(30, 164)
		Me.chkMultPriceGroup.Name = "chkMultPriceGroup"
		Me.chkMultPriceGroup.Size = New System.Drawing.Size(127, 20)
		Me.chkMultPriceGroup.TabIndex = 20
		Me.chkMultPriceGroup.Text = "Multiple Selection"
		Me.chkMultPriceGroup.UseVisualStyleBackColor = True
		'
		'lstPriceGroup
		'
		Me.lstPriceGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstPriceGroup.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstPriceGroup.FormattingEnabled = True
		Me.lstPriceGroup.ItemHeight = 16
		Me.lstPriceGroup.Location = New System.Drawing.Point(208, 141)
		Me.lstPriceGroup.Name = "lstPriceGroup"
		Me.lstPriceGroup.SelectionMode = System.Windows.Forms.SelectionMode.None
		Me.lstPriceGroup.Size = New System.Drawing.Size(292, 52)
		Me.lstPriceGroup.TabIndex = 21
		Me.lstPriceGroup.Visible = False
		'
		'cmdSelectPriceGroup
		'
		Me.cmdSelectPriceGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdSelectPriceGroup.Location = New System.Drawing.Point(506, 142)
		Me.cmdSelectPriceGroup.Name = "cmdSelectPriceGroup"
		Me.cmdSelectPriceGroup.Size = New System.Drawing.Size(75, 27)
		Me.cmdSelectPriceGroup.TabIndex = 22
		Me.cmdSelectPriceGroup.Text = "Selection"
		Me.cmdSelectPriceGroup.UseVisualStyleBackColor = True
		Me.cmdSelectPriceGroup.Visible = False
		'
		'mdiACSkiCustomerTypeLink
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(593, 461)
		Me.Controls.Add(Me.cmdSelectPriceGroup)
		Me.Controls.Add(Me.lstPriceGroup)
		Me.Controls.Add(Me.chkMultPriceGroup)
		Me.Controls.Add(Me.cboCompany)
		Me.Controls.Add(Me.chkWithSuppliers)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lblFilterCompany)
		Me.Controls.Add(Me.mskValue)
		Me.Controls.Add(Me.picCTLink)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.GcboPriceGroup)
		Me.Controls.Add(Me.GcboProductType)
		Me.Controls.Add(Me.GcboCustomerType)
		Me.Controls.Add(Me.GcboMoreInfo)
		Me.Controls.Add(Me.GcboSDInternalRef)
		Me.Controls.Add(Me.GcboDomain)
		Me.Controls.Add(Me.GcboContractCustomer)
		Me.Controls.Add(Me.Line1)
		Me.Controls.Add(Me.lblDomain)
		Me.Controls.Add(Me.lblSDInternalRef)
		Me.Controls.Add(Me.lblMoreInfo)
		Me.Controls.Add(Me.lblCustomerType)
		Me.Controls.Add(Me.lblProductType)
		Me.Controls.Add(Me.lblPriceGroup)
		Me.Controls.Add(Me.lblContractCustomer)
		Me.Controls.Add(Me.lblValue)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MinimumSize = New System.Drawing.Size(562, 493)
		Me.Name = "mdiACSkiCustomerTypeLink"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.Text = "Catégorie de clientèle - Correspondance billetterie - Nouveau"
		CType(Me.mskValue, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picCTLink, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GcboPriceGroup, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GcboProductType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GcboCustomerType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GcboMoreInfo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GcboSDInternalRef, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GcboContractCustomer, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
