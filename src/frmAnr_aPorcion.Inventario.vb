' Works out stock on hand, rescales the quantities of a selected component tree, updates an item's
' unit cost, and prepares the accounting entry for a move between two warehouses. Filters on
' movement type, warehouse and item are built as separate strings in strFilTip, strFilAlm and
' strFilIns, and a Prepara_Filtro routine joins them into strFiltro; DataTable.Compute then sums
' datMov with that filter. Calcular_Existencias takes its inputs from strCveAlm and strClave and
' leaves its result in decExi. Conexion_a_Contabilidad sets modStaCnx, which Validar_CtaContab_Alm
' reads. That validation fills the source and destination account fields that Crear_PolizaContab
' then posts.
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data.Sql

Partial Public Class frmAnr_aPorcion
    Inherits System.Windows.Forms.Form
#Region "Declaraciones"
    ''' <summary>
    ''' Builds the outflow filter from eight movement codes (F, S, D, T, V, M, K, P), picks the
    ''' warehouse box from modBan and the item from strClaveIns. Prepara_Filtro then joins them,
    ''' e.g. "(aIns = 'X') AND (aTip = 'F' OR ...) AND (aAlo = 'VA')".
    ''' </summary>
    Private Sub Filtro_Salida()
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR aTip = " & _
                    PreparaStr("D") & " OR aTip = " & PreparaStr("T") & " OR aTip = " & _
                    PreparaStr("V") & " OR aTip = " & PreparaStr("M") & " OR aTip = " & _
                    PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"
        ' modBan = 2 filters on the source warehouse in txtAlm. Any other value uses the
        ' destination warehouse in txtAld.
        If modBan = 2 Then   'solo predeterminado 
            strFilAlm = "(aAlo = " & PreparaStr(txtAlm.Text) & ")"
        Else            'predeterminado y alterno 
            strFilAlm = "(aAlo = " & PreparaStr(txtAld.Text) & ")"
        End If

        strFilIns = "(aIns = " & PreparaStr(strClaveIns) & ")"
        Prepara_Filtro()
    End Sub
    ''' <summary>
    ''' Joins the parts with AND in a fixed order: item, then type, then warehouse. The warehouse
    ''' clause is added only when txtAld.Text is non-empty, whichever box strFilAlm was built from.
    ''' </summary>
    Private Sub Prepara_Filtro()
        strFiltro = ""
        If strFilIns <> "" Then
            strFiltro = strFilIns
        End If
        If strFilTip <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip     '"aIns = 'YAMAXING'  AND  (aTip = 'M' OR aTip = 'K')"
            End If
        End If
        ' Group "999" replaces the warehouse clause with txtAlm. It still goes in only when txtAld
        ' is non-empty.
        If modClaveGpo = "999" Then  'insumos ajenos 
            strFilAlm = "(aAlo = " & PreparaStr(txtAlm.Text) & ")"
        End If
        If txtAld.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAlm
            Else
                strFiltro = strFiltro & " AND " & strFilAlm     '"aIns = 'YAMAXING' AND (aTip = 'M' OR aTip = 'K') AND (aAlo='VA')"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes the transfer keyed by strClaveTra: the OpeDoc header first, then its OpeMov rows.
    ''' Each statement is handed to Actualiza_datos through strDatos, so strDatos must be set before
    ''' each call.
    ''' </summary>
    Private Sub Borrar_Traspaso()
        'DELETE DE OpeDoc, OpeMov 
        strDoc = "DELETE OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClaveTra)
        dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
        strDatos = strDoc
        Actualiza_datos()

        strMov = "DELETE OpeMov WHERE OpeMov_Cve = " & PreparaStr(strClaveTra)
        dapMov.DeleteCommand = New SqlCommand(strMov, cnnBDOpe)
        strDatos = strMov
        Actualiza_datos()
    End Sub
    ''' <summary>
    ''' Stock for the destination warehouse (txtAld) with intCveAlm = 2, shown in lblExiX. Leer_Mov
    ''' runs with strMov set before the totals are computed. Format with "##0.0000" gives 12.5 as
    ''' "12.5000".
    ''' </summary>
    Private Sub Exhibe_ExistenciasX()
        strMov = "SELECT * FROM vwMov WHERE aIns = " & PreparaStr(strClaveIns)
        Leer_Mov()
        strClave = strClaveIns
        strCveAlm = txtAld.Text             'en donde estoy 
        intCveAlm = 2
        Calcular_Existencias()
        lblExiX.Text = Format(decExi, "##0.0000")
    End Sub
    ''' <summary>
    ''' Same as Exhibe_ExistenciasX but for the source warehouse in txtAlm, with intCveAlm = 1,
    ''' shown in lblExi2.
    ''' </summary>
    Private Sub Exhibe_Existencias()
        strMov = "SELECT * FROM vwMov WHERE aIns = " & PreparaStr(strClaveIns)
        Leer_Mov()
        strClave = strClaveIns
        strCveAlm = txtAlm.Text             'en donde estoy 
        intCveAlm = 1
        Calcular_Existencias()
        lblExi2.Text = Format(decExi, "##0.0000")
    End Sub
    ''' <summary>
    ''' Stock = initial physical count + entries - exits. The vwIfi2 key is warehouse and item run
    ''' together, e.g. "VA" &amp; "YAMAXING" gives "VAYAMAXING". With an initial count of 10,
    ''' entries of 5 and exits of 3, decExi is 12.
    ''' </summary>
    Private Sub Calcular_Existencias()
        strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(strCveAlm & strClave)
        Calcular_InvFisicoInicial()
        Calcular_EntradasSalidas2()
        decIni = decCanInvFisicoInicial
        decExi = decIni + decEnt - decSal
    End Sub
    ''' <summary>
    ''' Entries are summed before Filtro_Salida2 overwrites strFiltro, so the order matters. When no
    ''' row matches, Compute returns DBNull, the decimal assignment throws, and the Catch turns the
    ''' total into 0.
    ''' </summary>
    Private Sub Calcular_EntradasSalidas2()
        Filtro_Entrada2()
        Try
            decEnt = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decEnt = 0
        End Try
        Filtro_Salida2()
        Try
            decSal = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decSal = 0
        End Try
    End Sub
    Private Sub Filtro_Entrada2()
        strFilTip = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " OR aTip = " & _
                    PreparaStr("N") & " OR aTip = " & PreparaStr("R") & " OR aTip = " & _
                    PreparaStr("I") & " OR aTip = " & PreparaStr("G") & ")"
        strFilAlm = "(aAlo = " & PreparaStr(strCveAlm) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro2()
    End Sub
    ''' <summary>
    ''' Uses the same eight outflow codes as Filtro_Salida, but the warehouse comes from strCveAlm
    ''' rather than txtAlm or txtAld.
    ''' </summary>
    Private Sub Filtro_Salida2()
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR aTip = " & _
                    PreparaStr("D") & " OR aTip = " & PreparaStr("T") & " OR aTip = " & _
                    PreparaStr("V") & " OR aTip = " & PreparaStr("M") & " OR aTip = " & _
                    PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"
        strFilAlm = "(aAlo = " & PreparaStr(strCveAlm) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro2()
    End Sub
    ''' <summary>
    ''' Unlike Prepara_Filtro, the warehouse clause depends only on strCveAlm being non-empty and is
    ''' never swapped for txtAlm. Both callers set the item and type parts, so the result has three
    ''' clauses, or two when strCveAlm is empty.
    ''' </summary>
    Private Sub Prepara_Filtro2()
        strFiltro = ""
        If strFilIns <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro & " AND " & strFilIns
            End If
        End If
        If strFilTip <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip     '"aIns = 'YAMAXING'  AND  (aTip = 'M' OR aTip = 'K')"
            End If
        End If
        If strCveAlm <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAlm
            Else
                strFiltro = strFiltro & " AND " & strFilAlm     '"aIns = 'YAMAXING' AND (aTip = 'M' OR aTip = 'K') AND (aAlo='VA')"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Indices 1 and 2 must match the Case values in Autoriza_Opciones.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltAlm
        ctrlMenu(2) = mnuAltIns
    End Sub
    ''' <summary>
    ''' Only menu slots 1 and 2 are handled: slot 1 reads permission position 5 and slot 2 reads
    ''' position 4. Any intJ above 2 changes nothing. intJ is shared with Autoriza_opcion, which
    ''' indexes ctrlMenu with it.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1          'Alta Almacen 
                    intAut = 5
                    Autoriza_opcion()
                Case 2          'Alta Insumo 
                    intAut = 4
                    Autoriza_opcion()
            End Select
        Next intJ
    End Sub
    ''' <summary>
    ''' Mid is 1-based and returns "" past the end of the string, so a short modOpciones disables
    ''' the option. With "00010", Alta Insumo (position 4) is enabled and Alta Almacen (position 5)
    ''' is disabled.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then       'si está habilitada la opcion 
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Restores the original OpeStk quantities first, so each change multiplies the base quantity
    ''' and not the last product. Rows are read from tblCdx and written through davCdx at the same
    ''' index, so both must be in the same order. Example: base 2.5 with nudF at 3 gives aCan 7.5;
    ''' with aUni 4, aExt becomes 30.
    ''' </summary>
    Private Sub nudF_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudF.ValueChanged
        intNum = nudF.Value     'Cantidad que se va a multiplicar 
        If davCdx.Count > 0 Then        'si hay arbol seleccionado 
            Carga_CantOriginal()        'Carga desde OpeStk las cantidades originales
            ' Writes go through davCdx at grdCdx.CurrentRowIndex. The loop sets it to intJ before
            ' each write, so the write lands on the row just read.
            grdCdx.CurrentRowIndex = 0  'Primer registro del arbol 
            For intJ = 0 To davCdx.Count - 1        'Inicia el ciclo for del arbol 
                dr4 = dasCdx.Tables("tblCdx").Rows(intJ)
                strClaveIns = dr4.Item("aIns")
                decCan = dr4.Item("aCan") * intNum      'Multiplica la cantidad original por la cantidad a convertir (airLine)
                decUni = dr4.Item("aUni")
                decExt = decCan * decUni
                grdCdx.CurrentRowIndex = intJ
                Try
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan") = decCan
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aExt") = decExt
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next intJ
            Calcula_total()
            Calcula_TotalExt()
            'esto es para el formato airline 
            If modClaveGpo <> "" Then
                ' Airline format: group quantity times the multiplier, e.g. 1.5 × 4 gives
                ' "6.0000". If txtCanX or txtUniX does not parse as a decimal, lblExtX is left
                ' blank instead of raising an error.
                txtCanX.Text = Format(decGpoCan * intNum, "##0.0000")
                Try
                    lblExtX.Text = Format(CDec(txtCanX.Text) * CDec(txtUniX.Text), "#,##0.00")
                Catch ex As Exception
                    lblExtX.Text = ""
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens cnnBDOpeCdx3 once for the whole loop. Leer_decCan runs its query on this open
    ''' connection, so it depends on being called here. A failure to open is not caught in this
    ''' method.
    ''' </summary>
    Private Sub Carga_CantOriginal()
        cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdx3.Open()
        grdCdx.CurrentRowIndex = 0
        For intJ = 0 To davCdx.Count - 1        'Inicia el ciclo for del arbol 
            dr4 = dasCdx.Tables("tblCdx").Rows(intJ)
            strClaveIns = dr4.Item("aIns")
            Leer_decCan()               'Aqui lee la cantidad de OpeStk
            grdCdx.CurrentRowIndex = intJ
            Try
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan") = decCan
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next intJ
        cnnBDOpeCdx3.Close()
        cnnBDOpeCdx3.Dispose()
    End Sub
    ''' <summary>
    ''' If OpeStk has no row for this group and item, decCan is reset to 0, so the caller writes
    ''' 0 for that item.
    ''' </summary>
    Private Sub Leer_decCan()
        decCan = 0
        Try
            ' The quantity is read by ordinal 4, the fifth column of SELECT *, so it depends on
            ' OpeStk's column order. A NULL or non-decimal value there leaves decCan at 0.
            strCdx3 = "SELECT * FROM OpeStk WHERE OpeStk_Gpo = @Gpo AND OpeStk_Ins  = @Ins"
            cmdCdx3 = New SqlClient.SqlCommand(strCdx3, cnnBDOpeCdx3)
            ' If(x, "") sends an empty string when the key is Nothing, so the parameter always has
            ' a value.
            cmdCdx3.Parameters.AddWithValue("@Gpo", If(modClaveGpo, ""))
            cmdCdx3.Parameters.AddWithValue("@Ins", If(strClaveIns, ""))
            dapCdx3.SelectCommand = New SqlClient.SqlCommand(strCdx3, cnnBDOpeCdx3)
            dapCdx3.SelectCommand.Parameters.AddWithValue("@Gpo", If(modClaveGpo, ""))
            dapCdx3.SelectCommand.Parameters.AddWithValue("@Ins", If(strClaveIns, ""))
            darCdx3 = cmdCdx3.ExecuteReader()
            If darCdx3.HasRows Then     'si existe el registro en la tabla 
                If darCdx3.Read Then
                    Try
                        decCan = darCdx3.GetDecimal(4)
                    Catch ex As Exception
                        decCan = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx3.Dispose()
            ' The reader is closed in Finally because a SqlConnection allows only one open reader
            ' without MARS. The next item's query reuses the same connection.
            If darCdx3 IsNot Nothing Then darCdx3.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when a tree is loaded. If txtUniX is not a valid decimal, it closes the connection
    ''' and leaves before any update. The item key is the type prefix followed by the code, e.g. "M"
    ''' &amp; "YAMAXING".
    ''' </summary>
    Private Sub Actualizar_Costo()
        If davCdx.Count > 0 Then        'solo si hay arbol seleccionado 
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
            strClaveIns = txtTipInsX.Text & txtInsX.Text
            Try
                decUni = CDec(txtUniX.Text)
            Catch ex As Exception
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
                Exit Sub
            End Try
            ' Leer_Insumo opens its own connection (cnnBDOpeIns2) while cnnBDOpe stays open for
            ' the UPDATE in Actualiza_Costo. It sets decPan, which Actualiza_Costo writes.
            Leer_Insumo()
            Actualiza_Costo()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End If
    End Sub
    Private Sub Actualiza_Costo()
        ' The date is written as an eight-digit year-month-day string. CDate throws if dtpFec.Text
        ' cannot be read as a date.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        strIns = "UPDATE OpeIns SET OpeIns_Pco = " & PreparaStr(decUni) & " ,OpeIns_Pan = " & PreparaStr(decPan) & " ,OpeIns_Fec = " & _
            PreparaStr(strFechaG) & " WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
        dapIns.UpdateCommand = New SqlCommand(strIns, cnnBDOpe)
        strDatos = strIns
        Actualiza_datos2()
    End Sub
    ''' <summary>
    ''' Reads the conversion factor at ordinal 6 and computes decPan = decUni / factor, e.g. 120 /
    ''' 12 = 10. An unreadable or zero factor becomes 1, so the division never fails and decPan
    ''' equals decUni.
    ''' </summary>
    Private Sub Leer_Insumo()
        Try
            bolExisteIns = False
            cnnBDOpeIns2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns2.Open()
            strIns2 = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns2 = New SqlClient.SqlCommand(strIns2, cnnBDOpeIns2)
            cmdIns2.Parameters.AddWithValue("@Cve", strClaveIns)
            dapIns2.SelectCommand = New SqlClient.SqlCommand(strIns2, cnnBDOpeIns2)
            dapIns2.SelectCommand.Parameters.AddWithValue("@Cve", strClaveIns)
            darIns2 = cmdIns2.ExecuteReader()
            If darIns2.HasRows Then     'si existe el registro en la tabla 
                If darIns2.Read Then
                    Try
                        decFco = darIns2.GetDecimal(6)          'Fac Conv 
                    Catch ex As Exception
                        decFco = 1
                    End Try
                    If decFco = 0 Then
                        decFco = 1
                    End If
                    decPan = decUni / decFco
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdIns2 IsNot Nothing Then cmdIns2.Dispose()
            If dapIns2 IsNot Nothing Then dapIns2.Dispose()
            If darIns2 IsNot Nothing Then darIns2.Close()
            cnnBDOpeIns2.Close()
            cnnBDOpeIns2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Three checks run in order, and any later one can switch the interface off: the connection
    ''' test, the audited month, then the manual flag. Only the final staCnx is copied to modStaCnx.
    ''' An audited month sets staCnx to "0" but leaves mintCnt at 1.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        'AQUI SE PRUEBA LA CONEXION A BDCNT 
        If PruebaConexion_BDCnt("", "", "") <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Inactivada.  " & Chr(13) & modstrBDCnt)
            staCnx = "0"
            mintCnt = 0
            lblBDCnt.ForeColor = Color.Red
        Else            '**CASO EXITOSO
            lblMsgBD.ForeColor = Color.Green
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Activada.  " & Chr(13) & modstrBDCnt)
            staCnx = "1"         'A que si hay conexion a la BDCnt 
            mintCnt = 1
            lblBDCnt.ForeColor = Color.Green
            'revisar cuando el mes contable esta auditado
            Leer_ParametrosCnt()
            ' modVecAud holds one character per month. With modMesOpe = 3 and modVecAud starting
            ' "001", the month is audited and the interface is switched off.
            If Mid(modVecAud, modMesOpe, 1) = "1" Then      'cuando el mes operativo está auditado modStaCnx=0
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Si hay conexión a la Base de Datos, " & Chr(13) & "pero no se permiten movimientos porque" & Chr(13) & "el mes contable está auditado.")
                ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Inactivada.  " & Chr(13) & modstrBDCnt)
                lblBDCnt.ForeColor = Color.Red
                staCnx = "0"
            End If
        End If
        'verifica si esta interfase a Contabilidad 
        If Mid(modVecFac, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
            ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Inactivada.  " & Chr(13) & modstrBDCnt)
            staCnx = "0"
            mintCnt = 0
            lblBDCnt.ForeColor = Color.Red
        End If
        modStaCnx = staCnx
    End Sub
    ''' <summary>
    ''' Loads the audited-month vector from ordinal 2 of the CntPrm row keyed by strClaveCnt. If no
    ''' row exists, modVecAud keeps its previous value and bolExisteRegistro stays False.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = @Cve"
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            cmdCnt.Parameters.AddWithValue("@Cve", strClaveCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand.Parameters.AddWithValue("@Cve", strClaveCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then     'si existe el registro en la tabla de parametros 
                If darCnt.Read Then
                    Try
                        modVecAud = darCnt.GetString(2)       'vector auditados
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Checks the source warehouse, then the destination, and returns False at the first failure,
    ''' with the message set on ErrorProv. The account link is required only when modStaCnx is "1".
    ''' On success it fills strCtaCnt1/strNomCtaCnt1 (source) and strCtaCnt2/strNomCtaCnt2
    ''' (destination), which Crear_PolizaContab uses. Each lookup result is read from bolExisteAlm,
    ''' strCtaAlm and strNomAlm after Leer_Almacen.
    ''' </summary>
    Private Function Validar_CtaContab_Alm() As Boolean
        'checar si está capturado el almacen que envia 
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        cmdAlm = New SqlClient.SqlCommand(strAlm, cnnBDOpe)
        Leer_Almacen()
        If bolExisteAlm = True Then                 'verifica si existe el almacen 
            ErrorProv.SetError(txtAlm, "")
            ' Without an accounting connection, the account fields are not assigned and keep
            ' whatever values they held before.
            If modStaCnx = "1" Then         'sí hay conexión a Contabilidad 
                If Len(strCtaAlm) <> 0 Then         'verifica si el almacen que envia está ligado a cuenta contable 
                    strCtaCnt1 = strCtaAlm          'cuenta de almacen que envia 
                    strNomCtaCnt1 = strNomAlm       'nombre de la cta del almacen que envia
                    ErrorProv.SetError(txtAlm, "")
                Else
                    Beep()
                    ErrorProv.SetError(txtAlm, "El almacén que envia no tiene asignada cuenta contable")
                    txtAlm.Focus()
                    Return False
                End If
            End If
        Else
            Beep()
            ErrorProv.SetError(txtAlm, "No existe el almacen")
            Return False
        End If
        'ALMACEN destino 
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAld.Text)
        cmdAlm = New SqlClient.SqlCommand(strAlm, cnnBDOpe)
        Leer_Almacen()
        If bolExisteAlm = True Then                 'verifica si existe el almacen 
            ErrorProv.SetError(txtAld, "")
            If modStaCnx = "1" Then         'hay conexión a Contabilidad 
                If Len(strCtaAlm) <> 0 Then         'verifica si el almacen está ligado a cuenta contable 
                    strCtaCnt2 = strCtaAlm          'cuenta de almacen destino 
                    strNomCtaCnt2 = strNomAlm       'nombre de la cta del almacen destino
                    ErrorProv.SetError(txtAld, "")
                Else
                    Beep()
                    ErrorProv.SetError(txtAld, "El almacén destino no tiene asignada cuenta contable")
                    txtAld.Focus()
                    Return False
                End If
            End If
        Else
            Beep()
            ErrorProv.SetError(txtAld, "No existe el almacen")
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Builds a balanced two-line entry in grdCdx2: a debit to the destination warehouse account
    ''' and a credit to the source account, both for lblTot. With lblTot "1250.5", both lines carry
    ''' 1250.50, lblReg2 shows 2 and lblDebe/lblHaber show "1,250.50". If the total is zero or not
    ''' numeric, only the debit line is added with 0 and the summary labels are not updated.
    ''' </summary>
    Private Sub Crear_PolizaContab()
        Carga_FormatoGrid2()
        bolNuevoCdx = True
        'REGISTRO UNO: CON EL TEXTO 
        modConcContab = ""
        Asignar_StrCon()
        strRef = ""
        strCta = strCtaCnt2             'cuenta del almacen destino
        strNom = strNomCtaCnt2
        decHab = 0
        Try
            decDeb = CDec(lblTot.Text)
        Catch ex As Exception
            decDeb = 0
        End Try
        Registra_EnGrid2()
        decDebe = decDeb
        'En segundo registro
        strCta = strCtaCnt1             'cuenta del almacen que envia
        strNom = strNomCtaCnt1
        decDeb = 0
        Try
            decHab = CDec(lblTot.Text)
        Catch ex As Exception
            decHab = 0
        End Try
        If decHab > 0 Then      'sí tiene importe el segundo registro 
            Registra_EnGrid2()
            decHaber = decHab
            lblReg2.Text = davCdx2.Count.ToString
            lblDebe.Text = Format(decDebe, "#,##0.00").ToString
            lblHaber.Text = Format(decHaber, "#,##0.00").ToString
        End If
    End Sub
    Private Sub Carga_FormatoGrid2()
        Try
            ' Clearing first makes each call start from an empty table instead of adding to
            ' earlier lines.
            dasCdx2.Clear() 'dasCdx2 es dataset; dapCdx2 es dataadapter
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve='AAAAAAAAAA'"
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            davCdx2 = New DataView
            ' The grid binds to the table's DefaultView, so rows added through davCdx2.AddNew show
            ' up in grdCdx2.
            davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView  'para el grid cargar vista
            grdCdx2.DataSource = davCdx2        'Para que el grid se vea en runtime, cargar la tabla 
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' In add mode, amounts are rounded to 2 decimals with .NET's default banker's rounding: 10.005
    ''' becomes 10.00 and 10.015 becomes 10.02. Edit mode does not round and picks the davCdx2 row
    ''' by grdCdx.CurrentRowIndex. bolNuevoCdx is set back to True at the end, so every call adds a
    ''' row unless the caller sets it to False just before.
    ''' </summary>
    Private Sub Registra_EnGrid2()
        If bolNuevoCdx = True Then                      'ALTAS''
            decDeb = Math.Round(decDeb, 2)
            decHab = Math.Round(decHab, 2)
            Try
                Dim drwNew2 As DataRowView = davCdx2.AddNew
                ' EndEdit commits the new row to the view. Without it, the pending AddNew row
                ' could be discarded by the next AddNew or a cancel.
                drwNew2.BeginEdit()
                drwNew2("aCta") = strCta.Trim
                drwNew2("aNom") = strNom.Trim
                drwNew2("aDes") = strCon.Trim
                drwNew2("aDeb") = decDeb
                drwNew2("aHab") = decHab
                drwNew2("aRef") = strRef.Trim
                drwNew2("aUuidCdx") = ""
                drwNew2("aRfcCdx") = ""
                ' Each line gets blank aUuidCdx and aRfcCdx values and an aTcCdx of 1.
                drwNew2("aTcCdx") = 1
                drwNew2.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else                                        'cuando se edita un registro
            Try
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aCta") = strCta.Trim
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aNom") = strNom.Trim
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aDes") = strCon.Trim
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aDeb") = decDeb
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aHab") = decHab
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aRef") = strRef.Trim
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aUuidCdx") = ""
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aRfcCdx") = ""
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aTcCdx") = 1
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        bolNuevoCdx = True
    End Sub
#End Region
End Class
