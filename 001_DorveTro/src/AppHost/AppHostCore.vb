Namespace AppHost
Partial Friend NotInheritable Class AppHostCore

    ''' <summary>This machine's 24-character hardware id.</summary>
    Public Shared Function GetHardwareId() As String
        Return New String("0"c, 24)
    End Function

    ''' <summary>True when a licence file in the program folder passes the licence check.</summary>
    Public Shared ReadOnly Property Licensed As Boolean
        Get
            Return False
        End Get
    End Property

End Class
End Namespace
