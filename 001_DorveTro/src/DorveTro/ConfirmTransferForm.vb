Namespace DorveTro
' The second plain OK/Cancel confirmation of a transfer: the same dialog with its own texts.
Friend Class ConfirmTransferForm
    Inherits LicenseTransferForm

    Public Sub New()
        Me.MsgLbl.Text = "The license on this computer will stop working once it is transferred. Transfer it now?"
        Me.Name = "ConfirmTransferForm"
        Me.Text = "Confirm transfer"
    End Sub

End Class
End Namespace
