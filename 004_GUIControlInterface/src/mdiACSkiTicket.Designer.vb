Partial Class mdiACSkiTicket
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiACSkiTicket))
        Me.chkMultiProc = New GXCheckBox.GCheckBox()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.fraId = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lstCodes = New System.Windows.Forms.ListBox()
        Me.lblSDInternalRef = New System.Windows.Forms.Label()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.picTicket = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblSDDomain = New System.Windows.Forms.Label()
        Me.lblDomain = New System.Windows.Forms.Label()
        Me.lblProc = New System.Windows.Forms.Label()
        Me.fraStandard = New System.Windows.Forms.Panel()
        Me.fraCodeExpand = New System.Windows.Forms.GroupBox()
        Me.cmbEndValidity = New System.Windows.Forms.ComboBox()
        Me.chkDeleteIfEmpty = New System.Windows.Forms.CheckBox()
        Me.chkEnableDeleteIfEmpty = New GXCheckBox.GCheckBox()
        Me.chkEnableCredit = New GXCheckBox.GCheckBox()
        Me.chkEnableEndValidity = New GXCheckBox.GCheckBox()
        Me.chkEnableKeepOriginalTicketCode = New GXCheckBox.GCheckBox()
        Me.chkEnableNotValidTicket = New GXCheckBox.GCheckBox()
        Me.chkEnableValidity = New GXCheckBox.GCheckBox()
        Me.chkEnableCustomerCategory = New GXCheckBox.GCheckBox()
        Me.fraCredit = New System.Windows.Forms.GroupBox()
        Me.mskRatio = New GXNumeric.GNumeric()
        Me._optCredit_1 = New System.Windows.Forms.RadioButton()
        Me._optCredit_0 = New System.Windows.Forms.RadioButton()
        Me.chkKeepOriginalTicketCode = New System.Windows.Forms.CheckBox()
        Me.chkNotValidTicket = New System.Windows.Forms.CheckBox()
        Me.chkValidity = New System.Windows.Forms.CheckBox()
        Me.chkCustomerCategory = New System.Windows.Forms.CheckBox()
        Me.lblEndValidity = New System.Windows.Forms.Label()
        Me.lblCodeExpand = New System.Windows.Forms.Label()
        Me.chkCodeExpand = New System.Windows.Forms.CheckBox()
        Me.chkEnableCodeExpand = New GXCheckBox.GCheckBox()
        Me.chkEnableNoExpandable = New GXCheckBox.GCheckBox()
        Me.chkCodeInit = New System.Windows.Forms.CheckBox()
        Me.chkNoExpandable = New System.Windows.Forms.CheckBox()
        Me.chkEnableCodeInit = New GXCheckBox.GCheckBox()
        Me.fraHourNoConsum = New System.Windows.Forms.Panel()
        Me.chkMultiMinAmount = New GXCheckBox.GCheckBox()
        Me.chkMultiHourValue = New GXCheckBox.GCheckBox()
        Me.mskHourValue = New GXNumeric.GNumeric()
        Me.mskMinAmount = New GXNumeric.GNumeric()
        Me.lblHourValue = New System.Windows.Forms.Label()
        Me.lblMinAmount = New System.Windows.Forms.Label()
        Me.fraFreeTime = New System.Windows.Forms.Panel()
        Me.mskPointCredit = New GXNumeric.GNumeric()
        Me.lblPointCredit = New System.Windows.Forms.Label()
        Me.gcboPeriodGroup = New GXCombo.GCombo()
        Me.lblPeriodGroup = New System.Windows.Forms.Label()
        Me.chkMultiPeriodGroup = New GXCheckBox.GCheckBox()
        Me.updOccTicketId = New System.Windows.Forms.NumericUpDown()
        Me.updOccRestrictionId = New System.Windows.Forms.NumericUpDown()
        Me.updDepotTicketId = New System.Windows.Forms.NumericUpDown()
        Me.lblOccTicketId = New System.Windows.Forms.Label()
        Me.lblOccRestrictionId = New System.Windows.Forms.Label()
        Me.lblOccDepotTicketId = New System.Windows.Forms.Label()
        Me.cboCodeType = New System.Windows.Forms.ComboBox()
        Me.fraId.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.picTicket, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.fraStandard.SuspendLayout()
        Me.fraCodeExpand.SuspendLayout()
        Me.fraCredit.SuspendLayout()
        CType(Me.mskRatio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraHourNoConsum.SuspendLayout()
        CType(Me.mskHourValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskMinAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFreeTime.SuspendLayout()
        CType(Me.mskPointCredit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcboPeriodGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updOccTicketId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updOccRestrictionId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updDepotTicketId, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkMultiProc
        '
        Me.chkMultiProc.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkMultiProc.ImageIndex = 0
        Me.chkMultiProc.Location = New System.Drawing.Point(11, 202)
        Me.chkMultiProc.Name = "chkMultiProc"
        Me.chkMultiProc.RedGreenMode = True
        Me.chkMultiProc.Size = New System.Drawing.Size(16, 16)
        Me.chkMultiProc.TabIndex = 6
        Me.chkMultiProc.Visible = False
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(408, 464)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(80, 27)
        Me.cmdHelp.TabIndex = 11
        Me.cmdHelp.Text = "A&ide"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(322, 464)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "&Annuler"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(236, 464)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 27)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'fraId
        '
        Me.fraId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraId.BackColor = System.Drawing.SystemColors.Control
        Me.fraId.Controls.Add(Me.TableLayoutPanel1)
        Me.fraId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraId.Location = New System.Drawing.Point(6, 0)
        Me.fraId.Name = "fraId"
        Me.fraId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraId.Size = New System.Drawing.Size(482, 68)
        Me.fraId.TabIndex = 0
        Me.fraId.TabStop = False
        Me.fraId.Text = "Identification"
        Me.fraId.UseCompatibleTextRendering = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 264.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.picTicket, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 18)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(478, 46)
        Me.TableLayoutPanel1.TabIndex = 30
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lstCodes)
        Me.Panel2.Controls.Add(Me.lblSDInternalRef)
        Me.Panel2.Controls.Add(Me.lblNum)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(160, 40)
        Me.Panel2.TabIndex = 21
        '
        'lstCodes
        '
        Me.lstCodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstCodes.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.lstCodes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstCodes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCodes.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCodes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lstCodes.ItemHeight = 16
        Me.lstCodes.Location = New System.Drawing.Point(58, 3)
        Me.lstCodes.Name = "lstCodes"
        Me.lstCodes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCodes.Size = New System.Drawing.Size(81, 34)
        Me.lstCodes.Sorted = True
        Me.lstCodes.TabIndex = 20
        Me.lstCodes.Visible = False
        '
        'lblSDInternalRef
        '
        Me.lblSDInternalRef.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSDInternalRef.AutoSize = True
        Me.lblSDInternalRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDInternalRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDInternalRef.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDInternalRef.ForeColor = System.Drawing.Color.Navy
        Me.lblSDInternalRef.Location = New System.Drawing.Point(36, 11)
        Me.lblSDInternalRef.Name = "lblSDInternalRef"
        Me.lblSDInternalRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDInternalRef.Size = New System.Drawing.Size(99, 16)
        Me.lblSDInternalRef.TabIndex = 2
        Me.lblSDInternalRef.Text = "SDInternalRef"
        '
        'lblNum
        '
        Me.lblNum.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNum.AutoSize = True
        Me.lblNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNum.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNum.Location = New System.Drawing.Point(5, 11)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum.Size = New System.Drawing.Size(31, 16)
        Me.lblNum.TabIndex = 1
        Me.lblNum.Text = "N° :"
        '
        'picTicket
        '
        Me.picTicket.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picTicket.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTicket.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picTicket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picTicket.Image = CType(resources.GetObject("picTicket.Image"), System.Drawing.Image)
        Me.picTicket.Location = New System.Drawing.Point(438, 7)
        Me.picTicket.Name = "picTicket"
        Me.picTicket.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTicket.Size = New System.Drawing.Size(32, 32)
        Me.picTicket.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picTicket.TabIndex = 5
        Me.picTicket.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblSDDomain)
        Me.Panel1.Controls.Add(Me.lblDomain)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(169, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(258, 40)
        Me.Panel1.TabIndex = 6
        '
        'lblSDDomain
        '
        Me.lblSDDomain.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSDDomain.AutoSize = True
        Me.lblSDDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSDDomain.ForeColor = System.Drawing.Color.Navy
        Me.lblSDDomain.Location = New System.Drawing.Point(140, 11)
        Me.lblSDDomain.Name = "lblSDDomain"
        Me.lblSDDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDDomain.Size = New System.Drawing.Size(72, 16)
        Me.lblSDDomain.TabIndex = 4
        Me.lblSDDomain.Text = "SDDomain"
        '
        'lblDomain
        '
        Me.lblDomain.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDomain.AutoSize = True
        Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDomain.Location = New System.Drawing.Point(5, 11)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDomain.Size = New System.Drawing.Size(123, 16)
        Me.lblDomain.TabIndex = 3
        Me.lblDomain.Text = "Domaine émetteur :"
        '
        'lblProc
        '
        Me.lblProc.AutoSize = True
        Me.lblProc.BackColor = System.Drawing.SystemColors.Control
        Me.lblProc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProc.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProc.Location = New System.Drawing.Point(35, 202)
        Me.lblProc.Name = "lblProc"
        Me.lblProc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProc.Size = New System.Drawing.Size(144, 16)
        Me.lblProc.TabIndex = 7
        Me.lblProc.Text = "Procédure d'encodage :"
        '
        'fraStandard
        '
        Me.fraStandard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraStandard.Controls.Add(Me.fraCodeExpand)
        Me.fraStandard.Controls.Add(Me.chkEnableCodeExpand)
        Me.fraStandard.Controls.Add(Me.chkEnableNoExpandable)
        Me.fraStandard.Controls.Add(Me.chkCodeInit)
        Me.fraStandard.Controls.Add(Me.chkNoExpandable)
        Me.fraStandard.Controls.Add(Me.chkEnableCodeInit)
        Me.fraStandard.Location = New System.Drawing.Point(8, 233)
        Me.fraStandard.Name = "fraStandard"
        Me.fraStandard.Size = New System.Drawing.Size(480, 223)
        Me.fraStandard.TabIndex = 24
        '
        'fraCodeExpand
        '
        Me.fraCodeExpand.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraCodeExpand.BackColor = System.Drawing.SystemColors.Control
        Me.fraCodeExpand.Controls.Add(Me.cmbEndValidity)
        Me.fraCodeExpand.Controls.Add(Me.chkDeleteIfEmpty)
        Me.fraCodeExpand.Controls.Add(Me.chkEnableDeleteIfEmpty)
        Me.fraCodeExpand.Controls.Add(Me.chkEnableCredit)
        Me.fraCodeExpand.Controls.Add(Me.chkEnableEndValidity)
        Me.fraCodeExpand.Controls.Add(Me.chkEnableKeepOriginalTicketCode)
        Me.fraCodeExpand.Controls.Add(Me.chkEnableNotValidTicket)
        Me.fraCodeExpand.Controls.Add(Me.chkEnableValidity)
        Me.fraCodeExpand.Controls.Add(Me.chkEnableCustomerCategory)
        Me.fraCodeExpand.Controls.Add(Me.fraCredit)
        Me.fraCodeExpand.Controls.Add(Me.chkKeepOriginalTicketCode)
        Me.fraCodeExpand.Controls.Add(Me.chkNotValidTicket)
        Me.fraCodeExpand.Controls.Add(Me.chkValidity)
        Me.fraCodeExpand.Controls.Add(Me.chkCustomerCategory)
        Me.fraCodeExpand.Controls.Add(Me.lblEndValidity)
        Me.fraCodeExpand.Controls.Add(Me.lblCodeExpand)
        Me.fraCodeExpand.Controls.Add(Me.chkCodeExpand)
        Me.fraCodeExpand.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraCodeExpand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCodeExpand.Location = New System.Drawing.Point(8, 39)
        Me.fraCodeExpand.Name = "fraCodeExpand"
        Me.fraCodeExpand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCodeExpand.Size = New System.Drawing.Size(465, 168)
        Me.fraCodeExpand.TabIndex = 51
        Me.fraCodeExpand.TabStop = False
        Me.fraCodeExpand.Text = "fraCodeExpand"
        '
        'cmbEndValidity
        '
        Me.cmbEndValidity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbEndValidity.BackColor = System.Drawing.SystemColors.Window
        Me.cmbEndValidity.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbEndValidity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEndValidity.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEndValidity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbEndValidity.Location = New System.Drawing.Point(193, 133)
        Me.cmbEndValidity.Name = "cmbEndValidity"
        Me.cmbEndValidity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbEndValidity.Size = New System.Drawing.Size(177, 24)
        Me.cmbEndValidity.TabIndex = 46
        '
        'chkDeleteIfEmpty
        '
        Me.chkDeleteIfEmpty.AutoSize = True
        Me.chkDeleteIfEmpty.BackColor = System.Drawing.SystemColors.Control
        Me.chkDeleteIfEmpty.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDeleteIfEmpty.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeleteIfEmpty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDeleteIfEmpty.Location = New System.Drawing.Point(32, 112)
        Me.chkDeleteIfEmpty.Name = "chkDeleteIfEmpty"
        Me.chkDeleteIfEmpty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDeleteIfEmpty.Size = New System.Drawing.Size(125, 20)
        Me.chkDeleteIfEmpty.TabIndex = 45
        Me.chkDeleteIfEmpty.Text = "chkDeleteIfEmpty"
        Me.chkDeleteIfEmpty.UseVisualStyleBackColor = False
        '
        'chkEnableDeleteIfEmpty
        '
        Me.chkEnableDeleteIfEmpty.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEnableDeleteIfEmpty.ImageIndex = 0
        Me.chkEnableDeleteIfEmpty.Location = New System.Drawing.Point(8, 114)
        Me.chkEnableDeleteIfEmpty.Name = "chkEnableDeleteIfEmpty"
        Me.chkEnableDeleteIfEmpty.RedGreenMode = True
        Me.chkEnableDeleteIfEmpty.Size = New System.Drawing.Size(16, 16)
        Me.chkEnableDeleteIfEmpty.TabIndex = 44
        Me.chkEnableDeleteIfEmpty.Visible = False
        '
        'chkEnableCredit
        '
        Me.chkEnableCredit.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEnableCredit.ImageIndex = 0
        Me.chkEnableCredit.Location = New System.Drawing.Point(16, 168)
        Me.chkEnableCredit.Name = "chkEnableCredit"
        Me.chkEnableCredit.RedGreenMode = True
        Me.chkEnableCredit.Size = New System.Drawing.Size(16, 16)
        Me.chkEnableCredit.TabIndex = 43
        Me.chkEnableCredit.Visible = False
        '
        'chkEnableEndValidity
        '
        Me.chkEnableEndValidity.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEnableEndValidity.ImageIndex = 0
        Me.chkEnableEndValidity.Location = New System.Drawing.Point(8, 136)
        Me.chkEnableEndValidity.Name = "chkEnableEndValidity"
        Me.chkEnableEndValidity.RedGreenMode = True
        Me.chkEnableEndValidity.Size = New System.Drawing.Size(16, 16)
        Me.chkEnableEndValidity.TabIndex = 42
        Me.chkEnableEndValidity.Visible = False
        '
        'chkEnableKeepOriginalTicketCode
        '
        Me.chkEnableKeepOriginalTicketCode.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEnableKeepOriginalTicketCode.ImageIndex = 0
        Me.chkEnableKeepOriginalTicketCode.Location = New System.Drawing.Point(8, 92)
        Me.chkEnableKeepOriginalTicketCode.Name = "chkEnableKeepOriginalTicketCode"
        Me.chkEnableKeepOriginalTicketCode.RedGreenMode = True
        Me.chkEnableKeepOriginalTicketCode.Size = New System.Drawing.Size(16, 16)
        Me.chkEnableKeepOriginalTicketCode.TabIndex = 41
        Me.chkEnableKeepOriginalTicketCode.Visible = False
        '
        'chkEnableNotValidTicket
        '
        Me.chkEnableNotValidTicket.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEnableNotValidTicket.ImageIndex = 0
        Me.chkEnableNotValidTicket.Location = New System.Drawing.Point(8, 70)
        Me.chkEnableNotValidTicket.Name = "chkEnableNotValidTicket"
        Me.chkEnableNotValidTicket.RedGreenMode = True
        Me.chkEnableNotValidTicket.Size = New System.Drawing.Size(16, 16)
        Me.chkEnableNotValidTicket.TabIndex = 40
        Me.chkEnableNotValidTicket.Visible = False
        '
        'chkEnableValidity
        '
        Me.chkEnableValidity.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEnableValidity.ImageIndex = 0
        Me.chkEnableValidity.Location = New System.Drawing.Point(8, 48)
        Me.chkEnableValidity.Name = "chkEnableValidity"
        Me.chkEnableValidity.RedGreenMode = True
        Me.chkEnableValidity.Size = New System.Drawing.Size(16, 16)
        Me.chkEnableValidity.TabIndex = 39
        Me.chkEnableValidity.Visible = False
        '
        'chkEnableCustomerCategory
        '
        Me.chkEnableCustomerCategory.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEnableCustomerCategory.ImageIndex = 0
        Me.chkEnableCustomerCategory.Location = New System.Drawing.Point(8, 26)
        Me.chkEnableCustomerCategory.Name = "chkEnableCustomerCategory"
        Me.chkEnableCustomerCategory.RedGreenMode = True
        Me.chkEnableCustomerCategory.Size = New System.Drawing.Size(16, 16)
        Me.chkEnableCustomerCategory.TabIndex = 38
        Me.chkEnableCustomerCategory.Visible = False
        '
        'fraCredit
        '
        Me.fraCredit.BackColor = System.Drawing.SystemColors.Control
        Me.fraCredit.Controls.Add(Me.mskRatio)
        Me.fraCredit.Controls.Add(Me._optCredit_1)
        Me.fraCredit.Controls.Add(Me._optCredit_0)
        Me.fraCredit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraCredit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCredit.Location = New System.Drawing.Point(24, 168)
        Me.fraCredit.Name = "fraCredit"
        Me.fraCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCredit.Size = New System.Drawing.Size(361, 65)
        Me.fraCredit.TabIndex = 31
        Me.fraCredit.TabStop = False
        Me.fraCredit.Text = "fraCredit"
        Me.fraCredit.Visible = False
        '
        'mskRatio
        '
        Me.mskRatio.BackColor = System.Drawing.SystemColors.Window
        Me.mskRatio.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskRatio.FontSize = CType(10, Short)
        Me.mskRatio.GAllowEmpty = False
        Me.mskRatio.GEnabled = True
        Me.mskRatio.Location = New System.Drawing.Point(312, 32)
        Me.mskRatio.Name = "mskRatio"
        Me.mskRatio.Negative = False
        Me.mskRatio.Size = New System.Drawing.Size(101, 23)
        Me.mskRatio.TabIndex = 34
        Me.mskRatio.ViewFormat = ""
        '
        '_optCredit_1
        '
        Me._optCredit_1.BackColor = System.Drawing.SystemColors.Control
        Me._optCredit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCredit_1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optCredit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optCredit_1.Location = New System.Drawing.Point(8, 32)
        Me._optCredit_1.Name = "_optCredit_1"
        Me._optCredit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCredit_1.Size = New System.Drawing.Size(297, 17)
        Me._optCredit_1.TabIndex = 33
        Me._optCredit_1.TabStop = True
        Me._optCredit_1.Text = "Add price from sale according ratio"
        Me._optCredit_1.UseVisualStyleBackColor = False
        '
        '_optCredit_0
        '
        Me._optCredit_0.BackColor = System.Drawing.SystemColors.Control
        Me._optCredit_0.Checked = True
        Me._optCredit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCredit_0.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optCredit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optCredit_0.Location = New System.Drawing.Point(8, 16)
        Me._optCredit_0.Name = "_optCredit_0"
        Me._optCredit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCredit_0.Size = New System.Drawing.Size(409, 17)
        Me._optCredit_0.TabIndex = 32
        Me._optCredit_0.TabStop = True
        Me._optCredit_0.Text = "Use credit define in validity"
        Me._optCredit_0.UseVisualStyleBackColor = False
        '
        'chkKeepOriginalTicketCode
        '
        Me.chkKeepOriginalTicketCode.AutoSize = True
        Me.chkKeepOriginalTicketCode.BackColor = System.Drawing.SystemColors.Control
        Me.chkKeepOriginalTicketCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKeepOriginalTicketCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkKeepOriginalTicketCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKeepOriginalTicketCode.Location = New System.Drawing.Point(32, 90)
        Me.chkKeepOriginalTicketCode.Name = "chkKeepOriginalTicketCode"
        Me.chkKeepOriginalTicketCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKeepOriginalTicketCode.Size = New System.Drawing.Size(181, 20)
        Me.chkKeepOriginalTicketCode.TabIndex = 30
        Me.chkKeepOriginalTicketCode.Text = "chkKeepOriginalTicketCode"
        Me.chkKeepOriginalTicketCode.UseVisualStyleBackColor = False
        '
        'chkNotValidTicket
        '
        Me.chkNotValidTicket.AutoSize = True
        Me.chkNotValidTicket.BackColor = System.Drawing.SystemColors.Control
        Me.chkNotValidTicket.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNotValidTicket.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNotValidTicket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNotValidTicket.Location = New System.Drawing.Point(32, 68)
        Me.chkNotValidTicket.Name = "chkNotValidTicket"
        Me.chkNotValidTicket.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNotValidTicket.Size = New System.Drawing.Size(127, 20)
        Me.chkNotValidTicket.TabIndex = 29
        Me.chkNotValidTicket.Text = "chkNotValidTicket"
        Me.chkNotValidTicket.UseVisualStyleBackColor = False
        '
        'chkValidity
        '
        Me.chkValidity.AutoSize = True
        Me.chkValidity.BackColor = System.Drawing.SystemColors.Control
        Me.chkValidity.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkValidity.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkValidity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkValidity.Location = New System.Drawing.Point(32, 46)
        Me.chkValidity.Name = "chkValidity"
        Me.chkValidity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkValidity.Size = New System.Drawing.Size(87, 20)
        Me.chkValidity.TabIndex = 27
        Me.chkValidity.Text = "chkValidity"
        Me.chkValidity.UseVisualStyleBackColor = False
        '
        'chkCustomerCategory
        '
        Me.chkCustomerCategory.AutoSize = True
        Me.chkCustomerCategory.BackColor = System.Drawing.SystemColors.Control
        Me.chkCustomerCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCustomerCategory.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCustomerCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCustomerCategory.Location = New System.Drawing.Point(32, 24)
        Me.chkCustomerCategory.Name = "chkCustomerCategory"
        Me.chkCustomerCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCustomerCategory.Size = New System.Drawing.Size(152, 20)
        Me.chkCustomerCategory.TabIndex = 28
        Me.chkCustomerCategory.Text = "chkCustomerCategory"
        Me.chkCustomerCategory.UseVisualStyleBackColor = False
        '
        'lblEndValidity
        '
        Me.lblEndValidity.AutoSize = True
        Me.lblEndValidity.BackColor = System.Drawing.SystemColors.Control
        Me.lblEndValidity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEndValidity.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndValidity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndValidity.Location = New System.Drawing.Point(32, 137)
        Me.lblEndValidity.Name = "lblEndValidity"
        Me.lblEndValidity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEndValidity.Size = New System.Drawing.Size(83, 16)
        Me.lblEndValidity.TabIndex = 47
        Me.lblEndValidity.Text = "lblEndValidity"
        '
        'lblCodeExpand
        '
        Me.lblCodeExpand.AutoSize = True
        Me.lblCodeExpand.BackColor = System.Drawing.SystemColors.Control
        Me.lblCodeExpand.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCodeExpand.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodeExpand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCodeExpand.Location = New System.Drawing.Point(27, 0)
        Me.lblCodeExpand.Name = "lblCodeExpand"
        Me.lblCodeExpand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCodeExpand.Size = New System.Drawing.Size(91, 16)
        Me.lblCodeExpand.TabIndex = 35
        Me.lblCodeExpand.Text = "lblCodeExpand"
        '
        'chkCodeExpand
        '
        Me.chkCodeExpand.AutoSize = True
        Me.chkCodeExpand.BackColor = System.Drawing.SystemColors.Control
        Me.chkCodeExpand.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCodeExpand.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCodeExpand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCodeExpand.Location = New System.Drawing.Point(10, 0)
        Me.chkCodeExpand.Name = "chkCodeExpand"
        Me.chkCodeExpand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCodeExpand.Size = New System.Drawing.Size(116, 20)
        Me.chkCodeExpand.TabIndex = 56
        Me.chkCodeExpand.Text = "chkCodeExpand"
        Me.chkCodeExpand.UseVisualStyleBackColor = False
        '
        'chkEnableCodeExpand
        '
        Me.chkEnableCodeExpand.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEnableCodeExpand.ImageIndex = 0
        Me.chkEnableCodeExpand.Location = New System.Drawing.Point(2, 39)
        Me.chkEnableCodeExpand.Name = "chkEnableCodeExpand"
        Me.chkEnableCodeExpand.RedGreenMode = True
        Me.chkEnableCodeExpand.Size = New System.Drawing.Size(16, 16)
        Me.chkEnableCodeExpand.TabIndex = 53
        Me.chkEnableCodeExpand.Visible = False
        '
        'chkEnableNoExpandable
        '
        Me.chkEnableNoExpandable.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEnableNoExpandable.ImageIndex = 0
        Me.chkEnableNoExpandable.Location = New System.Drawing.Point(2, 4)
        Me.chkEnableNoExpandable.Name = "chkEnableNoExpandable"
        Me.chkEnableNoExpandable.RedGreenMode = True
        Me.chkEnableNoExpandable.Size = New System.Drawing.Size(16, 16)
        Me.chkEnableNoExpandable.TabIndex = 55
        Me.chkEnableNoExpandable.Visible = False
        '
        'chkCodeInit
        '
        Me.chkCodeInit.AutoSize = True
        Me.chkCodeInit.BackColor = System.Drawing.SystemColors.Control
        Me.chkCodeInit.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCodeInit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCodeInit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCodeInit.Location = New System.Drawing.Point(18, 20)
        Me.chkCodeInit.Name = "chkCodeInit"
        Me.chkCodeInit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCodeInit.Size = New System.Drawing.Size(93, 20)
        Me.chkCodeInit.TabIndex = 50
        Me.chkCodeInit.Text = "chkCodeInit"
        Me.chkCodeInit.UseVisualStyleBackColor = False
        '
        'chkNoExpandable
        '
        Me.chkNoExpandable.AutoSize = True
        Me.chkNoExpandable.BackColor = System.Drawing.SystemColors.Control
        Me.chkNoExpandable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoExpandable.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoExpandable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoExpandable.Location = New System.Drawing.Point(18, 2)
        Me.chkNoExpandable.Name = "chkNoExpandable"
        Me.chkNoExpandable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoExpandable.Size = New System.Drawing.Size(126, 20)
        Me.chkNoExpandable.TabIndex = 54
        Me.chkNoExpandable.Text = "chkNoExpandable"
        Me.chkNoExpandable.UseVisualStyleBackColor = False
        '
        'chkEnableCodeInit
        '
        Me.chkEnableCodeInit.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEnableCodeInit.ImageIndex = 0
        Me.chkEnableCodeInit.Location = New System.Drawing.Point(2, 22)
        Me.chkEnableCodeInit.Name = "chkEnableCodeInit"
        Me.chkEnableCodeInit.RedGreenMode = True
        Me.chkEnableCodeInit.Size = New System.Drawing.Size(16, 16)
        Me.chkEnableCodeInit.TabIndex = 52
        Me.chkEnableCodeInit.Visible = False
        '
        'fraHourNoConsum
        '
        Me.fraHourNoConsum.Controls.Add(Me.chkMultiMinAmount)
        Me.fraHourNoConsum.Controls.Add(Me.chkMultiHourValue)
        Me.fraHourNoConsum.Controls.Add(Me.mskHourValue)
        Me.fraHourNoConsum.Controls.Add(Me.mskMinAmount)
        Me.fraHourNoConsum.Controls.Add(Me.lblHourValue)
        Me.fraHourNoConsum.Controls.Add(Me.lblMinAmount)
        Me.fraHourNoConsum.Location = New System.Drawing.Point(8, 233)
        Me.fraHourNoConsum.Name = "fraHourNoConsum"
        Me.fraHourNoConsum.Size = New System.Drawing.Size(424, 82)
        Me.fraHourNoConsum.TabIndex = 25
        '
        'chkMultiMinAmount
        '
        Me.chkMultiMinAmount.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkMultiMinAmount.ImageIndex = 0
        Me.chkMultiMinAmount.Location = New System.Drawing.Point(3, 48)
        Me.chkMultiMinAmount.Name = "chkMultiMinAmount"
        Me.chkMultiMinAmount.RedGreenMode = True
        Me.chkMultiMinAmount.Size = New System.Drawing.Size(16, 16)
        Me.chkMultiMinAmount.TabIndex = 28
        Me.chkMultiMinAmount.Visible = False
        '
        'chkMultiHourValue
        '
        Me.chkMultiHourValue.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkMultiHourValue.ImageIndex = 0
        Me.chkMultiHourValue.Location = New System.Drawing.Point(3, 11)
        Me.chkMultiHourValue.Name = "chkMultiHourValue"
        Me.chkMultiHourValue.RedGreenMode = True
        Me.chkMultiHourValue.Size = New System.Drawing.Size(16, 16)
        Me.chkMultiHourValue.TabIndex = 27
        Me.chkMultiHourValue.Visible = False
        '
        'mskHourValue
        '
        Me.mskHourValue.BackColor = System.Drawing.SystemColors.Window
        Me.mskHourValue.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskHourValue.FontSize = CType(10, Short)
        Me.mskHourValue.GAllowEmpty = False
        Me.mskHourValue.GEnabled = True
        Me.mskHourValue.Location = New System.Drawing.Point(201, 11)
        Me.mskHourValue.Name = "mskHourValue"
        Me.mskHourValue.Negative = False
        Me.mskHourValue.Size = New System.Drawing.Size(149, 23)
        Me.mskHourValue.TabIndex = 23
        Me.mskHourValue.ViewFormat = ""
        '
        'mskMinAmount
        '
        Me.mskMinAmount.BackColor = System.Drawing.SystemColors.Window
        Me.mskMinAmount.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskMinAmount.FontSize = CType(10, Short)
        Me.mskMinAmount.GAllowEmpty = False
        Me.mskMinAmount.GEnabled = True
        Me.mskMinAmount.Location = New System.Drawing.Point(201, 48)
        Me.mskMinAmount.Name = "mskMinAmount"
        Me.mskMinAmount.Negative = False
        Me.mskMinAmount.Size = New System.Drawing.Size(149, 23)
        Me.mskMinAmount.TabIndex = 24
        Me.mskMinAmount.ViewFormat = ""
        '
        'lblHourValue
        '
        Me.lblHourValue.AutoSize = True
        Me.lblHourValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblHourValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHourValue.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHourValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHourValue.Location = New System.Drawing.Point(27, 11)
        Me.lblHourValue.Name = "lblHourValue"
        Me.lblHourValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHourValue.Size = New System.Drawing.Size(115, 16)
        Me.lblHourValue.TabIndex = 26
        Me.lblHourValue.Text = "Valeur de l'heure :"
        '
        'lblMinAmount
        '
        Me.lblMinAmount.AutoSize = True
        Me.lblMinAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblMinAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinAmount.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinAmount.Location = New System.Drawing.Point(27, 48)
        Me.lblMinAmount.Name = "lblMinAmount"
        Me.lblMinAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinAmount.Size = New System.Drawing.Size(144, 16)
        Me.lblMinAmount.TabIndex = 25
        Me.lblMinAmount.Text = "Montant minimum fixe :"
        '
        'fraFreeTime
        '
        Me.fraFreeTime.Controls.Add(Me.mskPointCredit)
        Me.fraFreeTime.Controls.Add(Me.lblPointCredit)
        Me.fraFreeTime.Location = New System.Drawing.Point(8, 233)
        Me.fraFreeTime.Name = "fraFreeTime"
        Me.fraFreeTime.Size = New System.Drawing.Size(424, 58)
        Me.fraFreeTime.TabIndex = 26
        '
        'mskPointCredit
        '
        Me.mskPointCredit.BackColor = System.Drawing.SystemColors.Window
        Me.mskPointCredit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskPointCredit.FontSize = CType(10, Short)
        Me.mskPointCredit.GAllowEmpty = False
        Me.mskPointCredit.GEnabled = True
        Me.mskPointCredit.Location = New System.Drawing.Point(200, 12)
        Me.mskPointCredit.Name = "mskPointCredit"
        Me.mskPointCredit.Negative = False
        Me.mskPointCredit.Size = New System.Drawing.Size(149, 23)
        Me.mskPointCredit.TabIndex = 20
        Me.mskPointCredit.ViewFormat = ""
        '
        'lblPointCredit
        '
        Me.lblPointCredit.AutoSize = True
        Me.lblPointCredit.BackColor = System.Drawing.SystemColors.Control
        Me.lblPointCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPointCredit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPointCredit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPointCredit.Location = New System.Drawing.Point(24, 16)
        Me.lblPointCredit.Name = "lblPointCredit"
        Me.lblPointCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPointCredit.Size = New System.Drawing.Size(92, 16)
        Me.lblPointCredit.TabIndex = 21
        Me.lblPointCredit.Text = "Compteur ski :"
        '
        'gcboPeriodGroup
        '
        Me.gcboPeriodGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcboPeriodGroup.BackColor = System.Drawing.SystemColors.Window
        Me.gcboPeriodGroup.BoundColumn = Nothing
        Me.gcboPeriodGroup.BoundText = ""
        Me.gcboPeriodGroup.DSN = Nothing
        Me.gcboPeriodGroup.FontSize = CType(10, Short)
        Me.gcboPeriodGroup.GEnabled = True
        Me.gcboPeriodGroup.ListField = Nothing
        Me.gcboPeriodGroup.Location = New System.Drawing.Point(209, 80)
        Me.gcboPeriodGroup.Mask = Nothing
        Me.gcboPeriodGroup.MaxLength = CType(0, Short)
        Me.gcboPeriodGroup.Name = "gcboPeriodGroup"
        Me.gcboPeriodGroup.SelectedIndex = -1
        Me.gcboPeriodGroup.Size = New System.Drawing.Size(279, 24)
        Me.gcboPeriodGroup.SQL = Nothing
        Me.gcboPeriodGroup.TabIndex = 28
        Me.gcboPeriodGroup.Tabul = True
        Me.gcboPeriodGroup.TextProportion = 0.16R
        Me.gcboPeriodGroup.UpperLower = False
        Me.gcboPeriodGroup.VisibleText = False
        '
        'lblPeriodGroup
        '
        Me.lblPeriodGroup.AutoSize = True
        Me.lblPeriodGroup.BackColor = System.Drawing.SystemColors.Control
        Me.lblPeriodGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPeriodGroup.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPeriodGroup.Location = New System.Drawing.Point(35, 84)
        Me.lblPeriodGroup.Name = "lblPeriodGroup"
        Me.lblPeriodGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPeriodGroup.Size = New System.Drawing.Size(82, 16)
        Me.lblPeriodGroup.TabIndex = 27
        Me.lblPeriodGroup.Text = "Period Group"
        '
        'chkMultiPeriodGroup
        '
        Me.chkMultiPeriodGroup.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkMultiPeriodGroup.ImageIndex = 0
        Me.chkMultiPeriodGroup.Location = New System.Drawing.Point(11, 84)
        Me.chkMultiPeriodGroup.Name = "chkMultiPeriodGroup"
        Me.chkMultiPeriodGroup.RedGreenMode = True
        Me.chkMultiPeriodGroup.Size = New System.Drawing.Size(16, 16)
        Me.chkMultiPeriodGroup.TabIndex = 29
        Me.chkMultiPeriodGroup.Visible = False
        '
        'updOccTicketId
        '
        Me.updOccTicketId.Location = New System.Drawing.Point(209, 110)
        Me.updOccTicketId.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.updOccTicketId.Name = "updOccTicketId"
        Me.updOccTicketId.Size = New System.Drawing.Size(116, 23)
        Me.updOccTicketId.TabIndex = 30
        Me.updOccTicketId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'updOccRestrictionId
        '
        Me.updOccRestrictionId.Location = New System.Drawing.Point(208, 139)
        Me.updOccRestrictionId.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.updOccRestrictionId.Name = "updOccRestrictionId"
        Me.updOccRestrictionId.Size = New System.Drawing.Size(116, 23)
        Me.updOccRestrictionId.TabIndex = 31
        Me.updOccRestrictionId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'updDepotTicketId
        '
        Me.updDepotTicketId.Location = New System.Drawing.Point(208, 168)
        Me.updDepotTicketId.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.updDepotTicketId.Name = "updDepotTicketId"
        Me.updDepotTicketId.Size = New System.Drawing.Size(116, 23)
        Me.updDepotTicketId.TabIndex = 32
        Me.updDepotTicketId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblOccTicketId
        '
        Me.lblOccTicketId.AutoSize = True
        Me.lblOccTicketId.BackColor = System.Drawing.SystemColors.Control
        Me.lblOccTicketId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOccTicketId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOccTicketId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOccTicketId.Location = New System.Drawing.Point(35, 112)
        Me.lblOccTicketId.Name = "lblOccTicketId"
        Me.lblOccTicketId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOccTicketId.Size = New System.Drawing.Size(84, 16)
        Me.lblOccTicketId.TabIndex = 33
        Me.lblOccTicketId.Text = "OCC-Id. Titre"
        '
        'lblOccRestrictionId
        '
        Me.lblOccRestrictionId.AutoSize = True
        Me.lblOccRestrictionId.BackColor = System.Drawing.SystemColors.Control
        Me.lblOccRestrictionId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOccRestrictionId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOccRestrictionId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOccRestrictionId.Location = New System.Drawing.Point(35, 141)
        Me.lblOccRestrictionId.Name = "lblOccRestrictionId"
        Me.lblOccRestrictionId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOccRestrictionId.Size = New System.Drawing.Size(117, 16)
        Me.lblOccRestrictionId.TabIndex = 34
        Me.lblOccRestrictionId.Text = "OCC-Id. Restriction"
        '
        'lblOccDepotTicketId
        '
        Me.lblOccDepotTicketId.AutoSize = True
        Me.lblOccDepotTicketId.BackColor = System.Drawing.SystemColors.Control
        Me.lblOccDepotTicketId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOccDepotTicketId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOccDepotTicketId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOccDepotTicketId.Location = New System.Drawing.Point(35, 170)
        Me.lblOccDepotTicketId.Name = "lblOccDepotTicketId"
        Me.lblOccDepotTicketId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOccDepotTicketId.Size = New System.Drawing.Size(90, 16)
        Me.lblOccDepotTicketId.TabIndex = 35
        Me.lblOccDepotTicketId.Text = "OCC-Id. Dépot"
        '
        'cboCodeType
        '
        Me.cboCodeType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCodeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCodeType.FormattingEnabled = True
        Me.cboCodeType.Location = New System.Drawing.Point(209, 199)
        Me.cboCodeType.Name = "cboCodeType"
        Me.cboCodeType.Size = New System.Drawing.Size(279, 24)
        Me.cboCodeType.TabIndex = 36
        '
        'mdiACSkiTicket
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(498, 500)
        Me.Controls.Add(Me.cboCodeType)
        Me.Controls.Add(Me.lblOccDepotTicketId)
        Me.Controls.Add(Me.lblOccRestrictionId)
        Me.Controls.Add(Me.lblOccTicketId)
        Me.Controls.Add(Me.updDepotTicketId)
        Me.Controls.Add(Me.updOccRestrictionId)
        Me.Controls.Add(Me.updOccTicketId)
        Me.Controls.Add(Me.chkMultiPeriodGroup)
        Me.Controls.Add(Me.gcboPeriodGroup)
        Me.Controls.Add(Me.lblPeriodGroup)
        Me.Controls.Add(Me.lblProc)
        Me.Controls.Add(Me.chkMultiProc)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.fraId)
        Me.Controls.Add(Me.fraStandard)
        Me.Controls.Add(Me.fraHourNoConsum)
        Me.Controls.Add(Me.fraFreeTime)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(506, 449)
        Me.Name = "mdiACSkiTicket"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Titre - "
        Me.fraId.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.picTicket, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.fraStandard.ResumeLayout(False)
        Me.fraStandard.PerformLayout()
        Me.fraCodeExpand.ResumeLayout(False)
        Me.fraCodeExpand.PerformLayout()
        Me.fraCredit.ResumeLayout(False)
        CType(Me.mskRatio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraHourNoConsum.ResumeLayout(False)
        Me.fraHourNoConsum.PerformLayout()
        CType(Me.mskHourValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskMinAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFreeTime.ResumeLayout(False)
        Me.fraFreeTime.PerformLayout()
        CType(Me.mskPointCredit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcboPeriodGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updOccTicketId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updOccRestrictionId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updDepotTicketId, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
	Public WithEvents chkMultiProc As New GXCheckBox.GCheckBox
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents cmdHelp As Button
    Public WithEvents cmdCancel As Button
    Public WithEvents cmdOK As Button
    Public WithEvents lstCodes As System.Windows.Forms.ListBox
    Public WithEvents picTicket As System.Windows.Forms.PictureBox
    Public WithEvents lblSDInternalRef As System.Windows.Forms.Label
    Public WithEvents lblNum As System.Windows.Forms.Label
    Public WithEvents lblDomain As System.Windows.Forms.Label
    Public WithEvents lblSDDomain As System.Windows.Forms.Label
    Public WithEvents fraId As GroupBox
    Public WithEvents lblProc As System.Windows.Forms.Label
	Public WithEvents chkEnableNoExpandable As New GXCheckBox.GCheckBox
    Public WithEvents fraCodeExpand As System.Windows.Forms.GroupBox
    Public WithEvents cmbEndValidity As System.Windows.Forms.ComboBox
    Public WithEvents chkDeleteIfEmpty As System.Windows.Forms.CheckBox
    Public WithEvents chkEnableDeleteIfEmpty As New GXCheckBox.GCheckBox
    Public WithEvents chkEnableCredit As New GXCheckBox.GCheckBox
    Public WithEvents chkEnableEndValidity As New GXCheckBox.GCheckBox
    Public WithEvents chkEnableKeepOriginalTicketCode As New GXCheckBox.GCheckBox
    Public WithEvents chkEnableNotValidTicket As New GXCheckBox.GCheckBox
    Public WithEvents chkEnableValidity As New GXCheckBox.GCheckBox
    Public WithEvents chkEnableCustomerCategory As New GXCheckBox.GCheckBox
    Public WithEvents fraCredit As System.Windows.Forms.GroupBox
    Public WithEvents mskRatio As GXNumeric.GNumeric
    Public WithEvents chkKeepOriginalTicketCode As System.Windows.Forms.CheckBox
    Public WithEvents chkNotValidTicket As System.Windows.Forms.CheckBox
    Public WithEvents chkValidity As System.Windows.Forms.CheckBox
    Public WithEvents chkCustomerCategory As System.Windows.Forms.CheckBox
    Public WithEvents lblEndValidity As System.Windows.Forms.Label
    Public WithEvents lblCodeExpand As System.Windows.Forms.Label
    Public WithEvents chkCodeInit As System.Windows.Forms.CheckBox
	Public WithEvents chkNoExpandable As System.Windows.Forms.CheckBox
    Public WithEvents chkEnableCodeExpand As New GXCheckBox.GCheckBox
    Public WithEvents chkEnableCodeInit As New GXCheckBox.GCheckBox
    Public WithEvents chkCodeExpand As System.Windows.Forms.CheckBox
    Friend WithEvents fraStandard As System.Windows.Forms.Panel
	Public WithEvents chkMultiMinAmount As New GXCheckBox.GCheckBox
    Public WithEvents chkMultiHourValue As New GXCheckBox.GCheckBox
    Public WithEvents mskHourValue As GXNumeric.GNumeric
    Public WithEvents mskMinAmount As GXNumeric.GNumeric
    Public WithEvents lblHourValue As System.Windows.Forms.Label
    Public WithEvents lblMinAmount As System.Windows.Forms.Label
    Friend WithEvents fraHourNoConsum As System.Windows.Forms.Panel
    Friend WithEvents fraFreeTime As System.Windows.Forms.Panel
    Public WithEvents mskPointCredit As GXNumeric.GNumeric
    Public WithEvents lblPointCredit As System.Windows.Forms.Label
    Public WithEvents _optCredit_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optCredit_0 As System.Windows.Forms.RadioButton
    Public WithEvents gcboPeriodGroup As GXCombo.GCombo
    Public WithEvents lblPeriodGroup As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents updOccTicketId As System.Windows.Forms.NumericUpDown
    Friend WithEvents updOccRestrictionId As System.Windows.Forms.NumericUpDown
    Friend WithEvents updDepotTicketId As System.Windows.Forms.NumericUpDown
    Public WithEvents lblOccTicketId As Label
    Public WithEvents lblOccRestrictionId As Label
    Public WithEvents lblOccDepotTicketId As Label
    Friend WithEvents cboCodeType As System.Windows.Forms.ComboBox
    Public WithEvents chkMultiPeriodGroup As New GXCheckBox.GCheckBox
#End Region
End Class
