' Reads single rows from the operations and accounting databases into form-level fields, resets
' and enables or disables the form's entry controls, and validates the code in txtAlm and the
' number in txtFac. Each reader sets ConnectionString, opens the connection, copies values into
' shared fields such as strCtaAlm, decPorIva, intFolio, modVecAud or bolExisteAlm, and closes and
' disposes the connection in Finally, so callers read those fields right after the call.
' Validation stores the query text in strAlm before calling Leer_Almacen, which runs whatever
' strAlm holds. Leer_Cdx loads the rows of vwMoc for strClave and hands each one through
' Registra_Cdx to the grid.
Imports System.Data.SqlClient

Partial Public Class frmAnr_PorPorcion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the query already stored in strAlm and copies the trimmed columns 1, 2 and 3 of the
    ''' first row into strAlmacen, strCtaAlm and strNomAlm; bolExisteAlm is True only when a row was
    ''' read. A null or non-string column throws inside its own Try, so strAlmacen falls back to
    ''' empty, strCtaAlm stays empty from the reset above, and strNomAlm keeps its earlier value.
    ''' </summary>
    Private Sub Leer_Almacen()
        strCtaAlm = ""

        Try
            bolExisteAlm = False
            ' ConnectionString is assigned on every call because the same connection object is
            ' closed and disposed in Finally each time.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader
            If darAlm.HasRows = True Then
                If darAlm.Read = True Then
                    Try
                        strAlmacen = darAlm.GetString(1).Trim()
                    Catch ex As Exception
                        strAlmacen = ""
                    End Try
                    Try
                        strCtaAlm = darAlm.GetString(2).Trim() 'cuenta contable
                    Catch ex As Exception
                    End Try
                    Try
                        strNomAlm = darAlm.GetString(3).Trim()
                    Catch ex As Exception

                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            If cmdAlm IsNot Nothing Then cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the OpeIva row whose key is strTabIva and stores its column 1 in decPorIva, or 0
    ''' when that column is null or not decimal. A blank strTabIva is sent as DBNull, which an
    ''' equality test does not match, so no row is read and decPorIva keeps its previous value, as
    ''' it also does when the key is not found.
    ''' </summary>
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdPorIva = New SqlCommand(strPorIva, cnnBDOpePorIva)
            cmdPorIva.Parameters.AddWithValue("@Clave", PreparaParam(strTabIva))
            dapPorIva.SelectCommand = New SqlCommand(strPorIva, cnnBDOpePorIva)
            darPorIva = cmdPorIva.ExecuteReader
            If darPorIva.HasRows = True Then
                If darPorIva.Read = True Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0
                    End Try

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            If darPorIva IsNot Nothing Then darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Clears the item entry fields and returns focus to txtTipIns. Whatever Autoriza_Unitario
    ''' decides, txtCan and txtUniX end disabled and btnLimpiar hidden.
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
        txtUniX.Enabled = True
        txtUniX.Text = ""

        Autoriza_Unitario()

        txtCan.Enabled = False
        txtUniX.Enabled = False

        btnLimpiar.Visible = False
        txtTipIns.Focus()
    End Sub

    ''' <summary>
    ''' Same reset as Limpiar_Insumo, but it also clears and disables txtPes, leaves txtUniX's text
    ''' and its Autoriza_Unitario state as they are, and does not move focus.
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
        txtPes.Text = ""

        Autoriza_Unitario()

        txtCan.Enabled = False
        txtPes.Enabled = False
        btnLimpiar.Visible = False
    End Sub

    ''' <summary>
    ''' Save, new and print toolbar buttons are always switched together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        ImprimirToolStripButton.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' txtUniX is enabled unless the 18th character of modVecCom is "0"; Mid is 1-based, and a
    ''' string shorter than 18 characters yields an empty result, which enables the field.
    ''' </summary>
    Private Sub Autoriza_Unitario()
        If Mid(modVecCom, 18, 1) = "0" Then
            txtUniX.Enabled = False
        Else
            txtUniX.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Limits dtpFec to month modMesOpe of year modAno. In the current year and month the range
    ''' runs from the first of the month to today and today is selected; otherwise it runs from day
    ''' 1 to day modDia and day 1 is selected. For example, with modMesOpe 3 and modDia 31 outside
    ''' the current month, days 1 to 31 of month 3 are allowed.
    ''' </summary>
    Private Sub Rango_Fecha()
        ' Widening to the whole year first keeps MinDate below MaxDate while the month bounds are
        ' set next; DateTimePicker throws when MinDate is set above the current MaxDate.
        dtpFec.MinDate = New Date(modAno, 1, 1)
        dtpFec.MaxDate = New Date(modAno, 12, 31)
        ' Val turns both sides into numbers, so the comparison holds whether modAno and modMesOpe
        ' are held as text or numbers.
        If Val(modAno) = Val(Today.Year.ToString()) Then
            If Val(Today.Month.ToString()) = Val(modMesOpe) Then
                dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
                dtpFec.MaxDate = Today.Date
                dtpFec.Text = Today.ToString()
            Else
                dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
                ' modDia must be a valid day for modMesOpe, or the Date constructor throws.
                dtpFec.MaxDate = New Date(modAno, modMesOpe, modDia)
                dtpFec.Text = New Date(modAno, modMesOpe, 1).ToShortDateString()
            End If
        Else
            dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
            dtpFec.MaxDate = New Date(modAno, modMesOpe, modDia)
            dtpFec.Text = New Date(modAno, modMesOpe, 1).ToShortDateString()

        End If
    End Sub

    ''' <summary>
    ''' Brings the form back to its empty state: text and account fields first, then item fields,
    ''' then all entry controls disabled. Save, new and print stay enabled only while davCdx still
    ''' has rows, and the date range is applied last.
    ''' </summary>
    Private Sub Inicializar_Campos()

        Inicializar_camposTxt()
        Limpiar_campos()

        ActivarInactivar_controles(False)
        ActivarInactivar_Insumo(False)
        ActivarInactivar_BotonesInsumo(False)

        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        txtAlm.Text = "" 'objetivo
        lblAlm.Text = "" 'objetivo
        ' Four decimals are always shown, so modTca 17.5 becomes "17.5000".
        txtTca.Text = Format(modTca, "##0.0000")

        Rango_Fecha()
    End Sub

    ''' <summary>
    ''' Clears the calculated item labels and quantity fields and resets strAgr to "0"; txtTipIns
    ''' and txtIns are left disabled.
    ''' </summary>
    Private Sub Limpiar_campos()

        'limpiar controles excepto subreceta y servicio
        strAgr = "0"
        txtTipInsX.Text = ""
        txtInsX.Text = ""
        lblInsX.Text = ""
        lblExiX.Text = ""

        txtCanX.Text = ""
        lblUniX.Text = ""
        txtUniX.Text = ""
        lblExtX.Text = ""
        txtRec.Text = ""
        txtRec.Enabled = False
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
        txtPes.Text = ""
        lblTotPeso.Text = ""

    End Sub

    ''' <summary>
    ''' Clears the invoice and totals, every account code and name, strCon and the debit and credit
    ''' sums, and switches the display back to Pesos. Error marks are removed from the four header
    ''' fields, the grid format is reloaded, the second grid only when staCnx is "1", and
    ''' bolNuevoCdx marks the record as new.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        Exhibe_DiasCad()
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
        strCtaAlm = ""
        strCtaIva = ""
        strCtaCli = ""
        strNomAlm = ""
        strNomIva = ""
        strNomCli = ""
        strCtaCli2 = ""
        strNomCli2 = ""
        strCta = ""
        strNom = ""
        strRef = ""
        strCon = "" 'cargos o abonos
        decDeb = 0
        decHab = 0
        Exhibe_Pesos()

        ErrorProv.SetError(txtAlm, "")
        ErrorProv.SetError(txtAld, "")
        ErrorProv.SetError(txtFac, "")
        ErrorProv.SetError(txtTca, "")

        Carga_FormatoCdx()
        If staCnx = "1" Then
            Carga_FormatoGrid2()
        End If

        bolNuevoCdx = True
    End Sub

    Private Sub Inicializar_Totales()
        lblTot.Text = ""
        lblImporteTexto.Text = ""
    End Sub

    ''' <summary>
    ''' Header fields are enabled or disabled as a group.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        txtTca.Enabled = bolValor
        txtFac.Enabled = bolValor
        dtpFec.Enabled = bolValor
        dtpFecCad.Enabled = bolValor

    End Sub

    ''' <summary>
    ''' txtCan and txtPes stay disabled whatever bolValor is.
    ''' </summary>
    Private Sub ActivarInactivar_Insumo(ByVal bolValor As Boolean)
        txtTipIns.Enabled = bolValor
        txtIns.Enabled = bolValor

        txtCan.Enabled = False
        txtPes.Enabled = False
    End Sub

    Private Sub ActivarInactivar_BotonesInsumo(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub

    ''' <summary>
    ''' Fills MsgErr positions 0 to 7 with validation texts, so MsgErr must have at least eight
    ''' slots.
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

    ''' <summary>
    ''' Green display paired with Exhibe_Pesos, which restores blue and the "Porciones" caption.
    ''' </summary>
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = Color.Green

        grdCdx.CaptionText = "Factura  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub

    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue

        grdCdx.CaptionText = "Porciones"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Builds a literal for SQL text that is concatenated: blank or whitespace-only input gives the
    ''' unquoted word NULL, otherwise quotes are doubled and the trimmed text is wrapped in quotes,
    ''' so " ab'c " becomes 'ab''c'. A Nothing argument throws on Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Parameter form of PreparaStr: blank becomes DBNull.Value, anything else is sent trimmed.
    ''' </summary>
    Private Function PreparaParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' intMensaje 1 asks for confirmation and leaves the answer in Respuesta; 2 only informs; other
    ''' values show nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' Returns an empty string when cnnBDCnt opens, or is already open, and the exception text when
    ''' opening fails; a successful test connection is closed and disposed immediately.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Checks in order that the code in txtAlm exists in OpeAlm, that it has an account when
    ''' modStaCnx is "1", that txtFac is not empty, and that modCtaIva is set when modStaCnx is "1",
    ''' returning False at the first failure. A blank txtAlm becomes "= NULL", which finds no row
    ''' and reports that the code does not exist.
    ''' </summary>
    Private Function ValidaCtaContab() As Boolean
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        Leer_Almacen()
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAlm, "")
            If modStaCnx = "1" Then
                If Len(strCtaAlm) <> 0 Then
                    ErrorProv.SetError(txtAlm, "")
                Else
                    Beep()
                    ErrorProv.SetError(txtAlm, "El almacen no tiene asignada cuenta contable")
                    txtAlm.Focus()
                    Return False
                End If
            End If
        Else
            Beep()
            ErrorProv.SetError(txtAlm, "No existe el almacén")
            Return False
        End If

        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Debe indicar un número de factura.")
            Return False
        Else
            ErrorProv.SetError(txtFac, "")
        End If

        If modStaCnx = "1" Then
            If Len(modCtaIva) = 0 Then
                MessageBox.Show("No hay asignada cuenta de iva", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Runs the same checks, in the same order, as ValidaCtaContab.
    ''' </summary>
    Private Function ValidaFactura() As Boolean
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        Leer_Almacen()
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAlm, "")
            If modStaCnx = "1" Then
                If Len(strCtaAlm) <> 0 Then
                    ErrorProv.SetError(txtAlm, "")
                Else
                    Beep()
                    ErrorProv.SetError(txtAlm, "El almacen no tiene asignada cuenta contable")
                    txtAlm.Focus()
                    Return False
                End If
            End If
        Else
            Beep()
            ErrorProv.SetError(txtAlm, "No existe el almacén")
            Return False
        End If

        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Debe indicar un número de factura.")
            Return False
        Else
            ErrorProv.SetError(txtFac, "")
        End If

        If modStaCnx = "1" Then
            If Len(modCtaIva) = 0 Then
                MessageBox.Show("No hay asignada cuenta de iva", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Executes the statement held in strIncFolio on the operations database and stores its scalar
    ''' result in intFolio.
    ''' </summary>
    Private Sub Genera_folioOpe()
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDOpe
            cnnBDCntfolio.Open()
            cmdFolio = New SqlCommand(strIncFolio, cnnBDCntfolio)
            intFolio = cmdFolio.ExecuteScalar()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads column 2 of the CntPrm row with key "0001" into modVecAud; bolExisteRegistro is True
    ''' only when that column was read. strClave is shared with Leer_Cdx and Leer_Folio, so it still
    ''' holds "0001" for any of them called afterwards.
    ''' </summary>
    Private Sub Leer_Parametros()
        '27/02/2012
        strClave = "0001"

        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows = True Then
                If darCnt.Read() = True Then
                    Try
                        modVecAud = darCnt.GetString(2).Trim
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills a new DataSet with the vwMoc rows whose aCve equals strClave and keeps its default
    ''' view in davCdxIns, then passes the rows to Registra_Cdx. The table is named "tblcdxIns" but
    ''' read as "tblCdxIns"; DataTableCollection lookups ignore case when no two names differ only
    ''' by case.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            'carga insumos de la comanda Cdx
            strCdxIns = "SELECT * FROM vwMoc WHERE aCve = @Clave"
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@Clave", PreparaParam(strClave))
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")
            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try

        Registra_Cdx()
    End Sub

    ''' <summary>
    ''' Each row's net quantity is aCan minus aSur, floored at zero, so aCan 5 and aSur 2 give 3
    ''' while aSur 7 gives 0. Registra_EnGrid is called only for a nonzero net quantity and reads
    ''' the row values from the shared fields lblIns, lblUni, decCan, decUni, decExt and strTiv set
    ''' just above.
    ''' </summary>
    Private Sub Registra_Cdx()
        For intJ = 0 To davCdxIns.Count - 1
            ' The loop is bounded by the view but reads table rows by the same index; these
            ' coincide while the default view has no sort or filter.
            dr3 = dasCdxIns.Tables("tblCdxIns").Rows(intJ)
            strClaveIns = dr3.Item("aIns")
            lblIns.Text = dr3.Item("aTxt")

            Try
                decCan = dr3.Item("aCan")
            Catch ex As Exception
                decCan = 0
            End Try
            Try
                decSur = dr3.Item("aSur")
            Catch ex As Exception
                decSur = 0
            End Try
            decCan = decCan - decSur

            If decCan < 0 Then
                decCan = 0
            End If
            lblUni.Text = dr3.Item("aUco")
            Try
                decUni = dr3.Item("aUni")
            Catch ex As Exception
                decUni = 0
            End Try
            Try
                decExt = dr3.Item("aExt")
            Catch ex As Exception
                decExt = 0
            End Try

            strTiv = dr3.Item("aTiv")

            If decCan <> 0 Then
                Registra_EnGrid()
            End If
            Try
                decPes = dr3.Item("aPes")
            Catch ex As Exception
                decPes = 0
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Divides each row's aUni by its aTca and recomputes aExt as aUni times aCan; an aTca below 1,
    ''' zero and negatives included, is treated as 1 and leaves the price unchanged. With aUni 100,
    ''' aTca 20 and aCan 3 the row ends with aUni 5 and aExt 15. A failing row shows its message and
    ''' the loop goes on.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        If davCdxIns.Count > 0 Then
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    strClaveIns = dr1.Item("aIns")
                    decTca = dr1.Item("aTca")
                    If decTca < 1 Then
                        decTca = 1
                    End If
                    Try
                        dr1.Item("aUni") = dr1.Item("aUni") / decTca
                    Catch ex As Exception
                        dr1.Item("aUni") = 0
                    End Try
                    dr1.Item("aExt") = dr1.Item("aUni") * dr1.Item("aCan")
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads column 11 of the OpeFol row with key "0001" into intFolio, or 0 when that column is
    ''' null or not an Int32.
    ''' </summary>
    Private Sub Leer_Folio()
        '29/02/2012
        strClave = "0001"

        Try
            cnnBDOpeFol.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFol.Open()
            strFol = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " & PreparaStr(strClave)
            cmdFol = New SqlCommand(strFol, cnnBDOpeFol)
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDOpeFol)
            darFol = cmdFol.ExecuteReader()
            If darFol.HasRows = True Then
                If darFol.Read() = True Then
                    Try
                        intFolio = darFol.GetInt32(11)
                    Catch ex As Exception
                        intFolio = 0
                    End Try

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            If darFol IsNot Nothing Then darFol.Close()
            cnnBDOpeFol.Close()
            cnnBDOpeFol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolExisteGpo True when an OpeGpo row matches modClaveGpo; no column is read.
    ''' </summary>
    Private Sub Leer_Grupo()
        'objetivo 03/03/2012
        Try
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            cmdGpo.Parameters.AddWithValue("@Clave", PreparaParam(modClaveGpo))
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows = True Then
                If darGpo.Read = True Then
                    bolExisteGpo = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

End Class
