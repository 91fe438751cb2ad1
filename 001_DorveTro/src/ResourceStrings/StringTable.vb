' Stand-in for the program's encoded string table, which is not in the source.
' It decodes nothing: every index gives a marker that names the index, e.g. "[1312]".
Namespace ResourceStrings
Friend NotInheritable Class StringTable

    Public Shared Function GetString(ByVal index As Integer) As String
        Return "[" & index.ToString(Globalization.CultureInfo.InvariantCulture) & "]"
    End Function

    Public Shared Function xuCtsHmOK(ByVal index As Integer) As String
        Return GetString(index)
    End Function

    ''' <summary>MD5 hash of the bytes (16 bytes).</summary>
    Public Shared Function IITmRxksZ(ByVal data As Byte()) As Byte()
        Using md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
            Return md5.ComputeHash(data)
        End Using
    End Function

End Class
End Namespace
