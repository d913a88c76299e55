Option Strict Off
Option Explicit On
Partial Class frmACSkiFreeTimeCredit

    'Superclasses don't expose any non default constructors, but VB6 always
    'called the implicit default constructor From Form.  By calling the
    'default constructor here, you will automatically propagate any
    'constructors exposed in your superclass that have identical argument
    'lists to those exposed by the default constructor in your form superclass.
    'If you add a constructor with an argument list that is unique (not the
    'same as the default constructor or any argument list exposed by constructors
    'in your superclass, simply delete this constructor declaration.
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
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
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkInsurance As System.Windows.Forms.CheckBox
    Public WithEvents lblSDInternalRef As System.Windows.Forms.Label
    Public WithEvents lblNum As System.Windows.Forms.Label
    Public WithEvents lblDomain As System.Windows.Forms.Label
    Public WithEvents lblSDDomain As System.Windows.Forms.Label
    Public WithEvents fraId As System.Windows.Forms.GroupBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents chkOverhaul As System.Windows.Forms.CheckBox
    Public WithEvents mskInsurance As GXNumeric.GNumeric
    Public WithEvents GEcboEndValidity As GXECombo.GECombo
    Public WithEvents mskUnit As GXNumeric.GNumeric
    Public WithEvents GEcboRef As GXECombo.GECombo
    Public WithEvents lblInsurance As System.Windows.Forms.Label
    Public WithEvents lblEndValidity As System.Windows.Forms.Label
    Public WithEvents lblRefUnit As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmACSkiFreeTimeCredit))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.chkInsurance = New System.Windows.Forms.CheckBox
        Me.fraId = New System.Windows.Forms.GroupBox
        Me.Picture2 = New System.Windows.Forms.PictureBox
        Me.lblSDInternalRef = New System.Windows.Forms.Label
        Me.lblNum = New System.Windows.Forms.Label
        Me.lblDomain = New System.Windows.Forms.Label
        Me.lblSDDomain = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.chkOverhaul = New System.Windows.Forms.CheckBox
        Me.mskInsurance = New GXNumeric.GNumeric
        Me.GEcboEndValidity = New GXECombo.GECombo
        Me.mskUnit = New GXNumeric.GNumeric
        Me.GEcboRef = New GXECombo.GECombo
        Me.lblInsurance = New System.Windows.Forms.Label
        Me.lblEndValidity = New System.Windows.Forms.Label
        Me.lblRefUnit = New System.Windows.Forms.Label
        Me.fraId.SuspendLayout()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskInsurance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GEcboEndValidity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkInsurance
        '
        Me.chkInsurance.AutoSize = True
        Me.chkInsurance.BackColor = System.Drawing.SystemColors.Control
        Me.chkInsurance.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkInsurance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInsurance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInsurance.Location = New System.Drawing.Point(256, 86)
        Me.chkInsurance.Name = "chkInsurance"
        Me.chkInsurance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInsurance.Size = New System.Drawing.Size(86, 20)
        Me.chkInsurance.TabIndex = 8
        Me.chkInsurance.Text = "Assurance"
        Me.chkInsurance.UseVisualStyleBackColor = False
        '
        'fraId
        '
        Me.fraId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraId.BackColor = System.Drawing.SystemColors.Control
        Me.fraId.Controls.Add(Me.Picture2)
        Me.fraId.Controls.Add(Me.lblSDInternalRef)
        Me.fraId.Controls.Add(Me.lblNum)
        Me.fraId.Controls.Add(Me.lblDomain)
        Me.fraId.Controls.Add(Me.lblSDDomain)
        Me.fraId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraId.Location = New System.Drawing.Point(6, 0)
        Me.fraId.Name = "fraId"
        Me.fraId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraId.Size = New System.Drawing.Size(409, 64)
        Me.fraId.TabIndex = 0
        Me.fraId.TabStop = False
        Me.fraId.Text = "Identification"
        Me.fraId.UseCompatibleTextRendering = True
        '
        'Picture2
        '
        Me.Picture2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Picture2.BackColor = System.Drawing.SystemColors.Control
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture2.Image = CType(resources.GetObject("Picture2.Image"), System.Drawing.Image)
        Me.Picture2.Location = New System.Drawing.Point(365, 20)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2.Size = New System.Drawing.Size(32, 32)
        Me.Picture2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Picture2.TabIndex = 6
        Me.Picture2.TabStop = False
        '
        'lblSDInternalRef
        '
        Me.lblSDInternalRef.AutoSize = True
        Me.lblSDInternalRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDInternalRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDInternalRef.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDInternalRef.ForeColor = System.Drawing.Color.Navy
        Me.lblSDInternalRef.Location = New System.Drawing.Point(36, 30)
        Me.lblSDInternalRef.Name = "lblSDInternalRef"
        Me.lblSDInternalRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDInternalRef.Size = New System.Drawing.Size(99, 16)
        Me.lblSDInternalRef.TabIndex = 2
        Me.lblSDInternalRef.Text = "SDInternalRef"
        '
        'lblNum
        '
        Me.lblNum.AutoSize = True
        Me.lblNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNum.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNum.Location = New System.Drawing.Point(9, 30)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum.Size = New System.Drawing.Size(31, 16)
        Me.lblNum.TabIndex = 1
        Me.lblNum.Text = "N° :"
        '
        'lblDomain
        '
        Me.lblDomain.AutoSize = True
        Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDomain.Location = New System.Drawing.Point(123, 30)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDomain.Size = New System.Drawing.Size(67, 16)
        Me.lblDomain.TabIndex = 3
        Me.lblDomain.Text = "Domaine :"
        '
        'lblSDDomain
        '
        Me.lblSDDomain.AutoSize = True
        Me.lblSDDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDDomain.ForeColor = System.Drawing.Color.Navy
        Me.lblSDDomain.Location = New System.Drawing.Point(189, 30)
        Me.lblSDDomain.Name = "lblSDDomain"
        Me.lblSDDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDDomain.Size = New System.Drawing.Size(72, 16)
        Me.lblSDDomain.TabIndex = 4
        Me.lblSDDomain.Text = "SDDomain"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(163, 239)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 27)
        Me.cmdOK.TabIndex = 15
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
        Me.cmdCancel.Location = New System.Drawing.Point(249, 239)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
        Me.cmdCancel.TabIndex = 16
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
        Me.cmdHelp.Location = New System.Drawing.Point(335, 239)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(80, 27)
        Me.cmdHelp.TabIndex = 17
        Me.cmdHelp.Text = "A&ide"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.Visible = False
        '
        'chkOverhaul
        '
        Me.chkOverhaul.AutoSize = True
        Me.chkOverhaul.BackColor = System.Drawing.SystemColors.Control
        Me.chkOverhaul.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOverhaul.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOverhaul.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOverhaul.Location = New System.Drawing.Point(160, 120)
        Me.chkOverhaul.Name = "chkOverhaul"
        Me.chkOverhaul.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOverhaul.Size = New System.Drawing.Size(202, 20)
        Me.chkOverhaul.TabIndex = 9
        Me.chkOverhaul.Text = "Peut dépasser la valeur initiale"
        Me.chkOverhaul.UseVisualStyleBackColor = False
        Me.chkOverhaul.Visible = False
        '
        'mskInsurance
        '
        Me.mskInsurance.BackColor = System.Drawing.SystemColors.Window
        Me.mskInsurance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskInsurance.FontSize = 10
        Me.mskInsurance.GAllowEmpty = False
        Me.mskInsurance.GEnabled = True
        Me.mskInsurance.Location = New System.Drawing.Point(160, 85)
        Me.mskInsurance.Name = "mskInsurance"
        Me.mskInsurance.Negative = False
        Me.mskInsurance.Size = New System.Drawing.Size(73, 23)
        Me.mskInsurance.TabIndex = 7
        Me.mskInsurance.ViewFormat = ""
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
        Me.GEcboEndValidity.Location = New System.Drawing.Point(160, 191)
        Me.GEcboEndValidity.Name = "GEcboEndValidity"
        Me.GEcboEndValidity.Size = New System.Drawing.Size(255, 24)
        Me.GEcboEndValidity.TabIndex = 14
        '
        'mskUnit
        '
        Me.mskUnit.BackColor = System.Drawing.SystemColors.Window
        Me.mskUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskUnit.FontSize = 10
        Me.mskUnit.GAllowEmpty = False
        Me.mskUnit.GEnabled = True
        Me.mskUnit.Location = New System.Drawing.Point(160, 151)
        Me.mskUnit.Name = "mskUnit"
        Me.mskUnit.Negative = False
        Me.mskUnit.Size = New System.Drawing.Size(70, 23)
        Me.mskUnit.TabIndex = 11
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
        Me.GEcboRef.Location = New System.Drawing.Point(232, 150)
        Me.GEcboRef.Name = "GEcboRef"
        Me.GEcboRef.Size = New System.Drawing.Size(183, 24)
        Me.GEcboRef.TabIndex = 12
        '
        'lblInsurance
        '
        Me.lblInsurance.AutoSize = True
        Me.lblInsurance.BackColor = System.Drawing.SystemColors.Control
        Me.lblInsurance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInsurance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInsurance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInsurance.Location = New System.Drawing.Point(8, 88)
        Me.lblInsurance.Name = "lblInsurance"
        Me.lblInsurance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInsurance.Size = New System.Drawing.Size(145, 16)
        Me.lblInsurance.TabIndex = 6
        Me.lblInsurance.Text = "Compteur d'assurance :"
        '
        'lblEndValidity
        '
        Me.lblEndValidity.AutoSize = True
        Me.lblEndValidity.BackColor = System.Drawing.SystemColors.Control
        Me.lblEndValidity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEndValidity.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndValidity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndValidity.Location = New System.Drawing.Point(8, 195)
        Me.lblEndValidity.Name = "lblEndValidity"
        Me.lblEndValidity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEndValidity.Size = New System.Drawing.Size(122, 16)
        Me.lblEndValidity.TabIndex = 13
        Me.lblEndValidity.Text = "Periode de validité :"
        '
        'lblRefUnit
        '
        Me.lblRefUnit.AutoSize = True
        Me.lblRefUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefUnit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefUnit.Location = New System.Drawing.Point(8, 154)
        Me.lblRefUnit.Name = "lblRefUnit"
        Me.lblRefUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefUnit.Size = New System.Drawing.Size(88, 16)
        Me.lblRefUnit.TabIndex = 10
        Me.lblRefUnit.Text = "Expire après :"
        '
        'frmACSkiFreeTimeCredit
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(420, 278)
        Me.Controls.Add(Me.chkInsurance)
        Me.Controls.Add(Me.fraId)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.chkOverhaul)
        Me.Controls.Add(Me.mskInsurance)
        Me.Controls.Add(Me.GEcboEndValidity)
        Me.Controls.Add(Me.mskUnit)
        Me.Controls.Add(Me.GEcboRef)
        Me.Controls.Add(Me.lblInsurance)
        Me.Controls.Add(Me.lblEndValidity)
        Me.Controls.Add(Me.lblRefUnit)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(428, 312)
        Me.Name = "frmACSkiFreeTimeCredit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crédit FreeTime -"
        Me.fraId.ResumeLayout(False)
        Me.fraId.PerformLayout()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskInsurance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GEcboEndValidity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Picture2 As System.Windows.Forms.PictureBox
End Class
