Namespace AboutDialog
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
    Inherits System.Windows.Forms.Form

    'Formularüberschreibungen bereinigen den Komponentenspeicher.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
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
