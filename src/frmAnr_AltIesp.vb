' Maintains the OpeIesp table, where each row pairs a key with a rate: the user enters or picks a
' key, the form looks it up, and the rate is then saved as an update or an insert, or the row is
' deleted. A key that fills txtCve, or one chosen in the consult dialog, runs Proceso_ClaveIesp,
' which enables the rate box and toolbar and calls Leer_Iesp. Leer_Iesp sets bolExisteIesp, and
' Proceso_grabar reads it to choose UPDATE or INSERT. Every write puts its SQL in strDatos, runs
' it through Actualiza_datos, logs it with Registra_seguridad and resets the form with
' Proceso_cancelar.
Imports System.Data.SqlClient
Public Class frmAnr_AltIesp
    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' One connection object is shared by every database method; each one sets the connection
    ''' string, opens it, and closes and disposes it in its Finally block.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim dapIesp As New SqlDataAdapter
    Dim cmdIesp As New SqlCommand
    Dim darIesp As SqlDataReader
    Dim dasIesp As New DataSet

    Dim strIesp As String
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' Holds two meanings: after Leer_Iesp, whether the OpeIesp row exists; after Existe_IespEnIns,
    ''' whether an insumo uses the key. The delete path clears the form afterwards, so a new lookup
    ''' resets it before any save.
    ''' </summary>
    Dim bolExisteIesp As Boolean
    Dim intMensaje As Integer
    ''' <summary>
    ''' Untyped, so it holds the DialogResult from Exhibe_mensaje; DialogResult.Yes and
    ''' MsgBoxResult.Yes share the value 6, so Proceso_borrar's comparison matches.
    ''' </summary>
    Dim Respuesta
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim strDiot As String
    Dim MsgErr(10) As String
    Dim intI As Integer, intJ As Integer
    ''' <summary>
    ''' The rate that Proceso_grabar sends to the database, set by parsing txtIesp or by Leer_Iesp.
    ''' </summary>
    Dim decIesp As Decimal

    Dim claRegSeg As New claseRegistraSeguridad

    Private Sub frmPru_AltaGrupo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' mCveIesp is shared with the consult dialog; clearing it here keeps a key picked in an
        ' earlier session from being reused.
        mCveIesp = ""
        strIesp = ""

        Call Msg_Error()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)

        'Para redimensionar el form
        Dim frm As New claseResizeForm
        frm.ResizeForm(Me, mWidht, mHeight)

        Me.CenterToScreen()

        'Exhibe logos
        Dim objlogo As claseLogoSierra
        objlogo = New claseLogoSierra
        objlogo.clase_ExhibeLogo()
        ' Logo and icon failures are ignored, so the form still opens with its default image and
        ' icon.
        Try
            Me.PicLogo.Image = objlogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = objlogo.clase_icon
        Catch ex As Exception
        End Try

        txtCve.Focus()
    End Sub

    Private Sub frmPru_AltaGrupo_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'Inicializa todo lo que ponga en la pantalla
        Call Inicializar_camposTxt()
        txtCve.Focus()
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' Typing the last allowed character runs the lookup and locks the key; Enter padding below
        ' also lands here once the padded text reaches MaxLength.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            'Llena cajas de texto 
            Call Proceso_ClaveIesp()

            txtCve.Enabled = False
            txtIesp.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Len(txtCve.Text) = 0 Then
                txtCve.Focus()
            Else
                'Agrega ceros
                txtCve.Text = StrDup((2 - Len(txtCve.Text.Trim)), "0") & txtCve.Text.Trim()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Esc are swallowed so they add no character; digits and other control keys
        ' such as Backspace pass, and every other key is blocked.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then

        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtIesp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIesp.KeyUp
        ' Up arrow or Escape abandons the current key: fields are cleared and the rate box and
        ' toolbar disabled.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Call Inicializar_camposTxt()
            Call ActivarInactivar_campos(False)
            txtCve.Focus()
        End If
    End Sub

    Private Sub txtIesp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIesp.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                ' Save writes decIesp, not the text box. Proceso_grabar runs this same step
                ' before writing, so typed text counts even without Enter.
                decIesp = CDec(txtIesp.Text)
                ' Only the upper bound is checked, so negative rates pass; a valid value is
                ' redisplayed with four decimals, e.g. 16 becomes "16.0000", and the error mark is
                ' cleared.
                If CDbl(decIesp) > 99.9999 Then
                    Beep()
                    ErrorProv.SetError(txtIesp, "Valor inválido")
                    txtIesp.Focus()
                    Exit Sub
                Else
                    txtIesp.Text = Format(CDec(txtIesp.Text), "#0.0000")
                    ErrorProv.SetError(txtIesp, "")
                End If
            Catch ex As Exception
                ' Text that cannot be parsed, such as a lone "-", becomes zero and shows "0.0000"
                ' with no error mark, so a save then stores zero.
                decIesp = Nothing
                txtIesp.Text = Format(decIesp, "#0.0000")
            End Try
        End If
    End Sub

    Private Sub txtIesp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIesp.KeyPress
        ' Same filter as the key box, but also lets "." and "-" through for decimal and negative
        ' rates.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Or e.KeyChar = "-" Then

        Else
            e.Handled = True
        End If
    End Sub

    Private Sub mnuConIva_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConIva.Click
        'Consulta de tablas de Iesp
        Dim Forma As New frmAnr_ConsultarIeps
        ' The dialog reports its choice through mCveIesp; empty means nothing was chosen, so focus
        ' returns to the key box.
        Forma.ShowDialog()
        If mCveIesp = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = mCveIesp
            Call Proceso_ClaveIesp()
            txtIesp.Focus()
        End If
    End Sub

    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        txtIesp.Text = ""
        ' Does not reset bolExisteIesp or decIesp; the next Leer_Iesp and Proceso_grabar set them
        ' again.
        strDiot = "0"
        ErrorProv.SetError(txtIesp, "")
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        ' The rate box and the save, new and delete buttons stay disabled together until a key has
        ' been looked up.
        txtIesp.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
    End Sub

    Private Sub Proceso_ClaveIesp()
        'Llena las cajas de texto con la tabla seleccionada
        Call ActivarInactivar_campos(True)
        Call Leer_Iesp()
        txtIesp.Focus()
    End Sub

    Private Sub Leer_Iesp()
        Try
            bolExisteIesp = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIesp = "SELECT * FROM OpeIesp WHERE OpeIesp_Cve = @Cve"

            cmdIesp = New SqlCommand(strIesp, cnnBDOpe)
            ' PreparaStr trims the key and turns an empty one into DBNull.
            cmdIesp.Parameters.AddWithValue("@Cve", PreparaStr(txtCve.Text))

            dapIesp.SelectCommand = New SqlCommand(strIesp, cnnBDOpe)
            darIesp = cmdIesp.ExecuteReader
            If darIesp.HasRows Then

                If darIesp.Read Then
                    Try
                        ' Column 1 is the rate, the second column of the row, matching the order
                        ' of the INSERT in Proceso_grabar. If it cannot be read as a decimal the
                        ' error is swallowed, but the row still counts as existing.
                        decIesp = darIesp.GetDecimal(1)
                        txtIesp.Text = Format(decIesp, "#0.0000")
                    Catch ex As Exception
                    End Try
                    bolExisteIesp = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIesp.Dispose()
            dapIesp.Dispose()
            If darIesp IsNot Nothing Then darIesp.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()

        'Antes de guardar, validamos los campos
        If ValidaDesc() = False Then
            txtIesp.Focus()
            Exit Sub
        End If

        'Toma la tasa capturada aunque no se haya oprimido Enter
        Call txtIesp_KeyDown(txtIesp, New System.Windows.Forms.KeyEventArgs(Keys.Enter))
        ' The Enter handler marks txtIesp when the rate exceeds 99.9999, and that mark is what
        ' stops the save here.
        If ErrorProv.GetError(txtIesp) <> "" Then
            txtIesp.Focus()
            Exit Sub
        End If

        Try
            ' The flag comes from the last Leer_Iesp: a row that was found is updated, and a
            ' missing key is inserted.
            If bolExisteIesp Then 'Modifica
                strIesp = "UPDATE OpeIesp " _
                & "SET OpeIesp_Por = @Por WHERE OpeIesp_Cve = @Cve"

                dapIesp.UpdateCommand = New SqlCommand(strIesp, cnnBDOpe)
                strDatos = strIesp
                ' decIesp reaches PreparaStr as its string form, so the rate is sent as text.
                Call Actualiza_datos(New SqlParameter("@Por", PreparaStr(decIesp)), New SqlParameter("@Cve", PreparaStr(txtCve.Text)))
                ' strTipo ("M", "A" or "B") and strActividad describe the change; they are set
                ' immediately before Registra_seguridad.
                strTipo = "M"
                strActividad = "Modificación: Tabla de Iesp, " & txtCve.Text & ", " & txtIesp.Text.Trim
                Call Registra_seguridad()
                Beep()
            Else 'Agrega
                bolExisteIesp = True
                strIesp = "INSERT INTO OpeIesp " _
             & "VALUES (@Cve,@Por)"

                dapIesp.InsertCommand = New SqlCommand(strIesp, cnnBDOpe)
                strDatos = strIesp
                ' Parameters bind by name; this order matches the VALUES list, whose columns
                ' follow the table order.
                Call Actualiza_datos(New SqlParameter("@Cve", PreparaStr(txtCve.Text)), New SqlParameter("@Por", PreparaStr(decIesp)))
                strTipo = "A"
                strActividad = "Alta: Tabla de Iesp, " & txtCve.Text & ", " & txtIesp.Text.Trim
                Call Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIesp.Dispose()
        End Try
        ' Runs after success and after a database error alike, leaving the form cleared and the
        ' key box enabled.
        Call Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub Proceso_borrar()
        ' Selects the Yes/No prompt in Exhibe_mensaje, which stores the answer in Respuesta; any
        ' answer but Yes just resets the form.
        intMensaje = 1
        Call Exhibe_mensaje()
        If Respuesta = MsgBoxResult.Yes Then
            Try
                strIesp = "DELETE OpeIesp WHERE OpeIesp_Cve = @Cve"
                dapIesp.DeleteCommand = New SqlCommand(strIesp, cnnBDOpe)
                strDatos = strIesp
                Call Actualiza_datos(New SqlParameter("@Cve", PreparaStr(txtCve.Text)))
                strTipo = "B"
                strActividad = "Baja: Tabla de Iesp, " & txtCve.Text & ", " & txtIesp.Text.Trim
                Call Registra_seguridad()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapIesp.Dispose()
            End Try
        End If
        Call Proceso_cancelar()
    End Sub

    Private Sub Existe_IespEnIns()
        Try
            bolExisteIesp = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' Any row in vwIns with this key means an insumo uses it; only the presence of rows is
            ' checked, not their content.
            strIesp = "SELECT * FROM vwIns WHERE aIesp = @Cve"

            cmdIesp = New SqlCommand(strIesp, cnnBDOpe)
            cmdIesp.Parameters.AddWithValue("@Cve", PreparaStr(txtCve.Text))

            dapIesp.SelectCommand = New SqlCommand(strIesp, cnnBDOpe)
            darIesp = cmdIesp.ExecuteReader
            If darIesp.HasRows Then
                bolExisteIesp = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIesp.Dispose()
            dapIesp.Dispose()
            If darIesp IsNot Nothing Then darIesp.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the SQL left in strDatos with the given parameters on a freshly opened connection.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal ParamArray parDatos() As SqlParameter)
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddRange(parDatos)
            ' Errors go back to the caller, which shows them and skips Registra_seguridad
            ' after a failed command.
            cmdDatos.ExecuteNonQuery()
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de Iesp"
    End Sub

    Private Function ValidaDesc() As Boolean
        'Valida la clave

        If txtIesp.Text = "" Or Len(txtIesp.Text) = 0 Or Mid(txtIesp.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtIesp, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtIesp, "")
            Return True
        End If
    End Function

    Private Function PreparaStr(ByVal strValor As String) As Object
        'Da formato al valor del parámetro; vacío se guarda como NULL
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim

    End Function

    Private Sub Exhibe_mensaje()
        'Mensajes
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
        Exit Sub
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        'Mandar llamar instrucciones para guardar
        Try
            Call Proceso_grabar()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        'Inicializamos los controles
        Try
            Call Proceso_cancelar()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        ' Deletion is refused while the key is assigned to an insumo; otherwise Proceso_borrar
        ' asks for confirmation.
        Call Existe_IespEnIns()
        If bolExisteIesp Then
            MessageBox.Show("No se permite la baja de esta tabla de Iesp" & vbCr & txtCve.Text & "  " & txtIesp.Text.Trim & vbCr & "Ya que está asignada a un insumo. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            'Mandar llamar instrucciones para borrar
            Try
                Call Proceso_borrar()
            Catch ex As Exception

            End Try
        End If

        ' Both branches end with the key box enabled and the form cleared, so the flag overwritten
        ' above is never used for a save.
        txtCve.Enabled = True
        Call Proceso_cancelar()

        txtCve.Focus()
    End Sub


End Class
