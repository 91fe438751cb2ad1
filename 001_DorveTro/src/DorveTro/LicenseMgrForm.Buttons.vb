' Builds a license-purchase request from the user, organisation and hardware-ID fields. It either
' hands an assembled string to the shell or copies a labelled text block to the clipboard. Both
' paths apply the same hardware-ID check and the same checkbox-to-auto-update mapping, and both
' read the shared confirmation_code field. Internationalise sets the captions from localized
' resources, PopulateFile1 fills the file list from a folder, and a menu item opens the
' application folder.
Imports System.Security.Cryptography
Imports System.Management
Imports Microsoft.VisualBasic.FileIO

Namespace DorveTro
Partial Public Class LicenseMgrForm
    Inherits System.Windows.Forms.Form

    Private Sub BuyNowBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BuyNowBtn.Click
        Dim purchase_action As String
        Dim user_param As String
        Dim hid As String
        Dim auto_update As String

        ' Acts only while the host reports no license and no confirmation code is held; otherwise
        ' it only shows a warning.
        If Not AppHost.AppHostCore.Licensed And Len(confirmation_code) = 0 Then
            hid = Hid_txt.Text
            ' Occurrences of resource 1312 in the username are replaced by resource 1584, and
            ' user_param feeds only the emptiness check below.
            user_param = Username_txt.Text.Replace(CStr(LoadResourceObject(1312)), CStr(LoadResourceObject(1584)))

            ' The hardware ID must be exactly 24 characters and must not contain the resource 1312
            ' string. For example, a 23-character ID, or a 24-character one containing it, gets
            ' the same error. Or evaluates both sides, which is harmless here.
            If Len(hid) <> 24 Or InStr(hid, CStr(LoadResourceObject(1312)), CompareMethod.Binary) > 0 Then
                MessageBox.Show(LoadResstring(20), CStr(LoadResourceObject(1700)), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Len(user_param) < 1 Then
                MessageBox.Show(LoadResstring(21), CStr(LoadResourceObject(1700)), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' A checked box selects resource 3654 and an unchecked one selects 1402; CopyBtn_Click
            ' uses the same mapping, so keep the two in step.
            If auto_update_dis_chk.Checked Then
                auto_update = CStr(LoadResourceObject(3654))
            Else
                auto_update = CStr(LoadResourceObject(1402))
            End If

            purchase_action = CStr(LoadResourceObject(3686)) & Username_txt.Text & CStr(LoadResourceObject(3796)) & Orgname_txt.Text & CStr(LoadResourceObject(3810)) & hid & CStr(LoadResourceObject(3824)) & auto_update & CStr(LoadResourceObject(3846)) & country_shortcode & CStr(LoadResourceObject(3862))

            Try
                ' If the shell call throws, the full string is shown to the user, and choosing OK
                ' puts it on the clipboard instead.
                Process.Start(purchase_action)
            Catch ex As Exception
                If MessageBox.Show(CStr(LoadResourceObject(3414)) & purchase_action & CStr(LoadResourceObject(3550)), CStr(LoadResourceObject(1700)), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
                    Clipboard.Clear()
                    Clipboard.SetText(purchase_action)
                End If
            End Try
        Else
            MessageBox.Show(CStr(LoadResourceObject(3904)), CStr(LoadResourceObject(1700)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub CopyBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyAllBtn.Click
        Dim s As String
        Dim hid As String
        Dim auto_update As String

        hid = Hid_txt.Text

        If auto_update_dis_chk.Checked Then
            auto_update = CStr(LoadResourceObject(3654))
        Else
            auto_update = CStr(LoadResourceObject(1402))
        End If

        ' Validation runs before Clipboard.Clear, so a bad ID leaves the clipboard contents
        ' untouched; unlike the purchase path, username and organisation are not checked.
        If Len(hid) <> 24 Or InStr(hid, CStr(LoadResourceObject(1312)), CompareMethod.Binary) > 0 Then
            MessageBox.Show(LoadResstring(20), CStr(LoadResourceObject(1700)), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Clipboard.Clear()

        ' Each line is a localized label, the resource 1312 separator, the value and the resource
        ' 1304 terminator. The confirmation-code line appears only when a code is held, and the
        ' block ends with a fixed fragment and the serialno() value.
        s = LoadResstring(3) & CStr(LoadResourceObject(1312)) & Username_txt.Text & CStr(LoadResourceObject(1304))
        s = s & LoadResstring(4) & CStr(LoadResourceObject(1312)) & Orgname_txt.Text & CStr(LoadResourceObject(1304))
        s = s & LoadResstring(5) & CStr(LoadResourceObject(1312)) & Hid_txt.Text & CStr(LoadResourceObject(1304))
        s = s & LoadResstring(6) & CStr(LoadResourceObject(1312)) & auto_update & CStr(LoadResourceObject(1304))
        If Len(confirmation_code) > 0 Then
            s = s & LoadResstring(47) & CStr(LoadResourceObject(1312)) & confirmation_code & CStr(LoadResourceObject(1304))
        End If
        s = s & CStr(LoadResourceObject(3958))
        s = s & CStr(LoadResourceObject(4014)) & serialno() & CStr(LoadResourceObject(1304))

        Clipboard.SetText(s)
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_about.Click
        MessageBox.Show(CStr(LoadResourceObject(4054)) & ver, CStr(LoadResourceObject(1700)), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Sub Internationalise()
        ' The window title is resource string 1 with resource 596 replaced by resource 624.
        Me.Text = LoadResstring(1).Replace(CStr(LoadResourceObject(596)), CStr(LoadResourceObject(624)))
        GroupBox1.Text = LoadResstring(2)
        user_name_lbl.Text = LoadResstring(3)
        org_name_lbl.Text = LoadResstring(4)
        hid_lbl.Text = LoadResstring(5)
        LicenseOptionLbl.Text = LoadResstring(6)
        auto_update_dis_chk.Text = LoadResstring(7)
        OrderMultipleLbl.Text = LoadResstring(8)
        CopyAllBtn.Text = LoadResstring(61)
        CopyHidBtn.Text = LoadResstring(10)
        SaveBtn.Text = LoadResstring(11)
        menu_file.Text = LoadResstring(12)
        menu_install_lic.Text = LoadResstring(13)
        menu_about.Text = LoadResstring(14)
        menu_exit.Text = LoadResstring(15)
        ' The link caption embeds country_shortcode, so that field must be set before this runs.
        LinkLbl.Text = CStr(LoadResourceObject(3274)) & country_shortcode & CStr(LoadResourceObject(3354))
        BuyNowBtn.Text = LoadResstring(37)
        menu_transfer_lic.Text = LoadResstring(38)
        ReactivateLicenseToolStripMenuItem.Text = LoadResstring(39)
        menu_open_folder.Text = LoadResstring(60)
    End Sub

    ''' <summary>
    ''' A missing directory returns early and keeps the list's current entries. Otherwise the list
    ''' is cleared and refilled with the full paths of files directly in path that match the
    ''' wildcard pattern, without searching subfolders.
    ''' </summary>
    Public Sub PopulateFile1(ByVal path As String, ByVal pathpattern As String)
        If Not My.Computer.FileSystem.DirectoryExists(path) Then
            Exit Sub
        End If

        File1_lst.Items.Clear()

        Dim o As String

        For Each o In My.Computer.FileSystem.GetFiles(path, SearchOption.SearchTopLevelOnly, pathpattern)
            File1_lst.Items.Add(o)
        Next
    End Sub

    Private Sub OpenFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_open_folder.Click
        ' Opens the application's base directory through the shell.
        Process.Start(AppDomain.CurrentDomain.BaseDirectory)
    End Sub

End Class
End Namespace
