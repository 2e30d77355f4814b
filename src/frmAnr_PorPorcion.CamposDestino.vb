' Handles keyboard entry of an insumo type and code, a quantity and a weight on frmAnr_PorPorcion,
' checking each field with ErrorProv and focus moves before the line is written as a row of the
' davCdx grid view. Proceso_Registrar derives the unit cost as lblUniY times the weight divided by
' the quantity. It then calls Registra_EnGrid, which adds a row when bolNuevoCdx is True or
' overwrites the grid's current row after a grid click has set it False. Menu handlers open modal
' lookup and creation dialogs and read their choice back from shared variables such as
' modClaveAlm, modClaveIns and modClaveGpo. Choosing a group loads its rows through
' Registra_EnGrid3, and single characters at fixed positions of modVecCom switch several of these
' behaviours.
#Region " Options "

Option Strict Off
Option Explicit On

#End Region

Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Convert

Partial Public Class frmAnr_PorPorcion
    Inherits System.Windows.Forms.Form

#Region " CapCp y CapInsPorPorc "

    ''' <summary>
    ''' Fires on every keystroke but acts only once the text fills MaxLength. Types 0, 1 and 3 are
    ''' accepted and move on to txtIns; any other value keeps focus here with an error icon.
    ''' </summary>
    Private Sub txtTipIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged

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

    ''' <summary>
    ''' Enter or Down jumps to txtIns even when the type is incomplete or invalid, because
    ''' validation happens in TextChanged, not here.
    ''' </summary>
    Private Sub txtTipIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtIns.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are marked handled so they are not taken as typed characters; moving
    ''' with them is done in KeyDown and KeyUp. Apart from those, only numeric and control
    ''' characters such as Backspace get through.
    ''' </summary>
    Private Sub txtTipIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Escape or Up steps back to txtRec, which is enabled first because a disabled control cannot
    ''' take focus.
    ''' </summary>
    Private Sub txtTipIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyUp

        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtRec.Enabled = True
            txtRec.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Runs the insumo lookup once the code fills MaxLength. ValidaCtaContab must pass first;
    ''' otherwise focus stays here and nothing is read.
    ''' </summary>
    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged

        If Len(txtIns.Text) = txtIns.MaxLength Then
            If ValidaCtaContab() = True Then
                ErrorProv.SetError(txtAlm, "")
                ErrorProv.SetError(txtFac, "")
                ErrorProv.SetError(txtAld, "")
                ' The key is the type text followed by the code text, and Leer_Ins then sets
                ' bolExisteIns and strNomIns, which the checks below read.
                strClaveIns = txtTipIns.Text + txtIns.Text
                Leer_Ins()
                If bolExisteIns Then
                    ' A name starting with "*" marks the insumo as not authorised, and
                    ' Nuevo_Insumo discards the entry.
                    If Mid$(strNomIns, 1, 1) = "*" Then
                        Beep()
                        System.Windows.Forms.MessageBox.Show("Insumo no autorizado...", "No autorizado...", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                        Nuevo_Insumo()
                    Else
                        ErrorProv.SetError(txtIns, "")
                        txtCan.Enabled = True
                        Autoriza_Unitario()
                        btnLimpiar.Visible = True
                        txtCan.Focus()
                    End If
                Else
                    Beep()
                    ErrorProv.SetError(txtIns, "El insumo no existe")
                    ' txtCan stays disabled while the code is unknown, so no quantity can be typed
                    ' for it.
                    txtCan.Enabled = False
                    txtIns.Focus()
                End If
            Else
                txtIns.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Left-pads the code with zeros to five characters, so "42" becomes "00042". Changing the text
    ''' raises txtIns_TextChanged, which does the lookup if the padded length equals MaxLength. An
    ''' empty code just keeps focus here.
    ''' </summary>
    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") + txtIns.Text
            End If
        End If

    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Accepts the quantity on Enter or Down. Text that does not convert counts as 0.
    ''' </summary>
    Private Sub txtCan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decCan = CDec(txtCan.Text)
            Catch ex As Exception
                decCan = 0
            End Try

            ' The box is redisplayed with no decimals, while decCan keeps the converted value.
            txtCan.Text = CStr(Format(decCan, "##0"))

            ' For the key held in modComent there is no quantity check and no weight step: the
            ' line is registered at once.
            If strClaveIns <> modComent Then
                ' Any other insumo needs a nonzero quantity before txtPes is enabled.
                If decCan = 0 Then
                    Beep()
                    ErrorProv.SetError(txtCan, "Debe indicar un importe")
                    txtCan.Focus()
                Else
                    ErrorProv.SetError(txtCan, "")
                    txtPes.Enabled = True
                    txtPes.Focus()
                End If
            Else
                Definir_DecIvaIns()
                Proceso_Registrar()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets decIvaIns to 0. Each caller in this file runs it immediately before Proceso_Registrar.
    ''' </summary>
    Private Sub Definir_DecIvaIns()

        decIvaIns = 0

    End Sub

    ''' <summary>
    ''' Same filter as txtTipIns_KeyPress, so only digits can be typed here and no decimal point.
    ''' </summary>
    Private Sub txtCan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If

    End Sub

#End Region

#Region " Capite "

    ''' <summary>
    ''' Accepts the weight and redisplays it with four decimals. A zero or unconvertible weight
    ''' keeps focus here with an error; otherwise the line is registered.
    ''' </summary>
    Private Sub txtPes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            Try
                decPes = CDec(txtPes.Text)
            Catch ex As Exception
                decPes = 0
            End Try

            txtPes.Text = CStr(Format(decPes, "##0.0000"))

            If decPes = 0 Then
                Beep()
                ErrorProv.SetError(txtPes, "Debe indicar un importe")
                txtPes.Focus()
            Else
                ErrorProv.SetError(txtPes, "")
                txtPes.Focus()

                Definir_DecIvaIns()
                Proceso_Registrar()

                ' After the line is registered, Crear_PolizaContab runs only when staCnx is "1",
                ' position 89 of modVecCom is not "1" and Validar_CtaContab_Alm returns True.
                If staCnx = "1" Then
                    If Mid$(modVecCom, 89, 1) <> "1" Then
                        If Validar_CtaContab_Alm() = True Then Crear_PolizaContab()
                    End If
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike the quantity filter, this one also lets "." and "-" through, so fractional and
    ''' negative weights can be typed.
    ''' </summary>
    Private Sub txtPes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPes.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Exit Sub
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached elsewhere. It converts txtUniX into
    ''' decUni (0 on failure) and then registers the line.
    ''' </summary>
    Private Sub txtUni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decUni = CDec(txtUniX.Text)
            Catch ex As Exception
                decUni = 0
            End Try

            Definir_DecIvaIns()
            Proceso_Registrar()

        End If

    End Sub

    ''' <summary>
    ''' Same character filter as txtPes_KeyPress.
    ''' </summary>
    Private Sub txtUni_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Exit Sub
        Else
            e.Handled = True
        End If

    End Sub

#End Region

#Region " Menus "

    ''' <summary>
    ''' The dialog returns its choice in modClaveAlm. An empty value leaves focus on txtAlm;
    ''' otherwise the key is copied in and focus moves to txtAld.
    ''' </summary>
    Private Sub mnuConAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConAlm.Click
        Dim consulta As New frmAnr_ConsultaAlmacen
        consulta.ShowDialog()

        If modClaveAlm = "" Then
            txtAlm.Focus()
        Else
            txtAlm.Text = modClaveAlm
            txtAld.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Opens the creation dialog modally; nothing is read back and focus returns to txtAlm.
    ''' </summary>
    Private Sub mnuAltAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltAlm.Click

        Dim alta As New frmAnr_AltaAlmacen
        alta.ShowDialog()
        txtAlm.Focus()

    End Sub

    ''' <summary>
    ''' Fills txtRec from txtCanX, reformatted with four decimals.
    ''' </summary>
    Private Sub mnuRec100_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRec100.Click

        txtRec.Text = txtCanX.Text
        ' Empty or non-numeric text in txtCanX is shown as zero.
        Try
            txtRec.Text = CStr(Format(CDec(txtRec.Text), "##0.0000"))
        Catch ex As Exception
            txtRec.Text = CStr(Format(0D, "##0.0000"))
        End Try
        ' Selecting all the text lets the next keystroke replace the copied value.
        txtRec.SelectAll()
        txtRec.Focus()

    End Sub

    ''' <summary>
    ''' Same lookup as mnuConAlm_Click, but the choice goes to txtAld and focus then moves to
    ''' txtTipIns.
    ''' </summary>
    Private Sub mnuConAld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConAld.Click

        Dim consulta As New frmAnr_ConsultaAlmacen
        consulta.ShowDialog()

        If modClaveAlm = "" Then
            txtAld.Focus()
        Else
            txtAld.Text = modClaveAlm
            txtTipIns.Focus()
        End If

    End Sub

    Private Sub mnuAltAld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltAld.Click
        Dim alta As New frmAnr_AltaAlmacen
        alta.ShowDialog()
        txtAld.Focus()
    End Sub

    '----------------------------
    ' Insumos
    '----------------------------

    Private Sub mnuConIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConIns.Click

        ' modTip is set before the dialog opens: 4 when no type has been typed, else the typed
        ' type number.
        If Len(txtTipIns.Text) = 0 Then
            modTip = 4
        Else
            modTip = CInt(Val(txtTipIns.Text))
        End If

        modTipIns = 0

        Dim consulta As New frmAnr_ConsultaInsumos
        consulta.ShowDialog()

        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' modClaveIns is split into its first character and the rest. Setting these texts
            ' raises both TextChanged handlers above, so their checks and focus moves run before
            ' Leer_Ins is called again here and focus ends on txtCan.
            txtTipIns.Text = Mid$(modClaveIns, 1, 1)
            txtIns.Text = Mid$(modClaveIns, 2)
            strClaveIns = txtTipIns.Text + txtIns.Text
            Leer_Ins()
            txtCan.Focus()
        End If

    End Sub

    Private Sub mnuAltIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltIns.Click

        Cursor.Current = Cursors.WaitCursor

        ' Position 47 of modVecCom picks frmAnr_AltaInsMpCto when it is "1", and frmAnr_AltaInsMp
        ' otherwise.
        If Mid$(modVecCom, 47, 1) = "1" Then
            Dim alta As New frmAnr_AltaInsMpCto
            alta.ShowDialog()
        Else
            Dim alta2 As New frmAnr_AltaInsMp
            alta2.ShowDialog()
        End If

        txtTipIns.Focus()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' modStaRep, modTip, modBan and mSoloRen are set before the modal query, and modStaRep is set
    ''' back to 0 once the dialog closes.
    ''' </summary>
    Private Sub mnuConDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConDoc.Click

        Cursor.Current = Cursors.WaitCursor
        modStaRep = 1
        modTip = 9
        modBan = 0
        mSoloRen = 1

        Dim consulta As New frmAnr_ConsultarDocs2
        consulta.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' strAgr is set to "1" before the group dialog opens. The choice comes back in modClaveGpo,
    ''' and an empty value only returns focus to txtTipIns.
    ''' </summary>
    Private Sub mnuConGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click

        strAgr = "1"

        Dim consulta As New frmAnr_ConsultarAgrupaciones
        consulta.ShowDialog()

        If modClaveGpo = "" Then
            txtTipIns.Focus()
        Else

            Leer_Grupo()

            ' Either branch leaves the group's rows in davCdx3 and in table "tblCdx3" of dasCdx3,
            ' which the loop below reads by the same index.
            If modClaveGpo = "999" Then
                Exhibe_CatalogoCompleto()
            Else
                Exhibe_Cdx3()
            End If

            If davCdx3.Count > 0 Then

                ' One connection is opened for the whole loop and is closed and disposed in
                ' Finally, even when a row throws.
                cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
                cnnBDOpeIns.Open()
                Try

                ' Each row supplies the key, quantity and weight. Leer_Ins2 then sets bolExisteIns
                ' and the strDes read below, and rows whose insumo is not found are skipped.
                For intJ = 0 To davCdx3.Count - 1
                    dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)
                    strClaveIns = CType(dr4.Item("aIns"), String)
                    decCan = CType(dr4.Item("aCan"), Decimal)
                    decPes = CType(dr4.Item("aPes"), Decimal)
                    Leer_Ins2()

                    If bolExisteIns Then
                        ' Si el Grupo es el Catalogo Completo
                        ' la Cantidad se toma de la existencia disponible
                        If modClaveGpo = "999" Then

                            ' When position 69 of modVecCom is "0", each catalogue item gets
                            ' quantity 1; otherwise its quantity becomes the computed stock.
                            If Mid$(modVecCom, 69, 1) = "0" Then
                                decCan = 1
                            Else

                                strMov = "SELECT * FROM vwMov WHERE aIns = " & PreparaStr(strClaveIns)
                                Leer_Mov()
                                ' The initial count is looked up with the txtAlm text followed by
                                ' the insumo key.
                                strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(txtAlm.Text + strClaveIns)
                                Calcular_InvFisicoInicial()
                                Calcular_EntradasSalidas()

                                ' With decCanInvFisicoInicial 50, decCanEntIni 10 and decCanSalIni
                                ' 5, decIni is 55; with decEnt 20 and decSal 8, decExi and decCan
                                ' become 67.
                                decIni = decCanInvFisicoInicial + decCanEntIni - decCanSalIni
                                decExi = decIni + decEnt - decSal
                                decCan = decExi
                            End If

                        End If

                        ' Descriptions starting with "*" are not added. Unless position 114 of
                        ' modVecCom is "1", only positive quantities are added, so an item with
                        ' zero or negative stock is left out.
                        If Mid$(strDes, 1, 1) <> "*" Then

                            If Mid$(modVecCom, 114, 1) <> "1" Then
                                If decCan > 0 Then
                                    Registra_EnGrid3()
                                End If
                            Else
                                Registra_EnGrid3()
                            End If
                        End If

                    End If
                Next

                ' Totals are recalculated once after the loop, because Registra_EnGrid3 does not
                ' recalculate them itself.
                Calcula_total()
                Calcula_TotalExt()

                Finally
                cnnBDOpeIns.Close()
                cnnBDOpeIns.Dispose()
                End Try

                ' The field reset, the hidden buttons and ActivarInactivar_Grabar(True) happen
                ' only when the group gave rows; Verificar_Impresion and the focus move run either
                ' way.
                Inicializar_Insumo()
                btnBorrar.Visible = False
                btnGrabar.Visible = False
                btnLimpiar.Visible = False
                ActivarInactivar_Grabar(True)
            End If
            Verificar_Impresion()
            txtTipIns.Focus()

        End If


    End Sub

    '----------------------------
    ' Insumos
    '----------------------------

    Private Sub mnuConInsX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConInsX.Click

        If Len(txtTipInsX.Text) = 0 Then
            modTip = 4
        Else
            modTip = CInt(Val(txtTipInsX.Text))
        End If

        modTipIns = 0

        Dim consulta As New frmAnr_ConsultaInsumos
        consulta.ShowDialog()

        If modClaveIns = "" Then
            txtInsX.Focus()
        Else
            txtTipInsX.Text = Mid$(modClaveIns, 1, 1)
            txtInsX.Text = Mid$(modClaveIns, 2)
            strClaveIns = txtTipInsX.Text + txtInsX.Text
            Leer_InsX()
            txtCanX.Focus()
        End If

    End Sub

    Private Sub mnuAltInsX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltInsX.Click

        Cursor.Current = Cursors.WaitCursor

        If Mid$(modVecCom, 47, 1) = "1" Then
            Dim alta As New frmAnr_AltaInsMpCto
            alta.ShowDialog()
        Else
            Dim alta2 As New frmAnr_AltaInsMp
            alta2.ShowDialog()
        End If

        txtTipInsX.Focus()
        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region " CapInsPorPorc "

    ''' <summary>
    ''' Reads decMin and decMax from columns 16 and 17 of the OpeIfi row whose key is the txtAld
    ''' text followed by strClaveIns. A null or non-decimal column gives 0, and when no row matches
    ''' both keep their earlier values. bolExisteIns is set to False and not set again here. Errors
    ''' go to a message box, and Finally releases the command, adapter, reader and connection.
    ''' </summary>
    Private Sub Calcular_MinMax()

        Try
            bolExisteIns = False
            cnnBDOpeIfi.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIfi.Open()
            strIfi = "SELECT * FROM OpeIfi WHERE OpeIfi_Cve = @Cve"
            cmdIfi = New SqlClient.SqlCommand(strIfi, cnnBDOpeIfi)
            cmdIfi.Parameters.AddWithValue("@Cve", txtAld.Text + strClaveIns)
            dapIfi.SelectCommand = New SqlClient.SqlCommand(strIfi, cnnBDOpeIfi)
            dapIfi.SelectCommand.Parameters.AddWithValue("@Cve", txtAld.Text + strClaveIns)
            darIfi = cmdIfi.ExecuteReader

            If darIfi.HasRows Then
                If darIfi.Read Then
                    Try
                        decMin = darIfi.GetDecimal(16)
                    Catch ex As Exception
                        decMin = 0
                    End Try

                    Try
                        decMax = darIfi.GetDecimal(17)
                    Catch ex As Exception
                        decMax = 0
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdIfi IsNot Nothing Then cmdIfi.Dispose()
            dapIfi.Dispose()
            If darIfi IsNot Nothing Then darIfi.Close()
            cnnBDOpeIfi.Close()
            cnnBDOpeIfi.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Only calls Calcular_MinMax; decCan itself is not changed here.
    ''' </summary>
    Private Sub Calcular_decCan()

        Calcular_MinMax()

    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick

        ' The row index is saved before the totals are recalculated and put back afterwards, so
        ' the fields below are loaded from the clicked row.
        Dim intFil As Integer = grdCdx.CurrentRowIndex
        Calcula_total()
        Calcula_TotalExt()
        grdCdx.CurrentRowIndex = intFil

        If davCdx.Count > 0 Then
            strClaveIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
            txtTipIns.Text = Mid$(strClaveIns, 1, 1)
            txtIns.Text = Mid$(strClaveIns, 2)
            lblIns.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTxt").ToString.Trim
            txtCan.Text = CStr(Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan")), "##0.00"))
            lblUni.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUco").ToString.Trim
            txtPes.Enabled = True
            txtPes.Text = CStr(Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aPes")), "##0.0000"))

            ' Position 19 of modVecCom decides whether Exhibe_Existencias runs for the loaded row.
            If Mid$(modVecCom, 19, 1) = "1" Then Exhibe_Existencias()

            Autoriza_Unitario()

            grdCdx.Select(grdCdx.CurrentRowIndex)

            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ActivarInactivar_Grabar(False)

            ' Setting bolNuevoCdx to False makes the next Registra_EnGrid overwrite this row
            ' instead of adding one.
            bolNuevoCdx = False
            txtCan.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Save is enabled only while the grid still holds rows, and focus goes back to txtFac.
    ''' </summary>
    Private Sub Proceso_cancelar()

        Inicializar_Campos()
        Exhibe_Parametros()
        ' Activar Grabar
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        CType(txtFac, Control).Focus()

    End Sub

    ''' <summary>
    ''' Relies on bolNuevoCdx still being False from a grid click, so that Registra_EnGrid rewrites
    ''' the selected row; Registra_EnGrid then sets the flag back to True.
    ''' </summary>
    Private Sub Proceso_BorraModifica()

        Registra_EnGrid()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        Inicializar_Insumo()

        txtTipIns.Focus()

    End Sub

    ''' <summary>
    ''' Registers the line being typed. The weight is re-read from txtPes (0 if it does not convert)
    ''' and shown with thousands separators.
    ''' </summary>
    Private Sub Proceso_Registrar()

        Try
            decPes = CDec(txtPes.Text)
        Catch ex As Exception
            decPes = 0
        End Try

        txtPes.Text = CStr(Format(decPes, "#,##0.0000"))

        Try
            ' The unit cost is lblUniY times the weight divided by the quantity, so lblUniY 120,
            ' weight 2.5 and quantity 10 give 30. A zero quantity raises a division error, which
            ' is caught and gives 0.
            decUni = CDec(lblUniY.Text) * CDec(txtPes.Text) / decCan
        Catch ex As Exception
            decUni = 0
        End Try

        ' Quantity times unit cost, so the extension equals lblUniY times the weight.
        ' In the example, 10 * 30 = 300 = 120 * 2.5.
        decExt = decCan * decUni

        ' Rounding to four places comes after decExt has been computed from the unrounded decUni,
        ' and Registra_EnGrid then recomputes decExt from the rounded value.
        decPes = Math.Round(decPes, 4)
        decUni = Math.Round(decUni, 4)
        decExt = Math.Round(decExt, 4)

        Registra_EnGrid()
        Nuevo_Insumo()
    End Sub

    ''' <summary>
    ''' Clears the insumo fields and row buttons so that the next entry starts as a new line.
    ''' </summary>
    Private Sub Nuevo_Insumo()

        Inicializar_Insumo()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        ActivarInactivar_Grabar(True)
        txtTipIns.Focus()

    End Sub

    ''' <summary>
    ''' Writes the current entry into davCdx: a new row when bolNuevoCdx is True, otherwise the
    ''' grid's current row. Errors are shown in a message box, and the flag ends True so the
    ''' following entry adds a row.
    ''' </summary>
    Private Sub Registra_EnGrid()

        Tipo_de_Cambio()
        ' The extension comes from the rounded unit cost, so quantity 3 with decUni 3.3333 stores
        ' 9.9999.
        decExt = decCan * decUni

        If bolNuevoCdx Then
            Try
                Dim drvCdx As DataRowView = davCdx.AddNew
                drvCdx.BeginEdit()
                drvCdx("aIns") = strClaveIns.Trim
                drvCdx("aTxt") = lblIns.Text.Trim
                drvCdx("aCan") = decCan
                drvCdx("aUco") = lblUni.Text.Trim
                ' aPes receives the formatted text of txtPes, not decPes.
                drvCdx("aPes") = txtPes.Text
                Try
                    ' The per-unit weight is 0 when the quantity is zero. Added rows round it to
                    ' four places, while rows updated below store it unrounded.
                    drvCdx("aPun") = Math.Round(decPes / decCan, 4)
                Catch ex As Exception
                    drvCdx("aPun") = 0
                End Try
                drvCdx("aUni") = decUni
                drvCdx("aExt") = decExt
                drvCdx.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            Try
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns") = strClaveIns.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aTxt") = lblIns.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan") = decCan
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aUco") = lblUni.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPes") = txtPes.Text
                Try
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aPun") = decPes / decCan
                Catch ex As Exception
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aPun") = 0
                End Try
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni") = decUni
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aExt") = decExt
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If

        Calcula_total()
        Calcula_TotalExt()
        bolNuevoCdx = True

    End Sub

    ''' <summary>
    ''' Grid writer used for group loading. Its values come from the loop variables and from strDes,
    ''' strUni and strTiv instead of the edit fields. With weight 4, quantity 8 and lblUniY 60, the
    ''' per-unit weight is 0.5, the unit cost 30 and the extension 240, with no rounding; a zero
    ''' quantity gives 0 for both. Totals are left to the caller.
    ''' </summary>
    Private Sub Registra_EnGrid3()

        Tipo_de_Cambio()
        Try
            decPesUni = decPes / decCan
        Catch ex As Exception
            decPesUni = 0
        End Try

        Try
            decUni = CDec(lblUniY.Text) * decPesUni
        Catch ex As Exception
            decUni = 0
        End Try

        decExt = decCan * decUni

        ' If a grid row was selected beforehand, bolNuevoCdx is False and the first item
        ' overwrites that row. The flag is set True at the end, so the items after it are
        ' appended.
        If bolNuevoCdx Then
            Try
                Dim drvCdx As DataRowView = davCdx.AddNew
                drvCdx.BeginEdit()
                drvCdx("aIns") = strClaveIns.Trim
                drvCdx("aTxt") = strDes.Trim
                drvCdx("aCan") = decCan
                drvCdx("aUco") = strUni.Trim
                drvCdx("aPes") = decPes
                drvCdx("aPun") = decPesUni
                drvCdx("aUni") = decUni
                drvCdx("aExt") = decExt
                drvCdx("aTiv") = strTiv
                ' aIva is written as 0 both for added rows and for updated rows.
                drvCdx("aIva") = 0
                drvCdx.EndEdit()
            Catch MiErr As Exception
                MessageBox.Show(MiErr.Message.ToString)
            End Try
        Else
            Try
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns") = strClaveIns.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aTxt") = strDes.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan") = decCan
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aUco") = strUni.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPes") = decPes
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPun") = decPesUni
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni") = decUni
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aExt") = decExt
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aTiv") = strTiv
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aIva") = 0
            Catch MiErr As Exception
                MessageBox.Show(MiErr.Message.ToString)
            End Try
        End If

        bolNuevoCdx = True
    End Sub

#End Region

End Class
