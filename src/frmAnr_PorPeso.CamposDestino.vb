Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmAnr_PorPeso
    Inherits System.Windows.Forms.Form

    ' Los insumos resultantes, capturados a mano: tipo e insumo, su peso (txtCan) y su costo
    ' (txtUni, que toma el costo por unidad del recuperable, lblUniY). Entran al almacén destino.

    Private Sub txtTipIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        ' Validation runs only once the field holds MaxLength characters, so partial typing is
        ' ignored. Val turns the text into a type number, and only types 0, 1 and 3 pass and move
        ' on to the insumo code.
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
        ' Enter, Tab and Esc characters are swallowed here because KeyDown and KeyUp already do
        ' the navigation for those keys. Digits and control keys such as Backspace fall through
        ' the empty branch and reach the box; anything else is discarded.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtTipIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyUp
        ' Esc o flecha arriba regresan al recuperable.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            ' The recuperable field was disabled when it was confirmed, so it must be enabled
            ' again before it can take the focus.
            txtRec.Enabled = True
            txtRec.Focus()
        End If
    End Sub

    Private Sub txtIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        ' This fires on every change, including the zero padding from KeyDown and the key written
        ' by grdCdx_Click or mnuConIns; the lookup only happens once the code is complete.
        If Len(txtIns.Text) = txtIns.MaxLength Then
            If ValidaCtaContab() = True Then
                ErrorProv.SetError(txtAlm, "")
                ErrorProv.SetError(txtFac, "")
                ErrorProv.SetError(txtAld, "")
                ' The full key is the type character followed by the five-digit code, so "1" and
                ' "00042" give "100042"; txtCan_KeyDown later compares this same strClaveIns with
                ' modComent.
                strClaveIns = txtTipIns.Text & txtIns.Text
                Leer_Ins()
                If bolExisteIns = True Then
                    ' A name starting with "*" blocks the insumo: the user is warned and
                    ' Nuevo_Insumo resets the line instead of continuing to the weight.
                    If Mid(strNomIns, 1, 1) = "*" Then
                        Beep()
                        MessageBox.Show("Insumo no autorizado...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Nuevo_Insumo()
                        Exit Sub
                    End If
                    ErrorProv.SetError(txtIns, "")
                    ' El costo del insumo resultante es el del kilo recuperado.
                    txtUni.Text = lblUniY.Text
                    txtCan.Enabled = True
                    Autoriza_Unitario()
                    btnLimpiar.Visible = True
                    txtCan.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtIns, "El insumo no existe")
                    ' The weight field stays closed until an existing insumo is entered.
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
                ' "42" se completa a "00042", lo que dispara TextChanged.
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

    ''' <summary>
    ''' El peso del insumo resultante. Sigue el costo si se permite modificarlo (posición 18 de
    ''' modVecCom); si no, el renglón se registra ya, al costo del recuperable.
    ''' </summary>
    Private Sub txtCan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown
        ' decCan is shared with txtCanX, txtRec, btnGrabar and mnuConGpo, so it is reloaded from
        ' txtCan here. Text that CDec cannot convert counts as 0, which the check below rejects
        ' unless the key is modComent.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decCan = CDec(txtCan.Text)
            Catch ex As Exception
                decCan = 0
            End Try
            ' The normalised value is written back, so "2.5" becomes "2.5000".
            txtCan.Text = Format(decCan, "##0.0000").ToString
            ' La clave modComent (comentario) se registra sin peso.
            If strClaveIns <> modComent Then
                If decCan = 0 Then
                    Beep()
                    ErrorProv.SetError(txtCan, "Debe indicar un importe")
                    txtCan.Focus()
                    Exit Sub
                End If
                ErrorProv.SetError(txtCan, "")
                ' Any character other than "0" at position 18 of modVecCom opens the cost and
                ' leaves registration to txtUni_KeyDown. With "0" the line is registered right
                ' away at the cost already in txtUni.
                If Mid(modVecCom, 18, 1) <> "0" Then
                    txtUni.Enabled = True
                    txtUni.Focus()
                    Exit Sub
                End If
            End If
            ' The tax amount is cleared before each registration; Proceso_Registrar then adds the
            ' row and calls Nuevo_Insumo for the next line.
            Definir_DecIvaIns()
            Proceso_Registrar()
            ' The accounting entry is rebuilt only when staCnx is "1", position 89 of modVecCom is
            ' not "1" and Validar_CtaContab_Alm returns True. txtUni_KeyDown, btnGrabar and
            ' btnBorrar use the same test, and btnBorrar also requires rows left in the grid.
            If staCnx = "1" Then
                If Mid(modVecCom, 89, 1) <> "1" Then
                    If Validar_CtaContab_Alm() Then Crear_PolizaContab()
                End If
            End If
        End If
    End Sub

    Private Sub Definir_DecIvaIns()
        ' Every resulting line is registered with decIvaIns at zero; this is called just before
        ' each Proceso_Registrar.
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

    Private Sub txtUni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUni.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                ' This is reached only when the cost is editable. Unreadable text counts as 0 and
                ' is rejected below.
                decUni = CDec(txtUni.Text)
            Catch ex As Exception
                decUni = 0
            End Try
            txtUni.Text = Format(decUni, "##0.0000").ToString
            If decUni = 0 Then
                Beep()
                ErrorProv.SetError(txtUni, "Debe indicar un importe")
                txtUni.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtUni, "")
            Definir_DecIvaIns()
            Proceso_Registrar()
            If staCnx = "1" Then
                If Mid(modVecCom, 89, 1) <> "1" Then
                    If Validar_CtaContab_Alm() Then Crear_PolizaContab()
                End If
            End If
        End If
    End Sub

    Private Sub txtUni_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUni.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' decCan ya tiene el peso del renglón; el peso (aPes) es la misma cantidad.
    ''' </summary>
    Private Sub Proceso_Registrar()
        Try
            ' txtUni holds one of three costs: the recuperable's cost copied in
            ' txtIns_TextChanged, the value confirmed in txtUni_KeyDown, or the row's cost loaded
            ' by grdCdx_Click.
            decUni = CDec(txtUni.Text)
        Catch ex As Exception
            decUni = 0
        End Try
        decPes = decCan
        ' The extension is weight times cost, so 2.5000 at 23.5294 gives 58.8235. decPes and
        ' decExt must be set before Registra_EnGrid, and Nuevo_Insumo runs only after the row is
        ' written.
        decExt = decCan * decUni
        Registra_EnGrid()
        Nuevo_Insumo()
    End Sub

    ''' <summary>
    ''' Un clic en el grid sube el renglón a los campos para modificarlo (Grabar) o borrarlo.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        ' The clicked row is remembered and put back after the totals are recalculated, so the
        ' fields below are loaded from that row.
        Dim intFilSel As Integer = grdCdx.CurrentRowIndex
        Calcula_total()
        Calcula_TotalExt()
        grdCdx.CurrentRowIndex = intFilSel
        If davCdx.Count > 0 Then
            strClaveIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
            ' Writing the key fires the TextChanged handlers, so txtIns_TextChanged may look the
            ' insumo up and copy the recuperable's cost into txtUni. The lines below then
            ' overwrite the weight and cost with the row's own values, so their order matters.
            txtTipIns.Text = Mid(strClaveIns, 1, 1)
            txtIns.Text = Mid(strClaveIns, 2)
            lblIns.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTxt").ToString.Trim
            txtCan.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan")), "##0.0000").ToString
            lblUni.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUco").ToString.Trim
            txtUni.Enabled = False
            txtUni.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni")), "##0.0000").ToString
            If Mid(modVecCom, 19, 1) = "1" Then
                Exhibe_Existencias()
            End If
            Autoriza_Unitario()
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            Verificar_Grabar()
            ' bolNuevoCdx False marks edit mode for the selected row; btnBorrar sets it back to
            ' True.
            bolNuevoCdx = False
            txtCan.Focus()
        End If
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        ' CurrentRowIndex is -1 when the grid has no current row. In that case nothing is deleted,
        ' but printing is still rechecked and new-row mode is restored.
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            Calcula_total()
            Calcula_TotalExt()
            btnBorrar.Visible = False
            btnGrabar.Visible = False
            Inicializar_Insumo()
            Verificar_Grabar()
            ' La póliza se arma de nuevo con el importe que queda.
            If staCnx = "1" And davCdx.Count > 0 Then
                If Mid(modVecCom, 89, 1) <> "1" Then
                    If Validar_CtaContab_Alm() Then Crear_PolizaContab()
                End If
            End If
            txtTipIns.Focus()
        End If
        Verificar_Impresion()
        ' This is set even when nothing was deleted, so a later registration no longer targets the
        ' previously selected row.
        bolNuevoCdx = True
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Try
            ' The weight is reread from txtCan because the user may have changed it after
            ' grdCdx_Click loaded it; unreadable text counts as 0.
            decCan = CDec(txtCan.Text)
        Catch ex As Exception
            decCan = 0
        End Try
        ' Con el renglón escogido en el grid (bolNuevoCdx en False) se sobrescribe ese renglón.
        Definir_DecIvaIns()
        Proceso_Registrar()
        If staCnx = "1" Then
            If Mid(modVecCom, 89, 1) <> "1" Then
                If Validar_CtaContab_Alm() Then Crear_PolizaContab()
            End If
        End If
        Verificar_Impresion()
    End Sub

End Class
