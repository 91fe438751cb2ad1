Namespace AppHost
Partial Friend NotInheritable Class AppHostCore

    ''' <summary>This machine's 24-character hardware id.</summary>
    Public Shared Function GetHardwareId() As String
        Return App.Licensing2.AesStreamCipher.ColorConverter.GetMachineFingerprint()
    End Function

    ''' <summary>True when a licence file in the program folder passes the licence check.</summary>
    Public Shared ReadOnly Property Licensed As Boolean
        Get
            Return New App.Licensing.LicenseChecker().GetLicense(System.ComponentModel.LicenseManager.CurrentContext, GetType(AppHostCore), Nothing, False) IsNot Nothing
        End Get
    End Property

End Class
End Namespace
