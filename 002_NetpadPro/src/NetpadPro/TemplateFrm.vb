' Lists the .frg file names in the current user's RP folder and lets the user pick one. OK, a
' double-click and Enter all go through the OK handler, which stores the name, clears Cancelled
' and disposes the form. Cancel disposes with Cancelled left True, so callers check Cancelled
' before using TemplateFilename.
Namespace NetpadPro
Public Class TemplateFrm
    Private firstresize As Boolean
    Private fullscreen As Boolean
    Public Property TemplateFilename() As String
    Public Property TemplateSelected() As Boolean = True
    ''' <summary>
    ''' Starts True so that closing the form any way other than OK still reads as cancelled.
    ''' </summary>
    Public Property Cancelled() As Boolean = True
    Private Sub TemplateFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TemplateLst.Items.Clear()
        Dim di As New IO.DirectoryInfo(GlobalClass.CurrentUserDirectory & "\RP\")
        ' Until the RP folder exists the list stays empty.
        If Not di.Exists Then Exit Sub
        Dim fi As IO.FileInfo
        ' Only names go into the list, not full paths, so TemplateFilename holds a bare name such
        ' as "letter.frg".
        For Each fi In di.GetFiles("*.frg")
            Me.TemplateLst.Items.Add(fi.Name)

        Next

    End Sub


    'cancel
    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        Me.Cancelled = True
        Me.Dispose()

    End Sub

    'ok
    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        ' With no template selected, OK does nothing.
        If Me.TemplateLst.SelectedItem Is Nothing Then Exit Sub
        Me.TemplateFilename = Me.TemplateLst.SelectedItem
        Me.TemplateSelected = True
        Me.Cancelled = False
        Me.Dispose()
    End Sub

    'double click
    Private Sub TemplateLst_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TemplateLst.DoubleClick
        ' Reuses the OK logic, including its check for an empty selection.
        Me.OkBtn_Click(Me, e)
    End Sub
    'return key
    Private Sub TemplateLst_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TemplateLst.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            Me.OkBtn_Click(Me, e)

        End If
    End Sub

End Class
End Namespace
