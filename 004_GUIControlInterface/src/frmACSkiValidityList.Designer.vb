<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmACSkiValidityList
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmACSkiValidityList))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fraList = New System.Windows.Forms.GroupBox
		Me.cmdClear = New System.Windows.Forms.Button
		Me.cmdList = New System.Windows.Forms.Button
		Me.mskCode = New GXMask.GMask
		Me.mskLeft = New GXMask.GMask
		Me.lblC = New System.Windows.Forms.Label
		Me.lblL = New System.Windows.Forms.Label
		Me.cmdActu = New System.Windows.Forms.Button
		Me.cmdPrint = New System.Windows.Forms.Button
		Me.cmdDelete = New System.Windows.Forms.Button
		Me.cmdNew = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdOpen = New System.Windows.Forms.Button
		Me.TDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me.GcboDomain = New GXCombo.GCombo
		Me.lblDomain = New System.Windows.Forms.Label
		Me.cboLawControl = New System.Windows.Forms.ComboBox
		Me.fraList.SuspendLayout()
		CType(Me.mskCode, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mskLeft, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'fraList
		'
		Me.fraList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.fraList.BackColor = System.Drawing.SystemColors.Control
		Me.fraList.Controls.Add(Me.cboLawControl)
		Me.fraList.Controls.Add(Me.cmdClear)
		Me.fraList.Controls.Add(Me.cmdList)
		Me.fraList.Controls.Add(Me.mskCode)
		Me.fraList.Controls.Add(Me.mskLeft)
		Me.fraList.Controls.Add(Me.lblC)
		Me.fraList.Controls.Add(Me.lblL)
		Me.fraList.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraList.Location = New System.Drawing.Point(8, 31)
		Me.fraList.Name = "fraList"
		Me.fraList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraList.Size = New System.Drawing.Size(680, 63)
		Me.fraList.TabIndex = 3
		Me.fraList.TabStop = False
		Me.fraList.Text = "Critères"
		Me.fraList.UseCompatibleTextRendering = True
		'
		'cmdClear
		'
		Me.cmdClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClear.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClear.Location = New System.Drawing.Point(616, 37)
		Me.cmdClear.Name = "cmdClear"
		Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClear.Size = New System.Drawing.Size(59, 23)
		Me.cmdClear.TabIndex = 9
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
		Me.cmdList.Location = New System.Drawing.Point(616, 11)
		Me.cmdList.Name = "cmdList"
		Me.cmdList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdList.Size = New System.Drawing.Size(59, 23)
		Me.cmdList.TabIndex = 10
		Me.cmdList.Text = "Lister"
		Me.cmdList.UseVisualStyleBackColor = True
		'
		'mskCode
		'
		Me.mskCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.mskCode.BorderStyle = 1
		Me.mskCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mskCode.FontBold = False
		Me.mskCode.FontSize = 10
		Me.mskCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.mskCode.GEnabled = True
		Me.mskCode.Location = New System.Drawing.Point(120, 22)
		Me.mskCode.Mask = Nothing
		Me.mskCode.MaxLength = 6
		Me.mskCode.Name = "mskCode"
		Me.mskCode.PasswordChar = ""
		Me.mskCode.PromptInclude = False
		Me.mskCode.Size = New System.Drawing.Size(68, 23)
		Me.mskCode.TabIndex = 4
		Me.mskCode.UpperLower = False
		'
		'mskLeft
		'
		Me.mskLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.mskLeft.BorderStyle = 1
		Me.mskLeft.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.mskLeft.FontBold = False
		Me.mskLeft.FontSize = 10
		Me.mskLeft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.mskLeft.GEnabled = True
		Me.mskLeft.Location = New System.Drawing.Point(189, 22)
		Me.mskLeft.Mask = "999"
		Me.mskLeft.MaxLength = 0
		Me.mskLeft.Name = "mskLeft"
		Me.mskLeft.PasswordChar = ""
		Me.mskLeft.PromptInclude = False
		Me.mskLeft.Size = New System.Drawing.Size(65, 23)
		Me.mskLeft.TabIndex = 6
		Me.mskLeft.UpperLower = False
		'
		'lblC
		'
		Me.lblC.AutoSize = True
		Me.lblC.BackColor = System.Drawing.SystemColors.Control
		Me.lblC.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblC.Font = New System.Drawing.Font("Tahoma", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblC.Location = New System.Drawing.Point(129, 21)
		Me.lblC.Name = "lblC"
		Me.lblC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblC.Size = New System.Drawing.Size(49, 16)
		Me.lblC.TabIndex = 2
		Me.lblC.Text = "&Code :"
		Me.lblC.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblC.Visible = False
		'
		'lblL
		'
		Me.lblL.AutoSize = True
		Me.lblL.BackColor = System.Drawing.SystemColors.Control
		Me.lblL.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblL.Font = New System.Drawing.Font("Tahoma", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblL.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblL.Location = New System.Drawing.Point(205, 24)
		Me.lblL.Name = "lblL"
		Me.lblL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblL.Size = New System.Drawing.Size(43, 16)
		Me.lblL.TabIndex = 5
		Me.lblL.Text = "&Left :"
		Me.lblL.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblL.Visible = False
		'
		'cmdActu
		'
		Me.cmdActu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdActu.BackColor = System.Drawing.SystemColors.Control
		Me.cmdActu.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdActu.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdActu.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdActu.Location = New System.Drawing.Point(564, 445)
		Me.cmdActu.Name = "cmdActu"
		Me.cmdActu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdActu.Size = New System.Drawing.Size(124, 27)
		Me.cmdActu.TabIndex = 17
		Me.cmdActu.Text = "Actualisation"
		Me.cmdActu.UseVisualStyleBackColor = True
		'
		'cmdPrint
		'
		Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrint.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrint.Location = New System.Drawing.Point(522, 412)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrint.Size = New System.Drawing.Size(80, 27)
		Me.cmdPrint.TabIndex = 15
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
		Me.cmdDelete.Location = New System.Drawing.Point(436, 412)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDelete.Size = New System.Drawing.Size(80, 27)
		Me.cmdDelete.TabIndex = 14
		Me.cmdDelete.Text = "&Supprimer"
		Me.cmdDelete.UseVisualStyleBackColor = True
		'
		'cmdNew
		'
		Me.cmdNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdNew.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNew.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNew.Location = New System.Drawing.Point(350, 412)
		Me.cmdNew.Name = "cmdNew"
		Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNew.Size = New System.Drawing.Size(80, 27)
		Me.cmdNew.TabIndex = 13
		Me.cmdNew.Text = "&Nouveau"
		Me.cmdNew.UseVisualStyleBackColor = True
		'
		'cmdClose
		'
		Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdClose.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(608, 412)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(80, 27)
		Me.cmdClose.TabIndex = 16
		Me.cmdClose.Text = "&Fermer"
		Me.cmdClose.UseVisualStyleBackColor = True
		'
		'cmdOpen
		'
		Me.cmdOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOpen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOpen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOpen.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOpen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOpen.Location = New System.Drawing.Point(264, 412)
		Me.cmdOpen.Name = "cmdOpen"
		Me.cmdOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOpen.Size = New System.Drawing.Size(80, 27)
		Me.cmdOpen.TabIndex = 12
		Me.cmdOpen.Text = "&Ouvrir"
		Me.cmdOpen.UseVisualStyleBackColor = True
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
		Me.TDBGrid1.Location = New System.Drawing.Point(9, 100)
		Me.TDBGrid1.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.FloatingEditor
		Me.TDBGrid1.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
		Me.TDBGrid1.Name = "TDBGrid1"
		Me.TDBGrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.TDBGrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.TDBGrid1.PreviewInfo.ZoomFactor = 75
		Me.TDBGrid1.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.TDBGrid1.RowHeight = 15
		Me.TDBGrid1.Size = New System.Drawing.Size(679, 305)
		Me.TDBGrid1.TabIndex = 11
		Me.TDBGrid1.PropBag = resources.GetString("TDBGrid1.PropBag")
		'
		'GcboDomain
		'
		Me.GcboDomain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GcboDomain.BackColor = System.Drawing.SystemColors.Window
		Me.GcboDomain.BoundColumn = Nothing
		Me.GcboDomain.BoundText = ""
		Me.GcboDomain.DSN = Nothing
		Me.GcboDomain.FontSize = 10
		Me.GcboDomain.GEnabled = True
		Me.GcboDomain.ListField = Nothing
		Me.GcboDomain.Location = New System.Drawing.Point(129, 7)
		Me.GcboDomain.Mask = Nothing
		Me.GcboDomain.MaxLength = 0
		Me.GcboDomain.Name = "GcboDomain"
		Me.GcboDomain.SelectedIndex = -1
		Me.GcboDomain.Size = New System.Drawing.Size(208, 24)
		Me.GcboDomain.SQL = Nothing
		Me.GcboDomain.TabIndex = 1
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
		Me.lblDomain.Location = New System.Drawing.Point(16, 11)
		Me.lblDomain.Name = "lblDomain"
		Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDomain.Size = New System.Drawing.Size(67, 16)
		Me.lblDomain.TabIndex = 0
		Me.lblDomain.Text = "Domaine :"
		'
		'cboLawControl
		'
		Me.cboLawControl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboLawControl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboLawControl.FormattingEnabled = True
		Me.cboLawControl.Location = New System.Drawing.Point(309, 21)
		Me.cboLawControl.Name = "cboLawControl"
		Me.cboLawControl.Size = New System.Drawing.Size(295, 24)
		Me.cboLawControl.TabIndex = 8
		'
		'frmACSkiValidityList
		'
		Me.AcceptButton = Me.cmdOpen
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdClose
		Me.ClientSize = New System.Drawing.Size(696, 477)
		Me.Controls.Add(Me.fraList)
		Me.Controls.Add(Me.cmdActu)
		Me.Controls.Add(Me.cmdPrint)
		Me.Controls.Add(Me.cmdDelete)
		Me.Controls.Add(Me.cmdNew)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdOpen)
		Me.Controls.Add(Me.TDBGrid1)
		Me.Controls.Add(Me.GcboDomain)
		Me.Controls.Add(Me.lblDomain)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(704, 445)
		Me.Name = "frmACSkiValidityList"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.Text = "Validité - Liste"
		Me.fraList.ResumeLayout(False)
		Me.fraList.PerformLayout()
		CType(Me.mskCode, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mskLeft, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdClear As System.Windows.Forms.Button
	Public WithEvents cmdList As System.Windows.Forms.Button
    Public WithEvents mskCode As GXMask.GMask
    Public WithEvents mskLeft As GXMask.GMask
	Public WithEvents lblC As System.Windows.Forms.Label
	Public WithEvents lblL As System.Windows.Forms.Label
	Public WithEvents fraList As System.Windows.Forms.GroupBox
	Public WithEvents cmdActu As System.Windows.Forms.Button
	Public WithEvents cmdPrint As System.Windows.Forms.Button
	Public WithEvents cmdDelete As System.Windows.Forms.Button
	Public WithEvents cmdNew As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdOpen As System.Windows.Forms.Button
    Public WithEvents TDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents GcboDomain As GXCombo.GCombo
    Friend WithEvents cboLawControl As System.Windows.Forms.ComboBox
    Public WithEvents lblDomain As System.Windows.Forms.Label
End Class
