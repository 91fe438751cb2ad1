Imports System.ComponentModel
Imports System.Reflection
Imports App.Licensing
Imports App.Licensing2

''' <summary>
''' The licence check (LicenseChecker) and the licensing helpers of part 001. No key exists, so
''' every licence made here is refused; the refusals reach each rule with a test reference.
''' </summary>
Public Class LicenseCheckerTests
    Implements IDisposable

    ''' <summary>A context that hands GetLicense the licence text saved for the type.</summary>
    Private Class SavedKeyContext
        Inherits LicenseContext
        ''' <summary>
        ''' Returned as the saved licence key for any type, so Check can hand any text straight to
        ''' GetLicense.
        ''' </summary>
        Public Key As String
        Public Overrides Function GetSavedLicenseKey(ByVal type As Type, ByVal resourceAssembly As Assembly) As String
            Return Key
        End Function
    End Class

    ''' <summary>
    ''' Forty bytes, 1 to 40; the reference's payload, and the first line of each licence Body
    ''' builds.
    ''' </summary>
    Private ReadOnly payload As Byte() = Enumerable.Range(1, 40).Select(Function(i) CByte(i)).ToArray()
    ''' <summary>
    ''' Licence source that LicenseChecker uses in each test of this class.
    ''' </summary>
    Private ReadOnly reference As New AesStreamCipher.DelegateForwarders()
    ''' <summary>
    ''' Files placed in the base folder, deleted in Dispose.
    ''' </summary>
    Private ReadOnly made As New List(Of String)

    Public Sub New()
        ' The payload is set before the reference is installed, so every check sees the same bytes
        ' that Body writes.
        DirectCast(reference.Signature, AesStreamCipher.BlockComparer).Payload = payload
        LicenseChecker.LicenseSource = reference
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The static source is cleared, so other test classes see the checker without it.
        LicenseChecker.LicenseSource = Nothing
        For Each f As String In made
            File.Delete(f)
        Next
    End Sub

    ''' <summary>
    ''' Joins the name to the base folder and records the path before anything is written, so a
    ''' failing test still cleans up.
    ''' </summary>
    Private Function Folder(ByVal name As String) As String
        Dim p As String = AppDomain.CurrentDomain.BaseDirectory & name
        made.Add(p)
        Return p
    End Function

    Private Function Check(ByVal text As String) As License
        ' With allowExceptions False, a refusal returns Nothing instead of throwing.
        Return New LicenseChecker().GetLicense(New SavedKeyContext With {.Key = text}, GetType(LicenseCheckerTests), Nothing, False)
    End Function

    Private Function Body(ByVal ParamArray lines As String()) As String
        ' The payload in base64, a line feed, then the given lines joined by line feeds: Body("A",
        ' "B") gives the base64 text, LF, "A", LF, "B".
        Return Convert.ToBase64String(payload) & vbLf & String.Join(vbLf, lines)
    End Function

    <Fact>
    Public Sub ProgramRefusesALicenceFileMadeByBlockComparer()
        ' The program's own reference: no key, so the folder's licence file is refused.
        LicenseChecker.LicenseSource = Nothing
        ' A block with a new verifier writes the payload to the file named by string-table entry
        ' 1734.
        Dim block As New AesStreamCipher.BlockComparer(New AesStreamCipher.SignatureVerifier())
        block.Payload = payload
        block.SaveToFile(Folder(ResourceStrings.StringTable.GetString(1734)))
        ' With that file present, the host still reports that it is not licensed.
        Assert.False(AppHost.AppHostCore.Licensed)
        ' With allowExceptions True, the same refusal throws LicenseException.
        Assert.Throws(Of LicenseException)(Function() New LicenseChecker().GetLicense(LicenseManager.CurrentContext, GetType(LicenseCheckerTests), Nothing, True))
    End Sub

    ''' <summary>
    ''' Refused; reachedLock tells whether the key check passed so the hardware lock was tried
    ''' (the check then records this machine's fingerprint).
    ''' </summary>
    Private Sub Refused(ByVal text As String, ByVal reachedLock As Boolean)
        ' Static field where the checker records the fingerprint it computed; it is cleared first
        ' so a value left by an earlier check cannot count for this one.
        Dim machine As FieldInfo = GetType(LicenseChecker).GetField("FingerprintMachine", BindingFlags.NonPublic Or BindingFlags.Static)
        machine.SetValue(Nothing, Nothing)
        Assert.Null(Check(text))
        ' Expects the machine's hardware ID when the check reached the lock, and Nothing when it
        ' stopped earlier.
        Assert.Equal(If(reachedLock, AppHost.AppHostCore.GetHardwareId(), Nothing), machine.GetValue(Nothing))
    End Sub

    <Fact>
    Public Sub LicenceBytesAreRefusedByEachRule()
        ' Not base64 at all: refused before the lock.
        Refused("not a licence", False)
        ' Forty zero bytes: the right length but the wrong bytes.
        Refused(Convert.ToBase64String(New Byte(39) {}), False)
        ' The first 31 payload bytes only: too short.
        Refused(Convert.ToBase64String(payload.Take(31).ToArray()), False)
        ' The key check passes, so the lock is tried and refuses a machine code that does not
        ' match.
        Refused(Body("IsHardwareLocked=True", "LockOption1=True", "MachineCode=ZZZZ-ZZZZ-ZZZZ-ZZZZ"), True)
        ' An empty machine code is refused at the lock as well.
        Refused(Body("IsHardwareLocked=True", "MachineCode="), True)
        ' A hardware profile for another machine is refused at the lock.
        Refused(Body("IsHardwareLocked=True", "HardwareProfile=Machine|elsewhere"), True)
    End Sub

    <Fact>
    Public Sub NamedFileIsRefusedAndReleased()
        ' Giving the reference a file name makes the checker read that file, at the path built on
        ' the next line.
        reference.FileName = "named.lic"
        ' String-table entry 1594 followed by the reference's file name, inside the base folder.
        Dim p As String = Folder(ResourceStrings.StringTable.GetString(1594) & "named.lic")
        File.WriteAllText(p, Body("IsHardwareLocked=True", "LockOption2=True", "MachineCode=ZZZZZZZZZZZZZZZZ"))
        ' A Nothing context, so the licence comes from the named file rather than from a saved
        ' key.
        Assert.Null(New LicenseChecker().GetLicense(Nothing, GetType(LicenseCheckerTests), Nothing, False))
        ' Refused and released: the file can be opened for writing, which Load prevents.
        Using f As FileStream = File.Open(p, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
        End Using
        Dim held As New AesStreamCipher.DelegateForwarders()
        held.Load(p, "", reference)
        ' Load keeps the file open without sharing, so an exclusive open fails until Release.
        Assert.Throws(Of IOException)(Function() File.Open(p, FileMode.Open, FileAccess.ReadWrite, FileShare.None))
        held.Release()
    End Sub

    <Fact>
    Public Sub FolderSearchRefusesAProfileThatDiffers()
        ' Written under entry 1734 with no file name set on the reference, so the checker finds it
        ' in the folder; both profiles differ from this machine.
        File.WriteAllText(Folder(ResourceStrings.StringTable.GetString(1734)), Body("IsHardwareLocked=True", "HardwareProfile=Machine|elsewhere", "HardwareProfile=Adapter|none"))
        Assert.Null(New LicenseChecker().GetLicense(Nothing, GetType(LicenseCheckerTests), Nothing, False))
    End Sub

    <Fact>
    Public Sub PrepareLicenseStoreCreatesItsKeyAndFolderAndReturnsItsId()
        Dim id As String = LicenseChecker.PrepareLicenseStore()
        ' The store's id is expected to be non-empty.
        Assert.NotEqual("", id)
        ' Rebuilds the name PrepareLicenseStore uses: two string-table entries, then the hex
        ' CRC-32 of the decoded payload.
        Dim keyName As String = ResourceStrings.StringTable.GetString(20646) & ResourceStrings.StringTable.GetString(21688) & AesStreamCipher.Crc32Hasher.ToHexString(AesStreamCipher.DecodePayload(payload))
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(keyName)
            Assert.NotNull(key)
        End Using
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKey(keyName)
        ' False lets the LocalMachine delete pass when that key does not exist.
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKey(ResourceStrings.StringTable.GetString(20738) & ResourceStrings.StringTable.GetString(21688) & AesStreamCipher.DecodePayload(payload), False)
        ' Folder under common application data, named from a string-table entry and the hex hash
        ' of another entry joined to the decoded payload.
        Dim dir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & ResourceStrings.StringTable.GetString(20692) & AesStreamCipher.Crc32Hasher.ToHexString(AesStreamCipher.ComputeHash(ResourceStrings.StringTable.GetString(22140) & AesStreamCipher.DecodePayload(payload)))
        Assert.True(Directory.Exists(dir))
        ' Directory.Delete without recursion throws on a non-empty folder, so the test also
        ' expects the store to leave the folder empty.
        Directory.Delete(dir)
    End Sub

End Class

''' <summary>
''' Hardware-code builders, key-format checks and colour parsing in AesStreamCipher.ColorConverter,
''' plus the host's hardware ID.
''' </summary>
Public Class ColorConverterTests

    <Fact>
    Public Sub HardwareIdIs24HexCharactersStableAndFromThisMachine()
        Dim id As String = AppHost.AppHostCore.GetHardwareId()
        ' Exactly 24 upper-case hexadecimal digits.
        Assert.Matches("^[0-9A-F]{24}$", id)
        Assert.Equal(id, AppHost.AppHostCore.GetHardwareId())
        ' The host's ID equals BuildFromFlags with all four flags set, and differs when only the
        ' first flag is set.
        Assert.Equal(id, AesStreamCipher.BuildFromFlags(True, True, True, True))
        Assert.NotEqual(id, AesStreamCipher.BuildFromFlags(True, False, False, False))
        ' With the first and last flags set, the text form contains the machine name.
        Assert.Contains(Environment.MachineName, AesStreamCipher.ColorConverter.ForwardBoolsText(True, False, False, True))
    End Sub

    <Fact>
    Public Sub HardwareCodesAreStableBetweenCalls()
        ' Each builder with the flags (True, True, False, True), and the fingerprint, gathered
        ' twice and compared as whole arrays.
        Dim codes As Func(Of String()) = Function() New String() {
            AesStreamCipher.ColorConverter.BuildGroupedKey(True, True, False, True),
            AesStreamCipher.ColorConverter.BuildSegmentedCode(True, True, False, True),
            AesStreamCipher.ColorConverter.BuildHyphenatedCode(True, True, False, True),
            AesStreamCipher.ColorConverter.CreateFromFlags(True, True, False, True),
            AesStreamCipher.ColorConverter.CreateFromFlagsAlt(True, True, False, True),
            AesStreamCipher.ColorConverter.ForwardFlagsValue(True, True, False, True),
            AesStreamCipher.ColorConverter.GetMachineFingerprint()}
        Assert.Equal(codes(), codes())
        ' The two CreateFromFlags variants give different codes for the same flags.
        Assert.NotEqual(AesStreamCipher.ColorConverter.CreateFromFlags(True, True, False, True), AesStreamCipher.ColorConverter.CreateFromFlagsAlt(True, True, False, True))
    End Sub

    <Fact>
    Public Sub ValidateKeyFormatAppliesItsLengthRuleAndGroupChecks()
        ' Separator from entry 1566, placed between four groups of four characters.
        Dim sep As String = ResourceStrings.StringTable.GetString(1566)
        Dim key As String = "abcd" & sep & "EFGH" & sep & "IJKL" & sep & "MNOP"
        Assert.False(AesStreamCipher.ColorConverter.ValidateKeyFormat(Nothing, False, False, False, False))
        ' Nothing and a 15-character string are both refused.
        Assert.False(AesStreamCipher.ColorConverter.ValidateKeyFormat("ABCDEFGHIJKLMNO", False, False, False, False))
        Assert.True(AesStreamCipher.ColorConverter.ValidateKeyFormat(key, False, False, False, False))
        ' The key passes with no flag set, but each of the four flags on its own makes it fail.
        Assert.False(AesStreamCipher.ColorConverter.ValidateKeyFormat(key, True, False, False, False))
        Assert.False(AesStreamCipher.ColorConverter.ValidateKeyFormat(key, False, True, False, False))
        Assert.False(AesStreamCipher.ColorConverter.ValidateKeyFormat(key, False, False, True, False))
        Assert.False(AesStreamCipher.ColorConverter.ValidateKeyFormat(key, False, False, False, True))
        ' The codes were collected once; a further call leaves them as they were.
        Dim prefix As FieldInfo = GetType(AesStreamCipher.ColorConverter).GetField("_expectedPrefix", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim before As Object = prefix.GetValue(Nothing)
        AesStreamCipher.ColorConverter.CollectHardwareIds()
        Assert.Same(before, prefix.GetValue(Nothing))
    End Sub

    <Fact>
    Public Sub ParseColorReadsThreeFieldsAndThrowsAsDocumented()
        ' Nine digits read as three-digit red, green and blue: "255000128" gives 255, 0, 128.
        Assert.Equal(Drawing.Color.FromArgb(255, 0, 128), AesStreamCipher.ColorConverter.ParseColor("255000128"))
        ' Eight digits, a field above 255, and a letter each throw the exception named.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() AesStreamCipher.ColorConverter.ParseColor("25500012"))
        Assert.Throws(Of OverflowException)(Function() AesStreamCipher.ColorConverter.ParseColor("256000000"))
        Assert.Throws(Of FormatException)(Function() AesStreamCipher.ColorConverter.ParseColor("2x5000000"))
    End Sub

End Class

''' <summary>
''' CRC-32 lookup table, polynomial and hashing helpers in AesStreamCipher.Crc32Hasher.
''' </summary>
Public Class Crc32HasherTests

    <Fact>
    Public Sub ComputesCrc32()
        ' Builds the lookup table, which must exist before any hash, as the next test shows.
        AesStreamCipher.Crc32Hasher.AppendDefaultPolynomial()
        ' "123456789" gives the standard CRC-32 check value CBF43926, most significant byte first.
        Assert.Equal(New Byte() {&HCB, &HF4, &H39, &H26}, AesStreamCipher.Crc32Hasher.ComputeHashOfText("123456789"))
        ' Empty input gives four zero bytes.
        Assert.Equal(New Byte() {0, 0, 0, 0}, AesStreamCipher.Crc32Hasher.ComputeHash(New Byte() {}))
        ' ComputeHashWithEncoding matches hashing the bytes of the same text in that encoding.
        Assert.Equal(AesStreamCipher.Crc32Hasher.ComputeHash(Text.Encoding.Unicode.GetBytes("123456789")), AesStreamCipher.Crc32Hasher.ComputeHashWithEncoding("123456789", Text.Encoding.Unicode))
        ' Only the first build counts.
        AesStreamCipher.Crc32Hasher.AppendInt(5)
        ' The polynomial stays at the reflected standard &HEDB88320 after AppendInt(5).
        Assert.Equal(&HEDB88320UI, AesStreamCipher.Crc32Hasher.Polynomial)
    End Sub

    <Fact>
    Public Sub ComputeHashThrowsBeforeTheTableIsBuilt()
        ' Non-public static flag, saved and set False to act as an unbuilt table, then restored in
        ' Finally so other tests keep the built table.
        Dim ready As FieldInfo = GetType(AesStreamCipher.Crc32Hasher).GetField("_tableReady", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim was As Object = ready.GetValue(Nothing)
        ready.SetValue(Nothing, False)
        Try
            ' Both ComputeHash and ToHexString throw InvalidOperationException while the flag is
            ' False.
            Assert.Throws(Of InvalidOperationException)(Function() AesStreamCipher.Crc32Hasher.ComputeHash(New Byte() {1}))
            Assert.Throws(Of InvalidOperationException)(Function() AesStreamCipher.Crc32Hasher.ToHexString("1"))
        Finally
            ready.SetValue(Nothing, was)
        End Try
    End Sub

End Class

''' <summary>
''' Round trips and failure fallbacks of the AesStreamCipher encryption helpers.
''' </summary>
Public Class AesStreamCipherTests

    ''' <summary>A cipher with its four key and IV texts set (16 characters each).</summary>
    Private Shared Function Keyed() As AesStreamCipher
        Dim cipher As New AesStreamCipher()
        ' Each non-public text field gets eight characters of its own name plus "12345678":
        ' "_keyHexText" gives "keyHexTe12345678", 16 characters.
        For Each name As String In {"_primaryHexText", "_alternateHexText", "_keyHexText", "_ivHexText"}
            GetType(AesStreamCipher).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(cipher, name.Substring(1, 8) & "12345678")
        Next
        Return cipher
    End Function

    <Fact>
    Public Sub EncryptAndDecryptHelpersRoundTrip()
        Dim cipher As AesStreamCipher = Keyed()
        Dim plain As Byte() = Text.Encoding.UTF8.GetBytes("licence payload")
        ' A 32-byte key of sevens.
        Dim key As Byte() = Enumerable.Repeat(CByte(7), 32).ToArray()
        ' EncryptStream and then TransformBytes with the same key give back the plain bytes.
        Assert.Equal(plain, cipher.TransformBytes(cipher.EncryptStream(New MemoryStream(plain), key), key))
        ' Each pair of helpers is tried with the primary text (False) and with the alternate text
        ' (True).
        For Each alternate As Boolean In {False, True}
            Assert.Equal(plain, cipher.TransformWithKey(New MemoryStream(cipher.EncryptWithByteKey(New MemoryStream(plain), key, alternate)), key, alternate))
            ' The output of DecryptWithHexKey fed to TransformStream gives back the plain bytes.
            Assert.Equal(plain, cipher.TransformStream(New MemoryStream(cipher.DecryptWithHexKey(New MemoryStream(plain), alternate)), alternate))
            ' EncryptToStream yields the same bytes as DecryptWithHexKey for the same input.
            Assert.Equal(cipher.DecryptWithHexKey(New MemoryStream(plain), alternate), cipher.EncryptToStream(New MemoryStream(plain), alternate).ToArray())
        Next
    End Sub

    <Fact>
    Public Sub HelpersReturnTheirFallbackOnFailure()
        ' No key texts are set, so each helper fails inside.
        Dim unkeyed As New AesStreamCipher()
        ' The byte-array helpers fall back to an array holding a single zero byte.
        Assert.Equal(New Byte(0) {}, unkeyed.EncryptStream(New MemoryStream(New Byte() {1}), New Byte(31) {}))
        Assert.Equal(New Byte(0) {}, unkeyed.DecryptWithHexKey(New MemoryStream(New Byte() {1}), False))
        ' EncryptToStream falls back to Nothing.
        Assert.Null(unkeyed.EncryptToStream(New MemoryStream(New Byte() {1}), False))
        ' Three bytes that a keyed cipher cannot decrypt also give the single-zero fallback.
        Assert.Equal(New Byte(0) {}, Keyed().TransformWithKey(New MemoryStream(New Byte() {1, 2, 3}), New Byte(31) {}, False))
    End Sub

End Class

''' <summary>
''' Ordering, indexing and refusals of AesStreamCipher.OrderedMap.
''' </summary>
Public Class OrderedMapTests

    ''' <summary>
    ''' Lists the entries once with For Each and once through IDictionaryEnumerator, checks the two
    ''' agree, then returns the list.
    ''' </summary>
    Private Shared Function Keys(ByVal map As AesStreamCipher.OrderedMap) As String
        Dim text As String = ""
        For Each entry As DictionaryEntry In map
            text &= entry.Key & "=" & entry.Value & " "
        Next
        Dim walk As IDictionaryEnumerator = DirectCast(map, IDictionary).GetEnumerator()
        Dim again As String = ""
        While walk.MoveNext()
            again &= walk.Key & "=" & walk.Value & " "
        End While
        Assert.Equal(text, again)
        Return text.Trim()
    End Function

    <Fact>
    Public Sub KeepsInsertionOrder()
        Dim map As New AesStreamCipher.OrderedMap()
        map.Add("b", 1)
        map.Add("a", 2)
        map.Insert(0, "c", 3)
        ' Index 3 equals the count after three entries, so d is appended at the end.
        map.Insert(3, "d", 4)
        map("a") = 5
        ' Assigning an existing key keeps its place; assigning a new key appends it.
        map("e") = 6
        Assert.Equal("c=3 b=1 a=5 d=4 e=6", Keys(map))
        map.Remove("b")
        ' After removing b the order is c a d e; removing index 0 drops c.
        map.RemoveAt2(0)
        ' Index 1 is now d, whose value becomes 7.
        map.SetEntryAt(1, 7)
        Assert.Equal("a=5 d=7 e=6", Keys(map))
        Assert.Equal(7, map("d"))
        ' Keys come back in the same order as the entries.
        Assert.Equal(New Object() {"a", "d", "e"}, map.Keys.Cast(Of Object)().ToArray())
    End Sub

    <Fact>
    Public Sub RefusesBadIndexesAndDuplicates()
        Dim map As New AesStreamCipher.OrderedMap()
        map.Add("a", 1)
        Assert.Throws(Of ArgumentException)(Sub() map.Add("a", 2))
        ' With one entry, index 2 is beyond the count, so Insert refuses it; only index 0 or 1 is
        ' allowed.
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() map.Insert(2, "b", 2))
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() map.RemoveAt2(1))
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() map.SetEntryAt(-1, 2))
        ' None of the refused calls changed the map.
        Assert.Equal(1, map.Count)
    End Sub

End Class

''' <summary>
''' Output of AesStreamCipher.LineWriter, and the saving and signature checks of
''' AesStreamCipher.BlockComparer.
''' </summary>
Public Class LineWriterAndBlockComparerTests

    <Fact>
    Public Sub LineWriterWritesLinesAndRefusesAfterClose()
        Dim stream As New MemoryStream()
        Dim writer As New AesStreamCipher.LineWriter(stream)
        writer.Open()
        writer.WriteLine("first")
        writer.WriteLine(Nothing)
        writer.Dispose()
        ' Empty pieces are kept, so blank lines are counted.
        Dim lines As String() = Text.Encoding.UTF8.GetString(stream.ToArray()).Split({Environment.NewLine}, StringSplitOptions.None)
        ' The output opens with a line break, then comes a tab, entry 1312 and "first", then two
        ' empty pieces; the Nothing line adds no text.
        Assert.Equal(New String() {"", vbTab & ResourceStrings.StringTable.GetString(1312) & "first", "", ""}, lines)
        ' Writing after Dispose throws ObjectDisposedException.
        Assert.Throws(Of ObjectDisposedException)(Sub() writer.WriteLine("late"))
    End Sub

    <Fact>
    Public Sub BlockComparerSavesItsPayloadAndLabelAndVerifies()
        Dim file As String = Path.GetTempFileName()
        Dim block As New AesStreamCipher.BlockComparer(New AesStreamCipher.SignatureVerifier())
        block.Payload = New Byte() {1, 2, 3}
        block.SaveToFile(file)
        ' Base64 of the payload, "AQID" for bytes 1, 2, 3, followed by entry 1478.
        Assert.Equal("AQID" & ResourceStrings.StringTable.GetString(1478), IO.File.ReadAllText(file))
        Assert.Equal(IO.File.ReadAllText(file), block.ToString())
        ' The signed string is the saved text followed by the verifier's RSA key as XML.
        Assert.StartsWith(block.ToString() & "<RSAKeyValue>", block.BuildSignedString())
        IO.File.Delete(file)

        ' The verifier takes a key as XML: a signature made with it checks, a changed one does not.
        Using signer As New Security.Cryptography.RSACryptoServiceProvider(1024)
            ' Only the public part of the key is loaded into the verifier.
            block.Verifier.FromXmlString(signer.ToXmlString(False))
            ' Signed with the private key over a SHA-256 hash.
            Dim signature As Byte() = signer.SignData(block.Payload, "SHA256")
            Assert.True(AesStreamCipher.BlockComparer.TryVerify(block.Verifier, block.Payload, signature))
            ' Flipping the lowest bit of the first byte is enough to make the check fail.
            signature(0) = CByte(signature(0) Xor 1)
            Assert.False(AesStreamCipher.BlockComparer.TryVerify(block.Verifier, block.Payload, signature))
            ' A Nothing verifier gives False rather than an exception.
            Assert.False(AesStreamCipher.BlockComparer.TryVerify(Nothing, block.Payload, signature))
        End Using
    End Sub

End Class
