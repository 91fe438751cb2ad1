Namespace App.Licensing2
Partial Friend NotInheritable Class AesStreamCipher

    ''' <summary>
    ''' Holds the parsed licence file, the RSA verifier its signature block uses, and the
    ''' hardware-profile records read from it, plus small helpers for ordered maps, registry hives
    ''' and line writing. A licence object is filled by Load (or by LoadFromBytes for bytes already
    ''' in memory), which optionally decrypts, splits the text into lines, turns the first line into
    ''' a signature block and applies each Name=Value line to its fields. The new signature block
    ''' shares the verifier of the reference object passed in, so one key serves every loaded file.
    ''' HardwareProfile lines build a TextSink of RecordReader records, each holding RecordField
    ''' values in file order. The opened file stays held until Close, Release or Dispose.
    ''' </summary>
    Friend Enum WriterState
        Initial
        Opened
        Closed
    End Enum

    ''' <summary>
    ''' A licence file. Its text (UTF-8) starts with the signature block on the first line, as
    ''' BlockComparer.ToString writes it (Base64 payload, the separator, the label); every later
    ''' line is Name=Value for LockOption1-4, IsHardwareLocked, MachineCode, or one
    ''' HardwareProfile record (Name|field|field...). With a non-empty passphrase the bytes are
    ''' first decrypted as EncryptText encrypts. Load keeps the file open (others may only read
    ''' it) until Close.
    ''' </summary>
    Partial Friend Class DelegateForwarders
        Inherits System.ComponentModel.License

        ''' <summary>
        ''' Load sets this before parsing, so it still names the file when parsing then fails.
        ''' </summary>
        Friend FileName As String = ""
        Friend CipherKey As String = ""
        ''' <summary>
        ''' Starts with its own verifier; LoadFromBytes replaces it with a block that shares the
        ''' reference's verifier.
        ''' </summary>
        Friend Signature As Object = New BlockComparer(New SignatureVerifier())
        Friend LockOption1 As Boolean
        Friend LockOption2 As Boolean
        Friend LockOption3 As Boolean
        Friend LockOption4 As Boolean
        Friend MachineCode As String = ""
        Friend IsHardwareLocked As Boolean
        ''' <summary>
        ''' Nothing until the first HardwareProfile line is read; from then on a TextSink that later
        ''' lines append to.
        ''' </summary>
        Friend HardwareProfile As Object
        Private _file As FileStream

        Friend Sub Load(ByVal path As String, ByVal passphrase As String, ByVal reference As DelegateForwarders)
            ' FileShare.Read lets other readers open the file but keeps writers out while the
            ' handle is held.
            _file = File.Open(path, FileMode.Open, FileAccess.Read, FileShare.Read)
            FileName = path
            Try
                ' The whole file is read into one array; a zero-length file gives an empty array
                ' and so no lines.
                Dim data As Byte() = New Byte(CInt(_file.Length) - 1) {}
                _file.Read(data, 0, data.Length)
                LoadFromBytes(data, passphrase, reference)
            Catch
                ' Any failure while reading, decrypting or parsing releases the handle before the
                ' exception propagates, so a failed Load does not leave the file held.
                Close()
                Throw
            End Try
        End Sub

        Friend Sub LoadFromBytes(ByVal data As Byte(), ByVal passphrase As String, ByVal reference As DelegateForwarders)
            ' A passphrase of Nothing or "" skips decryption, and the bytes are read as plain
            ' UTF-8.
            If Not String.IsNullOrEmpty(passphrase) Then
                Using cipher As SymmetricAlgorithm = CreateCipher(Encoding.UTF8.GetBytes(passphrase))
                    ' With the wrong passphrase the padding check at the end usually fails and
                    ' throws a CryptographicException.
                    data = cipher.CreateDecryptor().TransformFinalBlock(data, 0, data.Length)
                End Using
            End If
            ' Splitting on both CR and LF and dropping empty entries treats CRLF, LF and blank
            ' lines alike: "A" CR LF CR LF "B" gives just "A" and "B".
            Dim lines As String() = Encoding.UTF8.GetString(data).Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' The signature block shares the reference's verifier.
            Dim block As New BlockComparer(DirectCast(reference.Signature, BlockComparer).Verifier)
            If lines.Length > 0 Then
                ' Only the text before the separator is decoded and the label after it is ignored
                ' here; with no separator the whole line must be Base64, or FormatException is
                ' thrown.
                Dim separator As Integer = lines(0).IndexOf(ResourceStrings.StringTable.GetString(1478))
                block.Payload = Convert.FromBase64String(If(separator < 0, lines(0), lines(0).Substring(0, separator)))
            End If
            ' Signature is replaced even when there are no lines, in which case no payload is
            ' assigned.
            Signature = block
            For i As Integer = 1 To lines.Length - 1
                ' The split is at the first "=", so "MachineCode=A=B" gives the value "A=B"; a
                ' line with no "=" is skipped.
                Dim split As Integer = lines(i).IndexOf("="c)
                If split < 0 Then Continue For
                Dim value As String = lines(i).Substring(split + 1)
                ' Names are trimmed and matched case-sensitively; values are not trimmed. Unknown
                ' names are ignored, a repeated option line overwrites the earlier one, and fields
                ' are never cleared, so an option missing from the file keeps its previous value.
                Select Case lines(i).Substring(0, split).Trim()
                    ' CBool accepts "True", "False" and numeric text; any other text throws
                    ' InvalidCastException.
                    Case "LockOption1" : LockOption1 = CBool(value)
                    Case "LockOption2" : LockOption2 = CBool(value)
                    Case "LockOption3" : LockOption3 = CBool(value)
                    Case "LockOption4" : LockOption4 = CBool(value)
                    Case "IsHardwareLocked" : IsHardwareLocked = CBool(value)
                    Case "MachineCode" : MachineCode = value
                    Case "HardwareProfile"
                        If HardwareProfile Is Nothing Then HardwareProfile = New TextSink()
                        Dim parts As String() = value.Split("|"c)
                        ' "HardwareProfile=Owner|a|b" adds record "Owner" with fields "a" and "b";
                        ' a value with no "|" adds a record with no fields. Because the TextSink
                        ' is never cleared, records from a second load are appended after the
                        ' first load's.
                        DirectCast(HardwareProfile, TextSink).AddRecord(parts(0), parts.Skip(1).ToArray())
                End Select
            Next
        End Sub

        ''' <summary>Releases the loaded file.</summary>
        Friend Sub Close()
            ' Setting the field to Nothing makes a second call do nothing.
            If _file IsNot Nothing Then
                _file.Dispose()
                _file = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Like Dispose, this only releases the file; the parsed fields remain readable.
        ''' </summary>
        Friend Sub Release()
            Close()
        End Sub

        Friend Property KeyBlock As Object
            Get
                Return Signature
            End Get
            Set(value As Object)
                Signature = value
            End Set
        End Property

        Friend Property Passphrase As String
            Get
                Return CipherKey
            End Get
            Set(value As String)
                CipherKey = value
            End Set
        End Property

        Friend ReadOnly Property LockFlag1 As Boolean
            Get
                Return LockOption1
            End Get
        End Property

        Friend ReadOnly Property LockFlag2 As Boolean
            Get
                Return LockOption2
            End Get
        End Property

        Friend ReadOnly Property LockFlag3 As Boolean
            Get
                Return LockOption3
            End Get
        End Property

        Friend ReadOnly Property LockFlag4 As Boolean
            Get
                Return LockOption4
            End Get
        End Property

        Friend ReadOnly Property HardwareKey As String
            Get
                Return MachineCode
            End Get
        End Property

        Friend ReadOnly Property IsHardwareBound As Boolean
            Get
                Return IsHardwareLocked
            End Get
        End Property

        Public Overrides ReadOnly Property LicenseKey As String
            Get
                ' For a BlockComparer this is the first-line text of the file; if KeyBlock has
                ' been set to Nothing, this throws NullReferenceException.
                Return Signature.ToString()
            End Get
        End Property

        Public Overrides Sub Dispose()
            Close()
        End Sub

    End Class

    ''' <summary>RSA verifier; its key is imported and exported as XML through the base class.</summary>
    Partial Friend Class SignatureVerifier
        Inherits RSA

        ''' <summary>
        ''' Every override forwards to this instance, so the key imported through the base class
        ''' lives only here.
        ''' </summary>
        Private ReadOnly _rsa As RSA = RSA.Create()

        ''' <summary>True when signature is this key's PKCS#1 SHA-256 signature of data.</summary>
        Friend Function CheckSignature(ByVal data As Byte(), ByVal signature As Byte()) As Boolean
            ' VerifyData hashes data itself, so the caller passes the signed bytes, not their
            ' digest.
            Return _rsa.VerifyData(data, signature, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1)
        End Function

        Public Overrides Function ExportParameters(ByVal includePrivateParameters As Boolean) As RSAParameters
            Return _rsa.ExportParameters(includePrivateParameters)
        End Function

        Public Overrides Sub ImportParameters(ByVal parameters As RSAParameters)
            _rsa.ImportParameters(parameters)
        End Sub
    End Class

    ''' <summary>A hardware profile: records in order, each a name and its field values.</summary>
    Friend NotInheritable Class TextSink
        ''' <summary>
        ''' Records stay in the order they were added; duplicate names are kept as separate records.
        ''' </summary>
        Private ReadOnly _records As New List(Of RecordReader)

        Friend Sub AddRecord(ByVal name As String, ByVal ParamArray values As String())
            _records.Add(New RecordReader(name, values))
        End Sub

        Friend Function GetRecords() As TextSink
            ' Returns the same instance, not a copy.
            Return Me
        End Function

        Friend ReadOnly Property Count As Integer
            Get
                Return _records.Count
            End Get
        End Property

        Friend Function GetRecord(ByVal index As Integer) As RecordReader
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
            Return _records(index)
        End Function
    End Class

    Friend NotInheritable Class RecordReader
        Friend ReadOnly Name As String
        Private ReadOnly _fields As New List(Of RecordField)

        ''' <summary>
        ''' Each value becomes one field in the same order; an empty array (AddRecord with no
        ''' values) gives zero fields.
        ''' </summary>
        Friend Sub New(ByVal recordName As String, ByVal values As String())
            Name = recordName
            For Each value As String In values
                _fields.Add(New RecordField(value))
            Next
        End Sub

        Friend Function GetFieldCount() As Integer
            Return _fields.Count
        End Function

        ''' <summary>
        ''' Same result as GetFieldCount.
        ''' </summary>
        Friend Function FieldCount() As Integer
            Return GetFieldCount()
        End Function

        Friend Function GetField(ByVal index As Integer) As RecordField
            Return _fields(index)
        End Function
    End Class

    Friend NotInheritable Class RecordField
        Private ReadOnly _value As String

        Friend Sub New(ByVal value As String)
            _value = value
        End Sub

        Friend Function GetValue() As String
            Return _value
        End Function
    End Class

    ''' <summary>Walks the entries of an OrderedMap's list in insertion order.</summary>
    Friend NotInheritable Class EntryEnumerator
        Implements IDictionaryEnumerator

        ''' <summary>
        ''' Holds the list it is given, so entries added to that list later are also walked.
        ''' </summary>
        Private ReadOnly _entries As ArrayList
        ''' <summary>
        ''' -1 places the cursor before the first entry, so MoveNext must come before Entry; reading
        ''' Entry at -1 or past the end throws ArgumentOutOfRangeException.
        ''' </summary>
        Private _index As Integer = -1

        Friend Sub New(ByVal entries As ArrayList)
            _entries = entries
        End Sub

        Public ReadOnly Property Entry As DictionaryEntry Implements IDictionaryEnumerator.Entry
            Get
                Return DirectCast(_entries(_index), DictionaryEntry)
            End Get
        End Property

        Public ReadOnly Property Key As Object Implements IDictionaryEnumerator.Key
            Get
                Return Entry.Key
            End Get
        End Property

        Public ReadOnly Property Value As Object Implements IDictionaryEnumerator.Value
            Get
                Return Entry.Value
            End Get
        End Property

        Public ReadOnly Property Current As Object Implements IEnumerator.Current
            Get
                Return Entry
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            _index += 1
            ' Past the last entry this returns False, and further calls keep returning False.
            Return _index < _entries.Count
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            _index = -1
        End Sub
    End Class

    ''' <summary>The registry hive PrepareLicenseStore writes first.</summary>
    Friend NotInheritable Class FirstStore
        Friend Shared Function GetStore() As Object
            ' Returns the shared root key object; callers open or create subkeys under it.
            Return Microsoft.Win32.Registry.LocalMachine
        End Function
    End Class

    ''' <summary>The registry hive PrepareLicenseStore writes second.</summary>
    Friend NotInheritable Class SecondStore
        Friend Shared Function GetStore() As Object
            ' Same as FirstStore, but for the current user's hive.
            Return Microsoft.Win32.Registry.CurrentUser
        End Function
    End Class

    Partial Friend NotInheritable Class OrderedMap
        Public Sub New()
            ' Both collections start empty; r0Nd2KnyUF searches only _list.
            _hashtable = New Hashtable()
            _list = New ArrayList()
        End Sub

        ''' <summary>The list index of key, or -1.</summary>
        Private Function r0Nd2KnyUF(ByVal key As Object) As Integer
            ' Linear scan that returns the first match; the comparison calls the stored key's
            ' Equals, so a boxed Integer 1 does not match a Long 1.
            For i As Integer = 0 To CType(_list, ArrayList).Count - 1
                If DirectCast(CType(_list, ArrayList)(i), DictionaryEntry).Key.Equals(key) Then
                    Return i
                End If
            Next
            Return -1
        End Function
    End Class

    Partial Friend Class LineWriter
        Public Sub New(ByVal stream As Stream)
            _stream = stream
            ' The writer wraps the same stream; disposing _writer also closes the stream.
            _writer = New StreamWriter(stream)
            _newLine = Environment.NewLine
            _buffer = ""
            ' Indentation uses one tab per level unless changed.
            _indentChar = ControlChars.Tab
        End Sub
    End Class

End Class
End Namespace
