Option Strict Off
Option Explicit On
Partial Class frmNewACSkiCustomerType
	Inherits System.Windows.Forms.Form
	
	Public Sub New()
		InitializeComponent()
	End Sub
	
	'Form overrides dispose to clean up the component list.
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents picBoy As System.Windows.Forms.PictureBox
	Public WithEvents GcboDomain As GXCombo.GCombo
	Public WithEvents lblDomain As System.Windows.Forms.Label
	Public WithEvents fraId As System.Windows.Forms.GroupBox
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewACSkiCustomerType))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.fraId = New System.Windows.Forms.GroupBox
		Me.picBoy = New System.Windows.Forms.PictureBox
		Me.GcboDomain = New GXCombo.GCombo
		Me.lblDomain = New System.Windows.Forms.Label
		Me.fraId.SuspendLayout()
		CType(Me.picBoy, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(276, 103)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
		Me.cmdCancel.TabIndex = 3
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
		Me.cmdOK.Location = New System.Drawing.Point(190, 103)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(80, 27)
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'fraId
		'
		Me.fraId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.fraId.BackColor = System.Drawing.SystemColors.Control
		Me.fraId.Controls.Add(Me.picBoy)
		Me.fraId.Controls.Add(Me.GcboDomain)
		Me.fraId.Controls.Add(Me.lblDomain)
		Me.fraId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraId.Location = New System.Drawing.Point(11, 0)
		Me.fraId.Name = "fraId"
		Me.fraId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraId.Size = New System.Drawing.Size(346, 85)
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
		Me.picBoy.Location = New System.Drawing.Point(299, 32)
		Me.picBoy.Name = "picBoy"
		Me.picBoy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picBoy.Size = New System.Drawing.Size(32, 32)
		Me.picBoy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picBoy.TabIndex = 4
		Me.picBoy.TabStop = False
		'
		'GcboDomain
		'
		Me.GcboDomain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GcboDomain.BackColor = System.Drawing.SystemColors.Window
		Me.GcboDomain.BoundColumn = Nothing
		Me.GcboDomain.BoundText = ""
		Me.GcboDomain.DSN = Nothing
		Me.GcboDomain.FontSize = CType(10, Short)
		Me.GcboDomain.GEnabled = True
		Me.GcboDomain.ListField = Nothing
		Me.GcboDomain.Location = New System.Drawing.Point(90, 36)
		Me.GcboDomain.Mask = Nothing
		Me.GcboDomain.MaxLength = CType(0, Short)
		Me.GcboDomain.Name = "GcboDomain"
		Me.GcboDomain.SelectedIndex = -1
		Me.GcboDomain.Size = New System.Drawing.Size(199, 24)
		Me.GcboDomain.SQL = Nothing
		Me.GcboDomain.TabIndex = 5
		Me.GcboDomain.Tabul = True
		Me.GcboDomain.TextProportion = 0.16
		Me.GcboDomain.UpperLower = False
		Me.GcboDomain.VisibleText = False
		'
		'lblDomain
		'
		Me.lblDomain.AutoSize = True
		Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
		Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDomain.Location = New System.Drawing.Point(10, 40)
		Me.lblDomain.Name = "lblDomain"
		Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDomain.Size = New System.Drawing.Size(67, 16)
		Me.lblDomain.TabIndex = 1
		Me.lblDomain.Text = "Domaine :"
		'
		'frmNewACSkiCustomerType
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(368, 142)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.fraId)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(376, 176)
		Me.Name = "frmNewACSkiCustomerType"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Catégorie de clientèle - Nouveau"
		Me.fraId.ResumeLayout(False)
		Me.fraId.PerformLayout()
		CType(Me.picBoy, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

End Sub
End Class
