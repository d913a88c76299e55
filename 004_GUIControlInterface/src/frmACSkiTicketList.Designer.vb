Partial Class frmACSkiTicketList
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
    Public WithEvents cmdActu As System.Windows.Forms.Button
    Public WithEvents cmdOpen As System.Windows.Forms.Button
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents cmdList As System.Windows.Forms.Button
    Public WithEvents mskCC As GXMask.GMask
    Public WithEvents mskV As GXMask.GMask
    Public WithEvents fraList As System.Windows.Forms.GroupBox
    Public WithEvents cmdAuto As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents TDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents GcboDomain As GXCombo.GCombo
    Friend WithEvents cboLawControl As System.Windows.Forms.ComboBox
    Friend WithEvents cboCodeType As System.Windows.Forms.ComboBox
    Public WithEvents lblEmiter As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmACSkiTicketList))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdActu = New System.Windows.Forms.Button()
        Me.cmdOpen = New System.Windows.Forms.Button()
        Me.fraList = New System.Windows.Forms.GroupBox()
        Me.cboCodeType = New System.Windows.Forms.ComboBox()
        Me.cboLawControl = New System.Windows.Forms.ComboBox()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdList = New System.Windows.Forms.Button()
        Me.mskCC = New GXMask.GMask()
        Me.mskV = New GXMask.GMask()
        Me.cmdAuto = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.TDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GcboDomain = New GXCombo.GCombo()
        Me.lblEmiter = New System.Windows.Forms.Label()
        Me.fraList.SuspendLayout()
        CType(Me.mskCC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdActu
        '
        Me.cmdActu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdActu.BackColor = System.Drawing.SystemColors.Control
        Me.cmdActu.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdActu.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdActu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdActu.Location = New System.Drawing.Point(859, 456)
        Me.cmdActu.Name = "cmdActu"
        Me.cmdActu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdActu.Size = New System.Drawing.Size(124, 27)
        Me.cmdActu.TabIndex = 16
        Me.cmdActu.Text = "Actualisation"
        Me.cmdActu.UseVisualStyleBackColor = True
        '
        'cmdOpen
        '
        Me.cmdOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOpen.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpen.Location = New System.Drawing.Point(471, 424)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOpen.Size = New System.Drawing.Size(80, 27)
        Me.cmdOpen.TabIndex = 10
        Me.cmdOpen.Text = "&Ouvrir"
        Me.cmdOpen.UseVisualStyleBackColor = True
        '
        'fraList
        '
        Me.fraList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraList.BackColor = System.Drawing.SystemColors.Control
        Me.fraList.Controls.Add(Me.cboCodeType)
        Me.fraList.Controls.Add(Me.cboLawControl)
        Me.fraList.Controls.Add(Me.cmdClear)
        Me.fraList.Controls.Add(Me.cmdList)
        Me.fraList.Controls.Add(Me.mskCC)
        Me.fraList.Controls.Add(Me.mskV)
        Me.fraList.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraList.Location = New System.Drawing.Point(10, 33)
        Me.fraList.Name = "fraList"
        Me.fraList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraList.Size = New System.Drawing.Size(973, 70)
        Me.fraList.TabIndex = 3
        Me.fraList.TabStop = False
        Me.fraList.Text = "Critères"
        Me.fraList.UseCompatibleTextRendering = True
        '
        'cboCodeType
        '
        Me.cboCodeType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCodeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCodeType.FormattingEnabled = True
        Me.cboCodeType.Location = New System.Drawing.Point(846, 40)
        Me.cboCodeType.Name = "cboCodeType"
        Me.cboCodeType.Size = New System.Drawing.Size(121, 24)
        Me.cboCodeType.TabIndex = 18
        '
        'cboLawControl
        '
        Me.cboLawControl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLawControl.FormattingEnabled = True
        Me.cboLawControl.Location = New System.Drawing.Point(451, 40)
        Me.cboLawControl.Name = "cboLawControl"
        Me.cboLawControl.Size = New System.Drawing.Size(195, 24)
        Me.cboLawControl.TabIndex = 7
        '
        'cmdClear
        '
        Me.cmdClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(887, 11)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(80, 23)
        Me.cmdClear.TabIndex = 17
        Me.cmdClear.Text = "Effacer"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'cmdList
        '
        Me.cmdList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdList.BackColor = System.Drawing.SystemColors.Control
        Me.cmdList.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdList.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdList.Location = New System.Drawing.Point(801, 11)
        Me.cmdList.Name = "cmdList"
        Me.cmdList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdList.Size = New System.Drawing.Size(80, 23)
        Me.cmdList.TabIndex = 8
        Me.cmdList.Text = "Lister"
        Me.cmdList.UseVisualStyleBackColor = True
        '
        'mskCC
        '
        Me.mskCC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mskCC.BorderStyle = 1
        Me.mskCC.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskCC.FontBold = False
        Me.mskCC.FontSize = 10
        Me.mskCC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.mskCC.GEnabled = True
        Me.mskCC.Location = New System.Drawing.Point(21, 41)
        Me.mskCC.Mask = Nothing
        Me.mskCC.MaxLength = 6
        Me.mskCC.Name = "mskCC"
        Me.mskCC.PasswordChar = ""
        Me.mskCC.PromptInclude = False
        Me.mskCC.Size = New System.Drawing.Size(86, 23)
        Me.mskCC.TabIndex = 4
        Me.mskCC.UpperLower = False
        '
        'mskV
        '
        Me.mskV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mskV.BorderStyle = 1
        Me.mskV.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskV.FontBold = False
        Me.mskV.FontSize = 10
        Me.mskV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.mskV.GEnabled = True
        Me.mskV.Location = New System.Drawing.Point(113, 41)
        Me.mskV.Mask = Nothing
        Me.mskV.MaxLength = 6
        Me.mskV.Name = "mskV"
        Me.mskV.PasswordChar = ""
        Me.mskV.PromptInclude = False
        Me.mskV.Size = New System.Drawing.Size(69, 23)
        Me.mskV.TabIndex = 6
        Me.mskV.UpperLower = False
        '
        'cmdAuto
        '
        Me.cmdAuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAuto.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAuto.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAuto.Location = New System.Drawing.Point(557, 424)
        Me.cmdAuto.Name = "cmdAuto"
        Me.cmdAuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAuto.Size = New System.Drawing.Size(168, 27)
        Me.cmdAuto.TabIndex = 12
        Me.cmdAuto.Text = "&Génération automatique"
        Me.cmdAuto.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(817, 424)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(80, 27)
        Me.cmdPrint.TabIndex = 14
        Me.cmdPrint.Text = "&Imprimer"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(731, 424)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(80, 27)
        Me.cmdDelete.TabIndex = 13
        Me.cmdDelete.Text = "&Supprimer"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(903, 424)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(80, 27)
        Me.cmdClose.TabIndex = 15
        Me.cmdClose.Text = "&Fermer"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'TDBGrid1
        '
        Me.TDBGrid1.AllowColMove = False
        Me.TDBGrid1.AllowFilter = False
        Me.TDBGrid1.AllowSort = False
        Me.TDBGrid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TDBGrid1.CaptionHeight = 17
        Me.TDBGrid1.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid1.Images.Add(CType(resources.GetObject("TDBGrid1.Images"), System.Drawing.Image))
        Me.TDBGrid1.Location = New System.Drawing.Point(10, 109)
        Me.TDBGrid1.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.FloatingEditor
        Me.TDBGrid1.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
        Me.TDBGrid1.Name = "TDBGrid1"
        Me.TDBGrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid1.PreviewInfo.ZoomFactor = 75.0R
        Me.TDBGrid1.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid1.RowHeight = 15
        Me.TDBGrid1.Size = New System.Drawing.Size(973, 304)
        Me.TDBGrid1.TabIndex = 9
        Me.TDBGrid1.PropBag = resources.GetString("TDBGrid1.PropBag")
        '
        'GcboDomain
        '
        Me.GcboDomain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GcboDomain.BackColor = System.Drawing.SystemColors.Window
        Me.GcboDomain.BoundColumn = Nothing
        Me.GcboDomain.BoundText = ""
        Me.GcboDomain.DSN = Nothing
        Me.GcboDomain.FontSize = 10
        Me.GcboDomain.GEnabled = True
        Me.GcboDomain.ListField = Nothing
        Me.GcboDomain.Location = New System.Drawing.Point(141, 6)
        Me.GcboDomain.Mask = Nothing
        Me.GcboDomain.MaxLength = 0
        Me.GcboDomain.Name = "GcboDomain"
        Me.GcboDomain.SelectedIndex = -1
        Me.GcboDomain.Size = New System.Drawing.Size(502, 24)
        Me.GcboDomain.SQL = Nothing
        Me.GcboDomain.TabIndex = 1
        Me.GcboDomain.Tabul = True
        Me.GcboDomain.TextProportion = CType(0.16, Double)
        Me.GcboDomain.UpperLower = False
        Me.GcboDomain.VisibleText = False
        '
        'lblEmiter
        '
        Me.lblEmiter.AutoSize = True
        Me.lblEmiter.BackColor = System.Drawing.SystemColors.Control
        Me.lblEmiter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmiter.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmiter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmiter.Location = New System.Drawing.Point(18, 10)
        Me.lblEmiter.Name = "lblEmiter"
        Me.lblEmiter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmiter.Size = New System.Drawing.Size(123, 16)
        Me.lblEmiter.TabIndex = 0
        Me.lblEmiter.Text = "Domaine émetteur :"
        '
        'frmACSkiTicketList
        '
        Me.AcceptButton = Me.cmdAuto
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(992, 488)
        Me.Controls.Add(Me.cmdActu)
        Me.Controls.Add(Me.cmdOpen)
        Me.Controls.Add(Me.fraList)
        Me.Controls.Add(Me.cmdAuto)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.TDBGrid1)
        Me.Controls.Add(Me.GcboDomain)
        Me.Controls.Add(Me.lblEmiter)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1000, 439)
        Me.Name = "frmACSkiTicketList"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Titre de contrôle - Liste"
        Me.fraList.ResumeLayout(False)
        CType(Me.mskCC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
