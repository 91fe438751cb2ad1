Namespace NetpadPro
Public Class LibraryFrm

    Dim library_frm_shape_width As Integer
    Dim library_frm_shape_height As Integer
    Dim scale_pic_x As Integer
    Dim full_prefix_library_file As String
    Dim library_pic_row_count As Integer
    Dim library_label_pic_index As String
    Dim library_label_text As String

    Dim object_library_length As Integer
    Dim library_key As Integer
    ''' <summary>
    ''' NOT_SET marks no drag in progress; the drop handler tests these against it.
    ''' </summary>
    Dim DndSourceShapeIndex As Integer = NOT_SET, DndLastTargetIndex As Integer = NOT_SET
    Dim move_library_object_dialog As Boolean
    Dim Moving_Mouse As Boolean

    Dim highlight_label_objects As Microsoft.VisualBasic.Collection
    Dim library_undo_stack As Microsoft.VisualBasic.Collection
    Dim library_delete_size_changed As Boolean
    Dim highlighted_library As Integer
    Dim mouse_x As Integer
    Dim search_items() As String
    Dim search_items_count As Integer
    Dim user_notified As Integer

    Shared library_form_instance As LibraryFrm

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub OpenLibraryFile(ByVal file As String)

        ' Load the library from the file and place the window accordingly.
        library_key = OpenLibraryFromFile(file)

        ' Each unit of Window_Left and Window_Top is 10 pixels from the working form. Window_Left
        ' = 3 places the form at WorkingFrm X + 5 + 20.
        Me.Location = New Point(WorkingFrm.Location.X + 5 + (libraries.libs(library_key).Window_Left - 1) * 10, _
                                WorkingFrm.Location.Y + 75 + (libraries.libs(library_key).Window_Top - 1) * 10)

        Me.Size = New Size(libraries.libs(library_key).Window_Width, libraries.libs(library_key).Window_Height)

        ' The form falls back to the default size at offset (5, 75) when it would start above or
        ' left of the working area, or is wider than it.
        If (Me.Location.X < My.Computer.Screen.WorkingArea.Left Or Me.Location.Y < My.Computer.Screen.WorkingArea.Top Or _
            Me.Size.Width > My.Computer.Screen.WorkingArea.Width) Then

            Me.MdiParent = Nothing
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = New Point(WorkingFrm.Location.X + 5, WorkingFrm.Location.Y + 75)

            Me.Size = New Size(WorkingFrm.DefaultLibraryWidth, WorkingFrm.DefaultLibraryHeight)
        Else
            Me.Width = libraries.libs(library_key).Window_Width
            Me.Height = libraries.libs(library_key).Window_Height
        End If

        ' Recreated on every open so highlights from a previously loaded library are dropped.
        highlight_label_objects = New Microsoft.VisualBasic.Collection

        If (Netpad_Option.library_read_only = True And Not Me.MenuStrip1.Visible) Then
            Me.HideToolStripBtn.Visible = False
            Me.ExitToolStripBtn.Visible = True
        ElseIf (Not Me.MenuStrip1.Visible) Then
            Me.HideToolStripBtn.Visible = True
            Me.ExitToolStripBtn.Visible = False
        End If

        Me.LibrarySearchTxt.Visible = True
        Me.LibrarySearchLbl.Visible = True

        Me.ToolStripSeparator5.Visible = True

        Call LoadPictures()

    End Sub

    Public Sub ClearLibrary()
        Me.object_library_length = 0
        Me.ButtonTimer.Enabled = False
    End Sub

    ''' <summary>
    ''' override is "TRUE", "FALSE", "BOTH", "PICTURE" or "SCRIPT". Any other value goes straight to
    ''' Cleanup.
    ''' </summary>
    Public Sub LoadLibrary(ByVal override As String)

        Dim line_split() As String
        Dim read_mode As Boolean = False
        Dim drawing_section As String = ""
        Dim line_number As Integer
        Dim line_index As Integer
        Dim file_lines() As String
        Dim line_input As String
        Dim current_pic As Integer = library_pictureboxes
        Dim p_index As Integer
        Dim object_library_index As Integer
        Dim objects_in_library As Integer
        Dim offset As Integer = 0
        Dim tmp_script_table() As script
        Dim tmp_script_table_count As Integer
        Dim tmp_width As Integer
        Dim tmp_height As Integer
        Dim temp_shape_object As Microsoft.VisualBasic.Collection

        If (libraries.libs(library_key).Library_Bank_Type = SINGLE_BANK) Then
            Me.object_library_length = LIBRARY_SINGLE_OBJECT_COUNT
            objects_in_library = LIBRARY_SINGLE_OBJECT_COUNT
        ElseIf (libraries.libs(library_key).Library_Bank_Type = EXTENDED_BANK) Then
            Me.object_library_length = LIBRARY_EXTENDED_OBJECT_COUNT
            objects_in_library = LIBRARY_EXTENDED_OBJECT_COUNT
        ElseIf (libraries.libs(library_key).Library_Bank_Type = DOUBLE_BANK) Then
            Me.object_library_length = LIBRARY_DOUBLE_OBJECT_COUNT
            objects_in_library = LIBRARY_DOUBLE_OBJECT_COUNT
        Else
            Me.object_library_length = LIBRARY_PICTURE_COUNT
            objects_in_library = LIBRARY_PICTURE_COUNT
        End If

        ' A ceiling division by the row width: 256 objects at 6 to a row give (256 + 5) \ 6 = 43 rows.
        Me.library_pic_row_count = (objects_in_library + library_pictureboxes - 1) \ library_pictureboxes

        If (override = "TRUE") Then
            If (Netpad_Option.Pen_Size_Limit = True) Then
                ' If the color of a line is black, it can only be one of 16 colors.
                ' If it is white, it can only be 2 colors beyond 16 for a total of 18.
                libraries.libs(library_key).Select_All.color_limit = 18
                ' Like the build loops, this reads objects 1 through objects_in_library.
                For line_number = 1 To objects_in_library
                    temp_shape_object = libraries.libs(library_key).object_library_shapes.objects(line_number).safe_shape_object
                    If (CStr(temp_shape_object.Item(SHAPE_OBJECT_COLOR)) <> "&HFFFFFF") Then
                        ' Produce two lines - middle color and outline.
                        libraries.libs(library_key).Select_All.color_limit = libraries.libs(library_key).Select_All.color_limit - 2
                    End If
                Next
            Else
                ' Any color available.
                libraries.libs(library_key).Select_All.color_limit = 0
            End If

            ErrorString = ""
            libraries.libs(library_key).Select_All.scan_lines_written = 0
            libraries.libs(library_key).Select_All.library_bank_status = Library_Read
            ' Reading everything in...
            For p_index = 0 To Me.object_library_length - 1

                object_library_index = p_index + 1

                ' There are no more objects, so clean up and hide the library form.
                If (p_index >= objects_in_library) Then
                    GoTo Cleanup
                End If

                ' Get the current object array
                line_split = libraries.libs(library_key).DecodeArray(libraries.libs(library_key).object_library_shapes.objects(object_library_index), EMPTY, True, False)
                ' Every picture is built at the label maximum, whatever size the object stored.
                line_split(SHAPE_PICTURE_SHAPE_WIDTH) = CStr(WorkingFrm.Label_Max_Width)
                line_split(SHAPE_PICTURE_SHAPE_HEIGHT) = CStr(WorkingFrm.Label_Max_Height)

                ' Build the byte arrays.
                If (Not libraries.libs(library_key).LibraryWriteIndex(line_split, p_index + 1, library_form_drawing_index)) Then
                    WorkingFrm.WorkingPicture.Visible = True
                    PleaseWaitFrm.Visible = False
                    LoadLibraryFrm.Visible = True
                    Exit Sub
                End If
            Next

            ' When done, clean up and notify the output.
            GoTo Cleanup
        End If

        ' Check object counts
        If (override = "FALSE" Or override = "BOTH" Or override = "PICTURE") Then
            ' Once object headers are read in,
            '  the script objects may be read in.

            ErrorString = ""
            If (Netpad_Option.Pen_Size_Limit = True) Then
                ' If the color of a line is black, it can only be one of 16 colors.
                ' If it is white, it can only be 2 colors beyond 16 for a total of 18.
                libraries.libs(library_key).Select_All.color_limit = 18

                ' Max brush size of 2*4: for solid squares
                libraries.libs(library_key).Select_All.min_pen_size = 8

                ' Draw only small squares: for solid squares
                libraries.libs(library_key).Select_All.max_pen_count = 17

                For line_number = 0 To objects_in_library
                    If (libraries.libs(library_key).object_library_shapes.objects(line_number).Color <> CStr(COLOR_WHITE)) Then
                        ' Produce two lines - middle color and outline.
                        libraries.libs(library_key).Select_All.color_limit = libraries.libs(library_key).Select_All.color_limit - 2
                    End If
                Next
            Else
                ' Any color available.
                libraries.libs(library_key).Select_All.color_limit = 0
            End If

            libraries.libs(library_key).Select_All.scan_lines_written = 0
            libraries.libs(library_key).Select_All.library_bank_status = Library_Write
            For p_index = 0 To Me.object_library_length - 1

                object_library_index = p_index + 1

                ' There are no more objects, so clean up and hide the library form.
                If (p_index >= objects_in_library) Then
                    GoTo Cleanup
                End If

                ' Get the current object array
                line_split = libraries.libs(library_key).DecodeArray(libraries.libs(library_key).object_library_shapes.objects(object_library_index), EMPTY, True, False)
                line_split(SHAPE_PICTURE_SHAPE_WIDTH) = CStr(WorkingFrm.Label_Max_Width)
                line_split(SHAPE_PICTURE_SHAPE_HEIGHT) = CStr(WorkingFrm.Label_Max_Height)

                ' Build the byte arrays.
                If (Not libraries.libs(library_key).LibraryWriteIndex(line_split, p_index + 1, library_form_drawing_index)) Then
                    WorkingFrm.WorkingPicture.Visible = True
                    PleaseWaitFrm.Visible = False
                    LoadLibraryFrm.Visible = True
                    Exit Sub
                End If
            Next
        End If

        If (override = "FALSE" Or override = "BOTH" Or override = "SCRIPT") Then

            ErrorString = ""
            For p_index = 0 To Me.object_library_length - 1

                ' Check scripts
                If (Not Me.LibraryBuildScriptTableFromStringArray(libraries.libs(library_key).object_library_shapes.objects(p_index + 1).object_scripts, tmp_script_table, tmp_script_table_count, tmp_width, tmp_height)) Then
                    If (ErrorString <> "") Then

                        ' Any other error text marks the file corrupt, saves with rebuilt names
                        ' and leaves before Cleanup. "length" and "overflow" abort the load when
                        ' the library is editable and only add a note when it is read only.
                        If (ErrorString <> "length" And ErrorString <> "overflow") Then
                            libraries.libs(library_key).error_messages = libraries.libs(library_key).error_messages & ("File " + libraries.libs(library_key).LibraryFile + " is corrupt. The library script array has an error.") + vbCrLf
                            Me.SaveLibrary(True)
                            Exit Sub

                        ElseIf (Netpad_Option.library_read_only = False) Then
                            WorkingFrm.WorkingPicture.Visible = True
                            PleaseWaitFrm.Visible = False
                            LoadLibraryFrm.Visible = True
                            Exit Sub
                        Else
                            ' This assignment replaces, rather than appends to, any messages
                            ' already collected for this library.
                            libraries.libs(library_key).error_messages = ("The library object script length was too high and has been adjusted.") + vbCrLf
                        End If
                    End If
                End If
            Next

            ErrorString = ""
            libraries.libs(library_key).Select_All.scan_lines_written = 0
            libraries.libs(library_key).Select_All.library_bank_status = Library_Read
            ' Pictures are read back only when the menu is hidden or library debugging is on.
            If (Me.MenuStrip1.Visible = False Or Netpad_Option.Debug_Library = True) Then

                ' Reading everything in...
                For p_index = 0 To Me.object_library_length - 1

                    object_library_index = p_index + 1

                    ' There are no more objects, so clean up and hide the library form.
                    If (p_index >= objects_in_library) Then
                        GoTo Cleanup
                    End If

                    ' Get the current object array
                    line_split = libraries.libs(library_key).DecodeArray(libraries.libs(library_key).object_library_shapes.objects(object_library_index), EMPTY, True, False)
                    line_split(SHAPE_PICTURE_SHAPE_WIDTH) = CStr(WorkingFrm.Label_Max_Width)
                    line_split(SHAPE_PICTURE_SHAPE_HEIGHT) = CStr(WorkingFrm.Label_Max_Height)

                    ' Build the byte arrays.
                    If (Not libraries.libs(library_key).LibraryWriteIndex(line_split, p_index + 1, library_form_drawing_index)) Then
                        WorkingFrm.WorkingPicture.Visible = True
                        PleaseWaitFrm.Visible = False
                        LoadLibraryFrm.Visible = True
                        Exit Sub
                    End If

                Next
            End If

            ' When done, clean up and notify the output.
        End If

' This point is reached after every completed load mode. A failed build or script check leaves
' earlier.
Cleanup:
        ClearPictures(CLEAR_LIBRARY)
        SendOutput("TEXT " + Chr(34) + Cat + Chr(34))

        ' Lastly, remove library #0 if it exists.
        For line_number = 0 To libraries.library_count
            If (Not libraries.libs(line_number) Is Nothing) Then
                If (line_number = 0 And libraries.library_count > 0) Then
                    libraries.RemoveLibrary(line_number)

                    ' Now reassign the library key.
                    library_key = ReadLibraryKey(line_number)

                    Exit For

                End If
            End If
        Next

        SendOutput("BOX 0,0 " + WorkingFrm.DefaultBackSizeX + "," + WorkingFrm.DefaultBackSizeY + " " + Chr(34) + labeleditor_background_color + Chr(34))
        user_notified = False

        ' The form is hidden after every completed load, so callers must show it again.
        Me.Hide()
    End Sub

    Public Sub LoadPictures()

        ClearPictures(LOAD_LIBRARY)

        ' Add outline and scripts to each label.
        user_notified = False
        ' Any state not listed only clears the pictures. SLOW_LOAD loads both pictures and scripts
        ' through DrawLibrary.
        If (libraries.libs(library_key).Library_State = FULL_LIBRARY_BOOK_LOAD) Then
            Me.LoadLibrary("PICTURE")
        ElseIf (libraries.libs(library_key).Library_State = SCRIPT_ONLY_SLOW_LOAD) Then
            Me.LoadLibrary("SCRIPT")
        ElseIf (libraries.libs(library_key).Library_State = SCRIPT_ONLY_BOOK_LOAD) Then
            Me.LoadLibrary("SCRIPT")
        ElseIf (libraries.libs(library_key).Library_State = SLOW_LOAD) Then
            Me.DrawLibrary()
        End If
        user_notified = False

    End Sub

    Public Sub DrawLibrary()

        Dim pic_char As Integer = LowestAlpha36Index
        Dim alpha_pic_char As Integer = LowestAlpha36Index
        Dim assign As Integer = ASCII_LOWERCASE_A
        Dim pictureboxes_before_load As Integer = library_pictureboxes

        ' Send the task to the more universal Library function
        Call LoadLibrary("FALSE")

        library_undo_stack = New Microsoft.VisualBasic.Collection

        ' This block runs only if the load changed library_pictureboxes.
        If (pictureboxes_before_load <> library_pictureboxes) Then
            ' Shift the line number down two lines when words were found.
            line_number_char_index = pic_char - 2

            ' Reset the library so it can be reconstructed in a user selected order.
            WorkingFrm.RefreshLibraries(RESET_LIBRARY)

            ' Highlight first object
            Me.HighlightObject(1)
        End If

        ' Yield program execution for Form events during processing and loading.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Public Function LibraryBuildScriptTableFromStringArray(ByRef string_array As String(), ByRef tmp_script_table() As script, ByRef tmp_script_table_count As Integer, ByRef tmp_width As Integer, ByRef tmp_height As Integer) As Boolean
        Dim line_split() As String
        Dim line_number As Integer
        Dim offset As Integer

        ' Needs to be one at a minimum.
        offset = 1
        tmp_height = 0
        tmp_width = 0
        tmp_script_table_count = 0

        ' Go through the array until an EMPTY line is found.
        For line_index = 1 + offset To string_array.Length - 1 - offset
            If (Not string_array(line_index) <> EMPTY) Then
                Exit For
            End If
            tmp_script_table_count = tmp_script_table_count + 1
        Next

        ' Working with new script, and if the length is greater than zero,
        '  dimension, set the table and length, and read it in.
        If (tmp_script_table_count > 0) Then
            ' Dimension the tmp_script array.
            ReDim tmp_script_table(tmp_script_table_count)
        Else
            ' An empty script still yields a two-slot table with an empty first string, so callers
            ' can index 0.
            For i As Integer = 0 To 2
                ReDim tmp_script_table(1)
                tmp_script_table(0).script_string = ""
                Return True
            Next
            Return True
        End If

        ' Check the string for portions of data
        For line_number = 1 To tmp_script_table_count
            line_split = libraries.libs(library_key).DecodeArray(string_array(line_number), EMPTY, True, False)

            ' Make sure there are at least four portions
            If (Not (line_split.Length - 1 > 2)) Then
                ' Line is empty or is missing arguments.
                Microsoft.VisualBasic.Err.Raise(1200, "Out of elements.")
            End If

            ' Entries are stored at the slot given by the line's picture number, not by line
            ' order. A later line with the same number overwrites an earlier one.
            tmp_script_table(MakeSafePictureArray(line_split(SHAPE_SCRIPT_PICTURE_NUMBER))).script_string = line_split(1)

            ' Find out the width of the pictures
            If (Len(tmp_script_table(MakeSafePictureArray(line_split(SHAPE_SCRIPT_PICTURE_NUMBER))).script_string) > tmp_width) Then
                tmp_width = Len(tmp_script_table(MakeSafePictureArray(line_split(SHAPE_SCRIPT_PICTURE_NUMBER))).script_string)
            End If

            ' Find out the highest cycle of the pictures
            If (CInt(line_split(SHAPE_SCRIPT_PICTURE_NUMBER)) > tmp_height) Then
                tmp_height = CInt(line_split(SHAPE_SCRIPT_PICTURE_NUMBER))
            End If
        Next

        ' Increase the tmp_height so it includes 0.
        tmp_height = tmp_height + 1

        Return True
    End Function

    Public Sub HighlightObject(ByVal zobject As Integer)

        ' Add outline and scripts to each label.
        ' Since labels can be a maximum of 256 in this version, it is assumed there are 256 max_labels.
        Dim label_char As Integer = (MakeSafePictureArray(zobject)) Mod n_numbers + n_numbers
        Dim index As Integer = (MakeSafePictureArray(zobject)) \ 36
        Dim owner_object_pictures_index As Integer
        Dim add_progress As Boolean = False
        Dim progress As Integer
        Dim total As Integer
        Dim object_changed As Integer = 0
        Dim char_found As Integer
        Dim next_char_selected As Integer = line_number_char_index + 2

        ' Unlike LoadLibrary, an unknown bank type falls to the double count here, not
        ' LIBRARY_PICTURE_COUNT.
        If (libraries.libs(library_key).Library_Bank_Type = SINGLE_BANK) Then
            Me.object_library_length = LIBRARY_SINGLE_OBJECT_COUNT
        ElseIf (libraries.libs(library_key).Library_Bank_Type = EXTENDED_BANK) Then
            Me.object_library_length = LIBRARY_EXTENDED_OBJECT_COUNT
        Else
            Me.object_library_length = LIBRARY_DOUBLE_OBJECT_COUNT
        End If

        progress = (MakeSafePictureArray(zobject))
        total = Me.object_library_length + 36

        ' If the index is higher than the number of objects or less than the object, then wrap around.
        If (index > Me.object_library_length \ 36 + 1) Then
            index = index - Me.object_library_length \ 36
        ElseIf (index <= 0) Then
            index = (Me.object_library_length \ 36) + index
        End If

        If (zobject <= 0) Then
            MsgBox("Error in HighlightObject. Total zobject objects (zobject=" + Str(zobject) + ") was less than 1.")
            Exit Sub
        End If

        ' This check and the one below only warn; execution continues with the out-of-range index.
        If (index < 1) Then
            MsgBox("Error in HighlightObject. TOO LOW!")
        End If

        If (index > Me.object_library_length \ 36 + 1) Then
            MsgBox("Error in HighlightObject. TOO HIGH!")
        End If

        owner_object_pictures_index = MakeSafePictureArray(zobject)

        If (libraries.libs(library_key).Library_State = FULL_LIBRARY_BOOK_LOAD) Then
            ' Only set the label of a nonexistent picture when the new picture doesn't have a label OR
            ' when an old picture has been reset at that index.
            Me.highlight_label_objects.Add(libraries.libs(library_key).object_library_shapes.objects(owner_object_pictures_index).safe_shape_object, _
                                       CStr((MakeSafePictureArray(zobject))))
        End If
    End Sub

    ''' <summary>
    ''' Returns Yes, No or Cancel only for the four change states listed. With no library or no such
    ''' change, the default value DialogResult.None is returned.
    ''' </summary>
    Public Function PromptSaveLibrary() As DialogResult

        If (libraries.libs(library_key) Is Nothing) Then
            ' There is no library so there is no need to clear the library data.
            Exit Function
        End If

        If (libraries.libs(library_key).Library_Changed = CHANGED_SELECTION Or _
        libraries.libs(library_key).Library_Changed = CHANGED_SCRIPT Or _
        libraries.libs(library_key).Library_Changed = CHANGED_CUT_SELECTION Or _
        libraries.libs(library_key).Library_Changed = CHANGED_REBUILD_LIBRARY) Then

            ' Prompt the user to save the library in a dialog.
            Return MsgBox("Library file " + libraries.libs(library_key).LibraryFile + " has been modified. Do you want to save the contents to disk?", MsgBoxStyle.YesNoCancel)

        End If

    End Function

    Public Sub SaveLibrary(ByVal Rebuild_Library_Names As Boolean)

        If (libraries.library_count = 0) Then
            ' There is no library to save!
            Exit Sub
        End If

        ' Rebuild the hex string if it hasn't been done.  Don't want to overlap the library name lengths though.
        If (Rebuild_Library_Names) Then
            ' Names are rebuilt before writing. Otherwise only CHANGE_BY_METHOD_USED is reset, and
            ' other change states are left as they are.
            Call libraries.libs(library_key).LibraryRefeedPictureBox(libraries.libs(library_key).Select_All)
        ElseIf (libraries.libs(library_key).Library_Changed = CHANGE_BY_METHOD_USED) Then
            libraries.libs(library_key).Library_Changed = NOT_CHANGED_TEXT
        End If

        ' The library object comes from WorkingFrm.library_key, but the path comes from this
        ' form's library_key. Both keys must refer to the same entry.
        If (Not libraries.libs(WorkingFrm.library_key).WriteLibraryToFile(libraries.libs(library_key).LibraryFile)) Then
            Exit Sub
        End If

        Me.OpenFileDialog1.InitialDirectory = Replace(libraries.libs(library_key).LibraryFile, libraries.libs(library_key).LibraryFileName, "")

        ' Add file name to recent files.
        AddToRecentFiles(libraries.libs(library_key).LibraryFile)

        ' Leave a nice notice that the library was saved.
        If (Rebuild_Library_Names) Then
            SendOutput("TEXT " + Chr(34) + Cat + Chr(34))
        End If
    End Sub

    Public Sub LibrarySaveMousePointer(ByVal c As Cursor)
        ' Disable the save setting call in order to prevent redrawing.
        WorkingFrm.LibraryChangeMouseMode(c, False)
    End Sub

    Public Sub LibraryRestoreMousePointer()
        ' Change the setting back but don't redraw as defaults are still used.
        WorkingFrm.LibraryChangeMouseMode(SET_MODE_RESET)
    End Sub

#Region " Drag and Drop of Library Objects "

    Private Sub LibraryForm_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        e.Effect = DragDropEffects.None

        ' Both add and move are allowed methods.
        e.Effect = DragDropEffects.Move

    End Sub

    Private Sub LibraryFrm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every close reason except WindowsShutDown is cancelled. The form is only hidden, so its
        ' library state stays in memory.
        If (e.CloseReason <> CloseReason.WindowsShutDown) Then
            ' Hide the window as closing destroys everything!
            e.Cancel = True

            ' Do not write changes
            Me.Hide()
        End If
    End Sub

    Public Sub MoveLibraryObjectPic(ByVal Source As Integer, ByVal destination As Integer)

        ' If we are reordering library items then we want to see them relative to the pictureboxes not relative to sections 
        '  of library array items.

        ' Hide the old picturebox and show it so that the outline can be erased.
        libraries.libs(library_key).LibraryMovePictureBox(libraries.libs(library_key).Select_All, Source, destination)

    End Sub

    Private Sub DragDrop_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Prevent moving a shape when a dialog is opened.
        If (move_library_object_dialog = True) Then
            Exit Sub
        End If

        ' Check to see if the library file is read only or the key is invalid.
        If (WorkingFrm.LibraryPanel.LibraryReadOnly.Checked = True Or _
            libraries.libs(library_key) Is Nothing) Then
            ' This is not an error
            Exit Sub
        End If

        ' Do not proceed without valid source and destination values.
        If (NullInd(e.Data.GetData(System.String.Empty.GetType)) Is Nothing Or _
            DndLastTargetIndex = NOT_SET) Then
            Exit Sub
        End If

        If (DndSourceShapeIndex = NOT_SET) Then
            Exit Sub
        End If

        ' When a move action occurs to the same source and destination, do not continue.
        If (DndSourceShapeIndex = DndLastTargetIndex) Then
            Exit Sub
        End If

        ' Simply flip the source point index value.
        CType(libraries.libs(library_key).UndoStack.Item(0), Microsoft.VisualBasic.Collection).Add(libraries.libs(library_key).object_library_shapes.objects(DndSourceShapeIndex).safe_shape_object, DndSourceShapeIndex)

        libraries.libs(library_key).SwapLibraryShape(libraries.libs(library_key).Select_All, DndSourceShapeIndex, DndLastTargetIndex)

        libraries.libs(library_key).Library_Changed = CHANGED_SELECTION

        ' Both indexes are reset so the next drop needs a fresh drag enter to set them again.
        DndSourceShapeIndex = NOT_SET
        DndLastTargetIndex = NOT_SET

        move_library_object_dialog = False

        ' Redraw the working form.
        WorkingFrm.Invalidate()
    End Sub

    Private Sub DragDrop_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        If Not (TypeOf e.Data.GetData(System.String.Empty.GetType) Is System.String) Then
            Exit Sub
        End If

        Dim destination As Integer
        DndSourceShapeIndex = ProgressBar1.Value + NumOffset(e.Data.GetData(System.String.Empty.GetType))

        ' Move items are just exchanged.
        e.Effect = DragDropEffects.Move

        ' Exchange the shapes
        If DndSourceShapeIndex <> DndLastTargetIndex Then CType(sender, PictureBox).DoDragDrop(DniTreeview.SelectedNode.Text + "_" + Chr(0) + Chr(1), DragDropEffects.Move)

        ' Take the sender and convert it to a picturebox.
        destination = CType(sender, PictureBox).Name

        ' Find out what the first alpha character is. If it is lowercase then it can be assumed to be
        '  a library label.
        Dim firstAlphaChar As String = ILtrim(destination)
        If firstAlphaChar = "" Then Exit Sub

        ' If the entry is a lowercase character, then exchange the entry with the drag pointer.
        If Alpha_String_num(firstAlphaChar) <= 25 Then

            If (destination >= library_pictureboxes * library_width * (library_height + 1)) Then
                Exit Sub
            End If

            ' Lowercase is underline or lowercase, not 10-35, which are Upper case A-Z
            If (pics(alpha_numeric_1_low_character + alpha_num_1).visible = True) Then
                DndLastTargetIndex = Source_num(CType(sender, PictureBox).Name) + ProgressBar1.Value
            Else
                DniTreeview.SelectedNode = Nothing
            End If
        End If
    End Sub

#End Region

#Region " Cut, Copy and Paste "

    Public Sub Cut()

        Dim shape_array() As Integer
        Dim start_index As Integer

        ' ReDim takes an upper bound, so a highlighted_library of 3 gives four slots, 0 to 3.
        ReDim shape_array(highlighted_library)

        ' Get the select shapes.
        If (Not CreateArrayFromSelection(libraries.libs(library_key), highlighted_library, False, "WorkingFrm.getSelectImages", shape_array, start_index)) Then
            Exit Sub
        End If

        ' Now insert them in order into the buffer
        Call CutSelection(libraries.libs(library_key), highlighted_library, shape_array, True, "Intelligent")

        ' CHANGED_SELECTION is one of the states that makes PromptSaveLibrary ask before
        ' discarding.
        libraries.libs(library_key).Library_Changed = CHANGED_SELECTION

    End Sub

    Public Sub LibraryPaste()

        Dim shape_array() As Integer
        Dim start_index As Integer

        ReDim shape_array(highlighted_library)

        ' Get the select shapes.
        If (Not CreateArrayFromSelection(libraries.libs(library_key), highlighted_library, True, "WorkingFrm.getSelectImages", shape_array, start_index)) Then
            Exit Sub
        End If

        ' Now insert them in order into the buffer
        Call PasteSelection(libraries.libs(library_key), highlighted_library, 0, 0, shape_array, True, "Lib", False, libraries.libs(library_key).UndoStack, False)

        libraries.libs(library_key).Library_Changed = CHANGED_SELECTION

    End Sub

#End Region

    Public Sub RebuildLibraryCombo()

        ' Items past the last library are taken away; each missing library's file name is added.
        Do While Me.LibraryCombo.Items.Count > libraries.library_count
            ' Take away
            Me.LibraryCombo.Items.RemoveAt(libraries.library_count)
        Loop
        Do While Me.LibraryCombo.Items.Count < libraries.library_count
            ' Add the difference
            Me.LibraryCombo.Items.Add(libraries.libs(Me.LibraryCombo.Items.Count).LibraryFileName)
        Loop

    End Sub

#Region " Library Search "


    ''' <summary>
    ''' TextChanged runs after the box's text changed, so the copy holds the latest key.
    ''' </summary>
    Private Sub LibrarySearchTxt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LibrarySearchTxt.TextChanged
        ' Bring input up to the form below.
        Me.LibraryTextEntryTxt.Text = LibrarySearchTxt.Text

    End Sub

    Public Sub SearchObjectLibraries(ByVal search As String)
        ' Assign a highlight to the first object in a library or on page 1 of the toolbox.
        Dim page_object_start As Integer
        Dim page_offset As Integer

        If (libraries.libs(library_key) Is Nothing) Then
            CType(pics(1), PictureBox).Enabled = True
            Exit Sub
        End If

        If (libraries.libs(library_key).object_log_page(1) <> EMPTY) Then
            ' The scroll value is divided by SmallChange 50. A value of 150 gives page 3.
            page_object_start = CSng(LibraryVScrollBar.Value) / 50
            ' With library_pictureboxes at 6, this is 14 + 876 / 6 = 160 at the designer size.
            page_offset = LibraryVScrollBar.Width + CSng(Me.Panel1.Size.Width) / library_pictureboxes
        Else
            page_object_start = 0
            page_offset = 0
        End If

    End Sub


    Private Sub LibraryTextEntryTxt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub

#End Region

#Region " Timers "

    Private Sub ButtonTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTimer.Tick
        Dim timer_verify As Integer = ButtonTimer.Interval
    End Sub

#End Region

#Region "Load/Close Form Functions"

    Private Sub LibraryFrm_HelpButtonClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.HelpButtonClicked
        WorkingFrm.DniOptionsToolStripMenuItem.PerformClick()
    End Sub

    Private Sub HelpPageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpPageToolStripMenuItem.Click
        DisplayHelpPage("LIBRARIES")
    End Sub

    Private Sub LibraryFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Do not do things if we are in design mode.
        If System.ComponentModel.LicenseManager.UsageMode = System.ComponentModel.LicenseUsageMode.Designtime Then
            Exit Sub
        End If

    End Sub

    Private Sub LibraryFrm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Dim index As Integer = 0
        Dim count As Integer = 0

        ' Count the number of library entries
        Do While (Not libraries.libs(index) Is Nothing)
            count = count + 1
            index = index + 1
        Loop

        ' Check for errors
        If libraries.library_count <> count Then
            MsgBox("Error in RebuildLibraryCombo (LibraryFrm.vb)")
        End If

        Me.LibraryCombo.Items.Clear()

        ' Add items to the library combo box.
        For i As Integer = 0 To libraries.library_count - 1
            Try
                Me.LibraryCombo.Items.Add(libraries.libs(i).LibraryFileName)
            Catch
                ' no combo - this is a toolbox library entry
            End Try
        Next
    End Sub

#End Region

End Class
End Namespace
