' Opens one window of part 002 (or the gradient dialog), named on the command line, the way the
' diagram window would: builds its input, shows it and prints its result.
'   mono examples/bin/Debug/net48/Example.exe <window>
Module Example

    Sub Main(ByVal args() As String)
        Dim window As String = If(args.Length > 0, args(0).ToLowerInvariant(), "")
        Select Case window
            ' (cases for the windows of part 002 go here)
            Case Else
                Console.WriteLine("usage: Example <window>")
        End Select
    End Sub

End Module
