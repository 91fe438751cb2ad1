' CollectHardwareIds builds shared sets of short codes from machine values. Each source string is
' encoded as UTF-16 and passed to StringTable.IITmRxksZ; bytes 3 and 11 of the result are
' formatted with the same StringTable format string, joined and upper-cased. Two fixed codes go
' into _expectedPrefix and _expectedSuffix. Codes from jQxl1HocPk8y91Frqs6 and from WMI class
' instances go into the _expectedMiddle list, while codes from three helper methods and from drive
' and media serials go into _collectedIds. Past the fixed codes, every source sits inside an empty
' Catch, so a failing source only leaves its codes out.
Imports System.Management
Imports System.Text

Namespace App.Licensing2
    Partial Friend NotInheritable Class AesStreamCipher
        Partial Friend Class ColorConverter

            ''' <summary>
            ''' Set at the start of the first call, before any work is done, so every later call
            ''' returns at once, even when the first call threw partway through.
            ''' </summary>
            Private Shared _collected As Boolean

            Public Shared Sub CollectHardwareIds()
                If _collected Then
                    Exit Sub
                End If
                _collected = True

                ' Each code needs IITmRxksZ to return at least 12 bytes, since indexes 3 and 11
                ' are read. This fixed-code part has no Try, so an exception here reaches the
                ' caller with _collected already True.
                Dim prefixHash() As Byte = ResourceStrings.StringTable.IITmRxksZ(Encoding.Unicode.GetBytes(AesStreamCipher.f6o1dy6P8o()))
                _expectedPrefix = prefixHash(3).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                _expectedPrefix = _expectedPrefix & prefixHash(11).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                _expectedPrefix = UCase(CStr(_expectedPrefix))

                ' The suffix is built the same way, but from Nl5wnCo0CcHw8TpjANL instead of
                ' f6o1dy6P8o.
                Dim suffixHash() As Byte = ResourceStrings.StringTable.IITmRxksZ(Encoding.Unicode.GetBytes(Nl5wnCo0CcHw8TpjANL()))
                _expectedSuffix = suffixHash(3).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                _expectedSuffix = CStr(_expectedSuffix) & suffixHash(11).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                _expectedSuffix = CStr(_expectedSuffix).ToUpper()

                ' A failure while reading or checking the machine value is swallowed, and
                ' collection goes on with the WMI sources.
                Try
                    Dim machineValue As String = CStr(jQxl1HocPk8y91Frqs6())
                    If machineValue IsNot Nothing Then
                        ' Only a value of exactly 12 characters that also passes
                        ' Wi46GpoASqQEO6t1Amu against a StringTable string produces a code, so an
                        ' 11- or 13-character value is skipped silently.
                        If machineValue.Length = 12 Then
                            If Wi46GpoASqQEO6t1Amu(machineValue, ResourceStrings.StringTable.xuCtsHmOK(9566)) Then
                                Dim machineHash() As Byte = ResourceStrings.StringTable.IITmRxksZ(Encoding.Unicode.GetBytes(machineValue))
                                Dim machineCode As String = machineHash(3).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                                machineCode &= machineHash(11).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                                machineCode = machineCode.ToUpper()
                                ' ArrayList.Contains compares with Equals, so equal strings count
                                ' as duplicates. Each code appears once in _expectedMiddle, even
                                ' when the machine value and a processor id give the same code.
                                If Not CType(_expectedMiddle, ArrayList).Contains(machineCode) Then
                                    CType(_expectedMiddle, ArrayList).Add(machineCode)
                                End If
                            End If
                        End If
                    End If
                Catch
                End Try

                Try
                    ' The outer Try covers creating and enumerating the instances. The inner Try
                    ' per instance means one bad instance is skipped while the rest are still
                    ' read.
                    For Each processor As ManagementObject In New ManagementClass(ResourceStrings.StringTable.xuCtsHmOK(9348)).GetInstances()
                        Try
                            If processor(ResourceStrings.StringTable.xuCtsHmOK(9440)) IsNot Nothing Then
                                ' The property is upper-cased and every occurrence of a
                                ' StringTable string is removed before the length test, so the
                                ' 12-character rule applies to the cleaned value.
                                Dim processorId As String = UCase(processor(ResourceStrings.StringTable.xuCtsHmOK(9440)).ToString()).Replace(ResourceStrings.StringTable.xuCtsHmOK(9464), "")
                                If processorId.Length = 12 Then
                                    If Wi46GpoASqQEO6t1Amu(processorId, ResourceStrings.StringTable.xuCtsHmOK(9566)) Then
                                        Dim processorHash() As Byte = ResourceStrings.StringTable.IITmRxksZ(Encoding.Unicode.GetBytes(processorId))
                                        Dim processorCode As String = processorHash(3).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                                        processorCode = processorCode & processorHash(11).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                                        processorCode = processorCode.ToUpper()
                                        If Not CType(_expectedMiddle, ArrayList).Contains(processorCode) Then
                                            CType(_expectedMiddle, ArrayList).Add(processorCode)
                                        End If
                                    End If
                                End If
                            End If
                        Catch
                        End Try
                    Next
                Catch
                End Try

                ' The three helper values and both WMI searches share this Try. An exception from
                ' wHjlBWomf9RDYeGr445, for instance, skips the second and third codes and all
                ' drive and media serials.
                Try
                    Dim firstHash() As Byte = ResourceStrings.StringTable.IITmRxksZ(Encoding.Unicode.GetBytes(wHjlBWomf9RDYeGr445()))
                    Dim firstCode As String = firstHash(3).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                    firstCode = firstCode & firstHash(11).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                    firstCode = firstCode.ToUpper()
                    If Not CType(_collectedIds, ArrayList).Contains(firstCode) Then
                        CType(_collectedIds, ArrayList).Add(firstCode)
                    End If

                    Dim secondHash() As Byte = ResourceStrings.StringTable.IITmRxksZ(Encoding.Unicode.GetBytes(hfVpsvoYwjpcraQYGiK()))
                    Dim secondCode As String = secondHash(3).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                    secondCode = secondCode & secondHash(11).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                    secondCode = UCase(secondCode)
                    If Not CType(_collectedIds, ArrayList).Contains(secondCode) Then
                        CType(_collectedIds, ArrayList).Add(secondCode)
                    End If

                    Dim thirdHash() As Byte = ResourceStrings.StringTable.IITmRxksZ(Encoding.Unicode.GetBytes(g6Luh5oBdMt8HPwiqe8()))
                    Dim thirdCode As String = thirdHash(3).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                    thirdCode &= thirdHash(11).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                    thirdCode = UCase(thirdCode)
                    If Not CType(_collectedIds, ArrayList).Contains(thirdCode) Then
                        CType(_collectedIds, ArrayList).Add(thirdCode)
                    End If

                    ' The drive and media loops share one inner Try. A failure on any drive ends
                    ' the drive loop and also skips the media loop, though codes added before it
                    ' stay in _collectedIds.
                    Try
                        For Each drive As ManagementObject In New ManagementObjectSearcher(ResourceStrings.StringTable.xuCtsHmOK(8920)).Get()
                            ' A drive counts only when two properties are present and the second
                            ' one is not equal to one StringTable string and passes
                            ' Wi46GpoASqQEO6t1Amu. A third property, when present, must not equal
                            ' another StringTable string.
                            If drive(ResourceStrings.StringTable.xuCtsHmOK(8982)) Is Nothing Then
                                Continue For
                            End If
                            If drive(ResourceStrings.StringTable.xuCtsHmOK(8868)) Is Nothing Then
                                Continue For
                            End If
                            If drive(ResourceStrings.StringTable.xuCtsHmOK(8868)).ToString() = ResourceStrings.StringTable.xuCtsHmOK(8898) Then
                                Continue For
                            End If
                            If Not Wi46GpoASqQEO6t1Amu(drive(ResourceStrings.StringTable.xuCtsHmOK(8868)).ToString(), ResourceStrings.StringTable.xuCtsHmOK(8908)) Then
                                Continue For
                            End If

                            ' A missing property here keeps the drive, unlike the earlier checks,
                            ' which skip a drive whose property is absent.
                            Dim accepted As Boolean = True
                            If drive(ResourceStrings.StringTable.xuCtsHmOK(8824)) IsNot Nothing Then
                                If drive(ResourceStrings.StringTable.xuCtsHmOK(8824)).ToString() = ResourceStrings.StringTable.xuCtsHmOK(9002) Then
                                    accepted = False
                                End If
                            End If
                            If Not accepted Then
                                Continue For
                            End If

                            If drive(ResourceStrings.StringTable.xuCtsHmOK(9036)) Is Nothing Then
                                Continue For
                            End If
                            Dim serialValue As Object = drive(ResourceStrings.StringTable.xuCtsHmOK(9036))
                            If serialValue Is Nothing Then
                                Continue For
                            End If
                            ' The emptiness test trims first, but the test below reads the first
                            ' character of the untrimmed text, so only a serial whose very first
                            ' character has code 31 is dropped there.
                            If Trim(serialValue.ToString()) = String.Empty Then
                                Continue For
                            End If
                            If serialValue.ToString().Chars(0) = Convert.ToChar(31) Then
                                Continue For
                            End If

                            ' IITmRxksZ receives the trimmed serial, so " ABC " and "ABC" both
                            ' pass in the text "ABC".
                            Dim driveCode As String = serialValue.ToString().Trim()
                            If driveCode.Length > 0 Then
                                Dim driveHash() As Byte = ResourceStrings.StringTable.IITmRxksZ(Encoding.Unicode.GetBytes(driveCode))
                                driveCode = driveHash(3).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                                driveCode = driveCode & driveHash(11).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                                driveCode = UCase(driveCode)
                                If Not CType(_collectedIds, ArrayList).Contains(driveCode) Then
                                    CType(_collectedIds, ArrayList).Add(driveCode)
                                End If
                            End If
                        Next

                        ' Media serials get a looser filter than drives: only presence, non-empty
                        ' text and the code-31 first character are checked.
                        For Each media As ManagementObject In New ManagementObjectSearcher(ResourceStrings.StringTable.xuCtsHmOK(9064)).Get()
                            If media(ResourceStrings.StringTable.xuCtsHmOK(9036)) Is Nothing Then
                                Continue For
                            End If
                            Dim serialValue As Object = media(ResourceStrings.StringTable.xuCtsHmOK(9036))
                            If serialValue Is Nothing Then
                                Continue For
                            End If
                            ' This check does not trim, so a serial of three spaces passes here
                            ' and the code-31 test. It then becomes empty at the Trim below and is
                            ' dropped by the length check.
                            If serialValue.ToString() = String.Empty Then
                                Continue For
                            End If
                            If serialValue.ToString().Chars(0) = Convert.ToChar(31) Then
                                Continue For
                            End If

                            ' After trimming, every occurrence of a StringTable string is removed,
                            ' so a drive serial and a media serial with the same text can still
                            ' pass different strings to IITmRxksZ.
                            Dim mediaCode As String = Replace(Trim(serialValue.ToString()), ResourceStrings.StringTable.xuCtsHmOK(1312), "")
                            If Len(mediaCode) > 0 Then
                                Dim mediaHash() As Byte = ResourceStrings.StringTable.IITmRxksZ(Encoding.Unicode.GetBytes(mediaCode))
                                mediaCode = mediaHash(3).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                                mediaCode = mediaCode & mediaHash(11).ToString(ResourceStrings.StringTable.xuCtsHmOK(8724))
                                mediaCode = UCase(mediaCode)
                                If Not CType(_collectedIds, ArrayList).Contains(mediaCode) Then
                                    CType(_collectedIds, ArrayList).Add(mediaCode)
                                End If
                            End If
                        Next
                    Catch
                    End Try
                Catch
                End Try
            End Sub

        End Class
    End Class
End Namespace
