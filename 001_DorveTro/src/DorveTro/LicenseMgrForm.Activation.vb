' Handles the activation side of the license dialog: moving an activated license to another PC,
' reactivating after a move, reading license fields, logging, building a hardware serial string
' and saving settings on close. Transfer and reactivation both check IsActivated first. Both then
' store values with SaveSetting under the "Example Software"/"LicenseManager" section, write to
' the log through LogAction, and finish with Application.Restart, so the new process reads the
' stored state. The shared fields ali_user_name, ali_organisation and ali_feature_bits, which
' ReadLicenseFeatures fills, are what the transfer handler saves and sends.
Imports System.Web

Namespace DorveTro
Partial Public Class LicenseMgrForm
    Inherits System.Windows.Forms.Form

#Region "Update_username_organisation"

#End Region

    ''' <summary>
    ''' The transfer runs only after two confirmation dialogs return OK and GetConfirmationCode
    ''' gives a non-empty code. Every setting is saved before the browser dialog and the restart.
    ''' </summary>
    Private Sub TransferLicenseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_transfer_lic.Click

        Dim firstpart As String
        Dim checkchar As String

        If IsActivated() Then

            If My.Forms.LicenseTransferForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                If My.Forms.ConfirmTransferForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                    confirmation_code = GetConfirmationCode()

                    If Len(confirmation_code) > 0 Then

                        'This will transfer the license to a new PC

                        firstpart = Microsoft.VisualBasic.Left(confirmation_code, Len(confirmation_code) - 1)
                        ' The last character of the code is replaced by its 12th character. For a
                        ' 13-character code this keeps characters 1 to 12 and repeats the 12th. If
                        ' the code is shorter than 12 characters, Mid returns "", so the code just
                        ' loses its last character.
                        checkchar = Mid(confirmation_code, 12, 1)
                        confirmation_code = firstpart + checkchar

                        SaveSetting("Example Software", "LicenseManager", "activationcode", confirmation_code)
                        SaveSetting("Example Software", "LicenseManager", "user_name", ali_user_name)
                        SaveSetting("Example Software", "LicenseManager", "licorgname", ali_organisation)
                        SaveSetting("Example Software", "LicenseManager", "featurebits", ali_feature_bits.ToString)

                        menu_transfer_lic.Enabled = False

                        ' Reactivation is enabled only when IsActivated now reports no activation
                        ' and a code exists. Otherwise it stays disabled.
                        If Not IsActivated() And Len(confirmation_code) > 0 Then
                            ReactivateLicenseToolStripMenuItem.Enabled = True
                        Else
                            ReactivateLicenseToolStripMenuItem.Enabled = False
                        End If

                        ' The name, organisation, feature bits and code are URL-encoded.
                        ' InfoMethod's output goes into the query as it is.
                        URL = _
                        "http://www.licensing.example/subtrack2/license_transfer.php?info=" + InfoMethod() + "&name=" + _
                        HttpUtility.UrlEncode(ali_user_name) + "&org=" + HttpUtility.UrlEncode(ali_organisation) + _
                        "&feature_bits=" + HttpUtility.UrlEncode(ali_feature_bits.ToString) + "&code=" + HttpUtility.UrlEncode(confirmation_code)

                        LogAction("Starting " + URL)

                        URLFrm.Text = LoadResstring(52)
                        URLFrm.Message = LoadResstring(46)
                        URLFrm.URL = URL
                        URLFrm.ShowDialog()

                        MessageBox.Show(LoadResstring(53), "License Manager", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' Restarting makes the new process start from the settings saved above.
                        Application.Restart()

                    Else

                        LogAction("No deactivation key found")
                        MessageBox.Show("No deactivation key found", "License Manager", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    End If

                End If

            End If

        Else

            MessageBox.Show("No activated license was found.", "License Manager", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

    End Sub

#Region "ReadLicenseFeatures_"

    ''' <summary>
    ''' Copies known keys from sortedlist_ into the shared license fields. Keys are compared
    ''' case-insensitively, and unrecognised keys are ignored. If two keys differ only in case, the
    ''' one later in sort order wins, because the loop assigns in index order.
    ''' </summary>
    Public Sub ReadLicenseFeatures()

        Dim ms As Integer
        Dim ali_key As String
        Dim ali_value As String

        ' Read license features from the sorted list

        ms = 0

        While ms < sortedlist_.Count

            ali_key = sortedlist_.GetKey(ms).ToString()
            ali_value = sortedlist_.GetByIndex(ms).ToString()

            Dim firstword As String

            firstword = LCase(ali_key)

            If (firstword = "licorgname") Then

                ali_organisation = ali_value

            ElseIf (firstword = "user_name") Then

                ali_user_name = ali_value

            ElseIf (firstword = "featurebits") Then

                ' Val parses only a leading number, so a non-numeric value gives 0 feature bits.
                ali_feature_bits = Val(ali_value)

            End If

            ms = ms + 1
        End While

    End Sub
#End Region


    ''' <summary>
    ''' Appends one timestamped line to LicenseManager.log in the user's application-data folder.
    ''' Any I/O exception is swallowed, so logging never stops the caller.
    ''' </summary>
    Public Sub LogAction(ByVal str As String)
        ' Logs an action to a special file (which must be sent with the inquiry)

        Dim path As String
        Dim filemode As IO.FileMode

        path = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\LicenseManager.log"

        If My.Computer.FileSystem.FileExists(path) Then
            filemode = IO.FileMode.Append
        Else
            filemode = IO.FileMode.Create
        End If

        Try
            Using file As IO.FileStream = New IO.FileStream(path, filemode)
                Using sw As IO.StreamWriter = New IO.StreamWriter(file)
                    sw.WriteLine(Now.ToString + ": " + str)
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds "checksum.mask.hardwareid". The checksum XORs every dot-separated hex group of the
    ''' stored hardware id and adds 1359. With no stored id, "0000.0000" gives 0 + 1359 = 1359,
    ''' which is "54F", so with mask 0 the result is "54F.0.0000.0000".
    ''' </summary>
    Public Function serialno() As String
        Dim snstr As String
        Dim hexstr As String
        Dim ss As Integer
        Dim mask As Integer
        Dim v As Integer

        snstr = GetSetting("Example Software", "LicenseManager", "hardwareid", "")

        If snstr = "" Then
            snstr = "0000.0000"
        End If

        Dim sno As String() = Split(snstr, ".", -1, CompareMethod.Binary)

        ' Each group must be valid hex, or Convert.ToInt32 throws.
        ss = Convert.ToInt32(sno(0), 16)

        For v = 1 To UBound(sno)
            ss = ss Xor (Convert.ToInt32(sno(v), 16))
        Next

        ss = ss + 1359

        mask = CInt(Val(GetSetting("Example Software", "LicenseManager", "hwmask", "0")))

        If Val(GetSetting("Example Software", "LicenseManager", "hwflag", "0")) > 0 Then
            ' A positive hwflag sets bit 15 of the mask. With mask 0 this gives "8000".
            mask = mask Or &H8000
        End If

        hexstr = Hex(mask)

        Return Hex(ss) + "." + hexstr + "." + snstr
    End Function

    Private Sub CopyHIDBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyHidBtn.Click
        ' Copy Hardware ID to clipboard
        Clipboard.SetText(Hid_txt.Text)

    End Sub

    ''' <summary>
    ''' The name and organisation are saved from the text boxes on every close, so they overwrite
    ''' the values the transfer stored from the shared fields.
    ''' </summary>
    Private Sub LicenseMgrForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Save setting 
        SaveSetting("Example Software", "LicenseManager", "user_name", Username_txt.Text)
        SaveSetting("Example Software", "LicenseManager", "licorgname", Orgname_txt.Text)

        If auto_update_dis_chk.Checked Then
            SaveSetting("Example Software", "LicenseManager", "autoupdate", "1")
        Else
            SaveSetting("Example Software", "LicenseManager", "autoupdate", "0")
        End If

    End Sub

#Region "Reactivate_license"

    Private Sub ReactivateLicenseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReactivateLicenseToolStripMenuItem.Click

        ' Reactivation is offered only while no activation is present. An accepted code clears the
        ' stored activation code and restarts the application.
        If Not IsActivated() Then

            Dim sregcode As String

            sregcode = InputBox(LoadResstring(55) + ": " + InfoMethod() + LoadResstring(56), LoadResstring(54))

            'If string is empty ie null, terminate sub
            If sregcode = Nothing Then

                Exit Sub

            ElseIf IsDeaCodeValid(sregcode) Then

                MessageBox.Show(LoadResstring(57), "License Manager", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ReactivateLicenseToolStripMenuItem.Enabled = False

                LogAction("Reactivation code accepted for " + InfoMethod() + " - " + sregcode)
                SaveSetting("Example Software", "LicenseManager", "activationcode", "")

                LogAction("Activation code removed")

                MessageBox.Show(LoadResstring(53), "License Manager", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Application.Restart()

                Exit Sub

            End If

            LogAction("Invalid reactivation code for " + InfoMethod() + " - " + sregcode)

            MessageBox.Show("The reactivation code is not valid.", "License Manager", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            ' Blocks the UI thread for three seconds after a rejected code before the handler
            ' returns.
            System.Threading.Thread.Sleep(3000)

        Else

            MessageBox.Show("This license is already activated.", "License Manager", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Disposes the designer's component container before the base form cleans up. The Finally
    ''' block ensures the base Dispose runs even if that throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
