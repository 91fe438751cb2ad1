Namespace NetpadPro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CopyingDataFrm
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
        Me.MsgLbl = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'MsgLbl
        '
        Me.MsgLbl.Location = New System.Drawing.Point(0, 30)
        Me.MsgLbl.Name = "MsgLbl"
        Me.MsgLbl.Size = New System.Drawing.Size(640, 20)
        Me.MsgLbl.TabIndex = 1
        Me.MsgLbl.Text = "Copying to Lucid Server..."
        Me.MsgLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CopyingDataFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(635, 78)
        Me.ControlBox = False
        Me.Controls.Add(Me.MsgLbl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "CopyingDataFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Copying to Lucid Server"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MsgLbl As System.Windows.Forms.Label
End Class
End Namespace
