Option Strict Off
Option Explicit On
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Cipher of the licence files (ss.dat, SS000000.key, SS&lt;licence&gt;.key), used through EncDecMD5:
''' TripleDES (ECB, PKCS7) whose key is the MD5 hash of the key text. The encrypted text travels as
''' Base64. A text that is not Base64 or does not decrypt with the key throws; the callers catch it.
''' </summary>
Public Class claseEncryptDecrypt

    Public Shared Function EncryptPasswordMD5(ByVal Password As String, ByVal key As String) As String
        Using des As TripleDESCryptoServiceProvider = Crear_Cifrado(key)
            Dim bytTexto() As Byte = Encoding.UTF8.GetBytes(Password)
            Dim bytCifrado() As Byte = des.CreateEncryptor().TransformFinalBlock(bytTexto, 0, bytTexto.Length)
            Return Convert.ToBase64String(bytCifrado)
        End Using
    End Function

    Public Shared Function DecryptPasswordMD5(ByVal Password As String, ByVal key As String) As String
        Using des As TripleDESCryptoServiceProvider = Crear_Cifrado(key)
            Dim bytCifrado() As Byte = Convert.FromBase64String(Password)
            Dim bytTexto() As Byte = des.CreateDecryptor().TransformFinalBlock(bytCifrado, 0, bytCifrado.Length)
            Return Encoding.UTF8.GetString(bytTexto)
        End Using
    End Function

    Private Shared Function Crear_Cifrado(ByVal key As String) As TripleDESCryptoServiceProvider
        Dim des As New TripleDESCryptoServiceProvider
        Using md5 As New MD5CryptoServiceProvider
            des.Key = md5.ComputeHash(Encoding.UTF8.GetBytes(key))
        End Using
        des.Mode = CipherMode.ECB
        des.Padding = PaddingMode.PKCS7
        Return des
    End Function
End Class
