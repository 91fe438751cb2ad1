Namespace AboutDialog
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
    Inherits System.Windows.Forms.Form

    'Formularüberschreibungen bereinigen den Komponentenspeicher.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.AboutPic = New System.Windows.Forms.PictureBox()
        Me.TitleLbl = New System.Windows.Forms.Label()
        Me.lblversion = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me._Line1_0 = New System.Windows.Forms.Label()
        Me.CopyrightLbl = New System.Windows.Forms.Label()
        Me.LineLbl = New System.Windows.Forms.Label()
        Me.OkBtn = New System.Windows.Forms.Button()
        CType(Me.AboutPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AboutPic
        '
        Me.AboutPic.Location = New System.Drawing.Point(12, 12)
        Me.AboutPic.Name = "AboutPic"
        Me.AboutPic.Size = New System.Drawing.Size(48, 48)
        AddHandler Me.AboutPic.Click, AddressOf Me.CloseOnClick
        '
        'TitleLbl
        '
        Me.TitleLbl.Location = New System.Drawing.Point(72, 12)
        Me.TitleLbl.Name = "TitleLbl"
        Me.TitleLbl.Size = New System.Drawing.Size(260, 20)
        AddHandler Me.TitleLbl.MouseClick, AddressOf Me.CloseOnMouse
        '
        'lblversion
        '
        Me.lblversion.Location = New System.Drawing.Point(72, 36)
        Me.lblversion.Name = "lblversion"
        Me.lblversion.Size = New System.Drawing.Size(260, 20)
        AddHandler Me.lblversion.MouseClick, AddressOf Me.CloseOnMouse
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(72, 60)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(260, 60)
        AddHandler Me.lblDescription.MouseClick, AddressOf Me.CloseOnMouse
        '
        '_Line1_0
        '
        Me._Line1_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Line1_0.Location = New System.Drawing.Point(12, 128)
        Me._Line1_0.Name = "_Line1_0"
        Me._Line1_0.Size = New System.Drawing.Size(320, 2)
        '
        'CopyrightLbl
        '
        Me.CopyrightLbl.Location = New System.Drawing.Point(12, 138)
        Me.CopyrightLbl.Name = "CopyrightLbl"
        Me.CopyrightLbl.Size = New System.Drawing.Size(320, 20)
        AddHandler Me.CopyrightLbl.MouseClick, AddressOf Me.CloseOnMouse
        '
        'LineLbl
        '
        Me.LineLbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LineLbl.Location = New System.Drawing.Point(12, 166)
        Me.LineLbl.Name = "LineLbl"
        Me.LineLbl.Size = New System.Drawing.Size(320, 2)
        '
        'OkBtn
        '
        Me.OkBtn.Location = New System.Drawing.Point(257, 176)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 0
        Me.OkBtn.Text = "OK"
        AddHandler Me.OkBtn.Click, AddressOf Me.btnOK_Click
        '
        'AboutForm
        '
        Me.AcceptButton = Me.OkBtn
        Me.ClientSize = New System.Drawing.Size(344, 211)
        Me.Controls.Add(Me.AboutPic)
        Me.Controls.Add(Me.TitleLbl)
        Me.Controls.Add(Me.lblversion)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me._Line1_0)
        Me.Controls.Add(Me.CopyrightLbl)
        Me.Controls.Add(Me.LineLbl)
        Me.Controls.Add(Me.OkBtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About"
        AddHandler Me.Click, AddressOf Me.CloseOnClick
        CType(Me.AboutPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents AboutPic As System.Windows.Forms.PictureBox
    Public WithEvents OkBtn As System.Windows.Forms.Button
    Public WithEvents LineLbl As System.Windows.Forms.Label
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents TitleLbl As System.Windows.Forms.Label
    Public WithEvents _Line1_0 As System.Windows.Forms.Label
    Public WithEvents CopyrightLbl As System.Windows.Forms.Label
    Friend WithEvents lblversion As System.Windows.Forms.Label
End Class
End Namespace
