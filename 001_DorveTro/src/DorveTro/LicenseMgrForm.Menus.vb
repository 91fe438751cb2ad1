' Handles startup, menu and link events for the license manager form. When shown with a
' confirmation code, it reads the stored user name, organisation and feature bits from the
' LicenseTitle "Licensing" settings and opens URLFrm on a licensing-site address built from them.
' Installing a license renames the listed "*.license" files in the program folder to ".lic",
' copies the chosen file in as "<name>.lic" and exits. ArgExtract splits a string into the shared
' arg array and sets argn.
Option Strict On
Imports Microsoft.Win32
Imports System.IO
Namespace DorveTro
Partial Public Class LicenseMgrForm
    Inherits System.Windows.Forms.Form

    Private Sub LicenseMgrForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' The settings are only read, and the site only opened, when a confirmation code is held.
        If Len(confirmation_code) > 0 Then
            ali_user_name = GetSetting(LicenseTitle, "Licensing", "user_name", "")
            ali_organisation = GetSetting(LicenseTitle, "Licensing", "organisation", "")
            ' If no feature bits have been stored, DefaultFeatures.feature_bits is used.
            ali_feature_bits = CInt(GetSetting(LicenseTitle, "Licensing", "feature_bits", CStr(DefaultFeatures.feature_bits)))

            URLFrm.Text = LoadResstring(45)
            URLFrm.Message = LoadResstring(46)
            ' synchronise with the licensing website
            URLFrm.URL = "http://" & country_shortcode & ".licensing.example/licenses/new/?firstname=" & Web.HttpUtility.UrlEncode(ali_user_name) & "&organisation=" & Web.HttpUtility.UrlEncode(ali_organisation) & "&feature_bits=" & Web.HttpUtility.UrlEncode(ali_feature_bits.ToString) & "&confirmation_code=" & Web.HttpUtility.UrlEncode(confirmation_code)
            URLFrm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Fills arg from index 1 and sets argn to the number of pieces. For example, "x,y" with ","
    ''' gives arg(1)="x", arg(2)="y" and argn=2. The loop runs at least once, so an empty string
    ''' gives argn=1 with arg(1)="".
    ''' </summary>
    Public Sub ArgExtract(ByVal remaining As String, ByVal seperater As String)
        Dim i As Integer

        i = 1
        Do
            ' Remove the seperater from around the options,
            ' e.g. if there are spaces between the options
            If seperater = " " Then
                remaining = Trim(remaining)
            End If
            ' A piece starting with "-" runs up to and including the next "-", or to the end if
            ' there is no other "-".
            If Microsoft.VisualBasic.Left(remaining, 1) = "-" Then
                If InStr(2, remaining, "-") = 0 Then
                    arg(i) = remaining  ' Pick up last part.
                    remaining = ""
                    i = i + 1
                Else
                    arg(i) = Microsoft.VisualBasic.Left(remaining, InStr(2, remaining, "-"))
                    i = i + 1
                    ' A second "-" in the last position leaves nothing after it, so the string
                    ' ends there.
                    If InStr(2, remaining, "-") >= Len(remaining) Then
                        remaining = ""
                    Else
                        remaining = Mid(remaining, InStr(2, remaining, "-") + 1)
                    End If
                End If
            ElseIf InStr(remaining, seperater) > 0 Then
                ' extract the part up to the next seperater
                arg(i) = Microsoft.VisualBasic.Left(remaining, InStr(remaining, seperater) - 1)
                i = i + 1
                remaining = Mid(remaining, InStr(remaining, seperater) + Len(seperater))
            Else
                arg(i) = remaining  ' Pick up last part.
                remaining = ""
                i = i + 1
            End If
        Loop While Len(remaining) > 0

        ' The loop only stops once remaining is empty, so argn ends as the count of pieces stored.
        arg(i) = remaining
        If remaining <> "" Then
            argn = i
        Else
            argn = i - 1
        End If
        ' Clears the unused entries up to index 10 so that values from an earlier call don't
        ' remain.
        For i = argn + 1 To 10
            arg(i) = ""
        Next
    End Sub

    Public Function GetNetworkNotepadUserApplicationDataFolder() As String
        ' The trailing backslash lets callers append a file name directly.
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Network Notepad\"
    End Function

    Private Sub InstallALicenseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menu_install_lic.Click
        Dim myFile As String
        Dim myFileName As String
        Dim myexename As String
        Dim myFilePath As String
        Dim i As Integer

        OpenFileDialog1.Title = Replace(LoadResstring(16), "lic", "license")
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = Replace(LoadResstring(17), "lic", "license")
        OpenFileDialog1.DefaultExt = "lic"

        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return

        myFile = OpenFileDialog1.FileName
        ' Keeps the text after the last directory separator, which is the bare file name.
        myFileName = Microsoft.VisualBasic.Right(myFile, Len(myFile) - InStrRev(myFile, IO.Path.DirectorySeparatorChar))
        ' Keeps the text before the first "." and adds ".lic". For example, "site.v2.license"
        ' becomes "site.lic" in the program folder.
        myexename = Microsoft.VisualBasic.Left(myFileName, InStr(myFileName, ".") - 1) & ".lic"
        myFilePath = AppDomain.CurrentDomain.BaseDirectory & myexename

        Try
            PopulateFile1(AppDomain.CurrentDomain.BaseDirectory, "*.license")

            For i = 0 To File1_lst.Items.Count - 1
                ' Keeps the text up to and including the last "." and adds "lic", overwriting any
                ' file that already has that name.
                My.Computer.FileSystem.MoveFile(File1_lst.Items(i).ToString, Microsoft.VisualBasic.Left(File1_lst.Items(i).ToString, InStrRev(File1_lst.Items(i).ToString, ".")) & "lic", True)
            Next
        Catch ex As Exception
            ' A rename failure is only reported. The copy below is still attempted.
            MessageBox.Show("Unable to rename the existing license files.", "License Manager", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            ' AllDialogs shows the shell's progress and overwrite prompts. DoNothing means a user
            ' cancel returns without raising an exception.
            FileIO.FileSystem.CopyFile(myFile, myFilePath, FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
            LogAction("License installed: " & myFile)
            MessageBox.Show(LoadResstring(18).Replace("%s", "Network Notepad"), "License Manager", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The application exits right after a successful install.
            Application.Exit()
        Catch ex As Exception
            LogAction("License install failed")
            MessageBox.Show(LoadResstring(32), "License Manager", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menu_exit.Click
        Application.Exit()
    End Sub

    Private Sub LinkLbl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLbl.LinkClicked
        Dim url_temp As String
        url_temp = "http://" & country_shortcode & ".licensing.example/licenses/buy/"
        Try
            Process.Start(url_temp)
        Catch ex As Exception
            ' If no browser can be started, the user is offered the address to copy instead.
            If MessageBox.Show("Expecting clipboard to have File Data" & url_temp & " Press OK to copy this address to the clipboard.", "License Manager", MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                Clipboard.Clear()
                Clipboard.SetText(url_temp)
            End If
        End Try
    End Sub

End Class
End Namespace
