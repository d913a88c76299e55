Partial Class frmACSkiHourCredit
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmACSkiHourCredit))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fraId = New System.Windows.Forms.GroupBox()
		Me.picHour = New System.Windows.Forms.PictureBox()
		Me.lblDomain = New System.Windows.Forms.Label()
		Me.lblSDInternalRef = New System.Windows.Forms.Label()
		Me.lblNum = New System.Windows.Forms.Label()
		Me.lblSDDomain = New System.Windows.Forms.Label()
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdHelp = New System.Windows.Forms.Button()
		Me.mskHour = New GXNumeric.GNumeric()
		Me.mskUnit = New GXNumeric.GNumeric()
		Me.GEcboRef = New GXECombo.GECombo()
		Me.lblHour = New System.Windows.Forms.Label()
		Me.lblNumHour = New System.Windows.Forms.Label()
		Me.lblRefUnit = New System.Windows.Forms.Label()
		Me.fraId.SuspendLayout()
		CType(Me.picHour, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mskHour, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'fraId
		'
		Me.fraId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.fraId.BackColor = System.Drawing.SystemColors.Control
		Me.fraId.Controls.Add(Me.picHour)
		Me.fraId.Controls.Add(Me.lblDomain)
		Me.fraId.Controls.Add(Me.lblSDInternalRef)
		Me.fraId.Controls.Add(Me.lblNum)
		Me.fraId.Controls.Add(Me.lblSDDomain)
		Me.fraId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraId.Location = New System.Drawing.Point(5, 0)
		Me.fraId.Name = "fraId"
		Me.fraId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraId.Size = New System.Drawing.Size(409, 64)
		Me.fraId.TabIndex = 0
		Me.fraId.TabStop = False
		Me.fraId.Text = "Identification"
		Me.fraId.UseCompatibleTextRendering = True
		'
		'picHour
		'
		Me.picHour.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.picHour.BackColor = System.Drawing.SystemColors.Control
		Me.picHour.Cursor = System.Windows.Forms.Cursors.Default
		Me.picHour.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picHour.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picHour.Image = CType(resources.GetObject("picHour.Image"), System.Drawing.Image)
		Me.picHour.Location = New System.Drawing.Point(371, 22)
		Me.picHour.Name = "picHour"
		Me.picHour.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picHour.Size = New System.Drawing.Size(32, 32)
		Me.picHour.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picHour.TabIndex = 5
		Me.picHour.TabStop = False
		'
		'lblDomain
		'
		Me.lblDomain.AutoSize = True
		Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
		Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDomain.Location = New System.Drawing.Point(141, 30)
		Me.lblDomain.Name = "lblDomain"
		Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDomain.Size = New System.Drawing.Size(67, 16)
		Me.lblDomain.TabIndex = 2
		Me.lblDomain.Text = "Domaine :"
		'
		'lblSDInternalRef
		'
		Me.lblSDInternalRef.AutoSize = True
		Me.lblSDInternalRef.BackColor = System.Drawing.SystemColors.Control
		Me.lblSDInternalRef.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSDInternalRef.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
		Me.lblSDInternalRef.ForeColor = System.Drawing.Color.Navy
		Me.lblSDInternalRef.Location = New System.Drawing.Point(30, 30)
		Me.lblSDInternalRef.Name = "lblSDInternalRef"
		Me.lblSDInternalRef.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSDInternalRef.Size = New System.Drawing.Size(99, 16)
		Me.lblSDInternalRef.TabIndex = 1
		Me.lblSDInternalRef.Text = "SDInternalRef"
		'
		'lblNum
		'
		Me.lblNum.AutoSize = True
		Me.lblNum.BackColor = System.Drawing.SystemColors.Control
		Me.lblNum.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNum.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNum.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNum.Location = New System.Drawing.Point(6, 30)
		Me.lblNum.Name = "lblNum"
		Me.lblNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNum.Size = New System.Drawing.Size(31, 16)
		Me.lblNum.TabIndex = 0
		Me.lblNum.Text = "N° :"
		'
		'lblSDDomain
		'
		Me.lblSDDomain.AutoSize = True
		Me.lblSDDomain.BackColor = System.Drawing.SystemColors.Control
		Me.lblSDDomain.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSDDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
		Me.lblSDDomain.ForeColor = System.Drawing.Color.Navy
		Me.lblSDDomain.Location = New System.Drawing.Point(207, 30)
		Me.lblSDDomain.Name = "lblSDDomain"
		Me.lblSDDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSDDomain.Size = New System.Drawing.Size(72, 16)
		Me.lblSDDomain.TabIndex = 3
		Me.lblSDDomain.Text = "SDDomain"
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(162, 196)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(80, 27)
		Me.cmdOK.TabIndex = 7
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
		Me.cmdCancel.Location = New System.Drawing.Point(248, 196)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
		Me.cmdCancel.TabIndex = 8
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
		Me.cmdHelp.Location = New System.Drawing.Point(334, 196)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHelp.Size = New System.Drawing.Size(80, 27)
		Me.cmdHelp.TabIndex = 9
		Me.cmdHelp.Text = "A&ide"
		Me.cmdHelp.UseVisualStyleBackColor = True
		'
		'mskHour
		'
		Me.mskHour.BackColor = System.Drawing.SystemColors.Window
		Me.mskHour.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mskHour.FontSize = CType(10, Short)
		Me.mskHour.GAllowEmpty = False
		Me.mskHour.GEnabled = True
		Me.mskHour.Location = New System.Drawing.Point(123, 95)
		Me.mskHour.Name = "mskHour"
		Me.mskHour.Negative = False
		Me.mskHour.Size = New System.Drawing.Size(73, 23)
		Me.mskHour.TabIndex = 2
		Me.mskHour.ViewFormat = ""
		'
		'mskUnit
		'
		Me.mskUnit.BackColor = System.Drawing.SystemColors.Window
		Me.mskUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mskUnit.FontSize = CType(10, Short)
		Me.mskUnit.GAllowEmpty = False
		Me.mskUnit.GEnabled = True
		Me.mskUnit.Location = New System.Drawing.Point(123, 144)
		Me.mskUnit.Name = "mskUnit"
		Me.mskUnit.Negative = False
		Me.mskUnit.Size = New System.Drawing.Size(73, 23)
		Me.mskUnit.TabIndex = 5
		Me.mskUnit.ViewFormat = ""
		'
		'GEcboRef
		'
		Me.GEcboRef.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GEcboRef.BoundText = ""
		Me.GEcboRef.DatabaseName = Nothing
		Me.GEcboRef.Domain = "0"
		Me.GEcboRef.EmptyAllowed = False
		Me.GEcboRef.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GEcboRef.FontSize = 10
		Me.GEcboRef.GEnabled = True
		Me.GEcboRef.Language = Nothing
		Me.GEcboRef.Location = New System.Drawing.Point(203, 143)
		Me.GEcboRef.Name = "GEcboRef"
		Me.GEcboRef.Size = New System.Drawing.Size(211, 24)
		Me.GEcboRef.TabIndex = 6
		'
		'lblHour
		'
		Me.lblHour.AutoSize = True
		Me.lblHour.BackColor = System.Drawing.SystemColors.Control
		Me.lblHour.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHour.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHour.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHour.Location = New System.Drawing.Point(219, 99)
		Me.lblHour.Name = "lblHour"
		Me.lblHour.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHour.Size = New System.Drawing.Size(57, 16)
		Me.lblHour.TabIndex = 3
		Me.lblHour.Text = "heure(s)"
		'
		'lblNumHour
		'
		Me.lblNumHour.AutoSize = True
		Me.lblNumHour.BackColor = System.Drawing.SystemColors.Control
		Me.lblNumHour.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNumHour.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNumHour.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNumHour.Location = New System.Drawing.Point(11, 99)
		Me.lblNumHour.Name = "lblNumHour"
		Me.lblNumHour.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNumHour.Size = New System.Drawing.Size(46, 16)
		Me.lblNumHour.TabIndex = 1
		Me.lblNumHour.Text = "Avoir :"
		'
		'lblRefUnit
		'
		Me.lblRefUnit.AutoSize = True
		Me.lblRefUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblRefUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRefUnit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRefUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRefUnit.Location = New System.Drawing.Point(11, 148)
		Me.lblRefUnit.Name = "lblRefUnit"
		Me.lblRefUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRefUnit.Size = New System.Drawing.Size(88, 16)
		Me.lblRefUnit.TabIndex = 4
		Me.lblRefUnit.Text = "Expire après :"
		'
		'frmACSkiHourCredit
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(420, 235)
		Me.Controls.Add(Me.fraId)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdHelp)
		Me.Controls.Add(Me.mskHour)
		Me.Controls.Add(Me.mskUnit)
		Me.Controls.Add(Me.GEcboRef)
		Me.Controls.Add(Me.lblHour)
		Me.Controls.Add(Me.lblNumHour)
		Me.Controls.Add(Me.lblRefUnit)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(428, 269)
		Me.Name = "frmACSkiHourCredit"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Crédit horaire -"
		Me.fraId.ResumeLayout(False)
		Me.fraId.PerformLayout()
		CType(Me.picHour, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mskHour, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents picHour As System.Windows.Forms.PictureBox
    Public WithEvents lblDomain As System.Windows.Forms.Label
    Public WithEvents lblSDInternalRef As System.Windows.Forms.Label
    Public WithEvents lblNum As System.Windows.Forms.Label
    Public WithEvents lblSDDomain As System.Windows.Forms.Label
    Public WithEvents fraId As System.Windows.Forms.GroupBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents mskHour As GXNumeric.GNumeric
    Public WithEvents mskUnit As GXNumeric.GNumeric
    Public WithEvents GEcboRef As GXECombo.GECombo
    Public WithEvents lblHour As System.Windows.Forms.Label
    Public WithEvents lblNumHour As System.Windows.Forms.Label
    Public WithEvents lblRefUnit As System.Windows.Forms.Label
#End Region
End Class
