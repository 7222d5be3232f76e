Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' AES (CBC, PKCS7) over UTF-8 text, Base64 on the outside. The key is the SHA-256 of the key
''' text, the IV the MD5 of the iv text, so the same pair decrypts what it encrypted.
''' </summary>
Public Class CryptorUtil
    Private Const DefaultKey As String = "AES_KEY_PLACEHOLDER"

    Public Shared Function AESEncrypt(plainText As String, iv As String, Optional key As String = DefaultKey) As String
        If String.IsNullOrEmpty(plainText) Then Return plainText
        Using aes = CreateAes(iv, key), enc = aes.CreateEncryptor()
            Dim data = Encoding.UTF8.GetBytes(plainText)
            Return Convert.ToBase64String(enc.TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

    Public Shared Function AESDecrypt(cipherText As String, iv As String, Optional key As String = DefaultKey) As String
        If String.IsNullOrEmpty(cipherText) Then Return cipherText
        Using aes = CreateAes(iv, key), dec = aes.CreateDecryptor()
            Dim data = Convert.FromBase64String(cipherText)
            Return Encoding.UTF8.GetString(dec.TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

    Private Shared Function CreateAes(iv As String, key As String) As Aes
        Dim aes = System.Security.Cryptography.Aes.Create()
        Using sha = SHA256.Create(), md5 = System.Security.Cryptography.MD5.Create()
            aes.Key = sha.ComputeHash(Encoding.UTF8.GetBytes(If(key, "")))
            aes.IV = md5.ComputeHash(Encoding.UTF8.GetBytes(If(iv, "")))
        End Using
        Return aes
    End Function
End Class
