<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmACDTAConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCheckOnlineServer = New System.Windows.Forms.Button()
        Me.TabSaleChannel = New System.Windows.Forms.TabPage()
        Me.fraMode = New System.Windows.Forms.GroupBox()
        Me.cmbMode = New System.Windows.Forms.ComboBox()
        Me.fraLogin = New System.Windows.Forms.GroupBox()
        Me.lblSaleChannelCode = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtShortName = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPointOfSaleName = New System.Windows.Forms.Label()
        Me.txtPointOfSaleName = New System.Windows.Forms.TextBox()
        Me.lblWorkingClientName = New System.Windows.Forms.Label()
        Me.txtWorkingClientName = New System.Windows.Forms.TextBox()
        Me.fraServer = New System.Windows.Forms.GroupBox()
        Me.LblServerRoot = New System.Windows.Forms.Label()
        Me.txtServerRoot = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabSaleChannel.SuspendLayout()
        Me.fraMode.SuspendLayout()
        Me.fraLogin.SuspendLayout()
        Me.fraServer.SuspendLayout()
        Me.TabControl1.SuspendLayout()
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
        Me.cmdCancel.Location = New System.Drawing.Point(704, 491)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(614, 491)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 27)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCheckOnlineServer
        '
        Me.cmdCheckOnlineServer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCheckOnlineServer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCheckOnlineServer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCheckOnlineServer.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCheckOnlineServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCheckOnlineServer.Location = New System.Drawing.Point(381, 491)
        Me.cmdCheckOnlineServer.Name = "cmdCheckOnlineServer"
        Me.cmdCheckOnlineServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCheckOnlineServer.Size = New System.Drawing.Size(208, 27)
        Me.cmdCheckOnlineServer.TabIndex = 2
        Me.cmdCheckOnlineServer.Text = "cmdCheckOnlineServer"
        Me.cmdCheckOnlineServer.UseVisualStyleBackColor = True
        '
        'TabSaleChannel
        '
        Me.TabSaleChannel.BackColor = System.Drawing.SystemColors.Control
        Me.TabSaleChannel.Controls.Add(Me.fraServer)
        Me.TabSaleChannel.Controls.Add(Me.fraLogin)
        Me.TabSaleChannel.Controls.Add(Me.fraMode)
        Me.TabSaleChannel.Location = New System.Drawing.Point(4, 25)
        Me.TabSaleChannel.Name = "TabSaleChannel"
        Me.TabSaleChannel.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSaleChannel.Size = New System.Drawing.Size(768, 441)
        Me.TabSaleChannel.TabIndex = 0
        Me.TabSaleChannel.Text = "Standard"
        '
        'fraMode
        '
        Me.fraMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraMode.Controls.Add(Me.cmbMode)
        Me.fraMode.Location = New System.Drawing.Point(6, 254)
        Me.fraMode.Name = "fraMode"
        Me.fraMode.Size = New System.Drawing.Size(756, 63)
        Me.fraMode.TabIndex = 5
        Me.fraMode.TabStop = False
        Me.fraMode.Text = "fraMode"
        '
        'cmbMode
        '
        Me.cmbMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMode.FormattingEnabled = True
        Me.cmbMode.Location = New System.Drawing.Point(214, 22)
        Me.cmbMode.Name = "cmbMode"
        Me.cmbMode.Size = New System.Drawing.Size(536, 24)
        Me.cmbMode.TabIndex = 0
        '
        'fraLogin
        '
        Me.fraLogin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraLogin.Controls.Add(Me.txtWorkingClientName)
        Me.fraLogin.Controls.Add(Me.lblWorkingClientName)
        Me.fraLogin.Controls.Add(Me.txtPointOfSaleName)
        Me.fraLogin.Controls.Add(Me.lblPointOfSaleName)
        Me.fraLogin.Controls.Add(Me.txtPassword)
        Me.fraLogin.Controls.Add(Me.txtUserName)
        Me.fraLogin.Controls.Add(Me.txtShortName)
        Me.fraLogin.Controls.Add(Me.lblPassword)
        Me.fraLogin.Controls.Add(Me.lblUserName)
        Me.fraLogin.Controls.Add(Me.lblSaleChannelCode)
        Me.fraLogin.Location = New System.Drawing.Point(6, 3)
        Me.fraLogin.Name = "fraLogin"
        Me.fraLogin.Size = New System.Drawing.Size(756, 245)
        Me.fraLogin.TabIndex = 6
        Me.fraLogin.TabStop = False
        Me.fraLogin.Text = "fraLogin"
        '
        'lblSaleChannelCode
        '
        Me.lblSaleChannelCode.AutoSize = True
        Me.lblSaleChannelCode.Location = New System.Drawing.Point(16, 59)
        Me.lblSaleChannelCode.Name = "lblSaleChannelCode"
        Me.lblSaleChannelCode.Size = New System.Drawing.Size(121, 16)
        Me.lblSaleChannelCode.TabIndex = 0
        Me.lblSaleChannelCode.Text = "lblSaleChannelCode"
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(16, 93)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(80, 16)
        Me.lblUserName.TabIndex = 2
        Me.lblUserName.Text = "lblUserName"
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(16, 124)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(76, 16)
        Me.lblPassword.TabIndex = 4
        Me.lblPassword.Text = "lblPassword"
        '
        'txtShortName
        '
        Me.txtShortName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShortName.Location = New System.Drawing.Point(217, 56)
        Me.txtShortName.MaxLength = 64
        Me.txtShortName.Name = "txtShortName"
        Me.txtShortName.Size = New System.Drawing.Size(533, 23)
        Me.txtShortName.TabIndex = 1
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.Location = New System.Drawing.Point(217, 90)
        Me.txtUserName.MaxLength = 64
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(533, 23)
        Me.txtUserName.TabIndex = 3
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.Location = New System.Drawing.Point(217, 124)
        Me.txtPassword.MaxLength = 64
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(533, 23)
        Me.txtPassword.TabIndex = 5
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblPointOfSaleName
        '
        Me.lblPointOfSaleName.AutoSize = True
        Me.lblPointOfSaleName.Location = New System.Drawing.Point(16, 158)
        Me.lblPointOfSaleName.Name = "lblPointOfSaleName"
        Me.lblPointOfSaleName.Size = New System.Drawing.Size(120, 16)
        Me.lblPointOfSaleName.TabIndex = 6
        Me.lblPointOfSaleName.Text = "lblPointOfSaleName"
        '
        'txtPointOfSaleName
        '
        Me.txtPointOfSaleName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPointOfSaleName.Location = New System.Drawing.Point(217, 158)
        Me.txtPointOfSaleName.MaxLength = 64
        Me.txtPointOfSaleName.Name = "txtPointOfSaleName"
        Me.txtPointOfSaleName.Size = New System.Drawing.Size(533, 23)
        Me.txtPointOfSaleName.TabIndex = 7
        '
        'lblWorkingClientName
        '
        Me.lblWorkingClientName.AutoSize = True
        Me.lblWorkingClientName.Location = New System.Drawing.Point(15, 195)
        Me.lblWorkingClientName.Name = "lblWorkingClientName"
        Me.lblWorkingClientName.Size = New System.Drawing.Size(133, 16)
        Me.lblWorkingClientName.TabIndex = 10
        Me.lblWorkingClientName.Text = "lblWorkingClientName"
        '
        'txtWorkingClientName
        '
        Me.txtWorkingClientName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWorkingClientName.Location = New System.Drawing.Point(217, 195)
        Me.txtWorkingClientName.MaxLength = 64
        Me.txtWorkingClientName.Name = "txtWorkingClientName"
        Me.txtWorkingClientName.Size = New System.Drawing.Size(533, 23)
        Me.txtWorkingClientName.TabIndex = 11
        '
        'fraServer
        '
        Me.fraServer.Controls.Add(Me.txtServerRoot)
        Me.fraServer.Controls.Add(Me.LblServerRoot)
        Me.fraServer.Location = New System.Drawing.Point(6, 323)
        Me.fraServer.Name = "fraServer"
        Me.fraServer.Size = New System.Drawing.Size(757, 100)
        Me.fraServer.TabIndex = 7
        Me.fraServer.TabStop = False
        Me.fraServer.Text = "fraServer"
        '
        'LblServerRoot
        '
        Me.LblServerRoot.AutoSize = True
        Me.LblServerRoot.Location = New System.Drawing.Point(9, 62)
        Me.LblServerRoot.Name = "LblServerRoot"
        Me.LblServerRoot.Size = New System.Drawing.Size(88, 16)
        Me.LblServerRoot.TabIndex = 2
        Me.LblServerRoot.Text = "LblServerRoot"
        '
        'txtServerRoot
        '
        Me.txtServerRoot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtServerRoot.Location = New System.Drawing.Point(214, 59)
        Me.txtServerRoot.MaxLength = 64
        Me.txtServerRoot.Name = "txtServerRoot"
        Me.txtServerRoot.Size = New System.Drawing.Size(537, 23)
        Me.txtServerRoot.TabIndex = 3
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabSaleChannel)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(776, 470)
        Me.TabControl1.TabIndex = 6
        '
        'frmACDTAConfig
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(800, 530)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdCheckOnlineServer)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(758, 446)
        Me.Name = "frmACDTAConfig"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmACDTAConfig"
        Me.TabSaleChannel.ResumeLayout(False)
        Me.fraMode.ResumeLayout(False)
        Me.fraLogin.ResumeLayout(False)
        Me.fraLogin.PerformLayout()
        Me.fraServer.ResumeLayout(False)
        Me.fraServer.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdCancel As Button
    Public WithEvents cmdOK As Button
    Public WithEvents cmdCheckOnlineServer As Button
    Friend WithEvents TabSaleChannel As TabPage
    Friend WithEvents fraServer As GroupBox
    Friend WithEvents txtServerRoot As TextBox
    Friend WithEvents LblServerRoot As Label
    Friend WithEvents fraLogin As GroupBox
    Friend WithEvents txtWorkingClientName As TextBox
    Friend WithEvents lblWorkingClientName As Label
    Friend WithEvents txtPointOfSaleName As TextBox
    Friend WithEvents lblPointOfSaleName As Label
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents txtUserName As TextBox
    Friend WithEvents txtShortName As TextBox
    Friend WithEvents lblPassword As Label
    Friend WithEvents lblUserName As Label
    Friend WithEvents lblSaleChannelCode As Label
    Friend WithEvents fraMode As GroupBox
    Friend WithEvents cmbMode As ComboBox
    Friend WithEvents TabControl1 As TabControl
End Class
