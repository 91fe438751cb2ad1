Namespace App.Licensing
Partial Class LicenseChecker
    Inherits System.ComponentModel.LicenseProvider

    ''' <summary>
    ''' Checks the licence against LicenseSource (a reference with no key when unset): the
    ''' licence text the context saved for the type when there is one, otherwise the licence
    ''' files of the program folder. Returns the accepted licence file, or Nothing (a
    ''' LicenseException when allowExceptions is True).
    ''' </summary>
    Public Overrides Function GetLicense(ByVal context As System.ComponentModel.LicenseContext, ByVal type As System.Type, ByVal instance As Object, ByVal allowExceptions As Boolean) As System.ComponentModel.License
        If LicenseSource Is Nothing Then
            LicenseSource = New App.Licensing2.AesStreamCipher.DelegateForwarders()
        End If
        Dim reference As App.Licensing2.AesStreamCipher.DelegateForwarders = DirectCast(LicenseSource, App.Licensing2.AesStreamCipher.DelegateForwarders)
        Dim savedKey As String = Nothing
        If context IsNot Nothing Then
            savedKey = context.GetSavedLicenseKey(type, Nothing)
        End If

        Dim valid As Boolean
        If savedKey IsNot Nothing Then
            valid = ValidateLicense(reference, System.Text.Encoding.UTF8.GetBytes(savedKey))
        Else
            valid = ValidateLicense(reference, AppDomain.CurrentDomain.BaseDirectory)
        End If

        If valid Then
            Return DirectCast(ActiveFile, System.ComponentModel.License)
        End If
        If allowExceptions Then
            Throw New System.ComponentModel.LicenseException(type)
        End If
        Return Nothing
    End Function

    ''' <summary>The bytes of the accepted licence file.</summary>
    Private Shared Function ReadActivationState(ByVal fileName As String) As Object
        Return IO.File.ReadAllBytes(fileName)
    End Function

End Class
End Namespace
