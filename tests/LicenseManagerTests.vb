Imports System.ComponentModel
Imports System.Reflection
Imports DorveTro

' The License Manager window (part 001), driven through the form as the program builds it
' (New LicenseMgrForm, shown, so its Load and Shown run) and through its controls' events.
' The settings under "Example Software\LicenseManager", the log file and the files a test puts
' in the program folder are put back after each test. Every modal window is answered by BoxAnswerer.
Public Class LicenseManagerTests
    Implements IDisposable

    ''' <summary>
    ''' Section of the settings store behind GetSetting and SaveSetting that the form reads and
    ''' writes; each test starts with it emptied and ends with its earlier contents written back.
    ''' </summary>
    Private Const App As String = "Example Software", Sect As String = "LicenseManager"
    ''' <summary>
    ''' Read after the shared constructor has run, so it ends in a separator and file names are
    ''' joined by plain concatenation, as the form does: dir &amp; "old.license".
    ''' </summary>
    Private ReadOnly dir As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' Log file the form appends to; NewLog returns only the part added after the constructor took
    ''' its snapshot.
    ''' </summary>
    Private ReadOnly logPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\LicenseManager.log"
    Private ReadOnly cc As String = Globalization.RegionInfo.CurrentRegion.TwoLetterISORegionName.ToLowerInvariant()
    ''' <summary>
    ''' Rows of (name, value) from GetAllSettings, or Nothing when the section was empty; in that
    ''' case Dispose writes nothing back.
    ''' </summary>
    Private ReadOnly savedSettings As String(,)
    ''' <summary>
    ''' Log text before the test; its length is the offset NewLog skips, and Dispose writes it back
    ''' unchanged.
    ''' </summary>
    Private ReadOnly logBefore As String
    ''' <summary>
    ''' Decides in Dispose between restoring the old text and deleting a log that the test created.
    ''' </summary>
    Private ReadOnly logExisted As Boolean
    ''' <summary>
    ''' Paths a test may create, in the program folder or in temp, deleted in Dispose; listing a
    ''' path that was never made does no harm, because File.Delete does not throw for a missing
    ''' file.
    ''' </summary>
    Private ReadOnly created As New List(Of String)
    ''' <summary>
    ''' Each form a test builds, whether shown through Open or only constructed, disposed in
    ''' Dispose.
    ''' </summary>
    Private ReadOnly forms As New List(Of Form)
    ' Forms that Application.Exit tried to close: the exit is cancelled so the test can go on.
    Private ReadOnly exits As New List(Of Form)
    ''' <summary>
    ''' One answerer per test instance; its timer starts at the first Open.
    ''' </summary>
    Private ReadOnly boxes As New BoxAnswerer()

    ''' <summary>
    ''' Runs once, before any instance, so every test and the form it builds see a base folder that
    ''' ends in the separator; the domain's own AppDomainSetup is reached through the non-public
    ''' property so the change applies to the domain itself.
    ''' </summary>
    Shared Sub New()
        ' xunit gives the test domain its base folder without the final separator that the
        ' program's own has (the form appends file names to it): add it, as for the program.
        Dim setup = CType(GetType(AppDomain).GetProperty("SetupInformationNoCopy", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(AppDomain.CurrentDomain), AppDomainSetup)
        ' Appended only when missing, so a base folder that already ends in the separator is left
        ' as it is.
        If Not setup.ApplicationBase.EndsWith(IO.Path.DirectorySeparatorChar) Then setup.ApplicationBase &= IO.Path.DirectorySeparatorChar
    End Sub

    ''' <summary>
    ''' Runs before each test, since xunit builds a new instance for each one: it snapshots the
    ''' settings, empties them, then snapshots the log.
    ''' </summary>
    Public Sub New()
        ' Taken before ClearSettings; in the other order there would be nothing left to restore.
        savedSettings = GetAllSettings(App, Sect)
        ClearSettings()
        logExisted = IO.File.Exists(logPath)
        ' A missing log counts as empty text, so once the form creates the file NewLog's
        ' Substring(0) returns all of it.
        logBefore = If(logExisted, IO.File.ReadAllText(logPath), "")
    End Sub

    ''' <summary>
    ''' The order matters: the timer stops first so no tick answers windows during teardown, the
    ''' forms go next, and only then are settings and files put back, so anything the forms wrote
    ''' while going away is cleared before the snapshot is restored.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        boxes.Dispose()
        For Each f In forms
            f.Dispose()
        Next
        ' Runs the messages that the disposed forms left queued before the settings are touched.
        Application.DoEvents()
        ClearSettings()
        If savedSettings IsNot Nothing Then
            ' GetAllSettings gives a two-dimensional array, with the name in column 0 and the
            ' value in column 1; GetUpperBound(0) is the last row, 2 for three settings.
            For i = 0 To savedSettings.GetUpperBound(0)
                SaveSetting(App, Sect, savedSettings(i, 0), savedSettings(i, 1))
            Next
        End If
        ' The earlier text is written back whole rather than trimmed, and a log that did not exist
        ' before is deleted.
        If logExisted Then IO.File.WriteAllText(logPath, logBefore) Else IO.File.Delete(logPath)
        For Each p In created
            IO.File.Delete(p)
        Next
    End Sub

    ''' <summary>
    ''' DeleteSetting raises an error when the section is missing, so the section is checked first.
    ''' </summary>
    Private Sub ClearSettings()
        If GetAllSettings(App, Sect) IsNot Nothing Then DeleteSetting(App, Sect)
    End Sub

    ''' <summary>
    ''' Skips the snapshot's length, which assumes the form only appends; ReadAllText throws if the
    ''' log does not exist when this is called.
    ''' </summary>
    Private Function NewLog() As String
        Return IO.File.ReadAllText(logPath).Substring(logBefore.Length)
    End Function

    ''' <summary>
    ''' Start comes before the form is built and shown, because Load and Shown can open modal
    ''' windows; the timer, pumped inside each ShowDialog, answers them so the test is not blocked.
    ''' </summary>
    Private Function Open() As LicenseMgrForm
        boxes.Start()
        Dim f As New LicenseMgrForm()
        forms.Add(f)
        ' Attached before Show, so an Application.Exit called from Load or Shown is already caught
        ' and cancelled.
        AddHandler f.FormClosing, AddressOf KeepOpenOnExit
        f.Show()
        ' Shown is posted to the message queue rather than raised inside Show, so it and its modal
        ' windows run here, before the form is returned.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Only closes caused by Application.Exit are cancelled and recorded; a plain Close goes
    ''' through, so exits tells whether the form asked the application to quit.
    ''' </summary>
    Private Sub KeepOpenOnExit(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        If e.CloseReason = CloseReason.ApplicationExitCall Then
            ' A form that calls Exit again is added again, which is why tests expecting one exit
            ' use Assert.Single.
            exits.Add(CType(sender, Form))
            e.Cancel = True
        End If
    End Sub

    ' Answers each modal window as it opens and notes "caption|message" (a URL dialog: its
    ' address, then Copy and OK). A file dialog gets File (Nothing: Cancel), an input box Input.
    Private Class BoxAnswerer
        Implements IDisposable
        ''' <summary>
        ''' Caption and message of each window, in the order found; a URL dialog adds its address as
        ''' a second entry.
        ''' </summary>
        Public ReadOnly Seen As New List(Of String)
        ''' <summary>
        ''' Result given to message boxes only; any other window that is not a file dialog or input
        ''' box gets Cancel.
        ''' </summary>
        Public Answer As DialogResult = DialogResult.OK
        ''' <summary>
        ''' Text typed as the file name in a file dialog; Nothing makes the answerer press Cancel.
        ''' </summary>
        Public File As String
        ''' <summary>
        ''' Windows already answered, so a window still open at the next tick, 200 ms later, is not
        ''' answered twice.
        ''' </summary>
        Private ReadOnly handled As New HashSet(Of Form)
        ''' <summary>
        ''' Text put in an input box; Nothing sends the box to the last branch, where it is
        ''' cancelled.
        ''' </summary>
        Public Input As String
        ''' <summary>
        ''' A Windows Forms timer ticks through the message loop, and each ShowDialog runs one, so
        ''' Tick can reach a modal window while the test's own call is blocked inside it.
        ''' </summary>
        Private WithEvents timer As New Timer With {.Interval = 200}

        ' A timer ticks on the thread that starts it, once that thread has a message queue.
        Public Sub Start()
            ' Pumps once so the calling thread has its message queue before the timer starts.
            Application.DoEvents()
            timer.Start()
        End Sub

        Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
            ' ToList copies the matches first, because answering a window can close it and change
            ' OpenForms during the loop.
            For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible AndAlso Not handled.Contains(x)).ToList()
                handled.Add(f)
                ' Removing before adding keeps a single Hidden handler on a form that is answered
                ' a second time.
                RemoveHandler f.VisibleChanged, AddressOf Hidden
                AddHandler f.VisibleChanged, AddressOf Hidden
                ' Message boxes are told apart by this non-public field, found by reflection; its
                ' text, or empty text, follows the caption, as in "License Manager|The
                ' reactivation code is not valid.".
                Dim msg = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Seen.Add(f.Text & "|" & If(msg Is Nothing, "", CStr(msg.GetValue(f))))
                ' A window with a "File name:" label is treated as a file dialog by the branches
                ' below.
                Dim nameLbl = f.Controls.OfType(Of Label)().FirstOrDefault(Function(l) l.Text = "File name:")
                If TypeOf f Is URLFrm Then
                    Seen.Add(CType(f, URLFrm).URL)
                    CType(f, URLFrm).CopyBtn.PerformClick()
                    CType(f, URLFrm).OKBtn.PerformClick()
                ElseIf nameLbl IsNot Nothing AndAlso File IsNot Nothing Then
                    ' The combo box whose top is nearest the label's is taken as the file name
                    ' box; it gets File, then Open is pressed.
                    f.Controls.OfType(Of ComboBox)().OrderBy(Function(c) Math.Abs(c.Top - nameLbl.Top)).First().Text = File
                    f.Controls.OfType(Of Button)().First(Function(x) x.Text = "Open").PerformClick()
                ElseIf nameLbl IsNot Nothing Then
                    ' A file dialog with no File set is cancelled, which the install test uses to
                    ' check that Cancel changes nothing.
                    f.Controls.OfType(Of Button)().First(Function(x) x.Text = "Cancel").PerformClick()
                ElseIf msg Is Nothing AndAlso Input IsNot Nothing Then
                    ' A window with no message field and File unused counts as an input box: its
                    ' first text box gets Input, and setting DialogResult ends its ShowDialog.
                    f.Controls.OfType(Of TextBox)().First().Text = Input
                    f.DialogResult = DialogResult.OK
                Else
                    ' A message box gets Answer; any other window is cancelled, so no test waits
                    ' on it.
                    f.DialogResult = If(msg IsNot Nothing, Answer, DialogResult.Cancel)
                End If
            Next
        End Sub

        ' A file dialog's window is shown again by its next ShowDialog: answer it again then.
        Private Sub Hidden(ByVal sender As Object, ByVal e As EventArgs)
            ' Forgetting the hidden form lets a later tick answer it when its next ShowDialog
            ' shows it again.
            If Not CType(sender, Form).Visible Then handled.Remove(CType(sender, Form))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stopping the timer here means no tick runs against forms that Dispose is about to
            ' release.
            timer.Dispose()
        End Sub
    End Class

    <Fact>
    Public Sub StartJob_LoadRunsToItsEnd()
        Dim f = Open()
        ' Expects the 24-character hardware ID that Load fills in.
        Assert.Equal(24, f.Hid_txt.Text.Length)
        Assert.True(f.BuyNowBtn.Visible)
        Assert.True(f.LinkLbl.Visible)
        Assert.Equal("License Manager", f.Text)
        Assert.Equal("Hardware ID", f.hid_lbl.Text)
        Assert.Equal("Install license...", f.menu_install_lic.Text)
        Assert.True(f.menu_install_lic.Enabled)
        Assert.False(f.menu_transfer_lic.Enabled)
        Assert.False(f.ReactivateLicenseToolStripMenuItem.Enabled)
        Assert.True(f.SerLbl.Visible)
        ' The runner's command line holds a dot, so Load's install-on-start path runs to its end:
        ' the blank literals make it fail before any backup or copy; it logs, reports and exits.
        Assert.Contains("error|The license could not be installed.", boxes.Seen)
        ' The failure also reaches the log, after the date stamp that LogAction writes.
        Assert.Contains(": error: populating files in the licensedir", NewLog())
        ' Load ends by asking the application to exit; KeepOpenOnExit cancelled the exit and
        ' recorded this one form.
        Assert.Same(f, Assert.Single(exits))
    End Sub

    <Fact>
    Public Sub InstallLicence_CopiesTheChosenFileAsLic_CancelChangesNothing()
        Dim f = Open()
        ' A name with two dots shows that the copy keeps only the text before the first dot and
        ' adds ".lic": site.v2.license becomes site.lic.
        Dim src = IO.Path.Combine(IO.Path.GetTempPath(), "site.v2.license")
        IO.File.WriteAllText(src, "licence text")
        ' An existing .license file in the program folder, which a successful install renames to
        ' .lic.
        IO.File.WriteAllText(dir & "old.license", "old")
        ' Every path the install may create is listed for Dispose, whichever step ends up creating
        ' it.
        created.AddRange({src, dir & "old.license", dir & "old.lic", dir & "site.lic"})
        ' Drops the exit recorded by Load, so only exits from the menu are counted.
        exits.Clear()
        ' Log so far, used to show that a cancelled install writes nothing.
        Dim log = NewLog()

        ' File is still Nothing, so the answerer cancels the file dialog.
        f.menu_install_lic.PerformClick()
        Assert.False(IO.File.Exists(dir & "site.lic"))
        Assert.True(IO.File.Exists(dir & "old.license"))
        Assert.Equal(log, NewLog())
        ' A cancelled install makes no copy, no rename, no log line and no exit.
        Assert.Empty(exits)

        ' From here the file dialog returns src.
        boxes.File = src
        f.menu_install_lic.PerformClick()
        Assert.Equal("licence text", IO.File.ReadAllText(dir & "site.lic"))
        ' The old file keeps its content under the .lic extension.
        Assert.Equal("old", IO.File.ReadAllText(dir & "old.lic"))
        Assert.False(IO.File.Exists(dir & "old.license"))
        Assert.Contains(": License installed: " & src, NewLog())
        Assert.Contains("License Manager|The license is installed. Start Network Notepad again to use it.", boxes.Seen)
        ' A completed install asks the application to exit, once.
        Assert.Same(f, Assert.Single(exits))
    End Sub

    <Fact>
    Public Sub FileMenu_OpenFolderAboutExit()
        Dim f = Open()
        exits.Clear()
        ' Process.Start of a folder throws where no program opens folders; the handler has no Catch.
        Dim ex = Record.Exception(Sub() f.menu_open_folder.PerformClick())
        ' Either outcome passes: the folder opened, or Win32Exception came through the handler.
        Assert.True(ex Is Nothing OrElse TypeOf ex Is Win32Exception)
        f.menu_about.PerformClick()
        ' The About text ends with the assembly version, read here the same way so the test
        ' follows version changes.
        Assert.Contains("[1700]|[4054]" & GetType(LicenseMgrForm).Assembly.GetName().Version.ToString(), boxes.Seen)
        ' About does not exit; Exit does, and KeepOpenOnExit cancels it.
        Assert.Empty(exits)
        f.menu_exit.PerformClick()
        Assert.Same(f, Assert.Single(exits))
    End Sub

    <Fact>
    Public Sub BuyNow_ChecksHardwareIdAndUserName_ThenOpensOrCopiesTheRequest()
        Dim f = Open()
        Dim hid = f.Hid_txt.Text
        ' With the user name still empty, that is reported first.
        f.BuyNowBtn.PerformClick()
        Assert.Contains("[1700]|Please enter a user name.", boxes.Seen)
        f.Username_txt.Text = "Ann"
        ' Dropping the first character leaves 23 characters, which the form reports as not valid.
        f.Hid_txt.Text = hid.Substring(1)
        f.BuyNowBtn.PerformClick()
        Assert.Contains("[1700]|The hardware ID is not valid.", boxes.Seen)

        f.Hid_txt.Text = hid
        f.Orgname_txt.Text = "Acme"
        ' The expected request holds the user name, organisation, hardware ID and region code, in
        ' that order.
        f.auto_update_dis_chk.Checked = True
        boxes.Seen.Clear()
        ' Cleared, so the clipboard check below can only pass through the form's own copy.
        Clipboard.Clear()
        f.BuyNowBtn.PerformClick()
        Dim request = "[3686]Ann[3796]Acme[3810]" & hid & "[3824][3654][3846]" & cc & "[3862]"
        ' Where the system cannot open it, the request is offered for the clipboard (answered OK).
        If boxes.Seen.Count > 0 Then
            ' Exactly one box, the offer, whose message wraps the request.
            Assert.Equal({"[1700]|[3414]" & request & "[3550]"}, boxes.Seen)
            Assert.Equal(request, Clipboard.GetText())
        End If
    End Sub

    <Fact>
    Public Sub CopyAllAndCopyHardwareId()
        Dim f = Open()
        f.Username_txt.Text = "Ann"
        f.Orgname_txt.Text = "Acme"
        f.CopyAllBtn.PerformClick()
        ' The last field is the serial number "54F.0.0000.0000", which serialno gives when no
        ' settings are stored.
        Assert.Equal("User name[1312]Ann[1304]Organisation[1312]Acme[1304]Hardware ID[1312]" & f.Hid_txt.Text & "[1304]License options[1312][1402][1304][3958][4014]54F.0.0000.0000[1304]", Clipboard.GetText())
        f.CopyHidBtn.PerformClick()
        Assert.Equal(f.Hid_txt.Text, Clipboard.GetText())
        ' A hardware ID that fails the check copies nothing.
        Clipboard.SetText("kept")
        ' The replacement literal is six characters long, so the ID keeps its 24 characters but
        ' fails the check.
        f.Hid_txt.Text = "[1312]" & f.Hid_txt.Text.Substring(6)
        f.CopyAllBtn.PerformClick()
        Assert.Equal("kept", Clipboard.GetText())
        Assert.Contains("[1700]|The hardware ID is not valid.", boxes.Seen)
    End Sub

    <Fact>
    Public Sub OrderLink_OpensOrCopiesTheBuyAddress()
        Dim f = Open()
        boxes.Seen.Clear()
        Clipboard.Clear()
        ' OnLinkClicked is protected, so it is called by reflection with the first link, raising
        ' LinkClicked as a user's click would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.LinkLbl, {New LinkLabelLinkClickedEventArgs(f.LinkLbl.Links(0))})
        Dim url = "http://" & cc & ".licensing.example/licenses/buy/"
        ' As with Buy Now, a box appears only when the system cannot open the address, and
        ' answering OK copies it.
        If boxes.Seen.Count > 0 Then
            Assert.Equal({"License Manager|Expecting clipboard to have File Data" & url & " Press OK to copy this address to the clipboard."}, boxes.Seen)
            Assert.Equal(url, Clipboard.GetText())
        End If
    End Sub

    <Fact>
    Public Sub StoredConfirmationCode_ReactivationLayoutUrlDialogAndRefusals()
        ' Stored before Open, so Load finds a confirmation code and a user name and builds the
        ' transferred layout.
        SaveSetting(App, Sect, "activationcode", "ABCDEFGHIJKL")
        SaveSetting(App, Sect, "user_name", "Ann")
        Clipboard.Clear()
        Dim f = Open()
        Assert.True(f.ReactivateLicenseToolStripMenuItem.Enabled)
        Assert.False(f.menu_transfer_lic.Enabled)
        Assert.False(f.BuyNowBtn.Visible)
        Assert.False(f.Username_txt.Enabled)
        Assert.Equal("Ann", f.Username_txt.Text)
        Assert.Equal("The license was transferred. Reactivate it with the code from the licensing site.", f.StatusLbl.Text)
        ' Shown opens the URL dialog with the reactivation address; its Copy, then OK, ran.
        Dim url = "http://" & cc & ".licensing.example/licenses/new/?firstname=&organisation=&feature_bits=0&confirmation_code=ABCDEFGHIJKL"
        ' Only the URL dialog appeared; it has no message field, so its entry ends in "|".
        Assert.Equal({"Licensing website|", url}, boxes.Seen)
        Assert.Equal(url, Clipboard.GetText())
        Assert.Empty(exits)
        ' Copy with the address cleared leaves the clipboard as it was.
        Using u As New URLFrm
            u.Show()
            u.URL = ""
            u.CopyBtn.PerformClick()
        End Using
        Assert.Equal(url, Clipboard.GetText())

        ' The input box is answered with a code that the form refuses.
        boxes.Input = "WRONG-CODE"
        f.ReactivateLicenseToolStripMenuItem.PerformClick()
        ' The log line names the hardware ID and the refused code.
        Assert.Contains(": Invalid reactivation code for " & f.Hid_txt.Text & " - WRONG-CODE", NewLog())
        Assert.Contains("License Manager|The reactivation code is not valid.", boxes.Seen)
        ' A refused code leaves the stored code as it was.
        Assert.Equal("ABCDEFGHIJKL", GetSetting(App, Sect, "activationcode"))

        ' Transfer is enabled only in the licensed layout; run, it finds no activated licence.
        f.menu_transfer_lic.Enabled = True
        ' Enabled by hand, because this layout disables it.
        f.menu_transfer_lic.PerformClick()
        Assert.Contains("License Manager|No activated license was found.", boxes.Seen)
    End Sub

    <Fact>
    Public Sub Close_SavesUserOrganisationAutoUpdate_NextStartShowsThem()
        Dim f = Open()
        f.Username_txt.Text = "Ann"
        f.Orgname_txt.Text = "Acme"
        f.auto_update_dis_chk.Checked = True
        ' A plain Close, not an exit call, so KeepOpenOnExit lets it through and the form saves
        ' while closing.
        f.Close()
        ' A checked box is stored as "1".
        Assert.Equal("1", GetSetting(App, Sect, "autoupdate"))
        ' A second form reads the saved values back in its Load.
        Dim g = Open()
        Assert.Equal("Ann", g.Username_txt.Text)
        Assert.Equal("Acme", g.Orgname_txt.Text)
        Assert.True(g.auto_update_dis_chk.Checked)
    End Sub

    <Fact>
    Public Sub LogAction_AppendsDatedLines()
        ' Built but not shown, so Load never runs and the log holds only these two lines.
        Dim f As New LicenseMgrForm()
        forms.Add(f)
        f.LogAction("first")
        f.LogAction("second")
        ' RemoveEmptyEntries drops the empty piece after the last newline.
        Dim lines = NewLog().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(2, lines.Length)
        ' Each line ends with ": " and the text, after the date.
        Assert.EndsWith(": first", lines(0))
        Assert.EndsWith(": second", lines(1))
    End Sub

    <Fact>
    Public Sub SerialNo_FromStoredHardwareIdMaskAndFlag()
        Dim f As New LicenseMgrForm()
        forms.Add(f)
        ' With no settings stored the serial number is "54F.0.0000.0000".
        Assert.Equal("54F.0.0000.0000", f.serialno())
        SaveSetting(App, Sect, "hardwareid", "00FF.000F")
        ' hardwareid "00FF.000F" fills the last two fields and changes the first from 54F to 63F.
        Assert.Equal("63F.0.00FF.000F", f.serialno())
        SaveSetting(App, Sect, "hwmask", "3")
        SaveSetting(App, Sect, "hwflag", "1")
        ' With hwmask 3 and hwflag 1 the second field becomes 8003.
        Assert.Equal("63F.8003.00FF.000F", f.serialno())
        SaveSetting(App, Sect, "hardwareid", "00FF.")
        ' A hardware ID with an empty second part makes serialno throw.
        Assert.ThrowsAny(Of Exception)(Function() f.serialno())
    End Sub

    <Fact>
    Public Sub LanguageFile_LangFileElseEnglish_BySection()
        ' The language code and the string table are shared module state, so both are put back and
        ' rebuilt in Finally.
        Dim saved = lang
        Try
            ' No xx.lan exists yet, so the English texts are loaded.
            lang = "xx"
            PopulateMemResString()
            Assert.Equal("User name", LoadResString(3))
            Assert.Equal("", LoadResString(9))
            ' Section [1] gives key 3 the value "Nom", and section [2] gives key 4 the value
            ' "Autre".
            IO.File.WriteAllLines(dir & "xx.lan", {"[1]", "3=Nom", "[2]", "4=Autre"})
            created.Add(dir & "xx.lan")
            PopulateMemResString()
            ' The one-argument LoadResString reads section 1: key 3 now comes from the file, and
            ' key 4, defined only in section 2, is empty there.
            Assert.Equal("Nom", LoadResString(3))
            Assert.Equal("", LoadResString(4))
            ' The two-argument form names the section first; section 5 is not in the file, so its
            ' key 1 is empty.
            Assert.Equal("Autre", LoadResString(2, 4))
            Assert.Equal("", LoadResString(5, 1))
        Finally
            lang = saved
            ' Rebuilt with the saved language, so later tests see the usual texts.
            PopulateMemResString()
        End Try
    End Sub

End Class
