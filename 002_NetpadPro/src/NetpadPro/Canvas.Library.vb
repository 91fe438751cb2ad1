Namespace NetpadPro
''' <summary>
''' What the library window reads and calls on the working window.
''' </summary>
Partial Public Class Canvas

    ''' <summary>
    ''' The library the working window works with; the library window's key must meet it.
    ''' </summary>
    Public library_key As Integer
    Public DefaultLibraryWidth As Integer = 876
    Public DefaultLibraryHeight As Integer = 550
    ''' <summary>
    ''' The largest label picture; library pictures are built at this size.
    ''' </summary>
    Public Label_Max_Width As Integer = 64
    Public Label_Max_Height As Integer = 64
    ''' <summary>
    ''' The background size, as the text of the output's BOX command.
    ''' </summary>
    Public DefaultBackSizeX As String = "1024"
    Public DefaultBackSizeY As String = "768"
    Friend WithEvents WorkingPicture As New System.Windows.Forms.PictureBox
    Friend WithEvents LibraryPanel As New LibraryOptionsPanel
    Friend WithEvents DniOptionsToolStripMenuItem As New System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' RESET_LIBRARY takes the working window back to the first library and redraws it.
    ''' </summary>
    Public Sub RefreshLibraries(ByVal mode As Integer)
        If (mode = RESET_LIBRARY) Then
            library_key = 0
        End If
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Sets the pointer over the working window, first keeping the current one in saved_pointer
    ''' unless save_setting is off.
    ''' </summary>
    Public Sub LibraryChangeMouseMode(ByVal c As Cursor, Optional ByVal save_setting As Boolean = True)
        If (save_setting) Then
            saved_pointer = Me.Cursor
        End If
        Me.Cursor = c
    End Sub

End Class
End Namespace
