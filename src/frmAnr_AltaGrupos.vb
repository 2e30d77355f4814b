Imports System.Data.SqlClient

Public Class frmAnr_AltaGrupos

    ''' <summary>
    ''' One connection object serves every database method. Each method sets the connection string
    ''' from modstrcnnBDOpe, opens the connection and closes it in its own Finally block before
    ''' returning.
    ''' </summary>
    Private cnnBDOpe As New System.Data.SqlClient.SqlConnection
    'Para la tabla OpeGpo
    Private cmdGpo As New System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Leer_Gpo and Existe_GpoEnIns both fill this reader and close it in their Finally blocks.
    ''' </summary>
    Private darGpo As System.Data.SqlClient.SqlDataReader
    Private strGpo As String
    'Para el grid
    Private dapSel As New System.Data.SqlClient.SqlDataAdapter
    Private dasSel As New System.Data.DataSet
    Private strSel As String
    ''' <summary>
    ''' This is the view bound to grdSel. grdSel_Click reads aCve from it by CurrentRowIndex, so it
    ''' is replaced every time Exhibe_grid reloads the grid.
    ''' </summary>
    Private davSel As New DataView
    'Otras variables
    Private strDatos As String
    Private cmdDatos As New System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' This list holds the parameters for the next Actualiza_datos call. Actualiza_datos clears it
    ''' in its Finally block, so the next statement starts with an empty list even after a failure.
    ''' </summary>
    Private parDatos As New List(Of SqlParameter)
    ''' <summary>
    ''' Leer_Gpo sets this when the key matches a row. Proceso_grabar reads it to choose UPDATE over
    ''' INSERT.
    ''' </summary>
    Private bolExisteGpo As Boolean
    Private intMensaje As Integer
    ''' <summary>
    ''' Exhibe_mensaje chooses a prompt from intMensaje and stores the pressed button here.
    ''' </summary>
    Private Respuesta As Object
    Private MsgErr(10) As String

    Private Sub frmAnr_AltaGrupos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strGpo = ""

        ' The messages are loaded first because ValidaDesc reads MsgErr(0). Next the fields are
        ' cleared and the grid is loaded, and then only the key box is left enabled.
        Call Msg_Error()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)

        Dim claLogoSierra As claseLogoSierra
        Dim cresizeform As New claseResizeForm

        'PARA AJUSTAR LA FORMA A LA RESOLUCION DE VIDEO
        Call cresizeform.ResizeForm(Me, mWidht, mHeight)
        ' mGrd is assigned before ResizeGrid, which takes no arguments.
        mGrd = grdSel
        cresizeform.ResizeGrid()
        Me.CenterToScreen()

        'Se cargan el logo a utilizar en esta pantalla
        claLogoSierra = New claseLogoSierra
        Call claLogoSierra.clase_ExhibeLogo()
        ' A missing logo or icon is ignored, so the form still opens.
        Try
            PicLogo.Image = claLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        txtCve.Focus()
    End Sub

    Private Sub frmAnr_AltaGrupos_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' frmAnr_StockInv keeps one instance and shows it again, so it must reopen empty.
        Call Proceso_cancelar()
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' The three-digit key ("007") reads the group and locks the key box.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Call Proceso_claveGpo()
            ' The key box stays locked so the key that was looked up cannot change.
            ' Proceso_cancelar enables it again.
            txtCve.Enabled = False
            txtDesc.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Padding brings a short key to three characters. That raises TextChanged, which runs the
        ' lookup when MaxLength is 3. A key that already has three digits gets no zeros.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text.Trim) <> 0 Then
                'Agrega ceros: "7" se vuelve "007"
                txtCve.Text = StrDup(3 - Len(txtCve.Text.Trim), "0") & txtCve.Text.Trim
            Else
                ' An empty key keeps the focus so the field cannot be skipped.
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed so they add no character, because navigation happens
        ' in KeyDown. Other non-digits are refused, while control characters such as Backspace
        ' pass through.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then

        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            ' Up or Escape on the description drops the record without saving and returns to the
            ' key.
            Call Proceso_cancelar()
        End If
    End Sub

    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        txtDesc.Text = ""
        ErrorProv.SetError(txtDesc, "")
        ' Every reset goes through this call, so the grid is reloaded from vwGpo after each save,
        ' delete or cancel.
        Call Exhibe_grid()
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        ' The key box is always enabled here. bolValor sets only the description box and the three
        ' toolbar buttons.
        txtCve.Enabled = True
        txtDesc.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
    End Sub

    Private Sub Proceso_claveGpo()
        Call ActivarInactivar_campos(True)
        Call Leer_Gpo()
        txtDesc.Focus()
    End Sub

    Private Sub Leer_Gpo()
        Try
            ' The flag is reset first, so a key with no matching row leads Proceso_grabar to
            ' INSERT.
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Cve"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            cmdGpo.Parameters.AddWithValue("@Cve", ValorParam(txtCve.Text))
            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows Then
                If darGpo.Read() Then
                    Try
                        ' Column 1 is read as the description. If reading it fails, the
                        ' description is skipped but the group still counts as existing.
                        txtDesc.Text = darGpo.GetString(1).Trim()
                    Catch ex As Exception
                    End Try
                    bolExisteGpo = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        ' An invalid description returns before any SQL runs, and the form keeps its data.
        If ValidaDesc() = False Then
            txtDesc.Focus()
            Exit Sub
        End If
        Try
            If bolExisteGpo = True Then
                strGpo = "UPDATE OpeGpo SET OpeGpo_Desc = @Des WHERE OpeGpo_Clave = @Cve"
                strDatos = strGpo
                parDatos.Add(New SqlParameter("@Des", ValorParam(txtDesc.Text)))
                parDatos.Add(New SqlParameter("@Cve", ValorParam(txtCve.Text)))
                Call Actualiza_datos()

                ' Registra_seguridad reads strTipo and strActividad, so both are set before it is
                ' called. The letters M, A and B match the modification, add and delete entries.
                strTipo = "M"
                strActividad = "Modificación: Grupo, " & txtCve.Text & "  " & txtDesc.Text.Trim()
                Call Registra_seguridad()
                Beep()
            Else
                ' The flag is set to True before the insert runs.
                bolExisteGpo = True
                ' The product item and its quantity are set later by frmAnr_StockInv.
                strGpo = "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES (@Cve,@Des)"
                strDatos = strGpo
                parDatos.Add(New SqlParameter("@Cve", ValorParam(txtCve.Text)))
                parDatos.Add(New SqlParameter("@Des", ValorParam(txtDesc.Text)))
                Call Actualiza_datos()

                strTipo = "A"
                strActividad = "Alta: Grupo, " & txtCve.Text & "  " & txtDesc.Text.Trim()
                Call Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The form is reset whatever the outcome, including after an error.
        Call Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub Proceso_borrar()
        ' The value 1 selects the delete confirmation in Exhibe_mensaje.
        intMensaje = 1
        Call Exhibe_mensaje()
        ' Respuesta holds a DialogResult. The comparison works because DialogResult.Yes and
        ' MsgBoxResult.Yes both have the value 6.
        If Respuesta = MsgBoxResult.Yes Then
            Try
                ' T-SQL accepts DELETE with FROM left out.
                strGpo = "DELETE OpeGpo WHERE OpeGpo_Clave = @Cve"
                strDatos = strGpo
                parDatos.Add(New SqlParameter("@Cve", ValorParam(txtCve.Text)))
                Call Actualiza_datos()

                strTipo = "B"
                strActividad = "Baja: Grupo, " & txtCve.Text & "  " & txtDesc.Text.Trim()
                Call Registra_seguridad()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        End If
        Call Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' True when an item (vwIns) belongs to the group.
    ''' </summary>
    Private Function Existe_GpoEnIns() As Boolean
        ' Only whether a row exists matters, so the reader is never advanced.
        Existe_GpoEnIns = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM vwIns WHERE aGpo = @Cve"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            cmdGpo.Parameters.AddWithValue("@Cve", ValorParam(txtCve.Text))
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                Existe_GpoEnIns = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs strDatos as a non-query with all the parameters in parDatos. SqlClient matches the
    ''' parameters by name, so the order they were added in does not matter. Errors are shown here
    ''' and not rethrown.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddRange(parDatos.ToArray())
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            parDatos.Clear()
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Msg_Error()
        ' ValidaDesc shows MsgErr(0) through ErrorProv when the description is rejected.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
    End Sub

    ''' <summary>
    ''' "Tools " is accepted, while " Tools" and "" are refused. The trailing space is later trimmed
    ''' by ValorParam.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        ' A blank description, or one that starts with a space, is refused.
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDesc, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' Each call fills a new DataSet table named "grdSel" from vwGpo, sorted by aCve, and binds its
    ''' DefaultView to the grid.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strSel = "SELECT * FROM vwGpo ORDER BY aCve"
            dapSel.SelectCommand = New System.Data.SqlClient.SqlCommand(strSel, cnnBDOpe)
            dasSel = New DataSet
            dapSel.Fill(dasSel, "grdSel")

            If Not dasSel Is Nothing Then
                davSel = dasSel.Tables("grdSel").DefaultView
                grdSel.DataSource = davSel
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Trims the value, so " 7 " is sent as "7". A value that is blank after trimming, such as "
    ''' ", is sent as DBNull.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    Private Sub Exhibe_mensaje()
        ' Only case 1 exists, so any other value leaves Respuesta as it was.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' This handler runs for both Click and DoubleClick. Non-short-circuit And evaluates both
    ''' conditions.
    ''' </summary>
    Private Sub grdSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick, grdSel.Click
        If davSel.Count > 0 And grdSel.CurrentRowIndex >= 0 Then
            ' The key is cleared first so that setting it always fires the lookup.
            txtCve.Text = ""
            ' Setting the row's aCve raises TextChanged, which runs Leer_Gpo and locks the key box
            ' when the length equals MaxLength.
            txtCve.Text = davSel.Item(grdSel.CurrentRowIndex).Item("aCve").ToString.Trim
            grdSel.Select(grdSel.CurrentRowIndex)
            txtDesc.Focus()
        End If
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' Any exception that escapes Proceso_grabar is swallowed, so the form stays open.
        Try
            Call Proceso_grabar()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Call Proceso_cancelar()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The check against vwIns runs before the delete confirmation, so a group that is in use never
    ''' reaches the prompt. The form is reset after either branch.
    ''' </summary>
    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        ' A group that items belong to is not deleted.
        If Existe_GpoEnIns() Then
            MessageBox.Show("No se permite la baja de este grupo" & vbCr & txtCve.Text & "  " & txtDesc.Text.Trim & vbCr & "Ya que está asignado a un insumo. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Call Proceso_borrar()
        End If
        Call Proceso_cancelar()
    End Sub
End Class
