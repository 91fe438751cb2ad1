Namespace NetpadPro
Public Class GlobalClass

    ''' <summary>
    ''' The user's program data folder (the one GetNetworkNotepadUserApplicationDataFolder names),
    ''' without a trailing backslash, so callers append "\RP\" and the like.
    ''' </summary>
    Public Shared ReadOnly Property CurrentUserDirectory() As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Network Notepad"
        End Get
    End Property

End Class
End Namespace
