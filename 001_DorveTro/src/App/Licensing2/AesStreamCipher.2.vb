' Obtains an identifying string from WMI and caches it for the life of the process, using two
' queries whose texts come from the string table. The first query's objects are filtered, and the
' first usable value among them is returned. Objects that pass the filter but have no usable value
' have a key remembered, which is then matched against the second query's objects. The shared
' fields make the lookup run once, on the first call.
Imports System.Management

Namespace App.Licensing2
Partial Friend NotInheritable Class AesStreamCipher

    ''' <summary>
    ''' Holds the cached result; it is only assigned when a value is found or the lookup throws.
    ''' </summary>
    Private Shared _resultValue As Object
    Private Shared _initialized As Boolean

#Region "Methods"

    Private Shared Function QueryWmiValue() As String
        ' Later calls skip WMI entirely and return whatever the first call cached.
        If _initialized Then
            Return CStr(_resultValue)
        End If

        ' Set before the queries so that even a lookup that throws is never retried.
        _initialized = True

        Try
            Dim arIni As New ArrayList()
            Dim bFnd As Boolean
            Dim objSerialNumer As Object
            Dim objPartitionValue As Object
            Dim moSystemHdd As ManagementObjectCollection

            ' First pass: look at the drives themselves
            For Each moDrive As ManagementObject In New ManagementObjectSearcher(ResourceStrings.StringTable.xuCtsHmOK(8920)).Get()
                If moDrive(ResourceStrings.StringTable.xuCtsHmOK(8982)) IsNot Nothing AndAlso moDrive(ResourceStrings.StringTable.xuCtsHmOK(8868)) IsNot Nothing Then
                    ' Objects whose property matches either of the two excluded values are skipped
                    ' outright.
                    If StringNotEquals(moDrive(ResourceStrings.StringTable.xuCtsHmOK(8868)).ToString(), ResourceStrings.StringTable.xuCtsHmOK(8898)) AndAlso StringNotEquals(moDrive(ResourceStrings.StringTable.xuCtsHmOK(8868)).ToString(), ResourceStrings.StringTable.xuCtsHmOK(8908)) Then
                        bFnd = True

                        ' A match on this third property drops the object from both the direct
                        ' value and the second pass.
                        If moDrive(ResourceStrings.StringTable.xuCtsHmOK(8824)) IsNot Nothing AndAlso StringEquals(moDrive(ResourceStrings.StringTable.xuCtsHmOK(8824)).ToString(), ResourceStrings.StringTable.xuCtsHmOK(9002)) Then
                            bFnd = False
                        End If

                        If bFnd Then
                            If moDrive(ResourceStrings.StringTable.xuCtsHmOK(9036)) IsNot Nothing Then
                                objSerialNumer = moDrive(ResourceStrings.StringTable.xuCtsHmOK(9036))

                                ' A value counts only if it is not blank after trimming and does
                                ' not start with character code 31.
                                If objSerialNumer IsNot Nothing AndAlso Not StringEquals(objSerialNumer.ToString().Trim(), String.Empty) AndAlso objSerialNumer.ToString()(0) <> IntToChar(31) Then
                                    _resultValue = objSerialNumer.ToString().Trim()
                                    Return CStr(_resultValue)
                                End If
                            End If

                            ' Remembered only when the object passed the filters but gave no
                            ' usable value.
                            arIni.Add(moDrive(ResourceStrings.StringTable.xuCtsHmOK(8982)).ToString())
                        End If
                    End If
                End If
            Next

            ' Second pass: look for the remembered drives among the partitions
            moSystemHdd = New ManagementObjectSearcher(ResourceStrings.StringTable.xuCtsHmOK(9064)).Get()

            ' Keys are tried in first-query order, and for each key only the first matching object
            ' is considered.
            For Each sDrive As String In arIni
                For Each moPartition As ManagementObject In moSystemHdd
                    If moPartition(ResourceStrings.StringTable.xuCtsHmOK(9134)) IsNot Nothing AndAlso StringEquals(moPartition(ResourceStrings.StringTable.xuCtsHmOK(9134)).ToString(), sDrive) AndAlso moPartition(ResourceStrings.StringTable.xuCtsHmOK(9036)) IsNot Nothing Then
                        objPartitionValue = moPartition(ResourceStrings.StringTable.xuCtsHmOK(9036))

                        ' A usable match is trimmed, has a string-table substring removed, and is
                        ' returned.
                        If objPartitionValue IsNot Nothing AndAlso Not StringEquals(objPartitionValue.ToString(), String.Empty) AndAlso objPartitionValue.ToString()(0) <> Convert.ToChar(31) Then
                            _resultValue = ReplaceText(objPartitionValue.ToString().Trim(), ResourceStrings.StringTable.xuCtsHmOK(1312), "")
                            Return CStr(_resultValue)
                        End If

                        ' An unusable match ends the search for this key and moves on to the next
                        ' key.
                        Exit For
                    End If
                Next
            Next
        Catch
            ' Any WMI failure caches an empty string and returns it.
            _resultValue = ""
        End Try

        Return ""
    End Function

#End Region

End Class
End Namespace
