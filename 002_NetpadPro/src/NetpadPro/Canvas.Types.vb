' Declares value structures and a sound enumeration nested in the Canvas form: integer pairs, line
' endpoints with a visibility flag, a brush with a position, and original-to-new integer mappings.
Namespace NetpadPro
Partial Public Class Canvas
    Inherits System.Windows.Forms.Form

    Public Structure TabPointer
        Dim ctrl_number As Integer
        Dim tab_number As Integer
    End Structure

    Public Structure Selection
        Dim type As Integer
        Dim ptr As Integer
    End Structure
    Public Structure Vline
        Dim x1, y1, x2, y2 As Integer
        Dim visible As Boolean
    End Structure

    Public Structure Mark
        Dim mybrush As Brush
        Dim x As Integer
        Dim y As Integer
    End Structure

    ''' <summary>
    ''' Each entry pairs an original integer with its replacement value.
    ''' </summary>
    Public Structure conversion_table
        Dim orig_value As Integer
        Dim new_value As Integer
    End Structure

    Public Enum EnumSounds As Integer
        MB_NOSOUND = -1
        ''' <summary>
        ''' Values from 0 upward equal the Win32 MessageBeep flag constants.
        ''' </summary>
        MB_OK = 0
        MB_ICONHAND = 16
        MB_ICONQUESTION = 32
        MB_ICONEXCLAMATION = 48
        MB_ICONASTERISK = 64
    End Enum

End Class
End Namespace
