Option Strict Off
Option Explicit On
Partial Class frmHS2DataError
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
	Public WithEvents TDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	Public WithEvents cmdOK As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHS2DataError))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.TDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me.cmdOK = New System.Windows.Forms.Button
		CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'TDBGrid1
		'
		Me.TDBGrid1.AllowColMove = False
		Me.TDBGrid1.AllowFilter = False
		Me.TDBGrid1.AllowSort = False
		Me.TDBGrid1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.TDBGrid1.CaptionHeight = 17
		Me.TDBGrid1.GroupByCaption = "Drag a column header here to group by that column"
		Me.TDBGrid1.Images.Add(CType(resources.GetObject("TDBGrid1.Images"), System.Drawing.Image))
		Me.TDBGrid1.Location = New System.Drawing.Point(9, 8)
		Me.TDBGrid1.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.FloatingEditor
		Me.TDBGrid1.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
		Me.TDBGrid1.Name = "TDBGrid1"
		Me.TDBGrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.TDBGrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.TDBGrid1.PreviewInfo.ZoomFactor = 75
		Me.TDBGrid1.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.TDBGrid1.RowHeight = 15
		Me.TDBGrid1.Size = New System.Drawing.Size(473, 281)
		Me.TDBGrid1.TabIndex = 1
		Me.TDBGrid1.PropBag = resources.GetString("TDBGrid1.PropBag")
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(402, 295)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(80, 27)
		Me.cmdOK.TabIndex = 0
		Me.cmdOK.Text = "cmd&OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'frmHS2DataError
		'
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(490, 331)
		Me.Controls.Add(Me.TDBGrid1)
		Me.Controls.Add(Me.cmdOK)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
		Me.Location = New System.Drawing.Point(3, 19)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(498, 357)
		Me.Name = "frmHS2DataError"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "frmHS2DataError"
		CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

End Sub
End Class
