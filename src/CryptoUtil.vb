Imports System.Security.Cryptography

''' <summary>
''' Triple DES for the data file's fields. The key is fixed and ECB mode takes no IV, so the same
''' text always gives the same Base64 output and records can be found by comparing encrypted values.
''' An empty string stays empty both ways.
''' </summary>
Public Class CryptoUtil
    Private Const strPassPhrase As String = "SimplePWD data file"

    Private Function CreateProvider() As TripleDESCryptoServiceProvider
        Dim TripleDES As New TripleDESCryptoServiceProvider
        Dim Hash_TripleDES As New MD5CryptoServiceProvider
        TripleDES.Key = Hash_TripleDES.ComputeHash(System.Text.Encoding.UTF8.GetBytes(strPassPhrase))
        TripleDES.Mode = CipherMode.ECB
        Return TripleDES
    End Function

    Public Function EncryptTripleDES(ByVal plaintext As String) As String
        If String.IsNullOrEmpty(plaintext) Then Return ""
        Dim Buffer As Byte() = System.Text.Encoding.UTF8.GetBytes(plaintext)
        Using TripleDES As TripleDESCryptoServiceProvider = CreateProvider()
            Return Convert.ToBase64String(TripleDES.CreateEncryptor().TransformFinalBlock(Buffer, 0, Buffer.Length))
        End Using
    End Function

    Public Function DecryptTripleDES(ByVal ciphertext As String) As String
        If String.IsNullOrEmpty(ciphertext) Then Return ""
        Dim Buffer As Byte() = Convert.FromBase64String(ciphertext)
        Using TripleDES As TripleDESCryptoServiceProvider = CreateProvider()
            Return System.Text.Encoding.UTF8.GetString(TripleDES.CreateDecryptor().TransformFinalBlock(Buffer, 0, Buffer.Length))
        End Using
    End Function
End Class
