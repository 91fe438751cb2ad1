Option Strict Off
Option Explicit On

Imports System.Runtime.CompilerServices
Imports System.Security.Cryptography
Imports System.IO
Imports System
Imports System.Linq

Namespace App.Licensing2
Partial Friend NotInheritable Class AesStreamCipher

    ''' <summary>
    ''' Runs CBC-mode Rijndael over in-memory data, with keys and IVs built from four string fields
    ''' by turning each character into one byte. DecryptWithHexKey and EncryptToStream take both key
    ''' and IV from the fields, and a True flag switches them to the second pair.
    ''' EncryptWithByteKey, EncryptStream and TransformBytes take the key as a byte array and use a
    ''' field only for the IV. Four methods encrypt and TransformBytes decrypts. Every method
    ''' catches all exceptions and returns a fallback, so the fields must hold strings of valid
    ''' lengths before any call.
    ''' </summary>
    Private _primaryHexText As Object
    ''' <summary>
    ''' Key text used instead of _primaryHexText when the flag passed to DecryptWithHexKey or
    ''' EncryptToStream is True.
    ''' </summary>
    Private _alternateHexText As Object
    ''' <summary>
    ''' Default IV text: TransformBytes and EncryptStream always use it, and the flagged methods use
    ''' it when their flag is False.
    ''' </summary>
    Private _keyHexText As Object
    ''' <summary>
    ''' IV text chosen instead of _keyHexText when a method's flag is True.
    ''' </summary>
    Private _ivHexText As Object

#Disable Warning BC42105, BC42106
#Disable Warning BC42105, BC42106

#Region "Functions"
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Function DecryptWithHexKey(a As System.IO.MemoryStream, e As Boolean) As Byte()
        ' Any failure, including a null or non-string field, falls to the Catch and yields a
        ' one-element array holding a zero byte, not an empty array.
        Try
            Dim password As String = DirectCast(_primaryHexText, String)
            Dim iv As String = DirectCast(_keyHexText, String)
            If e Then
                password = DirectCast(_alternateHexText, String)
                iv = DirectCast(_ivHexText, String)
            End If

            ' Each character becomes one byte through Convert.ToByte, which throws for characters
            ' above 255. A 16-character string gives a 16-byte (128-bit) key, and key lengths
            ' other than 16, 24 or 32 bytes make CreateEncryptor throw.
            Dim firstIV As Byte() = New Byte(password.Length - 1) {}
            ' The IV string must have exactly 16 characters to match the 128-bit block size, or
            ' CreateEncryptor throws.
            Dim secIV As Byte() = New Byte(iv.Length - 1) {}
            For i As Integer = 0 To password.Length - 1
                firstIV(i) = Convert.ToByte(password(i))
            Next
            For i As Integer = 0 To iv.Length - 1
                secIV(i) = Convert.ToByte(iv(i))
            Next

            '''https://msdn.microsoft.com/en-us/library/system.security.cryptography.rijndaelmanaged.create(v=vs.110).aspx
            Dim _Rinjal As Security.Cryptography.Rijndael = Security.Cryptography.Rijndael.Create()
            ' Padding stays at the default PKCS7, so output rounds up to whole 16-byte blocks: 20
            ' input bytes give 32, and 16 give 32 because a full padding block is added.
            _Rinjal.Mode = CipherMode.CBC
            Dim rinjIV As ICryptoTransform = _Rinjal.CreateEncryptor(firstIV, secIV)


            Dim PlainBytes As MemoryStream = New MemoryStream()

            Dim crypt As CryptoStream = New Security.Cryptography.CryptoStream(PlainBytes, rinjIV, CryptoStreamMode.Write)
            Dim clearBytes As Byte() = a.ToArray()
            crypt.Write(clearBytes, 0, clearBytes.Length)
            ' FlushFinalBlock writes the padded last block, and reading PlainBytes before it would
            ' miss that block.
            crypt.FlushFinalBlock()
            Dim EncryptedBytes As Byte() = PlainBytes.ToArray()
            PlainBytes.Dispose()
            crypt.Dispose()
            Return EncryptedBytes
        Catch
        End Try

        Return New Byte(0) {}
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Function EncryptWithByteKey(a As MemoryStream, e As Byte(), f As Boolean) As Byte()
        'encrypt the data 
        '''https://msdn.microsoft.com/en-us/library/system.security.cryptography.rijndaelmanaged.create(v=vs.110).aspx
        Try
            Dim passwdStr As String = DirectCast(_keyHexText, String)
            ' The flag picks only the IV text; the key always comes from e.
            If f Then
                passwdStr = DirectCast(_ivHexText, String)
            End If

            ' The caller's array is used as the key directly, so its length must be 16, 24 or 32
            ' bytes.
            Dim keyBytes As Byte() = e
            Dim ivBytes As Byte() = New Byte(passwdStr.Length - 1) {}
            Dim encrypted As Byte()
            For i As Integer = 0 To passwdStr.Length - 1
                ivBytes(i) = Convert.ToByte(passwdStr(i))
            Next

            Dim algorithm As SymmetricAlgorithm = Security.Cryptography.Rijndael.Create()
            algorithm.Mode = CipherMode.CBC
            Dim cryptoTransform As ICryptoTransform = algorithm.CreateEncryptor(keyBytes, ivBytes)

            Dim PBytes As MemoryStream = New MemoryStream()

            Dim crypt As CryptoStream = New Security.Cryptography.CryptoStream(PBytes, cryptoTransform, CryptoStreamMode.Write)
            Dim clrbytes As Byte() = a.ToArray()
            crypt.Write(clrbytes, 0, clrbytes.Length)
            crypt.FlushFinalBlock()

            encrypted = PBytes.ToArray()
            PBytes.Dispose()
            crypt.Dispose()

            Return encrypted
        Catch
        End Try

        Return New Byte(0) {}

    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Function EncryptToStream(a As MemoryStream, e As Boolean) As MemoryStream
        Try
            Dim key_Str As String = DirectCast(_primaryHexText, String)
            Dim pass_Str As String = DirectCast(_keyHexText, String)
            If e Then
                key_Str = DirectCast(_alternateHexText, String)
                pass_Str = DirectCast(_ivHexText, String)
            End If

            Dim keyBytes As Byte() = New Byte(key_Str.Length - 1) {}
            For i As Integer = 0 To key_Str.Length - 1
                keyBytes(i) = Convert.ToByte(key_Str(i))
            Next

            Dim ivBytes As Byte() = New Byte(pass_Str.Length - 1) {}
            For i As Integer = 0 To pass_Str.Length - 1
                ivBytes(i) = Convert.ToByte(pass_Str(i))
            Next

            Dim symmetricRijndael As SymmetricAlgorithm = Security.Cryptography.Rijndael.Create()
            symmetricRijndael.Mode = CipherMode.CBC
            Dim rinj As ICryptoTransform = symmetricRijndael.CreateEncryptor(keyBytes, ivBytes)

            Dim PBytes As MemoryStream = New MemoryStream()

            Dim crypt As CryptoStream = New Security.Cryptography.CryptoStream(PBytes, rinj, CryptoStreamMode.Write)
            Dim ta As Byte() = a.ToArray()
            crypt.Write(ta, 0, ta.Length)
            crypt.FlushFinalBlock()

            PBytes.Dispose()
            crypt.Dispose()

            ' Returns the stream that received the ciphertext; on failure the method returns
            ' Nothing instead.
            Return PBytes
        Catch
        End Try

        Return Nothing
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Function TransformBytes(a As Byte(), e As Byte()) As Byte()

        Try

            Dim pass_Str As String = DirectCast(_keyHexText, String)

            Dim ivBytes As Byte() = New Byte(pass_Str.Length - 1) {}
            Dim encrypted As Byte()
            For i As Integer = 0 To pass_Str.Length - 1
                ivBytes(i) = Convert.ToByte(pass_Str(i))
            Next
            Dim PBytes As MemoryStream = New MemoryStream()
            Dim symmetricRijn As SymmetricAlgorithm = Security.Cryptography.Rijndael.Create()
            symmetricRijn.Mode = CipherMode.CBC
            ' Decrypts a with key e, reversing EncryptStream for the same key because both take
            ' their IV from _keyHexText.
            Dim rinj As ICryptoTransform = symmetricRijn.CreateDecryptor(e, ivBytes)
            Dim crypt As CryptoStream = New Security.Cryptography.CryptoStream(PBytes, rinj, CryptoStreamMode.Write)
            Dim ta As Byte() = a
            crypt.Write(ta, 0, ta.Length)
            ' Removes the PKCS7 padding. A wrong key or IV usually makes this throw, and the Catch
            ' then returns the single zero byte.
            crypt.FlushFinalBlock()
            encrypted = PBytes.ToArray()
            PBytes.Dispose()
            crypt.Close()

            Return encrypted
        Catch
        End Try

        Return New Byte(0) {}
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Function EncryptStream(a As MemoryStream, e As Byte()) As Byte()

        Try
            ' There is no flag here, so the IV text always comes from _keyHexText.
            Dim pass_Str As String = DirectCast(_keyHexText, String)

            Dim ivBytes As Byte() = New Byte(pass_Str.Length - 1) {}
            Dim encrypted As Byte()
            For i As Integer = 0 To pass_Str.Length - 1
                ivBytes(i) = Convert.ToByte(pass_Str(i))
            Next

            Dim PBytes As MemoryStream = New MemoryStream()

            Dim symmetric As SymmetricAlgorithm = Security.Cryptography.Rijndael.Create()
            symmetric.Mode = CipherMode.CBC
            Dim encryptor As ICryptoTransform = symmetric.CreateEncryptor(e, ivBytes)
            Dim crypt As CryptoStream = New Security.Cryptography.CryptoStream(PBytes, encryptor, CryptoStreamMode.Write)
            Dim dta As Byte() = a.ToArray()
            crypt.Write(dta, 0, dta.Length)
            crypt.FlushFinalBlock()
            encrypted = PBytes.ToArray()
            PBytes.Dispose()
            crypt.Dispose()
            Return encrypted
        Catch
        End Try

        Return New Byte(0) {}
    End Function
#End Region
End Class
End Namespace
