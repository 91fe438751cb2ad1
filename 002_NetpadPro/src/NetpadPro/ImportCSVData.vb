Namespace NetpadPro
''' <summary>
''' Dialog for CSV text; its toolbar buttons only call the rich text box's own editing methods.
''' </summary>
Public Class ImportCSVData

#Region " Button Events "

    Private Sub ClearBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearBtn.Click
        ' Clear our data...
        CSVDataRichText.Clear()
    End Sub

    ''' <summary>
    ''' Setting DialogResult to anything but None closes a form shown with ShowDialog, which then
    ''' returns OK to the caller; the text itself is not checked here.
    ''' </summary>
    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        ' Just set our dialog as ok
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' This closes the dialog the same way, and ShowDialog returns Cancel so the caller can drop
    ''' whatever was typed.
    ''' </summary>
    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        ' Just set our dialog as cancel
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

#Region " Menu Events "

    Private Sub UndoBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSVImportUndoToolStripBtn.Click
        ' Perform an undo of our Rich Text Box
        CSVDataRichText.Undo()
    End Sub

    Private Sub RedoBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSVImportRedoToolStripBtn.Click
        ' Redo our Rich Text Box
        CSVDataRichText.Redo()
    End Sub

    Private Sub CutBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSVImportCutToolStripBtn.Click
        ' Cut our Rich Text Box
        CSVDataRichText.Cut()
    End Sub

    Private Sub CopyBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSVImportCopyToolStripBtn.Click
        ' Copy our Rich Text Box
        CSVDataRichText.Copy()
    End Sub

    Private Sub PasteBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSVImportPasteToolStripBtn.Click
        ' Paste our Rich Text Box
        CSVDataRichText.Paste()
    End Sub

#End Region

End Class
End Namespace
