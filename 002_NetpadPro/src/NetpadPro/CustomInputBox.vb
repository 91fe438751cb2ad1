' A modal prompt that asks for one line of text. ShowDialog sets the title, prompt and default
' text, shows the form, and copies the entered text out through EnteredText only when the dialog
' ends with OK. Until BlankValid allows it, the OK button refuses empty text and flashes the
' background red instead of closing.
Namespace NetpadPro
Public Class CustomInputBox

    'Can be changed to allow for a return of empty string
    Protected blank_valid As Boolean
    Protected return_text As String

    Public Overloads Function ShowDialog(ByVal TitleText As String, ByVal PromptText As String, ByVal DefaultText As String, ByRef EnteredText As String, ByVal BlankValid As Boolean) As DialogResult

        blank_valid = BlankValid

        Me.Text = TitleText
        Me.PromptLbl.Text = PromptText
        Me.TextEntryTxt.Text = DefaultText
        ' Cleared up front so that every outcome other than OK hands the caller an empty string.
        EnteredText = ""

        If Me.ShowDialog = Windows.Forms.DialogResult.OK Then
            EnteredText = return_text
            Return Windows.Forms.DialogResult.OK
        Else
            Return Windows.Forms.DialogResult.Cancel
        End If

    End Function

    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click

        ' Accepts any non-empty text, and accepts empty text only when the caller passed True for
        ' BlankValid.
        If Me.TextEntryTxt.Text.Length <> 0 OrElse (Me.TextEntryTxt.Text.Length = 0 AndAlso blank_valid) Then
            return_text = Me.TextEntryTxt.Text
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Hide()
        Else
            Me.BackColor = Color.Tomato
            ' Each rejected click gets its own timer. After 400 ms, ClearBack restores the normal
            ' colour and stops and disposes that timer, so the red flash happens once.
            Dim tmr As New Timer
            AddHandler tmr.Tick, AddressOf ClearBack
            tmr.Interval = 400
            tmr.Start()
        End If

    End Sub

    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        return_text = ""
        Me.Hide()
    End Sub

    Private Sub ClearBack(ByVal sender As Object, ByVal e As EventArgs)
        Me.BackColor = SystemColors.Control
        DirectCast(sender, Windows.Forms.Timer).Stop()
        DirectCast(sender, Windows.Forms.Timer).Dispose()
    End Sub
End Class
End Namespace
