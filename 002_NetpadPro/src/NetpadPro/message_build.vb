Namespace NetpadPro
''' <summary>
''' Declares no fields, properties or methods, so an instance carries only what Object gives.
''' </summary>
Public Class message_build
End Class
End Namespace
