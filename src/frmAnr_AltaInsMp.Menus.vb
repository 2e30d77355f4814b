' Handles the item form's menus and a few of its input boxes. Each lookup menu opens a modal
' dialog and then reads a shared module variable (modClaveIns, modClaveGpo, modClaveIva, mCveIesp
' or modClaveSel); an empty value means nothing was chosen. The special-percentage box recomputes
' the special price from the cost. One menu finds the first unused five-digit item number by
' probing the database. Leer_Selec depends on the caller setting modAc to pick the table and key
' box, and callers reset modAc to 0 afterwards. Inicializar_camposTxt, ActivarInactivar_campos and
' Proceso_claveIns reset, enable and load the form's fields.
Imports System.Data.SqlClient
Partial Public Class frmAnr_AltaInsMp
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "




#End Region


    ''' <summary>
    ''' Swallows Enter, Tab and Escape so they insert nothing; KeyDown and KeyUp move focus on those
    ''' keys instead. Digits, control keys, '.' and '-' pass through, and every other character is
    ''' rejected. The filter does not check where '.' or '-' appears.
    ''' </summary>
    Private Sub txtPreEsp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPreEsp.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) _
          Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape sends focus back to the revendedor price box.
    ''' </summary>
    Private Sub txtPreEsp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreEsp.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPreRev.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on to the description box; the matching KeyPress swallows the Enter character.
    ''' </summary>
    Private Sub txtPreEsp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreEsp.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Normalises the percentage to one decimal, then derives the special price as cost /
    ''' percentage * 100. For example, cost 80 and percentage 40 give 80 / 40 * 100 = 200.00.
    ''' </summary>
    Private Sub txtPorEsp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPorEsp.LostFocus

        Dim x As Exception

        Try
            ' Text that cannot be converted, including an empty box, becomes "0.0" instead of
            ' raising an error.
            txtPorEsp.Text = Format(CDec(txtPorEsp.Text), "##0.0")
        Catch x
            txtPorEsp.Text = Format(0, "##0.0")
        End Try

        ' A zero percentage stops here, before the division, so the price box and utility are left
        ' untouched.
        If Len(txtPorEsp.Text) = 0 Or Val(txtPorEsp.Text) = 0 Then Exit Sub

        Try
            ' A cost that cannot be converted produces a price of 0.00.
            txtPreEsp.Text = Format(CDec(txtPco.Text) / CDec(txtPorEsp.Text) * 100, "#,##0.00")
        Catch x
            txtPreEsp.Text = Format(0, "#,##0.00")
        End Try
        ' Runs only after a nonzero percentage has produced a new price, so the utility sees the
        ' updated value.
        Calcular_Utilidad3()

    End Sub

    ''' <summary>
    ''' Uses the same character filter as the special price box: navigation keys are swallowed and
    ''' only numeric characters, '.', '-' and control keys pass.
    ''' </summary>
    Private Sub txtPorEsp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPorEsp.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) _
          Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape returns focus to the revendedor percentage box.
    ''' </summary>
    Private Sub txtPorEsp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPorEsp.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtPorRev.Focus()
        End If
    End Sub

    Private Sub txtPorEsp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPorEsp.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Passes the current type to the lookup dialog through modTip; a type that is not numeric
    ''' falls back to 4.
    ''' </summary>
    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        Dim x As Exception

        Try
            modTip = CInt(txtTip.Text)
        Catch x
            modTip = CInt("4")
        End Try

        Dim frmAnr_ConsultaInsumosNew As New frmAnr_ConsultaInsumos
        frmAnr_ConsultaInsumosNew.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' The returned key is the type character followed by the item number, so "400123"
            ' splits into type "4" and item "00123".
            txtTip.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
            Leer_Ins()
            txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as mnuConIns_Click, but the type is always 4 regardless of the type box.
    ''' </summary>
    Private Sub mnuConIns2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns2.Click
        modTip = CInt("4")
        Dim frmAnr_ConsultaInsumosNew As New frmAnr_ConsultaInsumos
        frmAnr_ConsultaInsumosNew.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            txtTip.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
            Leer_Ins()
            txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Type 0 lookup. A selected item is loaded for editing, and its key fields are then locked.
    ''' </summary>
    Private Sub mnuConUpc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConUpc.Click
        modTip = CInt("0")
        Dim frmAnr_ConsultaInsumosNew As New frmAnr_ConsultaInsumos
        frmAnr_ConsultaInsumosNew.ShowDialog()

        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            txtTip.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
            txtUpc.Enabled = True

            ' If no UPC came back, the item key itself is used as the UPC.
            If Len(modClaveUpc.Trim) = 0 Then
                modClaveUpc = modClaveIns
            End If
            txtUpc.Text = modClaveUpc
            Proceso_claveIns()
            ' The key fields are disabled after loading so the key cannot change;
            ' Inicializar_camposTxt re-enables fraForCve.
            txtTip.Enabled = False
            txtIns.Enabled = False
            txtUpc.Enabled = False
            fraForCve.Enabled = False
            txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Captures the IVA and IESP codes at the moment the box is checked. Later edits to those boxes
    ''' are not picked up unless the box is checked again, and unchecking clears both.
    ''' </summary>
    Private Sub chkTabla_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTabla.CheckedChanged
        If chkTabla.Checked = True Then
            strTablaIva = txtIva.Text
            strTablaIesp = txtIesp.Text
        Else
            strTablaIva = ""
            strTablaIesp = ""
        End If
    End Sub

    ''' <summary>
    ''' Opens the connection once before the loop and closes it on both exits, so Existe_Ins can run
    ''' repeatedly against an open connection.
    ''' </summary>
    Private Sub mnuAsigIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAsigIns.Click
        cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
        cnnBDOpeIns.Open()

        For intI = 1 To 99999
            ' Left-pads the counter to five digits: 7 becomes "00007", and with type "4" the
            ' probed key is "400007".
            strIns = StrDup(5 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim
            strClave = txtTip.Text + strIns
            Existe_Ins()
            If bolExisteIns = False Then
                ' Drops the leading type character so that only the five-digit number goes into
                ' the item box.
                txtIns.Text = Mid(strClave, 2, 5)
                txtDes.Focus()
                cnnBDOpeIns.Close()
                cnnBDOpeIns.Dispose()
                Exit Sub
            End If
        Next
        ' Reached only when all numbers from 1 to 99999 already exist for this type.
        MessageBox.Show("No hay espacio disponible", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtIns.Focus()
        cnnBDOpeIns.Close()
        cnnBDOpeIns.Dispose()
    End Sub

    ''' <summary>
    ''' Group lookup. modAc is set to 0 before Leer_Gpo loads the chosen group.
    ''' </summary>
    Private Sub cmnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click
        Dim frmAnr_ConsultaGrupos As New frmAnr_ConsultaGrupos
        frmAnr_ConsultaGrupos.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            modAc = 0
            Leer_Gpo()
            txtGpo.Focus()
        End If
    End Sub

    Private Sub mnuAltGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click
        Dim frmAnr_AltaGrupos As New frmAnr_AltaGrupos
        frmAnr_AltaGrupos.ShowDialog()
        txtGpo.Focus()
    End Sub

    ''' <summary>
    ''' After new selections are added, the grid is redrawn and the selection controls are refreshed
    ''' so they appear.
    ''' </summary>
    Private Sub mnuAltSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltSel.Click
        Dim frmAnr_AltaSel2 As New frmAnr_AltaSel2
        frmAnr_AltaSel2.ShowDialog()
        Exhibe_grid()
        Habilitar_Sel()
        txtGpo.Focus()
    End Sub

    Private Sub mnuConIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIva.Click
        Dim frmAnr_ConsultarIvas As New frmAnr_ConsultarIvas
        frmAnr_ConsultarIvas.ShowDialog()
        If modClaveIva = "" Then
            txtIva.Focus()
        Else
            txtIva.Text = modClaveIva
            Leer_Iva()
            txtIva.Focus()
        End If
    End Sub

    ''' <summary>
    ''' If nothing is chosen, focus goes to the IVA box. A chosen code is also written straight into
    ''' strTablaIesp, whether or not chkTabla is checked.
    ''' </summary>
    Private Sub ConsultarTablaDeIespToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTablaDeIespToolStripMenuItem.Click
        Dim frmAnr_ConsultarIeps As New frmAnr_ConsultarIeps
        frmAnr_ConsultarIeps.ShowDialog()
        If mCveIesp = "" Then
            txtIva.Focus()
        Else
            txtIesp.Text = mCveIesp
            strTablaIesp = txtIesp.Text
            Leer_Iesp()
            txtPco.Focus()
        End If
    End Sub

    Private Sub AltaDeTablaDeIespToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDeTablaDeIespToolStripMenuItem.Click
        ' Shows the wait cursor while the modal IESP entry dialog is open.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmAnr_AltIesp As New frmAnr_AltIesp
        frmAnr_AltIesp.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' modAc is 1 while the dialog is open and again around Leer_Selec, where 1 selects the OpeAci
    ''' table and the txtGpoIng key. It is reset to 0 after each step.
    ''' </summary>
    Private Sub mnuGpoPolIng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGpoPolIng.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        modAc = 1
        Dim frmAnr_ConsultaSelecciones As New frmAnr_ConsultaSelecciones
        frmAnr_ConsultaSelecciones.ShowDialog()
        modAc = 0
        If modClaveSel = "" Then
            txtGpoIng.Focus()
        Else
            txtGpoIng.Text = modClaveSel
            modAc = 1
            Leer_Selec()
            modAc = 0
            ' strDesc is filled by Leer_Selec and stays empty when the key is not found or the
            ' read fails.
            lblGpoIng.Text = strDesc
            txtGpoCom.Focus()
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same flow as the OpeAci lookup, but modAc 2 selects the OpeAcc table and the txtGpoCom key.
    ''' </summary>
    Private Sub mnuGpoPolCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGpoPolCom.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        modAc = 2
        Dim frmAnr_ConsultaSelecciones As New frmAnr_ConsultaSelecciones
        frmAnr_ConsultaSelecciones.ShowDialog()
        modAc = 0
        If modClaveSel = "" Then
            txtGpoCom.Focus()
        Else
            txtGpoCom.Text = modClaveSel
            modAc = 2
            Leer_Selec()
            modAc = 0
            lblGpoCom.Text = strDesc
            txtMin.Focus()
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Looks up a group by key and sets strDesc and bolExisteSel. Both are reset first, so a failed
    ''' or empty lookup leaves them as "" and False.
    ''' </summary>
    Private Sub Leer_Selec()
        Dim x As Exception
        Dim strCveSel As String = ""
        Try
            bolExisteSel = False
            strDesc = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' Case 0 assigns nothing, so the query text and the empty key remain as they were
            ' before the Select.
            Select Case modAc
                Case 0
                Case 1
                    strSel = "SELECT * FROM OpeAci WHERE OpeACi_Clave = @Clave"
                    strCveSel = txtGpoIng.Text
                Case 2
                    strSel = "SELECT * FROM OpeAcc WHERE OpeAcc_Clave = @Clave"
                    strCveSel = txtGpoCom.Text
            End Select
            cmdSel = New SqlClient.SqlCommand(strSel, cnnBDOpe)
            ' The key is sent as a parameter, not concatenated into the SQL text.
            cmdSel.Parameters.AddWithValue("@Clave", strCveSel)
            dapSel.SelectCommand = cmdSel
            darSel = cmdSel.ExecuteReader
            ' Only the first row is used. The description comes from column index 1, trimmed; a
            ' null or non-string value gives "".
            If darSel.HasRows Then
                If darSel.Read Then
                    Try
                        strDesc = darSel.GetString(1).Trim
                    Catch x
                        strDesc = ""
                    End Try
                    bolExisteSel = True
                End If
            End If
        Catch ex As Exception
            ' Any error is shown in a message box, and the reset values stay in place.
            MessageBox.Show(ex.Message.ToString())
        Finally
            ' The cleanup runs on every path. The reader may be Nothing if the query never ran,
            ' hence the check. The shared connection is closed and disposed, so each call
            ' reassigns its connection string before opening.
            cmdSel.Dispose()
            dapSel.Dispose()
            If darSel IsNot Nothing Then darSel.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Puts the form back to a blank new-item state: it clears all fields, error marks and group
    ''' labels, sets the date to today and disables the SAT buttons.
    ''' </summary>
    Private Sub Inicializar_camposTxt()

        Me.ClaveSatToolStripButton1.Enabled = False
        Me.UnidadesSatStripButton3.Enabled = False

        decPreVta = 0
        decPreRev = 0
        decPreEsp = 0
        Inicializa_CtaContab()
        fraCtaContab.Enabled = False
        fraCtaContabx.Enabled = False
        txtTip.Text = ""
        txtIns.Text = ""
        cmbTip.Text = Nothing
        txtDes.Text = ""
        txtInsBas.Text = ""
        lblInsBas.Text = ""
        txtPco.Text = ""
        txtUco.Text = ""
        txtEmp.Text = ""
        txtUem.Text = ""
        txtMin.Text = ""
        txtMax.Text = ""
        txtUniSat.Text = ""
        txtPorVta.Text = ""
        txtPorRev.Text = ""
        txtPorEsp.Text = ""
        txtPreVta.Text = ""
        txtPreRev.Text = ""
        txtPreEsp.Text = ""
        lblDifVta.Text = ""
        lblDifRev.Text = ""
        lblDifEsp.Text = ""
        lblPorVta.Text = ""
        lblPorRev.Text = ""
        lblPorEsp.Text = ""
        lblPreVtaIva.Text = ""
        lblPreRevIva.Text = ""
        lblPreEspIva.Text = ""
        txtCms1.Text = ""
        txtCms2.Text = ""
        txtCms3.Text = ""
        txtPrv.Text = ""
        txtCveSat.Text = ""
        txtGpo.Text = ""
        lblGpo.Text = ""
        txtUpc.Text = ""
        txtIva.Text = ""
        lblIva.Text = ""
        txtIesp.Text = ""
        lblIesp.Text = ""
        picIns.Image = Nothing
        cmbIns.Text = Nothing
        dtpFec.Text = Today.Date.ToShortDateString
        ' Resets the selection vector to 100 "0" characters before it is redrawn.
        modVecSel = StrDup(100, "0")
        Exhibir_VecSel()
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtUco, "")
        ErrorProv.SetError(txtUniSat, "")
        ErrorProv.SetError(txtUem, "")
        ErrorProv.SetError(cmbTip, "")
        ErrorProv.SetError(txtIva, "")
        ErrorProv.SetError(txtTip, "")
        ErrorProv.SetError(txtGpo, "")
        ErrorProv.SetError(txtPrv, "")
        ErrorProv.SetError(txtUpc, "")
        ErrorProv.SetError(txtInsBas, "")
        ' Re-enables the key frame that a type 0 lookup disables.
        Me.fraForCve.Enabled = True
        txtGpoIng.Text = ""
        lblGpoIng.Text = ""
        txtGpoCom.Text = ""
        lblGpoCom.Text = ""
        Me.txtCtaPredial.Text = ""
        Exhibe_grid2()
    End Sub
    ''' <summary>
    ''' Enables or disables every editable field and the editing toolbar together. The type and item
    ''' key boxes are not included, so key entry is controlled separately.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        cmbTip.Enabled = bolValor
        txtDes.Enabled = bolValor
        txtInsBas.Enabled = bolValor
        txtPco.Enabled = bolValor
        txtUco.Enabled = bolValor
        txtUniSat.Enabled = bolValor
        txtEmp.Enabled = bolValor
        txtUem.Enabled = bolValor
        txtMin.Enabled = bolValor
        txtMax.Enabled = bolValor
        chkIva.Enabled = bolValor
        txtPorVta.Enabled = bolValor
        txtPorRev.Enabled = bolValor
        txtPorEsp.Enabled = bolValor
        txtPreVta.Enabled = bolValor
        txtPreRev.Enabled = bolValor
        txtPreEsp.Enabled = bolValor
        txtCms1.Enabled = bolValor
        txtCms2.Enabled = bolValor
        txtCms3.Enabled = bolValor
        txtPrv.Enabled = bolValor
        txtCveSat.Enabled = bolValor
        txtUpc.Enabled = bolValor
        txtGpo.Enabled = bolValor
        txtIva.Enabled = bolValor
        txtIesp.Enabled = bolValor
        chkTabla.Enabled = bolValor
        fraSel.Enabled = bolValor
        dtpFec.Enabled = bolValor
        cmbIns.Enabled = bolValor
        picIns.Enabled = bolValor
        grdSel.Enabled = bolValor
        txtGpoIng.Enabled = bolValor
        txtGpoCom.Enabled = bolValor
        Me.txtCtaPredial.Enabled = bolValor
        ConsultarInsumosToolStripMenuItem.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
        btnSel.Enabled = bolValor
        BtnLimpiarImag.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Enables the fields first, then loads the item, redraws the selection grid and refreshes the
    ''' selection controls, and finally places focus on the type combo.
    ''' </summary>
    Private Sub Proceso_claveIns()
        ActivarInactivar_campos(True)

        Leer_Ins()
        Exhibe_grid()
        Habilitar_Sel()
        cmbTip.Focus()

    End Sub

End Class
