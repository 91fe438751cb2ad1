Imports System.Security.Cryptography

Namespace DorveTro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LicenseMgrForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The program's version, shown by About; set once at start from the assembly's version.
    ''' </summary>
    Private ver As String = Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()

    Private table As DataTable

    Private arg(10) As String
    Private argn As Integer
    Private confirmation_code As String

    'server link
    Private URL As String

    Private ali_user_name As String
    Private ali_organisation As String
    Private ali_feature_bits As Integer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
End Namespace
