Partial Class frmACSkiValidityLinkList
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmACSkiValidityLinkList))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraList = New System.Windows.Forms.GroupBox()
        Me.mskSDCode = New GXMask.GMask()
        Me.mskUnitCompany = New GXMask.GMask()
        Me.mskProductTypeCompany = New GXMask.GMask()
        Me.mskProductType = New GXMask.GMask()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdList = New System.Windows.Forms.Button()
        Me.mskUnit = New GXMask.GMask()
        Me.mskUsage = New GXMask.GMask()
        Me.GcboVC = New GXCombo.GCombo()
        Me.cmdAuto = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.TDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GcboDomain = New GXCombo.GCombo()
        Me.lblDomain = New System.Windows.Forms.Label()
        Me.fraList.SuspendLayout()
        CType(Me.mskSDCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskUnitCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskProductTypeCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskProductType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mskUsage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcboVC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraList
        '
        Me.fraList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraList.BackColor = System.Drawing.SystemColors.Control
        Me.fraList.Controls.Add(Me.mskSDCode)
        Me.fraList.Controls.Add(Me.mskUnitCompany)
        Me.fraList.Controls.Add(Me.mskProductTypeCompany)
        Me.fraList.Controls.Add(Me.mskProductType)
        Me.fraList.Controls.Add(Me.cmdClear)
        Me.fraList.Controls.Add(Me.cmdList)
        Me.fraList.Controls.Add(Me.mskUnit)
        Me.fraList.Controls.Add(Me.mskUsage)
        Me.fraList.Controls.Add(Me.GcboVC)
        Me.fraList.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraList.Location = New System.Drawing.Point(11, 33)
        Me.fraList.Name = "fraList"
        Me.fraList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraList.Size = New System.Drawing.Size(754, 66)
        Me.fraList.TabIndex = 3
        Me.fraList.TabStop = False
        Me.fraList.Text = "Critères"
        Me.fraList.UseCompatibleTextRendering = True
        '
        'mskSDCode
        '
        Me.mskSDCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mskSDCode.BorderStyle = CType(1, Short)
        Me.mskSDCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskSDCode.FontBold = False
        Me.mskSDCode.FontSize = CType(10, Short)
        Me.mskSDCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.mskSDCode.GEnabled = True
        Me.mskSDCode.Location = New System.Drawing.Point(481, 26)
        Me.mskSDCode.Mask = Nothing
        Me.mskSDCode.MaxLength = CType(6, Short)
        Me.mskSDCode.Name = "mskSDCode"
        Me.mskSDCode.PasswordChar = ""
        Me.mskSDCode.PromptInclude = False
        Me.mskSDCode.Size = New System.Drawing.Size(44, 23)
        Me.mskSDCode.TabIndex = 29
        Me.mskSDCode.UpperLower = False
        '
        'mskUnitCompany
        '
        Me.mskUnitCompany.BackColor = System.Drawing.SystemColors.Window
        Me.mskUnitCompany.BorderStyle = CType(1, Short)
        Me.mskUnitCompany.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskUnitCompany.FontBold = False
        Me.mskUnitCompany.FontSize = CType(10, Short)
        Me.mskUnitCompany.GEnabled = True
        Me.mskUnitCompany.Location = New System.Drawing.Point(331, 26)
        Me.mskUnitCompany.Mask = "999"
        Me.mskUnitCompany.MaxLength = CType(0, Short)
        Me.mskUnitCompany.Name = "mskUnitCompany"
        Me.mskUnitCompany.PasswordChar = Nothing
        Me.mskUnitCompany.PromptInclude = True
        Me.mskUnitCompany.Size = New System.Drawing.Size(52, 23)
        Me.mskUnitCompany.TabIndex = 19
        Me.mskUnitCompany.UpperLower = True
        '
        'mskProductTypeCompany
        '
        Me.mskProductTypeCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mskProductTypeCompany.BorderStyle = CType(1, Short)
        Me.mskProductTypeCompany.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskProductTypeCompany.FontBold = False
        Me.mskProductTypeCompany.FontSize = CType(10, Short)
        Me.mskProductTypeCompany.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.mskProductTypeCompany.GEnabled = True
        Me.mskProductTypeCompany.Location = New System.Drawing.Point(173, 26)
        Me.mskProductTypeCompany.Mask = "999"
        Me.mskProductTypeCompany.MaxLength = CType(0, Short)
        Me.mskProductTypeCompany.Name = "mskProductTypeCompany"
        Me.mskProductTypeCompany.PasswordChar = ""
        Me.mskProductTypeCompany.PromptInclude = False
        Me.mskProductTypeCompany.Size = New System.Drawing.Size(53, 23)
        Me.mskProductTypeCompany.TabIndex = 18
        Me.mskProductTypeCompany.UpperLower = False
        '
        'mskProductType
        '
        Me.mskProductType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mskProductType.BorderStyle = CType(1, Short)
        Me.mskProductType.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskProductType.FontBold = False
        Me.mskProductType.FontSize = CType(10, Short)
        Me.mskProductType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.mskProductType.GEnabled = True
        Me.mskProductType.Location = New System.Drawing.Point(16, 26)
        Me.mskProductType.Mask = Nothing
        Me.mskProductType.MaxLength = CType(1, Short)
        Me.mskProductType.Name = "mskProductType"
        Me.mskProductType.PasswordChar = ""
        Me.mskProductType.PromptInclude = False
        Me.mskProductType.Size = New System.Drawing.Size(154, 23)
        Me.mskProductType.TabIndex = 17
        Me.mskProductType.UpperLower = False
        '
        'cmdClear
        '
        Me.cmdClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(679, 39)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(69, 23)
        Me.cmdClear.TabIndex = 7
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
        Me.cmdList.Location = New System.Drawing.Point(679, 12)
        Me.cmdList.Name = "cmdList"
        Me.cmdList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdList.Size = New System.Drawing.Size(69, 23)
        Me.cmdList.TabIndex = 8
        Me.cmdList.Text = "Lister"
        Me.cmdList.UseVisualStyleBackColor = True
        '
        'mskUnit
        '
        Me.mskUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mskUnit.BorderStyle = CType(1, Short)
        Me.mskUnit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskUnit.FontBold = False
        Me.mskUnit.FontSize = CType(10, Short)
        Me.mskUnit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.mskUnit.GEnabled = True
        Me.mskUnit.Location = New System.Drawing.Point(228, 26)
        Me.mskUnit.Mask = Nothing
        Me.mskUnit.MaxLength = CType(1, Short)
        Me.mskUnit.Name = "mskUnit"
        Me.mskUnit.PasswordChar = ""
        Me.mskUnit.PromptInclude = False
        Me.mskUnit.Size = New System.Drawing.Size(100, 23)
        Me.mskUnit.TabIndex = 4
        Me.mskUnit.UpperLower = False
        '
        'mskUsage
        '
        Me.mskUsage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mskUsage.BorderStyle = CType(1, Short)
        Me.mskUsage.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskUsage.FontBold = False
        Me.mskUsage.FontSize = CType(10, Short)
        Me.mskUsage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.mskUsage.GEnabled = True
        Me.mskUsage.Location = New System.Drawing.Point(386, 26)
        Me.mskUsage.Mask = "999"
        Me.mskUsage.MaxLength = CType(0, Short)
        Me.mskUsage.Name = "mskUsage"
        Me.mskUsage.PasswordChar = ""
        Me.mskUsage.PromptInclude = False
        Me.mskUsage.Size = New System.Drawing.Size(43, 23)
        Me.mskUsage.TabIndex = 15
        Me.mskUsage.UpperLower = False
        '
        'GcboVC
        '
        Me.GcboVC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GcboVC.BackColor = System.Drawing.SystemColors.Window
        Me.GcboVC.BoundColumn = Nothing
        Me.GcboVC.BoundText = ""
        Me.GcboVC.DSN = Nothing
        Me.GcboVC.FontSize = CType(10, Short)
        Me.GcboVC.GEnabled = True
        Me.GcboVC.ListField = Nothing
        Me.GcboVC.Location = New System.Drawing.Point(542, 26)
        Me.GcboVC.Mask = Nothing
        Me.GcboVC.MaxLength = CType(0, Short)
        Me.GcboVC.Name = "GcboVC"
        Me.GcboVC.SelectedIndex = -1
        Me.GcboVC.Size = New System.Drawing.Size(131, 30)
        Me.GcboVC.SQL = Nothing
        Me.GcboVC.TabIndex = 16
        Me.GcboVC.Tabul = True
        Me.GcboVC.TextProportion = 0.2R
        Me.GcboVC.UpperLower = True
        Me.GcboVC.VisibleText = False
        '
        'cmdAuto
        '
        Me.cmdAuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAuto.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAuto.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAuto.Location = New System.Drawing.Point(292, 404)
        Me.cmdAuto.Name = "cmdAuto"
        Me.cmdAuto.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdAuto.Size = New System.Drawing.Size(216, 27)
        Me.cmdAuto.TabIndex = 11
        Me.cmdAuto.Text = "&Génération automatique"
        Me.cmdAuto.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(686, 404)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(80, 27)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "&Fermer"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdNew
        '
        Me.cmdNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNew.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNew.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNew.Location = New System.Drawing.Point(206, 404)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNew.Size = New System.Drawing.Size(80, 27)
        Me.cmdNew.TabIndex = 10
        Me.cmdNew.Text = "&Nouveau"
        Me.cmdNew.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(514, 404)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(80, 27)
        Me.cmdDelete.TabIndex = 12
        Me.cmdDelete.Text = "&Supprimer"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.Enabled = False
        Me.cmdPrint.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(600, 404)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(80, 27)
        Me.cmdPrint.TabIndex = 13
        Me.cmdPrint.Text = "&Imprimer"
        Me.cmdPrint.UseVisualStyleBackColor = True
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
        Me.TDBGrid1.ExtendRightColumn = True
        Me.TDBGrid1.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid1.Images.Add(CType(resources.GetObject("TDBGrid1.Images"), System.Drawing.Image))
        Me.TDBGrid1.Location = New System.Drawing.Point(10, 107)
        Me.TDBGrid1.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.TDBGrid1.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
        Me.TDBGrid1.Name = "TDBGrid1"
        Me.TDBGrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid1.PreviewInfo.ZoomFactor = 75
        Me.TDBGrid1.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid1.RowHeight = 15
        Me.TDBGrid1.Size = New System.Drawing.Size(756, 288)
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
        Me.GcboDomain.FontSize = CType(10, Short)
        Me.GcboDomain.GEnabled = True
        Me.GcboDomain.ListField = Nothing
        Me.GcboDomain.Location = New System.Drawing.Point(117, 6)
        Me.GcboDomain.Mask = Nothing
        Me.GcboDomain.MaxLength = CType(0, Short)
        Me.GcboDomain.Name = "GcboDomain"
        Me.GcboDomain.SelectedIndex = -1
        Me.GcboDomain.Size = New System.Drawing.Size(208, 24)
        Me.GcboDomain.SQL = Nothing
        Me.GcboDomain.TabIndex = 1
        Me.GcboDomain.Tabul = True
        Me.GcboDomain.TextProportion = 0.16R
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
        Me.lblDomain.Location = New System.Drawing.Point(18, 10)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDomain.Size = New System.Drawing.Size(67, 16)
        Me.lblDomain.TabIndex = 0
        Me.lblDomain.Text = "Domaine :"
        '
        'frmACSkiValidityLinkList
        '
        Me.AcceptButton = Me.cmdNew
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(776, 446)
        Me.Controls.Add(Me.fraList)
        Me.Controls.Add(Me.cmdAuto)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.TDBGrid1)
        Me.Controls.Add(Me.GcboDomain)
        Me.Controls.Add(Me.lblDomain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(784, 473)
        Me.Name = "frmACSkiValidityLinkList"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Validité - Correspondance billetterie - Liste"
        Me.fraList.ResumeLayout(False)
        CType(Me.mskSDCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskUnitCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskProductTypeCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskProductType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mskUsage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcboVC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents cmdList As System.Windows.Forms.Button
    Public WithEvents mskUnit As GXMask.GMask
    Public WithEvents mskUsage As GXMask.GMask
    Public WithEvents GcboVC As GXCombo.GCombo
    Public WithEvents fraList As System.Windows.Forms.GroupBox
    Public WithEvents cmdAuto As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents TDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents GcboDomain As GXCombo.GCombo
    Public WithEvents lblDomain As System.Windows.Forms.Label
    Public WithEvents mskProductTypeCompany As GXMask.GMask
    Friend WithEvents mskUnitCompany As GXMask.GMask
    Public WithEvents mskSDCode As GXMask.GMask
    Public WithEvents mskProductType As GXMask.GMask
#End Region
End Class
