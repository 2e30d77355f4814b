Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Operating month. Aceptar stores the chosen month as two digits in the parameter row '0001' of
''' OpePrm (OpePrm_MesOpe, the column 7 that Leer_Parametros reads), sets modMesOpe and modNomMes
''' and logs the change. Cancelar, or a failed update, leaves the month as it was.
''' </summary>
Public Class frmAnr_ManPeriodo

    Inherits System.Windows.Forms.Form

    Private Sub frmAnr_ManPeriodo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Val(modMesOpe) >= 1 And Val(modMesOpe) <= 12 Then
            cboMes.SelectedIndex = Val(modMesOpe) - 1
        Else
            cboMes.SelectedIndex = 0
        End If
        cboMes.Focus()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim strMes As String = Format(cboMes.SelectedIndex + 1, "00")

        Try
            Using cnnBDOpe As New SqlConnection(modstrcnnBDOpe)
                Dim cmdPrm As New SqlCommand("UPDATE OpePrm SET OpePrm_MesOpe = @Mes WHERE OpePrm_Cve = @Cve", cnnBDOpe)
                cmdPrm.Parameters.AddWithValue("@Mes", strMes)
                cmdPrm.Parameters.AddWithValue("@Cve", "0001")
                cnnBDOpe.Open()
                cmdPrm.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        modMesOpe = strMes
        modNomMes = cboMes.Text

        strTipo = "M"
        strActividad = "Período de operación: " & modNomMes
        Registra_seguridad()

        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub
End Class
