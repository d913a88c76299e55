Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkCompatibilityChipIdISO14443 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpenBitmapsV3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkQRCodePF4 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageHS2 As System.Windows.Forms.TabPage
End Class
