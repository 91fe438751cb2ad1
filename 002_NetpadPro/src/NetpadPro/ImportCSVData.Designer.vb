Namespace NetpadPro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportCSVData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CSVDataRichText = New System.Windows.Forms.RichTextBox()
        Me.ClearBtn = New System.Windows.Forms.Button()
        Me.HelpBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.BulkInputToolStrip = New System.Windows.Forms.ToolStrip()
        Me.CSVImportUndoToolStripBtn = New System.Windows.Forms.ToolStripButton()
        Me.CSVImportRedoToolStripBtn = New System.Windows.Forms.ToolStripButton()
        Me.CSVImportCutToolStripBtn = New System.Windows.Forms.ToolStripButton()
        Me.CSVImportCopyToolStripBtn = New System.Windows.Forms.ToolStripButton()
        Me.CSVImportPasteToolStripBtn = New System.Windows.Forms.ToolStripButton()
        Me.BulkInputToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'CSVDataRichText
        '
        Me.CSVDataRichText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CSVDataRichText.Location = New System.Drawing.Point(14, 67)
        Me.CSVDataRichText.Name = "CSVDataRichText"
        Me.CSVDataRichText.Size = New System.Drawing.Size(558, 316)
        Me.CSVDataRichText.TabIndex = 29
        Me.CSVDataRichText.Text = ""
        '
        'ClearBtn
        '
        Me.ClearBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ClearBtn.Location = New System.Drawing.Point(16, 392)
        Me.ClearBtn.Name = "ClearBtn"
        Me.ClearBtn.Size = New System.Drawing.Size(75, 25)
        Me.ClearBtn.TabIndex = 28
        Me.ClearBtn.Text = "Clear"
        Me.ClearBtn.UseVisualStyleBackColor = True
        '
        'HelpBtn
        '
        Me.HelpBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpBtn.Location = New System.Drawing.Point(97, 392)
        Me.HelpBtn.Name = "HelpBtn"
        Me.HelpBtn.Size = New System.Drawing.Size(75, 25)
        Me.HelpBtn.TabIndex = 27
        Me.HelpBtn.Text = "Help"
        Me.HelpBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.Location = New System.Drawing.Point(495, 392)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 25)
        Me.CancelBtn.TabIndex = 25
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(414, 392)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 25)
        Me.OKBtn.TabIndex = 24
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'BulkInputToolStrip
        '
        Me.BulkInputToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BulkInputToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CSVImportUndoToolStripBtn, Me.CSVImportRedoToolStripBtn, Me.CSVImportCutToolStripBtn, Me.CSVImportCopyToolStripBtn, Me.CSVImportPasteToolStripBtn})
        Me.BulkInputToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.BulkInputToolStrip.Name = "BulkInputToolStrip"
        Me.BulkInputToolStrip.Size = New System.Drawing.Size(584, 31)
        Me.BulkInputToolStrip.TabIndex = 23
        Me.BulkInputToolStrip.Text = "ToolStrip1"
        '
        'CSVImportUndoToolStripBtn
        '
        Me.CSVImportUndoToolStripBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CSVImportUndoToolStripBtn.Image = Global.My.Resources.Resources.undo
        Me.CSVImportUndoToolStripBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CSVImportUndoToolStripBtn.Name = "CSVImportUndoToolStripBtn"
        Me.CSVImportUndoToolStripBtn.Size = New System.Drawing.Size(52, 28)
        Me.CSVImportUndoToolStripBtn.Text = "Undo"
        '
        'CSVImportRedoToolStripBtn
        '
        Me.CSVImportRedoToolStripBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CSVImportRedoToolStripBtn.Image = Global.My.Resources.Resources.redo
        Me.CSVImportRedoToolStripBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CSVImportRedoToolStripBtn.Name = "CSVImportRedoToolStripBtn"
        Me.CSVImportRedoToolStripBtn.Size = New System.Drawing.Size(50, 28)
        Me.CSVImportRedoToolStripBtn.Text = "Redo"
        '
        'CSVImportCutToolStripBtn
        '
        Me.CSVImportCutToolStripBtn.Image = Global.My.Resources.Resources.cut
        Me.CSVImportCutToolStripBtn.Name = "CSVImportCutToolStripBtn"
        Me.CSVImportCutToolStripBtn.Size = New System.Drawing.Size(28, 28)
        Me.CSVImportCutToolStripBtn.Text = "Cut"
        '
        'CSVImportCopyToolStripBtn
        '
        Me.CSVImportCopyToolStripBtn.Image = Global.My.Resources.Resources.copy
        Me.CSVImportCopyToolStripBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CSVImportCopyToolStripBtn.Name = "CSVImportCopyToolStripBtn"
        Me.CSVImportCopyToolStripBtn.Size = New System.Drawing.Size(36, 28)
        Me.CSVImportCopyToolStripBtn.Text = "Copy"
        '
        'CSVImportPasteToolStripBtn
        '
        Me.CSVImportPasteToolStripBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CSVImportPasteToolStripBtn.Image = Global.My.Resources.Resources.paste
        Me.CSVImportPasteToolStripBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CSVImportPasteToolStripBtn.Name = "CSVImportPasteToolStripBtn"
        Me.CSVImportPasteToolStripBtn.Size = New System.Drawing.Size(45, 28)
        Me.CSVImportPasteToolStripBtn.Text = "Paste"
        '
        'ImportCSVData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 429)
        Me.Controls.Add(Me.CSVDataRichText)
        Me.Controls.Add(Me.ClearBtn)
        Me.Controls.Add(Me.HelpBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.BulkInputToolStrip)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportCSVData"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Import CSV Data"
        Me.BulkInputToolStrip.ResumeLayout(False)
        Me.BulkInputToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CSVDataRichText As System.Windows.Forms.RichTextBox
    Friend WithEvents ClearBtn As System.Windows.Forms.Button
    Friend WithEvents HelpBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents BulkInputToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents CSVImportUndoToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents CSVImportRedoToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents CSVImportCutToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents CSVImportCopyToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents CSVImportPasteToolStripBtn As System.Windows.Forms.ToolStripButton
End Class
End Namespace
