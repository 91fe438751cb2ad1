Imports System.Reflection

''' <summary>
''' The library window (LibraryFrm) over the library model: open, show, change and save a library.
''' </summary>
Public Class LibraryTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temp folder, named with a GUID in "N" form (32 hex digits,
    ''' no hyphens), so runs never share files; Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "librarytests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly frm As LibraryFrm

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this constructor resets the globals the
    ''' library window uses: a fresh list holding only the toolbox entry, default options, read-only
    ''' unchecked, pointer and copy count at 0; then a new window is made.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(folder)
        ' A new LibraryList already holds entry #0, so library_count is 1 before any load; the
        ' count assertions below start from that.
        libraries = New LibraryList
        Netpad_Option = New netpad_options
        WorkingFrm.LibraryPanel.LibraryReadOnly.Checked = False
        library_object_pointer = 0
        zcopy_count = 0
        frm = New LibraryFrm()
    End Sub

    ''' <summary>
    ''' Runs after each test: it disposes the window, then any load window a failed load left open,
    ''' then removes the temp folder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
        ' ToList takes a snapshot, since disposing a form removes it from Application.OpenForms
        ' during the loop.
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If (TypeOf open Is LoadLibraryFrm) Then open.Dispose()
        Next
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' A library file: the window values, bank and state, object 0 (blank), router (two scripts),
    ''' switch, and any further object lines given.
    ''' </summary>
    Private Function LibraryFile(ByVal bank As Integer, ByVal state As Integer, Optional ByVal left As Integer = 3, Optional ByVal extra As String = "") As String
        ' Every call writes the same path, so a later call overwrites the file; opening it three
        ' times gives three entries all named "net.nep".
        Dim file As String = Path.Combine(folder, "net.nep")
        ' Lines are joined by bare line feeds, which ReadAllLines still splits. Object 0 has no
        ' name, white and 0 by 0, like a blank place; router (48 by 32) has two four-field
        ' scripts; switch (48 by 24) has none. Extra lines follow switch, so an added object
        ' becomes object 3.
        IO.File.WriteAllText(file, "Window_Left=" & left & vbLf & "Window_Top=2" & vbLf & "Window_Width=500" & vbLf & "Window_Height=300" & vbLf & _
            "Library_Bank_Type=" & bank & vbLf & "Library_State=" & state & vbLf & _
            "OBJECT=" & vbTab & "&HFFFFFF" & vbTab & "0" & vbTab & "0" & vbLf & _
            "OBJECT=router" & vbTab & "&H00FF00" & vbTab & "48" & vbTab & "32" & vbLf & _
            "SCRIPT=router" & vbTab & "BOX 0,0 48,32" & vbTab & "0" & vbTab & "1" & vbLf & _
            "SCRIPT=router" & vbTab & "TEXT ""router""" & vbTab & "1" & vbTab & "1" & vbLf & _
            "OBJECT=switch" & vbTab & "&HFF8000" & vbTab & "48" & vbTab & "24" & vbLf & extra)
        Return file
    End Function

    ''' <summary>
    ''' Returning libs(0) relies on the load removing the toolbox entry; for a state that loads
    ''' nothing the toolbox entry would still be #0.
    ''' </summary>
    Private Function Opened(ByVal bank As Integer, ByVal state As Integer) As LibraryRecord
        frm.OpenLibraryFile(LibraryFile(bank, state))
        Return libraries.libs(0)
    End Function

    ''' <summary>
    ''' Reads a private instance field of LibraryFrm by name; GetField gives Nothing for an unknown
    ''' name, and the later GetValue or SetValue then throws.
    ''' </summary>
    Private Function Field(ByVal name As String) As FieldInfo
        Return GetType(LibraryFrm).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
    End Function

    ''' <summary>
    ''' Calls a non-public instance method through reflection; an exception raised inside it arrives
    ''' wrapped in a TargetInvocationException.
    ''' </summary>
    Private Sub Invoke(ByVal target As Object, ByVal method As String, ByVal ParamArray args() As Object)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Sub

    ''' <summary>
    ''' Field 0 of the decoded line is the name; a blank name comes back as EMPTY because that is
    ''' the blank value passed.
    ''' </summary>
    Private Function ObjectName(ByVal library As LibraryRecord, ByVal index As Integer) As String
        Return library.DecodeArray(library.object_library_shapes.objects(index), EMPTY, True, False)(0)
    End Function

    <Fact>
    Public Sub OpenLibraryFile_PlacesSizesTheWindowAndLoadsTheLibrary()
        Dim library As LibraryRecord = Opened(SINGLE_BANK, FULL_LIBRARY_BOOK_LOAD)

        ' The window sits at the working window's place offset by 25 and 85, while its size comes
        ' from the file's 500 by 300.
        Assert.Equal(New Drawing.Point(WorkingFrm.Location.X + 25, WorkingFrm.Location.Y + 85), frm.Location)
        Assert.Equal(New Drawing.Size(500, 300), frm.Size)
        ' Without read-only the Hide button is offered and Exit is not; the read-only test checks
        ' the reverse.
        Assert.True(frm.HideToolStripBtn.Available)
        Assert.False(frm.ExitToolStripBtn.Available)
        ' The load replaced the toolbox entry #0: the library is now first and only.
        Assert.Equal(1, libraries.library_count)
        Assert.Equal("net.nep", library.LibraryFileName)
        Assert.Equal(Library_Write, library.Select_All.library_bank_status)
        ' Each object after place 0 adds Label_Max_Height scan lines; with the default 64 that is
        ' 64 per object.
        Assert.Equal(LIBRARY_SINGLE_OBJECT_COUNT * WorkingFrm.Label_Max_Height, library.Select_All.scan_lines_written)
        ' The load ends hidden; shown again, the window stays where the library placed it.
        Assert.False(frm.Visible)
        frm.Show()
        ' DoEvents lets the show finish before the location is read again.
        Application.DoEvents()
        Assert.Equal(New Drawing.Point(WorkingFrm.Location.X + 25, WorkingFrm.Location.Y + 85), frm.Location)
    End Sub

    <Fact>
    Public Sub OpenLibraryFile_FallsBackBesideTheWorkingWindowAndHonoursReadOnly()
        Netpad_Option.library_read_only = True
        ' A left of -1000 makes the load reject the stored place and fall back to the default
        ' position and size.
        frm.OpenLibraryFile(LibraryFile(SINGLE_BANK, FULL_LIBRARY_BOOK_LOAD, left:=-1000))

        Assert.Equal(New Drawing.Point(WorkingFrm.Location.X + 5, WorkingFrm.Location.Y + 75), frm.Location)
        Assert.Equal(FormStartPosition.Manual, frm.StartPosition)
        ' The fallback size is the working window's DefaultLibraryWidth and DefaultLibraryHeight,
        ' 876 by 550 unless changed.
        Assert.Equal(New Drawing.Size(WorkingFrm.DefaultLibraryWidth, WorkingFrm.DefaultLibraryHeight), frm.Size)
        Assert.False(frm.HideToolStripBtn.Available)
        Assert.True(frm.ExitToolStripBtn.Available)
    End Sub

    ''' <summary>
    ''' Bank type 0 matches none of the three banks, so ObjectCount falls through to
    ''' LIBRARY_PICTURE_COUNT.
    ''' </summary>
    <Theory>
    <InlineData(SINGLE_BANK, LIBRARY_SINGLE_OBJECT_COUNT)>
    <InlineData(EXTENDED_BANK, LIBRARY_EXTENDED_OBJECT_COUNT)>
    <InlineData(DOUBLE_BANK, LIBRARY_DOUBLE_OBJECT_COUNT)>
    <InlineData(0, LIBRARY_PICTURE_COUNT)>
    Public Sub BankType_SetsHowManyObjectsLoad(ByVal bank As Integer, ByVal count As Integer)
        Dim library As LibraryRecord = Opened(bank, FULL_LIBRARY_BOOK_LOAD)

        ' ReadFromFile pads with blank places while objects.Count <= ObjectCount, which stops at
        ' ObjectCount + 1 entries, places 0 to count.
        Assert.Equal(count + 1, library.object_library_shapes.objects.Length)
        Assert.Equal(count * WorkingFrm.Label_Max_Height, library.Select_All.scan_lines_written)
        ' The last padded place still gets a picture, while place 0 is never given one.
        Assert.NotNull(library.pictures(count))
        Assert.Null(library.pictures(0))
    End Sub

    <Theory>
    <InlineData(SLOW_LOAD, Library_Read, 1)>
    <InlineData(FULL_LIBRARY_BOOK_LOAD, Library_Write, 1)>
    <InlineData(SCRIPT_ONLY_SLOW_LOAD, Library_Read, 1)>
    <InlineData(SCRIPT_ONLY_BOOK_LOAD, Library_Read, 1)>
    <InlineData(0, 0, 2)>
    Public Sub LoadState_ChoosesWhatLoads(ByVal state As Integer, ByVal status As Integer, ByVal open As Integer)
        frm.OpenLibraryFile(LibraryFile(DOUBLE_BANK, state))
        ' The last entry is read because state 0 leaves the library at #1 behind the toolbox
        ' entry; every other state leaves it at #0, the only one.
        Dim library As LibraryRecord = libraries.libs(libraries.library_count - 1)

        Assert.Equal(status, library.Select_All.library_bank_status)
        ' A state that loads nothing never reaches the clean-up, so the toolbox entry stays.
        Assert.Equal(open, libraries.library_count)
        ' A load that sets no status writes no scan lines; every other state builds all
        ' LIBRARY_DOUBLE_OBJECT_COUNT pictures at Label_Max_Height.
        Assert.Equal(If(status = 0, 0, LIBRARY_DOUBLE_OBJECT_COUNT * WorkingFrm.Label_Max_Height), library.Select_All.scan_lines_written)
    End Sub

    <Fact>
    Public Sub LoadLibrary_StopsAndOffersAnotherLibraryWhenAPictureCannotBeBuilt()
        ' The extra object becomes object 3 (after the blank 0, router and switch); its colour
        ' "green" is not numeric, so LibraryWriteIndex refuses it and logs "Object 3 has no
        ' picture."
        frm.OpenLibraryFile(LibraryFile(SINGLE_BANK, FULL_LIBRARY_BOOK_LOAD, extra:="OBJECT=bad" & vbTab & "green" & vbTab & "8" & vbTab & "8" & vbLf))

        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is PleaseWaitFrm AndAlso f.Visible)
        Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is LoadLibraryFrm AndAlso f.Visible)
        ' The failed load stops before the clean-up, so the toolbox entry stays at #0 and the
        ' library sits at #1.
        Assert.Equal(2, libraries.library_count)
        Assert.Contains("Object 3", libraries.libs(1).error_messages)
    End Sub

    <Fact>
    Public Sub PenSizeLimit_TakesTwoColoursForEachColouredObject()
        Netpad_Option.Pen_Size_Limit = True
        Dim library As LibraryRecord = Opened(SINGLE_BANK, SLOW_LOAD)
        ' With the limit on, the count drops by two colours for each coloured object: router and
        ' switch give 18 - 2 × 2 = 14.
        Assert.Equal(18 - 2 * 2, library.Select_All.color_limit)
        Assert.Equal(8, library.Select_All.min_pen_size)
        Assert.Equal(17, library.Select_All.max_pen_count)

        ' The TRUE load reads the colours from the shapes; it too ends by removing library #0.
        library.Select_All.color_limit = 0
        ' Clearing color_limit first shows that the TRUE load works it out again rather than
        ' keeping the value.
        frm.LoadLibrary("TRUE")
        Assert.Equal(18 - 2 * 2, library.Select_All.color_limit)
        ' The load removed #0 once more, and with only this library open the list is now empty;
        ' the local variable still holds the removed record, so its fields can be read.
        Assert.Equal(0, libraries.library_count)
    End Sub

    <Fact>
    Public Sub LibraryBuildScriptTable_ReadsScriptsByPictureNumber()
        Dim library As LibraryRecord = Opened(SINGLE_BANK, SLOW_LOAD)
        Dim table() As script = Nothing
        Dim count, width, height As Integer

        ' The table and the three counts come back through the arguments. Of router's two scripts
        ' only the first lands in the table; width is its length, Len("BOX 0,0 48,32") = 13, and
        ' height is 1.
        Assert.True(frm.LibraryBuildScriptTableFromStringArray(library.object_library_shapes.objects(1).object_scripts, table, count, width, height))
        Assert.Equal(1, count)
        Assert.Equal("BOX 0,0 48,32", table(0).script_string)
        Assert.Equal(Len("BOX 0,0 48,32"), width)
        Assert.Equal(1, height)

        ' A script line of fewer than four fields is refused.
        Dim short_lines() As String = {"router", "router" & vbTab & "BOX", "router" & vbTab & "TEXT", EMPTY}
        Assert.ThrowsAny(Of Exception)(Sub() frm.LibraryBuildScriptTableFromStringArray(short_lines, table, count, width, height))
    End Sub

    <Fact>
    Public Sub Shown_FillsTheComboAndRebuildAddsOrRemovesTheDifference()
        Opened(SINGLE_BANK, FULL_LIBRARY_BOOK_LOAD)
        frm.Show()
        Application.DoEvents()
        ' The combo lists libraries by file name only.
        Assert.Equal(New Object() {"net.nep"}, frm.LibraryCombo.Items.Cast(Of Object)().ToArray())

        OpenLibraryFromFile(LibraryFile(SINGLE_BANK, SLOW_LOAD))
        OpenLibraryFromFile(LibraryFile(SINGLE_BANK, SLOW_LOAD))
        frm.RebuildLibraryCombo()
        ' Each further open adds a library without removing one, so three are open; the rebuild
        ' adds only the names the combo lacks.
        Assert.Equal(New Object() {"net.nep", "net.nep", "net.nep"}, frm.LibraryCombo.Items.Cast(Of Object)().ToArray())

        ' Place 2 goes before place 1 because a removal moves every later library down one place;
        ' the other order would remove the old #2 twice over.
        libraries.RemoveLibrary(2)
        libraries.RemoveLibrary(1)
        frm.RebuildLibraryCombo()
        Assert.Equal(1, frm.LibraryCombo.Items.Count)
    End Sub

    <Fact>
    Public Sub Shown_LeavesTheToolboxEntryOutOfTheCombo()
        frm.Show()
        Application.DoEvents()
        ' With only the toolbox entry open the combo stays empty, because that entry has no file.
        Assert.Equal(0, frm.LibraryCombo.Items.Count)
    End Sub

    <Fact>
    Public Sub HighlightObject_AddsTheObjectInABookLoad()
        Opened(SINGLE_BANK, FULL_LIBRARY_BOOK_LOAD)
        frm.HighlightObject(1)
        ' The window keeps highlighted objects in a private Collection, read here through
        ' reflection.
        Dim highlighted = CType(Field("highlight_label_objects").GetValue(frm), Microsoft.VisualBasic.Collection)
        ' Entries are keyed by the object's place as text; item 1 of an entry (Collections count
        ' from 1) is the object's name.
        Assert.Equal("router", CType(highlighted("1"), Microsoft.VisualBasic.Collection)(1))

        libraries.libs(0).Library_State = SLOW_LOAD
        frm.HighlightObject(2)
        ' In a slow load HighlightObject adds nothing, so the count stays 1.
        Assert.Equal(1, highlighted.Count)
    End Sub

    <Fact>
    Public Sub SearchBox_CopiesItsTextToTheEntryBox()
        frm.LibrarySearchTxt.Text = "rout"
        ' OnKeyPress is protected, so it is raised through reflection on the inner TextBox; the
        ' entry box gets the search box's text, not the key pressed.
        Invoke(frm.LibrarySearchTxt.TextBox, "OnKeyPress", New KeyPressEventArgs("e"c))
        Assert.Equal("rout", frm.LibraryTextEntryTxt.Text)
    End Sub

    <Fact>
    Public Sub PromptSaveLibrary_AsksOnlyWhenChanged()
        Dim library As LibraryRecord = Opened(SINGLE_BANK, FULL_LIBRARY_BOOK_LOAD)
        Assert.Equal(DialogResult.None, frm.PromptSaveLibrary())
        library.Library_Changed = CHANGE_BY_METHOD_USED
        ' Only some change states ask: neither no change nor CHANGE_BY_METHOD_USED opens a box, so
        ' the result is None.
        Assert.Equal(DialogResult.None, frm.PromptSaveLibrary())

        ' A changed library asks; the box is answered by closing it.
        library.Library_Changed = CHANGED_SCRIPT
        ' The timer is started before the call because the box blocks; its Tick runs on the UI
        ' thread in the box's message loop and closes every form but the library and working
        ' windows.
        Dim answer As New Timer With {.Interval = 300}
        AddHandler answer.Tick, Sub()
                                    For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If (open IsNot frm And Not TypeOf open Is Canvas) Then open.Close()
                                    Next
                                End Sub
        answer.Start()
        Assert.NotEqual(DialogResult.None, frm.PromptSaveLibrary())
        answer.Dispose()
    End Sub

    <Fact>
    Public Sub SaveLibrary_WritesTheSameLibraryBackAndAddsItToRecentFiles()
        Dim library As LibraryRecord = Opened(SINGLE_BANK, SLOW_LOAD)
        library.Window_Left = 7
        library.Library_Changed = CHANGE_BY_METHOD_USED
        ' False here, and True in the next test, where the object lines are rewritten first.
        frm.SaveLibrary(False)

        ' Reading the saved file back as a new record shows that a write and a read give the same
        ' library.
        Dim again As LibraryRecord = LibraryRecord.ReadFromFile(library.LibraryFile)
        Assert.Equal(7, again.Window_Left)
        Assert.Equal(library.object_library_shapes.objects.Select(Function(o) o.line), again.object_library_shapes.objects.Select(Function(o) o.line))
        ' The scripts match down to the name at place 0 and the closing EMPTY, which FromFileLines
        ' puts back.
        Assert.Equal(library.object_library_shapes.objects(1).object_scripts, again.object_library_shapes.objects(1).object_scripts)
        Assert.Equal(NOT_CHANGED_TEXT, library.Library_Changed)
        ' The saved file goes to the front of recent_files.
        Assert.Equal(library.LibraryFile, recent_files(0))
        Assert.Equal(folder & Path.DirectorySeparatorChar, frm.OpenFileDialog1.InitialDirectory)
    End Sub

    <Fact>
    Public Sub SaveLibrary_RebuildsNamesAndStopsWhenTheFileCannotBeWritten()
        Dim library As LibraryRecord = Opened(SINGLE_BANK, SLOW_LOAD)
        library.Library_Changed = CHANGED_SELECTION
        frm.SaveLibrary(True)
        Assert.Equal(NOT_CHANGED_TEXT, library.Library_Changed)
        ' The rewrite turns the colour into hex text: "&H00FF00" gives CInt 65280 and Hex "FF00",
        ' so the line now reads "&HFF00".
        Assert.Equal("router" & vbTab & "&HFF00" & vbTab & "48" & vbTab & "32", library.object_library_shapes.objects(1).line)

        ' This folder is never created, so WriteAllLines throws a DirectoryNotFoundException, an
        ' IOException that WriteLibraryToFile catches; the message goes to error_messages and the
        ' file stays out of recent_files.
        library.LibraryFile = Path.Combine(folder, "missing", "net.nep")
        frm.SaveLibrary(False)
        Assert.DoesNotContain(library.LibraryFile, recent_files)
        Assert.NotEmpty(library.error_messages)
    End Sub

    <Fact>
    Public Sub CutAndPaste_MoveTheObjectsAtThePointer()
        Dim library As LibraryRecord = Opened(SINGLE_BANK, FULL_LIBRARY_BOOK_LOAD)
        ' Pointer 0 is the blank place, so this cut copies nothing and zcopy_count stays 0.
        frm.Cut()
        Assert.Equal(0, zcopy_count)

        library_object_pointer = 1
        frm.Cut()
        Assert.Equal(EMPTY, ObjectName(library, 1))
        Assert.Equal(CHANGED_SELECTION, library.Library_Changed)

        library_object_pointer = 5
        frm.LibraryPaste()
        Assert.Equal("router", ObjectName(library, 5))
        ' Length - 1 is 3: the name at place 0, router's two scripts and the closing EMPTY make
        ' four entries.
        Assert.Equal(3, library.object_library_shapes.objects(5).object_scripts.Length - 1)
        ' The library opened with one step, so the count is 2 after the cut and paste; newest
        ' first, step 0 is the paste, keyed by the place it replaced.
        Assert.Equal(2, library.UndoStack.Count)
        Assert.True(CType(library.UndoStack(0), Microsoft.VisualBasic.Collection).Contains("5"))
    End Sub

    <Fact>
    Public Sub DragAndDrop_ExchangesTheObjects()
        Dim library As LibraryRecord = Opened(SINGLE_BANK, FULL_LIBRARY_BOOK_LOAD)
        ' Only the drop effect matters here; the data object's text "1_", the key state and the
        ' position are all zero or fixed.
        Dim drop As New DragEventArgs(New DataObject("1_"), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)

        WorkingFrm.LibraryPanel.LibraryReadOnly.Checked = True
        ' Setting the private drag fields by reflection stands for a drag that started at object 1
        ' and last hovered over object 4.
        Field("DndSourceShapeIndex").SetValue(frm, 1)
        Field("DndLastTargetIndex").SetValue(frm, 4)
        Invoke(frm, "DragDrop_DragDrop", frm, drop)
        ' While the working window's read-only box is checked the drop changes nothing.
        Assert.Equal("router", ObjectName(library, 1))

        WorkingFrm.LibraryPanel.LibraryReadOnly.Checked = False
        Invoke(frm, "DragDrop_DragDrop", frm, drop)
        ' Without read-only the two places swap: router moves to 4 and place 4's blank to 1.
        Assert.Equal("router", ObjectName(library, 4))
        Assert.Equal(EMPTY, ObjectName(library, 1))
        Assert.True(CType(library.UndoStack(0), Microsoft.VisualBasic.Collection).Contains("1"))
        Assert.Equal(CHANGED_SELECTION, library.Library_Changed)
        Assert.Equal(NOT_SET, Field("DndSourceShapeIndex").GetValue(frm))
        ' After a drop both drag fields return to NOT_SET, so the next drag starts clean.
        Assert.Equal(NOT_SET, Field("DndLastTargetIndex").GetValue(frm))
    End Sub

    <Fact>
    Public Sub Closing_HidesTheWindowAndKeepsTheLibrary()
        Opened(SINGLE_BANK, FULL_LIBRARY_BOOK_LOAD)
        frm.Show()
        Application.DoEvents()
        frm.Close()
        Assert.False(frm.Visible)
        ' Closing hides the window instead of disposing it, and the library stays open.
        Assert.False(frm.IsDisposed)
        Assert.Equal(1, libraries.library_count)
    End Sub

    <Fact>
    Public Sub HelpButtonAndHelpPage()
        Dim clicked As Boolean = False
        Dim handler As EventHandler = Sub() clicked = True
        ' WorkingFrm is shared by all tests, so the handler is removed right after the call.
        AddHandler WorkingFrm.DniOptionsToolStripMenuItem.Click, handler
        Invoke(frm, "OnHelpButtonClicked", New System.ComponentModel.CancelEventArgs())
        RemoveHandler WorkingFrm.DniOptionsToolStripMenuItem.Click, handler
        Assert.True(clicked)

        ' The help page opens through the system; with no page or viewer here, the start fails.
        Dim failed = Assert.ThrowsAny(Of Exception)(Sub() frm.HelpPageToolStripMenuItem.PerformClick())
        ' If takes the inner exception when the start failure arrives wrapped, and the exception
        ' itself when it does not.
        Assert.IsType(Of System.ComponentModel.Win32Exception)(If(failed.InnerException, failed))
    End Sub

End Class
