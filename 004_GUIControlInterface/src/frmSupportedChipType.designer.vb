<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupportedChipType
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.lstChipTypeList = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdAddChipType = New System.Windows.Forms.Button()
        Me.cmdRemoveChipType = New System.Windows.Forms.Button()
        Me.lstSelectedChipTypeList = New System.Windows.Forms.ListBox()
        Me.lblChipTypeList = New System.Windows.Forms.Label()
        Me.lblSelectedChipTypeList = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.lstChipTypeList, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.TableLayoutPanel8, 1, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.lstSelectedChipTypeList, 2, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.lblChipTypeList, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lblSelectedChipTypeList, 2, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(678, 411)
        Me.TableLayoutPanel7.TabIndex = 11
        '
        'lstChipTypeList
        '
        Me.lstChipTypeList.BackColor = System.Drawing.SystemColors.Window
        Me.lstChipTypeList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstChipTypeList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstChipTypeList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstChipTypeList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstChipTypeList.IntegralHeight = False
        Me.lstChipTypeList.ItemHeight = 16
        Me.lstChipTypeList.Location = New System.Drawing.Point(3, 23)
        Me.lstChipTypeList.Name = "lstChipTypeList"
        Me.lstChipTypeList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstChipTypeList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstChipTypeList.Size = New System.Drawing.Size(308, 385)
        Me.lstChipTypeList.Sorted = True
        Me.lstChipTypeList.TabIndex = 1
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.cmdAddChipType, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.cmdRemoveChipType, 0, 1)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(317, 23)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 2
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(44, 385)
        Me.TableLayoutPanel8.TabIndex = 7
        '
        'cmdAddChipType
        '
        Me.cmdAddChipType.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdAddChipType.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddChipType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddChipType.Enabled = False
        Me.cmdAddChipType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddChipType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddChipType.Location = New System.Drawing.Point(3, 162)
        Me.cmdAddChipType.Name = "cmdAddChipType"
        Me.cmdAddChipType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddChipType.Size = New System.Drawing.Size(37, 27)
        Me.cmdAddChipType.TabIndex = 2
        Me.cmdAddChipType.Text = ">"
        Me.cmdAddChipType.UseVisualStyleBackColor = True
        '
        'cmdRemoveChipType
        '
        Me.cmdRemoveChipType.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdRemoveChipType.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemoveChipType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemoveChipType.Enabled = False
        Me.cmdRemoveChipType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveChipType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRemoveChipType.Location = New System.Drawing.Point(3, 195)
        Me.cmdRemoveChipType.Name = "cmdRemoveChipType"
        Me.cmdRemoveChipType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemoveChipType.Size = New System.Drawing.Size(37, 27)
        Me.cmdRemoveChipType.TabIndex = 3
        Me.cmdRemoveChipType.Text = "<"
        Me.cmdRemoveChipType.UseVisualStyleBackColor = True
        '
        'lstSelectedChipTypeList
        '
        Me.lstSelectedChipTypeList.BackColor = System.Drawing.SystemColors.Window
        Me.lstSelectedChipTypeList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSelectedChipTypeList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSelectedChipTypeList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSelectedChipTypeList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSelectedChipTypeList.IntegralHeight = False
        Me.lstSelectedChipTypeList.ItemHeight = 16
        Me.lstSelectedChipTypeList.Location = New System.Drawing.Point(367, 23)
        Me.lstSelectedChipTypeList.Name = "lstSelectedChipTypeList"
        Me.lstSelectedChipTypeList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSelectedChipTypeList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSelectedChipTypeList.Size = New System.Drawing.Size(308, 385)
        Me.lstSelectedChipTypeList.Sorted = True
        Me.lstSelectedChipTypeList.TabIndex = 5
        '
        'lblChipTypeList
        '
        Me.lblChipTypeList.AutoSize = True
        Me.lblChipTypeList.BackColor = System.Drawing.SystemColors.Control
        Me.lblChipTypeList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChipTypeList.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChipTypeList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChipTypeList.Location = New System.Drawing.Point(3, 0)
        Me.lblChipTypeList.Name = "lblChipTypeList"
        Me.lblChipTypeList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChipTypeList.Size = New System.Drawing.Size(106, 16)
        Me.lblChipTypeList.TabIndex = 0
        Me.lblChipTypeList.Text = "lblChipTypeList  :"
        '
        'lblSelectedChipTypeList
        '
        Me.lblSelectedChipTypeList.AutoSize = True
        Me.lblSelectedChipTypeList.BackColor = System.Drawing.SystemColors.Control
        Me.lblSelectedChipTypeList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectedChipTypeList.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedChipTypeList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectedChipTypeList.Location = New System.Drawing.Point(367, 0)
        Me.lblSelectedChipTypeList.Name = "lblSelectedChipTypeList"
        Me.lblSelectedChipTypeList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectedChipTypeList.Size = New System.Drawing.Size(151, 16)
        Me.lblSelectedChipTypeList.TabIndex = 4
        Me.lblSelectedChipTypeList.Text = "lblSelectedChipTypeList :"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(500, 429)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(92, 27)
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "cmdOK"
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
        Me.cmdCancel.Location = New System.Drawing.Point(598, 429)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(92, 27)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmSupportedChipType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(702, 468)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.TableLayoutPanel7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSupportedChipType"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSupportedChipType"
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents lstChipTypeList As System.Windows.Forms.ListBox
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents cmdAddChipType As System.Windows.Forms.Button
    Public WithEvents cmdRemoveChipType As System.Windows.Forms.Button
    Public WithEvents lstSelectedChipTypeList As System.Windows.Forms.ListBox
    Public WithEvents lblChipTypeList As System.Windows.Forms.Label
    Public WithEvents lblSelectedChipTypeList As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
End Class
