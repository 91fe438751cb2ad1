' Keeps one shared message window reachable through GetInstance, which restores and returns an
' existing window or creates one and switches AsyncMsgMonitoring on. The shared Asyncfrm field
' records the open window, and disposal clears it along with the monitoring flag. The window can
' copy its listed messages to the clipboard and treats Escape as OK.
Imports System.Windows.Forms.ListBox

Namespace NetpadPro
Public Class AsyncMsgFrm

    ' The one-and-only AsyncMsgFrm object (a form is just a class)

    Private Shared Asyncfrm As AsyncMsgFrm

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        'DialogResult.OK is taken care of already

    End Sub

    Private Sub CopyAllBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyAllBtn.Click
        ' MultiSimple lets each SetSelected call add to the selection instead of replacing the
        ' previous item.
        AsyncMsgLst.SelectionMode = SelectionMode.MultiSimple
        Dim allText As New System.Text.StringBuilder
        For i As Integer = 0 To AsyncMsgLst.Items.Count - 1
            AsyncMsgLst.SetSelected(i, True)
            allText.AppendLine(AsyncMsgLst.Items(i).ToString())
        Next
        ' Skips the clipboard when the list is empty, since SetText rejects empty text.
        If allText.Length > 0 Then
            Clipboard.SetText(allText.ToString())
        End If
    End Sub

    Private Sub AsyncMsgLst_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles AsyncMsgLst.KeyPress
        ' Compares the typed character's code with the numeric value of the Escape key.
        If Asc(e.KeyChar) = Keys.Escape Then
            OkBtn.PerformClick()
        End If
    End Sub

    Private Sub AsyncMsgFrm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        AsyncMsgMonitoring = False
        ' Clearing the field makes IsOpen false, so the next GetInstance builds a fresh form.
        Asyncfrm = Nothing
    End Sub

    Friend Shared Sub RestoreOpenWindow()
        If Not (Asyncfrm Is Nothing) Then
            ' Restores a minimized or maximized window to its normal size.
            Asyncfrm.WindowState = FormWindowState.Normal
        End If

    End Sub

    Friend Shared Function IsOpen() As Boolean
        Return Not (Asyncfrm Is Nothing)

    End Function

    Friend Shared Function GetInstance() As AsyncMsgFrm
        ' An open window is restored and returned; otherwise a new one is made and AsyncMsgMonitoring set.
        If IsOpen() Then
            RestoreOpenWindow()
            Return Asyncfrm
        End If


        AsyncMsgMonitoring = True

        Asyncfrm = New AsyncMsgFrm
        Return Asyncfrm

    End Function
End Class
End Namespace
