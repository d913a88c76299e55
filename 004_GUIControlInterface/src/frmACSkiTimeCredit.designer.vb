<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmACSkiTimeCredit
#Region "Windows Form Designer generated code "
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
	Public WithEvents lblRefUnit As System.Windows.Forms.Label
    Public WithEvents mskUnit As GXNumeric.GNumeric
    Public WithEvents GEcboRef As GXECombo.GECombo
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents lblSill As System.Windows.Forms.Label
	Public WithEvents lblExample As System.Windows.Forms.Label
	Public WithEvents lblDailyInvoicingRate As System.Windows.Forms.Label
    Public WithEvents mskRate As GXNumeric.GNumeric
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents picTime As System.Windows.Forms.PictureBox
	Public WithEvents lblDomain As System.Windows.Forms.Label
	Public WithEvents lblSDInternalRef As System.Windows.Forms.Label
	Public WithEvents lblNum As System.Windows.Forms.Label
    Public WithEvents lblSDDomain As System.Windows.Forms.Label
    Public WithEvents fraId As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmACSkiTimeCredit))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.lblRefUnit = New System.Windows.Forms.Label()
        Me.mskUnit = New GXNumeric.GNumeric()
        Me.GEcboRef = New GXECombo.GECombo()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblSill = New System.Windows.Forms.Label()
        Me.lblExample = New System.Windows.Forms.Label()
        Me.lblDailyInvoicingRate = New System.Windows.Forms.Label()
        Me.mskRate = New GXNumeric.GNumeric()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.fraId = New System.Windows.Forms.GroupBox()
        Me.picTime = New System.Windows.Forms.PictureBox()
        Me.lblDomain = New System.Windows.Forms.Label()
        Me.lblSDInternalRef = New System.Windows.Forms.Label()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.lblSDDomain = New System.Windows.Forms.Label()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage1.SuspendLayout()
        CType(Me.mskRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraId.SuspendLayout()
        CType(Me.picTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SSTab1
        '
        Me.SSTab1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(6, 72)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(457, 108)
        Me.SSTab1.TabIndex = 6
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me.lblRefUnit)
        Me._SSTab1_TabPage0.Controls.Add(Me.mskUnit)
        Me._SSTab1_TabPage0.Controls.Add(Me.GEcboRef)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(449, 82)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "&1- Contrôle"
        '
        'lblRefUnit
        '
        Me.lblRefUnit.AutoSize = True
        Me.lblRefUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefUnit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefUnit.Location = New System.Drawing.Point(9, 28)
        Me.lblRefUnit.Name = "lblRefUnit"
        Me.lblRefUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefUnit.Size = New System.Drawing.Size(113, 16)
        Me.lblRefUnit.TabIndex = 7
        Me.lblRefUnit.Text = "Durée de validité :"
        '
        'mskUnit
        '
        Me.mskUnit.BackColor = System.Drawing.SystemColors.Window
        Me.mskUnit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskUnit.FontSize = CType(10, Short)
        Me.mskUnit.GAllowEmpty = False
        Me.mskUnit.GEnabled = True
        Me.mskUnit.Location = New System.Drawing.Point(136, 25)
        Me.mskUnit.Name = "mskUnit"
        Me.mskUnit.Negative = False
        Me.mskUnit.Size = New System.Drawing.Size(70, 23)
        Me.mskUnit.TabIndex = 8
        Me.mskUnit.ViewFormat = ""
        '
        'GEcboRef
        '
        Me.GEcboRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GEcboRef.BoundText = ""
        Me.GEcboRef.DatabaseName = Nothing
        Me.GEcboRef.Domain = "0"
        Me.GEcboRef.EmptyAllowed = False
        Me.GEcboRef.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GEcboRef.FontSize = 10
        Me.GEcboRef.GEnabled = True
        Me.GEcboRef.Language = Nothing
        Me.GEcboRef.Location = New System.Drawing.Point(216, 24)
        Me.GEcboRef.Name = "GEcboRef"
        Me.GEcboRef.Size = New System.Drawing.Size(178, 24)
        Me.GEcboRef.TabIndex = 9
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me.lblSill)
        Me._SSTab1_TabPage1.Controls.Add(Me.lblExample)
        Me._SSTab1_TabPage1.Controls.Add(Me.lblDailyInvoicingRate)
        Me._SSTab1_TabPage1.Controls.Add(Me.mskRate)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(449, 82)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "&2- Facturation"
        '
        'lblSill
        '
        Me.lblSill.AutoSize = True
        Me.lblSill.BackColor = System.Drawing.SystemColors.Control
        Me.lblSill.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSill.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSill.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSill.Location = New System.Drawing.Point(258, 40)
        Me.lblSill.Name = "lblSill"
        Me.lblSill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSill.Size = New System.Drawing.Size(163, 13)
        Me.lblSill.TabIndex = 13
        Me.lblSill.Text = "(seuil mini = 0.1 / seuil maxi = 2)"
        '
        'lblExample
        '
        Me.lblExample.AutoSize = True
        Me.lblExample.BackColor = System.Drawing.SystemColors.Control
        Me.lblExample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExample.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExample.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExample.Location = New System.Drawing.Point(277, 24)
        Me.lblExample.Name = "lblExample"
        Me.lblExample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExample.Size = New System.Drawing.Size(123, 13)
        Me.lblExample.TabIndex = 12
        Me.lblExample.Text = "exemple : 1 = 1 journée"
        '
        'lblDailyInvoicingRate
        '
        Me.lblDailyInvoicingRate.AutoSize = True
        Me.lblDailyInvoicingRate.BackColor = System.Drawing.SystemColors.Control
        Me.lblDailyInvoicingRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDailyInvoicingRate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDailyInvoicingRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDailyInvoicingRate.Location = New System.Drawing.Point(8, 35)
        Me.lblDailyInvoicingRate.Name = "lblDailyInvoicingRate"
        Me.lblDailyInvoicingRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDailyInvoicingRate.Size = New System.Drawing.Size(182, 16)
        Me.lblDailyInvoicingRate.TabIndex = 10
        Me.lblDailyInvoicingRate.Text = "&Taux de facturation jounalier :"
        '
        'mskRate
        '
        Me.mskRate.BackColor = System.Drawing.SystemColors.Window
        Me.mskRate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskRate.FontSize = CType(10, Short)
        Me.mskRate.GAllowEmpty = True
        Me.mskRate.GEnabled = True
        Me.mskRate.Location = New System.Drawing.Point(200, 32)
        Me.mskRate.Name = "mskRate"
        Me.mskRate.Negative = False
        Me.mskRate.Size = New System.Drawing.Size(49, 23)
        Me.mskRate.TabIndex = 11
        Me.mskRate.ViewFormat = "#.#"
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(383, 193)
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
        Me.cmdCancel.Location = New System.Drawing.Point(297, 193)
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
        Me.cmdOK.Location = New System.Drawing.Point(211, 193)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 27)
        Me.cmdOK.TabIndex = 14
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'fraId
        '
        Me.fraId.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fraId.BackColor = System.Drawing.SystemColors.Control
        Me.fraId.Controls.Add(Me.picTime)
        Me.fraId.Controls.Add(Me.lblDomain)
        Me.fraId.Controls.Add(Me.lblSDInternalRef)
        Me.fraId.Controls.Add(Me.lblNum)
        Me.fraId.Controls.Add(Me.lblSDDomain)
        Me.fraId.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraId.Location = New System.Drawing.Point(5, 0)
        Me.fraId.Name = "fraId"
        Me.fraId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraId.Size = New System.Drawing.Size(458, 64)
        Me.fraId.TabIndex = 0
        Me.fraId.TabStop = False
        Me.fraId.Text = "Identification"
        Me.fraId.UseCompatibleTextRendering = True
        '
        'picTime
        '
        Me.picTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTime.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picTime.Image = CType(resources.GetObject("picTime.Image"), System.Drawing.Image)
        Me.picTime.Location = New System.Drawing.Point(419, 20)
        Me.picTime.Name = "picTime"
        Me.picTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTime.Size = New System.Drawing.Size(32, 32)
        Me.picTime.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picTime.TabIndex = 5
        Me.picTime.TabStop = False
        '
        'lblDomain
        '
        Me.lblDomain.AutoSize = True
        Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDomain.Location = New System.Drawing.Point(152, 28)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDomain.Size = New System.Drawing.Size(67, 16)
        Me.lblDomain.TabIndex = 3
        Me.lblDomain.Text = "Domaine :"
        '
        'lblSDInternalRef
        '
        Me.lblSDInternalRef.AutoSize = True
        Me.lblSDInternalRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDInternalRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDInternalRef.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDInternalRef.ForeColor = System.Drawing.Color.Navy
        Me.lblSDInternalRef.Location = New System.Drawing.Point(33, 28)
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
        Me.lblNum.Location = New System.Drawing.Point(9, 28)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum.Size = New System.Drawing.Size(31, 16)
        Me.lblNum.TabIndex = 1
        Me.lblNum.Text = "N° :"
        '
        'lblSDDomain
        '
        Me.lblSDDomain.AutoSize = True
        Me.lblSDDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSDDomain.ForeColor = System.Drawing.Color.Navy
        Me.lblSDDomain.Location = New System.Drawing.Point(224, 28)
        Me.lblSDDomain.Name = "lblSDDomain"
        Me.lblSDDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDDomain.Size = New System.Drawing.Size(72, 16)
        Me.lblSDDomain.TabIndex = 4
        Me.lblSDDomain.Text = "SDDomain"
        '
        'frmACSkiTimeCredit
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(469, 232)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.fraId)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(477, 266)
        Me.Name = "frmACSkiTimeCredit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crédit temps -"
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage0.PerformLayout()
        CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GEcboRef, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage1.PerformLayout()
        CType(Me.mskRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraId.ResumeLayout(False)
        Me.fraId.PerformLayout()
        CType(Me.picTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
