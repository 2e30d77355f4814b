' Computes a supply item's stock per warehouse. The stock is the initial physical inventory row
' plus the summed entries minus the summed exits, taken from the in-memory movement table datMov
' and filtered by DataTable expression strings. The code also deletes a pending transfer,
' recalculates and stores item costs, decides whether the accounting interface is active, and
' validates both warehouses' accounting accounts. The methods pass data through shared form fields
' such as strIni, strFiltro, strFilTip, strFilAlm, strFilIns, dasIni, decEnt and decSal. Each
' caller must therefore set the relevant fields before calling the next step.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Management
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports VB = Microsoft.VisualBasic

Partial Public Class frmAnr_PorPeso

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs the query the caller placed in strIni, fills dasIni as "tblIni" and sets datIni and
    ''' davIni. It then takes column "Ini" of the first row as decCanInvFisicoInicial. The
    ''' connection is opened from modstrcnnBDOpe on every call and closed in Finally.
    ''' </summary>
    Private Sub Calcular_InvFisicoInicial()
        'Todos los insumos que hay en el almacén al momento de la interfase
        'Se toma la existencia del Inventario Físico Inicial
        Try
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()
            dapIni.SelectCommand = New SqlCommand(strIni, cnnBDOpeIni)
            dasIni = New DataSet
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")
            If Not dasIni Is Nothing Then
                'No dejar que este vacio el datagrid, con una fila 
                '(axiomas, bueno pero no excelente diseño)
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch ex As System.Exception
            ' The error is only shown. Execution still reaches the second Try, which turns the
            ' missing data into 0.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
        End Try
        ' This is kept apart from the query's Try so that an empty result, a failed query or a
        ' value that can't be converted all give an initial inventory of 0 instead of an
        ' exception.
        Try
            dr2 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = dr2("Ini")
        Catch Exc As Exception
            decCanInvFisicoInicial = 0
        End Try

    End Sub
    ''' <summary>
    ''' Picks the month column of the row that Calcular_InvFisicoInicial loaded, so that method must
    ''' have run first for the same item. For example, modMesOpe "3" gives Val 3, which reads column
    ''' "Mar".
    ''' </summary>
    Private Sub Calcular_InventarioMes()
        Try
            dr2 = dasIni.Tables("tblIni").Rows(0)
        Catch Ex As Exception
            ' With dr2 set to Nothing, whichever month case runs below throws and stores 0.
            dr2 = Nothing
        End Try
        ' A month outside 1 to 12, or a non-numeric one (Val gives 0), matches no case and leaves
        ' decInvFisMes at its previous value.
        Select Case Val(modMesOpe)
            Case 1 'Enero
                Try
                    decInvFisMes = dr2("Ene")
                Catch Exc As Exception
                    decInvFisMes = 0
                End Try
            Case 2 'Febrero
                Try
                    decInvFisMes = dr2("Feb")
                Catch Exc As Exception
                    decInvFisMes = 0
                End Try
            Case 3 'Marzo
                Try
                    decInvFisMes = dr2("Mar")
                Catch Exc As Exception
                    decInvFisMes = 0
                End Try
            Case 4 'Abril
                Try
                    decInvFisMes = dr2("Abr")
                Catch Exc As Exception
                    decInvFisMes = 0
                End Try
            Case 5 'Mayo
                Try
                    decInvFisMes = dr2("May")
                Catch Exc As Exception
                    decInvFisMes = 0
                End Try
            Case 6 'Junio
                Try
                    decInvFisMes = dr2("Jun")
                Catch Exc As Exception
                    decInvFisMes = 0
                End Try
            Case 7 'Julio
                Try
                    decInvFisMes = dr2("Jul")
                Catch Exc As Exception
                    decInvFisMes = 0
                End Try
            Case 8 'Agosto
                Try
                    decInvFisMes = dr2("Ago")
                Catch Exc As Exception
                    decInvFisMes = 0
                End Try
            Case 9 'Septiembre
                Try
                    decInvFisMes = dr2("Sep")
                Catch Exc As Exception
                    decInvFisMes = 0
                End Try
            Case 10 'Octubre
                Try
                    decInvFisMes = dr2("Oct")
                Catch Exc As Exception
                    decInvFisMes = 0
                End Try
            Case 11 'Noviembre
                Try
                    decInvFisMes = dr2("Nov")
                Catch Exc As Exception
                    decInvFisMes = 0
                End Try
            Case 12 'Diciembre
                Try
                    decInvFisMes = dr2("Dic")
                Catch Exc As Exception
                    decInvFisMes = 0
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Sums aCan over datMov twice, first with the entry filter and then with the exit filter. Each
    ''' total falls back to 0 whenever Compute or the assignment fails.
    ''' </summary>
    Private Sub Calcular_EntradasSalidas()
        Filtro_Entrada()
        Try
            decEnt = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decEnt = 0
        End Try
        Filtro_Salida()
        Try
            decSal = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decSal = 0
        End Try
    End Sub
    Private Sub Filtro_Entrada()
        strFilTip = "(aTip = " & PreparaStr("C") _
          & " OR aTip = " & PreparaStr("E") _
          & " OR aTip = " & PreparaStr("N") _
          & " OR aTip = " & PreparaStr("R") _
          & " OR aTip = " & PreparaStr("I") _
          & " OR aTip = " & PreparaStr("G") _
          & ")"
        If modBan = 2 Then
            strFilAlm = "(aAlo = " & PreparaStr(txtAlm.Text) & ")"
        Else
            strFilAlm = "(aAlo = " & PreparaStr(txtAld.Text) & ")"
        End If
        strFilIns = "(aIns = " & PreparaStr(strClaveIns) & ")"
        Prepara_Filtro()
    End Sub
    ''' <summary>
    ''' Exit movements are the types F, S, D, T, V, M, K and P. The warehouse and item are chosen
    ''' exactly as in Filtro_Entrada.
    ''' </summary>
    Private Sub Filtro_Salida()
        strFilTip = "(aTip = " & PreparaStr("F") _
          & " OR aTip = " & PreparaStr("S") _
          & " OR aTip = " & PreparaStr("D") _
          & " OR aTip = " & PreparaStr("T") _
          & " OR aTip = " & PreparaStr("V") _
          & " OR aTip = " & PreparaStr("M") _
          & " OR aTip = " & PreparaStr("K") _
          & " OR aTip = " & PreparaStr("P") _
          & ")"
        If modBan = 2 Then
            strFilAlm = "(aAlo = " & PreparaStr(txtAlm.Text) & ")"
        Else
            strFilAlm = "(aAlo = " & PreparaStr(txtAld.Text) & ")"
        End If
        strFilIns = "(aIns = " & PreparaStr(strClaveIns) & ")"
        Prepara_Filtro()
    End Sub
    ''' <summary>
    ''' Joins the clauses with AND in the order item, types, warehouse, for example "(aIns = …) AND
    ''' (aTip = … OR …) AND (aAlo = …)".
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
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If
        ' For group "999" the warehouse clause is rebuilt from txtAlm whatever modBan chose.
        If modClaveGpo = "999" Then ' Cuando es sólo atención a médico
            strFilAlm = "(aAlo = " & PreparaStr(txtAlm.Text) & ")"
        End If
        ' The warehouse clause is appended only when txtAld has text, even when the clause itself
        ' was built from txtAlm. An empty txtAld therefore sums the item across all warehouses.
        If txtAld.Text <> "" Then
            If strFiltro = "" Then strFiltro = strFilAlm Else strFiltro = strFiltro & " AND " & strFilAlm
        End If
    End Sub
    ''' <summary>
    ''' Both deletes are keyed by strClaveTra on cnnBDOpe, the header (OpeDoc) first and then the
    ''' detail (OpeMov). Actualiza_datos is called after strDatos is set to each statement.
    ''' </summary>
    Private Sub Borrar_Traspaso()
        'Borrar el traspaso pendiente para evitar duplicados
        'Encabezado
        strDoc = "DELETE OpeDoc WHERE OpeDoc_Cve = " _
              & PreparaStr(strClaveTra)
        dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
        strDatos = strDoc
        Actualiza_datos()
        'Detalle
        strMov = "DELETE OpeMov WHERE OpeMov_Cve = " _
              & PreparaStr(strClaveTra)
        dapMov.DeleteCommand = New SqlCommand(strMov, cnnBDOpe)
        strDatos = strMov
        Actualiza_datos()

    End Sub
    ''' <summary>
    ''' Loads every vwMov movement of the item through Leer_Mov. It then computes the stock for the
    ''' sending warehouse in txtAlm and shows it with four decimals.
    ''' </summary>
    Private Sub Exhibe_ExistenciasX()
        'Para exhibir la existencia del insumo que se trata. Esta en primer almacen
        strMov = "SELECT * FROM vwMov " _
              & "WHERE aIns = " & PreparaStr(strClaveIns)
        Leer_Mov()
        strClave = strClaveIns
        strCveAlm = txtAlm.Text
        intCveAlm = 1
        Calcular_Existencias()
        lblExiX.Text = Format(decExi, "##0.0000")
    End Sub
    ''' <summary>
    ''' Same sequence as Exhibe_ExistenciasX but for the destination warehouse in txtAld, with the
    ''' result shown in lblExi2.
    ''' </summary>
    Private Sub Exhibe_Existencias()
        'Para exhibir la existencia del insumo que se trata. Esta en segundo almacen
        strMov = "SELECT * FROM vwMov " _
              & "WHERE aIns = " & PreparaStr(strClaveIns)
        Leer_Mov()
        strClave = strClaveIns
        strCveAlm = txtAld.Text
        intCveAlm = 2
        Calcular_Existencias()
        lblExi2.Text = Format(decExi, "##0.0000")
    End Sub
    ''' <summary>
    ''' The initial-inventory key is the warehouse key followed by the item key, so strCveAlm "01"
    ''' and strClave "A1" look up aCve "01A1". The stock is initial + entries − exits, for example
    ''' 10 + 5 − 3 = 12. datMov, strCveAlm and strClave must already be set.
    ''' </summary>
    Private Sub Calcular_Existencias()
        'Para calcular existencias 
        'Estos son para PROCS
        strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(strCveAlm & strClave)
        Calcular_InvFisicoInicial()
        Calcular_EntradasSalidas2()
        decIni = decCanInvFisicoInicial
        decExi = decIni + decEnt - decSal
    End Sub
    ''' <summary>
    ''' Same sums as Calcular_EntradasSalidas, but the filters take the warehouse and item from
    ''' strCveAlm and strClave rather than from the text boxes. This lets the caller pick either
    ''' warehouse.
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
        strFilTip = "(aTip = " & PreparaStr("C") _
          & " OR aTip = " & PreparaStr("E") _
          & " OR aTip = " & PreparaStr("N") _
          & " OR aTip = " & PreparaStr("R") _
          & " OR aTip = " & PreparaStr("I") _
          & " OR aTip = " & PreparaStr("G") _
          & ")"
        strFilAlm = "(aAlo = " & PreparaStr(strCveAlm) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro2()
    End Sub
    Private Sub Filtro_Salida2()
        'PROCS filtro de salida
        strFilTip = "(aTip = " & PreparaStr("F") _
          & " OR aTip = " & PreparaStr("S") _
          & " OR aTip = " & PreparaStr("D") _
          & " OR aTip = " & PreparaStr("T") _
          & " OR aTip = " & PreparaStr("V") _
          & " OR aTip = " & PreparaStr("M") _
          & " OR aTip = " & PreparaStr("K") _
          & " OR aTip = " & PreparaStr("P") _
          & ")"
        strFilAlm = "(aAlo = " & PreparaStr(strCveAlm) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro2()
    End Sub
    ''' <summary>
    ''' Unlike Prepara_Filtro, there is no group-999 override here. The warehouse clause depends
    ''' only on strCveAlm being non-empty.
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
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If
        If strCveAlm <> "" Then
            If strFiltro = "" Then strFiltro = strFilAlm Else strFiltro = strFiltro & " AND " & strFilAlm
        End If
    End Sub
    ''' <summary>
    ''' Fills indexes 1 and 2 of ctrlMenu, which Autoriza_Opciones enables or disables by the same
    ''' index.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltAlm
        ctrlMenu(2) = mnuAltIns
    End Sub
    ''' <summary>
    ''' Maps each menu index to a position in the permission string: index 1 uses character 5 and
    ''' index 2 uses character 4. Indexes above 2, up to intMaxOpc, change nothing.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 5
                    Autoriza_opcion()
                Case 2
                    intAut = 4
                    Autoriza_opcion()
            End Select
        Next intJ
    End Sub
    Private Sub Autoriza_opcion()
        ' Reads the shared intJ and intAut. For example, with modOpciones "00011", positions 4 and
        ' 5 are both "1", so both menus are enabled.
        If Mid(modOpciones, intAut, 1) = "1" Then ctrlMenu(intJ).Enabled = True Else ctrlMenu(intJ).Enabled = False
    End Sub
    ''' <summary>
    ''' Opens cnnBDOpe once for the whole loop. For each position it takes the item key and unit
    ''' cost from tblCdx by row index, using davCdx only for the count. Leer_Insumo then derives
    ''' decPan and Actualiza_Costo writes it.
    ''' </summary>
    Private Sub Actualizar_Costo()
        If davCdx.Count > 0 Then
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
            For intI = 0 To davCdx.Count - 1 Step 1
                Try
                    ' The outer Try catches a failure to reach the row itself, so the loop
                    ' continues with the next position.
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    ' Failures for a single product are reported here so that the remaining
                    ' products still get their cost updated.
                    Try
                        strClaveIns = dr1("aIns")
                        decUni = dr1("aUni")
                        Leer_Insumo()
                        Actualiza_Costo()
                    Catch ex1 As Exception
                        MessageBox.Show(ex1.Message.ToString())
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
                End Try
            Next intI
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Writes decUni as OpeIns_Pco and decPan as OpeIns_Pan, plus the picker date formatted as
    ''' yyyyMMdd. It relies on the cnnBDOpe connection that Actualizar_Costo left open and on decPan
    ''' just set by Leer_Insumo.
    ''' </summary>
    Private Sub Actualiza_Costo()
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        strIns = "UPDATE OpeIns SET OpeIns_Pco = " & PreparaStr(decUni) _
              & " ,OpeIns_Pan = " & PreparaStr(decPan) _
              & " ,OpeIns_Fec = " & PreparaStr(strFechaG) _
              & " WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)

        dapIns.UpdateCommand = New SqlCommand(strIns, cnnBDOpe)
        strDatos = strIns
        Actualiza_datos2()
    End Sub
    ''' <summary>
    ''' Uses its own connection, cnnBDOpeIns2, so it can read while cnnBDOpe stays open for the
    ''' updates. Column 6 of OpeIns is the divisor for decUni.
    ''' </summary>
    Private Sub Leer_Insumo()
        'Lectura Tabla OpeIns 
        Try
            bolExisteIns = False
            cnnBDOpeIns2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns2.Open()
            strIns2 = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " _
                    & PreparaStr(strClaveIns)
            cmdIns2 = New SqlCommand(strIns2, cnnBDOpeIns2)
            dapIns2.SelectCommand = New SqlCommand(strIns2, cnnBDOpeIns2)
            darIns2 = cmdIns2.ExecuteReader
            If darIns2.HasRows Then
                If darIns2.Read Then
                    Try
                        ' A null or non-decimal value makes the divisor 1. The next line also
                        ' turns 0 into 1, so decPan = decUni / decFco never divides by zero. For
                        ' example, 120 / 12 gives 10.
                        decFco = darIns2.GetDecimal(6)
                    Catch ex5 As Exception
                        decFco = 1
                    End Try
                    If decFco = 0 Then decFco = 1
                    decPan = decUni / decFco
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns2.Dispose()
            dapIns2.Dispose()
            If darIns2 IsNot Nothing Then darIns2.Close()
            cnnBDOpeIns2.Close()
            cnnBDOpeIns2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Applies three checks in order, each able to override the result of the one before. A
    ''' non-empty result from PruebaConexion_BDCnt means no connection. An audited month deactivates
    ''' the interface. A "0" at character 10 of modVecFac turns it off manually. staCnx ends as "1"
    ''' only when all three pass, and it is published in modStaCnx, which Validar_CtaContab_Alm
    ''' reads.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        'Probando si hay conexión a la Db de Contabilidad
        If PruebaConexion_BDCnt("", "", "") <> "" Then
            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr _
                                      & "Sin conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Inactivada.  " & vbCr & modstrBDCnt)
            staCnx = "0"
            mintCnt = 0
            lblBDCnt.ForeColor = System.Drawing.Color.Red
        Else
            lblMsgBD.ForeColor = System.Drawing.Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & vbCr _
                                           & "Con conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Activada.  " _
                                          & vbCr & modstrBDCnt)
            staCnx = "1"
            mintCnt = 1
            lblBDCnt.ForeColor = System.Drawing.Color.Green
            'Revisando si el mes esta o no auditado 
            Leer_ParametrosCnt()
            ' modVecAud must have been refreshed by Leer_ParametrosCnt just before. For example,
            ' month 3 with a "1" at the third character marks the month as audited. This branch
            ' resets staCnx but leaves mintCnt at 1.
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = System.Drawing.Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr _
                                       & "Si hay conexión a la Base de Datos, " & vbCr _
                                       & "pero no se permiten movimientos porque" & vbCr _
                                       & "el mes contable está auditado.")
                ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Inactivada.  " _
                                              & vbCr & modstrBDCnt)
                staCnx = "0"
                lblBDCnt.ForeColor = System.Drawing.Color.Red
            End If
        End If
        'Revisando Parámetros de Farmacia para ver si acepta que haya Cnx
        If Mid(modVecFac, 10, 1) = "0" Then
            'Status de Conexión
            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr _
                                         & "La conexión a la Base de Datos está " & vbCr _
                                         & "inactivada en forma manual." & vbCr _
                                         & "Opción en parámetros.")
            ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Inactivada.  " _
                                          & vbCr & modstrBDCnt)
            staCnx = "0"
            mintCnt = 0
            lblBDCnt.ForeColor = System.Drawing.Color.Red
        End If
        modStaCnx = staCnx
    End Sub
    ''' <summary>
    ''' Reads the CntPrm row for strClaveCnt and takes its third column (index 2) as the audit
    ''' vector modVecAud. When no row exists, modVecAud keeps its earlier value and
    ''' bolExisteRegistro stays False.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm " _
                   & "WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex0 As Exception
                        MessageBox.Show(ex0.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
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
    ''' Checks the sending warehouse and then the destination warehouse, stopping at the first
    ''' failure with an ErrorProvider message. After each Leer_Almacen call, the code reads
    ''' bolExisteAlm, strCtaAlm and strNomAlm. An accounting account is required only when modStaCnx
    ''' is "1".
    ''' </summary>
    Private Function Validar_CtaContab_Alm() As Boolean
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " _
                & PreparaStr(txtAlm.Text)
        cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
        Leer_Almacen()
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAlm, "")
            If modStaCnx = "1" Then
                ' Len serves as a Boolean here: any non-zero length counts as having an account,
                ' and an empty string fails.
                If Len(strCtaAlm) Then
                    strCtaCnt1 = strCtaAlm
                    strNomCtaCnt1 = strNomAlm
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

        ' This is reached only when the sending warehouse passed, because every failure above
        ' returns False.
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " _
               & PreparaStr(txtAld.Text)
        cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
        Leer_Almacen()
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAld, "")
            If modStaCnx = "1" Then
                If Len(strCtaAlm) Then
                    strCtaCnt2 = strCtaAlm
                    strNomCtaCnt2 = strNomAlm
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
        ' On success, strCtaCnt1/strNomCtaCnt1 and strCtaCnt2/strNomCtaCnt2 hold the sending and
        ' destination accounts, but only when modStaCnx was "1".
        Return True
    End Function
End Class
