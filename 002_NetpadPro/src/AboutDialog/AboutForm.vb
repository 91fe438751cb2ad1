Namespace AboutDialog
Partial Friend Class AboutForm
    ''' <summary>
    ''' The "A" alias calls the ANSI entry point, so String arguments are converted from Unicode
    ''' when passed.
    ''' </summary>
    Private Declare Function RegOpenKeyEx Lib "advapi32" Alias "RegOpenKeyExA" (ByVal p0 As Integer, ByVal p1 As String, ByVal p2 As Integer, ByVal p3 As Integer, ByRef p4 As Integer) As Integer
    ''' <summary>
    ''' p4 must already hold at least p5 characters, because the call writes the value into that
    ''' buffer.
    ''' </summary>
    Private Declare Function RegQueryValueEx Lib "advapi32" Alias "RegQueryValueExA" (ByVal p0 As Integer, ByVal p1 As String, ByVal p2 As Integer, ByRef p3 As Integer, ByVal p4 As String, ByRef p5 As Integer) As Integer
    Private Declare Function RegCloseKey Lib "advapi32" (ByVal p0 As Integer) As Integer
    Dim mValue As Object


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Formular schließen
        Me.Close()
    End Sub

    Private Sub CloseOnClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The MouseEventArgs signature lets mouse events close the dialog too.
    ''' </summary>
    Private Sub CloseOnMouse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.Close()
    End Sub
End Class
End Namespace
