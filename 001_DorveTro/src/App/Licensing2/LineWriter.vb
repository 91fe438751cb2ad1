' Writes lines of text to a TextWriter, prefixing every write with the current text of a buffer
' object and ending it with a stored newline value. A state field moves from Initial to Opened on
' the first Open or WriteLine call, and any of these calls made in the Closed state throws.
' Dispose closes the writer and then the stream, guarded by a flag so this happens once.
Imports System.IO

Namespace App.Licensing2
    Partial Friend NotInheritable Class AesStreamCipher

        Partial Friend Class LineWriter
            Implements IDisposable

            Private _useFormat As Boolean
            ''' <summary>
            ''' Lifecycle state; EnsureOpen and VerifyState read it to reject calls made out of
            ''' order.
            ''' </summary>
            Private _state As WriterState
            Private _indentChar As Char
            Private _writer As Object
            Private _newLine As Object
            Private _buffer As Object
            Private _stream As Object
            Private _disposed As Boolean

#Region " Methods "

            ''' <summary>
            ''' Moves Initial to Opened and emits a line holding only the buffer prefix and the
            ''' newline.
            ''' </summary>
            Public Sub Open()
                EnsureOpen()
                If _state = WriterState.Initial Then
                    _state = WriterState.Opened
                End If
                WriteText("")
            End Sub

            Public Sub WriteLine(text As String)
                EnsureOpen()
                If _state = WriterState.Initial Then
                    _state = WriterState.Opened
                End If

                ' Non-null text gets the indent character and a fixed string before it: with '>'
                ' as the indent character, WriteLine("x") writes the buffer, '>', that string, "x"
                ' and the newline. A null argument writes a blank line instead.
                If text IsNot Nothing Then
                    WriteText(_indentChar.ToString() & ResourceStrings.StringTable.xuCtsHmOK(1312) & text)
                Else
                    WriteText("")
                End If
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
            End Sub

            Protected Overridable Sub Dispose(disposing As Boolean)
                ' The flag makes repeated calls do nothing, so the writer and the stream are
                ' closed only once, writer first.
                If _disposed Then
                    Return
                End If

                CType(_writer, TextWriter).Close()
                CType(_stream, Stream).Close()
                _disposed = True

                ' The finalizer is suppressed only on the path that comes through the public
                ' Dispose.
                If disposing Then
                    GC.SuppressFinalize(Me)
                End If
            End Sub

            Private Function Format(text As String) As String
                Dim result As String

                ' With _useFormat set, the text is wrapped in the same fixed string on both sides
                ' before StripMarker removes every occurrence of another fixed string.
                If _useFormat Then
                    result = StripMarker(ResourceStrings.StringTable.xuCtsHmOK(1578) & text & ResourceStrings.StringTable.xuCtsHmOK(1578))
                Else
                    result = StripMarker(text)
                End If

                Return result
            End Function

            Private Sub VerifyState()
                EnsureOpen()
                ' Initial, Opened and Closed all throw, so only a state outside these three lets
                ' the caller continue.
                Select Case _state
                    Case WriterState.Initial, WriterState.Opened
                        Throw New InvalidOperationException(ResourceStrings.StringTable.xuCtsHmOK(11140))

                    Case WriterState.Closed
                        Throw New InvalidOperationException(ResourceStrings.StringTable.xuCtsHmOK(11202))
                End Select
            End Sub

            Private Sub EnsureOpen()
                If _state = WriterState.Closed Then
                    Throw New InvalidOperationException(ResourceStrings.StringTable.xuCtsHmOK(11202))
                End If
            End Sub

            Private Function IndentText(text As String) As String
                If text IsNot Nothing Then
                    Return ResourceStrings.StringTable.xuCtsHmOK(1312) & _indentChar.ToString() & ResourceStrings.StringTable.xuCtsHmOK(1312) & text
                End If

                Return ""
            End Function

            Private Sub WriteRaw(text As String)
                ' Every write starts with the buffer's current text, so whatever it holds is
                ' repeated before each line.
                CType(_writer, TextWriter).Write(_buffer.ToString() & text)
            End Sub

            Private Sub WriteText(text As String)
                WriteRaw(text & CStr(_newLine))
            End Sub

            Private Function StripMarker(text As String) As String
                Return text.Replace(ResourceStrings.StringTable.xuCtsHmOK(11246), "")
            End Function

#End Region

        End Class

    End Class
End Namespace
