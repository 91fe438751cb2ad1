' The windows of part 002 and the gradient dialog, each driven through its own class. Modal dialogs
' are answered by a Timer that fires inside their message loop, so no box is left waiting.
Public Class WindowsTests

    ' Runs the actions one per tick while the dialog's modal loop runs, then returns its result.
    Private Shared Function RunModal(ByVal show As Func(Of DialogResult), ByVal ParamArray steps() As Action) As DialogResult
        ' Counts timer ticks, so step n runs on tick n+1; once every step has run, later ticks
        ' only advance the count until the dialog closes.
        Dim n As Integer = 0
        ' A Windows Forms Timer raises Tick through the message loop, so its ticks still arrive
        ' while ShowDialog blocks in its modal loop. Leaving the Using block disposes the timer,
        ' so no step runs after the result is returned.
        Using tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub()
                                     ' If no step closes the dialog, show never returns and the
                                     ' test waits for ever, so the last step must end the dialog.
                                     If n < steps.Length Then steps(n)()
                                     n += 1
                                 End Sub
            ' Started before show, because show does not return until the dialog closes.
            tmr.Start()
            Return show()
        End Using
    End Function

    ' Raises a control's protected On<event> method, as a user action would.
    Private Shared Sub Raise(ByVal target As Control, ByVal name As String, ByVal e As EventArgs)
        ' The lookup matches the exact runtime type of e, so a KeyEventArgs finds
        ' OnKeyDown(KeyEventArgs). Because NonPublic and Instance are set, it also finds protected
        ' methods inherited from Control. If nothing matches, GetMethod returns Nothing and the
        ' Invoke call throws.
        target.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Type() {e.GetType()}, Nothing).Invoke(target, New Object() {e})
    End Sub

    ''' <summary>
    ''' Returns the first open form of type T, or Nothing if none is open, so a test can reach a
    ''' form that another form's handler opened.
    ''' </summary>
    Private Shared Function OpenFormOf(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    <Fact>
    Public Sub CustomInputBox_ReturnsTypedText_RefusesBlankUnlessAllowed_CancelReturnsCancel()
        Using box As New CustomInputBox
            Dim entered As String = Nothing
            Dim refusedColor As Drawing.Color
            ' The first tick clicks OK on blank text with blank input not allowed; the box must
            ' stay open and turn Tomato. The second tick checks it is still visible, types text
            ' and clicks OK again.
            Dim result = RunModal(Function() box.ShowDialog("Title", "Prompt", "", entered, False),
                                  Sub()
                                      box.OKBtn.PerformClick()
                                      ' Read inside the same tick, right after the refused click,
                                      ' before the second step changes anything.
                                      refusedColor = box.BackColor
                                  End Sub,
                                  Sub()
                                      Assert.True(box.Visible)
                                      box.TextEntryTxt.Text = "typed"
                                      box.OKBtn.PerformClick()
                                  End Sub)
            Assert.Equal(DialogResult.OK, result)
            Assert.Equal("typed", entered)
            Assert.Equal(Drawing.Color.Tomato, refusedColor)
            Assert.Equal("Title", box.Text)
            Assert.Equal("Prompt", box.PromptLbl.Text)
        End Using
        Using box As New CustomInputBox
            Dim entered As String = Nothing
            ' With the last argument True, a blank entry is accepted on the first click and comes
            ' back as an empty string.
            Assert.Equal(DialogResult.OK, RunModal(Function() box.ShowDialog("T", "P", "", entered, True), Sub() box.OKBtn.PerformClick()))
            Assert.Equal("", entered)
        End Using
        Using box As New CustomInputBox
            Dim entered As String = Nothing
            ' Cancel yields an empty string even though "default" was passed as the starting text.
            Assert.Equal(DialogResult.Cancel, RunModal(Function() box.ShowDialog("T", "P", "default", entered, False), Sub() box.CancelBtn.PerformClick()))
            Assert.Equal("", entered)
        End Using
    End Sub

    <Fact>
    Public Sub ImportCSVData_EditButtonsActOnText_OkAndCancelReturnTheirResults()
        Using frm As New ImportCSVData
            ' Shown modelessly, so each PerformClick runs its handler at once and the text can be
            ' checked straight after.
            frm.Show()
            Dim rtb = frm.CSVDataRichText
            rtb.Text = "a,b"
            rtb.Select(0, 3)
            ' The selection covers all three characters, so the copy, and the cut that follows,
            ' act on the whole text.
            frm.CSVImportCopyToolStripBtn.PerformClick()
            ' Mono's rich text box may end copied and pasted text with a line feed.
            Assert.Equal("a,b", Clipboard.GetText().TrimEnd())
            frm.CSVImportCutToolStripBtn.PerformClick()
            Assert.Equal("", rtb.Text)
            ' Undo restores the cut text and Redo removes it again, which shows both buttons reach
            ' the box's own undo history.
            frm.CSVImportUndoToolStripBtn.PerformClick()
            Assert.Equal("a,b", rtb.Text)
            frm.CSVImportRedoToolStripBtn.PerformClick()
            Assert.Equal("", rtb.Text)
            ' Paste takes what the earlier copy and cut left on the clipboard. The clipboard is
            ' shared by the whole session, so anything else writing to it meanwhile would change
            ' this result.
            frm.CSVImportPasteToolStripBtn.PerformClick()
            Assert.Equal("a,b", rtb.Text.TrimEnd())
            frm.ClearBtn.PerformClick()
            Assert.Equal("", rtb.Text)
        End Using
        Using frm As New ImportCSVData
            Assert.Equal(DialogResult.OK, RunModal(Function() frm.ShowDialog(), Sub() frm.OKBtn.PerformClick()))
        End Using
        Using frm As New ImportCSVData
            Assert.Equal(DialogResult.Cancel, RunModal(Function() frm.ShowDialog(), Sub() frm.CancelBtn.PerformClick()))
        End Using
    End Sub

    <Fact>
    Public Sub TemplateFrm_ListsFrgFilesOfRP_OkDoubleClickEnterReturnName_CancelReports()
        Dim home = Path.Combine(Path.GetTempPath(), "p002tpl")
        Dim saved = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        ' Points the per-user configuration location at a temp folder; the Finally block deletes
        ' that folder, and it is where the RP files below are expected to land.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home)
        Try
            ' Before the RP folder exists the list is empty (Mono hands a Load failure to ThreadException).
            Dim failure As Exception = Nothing
            ' Any exception raised during Load is recorded instead of being lost, and it is
            ' asserted to be absent once the form is closed.
            Dim onFailure As Threading.ThreadExceptionEventHandler = Sub(s, e) failure = e.Exception
            AddHandler Application.ThreadException, onFailure
            Using empty As New TemplateFrm
                empty.Show()
                Assert.Equal(0, empty.TemplateLst.Items.Count)
            End Using
            RemoveHandler Application.ThreadException, onFailure
            Assert.Null(failure)
            Dim rp = GlobalClass.CurrentUserDirectory & "\RP\"
            Directory.CreateDirectory(rp)
            ' Two .frg files and one .txt file, so the list is shown to keep only the .frg names.
            File.WriteAllText(rp & "one.frg", "")
            File.WriteAllText(rp & "two.frg", "")
            File.WriteAllText(rp & "other.txt", "")
            ' Each call builds a fresh form, selects "two.frg", runs the given action and asserts
            ' that the action disposed the form. It returns the disposed form so its result
            ' properties can still be read.
            Dim pick = Function(act As Action(Of TemplateFrm))
                           Dim frm As New TemplateFrm
                           frm.Show()
                           frm.TemplateLst.SelectedItem = "two.frg"
                           act(frm)
                           Assert.True(frm.IsDisposed)
                           Return frm
                       End Function
            Dim listed = pick(Sub(f)
                                  Assert.Equal({"one.frg", "two.frg"}, f.TemplateLst.Items.Cast(Of String)().OrderBy(Function(s) s))
                                  f.OkBtn.PerformClick()
                              End Sub)
            Assert.False(listed.Cancelled)
            Assert.Equal("two.frg", listed.TemplateFilename)
            ' A double-click and the Enter key each pick the selected name, just as OK does.
            Assert.Equal("two.frg", pick(Sub(f) Raise(f.TemplateLst, "OnDoubleClick", EventArgs.Empty)).TemplateFilename)
            Assert.Equal("two.frg", pick(Sub(f) Raise(f.TemplateLst, "OnKeyDown", New KeyEventArgs(Keys.Enter))).TemplateFilename)
            Dim cancelled = pick(Sub(f) f.CancelBtn.PerformClick())
            Assert.True(cancelled.Cancelled)
            ' Cancel sets Cancelled and leaves TemplateFilename as Nothing, not the selected item.
            Assert.Null(cancelled.TemplateFilename)
        Finally
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", saved)
            If Directory.Exists(home) Then Directory.Delete(home, True)
        End Try
    End Sub

    <Fact>
    Public Sub LinksTableFrm_ProcessTableLoadFillsLists_AddRemoveChangeGrid_OkCancelClose()
        ' Builds one document with one page whose link style table uses indices 1 and 2; index 0
        ' of each array is left unused. current_doc and current_page point the form at that page.
        ReDim doc(1)
        ReDim doc(1).page(1)
        ReDim doc(1).page(1).link_styles_table(2)
        doc(1).page(1).link_styles_table(1).type = "solid"
        doc(1).page(1).link_styles_table(2).type = "dashed"
        doc(1).page(1).link_styles_table_count = 2
        current_doc = 1
        current_page = 1
        Using frm As New LinksTableFrm
            frm.ProcessTable(1, 2, 3, 4, 5, clNotepadLabel)
            frm.Show()
            ' With clNotepadLabel the link list is filled from the page's link style table in
            ' table order, and the label position list stays empty.
            Assert.Equal({"solid", "dashed"}, frm.LinkSelectionLst.Items.Cast(Of String)())
            Assert.Equal(0, frm.LabelPosSelectionLst.Items.Count)
            ' Each control must sit directly on the form, be visible and have a non-zero size. The
            ' control's name is the failure message.
            For Each c As Control In New Control() {frm.DataGridView1, frm.LinkSelectionLst, frm.LabelPosSelectionLst, frm.AddToTableBtn, frm.RemoveFromTableBtn, frm.OkBtn, frm.CancelBtn, frm.LabelsGrpbox}
                Assert.Same(frm, c.Parent)
                Assert.True(c.Visible AndAlso c.Width > 0 AndAlso c.Height > 0, c.Name)
            Next
            ' Each click appends one row, giving two.
            frm.AddToTableBtn.PerformClick()
            frm.AddToTableBtn.PerformClick()
            Assert.Equal(2, frm.DataGridView1.Rows.Count)
            frm.DataGridView1.Rows(0).Cells(0).Value = "kept"
            ' Making row 1 current marks it as the row that Remove deletes, which leaves the
            ' "kept" row in place.
            frm.DataGridView1.CurrentCell = frm.DataGridView1.Rows(1).Cells(0)
            frm.RemoveFromTableBtn.PerformClick()
            Assert.Equal(1, frm.DataGridView1.Rows.Count)
            Assert.Equal("kept", frm.DataGridView1.Rows(0).Cells(0).Value)
            ' A new ProcessTable starts from an empty table.
            frm.ProcessTable(1, 2, 3, 4, 5, clNotepadLabel)
            Assert.Equal(0, DirectCast(frm.DataGridView1.DataSource, DataTable).Rows.Count)
            ' Remove on the now empty table must not throw.
            frm.RemoveFromTableBtn.PerformClick()
        End Using
        Using frm As New LinksTableFrm
            frm.ProcessTable(1, 2, 3, 4, 5, clNotepadLabel)
            Assert.Equal(DialogResult.OK, RunModal(Function() frm.ShowDialog(), Sub() frm.OkBtn.PerformClick()))
        End Using
        Using frm As New LinksTableFrm
            frm.ProcessTable(1, 2, 3, 4, 5, lb_PicNum_col_NS_EW_sc)
            Assert.Equal(DialogResult.Cancel, RunModal(Function() frm.ShowDialog(), Sub() frm.CancelBtn.PerformClick()))
            ' With lb_PicNum_col_NS_EW_sc the lists swap roles: the positions N, S, E, W and C are
            ' filled and the link list is empty.
            Assert.Equal({"N", "S", "E", "W", "C"}, frm.LabelPosSelectionLst.Items.Cast(Of String)())
            Assert.Equal(0, frm.LinkSelectionLst.Items.Count)
            ' compass_w is a one-based position: "W" is at index 3, so compass_w must equal 4.
            Assert.Equal(compass_w, frm.LabelPosSelectionLst.Items.IndexOf("W") + 1)
        End Using
    End Sub

    <Fact>
    Public Sub AsyncMsgFrm_GetInstanceSetsMonitoring_CopyPutsEveryLine_DisposeClears()
        Using frm = AsyncMsgFrm.GetInstance()
            ' Getting the instance switches monitoring on, and disposing it at the end of the
            ' Using block switches it off again.
            Assert.True(AsyncMsgMonitoring)
            frm.Show()
            frm.AsyncMsgLst.Items.AddRange(New Object() {"one", "two"})
            frm.CopyAllBtn.PerformClick()
            ' Folding every line ending to LF and back to CRLF lets either ending match. Each
            ' item, the last included, must be followed by one line break.
            Assert.Equal("one" & vbCrLf & "two" & vbCrLf, Clipboard.GetText().Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf))
            ' Copy All also selects every item in the list.
            Assert.Equal(2, frm.AsyncMsgLst.SelectedItems.Count)
            ' While the form is alive, GetInstance hands back that same form.
            Assert.Same(frm, AsyncMsgFrm.GetInstance())
        End Using
        Assert.False(AsyncMsgMonitoring)
        Using again = AsyncMsgFrm.GetInstance()
            ' After disposal, GetInstance creates a new, undisposed form instead of returning the
            ' dead one.
            Assert.False(again.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub DebugFrm_ClearEmptiesIt_ClosingHidesIt_CopyingDataShowsNotice()
        Using frm As New DebugFrm
            frm.Show()
            frm.List.Items.Add("line")
            frm.ClearBtn.PerformClick()
            Assert.Equal(0, frm.List.Items.Count)
            ' Closing only hides this form, so it can be shown again without being recreated.
            frm.Close()
            Assert.False(frm.Visible)
            frm.Show()
            Assert.True(frm.Visible)
        End Using
        Using frm As New CopyingDataFrm
            frm.Show()
            Assert.True(frm.MsgLbl.Visible AndAlso frm.MsgLbl.Text <> "")
            ' The copying notice has a visible, non-empty message and stays above other windows.
            Assert.True(frm.TopMost)
        End Using
    End Sub

    <Fact>
    Public Sub AboutForm_OpensWithControls_ClosesOnOkOrOnClick()
        Using frm As New AboutDialog.AboutForm
            frm.Show()
            ' Each listed control must be parented directly by the form.
            For Each c As Control In New Control() {frm.AboutPic, frm.TitleLbl, frm.lblversion, frm.lblDescription, frm.CopyrightLbl, frm.LineLbl, frm._Line1_0, frm.OkBtn}
                Assert.Same(frm, c.Parent)
            Next
            frm.OkBtn.PerformClick()
            Assert.True(frm.IsDisposed)
        End Using
        Using frm As New AboutDialog.AboutForm
            frm.Show()
            Raise(frm, "OnClick", EventArgs.Empty)
            Assert.True(frm.IsDisposed)
        End Using
        Using frm As New AboutDialog.AboutForm
            frm.Show()
            ' Left button, one click, at point (1, 1) and with no wheel delta; a click on the
            ' description closes the form just as the OK button does.
            Raise(frm.lblDescription, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            Assert.True(frm.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsForm_SearchesListFiles_UserToolsetLibraryAndGridReachTheirTargets_OkCancelClose()
        ' The trailing separator lets the file names below be appended directly.
        Dim dir = Path.Combine(Path.GetTempPath(), "p002opt") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        ' One file for each extension the form searches, plus a .txt that none of its searches
        ' should list.
        For Each f In {"en.lan", "a.rle", "b.gph", "c.shp", "d.sdf", "e.lib", "f.txt"}
            File.WriteAllText(dir & f, "")
        Next
        Try
            Using frm As New SetupDialogs.OptionsForm
                frm.Show()
                For Each c As Control In New Control() {frm.dir1, frm.dir2, frm.dir3, frm.dir4, frm.PathTxt, frm.UserNameTxt, frm.ToolsetCombo, frm.ToolsDataGridView, frm.WorkgroupLibraryPathTxt, frm.WorkgroupStylesBtn, frm.DefaultDiagramBtn, frm.WorkgroupLibBtn}
                    Assert.True(c.Visible AndAlso c.Width > 0, c.Name)
                Next
                Dim listed = Function() String.Join(" ", frm.HiddenLst.Items.Cast(Of String)().OrderBy(Function(s) s))
                frm.dir1.Text = dir
                frm.ApplySettings()
                ' ApplySettings with dir1 set lists only the .lan file.
                Assert.Equal("en.lan", listed())
                frm.HiddenLst.Items.Clear()
                frm.PathTxt.Text = dir & "*.s*"
                frm.LoadSettings()
                ' LoadSettings applies the PathTxt pattern "*.s*", which matches c.shp and d.sdf
                ' but not the .txt.
                Assert.Equal("c.shp d.sdf", listed())
                frm.HiddenLst.Items.Clear()
                frm.dir2.Text = dir
                frm.WorkgroupStylesBtn.PerformClick()
                ' The styles button lists the .rle, .gph and .shp files of dir2.
                Assert.Equal("a.rle b.gph c.shp", listed())
                frm.HiddenLst.Items.Clear()
                frm.dir3.Text = dir
                frm.DefaultDiagramBtn.PerformClick()
                frm.dir4.Text = dir
                frm.WorkgroupLibBtn.PerformClick()
                ' The list is not cleared between the two buttons, so this is their combined
                ' output.
                Assert.Equal("d.sdf e.lib", listed())

                ' An open document with one page, so that changing the user name has a page to
                ' stamp.
                ReDim doc(1)
                doc(1).open = True
                doc(1).page_count = 1
                ReDim doc(1).page(1)
                frm.UserNameTxt.Text = "alice"
                ' Editing the name box writes the global user name and the open page's updatedby
                ' field at once.
                Assert.Equal("alice", username)
                Assert.Equal("alice", doc(1).page(1).page_settings.updatedby)

                ReDim toolset(2)
                toolset(2).name = "second"
                frm.ToolsetCombo.Items.AddRange(New Object() {"first", "second"})
                ' Combo index 1 maps to toolset(2), so the tools window that opens carries that
                ' entry's name.
                frm.ToolsetCombo.SelectedIndex = 1
                Using tools = OpenFormOf(Of ToolsForms)()
                    Assert.Equal("second", tools.Text)
                End Using

                ' Setting the library path opens a visible library window.
                frm.WorkgroupLibraryPathTxt.Text = dir
                Using libfrm = OpenFormOf(Of LibraryFrm)()
                    Assert.True(libfrm.Visible)
                End Using

                frm.ToolsDataGridView.Rows.Add(2)
                frm.ToolsDataGridView.ClearSelection()
                ' A click on a cell in row 1 selects that whole row.
                Raise(frm.ToolsDataGridView, "OnCellClick", New DataGridViewCellEventArgs(0, 1))
                Assert.True(frm.ToolsDataGridView.Rows(1).Selected)
                ' A header click (row -1) selects nothing.
                frm.ToolsDataGridView.ClearSelection()
                ' The handler is called directly with row index -1, as a header click would pass
                ' it.
                frm.GetType().GetMethod("ToolsDataGridView_CellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, New Object() {frm.ToolsDataGridView, New DataGridViewCellEventArgs(0, -1)})
                Assert.Equal(0, frm.ToolsDataGridView.SelectedRows.Count)
            End Using
            Using frm As New SetupDialogs.OptionsForm
                Assert.Equal(DialogResult.OK, RunModal(Function() frm.ShowDialog(), Sub() frm.OkBtn.PerformClick()))
            End Using
            Using frm As New SetupDialogs.OptionsForm
                Assert.Equal(DialogResult.Cancel, RunModal(Function() frm.ShowDialog(), Sub() frm.CancelBtn.PerformClick()))
            End Using
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub GradientForm_ShowsCaptionAndTextOverItsGradient_ButtonClosesIt()
        Using frm As New GradientDialog.GradientForm
            frm.MessageBoxCaption = "Caption"
            frm.MessageBoxText = "Text"
            frm.Show()
            ' The gradient panel is expected to be the form's first control, holding the caption
            ' and text labels and one button.
            Dim panel = frm.Controls(0)
            Dim texts = panel.Controls.OfType(Of Label)().Select(Function(l) l.Text).ToArray()
            Assert.Contains("Caption", texts)
            Assert.Contains("Text", texts)
            Using bmp As New Drawing.Bitmap(panel.Width, panel.Height)
                panel.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, panel.Width, panel.Height))
                ' Half the height uses integer division; the left edge at mid-height must be pure
                ' white.
                Assert.Equal(Drawing.Color.White.ToArgb(), bmp.GetPixel(0, panel.Height \ 2).ToArgb())
                ' The right edge at mid-height must have more blue than red, so the gradient runs
                ' from white towards blue.
                Assert.True(bmp.GetPixel(panel.Width - 1, panel.Height \ 2).B > bmp.GetPixel(panel.Width - 1, panel.Height \ 2).R)
            End Using
            ' Single also checks that the panel holds exactly one button.
            panel.Controls.OfType(Of Button)().Single().PerformClick()
            Assert.True(frm.IsDisposed)
        End Using
    End Sub

End Class
