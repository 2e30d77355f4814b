' Handles the yield entry on this form. Clicking a row in grdCdx checks its warehouses and loads
' its recipe, which gives the total weight and cost. The received weight is typed into txtRec,
' which yields the shrinkage and cost per unit of weight. The unit count is typed into txtCan,
' which yields per-unit weight and cost, reserves a folio and may build an accounting voucher.
' Proceso_RegistrarAnr then saves, fills the module-level report variables, shows the report and
' logs the activity. The steps share class fields such as decTotCto, strFol, strAlo/strAld and
' strFolio, so they must run in that order.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class frmAnr_ProdRen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on Enter or Down. Text that CDec cannot parse becomes 0 and is rejected like an
    ''' explicit zero. Example: lblRec 10.0000 and txtRec 8.5 give shrinkage 1.5000, 15.0 percent,
    ''' and cost per unit of weight decTotCto / 8.5. Focus only moves on to txtCan when every check
    ''' passes.
    ''' </summary>
    Private Sub txtRec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRec.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decRec = CDec(txtRec.Text)
            Catch ex As Exception
                decRec = 0
            End Try
            ' Reformatting to four decimals makes the later CDec(txtRec.Text) calls read the same
            ' rounded value the user sees.
            txtRec.Text = Format(decRec, "##0.0000").ToString
            If decRec = 0 Then
                Beep()
                ErrorProv.SetError(txtRec, "Debe indicar una cantidad")
                txtRec.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtRec, "")
            End If
            ' This outer Try swallows any conversion error, for example lblRec still empty because
            ' no row was chosen, so nothing further is updated and focus stays put.
            Try
                ' lblRec holds the total recipe weight from Exhibe_Rendimiento, so the received
                ' weight may not exceed it.
                If decRec > CDec(lblRec.Text) Then
                    Beep()
                    ErrorProv.SetError(txtRec, "No puede ser mayor que el peso total")
                    txtRec.Focus()
                    Exit Sub
                End If
                decMer = CDec(lblRec.Text) - CDec(txtRec.Text)
                lblMerma.Text = Format(decMer, "##0.0000").ToString
                Try
                    decPorc = (decMer / CDec(lblRec.Text)) * 100
                Catch ex As Exception
                    decPorc = 0
                End Try
                lblPorc.Text = Format(decPorc, "##0.0").ToString

                ' decTotCto is the recipe cost totalled when the row was displayed, not something
                ' recomputed here.
                lblTot.Text = Format(decTotCto, "#,##0.00").ToString

                ' Zero was already rejected above, so this normally computes cost divided by
                ' received weight.
                If CDec(txtRec.Text) > 0 Then
                    lblCtoUniPes.Text = Format(decTotCto / CDec(txtRec.Text), "#,##0.0000").ToString
                Else
                    lblCtoUniPes.Text = ""
                End If
                txtCan.Focus()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape characters are swallowed because KeyDown does the work for them. Any
    ''' other character passes only if it is a digit, a control key or a dot. A second dot is not
    ''' blocked, and that text then fails CDec in KeyDown and counts as zero.
    ''' </summary>
    Private Sub txtRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRec.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = ".") Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Needs txtRec and decTotCto already set by the earlier steps. Example: received 8.5 and count
    ''' 17 give 0.5000 weight per unit, and a cost of 340 gives 20.0000 per unit.
    ''' </summary>
    Private Sub txtCan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decCan = CDec(txtCan.Text)
            Catch ex As Exception
                decCan = 0
            End Try
            txtCan.Text = Format(decCan, "##0.0000").ToString
            If decCan = 0 Then
                Beep()
                ErrorProv.SetError(txtCan, "Debe indicar una cantidad")
                txtCan.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtCan, "")
            End If
            lblTot2.Text = Format(decTotCto, "##,#0.00").ToString
            If CDec(txtCan.Text) > 0 Then
                Try
                    lblPesPorUni.Text = Format(CDec(txtRec.Text) / CDec(txtCan.Text), "##0.0000").ToString
                Catch ex As Exception
                    lblPesPorUni.Text = ""
                End Try
            Else
                lblPesPorUni.Text = ""
            End If
            If decTotCto > 0 Then
                Try
                    lblCtoPorUni.Text = Format(decTotCto / CDec(txtCan.Text), "#,##0.0000").ToString
                Catch ex As Exception
                    lblCtoPorUni.Text = ""
                End Try
            Else
                lblCtoPorUni.Text = ""
            End If


            ' Leer_Folio supplies intFolio, and the next number is left-padded with zeros to 8
            ' characters, for example 42 becomes "00000043".
            Leer_Folio()
            intFolio = intFolio + 1
            strFolio = StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString

            ' A voucher is attempted only when staCnx is "1" and character 89 of modVecCom is not
            ' "1", the same test Proceso_Grabar uses when saving.
            If staCnx = "1" Then  'Genera póliza con mov contable
                If Mid(modVecCom, 89, 1) <> "1" Then
                    If Validar_CtaContab_Alm() = True Then
                        Crear_PolizaContab()
                    End If
                End If
            End If
            ' Save becomes available only after this handler reaches its end; an early exit on a
            ' zero count leaves it disabled.
            GuardarToolStripButton.Enabled = True
        End If
    End Sub
    Private Sub txtCan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = ".") Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Both Click and DoubleClick come here. When modStaCnx is "1", the origin and destination
    ''' warehouses of the current row each go through Leer_Almacen via strAlmX. An empty strCtaAlm
    ''' for either one warns, clears the entry and stops before anything is displayed.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        If modStaCnx = "1" Then  'Verifica cada almacén origen y destino contenga cuenta contable
            Try
                strAlo = davCdx(grdCdx.CurrentRowIndex).Item("aAlo")
            Catch ex As Exception
                strAlo = ""
            End Try
            strAlmX = strAlo
            Leer_Almacen()
            If strCtaAlm = "" Then
                Beep()
                MessageBox.Show("El almacén  " & strAlo & " no tiene asignada cuenta contable", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Inicializar_Registro()
                Exit Sub
            End If
            Try
                strAld = davCdx(grdCdx.CurrentRowIndex).Item("aAld")
            Catch ex As Exception
                strAld = ""
            End Try

            strAlmX = strAld
            Leer_Almacen()
            If strCtaAlm = "" Then
                Beep()
                MessageBox.Show("El almacén  " & strAld & " no tiene asignada cuenta contable", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Inicializar_Registro()
                Exit Sub
            End If
        End If
        ModificarToolStripButton1.Enabled = True
        Exhibe_Rendimiento()
    End Sub
    ''' <summary>
    ''' The current row index is read and written back before the view is used. Everything
    ''' afterwards indexes davCdx by grdCdx.CurrentRowIndex.
    ''' </summary>
    Private Sub Exhibe_Rendimiento()
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex() = intCRI
        If davCdx.Count > 0 Then
            txtRec.Enabled = True
            txtCan.Enabled = True

            strFol = davCdx(grdCdx.CurrentRowIndex).Item("aFol")
            strAlo = davCdx(grdCdx.CurrentRowIndex).Item("aAlo")
            strAld = davCdx(grdCdx.CurrentRowIndex).Item("aAld")
            modAlo = strAlo
            modAld = strAld
            lblFol.Text = strFol
            ' strGpoX must be set before Leer_Grupo runs. strInsX and decCanGpo are then used as
            ' they stand after that call.
            strGpoX = davCdx(grdCdx.CurrentRowIndex).Item("aGpo")
            Leer_Grupo()
            txtGpo.Text = davCdx(grdCdx.CurrentRowIndex).Item("aGpo")
            ' The aDes text is overwritten a few lines below by strNomIns from Leer_Ins, so the
            ' label ends up showing the item name.
            lblGpo.Text = davCdx(grdCdx.CurrentRowIndex).Item("aDes").Trim
            lblIns.Text = strInsX
            modInsumoX = strInsX
            Leer_Ins()
            lblGpo.Text = strNomIns
            Try
                lblUnidad.Text = davCdx(grdCdx.CurrentRowIndex).Item("aUco")
            Catch ex As Exception
                lblUnidad.Text = ""
            End Try
            ' lblCan shows the row quantity multiplied by decCanGpo, while decCanProd keeps the
            ' unmultiplied row quantity.
            decCan = davCdx(grdCdx.CurrentRowIndex).Item("aCan") * decCanGpo
            decCanProd = davCdx(grdCdx.CurrentRowIndex).Item("aCan")
            lblCanPorGpo.Text = Format(decCanGpo, "##0.0000").ToString
            lblCan.Text = Format(decCan, "##0.0000").ToString
            Exhibir_Receta()
            decTotPes = 0
            decTotCto = 0
            ' Each recipe line adds aPes × row aCan to the total weight and aPco times that weight
            ' to the cost. Example: lines with aPes 2 and 3, aPco 10 and 20, and aCan 2 give
            ' weight 4 + 6 = 10 and cost 40 + 120 = 160. The multiplier is the raw aCan, not
            ' decCan.
            Dim decPes, decCanX, decTot, decTotPco As Decimal
            For intI = 0 To davCdx2.Count - 1
                decPes = davCdx2.Item(intI).Item("aPes")
                decCanX = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan")
                decTot = decPes * decCanX
                decTotPes = decTotPes + decTot
                decTotPco = davCdx2.Item(intI).Item("aPco")
                decTotCto = decTotCto + (decTotPco * decTot)
            Next
            Calcula_TotalExt()
            ' This total becomes the upper limit that txtRec_KeyDown checks the received weight
            ' against.
            lblRec.Text = Format(decTotPes, "##0.0000").ToString
            grdCdx.Select(grdCdx.CurrentRowIndex)
            bolNvoCdx = False
            txtRec.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Looks first for a recipe stored under this folio in vwStk2. When that returns no rows, it
    ''' falls back to the group recipe in vwStk. The Count test works after a failed read because
    ''' Leer_Receta leaves an empty view.
    ''' </summary>
    Private Sub Exhibir_Receta()
        strCdx2 = "SELECT * FROM vwStk2 WHERE aFol = " & PreparaStr(strFol)
        Leer_Receta()
        If davCdx2.Count = 0 Then
            strCdx2 = "SELECT * FROM vwStk WHERE aGpo = " & PreparaStr(strGpoX)
            Leer_Receta()
        End If
    End Sub
    Private Sub Proceso_RegistrarAnr()
        Cursor.Current = Cursors.WaitCursor
        modAlo = strAlo
        modAld = strAld

        'Almacén origen:
        strAlmX = modAlo
        Leer_Almacen()
        modAloDes = strNomAlm

        'Almacén destino:
        strAlmX = modAld
        Leer_Almacen()
        modAldDes = strNomAlm

        Genera_folioOpe()

        'Asignar folio ficticio con 8 posiciones:
        strFolio = StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString
        Proceso_Grabar()
        'Asignar datos del reporte:

        modMoneda = "PESOS"
        modStaRei = ""
        modClavePol = ""
        ' The key places the destination warehouse before the origin. Carga_RegsFactura queries
        ' vwMov with this same strClave.
        strClave = strTipoMov & modAld & modAlo & strFolio
        modDataView = davCdx
        modClavePol = strClavePol
        modMsgTra = ""

        modInsumoX = lblIns.Text
        Leer_Ins()
        modDescX = strNomIns

        modCantX = txtCan.Text
        modUnidX = strUni
        modUnitarioX = lblCtoPorUni.Text
        modTotalX = decTotCto
        modCantY = txtRec.Text
        modCantY2 = lblMerma.Text
        modPorcMer = lblPorc.Text
        ' The recovered percentage is 100 minus the shrinkage, so 15.0 gives 85. An empty or
        ' non-numeric lblPorc counts as 100 percent recovered and zero shrinkage.
        Try
            modPorcRec = 100 - CDec(lblPorc.Text)
        Catch ex As Exception
            modPorcRec = 100
            modPorcMer = 0
        End Try
        modUnitarioY = lblCtoUniPes.Text
        modTotalY = lblTot.Text
        modPesUni = lblPesPorUni.Text
        modFol = strFolio
        modFecImp = Today.Date.ToShortDateString
        mFolio = strFolio
        mTipo = "3"
        mFec = Format(Today.Date, "yyyy-MM-dd").ToString
        mInsumo = modInsumoX & " " & strNomIns
        modClavePol = strClavePol
        mRep = 0
        mPdf = "1"  ' saved as PDF in the yields folder, as the yield forms' Guardar does
        modRep = 5  '5=Rendimiento a porción
        Dim frm As New frmAnr_ImpReportes()
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
        strIns = lblIns.Text
        strTipo = "A"

        ' The log line records the folio, item, origin and destination, the source folio and the
        ' location, shift and day numbers. It is stored through Registra_seguridad as an "A"
        ' entry.
        strActividad = "Alta: " &
            "Rendimiento a porción " & strFolio & ", " & Today.Date.ToShortDateString & ", " & strIns & " " & strNomIns & ", " _
            & modAlo & " -> " & modAld _
            & "   Folio Pdr " & strFol & ", L" & intBtnLoc.ToString & ", T" & intBtnTur.ToString & ", D" & intBtnDia.ToString
        Registra_seguridad()
    End Sub
    ''' <summary>
    ''' Fills davCdxIns with the vwMov rows whose aCve equals strClave, using a fresh connection
    ''' each call. Errors are shown in a message box, and the connection is always closed and
    ''' disposed.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The voucher header is written before Grabar_Doc and Actualizar_Poliza after it, both under
    ''' the same connection test. In every other case strClavePol is cleared so the report receives
    ''' an empty voucher key.
    ''' </summary>
    Private Sub Proceso_Grabar()
        If staCnx = "1" Then
            If Mid(modVecCom, 89, 1) <> "1" Then
                Grabar_poliza()
            Else
                strClavePol = ""
            End If
        Else
            strClavePol = ""
        End If

        Grabar_Doc()

        If staCnx = "1" Then
            If Mid(modVecCom, 89, 1) <> "1" Then
                Actualizar_Poliza()
            End If
        End If

        Beep()
    End Sub
    ''' <summary>
    ''' bolErrorPol is reset first because Genera_folioCnt and Actualiza_DatosCnt only ever set it.
    ''' The key is mTipPolT + a 2-digit month + a 6-digit folio, so month "3" and folio 57 give type
    ''' + "03" + "000057". Grabar_CdxCnt runs only when the insert reported no error.
    ''' </summary>
    Private Sub Grabar_poliza()
        Try
            bolErrorPol = False
            Selecciona_strIncFolioCnt() 'Selecciona campo de folio siguiente por tipo de póliza en archivo de tipos de pólizas
            Genera_folioCnt()
            If bolErrorPol = True Then
                strClavePol = ""
                Exit Sub
            End If
            strFolioCnt = StrDup(6 - Len(intFolioCnt.ToString.Trim), "0") & intFolioCnt.ToString.Trim
            strFechaG = Format(Today.Date, "yyyyMMdd").ToString
            'Asignar clave y fecha de registro de la póliza:
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim 'Estandarizar mes con 2 caracteres
            strClavePol = mTipPolT & modMesOpe & strFolioCnt
            strDescPol = "POLIZA DE TRASPASO"
            Leer_TipPol()
            ' There is no column list, so the order of the values must match the columns of CntPol
            ' exactly; each value is wrapped with PreparaStr.
            strPol = "INSERT INTO CntPol VALUES (" & PreparaStr(strClavePol) & "," & PreparaStr(mTipPolT) & "," _
                & PreparaStr(modMesOpe) & "," & PreparaStr(strFolioCnt) & "," _
                & PreparaStr(strFechaG) & "," _
                & PreparaStr("INV") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," _
                & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," _
                & PreparaStr("") & "," _
                & PreparaStr(strDescPol) & "," _
                & PreparaStr(1) & "," _
                & PreparaStr("") & "," & PreparaStr("") & ")"
            dapPol.InsertCommand = New SqlClient.SqlCommand(strPol, cnnBDCnt)
            ' The insert runs through Actualiza_DatosCnt, which takes its SQL from strDatos.
            strDatos = strPol
            Actualiza_DatosCnt()
            If bolErrorPol = False Then
                Grabar_CdxCnt()
            End If
        Catch ex As Exception
            bolErrorPol = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPol.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the query prepared in strIncFolioCnt and stores the first column of the first row in
    ''' intFolioCnt.
    ''' </summary>
    Private Sub Genera_folioCnt()
        Try
            cnnBDCntFolio.ConnectionString = modstrcnnBDCnt
            cnnBDCntFolio.Open()
            cmdFolio = New SqlClient.SqlCommand(strIncFolioCnt, cnnBDCntFolio)
            ' If the query fails or returns no value, bolErrorPol is set and no voucher is built.
            Dim objFolCnt As Object = cmdFolio.ExecuteScalar
            If objFolCnt Is Nothing OrElse IsDBNull(objFolCnt) Then
                bolErrorPol = True
            Else
                intFolioCnt = objFolCnt
            End If
        Catch ex As Exception
            bolErrorPol = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDCntFolio.Close()
            cnnBDCntFolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strCdx2 against the operations database. On failure it shows the error and leaves an
    ''' empty view, so callers checking Count see zero rows instead of a stale or null view.
    ''' </summary>
    Private Sub Leer_Receta()
        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDOpe
            cnnBDCdx2.Open()
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            datCdx2 = dasCdx2.Tables("tblCdx2")
            If Not dasCdx2 Is Nothing Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            End If
        Catch ex As Exception
            davCdx2 = New DataView(New DataTable)
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Executes strDatos as a non-query on the operations database. A failure is only shown to the
    ''' user, and the caller is not informed.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Clears every entry field and disables both inputs and Save, so a grid row must be chosen
    ''' again before anything can be entered.
    ''' </summary>
    Private Sub Inicializar_Registro()
        lblFol.Text = ""
        txtGpo.Text = ""
        lblGpo.Text = ""
        txtRec.Text = ""
        txtCan.Text = ""
        lblPorc.Text = ""
        lblMerma.Text = ""
        lblRec.Text = ""
        lblCan.Text = ""
        lblIns.Text = ""
        lblCanPorGpo.Text = ""
        lblCtoUniPes.Text = ""
        lblTot.Text = ""
        lblPesPorUni.Text = ""
        lblCtoPorUni.Text = ""
        lblTot2.Text = ""
        GuardarToolStripButton.Enabled = False
        txtRec.Enabled = False
        txtCan.Enabled = False
    End Sub
    Private Sub Inicializar()
        txtRec.Text = ""
        txtCan.Text = ""
        txtRec.Enabled = False
        txtCan.Enabled = False
        GuardarToolStripButton.Enabled = False
        ' The location number is read from the first line of this text file. If the line cannot be
        ' read, location 1 is used, and Val gives 0 for non-numeric text.
        strTxt = "C:\SierraDocs\LocPdr.txt"
        Try
            FileOpen(1, strTxt, OpenMode.Input)
        Catch ex As Exception
        End Try
        Try
            intBtnLoc = Val(LineInput(1))
        Catch ex As Exception
            intBtnLoc = 1
        End Try
        FileClose(1)
        Leer_Loc()

        'Asignar y exhibir valores por default al abrir la forma:
        intBtnTur = 1
        Asignar_ColorTur()

        ' DayOfWeek counts Sunday as 0, so it is mapped to 7 to give Monday = 1 through Sunday =
        ' 7. A Sunday therefore shows "7  Domingo".
        intBtnDia = Today.DayOfWeek
        If intBtnDia = 0 Then
            intBtnDia = 7
        End If
        Asignar_StrDia()
        strDia = intBtnDia.ToString & "  " & strDia
        lblDia.Text = strDia

        ' Exhibe_Cdx fills the grid. bolNvoCdx stays True until a row is displayed by
        ' Exhibe_Rendimiento.
        Exhibe_Cdx()
        txtRec.Focus()
        bolNvoCdx = True
    End Sub
    ''' <summary>
    ''' Maps 1 to 7 onto day names. Any other value leaves strDia as it was.
    ''' </summary>
    Private Sub Asignar_StrDia()
        Select Case intBtnDia
            Case 1
                strDia = "Lunes"
            Case 2
                strDia = "Martes"
            Case 3
                strDia = "Miércoles"
            Case 4
                strDia = "Jueves"
            Case 5
                strDia = "Viernes"
            Case 6
                strDia = "Sábado"
            Case 7
                strDia = "Domingo"
        End Select
    End Sub
End Class
