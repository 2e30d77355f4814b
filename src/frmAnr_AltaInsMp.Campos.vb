' Keyboard, focus and calculation handlers for an entry form. Enter moves forward through the
' fields, and Up or Escape moves back. KeyPress filters limit code fields to digits and price
' fields to digits, '.' and '-'. A code field runs its lookup (Leer_Iva, Leer_Iesp, Leer_Gpo) as
' soon as its text reaches MaxLength, and form-level values such as modAc, strTablaIva and
' strTablaIesp are set around those calls. Cost and the three prices are parsed, converted by
' modTca when chkDls is checked and by modDecIva when chkIva is checked, then reformatted; each
' price then refreshes its labels through a Calcular_Utilidad routine.
Partial Public Class frmAnr_AltaInsMp
    Inherits System.Windows.Forms.Form

    Private Sub cmbTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTip.KeyDown
        ' Enter skips to a different field depending on the rad1 option: txtUpc when it is
        ' checked, txtPrv otherwise.
        If e.KeyCode = Keys.Enter Then
            If rad1.Checked = True Then
                txtUpc.Focus()
            Else
                txtPrv.Focus()
            End If
        End If
    End Sub

    'Presentar imagen o logo correspondiente 
    Private Sub cmbIns_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIns.SelectedIndexChanged
        ' Runs on every selection change, including ones made from code, not only on user picks.
        Exhibe_Imagen()
    End Sub

    'Ir a a los datos del estudio
    Private Sub cmbIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbIns.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtUpc.Focus()
        End If
    End Sub

    'Abrir ventana para presentar imagen de mayor tamaño
    Private Sub picIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picIns.Click
        ' The image and the combo text are passed to frmAnr_MaxImg through the shared modImagen
        ' and modstrImagen values, so both must be set before the dialog is created and shown.
        modImagen = picIns.Image
        modstrImagen = cmbIns.Text
        Dim frmAnr_MaxImg As New frmAnr_MaxImg
        frmAnr_MaxImg.ShowDialog()
    End Sub

    'Leer tasa de iva
    Private Sub txtIva_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIva.TextChanged
        ' The lookup fires automatically once the field is full, so the user never has to press
        ' Enter for a full-length rate code.
        If Len(txtIva.Text) = txtIva.MaxLength Then
            Leer_Iva()
            ' strTablaIva keeps the code only while chkTabla is checked; otherwise it is cleared
            ' to an empty string.
            If chkTabla.Checked = True Then
                strTablaIva = txtIva.Text
            Else
                strTablaIva = ""
            End If
            txtIesp.Focus()
        End If
    End Sub

    'Leer tasa de iva de 1 digito
    Private Sub txtIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Shorter entries are only accepted on Enter. A one-character code runs Leer_Iva here,
            ' but strTablaIva is not touched on this path. An empty field keeps the focus in
            ' place.
            If Len(txtIva.Text) = 1 Then
                Leer_Iva()
                txtIesp.Focus()
            ElseIf Len(txtIva.Text) = 0 Then
                txtIva.Focus()
            End If
        End If
    End Sub

    'Ir a los datos generales
    Private Sub txtIva_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPrv.Focus()
        End If
    End Sub

    'Validar entrada de numeros
    Private Sub txtIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress
        ' Enter, Tab and Escape are marked handled so they insert nothing. Navigation for them
        ' comes from the KeyDown and KeyUp handlers.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    'Leer tasa de iva especial
    Private Sub txtIesp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIesp.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Left-pads the trimmed code to two characters, so "5" becomes "05". This relies on
            ' the trimmed text being at most two characters, because StrDup needs a count of zero
            ' or more. If the padded text reaches txtIesp.MaxLength, the assignment raises
            ' TextChanged, which runs its own lookup and focus move before the lines below.
            txtIesp.Text = StrDup(2 - Len(txtIesp.Text.Trim), "0") & txtIesp.Text.Trim
            strTablaIesp = txtIesp.Text
            Leer_Iesp()
            txtPco.Focus()
        End If
    End Sub

    'Validar entrada de numeros
    Private Sub txtIesp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIesp.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    'Ir a los datos generales
    Private Sub txtIesp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIesp.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtIva.Focus()
        End If
    End Sub

    'Leer tasa de iva especial
    Private Sub txtIesp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIesp.TextChanged
        ' strTablaIesp holds the full code while Leer_Iesp runs. Afterwards it is kept only if
        ' chkTabla is checked and cleared otherwise.
        If Len(txtIesp.Text) = txtIesp.MaxLength Then
            strTablaIesp = txtIesp.Text
            Leer_Iesp()
            If chkTabla.Checked = True Then
                strTablaIesp = txtIesp.Text
            Else
                strTablaIesp = ""
            End If
            txtPco.Focus()

        End If
    End Sub

    'Verificar datos de precio de costo
    Private Sub txtPco_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPco.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty cost skips straight to txtUco without parsing or formatting anything.
            If Len(txtPco.Text) = 0 Then
                txtUco.Focus()
            Else
                Try
                    ' Text that does not convert to Decimal becomes a cost of 0 instead of raising
                    ' an error.
                    decPco = CDec(txtPco.Text)
                Catch ex As Exception
                    decPco = 0
                End Try
                ' The dollar conversion applies only when the text was edited since it was last
                ' formatted. The entered amount is kept in decPcd0, and the cost becomes amount ×
                ' modTca; for example, 10 with modTca 20 gives 200.
                If chkDls.Checked = True And txtPco.Modified Then
                    decPcd0 = decPco
                    decPco = decPco * modTca
                End If
                ' Clearing Modified after reformatting keeps a second Enter on the same value from
                ' multiplying by modTca again. Focus stays on txtPco.
                txtPco.Text = Format(decPco, "#,###,##0.0000")
                txtPco.Modified = False

            End If
        End If
    End Sub

    Private Sub dtpFec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFec.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtMin.Focus()
        End If
    End Sub

    Private Sub dtpFec_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFec.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtUco.Focus()
        End If
    End Sub

    Private Sub txtMin_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMin.LostFocus
        Try
            ' The "#####0" format rounds to a whole number, so "12.6" becomes "13". decMin is then
            ' read back from that rounded text.
            txtMin.Text = Format(CDec(txtMin.Text), "#####0")
            decMin = CDec(txtMin.Text)
        Catch ex As Exception
            txtMin.Text = Format(0, "#####0")
            decMin = 0
        End Try
        ' Because this runs on LostFocus, leaving txtMin by any route, including a mouse click
        ' elsewhere, pulls the focus to txtMax.
        txtMax.Focus()
    End Sub

    Private Sub txtMax_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMax.LostFocus
        Try
            ' Same rounding and fallback as txtMin. Any loss of focus then forces the caret into
            ' txtGpo.
            txtMax.Text = Format(CDec(txtMax.Text), "#####0")
            decMax = CDec(txtMax.Text)
        Catch ex As Exception
            txtMax.Text = Format(0, "#####0")
            decMax = 0
        End Try
        txtGpo.Focus()
    End Sub

    'Leer grupo 
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            ' modAc is 0 for this field. txtGpoIng and txtGpoCom set it to 1 and 2 around their
            ' own Leer_Gpo calls, so the shared routine receives a different value for each of the
            ' three group fields.
            modAc = 0
            Leer_Gpo()
            txtGpoIng.Focus()
        End If
    End Sub

    'Verificar que exista el grupo
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' On Enter, exactly three characters move on, and an empty field keeps the focus. One
            ' or two characters are left-padded with zeros, so "7" becomes "007". The padded text
            ' raises TextChanged, which runs the lookup if three equals MaxLength. Text longer
            ' than three characters would give StrDup a negative count.
            If Len(txtGpo.Text) = 3 Then
                txtGpoIng.Focus()
            ElseIf Len(txtGpo.Text) = 0 Then
                txtGpo.Focus()
            Else
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtUem.Focus()
        End If
    End Sub

    'Aceptar Solo Numeros en tipo de Clase
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    'Leer grupo 
    Private Sub txtGpoIng_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpoIng.TextChanged
        If Len(txtGpoIng.Text) = txtGpoIng.MaxLength Then
            ' modAc is set to 1 only for the duration of this Leer_Gpo call. It is then put back
            ' to 0, the same value txtGpo uses.
            modAc = 1
            Leer_Gpo()
            modAc = 0
            txtGpoCom.Focus()
        End If
    End Sub

    'Verificar que exista el grupo
    Private Sub txtGpoIng_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpoIng.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Same Enter rule as txtGpo: three characters advance, an empty field stays, and
            ' shorter codes are zero-padded to three.
            If Len(txtGpoIng.Text) = 3 Then
                txtGpoCom.Focus()
            ElseIf Len(txtGpoIng.Text) = 0 Then
                txtGpoIng.Focus()
            Else
                txtGpoIng.Text = StrDup(3 - Len(txtGpoIng.Text), "0") & txtGpoIng.Text
            End If
        End If
    End Sub

    'Aceptar Solo Numeros en tipo de Clase
    Private Sub txtGpoIng_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpoIng.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtGpoIng_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpoIng.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtGpo.Focus()
        End If
    End Sub

    'Leer grupo 
    Private Sub txtGpoCom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpoCom.TextChanged
        If Len(txtGpoCom.Text) = txtGpoCom.MaxLength Then
            ' modAc is 2 only while this lookup runs and is reset to 0 afterwards. The focus then
            ' jumps to txtMin.
            modAc = 2
            Leer_Gpo()
            modAc = 0
            txtMin.Focus()
        End If
    End Sub

    'Verificar que exista el grupo
    Private Sub txtGpoCom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpoCom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Same three-character Enter rule as the other group fields; a complete code moves on
            ' to txtMin.
            If Len(txtGpoCom.Text) = 3 Then
                txtMin.Focus()
            ElseIf Len(txtGpoCom.Text) = 0 Then
                txtGpoCom.Focus()
            Else
                txtGpoCom.Text = StrDup(3 - Len(txtGpoCom.Text), "0") & txtGpoCom.Text
            End If
        End If
    End Sub

    'Aceptar Solo Numeros en tipo de Clase
    Private Sub txtGpoCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpoCom.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtGpoCom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpoCom.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtGpoIng.Focus()
        End If
    End Sub

    'Marcar tramos
    Private Sub grdSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.Click
        ' CurrentRowIndex is -1 when the grid has no current row. Selecting then would use an
        ' invalid index, so the click is ignored.
        If grdSel.CurrentRowIndex <> -1 Then
            grdSel.Select(grdSel.CurrentRowIndex)
        End If
    End Sub

    'Evento de click doble para la grilla
    Private Sub grdSel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick
        If grdSel.CurrentRowIndex <> -1 Then
            ' Reads the aCve key from davSel at the grid's current row index. This relies on the
            ' grid rows being in the same order as davSel.
            strSel = davSel(grdSel.CurrentRowIndex).Item("aCve").ToString.Trim
            ' Only keys whose numeric value is at most intMaxSel toggle a control. Val returns 0
            ' for text with no leading number, so such a key also passes this check.
            If Val(strSel) <= intMaxSel Then
                ' Double-click flips the checkbox that ctrlSel keys by the trimmed aCve text.
                If ctrlSel(strSel).Checked = True Then
                    ctrlSel(strSel).Checked = False
                Else
                    ctrlSel(strSel).Checked = True
                End If
            End If
        End If
    End Sub

    Private Sub txtPreVta_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPreVta.LostFocus
        Try
            decPreVta = CDec(txtPreVta.Text)
        Catch ex As Exception
            decPreVta = 0
        End Try
        ' Conversions apply only to text the user edited. In dollars, the entered amount is kept
        ' in decPvd1 and multiplied by modTca.
        If chkDls.Checked = True And txtPreVta.Modified Then
            decPvd1 = decPreVta
            decPreVta = decPreVta * modTca
        End If
        ' With chkIva checked, tax is removed by dividing by 1 + modDecIva/100. For example, 5
        ' dollars with modTca 20 becomes 100, and with modDecIva 16 it becomes 100 / 1.16 = 86.21.
        ' The dollar step always runs before the tax step.
        If chkIva.Checked = True And txtPreVta.Modified Then
            Try
                decPreVta = decPreVta / (1 + (modDecIva / 100))
            Catch ex As Exception
                decPreVta = 0
            End Try
        End If
        txtPreVta.Text = Format(decPreVta, "#,##0.00")
        ' Clearing Modified keeps a later loss of focus from converting the already converted
        ' value a second time.
        txtPreVta.Modified = False
        Calcular_Utilidad()
    End Sub

    Private Sub Calcular_Utilidad() 'Calcular campos relacionados con la venta
        Try
            ' The profit amount is the sale price minus the cost, both read back from their
            ' formatted text boxes. Either one failing to parse shows 0.00.
            lblDifVta.Text = Format(CDec(txtPreVta.Text) - CDec(txtPco.Text), "#,##0.00")
        Catch ex As Exception
            lblDifVta.Text = Format(0, "#,##0.00")
        End Try
        Try
            ' This shows cost as a percentage of price, not markup. Cost 80 and price 100 give
            ' 80.0. A zero price makes the division throw, and the label then shows 0.0.
            lblPorVta.Text = Format((CDec(txtPco.Text) / CDec(txtPreVta.Text)) * 100, "##0.0")
        Catch ex As Exception
            lblPorVta.Text = Format(0, "##0.0")
        End Try
        Try
            ' Price with tax is price × (1 + modDecIva/100). For example, 100 with modDecIva 16
            ' gives 116.00.
            lblPreVtaIva.Text = Format(CDec(txtPreVta.Text) * (1 + (modDecIva / 100)), "#,##0.00")
        Catch ex As Exception
            lblPreVtaIva.Text = Format(0, "#,##0.00")
        End Try
    End Sub

    Private Sub txtPreVta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPreVta.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPreVta_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreVta.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            ' Up or Escape from this price returns to txtGpo.
            txtGpo.Focus()
        End If
    End Sub

    Private Sub txtPreVta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreVta.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPreRev.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The percentage is rounded to one decimal before use, so 33.33 becomes 33.3, and that rounded
    ''' value drives the price.
    ''' </summary>
    Private Sub txtPorVta_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPorVta.LostFocus
        Try
            txtPorVta.Text = Format(CDec(txtPorVta.Text), "##0.0")
        Catch ex As Exception
            txtPorVta.Text = Format(0, "##0.0")
        End Try
        ' Empty or zero leaves the sale price unchanged, which also avoids dividing by zero.
        If Len(txtPorVta.Text) = 0 Or Val(txtPorVta.Text) = 0 Then
        Else
            Try
                ' This inverts lblPorVta: price = cost / percentage × 100, so cost 80 at 80.0
                ' gives 100.00. The text is written straight into txtPreVta, so the dollar and tax
                ' conversions in its LostFocus are not applied here.
                txtPreVta.Text = Format((CDec(txtPco.Text) / CDec(txtPorVta.Text)) * 100, "#,##0.00")
            Catch ex As Exception
                txtPreVta.Text = Format(0, "#,##0.00")
            End Try
            Calcular_Utilidad()
        End If
    End Sub

    Private Sub txtPorVta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPorVta.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPorVta_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPorVta.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtGpo.Focus()
        End If
    End Sub

    Private Sub txtPorVta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPorVta.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves across to the second percentage field rather than down to a price.
            txtPorRev.Focus()
        End If

    End Sub

    Private Sub txtPreRev_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPreRev.LostFocus
        Try
            decPreRev = CDec(txtPreRev.Text)
        Catch ex As Exception
            decPreRev = 0
        End Try
        ' Same conversion as the first price. The entered dollar amount goes to decPvd2 before
        ' multiplying by modTca.
        If chkDls.Checked = True And txtPreRev.Modified Then
            decPvd2 = decPreRev
            decPreRev = decPreRev * modTca
        End If
        ' Tax is removed with the same 1 + modDecIva/100 divisor, after any dollar conversion.
        If chkIva.Checked = True And txtPreRev.Modified Then
            Try
                decPreRev = decPreRev / (1 + (modDecIva / 100))
            Catch ex As Exception
                decPreRev = 0
            End Try
        End If
        txtPreRev.Text = Format(decPreRev, "#,##0.00")
        ' Clearing Modified stops the conversion from repeating on the next loss of focus.
        txtPreRev.Modified = False
        Calcular_Utilidad2()
    End Sub

    Private Sub Calcular_Utilidad2() 'Calcular campos relacionados con la venta
        Try
            ' Same three derivations as Calcular_Utilidad, applied to txtPreRev and its labels:
            ' difference, cost as a percentage of price, and price with tax.
            lblDifRev.Text = Format(CDec(txtPreRev.Text) - CDec(txtPco.Text), "#,##0.00")
        Catch ex As Exception
            lblDifRev.Text = Format(0, "#,##0.00")
        End Try
        Try
            ' A zero or unparseable txtPreRev leads to the catch, which shows 0.0.
            lblPorRev.Text = Format((CDec(txtPco.Text) / CDec(txtPreRev.Text)) * 100, "##0.0")
        Catch ex As Exception
            lblPorRev.Text = Format(0, "##0.0")
        End Try
        Try
            lblPreRevIva.Text = Format(CDec(txtPreRev.Text) * (1 + (modDecIva / 100)), "#,##0.00")
        Catch ex As Exception
            lblPreRevIva.Text = Format(0, "#,##0.00")
        End Try
    End Sub

    Private Sub txtPreRev_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPreRev.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPreRev_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreRev.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPreVta.Focus()
        End If
    End Sub

    Private Sub txtPreRev_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreRev.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter advances to txtPreEsp, the last of the three prices.
            txtPreEsp.Focus()
        End If
    End Sub

    Private Sub txtPorRev_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPorRev.LostFocus
        Try
            txtPorRev.Text = Format(CDec(txtPorRev.Text), "##0.0")
        Catch ex As Exception
            txtPorRev.Text = Format(0, "##0.0")
        End Try
        ' A zero or empty percentage leaves txtPreRev as it is.
        If Len(txtPorRev.Text) = 0 Or Val(txtPorRev.Text) = 0 Then
        Else
            Try
                ' The price is rebuilt from cost and percentage, with no dollar or tax conversion,
                ' and its labels are refreshed by Calcular_Utilidad2.
                txtPreRev.Text = Format((CDec(txtPco.Text) / CDec(txtPorRev.Text)) * 100, "#,##0.00")
            Catch ex As Exception
                txtPreRev.Text = Format(0, "#,##0.00")
            End Try
            Calcular_Utilidad2()
        End If
    End Sub

    Private Sub txtPorRev_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPorRev.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPorRev_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPorRev.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPorVta.Focus()
        End If
    End Sub

    Private Sub txtPorRev_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPorRev.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves to txtPorEsp, the percentage for the third price.
            txtPorEsp.Focus()
        End If
    End Sub

    Private Sub txtPreEsp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPreEsp.LostFocus
        Try
            decPreEsp = CDec(txtPreEsp.Text)
        Catch ex As Exception
            decPreEsp = 0
        End Try
        ' The third price follows the same steps: the dollar amount is kept in decPvd3 and
        ' multiplied by modTca, but only for edited text.
        If chkDls.Checked = True And txtPreEsp.Modified Then
            decPvd3 = decPreEsp
            decPreEsp = decPreEsp * modTca
        End If
        ' Tax is removed after the dollar step, using the same modDecIva divisor as the other
        ' prices.
        If chkIva.Checked = True And txtPreEsp.Modified Then
            Try
                decPreEsp = decPreEsp / (1 + (modDecIva / 100))
            Catch ex As Exception
                decPreEsp = 0
            End Try
        End If
        txtPreEsp.Text = Format(decPreEsp, "#,##0.00")
        ' Resetting Modified keeps the conversions from running twice on the same value.
        txtPreEsp.Modified = False
        Calcular_Utilidad3()
    End Sub

    Private Sub Calcular_Utilidad3() 'Calcular campos relacionados con la venta Especial
        Try
            ' Same derivations as the other two routines, using txtPreEsp: difference from cost,
            ' cost as a percentage of price, and price with tax.
            lblDifEsp.Text = Format(CDec(txtPreEsp.Text) - CDec(txtPco.Text), "#,##0.00")
        Catch ex As Exception
            lblDifEsp.Text = Format(0, "#,##0.00")
        End Try
        Try
            ' Cost 80 with a price of 100 shows 80.0. A zero price falls to the catch and shows
            ' 0.0.
            lblPorEsp.Text = Format((CDec(txtPco.Text) / CDec(txtPreEsp.Text)) * 100, "##0.0")
        Catch ex As Exception
            lblPorEsp.Text = Format(0, "##0.0")
        End Try
        Try
            ' Uses the same modDecIva rate as the other prices, so 100 with rate 16 shows 116.00.
            lblPreEspIva.Text = Format(CDec(txtPreEsp.Text) * (1 + (modDecIva / 100)), "#,##0.00")
        Catch ex As Exception
            lblPreEspIva.Text = Format(0, "#,##0.00")
        End Try
    End Sub

End Class
