Namespace NetpadPro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomInputBox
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
        Me.OKBtn = New System.Windows.Forms.Button
        Me.CancelBtn = New System.Windows.Forms.Button
        Me.TextEntryTxt = New System.Windows.Forms.TextBox
        Me.PromptLbl = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'OKBtn
        '
        Me.OKBtn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OKBtn.Location = New System.Drawing.Point(40, 78)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(64, 20)
        Me.OKBtn.TabIndex = 0
        Me.OKBtn.Text = "OK"
        '
        'CancelBtn
        '
        Me.CancelBtn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CancelBtn.Location = New System.Drawing.Point(116, 78)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(64, 20)
        Me.CancelBtn.TabIndex = 1
        Me.CancelBtn.Text = "Cancel"
        '
        'TextEntryTxt
        '
        Me.TextEntryTxt.Location = New System.Drawing.Point(40, 46)
        Me.TextEntryTxt.Name = "TextEntryTxt"
        Me.TextEntryTxt.Size = New System.Drawing.Size(220, 20)
        Me.TextEntryTxt.TabIndex = 2
        '
        'PromptLbl
        '
        Me.PromptLbl.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PromptLbl.Location = New System.Drawing.Point(39, 11)
        Me.PromptLbl.Name = "PromptLbl"
        Me.PromptLbl.Size = New System.Drawing.Size(221, 18)
        Me.PromptLbl.TabIndex = 3
        Me.PromptLbl.Text = "Prompt goes here"
        Me.PromptLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomInputBox
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 113)
        Me.Controls.Add(Me.PromptLbl)
        Me.Controls.Add(Me.TextEntryTxt)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = Global.My.Resources.Resources.Notepad
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomInputBox"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents TextEntryTxt As System.Windows.Forms.TextBox
    Friend WithEvents PromptLbl As System.Windows.Forms.Label

End Class
End Namespace
