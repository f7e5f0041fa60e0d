Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts the settings that CfgItem keeps in the registry (connection strings, system database,
''' password) and decrypts database tokens. AES with a key derived from a fixed pass phrase; the
''' result is Base64 text. With UrlEncode the Base64 text is URL-encoded as well, so it can stand
''' in a query string.
''' </summary>
Public Class Crypto

    Private Const PassPhrase As String = "Utilities.Crypto"
    Private Shared ReadOnly Salt As Byte() = Encoding.ASCII.GetBytes("CfgItem.RAMServer")

    Private Function CreateAes() As Aes
        Dim aes As Aes = Aes.Create()
        Dim keyBytes As New Rfc2898DeriveBytes(PassPhrase, Salt, 1000)
        aes.Key = keyBytes.GetBytes(32)
        aes.IV = keyBytes.GetBytes(16)
        Return aes
    End Function

    ''' <summary>
    ''' Nothing or "" gives "".
    ''' </summary>
    Public Function EncryptText(ByVal Text As String, ByVal UrlEncode As Boolean) As String
        If String.IsNullOrEmpty(Text) Then Return ""
        Dim data As Byte() = Encoding.UTF8.GetBytes(Text)
        Dim result As String
        Using aes As Aes = CreateAes(), enc As ICryptoTransform = aes.CreateEncryptor()
            result = Convert.ToBase64String(enc.TransformFinalBlock(data, 0, data.Length))
        End Using
        If UrlEncode Then result = System.Web.HttpUtility.UrlEncode(result)
        Return result
    End Function

    ''' <summary>
    ''' Nothing or "" (a registry value that is not there) gives "".
    ''' </summary>
    Public Function DecryptText(ByVal Text As String, ByVal UrlEncode As Boolean) As String
        If String.IsNullOrEmpty(Text) Then Return ""
        If UrlEncode Then Text = System.Web.HttpUtility.UrlDecode(Text)
        Dim data As Byte() = Convert.FromBase64String(Text)
        Using aes As Aes = CreateAes(), dec As ICryptoTransform = aes.CreateDecryptor()
            Return Encoding.UTF8.GetString(dec.TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

End Class
