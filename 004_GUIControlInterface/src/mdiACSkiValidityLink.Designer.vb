Partial Class mdiACSkiValidityLink
#Region "Windows Form Designer generated code "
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

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiACSkiValidityLink))
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.mskUsage = New GXMask.GMask()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.picVLink = New System.Windows.Forms.PictureBox()
        Me.GcboUnit = New GXComboBox.GComboBox()
        Me.GcboSDInternalRef = New GXCombo.GCombo()
        Me.lblLawControl = New System.Windows.Forms.Label()
        Me.lblDomain = New System.Windows.Forms.Label()
        Me.Line1 = New System.Windows.Forms.Label()
        Me.lblSDInternalRef = New System.Windows.Forms.Label()
        Me.lblUsage = New System.Windows.Forms.Label()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.gcboProductType = New GXComboBox.GComboBox()
        Me.lblProductType = New System.Windows.Forms.Label()
        Me.cboCompany = New System.Windows.Forms.ComboBox()
        Me.chkWithSuppliers = New System.Windows.Forms.CheckBox()
        Me.lblFilterCompany = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboLawControl = New System.Windows.Forms.ComboBox()
        Me.cboDomain = New System.Windows.Forms.ComboBox()
        CType(Me.mskUsage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcboUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcboSDInternalRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcboProductType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mskUsage
        '
        Me.mskUsage.BackColor = System.Drawing.SystemColors.Window
        Me.mskUsage.BorderStyle = 1
        Me.mskUsage.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskUsage.FontBold = False
        Me.mskUsage.FontSize = 10
        Me.mskUsage.ForeColor = System.Drawing.Color.Black
        Me.mskUsage.GEnabled = True
        Me.mskUsage.Location = New System.Drawing.Point(238, 172)
        Me.mskUsage.Mask = Nothing
        Me.mskUsage.MaxLength = 0
        Me.mskUsage.Name = "mskUsage"
        Me.mskUsage.PasswordChar = ""
        Me.mskUsage.PromptInclude = False
        Me.mskUsage.Size = New System.Drawing.Size(61, 23)
        Me.mskUsage.TabIndex = 3
        Me.mskUsage.UpperLower = True
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(476, 361)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(80, 27)
        Me.cmdHelp.TabIndex = 14
        Me.cmdHelp.Text = "A&ide"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(390, 361)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "&Annuler"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(304, 361)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 27)
        Me.cmdOK.TabIndex = 11
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'picVLink
        '
        Me.picVLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picVLink.BackColor = System.Drawing.SystemColors.Control
        Me.picVLink.Cursor = System.Windows.Forms.Cursors.Default
        Me.picVLink.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picVLink.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picVLink.Image = CType(resources.GetObject("picVLink.Image"), System.Drawing.Image)
        Me.picVLink.Location = New System.Drawing.Point(524, 12)
        Me.picVLink.Name = "picVLink"
        Me.picVLink.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picVLink.Size = New System.Drawing.Size(32, 32)
        Me.picVLink.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picVLink.TabIndex = 13
        Me.picVLink.TabStop = False
        '
        'GcboUnit
        '
        Me.GcboUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GcboUnit.BackColor = System.Drawing.SystemColors.Window
        Me.GcboUnit.FontSize = 10
        Me.GcboUnit.GEnabled = True
        Me.GcboUnit.Location = New System.Drawing.Point(238, 132)
        Me.GcboUnit.Mask = Nothing
        Me.GcboUnit.MaxLength = 0
        Me.GcboUnit.Name = "GcboUnit"
        Me.GcboUnit.SelectedIndex = -1
        Me.GcboUnit.SelectedItem = Nothing
        Me.GcboUnit.Size = New System.Drawing.Size(318, 24)
        Me.GcboUnit.TabIndex = 1
        Me.GcboUnit.Tabul = False
        Me.GcboUnit.TextProportion = 0.2R
        Me.GcboUnit.UpperLower = False
        Me.GcboUnit.VisibleText = True
        '
        'GcboSDInternalRef
        '
        Me.GcboSDInternalRef.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GcboSDInternalRef.BackColor = System.Drawing.SystemColors.Window
        Me.GcboSDInternalRef.BoundColumn = Nothing
        Me.GcboSDInternalRef.BoundText = ""
        Me.GcboSDInternalRef.DSN = Nothing
        Me.GcboSDInternalRef.FontSize = 10
        Me.GcboSDInternalRef.GEnabled = True
        Me.GcboSDInternalRef.ListField = Nothing
        Me.GcboSDInternalRef.Location = New System.Drawing.Point(238, 272)
        Me.GcboSDInternalRef.Mask = Nothing
        Me.GcboSDInternalRef.MaxLength = 0
        Me.GcboSDInternalRef.Name = "GcboSDInternalRef"
        Me.GcboSDInternalRef.SelectedIndex = -1
        Me.GcboSDInternalRef.Size = New System.Drawing.Size(318, 24)
        Me.GcboSDInternalRef.SQL = Nothing
        Me.GcboSDInternalRef.TabIndex = 8
        Me.GcboSDInternalRef.Tabul = True
        Me.GcboSDInternalRef.TextProportion = 0.2R
        Me.GcboSDInternalRef.UpperLower = False
        Me.GcboSDInternalRef.VisibleText = False
        '
        'lblLawControl
        '
        Me.lblLawControl.AutoSize = True
        Me.lblLawControl.BackColor = System.Drawing.SystemColors.Control
        Me.lblLawControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLawControl.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLawControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLawControl.Location = New System.Drawing.Point(29, 316)
        Me.lblLawControl.Name = "lblLawControl"
        Me.lblLawControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLawControl.Size = New System.Drawing.Size(101, 16)
        Me.lblLawControl.TabIndex = 9
        Me.lblLawControl.Text = "Loi de contrôle :"
        '
        'lblDomain
        '
        Me.lblDomain.AutoSize = True
        Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDomain.Location = New System.Drawing.Point(29, 236)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDomain.Size = New System.Drawing.Size(67, 16)
        Me.lblDomain.TabIndex = 5
        Me.lblDomain.Text = "Domaine :"
        '
        'Line1
        '
        Me.Line1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line1.Location = New System.Drawing.Point(29, 210)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(500, 1)
        Me.Line1.TabIndex = 4
        '
        'lblSDInternalRef
        '
        Me.lblSDInternalRef.AutoSize = True
        Me.lblSDInternalRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDInternalRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDInternalRef.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSDInternalRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSDInternalRef.Location = New System.Drawing.Point(29, 276)
        Me.lblSDInternalRef.Name = "lblSDInternalRef"
        Me.lblSDInternalRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDInternalRef.Size = New System.Drawing.Size(127, 16)
        Me.lblSDInternalRef.TabIndex = 7
        Me.lblSDInternalRef.Text = "Validité de contrôle :"
        '
        'lblUsage
        '
        Me.lblUsage.AutoSize = True
        Me.lblUsage.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsage.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsage.Location = New System.Drawing.Point(29, 175)
        Me.lblUsage.Name = "lblUsage"
        Me.lblUsage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsage.Size = New System.Drawing.Size(52, 16)
        Me.lblUsage.TabIndex = 2
        Me.lblUsage.Text = "Usage :"
        '
        'lblUnit
        '
        Me.lblUnit.AutoSize = True
        Me.lblUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnit.Location = New System.Drawing.Point(29, 136)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnit.Size = New System.Drawing.Size(94, 16)
        Me.lblUnit.TabIndex = 0
        Me.lblUnit.Text = "Unité d'usage :"
        '
        'gcboProductType
        '
        Me.gcboProductType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcboProductType.BackColor = System.Drawing.SystemColors.Window
        Me.gcboProductType.FontSize = 10
        Me.gcboProductType.GEnabled = True
        Me.gcboProductType.Location = New System.Drawing.Point(238, 92)
        Me.gcboProductType.Mask = Nothing
        Me.gcboProductType.MaxLength = 0
        Me.gcboProductType.Name = "gcboProductType"
        Me.gcboProductType.SelectedIndex = -1
        Me.gcboProductType.SelectedItem = Nothing
        Me.gcboProductType.Size = New System.Drawing.Size(318, 24)
        Me.gcboProductType.TabIndex = 0
        Me.gcboProductType.Tabul = False
        Me.gcboProductType.TextProportion = 0.2R
        Me.gcboProductType.UpperLower = False
        Me.gcboProductType.VisibleText = True
        '
        'lblProductType
        '
        Me.lblProductType.AutoSize = True
        Me.lblProductType.BackColor = System.Drawing.SystemColors.Control
        Me.lblProductType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProductType.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProductType.Location = New System.Drawing.Point(29, 96)
        Me.lblProductType.Name = "lblProductType"
        Me.lblProductType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProductType.Size = New System.Drawing.Size(134, 16)
        Me.lblProductType.TabIndex = 19
        Me.lblProductType.Text = "Catégorie de produit :"
        '
        'cboCompany
        '
        Me.cboCompany.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompany.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCompany.FormattingEnabled = True
        Me.cboCompany.Location = New System.Drawing.Point(238, 22)
        Me.cboCompany.Name = "cboCompany"
        Me.cboCompany.Size = New System.Drawing.Size(263, 24)
        Me.cboCompany.TabIndex = 16
        '
        'chkWithSuppliers
        '
        Me.chkWithSuppliers.AutoSize = True
        Me.chkWithSuppliers.Checked = True
        Me.chkWithSuppliers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWithSuppliers.Location = New System.Drawing.Point(238, 52)
        Me.chkWithSuppliers.Name = "chkWithSuppliers"
        Me.chkWithSuppliers.Size = New System.Drawing.Size(110, 20)
        Me.chkWithSuppliers.TabIndex = 17
        Me.chkWithSuppliers.Text = "With Suppliers"
        Me.chkWithSuppliers.UseVisualStyleBackColor = True
        '
        'lblFilterCompany
        '
        Me.lblFilterCompany.AutoSize = True
        Me.lblFilterCompany.BackColor = System.Drawing.SystemColors.Control
        Me.lblFilterCompany.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilterCompany.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterCompany.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterCompany.Location = New System.Drawing.Point(29, 30)
        Me.lblFilterCompany.Name = "lblFilterCompany"
        Me.lblFilterCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilterCompany.Size = New System.Drawing.Size(105, 16)
        Me.lblFilterCompany.TabIndex = 15
        Me.lblFilterCompany.Text = "Code &exploitant :"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(26, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(508, 1)
        Me.Label1.TabIndex = 18
        '
        'cboLawControl
        '
        Me.cboLawControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLawControl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLawControl.FormattingEnabled = True
        Me.cboLawControl.Location = New System.Drawing.Point(238, 313)
        Me.cboLawControl.Name = "cboLawControl"
        Me.cboLawControl.Size = New System.Drawing.Size(318, 24)
        Me.cboLawControl.TabIndex = 10
        '
        'cboDomain
        '
        Me.cboDomain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDomain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDomain.FormattingEnabled = True
        Me.cboDomain.Location = New System.Drawing.Point(238, 233)
        Me.cboDomain.Name = "cboDomain"
        Me.cboDomain.Size = New System.Drawing.Size(318, 24)
        Me.cboDomain.TabIndex = 6
        '
        'mdiACSkiValidityLink
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(568, 400)
        Me.Controls.Add(Me.cboDomain)
        Me.Controls.Add(Me.cboLawControl)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboCompany)
        Me.Controls.Add(Me.chkWithSuppliers)
        Me.Controls.Add(Me.lblFilterCompany)
        Me.Controls.Add(Me.lblProductType)
        Me.Controls.Add(Me.lblLawControl)
        Me.Controls.Add(Me.lblDomain)
        Me.Controls.Add(Me.lblSDInternalRef)
        Me.Controls.Add(Me.lblUsage)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.gcboProductType)
        Me.Controls.Add(Me.mskUsage)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.picVLink)
        Me.Controls.Add(Me.GcboUnit)
        Me.Controls.Add(Me.GcboSDInternalRef)
        Me.Controls.Add(Me.Line1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MinimumSize = New System.Drawing.Size(576, 434)
        Me.Name = "mdiACSkiValidityLink"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Validité - Correspondance billetterie - Nouveau"
        CType(Me.mskUsage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcboUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcboSDInternalRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcboProductType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
	Public WithEvents mskUsage As GXMask.GMask
    Public WithEvents cmdHelp As Button
    Public WithEvents cmdCancel As Button
	Public WithEvents cmdOK As Button
	Public WithEvents picVLink As PictureBox
	Public WithEvents GcboUnit As GXComboBox.GComboBox
	Public WithEvents GcboSDInternalRef As GXCombo.GCombo
	Public WithEvents lblLawControl As System.Windows.Forms.Label
	Public WithEvents lblDomain As System.Windows.Forms.Label
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents lblSDInternalRef As Label
	Public WithEvents lblUsage As System.Windows.Forms.Label
	Public WithEvents lblUnit As System.Windows.Forms.Label
    Public WithEvents gcboProductType As GXComboBox.GComboBox
	Friend WithEvents cboCompany As System.Windows.Forms.ComboBox
	Friend WithEvents chkWithSuppliers As System.Windows.Forms.CheckBox
    Public WithEvents lblFilterCompany As Label
    Public WithEvents Label1 As Label
	Friend WithEvents cboLawControl As System.Windows.Forms.ComboBox
	Friend WithEvents cboDomain As System.Windows.Forms.ComboBox
    Public WithEvents lblProductType As Label
End Class
