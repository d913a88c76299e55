Partial Class mdiACSkiCustomerType
#Region "Windows Form Designer generated code "
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiACSkiCustomerType))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkReload = New System.Windows.Forms.CheckBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.fraId = New System.Windows.Forms.GroupBox()
        Me.picBoy = New System.Windows.Forms.PictureBox()
        Me.lblSDDomain = New System.Windows.Forms.Label()
        Me.lblDomain = New System.Windows.Forms.Label()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.lblSDInternalRef = New System.Windows.Forms.Label()
        Me.mskSDRightCode = New GXMask.GMask()
        Me.mskSDLabel = New GXMask.GMask()
        Me.mskSDCode = New GXMask.GMask()
        Me.lblLabel = New System.Windows.Forms.Label()
        Me.lblRightCode = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.lblOccUserType = New System.Windows.Forms.Label()
        Me.updOccUserType = New GBasicCS.NullableNumericUpDown()
        Me.fraId.SuspendLayout()
        CType(Me.picBoy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskSDRightCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskSDLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskSDCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updOccUserType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkReload
        '
        Me.chkReload.AutoSize = True
        Me.chkReload.BackColor = System.Drawing.SystemColors.Control
        Me.chkReload.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReload.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReload.Location = New System.Drawing.Point(270, 122)
        Me.chkReload.Name = "chkReload"
        Me.chkReload.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkReload.Size = New System.Drawing.Size(110, 20)
        Me.chkReload.TabIndex = 8
        Me.chkReload.Text = "Rechargement"
        Me.chkReload.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(262, 234)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 27)
        Me.cmdOK.TabIndex = 11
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
        Me.cmdCancel.Location = New System.Drawing.Point(348, 234)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "&Annuler"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(434, 234)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(80, 27)
        Me.cmdHelp.TabIndex = 13
        Me.cmdHelp.Text = "A&ide"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'fraId
        '
        Me.fraId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraId.BackColor = System.Drawing.SystemColors.Control
        Me.fraId.Controls.Add(Me.picBoy)
        Me.fraId.Controls.Add(Me.lblSDDomain)
        Me.fraId.Controls.Add(Me.lblDomain)
        Me.fraId.Controls.Add(Me.lblNum)
        Me.fraId.Controls.Add(Me.lblSDInternalRef)
        Me.fraId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraId.Location = New System.Drawing.Point(8, 0)
        Me.fraId.Name = "fraId"
        Me.fraId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraId.Size = New System.Drawing.Size(506, 64)
        Me.fraId.TabIndex = 0
        Me.fraId.TabStop = False
        Me.fraId.Text = "Identification"
        Me.fraId.UseCompatibleTextRendering = True
        '
        'picBoy
        '
        Me.picBoy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picBoy.Cursor = System.Windows.Forms.Cursors.Default
        Me.picBoy.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picBoy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picBoy.Image = CType(resources.GetObject("picBoy.Image"), System.Drawing.Image)
        Me.picBoy.Location = New System.Drawing.Point(466, 21)
        Me.picBoy.Name = "picBoy"
        Me.picBoy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picBoy.Size = New System.Drawing.Size(32, 32)
        Me.picBoy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picBoy.TabIndex = 14
        Me.picBoy.TabStop = False
        '
        'lblSDDomain
        '
        Me.lblSDDomain.AutoSize = True
        Me.lblSDDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDDomain.ForeColor = System.Drawing.Color.Navy
        Me.lblSDDomain.Location = New System.Drawing.Point(219, 29)
        Me.lblSDDomain.Name = "lblSDDomain"
        Me.lblSDDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDDomain.Size = New System.Drawing.Size(72, 16)
        Me.lblSDDomain.TabIndex = 4
        Me.lblSDDomain.Text = "SDDomain"
        '
        'lblDomain
        '
        Me.lblDomain.AutoSize = True
        Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDomain.Location = New System.Drawing.Point(153, 29)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDomain.Size = New System.Drawing.Size(67, 16)
        Me.lblDomain.TabIndex = 3
        Me.lblDomain.Text = "Domaine :"
        '
        'lblNum
        '
        Me.lblNum.AutoSize = True
        Me.lblNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNum.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNum.Location = New System.Drawing.Point(12, 29)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum.Size = New System.Drawing.Size(31, 16)
        Me.lblNum.TabIndex = 1
        Me.lblNum.Text = "N° :"
        '
        'lblSDInternalRef
        '
        Me.lblSDInternalRef.AutoSize = True
        Me.lblSDInternalRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDInternalRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDInternalRef.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDInternalRef.ForeColor = System.Drawing.Color.Navy
        Me.lblSDInternalRef.Location = New System.Drawing.Point(45, 29)
        Me.lblSDInternalRef.Name = "lblSDInternalRef"
        Me.lblSDInternalRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDInternalRef.Size = New System.Drawing.Size(99, 16)
        Me.lblSDInternalRef.TabIndex = 2
        Me.lblSDInternalRef.Text = "SDInternalRef"
        '
        'mskSDRightCode
        '
        Me.mskSDRightCode.BackColor = System.Drawing.SystemColors.Window
        Me.mskSDRightCode.BorderStyle = CType(1, Short)
        Me.mskSDRightCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskSDRightCode.FontBold = False
        Me.mskSDRightCode.FontSize = CType(10, Short)
        Me.mskSDRightCode.ForeColor = System.Drawing.Color.Black
        Me.mskSDRightCode.GEnabled = True
        Me.mskSDRightCode.Location = New System.Drawing.Point(170, 121)
        Me.mskSDRightCode.Mask = "###"
        Me.mskSDRightCode.MaxLength = CType(0, Short)
        Me.mskSDRightCode.Name = "mskSDRightCode"
        Me.mskSDRightCode.PasswordChar = ""
        Me.mskSDRightCode.PromptInclude = False
        Me.mskSDRightCode.Size = New System.Drawing.Size(88, 23)
        Me.mskSDRightCode.TabIndex = 7
        Me.mskSDRightCode.UpperLower = False
        '
        'mskSDLabel
        '
        Me.mskSDLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mskSDLabel.BackColor = System.Drawing.SystemColors.Window
        Me.mskSDLabel.BorderStyle = CType(1, Short)
        Me.mskSDLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskSDLabel.FontBold = False
        Me.mskSDLabel.FontSize = CType(10, Short)
        Me.mskSDLabel.GEnabled = True
        Me.mskSDLabel.Location = New System.Drawing.Point(170, 156)
        Me.mskSDLabel.Mask = Nothing
        Me.mskSDLabel.MaxLength = CType(40, Short)
        Me.mskSDLabel.Name = "mskSDLabel"
        Me.mskSDLabel.PasswordChar = ""
        Me.mskSDLabel.PromptInclude = False
        Me.mskSDLabel.Size = New System.Drawing.Size(344, 23)
        Me.mskSDLabel.TabIndex = 10
        Me.mskSDLabel.UpperLower = True
        '
        'mskSDCode
        '
        Me.mskSDCode.BackColor = System.Drawing.SystemColors.Window
        Me.mskSDCode.BorderStyle = CType(1, Short)
        Me.mskSDCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskSDCode.FontBold = False
        Me.mskSDCode.FontSize = CType(10, Short)
        Me.mskSDCode.ForeColor = System.Drawing.Color.Black
        Me.mskSDCode.GEnabled = True
        Me.mskSDCode.Location = New System.Drawing.Point(170, 83)
        Me.mskSDCode.Mask = Nothing
        Me.mskSDCode.MaxLength = CType(6, Short)
        Me.mskSDCode.Name = "mskSDCode"
        Me.mskSDCode.PasswordChar = ""
        Me.mskSDCode.PromptInclude = False
        Me.mskSDCode.Size = New System.Drawing.Size(88, 23)
        Me.mskSDCode.TabIndex = 15
        Me.mskSDCode.UpperLower = False
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabel.Location = New System.Drawing.Point(18, 159)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabel.Size = New System.Drawing.Size(53, 16)
        Me.lblLabel.TabIndex = 9
        Me.lblLabel.Text = "Libellé :"
        '
        'lblRightCode
        '
        Me.lblRightCode.AutoSize = True
        Me.lblRightCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblRightCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRightCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRightCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRightCode.Location = New System.Drawing.Point(18, 121)
        Me.lblRightCode.Name = "lblRightCode"
        Me.lblRightCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRightCode.Size = New System.Drawing.Size(76, 16)
        Me.lblRightCode.TabIndex = 6
        Me.lblRightCode.Text = "Code droit :"
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCode.Location = New System.Drawing.Point(18, 83)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCode.Size = New System.Drawing.Size(90, 16)
        Me.lblCode.TabIndex = 5
        Me.lblCode.Text = "Code abrégé :"
        '
        'lblOccUserType
        '
        Me.lblOccUserType.AutoSize = True
        Me.lblOccUserType.BackColor = System.Drawing.SystemColors.Control
        Me.lblOccUserType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOccUserType.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOccUserType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOccUserType.Location = New System.Drawing.Point(20, 187)
        Me.lblOccUserType.Name = "lblOccUserType"
        Me.lblOccUserType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOccUserType.Size = New System.Drawing.Size(144, 16)
        Me.lblOccUserType.TabIndex = 17
        Me.lblOccUserType.Text = "Type d'utilisateur OCC :"
        '
        'updOccUserType
        '
        Me.updOccUserType.Location = New System.Drawing.Point(170, 185)
        Me.updOccUserType.Maximum = New Decimal(New Integer() {8191, 0, 0, 0})
        Me.updOccUserType.Name = "updOccUserType"
        Me.updOccUserType.Size = New System.Drawing.Size(67, 23)
        Me.updOccUserType.TabIndex = 18
        Me.updOccUserType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.updOccUserType.Value = Nothing
        '
        'mdiACSkiCustomerType
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(522, 280)
        Me.Controls.Add(Me.updOccUserType)
        Me.Controls.Add(Me.lblOccUserType)
        Me.Controls.Add(Me.chkReload)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.fraId)
        Me.Controls.Add(Me.mskSDRightCode)
        Me.Controls.Add(Me.mskSDLabel)
        Me.Controls.Add(Me.mskSDCode)
        Me.Controls.Add(Me.lblLabel)
        Me.Controls.Add(Me.lblRightCode)
        Me.Controls.Add(Me.lblCode)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MinimumSize = New System.Drawing.Size(466, 290)
        Me.Name = "mdiACSkiCustomerType"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Catégorie de clientèle -"
        Me.fraId.ResumeLayout(False)
        Me.fraId.PerformLayout()
        CType(Me.picBoy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskSDRightCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskSDLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskSDCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updOccUserType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkReload As System.Windows.Forms.CheckBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents picBoy As System.Windows.Forms.PictureBox
	Public WithEvents lblSDDomain As System.Windows.Forms.Label
	Public WithEvents lblDomain As System.Windows.Forms.Label
	Public WithEvents lblNum As System.Windows.Forms.Label
	Public WithEvents lblSDInternalRef As System.Windows.Forms.Label
	Public WithEvents fraId As System.Windows.Forms.GroupBox
	Public WithEvents mskSDRightCode As GXMask.GMask
	Public WithEvents mskSDLabel As GXMask.GMask
	Public WithEvents mskSDCode As GXMask.GMask
	Public WithEvents lblLabel As System.Windows.Forms.Label
	Public WithEvents lblRightCode As System.Windows.Forms.Label
	Public WithEvents lblOccUserType As System.Windows.Forms.Label
    Friend WithEvents updOccUserType As GBasicCS.NullableNumericUpDown
    Public WithEvents lblCode As System.Windows.Forms.Label
#End Region
End Class
