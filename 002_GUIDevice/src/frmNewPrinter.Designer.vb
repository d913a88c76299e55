<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewPrinter
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fraLocation = New System.Windows.Forms.GroupBox()
        Me.optLocal = New System.Windows.Forms.RadioButton()
        Me.optDistant = New System.Windows.Forms.RadioButton()
        Me.lblType = New System.Windows.Forms.Label()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.fraLocation.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraLocation
        '
        Me.fraLocation.Controls.Add(Me.optLocal)
        Me.fraLocation.Controls.Add(Me.optDistant)
        Me.fraLocation.Location = New System.Drawing.Point(10, 8)
        Me.fraLocation.Name = "fraLocation"
        Me.fraLocation.Size = New System.Drawing.Size(380, 78)
        Me.fraLocation.TabIndex = 0
        Me.fraLocation.TabStop = False
        Me.fraLocation.Text = "fraLocation"
        '
        'optLocal
        '
        Me.optLocal.Location = New System.Drawing.Point(14, 20)
        Me.optLocal.Name = "optLocal"
        Me.optLocal.Size = New System.Drawing.Size(350, 24)
        Me.optLocal.TabIndex = 0
        Me.optLocal.Text = "optLocal"
        '
        'optDistant
        '
        Me.optDistant.Location = New System.Drawing.Point(14, 46)
        Me.optDistant.Name = "optDistant"
        Me.optDistant.Size = New System.Drawing.Size(350, 24)
        Me.optDistant.TabIndex = 1
        Me.optDistant.Text = "optDistant"
        '
        'lblType
        '
        Me.lblType.Location = New System.Drawing.Point(10, 100)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(90, 20)
        Me.lblType.TabIndex = 1
        Me.lblType.Text = "lblType :"
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Location = New System.Drawing.Point(105, 97)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(285, 24)
        Me.cmbType.TabIndex = 2
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(224, 136)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 27)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "cmdOK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(310, 136)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 27)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "cmdCancel"
        '
        'frmNewPrinter
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(400, 174)
        Me.Controls.Add(Me.fraLocation)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.cmbType)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewPrinter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmNewPrinter"
        Me.fraLocation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents fraLocation As System.Windows.Forms.GroupBox
    Public WithEvents optLocal As System.Windows.Forms.RadioButton
    Public WithEvents optDistant As System.Windows.Forms.RadioButton
    Public WithEvents lblType As System.Windows.Forms.Label
    Public WithEvents cmbType As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
End Class
