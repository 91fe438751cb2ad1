' Checks a license file against a key template, either at one derived path or by searching a
' folder for matching files. Each candidate is loaded with the template's cipher key, and its
' signature bytes must match the template's. If the license is hardware-locked, its machine code
' must match one of several computed fingerprints, or its stored hardware profile must match the
' current machine record by record. On success the previous ActiveFile is closed and replaced by
' the loaded file, and ActivationState is reread from that file's path, with errors from that read
' ignored.
Imports System
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.IO
Imports System.Web

Imports System.Management
Imports System.Drawing


Imports System.Text
Imports System.Data


Imports System.Data.SqlClient
Imports System.Math

Namespace App.Licensing
Partial Class LicenseChecker
    Inherits System.ComponentModel.LicenseProvider

    ''' <summary>
    ''' Key supplies FileName, CipherKey and the expected Signature, and copyFille is the folder to
    ''' look in. Returns True once a file passes every check. The Fingerprint* fields, ActiveFile
    ''' and ActivationState are class state set as side effects, and the fingerprint fields stay set
    ''' even when the check then fails.
    ''' </summary>
    Private Function ValidateLicense(ByVal Key As App.Licensing2.AesStreamCipher.DelegateForwarders, ByVal copyFille As String) As Boolean
        Dim loadedKey As App.Licensing2.AesStreamCipher.DelegateForwarders
        Dim signatureMatches As Boolean
        Dim index As Integer

        ' A non-empty FileName that does not contain resource string 22222 names one file
        ' directly. An empty name, or one containing that string, goes to the folder search at
        ' 160, which uses the name as a search pattern.
        If DirectCast(Key.FileName, String).Length > 0 AndAlso DirectCast(Key.FileName, String).IndexOf(ResourceStrings.StringTable.GetString(22222)) < 0 Then
            ' The full path is the folder, resource string 1594 and the file name joined in that
            ' order; the same join is repeated at 35 and 79. A missing file returns False without
            ' loading anything.
            If System.IO.File.Exists(copyFille & ResourceStrings.StringTable.GetString(1594) & DirectCast(Key.FileName, String)) = True Then


                Try

                    ' A fresh object is made on each call. It becomes ActiveFile only on success,
                    ' and the explicit rejection paths close it before returning.
                    loadedKey = New App.Licensing2.AesStreamCipher.DelegateForwarders
                    ' The template Key is passed in as well as its CipherKey. Any exception from
                    ' Load or from the checks below reaches the Catch at 151, which returns False.
                    loadedKey.Load(copyFille & ResourceStrings.StringTable.GetString(1594) & DirectCast(Key.FileName, String), Key.CipherKey, Key)

                    signatureMatches = True
                    ' The loop runs over the loaded signature's length and indexes the template's
                    ' payload with the same index. Extra template bytes are never compared, and a
                    ' template payload shorter than the loaded one throws, which becomes False.
                    ' Every byte is checked, with no early exit; one mismatch is enough to clear
                    ' the flag.
                    For index = 0 To DirectCast(loadedKey.Signature, App.Licensing2.AesStreamCipher.BlockComparer).Payload.Length - 1
                        If DirectCast(loadedKey.Signature, App.Licensing2.AesStreamCipher.BlockComparer).Payload(index) <> DirectCast(Key.Signature, App.Licensing2.AesStreamCipher.BlockComparer).Payload(index) Then
                            signatureMatches = False
                        End If
                    Next

                    ' A loaded payload under 32 bytes is rejected even if every byte matched. An
                    ' empty payload would otherwise pass, because the loop above makes zero
                    ' passes.
                    If DirectCast(loadedKey.Signature, App.Licensing2.AesStreamCipher.BlockComparer).Payload.Length < 32 Then
                        signatureMatches = False
                    End If

                    If signatureMatches = False Then
                        loadedKey.Close()
                        Return False
                    End If


                    ' A license that is not hardware-locked skips all machine checks and is
                    ' accepted at 140.
                    If loadedKey.IsHardwareLocked = True Then

                        ' GetMachineFingerprint takes no inputs, while each of the next seven
                        ' fingerprints is built from the loaded file's four lock options. The
                        ' whole set is computed again for every file checked.
                        FingerprintMachine = App.Licensing2.AesStreamCipher.ColorConverter.GetMachineFingerprint()
                        FingerprintVolume = App.Licensing2.AesStreamCipher.ColorConverter.BuildGroupedKey(loadedKey.LockOption1, loadedKey.LockOption2, loadedKey.LockOption3, loadedKey.LockOption4)
                        FingerprintBoard = App.Licensing2.AesStreamCipher.ColorConverter.BuildSegmentedCode(loadedKey.LockOption1, loadedKey.LockOption2, loadedKey.LockOption3, loadedKey.LockOption4)
                        FingerprintProcessor = App.Licensing2.AesStreamCipher.ColorConverter.BuildHyphenatedCode(loadedKey.LockOption1, loadedKey.LockOption2, loadedKey.LockOption3, loadedKey.LockOption4)
                        FingerprintMemory = App.Licensing2.AesStreamCipher.ColorConverter.ForwardBoolsText(loadedKey.LockOption1, loadedKey.LockOption2, loadedKey.LockOption3, loadedKey.LockOption4)
                        FingerprintAdapter = App.Licensing2.AesStreamCipher.ColorConverter.CreateFromFlagsAlt(loadedKey.LockOption1, loadedKey.LockOption2, loadedKey.LockOption3, loadedKey.LockOption4)
                        FingerprintUser = App.Licensing2.AesStreamCipher.ColorConverter.ForwardFlagsValue(loadedKey.LockOption1, loadedKey.LockOption2, loadedKey.LockOption3, loadedKey.LockOption4)
                        FingerprintSession = App.Licensing2.AesStreamCipher.ColorConverter.CreateFromFlags(loadedKey.LockOption1, loadedKey.LockOption2, loadedKey.LockOption3, loadedKey.LockOption4)
                        ' When the default text equals resource string 9512, the user fingerprint
                        ' stands in for it, so the match at 71 compares that fingerprint twice.
                        ActiveFingerprint = App.Licensing2.AesStreamCipher.ColorConverter.GetDefaultText()
                        If DirectCast(ActiveFingerprint, String) = ResourceStrings.StringTable.GetString(9512) Then
                            ActiveFingerprint = FingerprintUser
                        End If

                        ' Three cases follow. With no stored profile, a non-empty machine code
                        ' must match. With a profile and a non-empty machine code, the same match
                        ' is used and the profile is ignored. With a profile and an empty machine
                        ' code, the profile is compared record by record.
                        If loadedKey.HardwareProfile Is Nothing Then
                            If DirectCast(loadedKey.MachineCode, String).Length > 0 Then
                                ' ValidateKeyFormat is tried first. After it come exact text
                                ' comparisons of the machine code against nine fingerprints, and
                                ' OrElse stops at the first that succeeds.
                                If App.Licensing2.AesStreamCipher.ColorConverter.ValidateKeyFormat(loadedKey.MachineCode, loadedKey.LockOption1, loadedKey.LockOption2, loadedKey.LockOption3, loadedKey.LockOption4) OrElse FingerprintMachine.ToString = loadedKey.MachineCode.ToString OrElse FingerprintVolume.ToString = loadedKey.MachineCode.ToString OrElse FingerprintBoard.ToString = loadedKey.MachineCode.ToString OrElse FingerprintProcessor.ToString = loadedKey.MachineCode.ToString OrElse FingerprintMemory.ToString = loadedKey.MachineCode.ToString OrElse FingerprintAdapter.ToString = loadedKey.MachineCode.ToString OrElse FingerprintUser.ToString = loadedKey.MachineCode.ToString OrElse FingerprintSession.ToString = loadedKey.MachineCode.ToString OrElse ActiveFingerprint.ToString = loadedKey.MachineCode.ToString Then

                                    ' The old file is closed before the reference is overwritten,
                                    ' so a replaced file is not left open.
                                    If Me.ActiveFile IsNot Nothing Then
                                        DirectCast(Me.ActiveFile, App.Licensing2.AesStreamCipher.DelegateForwarders).Close()
                                    End If

                                    Me.ActiveFile = loadedKey
                                    ' A failed activation-state read still accepts the license.
                                    ' ActivationState then keeps whatever value it held before.
                                    Try
                                        ActivationState = ReadActivationState(copyFille & ResourceStrings.StringTable.GetString(1594) & DirectCast(Key.FileName, String))
                                    Catch
                                    End Try

                                    Return True

                                End If
                                ' The machine code is present but matches nothing, so the file is
                                ' closed and rejected.
                                loadedKey.Close()
                                Return False
                            End If
                            ' With no hardware profile and an empty machine code there is nothing
                            ' to match against, so the file is rejected.
                            loadedKey.Close()
                            Return False
                        Else
                            ' Here a stored profile exists, but a non-empty machine code takes
                            ' priority over it and is matched exactly as at 71.
                            If DirectCast(loadedKey.MachineCode, String).Length > 0 Then
                                If App.Licensing2.AesStreamCipher.ColorConverter.ValidateKeyFormat(loadedKey.MachineCode, loadedKey.LockOption1, loadedKey.LockOption2, loadedKey.LockOption3, loadedKey.LockOption4) OrElse FingerprintMachine.ToString = loadedKey.MachineCode.ToString OrElse FingerprintVolume.ToString = loadedKey.MachineCode.ToString OrElse FingerprintBoard.ToString = loadedKey.MachineCode.ToString OrElse FingerprintProcessor.ToString = loadedKey.MachineCode.ToString OrElse FingerprintMemory.ToString = loadedKey.MachineCode.ToString OrElse FingerprintAdapter.ToString = loadedKey.MachineCode.ToString OrElse FingerprintUser.ToString = loadedKey.MachineCode.ToString OrElse FingerprintSession.ToString = loadedKey.MachineCode.ToString OrElse ActiveFingerprint.ToString = loadedKey.MachineCode.ToString Then

                                    If Me.ActiveFile IsNot Nothing Then
                                        DirectCast(Me.ActiveFile, App.Licensing2.AesStreamCipher.DelegateForwarders).Close()
                                    End If

                                    Me.ActiveFile = loadedKey
                                    Try
                                        ActivationState = ReadActivationState(copyFille & ResourceStrings.StringTable.GetString(1594) & DirectCast(Key.FileName, String))
                                    Catch
                                    End Try
                                    Return True
                                End If
                                loadedKey.Close()
                                Return False
                            Else
                                ' The current machine's profile is read fresh on each call. Record
                                ' counts must be equal before any record is compared, so an extra
                                ' or missing record fails at once.
                                Dim currentHardware As App.Licensing2.AesStreamCipher.TextSink = App.Licensing2.AesStreamCipher.ReadHardwareProfile()
                                If currentHardware.GetRecords().Count <> DirectCast(loadedKey.HardwareProfile, App.Licensing2.AesStreamCipher.TextSink).GetRecords().Count Then
                                    loadedKey.Close()
                                    Return False
                                End If

                                ' Records are paired by position, not by name, so the same records
                                ' in a different order fail the name check at 122.
                                For recordIndex As Integer = 0 To currentHardware.GetRecords().Count - 1
                                    Dim currentRecord As App.Licensing2.AesStreamCipher.RecordReader = currentHardware.GetRecords().GetRecord(recordIndex)
                                    Dim storedRecord As App.Licensing2.AesStreamCipher.RecordReader = DirectCast(loadedKey.HardwareProfile, App.Licensing2.AesStreamCipher.TextSink).GetRecords().GetRecord(recordIndex)
                                    If currentRecord.GetFieldCount() <> storedRecord.GetFieldCount() Then
                                        loadedKey.Close()
                                        Return False
                                    End If
                                    ' Names are compared after trimming, so " Disk" and "Disk"
                                    ' count as equal.
                                    If currentRecord.Name.Trim().ToString() <> storedRecord.Name.Trim().ToString() Then
                                        loadedKey.Close()
                                        Return False
                                    End If
                                    For fieldIndex As Integer = 0 To currentRecord.GetFieldCount() - 1
                                        ' A field whose value is Nothing on either side is
                                        ' skipped, not treated as a mismatch. For example, stored
                                        ' Nothing against current "ABC" passes.
                                        If currentRecord.GetField(fieldIndex).GetValue() IsNot Nothing AndAlso storedRecord.GetField(fieldIndex).GetValue() IsNot Nothing Then
                                            ' Values are trimmed before comparing, so stored "
                                            ' 1234 " matches current "1234".
                                            If currentRecord.GetField(fieldIndex).GetValue().Trim().ToString() <> storedRecord.GetField(fieldIndex).GetValue().Trim().ToString() Then
                                                loadedKey.Close()
                                                Return False
                                            End If
                                        End If
                                    Next
                                Next
                            End If
                        End If


                    End If
                    ' Reached when the license is not hardware-locked, or when every profile
                    ' record and field matched.
                    If Me.ActiveFile IsNot Nothing Then
                        DirectCast(Me.ActiveFile, App.Licensing2.AesStreamCipher.DelegateForwarders).Close()
                    End If

                    Me.ActiveFile = loadedKey
                    Try
                        ActivationState = ReadActivationState(copyFille & ResourceStrings.StringTable.GetString(1594) & DirectCast(Key.FileName, String))
                    Catch
                    End Try

                    Return True
                Catch
                    Return False
                End Try

            Else
                ' The named file does not exist under the folder.
                Return False
            End If

        Else
            ' Resource string 1734 is the default pattern. A non-empty FileName, here one
            ' containing string 22222, replaces it.
            Dim searchPattern As String = ResourceStrings.StringTable.GetString(1734)
            If DirectCast(Key.FileName, String).Length > 0 Then
                searchPattern = DirectCast(Key.FileName, String)
            End If
            Dim licenseFiles As String()
            ' This call sits outside any Try, so a failure to list the folder propagates to the
            ' caller.
            licenseFiles = Directory.GetFiles(copyFille, searchPattern)

            ' Files are tried in the order GetFiles returns them, and the first one accepted wins.
            ' A bad signature or an exception moves on to the next file, but a hardware mismatch
            ' returns False for the whole search without trying the rest.
            For fileIndex As Integer = 0 To licenseFiles.Length - 1
                Try
                    Dim candidate As App.Licensing2.AesStreamCipher.DelegateForwarders
                    candidate = New App.Licensing2.AesStreamCipher.DelegateForwarders
                    ' Each candidate is loaded with the same template cipher key and template.
                    candidate.Load(licenseFiles(fileIndex), Key.CipherKey, Key)

                    Dim candidateMatches As Boolean
                    candidateMatches = True
                    ' The comparison here runs over the candidate's length. A shorter template
                    ' payload throws, and the Catch at 285 moves on to the next file.
                    For byteIndex As Integer = 0 To DirectCast(candidate.Signature, App.Licensing2.AesStreamCipher.BlockComparer).Payload.Length - 1
                        If DirectCast(Key.Signature, App.Licensing2.AesStreamCipher.BlockComparer).Payload(byteIndex) <> DirectCast(candidate.Signature, App.Licensing2.AesStreamCipher.BlockComparer).Payload(byteIndex) Then
                            candidateMatches = False
                        End If
                    Next

                    ' As for the direct path, a payload under 32 bytes is never accepted.
                    If DirectCast(candidate.Signature, App.Licensing2.AesStreamCipher.BlockComparer).Payload.Length < 32 Then
                        candidateMatches = False
                    End If

                    If candidateMatches = False Then
                        candidate.Close()
                        ' Only a signature failure skips to the next file; the hardware checks
                        ' below end the search instead.
                        Continue For
                    End If

                    ' The checks from here mirror the direct path, but use the candidate's own
                    ' lock options.
                    If candidate.IsHardwareLocked = True Then

                        ' The fingerprint fields are overwritten for each candidate that reaches
                        ' this point, so after the search they hold the values from the last such
                        ' file.
                        FingerprintMachine = App.Licensing2.AesStreamCipher.ColorConverter.GetMachineFingerprint()
                        FingerprintVolume = App.Licensing2.AesStreamCipher.ColorConverter.BuildGroupedKey(candidate.LockOption1, candidate.LockOption2, candidate.LockOption3, candidate.LockOption4)
                        FingerprintBoard = App.Licensing2.AesStreamCipher.ColorConverter.BuildSegmentedCode(candidate.LockOption1, candidate.LockOption2, candidate.LockOption3, candidate.LockOption4)
                        FingerprintProcessor = App.Licensing2.AesStreamCipher.ColorConverter.BuildHyphenatedCode(candidate.LockOption1, candidate.LockOption2, candidate.LockOption3, candidate.LockOption4)
                        FingerprintMemory = App.Licensing2.AesStreamCipher.ColorConverter.ForwardBoolsText(candidate.LockOption1, candidate.LockOption2, candidate.LockOption3, candidate.LockOption4)
                        FingerprintAdapter = App.Licensing2.AesStreamCipher.ColorConverter.CreateFromFlagsAlt(candidate.LockOption1, candidate.LockOption2, candidate.LockOption3, candidate.LockOption4)
                        FingerprintUser = App.Licensing2.AesStreamCipher.ColorConverter.ForwardFlagsValue(candidate.LockOption1, candidate.LockOption2, candidate.LockOption3, candidate.LockOption4)
                        FingerprintSession = App.Licensing2.AesStreamCipher.ColorConverter.CreateFromFlags(candidate.LockOption1, candidate.LockOption2, candidate.LockOption3, candidate.LockOption4)
                        ActiveFingerprint = App.Licensing2.AesStreamCipher.ColorConverter.GetDefaultText()
                        ' The same resource string 9512 substitution as at 65 applies here.
                        If DirectCast(ActiveFingerprint, String) = ResourceStrings.StringTable.GetString(9512) Then
                            ActiveFingerprint = FingerprintUser
                        End If

                        ' The three cases match those at 69: with no profile the machine code must
                        ' match, a machine code beats a profile, and otherwise the profile is
                        ' compared.
                        If candidate.HardwareProfile Is Nothing Then
                            If DirectCast(candidate.MachineCode, String).Length > 0 Then
                                ' The match rule is the same as at 71: format validation first,
                                ' then exact text equality against nine fingerprints.
                                If App.Licensing2.AesStreamCipher.ColorConverter.ValidateKeyFormat(candidate.MachineCode, candidate.LockOption1, candidate.LockOption2, candidate.LockOption3, candidate.LockOption4) OrElse FingerprintMachine.ToString = candidate.MachineCode.ToString OrElse FingerprintVolume.ToString = candidate.MachineCode.ToString OrElse FingerprintBoard.ToString = candidate.MachineCode.ToString OrElse FingerprintProcessor.ToString = candidate.MachineCode.ToString OrElse FingerprintMemory.ToString = candidate.MachineCode.ToString OrElse FingerprintAdapter.ToString = candidate.MachineCode.ToString OrElse FingerprintUser.ToString = candidate.MachineCode.ToString OrElse FingerprintSession.ToString = candidate.MachineCode.ToString OrElse ActiveFingerprint.ToString = candidate.MachineCode.ToString Then

                                    ' The previously active file is closed before the reference is
                                    ' replaced.
                                    If Me.ActiveFile IsNot Nothing Then
                                        DirectCast(Me.ActiveFile, App.Licensing2.AesStreamCipher.DelegateForwarders).Close()
                                    End If

                                    Me.ActiveFile = candidate
                                    Try
                                        ' The activation state comes from the matched file's full
                                        ' path as returned by GetFiles, not from a rebuilt path.
                                        ActivationState = ReadActivationState(licenseFiles(fileIndex))
                                    Catch
                                    End Try

                                    Return True
                                End If
                                candidate.Close()
                                ' A hardware-locked candidate whose machine code matches nothing
                                ' ends the search with False, even if later files might match.
                                Return False
                            End If
                            candidate.Close()
                            ' An empty machine code with no profile also ends the search.
                            Return False
                        Else

                            ' A stored profile is present, but a non-empty machine code is still
                            ' matched first and the profile is then ignored.
                            If DirectCast(candidate.MachineCode, String).Length > 0 Then
                                If App.Licensing2.AesStreamCipher.ColorConverter.ValidateKeyFormat(candidate.MachineCode, candidate.LockOption1, candidate.LockOption2, candidate.LockOption3, candidate.LockOption4) OrElse FingerprintMachine.ToString = candidate.MachineCode.ToString OrElse FingerprintVolume.ToString = candidate.MachineCode.ToString OrElse FingerprintBoard.ToString = candidate.MachineCode.ToString OrElse FingerprintProcessor.ToString = candidate.MachineCode.ToString OrElse FingerprintMemory.ToString = candidate.MachineCode.ToString OrElse FingerprintAdapter.ToString = candidate.MachineCode.ToString OrElse FingerprintUser.ToString = candidate.MachineCode.ToString OrElse FingerprintSession.ToString = candidate.MachineCode.ToString OrElse ActiveFingerprint.ToString = candidate.MachineCode.ToString Then


                                    If Me.ActiveFile IsNot Nothing Then
                                        DirectCast(Me.ActiveFile, App.Licensing2.AesStreamCipher.DelegateForwarders).Close()
                                    End If

                                    Me.ActiveFile = candidate
                                    Try
                                        ActivationState = ReadActivationState(licenseFiles(fileIndex))
                                    Catch
                                    End Try
                                    Return True
                                End If
                                candidate.Close()
                                Return False
                            Else
                                ' The current profile is read again for this candidate and must
                                ' have the same number of records as the stored one.
                                Dim currentHardware As App.Licensing2.AesStreamCipher.TextSink = App.Licensing2.AesStreamCipher.ReadHardwareProfile()
                                If currentHardware.GetRecords().Count <> DirectCast(candidate.HardwareProfile, App.Licensing2.AesStreamCipher.TextSink).GetRecords().Count Then
                                    candidate.Close()
                                    Return False
                                End If

                                ' Records are paired by index; a field count or trimmed name that
                                ' differs ends the whole search.
                                For recordIndex As Integer = 0 To currentHardware.GetRecords().Count - 1
                                    Dim currentRecord As App.Licensing2.AesStreamCipher.RecordReader = currentHardware.GetRecords().GetRecord(recordIndex)
                                    Dim storedRecord As App.Licensing2.AesStreamCipher.RecordReader = DirectCast(candidate.HardwareProfile, App.Licensing2.AesStreamCipher.TextSink).GetRecords().GetRecord(recordIndex)
                                    If currentRecord.GetFieldCount() <> storedRecord.GetFieldCount() Then
                                        candidate.Close()
                                        Return False
                                    End If
                                    If currentRecord.Name.Trim().ToString() <> storedRecord.Name.Trim().ToString() Then
                                        candidate.Close()
                                        Return False
                                    End If
                                    For fieldIndex As Integer = 0 To currentRecord.GetFieldCount() - 1
                                        ' Fields holding Nothing on either side are skipped, and
                                        ' other values are compared after trimming.
                                        If currentRecord.GetField(fieldIndex).GetValue() IsNot Nothing AndAlso storedRecord.GetField(fieldIndex).GetValue() IsNot Nothing Then
                                            If currentRecord.GetField(fieldIndex).GetValue().Trim().ToString() <> storedRecord.GetField(fieldIndex).GetValue().Trim().ToString() Then
                                                candidate.Close()
                                                Return False
                                            End If
                                        End If
                                    Next
                                Next
                            End If
                        End If
                    End If
                    ' Reached for an unlocked candidate or one whose profile fully matched; that
                    ' candidate becomes the active file.
                    If Me.ActiveFile IsNot Nothing Then
                        DirectCast(Me.ActiveFile, App.Licensing2.AesStreamCipher.DelegateForwarders).Close()
                    End If

                    Me.ActiveFile = candidate
                    Try
                        ' Errors while reading the activation state are ignored, and the license
                        ' is still accepted.
                        ActivationState = ReadActivationState(licenseFiles(fileIndex))
                    Catch
                    End Try
                    Return True
                Catch
                    ' An exception while loading or checking this candidate moves on to the next
                    ' file instead of failing the search.
                    Continue For
                End Try
            Next
            ' No file was accepted. This includes an empty listing and the case where every
            ' candidate failed its signature or threw.
            Return False
        End If

    End Function

End Class
End Namespace
