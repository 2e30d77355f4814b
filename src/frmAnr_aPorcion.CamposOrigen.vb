' Drives a capture form for a portioning movement: the user enters an origin warehouse, a
' destination warehouse, then a source item (the X fields) with its quantity, and the form derives
' that item's unit cost and per-unit weight from the received quantity and the Y extended total.
' Input moves forward one field at a time: each code box runs its lookup in TextChanged once its
' text reaches MaxLength, and then enables and focuses the next box. Escape or Up steps back to
' the previous one. Most state lives in shared fields (davCdx, decCan, decUni, strIns, staCnx,
' modVecCom and the mod* values) that this code and the other helpers read and write. Printing
' saves the movement, copies the form's values into shared fields for the report form, and then
' resets the form for the next folio.
Imports System.Data.SqlClient

Partial Public Class frmAnr_aPorcion
	Inherits System.Windows.Forms.Form

	'Cargar grid padre
	'Cargar grid con los insumos que contiene la factura que se captura

	Private Sub frmCom_Compras_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Clears the shared key fields before any lookup in this form runs.
		modClaveAlm = ""
        modClaveIva = ""
        modClaveCli = ""
        modClaveIns = ""
        ' The labels below read modNomMes, so they must be set after these setup calls have run.
        Msg_Error()
		Conexion_a_Contabilidad()
		Inicializar_Campos()
		Exhibe_Parametros()
		btnBorrar.Visible = False
		btnGrabar.Visible = False
		btnLimpiar.Visible = False
		lblNomMes.Text = modNomMes
		lblNomMes2.Text = modNomMes
		' Left-pads the month to two digits, so "7" becomes "07" and "12" is left as is. StrDup
		' throws on a negative count, so this needs a trimmed value of at most two characters.
		modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
		' The movement type comes from intTipMov and is then locked.
		cmbTip.SelectedIndex = intTipMov
		cmbTip.Enabled = False
		' Fills txtFac with the next folio before any input is enabled.
		Proceso_LeerFolio()
		txtAlm.Enabled = False
		txtTipIns.Enabled = False
		txtIns.Enabled = False
		txtTipInsX.Enabled = False
		txtInsX.Enabled = False
		txtCanX.Enabled = False
		txtUniX.Enabled = False
        txtRec.Enabled = False
        nudF.Visible = False
		Carga_controles()
		Autoriza_Opciones()
		strAgr = "0"
		mTipPolT = "PT"
		' Poliza type is only checked when staCnx is "1" and the 89th character of modVecCom is
		' not "1". txtCanX_KeyDown uses the same pair of tests before it builds the poliza.
		If staCnx = "1" Then
			If Mid(modVecCom, 89, 1) <> "1" Then
				Validar_TipoDePoliza()
			End If
		End If
		' mMesAud holds one character per month, so March checks the third character. A "1" there
		' only shows a warning; loading goes on.
		If Mid(mMesAud, dtpFec.Value.Month, 1) = "1" Then
            Beep()
            MessageBox.Show("AVISO: El mes está auditado.  " & vbCr & "No se permite registrar movimientos.", "Mes auditado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End If
        Dim objRes As New claseResizeForm

        ' redimensionar la ventana . --------------------------------------
        objRes.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid works on whatever grid mGrd holds, so mGrd is set before each call.
        mGrd = grdCdx
        objRes.ResizeGrid()
        mGrd = grdCdx2
        objRes.ResizeGrid()
        '------------------------------------------------------------------

        Me.CenterToScreen()

        Dim Logo As New claseLogoSierra
        Logo.clase_ExhibeLogo()

        ' The catch blocks are empty, so a missing logo or icon keeps the form's defaults and
        ' loading does not stop.
        Try
            PicLogo.Image = Logo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = Logo.clase_icon
        Catch ex As Exception
        End Try

        ' The origin box was disabled above, so capture starts at the destination warehouse.
        txtAld.Focus()
    End Sub
    Private Sub frmCom_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
    End Sub
    ''' <summary>
    ''' Removes rows whose quantity is zero or unreadable, but keeps rows whose aIns equals
    ''' modComent.
    ''' </summary>
    Private Sub Eliminar_InsumosCero()
        ' proceso para eliminar los insumos que no tienen cantidad ( tiene almacén id. insumo, pero cantidad no. 
        ' entonces lo elimina )
        ' va un ciclo que recorre todo el dataview, y va eliminando, si en algun caso aparece un insumo con cantidad 0
        ' lo elimina. 
        Cursor.Current = Cursors.WaitCursor
        ' Starting intI at 0 skips the outer loop when the view is empty.
        intI = 0
        ' After each delete, Exit For starts the scan again from row 0, because deleting shifts
        ' the indexes. A full pass leaves intI equal to Count, which ends the loop. Example: with
        ' 3 rows and row 1 at zero, the delete exits with intI=1 and Count=2, so the scan
        ' restarts; the next clean pass ends at intI=2=Count.
        Do Until intI = davCdx.Count
            For intI = 0 To davCdx.Count - 1
                Try
                    decCan = davCdx.Item(intI).Item("aCan")
                Catch ex As Exception
                    decCan = 0
                End Try
                If decCan = 0 Then
                    Try
                        strIns = davCdx.Item(intI).Item("aIns")
                    Catch ex As Exception
                        strIns = ""
                    End Try
                    If strIns <> modComent Then
                        davCdx.Delete(intI)
                        Exit For
                    End If
                End If
            Next
        Loop
        Beep()
        ' Totals are recalculated only once, after every delete is done.
        Calcula_total()
        Calcula_TotalExt()
        Verificar_Impresion()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Does nothing unless ValidaCampos passes. The movement is saved before the report fields are
    ''' filled.
    ''' </summary>
    Private Sub Proceso_Imprimir()
        bolImp = False
        Cursor.Current = Cursors.WaitCursor
        If ValidaCampos() Then
            modAlo = txtAlm.Text
            modAld = txtAld.Text
            modAloDes = lblAlm.Text.Trim
            modAldDes = lblAld.Text.Trim
            Proceso_Grabar()
            modMoneda = "PESOS"
            modDecIva = decTotIva
            modStaRei = ""
            ' grabar el dataview en la tabla de impresion
            strClave = strTipoMov & txtAlm.Text.Trim & txtAld.Text.Trim & txtFac.Text.Trim
            modClavePol = ""
            'Traspaso al paso de las tablas de impresion
            modDataView = davCdx
            modClavePol = strClavePol
            modMsgTra = ""
            modInsumoX = txtTipInsX.Text & txtInsX.Text
            modDescX = lblInsX.Text
            modCantX = CDec(txtCanX.Text)
            modUnidX = lblUniX.Text
            modUnitarioX = CDec(txtUniX.Text)
            modTotalX = CDec(lblExtX.Text)
            modCantY = CDec(txtRec.Text)
            modCantY2 = CDec(lblMer.Text)
            modPorcMer = CDec(lblPorMer.Text)
            ' The recovered percentage is the complement of the waste percentage, so 12.5 gives
            ' 87.5. If the text cannot be parsed, it falls back to 100 recovered and 0 waste.
            Try
                modPorcRec = 100 - CDec(lblPorMer.Text)
            Catch ex As Exception
                modPorcRec = 100
                modPorcMer = 0
            End Try
            modUnitarioY = CDec(lblUniY.Text)
            modTotalY = CDec(lblExtY.Text)
            modPesUni = CDec(lblPesUniX.Text)
            modFol = txtFac.Text
            modFecImp = dtpFec.Value.ToShortDateString
            mFolio = txtFac.Text.Trim
            mTipo = "3" ' proceso de porciones. 
            mFec = Format(dtpFec.Value.Date, "yyyy-MM-dd").ToString
            mInsumo = txtTipInsX.Text & txtInsX.Text & " " & lblInsX.Text
            modClavePol = strClavePol
            mRep = 0
            modRep = 5
            Dim frmAnr_ImpRep As New frmAnr_ImpReportes
            ' ShowDialog blocks until the report closes, so finishing the save and clearing the
            ' form run only after that.
            frmAnr_ImpRep.ShowDialog()
            Finalizar_grabar()
            Inicializar_Totales()
            Cursor.Current = Cursors.Default
            ' Reads a fresh folio so the next capture gets the next number.
            Proceso_LeerFolio()
            Carga_FormatoCdx()
            txtAlm.Enabled = False
            txtAld.Enabled = True
            Limpiar_campos()
            txtAld.Focus()
        End If
    End Sub
    Private Sub Proceso_LeerFolio()
        ' Cargar el valor del folio. 
        Leer_Folio()
        ' Leer_Folio leaves the last folio used in intFolio. This adds one and pads to eight
        ' digits, so 41 becomes "00000042".
        intFolio = intFolio + 1
        strFolio = StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString
        txtFac.Enabled = True
        txtFac.Text = strFolio ' se lee y se escribe el texto
        txtFac.Enabled = False
        txtAlm.Focus()
    End Sub
    ''' <summary>
    ''' Loads the vwMov rows whose aCve matches strClave into davCdxIns. A Nothing key is sent as an
    ''' empty string. Any error is shown in a message box, and the connection is always closed in
    ''' Finally.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            'Se abre la conexión con sql.
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT * FROM vwMov WHERE aCve = @aCve"
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@aCve", If(strClave, ""))
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        ' CurrentRowIndex is -1 when no row is selected, and then nothing is deleted. The print
        ' check and bolNuevoCdx still run in that case.
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            ' Totals are recalculated right after the delete so they match the remaining rows.
            Calcula_total()
            Calcula_TotalExt()
            btnBorrar.Visible = False
            btnGrabar.Visible = False
            Inicializar_Insumo()
            Verificar_Grabar()
            txtTipIns.Focus()
        End If
        Verificar_Impresion()
        bolNuevoCdx = True
    End Sub
    Private Sub btnLimpiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
        Limpiar_Insumo()
    End Sub
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        ' A quantity or unit price that cannot be parsed becomes 0. The values are left in the
        ' shared decCan and decUni before Proceso_BorraModifica is called.
        Try
            decCan = CDec(txtCan.Text)
        Catch ex As Exception
            decCan = 0
        End Try
        Try
            decUni = CDec(txtUni.Text)
        Catch ex As Exception
            decUni = 0
        End Try
        Proceso_BorraModifica()
        Verificar_Grabar()
        Verificar_Impresion()
        txtTipIns.Focus()
    End Sub
    Private Sub txtAlm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged
        ' The lookup runs only once the code fills the box. When staCnx is "1", the warehouse must
        ' also have an account in strCtaAlm.
        If Len(txtAlm.Text) = txtAlm.MaxLength Then
            Proceso_claveAlm()
            If bolExisteAlm Then
                If staCnx = "1" Then
                    If strCtaAlm = "" Then
                        ErrorProv.SetError(txtAlm, "No tiene asignada cuenta contable")
                        Proceso_NoExisteAlm()
                        Return
                    Else
                        ErrorProv.SetError(txtAlm, "")
                    End If
                End If
            Else
                ErrorProv.SetError(txtAlm, "No existe el almacén")
                Proceso_NoExisteAlm()
                Return
            End If
            ' On success the origin box is locked and capture moves to the destination.
            txtAlm.Enabled = False
            txtAld.Enabled = True
            txtAld.Focus()
        End If
    End Sub
    Private Sub txtAlm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' An empty or zero code clears the box. Otherwise the code is padded to three digits
            ' ("7" becomes "007"), and the new text reaches TextChanged.
            If Len(txtAlm.Text) = 0 Or Val(txtAlm.Text) = 0 Then
                txtAlm.Text = ""
                txtAlm.Focus()
                Exit Sub
            Else
                txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") & txtAlm.Text
            End If
        End If
    End Sub
    Private Sub txtAlm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress
        ' Marking Enter, Tab and Escape as handled keeps them out of the text. Besides those, only
        ' digits and control characters such as Backspace get through.
        If Asc(e.KeyChar) = Keys.Return Or Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtAld_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAld.TextChanged
        If Len(txtAld.Text) = txtAld.MaxLength Then
            Proceso_claveAlmD()
            ' An unknown destination clears both the code and its label, and keeps focus there for
            ' another try.
            If bolExisteAlm = False Then
                ErrorProv.SetError(txtAld, "No existe el almacén")
                Beep()
                txtAld.Text = ""
                lblAld.Text = ""
                txtAld.Enabled = True
                txtAld.Focus()
            Else
                If staCnx = "1" Then
                    If strCtaAlm = "" Then
                        ErrorProv.SetError(txtAld, "No tiene asignada cuenta contable")
                        Proceso_NoExisteAlm()
                        txtAld.Focus()
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtAld, "")
                    End If
                End If
                ErrorProv.SetError(txtAld, "")
                ' Locks the destination and opens item entry and the New button.
                txtAld.Enabled = False
                txtTipIns.Enabled = True
                txtIns.Enabled = True
                NuevoToolStripButton.Enabled = True
                txtTipIns.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shared failure path for both warehouse boxes: it disables the capture and item controls and
    ''' sends focus back to the origin box.
    ''' </summary>
    Private Sub Proceso_NoExisteAlm()
        Beep()
        ActivarInactivar_controles(False)
        ActivarInactivar_Insumo(False)
        txtAlm.Focus()
    End Sub
    Private Sub txtAld_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAld.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtAld.Text) = 0 Or Val(txtAld.Text) = 0 Then
                txtAld.Text = ""
                txtAld.Focus()
                Exit Sub
            Else
                txtAld.Text = StrDup(3 - Len(txtAld.Text), "0") & txtAld.Text
            End If
        End If
    End Sub
    Private Sub txtAld_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAld.KeyPress
        If Asc(e.KeyChar) = Keys.Return Or Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtAld_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAld.KeyUp
        ' Escape or Up goes back to the origin warehouse.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtAlm.Enabled = True
            txtAlm.Focus()
        End If
    End Sub
    Private Sub txtTca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtTipIns.Focus()
        End If
    End Sub
    Private Sub txtTca_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress
        If Asc(e.KeyChar) = Keys.Return Or Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = True
        Else
            ' For the exchange rate, a decimal point and a minus sign are allowed as well as
            ' digits.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtTca_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTca.LostFocus
        Try
            ' Rewrites the rate with four decimals. Unreadable text becomes 1.0000, and
            ' Tipo_de_Cambio then runs with the cleaned value.
            txtTca.Text = Format(CDec(txtTca.Text), "###0.0000")
        Catch ex As Exception
            txtTca.Text = Format(1, "###0.0000")
        End Try
        Call Tipo_de_Cambio()
        txtTipIns.Focus()
    End Sub
    Private Sub txtFac_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFac.LostFocus
        ErrorProv.SetError(txtFac, "")
    End Sub
    Private Sub dtpFec_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        ' The accounting poliza depends on the date, so it is rebuilt only when accounting is
        ' connected and the grid already has rows.
        If staCnx = "1" Then
            ' asegura que hay facturas en el dataview. 
            If davCdx.Count > 0 Then
                Asignar_StrCon()
                Crear_PolizaContab()
                Exhibe_DiasCad()
            End If
        End If
    End Sub
    Private Sub txtTipInsX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTipInsX.TextChanged
        If Len(txtTipInsX.Text) = txtTipInsX.MaxLength Then
            ' Once the box is full, only item types 0, 1 and 3 are accepted; any other type keeps
            ' focus here.
            Select Case (Val(txtTipInsX.Text))
                Case 0, 1, 3
                    ErrorProv.SetError(txtTipInsX, "")
                    txtInsX.Focus()
                Case Else
                    Beep()
                    ErrorProv.SetError(txtTipInsX, "Tipo de insumo inválido")
                    txtTipInsX.Focus()
            End Select
        End If
    End Sub
    Private Sub txtTipInsX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipInsX.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtInsX.Focus()
        End If
    End Sub
    Private Sub txtTipInsX_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipInsX.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            ' Going back from the item returns to the received quantity and shows nudF.
            txtRec.Enabled = True
            nudF.Visible = True
            Call Habilitar_NudF()
            txtRec.Focus()
        End If
    End Sub
    Private Sub txtTipInsX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipInsX.KeyPress
        If Asc(e.KeyChar) = Keys.Return Or Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtInsX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInsX.TextChanged
        If Len(txtInsX.Text) = txtInsX.MaxLength Then
            ' Validation runs only while strAgr is "0", which the Load handler sets.
            If strAgr = "0" Then
                If ValidaCtaContab() Then
                    ErrorProv.SetError(txtAlm, "")
                    ErrorProv.SetError(txtFac, "")
                    ErrorProv.SetError(txtAld, "")
                    Leer_InsX()
                    If bolExisteIns Then
                        ' An item whose name starts with "*" is refused as not authorized, and
                        ' Nuevo_Insumo resets the entry.
                        If Mid(strNomIns, 1, 1) = "*" Then
                            Beep()
                            MessageBox.Show("Insumo no autorizado...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Nuevo_Insumo()
                            Exit Sub
                        End If
                        ErrorProv.SetError(txtInsX, "")
                        ' Locks the item code and opens the quantity for entry.
                        txtCanX.Enabled = True
                        Autoriza_Unitario()
                        btnLimpiar.Visible = True
                        txtTipInsX.Enabled = False
                        txtInsX.Enabled = False
                        txtCanX.Enabled = True
                        txtCanX.Focus()
                    Else
                        Beep()
                        ErrorProv.SetError(txtInsX, "El insumo no existe")
                        txtCanX.Enabled = False
                        txtUniX.Enabled = False
                        txtInsX.Focus()
                    End If
                ElseIf Len(txtInsX.Text) = 0 Then
                    txtIns.Focus()
                Else
                    txtCanX.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtInsX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInsX.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtInsX.Text) = 0 Then
                txtInsX.Focus()
            Else
                txtCanX.Enabled = True
                ' Pads the item code to five digits ("42" becomes "00042") so TextChanged sees a
                ' full code.
                txtInsX.Text = StrDup(5 - Len(txtInsX.Text), "0") & txtInsX.Text
                txtCanX.Enabled = True
                txtCanX.Focus()
            End If
        End If
    End Sub
    Private Sub txtInsX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInsX.KeyPress
        If Asc(e.KeyChar) = Keys.Return Or Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCanX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCanX.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decCan = CDec(txtCanX.Text)
            Catch ex As Exception
                decCan = 0
            End Try
            txtCanX.Text = Format(decCan, "#,##0.0000").ToString
            ' A zero or unreadable quantity is refused here. This also keeps the divisions below
            ' from dividing by zero.
            If decCan = 0 Then
                Beep()
                ErrorProv.SetError(txtCanX, "Debe indicar un importe")
                txtCanX.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtCanX, "")
                ' Per-unit weight is the received quantity over this quantity, and the unit cost
                ' is the Y total over it. Example: received 50 and quantity 10 give 5.0000; a Y
                ' total of 1,200.00 gives 120.0000 per unit, and 10 × 120.0000 gives 1,200.00.
                lblPesUniX.Text = Format(CDec(txtRec.Text) / decCan, "##0.0000")
                txtUniX.Text = Format(CDec(lblExtY.Text) / decCan, "#,##0.0000")
                ' The extended total uses the unit cost already rounded to four places, so it can
                ' differ slightly from the Y total.
                lblExtX.Text = Format(CDec(txtCanX.Text) * CDec(txtUniX.Text), "#,##0.00").ToString
                txtCanX.Focus()
                Verificar_Grabar()
                ' Proceso para grabar la poliza
                If staCnx = "1" Then
                    If Mid(modVecCom, 89, 1) <> "1" Then
                        If Validar_CtaContab_Alm() Then
                        Else
                            Exit Sub
                        End If
                        Crear_PolizaContab()
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub txtCanX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCanX.KeyPress
        If Asc(e.KeyChar) = Keys.Return Or Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCanX_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCanX.KeyUp
        ' Escape or Up reopens the item code boxes and locks the quantity again.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtTipInsX.Enabled = True
            txtInsX.Enabled = True
            txtCanX.Enabled = False
            txtTipInsX.Focus()
        End If
    End Sub
    Private Sub txtUniX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUniX.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' An unreadable unit price becomes 0. The tax rate is set before Proceso_Registrar
                ' records the line.
                decUni = CDec(txtUniX.Text)
            Catch ex As Exception
                decUni = 0
            End Try
            Call Definir_DecIvaIns()
            Proceso_Registrar()
        End If
    End Sub
    Private Sub txtUniX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUniX.KeyPress
        If Asc(e.KeyChar) = Keys.Return Or Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtUniX_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUniX.KeyUp
    End Sub
End Class
