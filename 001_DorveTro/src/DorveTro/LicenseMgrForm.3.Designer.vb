Namespace DorveTro
Partial Class LicenseMgrForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents TransferLicenseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
