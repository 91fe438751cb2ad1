Namespace App.Licensing2
Partial Friend NotInheritable Class AesStreamCipher

#Region "Machine identifiers"

    ''' <summary>The computer's name.</summary>
    Friend Shared Function f6o1dy6P8o() As String
        ' Reads machine identifiers (computer name, processor count, first non-loopback adapter
        ' address, user, domain, OS version) and turns the selected ones into hardware codes.
        ' CollectHardwareText concatenates up to four of them, and BuildFromFlags,
        ' BuildFromFlagsAlt and BuildFlagsValue hash that text into MD5, SHA-1 or CRC-32 ids. The
        ' CRC routines call Crc32Hasher.AppendDefaultPolynomial before each hash. Rijndael helpers
        ' derive key and IV from a passphrase for licence files, while TransformStream and
        ' TransformWithKey decrypt with key and IV texts held by the instance and return a
        ' one-byte array instead of throwing. The shared fields _expectedMiddle and _collectedIds
        ' start as lists, and LoadExpectedParts collapses each to a single value.
        Return Environment.MachineName
    End Function

    ''' <summary>The number of processors, as text.</summary>
    Friend Shared Function Nl5wnCo0CcHw8TpjANL() As String
        ' The count of logical processors seen by the process, e.g. 8 gives "8"; it changes if
        ' that count changes.
        Return Environment.ProcessorCount.ToString()
    End Function

    ''' <summary>
    ''' The physical address (12 hex digits) of the first network adapter, by name, that has
    ''' one, not counting loopback; Nothing when there is none.
    ''' </summary>
    Friend Shared Function jQxl1HocPk8y91Frqs6() As Object
        ' Sorting by name makes the choice independent of the order the system lists adapters in;
        ' adapters with an empty physical address are passed over as well as loopback ones.
        For Each adapter As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces().OrderBy(Function(n) n.Name)
            Dim address As String = adapter.GetPhysicalAddress().ToString()
            If adapter.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso address.Length > 0 Then
                Return address
            End If
        Next
        ' With no such adapter, CollectHardwareText adds nothing for this group, so the id rests
        ' on the other groups only.
        Return Nothing
    End Function

    ''' <summary>The user's name.</summary>
    Friend Shared Function wHjlBWomf9RDYeGr445() As String
        Return Environment.UserName
    End Function

    ''' <summary>The user's domain name.</summary>
    Friend Shared Function hfVpsvoYwjpcraQYGiK() As String
        Return Environment.UserDomainName
    End Function

    ''' <summary>The operating system's version text.</summary>
    Friend Shared Function g6Luh5oBdMt8HPwiqe8() As String
        Return Environment.OSVersion.VersionString
    End Function

    ''' <summary>True when pattern (a regular expression) matches somewhere in text.</summary>
    Friend Shared Function Wi46GpoASqQEO6t1Amu(ByVal text As String, ByVal pattern As String) As Boolean
        ' An invalid pattern throws ArgumentException, and a text of Nothing throws
        ' ArgumentNullException.
        Return Regex.IsMatch(text, pattern)
    End Function

    ''' <summary>
    ''' These wrappers return the same values typed as Object; SciValue returns what QueryWmiValue
    ''' gives, AlwValue the full machine fingerprint, and YValue the ComputeHash of a value's text.
    ''' </summary>
    Private Shared Function SqtValue() As Object
        Return f6o1dy6P8o()
    End Function

    Private Shared Function BWcValue() As Object
        Return Nl5wnCo0CcHw8TpjANL()
    End Function

    Private Shared Function ZytValue() As Object
        Return jQxl1HocPk8y91Frqs6()
    End Function

    Private Shared Function LgxValue() As Object
        Return wHjlBWomf9RDYeGr445()
    End Function

    Private Shared Function BabValue() As Object
        Return hfVpsvoYwjpcraQYGiK()
    End Function

    Private Shared Function YgpValue() As Object
        Return g6Luh5oBdMt8HPwiqe8()
    End Function

    Private Shared Function SciValue() As Object
        Return QueryWmiValue()
    End Function

    Private Shared Function AlwValue() As Object
        Return ColorConverter.GetMachineFingerprint()
    End Function

    Private Shared Function YValue(ByVal value As Object) As Object
        Return ComputeHash(CStr(value))
    End Function

    ''' <summary>This machine's profile: one record for each identifier group.</summary>
    Friend Shared Function ReadHardwareProfile() As TextSink
        Dim profile As New TextSink()
        ' The records are always added in this order with these names; the Adapter field is
        ' Nothing when no adapter qualifies, and Owner carries user, domain and OS version as
        ' three fields.
        profile.AddRecord("Machine", f6o1dy6P8o())
        profile.AddRecord("Adapter", CStr(jQxl1HocPk8y91Frqs6()))
        profile.AddRecord("Processor", Nl5wnCo0CcHw8TpjANL())
        profile.AddRecord("Owner", wHjlBWomf9RDYeGr445(), hfVpsvoYwjpcraQYGiK(), g6Luh5oBdMt8HPwiqe8())
        Return profile
    End Function

#End Region

#Region "Hashes and ciphers"

    Friend Shared Function DecodePayload(ByVal payload As Byte()) As String
        ' Invalid UTF-8 sequences decode to the replacement character instead of throwing.
        Return Encoding.UTF8.GetString(payload)
    End Function

    ''' <summary>CRC-32 of the text (ASCII), as Base64.</summary>
    Friend Shared Function ComputeHash(ByVal text As String) As String
        ' The polynomial table is prepared before every hash, as BuildFlagsValue does.
        Crc32Hasher.AppendDefaultPolynomial()
        Return Convert.ToBase64String(Crc32Hasher.ComputeHashOfText(text))
    End Function

    ''' <summary>Rijndael (CBC) keyed by the SHA-256 of keyMaterial, IV the MD5 of it.</summary>
    Private Shared Function CreateCipher(ByVal keyMaterial As Byte()) As SymmetricAlgorithm
        ' SHA-256 yields 32 bytes (a 256-bit key) and MD5 16 bytes, matching Rijndael's default
        ' 128-bit block; padding stays at the default PKCS7. The same key material always gives
        ' the same key and IV, which is what lets LoadFromBytes decrypt data encrypted here.
        Dim cipher As SymmetricAlgorithm = Rijndael.Create()
        cipher.Mode = CipherMode.CBC
        Using sha As SHA256 = SHA256.Create(), md5 As MD5 = MD5.Create()
            cipher.Key = sha.ComputeHash(keyMaterial)
            cipher.IV = md5.ComputeHash(keyMaterial)
        End Using
        Return cipher
    End Function

    ''' <summary>The text (UTF-8) encrypted with key, as Base64.</summary>
    Friend Shared Function EncryptText(ByVal text As String, ByVal key As Byte()) As String
        Dim plain As Byte() = Encoding.UTF8.GetBytes(text)
        Using cipher As SymmetricAlgorithm = CreateCipher(key)
            Return Convert.ToBase64String(cipher.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length))
        End Using
    End Function

    Private Shared Function TextBytes(ByVal text As Object) As Byte()
        ' One byte per character, so a 32-character text gives a 32-byte key; any character above
        ' 255 throws OverflowException.
        Dim result As Byte() = New Byte(DirectCast(text, String).Length - 1) {}
        For i As Integer = 0 To result.Length - 1
            result(i) = Convert.ToByte(DirectCast(text, String)(i))
        Next
        Return result
    End Function

    Private Shared Function Decrypt(ByVal data As Byte(), ByVal key As Byte(), ByVal iv As Byte()) As Byte()
        ' Key and IV lengths must suit Rijndael (16, 24 or 32-byte key, 16-byte IV), or
        ' CreateDecryptor throws.
        Dim algorithm As SymmetricAlgorithm = Rijndael.Create()
        algorithm.Mode = CipherMode.CBC
        Return algorithm.CreateDecryptor(key, iv).TransformFinalBlock(data, 0, data.Length)
    End Function

    ''' <summary>
    ''' Reverses DecryptWithHexKey (which encrypts): the same key and IV texts, chosen by e.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Public Function TransformStream(ByVal a As MemoryStream, ByVal e As Boolean) As Byte()
        ' Any exception (bad key length, wrong key, bad padding, non-byte characters) is
        ' swallowed, and the method falls through to the return below.
        Try
            If e Then
                ' With e True the key is _alternateHexText and the IV _ivHexText; with e False the
                ' key is _primaryHexText and the IV _keyHexText.
                Return Decrypt(a.ToArray(), TextBytes(_alternateHexText), TextBytes(_ivHexText))
            End If
            Return Decrypt(a.ToArray(), TextBytes(_primaryHexText), TextBytes(_keyHexText))
        Catch
        End Try

        ' The result on failure is an array of one zero byte, not an empty array.
        Return New Byte(0) {}
    End Function

    ''' <summary>Reverses EncryptWithByteKey: key e, the IV text chosen by f.</summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Public Function TransformWithKey(ByVal a As MemoryStream, ByVal e As Byte(), ByVal f As Boolean) As Byte()
        Try
            ' The key is e as given; only the IV comes from text: _ivHexText when f is True,
            ' _keyHexText otherwise.
            Return Decrypt(a.ToArray(), e, TextBytes(If(f, _ivHexText, _keyHexText)))
        Catch
        End Try

        Return New Byte(0) {}
    End Function

#End Region

#Region "Hardware codes"

    ''' <summary>24 hex digits: the first 12 bytes of the MD5 of the selected identifiers.</summary>
    Friend Shared Function BuildFromFlags(VideocardNamea As Boolean, Motherboarda As Boolean, ProcIDa As Boolean, RegOwnera As Boolean) As String
        ' MD5 gives 16 bytes, of which HexId keeps 12.
        Using hash As MD5 = MD5.Create()
            Return HexId(hash, ColorConverter.CollectHardwareText(VideocardNamea, Motherboarda, ProcIDa, RegOwnera))
        End Using
    End Function

    ''' <summary>As BuildFromFlags, from the SHA-1 of the selected identifiers.</summary>
    Friend Shared Function BuildFromFlagsAlt(VideocardNamea As Boolean, Motherboarda As Boolean, ProcIDa As Boolean, RegOwnera As Boolean) As String
        ' SHA-1 gives 20 bytes, of which 12 are kept, so for the same input this id differs from
        ' BuildFromFlags.
        Using hash As SHA1 = SHA1.Create()
            Return HexId(hash, ColorConverter.CollectHardwareText(VideocardNamea, Motherboarda, ProcIDa, RegOwnera))
        End Using
    End Function

    Private Shared Function HexId(ByVal hash As HashAlgorithm, ByVal text As Object) As String
        ' BitConverter.ToString over 12 bytes gives "1F-A0-..." with 11 dashes; removing them
        ' leaves 24 uppercase hex digits, e.g. bytes 1F A0 begin the id "1FA0".
        Return BitConverter.ToString(hash.ComputeHash(Encoding.UTF8.GetBytes(CStr(text))), 0, 12).Replace("-", "")
    End Function

    Partial Friend Class ColorConverter

        ''' <summary>This machine's id: BuildFromFlags over all four identifier groups.</summary>
        Friend Shared Function GetMachineFingerprint() As String
            ' The id changes when the computer name, the chosen adapter, the processor count or
            ' the user name changes.
            Return BuildFromFlags(True, True, True, True)
        End Function

        ''' <summary>
        ''' The selected identifiers joined: the computer name, the adapter address, the
        ''' processor count and the user name, in the order of the four groups.
        ''' </summary>
        Friend Shared Function CollectHardwareText(VideocardNamea As Boolean, Motherboarda As Boolean, ProcIDa As Boolean, RegOwnera As Boolean) As Object
            ' Parts are joined without separators: computer "WS01", no adapter, 4 processors and
            ' user "user1" give "WS014user1". With every flag False the text stays empty.
            Dim text As String = ""
            If VideocardNamea Then text &= f6o1dy6P8o()
            If Motherboarda Then text &= CStr(jQxl1HocPk8y91Frqs6())
            If ProcIDa Then text &= Nl5wnCo0CcHw8TpjANL()
            If RegOwnera Then text &= wHjlBWomf9RDYeGr445()
            Return text
        End Function

        ''' <summary>
        ''' All three of these return the same text as CollectHardwareText, only typed differently.
        ''' </summary>
        Friend Shared Function CollectHardwareString(VideocardNamea As Boolean, Motherboarda As Boolean, ProcIDa As Boolean, RegOwnera As Boolean) As String
            Return CStr(CollectHardwareText(VideocardNamea, Motherboarda, ProcIDa, RegOwnera))
        End Function

        Friend Shared Function CollectHardwareInfo(VideocardNamea As Boolean, Motherboarda As Boolean, ProcIDa As Boolean, RegOwnera As Boolean) As Object
            Return CollectHardwareText(VideocardNamea, Motherboarda, ProcIDa, RegOwnera)
        End Function

        Friend Shared Function BuildBoolsText(VideocardNamea As Boolean, Motherboarda As Boolean, ProcIDa As Boolean, RegOwnera As Boolean) As Object
            Return CollectHardwareText(VideocardNamea, Motherboarda, ProcIDa, RegOwnera)
        End Function

        ''' <summary>The hex form of the CRC-32 of the selected identifiers.</summary>
        Friend Shared Function BuildFlagsValue(VideocardNamea As Boolean, Motherboarda As Boolean, ProcIDa As Boolean, RegOwnera As Boolean) As Object
            Crc32Hasher.AppendDefaultPolynomial()
            Return Crc32Hasher.ToHexString(CollectHardwareText(VideocardNamea, Motherboarda, ProcIDa, RegOwnera))
        End Function

        Friend Shared Function ToByteArray(ByVal text As Object) As Object
            ' UTF-16 little-endian, two bytes per character: "AB" gives 41 00 42 00.
            Return Encoding.Unicode.GetBytes(DirectCast(text, String))
        End Function

        Friend Shared Function EncodeText(ByVal text As String) As Byte()
            Return Encoding.UTF8.GetBytes(text)
        End Function

        ''' <summary>CRC-32 of the text's UTF-16 bytes.</summary>
        Friend Shared Function ComputeTextHash(ByVal text As Object) As Object
            Return Crc32Hasher.ComputeHashWithEncoding(text, Encoding.Unicode)
        End Function

        Friend Shared Sub PrepareKeyState()
            Crc32Hasher.AppendDefaultPolynomial()
        End Sub

        Friend Shared Function PrepareKeyText(ByVal productKey As Object) As Object
            Return ToUpperText(productKey)
        End Function

        Friend Shared Sub EnsureInitialized()
            ' Existing lists are kept, so repeated calls do not lose collected values.
            If _expectedMiddle Is Nothing Then _expectedMiddle = New ArrayList()
            If _collectedIds Is Nothing Then _collectedIds = New ArrayList()
            IsInitialized = True
        End Sub

        ''' <summary>
        ''' Collects the codes once, then keeps the first code of each list as the group's
        ''' expected text ("" when the list is empty).
        ''' </summary>
        Friend Shared Sub LoadExpectedParts()
            EnsureInitialized()
            CollectHardwareIds()
            ' After the first call the fields hold a single value instead of a list, so a later
            ' call finds no ArrayList and leaves them unchanged.
            If TypeOf _expectedMiddle Is ArrayList Then
                _expectedMiddle = If(CType(_expectedMiddle, ArrayList).Count > 0, CType(_expectedMiddle, ArrayList)(0), "")
            End If
            If TypeOf _collectedIds Is ArrayList Then
                _collectedIds = If(CType(_collectedIds, ArrayList).Count > 0, CType(_collectedIds, ArrayList)(0), "")
            End If
        End Sub

        ''' <summary>Copies every element of source, from sourceIndex on, into target at targetIndex.</summary>
        Friend Shared Sub CopyBlock(ByVal source As Object, ByVal target As Object, ByVal sourceIndex As Integer, ByVal targetIndex As Integer)
            ' Copies Length - sourceIndex elements: a source of 10 elements with sourceIndex 4
            ' copies 6; target needs room from targetIndex on, or ArgumentException is thrown.
            Array.Copy(DirectCast(source, Array), sourceIndex, DirectCast(target, Array), targetIndex, DirectCast(source, Array).Length - sourceIndex)
        End Sub

    End Class

#End Region

    Partial Friend NotInheritable Class Crc32Hasher

        Friend Shared Function IntToBytes(ByVal value As Integer) As Byte()
            ' Bytes come in machine order, which is little-endian on x86: 1 gives 01 00 00 00.
            Return BitConverter.GetBytes(value)
        End Function

        Friend Shared Function BytesToUInt32(ByVal bytes As Byte(), ByVal index As Integer) As UInteger
            ' Reads four bytes starting at index, so index + 4 must not exceed the array length.
            Return BitConverter.ToUInt32(bytes, index)
        End Function

        ''' <summary>Most significant byte first, so the hex of the bytes reads as the number.</summary>
        Friend Shared Function UIntToBytes(ByVal value As UInteger) As Byte()
            ' &H12345678 gives 12 34 56 78, the reverse of BitConverter's order on little-endian
            ' machines.
            Return New Byte() {CByte(value >> 24), CByte((value >> 16) And 255UI), CByte((value >> 8) And 255UI), CByte(value And 255UI)}
        End Function

        Friend Shared Function HashBytes(ByVal data As Object) As Object
            Return ComputeHash(data)
        End Function

        Friend Shared Function HashWithEncoding(ByVal str As Object, ByVal encoding As Object) As Object
            Return ComputeHashWithEncoding(str, encoding)
        End Function

        Friend Shared Function EncodeText(ByVal encoding As Object, ByVal str As Object) As Object
            ' The encoding must be an Encoding and str a String; any other type throws
            ' InvalidCastException.
            Return DirectCast(encoding, Encoding).GetBytes(DirectCast(str, String))
        End Function

        Friend Shared Function GetAsciiEncoding() As Object
            Return Encoding.ASCII
        End Function

        Friend Shared Function JoinStrings(ByVal first As Object, ByVal second As Object) As Object
            Return String.Concat(DirectCast(first, String), DirectCast(second, String))
        End Function

    End Class

End Class
End Namespace
