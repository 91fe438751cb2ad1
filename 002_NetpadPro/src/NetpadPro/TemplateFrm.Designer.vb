Namespace NetpadPro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TemplateFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.HelpBtn = New System.Windows.Forms.Button()
        Me.TemplateGrpbox = New System.Windows.Forms.GroupBox()
        Me.TemplateLst = New System.Windows.Forms.ListBox()
        Me.TemplateTxt = New System.Windows.Forms.TextBox()
        Me.TemplateGrpbox.SuspendLayout()
        Me.SuspendLayout()
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(17, 218)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 60
        Me.OkBtn.Text = "OK"
        Me.OkBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Location = New System.Drawing.Point(98, 218)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 61
        Me.CancelBtn.Text = "Annulla"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'HelpBtn
        '
        Me.HelpBtn.Location = New System.Drawing.Point(179, 218)
        Me.HelpBtn.Name = "HelpBtn"
        Me.HelpBtn.Size = New System.Drawing.Size(75, 23)
        Me.HelpBtn.TabIndex = 62
        Me.HelpBtn.Text = "Aiuto"
        Me.HelpBtn.UseVisualStyleBackColor = True
        '
        'TemplateGrpbox
        '
        Me.TemplateGrpbox.Controls.Add(Me.TemplateLst)
        Me.TemplateGrpbox.Location = New System.Drawing.Point(18, 13)
        Me.TemplateGrpbox.Name = "TemplateGrpbox"
        Me.TemplateGrpbox.Size = New System.Drawing.Size(236, 199)
        Me.TemplateGrpbox.TabIndex = 63
        Me.TemplateGrpbox.TabStop = False
        Me.TemplateGrpbox.Text = "Template form rapporto"
        '
        'TemplateLst
        '
        Me.TemplateLst.FormattingEnabled = True
        Me.TemplateLst.Location = New System.Drawing.Point(6, 19)
        Me.TemplateLst.Name = "TemplateLst"
        Me.TemplateLst.Size = New System.Drawing.Size(224, 173)
        Me.TemplateLst.TabIndex = 0
        '
        'TemplateTxt
        '
        Me.TemplateTxt.AcceptsReturn = True
        Me.TemplateTxt.AcceptsTab = True
        Me.TemplateTxt.Location = New System.Drawing.Point(18, 13)
        Me.TemplateTxt.Multiline = True
        Me.TemplateTxt.Name = "TemplateTxt"
        Me.TemplateTxt.Size = New System.Drawing.Size(236, 199)
        Me.TemplateTxt.TabIndex = 64
        Me.TemplateTxt.Visible = False
        '
        'TemplateFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(271, 251)
        Me.Controls.Add(Me.TemplateTxt)
        Me.Controls.Add(Me.TemplateGrpbox)
        Me.Controls.Add(Me.HelpBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TemplateFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Seleziona template"
        Me.TopMost = True
        Me.TemplateGrpbox.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents HelpBtn As System.Windows.Forms.Button
    Friend WithEvents TemplateGrpbox As System.Windows.Forms.GroupBox
    Friend WithEvents TemplateLst As System.Windows.Forms.ListBox
    Friend WithEvents TemplateTxt As System.Windows.Forms.TextBox
End Class
End Namespace
