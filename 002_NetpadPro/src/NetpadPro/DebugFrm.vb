Namespace NetpadPro
''' <summary>
''' Shows debug messages; the list allows no selection, so it only displays them.
''' </summary>
Public Class DebugFrm

    Private Sub ClearBtn_Click(sender As Object, e As EventArgs) Handles ClearBtn.Click
        Me.List.Items.Clear()
    End Sub

    Private Sub List_KeyPress(sender As Object, e As KeyPressEventArgs) Handles List.KeyPress

    End Sub

    Private Sub DebugFrm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A user's close only hides the window, so its messages stay for the next Show.
        e.Cancel = (e.CloseReason = CloseReason.UserClosing)
        Me.Hide()
    End Sub
End Class
End Namespace
