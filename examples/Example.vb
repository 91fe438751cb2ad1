' Opens one window of part 002 (or the gradient dialog), named on the command line, the way the
' diagram window would: builds its input, shows it and prints its result.
'   mono examples/bin/Debug/net48/Example.exe <window>
'   (customInputBox, importcsv, template, linkstable [compass], asyncmsg, debug, copyingdata, about, options, gradient)
Module Example

    Sub Main(ByVal args() As String)
        ' Lower-casing with the invariant culture lets any capitalisation of a window name match;
        ' with no argument the empty string falls to Case Else and prints the usage line.
        Dim window As String = If(args.Length > 0, args(0).ToLowerInvariant(), "")
        Select Case window
            Case "custominputbox"
                Dim entered As String = ""
                Dim result As DialogResult = New CustomInputBox().ShowDialog("Example", "Type a name", "name", entered, False)
                Console.WriteLine(result.ToString() & " " & entered)
            Case "importcsv"
                Dim frm As New ImportCSVData
                ' The sample holds two rows joined by a bare line feed; the result line swaps each
                ' line feed for "|" so the edited text prints on one console line.
                frm.CSVDataRichText.Text = "a,b,c" & vbLf & "1,2,3"
                Dim result As DialogResult = frm.ShowDialog()
                Console.WriteLine(result.ToString() & " " & frm.CSVDataRichText.Text.Replace(vbLf, "|"))
            Case "template"
                Dim frm As New TemplateFrm
                frm.ShowDialog()
                Console.WriteLine(If(frm.Cancelled, "Cancelled", "OK " & frm.TemplateFilename))
            Case "linkstable"
                ' The links window reads the global document and page arrays, so one document with
                ' one page is set up first; entries are used from 1, index 0 stays unused, and
                ' current_doc and current_page point at entry 1.
                ReDim doc(1)
                current_doc = 1
                ReDim doc(1).page(1)
                current_page = 1
                ReDim doc(1).page(1).link_styles_table(2)
                doc(1).page(1).link_styles_table(1).type = "solid"
                doc(1).page(1).link_styles_table(2).type = "dashed"
                ' The count has to match the two styles filled at places 1 and 2.
                doc(1).page(1).link_styles_table_count = 2
                Dim frm As New LinksTableFrm
                ' A second argument of "compass" passes lb_PicNum_col_NS_EW_sc as the last
                ' argument; anything else passes clNotepadLabel.
                frm.ProcessTable(1, 2, 3, 1, 1, If(args.Length > 1 AndAlso args(1) = "compass", lb_PicNum_col_NS_EW_sc, clNotepadLabel))
                Dim result As DialogResult = frm.ShowDialog()
                Console.WriteLine(result.ToString() & " " & frm.DataGridView1.Rows.Count & " rows")
            Case "asyncmsg"
                Dim frm As AsyncMsgFrm = AsyncMsgFrm.GetInstance()
                frm.AsyncMsgLst.Items.AddRange(New Object() {"first message", "second message"})
                Dim result As DialogResult = frm.ShowDialog()
                ' CRLF is replaced before LF so each Windows line break becomes one "|": "a" &
                ' vbCrLf & "b" prints "a|b", where the other order would leave a carriage return
                ' before the bar.
                Console.WriteLine(result.ToString() & " " & Clipboard.GetText().Replace(vbCrLf, "|").Replace(vbLf, "|"))
            Case "debug"
                Dim frm As New DebugFrm
                frm.List.Items.AddRange(New Object() {"debug line 1", "debug line 2"})
                frm.ShowDialog()
                ' ShowDialog returns only once the dialog has closed, so Visible prints False
                ' here.
                Console.WriteLine(frm.List.Items.Count & " lines, visible " & frm.Visible)
            Case "copyingdata"
                ' The notice has no control box: it closes itself after two seconds here.
                Dim frm As New CopyingDataFrm
                ' The timer starts before ShowDialog because ShowDialog blocks; its Tick runs on
                ' the UI thread inside the dialog's message loop, which lets the handler close the
                ' form.
                Dim closer As New Timer With {.Interval = 2000}
                AddHandler closer.Tick, Sub() frm.Close()
                closer.Start()
                frm.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so its label can
                ' still be read.
                Console.WriteLine(frm.MsgLbl.Text)
            Case "about"
                Dim frm As New AboutDialog.AboutForm
                Console.WriteLine(frm.ShowDialog().ToString())
            Case "options"
                ' The options dialog reads the global toolset table, counted from 1; toolset 2
                ' gets a single tool, so its tool_count is 1.
                ReDim toolset(2)
                toolset(1).name = "toolset 1"
                toolset(2).name = "toolset 2"
                ReDim toolset(2).tool(1)
                toolset(2).tool(1).display = "tool 1"
                toolset(2).tool_count = 1
                Dim frm As New SetupDialogs.OptionsForm
                frm.ToolsetCombo.Items.AddRange(New Object() {toolset(1).name, toolset(2).name})
                frm.PathTxt.Text = IO.Path.Combine(IO.Directory.GetCurrentDirectory(), "*.*")
                frm.LoadSettings()
                Dim result As DialogResult = frm.ShowDialog()
                Console.WriteLine(result.ToString() & " user " & username & ", " & frm.HiddenLst.Items.Count & " files listed")
            Case "gradient"
                Dim frm As New GradientDialog.GradientForm
                frm.MessageBoxCaption = "Example caption"
                frm.MessageBoxText = "Example text over the gradient"
                frm.ShowDialog()
                Console.WriteLine(frm.MessageBoxCaption & " / " & frm.MessageBoxText)
            Case "library"
                ' The library window on the sample library beside the example: opened as the diagram
                ' window opens it, shown until it is closed (which hides it), then the library it held.
                Dim frm As New LibraryFrm()
                ' The sample library is looked up beside the running program, not in the current
                ' directory.
                frm.OpenLibraryFile(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample.nep"))
                frm.ShowDialog()
                ' Place 0 holds the opened library because a load from a file removes the toolbox
                ' entry #0.
                Dim shown As LibraryRecord = libraries.libs(0)
                ' Objects run from objects(0), so Length - 1 counts the places after place 0.
                Console.WriteLine("library " & shown.LibraryFileName & ": " & libraries.library_count & " open, " & _
                                  (shown.object_library_shapes.objects.Length - 1) & " objects, window " & _
                                  frm.Size.Width & "x" & frm.Size.Height)
                ' Closing only hid the window, so it is disposed here.
                frm.Dispose()
            Case Else
                Console.WriteLine("usage: Example <window>")
        End Select
    End Sub

End Module
