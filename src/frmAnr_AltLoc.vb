' Maintains the OpeLoc catalog, where each entry pairs a one-digit key with a description. The
' form has a key box, a description box, a grid over vwLoc, and Save, New and Delete toolbar
' buttons. Typing a key reads the matching row, and bolExistePos records whether it was found;
' that flag later chooses between UPDATE and INSERT. Each write puts its SQL in strDatos and its
' parameters in the shared parDatos list, which Actualiza_datos runs and then empties; on success
' strTipo and strActividad are set and Registra_seguridad is called. Most database methods open
' the connection from modstrcnnBDOpe themselves and close it in Finally.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Public Class frmAnr_AltLoc

    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Shared by Leer_Pos, Actualiza_datos, Exhibe_grid and Verifica_Pos. Each sets
    ''' ConnectionString and opens it just before use, then closes it when done.
    ''' </summary>
    Private cnnBDOpe As New System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' Separate connection used only by Leer_Iar.
    ''' </summary>
    Private cnnBDOpeIar As New System.Data.SqlClient.SqlConnection
    'Para la tabla dasPos
    Private dapPos As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPos As New System.Data.SqlClient.SqlCommand
    Private darPos As System.Data.SqlClient.SqlDataReader
    Private dasPos As New DataSet
    Private strPos As String
    Private davPos As New DataView
    Private datPos As New DataTable
    'Para la tabla dasIar
    Private dapIar As New System.Data.SqlClient.SqlDataAdapter
    Private cmdIar As New System.Data.SqlClient.SqlCommand
    Private darIar As System.Data.SqlClient.SqlDataReader
    Private dasIar As New DataSet
    Private strIar As String
    Private davIar As New DataView
    Private datIar As New DataTable
    'Para la tabla dasSel
    Private dapSel As New System.Data.SqlClient.SqlDataAdapter
    Private dasSel As New System.Data.DataSet
    Private cmdSel As New System.Data.SqlClient.SqlCommand
    Private strSel As String
    Private davSel As New DataView
    Private datSel As New DataTable
    'Otras variables
    Private strDatos As String
    Private cmdDatos As New System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Parameters for the statement in strDatos. Callers add to it right before Actualiza_datos,
    ''' which clears it in its Finally, so values never carry over to the next write.
    ''' </summary>
    Private parDatos As New List(Of SqlParameter)
    Private dr1, dr2 As DataRow
    Private bolExisteSel As Boolean
    Private intMensaje As Integer
    ''' <summary>
    ''' Set by Exhibe_mensaje for message 1 and compared with MsgBoxResult.Yes in Proceso_borrar.
    ''' </summary>
    Private Respuesta As Object
    Private bolError As Boolean
    ''' <summary>
    ''' True when the current key is known to exist in OpeLoc, either found by Leer_Pos or picked
    ''' from the grid; Proceso_grabar updates when True and inserts when False.
    ''' </summary>
    Private bolExistePos As Boolean
    Private bolExisteIar As Boolean
    Private strTemporal As String
    Private strVecPos As String
    ''' <summary>
    ''' Eleven slots, 0 to 10; Msg_Error fills 0 to 7.
    ''' </summary>
    Private MsgErr(10) As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim intCve As Integer

    Private claRegSeg As New claseRegistraSeguridad

    Private Sub frmPru_AltaSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modClavePos = ""        'Se inicializa la clave (pos)
        strPos = ""             'Se inicializa con vacio la variable

        ' Messages are loaded before any validation can run, and the first field reset also fills
        ' the grid.
        Call Msg_Error()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)

        Dim claLogoSierra As claseLogoSierra
        Dim cresizeform As New claseResizeForm

        'PARA AJUSTAR LA FORMA A LA RESOLUCION DE VIDEO
        Call cresizeform.ResizeForm(Me, mWidht, mHeight)
        ' The grid is assigned to mGrd before ResizeGrid, which is called without arguments.
        mGrd = grdSel
        cresizeform.ResizeGrid()
        Me.CenterToScreen()

        'Se cargan el logo a utilizar en esta pantalla
        claLogoSierra = New claseLogoSierra
        Call claLogoSierra.clase_ExhibeLogo()
        ' A logo or icon that cannot be loaded is ignored, so the form still opens.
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

    Private Sub frmPru_AltaSel_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Clearing on close also reloads the grid through Inicializar_camposTxt.
        Call Inicializar_camposTxt()
        txtCve.Focus()
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' Runs once the single allowed character is typed. Fields are enabled and the row is read
        ' before the range check; an invalid key sets the error marker and disables them again.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Call Proceso_clavePos()
            If txtCve.Text < "0" Or txtCve.Text > "9" Then
                Beep()
                ErrorProv.SetError(txtCve, "Valor inválido.  Permitido sólo de 0-9")
                Call ActivarInactivar_campos(False)
                txtCve.Focus()
            Else
                ErrorProv.SetError(txtCve, "")
                txtCve.Enabled = False
                txtDesc.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Enter or Down with a key typed pads the key with leading zeros up to one character: for
        ' a one-character key StrDup(1 - 1, "0") is empty, so the text stays as typed. With
        ' nothing typed, focus just stays on the key box.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                txtCve.Text = StrDup(1 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                       Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed; otherwise only characters Char.IsNumber accepts and
        ' control characters such as Backspace get through. IsNumber also accepts non-ASCII
        ' numerals, which is why TextChanged still checks the 0-9 range.
        Select Case e.KeyChar
            Case ChrW(Keys.Enter), ChrW(Keys.Tab), ChrW(Keys.Escape)
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) _
                  Or Char.IsControl(e.KeyChar) _
                  Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        ' Up arrow or Escape in the description discards the edit and returns to the key.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Call Proceso_cancelar()
        End If
    End Sub

    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        txtDesc.Text = ""
        ErrorProv.SetError(txtDesc, "")
        Call Exhibe_grid()
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        ' The key box is enabled whatever bolValor is; only the description and the three toolbar
        ' buttons follow the flag.
        txtCve.Enabled = True
        txtDesc.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Called from TextChanged before the key is range-checked, so the row read happens even for an
    ''' out-of-range key.
    ''' </summary>
    Private Sub Proceso_clavePos()
        Call ActivarInactivar_campos(True)
        Call Leer_Pos()
        txtDesc.Focus()
    End Sub

    ''' <summary>
    ''' Looks up the typed key with a parameterized SELECT; a blank key is sent as DBNull through
    ''' ValorParam.
    ''' </summary>
    Private Sub Leer_Pos()
        Try
            bolExistePos = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strPos = "SELECT * FROM OpeLoc" & " WHERE OpeLoc_Cve = @Cve"
            cmdPos = New SqlCommand(strPos, cnnBDOpe)
            cmdPos.Parameters.AddWithValue("@Cve", ValorParam(txtCve.Text))
            dapPos.SelectCommand = New System.Data.SqlClient.SqlCommand(strPos, cnnBDOpe)

            darPos = cmdPos.ExecuteReader()

            If darPos.HasRows Then
                If darPos.Read() Then
                    Try
                        ' Column 1 is taken as the description. If it cannot be read as a string,
                        ' the box keeps its text, yet the key still counts as existing.
                        txtDesc.Text = darPos.GetString(1).Trim()
                    Catch ex As Exception
                    End Try
                    bolExistePos = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdPos.Dispose()
            dapPos.Dispose()
            ' The reader is closed only if ExecuteReader got that far.
            If darPos IsNot Nothing Then darPos.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        ' A failed validation leaves the form as it is, skipping the reset at the end.
        If ValidaDesc() = False Then
            txtDesc.Focus()
            Exit Sub
        End If
        Try
            ' Example: key 4 found by Leer_Pos gives an UPDATE of OpeLoc_Des for key 4; key 4 not
            ' found gives an INSERT of 4 and the description.
            If bolExistePos = True Then
                strPos = "UPDATE OpeLoc SET OpeLoc_Des = @Des" & _
                " WHERE OpeLoc_Cve = @Cve"

                dapPos.UpdateCommand = New System.Data.SqlClient.SqlCommand(strPos, cnnBDOpe)

                strDatos = strPos
                parDatos.Add(New SqlParameter("@Des", ValorParam(txtDesc.Text)))
                parDatos.Add(New SqlParameter("@Cve", ValorParam(txtCve.Text)))
                Call Actualiza_datos()
                ' On failure Exit Try skips the log entry, but the form is still reset below.
                If bolError Then Exit Try

                strTipo = "M"
                strActividad = "Modificación: Localización, " & txtCve.Text & "  " & txtDesc.Text.Trim()

                ' Actualiza_datos catches and shows its own errors and sets bolError, so the
                ' security log entry is written only when the statement succeeded.
                Call Registra_seguridad()

                Beep()
            Else
                bolExistePos = True
                ' The INSERT names no columns, so it relies on the table's column order: key
                ' first, description second.
                strPos = "INSERT INTO OpeLoc VALUES (" & _
                              "@Cve" & "," & _
                              "@Des" & ")"

                dapPos.InsertCommand = New System.Data.SqlClient.SqlCommand(strPos, cnnBDOpe)

                strDatos = strPos
                parDatos.Add(New SqlParameter("@Cve", ValorParam(txtCve.Text)))
                parDatos.Add(New SqlParameter("@Des", ValorParam(txtDesc.Text)))
                Call Actualiza_datos()
                If bolError Then Exit Try

                strTipo = "A"
                strActividad = "Alta: Localización, " & txtCve.Text & "  " & txtDesc.Text.Trim()

                Call Registra_seguridad()

                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPos.Dispose()
        End Try
        ' Runs after success and failure alike.
        Call Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub Proceso_borrar()
        ' Message 1 asks for confirmation and stores the answer in Respuesta; any answer but Yes
        ' deletes nothing.
        intMensaje = 1
        Call Exhibe_mensaje()
        If Respuesta = MsgBoxResult.Yes Then
            Try
                strPos = "DELETE OpeLoc WHERE OpeLoc_Cve = @Cve"
                dapPos.DeleteCommand = New System.Data.SqlClient.SqlCommand(strPos, cnnBDOpe)

                strDatos = strPos
                parDatos.Add(New SqlParameter("@Cve", ValorParam(txtCve.Text)))
                Call Actualiza_datos()
                If bolError Then Exit Try

                strTipo = "B"
                strActividad = "Baja: Localización, " & txtCve.Text & "  " & txtDesc.Text.Trim()

                Call Registra_seguridad()

                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            Finally
                dapPos.Dispose()
            End Try
        End If
        Call Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Runs whatever query strIar holds on its own connection and only records in bolExisteIar
    ''' whether rows came back; nothing is read from them.
    ''' </summary>
    Private Sub Leer_Iar()
        Try
            bolExisteIar = False
            cnnBDOpeIar.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIar.Open()

            cmdIar = New SqlCommand(strIar, cnnBDOpeIar)
            dapIar.SelectCommand = New System.Data.SqlClient.SqlCommand(strIar, cnnBDOpeIar)

            darIar = cmdIar.ExecuteReader()
            If darIar.HasRows Then
                bolExisteIar = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdIar.Dispose()
            dapIar.Dispose()
            If darIar IsNot Nothing Then darIar.Close()
            cnnBDOpeIar.Close()
            cnnBDOpeIar.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Converts the key to a number, or 0 if it does not convert. It sets bolExistePos when, among
    ''' the first davPos.Count rows of table grdPos in dasPos, an aPos value has "1" at that
    ''' character position: for key 3 and aPos "0010" the third character is "1".
    ''' </summary>
    Private Sub Verifica_Pos()
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        Try
            intCve = txtCve.Text
        Catch ex As Exception
            intCve = 0
        End Try

        bolExistePos = False
        For intI = 0 To davPos.Count - 1
            Try
                dr1 = dasPos.Tables("grdPos").Rows(intI)
                strVecPos = dr1("aPos")

                For intJ = 1 To 100
                    ' With intCve 0, Mid raises an error, which the per-row Catch swallows, so
                    ' bolExistePos stays False.
                    If Mid(strVecPos, intCve, 1) = "1" Then
                        bolExistePos = True
                        Exit For
                    End If
                Next intJ

            Catch ex As Exception
            End Try
        Next intI
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
    End Sub

    ''' <summary>
    ''' Runs strDatos with the parameters collected in parDatos. Errors are shown here and not
    ''' passed to the caller; bolError is set True when the statement fails.
    ''' </summary>
    Private Sub Actualiza_datos()
        ' Reset on each call so callers see only the outcome of this statement.
        bolError = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddRange(parDatos.ToArray())
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Clearing here, on success or failure, lets the next caller start with an empty list.
            parDatos.Clear()
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the shared message texts; ValidaDesc uses MsgErr(0).
    ''' </summary>
    Private Sub Msg_Error()
        'Este campo requiere información
        MsgErr(0) = "Este campo requiere información"
        'No se permite la comilla
        MsgErr(1) = "No se permite la comilla"
        'Solo números
        MsgErr(2) = "Solo números"
        'Solo letras
        MsgErr(3) = "Solo letras"
        'Seleccione una fecha
        MsgErr(4) = "Seleccione una fecha"
        'Opción inválida
        MsgErr(5) = "Opción inválida"
        'No existe la clave de ciudad
        MsgErr(6) = "No existe la clave de ciudad"
        'Tabla de iva
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    Private Function ValidaDesc() As Boolean
        ' Rejects an empty description or one starting with a space: " Norte" fails while "Norte "
        ' passes, and the saved value is trimmed later by ValorParam.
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
    ''' Reloads the whole vwLoc view into a new DataSet and binds its DefaultView. davSel keeps that
    ''' view so grid clicks can map the current row back to its data.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strSel = "SELECT * FROM vwLoc "
            dapSel.SelectCommand = New System.Data.SqlClient.SqlCommand(strSel, cnnBDOpe)
            dasSel = New DataSet
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables("grdSel")

            If Not dasSel Is Nothing Then
                davSel = New DataView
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
    ''' Builds a quoted SQL literal: blank text becomes NULL, and quotes are doubled before
    ''' trimming, so "  ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            'Reemplaza ' por '' para que no truene en el insert
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"

        End If
    End Function

    ''' <summary>
    ''' Blank or all-space text becomes DBNull; anything else is sent trimmed.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    Private Sub Exhibe_mensaje()
        ' Any other intMensaje value leaves Respuesta unchanged; message 2 only informs.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' Handles both click and double click. davSel is the view bound to the grid, so
    ''' CurrentRowIndex picks the same row from it.
    ''' </summary>
    Private Sub grdSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick, grdSel.Click
        grdSel.CurrentRowIndex = grdSel.CurrentRowIndex
        If davSel.Count > 0 Then
            ' Setting the key can raise TextChanged, which reads the row again through
            ' Proceso_clavePos; bolExistePos is then set True so a save updates.
            txtCve.Text = davSel.Item(grdSel.CurrentRowIndex).Item("aCve")
            txtDesc.Text = davSel.Item(grdSel.CurrentRowIndex).Item("aDes").Trim
            grdSel.Select(grdSel.CurrentRowIndex)
            bolExistePos = True
            txtCve.Focus()
        End If
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' An exception escaping the save is swallowed, and the grid is reloaded afterwards.
        Try
            Call Proceso_grabar()
            Exhibe_grid()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Call Proceso_cancelar()
            Exhibe_grid()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        ' Proceso_borrar already resets the form, so the steps that follow reload the grid and
        ' reset again.
        Call Proceso_borrar()
        Exhibe_grid()
        txtCve.Enabled = True
        Proceso_cancelar()
        txtCve.Focus()
    End Sub
End Class
