' Declares Win32 clipboard functions from user32.dll and one GDI function from gdi32.dll as shared
' externals, so other code can open, empty, read, write and close the system clipboard and copy
' out enhanced metafile bytes.
Namespace NetpadPro
Public Class ClipboardAPI

    Public Declare Function OpenClipboard Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Public Declare Function EmptyClipboard Lib "user32.dll" () As Boolean
    Public Declare Function SetClipboardData Lib "user32.dll" (ByVal uFormat As Integer, ByVal ByValhWnd As IntPtr) As IntPtr
    Public Declare Function CloseClipboard Lib "user32.dll" () As Boolean
    Public Declare Function GetClipboardData Lib "user32.dll" (ByVal uFormat As Integer) As IntPtr
    Public Declare Function IsClipboardFormatAvailable Lib "user32.dll" (ByVal uFormat As Integer) As Short
    ''' <summary>
    ''' Passing zero for cbBuffer and Nothing for lpbBuffer returns the byte count needed, so
    ''' callers can size the buffer before a second call.
    ''' </summary>
    Public Declare Function GetEnhMetaFileBits Lib "gdi32.dll" (ByVal hemf As IntPtr, ByVal cbBuffer As UInt32, ByVal lpbBuffer() As Byte) As UInt32

End Class
End Namespace
