' LicenseChecker, a LicenseProvider subclass, sets up storage locations for a license and checks
' license bytes against a reference object. PrepareLicenseStore builds registry keys and a data
' folder from values derived from the key block of the shared LicenseSource, then returns an
' encrypted identifier. ValidateLicense loads the bytes with the reference passphrase and requires
' a matching key block. For hardware-bound licenses it also requires a matching hardware key, or,
' when no key is given, matching hardware profile records. An accepted license replaces and
' releases the one in ActiveFile, while a rejected one is released before returning.
Imports System.ComponentModel
Imports App.Licensing2

Namespace App.Licensing

    Partial Friend Class LicenseChecker
        Inherits LicenseProvider

        ''' <summary>
        ''' Read only by PrepareLicenseStore, which casts it to DelegateForwarders in every step. If
        ''' it is Nothing or another type, each step throws, the exception is swallowed, and the
        ''' method returns an empty string.
        ''' </summary>
        Friend Shared LicenseSource As Object
        ''' <summary>
        ''' Holds the last accepted license for this instance. The previous one is always released
        ''' before it is replaced, so at most one loaded license is kept.
        ''' </summary>
        Private ActiveFile As Object
        ''' <summary>
        ''' These shared values are recomputed on each hardware-bound validation from the loaded
        ''' license's lock flags, and they are read only later in that same call.
        ''' </summary>
        Private Shared FingerprintMachine As Object
        Private Shared FingerprintVolume As Object
        Private Shared FingerprintBoard As Object
        Private Shared FingerprintProcessor As Object
        Private Shared FingerprintMemory As Object
        Private Shared FingerprintAdapter As Object
        Private Shared FingerprintUser As Object
        Private Shared FingerprintSession As Object
        ''' <summary>
        ''' Starts as the result of GetDefaultText and is replaced by FingerprintUser when that text
        ''' equals resource string 9512.
        ''' </summary>
        Private Shared ActiveFingerprint As Object
        ''' <summary>
        ''' Receives the raw bytes of the most recently accepted license.
        ''' </summary>
        Private Shared ActivationState As Object

        ''' <summary>
        ''' Returns the encrypted identifier, or an empty string if that final step throws. Failures
        ''' in the registry or directory steps do not affect the result.
        ''' </summary>
        Friend Shared Function PrepareLicenseStore() As String

            Dim id As String = ""

            ' Runs outside every Try block, so an exception here reaches the caller instead of
            ' being swallowed.
            AesStreamCipher.Crc32Hasher.AppendDefaultPolynomial()

            Try

                ' Each step has its own Try, so a failure in one step, such as creating the
                ' LocalMachine key, does not stop the later steps.
                Try
                    Dim keyRoot As String = ResourceStrings.StringTable.GetString(20738)
                    Dim keyPath As String = ResourceStrings.StringTable.GetString(21688)
                    ' The LocalMachine path ends with the decoded payload itself, while the
                    ' CurrentUser path below ends with its hex form. CreateSubKey opens the key if
                    ' it already exists.
                    Microsoft.Win32.Registry.LocalMachine.CreateSubKey(keyRoot & keyPath & AesStreamCipher.DecodePayload(DirectCast(DirectCast(LicenseSource, AesStreamCipher.DelegateForwarders).KeyBlock, AesStreamCipher.BlockComparer).Payload))
                Catch
                End Try

                Try
                    Dim keyRoot As String = ResourceStrings.StringTable.GetString(20646)
                    Dim keyPath As String = ResourceStrings.StringTable.GetString(21688)
                    Microsoft.Win32.Registry.CurrentUser.CreateSubKey(keyRoot & keyPath & AesStreamCipher.Crc32Hasher.ToHexString(AesStreamCipher.DecodePayload(DirectCast(DirectCast(LicenseSource, AesStreamCipher.DelegateForwarders).KeyBlock, AesStreamCipher.BlockComparer).Payload)))
                Catch
                End Try

                Try

                    ' The folder name is the hex form of a hash over a resource-string prefix plus
                    ' the decoded payload, so it follows the same key block. CreateDirectory does
                    ' nothing when the folder already exists.
                    Dim uid As String = AesStreamCipher.Crc32Hasher.ToHexString(AesStreamCipher.ComputeHash(ResourceStrings.StringTable.GetString(22140) & AesStreamCipher.DecodePayload(DirectCast(DirectCast(LicenseSource, AesStreamCipher.DelegateForwarders).KeyBlock, AesStreamCipher.BlockComparer).Payload)))
                    IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & ResourceStrings.StringTable.GetString(20692) & uid)

                Catch
                End Try

                Try
                    ' Encrypts the value built from the four lock flags, using the key block
                    ' payload as the key material.
                    id = AesStreamCipher.EncryptText(AesStreamCipher.ColorConverter.ForwardFlagsValue(DirectCast(LicenseSource, AesStreamCipher.DelegateForwarders).LockFlag1, DirectCast(LicenseSource, AesStreamCipher.DelegateForwarders).LockFlag2, DirectCast(LicenseSource, AesStreamCipher.DelegateForwarders).LockFlag3, DirectCast(LicenseSource, AesStreamCipher.DelegateForwarders).LockFlag4), DirectCast(DirectCast(LicenseSource, AesStreamCipher.DelegateForwarders).KeyBlock, AesStreamCipher.BlockComparer).Payload)
                Catch
                End Try

            Catch
            End Try

            Return id

        End Function

        ''' <summary>
        ''' Returns True only when the license is accepted and stored in ActiveFile. Any exception,
        ''' including one from a failed load, gives False.
        ''' </summary>
        Private Function ValidateLicense(ByVal reference As AesStreamCipher.DelegateForwarders, ByVal licenseData As Byte()) As Boolean

            Try

                Dim licenseFromFile As New AesStreamCipher.DelegateForwarders()
                licenseFromFile.LoadFromBytes(licenseData, reference.Passphrase, reference)

                ' Despite its name, this flag means the license is still acceptable. Each check
                ' below can only clear it.
                Dim [exit] As Boolean = True

                ' Compares every byte without stopping early. If the reference payload is shorter
                ' than the loaded one, indexing throws and the outer Catch returns False.
                For i As Integer = 0 To DirectCast(licenseFromFile.KeyBlock, AesStreamCipher.BlockComparer).Payload.Length - 1
                    If DirectCast(licenseFromFile.KeyBlock, AesStreamCipher.BlockComparer).Payload(i) <> DirectCast(reference.KeyBlock, AesStreamCipher.BlockComparer).Payload(i) Then
                        [exit] = False
                    End If
                Next

                ' A payload under 32 bytes is rejected even if it matches. For example, 16 bytes
                ' equal to the reference's first 16 still fail here.
                If (DirectCast(licenseFromFile.KeyBlock, AesStreamCipher.BlockComparer).Payload.Length < 32) Then [exit] = False

                If (Not [exit]) Then
                    licenseFromFile.Release()
                    Return [exit]
                End If

                ' Licenses that are not hardware-bound skip straight to acceptance after this
                ' block.
                If (licenseFromFile.IsHardwareBound) Then

                    ' Builds the set of values that a stored hardware key may equal. All but the
                    ' first are derived from the license's own four lock flags.
                    FingerprintMachine = AesStreamCipher.ColorConverter.GetMachineFingerprint()
                    FingerprintVolume = AesStreamCipher.ColorConverter.BuildGroupedKey(licenseFromFile.LockFlag1, licenseFromFile.LockFlag2, licenseFromFile.LockFlag3, licenseFromFile.LockFlag4)
                    FingerprintBoard = AesStreamCipher.ColorConverter.BuildSegmentedCode(licenseFromFile.LockFlag1, licenseFromFile.LockFlag2, licenseFromFile.LockFlag3, licenseFromFile.LockFlag4)
                    FingerprintProcessor = AesStreamCipher.ColorConverter.BuildHyphenatedCode(licenseFromFile.LockFlag1, licenseFromFile.LockFlag2, licenseFromFile.LockFlag3, licenseFromFile.LockFlag4)
                    FingerprintMemory = AesStreamCipher.ColorConverter.ForwardBoolsText(licenseFromFile.LockFlag1, licenseFromFile.LockFlag2, licenseFromFile.LockFlag3, licenseFromFile.LockFlag4)
                    FingerprintAdapter = AesStreamCipher.ColorConverter.CreateFromFlagsAlt(licenseFromFile.LockFlag1, licenseFromFile.LockFlag2, licenseFromFile.LockFlag3, licenseFromFile.LockFlag4)
                    FingerprintUser = AesStreamCipher.ColorConverter.ForwardFlagsValue(licenseFromFile.LockFlag1, licenseFromFile.LockFlag2, licenseFromFile.LockFlag3, licenseFromFile.LockFlag4)
                    FingerprintSession = AesStreamCipher.ColorConverter.CreateFromFlags(licenseFromFile.LockFlag1, licenseFromFile.LockFlag2, licenseFromFile.LockFlag3, licenseFromFile.LockFlag4)

                    ActiveFingerprint = AesStreamCipher.ColorConverter.GetDefaultText()

                    If (DirectCast(ActiveFingerprint, String) = ResourceStrings.StringTable.GetString(9512)) Then
                        ActiveFingerprint = FingerprintUser
                    End If

                    ' With no hardware profile, a non-empty hardware key is the only way to be
                    ' accepted, and an empty key is rejected.
                    If licenseFromFile.HardwareProfile Is Nothing Then

                        If (DirectCast(licenseFromFile.HardwareKey, String).Length > 0) Then

                            ' Accepts when ValidateKeyFormat succeeds or the key's text equals any
                            ' one of the nine computed values.
                            If AesStreamCipher.ColorConverter.ValidateKeyFormat(licenseFromFile.HardwareKey, licenseFromFile.LockFlag1, licenseFromFile.LockFlag2, licenseFromFile.LockFlag3, licenseFromFile.LockFlag4) OrElse FingerprintMachine.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintVolume.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintBoard.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintProcessor.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintMemory.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintAdapter.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintUser.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintSession.ToString() = licenseFromFile.HardwareKey.ToString() OrElse ActiveFingerprint.ToString() = licenseFromFile.HardwareKey.ToString() Then

                                If ActiveFile IsNot Nothing Then
                                    DirectCast(ActiveFile, AesStreamCipher.DelegateForwarders).Release()
                                End If
                                ActiveFile = licenseFromFile
                                Try
                                    ActivationState = licenseData
                                Catch
                                End Try

                                Return True
                            Else
                                licenseFromFile.Release()
                                Return False
                            End If

                        Else
                            licenseFromFile.Release()
                            Return False
                        End If

                    End If

                    ' A hardware profile is present here. A non-empty key still decides the result
                    ' alone, so the profile comparison below runs only when the key is empty.
                    If (DirectCast(licenseFromFile.HardwareKey, String).Length > 0) Then

                        If AesStreamCipher.ColorConverter.ValidateKeyFormat(licenseFromFile.HardwareKey, licenseFromFile.LockFlag1, licenseFromFile.LockFlag2, licenseFromFile.LockFlag3, licenseFromFile.LockFlag4) OrElse FingerprintMachine.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintVolume.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintBoard.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintProcessor.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintMemory.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintAdapter.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintUser.ToString() = licenseFromFile.HardwareKey.ToString() OrElse FingerprintSession.ToString() = licenseFromFile.HardwareKey.ToString() OrElse ActiveFingerprint.ToString() = licenseFromFile.HardwareKey.ToString() Then

                            If ActiveFile IsNot Nothing Then
                                DirectCast(ActiveFile, AesStreamCipher.DelegateForwarders).Release()
                            End If
                            ActiveFile = licenseFromFile
                            Try
                                ActivationState = licenseData
                            Catch
                            End Try

                            Return True
                        Else
                            licenseFromFile.Release()
                            Return False
                        End If

                    End If

                    ' Reads the current profile and compares it with the stored one, first by
                    ' record count.
                    Dim res As AesStreamCipher.TextSink = AesStreamCipher.ReadHardwareProfile()

                    If res.GetRecords().Count <> DirectCast(licenseFromFile.HardwareProfile, AesStreamCipher.TextSink).GetRecords().Count Then

                        licenseFromFile.Release()
                        Return False

                    Else

                        ' Records are paired by position, so both sides must list them in the same
                        ' order.
                        For currc As Integer = 0 To res.GetRecords().Count - 1

                            Dim mct As AesStreamCipher.RecordReader = res.GetRecords().GetRecord(currc)
                            Dim lct As AesStreamCipher.RecordReader = DirectCast(licenseFromFile.HardwareProfile, AesStreamCipher.TextSink).GetRecords().GetRecord(currc)

                            If (mct.FieldCount() <> lct.FieldCount()) Then
                                licenseFromFile.Release()
                                Return False
                            End If

                            ' Names are compared after trimming, so "Disk " matches "Disk".
                            If (mct.Name.Trim().ToString() <> lct.Name.Trim().ToString()) Then
                                licenseFromFile.Release()
                                Return False
                            End If

                            For currf As Integer = 0 To mct.FieldCount() - 1

                                ' A field is skipped when either side's value is Nothing, so a
                                ' missing value never causes rejection.
                                If (mct.GetField(currf).GetValue() IsNot Nothing AndAlso lct.GetField(currf).GetValue() IsNot Nothing) Then

                                    ' Values are also trimmed, so " 42" and "42" are treated as
                                    ' equal.
                                    If (mct.GetField(currf).GetValue().Trim().ToString() <> lct.GetField(currf).GetValue().Trim().ToString()) Then
                                        licenseFromFile.Release()
                                        Return False
                                    End If

                                End If

                            Next

                        Next

                    End If

                End If

                ' Reached for licenses that are not hardware-bound, or when every profile record
                ' matched.
                If ActiveFile IsNot Nothing Then
                    DirectCast(ActiveFile, AesStreamCipher.DelegateForwarders).Release()
                End If
                ActiveFile = licenseFromFile

                Try
                    ActivationState = licenseData
                Catch
                End Try

                Return True

            Catch
                Return False
            End Try

        End Function

    End Class

End Namespace
