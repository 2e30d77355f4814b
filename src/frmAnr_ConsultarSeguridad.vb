Imports System.Data.SqlClient

''' <summary>
''' Lists the security log (SegSeguridad in BDSeg, written by claseRegistraSeguridad) for a range
''' of days and, when a user key is given, for that user only.
''' </summary>
Public Class frmAnr_ConsultarSeguridad

    ''' <summary>
    ''' Exhibe_grid sets this connection's string and opens it on each query, then closes and
    ''' disposes it in its Finally block, so the fields are reused by every query.
    ''' </summary>
    Private cnnBDSeg As New System.Data.SqlClient.SqlConnection
    Private dapSeg As New System.Data.SqlClient.SqlDataAdapter
    Private dasSeg As New System.Data.DataSet
    ''' <summary>
    ''' strSeg holds the SELECT text that Exhibe_grid builds; it gains the user filter only when a
    ''' key is typed.
    ''' </summary>
    Private strSeg As String
    ''' <summary>
    ''' davSeg is the default view of the filled table. It is bound to grdSeg, and its Count feeds
    ''' the total label.
    ''' </summary>
    Private davSeg As New DataView

    Private Sub frmAnr_ConsultarSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim claLogoSierra As claseLogoSierra
        Dim cresizeform As New claseResizeForm

        'PARA AJUSTAR LA FORMA A LA RESOLUCION DE VIDEO
        Call cresizeform.ResizeForm(Me, mWidht, mHeight)
        ' The grid is passed through the global mGrd because ResizeGrid takes no argument, so mGrd
        ' must be set before that call.
        mGrd = grdSeg
        cresizeform.ResizeGrid()
        Me.CenterToScreen()

        'Se cargan el logo a utilizar en esta pantalla
        claLogoSierra = New claseLogoSierra
        Call claLogoSierra.clase_ExhibeLogo()
        ' Failures while loading the logo and icon are swallowed, so the form still opens without
        ' them.
        Try
            PicLogo.Image = claLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        ' The list opens on the current month, all users.
        dtpFec1.Value = DateSerial(Today.Year, Today.Month, 1)
        dtpFec2.Value = Today
        txtUsu.Text = ""
        ' The first query runs with an empty user key, so the grid opens on every user's rows of
        ' the month.
        Call Exhibe_grid()
    End Sub

    Private Sub txtUsu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUsu.KeyDown
        ' Enter in the user box runs the same query as the toolbar button.
        If e.KeyCode = Keys.Enter Then
            Call Proceso_consultar()
        End If
    End Sub

    Private Sub txtUsu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUsu.KeyPress
        ' Enter, Tab and Escape are swallowed here. Digits and control keys such as Backspace pass
        ' through, and any other key is dropped, so typing puts only digits in the box.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then

        Else
            e.Handled = True
        End If
    End Sub

    Private Sub Proceso_consultar()
        ' On a reversed range ValidaFechas has already shown its message; nothing is queried and
        ' focus goes back to the start date.
        If ValidaFechas() = False Then
            dtpFec1.Focus()
            Exit Sub
        End If
        'Agrega ceros a la clave de usuario: "1" se vuelve "0001"
        If Len(txtUsu.Text.Trim) <> 0 Then
            ' Example: "12" becomes StrDup(2, "0") & "12" = "0012". The box is rewritten, so the
            ' user sees the padded key that the query compares against.
            txtUsu.Text = StrDup(4 - Len(txtUsu.Text.Trim), "0") & txtUsu.Text.Trim
        End If
        Call Exhibe_grid()
    End Sub

    Private Function ValidaFechas() As Boolean
        ' Only the date parts are compared, so the pickers' time of day has no effect.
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

            ' The last day counts whole: rows before the next midnight.
            strSeg = "SELECT SegSeguridad_Fecha AS aFec, SegSeguridad_NumeroUsuario AS aUsu, " & _
                "SegSeguridad_NombreUsuario AS aNom, SegSeguridad_Tipo AS aTip, SegSeguridad_Actividad AS aAct " & _
                "FROM SegSeguridad WHERE SegSeguridad_Fecha >= @Fec1 AND SegSeguridad_Fecha < @Fec2"
            ' This test must match the one before the parameter is added, so @Usu is added exactly
            ' when the SQL refers to it.
            If txtUsu.Text.Trim <> "" Then
                strSeg = strSeg & " AND SegSeguridad_NumeroUsuario = @Usu"
            End If
            ' SegSeguridad_Con breaks ties between rows that share the same timestamp.
            strSeg = strSeg & " ORDER BY SegSeguridad_Fecha, SegSeguridad_Con"

            dapSeg.SelectCommand = New System.Data.SqlClient.SqlCommand(strSeg, cnnBDSeg)
            dapSeg.SelectCommand.Parameters.AddWithValue("@Fec1", dtpFec1.Value.Date)
            ' Example: a range of 1 to 15 May gives @Fec2 = 16 May 00:00, so a row stamped 15 May
            ' 23:59 is still listed.
            dapSeg.SelectCommand.Parameters.AddWithValue("@Fec2", dtpFec2.Value.Date.AddDays(1))
            If txtUsu.Text.Trim <> "" Then
                dapSeg.SelectCommand.Parameters.AddWithValue("@Usu", txtUsu.Text.Trim)
            End If
            ' A new DataSet is used for each query, so rows from the previous query do not pile up
            ' in the same table.
            dasSeg = New DataSet
            dapSeg.Fill(dasSeg, "grdSeg")

            davSeg = dasSeg.Tables("grdSeg").DefaultView
            grdSeg.DataSource = davSeg
            ' The view has no filter, so its Count equals the number of rows returned.
            lblTot.Text = "Registros: " & davSeg.Count.ToString

        Catch ex As Exception
            ' Any connection or SQL failure is shown here. The grid is not rebound and keeps
            ' whatever it showed before.
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSeg.Dispose()
            dasSeg.Dispose()
            cnnBDSeg.Close()
            cnnBDSeg.Dispose()
        End Try
    End Sub

    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        Call Proceso_consultar()
    End Sub
End Class
