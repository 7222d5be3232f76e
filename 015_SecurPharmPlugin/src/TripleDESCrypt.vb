' Encrypts and decrypts strings with Triple DES. The key and IV are derived in the constructor
' from SHA-1 hashes of fixed strings, so any instance can decrypt what another instance produced,
' and SecurPharmConfig depends on that for its stored TAN. Plain text is UTF-16 encoded, and the
' encrypted text is Base64.
Imports System.Security.Cryptography

Public Class TripleDESCrypt
    Private TripleDes As TripleDESCryptoServiceProvider

    Public Sub New()
        TripleDes = New TripleDESCryptoServiceProvider()
        TripleDes.Key = TruncateHash("CRYPT_KEY_PLACEHOLDER", TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
    End Sub

    ''' <summary>
    ''' SHA-1 yields 20 bytes, and ReDim Preserve resizes them to the requested length. The 24-byte
    ''' default Triple DES key gets 4 zero bytes appended, and the 8-byte IV keeps only the first 8
    ''' hash bytes.
    ''' </summary>
    Public Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim sha1 As New SHA1CryptoServiceProvider()
        Dim keyBytes() As Byte = System.Text.Encoding.Unicode.GetBytes(key)
        Dim hash() As Byte = sha1.ComputeHash(keyBytes)
        ReDim Preserve hash(length - 1)
        Return hash
    End Function

    Public Function EncryptData(ByVal plaintext As String) As String
        Dim plaintextBytes() As Byte = System.Text.Encoding.Unicode.GetBytes(plaintext)
        Dim ms As New System.IO.MemoryStream()
        Dim encStream As New CryptoStream(ms, TripleDes.CreateEncryptor(), CryptoStreamMode.Write)
        encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
        ' FlushFinalBlock writes the padded last block. Without it, the output would lack its
        ' final block.
        encStream.FlushFinalBlock()
        Return System.Convert.ToBase64String(ms.ToArray())
    End Function

    Public Function DecryptData(ByVal encryptedtext As String) As String
        Dim encryptedBytes() As Byte = System.Convert.FromBase64String(encryptedtext)
        Dim ms As New System.IO.MemoryStream()
        Dim decStream As New CryptoStream(ms, TripleDes.CreateDecryptor(), CryptoStreamMode.Write)
        decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
        ' Padding is checked here, so wrong data throws a CryptographicException at this point.
        ' Invalid Base64 input has already thrown a FormatException earlier.
        decStream.FlushFinalBlock()
        Return System.Text.Encoding.Unicode.GetString(ms.ToArray())
    End Function
End Class
