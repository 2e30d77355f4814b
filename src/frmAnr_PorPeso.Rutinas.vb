' Windows Forms routines for a form that records receipts of supplies by weight. It resets and
' enables fields, limits the date picker to the operating period, and checks the warehouse,
' invoice and tax accounts before a save. It also loads parameters, folios, groups, catalogs and
' movements from SQL Server into shared DataSets and DataViews. The Inicializar_* routines are
' called in a fixed order, and Rango_Fecha runs last. Each query reads its text from a shared
' string field, built with PreparaStr or by the caller. Every routine opens and disposes its own
' connection.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions

Imports System.Convert
Imports System.Data.Sql
Imports System.Data.SqlClient


Partial Public Class frmAnr_PorPeso
    Inherits System.Windows.Forms.Form

#Region "Rutinas"
    ''' <summary>
    ''' Readies the entry row for a new supply. Type and code are enabled and the other fields are
    ''' blanked. The next two lines disable txtCan and txtUni, so txtUni ends disabled whatever
    ''' Autoriza_Unitario decided.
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
    ''' Save, New and Print are enabled or disabled together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        ' Para activar o desactivar los botones Guardar, Nuevo e Imprimir del formulario
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        ImprimirToolStripButton.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Uses the 18th character of modVecCom as a permission flag. "0" blocks editing of the unit
    ''' price, and any other value allows it. If the string has fewer than 18 characters, Mid
    ''' returns an empty string, which is not "0", so the field is enabled.
    ''' </summary>
    Private Sub Autoriza_Unitario()
        If Mid(modVecCom, 18, 1) = "0" Then
            txtUni.Enabled = False
        Else
            txtUni.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the same position-18 flag of modVecCom to txtUniX, the unit price in the X row.
    ''' </summary>
    Private Sub Autoriza_UnitarioX()
        If Mid(modVecCom, 18, 1) = "0" Then
            txtUniX.Enabled = False
        Else
            txtUniX.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' First sets the bounds to the whole modAno year, then narrows them. A DateTimePicker throws
    ''' if MinDate goes above MaxDate, and the wide first range keeps each later assignment valid.
    ''' If modAno and modMesOpe are the current year and month, the range runs from day 1 to today.
    ''' Otherwise it runs from day 1 to day modDia of modMesOpe. For example, month 3 with modDia 15
    ''' allows days 1 to 15, and the picker starts on day 1.
    ''' </summary>
    Private Sub Rango_Fecha()
        dtpFec.MinDate = New DateTime(CInt(modAno), 1, 1)
        dtpFec.MaxDate = New DateTime(CInt(modAno), 12, 31)

        If Val(modAno) = Val(Today.Year.ToString) Then

            If Val(Today.Month.ToString) = Val(modMesOpe) Then
                'Si el año y el mes son iguales al mes en uso.
                dtpFec.MinDate = New DateTime(CInt(modAno), CInt(modMesOpe), 1)
                'Limitamos de acuerdo al día en uso
                dtpFec.MaxDate = Today.Date
                'Es el valor que se asigna al inicializar el formulario
                dtpFec.Text = Today.ToString
            Else
                'Si el mes es diferente del mes en uso limitamos los días a capturar
                dtpFec.MinDate = New DateTime(CInt(modAno), CInt(modMesOpe), 1)
                'Limitamos de acuerdo al día en uso
                dtpFec.MaxDate = New DateTime(CInt(modAno), CInt(modMesOpe), CInt(modDia))
                'Es el valor que se asigna al inicializar el formulario
                dtpFec.Text = New DateTime(CInt(modAno), CInt(modMesOpe), 1).ToShortDateString

            End If
        Else
            'Si el año es diferente del año en uso limitamos los días a capturar
            dtpFec.MinDate = New DateTime(CInt(modAno), CInt(modMesOpe), 1)
            'Limitamos de acuerdo al día en uso
            dtpFec.MaxDate = New DateTime(CInt(modAno), CInt(modMesOpe), CInt(modDia))
            'Es el valor que se asigna al inicializar el formulario
            dtpFec.Text = New DateTime(CInt(modAno), CInt(modMesOpe), 1).ToShortDateString

        End If
    End Sub

    ''' <summary>
    ''' Full reset of the form. It clears header and detail fields, disables entry controls and
    ''' hides the supply buttons. Save, New and Print stay usable only when davCdx already holds
    ''' rows. The date range is set last, after the fields are cleared.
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

        'Se tuvo que colocar en esta parte, ya que uno se confunde con el cambio de color
        txtAlm.Text = ""
        lblAlm.Text = ""
        ' Shows the exchange rate with four decimals. For example, 17.5 is shown as "17.5000".
        txtTca.Text = Format(modTca, "##0.0000")

        Rango_Fecha()
    End Sub
    ''' <summary>
    ''' Blanks both the X row and the supply row, plus the merchandise labels and total weight. It
    ''' also disables txtRec, txtTipIns and txtIns until the form turns them back on.
    ''' </summary>
    Private Sub Limpiar_campos()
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
        txtUni.Text = ""

        lblTotPeso.Text = ""
    End Sub
    ''' <summary>
    ''' Resets the header and the shared accounting state: account and name strings, reference,
    ''' concept, and the decDeb and decHab totals. It sets strAgr to "0" and bolNuevoCdx to True. It
    ''' then restores the pesos display and grid format, clears error marks, and formats the second
    ''' grid only when staCnx is "1".
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        Exhibe_DiasCad()
        strAgr = "0"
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
        strCon = ""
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
    ''' <summary>
    ''' Clears only the total and the amount-in-words label.
    ''' </summary>
    Private Sub Inicializar_Totales()
        lblTot.Text = ""
        lblImporteTexto.Text = ""
    End Sub
    ''' <summary>
    ''' Turns the header inputs on or off as a group: exchange rate, invoice, date and expiry date.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        txtTca.Enabled = bolValor
        txtFac.Enabled = bolValor
        dtpFec.Enabled = bolValor
        dtpFecCad.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Only the type and code inputs follow bolValor. Quantity and unit price are always disabled
    ''' here.
    ''' </summary>
    Private Sub ActivarInactivar_Insumo(ByVal bolValor As Boolean)
        txtTipIns.Enabled = bolValor
        txtIns.Enabled = bolValor
        txtCan.Enabled = False
        txtUni.Enabled = False
    End Sub
    ''' <summary>
    ''' Shows or hides the supply-line delete and save buttons together.
    ''' </summary>
    Private Sub ActivarInactivar_BotonesInsumo(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub
    ''' <summary>
    ''' Fills the MsgErr message table, indexes 0 to 7, which other code reads by position.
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
    ''' Marks the form as dollars by turning the currency label, amount text and grid caption green.
    ''' </summary>
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = Color.Green
        grdCdx.CaptionText = "Factura  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub
    ''' <summary>
    ''' Returns the display to pesos in blue, and resets the grid caption to "Insumos".
    ''' </summary>
    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Insumos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Turns text into a literal for building SQL strings. A blank or all-space value becomes the
    ''' unquoted word NULL. Otherwise single quotes are doubled and the trimmed text is wrapped in
    ''' quotes, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" + strValor.Trim + "'")
    End Function
    ''' <summary>
    ''' intMensaje chooses the prompt. 1 asks to confirm a delete and stores the answer in
    ''' Respuesta. 2 warns that the record is related. Any other value shows nothing.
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
    ''' Tests whether modstrcnnBDCnt can connect. It returns an empty string on success, or the
    ''' exception message on failure. The Finally block runs even after the Return, so the
    ''' connection is always closed and disposed. If the connection is already open, it returns an
    ''' empty string without touching it.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Dim expMsg As Exception
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ("")
            Catch expMsg
                Return (expMsg.Message)
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ("")
        End If
    End Function

#End Region

#Region "Iva"
    ''' <summary>
    ''' Checks run in order and the function stops at the first failure. First, the warehouse must
    ''' exist. When modStaCnx is "1", the warehouse must also have an accounting account. Next, an
    ''' invoice number must be entered. Finally, when modStaCnx is "1", a tax account must exist.
    ''' Leer_Almacen runs the query in strAlm and sets bolExisteAlm and strCtaAlm. Only the
    ''' missing-account case moves focus back to the warehouse box.
    ''' </summary>
    Private Function ValidaCtaContab() As Boolean
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        Leer_Almacen()
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAlm, "")
            If modStaCnx = "1" Then
                If Len(strCtaAlm) = 0 Then
                    Beep()
                    ErrorProv.SetError(txtAlm, "El almacen no tiene asignada cuenta contable")
                    txtAlm.Focus()
                    Return False
                Else
                    ErrorProv.SetError(txtAlm, "")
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
                MessageBox.Show("No hay asignada cuenta de iva", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If

        Return True
    End Function

#End Region


    ''' <summary>
    ''' Applies the same ordered checks as ValidaCtaContab: warehouse exists, warehouse account,
    ''' invoice number, then the tax account when modStaCnx is "1". It returns False at the first
    ''' failure and True when all pass.
    ''' </summary>
    Private Function ValidaFactura() As Boolean
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        Leer_Almacen()
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAlm, "")
            If modStaCnx = "1" Then
                If Len(strCtaAlm) = 0 Then
                    Beep()
                    ErrorProv.SetError(txtAlm, "El almacen no tiene asignada cuenta contable")
                    txtAlm.Focus()
                    Return False
                Else
                    ErrorProv.SetError(txtAlm, "")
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
                MessageBox.Show("No hay asignada cuenta de iva", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If

        Return True
    End Function

#Region "Procedimientos"
    ''' <summary>
    ''' Runs the caller-set strIncFolio on the operations database and stores the scalar result in
    ''' intFolio. On an error, the message is shown and intFolio keeps its previous value.
    ''' </summary>
    Private Sub Genera_folioOpe()
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDOpe
            cnnBDCntfolio.Open()
            cmdFolio = New SqlClient.SqlCommand(strIncFolio, cnnBDCntfolio)
            intFolio = CInt(cmdFolio.ExecuteScalar())

        Catch expMsg As Exception
            MessageBox.Show(expMsg.Message.ToString())
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads parameter row "0001" from CntPrm. The third column (index 2), trimmed, goes into
    ''' modVecAud. bolExisteRegistro becomes True only if that read succeeds, and it stays False
    ''' when no row exists or any step fails.
    ''' </summary>
    Private Sub Leer_Parametros()
        strClave = "0001"
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm " & _
                     "WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows() Then
                If darCnt.Read() Then
                    Try
                        modVecAud = darCnt.GetString(2).Trim
                        bolExisteRegistro = True
                    Catch expMsg As Exception
                        MessageBox.Show(expMsg.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If

        Catch expMsg As Exception
            MessageBox.Show(expMsg.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdCnt IsNot Nothing Then cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub
    'Constituye el catálogo de insumos----------------------------------------------------------------------------------
    Private Sub Leer_Cdx()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT * FROM vwMoc WHERE aCve = " & PreparaStr(strClave)
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)

            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")

            If Not (dasCdxIns Is Nothing) Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
            End If

        Catch expMsg As Exception
            MessageBox.Show(expMsg.Message.ToString())
            Exit Sub
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
        Registra_Cdx()
    End Sub
    ''' <summary>
    ''' Walks the rows of tblCdxIns, taking positions from davCdxIns.Count. Each nullable numeric
    ''' column falls back to 0 when conversion fails. aTiv is read with a plain CStr, so it has no
    ''' such fallback.
    ''' </summary>
    Private Sub Registra_Cdx()
        For intJ = 0 To davCdxIns.Count - 1
            dr3 = dasCdxIns.Tables("tblCdxIns").Rows(intJ)
            strClaveIns = CStr(dr3.Item("aIns"))
            lblIns.Text = CStr(dr3.Item("aTxt"))
            Try
                decCan = CDec(dr3.Item("aCan"))
            Catch expMsg As Exception
                decCan = 0
            End Try
            Try
                decSur = CDec(dr3.Item("aSur"))
            Catch expMsg As Exception
                decSur = 0
            End Try
            ' Net quantity is aCan minus aSur, floored at zero. For example, 10 − 4 = 6 is added
            ' to the grid, while 10 − 12 gives 0 and the row is skipped.
            decCan = decCan - decSur
            If decCan < 0 Then
                decCan = 0
            End If
            lblUni.Text = CStr(dr3.Item("aUco"))
            Try
                decUni = CDec(dr3.Item("aUni"))
            Catch expMsg As Exception
                decUni = 0
            End Try
            Try
                decExt = CDec(dr3.Item("aExt"))
            Catch expMsg As Exception
                decExt = 0
            End Try
            strTiv = CStr(dr3.Item("aTiv"))
            If decCan <> 0 Then
                Registra_EnGrid()
            End If
            ' The weight is read after the grid call for this row.
            Try
                decPes = CDec(dr3.Item("aPes"))
            Catch expMsg As Exception
                decPes = 0
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Converts unit costs in tblCdxIns to dollars in place, for the dollar cost columns. Rates
    ''' below 1 are treated as 1, so those rows keep their unit cost. For example, aUni 200 at aTca
    ''' 20 becomes 10, and with aCan 3 the extension aExt becomes 30. A failing row shows its error
    ''' and the loop moves on.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        'Esta conversión a dólares se utiliza solamente para calcular las nuevas columnas del peps en dólares
        If davCdxIns.Count > 0 Then
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    strClaveIns = CStr(dr1.Item("aIns"))
                    decTca = CDec(dr1.Item("aTca"))
                    If decTca < 1 Then
                        decTca = 1
                    End If
                    dr1.Item("aUni") = dr1.Item("aUni") / decTca
                    dr1.Item("aExt") = dr1.Item("aUni") * dr1.Item("aCan")
                Catch expMsg As Exception
                    MessageBox.Show(expMsg.Message.ToString())
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reads row "0001" of OpeFol and takes the twelfth column (index 11) as an Int32 into
    ''' intFolio. If that column cannot be read, intFolio becomes 0. If there is no row, intFolio is
    ''' left unchanged.
    ''' </summary>
    Private Sub Leer_Folio()
        ' En esta rutina se pretendía sumarle 1 al número de folio , pero se cambió por un campo identity()
        strClave = "0001"
        Try
            cnnBDOpeFol.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFol.Open()
            strFol = "SELECT * FROM OpeFol " & _
                     "WHERE OpeFol_Cve = " & PreparaStr(strClave)
            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDOpeFol)
            dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDOpeFol)
            darFol = cmdFol.ExecuteReader()
            If darFol.HasRows() Then
                If darFol.Read() Then
                    Try
                        intFolio = darFol.GetInt32(11)
                    Catch expMsg As Exception
                        intFolio = 0
                    End Try
                End If
            End If
        Catch expMsg As Exception
            MessageBox.Show(expMsg.Message.ToString())
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            If darFol IsNot Nothing Then darFol.Close()
            cnnBDOpeFol.Close()
            cnnBDOpeFol.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' bolExisteGpo is reset first and becomes True only when OpeGpo has a row for modClaveGpo.
    ''' </summary>
    Private Sub Leer_Grupo()
        Try
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo " & _
                     "WHERE OpeGpo_Clave = " & PreparaStr(modClaveGpo)

            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows() Then
                If darGpo.Read() Then
                    bolExisteGpo = True
                End If
            End If
        Catch expMsg As Exception
            MessageBox.Show(expMsg.Message.ToString())
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the rows of vwStk for group modClaveGpo into tblCdx3, and exposes them through datCdx3
    ''' and davCdx3.
    ''' </summary>
    Private Sub Exhibe_Cdx3()
        'Lista de todos los insumos del grupo
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()

            strCdx3 = "SELECT * FROM vwStk WHERE aGpo = " & PreparaStr(modClaveGpo)

            dapCdx3.SelectCommand = New SqlClient.SqlCommand(strCdx3, cnnBDOpeCdx3)

            ' Generate before populating datSet
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tblCdx3")

            datCdx3 = dasCdx3.Tables("tblCdx3")

            If Not (dasCdx3 Is Nothing) Then
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If

        Catch expMsg As Exception
            MessageBox.Show(expMsg.Message.ToString())
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the same tblCdx3, datCdx3 and davCdx3 as Exhibe_Cdx3, but from every row of OpeIns.
    ''' The aliases produce the columns aIns, aDes, aCan and aPes, with quantity and weight set to
    ''' zero. Code that reads davCdx3 can therefore use the same column names.
    ''' </summary>
    Private Sub Exhibe_CatalogoCompleto()
        'Lista de todos los insumos dadas de alta en la tabla de insumos de la base de datos, sin importar que no 
        'se encuentren en la tabla de existencias de datos en uso.
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()

            strCdx3 = "SELECT OpeIns_Cve AS aIns, OpeIns_Des AS aDes, 0.0000 AS aCan, 0.0000 AS aPes FROM OpeIns"

            dapCdx3.SelectCommand = New SqlClient.SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")

            If Not (dasCdx3 Is Nothing) Then
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If

        Catch expMsg As Exception
            MessageBox.Show(expMsg.Message.ToString())
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the caller-built strMov and exposes the result as tblMov through datMov and davMov.
    ''' strMov must be set before this is called.
    ''' </summary>
    Private Sub Leer_Mov()
        Try
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()
            dapMov.SelectCommand = New SqlClient.SqlCommand(strMov, cnnBDOpeMov)

            ' Generate before populating datSet
            dasMov = New DataSet
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")

            If Not (dasMov Is Nothing) Then
                davMov = New DataView
                davMov = dasMov.Tables("tblMov").DefaultView
            End If

        Catch expMsg As Exception
            MessageBox.Show(expMsg.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
        End Try
    End Sub


#End Region
End Class
