Imports System.Security.Cryptography
Imports System.Text
''' <summary>
''' Keeps settings encrypted in the registry: AES keyed by a pass phrase, stored as base64 text.
''' </summary>
Public Class Encryption64

    ''' <summary>
    ''' The pass phrase that the Login settings are kept under; the proxy settings pass their own.
    ''' </summary>
    Private Const settingKey As String = "AlvoRix"

    Private Function createCipher(ByVal key As String, ByVal salt As String) As SymmetricAlgorithm
        Dim cipher As SymmetricAlgorithm = Aes.Create()
        cipher.Key = SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(key & salt))
        cipher.IV = MD5.Create().ComputeHash(cipher.Key)
        Return cipher
    End Function

    Public Function EncryptToBase64String(ByVal text As String, ByVal key As String, ByVal salt As String) As String
        Dim plain As Byte() = Encoding.UTF8.GetBytes(text)
        Return Convert.ToBase64String(createCipher(key, salt).CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length))
    End Function

    ''' <summary>
    ''' A text that is not base64, or does not decrypt with this key, comes back as "".
    ''' </summary>
    Public Function DecryptFromBase64String(ByVal text As String, ByVal key As String, ByVal salt As String) As String
        Try
            Dim encrypted As Byte() = Convert.FromBase64String(text)
            Return Encoding.UTF8.GetString(createCipher(key, salt).CreateDecryptor().TransformFinalBlock(encrypted, 0, encrypted.Length))
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' A stored value comes back decrypted; where none is stored, the default comes back as it is.
    ''' </summary>
    Public Function GetSettingEncrypt(ByVal appName As String, ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Dim stored As String = GetSetting(appName, section, key, "")
        If stored = "" Then Return defaultValue
        Return DecryptFromBase64String(stored, settingKey, "")
    End Function

    Public Sub SaveSettingEncrypt(ByVal appName As String, ByVal section As String, ByVal key As String, ByVal value As String)
        SaveSetting(appName, section, key, EncryptToBase64String(value, settingKey, ""))
    End Sub
End Class
