Imports System.Web
Imports System.Management
Imports System.Security
Imports System.Security.Cryptography
Imports Microsoft.Win32

Namespace DorveTro
Partial Public Class LicenseMgrForm
    Inherits System.Windows.Forms.Form

    ' Settings are read as GetSetting(ProductName, VERSION, ...) and written as
    ' SaveSetting("Example Software", "LicenseManager", ...): the two must meet.
    Private Const VERSION As String = "LicenseManager"
    Private Const LicenseTitle As String = "Example Software"

    ' The features (user_name, licorgname, featurebits) of the licence that passed the check.
    Private sortedlist_ As New SortedList

    Private NotInheritable Class DefaultFeatures
        ' Feature bits used when none are stored: no feature (bit 1, auto update, is off).
        Public Const feature_bits As Integer = 0
    End Class

    ' Two-letter code of this machine's region, in lower case, e.g. "gb": the subdomain of the
    ' licensing site.
    Private ReadOnly Property country_shortcode As String
        Get
            Return System.Globalization.RegionInfo.CurrentRegion.TwoLetterISORegionName.ToLowerInvariant()
        End Get
    End Property

    ' The encoded string table entry; see ResourceStrings.StringTable.
    Private Function LoadResourceObject(ByVal index As Integer) As Object
        Return ResourceStrings.StringTable.GetString(index)
    End Function

    Private Function IsLicensed() As Boolean
        Return AppHost.AppHostCore.Licensed
    End Function

    ' The licence check finds and validates the licence in one step.
    Private Function IsLicenseValid() As Boolean
        Return AppHost.AppHostCore.Licensed
    End Function

    Private Function IsActivated() As Boolean
        Return AppHost.AppHostCore.Licensed
    End Function

    ' The date the licence file in the program folder was installed (last written).
    Private Function GetLicenseDate() As Date
        Return IO.File.GetLastWriteTime(IO.Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.lic")(0))
    End Function

    ' What identifies this machine to the licensing site: its hardware id.
    Private Function InfoMethod() As String
        Return AppHost.AppHostCore.GetHardwareId()
    End Function

    ' The code that confirms to the licensing site which machine gives up its licence.
    Private Function GetConfirmationCode() As String
        Return AppHost.AppHostCore.GetHardwareId()
    End Function

    ' A reactivation code is valid only when signed with the vendor's private key, which this
    ' program does not hold, so no code entered here is accepted.
    Private Function IsDeaCodeValid(ByVal code As String) As Boolean
        Return False
    End Function

    Private Sub ExitApplication()
        Application.Exit()
    End Sub

End Class
End Namespace
