' Drives the keyboard flow for turning source inputs into a destination product. Source inputs are
' keyed by type and code, quantity and unit cost, and registered into the davCdx grid. A
' recoverable weight is then entered against the grid's total weight, and a destination product
' with its quantity receives the resulting cost. Entering the recoverable derives loss, loss
' percentage and a unit cost from the total amount, and Calcula_InsProd spreads that cost over the
' product quantity. Lookup dialogs hand their choice back through module fields such as
' modClaveAlm, modClaveIns and modClaveGpo, and Verificar_Grabar is rerun after each step so
' saving opens only when every piece is present.
Imports System.Data.SqlClient
Partial Public Class frmAnr_aPorcion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On Enter or Down, validates the recoverable weight and derives the cost figures. Example:
    ''' total weight 10, recoverable 8 and total amount 500 give loss 2.0000, loss 20.0 percent,
    ''' unit cost 62.5000 and extended 500.00.
    ''' </summary>
    Private Sub txtRec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRec.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                ' Text that CDec cannot read becomes 0, so it falls into the greater-than-zero
                ' error below instead of throwing.
                decCan = CDec(txtRec.Text)
            Catch ex As Exception
                decCan = 0
            End Try
            If decCan <= 0 Then
                Beep()
                ErrorProv.SetError(txtRec, "El recuperable debe ser mayor a cero.")
                txtRec.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtRec, "")
            End If

            ' Loss is the total weight minus the recoverable; a recoverable above the total makes
            ' it negative and is rejected, while one equal to the total gives zero loss.
            decMer = CDec(lblTotPeso.Text) - decCan
            If decMer < 0 Then
                Beep()
                ErrorProv.SetError(txtRec, "El recuperable, debe ser menor al peso total")
                txtRec.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtRec, "")
            End If

            ' Rewriting the text rounds to four decimals, and the lines below read txtRec back, so
            ' they work with the rounded value.
            txtRec.Text = Format(decCan, "##0.0000").ToString
            lblMer.Text = Format(decMer, "##0.0000").ToString
            lblPorMer.Text = Format((decMer / CDec(lblTotPeso.Text)) * 100, "##0.0").ToString
            ' Unit cost spreads the whole amount over the recoverable weight, so the extended
            ' value on the next line gives back the amount up to rounding.
            lblUniY.Text = Format(CDec(lblTot.Text) / CDec(txtRec.Text), "##0.0000").ToString
            lblExtY.Text = Format(CDec(lblUniY.Text) * CDec(txtRec.Text), "#,##0.00").ToString
            ' Locks the recoverable and moves input to the destination product type and code;
            ' Escape or Up in txtRec reopens the source type.
            txtRec.Enabled = False
            nudF.Visible = False
            txtTipInsX.Enabled = True
            txtInsX.Enabled = True
            txtCanX.Enabled = False
            txtTipIns.Enabled = False
            txtIns.Enabled = False
            ' With a grouping loaded, the product and its quantity are already filled, so its cost
            ' is computed at once.
            If modClaveGpo <> "" Then
                Calcula_InsProd()
            End If
            Verificar_Grabar()
            txtTipInsX.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Derives the product's unit weight and unit cost from the recoverable and the extended cost,
    ''' each divided by txtCanX. Example: recoverable 8, extended 500 and quantity 4 give 2.0000,
    ''' 125.0000 and 500.00. Each step is guarded on its own: a zero or unreadable quantity blanks
    ''' that result, and a blank txtUniX then blanks lblExtX too.
    ''' </summary>
    Private Sub Calcula_InsProd()
        Try
            lblPesUniX.Text = Format(CDec(txtRec.Text) / CDec(txtCanX.Text), "##0.0000")
        Catch ex As Exception
            lblPesUniX.Text = ""
        End Try
        Try
            txtUniX.Text = Format(CDec(lblExtY.Text) / CDec(txtCanX.Text), "#,##0.0000")
        Catch ex As Exception
            txtUniX.Text = ""
        End Try
        Try
            lblExtX.Text = Format(CDec(txtCanX.Text) * CDec(txtUniX.Text), "#,##0.00").ToString
        Catch ex As Exception
            lblExtX.Text = ""
        End Try
    End Sub

    Private Sub txtRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRec.KeyPress
        ' Enter, Tab and Escape are swallowed so they neither insert a character nor beep, because
        ' KeyDown and KeyUp handle navigation for them. Only digits, control keys, point and minus
        ' get through.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtRec_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRec.KeyUp
        ' Escape or Up steps back to the source input type.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtTipIns.Enabled = True
            txtTipIns.Enabled = True
            txtTipIns.Focus()
        End If
    End Sub

    Private Sub txtTipIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        ' Validation runs only once the field is full. Types 0, 1 and 3 move on to the code, and
        ' any other type keeps focus here with an error.
        If Len(txtTipIns.Text) = txtTipIns.MaxLength Then
            Select Case Val(txtTipIns.Text)
                Case 0, 1, 3
                    ErrorProv.SetError(txtTipIns, "")
                    txtIns.Focus()
                Case Else
                    Beep()
                    ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido")
                    txtTipIns.Focus()
            End Select
        End If
    End Sub

    Private Sub txtTipIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            txtIns.Focus()
        End If
    End Sub

    Private Sub txtTipIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtTipIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            ' Escape or Up steps back to the destination warehouse and shows nudF again.
            txtAld.Enabled = True
            nudF.Visible = True
            Habilitar_NudF()
            txtAld.Focus()
        End If
    End Sub

    Private Sub txtIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        ' The lookup runs only once the code reaches MaxLength, either by typing or through the
        ' zero padding done in KeyDown.
        If Len(txtIns.Text) = txtIns.MaxLength Then
            ' ValidaCtaContab has to pass first; on failure the cursor stays on the code.
            If ValidaCtaContab() = True Then
                ErrorProv.SetError(txtAlm, "")
                ErrorProv.SetError(txtFac, "")
                ErrorProv.SetError(txtAld, "")
                ' The key is the type digit followed by the code, the same form used by grid rows
                ' and group rows.
                strClaveIns = txtTipIns.Text & txtIns.Text
                Leer_Ins()
                If bolExisteIns = True Then
                    ' An input whose name starts with an asterisk is treated as not authorized,
                    ' and the entry is cleared.
                    If Mid(strNomIns, 1, 1) = "*" Then
                        Beep()
                        MessageBox.Show("Insumo no autorizado...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Nuevo_Insumo()
                        Exit Sub
                    End If
                    ErrorProv.SetError(txtIns, "")
                    txtCan.Enabled = True
                    Autoriza_Unitario()
                    btnLimpiar.Visible = True
                    txtCan.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtIns, "El insumo no existe")
                    txtCan.Enabled = False
                    txtIns.Focus()
                End If
            Else
                txtIns.Focus()
            End If
        End If
    End Sub

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                ' Left-pads with zeros to five characters, so 42 becomes 00042; when that length
                ' equals MaxLength, the TextChanged lookup fires.
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
            End If
        End If
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown
        ' On Enter or Down, reads and rounds the quantity, then registers the line.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decCan = CDec(txtCan.Text)
            Catch ex As Exception
                decCan = 0
            End Try
            txtCan.Text = Format(decCan, "##0.0000").ToString
            ' The comment key held in modComent may be registered with a zero quantity, and it
            ' skips the recoverable setup below.
            If strClaveIns <> modComent Then
                If decCan = 0 Then
                    Beep()
                    ErrorProv.SetError(txtCan, "Debe indicar un importe")
                    txtCan.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtCan, "")
                    ' The unit cost field is enabled, but the line is registered right away with
                    ' whatever txtUni holds at this moment.
                    txtUni.Enabled = True
                    txtUni.Focus()
                End If
            Else
                Definir_DecIvaIns()
                Proceso_Registrar()
                Exit Sub
            End If
            Definir_DecIvaIns()
            Proceso_Registrar()

            ' Once the grid has rows, the recoverable step opens; with none, its derived labels
            ' are cleared and it stays locked.
            If davCdx.Count > 0 Then
                txtRec.Enabled = True
                txtCanX.Enabled = False
                nudF.Visible = True
                Habilitar_NudF()
            Else
                txtRec.Text = ""
                lblMer.Text = ""
                lblUniY.Text = ""
                lblExtY.Text = ""
                txtRec.Enabled = False
                nudF.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets decIvaIns to zero; each registration in this file calls it just before
    ''' Proceso_Registrar.
    ''' </summary>
    Private Sub Definir_DecIvaIns()
        decIvaIns = 0
    End Sub

    Private Sub txtCan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' On Enter or Down, rounds the unit cost to four decimals and registers the line.
    ''' </summary>
    Private Sub txtUni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decUni = CDec(txtUni.Text)
            Catch ex As Exception
                decCan = 0
            End Try
            txtUni.Text = Format(decUni, "##0.0000").ToString
            If decPes = 0 Then
                Beep()
                ErrorProv.SetError(txtUni, "Debe indicar un importe")
                txtUni.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtUni, "")
            txtUni.Focus()
            Definir_DecIvaIns()
            Proceso_Registrar()
        End If
    End Sub

    Private Sub txtUni_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The lookup dialog returns its choice in modClaveAlm; an empty value means nothing was
    ''' chosen, and focus stays on the warehouse.
    ''' </summary>
    Private Sub mnuConAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAlm.Click
        Dim frmAnr_ConsultaAlmacen1 As New frmAnr_ConsultaAlmacen
        frmAnr_ConsultaAlmacen1.ShowDialog()
        If modClaveAlm = "" Then
            txtAlm.Focus()
        Else
            txtAlm.Text = modClaveAlm
            txtAld.Focus()
        End If
    End Sub

    Private Sub mnuAltAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltAlm.Click
        Dim frmAnr_AltaAlmacen1 As New frmAnr_AltaAlmacen
        frmAnr_AltaAlmacen1.ShowDialog()
        txtAlm.Focus()
    End Sub

    ''' <summary>
    ''' Fills the recoverable with the full total weight, which means zero loss; Enter in txtRec
    ''' still has to be pressed to apply it.
    ''' </summary>
    Private Sub mnuRec100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRec100.Click
        txtRec.Text = lblTotPeso.Text
        txtRec.Text = Format(CDec(lblTotPeso.Text), "##0.0000").ToString
        txtRec.SelectAll()
        txtRec.Focus()
    End Sub

    ''' <summary>
    ''' Same lookup as for the source warehouse, but the choice goes to the destination warehouse
    ''' and focus moves on to the input type.
    ''' </summary>
    Private Sub mnuConAld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAld.Click
        Dim frmAnr_ConsultaAlmacen1 As New frmAnr_ConsultaAlmacen
        frmAnr_ConsultaAlmacen1.ShowDialog()
        If modClaveAlm = "" Then
            txtAld.Focus()
        Else
            txtAld.Text = modClaveAlm
            txtTipIns.Focus()
        End If
    End Sub

    Private Sub mnuAltAld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltAld.Click
        Dim frmAnr_AltaAlmacen1 As New frmAnr_AltaAlmacen
        frmAnr_AltaAlmacen1.ShowDialog()
        txtAld.Focus()
    End Sub

    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        ' The lookup gets 4 when no type is typed; otherwise the typed type is passed through
        ' modTip.
        If Len(txtTipIns.Text) = 0 Then
            modTip = 4
        Else
            modTip = CInt(Val(txtTipIns.Text))
        End If
        modTipIns = 0
        Dim frmAnr_ConsultaInsumos1 As New frmAnr_ConsultaInsumos
        frmAnr_ConsultaInsumos1.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' The returned key is split into its first character as type and the rest as code.
            txtTipIns.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
            strClaveIns = txtTipIns.Text & txtIns.Text
            Leer_Ins()
            txtCan.Focus()
        End If
    End Sub

    Private Sub mnuAltIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltIns.Click
        Cursor.Current = Cursors.WaitCursor
        ' Character 47 of modVecCom selects which of the two input creation forms opens.
        If Mid(modVecCom, 47, 1) = "1" Then
            Dim frmAnr_AltaInsMpCto1 As New frmAnr_AltaInsMpCto
            frmAnr_AltaInsMpCto1.ShowDialog()
        Else
            Dim frmAnr_AltaInsMp1 As New frmAnr_AltaInsMp
            frmAnr_AltaInsMp1.ShowDialog()
        End If
        txtTipIns.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDoc.Click
        Cursor.Current = Cursors.WaitCursor
        ' Module flags are set before the query form opens, and modStaRep is reset to 0 after it
        ' closes.
        modStaRep = 1 'minuta
        modTip = 9 'anr_aporcion
        modBan = 0 'no autoriza baja de cantidades
        mSoloRen = 1
        Dim frmAnr_ConsultarDocs21 As New frmAnr_ConsultarDocs2
        frmAnr_ConsultarDocs21.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        ' strAgr stays "1" while a grouping is being loaded and is reset to "0" at the end.
        strAgr = "1"
        Dim frmAnr_ConsultarAgrupaciones1 As New frmAnr_ConsultarAgrupaciones
        frmAnr_ConsultarAgrupaciones1.ShowDialog()
        If modClaveGpo = "" Then
            txtTipIns.Focus()
        Else
            Leer_Grupo()
            If modClaveGpo = "999" Then 'Caso especial de catalogo completo
                Exhibe_CatalogoCompleto()
            Else
                Exhibe_Cdx3()
            End If
            If davCdx3.Count > 0 Then
                ' One connection is opened for the whole loop and closed after it.
                cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
                cnnBDOpeIns.Open()
                For intJ = 0 To davCdx3.Count - 1
                    ' Each group row supplies the input key, quantity and weight.
                    dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)
                    strClaveIns = dr4.Item("aIns")
                    decCan = dr4.Item("aCan")
                    decPes = dr4.Item("aPes")
                    Leer_Ins2()
                    If bolExisteIns = True Then
                        If modClaveGpo = "999" Then 'Caso especial de catalogo completo
                            ' In the full catalogue, character 69 of modVecCom set to "0" gives
                            ' every input a quantity of 1; otherwise the quantity is its current
                            ' stock.
                            If Mid(modVecCom, 69, 1) = "0" Then
                                decCan = 1
                            Else
                                strMov = "SELECT * FROM vwMov WHERE aIns = " & PreparaStr(strClaveIns)
                                Leer_Mov()
                                strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(txtAlm.Text & strClaveIns)
                                Calcular_InvFisicoInicial()
                                Calcular_EntradasSalidas()
                                ' Stock is the initial count plus earlier entries minus earlier
                                ' exits, then plus period entries minus period exits. Example: 10
                                ' + 5 − 3 = 12, then 12 + 4 − 6 = 10.
                                decIni = decCanInvFisicoInicial + decCanEntIni - decCanSalIni
                                decExi = decIni + decEnt - decSal
                                decCan = decExi
                            End If
                        End If

                        ' Inputs whose description starts with an asterisk are skipped. Unless
                        ' character 114 of modVecCom is "1", rows whose quantity is zero or less
                        ' are skipped too.
                        If Mid(strDes, 1, 1) <> "*" Then
                            If Mid(modVecCom, 114, 1) <> "1" Then
                                If decCan > 0 Then
                                    Registra_EnGrid3()
                                    If modClaveGpo <> "" Then
                                        Exhibe_InsProd()
                                        txtCan.Enabled = False
                                    End If
                                End If
                            Else
                                Registra_EnGrid3()
                                If modClaveGpo <> "" Then
                                    Exhibe_InsProd()
                                    txtCan.Enabled = False
                                End If
                            End If
                        End If
                    End If
                Next
                ' Totals are recomputed once, after all rows have been added.
                Calcula_total()
                Calcula_TotalExt()
                cnnBDOpeIns.Close()
                cnnBDOpeIns.Dispose()
                Inicializar_Insumo()
                btnBorrar.Visible = False
                btnGrabar.Visible = False
                btnLimpiar.Visible = False
                Verificar_Grabar()
            End If

            ' Opens the recoverable step only when the grid holds rows; otherwise its labels are
            ' cleared and focus returns to the input type.
            If davCdx.Count > 0 Then
                txtRec.Enabled = True
                txtCanX.Enabled = False
                nudF.Visible = True
                Habilitar_NudF()
                txtRec.Focus()
            Else
                txtRec.Text = ""
                lblMer.Text = ""
                lblUniY.Text = ""
                lblExtY.Text = ""
                txtRec.Enabled = False
                nudF.Visible = False
                txtTipIns.Focus()
            End If
        End If
        Verificar_Impresion()
        strAgr = "0"
    End Sub

    ''' <summary>
    ''' Saving needs grid rows, a positive recoverable and product quantity, and both product type
    ''' and code. Val makes unreadable text count as zero.
    ''' </summary>
    Private Sub Verificar_Grabar()
        Try
            If davCdx.Count > 0 And Val(txtRec.Text) > 0 And Val(txtCanX.Text) > 0 And txtTipInsX.Text <> "" And txtInsX.Text <> "" Then
                ActivarInactivar_Grabar(True)
            Else
                ActivarInactivar_Grabar(False)
                ' The New button is re-enabled whenever saving is turned off by the condition, but
                ' not on the exception path.
                NuevoToolStripButton.Enabled = True
            End If
        Catch ex As Exception
            ActivarInactivar_Grabar(False)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the destination product from the loaded group's strGpoIns and decGpoCan.
    ''' </summary>
    Private Sub Exhibe_InsProd()
        txtTipInsX.Text = Mid(strGpoIns, 1, 1)
        ' strAgr is "0" only while txtInsX.Text is assigned, so change handlers running during
        ' that assignment see "0"; it is left at "1" afterwards.
        strAgr = "0"
        txtInsX.Text = Mid(strGpoIns, 2, 5)
        strAgr = "1"
        txtCanX.Text = Format(decGpoCan, "##0.0000")
        Try
            lblExtX.Text = Format((CDec(txtCanX.Text) * CDec(txtUniX.Text)), "#,##0.00")
        Catch ex As Exception
            lblExtX.Text = ""
        End Try
    End Sub

    Private Sub mnuConInsX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConInsX.Click
        If Len(txtTipInsX.Text) = 0 Then
            modTip = 4
        Else
            modTip = CInt(Val(txtTipInsX.Text))
        End If
        modTipIns = 0
        Dim frmAnr_ConsultaInsumos1 As New frmAnr_ConsultaInsumos
        frmAnr_ConsultaInsumos1.ShowDialog()
        If modClaveIns = "" Then
            txtInsX.Focus()
        Else
            txtTipInsX.Text = Mid(modClaveIns, 1, 1)
            ' Unlike the source lookup, this takes exactly five characters after the type.
            txtInsX.Text = Mid(modClaveIns, 2, 5)
            strClaveIns = txtTipInsX.Text & txtInsX.Text
            Leer_InsX()
            txtCanX.Enabled = True
            txtCanX.Focus()
        End If
    End Sub

    Private Sub mnuAltInsX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltInsX.Click
        Cursor.Current = Cursors.WaitCursor
        If Mid(modVecCom, 47, 1) = "1" Then
            Dim frmAnr_AltaInsMpCto1 As New frmAnr_AltaInsMpCto
            frmAnr_AltaInsMpCto1.ShowDialog()
        Else
            Dim frmAnr_AltaInsMp1 As New frmAnr_AltaInsMp
            frmAnr_AltaInsMp1.ShowDialog()
        End If
        txtTipInsX.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the OpeIfi row keyed by destination warehouse plus input key and takes columns 16 and
    ''' 17 as minimum and maximum. A null or non-decimal value becomes 0, and when no row matches,
    ''' decMin and decMax keep their previous values.
    ''' </summary>
    Private Sub Calcular_MinMax()
        Try
            bolExisteIns = False
            cnnBDOpeIfi.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIfi.Open()
            strIfi = "SELECT * FROM OpeIfi WHERE OpeIfi_Cve = " & PreparaStr(txtAld.Text & strClaveIns)
            cmdIfi = New SqlCommand(strIfi, cnnBDOpeIfi)
            dapIfi.SelectCommand = New SqlCommand(strIfi, cnnBDOpeIfi)
            darIfi = cmdIfi.ExecuteReader()
            If darIfi.HasRows AndAlso darIfi.Read Then
                Try
                    decMin = darIfi.GetDecimal(16)
                Catch Ex As Exception
                    decMin = 0
                End Try
                Try
                    decMax = darIfi.GetDecimal(17)
                Catch Ex As Exception
                    decMax = 0
                End Try
            End If
            ' Exit Sub inside Try still runs Finally, so the command, adapter, reader and
            ' connection are released after a normal read as well.
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            cmdIfi.Dispose()
            dapIfi.Dispose()
            If darIfi IsNot Nothing Then darIfi.Close()
            cnnBDOpeIfi.Close()
            cnnBDOpeIfi.Dispose()
        End Try
    End Sub

    Private Sub Calcular_decCan()
        Calcular_MinMax()
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        ' The selected row index is saved and restored around the totals recomputation.
        Dim intFilSel As Integer = grdCdx.CurrentRowIndex
        Calcula_total()
        Calcula_TotalExt()
        grdCdx.CurrentRowIndex = intFilSel
        If davCdx.Count > 0 Then
            ' Copies the clicked row back into the entry fields for editing; the unit cost is
            ' shown but locked.
            strClaveIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
            txtTipIns.Text = Mid(strClaveIns, 1, 1)
            txtIns.Text = Mid(strClaveIns, 2)
            lblIns.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTxt").ToString.Trim
            txtCan.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan")), "##0.0000").ToString
            lblUni.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUco").ToString.Trim
            txtUni.Enabled = False
            txtUni.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni")), "##0.0000").ToString
            ' Character 19 of modVecCom turns on the stock display.
            If Mid(modVecCom, 19, 1) = "1" Then
                Exhibe_Existencias()
            End If
            Autoriza_Unitario()
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            Verificar_Grabar()
            ' Marks the entry as an existing row rather than a new one.
            bolNuevoCdx = False
            txtCan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Resets the fields and leaves saving enabled only if the grid still holds rows.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_Campos()
        Exhibe_Parametros()
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        txtFac.Focus()
    End Sub

    ''' <summary>
    ''' Writes the edited row through Registra_EnGrid, hides the row buttons and clears the input
    ''' fields.
    ''' </summary>
    Private Sub Proceso_BorraModifica()
        Registra_EnGrid()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        Inicializar_Insumo()
        txtTipIns.Focus()
    End Sub

    ''' <summary>
    ''' The extended amount is decCan, set by the caller, times the unit cost; for example 2.5 × 40
    ''' = 100. An unreadable unit cost counts as zero.
    ''' </summary>
    Private Sub Proceso_Registrar()
        Try
            decUni = CDec(txtUni.Text)
        Catch ex As Exception
            decUni = 0
        End Try
        decExt = decCan * decUni
        Registra_EnGrid()
        Nuevo_Insumo()
    End Sub
End Class
