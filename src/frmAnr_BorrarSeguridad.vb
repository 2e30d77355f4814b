Imports System.Data.SqlClient

''' <summary>
''' Deletes the security log rows (SegSeguridad in BDSeg) of a range of days, after showing them.
''' </summary>
Public Class frmAnr_BorrarSeguridad

    ''' <summary>
    ''' One connection object serves every query: Exhibe_grid and Proceso_borrar each set its
    ''' connection string, open it, and close and dispose it in their Finally, so no connection
    ''' stays open between clicks.
    ''' </summary>
    Private cnnBDSeg As New System.Data.SqlClient.SqlConnection
    Private dapSeg As New System.Data.SqlClient.SqlDataAdapter
    Private dasSeg As New System.Data.DataSet
    Private strSeg As String
    ''' <summary>
    ''' The view the grid shows. Exhibe_grid replaces it after each successful fill, and lblTot
    ''' counts its rows.
    ''' </summary>
    Private davSeg As New DataView
    Private cmdDatos As New System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Holds the Yes/No answer of the confirmation box in Proceso_borrar.
    ''' </summary>
    Private Respuesta As Object

    Private Sub frmAnr_BorrarSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim claLogoSierra As claseLogoSierra
        Dim cresizeform As New claseResizeForm

        'PARA AJUSTAR LA FORMA A LA RESOLUCION DE VIDEO
        Call cresizeform.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdSeg
        cresizeform.ResizeGrid()
        Me.CenterToScreen()

        'Se cargan el logo a utilizar en esta pantalla
        claLogoSierra = New claseLogoSierra
        Call claLogoSierra.clase_ExhibeLogo()
        Try
            PicLogo.Image = claLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        ' The range opens on the current month.
        dtpFec1.Value = DateSerial(Today.Year, Today.Month, 1)
        ' Load queries without ValidaFechas. The first day of the month is never after today, so
        ' this starting pair always passes the check.
        dtpFec2.Value = Today
        Call Exhibe_grid()
    End Sub

    ''' <summary>
    ''' Compares dates only, so times on the pickers never matter. Equal dates pass and cover that
    ''' single day. Consultar and Borrar both check before touching the table.
    ''' </summary>
    Private Function ValidaFechas() As Boolean
        If dtpFec1.Value.Date > dtpFec2.Value.Date Then
            MessageBox.Show("La fecha inicial es mayor que la fecha final", "Período inválido", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function

    Private Sub Exhibe_grid()
        Try
            cnnBDSeg.ConnectionString = modstrCnnBDSEG
            cnnBDSeg.Open()

            ' Rows with the same timestamp are ordered by SegSeguridad_Con.
            strSeg = "SELECT SegSeguridad_Fecha AS aFec, SegSeguridad_NumeroUsuario AS aUsu, " & _
                "SegSeguridad_NombreUsuario AS aNom, SegSeguridad_Tipo AS aTip, SegSeguridad_Actividad AS aAct " & _
                "FROM SegSeguridad WHERE SegSeguridad_Fecha >= @Fec1 AND SegSeguridad_Fecha < @Fec2 " & _
                "ORDER BY SegSeguridad_Fecha, SegSeguridad_Con"
            dapSeg.SelectCommand = New System.Data.SqlClient.SqlCommand(strSeg, cnnBDSeg)
            dapSeg.SelectCommand.Parameters.AddWithValue("@Fec1", dtpFec1.Value.Date)
            dapSeg.SelectCommand.Parameters.AddWithValue("@Fec2", dtpFec2.Value.Date.AddDays(1))
            dasSeg = New DataSet
            dapSeg.Fill(dasSeg, "grdSeg")

            ' If Fill raises an error, this assignment is skipped and the grid keeps the previous
            ' view and count.
            davSeg = dasSeg.Tables("grdSeg").DefaultView
            grdSeg.DataSource = davSeg
            lblTot.Text = "Registros: " & davSeg.Count.ToString

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSeg.Dispose()
            dasSeg.Dispose()
            cnnBDSeg.Close()
            cnnBDSeg.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Validates, asks for confirmation, deletes, logs, and then refreshes the grid. The refresh
    ''' also runs when the answer is No, so the grid always shows what is left.
    ''' </summary>
    Private Sub Proceso_borrar()
        If ValidaFechas() = False Then
            dtpFec1.Focus()
            Exit Sub
        End If

        Respuesta = MessageBox.Show("Desea borrar los registros de seguridad del " & Format(dtpFec1.Value, "dd/MM/yyyy") & " al " & Format(dtpFec2.Value, "dd/MM/yyyy") & "?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If Respuesta = MsgBoxResult.Yes Then
            Try
                cnnBDSeg.ConnectionString = modstrCnnBDSEG
                cnnBDSeg.Open()
                ' The last day counts whole: rows before the next midnight.
                strSeg = "DELETE SegSeguridad WHERE SegSeguridad_Fecha >= @Fec1 AND SegSeguridad_Fecha < @Fec2"
                cmdDatos = New SqlCommand(strSeg, cnnBDSeg)
                ' Parameters carry only the date part, matching the range shown by Exhibe_grid.
                cmdDatos.Parameters.AddWithValue("@Fec1", dtpFec1.Value.Date)
                cmdDatos.Parameters.AddWithValue("@Fec2", dtpFec2.Value.Date.AddDays(1))
                cmdDatos.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                cmdDatos.Dispose()
                cnnBDSeg.Close()
                cnnBDSeg.Dispose()
            End Try

            ' The deletion itself is logged, with the time of now.
            strTipo = "B"
            strActividad = "Baja: Registros de seguridad del " & Format(dtpFec1.Value, "dd/MM/yyyy") & " al " & Format(dtpFec2.Value, "dd/MM/yyyy")
            Call Registra_seguridad()
            Beep()
        End If
        ' Reruns the query with the same pickers; after a deletion the range shows what remains,
        ' normally zero rows.
        Call Exhibe_grid()
    End Sub

    ''' <summary>
    ''' A reversed range gets a message and focus on the first picker instead of a query.
    ''' </summary>
    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        If ValidaFechas() = False Then
            dtpFec1.Focus()
            Exit Sub
        End If
        Call Exhibe_grid()
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        Call Proceso_borrar()
    End Sub
End Class
