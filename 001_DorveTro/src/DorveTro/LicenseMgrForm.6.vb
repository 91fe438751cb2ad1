Imports System.Web
Imports System.Management
Imports System.Security
Imports System.Security.Cryptography
Imports Microsoft.Win32

Namespace DorveTro
Partial Public Class LicenseMgrForm
    Inherits System.Windows.Forms.Form


End Class
End Namespace
