<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmACSkiCustomerTypeList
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
		Me.fraList = New System.Windows.Forms.GroupBox
		Me.cmdClear = New System.Windows.Forms.Button
		Me.cmdList = New System.Windows.Forms.Button
		Me.mskCode = New GXMask.GMask
		Me.mskRight = New GXMask.GMask
		Me.cmdActu = New System.Windows.Forms.Button
		Me.cmdPrint = New System.Windows.Forms.Button
		Me.cmdDelete = New System.Windows.Forms.Button
		Me.cmdNew = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdOpen = New System.Windows.Forms.Button
		Me.TDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me.GcboDomain = New GXCombo.GCombo
		Me.lblDomain = New System.Windows.Forms.Label
		Me.fraList.SuspendLayout()
		CType(Me.mskCode, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mskRight, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'fraList
		'
		Me.fraList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.fraList.Controls.Add(Me.cmdClear)
		Me.fraList.Controls.Add(Me.cmdList)
		Me.fraList.Controls.Add(Me.mskCode)
		Me.fraList.Controls.Add(Me.mskRight)
		Me.fraList.Location = New System.Drawing.Point(8, 31)
		Me.fraList.Name = "fraList"
		Me.fraList.Size = New System.Drawing.Size(680, 63)
		Me.fraList.TabIndex = 3
		Me.fraList.TabStop = False
		'
		'cmdClear
		'
		Me.cmdClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdClear.Location = New System.Drawing.Point(616, 37)
		Me.cmdClear.Name = "cmdClear"
		Me.cmdClear.Size = New System.Drawing.Size(59, 23)
		Me.cmdClear.TabIndex = 9
		Me.cmdClear.UseVisualStyleBackColor = True
		'
		'cmdList
		'
		Me.cmdList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdList.Location = New System.Drawing.Point(616, 11)
		Me.cmdList.Name = "cmdList"
		Me.cmdList.Size = New System.Drawing.Size(59, 23)
		Me.cmdList.TabIndex = 10
		Me.cmdList.UseVisualStyleBackColor = True
		'
		'mskCode
		'
		Me.mskCode.BorderStyle = 1
		Me.mskCode.GEnabled = True
		Me.mskCode.Location = New System.Drawing.Point(120, 22)
		Me.mskCode.MaxLength = 6
		Me.mskCode.Name = "mskCode"
		Me.mskCode.Size = New System.Drawing.Size(68, 23)
		Me.mskCode.TabIndex = 4
		'
		'mskRight
		'
		Me.mskRight.BorderStyle = 1
		Me.mskRight.GEnabled = True
		Me.mskRight.Location = New System.Drawing.Point(189, 22)
		Me.mskRight.Mask = "999"
		Me.mskRight.Name = "mskRight"
		Me.mskRight.Size = New System.Drawing.Size(65, 23)
		Me.mskRight.TabIndex = 6
		'
		'cmdActu
		'
		Me.cmdActu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdActu.Location = New System.Drawing.Point(564, 445)
		Me.cmdActu.Name = "cmdActu"
		Me.cmdActu.Size = New System.Drawing.Size(124, 27)
		Me.cmdActu.TabIndex = 17
		Me.cmdActu.UseVisualStyleBackColor = True
		'
		'cmdPrint
		'
		Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdPrint.Location = New System.Drawing.Point(522, 412)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.Size = New System.Drawing.Size(80, 27)
		Me.cmdPrint.TabIndex = 15
		Me.cmdPrint.UseVisualStyleBackColor = True
		'
		'cmdDelete
		'
		Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdDelete.Location = New System.Drawing.Point(436, 412)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.Size = New System.Drawing.Size(80, 27)
		Me.cmdDelete.TabIndex = 14
		Me.cmdDelete.UseVisualStyleBackColor = True
		'
		'cmdNew
		'
		Me.cmdNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdNew.Location = New System.Drawing.Point(350, 412)
		Me.cmdNew.Name = "cmdNew"
		Me.cmdNew.Size = New System.Drawing.Size(80, 27)
		Me.cmdNew.TabIndex = 13
		Me.cmdNew.UseVisualStyleBackColor = True
		'
		'cmdClose
		'
		Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdClose.Location = New System.Drawing.Point(608, 412)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(80, 27)
		Me.cmdClose.TabIndex = 16
		Me.cmdClose.UseVisualStyleBackColor = True
		'
		'cmdOpen
		'
		Me.cmdOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOpen.Location = New System.Drawing.Point(264, 412)
		Me.cmdOpen.Name = "cmdOpen"
		Me.cmdOpen.Size = New System.Drawing.Size(80, 27)
		Me.cmdOpen.TabIndex = 12
		Me.cmdOpen.UseVisualStyleBackColor = True
		'
		'TDBGrid1
		'
		Me.TDBGrid1.AllowColMove = False
		Me.TDBGrid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TDBGrid1.Location = New System.Drawing.Point(9, 100)
		Me.TDBGrid1.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
		Me.TDBGrid1.Name = "TDBGrid1"
		Me.TDBGrid1.Size = New System.Drawing.Size(679, 305)
		Me.TDBGrid1.TabIndex = 11
		'
		'GcboDomain
		'
		Me.GcboDomain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GcboDomain.GEnabled = True
		Me.GcboDomain.Location = New System.Drawing.Point(129, 7)
		Me.GcboDomain.Name = "GcboDomain"
		Me.GcboDomain.Size = New System.Drawing.Size(208, 24)
		Me.GcboDomain.TabIndex = 1
		'
		'lblDomain
		'
		Me.lblDomain.AutoSize = True
		Me.lblDomain.Location = New System.Drawing.Point(16, 11)
		Me.lblDomain.Name = "lblDomain"
		Me.lblDomain.TabIndex = 0
		'
		'frmACSkiCustomerTypeList
		'
		Me.AcceptButton = Me.cmdOpen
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
		Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(704, 445)
		Me.Name = "frmACSkiCustomerTypeList"
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.fraList.ResumeLayout(False)
		CType(Me.mskCode, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mskRight, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
	Public WithEvents cmdClear As System.Windows.Forms.Button
	Public WithEvents cmdList As System.Windows.Forms.Button
	Public WithEvents mskCode As GXMask.GMask
	Public WithEvents mskRight As GXMask.GMask
	Public WithEvents fraList As System.Windows.Forms.GroupBox
	Public WithEvents cmdActu As System.Windows.Forms.Button
	Public WithEvents cmdPrint As System.Windows.Forms.Button
	Public WithEvents cmdDelete As System.Windows.Forms.Button
	Public WithEvents cmdNew As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdOpen As System.Windows.Forms.Button
	Public WithEvents TDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	Public WithEvents GcboDomain As GXCombo.GCombo
	Public WithEvents lblDomain As System.Windows.Forms.Label
End Class
