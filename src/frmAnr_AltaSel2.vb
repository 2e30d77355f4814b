Imports System.Data.SqlClient

''' <summary>
''' Maintains the OpeSel table of selections, each keyed by a three-digit code. The form lists vwSel
''' in a grid, and typing or clicking a key reads that key's description, after which the user
''' saves, clears or deletes it. Leer_Sel sets bolExisteSel, which decides whether saving runs an
''' UPDATE or an INSERT. Every write goes through Actualiza_datos, which takes its SQL from strDatos
''' and its parameters from parDatos, so callers fill both first and then call Registra_seguridad
''' with a type letter and an activity text. Save, delete and cancel all end in Proceso_cancelar,
''' which clears the fields, reloads the grid and returns focus to the key.
''' </summary>
Public Class frmAnr_AltaSel2

    ''' <summary>
    ''' Each query method sets the connection string, opens this one connection, and then closes and
    ''' disposes it in its Finally block, so the methods run one after another and are never nested.
    ''' </summary>
    Private cnnBDOpe As New System.Data.SqlClient.SqlConnection
    'Para la tabla OpeSel
    Private cmdSel As New System.Data.SqlClient.SqlCommand
    Private darSel As System.Data.SqlClient.SqlDataReader
    Private strSel2 As String
    'Para el grid
    Private dapSel As New System.Data.SqlClient.SqlDataAdapter
    Private dasSel As New System.Data.DataSet
    Private strSel As String
    Private davSel As New DataView
    'Otras variables
    Private strDatos As String
    Private cmdDatos As New System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Filled by Proceso_grabar and Proceso_borrar and emptied in the Finally of Actualiza_datos,
    ''' so parameters never carry over to the next statement, even after a failed write.
    ''' </summary>
    Private parDatos As New List(Of SqlParameter)
    ''' <summary>
    ''' Set by Leer_Sel when the key is found and set again after an insert. Proceso_grabar reads it
    ''' to choose between UPDATE and INSERT.
    ''' </summary>
    Private bolExisteSel As Boolean
    Private intMensaje As Integer
    ''' <summary>
    ''' Holds the button chosen in Exhibe_mensaje. Proceso_borrar compares it with MsgBoxResult.Yes,
    ''' which has the same value as DialogResult.Yes.
    ''' </summary>
    Private Respuesta As Object
    ''' <summary>
    ''' There are eleven slots, but Msg_Error fills only the first three, and in this class only
    ''' MsgErr(0) is read, by ValidaDesc.
    ''' </summary>
    Private MsgErr(10) As String

    Private Sub frmAnr_AltaSel2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strSel2 = ""

        ' The messages must be loaded before any validation runs. Inicializar_camposTxt also fills
        ' the grid for the first time.
        Call Msg_Error()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)

        Dim claLogoSierra As claseLogoSierra
        Dim cresizeform As New claseResizeForm

        'PARA AJUSTAR LA FORMA A LA RESOLUCION DE VIDEO
        Call cresizeform.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid takes no argument, so the grid is handed over through the shared mGrd before
        ' the call.
        mGrd = grdSel
        cresizeform.ResizeGrid()
        Me.CenterToScreen()

        'Se cargan el logo a utilizar en esta pantalla
        claLogoSierra = New claseLogoSierra
        Call claLogoSierra.clase_ExhibeLogo()
        ' If the logo or icon cannot be assigned, the failure is ignored and the form still opens.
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

    Private Sub frmAnr_AltaSel2_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Closing runs the same reset as Nuevo, which also queries vwSel again.
        Call Proceso_cancelar()
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' The three-digit key is the selection's place in the items' flag vector (OpeIns_Sel,
        ' 100 flags), so only 001 to 100 are read; the key box is then locked.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            ' For example, "000" gives 0 and "150" gives 150, and both are refused. The box stays
            ' enabled so the user can correct the key, while "042" passes and is looked up.
            If Val(txtCve.Text) < 1 Or Val(txtCve.Text) > 100 Then
                Beep()
                ErrorProv.SetError(txtCve, "Valor inválido.  Permitido sólo de 001-100")
                txtCve.Focus()
            Else
                ErrorProv.SetError(txtCve, "")
                Call Proceso_claveSel()
                ' The key is locked while its description is edited. Proceso_cancelar enables it
                ' again.
                txtCve.Enabled = False
                txtDesc.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Padding "7" to "007" changes Text and fires TextChanged, which runs the lookup. A key
        ' that already has three digits gets no padding and raises no new event.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text.Trim) <> 0 Then
                'Agrega ceros: "7" se vuelve "007"
                txtCve.Text = StrDup(3 - Len(txtCve.Text.Trim), "0") & txtCve.Text.Trim
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Esc never reach the box, and of the other keys only digits and control
        ' keys pass.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then

        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        ' Up or Esc abandons the edit without saving.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Call Proceso_cancelar()
        End If
    End Sub

    ''' <summary>
    ''' Only the description's error mark is cleared here, and each reset queries the database again
    ''' to refresh the grid.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        txtDesc.Text = ""
        ErrorProv.SetError(txtDesc, "")
        Call Exhibe_grid()
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        ' The key box stays enabled whatever bolValor is. Only the description and the toolbar
        ' buttons follow it.
        txtCve.Enabled = True
        txtDesc.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
    End Sub

    Private Sub Proceso_claveSel()
        Call ActivarInactivar_campos(True)
        Call Leer_Sel()
        txtDesc.Focus()
    End Sub

    ''' <summary>
    ''' Reads the first matching row and takes column 1 as the description. If the key is not found,
    ''' bolExisteSel stays False and the next save inserts it. A null description trips the inner
    ''' catch and leaves txtDesc as it was.
    ''' </summary>
    Private Sub Leer_Sel()
        Try
            bolExisteSel = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strSel2 = "SELECT * FROM OpeSel WHERE OpeSel_Clave = @Cve"
            cmdSel = New SqlCommand(strSel2, cnnBDOpe)
            ' ValorParam turns a blank key into DBNull.
            cmdSel.Parameters.AddWithValue("@Cve", ValorParam(txtCve.Text))
            darSel = cmdSel.ExecuteReader()

            If darSel.HasRows Then
                If darSel.Read() Then
                    Try
                        txtDesc.Text = darSel.GetString(1).Trim()
                    Catch ex As Exception
                    End Try
                    bolExisteSel = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdSel.Dispose()
            ' The reader is Nothing when Open or ExecuteReader failed, so it is checked before it
            ' is closed, and it is closed before the connection.
            If darSel IsNot Nothing Then darSel.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Actualiza_datos shows its own errors and returns normally, so the audit record and the Beep
    ''' follow whether or not the write succeeded.
    ''' </summary>
    Private Sub Proceso_grabar()
        If ValidaDesc() = False Then
            txtDesc.Focus()
            Exit Sub
        End If
        Try
            If bolExisteSel = True Then
                strSel2 = "UPDATE OpeSel SET OpeSel_Des = @Des WHERE OpeSel_Clave = @Cve"
                strDatos = strSel2
                parDatos.Add(New SqlParameter("@Des", ValorParam(txtDesc.Text)))
                parDatos.Add(New SqlParameter("@Cve", ValorParam(txtCve.Text)))
                Call Actualiza_datos()

                ' strTipo and strActividad are shared values read by Registra_seguridad. The
                ' letters are M for a change, A for an insert and B for a deletion.
                strTipo = "M"
                strActividad = "Modificación: Selección, " & txtCve.Text & "  " & txtDesc.Text.Trim()
                Call Registra_seguridad()
                Beep()
            Else
                bolExisteSel = True
                ' The INSERT has no column list, so it depends on OpeSel having the key first and
                ' the description second. Leer_Sel reads the description at ordinal 1 for the same
                ' reason.
                strSel2 = "INSERT INTO OpeSel VALUES (@Cve,@Des)"
                strDatos = strSel2
                parDatos.Add(New SqlParameter("@Cve", ValorParam(txtCve.Text)))
                parDatos.Add(New SqlParameter("@Des", ValorParam(txtDesc.Text)))
                Call Actualiza_datos()

                strTipo = "A"
                strActividad = "Alta: Selección, " & txtCve.Text & "  " & txtDesc.Text.Trim()
                Call Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Call Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub Proceso_borrar()
        ' Message 1 asks for confirmation. Answering No leaves the row in place, but the form is
        ' still reset.
        intMensaje = 1
        Call Exhibe_mensaje()
        If Respuesta = MsgBoxResult.Yes Then
            Try
                strSel2 = "DELETE OpeSel WHERE OpeSel_Clave = @Cve"
                strDatos = strSel2
                parDatos.Add(New SqlParameter("@Cve", ValorParam(txtCve.Text)))
                Call Actualiza_datos()

                strTipo = "B"
                strActividad = "Baja: Selección, " & txtCve.Text & "  " & txtDesc.Text.Trim()
                Call Registra_seguridad()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        End If
        Call Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' True when an item (vwIns) has the flag of this selection set: key "003" is the third
    ''' character of aSel.
    ''' </summary>
    Private Function Existe_SelEnIns() As Boolean
        Existe_SelEnIns = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' SUBSTRING counts from 1, so key "003" gives @Pos 3. Only HasRows is checked, and no
            ' row is read. A failed query shows its message and leaves the result False.
            strSel2 = "SELECT * FROM vwIns WHERE SUBSTRING(aSel, @Pos, 1) = '1'"
            cmdSel = New SqlCommand(strSel2, cnnBDOpe)
            cmdSel.Parameters.AddWithValue("@Pos", CInt(Val(txtCve.Text)))
            darSel = cmdSel.ExecuteReader()
            If darSel.HasRows Then
                Existe_SelEnIns = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdSel.Dispose()
            If darSel IsNot Nothing Then darSel.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Function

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
    ''' The DataView of the new DataSet is kept in davSel, which grdSel_Click uses to turn the
    ''' current grid row into its aCve key.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strSel = "SELECT * FROM vwSel ORDER BY aCve"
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
    ''' For example, "  7 " becomes "7", while an empty or all-space value becomes DBNull, so blanks
    ''' are stored as NULL.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    Private Sub Exhibe_mensaje()
        ' Only message 1 exists. Any other value leaves Respuesta as it was.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    Private Sub grdSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick, grdSel.Click
        If davSel.Count > 0 And grdSel.CurrentRowIndex >= 0 Then
            ' The key is cleared first so that setting it always fires the lookup.
            txtCve.Text = ""
            txtCve.Text = davSel.Item(grdSel.CurrentRowIndex).Item("aCve").ToString.Trim
            grdSel.Select(grdSel.CurrentRowIndex)
            txtDesc.Focus()
        End If
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' Proceso_grabar reports its own errors. Anything else that escapes it is discarded here
        ' without a message.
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
        ' A selection assigned to an item is not deleted.
        If Existe_SelEnIns() Then
            MessageBox.Show("No se permite la baja de esta selección" & vbCr & txtCve.Text & "  " & txtDesc.Text.Trim & vbCr & "Ya que está asignada a un insumo. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Call Proceso_borrar()
        End If
        ' The form is reset whether the deletion ran, was declined or was refused.
        Call Proceso_cancelar()
    End Sub
End Class
