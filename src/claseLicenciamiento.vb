Option Strict Off
Option Explicit On
Imports System.Configuration
Imports System.Data.SqlClient

''' <summary>
''' Licensing of the program.
''' Leer_servidor reads the SQL Server of the installation from the program's settings (appSettings
''' of JalsaFen.exe.config: ServidorSql, PasswordSql, AccesoBD) into modSvrSql, modPswSql and
''' modAccBD; modNomSvrSql is the machine part of the server name. A missing setting leaves
''' mErrorLeerSvr True.
''' Autoriza_Licencia asks the licence server (BDAut on licdb.example) whether the licence of this
''' PC with its fiscal name and code is active for the system. Only an active row authorises; a
''' server that cannot be reached, a missing row or an error refuse.
''' </summary>
Public Class claseLicenciamiento
    Public ClaveLicencia As String
    Public NombreFiscal As String
    Public Codigo As String
    Public Sistema As String
    Public bolAutorizaLicencia As Boolean

    Public Sub Leer_servidor()
        modSvrSql = ConfigurationManager.AppSettings("ServidorSql")
        modPswSql = ConfigurationManager.AppSettings("PasswordSql")
        modAccBD = ConfigurationManager.AppSettings("AccesoBD")
        mErrorLeerSvr = (modSvrSql Is Nothing Or modPswSql Is Nothing Or modAccBD Is Nothing)

        'Nombre de la máquina del servidor, sin instancia ni puerto
        modNomSvrSql = Split(Split(modSvrSql & "", "\")(0), ",")(0)
    End Sub

    Public Sub Autoriza_Licencia()
        Dim strSql As String
        Dim objSta As Object

        bolAutorizaLicencia = False
        Try
            Using cnnBDAut As New SqlConnection("Data Source=licdb.example,1433;" & "User ID=sa;" & "Password=" & modPswSql & ";Initial Catalog=BDAut")
                strSql = "SELECT AutLicencias_Sta FROM AutLicencias " & _
                         "WHERE AutLicencias_Cve = @Cve AND AutLicencias_Nom = @Nom AND " & _
                         "AutLicencias_Cod = @Cod AND AutLicencias_Sis = @Sis"
                Dim cmdLic As New SqlCommand(strSql, cnnBDAut)
                cmdLic.Parameters.AddWithValue("@Cve", ClaveLicencia & modLicPc)
                cmdLic.Parameters.AddWithValue("@Nom", If(NombreFiscal, ""))
                cmdLic.Parameters.AddWithValue("@Cod", If(Codigo, ""))
                cmdLic.Parameters.AddWithValue("@Sis", If(Sistema, ""))
                cnnBDAut.Open()
                objSta = cmdLic.ExecuteScalar()
                If objSta IsNot Nothing AndAlso Not IsDBNull(objSta) Then
                    bolAutorizaLicencia = (CInt(objSta) = 1)
                End If
            End Using
        Catch ex As Exception
            bolAutorizaLicencia = False
        End Try
        modAutorizaLicencia = bolAutorizaLicencia

        If Not bolAutorizaLicencia Then
            MessageBox.Show("Su licencia no está autorizada para este sistema." & Chr(13) & "Comuniquese a Sierra...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub
End Class
