Imports System.Data.SqlClient

''' <summary>
''' Warehouse catalogue (OpeAlm) form. A three-digit key, typed or picked in the grid, loads the
''' warehouse if it exists. Guardar then updates it or inserts a new one, Cortar deletes it unless
''' documents use it, and Nuevo clears the form. Every path ends in Proceso_cancelar, which clears
''' the boxes, reloads the grid and leaves only the key box enabled.
''' </summary>
Public Class frmAnr_AltaAlmacen

    ''' <summary>
    ''' One connection object shared by every method. Each method sets its connection string from
    ''' modstrcnnBDOpe, opens it, and closes and disposes it in its Finally block.
    ''' </summary>
    Private cnnBDOpe As New System.Data.SqlClient.SqlConnection
    'Para la tabla OpeAlm
    Private cmdAlm As New System.Data.SqlClient.SqlCommand
    Private darAlm As System.Data.SqlClient.SqlDataReader
    Private strAlm As String
    'Para el grid
    Private dapSel As New System.Data.SqlClient.SqlDataAdapter
    Private dasSel As New System.Data.DataSet
    Private strSel As String
    Private davSel As New DataView
    'Otras variables
    Private strDatos As String
    Private cmdDatos As New System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Parameters the caller collects for strDatos. Actualiza_datos attaches them and clears the
    ''' list in its Finally block, even on failure, so the next command starts with none.
    ''' </summary>
    Private parDatos As New List(Of SqlParameter)
    ''' <summary>
    ''' Set by Leer_Alm; Proceso_grabar uses it to choose UPDATE for a warehouse that was found and
    ''' INSERT for a new one.
    ''' </summary>
    Private bolExisteAlm As Boolean
    Private intMensaje As Integer
    ''' <summary>
    ''' Holds the button Exhibe_mensaje returned. It is compared with MsgBoxResult.Yes, which has
    ''' the same value (6) as DialogResult.Yes.
    ''' </summary>
    Private Respuesta As Object
    ''' <summary>
    ''' Eleven slots (0 to 10); Msg_Error fills only 0 to 2.
    ''' </summary>
    Private MsgErr(10) As String

    Private Sub frmAnr_AltaAlmacen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strAlm = ""

        ' Order matters: the messages must exist before any validation. Clearing the fields also
        ' loads the grid, and the form then starts with only the key box usable.
        Call Msg_Error()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)

        Dim claLogoSierra As claseLogoSierra
        Dim cresizeform As New claseResizeForm

        'PARA AJUSTAR LA FORMA A LA RESOLUCION DE VIDEO
        Call cresizeform.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid reads the global mGrd and uses the horizontal factor that ResizeForm just
        ' computed, so both the resize and this assignment must come first.
        mGrd = grdSel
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

        txtCve.Focus()
    End Sub

    Private Sub frmAnr_AltaAlmacen_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call Proceso_cancelar()
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' The three-digit key ("007") reads the warehouse and locks the key box.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Call Proceso_claveAlm()
            ' Locking the key keeps the loaded warehouse fixed while it is edited; only
            ' Proceso_cancelar enables the box again.
            txtCve.Enabled = False
            txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down pads a short key with zeros. When the padded text reaches MaxLength,
    ''' TextChanged runs the lookup; an empty box just keeps the focus.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text.Trim) <> 0 Then
                'Agrega ceros: "7" se vuelve "007"
                txtCve.Text = StrDup(3 - Len(txtCve.Text.Trim), "0") & txtCve.Text.Trim
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed. Digits and other control keys such as Backspace pass;
    ''' everything else is blocked.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then

        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape in the name box drops the edit without saving anything.
    ''' </summary>
    Private Sub txtDes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Call Proceso_cancelar()
        End If
    End Sub

    ''' <summary>
    ''' Clears every box and the name error, then reloads the grid, so each reset shows the table as
    ''' it now stands.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        txtDes.Text = ""
        txtCta.Text = ""
        txtNomCta.Text = ""
        ErrorProv.SetError(txtDes, "")
        Call Exhibe_grid()
    End Sub

    ''' <summary>
    ''' The key box is always left enabled here. The other boxes and the Guardar, Nuevo and Cortar
    ''' buttons are enabled only while a key is loaded (bolValor True).
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtCve.Enabled = True
        txtDes.Enabled = bolValor
        txtCta.Enabled = bolValor
        txtNomCta.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
    End Sub

    Private Sub Proceso_claveAlm()
        Call ActivarInactivar_campos(True)
        Call Leer_Alm()
        txtDes.Focus()
    End Sub

    ''' <summary>
    ''' Reads the warehouse for the key in txtCve. A blank key is sent as DBNull, which under
    ''' default NULL comparison matches no row, so the warehouse counts as new.
    ''' </summary>
    Private Sub Leer_Alm()
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Cve"
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            cmdAlm.Parameters.AddWithValue("@Cve", ValorParam(txtCve.Text))
            darAlm = cmdAlm.ExecuteReader()

            If darAlm.HasRows Then
                If darAlm.Read() Then
                    ' Column 1 is the name, 2 the accounting account and 3 the account name. A
                    ' NULL column leaves its box as it was.
                    Try
                        txtDes.Text = darAlm.GetString(1).Trim()
                    Catch ex As Exception
                    End Try
                    Try
                        txtCta.Text = darAlm.GetString(2).Trim()
                    Catch ex As Exception
                    End Try
                    Try
                        txtNomCta.Text = darAlm.GetString(3).Trim()
                    Catch ex As Exception
                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdAlm.Dispose()
            ' darAlm is still Nothing if the query never ran. The reader is closed before its
            ' connection.
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the form to OpeAlm and logs the action with the type letters of the security log (M
    ''' for a change, A for a new one). The INSERT lists no columns, so it relies on OpeAlm's column
    ''' order: key, name, account, account name.
    ''' </summary>
    Private Sub Proceso_grabar()
        If ValidaDesc() = False Then
            txtDes.Focus()
            Exit Sub
        End If
        Try
            ' The account and its name are stored as typed; "" means the warehouse has no account.
            If bolExisteAlm = True Then
                strAlm = "UPDATE OpeAlm SET OpeAlm_Des = @Des, OpeAlm_Cta = @Cta, OpeAlm_NomCta = @NomCta" & _
                " WHERE OpeAlm_Clave = @Cve"
                strDatos = strAlm
                parDatos.Add(New SqlParameter("@Des", ValorParam(txtDes.Text)))
                parDatos.Add(New SqlParameter("@Cta", txtCta.Text.Trim()))
                parDatos.Add(New SqlParameter("@NomCta", txtNomCta.Text.Trim()))
                parDatos.Add(New SqlParameter("@Cve", ValorParam(txtCve.Text)))
                Call Actualiza_datos()

                strTipo = "M"
                strActividad = "Modificación: Almacén, " & txtCve.Text & "  " & txtDes.Text.Trim()
                Call Registra_seguridad()
                Beep()
            Else
                bolExisteAlm = True
                strAlm = "INSERT INTO OpeAlm VALUES (@Cve,@Des,@Cta,@NomCta)"
                strDatos = strAlm
                parDatos.Add(New SqlParameter("@Cve", ValorParam(txtCve.Text)))
                parDatos.Add(New SqlParameter("@Des", ValorParam(txtDes.Text)))
                parDatos.Add(New SqlParameter("@Cta", txtCta.Text.Trim()))
                parDatos.Add(New SqlParameter("@NomCta", txtNomCta.Text.Trim()))
                Call Actualiza_datos()

                strTipo = "A"
                strActividad = "Alta: Almacén, " & txtCve.Text & "  " & txtDes.Text.Trim()
                Call Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The form is reset whether the write succeeded or not.
        Call Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Deletes only when the user answers Yes; either way the form is reset. The log entry uses
    ''' type B.
    ''' </summary>
    Private Sub Proceso_borrar()
        intMensaje = 1
        Call Exhibe_mensaje()
        If Respuesta = MsgBoxResult.Yes Then
            Try
                strAlm = "DELETE OpeAlm WHERE OpeAlm_Clave = @Cve"
                strDatos = strAlm
                parDatos.Add(New SqlParameter("@Cve", ValorParam(txtCve.Text)))
                Call Actualiza_datos()

                strTipo = "B"
                strActividad = "Baja: Almacén, " & txtCve.Text & "  " & txtDes.Text.Trim()
                Call Registra_seguridad()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        End If
        Call Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' True when a document (vwDoc) leaves from or arrives at the warehouse.
    ''' </summary>
    Private Function Existe_AlmEnDoc() As Boolean
        ' Returns False on any error, after showing its message.
        Existe_AlmEnDoc = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM vwDoc WHERE aAlo = @Cve OR aAld = @Cve"
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            cmdAlm.Parameters.AddWithValue("@Cve", ValorParam(txtCve.Text))
            darAlm = cmdAlm.ExecuteReader()
            If darAlm.HasRows Then
                Existe_AlmEnDoc = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs strDatos with the collected parameters. An error is shown here, and the Finally block
    ''' always clears the parameters and closes the connection.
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
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
    End Sub

    ''' <summary>
    ''' For example, "Norte" passes, while "" or " Norte" is refused and marked in ErrorProv.
    ''' Trailing spaces are allowed.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        ' A blank name, or one that starts with a space, is refused.
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' The aliases aCve, aDes and aCta are the names the grid and grdSel_Click use. The table's
    ''' DefaultView is kept in davSel, so a grid row index maps to its key.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strSel = "SELECT OpeAlm_Clave AS aCve, OpeAlm_Des AS aDes, OpeAlm_Cta AS aCta FROM OpeAlm ORDER BY OpeAlm_Clave"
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
    ''' Trims the value and turns a blank one into DBNull; for example, " 007 " becomes "007" and "
    ''' " becomes DBNull.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' Runs on both click and double-click. CurrentRowIndex indexes davSel, the view bound to the
    ''' grid, so it names the row shown.
    ''' </summary>
    Private Sub grdSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick, grdSel.Click
        If davSel.Count > 0 And grdSel.CurrentRowIndex >= 0 Then
            ' The key is cleared first so that setting it always fires the lookup.
            txtCve.Text = ""
            txtCve.Text = davSel.Item(grdSel.CurrentRowIndex).Item("aCve").ToString.Trim
            grdSel.Select(grdSel.CurrentRowIndex)
            txtDes.Focus()
        End If
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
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

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        ' A warehouse that documents use is not deleted.
        If Existe_AlmEnDoc() Then
            MessageBox.Show("No se permite la baja de este almacén" & vbCr & txtCve.Text & "  " & txtDes.Text.Trim & vbCr & "Ya que tiene documentos registrados. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Call Proceso_borrar()
        End If
        ' The form is reset whether the delete was refused or done.
        Call Proceso_cancelar()
    End Sub
End Class
