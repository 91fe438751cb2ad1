' Handles the form's closing event without acting, so closing proceeds normally.
Namespace NetpadPro
Public Class CopyingDataFrm
    Private Sub CopyingDataFrm_FormClosing(sender As Object, e As EventArgs) Handles Me.FormClosing

    End Sub
End Class
End Namespace
