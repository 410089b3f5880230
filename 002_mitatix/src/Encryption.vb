Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts the SAP passwords kept in connsap.sappassword. The same text and key always give the
''' same Base64 text, so a freshly encrypted password can be compared with the stored one.
''' </summary>
Module Encryption

    Private Function CreateAes(key As String) As Aes
        Dim aesAlg As Aes = Aes.Create()
        Dim keyBytes As Byte() = Encoding.UTF8.GetBytes(If(key, ""))
        aesAlg.Key = SHA256.Create().ComputeHash(keyBytes)
        aesAlg.IV = MD5.Create().ComputeHash(keyBytes)
        Return aesAlg
    End Function

    Public Function AES_Encrypt(plainText As String, key As String) As String
        If String.IsNullOrEmpty(plainText) Then Return ""
        Using aesAlg As Aes = CreateAes(key)
            Dim data As Byte() = Encoding.UTF8.GetBytes(plainText)
            Return Convert.ToBase64String(aesAlg.CreateEncryptor().TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

    ''' <summary>
    ''' Returns "" for an empty text and for a text that was not encrypted with this key.
    ''' </summary>
    Public Function AES_Decrypt(cipherText As String, key As String) As String
        If String.IsNullOrEmpty(cipherText) Then Return ""
        Try
            Using aesAlg As Aes = CreateAes(key)
                Dim data As Byte() = Convert.FromBase64String(cipherText)
                Return Encoding.UTF8.GetString(aesAlg.CreateDecryptor().TransformFinalBlock(data, 0, data.Length))
            End Using
        Catch ex As CryptographicException
            Return ""
        Catch ex As FormatException
            Return ""
        End Try
    End Function
End Module
