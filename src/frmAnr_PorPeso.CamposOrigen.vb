Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmAnr_PorPeso
    Inherits System.Windows.Forms.Form

    ' El insumo analizado (bloque X: txtTipInsX, txtInsX, peso txtCanX, costo txtUniX) sale del
    ' almacén origen; de su peso se recupera txtRec, y los insumos del grid entran al destino.

    Private Sub btnLimpiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
        Limpiar_Insumo()
    End Sub

    Private Sub txtAlm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged
        ' El almacén origen, del que sale el insumo analizado. Se busca al completar la clave.
        If Len(txtAlm.Text) = txtAlm.MaxLength Then
            ' The origin and destination checks share bolExisteAlm and strCtaAlm, so these are
            ' read right after this lookup, before txtAld can overwrite them.
            Proceso_claveAlm()
            If bolExisteAlm Then
                ' With staCnx "1" the warehouse also needs an accounting account; an empty
                ' strCtaAlm rejects it just like an unknown warehouse.
                If staCnx = "1" Then
                    If strCtaAlm = "" Then
                        ErrorProv.SetError(txtAlm, "No tiene asignada cuenta contable")
                        Proceso_NoExisteAlm()
                        ' Return leaves txtAlm enabled so that another key can be typed.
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
            ' Only an accepted origin locks its field and opens the destination; txtAld_KeyUp
            ' reopens it.
            txtAlm.Enabled = False
            txtAld.Enabled = True
            txtAld.Focus()
        End If
    End Sub

    Private Sub txtAlm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' A field that is empty or whose Val is 0, such as "000", is cleared instead of being
            ' padded.
            If Len(txtAlm.Text) = 0 Or Val(txtAlm.Text) = 0 Then
                txtAlm.Text = ""
                txtAlm.Focus()
                Exit Sub
            Else
                ' "7" se completa a "007", lo que dispara TextChanged.
                txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") & txtAlm.Text
            End If
        End If
    End Sub

    Private Sub txtAlm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress
        ' Asc of the typed character is compared with Keys.Return, Keys.Tab and Keys.Escape (13, 9
        ' and 27), so this is the same filter as the Chr tests used in the other key fields.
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
            ' bolExisteAlm and strCtaAlm are read as Proceso_claveAlmD leaves them; these are the
            ' same fields the origin check used.
            Proceso_claveAlmD()
            If bolExisteAlm = False Then
                ErrorProv.SetError(txtAld, "No existe el almacén")
                Beep()
                ' An unknown destination is cleared at once, together with its name label, so the
                ' user retypes it.
                txtAld.Text = ""
                lblAld.Text = ""
                txtAld.Enabled = True
                txtAld.Focus()
            Else
                If staCnx = "1" Then
                    If strCtaAlm = "" Then
                        ErrorProv.SetError(txtAld, "No tiene asignada cuenta contable")
                        ' Proceso_NoExisteAlm moves the focus to txtAlm, and the Focus call right
                        ' after it takes the focus back to txtAld.
                        Proceso_NoExisteAlm()
                        txtAld.Focus()
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtAld, "")
                    End If
                End If
                ErrorProv.SetError(txtAld, "")
                txtAld.Enabled = False
                ' Sigue el insumo a analizar.
                txtTipInsX.Enabled = True
                txtInsX.Enabled = True
                NuevoToolStripButton.Enabled = True
                txtTipInsX.Focus()
            End If
        End If
    End Sub

    Private Sub Proceso_NoExisteAlm()
        ' This is the failure path shared by the warehouse checks: both ActivarInactivar calls get
        ' False before the focus returns to the origin field.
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
                ' "7" se completa a "007", lo que dispara TextChanged.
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
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            ' Going back reopens the origin field, which was locked when it was accepted.
            txtAlm.Enabled = True
            txtAlm.Focus()
        End If
    End Sub

    Private Sub txtTca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter or Down moves on to the analysed type; the exchange rate itself is normalised
            ' in LostFocus.
            txtTipInsX.Focus()
        End If
    End Sub

    Private Sub txtTca_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress
        If Asc(e.KeyChar) = Keys.Return Or Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtTca_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTca.LostFocus
        ' Lo que no es número queda en 1.0000.
        Try
            ' For example, "19.5" becomes "19.5000"; Tipo_de_Cambio is called only after the text
            ' holds a valid number.
            txtTca.Text = Format(CDec(txtTca.Text), "###0.0000")
        Catch ex As Exception
            txtTca.Text = Format(1, "###0.0000")
        End Try
        Call Tipo_de_Cambio()
        txtTipInsX.Focus()
    End Sub

    Private Sub txtFac_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFac.LostFocus
        ErrorProv.SetError(txtFac, "")
    End Sub

    Private Sub dtpFec_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        ' La fecha va en el concepto de la póliza, que se arma de nuevo si ya hay renglones.
        If staCnx = "1" Then
            ' Nothing is rebuilt while the grid is empty.
            If davCdx.Count > 0 Then
                Asignar_StrCon()
                Crear_PolizaContab()
                Exhibe_DiasCad()
            End If
        End If
    End Sub

    Private Sub txtTipInsX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTipInsX.TextChanged
        ' This follows the same rule as the destination type: it is checked only when full, and 0,
        ' 1 and 3 are accepted.
        If Len(txtTipInsX.Text) = txtTipInsX.MaxLength Then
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
        ' Esc o flecha arriba regresan al almacén destino.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtAld.Enabled = True
            txtAld.Focus()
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
            ' strAgr is "1" only while mnuConGpo runs, so text changes made during a group load
            ' skip this lookup.
            If strAgr = "0" Then
                If ValidaCtaContab() Then
                    ErrorProv.SetError(txtAlm, "")
                    ErrorProv.SetError(txtFac, "")
                    ErrorProv.SetError(txtAld, "")
                    Leer_InsX()
                    If bolExisteIns Then
                        ' bolExisteIns and strNomIns are read as Leer_InsX leaves them;
                        ' txtIns_TextChanged uses the same fields for the resulting insumo.
                        If Mid(strNomIns, 1, 1) = "*" Then
                            Beep()
                            MessageBox.Show("Insumo no autorizado...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Nuevo_Insumo()
                            Exit Sub
                        End If
                        ErrorProv.SetError(txtInsX, "")
                        ' An accepted insumo locks its key fields and opens the weight;
                        ' txtCanX_KeyUp reopens them.
                        txtCanX.Enabled = True
                        Autoriza_UnitarioX()
                        btnLimpiar.Visible = True
                        txtTipInsX.Enabled = False
                        txtInsX.Enabled = False
                        txtCanX.Focus()
                    Else
                        Beep()
                        ErrorProv.SetError(txtInsX, "El insumo no existe")
                        ' An unknown code keeps both the weight and the cost closed and leaves the
                        ' focus on the code.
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
                ' "42" se completa a "00042", lo que dispara TextChanged.
                txtInsX.Text = StrDup(5 - Len(txtInsX.Text), "0") & txtInsX.Text
                ' If TextChanged left txtCanX disabled, this call has no effect, since a disabled
                ' control cannot take the focus.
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

    ''' <summary>
    ''' El peso a analizar: con el costo unitario da el importe total lblExtX. Sigue el costo si
    ''' se permite modificarlo (posición 18 de modVecCom), si no el recuperable.
    ''' </summary>
    Private Sub txtCanX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCanX.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' decCan holds the analysed weight only until another handler reuses the field,
                ' which is why txtRec_KeyDown and mnuRec100 read the weight again from
                ' txtCanX.Text.
                decCan = CDec(txtCanX.Text)
            Catch ex As Exception
                decCan = 0
            End Try
            ' The thousands format turns 1234.5 into "1,234.5000". Zero or unreadable text is
            ' rejected below.
            txtCanX.Text = Format(decCan, "#,##0.0000").ToString
            If decCan = 0 Then
                Beep()
                ErrorProv.SetError(txtCanX, "Debe indicar un importe")
                txtCanX.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtCanX, "")
            Try
                decUniX = CDec(txtUniX.Text)
            Catch ex As Exception
                decUniX = 0
            End Try
            ' The analysed amount is weight times cost, so 10.0000 at 20.0000 gives "200.00"; an
            ' unreadable cost counts as 0.
            lblExtX.Text = Format(decCan * decUniX, "#,##0.00").ToString
            If Mid(modVecCom, 18, 1) = "0" Then
                ' The recuperable is enabled here because txtRec_KeyDown disables it once it is
                ' confirmed.
                txtRec.Enabled = True
                txtRec.Focus()
            Else
                txtUniX.Focus()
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
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtTipInsX.Enabled = True
            txtInsX.Enabled = True
            ' Going back reopens the key fields and closes the weight, the reverse of what an
            ' accepted insumo did.
            txtCanX.Enabled = False
            txtTipInsX.Focus()
        End If
    End Sub

    Private Sub txtUniX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUniX.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' A zero cost is not refused here; unreadable text becomes 0.0000 and the amount
                ' is recomputed with it.
                decUniX = CDec(txtUniX.Text)
            Catch ex As Exception
                decUniX = 0
            End Try
            txtUniX.Text = Format(decUniX, "#,##0.0000").ToString
            Try
                ' The weight is reread from txtCanX; if it cannot be converted, the amount is left
                ' blank.
                lblExtX.Text = Format(CDec(txtCanX.Text) * decUniX, "#,##0.00").ToString
            Catch ex As Exception
                lblExtX.Text = ""
            End Try
            txtRec.Enabled = True
            txtRec.Focus()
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
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCanX.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Confirma el recuperable del peso analizado y calcula la merma, su porcentaje y el costo por
    ''' unidad del recuperable. Sigue el registro de los insumos resultantes.
    ''' </summary>
    Private Sub txtRec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRec.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                ' decCan now holds the recuperable, and zero, negative or unreadable text is
                ' refused.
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

            ' Merma = peso analizado - recuperable: 10.0000 y 8.5000 dan 1.5000.
            decMer = CDec(txtCanX.Text) - decCan
            ' A recuperable above the analysed weight gives a negative loss and is refused; equal
            ' weights give a loss of 0 and pass.
            If decMer < 0 Then
                Beep()
                ErrorProv.SetError(txtRec, "El recuperable, debe ser menor al peso total")
                txtRec.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtRec, "")
            End If

            ' The recuperable is written back with four decimals before the division below reads
            ' it from txtRec.Text.
            txtRec.Text = Format(decCan, "##0.0000").ToString
            lblMer.Text = Format(decMer, "##0.0000").ToString
            ' The loss percentage is the loss over the analysed weight, so 1.5 of 10 gives "15.0".
            lblPorMer.Text = Format((decMer / CDec(txtCanX.Text)) * 100, "##0.0").ToString
            ' Costo por unidad del recuperable: el importe analizado entre el recuperable.
            lblUniY.Text = Format(CDec(lblExtX.Text) / CDec(txtRec.Text), "##0.0000").ToString
            ' The recovered amount is recomputed from the rounded unit cost: 23.5294 × 8.5000
            ' gives 199.9999, which is shown as "200.00".
            lblExtY.Text = Format(CDec(lblUniY.Text) * CDec(txtRec.Text), "#,##0.00").ToString
            txtRec.Enabled = False
            ' Confirming locks the recuperable and opens the resulting insumo's key fields;
            ' txtTipIns_KeyUp reopens the recuperable.
            txtTipIns.Enabled = True
            txtIns.Enabled = True
            Verificar_Grabar()
            txtTipIns.Focus()
        End If
    End Sub

    Private Sub txtRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRec.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtRec_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRec.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCanX.Enabled = True
            txtCanX.Focus()
        End If
    End Sub

    Private Sub mnuRec100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRec100.Click
        ' Recuperable igual al peso analizado (merma cero); Enter lo confirma.
        txtRec.Text = Format(CDec(txtCanX.Text), "##0.0000").ToString
        txtRec.SelectAll()
        txtRec.Focus()
    End Sub

    Private Sub mnuConAld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAld.Click
        Dim frmAnr_ConsultaAlmacen1 As New frmAnr_ConsultaAlmacen
        frmAnr_ConsultaAlmacen1.ShowDialog()
        ' modClaveAlm is read after the dialog closes. An empty value leaves the destination
        ' unchanged; otherwise the key goes into txtAld, whose TextChanged validates it like a
        ' typed key once it fills the field.
        If modClaveAlm = "" Then
            txtAld.Focus()
        Else
            txtAld.Text = modClaveAlm
            txtTipInsX.Focus()
        End If
    End Sub

    Private Sub mnuAltAld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltAld.Click
        Dim frmAnr_AltaAlmacen1 As New frmAnr_AltaAlmacen
        frmAnr_AltaAlmacen1.ShowDialog()
        txtAld.Focus()
    End Sub

    Private Sub mnuConAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAlm.Click
        Dim frmAnr_ConsultaAlmacen1 As New frmAnr_ConsultaAlmacen
        frmAnr_ConsultaAlmacen1.ShowDialog()
        ' This mirrors the destination query, but for the origin; its TextChanged validates the
        ' chosen key.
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

    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        If Len(txtTipIns.Text) = 0 Then
            ' modTip passes the current type to the query form, or 4 when no type has been typed;
            ' modTipIns is set to 0 before the dialog opens.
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
            ' txtIns_TextChanged lee el insumo y le da el costo del kilo recuperado;
            ' se limpia antes para que lo lea aunque solo cambie el tipo.
            txtTipIns.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = ""
            txtIns.Text = Mid(modClaveIns, 2)
        End If
    End Sub

    Private Sub mnuAltIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltIns.Click
        Cursor.Current = Cursors.WaitCursor
        ' Position 47 of modVecCom picks which registration form opens.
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
        ' Module flags are set before the documents query opens, and modStaRep is put back to 0
        ' once the query closes.
        modStaRep = 1
        modTip = 9
        modBan = 0
        mSoloRen = 1
        Dim frmAnr_ConsultarDocs21 As New frmAnr_ConsultarDocs2
        frmAnr_ConsultarDocs21.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Registra en el grid los insumos de una agrupación: peso de cada uno al costo por unidad
    ''' del recuperable. Con la interfase a contabilidad se arma la póliza del traspaso.
    ''' </summary>
    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        ' strAgr stays "1" for the whole load so that txtInsX_TextChanged skips its lookup. It is
        ' set back to "0" at the end whether or not a group was chosen.
        strAgr = "1"
        Dim frmAnr_ConsultarAgrupaciones1 As New frmAnr_ConsultarAgrupaciones
        frmAnr_ConsultarAgrupaciones1.ShowDialog()
        ' An empty modClaveGpo after the dialog means no group was chosen, so only the focus
        ' moves.
        If modClaveGpo = "" Then
            txtTipIns.Focus()
        Else
            Leer_Grupo()
            If modClaveGpo = "999" Then 'Caso especial de catalogo completo
                Exhibe_CatalogoCompleto()
            Else
                ' Any group other than "999" is listed by Exhibe_Cdx3; either way the loop reads
                ' davCdx3 and the table tblCdx3.
                Exhibe_Cdx3()
            End If
            If davCdx3.Count > 0 Then
                ' The connection is opened once for the whole loop and is closed and disposed
                ' after the totals.
                cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
                cnnBDOpeIns.Open()
                For intJ = 0 To davCdx3.Count - 1
                    dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)
                    ' Each row's aIns, aCan and aPes go into strClaveIns, decCan and decPes before
                    ' Leer_Ins2 and Registra_EnGrid3 are called.
                    strClaveIns = dr4.Item("aIns")
                    decCan = dr4.Item("aCan")
                    decPes = dr4.Item("aPes")
                    Leer_Ins2()
                    If bolExisteIns = True Then
                        If modClaveGpo = "999" Then 'Caso especial de catalogo completo
                            ' For the whole catalogue, the row's quantity is replaced. With "0" at
                            ' position 69 of modVecCom every insumo gets 1; otherwise it gets its
                            ' stock in the origin warehouse.
                            If Mid(modVecCom, 69, 1) = "0" Then
                                decCan = 1
                            Else
                                strMov = "SELECT * FROM vwMov WHERE aIns = " & PreparaStr(strClaveIns)
                                Leer_Mov()
                                strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(txtAlm.Text & strClaveIns)
                                Calcular_InvFisicoInicial()
                                Calcular_EntradasSalidas()
                                ' decIni adds decCanInvFisicoInicial and decCanEntIni and
                                ' subtracts decCanSalIni, then decExi adds decEnt and subtracts
                                ' decSal, so 50 + 10 - 5 = 55 and 55 + 20 - 15 = 60. The three
                                ' calls above must run first.
                                decIni = decCanInvFisicoInicial + decCanEntIni - decCanSalIni
                                decExi = decIni + decEnt - decSal
                                decCan = decExi
                            End If
                        End If
                        ' Insumos whose strDes starts with "*" are never loaded. With "1" at
                        ' position 114 every other insumo is loaded; otherwise only those with a
                        ' quantity above 0, so zero or negative stock is dropped.
                        If Mid(strDes, 1, 1) <> "*" Then
                            If Mid(modVecCom, 114, 1) <> "1" Then
                                If decCan > 0 Then
                                    Registra_EnGrid3()
                                End If
                            Else
                                Registra_EnGrid3()
                            End If
                        End If
                    End If
                Next
                ' Totals, the field reset, the hidden buttons and the Grabar check run once after
                ' the loop, not once per row.
                Calcula_total()
                Calcula_TotalExt()
                cnnBDOpeIns.Close()
                cnnBDOpeIns.Dispose()
                Inicializar_Insumo()
                btnBorrar.Visible = False
                btnGrabar.Visible = False
                btnLimpiar.Visible = False
                Verificar_Grabar()
                ' Proceso para la poliza, con el importe del grid.
                If staCnx = "1" Then
                    If Mid(modVecCom, 89, 1) <> "1" Then
                        If Validar_CtaContab_Alm() Then Crear_PolizaContab()
                    End If
                End If
            End If
        End If
        ' This runs even when no group was chosen or the group had no rows.
        Verificar_Impresion()
        strAgr = "0"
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
            ' The query's key is one type character followed by five code characters, so "100042"
            ' gives "1" and "00042".
            txtInsX.Text = Mid(modClaveIns, 2, 5)
            ' strClaveIns is rebuilt from the two fields before Leer_InsX, and then the weight is
            ' opened right away.
            strClaveIns = txtTipInsX.Text & txtInsX.Text
            Leer_InsX()
            txtCanX.Enabled = True
            txtCanX.Focus()
        End If
    End Sub

    Private Sub mnuAltInsX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltInsX.Click
        Cursor.Current = Cursors.WaitCursor
        ' This makes the same choice as mnuAltIns, but returns to the analysed type.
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
    ''' Grabar pide renglones en el grid, recuperable, peso analizado y el insumo analizado.
    ''' </summary>
    Private Sub Verificar_Grabar()
        Try
            ' All five conditions are evaluated, since And does not short-circuit. Val stops at
            ' the thousands separator, so "1,234.5000" counts as 1, which still passes the
            ' above-zero test.
            If davCdx.Count > 0 And Val(txtRec.Text) > 0 And Val(txtCanX.Text) > 0 And txtTipInsX.Text <> "" And txtInsX.Text <> "" Then
                ActivarInactivar_Grabar(True)
            Else
                ActivarInactivar_Grabar(False)
                ' When saving is not allowed, the New button is still enabled so that a fresh
                ' document can be started.
                NuevoToolStripButton.Enabled = True
            End If
        Catch ex As Exception
            ' Any exception during the test leaves saving disabled.
            ActivarInactivar_Grabar(False)
        End Try
    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_Campos()
        Exhibe_Parametros()
        ' Grabar follows whether davCdx still has rows after Inicializar_Campos and
        ' Exhibe_Parametros. The Borrar, Grabar and Limpiar buttons are hidden either way.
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

End Class
