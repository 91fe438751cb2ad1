Namespace App.Licensing
Partial Class LicenseChecker
    Inherits System.ComponentModel.LicenseProvider

    Public Overrides Function GetLicense(ByVal context As System.ComponentModel.LicenseContext, ByVal type As System.Type, ByVal instance As Object, ByVal allowExceptions As Boolean) As System.ComponentModel.License
        Return Nothing
    End Function

End Class
End Namespace
