' Sets up the license manager form when it loads: it applies the saved language, then arranges the
' licensing controls for one of three states (licensed, activation code stored but not licensed,
' or unlicensed). It then builds a string table held in the shared field table, calls ArgExtract,
' shows the hardware ID and, if a setting asks for it, the serial number. When no activation code
' is stored and the command line contains a dot, it treats the command line as a file to install.
' It checks the derived name against the tail of the machine ID, renames the base directory's DLLs
' to .bak, copies the file in, and then calls ExitApplication. confirmation_code is read before
' both the licensing branch and that install path, which depend on it.
Option Strict Off
Option Explicit On

Imports System.Web
Imports System.Management
Imports System.IO
Imports System.Globalization
Imports System.Net.Mail
Imports System.Reflection
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO


Namespace DorveTro
Partial Public Class LicenseMgrForm
    Inherits System.Windows.Forms.Form


#Region "Form Routines"


#Region "load form"
    Private Sub LicenseMgrForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The language is read from the VB settings store under ProductName and VERSION,
        ' defaulting to the current culture name; PopulateMemResString and Internationalise run
        ' after it so localized text follows that language.
        lang = GetSetting(ProductName, VERSION, "Language", System.Globalization.CultureInfo.CurrentCulture.Name)
        If Module1.lang = "" Then
            Module1.lang = ""
        End If
        PopulateMemResString()
        Internationalise()

        Dim i As Integer

#Region "validation of licensing"

        confirmation_code = GetSetting(ProductName, VERSION, "activationcode", "")

        ' IsLicensed takes precedence; the stored activation code only matters when it is false.
        If IsLicensed() Then
            BuyNowBtn.Enabled = False
            BuyNowBtn.Visible = False
            GroupBox1.Text = LoadResstring(40)
            StatusLbl.Visible = True
            OrderMultipleLbl.Visible = False
            LinkLbl.Visible = False
            menu_install_lic.Enabled = False
            ReactivateLicenseToolStripMenuItem.Visible = False
            Username_txt.Enabled = False
            Orgname_txt.Enabled = False
            auto_update_dis_chk.Enabled = False

            'now fill in the details
            '-----------------------
            ReadLicenseFeatures()
            Username_txt.Text = ali_user_name
            Orgname_txt.Text = ali_organisation

            ' *Auto Update.
            If (ali_feature_bits And 1) <> 0 Then
                auto_update_dis_chk.Checked = True
            Else
                auto_update_dis_chk.Checked = False
            End If

            ' A valid license disables transfer and shows resources 41 and 42 plus the license
            ' date; otherwise transfer is enabled and resource 43 is shown.
            If IsLicenseValid() Then
                menu_transfer_lic.Enabled = False
                StatusLbl.Text = LoadResstring(41) & "" & LoadResstring(42) & "" & GetLicenseDate().ToString
            Else
                menu_transfer_lic.Enabled = True
                StatusLbl.Text = LoadResstring(43)
            End If
        Else
            menu_transfer_lic.Enabled = False

            ' An activation code is stored but IsLicensed is false: buying is hidden, reactivation
            ' is offered and the user fields are locked.
            If Len(confirmation_code) > 0 Then
                BuyNowBtn.Enabled = False
                BuyNowBtn.Visible = False
                GroupBox1.Text = LoadResstring(40)
                StatusLbl.Visible = True
                StatusLbl.Text = LoadResstring(44)
                OrderMultipleLbl.Visible = False
                LinkLbl.Visible = False
                menu_install_lic.Enabled = False
                ReactivateLicenseToolStripMenuItem.Visible = True
                ReactivateLicenseToolStripMenuItem.Enabled = True
                Username_txt.Enabled = False
                Orgname_txt.Enabled = False
                auto_update_dis_chk.Enabled = False
            Else
                BuyNowBtn.Enabled = True
                BuyNowBtn.Visible = True
                GroupBox1.Text = ""
                StatusLbl.Visible = False
                OrderMultipleLbl.Visible = True
                LinkLbl.Visible = True
                menu_install_lic.Enabled = True
                ReactivateLicenseToolStripMenuItem.Visible = False
                ReactivateLicenseToolStripMenuItem.Enabled = False
                Username_txt.Enabled = True
                Orgname_txt.Enabled = True
                auto_update_dis_chk.Enabled = True
            End If

            ' In both unlicensed states the names come from saved settings rather than license
            ' features.
            Username_txt.Text = GetSetting(ProductName, VERSION, "user_name", "")
            Orgname_txt.Text = GetSetting(ProductName, VERSION, "licorgname", "")
            ' *Auto Update.
            auto_update_dis_chk.Checked = (CInt(Val(GetSetting(ProductName, VERSION, "autoupdate", "False"))) And 1) = 1
        End If

#End Region

#Region "setup a datatable to record scanning activity in the scanning module"

        Dim column As DataColumn
        Dim row As DataRow
        ' The field table is replaced on every load with 3 unnamed string columns and 16 blank
        ' rows, so rows 0 to 15 and columns 0 to 2 exist before anything writes to them.
        table = New DataTable

        For i = 1 To 3
            column = New DataColumn
            column.DataType = Type.GetType("System.String")
            table.Columns.Add(column)
        Next

        For i = 1 To 16
            row = table.NewRow()
            table.Rows.Add(row)
        Next

#End Region

#Region "suite setup values"
        ArgExtract("", "mem#")
#End Region

#Region "Generate Unique Machine ID to associate license to"
        Dim machineId As String
        ' The hardware ID is displayed and also reused below to check the installed file name.
        machineId = AppHost.AppHostCore.GetHardwareId()
        Hid_txt.Text = machineId
#End Region

#Region "set form titles"
        ' Any setting whose leading number is positive shows the value from serialno; the default
        ' "False" gives 0.
        If Val(GetSetting(ProductName, VERSION, "showserial", "False")) > 0 Then
            SerLbl.Text = "" & serialno()
            SerLbl.Visible = True
        Else
            SerLbl.Text = ""
            SerLbl.Visible = True
        End If
#End Region

#Region "Display the installed base directory"
        Dim dotPos As Integer
        Dim slashPos As Integer
        Dim pos As Integer
        Dim pos2 As Integer
        Dim fileName As String
        Dim destPath As String
        Dim sourcePath As String

        ' This path runs only without a stored activation code and when the command line has a
        ' dot; the file name is cut from the command-line text before its last dot.
        If Len(confirmation_code) = 0 Then
            dotPos = InStrRev(Command(), ".")
            If dotPos > 0 Then
                Try
                    Application.DoEvents()
                    fileName = Replace(Replace(Strings.Left(Command(), dotPos - 1), "", ""), "", "")
                    slashPos = InStrRev(fileName, "")
                    If slashPos > 0 Then
                        fileName = Mid(fileName, slashPos + 1)
                    End If
                    pos = InStrRev(fileName, "")
                    If pos > 0 Then
                        fileName = Strings.Left(fileName, pos - 1)
                    End If
                    pos = InStrRev(fileName, "")
                    If pos > 0 Then
                        fileName = Strings.Left(fileName, pos - 1)
                        fileName = Trim(fileName)
                    End If
                    destPath = AppDomain.CurrentDomain.BaseDirectory & fileName & ""

                    ' Names of 9 characters or fewer skip the machine check; for a 12-character
                    ' name, characters 8 and 3 are tested.
                    If Len(fileName) > 9 Then
                        If Mid(fileName, Len(fileName) - 4, 1) = "" And Mid(fileName, Len(fileName) - 9, 1) = "" Then
                            pos2 = InStrRev(fileName, "")
                            If pos2 > 0 Then
                                fileName = Mid(fileName, pos2 + 1)
                            End If
                            pos2 = InStrRev(fileName, "")
                            If pos2 > 0 Then
                                fileName = Mid(fileName, pos2 + 1)
                            End If
                            ' The trimmed name is compared with the same number of trailing
                            ' characters of machineId; for example, a 6-character name is matched
                            ' against the last 6 characters. On a mismatch, choosing Cancel exits
                            ' at once.
                            If fileName <> Strings.Right(machineId, Len(fileName)) Then
                                If MessageBox.Show("" & machineId & "" & LoadResstring(24) & "" & Strings.Right(machineId, Len(fileName)) & "" & LoadResstring(25) & "" & fileName & "" & LoadResstring(26), LoadResstring(27), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                                    ExitApplication()
                                End If
                            End If
                        End If
                    End If

                    If dotPos > 0 Then
                        sourcePath = Command().Replace("", "")
                        MessageBox.Show(LoadResstring(28) & "" & LoadResstring(29) & "" & sourcePath & "" & LoadResstring(30) & "" & destPath & "", "error", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Try
                            PopulateFile1(AppDomain.CurrentDomain.BaseDirectory, "*.dll")
                            For i = 0 To File1_lst.Items.Count - 1
                                ' Each DLL is renamed to the text up to its last dot plus "bak",
                                ' so "x.dll" becomes "x.bak", overwriting any existing file; a
                                ' failure here only shows a message, and the copy still proceeds.
                                My.Computer.FileSystem.MoveFile(File1_lst.Items(i).ToString, Strings.Left(File1_lst.Items(i).ToString, InStrRev(File1_lst.Items(i).ToString, ".")) & "bak", True)
                            Next i
                        Catch ex As Exception
                            MessageBox.Show("Program installation failed populating file1, please contact support", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                        ' AllDialogs shows the shell's progress and prompts, and ThrowException
                        ' turns a user cancel into an exception that the outer handler logs before
                        ' showing resource 32.
                        FileIO.FileSystem.CopyFile(sourcePath, destPath, UIOption.AllDialogs, UICancelOption.ThrowException)
                        LogAction("" & sourcePath)
                        MessageBox.Show(Replace(LoadResstring(31), "", ""), "error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Catch ex As Exception
                    LogAction("error: populating files in the licensedir")
                    MessageBox.Show(LoadResstring(32), "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                ' ExitApplication is reached whether the install succeeded or failed, so the form
                ' does not stay open on this path.
                ExitApplication()
            End If
        End If
#End Region

    End Sub
#End Region


#End Region

End Class
End Namespace
