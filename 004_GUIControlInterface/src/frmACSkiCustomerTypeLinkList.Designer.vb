Partial Class frmACSkiCustomerTypeLinkList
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
	Public ToolTip1 As System.Windows.Forms.ToolTip

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Dim resources As System.ComponentModel.ComponentResourceManager
resources = New System.ComponentModel.ComponentResourceManager(GetType(frmACSkiCustomerTypeLinkList))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me.fraList = New System.Windows.Forms.GroupBox
Me.mskSDCode = New GXMask.GMask
Me.mskMI_Comp = New GXMask.GMask
Me.mskC_Comp = New GXMask.GMask
Me.mskP_Comp = New GXMask.GMask
Me.mskPG_Comp = New GXMask.GMask
Me.mskCC_Comp = New GXMask.GMask
Me.cmdClear = New System.Windows.Forms.Button
Me.cmdList = New System.Windows.Forms.Button
Me.GcboCC = New GXCombo.GCombo
Me.mskMI = New GXMask.GMask
Me.mskC = New GXMask.GMask
Me.mskP = New GXMask.GMask
Me.mskPG = New GXMask.GMask
Me.mskCC = New GXMask.GMask
Me.cmdPrint = New System.Windows.Forms.Button
Me.cmdDelete = New System.Windows.Forms.Button
Me.cmdNew = New System.Windows.Forms.Button
Me.cmdClose = New System.Windows.Forms.Button
Me.cmdAuto = New System.Windows.Forms.Button
Me.TDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
Me.GcboDomain = New GXCombo.GCombo
Me.lblDomain = New System.Windows.Forms.Label
Me.fraList.SuspendLayout()
CType(Me.mskSDCode, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.mskMI_Comp, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.mskC_Comp, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.mskP_Comp, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.mskPG_Comp, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.mskCC_Comp, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.GcboCC, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.mskMI, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.mskC, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.mskP, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.mskPG, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.mskCC, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
Me.fraList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.fraList.BackColor = System.Drawing.SystemColors.Control
Me.fraList.Controls.Add(Me.mskSDCode)
Me.fraList.Controls.Add(Me.mskMI_Comp)
Me.fraList.Controls.Add(Me.mskC_Comp)
Me.fraList.Controls.Add(Me.mskP_Comp)
Me.fraList.Controls.Add(Me.mskPG_Comp)
Me.fraList.Controls.Add(Me.mskCC_Comp)
Me.fraList.Controls.Add(Me.cmdClear)
Me.fraList.Controls.Add(Me.cmdList)
Me.fraList.Controls.Add(Me.GcboCC)
Me.fraList.Controls.Add(Me.mskMI)
Me.fraList.Controls.Add(Me.mskC)
Me.fraList.Controls.Add(Me.mskP)
Me.fraList.Controls.Add(Me.mskPG)
Me.fraList.Controls.Add(Me.mskCC)
Me.fraList.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.fraList.Location = New System.Drawing.Point(11, 31)
Me.fraList.Name = "fraList"
Me.fraList.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraList.Size = New System.Drawing.Size(923, 67)
Me.fraList.TabIndex = 3
Me.fraList.TabStop = False
Me.fraList.Text = "Critères"
Me.fraList.UseCompatibleTextRendering = True
'
'mskSDCode
'
Me.mskSDCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.mskSDCode.BorderStyle = 1
Me.mskSDCode.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.mskSDCode.FontBold = False
Me.mskSDCode.FontSize = 10
Me.mskSDCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
Me.mskSDCode.GEnabled = True
Me.mskSDCode.Location = New System.Drawing.Point(688, 25)
Me.mskSDCode.Mask = Nothing
Me.mskSDCode.MaxLength = 6
Me.mskSDCode.Name = "mskSDCode"
Me.mskSDCode.PasswordChar = ""
Me.mskSDCode.PromptInclude = False
Me.mskSDCode.Size = New System.Drawing.Size(44, 23)
Me.mskSDCode.TabIndex = 28
Me.mskSDCode.UpperLower = False
'
'mskMI_Comp
'
Me.mskMI_Comp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.mskMI_Comp.BorderStyle = 1
Me.mskMI_Comp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.mskMI_Comp.FontBold = False
Me.mskMI_Comp.FontSize = 10
Me.mskMI_Comp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
Me.mskMI_Comp.GEnabled = True
Me.mskMI_Comp.Location = New System.Drawing.Point(638, 25)
Me.mskMI_Comp.Mask = "999"
Me.mskMI_Comp.MaxLength = 0
Me.mskMI_Comp.Name = "mskMI_Comp"
Me.mskMI_Comp.PasswordChar = ""
Me.mskMI_Comp.PromptInclude = False
Me.mskMI_Comp.Size = New System.Drawing.Size(44, 23)
Me.mskMI_Comp.TabIndex = 27
Me.mskMI_Comp.UpperLower = False
'
'mskC_Comp
'
Me.mskC_Comp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.mskC_Comp.BorderStyle = 1
Me.mskC_Comp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.mskC_Comp.FontBold = False
Me.mskC_Comp.FontSize = 10
Me.mskC_Comp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
Me.mskC_Comp.GEnabled = True
Me.mskC_Comp.Location = New System.Drawing.Point(469, 25)
Me.mskC_Comp.Mask = "999"
Me.mskC_Comp.MaxLength = 0
Me.mskC_Comp.Name = "mskC_Comp"
Me.mskC_Comp.PasswordChar = ""
Me.mskC_Comp.PromptInclude = False
Me.mskC_Comp.Size = New System.Drawing.Size(44, 23)
Me.mskC_Comp.TabIndex = 26
Me.mskC_Comp.UpperLower = False
'
'mskP_Comp
'
Me.mskP_Comp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.mskP_Comp.BorderStyle = 1
Me.mskP_Comp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.mskP_Comp.FontBold = False
Me.mskP_Comp.FontSize = 10
Me.mskP_Comp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
Me.mskP_Comp.GEnabled = True
Me.mskP_Comp.Location = New System.Drawing.Point(334, 25)
Me.mskP_Comp.Mask = "999"
Me.mskP_Comp.MaxLength = 0
Me.mskP_Comp.Name = "mskP_Comp"
Me.mskP_Comp.PasswordChar = ""
Me.mskP_Comp.PromptInclude = False
Me.mskP_Comp.Size = New System.Drawing.Size(44, 23)
Me.mskP_Comp.TabIndex = 25
Me.mskP_Comp.UpperLower = False
'
'mskPG_Comp
'
Me.mskPG_Comp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.mskPG_Comp.BorderStyle = 1
Me.mskPG_Comp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.mskPG_Comp.FontBold = False
Me.mskPG_Comp.FontSize = 10
Me.mskPG_Comp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
Me.mskPG_Comp.GEnabled = True
Me.mskPG_Comp.Location = New System.Drawing.Point(205, 25)
Me.mskPG_Comp.Mask = "999"
Me.mskPG_Comp.MaxLength = 0
Me.mskPG_Comp.Name = "mskPG_Comp"
Me.mskPG_Comp.PasswordChar = ""
Me.mskPG_Comp.PromptInclude = False
Me.mskPG_Comp.Size = New System.Drawing.Size(44, 23)
Me.mskPG_Comp.TabIndex = 24
Me.mskPG_Comp.UpperLower = False
'
'mskCC_Comp
'
Me.mskCC_Comp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.mskCC_Comp.BorderStyle = 1
Me.mskCC_Comp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.mskCC_Comp.FontBold = False
Me.mskCC_Comp.FontSize = 10
Me.mskCC_Comp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
Me.mskCC_Comp.GEnabled = True
Me.mskCC_Comp.Location = New System.Drawing.Point(82, 25)
Me.mskCC_Comp.Mask = "999"
Me.mskCC_Comp.MaxLength = 0
Me.mskCC_Comp.Name = "mskCC_Comp"
Me.mskCC_Comp.PasswordChar = ""
Me.mskCC_Comp.PromptInclude = False
Me.mskCC_Comp.Size = New System.Drawing.Size(44, 23)
Me.mskCC_Comp.TabIndex = 23
Me.mskCC_Comp.UpperLower = False
'
'cmdClear
'
Me.cmdClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdClear.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdClear.Location = New System.Drawing.Point(851, 39)
Me.cmdClear.Name = "cmdClear"
Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdClear.Size = New System.Drawing.Size(67, 23)
Me.cmdClear.TabIndex = 22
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
Me.cmdList.Location = New System.Drawing.Point(851, 13)
Me.cmdList.Name = "cmdList"
Me.cmdList.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdList.Size = New System.Drawing.Size(66, 23)
Me.cmdList.TabIndex = 21
Me.cmdList.Text = "Lister"
Me.cmdList.UseVisualStyleBackColor = True
'
'GcboCC
'
Me.GcboCC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.GcboCC.BackColor = System.Drawing.SystemColors.Window
Me.GcboCC.BoundColumn = Nothing
Me.GcboCC.BoundText = ""
Me.GcboCC.DSN = Nothing
Me.GcboCC.FontSize = 10
Me.GcboCC.GEnabled = True
Me.GcboCC.ListField = Nothing
Me.GcboCC.Location = New System.Drawing.Point(765, 25)
Me.GcboCC.Mask = Nothing
Me.GcboCC.MaxLength = 0
Me.GcboCC.Name = "GcboCC"
Me.GcboCC.SelectedIndex = -1
Me.GcboCC.Size = New System.Drawing.Size(80, 24)
Me.GcboCC.SQL = Nothing
Me.GcboCC.TabIndex = 14
Me.GcboCC.Tabul = True
Me.GcboCC.TextProportion = 0.2
Me.GcboCC.UpperLower = True
Me.GcboCC.VisibleText = False
'
'mskMI
'
Me.mskMI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.mskMI.BorderStyle = 1
Me.mskMI.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.mskMI.FontBold = False
Me.mskMI.FontSize = 10
Me.mskMI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
Me.mskMI.GEnabled = True
Me.mskMI.Location = New System.Drawing.Point(519, 25)
Me.mskMI.Mask = Nothing
Me.mskMI.MaxLength = 5
Me.mskMI.Name = "mskMI"
Me.mskMI.PasswordChar = ""
Me.mskMI.PromptInclude = False
Me.mskMI.Size = New System.Drawing.Size(113, 23)
Me.mskMI.TabIndex = 12
Me.mskMI.UpperLower = False
'
'mskC
'
Me.mskC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.mskC.BorderStyle = 1
Me.mskC.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.mskC.FontBold = False
Me.mskC.FontSize = 10
Me.mskC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
Me.mskC.GEnabled = True
Me.mskC.Location = New System.Drawing.Point(384, 25)
Me.mskC.Mask = Nothing
Me.mskC.MaxLength = 1
Me.mskC.Name = "mskC"
Me.mskC.PasswordChar = ""
Me.mskC.PromptInclude = False
Me.mskC.Size = New System.Drawing.Size(79, 23)
Me.mskC.TabIndex = 10
Me.mskC.UpperLower = False
'
'mskP
'
Me.mskP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.mskP.BorderStyle = 1
Me.mskP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.mskP.FontBold = False
Me.mskP.FontSize = 10
Me.mskP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
Me.mskP.GEnabled = True
Me.mskP.Location = New System.Drawing.Point(255, 25)
Me.mskP.Mask = Nothing
Me.mskP.MaxLength = 1
Me.mskP.Name = "mskP"
Me.mskP.PasswordChar = ""
Me.mskP.PromptInclude = False
Me.mskP.Size = New System.Drawing.Size(67, 23)
Me.mskP.TabIndex = 8
Me.mskP.UpperLower = False
'
'mskPG
'
Me.mskPG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.mskPG.BorderStyle = 1
Me.mskPG.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.mskPG.FontBold = False
Me.mskPG.FontSize = 10
Me.mskPG.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
Me.mskPG.GEnabled = True
Me.mskPG.Location = New System.Drawing.Point(132, 25)
Me.mskPG.Mask = Nothing
Me.mskPG.MaxLength = 5
Me.mskPG.Name = "mskPG"
Me.mskPG.PasswordChar = ""
Me.mskPG.PromptInclude = False
Me.mskPG.Size = New System.Drawing.Size(68, 23)
Me.mskPG.TabIndex = 6
Me.mskPG.UpperLower = False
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
Me.mskCC.Location = New System.Drawing.Point(18, 25)
Me.mskCC.Mask = Nothing
Me.mskCC.MaxLength = 5
Me.mskCC.Name = "mskCC"
Me.mskCC.PasswordChar = ""
Me.mskCC.PromptInclude = False
Me.mskCC.Size = New System.Drawing.Size(58, 23)
Me.mskCC.TabIndex = 4
Me.mskCC.UpperLower = False
'
'cmdPrint
'
Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdPrint.Enabled = False
Me.cmdPrint.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdPrint.Location = New System.Drawing.Point(769, 447)
Me.cmdPrint.Name = "cmdPrint"
Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdPrint.Size = New System.Drawing.Size(80, 27)
Me.cmdPrint.TabIndex = 19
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
Me.cmdDelete.Location = New System.Drawing.Point(684, 447)
Me.cmdDelete.Name = "cmdDelete"
Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdDelete.Size = New System.Drawing.Size(80, 27)
Me.cmdDelete.TabIndex = 18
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
Me.cmdNew.Location = New System.Drawing.Point(377, 447)
Me.cmdNew.Name = "cmdNew"
Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdNew.Size = New System.Drawing.Size(80, 27)
Me.cmdNew.TabIndex = 16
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
Me.cmdClose.Location = New System.Drawing.Point(854, 447)
Me.cmdClose.Name = "cmdClose"
Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdClose.Size = New System.Drawing.Size(80, 27)
Me.cmdClose.TabIndex = 20
Me.cmdClose.Text = "&Fermer"
Me.cmdClose.UseVisualStyleBackColor = True
'
'cmdAuto
'
Me.cmdAuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmdAuto.BackColor = System.Drawing.SystemColors.Control
Me.cmdAuto.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdAuto.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdAuto.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdAuto.Location = New System.Drawing.Point(463, 447)
Me.cmdAuto.Name = "cmdAuto"
Me.cmdAuto.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdAuto.Size = New System.Drawing.Size(216, 27)
Me.cmdAuto.TabIndex = 17
Me.cmdAuto.Text = "&Auto"
Me.cmdAuto.UseVisualStyleBackColor = True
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
Me.TDBGrid1.Location = New System.Drawing.Point(11, 106)
Me.TDBGrid1.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.FloatingEditor
Me.TDBGrid1.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
Me.TDBGrid1.Name = "TDBGrid1"
Me.TDBGrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
Me.TDBGrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
Me.TDBGrid1.PreviewInfo.ZoomFactor = 75.0R
Me.TDBGrid1.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
Me.TDBGrid1.RowHeight = 15
Me.TDBGrid1.Size = New System.Drawing.Size(923, 331)
Me.TDBGrid1.TabIndex = 15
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
Me.GcboDomain.Location = New System.Drawing.Point(123, 5)
Me.GcboDomain.Mask = Nothing
Me.GcboDomain.MaxLength = 0
Me.GcboDomain.Name = "GcboDomain"
Me.GcboDomain.SelectedIndex = -1
Me.GcboDomain.Size = New System.Drawing.Size(266, 24)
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
Me.lblDomain.Location = New System.Drawing.Point(18, 9)
Me.lblDomain.Name = "lblDomain"
Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDomain.Size = New System.Drawing.Size(67, 16)
Me.lblDomain.TabIndex = 0
Me.lblDomain.Text = "Domaine :"
'
'frmACSkiCustomerTypeLinkList
'
Me.AcceptButton = Me.cmdNew
Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
Me.BackColor = System.Drawing.SystemColors.Control
Me.CancelButton = Me.cmdClose
Me.ClientSize = New System.Drawing.Size(944, 490)
Me.Controls.Add(Me.fraList)
Me.Controls.Add(Me.cmdPrint)
Me.Controls.Add(Me.cmdDelete)
Me.Controls.Add(Me.cmdNew)
Me.Controls.Add(Me.cmdClose)
Me.Controls.Add(Me.cmdAuto)
Me.Controls.Add(Me.TDBGrid1)
Me.Controls.Add(Me.GcboDomain)
Me.Controls.Add(Me.lblDomain)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Location = New System.Drawing.Point(3, 22)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.MinimumSize = New System.Drawing.Size(952, 517)
Me.Name = "frmACSkiCustomerTypeLinkList"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ShowInTaskbar = False
Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
Me.Text = "Catégorie de clientèle - Correpondance billetterie - Liste"
Me.fraList.ResumeLayout(False)
CType(Me.mskSDCode, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.mskMI_Comp, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.mskC_Comp, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.mskP_Comp, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.mskPG_Comp, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.mskCC_Comp, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.GcboCC, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.mskMI, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.mskC, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.mskP, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.mskPG, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.mskCC, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents cmdList As System.Windows.Forms.Button
    Public WithEvents mskCC As GXMask.GMask
    Public WithEvents mskPG As GXMask.GMask
    Public WithEvents mskP As GXMask.GMask
    Public WithEvents mskC As GXMask.GMask
    Public WithEvents mskMI As GXMask.GMask
    Public WithEvents GcboCC As GXCombo.GCombo
    Public WithEvents fraList As System.Windows.Forms.GroupBox
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdAuto As System.Windows.Forms.Button
    Public WithEvents TDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents GcboDomain As GXCombo.GCombo
    Public WithEvents mskC_Comp As GXMask.GMask
    Public WithEvents mskP_Comp As GXMask.GMask
    Public WithEvents mskPG_Comp As GXMask.GMask
    Public WithEvents mskCC_Comp As GXMask.GMask
    Public WithEvents mskMI_Comp As GXMask.GMask
    Public WithEvents mskSDCode As GXMask.GMask
    Public WithEvents lblDomain As System.Windows.Forms.Label
#End Region 
End Class
