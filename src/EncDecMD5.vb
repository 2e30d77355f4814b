' Wraps the MD5 routines of claseEncryptDecrypt with one fixed key, so callers pass only the text.
' Both methods catch any exception and return an empty string instead of throwing.
Imports System.Security.Cryptography
Public Class EncDecMD5
    Public Function EncryptPassword(ByVal Password As String) As String
        Dim strEncrypt As String = ""
        Dim key As String = "ENCRYPTION_KEY_PLACEHOLDER"
        Try
            strEncrypt = claseEncryptDecrypt.EncryptPasswordMD5(Password, key)
        Catch ex As Exception
            Return strEncrypt
        End Try
        Return strEncrypt
    End Function

    ''' <summary>
    ''' Uses the same fixed key as EncryptPassword.
    ''' </summary>
    Public Function DecryptPassword(ByVal Password As String) As String
        Dim strDecrypt As String = ""
        Dim key As String = "ENCRYPTION_KEY_PLACEHOLDER"
        Try
            strDecrypt = claseEncryptDecrypt.DecryptPasswordMD5(Password, key)
        Catch ex As Exception
            Return strDecrypt
        End Try
        Return strDecrypt
    End Function
End Class
