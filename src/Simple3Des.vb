Imports System.Security.Cryptography

''' <summary>
''' TripleDES over a SHA-256 hash of the key (its first 24 bytes as key, the hash of "" as IV).
''' Text is UTF-16 in and Base64 out, so a value of n characters gives 8 * (n \ 4 + 1) bytes of
''' cipher text. DecryptData with a wrong key throws CryptographicException (bad padding).
''' </summary>
Public NotInheritable Class Simple3Des
    Private TripleDes As New TripleDESCryptoServiceProvider

    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim hash() As Byte = SHA256.Create().ComputeHash(System.Text.Encoding.Unicode.GetBytes(key))
        ReDim Preserve hash(length - 1)
        Return hash
    End Function

    Sub New(ByVal key As String)
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
    End Sub

    Public Function EncryptData(ByVal plaintext As String) As String
        Dim bytes() As Byte = System.Text.Encoding.Unicode.GetBytes(plaintext)
        Return Convert.ToBase64String(TripleDes.CreateEncryptor().TransformFinalBlock(bytes, 0, bytes.Length))
    End Function

    Public Function DecryptData(ByVal encryptedtext As String) As String
        Dim bytes() As Byte = Convert.FromBase64String(encryptedtext)
        Return System.Text.Encoding.Unicode.GetString(TripleDes.CreateDecryptor().TransformFinalBlock(bytes, 0, bytes.Length))
    End Function
End Class
