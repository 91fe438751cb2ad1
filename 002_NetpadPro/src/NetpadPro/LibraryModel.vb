Namespace NetpadPro
''' <summary>
''' The libraries the program has open, in order from 0 (library_count of them). A library's key is
''' its place in this list, so removing one moves every later library down by one place. Entry #0
''' starts as the toolbox library, which has no file (and so no entry in the library combo); a load
''' from a library file removes #0, which leaves the newly opened library first.
''' </summary>
Public Class LibraryList

    Private items As New List(Of LibraryRecord)

    Public Sub New()
        items.Add(New LibraryRecord)
    End Sub

    ''' <summary>
    ''' The library at a place in the list, or Nothing past the last one.
    ''' </summary>
    Public ReadOnly Property libs(ByVal index As Integer) As LibraryRecord
        Get
            If (index < 0 Or index >= items.Count) Then
                Return Nothing
            End If
            Return items(index)
        End Get
    End Property

    Public ReadOnly Property library_count() As Integer
        Get
            Return items.Count
        End Get
    End Property

    ''' <summary>
    ''' Adds a library at the end of the list and returns its key.
    ''' </summary>
    Public Function AddLibrary(ByVal library As LibraryRecord) As Integer
        items.Add(library)
        Return items.Count - 1
    End Function

    Public Sub RemoveLibrary(ByVal index As Integer)
        items.RemoveAt(index)
    End Sub

End Class

''' <summary>
''' The drawing state shared by every object of a library while its pictures are built.
''' </summary>
Public Class LibrarySelection
    Public color_limit As Integer
    Public min_pen_size As Integer
    Public max_pen_count As Integer
    Public scan_lines_written As Integer
    Public library_bank_status As Integer
End Class

''' <summary>
''' The objects of a library, objects(0) to objects(n) for a bank of n objects.
''' </summary>
Public Class LibraryShapes
    Public objects() As LibraryObject
End Class

''' <summary>
''' One library object: its line (name, colour, width, height, split by tabs) and its scripts.
''' object_scripts(0) holds the object's name, the script lines follow, and an EMPTY line ends them.
''' </summary>
Public Class LibraryObject
    Public line As String
    Public object_scripts() As String

    Public Sub New(ByVal line As String, ByVal scripts As List(Of String))
        Me.line = line
        scripts.Insert(0, Split(line, vbTab)(0))
        scripts.Add(EMPTY)
        Me.object_scripts = scripts.ToArray()
    End Sub

    ''' <summary>
    ''' A place that holds no object: no name, white, no size.
    ''' </summary>
    Public Shared Function Blank() As LibraryObject
        Return New LibraryObject(EMPTY & vbTab & "&H" & Hex(COLOR_WHITE) & vbTab & "0" & vbTab & "0", New List(Of String))
    End Function

    ''' <summary>
    ''' A copy of the object's fields, one item each (name, colour, width, height), that later
    ''' changes to the object do not reach.
    ''' </summary>
    Public ReadOnly Property safe_shape_object() As Microsoft.VisualBasic.Collection
        Get
            Dim shape As New Microsoft.VisualBasic.Collection
            For Each field As String In Split(line, vbTab)
                shape.Add(field)
            Next
            Return shape
        End Get
    End Property

    Public ReadOnly Property Color() As Integer
        Get
            Return CInt(safe_shape_object.Item(SHAPE_OBJECT_COLOR))
        End Get
    End Property

    ''' <summary>
    ''' The object as the lines of a library file: its OBJECT line, then one SCRIPT line per script.
    ''' </summary>
    Public Function FileLines() As List(Of String)
        Dim lines As New List(Of String)
        lines.Add("OBJECT=" & line)
        For index As Integer = 1 To object_scripts.Length - 1
            If (object_scripts(index) = EMPTY) Then
                Exit For
            End If
            lines.Add("SCRIPT=" & object_scripts(index))
        Next
        Return lines
    End Function

    ''' <summary>
    ''' The object read back from its FileLines.
    ''' </summary>
    Public Shared Function FromFileLines(ByVal lines As IEnumerable(Of String)) As LibraryObject
        Dim line As String = EMPTY
        Dim scripts As New List(Of String)
        For Each file_line As String In lines
            If (file_line.StartsWith("OBJECT=")) Then
                line = file_line.Substring(7)
            ElseIf (file_line.StartsWith("SCRIPT=")) Then
                scripts.Add(file_line.Substring(7))
            End If
        Next
        Return New LibraryObject(line, scripts)
    End Function

    Public Overrides Function ToString() As String
        Return line
    End Function
End Class

''' <summary>
''' One library: the window's place and size, the bank and load state, its objects and the
''' pictures built from them. A library file is plain text, one "name=value" line each: the window
''' values, Library_Bank_Type and Library_State, then an OBJECT line per object, in order from
''' object 0, each followed by its SCRIPT lines. Fields inside an OBJECT or SCRIPT line are split
''' by tabs.
''' </summary>
Public Class LibraryRecord
    Public LibraryFile As String
    Public Window_Left As Integer
    Public Window_Top As Integer
    Public Window_Width As Integer
    Public Window_Height As Integer
    Public Library_Bank_Type As Integer
    Public Library_State As Integer
    Public Library_Changed As Integer
    Public error_messages As String
    Public Select_All As New LibrarySelection
    Public object_library_shapes As New LibraryShapes
    Public object_log_page() As String
    ''' <summary>
    ''' Undo steps, newest first; each is a Collection of the objects a change replaced, keyed by
    ''' their place. A library starts with one open step.
    ''' </summary>
    Public UndoStack As New ArrayList
    Public pictures() As Bitmap

    Public ReadOnly Property LibraryFileName() As String
        Get
            Return System.IO.Path.GetFileName(LibraryFile)
        End Get
    End Property

    ''' <summary>
    ''' The number of objects of the library's bank type.
    ''' </summary>
    Public Function ObjectCount() As Integer
        If (Library_Bank_Type = SINGLE_BANK) Then
            Return LIBRARY_SINGLE_OBJECT_COUNT
        ElseIf (Library_Bank_Type = EXTENDED_BANK) Then
            Return LIBRARY_EXTENDED_OBJECT_COUNT
        ElseIf (Library_Bank_Type = DOUBLE_BANK) Then
            Return LIBRARY_DOUBLE_OBJECT_COUNT
        End If
        Return LIBRARY_PICTURE_COUNT
    End Function

    Public Shared Function ReadFromFile(ByVal file As String) As LibraryRecord
        Dim library As New LibraryRecord
        Dim objects As New List(Of LibraryObject)
        Dim object_lines As List(Of String) = Nothing

        library.LibraryFile = file
        For Each file_line As String In System.IO.File.ReadAllLines(file)
            Dim name As String = Split(file_line, "=", 2)(0)
            Dim value As String = Mid(file_line, Len(name) + 2)
            Select Case name
                Case "Window_Left" : library.Window_Left = CInt(value)
                Case "Window_Top" : library.Window_Top = CInt(value)
                Case "Window_Width" : library.Window_Width = CInt(value)
                Case "Window_Height" : library.Window_Height = CInt(value)
                Case "Library_Bank_Type" : library.Library_Bank_Type = CInt(value)
                Case "Library_State" : library.Library_State = CInt(value)
                Case "OBJECT"
                    If (object_lines IsNot Nothing) Then
                        objects.Add(LibraryObject.FromFileLines(object_lines))
                    End If
                    object_lines = New List(Of String)
                    object_lines.Add(file_line)
                Case "SCRIPT"
                    object_lines.Add(file_line)
            End Select
        Next
        If (object_lines IsNot Nothing) Then
            objects.Add(LibraryObject.FromFileLines(object_lines))
        End If

        ' Places the file does not fill, up to the bank's last object, hold no object.
        Do While (objects.Count <= library.ObjectCount())
            objects.Add(LibraryObject.Blank())
        Loop
        library.object_library_shapes.objects = objects.ToArray()
        ReDim library.pictures(objects.Count - 1)

        ' Each page of 36 objects is logged by the name of its first object.
        ReDim library.object_log_page(library.ObjectCount() \ 36 + 1)
        For page As Integer = 1 To library.object_log_page.Length - 1
            library.object_log_page(page) = EMPTY
            If ((page - 1) * 36 + 1 < objects.Count) Then
                library.object_log_page(page) = Split(objects((page - 1) * 36 + 1).line, vbTab)(0)
            End If
        Next

        library.UndoStack.Add(New Microsoft.VisualBasic.Collection)
        Return library
    End Function

    Public Function WriteLibraryToFile(ByVal file As String) As Boolean
        Dim lines As New List(Of String)
        lines.Add("Window_Left=" & Window_Left)
        lines.Add("Window_Top=" & Window_Top)
        lines.Add("Window_Width=" & Window_Width)
        lines.Add("Window_Height=" & Window_Height)
        lines.Add("Library_Bank_Type=" & Library_Bank_Type)
        lines.Add("Library_State=" & Library_State)
        For Each library_object As LibraryObject In object_library_shapes.objects
            lines.AddRange(library_object.FileLines())
        Next
        Try
            System.IO.File.WriteAllLines(file, lines.ToArray())
        Catch ex As System.IO.IOException
            error_messages = error_messages & ex.Message & vbCrLf
            Return False
        Catch ex As UnauthorizedAccessException
            error_messages = error_messages & ex.Message & vbCrLf
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Splits an object's line or a script line into its fields. Blank fields become blank_value,
    ''' and are dropped when drop_blank is set.
    ''' </summary>
    Public Function DecodeArray(ByVal value As Object, ByVal blank_value As String, ByVal trim_fields As Boolean, ByVal drop_blank As Boolean) As String()
        Dim fields As New List(Of String)
        For Each field As String In Split(value.ToString(), vbTab)
            If (trim_fields) Then
                field = Trim(field)
            End If
            If (field = EMPTY) Then
                field = blank_value
            End If
            If (Not (drop_blank And field = blank_value)) Then
                fields.Add(field)
            End If
        Next
        Return fields.ToArray()
    End Function

    ''' <summary>
    ''' Builds the picture of object index from its decoded line: the line's width and height, filled
    ''' with the object's colour. Returns False when the line gives no such picture.
    ''' </summary>
    Public Function LibraryWriteIndex(ByVal line_split() As String, ByVal index As Integer, ByVal drawing_index As Integer) As Boolean
        Dim width As Integer
        Dim height As Integer

        If (Not Integer.TryParse(line_split(SHAPE_PICTURE_SHAPE_WIDTH), width) Or Not Integer.TryParse(line_split(SHAPE_PICTURE_SHAPE_HEIGHT), height) Or _
            Not IsNumeric(line_split(SHAPE_OBJECT_COLOR - 1)) Or width <= 0 Or height <= 0) Then
            error_messages = error_messages & "Object " & index & " has no picture." & vbCrLf
            Return False
        End If

        pictures(index) = New Bitmap(width, height)
        Using g As Graphics = Graphics.FromImage(pictures(index))
            g.Clear(ColorTranslator.FromOle(CInt(line_split(SHAPE_OBJECT_COLOR - 1))))
        End Using
        Select_All.scan_lines_written = Select_All.scan_lines_written + height
        Return True
    End Function

    ''' <summary>
    ''' Writes every object's line back from its fields, its colour as a hex string, so the library
    ''' is written as it now stands.
    ''' </summary>
    Public Sub LibraryRefeedPictureBox(ByVal selection As LibrarySelection)
        For Each library_object As LibraryObject In object_library_shapes.objects
            Dim fields() As String = DecodeArray(library_object, EMPTY, True, False)
            fields(SHAPE_OBJECT_COLOR - 1) = "&H" & Hex(CInt(fields(SHAPE_OBJECT_COLOR - 1)))
            library_object.line = Join(fields, vbTab)
        Next
        selection.scan_lines_written = 0
        Library_Changed = NOT_CHANGED_TEXT
    End Sub

    ''' <summary>
    ''' Moves object source to place destination; the objects between shift by one place.
    ''' </summary>
    Public Sub LibraryMovePictureBox(ByVal selection As LibrarySelection, ByVal source As Integer, ByVal destination As Integer)
        Dim objects As New List(Of LibraryObject)(object_library_shapes.objects)
        Dim moved_pictures As New List(Of Bitmap)(pictures)
        Dim moved As LibraryObject = objects(source)
        Dim moved_picture As Bitmap = moved_pictures(source)

        objects.RemoveAt(source)
        moved_pictures.RemoveAt(source)
        objects.Insert(destination, moved)
        moved_pictures.Insert(destination, moved_picture)
        object_library_shapes.objects = objects.ToArray()
        pictures = moved_pictures.ToArray()
    End Sub

    ''' <summary>
    ''' Exchanges two objects and their pictures.
    ''' </summary>
    Public Sub SwapLibraryShape(ByVal selection As LibrarySelection, ByVal first As Integer, ByVal second As Integer)
        Dim library_object As LibraryObject = object_library_shapes.objects(first)
        Dim picture As Bitmap = pictures(first)

        object_library_shapes.objects(first) = object_library_shapes.objects(second)
        object_library_shapes.objects(second) = library_object
        pictures(first) = pictures(second)
        pictures(second) = picture
    End Sub

End Class

''' <summary>
''' The notice shown while a library loads.
''' </summary>
Public Class PleaseWaitFrm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Please wait"
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub
End Class

''' <summary>
''' The window that offers a library to load; shown again when a load fails.
''' </summary>
Public Class LoadLibraryFrm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Load library"
    End Sub
End Class

''' <summary>
''' The working window's library panel.
''' </summary>
Public Class LibraryOptionsPanel
    Inherits System.Windows.Forms.Panel

    Friend WithEvents LibraryReadOnly As New System.Windows.Forms.CheckBox

    Public Sub New()
        Me.Controls.Add(LibraryReadOnly)
    End Sub
End Class
End Namespace
