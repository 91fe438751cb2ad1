' Opens one window of part 002 (or the gradient dialog), named on the command line, the way the
' diagram window would: builds its input, shows it and prints its result.
'   mono examples/bin/Debug/net48/Example.exe <window>
Module Example

    Sub Main(ByVal args() As String)
        Dim window As String = If(args.Length > 0, args(0).ToLowerInvariant(), "")
        Select Case window
            ' (cases for the windows of part 002 go here)
            Case "library"
                ' The library window on the sample library beside the example: opened as the diagram
                ' window opens it, shown until it is closed (which hides it), then the library it held.
                Dim frm As New LibraryFrm()
                frm.OpenLibraryFile(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample.nep"))
                frm.ShowDialog()
                Dim shown As LibraryRecord = libraries.libs(0)
                Console.WriteLine("library " & shown.LibraryFileName & ": " & libraries.library_count & " open, " & _
                                  (shown.object_library_shapes.objects.Length - 1) & " objects, window " & _
                                  frm.Size.Width & "x" & frm.Size.Height & _
                                  ", pictures " & shown.Select_All.scan_lines_written & " scan lines, prompt " & _
                                  frm.PromptSaveLibrary().ToString())
                frm.Dispose()
            Case Else
                Console.WriteLine("usage: Example <window>")
        End Select
    End Sub

End Module
