' Supplies two helper classes nested in AesStreamCipher. BlockComparer holds a payload byte array,
' a text label, a validity flag and a lazily created SignatureVerifier. It turns them into text as
' the Base64 payload, then a resource-table separator, then either the label or the verifier's
' public XML key. Its many shared helpers cast Object arguments to concrete stream, string, key
' and random-generator types and forward to framework calls. Crc32Hasher keeps one shared
' 256-entry lookup table, which BuildTable or an Append method must fill before ComputeHash or the
' text-hashing methods are called.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace App.Licensing2
Partial Friend NotInheritable Class AesStreamCipher

    Partial Friend NotInheritable Class BlockComparer

        Private _verifier As SignatureVerifier
        ''' <summary>
        ''' Starts as a zero-length array rather than Nothing, so ToString, SaveToFile and
        ''' BuildSignedString can encode before Payload is ever assigned; assigning Nothing through
        ''' Payload makes Convert.ToBase64String throw there.
        ''' </summary>
        Private _payload As Byte() = New Byte(-1) {}
        Private _label As String = ""
        Private _isValid As Boolean

        ''' <summary>
        ''' The empty Catch also swallows the ArgumentNullException raised for a null keyVerifier,
        ''' so construction never fails and the Verifier getter later supplies a fresh
        ''' SignatureVerifier instead.
        ''' </summary>
        Public Sub New(ByVal keyVerifier As SignatureVerifier)
            Try
                If keyVerifier Is Nothing Then
                    Throw New ArgumentNullException(ResourceStrings.StringTable.GetString(10316))
                End If
                Verifier = keyVerifier
                _isValid = False
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Writes the same text ToString returns, replacing any existing file; path or IO errors
        ''' are swallowed, so the caller gets no sign of failure.
        ''' </summary>
        Friend Sub SaveToFile(ByVal fileName As String)
            Try
                Using writer As New StreamWriter(fileName)
                    WriteText(writer, DirectCast(EncodeBase64(_payload), String) & DirectCast(GetString(1478), String) & _label)
                End Using
            Catch
            End Try
        End Sub

        Public Overrides Function ToString() As String
            Return DirectCast(EncodeBase64(_payload), String) & DirectCast(GetString(1478), String) & _label
        End Function

        ''' <summary>
        ''' Unlike ToString, appends the verifier's public key (ToXmlString with False exports no
        ''' private parameters) instead of the label; if the verifier is not an AsymmetricAlgorithm
        ''' or export fails, only the bare Base64 payload is returned, without the separator.
        ''' </summary>
        Public Function BuildSignedString() As String
            Dim result As String = Nothing
            Try
                result = DirectCast(ConcatStrings(EncodeBase64(_payload), GetString(1478), ExportXmlKey(Verifier, False)), String)
            Catch
                result = DirectCast(EncodeBase64(_payload), String)
            End Try
            Return result
        End Function

        Public Property Payload() As Byte()
            Get
                Return _payload
            End Get
            Set(ByVal value As Byte())
                _payload = value
            End Set
        End Property

        Public Property IsValid() As Boolean
            Get
                Return _isValid
            End Get
            Set(ByVal value As Boolean)
                _isValid = value
            End Set
        End Property

        ''' <summary>
        ''' Lazily creates a SignatureVerifier on first read, so this getter does not return Nothing
        ''' unless that constructor throws; the setter accepts Nothing, which the next read then
        ''' replaces.
        ''' </summary>
        Public Property Verifier() As SignatureVerifier
            Get
                Try
                    If _verifier Is Nothing Then
                        _verifier = New SignatureVerifier()
                    End If
                Catch
                End Try
                Return _verifier
            End Get
            Set(ByVal value As SignatureVerifier)
                _verifier = value
            End Set
        End Property

        ''' <summary>
        ''' Sizes the buffer from the stream length and fills it with a single Read call; a missing
        ''' file, a denied open or a length above Integer.MaxValue (CInt overflows) all end in the
        ''' Catch and yield a zero-length array.
        ''' </summary>
        Private Shared Function ReadFileBytes(ByVal fileName As Object) As Byte()
            Dim result As Byte() = Nothing
            Try
                Dim buffer As Byte() = Nothing
                Dim stream As FileStream = DirectCast(OpenFile(fileName, FileMode.Open, FileAccess.Read, FileShare.Read), FileStream)
                Try
                    buffer = New Byte(CInt(GetStreamLength(stream)) - 1) {}
                    stream.Read(buffer, 0, buffer.Length)
                Finally
                    ' Runs even when allocation or Read throws, so the file handle is released
                    ' before the outer Catch returns the empty array.
                    CloseStream(stream)
                End Try
                result = buffer
            Catch
                result = New Byte(-1) {}
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Maps any exception from the verifier or from a wrong argument type to False, so callers
        ''' cannot tell a bad signature from a malformed input.
        ''' </summary>
        Friend Shared Function TryVerify(ByVal target As Object, ByVal data As Object, ByVal signature As Object) As Boolean
            Dim result As Boolean
            Try
                result = VerifySignature(target, data, signature)
            Catch
                result = False
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Each helper from here down casts its Object arguments with DirectCast, so a wrong
        ''' runtime type raises InvalidCastException, and a Nothing reader, stream or text fails
        ''' only when its member is called.
        ''' </summary>
        Friend Shared Function GetBaseStream(ByVal reader As Object) As Object
            Return DirectCast(reader, BinaryReader).BaseStream
        End Function

        Friend Shared Function GetStreamLength(ByVal stream As Object) As Long
            Return DirectCast(stream, Stream).Length
        End Function

        Friend Shared Function ReadBinaryBytes(ByVal reader As Object, ByVal count As Integer) As Object
            Return DirectCast(reader, BinaryReader).ReadBytes(count)
        End Function

        Friend Shared Sub CloseReader(ByVal reader As Object)
            DirectCast(reader, BinaryReader).Close()
        End Sub

        Friend Shared Sub CloseStream(ByVal stream As Object)
            DirectCast(stream, Stream).Close()
        End Sub

        Friend Shared Function ReadLineText(ByVal reader As Object) As Object
            Return DirectCast(reader, TextReader).ReadLine()
        End Function

        Friend Shared Function DecodeBase64(ByVal text As Object) As Object
            Return Convert.FromBase64String(DirectCast(text, String))
        End Function

        Friend Shared Function GetStringLength(ByVal text As Object) As Integer
            Return DirectCast(text, String).Length
        End Function

        Friend Shared Function ExportXmlKey(ByVal algorithm As Object, ByVal includePrivateParameters As Boolean) As Object
            Return DirectCast(algorithm, AsymmetricAlgorithm).ToXmlString(includePrivateParameters)
        End Function

        Friend Shared Sub DisposeObject(ByVal target As Object)
            DirectCast(target, IDisposable).Dispose()
        End Sub

        Friend Shared Function TrimText(ByVal text As Object) As Object
            Return DirectCast(text, String).Trim()
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison through the shared String.Equals, so two Nothing
        ''' values count as equal and no cast fails on Nothing.
        ''' </summary>
        Friend Shared Function TextEquals(ByVal first As Object, ByVal second As Object) As Boolean
            Return String.Equals(DirectCast(first, String), DirectCast(second, String))
        End Function

        Friend Shared Sub FillRandomBytes(ByVal generator As Object, ByVal buffer As Object)
            DirectCast(generator, RandomNumberGenerator).GetBytes(DirectCast(buffer, Byte()))
        End Sub

        ''' <summary>
        ''' Convert.ToByte accepts only 0 to 255: "255" gives 255, "256" raises OverflowException
        ''' and "x" raises FormatException.
        ''' </summary>
        Friend Shared Function ParseByte(ByVal text As Object) As Byte
            Return Convert.ToByte(DirectCast(text, String))
        End Function

        Friend Shared Function SplitText(ByVal text As Object, ByVal separators As Object) As Object
            Return DirectCast(text, String).Split(DirectCast(separators, Char()))
        End Function

        Friend Shared Sub ImportXmlKey(ByVal algorithm As Object, ByVal xml As Object)
            DirectCast(algorithm, AsymmetricAlgorithm).FromXmlString(DirectCast(xml, String))
        End Sub

        Friend Shared Function EncodeBase64(ByVal data As Object) As Object
            Return Convert.ToBase64String(DirectCast(data, Byte()))
        End Function

        Friend Shared Function GetString(ByVal index As Integer) As Object
            Return ResourceStrings.StringTable.GetString(index)
        End Function

        Friend Shared Sub WriteText(ByVal writer As Object, ByVal text As Object)
            DirectCast(writer, TextWriter).Write(DirectCast(text, String))
        End Sub

        Friend Shared Function ConcatStrings(ByVal first As Object, ByVal second As Object, ByVal third As Object) As Object
            Return String.Concat(DirectCast(first, String), DirectCast(second, String), DirectCast(third, String))
        End Function

        Friend Shared Function OpenFile(ByVal fileName As Object, ByVal mode As FileMode, ByVal access As FileAccess, ByVal share As FileShare) As Object
            Return File.Open(DirectCast(fileName, String), mode, access, share)
        End Function

        Friend Shared Function VerifySignature(ByVal target As Object, ByVal data As Object, ByVal signature As Object) As Boolean
            Return DirectCast(target, SignatureVerifier).CheckSignature(DirectCast(data, Byte()), DirectCast(signature, Byte()))
        End Function

    End Class

    Partial Friend NotInheritable Class Crc32Hasher

#Region "Fields"

        ''' <summary>
        ''' Stored as Object and cast to UInteger() at every use; the shared constructor gives it
        ''' 256 zeroed entries.
        ''' </summary>
        Private Shared _crcTable As Object
        Private Shared _polynomial As UInteger
        Private Shared _tableReady As Boolean

        Private Sub New()
        End Sub

        Shared Sub New()
            _crcTable = New UInteger(255) {}
            ' Default polynomial reported by Polynomial until BuildTable replaces it.
            _polynomial = &HEDB88320UI
        End Sub

#End Region

#Region "Properties"

        Public Shared ReadOnly Property IsTableReady() As Boolean
            Get
                Return _tableReady
            End Get
        End Property

        <CLSCompliant(False)>
        Public Shared ReadOnly Property Polynomial() As UInteger
            Get
                Return _polynomial
            End Get
        End Property

#End Region

#Region "Methods"

        <CLSCompliant(False)>
        Public Shared Sub BuildTable(ByVal newPolynomial As UInteger)
            Dim crc As UInteger

            ' Only the first call does any work; once _tableReady is set, later polynomials are
            ' ignored and the table and Polynomial keep their first values.
            If Not _tableReady Then
                _polynomial = newPolynomial

                For i As UInteger = 0UI To 255UI
                    crc = i

                    ' Eight reflected steps per entry: shift right and XOR the polynomial whenever
                    ' the dropped low bit was 1. For i = 128 the single bit moves down seven
                    ' places to 1, then the eighth step gives 0 Xor polynomial, so entry 128
                    ' equals the polynomial; entry 0 stays 0.
                    For j As Integer = 8 To 1 Step -1
                        If (crc And 1UI) = 0UI Then
                            crc = crc >> 1
                        Else
                            crc = (crc >> 1) Xor _polynomial
                        End If
                    Next
                    CType(_crcTable, UInteger())(CInt(i)) = crc
                Next

                _tableReady = True
            End If
        End Sub

        ''' <summary>
        ''' Passes the integer, converted through IntToBytes and BytesToUInt32, to BuildTable as the
        ''' polynomial, so it has no effect once the table is ready.
        ''' </summary>
        Public Shared Sub AppendInt(ByVal data As Integer)
            BuildTable(BytesToUInt32(IntToBytes(data), 0))
        End Sub

        Public Shared Sub AppendLong(ByVal data As Long)
            ' Keeps only the low 32 bits as the polynomial: &H100000001L gives 1.
            BuildTable(CUInt(data And &HFFFFFFFFL))
        End Sub

        Public Shared Sub AppendDefaultPolynomial()
            BuildTable(&HEDB88320UI)
        End Sub

        ''' <summary>
        ''' Compute CRC Checksum of whole buffer (file, memory block).
        ''' </summary>
        Public Shared Function ComputeHash(ByVal buffer As Object) As Byte()
            ' Enforces the call order: the table must be built first, or every lookup would read
            ' zeros.
            If Not _tableReady Then
                Throw New InvalidOperationException(ResourceStrings.StringTable.GetString(10326))
            End If

            Dim length As UInteger = CUInt(DirectCast(buffer, Array).Length())

            Dim crc As UInteger = UInteger.MaxValue

            Dim index As UInteger = 0UI
            Do While index < length
                ' The table index is the next byte XOR the low byte of the running CRC: byte &H41
                ' with the starting &HFFFFFFFF gives index &HBE.
                crc = (crc >> 8) Xor CType(_crcTable, UInteger())(CInt(DirectCast(buffer, Byte())(CInt(index)) Xor (crc And 255UI)))
                index = index + 1UI
            Loop

            ' Starts from all ones and ends by XOR with all ones, so an empty buffer skips the
            ' loop and produces the bytes of 0.
            Return CType(UIntToBytes(crc Xor UInteger.MaxValue), Byte())
        End Function

        ''' <summary>
        ''' Compute CRC Checksum of string (ASCII encoded).
        ''' </summary>
        Public Shared Function ComputeHashOfText(ByVal str As Object) As Byte()
            ' Encoding.ASCII turns any character above 127 into "?", so strings that differ only
            ' in such characters hash alike.
            Return ComputeHashWithEncoding(str, Encoding.ASCII)
        End Function

        Public Shared Function ToHexString(ByVal str As Object) As String
            ' Formats each hash byte with a format string from the resource table and joins them
            ' in byte order.
            Dim array As Byte() = CType(HashWithEncoding(str, GetAsciiEncoding()), Byte())
            Dim str2 As String = ""

            For i As Integer = 0 To array.Length - 1
                str2 = CStr(JoinStrings(str2, array(i).ToString(ResourceStrings.StringTable.GetString(8724))))
            Next

            Return str2
        End Function

        ''' <summary>
        ''' Compute CRC Checksum of string and encoding.
        ''' </summary>
        Public Shared Function ComputeHashWithEncoding(ByVal str As Object, ByVal encoding As Object) As Byte()
            ' The text is encoded with the given encoding before hashing, so the same string
            ' yields different checksums under different encodings.
            Return CType(HashBytes(EncodeText(encoding, str)), Byte())
        End Function

#End Region

    End Class

End Class

End Namespace
