Option Strict Off
Option Explicit On
Partial Class frmACSkiPointCredit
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

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmACSkiPointCredit))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkOverhaul = New System.Windows.Forms.CheckBox
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.fraId = New System.Windows.Forms.GroupBox
        Me.picPoint = New System.Windows.Forms.PictureBox
        Me.lblSDDomain = New System.Windows.Forms.Label
        Me.lblDomain = New System.Windows.Forms.Label
        Me.lblNum = New System.Windows.Forms.Label
        Me.lblSDInternalRef = New System.Windows.Forms.Label
        Me.mskPoint = New GXNumeric.GNumeric
        Me.GEcboEndValidity = New GXECombo.GECombo
        Me.mskUnit = New GXNumeric.GNumeric
        Me.GEcboRef = New GXECombo.GECombo
        Me.lblRefUnit = New System.Windows.Forms.Label
        Me.lblEndValidity = New System.Windows.Forms.Label
        Me.lblNumPoint = New System.Windows.Forms.Label
        Me.fraId.SuspendLayout()
        CType(Me.picPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GEcboEndValidity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkOverhaul
        '
        Me.chkOverhaul.AutoSize = True
        Me.chkOverhaul.BackColor = System.Drawing.SystemColors.Control
        Me.chkOverhaul.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOverhaul.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOverhaul.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOverhaul.Location = New System.Drawing.Point(144, 120)
        Me.chkOverhaul.Name = "chkOverhaul"
        Me.chkOverhaul.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOverhaul.Size = New System.Drawing.Size(202, 20)
        Me.chkOverhaul.TabIndex = 8
        Me.chkOverhaul.Text = "Peut dépasser la valeur initiale"
        Me.chkOverhaul.UseVisualStyleBackColor = False
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(336, 243)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(80, 27)
        Me.cmdHelp.TabIndex = 16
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
        Me.cmdCancel.Location = New System.Drawing.Point(250, 243)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
        Me.cmdCancel.TabIndex = 15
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
        Me.cmdOK.Location = New System.Drawing.Point(164, 243)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 27)
        Me.cmdOK.TabIndex = 14
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'fraId
        '
        Me.fraId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraId.BackColor = System.Drawing.SystemColors.Control
        Me.fraId.Controls.Add(Me.picPoint)
        Me.fraId.Controls.Add(Me.lblSDDomain)
        Me.fraId.Controls.Add(Me.lblDomain)
        Me.fraId.Controls.Add(Me.lblNum)
        Me.fraId.Controls.Add(Me.lblSDInternalRef)
        Me.fraId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraId.Location = New System.Drawing.Point(7, 0)
        Me.fraId.Name = "fraId"
        Me.fraId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraId.Size = New System.Drawing.Size(409, 64)
        Me.fraId.TabIndex = 0
        Me.fraId.TabStop = False
        Me.fraId.Text = "Identification"
        Me.fraId.UseCompatibleTextRendering = True
        '
        'picPoint
        '
        Me.picPoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picPoint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPoint.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picPoint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPoint.Image = CType(resources.GetObject("picPoint.Image"), System.Drawing.Image)
        Me.picPoint.Location = New System.Drawing.Point(368, 21)
        Me.picPoint.Name = "picPoint"
        Me.picPoint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPoint.Size = New System.Drawing.Size(32, 32)
        Me.picPoint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPoint.TabIndex = 5
        Me.picPoint.TabStop = False
        '
        'lblSDDomain
        '
        Me.lblSDDomain.AutoSize = True
        Me.lblSDDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDDomain.ForeColor = System.Drawing.Color.Navy
        Me.lblSDDomain.Location = New System.Drawing.Point(208, 28)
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
        Me.lblDomain.Location = New System.Drawing.Point(138, 28)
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
        Me.lblNum.Location = New System.Drawing.Point(9, 28)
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
        Me.lblSDInternalRef.Location = New System.Drawing.Point(37, 28)
        Me.lblSDInternalRef.Name = "lblSDInternalRef"
        Me.lblSDInternalRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDInternalRef.Size = New System.Drawing.Size(99, 16)
        Me.lblSDInternalRef.TabIndex = 2
        Me.lblSDInternalRef.Text = "SDInternalRef"
        '
        'mskPoint
        '
        Me.mskPoint.BackColor = System.Drawing.SystemColors.Window
        Me.mskPoint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskPoint.FontSize = CType(10, Short)
        Me.mskPoint.GAllowEmpty = False
        Me.mskPoint.GEnabled = True
        Me.mskPoint.Location = New System.Drawing.Point(144, 84)
        Me.mskPoint.Name = "mskPoint"
        Me.mskPoint.Negative = False
        Me.mskPoint.Size = New System.Drawing.Size(73, 23)
        Me.mskPoint.TabIndex = 7
        Me.mskPoint.ViewFormat = ""
        '
        'GEcboEndValidity
        '
        Me.GEcboEndValidity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GEcboEndValidity.BoundText = ""
        Me.GEcboEndValidity.DatabaseName = Nothing
        Me.GEcboEndValidity.Domain = "0"
        Me.GEcboEndValidity.EmptyAllowed = False
        Me.GEcboEndValidity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GEcboEndValidity.FontSize = 10
        Me.GEcboEndValidity.GEnabled = True
        Me.GEcboEndValidity.Language = Nothing
        Me.GEcboEndValidity.Location = New System.Drawing.Point(144, 191)
        Me.GEcboEndValidity.Name = "GEcboEndValidity"
        Me.GEcboEndValidity.Size = New System.Drawing.Size(232, 24)
        Me.GEcboEndValidity.TabIndex = 13
        '
        'mskUnit
        '
        Me.mskUnit.BackColor = System.Drawing.SystemColors.Window
        Me.mskUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskUnit.FontSize = CType(10, Short)
        Me.mskUnit.GAllowEmpty = False
        Me.mskUnit.GEnabled = True
        Me.mskUnit.Location = New System.Drawing.Point(144, 152)
        Me.mskUnit.Name = "mskUnit"
        Me.mskUnit.Negative = False
        Me.mskUnit.Size = New System.Drawing.Size(70, 23)
        Me.mskUnit.TabIndex = 10
        Me.mskUnit.ViewFormat = ""
        '
        'GEcboRef
        '
        Me.GEcboRef.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GEcboRef.BoundText = ""
        Me.GEcboRef.DatabaseName = Nothing
        Me.GEcboRef.Domain = "0"
        Me.GEcboRef.EmptyAllowed = False
        Me.GEcboRef.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GEcboRef.FontSize = 10
        Me.GEcboRef.GEnabled = True
        Me.GEcboRef.Language = Nothing
        Me.GEcboRef.Location = New System.Drawing.Point(219, 151)
        Me.GEcboRef.Name = "GEcboRef"
        Me.GEcboRef.Size = New System.Drawing.Size(157, 24)
        Me.GEcboRef.TabIndex = 11
        '
        'lblRefUnit
        '
        Me.lblRefUnit.AutoSize = True
        Me.lblRefUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefUnit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefUnit.Location = New System.Drawing.Point(9, 155)
        Me.lblRefUnit.Name = "lblRefUnit"
        Me.lblRefUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefUnit.Size = New System.Drawing.Size(88, 16)
        Me.lblRefUnit.TabIndex = 9
        Me.lblRefUnit.Text = "Expire après :"
        '
        'lblEndValidity
        '
        Me.lblEndValidity.AutoSize = True
        Me.lblEndValidity.BackColor = System.Drawing.SystemColors.Control
        Me.lblEndValidity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEndValidity.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndValidity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndValidity.Location = New System.Drawing.Point(9, 195)
        Me.lblEndValidity.Name = "lblEndValidity"
        Me.lblEndValidity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEndValidity.Size = New System.Drawing.Size(122, 16)
        Me.lblEndValidity.TabIndex = 12
        Me.lblEndValidity.Text = "Periode de validité :"
        '
        'lblNumPoint
        '
        Me.lblNumPoint.AutoSize = True
        Me.lblNumPoint.BackColor = System.Drawing.SystemColors.Control
        Me.lblNumPoint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumPoint.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumPoint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumPoint.Location = New System.Drawing.Point(9, 88)
        Me.lblNumPoint.Name = "lblNumPoint"
        Me.lblNumPoint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumPoint.Size = New System.Drawing.Size(118, 16)
        Me.lblNumPoint.TabIndex = 6
        Me.lblNumPoint.Text = "Nombre de points :"
        '
        'frmACSkiPointCredit
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(422, 282)
        Me.Controls.Add(Me.chkOverhaul)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.fraId)
        Me.Controls.Add(Me.mskPoint)
        Me.Controls.Add(Me.GEcboEndValidity)
        Me.Controls.Add(Me.mskUnit)
        Me.Controls.Add(Me.GEcboRef)
        Me.Controls.Add(Me.lblRefUnit)
        Me.Controls.Add(Me.lblEndValidity)
        Me.Controls.Add(Me.lblNumPoint)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(430, 316)
        Me.Name = "frmACSkiPointCredit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crédit Point -"
        Me.fraId.ResumeLayout(False)
        Me.fraId.PerformLayout()
        CType(Me.picPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GEcboEndValidity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkOverhaul As System.Windows.Forms.CheckBox
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents picPoint As System.Windows.Forms.PictureBox
	Public WithEvents lblSDDomain As System.Windows.Forms.Label
	Public WithEvents lblDomain As System.Windows.Forms.Label
	Public WithEvents lblNum As System.Windows.Forms.Label
	Public WithEvents lblSDInternalRef As System.Windows.Forms.Label
	Public WithEvents fraId As System.Windows.Forms.GroupBox
	Public WithEvents mskPoint As GXNumeric.GNumeric
    Public WithEvents GEcboEndValidity As GXECombo.GECombo
    Public WithEvents mskUnit As GXNumeric.GNumeric
    Public WithEvents GEcboRef As GXECombo.GECombo
	Public WithEvents lblRefUnit As System.Windows.Forms.Label
    Public WithEvents lblEndValidity As System.Windows.Forms.Label
    Public WithEvents lblNumPoint As System.Windows.Forms.Label
#End Region
End Class
