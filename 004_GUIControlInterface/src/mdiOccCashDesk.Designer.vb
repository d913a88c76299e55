<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mdiOccCashDesk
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

    'Requise par le Concepteur Windows Forms
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Forms
    'Elle peut être modifiée à l'aide du Concepteur Windows Forms. 
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.cmdCancel = New System.Windows.Forms.Button
    Me.cmdOK = New System.Windows.Forms.Button
    Me.lblG7CashDesk = New System.Windows.Forms.Label
    Me.lblWorkstationId = New System.Windows.Forms.Label
    Me.cboWorkstationId = New System.Windows.Forms.ComboBox
    Me.gcomboG7CashDesk = New GXComboBox.GComboBox
    Me.lblValue = New System.Windows.Forms.Label
    CType(Me.gcomboG7CashDesk, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmdCancel
    '
    Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
    Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdCancel.Location = New System.Drawing.Point(444, 77)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
    Me.cmdCancel.TabIndex = 17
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
    Me.cmdOK.Location = New System.Drawing.Point(358, 77)
    Me.cmdOK.Name = "cmdOK"
    Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdOK.Size = New System.Drawing.Size(80, 27)
    Me.cmdOK.TabIndex = 16
    Me.cmdOK.Text = "&OK"
    Me.cmdOK.UseVisualStyleBackColor = True
    '
    'lblG7CashDesk
    '
    Me.lblG7CashDesk.AutoSize = True
    Me.lblG7CashDesk.Location = New System.Drawing.Point(12, 9)
    Me.lblG7CashDesk.Name = "lblG7CashDesk"
    Me.lblG7CashDesk.Size = New System.Drawing.Size(79, 16)
    Me.lblG7CashDesk.TabIndex = 18
    Me.lblG7CashDesk.Text = "Caisse (G7):"
    '
    'lblWorkstationId
    '
    Me.lblWorkstationId.AutoSize = True
    Me.lblWorkstationId.Location = New System.Drawing.Point(12, 42)
    Me.lblWorkstationId.Name = "lblWorkstationId"
    Me.lblWorkstationId.Size = New System.Drawing.Size(124, 16)
    Me.lblWorkstationId.TabIndex = 20
    Me.lblWorkstationId.Text = "Workstation (OCC) :"
    '
    'cboWorkstationId
    '
    Me.cboWorkstationId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboWorkstationId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboWorkstationId.Location = New System.Drawing.Point(159, 39)
    Me.cboWorkstationId.Name = "cboWorkstationId"
    Me.cboWorkstationId.Size = New System.Drawing.Size(365, 24)
    Me.cboWorkstationId.Sorted = True
    Me.cboWorkstationId.TabIndex = 21
    '
    'gcomboG7CashDesk
    '
    Me.gcomboG7CashDesk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.gcomboG7CashDesk.BackColor = System.Drawing.SystemColors.Window
    Me.gcomboG7CashDesk.FontSize = CType(10, Short)
    Me.gcomboG7CashDesk.GEnabled = True
    Me.gcomboG7CashDesk.Location = New System.Drawing.Point(159, 5)
    Me.gcomboG7CashDesk.Mask = Nothing
    Me.gcomboG7CashDesk.MaxLength = CType(0, Short)
    Me.gcomboG7CashDesk.Name = "gcomboG7CashDesk"
    Me.gcomboG7CashDesk.SelectedIndex = -1
    Me.gcomboG7CashDesk.SelectedItem = Nothing
    Me.gcomboG7CashDesk.Size = New System.Drawing.Size(365, 28)
    Me.gcomboG7CashDesk.TabIndex = 22
    Me.gcomboG7CashDesk.Tabul = True
    Me.gcomboG7CashDesk.TextProportion = 0.16
    Me.gcomboG7CashDesk.UpperLower = True
    Me.gcomboG7CashDesk.VisibleText = True
    '
    'lblValue
    '
    Me.lblValue.AutoSize = True
    Me.lblValue.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblValue.ForeColor = System.Drawing.Color.Navy
    Me.lblValue.Location = New System.Drawing.Point(156, 82)
    Me.lblValue.Name = "lblValue"
    Me.lblValue.Size = New System.Drawing.Size(58, 16)
    Me.lblValue.TabIndex = 23
    Me.lblValue.Text = "lblValue"
    Me.lblValue.Visible = False
    '
    'mdiOccCashDesk
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(536, 116)
    Me.Controls.Add(Me.lblValue)
    Me.Controls.Add(Me.gcomboG7CashDesk)
    Me.Controls.Add(Me.cboWorkstationId)
    Me.Controls.Add(Me.lblWorkstationId)
    Me.Controls.Add(Me.lblG7CashDesk)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdOK)
    Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.MinimumSize = New System.Drawing.Size(400, 150)
    Me.Name = "mdiOccCashDesk"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "mdiOccCashDesk"
    CType(Me.gcomboG7CashDesk, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblG7CashDesk As System.Windows.Forms.Label
    Friend WithEvents lblWorkstationId As System.Windows.Forms.Label
    Friend WithEvents cboWorkstationId As System.Windows.Forms.ComboBox
    Friend WithEvents gcomboG7CashDesk As GXComboBox.GComboBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
End Class
