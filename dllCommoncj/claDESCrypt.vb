Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' DES 加密与解密：密钥和初始向量取自 cKey 的 MD5 值，密文为 Base64 文本(可存入XML)。
''' </summary>
Public Class claDESCrypt
    Private zaKey() As Byte
    Private zaIV() As Byte

    ''' <summary>
    ''' MD5 of the UTF-8 key text gives 16 bytes: the first 8 become the DES key and the last 8 the
    ''' IV, so two instances made from the same cKey can read each other's text.
    ''' </summary>
    Public Sub New(ByVal cKey As String)
        Using oMd5 As MD5 = MD5.Create()
            Dim aHash() As Byte = oMd5.ComputeHash(Encoding.UTF8.GetBytes(cKey))
            zaKey = New Byte(7) {}
            zaIV = New Byte(7) {}
            Array.Copy(aHash, 0, zaKey, 0, 8)
            Array.Copy(aHash, 8, zaIV, 0, 8)
        End Using
    End Sub

    Public Function EncryptData(ByVal cPlain As String) As String
        Using oDes As New DESCryptoServiceProvider
            Dim aData() As Byte = Encoding.UTF8.GetBytes(cPlain)
            ' DESCryptoServiceProvider defaults to CBC with PKCS7 padding, which adds 1 to 8
            ' bytes, so 5 UTF-8 bytes give 8 cipher bytes and exactly 8 give 16.
            Dim aOut() As Byte = oDes.CreateEncryptor(zaKey, zaIV).TransformFinalBlock(aData, 0, aData.Length)
            Return Convert.ToBase64String(aOut)
        End Using
    End Function

    Public Function DecryptData(ByVal cCipher As String) As String
        Using oDes As New DESCryptoServiceProvider
            Dim aData() As Byte = Convert.FromBase64String(cCipher)
            ' Nothing here catches errors, so text that is not Base64 throws FormatException to
            ' the caller.
            Dim aOut() As Byte = oDes.CreateDecryptor(zaKey, zaIV).TransformFinalBlock(aData, 0, aData.Length)
            Return Encoding.UTF8.GetString(aOut)
        End Using
    End Function

End Class
