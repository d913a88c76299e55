<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisplay
#Region "Windows Form Designer generated code "
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso Not components Is Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDisplay))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdHelp = New System.Windows.Forms.Button
		Me.chkDisplay = New System.Windows.Forms.CheckBox
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.fraDisplay = New System.Windows.Forms.GroupBox
		Me.cmdTest = New System.Windows.Forms.Button
		Me.txtMessage = New System.Windows.Forms.TextBox
		Me.lblMessage = New System.Windows.Forms.Label
		Me.cmbPort = New System.Windows.Forms.ComboBox
		Me.cmbType = New GXECombo.GECombo
		Me.lblPort = New System.Windows.Forms.Label
		Me.Picture1 = New System.Windows.Forms.PictureBox
		Me.lblType = New System.Windows.Forms.Label
		Me.fraDisplay.SuspendLayout()
		CType(Me.cmbType, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdHelp
		'
		Me.cmdHelp.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHelp.Location = New System.Drawing.Point(484, 177)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHelp.Size = New System.Drawing.Size(80, 27)
		Me.cmdHelp.TabIndex = 4
		Me.cmdHelp.Text = "cmdHelp"
		Me.cmdHelp.UseVisualStyleBackColor = True
		'
		'chkDisplay
		'
		Me.chkDisplay.AutoSize = True
		Me.chkDisplay.BackColor = System.Drawing.SystemColors.Control
		Me.chkDisplay.Checked = True
		Me.chkDisplay.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkDisplay.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDisplay.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDisplay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDisplay.Location = New System.Drawing.Point(20, 12)
		Me.chkDisplay.Name = "chkDisplay"
		Me.chkDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDisplay.Size = New System.Drawing.Size(86, 20)
		Me.chkDisplay.TabIndex = 0
		Me.chkDisplay.Text = "chkDisplay"
		Me.chkDisplay.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(398, 177)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "cmdCancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(312, 177)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(80, 27)
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "cmdOK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'fraDisplay
		'
		Me.fraDisplay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.fraDisplay.BackColor = System.Drawing.SystemColors.Control
		Me.fraDisplay.Controls.Add(Me.cmdTest)
		Me.fraDisplay.Controls.Add(Me.txtMessage)
		Me.fraDisplay.Controls.Add(Me.lblMessage)
		Me.fraDisplay.Controls.Add(Me.cmbPort)
		Me.fraDisplay.Controls.Add(Me.cmbType)
		Me.fraDisplay.Controls.Add(Me.lblPort)
		Me.fraDisplay.Controls.Add(Me.Picture1)
		Me.fraDisplay.Controls.Add(Me.lblType)
		Me.fraDisplay.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraDisplay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraDisplay.Location = New System.Drawing.Point(12, 15)
		Me.fraDisplay.Name = "fraDisplay"
		Me.fraDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraDisplay.Size = New System.Drawing.Size(552, 141)
		Me.fraDisplay.TabIndex = 1
		Me.fraDisplay.TabStop = False
		'
		'cmdTest
		'
		Me.cmdTest.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.cmdTest.Location = New System.Drawing.Point(462, 71)
		Me.cmdTest.Name = "cmdTest"
		Me.cmdTest.Size = New System.Drawing.Size(75, 23)
		Me.cmdTest.TabIndex = 10
		Me.cmdTest.Text = "Test"
		Me.cmdTest.UseVisualStyleBackColor = True
		'
		'txtMessage
		'
		Me.txtMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtMessage.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMessage.Location = New System.Drawing.Point(203, 102)
		Me.txtMessage.MaxLength = 40
		Me.txtMessage.Name = "txtMessage"
		Me.txtMessage.Size = New System.Drawing.Size(334, 22)
		Me.txtMessage.TabIndex = 9
		'
		'lblMessage
		'
		Me.lblMessage.AutoSize = True
		Me.lblMessage.BackColor = System.Drawing.SystemColors.Control
		Me.lblMessage.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMessage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMessage.Location = New System.Drawing.Point(16, 105)
		Me.lblMessage.Name = "lblMessage"
		Me.lblMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMessage.Size = New System.Drawing.Size(188, 16)
		Me.lblMessage.TabIndex = 8
		Me.lblMessage.Text = "Message de fin de transaction :"
		'
		'cmbPort
		'
		Me.cmbPort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbPort.BackColor = System.Drawing.SystemColors.Window
		Me.cmbPort.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPort.Font = New System.Drawing.Font("Courier New", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbPort.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbPort.Location = New System.Drawing.Point(203, 70)
		Me.cmbPort.Name = "cmbPort"
		Me.cmbPort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbPort.Size = New System.Drawing.Size(193, 25)
		Me.cmbPort.TabIndex = 3
		'
		'cmbType
		'
		Me.cmbType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbType.BoundText = ""
		Me.cmbType.DatabaseName = Nothing
		Me.cmbType.Domain = "0"
		Me.cmbType.EmptyAllowed = False
		Me.cmbType.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbType.FontSize = 10
		Me.cmbType.GEnabled = False
		Me.cmbType.Language = Nothing
		Me.cmbType.Location = New System.Drawing.Point(203, 39)
		Me.cmbType.Name = "cmbType"
		Me.cmbType.Size = New System.Drawing.Size(193, 24)
		Me.cmbType.TabIndex = 1
		'
		'lblPort
		'
		Me.lblPort.AutoSize = True
		Me.lblPort.BackColor = System.Drawing.SystemColors.Control
		Me.lblPort.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPort.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPort.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPort.Location = New System.Drawing.Point(16, 74)
		Me.lblPort.Name = "lblPort"
		Me.lblPort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPort.Size = New System.Drawing.Size(53, 16)
		Me.lblPort.TabIndex = 2
		Me.lblPort.Text = "lblPort :"
		'
		'Picture1
		'
		Me.Picture1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
		Me.Picture1.Location = New System.Drawing.Point(514, 13)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture1.Size = New System.Drawing.Size(32, 32)
		Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.Picture1.TabIndex = 7
		Me.Picture1.TabStop = False
		'
		'lblType
		'
		Me.lblType.AutoSize = True
		Me.lblType.BackColor = System.Drawing.SystemColors.Control
		Me.lblType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblType.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblType.Location = New System.Drawing.Point(16, 43)
		Me.lblType.Name = "lblType"
		Me.lblType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblType.Size = New System.Drawing.Size(58, 16)
		Me.lblType.TabIndex = 0
		Me.lblType.Text = "lblType :"
		'
		'frmDisplay
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(576, 216)
		Me.Controls.Add(Me.chkDisplay)
		Me.Controls.Add(Me.cmdHelp)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.fraDisplay)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(160, 165)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(413, 211)
		Me.Name = "frmDisplay"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "frmDisplay"
		Me.fraDisplay.ResumeLayout(False)
		Me.fraDisplay.PerformLayout()
		CType(Me.cmbType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents chkDisplay As System.Windows.Forms.CheckBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmbPort As System.Windows.Forms.ComboBox
	Public WithEvents cmbType As GXECombo.GECombo
	Public WithEvents lblPort As System.Windows.Forms.Label
	Public WithEvents lblType As System.Windows.Forms.Label
	Public WithEvents fraDisplay As System.Windows.Forms.GroupBox
	Friend WithEvents txtMessage As System.Windows.Forms.TextBox
	Public WithEvents lblMessage As System.Windows.Forms.Label
	Friend WithEvents cmdTest As System.Windows.Forms.Button
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
#End Region 
End Class
