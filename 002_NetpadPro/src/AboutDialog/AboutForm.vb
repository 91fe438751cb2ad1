' The form declares Win32 registry functions from advapi32 that open a key, read a value into a
' caller-sized string buffer, and close the key again. Three handlers close the form, covering a
' button click, a plain click event and a mouse event.
Namespace AboutDialog
Partial Friend Class AboutForm
    ''' <summary>
    ''' Returns 0 on success; the handle written to phkResult must later be released with
    ''' RegCloseKey.
    ''' </summary>
    Private Declare Function RegOpenKeyEx Lib "advapi32" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
    ''' <summary>
    ''' lpData must already hold at least lpcbData characters, because the call writes the value into that
    ''' buffer.
    ''' </summary>
    Private Declare Function RegQueryValueEx Lib "advapi32" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
    Private Declare Function RegCloseKey Lib "advapi32" (ByVal hKey As Integer) As Integer
    Dim mValue As Object


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Formular schließen
        Me.Close()
    End Sub

    Private Sub CloseOnClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Matches a MouseEventHandler signature, so the form closes on whichever mouse event it is
    ''' wired to.
    ''' </summary>
    Private Sub CloseOnMouse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.Close()
    End Sub
End Class
End Namespace
