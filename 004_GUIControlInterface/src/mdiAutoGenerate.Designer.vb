Partial Class mdiAutoGenerate
#Region "Windows Form Designer generated code "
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
    Public WithEvents GcboDomain As GXCombo.GCombo
    Public WithEvents lstValidity As System.Windows.Forms.ListBox
    Public WithEvents fraV As System.Windows.Forms.GroupBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lstCustomerType As System.Windows.Forms.ListBox
    Public WithEvents fraCT As System.Windows.Forms.GroupBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents picAuto As System.Windows.Forms.PictureBox
    Public WithEvents lblDomain As System.Windows.Forms.Label
    Public WithEvents lblPeriodGroup As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents gcboPeriodGroup As GXCombo.GCombo
    'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiAutoGenerate))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GcboDomain = New GXCombo.GCombo()
        Me.fraV = New System.Windows.Forms.GroupBox()
        Me.lstValidity = New System.Windows.Forms.ListBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.fraCT = New System.Windows.Forms.GroupBox()
        Me.lstCustomerType = New System.Windows.Forms.ListBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.picAuto = New System.Windows.Forms.PictureBox()
        Me.lblDomain = New System.Windows.Forms.Label()
        Me.lblPeriodGroup = New System.Windows.Forms.Label()
        Me.gcboPeriodGroup = New GXCombo.GCombo()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraV.SuspendLayout()
        Me.fraCT.SuspendLayout()
        CType(Me.picAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcboPeriodGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.GcboDomain.Location = New System.Drawing.Point(164, 7)
        Me.GcboDomain.Mask = Nothing
        Me.GcboDomain.MaxLength = 0
        Me.GcboDomain.Name = "GcboDomain"
        Me.GcboDomain.SelectedIndex = -1
        Me.GcboDomain.Size = New System.Drawing.Size(232, 24)
        Me.GcboDomain.SQL = Nothing
        Me.GcboDomain.TabIndex = 8
        Me.GcboDomain.Tabul = True
        Me.GcboDomain.TextProportion = 0.16R
        Me.GcboDomain.UpperLower = False
        Me.GcboDomain.VisibleText = False
        '
        'fraV
        '
        Me.fraV.BackColor = System.Drawing.SystemColors.Control
        Me.fraV.Controls.Add(Me.lstValidity)
        Me.fraV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraV.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraV.Location = New System.Drawing.Point(290, 3)
        Me.fraV.Name = "fraV"
        Me.fraV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraV.Size = New System.Drawing.Size(281, 202)
        Me.fraV.TabIndex = 6
        Me.fraV.TabStop = False
        Me.fraV.Text = "Validités"
        Me.fraV.UseCompatibleTextRendering = True
        '
        'lstValidity
        '
        Me.lstValidity.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstValidity.BackColor = System.Drawing.SystemColors.Window
        Me.lstValidity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstValidity.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstValidity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstValidity.ItemHeight = 16
        Me.lstValidity.Location = New System.Drawing.Point(12, 30)
        Me.lstValidity.Name = "lstValidity"
        Me.lstValidity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstValidity.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstValidity.Size = New System.Drawing.Size(265, 164)
        Me.lstValidity.Sorted = True
        Me.lstValidity.TabIndex = 7
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(506, 304)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Annuler"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'fraCT
        '
        Me.fraCT.BackColor = System.Drawing.SystemColors.Control
        Me.fraCT.Controls.Add(Me.lstCustomerType)
        Me.fraCT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraCT.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraCT.Location = New System.Drawing.Point(3, 3)
        Me.fraCT.Name = "fraCT"
        Me.fraCT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCT.Size = New System.Drawing.Size(281, 202)
        Me.fraCT.TabIndex = 3
        Me.fraCT.TabStop = False
        Me.fraCT.Text = "Catégories de clientèle"
        Me.fraCT.UseCompatibleTextRendering = True
        '
        'lstCustomerType
        '
        Me.lstCustomerType.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstCustomerType.BackColor = System.Drawing.SystemColors.Window
        Me.lstCustomerType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCustomerType.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCustomerType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCustomerType.ItemHeight = 16
        Me.lstCustomerType.Location = New System.Drawing.Point(12, 30)
        Me.lstCustomerType.Name = "lstCustomerType"
        Me.lstCustomerType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCustomerType.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstCustomerType.Size = New System.Drawing.Size(263, 164)
        Me.lstCustomerType.Sorted = True
        Me.lstCustomerType.TabIndex = 4
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(420, 304)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 27)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'picAuto
        '
        Me.picAuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picAuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.picAuto.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picAuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picAuto.Image = CType(resources.GetObject("picAuto.Image"), System.Drawing.Image)
        Me.picAuto.Location = New System.Drawing.Point(552, 7)
        Me.picAuto.Name = "picAuto"
        Me.picAuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picAuto.Size = New System.Drawing.Size(32, 32)
        Me.picAuto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picAuto.TabIndex = 0
        Me.picAuto.TabStop = False
        '
        'lblDomain
        '
        Me.lblDomain.AutoSize = True
        Me.lblDomain.BackColor = System.Drawing.SystemColors.Control
        Me.lblDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDomain.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDomain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDomain.Location = New System.Drawing.Point(14, 11)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDomain.Size = New System.Drawing.Size(123, 16)
        Me.lblDomain.TabIndex = 1
        Me.lblDomain.Text = "Domaine émetteur :"
        '
        'lblPeriodGroup
        '
        Me.lblPeriodGroup.AutoSize = True
        Me.lblPeriodGroup.BackColor = System.Drawing.SystemColors.Control
        Me.lblPeriodGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPeriodGroup.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPeriodGroup.Location = New System.Drawing.Point(14, 45)
        Me.lblPeriodGroup.Name = "lblPeriodGroup"
        Me.lblPeriodGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPeriodGroup.Size = New System.Drawing.Size(82, 16)
        Me.lblPeriodGroup.TabIndex = 9
        Me.lblPeriodGroup.Text = "Period Group"
        '
        'gcboPeriodGroup
        '
        Me.gcboPeriodGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcboPeriodGroup.BackColor = System.Drawing.SystemColors.Window
        Me.gcboPeriodGroup.BoundColumn = Nothing
        Me.gcboPeriodGroup.BoundText = ""
        Me.gcboPeriodGroup.DSN = Nothing
        Me.gcboPeriodGroup.FontSize = CType(10, Short)
        Me.gcboPeriodGroup.GEnabled = True
        Me.gcboPeriodGroup.ListField = Nothing
        Me.gcboPeriodGroup.Location = New System.Drawing.Point(164, 41)
        Me.gcboPeriodGroup.Mask = Nothing
        Me.gcboPeriodGroup.MaxLength = 0
        Me.gcboPeriodGroup.Name = "gcboPeriodGroup"
        Me.gcboPeriodGroup.SelectedIndex = -1
        Me.gcboPeriodGroup.Size = New System.Drawing.Size(232, 24)
        Me.gcboPeriodGroup.SQL = Nothing
        Me.gcboPeriodGroup.TabIndex = 10
        Me.gcboPeriodGroup.Tabul = True
        Me.gcboPeriodGroup.TextProportion = 0.16R
        Me.gcboPeriodGroup.UpperLower = False
        Me.gcboPeriodGroup.VisibleText = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.fraCT, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.fraV, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 81)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(574, 208)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'mdiAutoGenerate
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(594, 340)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.gcboPeriodGroup)
        Me.Controls.Add(Me.lblPeriodGroup)
        Me.Controls.Add(Me.GcboDomain)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.picAuto)
        Me.Controls.Add(Me.lblDomain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(602, 374)
        Me.Name = "mdiAutoGenerate"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Génération automatique des titres de contrôle"
        CType(Me.GcboDomain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraV.ResumeLayout(False)
        Me.fraCT.ResumeLayout(False)
        CType(Me.picAuto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcboPeriodGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
