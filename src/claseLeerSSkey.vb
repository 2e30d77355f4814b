Option Strict Off
Option Explicit On
Imports System.IO

''' <summary>
''' Reads again the licence key file modPathLics\SS&lt;modClaveLicencia&gt;.key after AutSsKey has
''' refreshed it: the same fixed columns as the start's Leer_Licencia_SSkey, into the same globals.
''' If it cannot be read or decrypted, mExisteLicSs becomes False and the globals keep their values.
''' </summary>
Public Class claseLeerSSkey
    Private FuncCls As New EncDecMD5

    Public Sub LeerSSkey()
        Dim strLinea As String

        Try
            Using objStreamReader As New StreamReader(modPathLics & "\" & "SS" & modClaveLicencia & ".key")
                strLinea = FuncCls.DecryptPassword(objStreamReader.ReadLine())
            End Using
            If strLinea = "" Then
                mExisteLicSs = False
                Exit Sub
            End If
            modAutorizaciones = Mid(strLinea, 103, 50).Trim
            modAutorizacionesDemo = Mid(strLinea, 153, 50).Trim
            modCnr = Mid(strLinea, 707, 3).Trim
            mLicAutPc = Mid(strLinea, 710, 6).Trim
            modLicPc = Mid(strLinea, 710, 6).Trim
            mCod = Mid(strLinea, 87, 8).Trim
            mCve = Mid(strLinea, 95, 8).Trim
            mExisteLicSs = True
        Catch ex As Exception
            mExisteLicSs = False
        End Try
    End Sub
End Class
