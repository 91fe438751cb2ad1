Namespace App.Licensing2
Partial Friend NotInheritable Class AesStreamCipher

    Friend Enum WriterState
        Initial
        Opened
        Closed
    End Enum

    Partial Friend Class DelegateForwarders
    End Class

    Partial Friend Class SignatureVerifier
    End Class

End Class
End Namespace
