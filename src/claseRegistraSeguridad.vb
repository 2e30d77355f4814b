Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Security log: Registra_Seguridad writes one row (user number and name, type, activity, date
''' and time) to SegSeguridad in BDSeg, which frmAnr_ConsultarSeguridad lists and
''' frmAnr_BorrarSeguridad deletes. Types: E entrada, S salida, A alta, B baja, M modificacion,
''' P proceso, R reporte. A log that cannot be written does not stop the job.
''' </summary>
Public Class claseRegistraSeguridad
    Public NumeroUsuario As String
    Public NombreUsuario As String
    Public Tipo As String
    Public Actividad As String

    Public Sub Registra_Seguridad()
        Dim strSql As String = "INSERT INTO SegSeguridad (SegSeguridad_NumeroUsuario, SegSeguridad_NombreUsuario, SegSeguridad_Tipo, SegSeguridad_Actividad, SegSeguridad_Fecha) VALUES (@Num, @Nom, @Tip, @Act, @Fec)"
        Try
            Using cnnBDSeg As New SqlConnection(modstrCnnBDSEG)
                Dim cmdSeg As New SqlCommand(strSql, cnnBDSeg)
                cmdSeg.Parameters.AddWithValue("@Num", If(CObj(NumeroUsuario), DBNull.Value))
                cmdSeg.Parameters.AddWithValue("@Nom", If(CObj(NombreUsuario), DBNull.Value))
                cmdSeg.Parameters.AddWithValue("@Tip", If(CObj(Tipo), DBNull.Value))
                cmdSeg.Parameters.AddWithValue("@Act", Mid(Actividad, 1, 250))
                cmdSeg.Parameters.AddWithValue("@Fec", Now)
                cnnBDSeg.Open()
                cmdSeg.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            'El registro de seguridad no detiene el trabajo
        End Try
    End Sub
End Class
