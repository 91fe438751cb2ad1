' A dialog that shows a URL in a text box with a caption and a message label, and offers a
' clipboard copy and an OK button that closes it with an OK result.
Namespace DorveTro
Public Class URLFrm
    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        ' On a form opened with ShowDialog, setting DialogResult closes it and hands OK back to
        ' the caller.
        DialogResult = DialogResult.OK
    End Sub

    Public Property URL As String
        Get
            ' The property reads the text box directly, so callers get any edits made in the
            ' dialog.
            Return URLTxt.Text
        End Get
        Set(ByVal value As String)
            URLTxt.Text = value
        End Set
    End Property

    Public Property Title As String
        Get
            ' Title is simply the form's caption.
            Return Text
        End Get
        Set(ByVal value As String)
            Text = value
        End Set
    End Property

    Public Property Message As String
        Get
            Return MsgLbl.Text
        End Get
        Set(ByVal value As String)
            MsgLbl.Text = value
        End Set
    End Property

    Private Sub URLFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CopyBtn.Text = LoadResstring(59)
    End Sub

    Private Sub CopyBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyBtn.Click
        ' Clipboard.SetText rejects an empty string, so an empty URL is not copied.
        If URLTxt.Text <> "" Then
            Clipboard.SetText(URLTxt.Text)
        End If
    End Sub
End Class
End Namespace
