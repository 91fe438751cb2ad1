Namespace NetpadPro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AsyncMsgFrm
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
        Me.AsyncMsgLst = New System.Windows.Forms.ListBox
        Me.OkBtn = New System.Windows.Forms.Button
        Me.CopyAllBtn = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'AsyncMsgLst
        '
        Me.AsyncMsgLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AsyncMsgLst.IntegralHeight = False
        Me.AsyncMsgLst.ItemHeight = 14
        Me.AsyncMsgLst.Location = New System.Drawing.Point(0, 0)
        Me.AsyncMsgLst.Name = "AsyncMsgLst"
        Me.AsyncMsgLst.ScrollAlwaysVisible = True
        Me.AsyncMsgLst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.AsyncMsgLst.Size = New System.Drawing.Size(344, 327)
        Me.AsyncMsgLst.TabIndex = 0
        '
        'OkBtn
        '
        Me.OkBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkBtn.Location = New System.Drawing.Point(280, 336)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(50, 20)
        Me.OkBtn.TabIndex = 1
        Me.OkBtn.Text = "OK"
        '
        'CopyAllBtn
        '
        Me.CopyAllBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CopyAllBtn.Location = New System.Drawing.Point(2, 336)
        Me.CopyAllBtn.Name = "CopyAllBtn"
        Me.CopyAllBtn.Size = New System.Drawing.Size(50, 20)
        Me.CopyAllBtn.TabIndex = 2
        Me.CopyAllBtn.Text = "Copy"
        '
        'AsyncMsgFrm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 363)
        Me.Controls.Add(Me.CopyAllBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.AsyncMsgLst)
        Me.Name = "AsyncMsgFrm"
        Me.Text = "Async Message Monitoring"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AsyncMsgLst As System.Windows.Forms.ListBox
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Friend WithEvents CopyAllBtn As System.Windows.Forms.Button
End Class
End Namespace
