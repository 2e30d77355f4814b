' Handles the toolbar and menu actions of the supply entry form. These cover typing a base supply
' code and looking up its description in the OpeIns table, and picking supplies and SAT product or
' unit codes from modal lookup dialogs. It also opens web pages, imports a file of UPCs / SKUs,
' and rewrites the SAT codes of a whole group. Each lookup dialog is shown with ShowDialog and
' hands its choice back through shared variables (modClaveIns, mClave, mClaveDes) that the caller
' reads only after the dialog closes. New, save and delete hand off to the form's own process
' routines.
Imports System.IO
Imports System.Data.SqlClient
Imports ControlTextBoxStringNup
Imports System.Management
Imports System.Drawing.Imaging
Imports com.google.zxing
Imports com.google.zxing.qrcode
Imports com.google.zxing.qrcode.decoder
Imports com.google.zxing.client
Imports com.google.zxing.client.result
Imports com.google.zxing.common
Imports com.google.zxing.qrcode.encoder

Partial Public Class frmAnr_AltaInsMp
    Inherits System.Windows.Forms.Form

    'Importar información...

    'Inventario...

    'Acceso a SAT...

    Private Sub txtInsBas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInsBas.KeyDown
        ' On Enter, an empty box keeps the focus; otherwise the code is left-padded with zeros to
        ' six characters, so "42" becomes "000042".
        If (e.KeyCode = Keys.Enter) Then
            If Len(txtInsBas.Text) = 0 Then
                txtInsBas.Focus()
            Else
                txtInsBas.Text = StrDup(6 - Len(txtInsBas.Text), "0") & txtInsBas.Text
            End If
        End If
    End Sub

    Private Sub txtInsBas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInsBas.KeyPress
        ' Enter, Tab and Escape are swallowed here so they add no character; KeyDown has already
        ' seen Enter by this point.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            ' Only digits and control characters such as Backspace get through; every other key is
            ' discarded.
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the OpeIns row whose key equals the typed base code and shows its second column,
    ''' trimmed, in lblInsBas.
    ''' </summary>
    Private Sub Leer_InsBas()

        Try
            ' Reset first so that an error or an empty result leaves the flag False.
            bolExisteInsBas = False
            cnnBDOpeInsBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsBas.Open()
            strInsBas = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(txtInsBas.Text)
            cmdInsBas = New SqlCommand(strInsBas, cnnBDOpeInsBas)
            ' The adapter gets a select command too, but only the reader below actually fetches
            ' the row.
            dapInsBas.SelectCommand = New SqlCommand(strInsBas, cnnBDOpeInsBas)
            darInsBas = cmdInsBas.ExecuteReader
            If darInsBas.HasRows Then
                If darInsBas.Read Then
                    Try
                        ' A null or non-string value in column 1 throws; the label is then
                        ' cleared, but the supply still counts as found.
                        lblInsBas.Text = darInsBas.GetString(1).Trim()
                    Catch ex As Exception
                        lblInsBas.Text = ""
                    End Try
                    bolExisteInsBas = True
                End If
            End If
        Catch ex As Exception
            ' Errors are only shown to the user, not rethrown, so callers must rely on
            ' bolExisteInsBas.
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdInsBas.Dispose()
            dapInsBas.Dispose()
            If darInsBas IsNot Nothing Then darInsBas.Close()
            cnnBDOpeInsBas.Close()
            cnnBDOpeInsBas.Dispose()
        End Try

    End Sub

    Private Sub ConsultarInsumosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarInsumosToolStripMenuItem.Click
        'Catálogo de insumos...
        modTip = "4"
        Dim frm As New frmAnr_ConsultaInsumos()
        frm.ShowDialog()
        ' An empty modClaveIns after the dialog closes means nothing was picked.
        If modClaveIns = "" Then
            txtInsBas.Focus()
        Else
            txtInsBas.Text = modClaveIns
            txtGpo.Focus()
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Builds strTxtPrv as a fixed-width 20-character key: the provider code right-padded with
    ''' spaces to 14, followed by the six-character base code. For example, provider "AB" with code
    ''' "000042" gives "AB", twelve spaces, then "000042".
    ''' </summary>
    Private Sub Asignar_CampoInsBas()

        Try
            strCvePrv = CType(txtPrv, TextBox).Text.Trim
        Catch ex As Exception
            strCvePrv = ""
        End Try
        Try
            ' A provider code longer than 14 makes StrDup throw, and the catch then replaces the
            ' whole provider part with 14 spaces.
            strCvePrv = strCvePrv + StrDup(14 - Len(strCvePrv), " ")
        Catch ex As Exception
            strCvePrv = StrDup(14, " ")
        End Try

        Try
            strCveInsBas = txtInsBas.Text.Trim
        Catch ex As Exception
            strCveInsBas = ""
        End Try
        If strCveInsBas = "" Then
            strCveInsBas = StrDup(6, " ")
        Else
            ' A code that is not exactly six characters is blanked rather than padded.
            If Len(strCveInsBas) <> 6 Then
                strCveInsBas = StrDup(6, " ")
            End If
        End If

        strTxtPrv = strCvePrv + strCveInsBas

    End Sub

    Private Sub ConsultarCatalogoDeProductosSATToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarCatalogoDeProductosSATToolStripMenuItem.Click
        Try
            Dim frm As New frmAnr_ConsultarCatProdSat()
            frm.ShowDialog()
            ' An empty mClave means no SAT product was chosen, so the stored code is cleared and
            ' focus stays on txtCveSat.
            If mClave = "" Then
                strCveProdSat = ""
                txtCveSat.Focus()
                Exit Sub
            End If
            CType(txtCveSat, TextBox).Text = mClave
            strCveProdSat = mClave
            txtIva.Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BuscadorDeClavesYProductosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuscadorDeClavesYProductosToolStripMenuItem.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Process.Start returns at once after launching the default browser, so the wait cursor
        ' shows only briefly.
        System.Diagnostics.Process.Start("http://200.57.3.46:443/PyS/catPyS.aspx")
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub TutorialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutorialToolStripMenuItem.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        System.Diagnostics.Process.Start("https://www.youtube.com/watch?v=fKTMmWWvD0A&feature=youtu.be")
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            ' Any exception from Proceso_cancelar is ignored.
            Proceso_cancelar()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ' Any exception from Proceso_grabar is ignored, so a failed save shows no message from
            ' this handler.
            Proceso_grabar()
        Catch ex As Exception
        End Try
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click

        ' The delete runs only when ValidaInsumo returns True. When it returns False and
        ' bolExisteIns is set, a warning is shown and the form is left untouched.
        If ValidaInsumo() = False Then
            If bolExisteIns = True Then
                Beep()
                MessageBox.Show("No se permite la baja de este insumo " & Chr(13) & strClave & "  " & CType(txtDes, TextBox).Text.Trim & Chr(13) & "Ya que forma parte de una receta, documento, o grupo. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            Try
                Proceso_borrar()
            Catch ex As Exception

            End Try
        End If
        ' Reached after a delete, and also when validation fails for a supply that does not exist;
        ' the fields are reset, ActivarInactivar_campos is called with False, and focus returns to
        ' the key.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        Definir_FocusClave()


    End Sub

    Private Sub InsumosToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsumosToolStripButton.Click

        Try
            ' The lookup is seeded with the current type through modTip; "4" is used if reading
            ' the type fails.
            modTip = txtTip.Text
        Catch ex As Exception
            modTip = "4"
        End Try
        'Catálogo de insumos...
        Dim frm As New frmAnr_ConsultaInsumos()
        frm.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' The returned key is split into its first character (the type) and the rest (the
            ' code).
            txtTip.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
            ' With rad2 checked, rad1 is checked just for the Leer_Ins call and rad2 is restored
            ' before Proceso_claveIns. The key fields and fraForCve are then disabled so the
            ' loaded key cannot be edited.
            If rad2.Checked = True Then
                rad1.Checked = True
                Leer_Ins()
                rad2.Checked = True
                Proceso_claveIns()
                txtTip.Enabled = False
                txtIns.Enabled = False
                txtUpc.Enabled = False
                fraForCve.Enabled = False
                txtDes.Focus()
            Else
                Leer_Ins()
                txtDes.Focus()
            End If
        End If
        Exit Sub


    End Sub


    'Para importar documentos
    Structure CARPETA
        ''' <summary>
        ''' VBFixedString makes VB file I/O read and write this field as exactly 2 characters.
        ''' </summary>
        <VBFixedString(2)> Dim Linea As String 'Cada dato debe tener su longitud
    End Structure

    Private Sub BtnLimpiarImag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLimpiarImag.Click
        cmbIns.Text = Nothing
        picIns.Image = Nothing
    End Sub

    Private Sub ImportarSkusToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportarSkusToolStripButton.Click

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPathDocs & "\Inventarios"
        opfExplorador.Filter = "key files (*.*)|*.*"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Opening the stream only tests that the file is accessible; it is closed at once
                ' and just the path in strTxt is kept for Calcular_registros and Registrar_UPcSKu.
                stmRuta = opfExplorador.OpenFile()
            Catch ex As Exception
                stmRuta = Nothing
                MessageBox.Show("El archivo está en uso..", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            If stmRuta Is Nothing = False Then
                strTxt = opfExplorador.FileName.Trim()
                stmRuta.Close()

                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Calcular_registros()
                Windows.Forms.Cursor.Current = Cursors.Default

                ' The total shown is intKont minus one, so a count of 11 reports 10 UPCs / SKUs.
                Respuesta = MessageBox.Show("Desea dar de alta los UPCs / SKUs que contiene el archivo " & vbCr & strTxt & " ?" & vbCr & "Total: " & (intKont - 1).ToString & " UPCs / SKUs" & vbCr & vbCr & "Este proceso:" & vbCr & "1. Registra el UPC / SKU si no existe" & vbCr & "2. Actualiza el UPC / SKU si existe" & vbCr & "3. Borra el archivo importado" & vbCr & vbCr & "Confirmar...", "Importación de archivo...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If Respuesta = vbYes Then
                    Registrar_UPcSKu()
                End If

            End If
        End If


    End Sub

    Private Sub BtnSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel.Click
        ' The type plus code and the description are passed to the selection dialog through modIns
        ' and modDes. The grid and selection view are redrawn after it closes.
        modIns = txtTip.Text + txtIns.Text
        modDes = CType(txtDes, TextBox).Text
        Dim frm As New frmAnr_AsignarSel()
        frm.ShowDialog()
        'Exhibir grid
        Exhibe_grid()
        Exhibir_VecSel()
        txtDes.Focus()
    End Sub

    Private Sub CatalogoSatToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClaveSatToolStripButton1.Click
        Try
            Dim frm As New frmAnr_ConsultarCatProdSat()
            frm.ShowDialog()
            ' Unlike the menu version, this one also keeps the SAT description in strCveSatDes and
            ' does not move the focus.
            If mClave = "" Then
                strCveProdSat = ""
                strCveSatDes = ""
                txtCveSat.Focus()
                Exit Sub
            End If
            CType(txtCveSat, TextBox).Text = mClave
            strCveProdSat = mClave
            strCveSatDes = mClaveDes
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BuscadorSatToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuscadorSatToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        System.Diagnostics.Process.Start("http://200.57.3.46:443/PyS/catPyS.aspx")
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub TutorialSatToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutorialSatToolStripButton2.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        System.Diagnostics.Process.Start("https://www.youtube.com/watch?v=fKTMmWWvD0A&feature=youtu.be")
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub UnidadesSatStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnidadesSatStripButton3.Click
        Try
            Dim frm As New frmAnr_ConsultarCatUnidSat()
            frm.ShowDialog()
            ' An empty choice clears all three unit variables and jumps to L, which restores the
            ' cursor.
            If mClave = "" Then
                strCveUnidSat = ""
                strUniSatDes = ""
                strUniSat = ""
                txtUniSat.Focus()
                GoTo L
            End If
            CType(txtUniSat, TextBox).Text = mClave
            strCveUnidSat = mClave
            strUniSatDes = mClaveDes
        Catch ex As Exception

        End Try
' Reached both after an empty choice and after the normal path or a swallowed exception.
L:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ActualizarSatToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizarSatToolStripButton1.Click

        Respuesta = MessageBox.Show("Desea sustituir clave SAT " + CType(txtCveSat, TextBox).Text + " y Unidad Sat " + CType(txtUniSat, TextBox).Text + vbCr + "en todos los los insumos que pertenezcan al grupo " & txtGpo.Text & " ?" & vbCr & vbCr & "Confirmar...", "Actualizar clave SAT...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            Beep()

            ' Sets OpeIns_CatSat and OpeIns_UniSat on every row whose OpeIns_Gpo matches the group
            ' box. Each value passes through PreparaStr.
            strIns = "UPDATE OpeIns SET OpeIns_CatSat = " & PreparaStr(CType(txtCveSat, TextBox).Text) & " ,OpeIns_UniSat = " & PreparaStr(CType(txtUniSat, TextBox).Text) & " WHERE OpeIns_Gpo = " & PreparaStr(txtGpo.Text)
            ' The adapter's UpdateCommand is set, but the statement text itself reaches
            ' Actualiza_datos through strDatos.
            dapIns.UpdateCommand = New SqlCommand(strIns, cnnBDOpe)

            strDatos = strIns
            Actualiza_datos()

            strTipo = "P"
            strActividad = "Proceso automático: Se sustituyó clave sat " & CType(txtCveSat, TextBox).Text & " y unidad sat " & CType(txtUniSat, TextBox).Text & " en insumos de grupo " & txtGpo.Text
            ' The activity text is cut to its first 200 characters before it is logged as type
            ' "P".
            strActividad = Mid(strActividad, 1, 200)
            Registra_seguridad()

            Beep()
            MessageBox.Show("Claves SAT actualizadas...", "Fin de proceso...", MessageBoxButtons.OK)
        End If
        Cursor.Current = Cursors.Default


    End Sub

End Class
