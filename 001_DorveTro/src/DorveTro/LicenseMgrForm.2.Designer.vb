Namespace DorveTro
Partial Class LicenseMgrForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents hardware_id_txt As System.Windows.Forms.TextBox
    Friend WithEvents lic_opt_lbl As System.Windows.Forms.Label

End Class
End Namespace
