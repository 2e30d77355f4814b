' Form-side data access and field-reset routines for a stock movement screen, all sharing
' form-level fields such as strAlm, strClaveIns, decUni, strTiv and the bolExiste flags. Lookups
' build a SELECT by key, read the first row into labels or fields, and close the reader and
' connection in Finally. Leer_Almacen needs strAlm set first, Leer_Ins2 needs strClaveIns set and
' cnnBDOpeIns already open, and Leer_PorIva needs strTabIva. Single characters of modVecCom act as
' switches for the exchange-rate frame, unit-price editing, average cost and stock display. Reset
' routines run in a fixed order from Inicializar_Campos.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data.SqlClient
Partial Public Class frmAnr_aPorcion
    Inherits System.Windows.Forms.Form

    Private Sub Exhibe_Parametros()
        ' Loads the default warehouse into txtAlm and looks it up; the result is not shown in
        ' lblAlm here.
        txtAlm.Text = modAlmCom
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        Leer_Almacen()
        ' The exchange rate shows with four decimals, e.g. 17.5 displays as "17.5000".
        txtTca.Text = Format(modTca, "###0.0000")
        ' Mid is 1-based, so this tests the sixth character of modVecCom; "0" locks the
        ' exchange-rate frame, and any other value, including a string too short to have a sixth
        ' character, leaves it enabled.
        If Mid(modVecCom, 6, 1) = "0" Then
            fraTipCam.Enabled = False
        Else
            fraTipCam.Enabled = True
        End If
        txtFac.Focus()
    End Sub
    ''' <summary>
    ''' Runs after a warehouse key is entered: it opens header and item entry, hides the item
    ''' buttons, runs Verificar_Grabar, then looks up the warehouse.
    ''' </summary>
    Private Sub Proceso_claveAlm()
        ActivarInactivar_controles(True)
        ActivarInactivar_Insumo(True)
        ActivarInactivar_BotonesInsumo(False)
        ' Verificar_Grabar runs before the lookup, so it sees the previous strAlmacen, not the one
        ' for the new key.
        Verificar_Grabar()
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        Leer_Almacen()
        lblAlm.Text = strAlmacen
        txtTipIns.Focus()
    End Sub
    ''' <summary>
    ''' Same lookup as Proceso_claveAlm but for txtAld, and it changes no control states.
    ''' </summary>
    Private Sub Proceso_claveAlmD()
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAld.Text)
        Leer_Almacen()
        lblAld.Text = strAlmacen
        txtTipIns.Focus()
    End Sub
    ''' <summary>
    ''' Sets bolExisteDoc to True only when OpeRen has a row whose folio equals txtFac; on a query
    ''' error the flag stays False after the message.
    ''' </summary>
    Private Sub Leer_DocRen()
        Try
            bolExisteDoc = False
            ' The connection string is assigned on every call because the Finally block disposes
            ' the connection, which clears it.
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeRen WHERE OpeRen_Fol = " & PreparaStr(txtFac.Text)
            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same existence check as Leer_DocRen, against OpeDoc and keyed by strClave, which the caller
    ''' must set first.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)
            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the second item row (the X controls) from OpeIns for the key txtTipInsX plus txtInsX,
    ''' and sets bolExisteIns to True only when a row is read.
    ''' </summary>
    Private Sub Leer_InsX()
        strNomIns = ""
        ' Normalizes decTca before the lookup, so it is never below 1 when prices are computed.
        Tipo_de_Cambio()
        strClaveIns = txtTipInsX.Text & txtInsX.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        ' Each column read has its own Try, so a NULL or non-string column blanks
                        ' only its own field and the rest of the row still loads.
                        lblInsX.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                        lblInsX.Text = ""
                    End Try
                    strNomIns = lblInsX.Text 'nombre del insumo
                    Try
                        lblUniX.Text = darIns.GetString(2).Trim
                    Catch ex As Exception
                        lblUniX.Text = ""
                    End Try
                    txtUniX.Enabled = True
                    ' When character 110 of modVecCom is "1", the unit price is an average cost
                    ' taken from claCtoPrm for the warehouse in txtAld; otherwise it is column 4
                    ' of the item row, or 0 when that column cannot be read as a decimal.
                    If Mid(modVecCom, 110, 1) = "1" Then
                        mAlm = txtAld.Text
                        mCveIns = txtTipInsX.Text & txtInsX.Text
                        If mCveIns = "" Then
                            mCveIns = strClaveIns
                        End If
                        ' The cost key is the warehouse followed by the item key, e.g. "01" and
                        ' "A100" give "01A100"; Calcular_CtoPrm returns its result through
                        ' mDecCtoPrm.
                        mClave = mAlm & mCveIns
                        claCtoPrm.Calcular_CtoPrm()
                        decUni = mDecCtoPrm
                    Else
                        Try
                            decUni = darIns.GetDecimal(4)
                        Catch ex As Exception
                            decUni = 0
                        End Try
                    End If
                    txtUniX.Text = Format(decUni, "#,##0.0000").ToString 'unitario sin iva
                    ' Runs after txtUniX.Enabled was set True, so character 18 of modVecCom
                    ' decides whether the user may overwrite the price.
                    Autoriza_UnitarioX()
                    Try
                        ' strTiv falls back to "1" when column 14 is NULL or not a string.
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        strTiv = "1"
                    End Try
                    If Mid(modVecCom, 19, 1) = "1" Then
                        Exhibe_ExistenciasX()
                    End If
                    Try
                        ' The extension is quantity times unit price, e.g. 2.5 × 10.0000 gives
                        ' "25.00"; an empty or non-numeric quantity makes CDec throw and blanks
                        ' the label.
                        lblExtX.Text = Format(CDec(txtCanX.Text) * CDec(txtUniX.Text), "#,##0.00")
                    Catch ex As Exception
                        lblExtX.Text = ""
                    End Try
                    bolExisteIns = True
                Else
                    ' With no row, the row fields are cleared and bolExisteIns stays False.
                    lblInsX.Text = ""
                    txtCanX.Text = ""
                    lblUniX.Text = ""
                    lblPesUniX.Text = ""
                    lblExiX.Text = ""
                    txtUniX.Text = ""
                End If
            Else
                lblInsX.Text = ""
                txtCanX.Text = ""
                lblUniX.Text = ""
                lblPesUniX.Text = ""
                lblExiX.Text = ""
                txtUniX.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as Leer_InsX for the first item row (txtTipIns plus txtIns), with average cost
    ''' taken for txtAlm; it fills no extension.
    ''' </summary>
    Private Sub Leer_Ins()
        strNomIns = ""
        Tipo_de_Cambio()
        strClaveIns = txtTipIns.Text & txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        lblIns.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                        lblIns.Text = ""
                    End Try
                    strNomIns = lblIns.Text 'nombre del insumo
                    Try
                        lblUni.Text = darIns.GetString(2).Trim
                    Catch ex As Exception
                        lblUni.Text = ""
                    End Try
                    txtUni.Enabled = True
                    ' Character 110 of modVecCom chooses average cost over the stored price, as in
                    ' Leer_InsX.
                    If Mid(modVecCom, 110, 1) = "1" Then
                        mAlm = txtAlm.Text
                        mCveIns = txtTipIns.Text & txtIns.Text
                        If mCveIns = "" Then
                            mCveIns = strClaveIns
                        End If
                        mClave = mAlm & mCveIns
                        claCtoPrm.Calcular_CtoPrm()
                        decUni = mDecCtoPrm
                    Else
                        Try
                            decUni = darIns.GetDecimal(4)
                        Catch ex As Exception
                            decUni = 0
                        End Try
                    End If
                    txtUni.Text = Format(decUni, "#,##0.0000").ToString 'unitario sin iva
                    Autoriza_Unitario()
                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        strTiv = "1"
                    End Try
                    If Mid(modVecCom, 19, 1) = "1" Then
                        Exhibe_Existencias()
                    End If
                    bolExisteIns = True
                Else
                    lblIns.Text = ""
                    txtCan.Text = ""
                    lblUni.Text = ""
                    lblExi2.Text = ""
                    txtUni.Text = ""
                End If
            Else
                lblIns.Text = ""
                txtCan.Text = ""
                lblUni.Text = ""
                lblExi2.Text = ""
                txtUni.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads an item into variables only (strDes, strUni, decUni, strTiv) without touching
    ''' controls; it always uses the stored price in column 4, never average cost.
    ''' </summary>
    Private Sub Leer_Ins2()
        Tipo_de_Cambio()
        Try
            bolExisteIns = False
            ' strClaveIns must be set by the caller; this routine does not build it from the text
            ' boxes.
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            ' Runs on cnnBDOpeIns, which the caller must have open; the Finally closes only the
            ' reader and leaves the connection open for further calls.
            cmdIns = New SqlCommand(strIns, cnnBDOpeIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpeIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        strDes = darIns.GetString(1).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    Try
                        strUni = darIns.GetString(2).Trim
                    Catch ex As Exception
                        strUni = ""
                    End Try
                    Try
                        decUni = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decUni = 0
                    End Try
                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        strTiv = "1"
                    End Try
                    bolExisteIns = True
                Else
                    ' decCan is zeroed only when no row is found; a found row leaves it as it was.
                    strDes = ""
                    decCan = 0
                    strUni = ""
                    decUni = 0
                End If
            Else
                strDes = ""
                decCan = 0
                strUni = ""
                decUni = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Sets decTca from txtTca, using 1 when the text is not a number or is below 1, e.g. "abc" or
    ''' "0.5" both give 1, and "17.2500" gives 17.25.
    ''' </summary>
    Private Sub Tipo_de_Cambio()
        Try
            decTca = CDec(txtTca.Text)
        Catch ex As Exception
            decTca = 1
        End Try
        If decTca < 1 Then
            decTca = 1
        End If
    End Sub
    ''' <summary>
    ''' Reads the cost (column 4) and VAT table key (column 14) for strClaveIns, then fetches that
    ''' table's percentage into decPorIva.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            ' With no matching row, decCto and decPorIva keep whatever values they held before.
            If darIns.HasRows Then
                If darIns.Read Then
                    Try 'De tabla de inventarios
                        decCto = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCto = 0
                    End Try
                    Try
                        strTabIva = darIns.GetString(14)
                        ' Leer_PorIva uses its own connection because this reader is still open on
                        ' cnnBDOpe, and a second command cannot run on a connection while a reader
                        ' is open on it.
                        Leer_PorIva()
                    Catch ex As Exception
                        ' If column 14 cannot be read, the percentage becomes 0 and Leer_PorIva is
                        ' skipped.
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the query already placed in strAlm and sets bolExisteAlm to True when a row is read.
    ''' </summary>
    Private Sub Leer_Almacen()
        ' strCtaAlm and strAlmacen are cleared first, but strNomAlm is not, so with no row or an
        ' unreadable column 3 it keeps its previous value.
        strCtaAlm = ""
        strAlmacen = ""
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader
            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        ' Column 1 feeds strAlmacen, which callers show in lblAlm or lblAld.
                        strAlmacen = darAlm.GetString(1).Trim 'clave del almacen
                    Catch ex As Exception
                        strAlmacen = ""
                    End Try
                    Try
                        strCtaAlm = darAlm.GetString(2).Trim 'cuenta de almacen
                    Catch ex As Exception

                    End Try
                    Try
                        strNomAlm = darAlm.GetString(3).Trim 'Nombre almacen
                    Catch ex As Exception

                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up strTabIva in OpeIva and puts column 1 in decPorIva; when no row matches, decPorIva
    ''' is left unchanged.
    ''' </summary>
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(strTabIva)
            cmdPorIva = New SqlCommand(strPorIva, cnnBDOpePorIva)
            dapPorIva.SelectCommand = New SqlCommand(strPorIva, cnnBDOpePorIva)
            darPorIva = cmdPorIva.ExecuteReader
            If darPorIva.HasRows Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)  'porcentaje de iva
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            If darPorIva IsNot Nothing Then darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Clears the first item row, keeps the item key boxes open and focuses txtTipIns; quantity and
    ''' price end disabled until a successful Leer_Ins enables them.
    ''' </summary>
    Private Sub Limpiar_Insumo()
        txtTipIns.Enabled = True
        txtIns.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        lblExi2.Text = ""
        txtUni.Enabled = True
        txtUni.Text = ""
        ' Autoriza_Unitario runs before the final disable, so txtUni ends disabled either way.
        Autoriza_Unitario()
        txtCan.Enabled = False
        txtUni.Enabled = False
        btnLimpiar.Visible = False
        txtTipIns.Focus()
    End Sub
    ''' <summary>
    ''' Same reset as Limpiar_Insumo without moving focus, so it can be called while another control
    ''' should keep focus.
    ''' </summary>
    Private Sub Inicializar_Insumo()
        txtTipIns.Enabled = True
        txtIns.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        txtCan.Text = ""
        lblExi2.Text = ""
        lblUni.Text = ""
        txtUni.Text = ""
        Autoriza_Unitario()
        txtCan.Enabled = False
        txtUni.Enabled = False
        btnLimpiar.Visible = False
    End Sub
    ''' <summary>
    ''' Turns the save, new and print toolbar buttons on or off together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        ImprimirToolStripButton.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Character 18 of modVecCom controls whether the unit price may be typed: "0" locks it, and
    ''' any other value unlocks it.
    ''' </summary>
    Private Sub Autoriza_Unitario()
        If Mid(modVecCom, 18, 1) = "0" Then
            txtUni.Enabled = False
        Else
            txtUni.Enabled = True
        End If
    End Sub
    Private Sub Autoriza_UnitarioX()
        If Mid(modVecCom, 18, 1) = "0" Then
            txtUniX.Enabled = False
        Else
            txtUniX.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Limits dtpFec to the working period: first the whole year modAno, then the month modMesOpe.
    ''' </summary>
    Private Sub Rango_Fecha()
        dtpFec.MinDate = New Date(modAno, 1, 1)
        dtpFec.MaxDate = New Date(modAno, 12, 31)
        ' If modAno is the current year and modMesOpe the current month, the range runs from the
        ' first of the month to today, e.g. month 3 gives the 1st of March through today, and the
        ' date defaults to today.
        If Val(modAno) = Val(Today.Year.ToString) Then
            If Val(Today.Month.ToString) = Val(modMesOpe) Then
                dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
                dtpFec.MaxDate = Today.Date
                dtpFec.Text = Today.ToString
            Else
                ' Otherwise the range ends on day modDia of modMesOpe and the date defaults to the
                ' first of that month.
                dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
                dtpFec.MaxDate = New Date(modAno, modMesOpe, modDia)
                dtpFec.Text = New Date(modAno, modMesOpe, 1).ToShortDateString
            End If

        Else
            dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
            dtpFec.MaxDate = New Date(modAno, modMesOpe, modDia)
            dtpFec.Text = New Date(modAno, modMesOpe, 1).ToShortDateString
        End If
    End Sub
    ''' <summary>
    ''' Full screen reset: header fields and accumulators first, then both item rows, then all entry
    ''' controls and saving turned off, and finally the exchange rate and allowed dates restored.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        Limpiar_campos()
        ActivarInactivar_controles(False)
        ActivarInactivar_Insumo(False)
        ActivarInactivar_BotonesInsumo(False)
        ActivarInactivar_Grabar(False)
        txtAlm.Text = ""
        lblAlm.Text = ""
        txtTca.Text = Format(modTca, "##0.0000")
        Rango_Fecha()
    End Sub
    ''' <summary>
    ''' Blanks and locks both item rows, the conversion labels and the total weight; nudF is hidden
    ''' until it is needed again.
    ''' </summary>
    Private Sub Limpiar_campos()
        txtTipInsX.Text = ""
        txtInsX.Text = ""
        lblInsX.Text = ""
        lblExiX.Text = ""
        txtCanX.Text = ""
        lblUniX.Text = ""
        lblPesUniX.Text = ""
        txtUniX.Text = ""
        lblExtX.Text = ""
        txtRec.Text = ""
        txtRec.Enabled = False
        txtTipInsX.Enabled = False
        txtInsX.Enabled = False
        txtCanX.Enabled = False
        nudF.Visible = False
        lblUniY.Text = ""
        lblExtY.Text = ""
        lblMer.Text = ""
        lblPorMer.Text = ""

        txtTipIns.Enabled = False
        txtIns.Enabled = False
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        lblExi2.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        txtUni.Text = ""
        lblTotPeso.Text = ""
    End Sub
    ''' <summary>
    ''' Resets the header: document number, totals, both warehouses, the account and name
    ''' accumulators, weights and error marks.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        Exhibe_DiasCad()
        nudF.Value = 1
        ' Clears the group item, its quantity and the group key so that no group carries over to
        ' the next document.
        strGpoIns = "" : decGpoCan = 0 : modClaveGpo = ""
        txtFac.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        lblImporteTexto.Text = ""
        txtAlm.Enabled = True
        txtAld.Enabled = True
        txtAlm.Text = ""
        txtAld.Text = ""
        lblAlm.Text = ""
        lblAld.Text = ""
        strCtaAlm = "" : strCtaIva = "" : strCtaCli = "" : strNomAlm = "" : strNomIva = "" : strNomCli = ""
        strCtaCli2 = "" : strNomCli2 = ""
        strCta = "" : strNom = "" : strRef = "" : strCon = "" : decDeb = 0 : decHab = 0
        Exhibe_Pesos()
        ErrorProv.SetError(txtAlm, "")
        ErrorProv.SetError(txtAld, "")
        ErrorProv.SetError(txtFac, "")
        ErrorProv.SetError(txtTca, "")
        Carga_FormatoCdx()
        ' The second grid format is loaded only when staCnx is "1".
        If staCnx = "1" Then
            Carga_FormatoGrid2()
        End If
        bolNuevoCdx = True 'inicializando qué no da de alta una renglon
    End Sub
    Private Sub Inicializar_Totales()
        lblTot.Text = ""
        lblImporteTexto.Text = ""
    End Sub
    ''' <summary>
    ''' Enables or disables the header inputs (exchange rate, document number and both dates) as a
    ''' group.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        txtTca.Enabled = bolValor
        txtFac.Enabled = bolValor
        dtpFec.Enabled = bolValor
        dtpFecCad.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Opens or closes only the item key boxes; quantity and price are always disabled here and are
    ''' enabled only after an item is read.
    ''' </summary>
    Private Sub ActivarInactivar_Insumo(ByVal bolValor As Boolean)
        txtTipIns.Enabled = bolValor
        txtIns.Enabled = bolValor
        txtCan.Enabled = False
        txtUni.Enabled = False
    End Sub
    ''' <summary>
    ''' Shows or hides the item delete and save buttons together.
    ''' </summary>
    Private Sub ActivarInactivar_BotonesInsumo(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub
    ''' <summary>
    ''' Fills MsgErr indexes 0 to 7 with the validation texts; callers pick a message by its index.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
End Class
