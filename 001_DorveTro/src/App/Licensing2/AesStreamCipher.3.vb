' Gathers casting helpers and code builders for the licensing class. Each outer helper takes
' Object arguments, casts them with DirectCast and forwards to a string, conversion, collection,
' WMI query or stream call, or to another member of the class, so a wrongly typed argument fails
' with InvalidCastException at the cast. The nested ColorConverter builds 20-character codes from
' four Boolean selection flags and checks a supplied key against stored expected segments. It also
' converts colours to and from fixed-width text.
Imports System.IO
Imports System.Management

Namespace App.Licensing2
    Partial Friend NotInheritable Class AesStreamCipher

        ''' <summary>
        ''' String.Concat treats a Nothing argument as empty, so only a non-string argument makes
        ''' this fail.
        ''' </summary>
        Friend Shared Function ConcatThree(first As Object, second As Object, third As Object) As Object
            Return String.Concat(DirectCast(first, String), DirectCast(second, String), DirectCast(third, String))
        End Function

        Friend Shared Function ForwardSqtValue() As Object
            Return SqtValue()
        End Function

        Friend Shared Function ForwardBWcValue() As Object
            Return BWcValue()
        End Function

        Friend Shared Function ForwardZytValue() As Object
            Return ZytValue()
        End Function

        ''' <summary>
        ''' The shared String.Equals returns True when both arguments are Nothing and False when
        ''' only one is, so it does not throw on Nothing.
        ''' </summary>
        Friend Shared Function StringEquals(first As Object, second As Object) As Boolean
            Return String.Equals(DirectCast(first, String), DirectCast(second, String))
        End Function

        ''' <summary>
        ''' A Nothing argument passes DirectCast but then throws NullReferenceException on ToUpper.
        ''' The same holds for the other helpers that call an instance method on the cast string.
        ''' </summary>
        Friend Shared Function ToUpperText(text As Object) As Object
            Return DirectCast(text, String).ToUpper()
        End Function

        Friend Shared Function IndexOfText(text As Object, value As Object) As Integer
            Return DirectCast(text, String).IndexOf(DirectCast(value, String))
        End Function

        ''' <summary>
        ''' The separators must already be a Char array. A String argument fails the cast instead of
        ''' being split on its characters.
        ''' </summary>
        Friend Shared Function SplitText(text As Object, separators As Object) As Object
            Return DirectCast(text, String).Split(DirectCast(separators, Char()))
        End Function

        ''' <summary>
        ''' Get runs the searcher's WMI query and returns the resulting collection. Callers
        ''' enumerate that collection to read the management objects.
        ''' </summary>
        Friend Shared Function QueryManagementObjects(searcher As Object) As Object
            Return DirectCast(searcher, ManagementObjectSearcher).Get()
        End Function

        Friend Shared Function StringNotEquals(first As Object, second As Object) As Boolean
            Return Not String.Equals(DirectCast(first, String), DirectCast(second, String))
        End Function

        ''' <summary>
        ''' Convert.ToChar(Integer) throws OverflowException outside 0 to 65535. For example, 65
        ''' gives the character whose code is 65.
        ''' </summary>
        Friend Shared Function IntToChar(value As Integer) As Char
            Return Convert.ToChar(value)
        End Function

        ''' <summary>
        ''' Returns the index at which ArrayList.Add placed the item, which is the list's count
        ''' before the call.
        ''' </summary>
        Friend Shared Function AddToList(list As Object, item As Object) As Integer
            Return DirectCast(list, ArrayList).Add(item)
        End Function

        Friend Shared Function GetListEnumerator(list As Object) As Object
            Return DirectCast(list, ArrayList).GetEnumerator()
        End Function

        Friend Shared Function GetEnumeratorCurrent(enumerator As Object) As Object
            Return DirectCast(enumerator, IEnumerator).Current
        End Function

        Friend Shared Function ReplaceText(text As Object, oldValue As Object, newValue As Object) As Object
            Return DirectCast(text, String).Replace(DirectCast(oldValue, String), DirectCast(newValue, String))
        End Function

        Friend Shared Function TrimText(text As Object) As Object
            Return DirectCast(text, String).Trim()
        End Function

        Friend Shared Function ForwardFirstStore() As Object
            Return AesStreamCipher.FirstStore.GetStore()
        End Function

        Friend Shared Function ForwardSecondStore() As Object
            Return AesStreamCipher.SecondStore.GetStore()
        End Function

        Friend Shared Function ForwardLgxValue() As Object
            Return LgxValue()
        End Function

        Friend Shared Function ForwardBabValue() As Object
            Return BabValue()
        End Function

        Friend Shared Function ForwardYgpValue() As Object
            Return YgpValue()
        End Function

        Friend Shared Function ConcatArray(parts As Object) As Object
            Return String.Concat(DirectCast(parts, String()))
        End Function

        Friend Shared Function ForwardSciValue() As Object
            Return SciValue()
        End Function

        Friend Shared Function ForwardAlwValue() As Object
            Return AlwValue()
        End Function

        ''' <summary>
        ''' Throws ArgumentOutOfRangeException when startIndex plus length runs past the end of the
        ''' text.
        ''' </summary>
        Friend Shared Function SubstringAt(text As Object, startIndex As Integer, length As Integer) As Object
            Return DirectCast(text, String).Substring(startIndex, length)
        End Function

        ''' <summary>
        ''' Convert.ToByte(String) parses decimal text: "200" gives 200, while "300" throws
        ''' OverflowException and "ab" throws FormatException.
        ''' </summary>
        Friend Shared Function ParseByte(text As Object) As Byte
            Return Convert.ToByte(DirectCast(text, String))
        End Function

        ''' <summary>
        ''' Values outside 0 to 255 throw OverflowException rather than wrapping, so 256 fails
        ''' instead of giving 0.
        ''' </summary>
        Friend Shared Function IntToByte(value As Integer) As Byte
            Return Convert.ToByte(value)
        End Function

        Friend Shared Sub SetStreamPosition(stream As Object, position As Long)
            DirectCast(stream, Stream).Position = position
        End Sub

        ''' <summary>
        ''' The MemoryStream is handed to TransformStream as it is, so that call starts reading from
        ''' the stream's current Position.
        ''' </summary>
        Friend Shared Function ProcessMemoryStream(cipher As Object, stream As Object, flag As Boolean) As Object
            Return DirectCast(cipher, AesStreamCipher).TransformStream(DirectCast(stream, MemoryStream), flag)
        End Function

        Friend Shared Function ForwardYValue(value As Object) As Object
            Return YValue(value)
        End Function

        ''' <summary>
        ''' The key must already be a Byte array; a Base64 key text can first go through
        ''' DecodeBase64.
        ''' </summary>
        Friend Shared Function ProcessBytesStream(cipher As Object, stream As Object, key As Object, flag As Boolean) As Object
            Return DirectCast(cipher, AesStreamCipher).TransformWithKey(DirectCast(stream, MemoryStream), DirectCast(key, Byte()), flag)
        End Function

        Friend Shared Function DecodeBase64(text As Object) As Object
            Return Convert.FromBase64String(DirectCast(text, String))
        End Function

        Friend Shared Function ProcessBytesStreamAlt(cipher As Object, stream As Object, key As Object, flag As Boolean) As Object
            Return DirectCast(cipher, AesStreamCipher).EncryptWithByteKey(DirectCast(stream, MemoryStream), DirectCast(key, Byte()), flag)
        End Function

        ''' <summary>
        ''' Maps the byte to the character with the same code, so 65 gives the character whose code
        ''' is 65.
        ''' </summary>
        Friend Shared Function ByteToChar(value As Byte) As Char
            Return Convert.ToChar(value)
        End Function

        Partial Friend Class ColorConverter
            ''' <summary>
            ''' Shared state for the whole type, read and written by its shared members rather than
            ''' held per instance.
            ''' </summary>
            Friend Shared ActiveSession As Object
            Friend Shared IsInitialized As Boolean
            Friend Shared IsEnabled As Boolean
            Friend Shared IsVerified As Boolean
            Friend Shared IsLoaded As Boolean
            ''' <summary>
            ''' Holds the value compared with characters 0 to 3 of a cleaned key when the first flag
            ''' is set.
            ''' </summary>
            Private Shared _expectedPrefix As Object
            ''' <summary>
            ''' Holds the value compared with characters 8 to 11 of a cleaned key when the third
            ''' flag is set.
            ''' </summary>
            Private Shared _expectedSuffix As Object
            ''' <summary>
            ''' Holds the value compared with characters 4 to 7 of a cleaned key when the second
            ''' flag is set.
            ''' </summary>
            Private Shared _expectedMiddle As Object
            ''' <summary>
            ''' Holds the value compared with characters 12 to 15 of a cleaned key when the fourth
            ''' flag is set.
            ''' </summary>
            Private Shared _collectedIds As Object
            Private Shared _isChecked As Boolean
            Private Shared _cachedResult As Object

            Friend Shared Function GetDefaultText() As String
                Return ResourceStrings.StringTable.GetString(9512)
            End Function

            ''' <summary>
            ''' Builds a grouped code from the text collected for the selected flags. It formats
            ''' every hash byte and then every raw byte with table format 8724, keeps the first 20
            ''' characters and splits them into five groups of four.
            ''' </summary>
            Friend Shared Function BuildGroupedKey(VideocardNamea As Boolean,
                                                   Motherboarda As Boolean,
                                                   ProcIDa As Boolean,
                                                   RegOwnera As Boolean) As String
                Dim returnvls As String
                Dim realbytes() As Byte
                Dim hashbytes() As Byte

                returnvls = DirectCast(CollectHardwareText(VideocardNamea, Motherboarda, ProcIDa, RegOwnera), String)

                ' The raw bytes come from the collected text before the variable is reused, so the
                ' second loop formats the collected text itself.
                realbytes = DirectCast(ToByteArray(returnvls), Byte())

                ' Called before every hash computation in this builder and in BuildSegmentedCode.
                Crc32Hasher.AppendDefaultPolynomial()

                hashbytes = DirectCast(ComputeTextHash(returnvls), Byte())

                returnvls = ""

                Dim j As Integer = 0
                While j < hashbytes.Length
                    ' Hash bytes come first, so when the formatted hash already reaches 20
                    ' characters, the raw bytes never affect the result.
                    returnvls &= hashbytes(j).ToString(ResourceStrings.StringTable.GetString(8724))
                    j += 1
                End While

                Dim i As Integer = 0
                While i < realbytes.Length
                    returnvls &= realbytes(i).ToString(ResourceStrings.StringTable.GetString(8724))
                    i += 1
                End While

                ' Throws ArgumentOutOfRangeException if the combined formatted text is shorter
                ' than 20 characters.
                returnvls = returnvls.Substring(0, 20)

                ' Places separator 1566 between five 4-character groups, characters 0-3, 4-7,
                ' 8-11, 12-15 and 16-19. The result length is 20 plus four times the separator
                ' length.
                returnvls = returnvls.Substring(0, 4) & ResourceStrings.StringTable.GetString(1566) & returnvls.Substring(4, 4) & ResourceStrings.StringTable.GetString(1566) & returnvls.Substring(8, 4) & ResourceStrings.StringTable.GetString(1566) & returnvls.Substring(12, 4) & ResourceStrings.StringTable.GetString(1566) & returnvls.Substring(16, 4)

                Return returnvls

            End Function

            ''' <summary>
            ''' Follows the same steps as BuildGroupedKey, but collects the text through
            ''' CollectHardwareString and gets its bytes from EncodeText.
            ''' </summary>
            Friend Shared Function BuildSegmentedCode(VideocardNamea As Boolean,
                                                      Motherboarda As Boolean,
                                                      ProcIDa As Boolean,
                                                      RegOwnera As Boolean) As String
                Dim returnvls As String
                Dim realbytes() As Byte
                Dim hashbytes() As Byte

                returnvls = CollectHardwareString(VideocardNamea, Motherboarda, ProcIDa, RegOwnera)

                realbytes = EncodeText(returnvls)

                Crc32Hasher.AppendDefaultPolynomial()

                hashbytes = DirectCast(ComputeTextHash(returnvls), Byte())

                returnvls = ""

                Dim j As Integer = 0
                While j < hashbytes.Length
                    returnvls &= hashbytes(j).ToString(ResourceStrings.StringTable.GetString(8724))
                    j += 1
                End While

                Dim i As Integer = 0
                While i < realbytes.Length
                    returnvls &= realbytes(i).ToString(ResourceStrings.StringTable.GetString(8724))
                    i += 1
                End While

                returnvls = returnvls.Substring(0, 20)

                returnvls = returnvls.Substring(0, 4) & ResourceStrings.StringTable.GetString(1566) & returnvls.Substring(4, 4) & ResourceStrings.StringTable.GetString(1566) & returnvls.Substring(8, 4) & ResourceStrings.StringTable.GetString(1566) & returnvls.Substring(12, 4) & ResourceStrings.StringTable.GetString(1566) & returnvls.Substring(16, 4)
                Return returnvls

            End Function

            ''' <summary>
            ''' Uses the same format-and-group steps as the other builders, but calls
            ''' PrepareKeyState and then hashes directly with Crc32Hasher.ComputeHashOfText.
            ''' </summary>
            Friend Shared Function BuildHyphenatedCode(VideocardNamea As Boolean,
                                                       Motherboarda As Boolean,
                                                       ProcIDa As Boolean,
                                                       RegOwnera As Boolean) As String
                Dim returnvls As String
                returnvls = DirectCast(CollectHardwareInfo(VideocardNamea, Motherboarda, ProcIDa, RegOwnera), String)

                Dim realbytes() As Byte = DirectCast(ToByteArray(returnvls), Byte())

                PrepareKeyState()

                Dim returnbytes() As Byte = Crc32Hasher.ComputeHashOfText(returnvls)

                returnvls = ""

                Dim t As Integer = 0
                While t < returnbytes.Length
                    returnvls &= returnbytes(t).ToString(ResourceStrings.StringTable.GetString(8724))
                    t += 1
                End While

                Dim i As Integer = 0
                While i < realbytes.Length
                    returnvls &= realbytes(i).ToString(ResourceStrings.StringTable.GetString(8724))
                    i += 1
                End While

                ' As in the other builders, fewer than 20 formatted characters makes Substring
                ' throw.
                returnvls = returnvls.Substring(0, 20)

                returnvls = returnvls.Substring(0, 4) & ResourceStrings.StringTable.GetString(1566) & returnvls.Substring(4, 4) & ResourceStrings.StringTable.GetString(1566) & returnvls.Substring(8, 4) & ResourceStrings.StringTable.GetString(1566) & returnvls.Substring(12, 4) & ResourceStrings.StringTable.GetString(1566) & returnvls.Substring(16, 4)

                Return returnvls

            End Function

            Friend Shared Function ForwardBoolsText(VideocardNamea As Boolean,
                                                    Motherboarda As Boolean,
                                                    ProcIDa As Boolean,
                                                    RegOwnera As Boolean) As String
                Return DirectCast(BuildBoolsText(VideocardNamea, Motherboarda, ProcIDa, RegOwnera), String)
            End Function

            Friend Shared Function CreateFromFlags(VideocardNamea As Boolean,
                                                   Motherboarda As Boolean,
                                                   ProcIDa As Boolean,
                                                   RegOwnera As Boolean) As String
                Return AesStreamCipher.BuildFromFlags(VideocardNamea, Motherboarda, ProcIDa, RegOwnera)
            End Function

            Friend Shared Function CreateFromFlagsAlt(VideocardNamea As Boolean,
                                                      Motherboarda As Boolean,
                                                      ProcIDa As Boolean,
                                                      RegOwnera As Boolean) As String
                Return AesStreamCipher.BuildFromFlagsAlt(VideocardNamea, Motherboarda, ProcIDa, RegOwnera)
            End Function

            Friend Shared Function ForwardFlagsValue(VideocardNamea As Boolean,
                                                     Motherboarda As Boolean,
                                                     ProcIDa As Boolean,
                                                     RegOwnera As Boolean) As String
                Return DirectCast(BuildFlagsValue(VideocardNamea, Motherboarda, ProcIDa, RegOwnera), String)
            End Function

            ''' <summary>
            ''' The constructor is private, so only code inside this class can create an instance,
            ''' and each one runs EnsureInitialized.
            ''' </summary>
            Private Sub New()
                EnsureInitialized()
            End Sub

            ''' <summary>
            ''' Joins R, G and B, each formatted with table format 9488. ParseColor can read the
            ''' result back only if every formatted component is exactly three characters.
            ''' </summary>
            Public Shared Function ColorToDecimalString(c As Color) As String
                Return c.R.ToString(ResourceStrings.StringTable.GetString(9488)) & c.G.ToString(ResourceStrings.StringTable.GetString(9488)) & c.B.ToString(ResourceStrings.StringTable.GetString(9488))
            End Function

            ''' <summary>
            ''' Reads three fixed 3-character decimal fields from the start of the text: "255128000"
            ''' gives R=255, G=128 and B=0. Text shorter than 9 characters throws
            ''' ArgumentOutOfRangeException, and a field above 255 throws OverflowException.
            ''' </summary>
            Public Shared Function ParseColor(s As Object) As Color
                Dim r As Byte = Convert.ToByte(DirectCast(s, String).Substring(0, 3))
                Dim g As Byte = Convert.ToByte(DirectCast(s, String).Substring(3, 3))
                Dim b As Byte = Convert.ToByte(DirectCast(s, String).Substring(6, 3))

                ' FromArgb with three components produces a fully opaque colour.
                Return Color.FromArgb(r, g, b)
            End Function

            Public Shared Sub ForwardCopy(c As Object, CO As Object)
                ' The arguments reach CopyBlock in the reverse order of this method's parameters,
                ' CO first and then c, with both numeric arguments set to 0.
                CopyBlock(CO, c, 0, 0)
            End Sub

            'Checks the product key against the expected segments for each selected hardware part
            Friend Shared Function ValidateKeyFormat(productKey As Object,
                                                     checkVideoCard As Boolean,
                                                     checkMotherboard As Boolean,
                                                     checkProcId As Boolean,
                                                     checkRegOwner As Boolean) As Boolean

                Dim realprodkey As String

                ' A Nothing key is rejected before any text preparation runs.
                If productKey Is Nothing Then
                    Return False
                End If

                ' Removing separator 1566 and trimming turns a grouped key back into one run of
                ' characters whose offsets match the builders' groups, so "ABCD" & sep & "EFGH"
                ' becomes "ABCDEFGH".
                realprodkey = DirectCast(PrepareKeyText(productKey), String).Replace(ResourceStrings.StringTable.GetString(1566), "").Trim()

                ' Sixteen characters are enough for the four compared groups. The fifth group at
                ' 16-19 is never checked, so a 16-character key can still pass.
                If realprodkey.Length < 16 Then
                    Return False
                End If

                ' The expected values are read only after this call, on every validation.
                LoadExpectedParts()

                ' Each set flag compares one 4-character group, and a single mismatch returns
                ' False. With all four flags False, any cleaned key of at least 16 characters
                ' returns True.
                If checkVideoCard = True Then
                    If realprodkey.Substring(0, 4) <> DirectCast(_expectedPrefix, String) Then
                        Return False
                    End If
                End If

                If checkMotherboard = True Then
                    If Not DirectCast(_expectedMiddle, String) = realprodkey.Substring(4, 4) Then
                        Return False
                    End If
                End If

                If checkProcId = True Then
                    If realprodkey.Substring(8, 4) <> DirectCast(_expectedSuffix, String) Then
                        Return False
                    End If
                End If

                If checkRegOwner = True Then
                    If Not DirectCast(_collectedIds, String) = realprodkey.Substring(12, 4) Then
                        Return False
                    End If
                End If

                ' Reached only when every selected group matched its stored value.
                Return True
            End Function

        End Class
    End Class
End Namespace
