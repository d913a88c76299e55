Option Strict Off
Option Explicit On
Partial Class frmNewACSkiValidity
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents picBoy As System.Windows.Forms.PictureBox
	Public WithEvents lblLawControl As System.Windows.Forms.Label
	Public WithEvents lblDomain As System.Windows.Forms.Label
	Public WithEvents fraId As System.Windows.Forms.GroupBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cboLawControl As System.Windows.Forms.ComboBox
	Friend WithEvents cboDomain As System.Windows.Forms.ComboBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewACSkiValidity))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fraId = New System.Windows.Forms.GroupBox
		Me.cboDomain = New System.Windows.Forms.ComboBox
		Me.cboLawControl = New System.Windows.Forms.ComboBox
		Me.picBoy = New System.Windows.Forms.PictureBox
		Me.lblLawControl = New System.Windows.Forms.Label
		Me.lblDomain = New System.Windows.Forms.Label
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.fraId.SuspendLayout()
		CType(Me.picBoy, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'fraId
		'
		Me.fraId.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right)
		Me.fraId.BackColor = System.Drawing.SystemColors.Control
		Me.fraId.Controls.Add(Me.cboDomain)
		Me.fraId.Controls.Add(Me.cboLawControl)
		Me.fraId.Controls.Add(Me.picBoy)
		Me.fraId.Controls.Add(Me.lblLawControl)
		Me.fraId.Controls.Add(Me.lblDomain)
		Me.fraId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraId.Location = New System.Drawing.Point(10, 0)
		Me.fraId.Name = "fraId"
		Me.fraId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraId.Size = New System.Drawing.Size(451, 130)
		Me.fraId.TabIndex = 0
		Me.fraId.TabStop = False
		Me.fraId.Text = "Identification"
		Me.fraId.UseCompatibleTextRendering = True
		'
		'cboDomain
		'
		Me.cboDomain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboDomain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDomain.FormattingEnabled = True
		Me.cboDomain.Location = New System.Drawing.Point(145, 41)
		Me.cboDomain.Name = "cboDomain"
		Me.cboDomain.Size = New System.Drawing.Size(245, 24)
		Me.cboDomain.TabIndex = 2
		'
		'cboLawControl
		'
		Me.cboLawControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboLawControl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboLawControl.FormattingEnabled = True
		Me.cboLawControl.Location = New System.Drawing.Point(145, 78)
		Me.cboLawControl.Name = "cboLawControl"
		Me.cboLawControl.Size = New System.Drawing.Size(296, 24)
		Me.cboLawControl.TabIndex = 4
		'
		'picBoy
		'
		Me.picBoy.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.picBoy.Cursor = System.Windows.Forms.Cursors.Default
		Me.picBoy.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picBoy.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picBoy.Image = CType(resources.GetObject("picBoy.Image"), System.Drawing.Image)
		Me.picBoy.Location = New System.Drawing.Point(409, 17)
		Me.picBoy.Name = "picBoy"
		Me.picBoy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picBoy.Size = New System.Drawing.Size(32, 32)
		Me.picBoy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picBoy.TabIndex = 7
		Me.picBoy.TabStop = False
		'
		'lblLawControl
		'
		Me.lblLawControl.AutoSize = True
		Me.lblLawControl.BackColor = System.Drawing.SystemColors.Control
		Me.lblLawControl.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLawControl.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLawControl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLawControl.Location = New System.Drawing.Point(6, 81)
		Me.lblLawControl.Name = "lblLawControl"
		Me.lblLawControl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLawControl.Size = New System.Drawing.Size(101, 16)
		Me.lblLawControl.TabIndex = 3
		Me.lblLawControl.Text = "Loi de contrôle :"
		'
		'lblDomain
		'
		Me.lblDomain.AutoSize = True
		Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
		Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDomain.Location = New System.Drawing.Point(6, 44)
		Me.lblDomain.Name = "lblDomain"
		Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDomain.Size = New System.Drawing.Size(67, 16)
		Me.lblDomain.TabIndex = 1
		Me.lblDomain.Text = "Domaine :"
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(295, 143)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(80, 27)
		Me.cmdOK.TabIndex = 5
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(381, 143)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
		Me.cmdCancel.TabIndex = 6
		Me.cmdCancel.Text = "&Annuler"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'frmNewACSkiValidity
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(473, 182)
		Me.Controls.Add(Me.fraId)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdCancel)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(481, 216)
		Me.Name = "frmNewACSkiValidity"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Validité - Nouveau"
		Me.fraId.ResumeLayout(False)
		Me.fraId.PerformLayout()
		CType(Me.picBoy, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
