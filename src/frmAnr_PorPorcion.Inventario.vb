Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmAnr_PorPorcion
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    Private Sub Exhibe_Cdx3()
        ' Loads the vwStk rows of group modClaveGpo into davCdx3. Exhibe_CatalogoCompleto reuses
        ' the same adapter, dataset and view, so whichever runs last decides what davCdx3 shows.
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()

            strCdx3 = "SELECT * FROM vwStk " + _
                    "WHERE aGpo = " + PreparaStr(modClaveGpo)

            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")
            If Not dasCdx3 Is Nothing Then
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub
    Private Sub Exhibe_CatalogoCompleto()
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()

            ' Every insumo in OpeIns, with aCan and aPes as constant zero columns, so the result
            ' has the same column names the rest of the form reads.
            strCdx3 = "SELECT OpeIns_Cve AS aIns, OpeIns_Des AS aDes, 0.0000 AS aCan, 0.0000 AS aPes FROM OpeIns"

            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")
            If Not dasCdx3 Is Nothing Then
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub
    Private Sub Leer_Mov()
        Try
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()

            ' strMov must be set by the caller first, as Exhibe_Existencias and
            ' Exhibe_ExistenciasX do. The resulting datMov is the table later summed by Compute.
            dapMov.SelectCommand = New SqlCommand(strMov, cnnBDOpeMov)
            dasMov = New DataSet
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")
            If Not dasMov Is Nothing Then
                davMov = New DataView
                davMov = dasMov.Tables("tblMov").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
        End Try

    End Sub
    Private Sub Calcular_InvFisicoInicial()
        Try
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()

            ' strIni is set by Calcular_Existencias to select one row of vwIfi2 by warehouse plus
            ' insumo key.
            dapIni.SelectCommand = New SqlCommand(strIni, cnnBDOpeIni)
            dasIni = New DataSet
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")
            If Not dasIni Is Nothing Then
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapIni.Dispose()
            dasIni.Dispose()
            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
        End Try

        'Recupera Inventario al mes anterior
        Try
            ' With no row, or a null Ini, the opening inventory becomes 0.
            dr2 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = dr2("Ini")
        Catch ex As Exception
            decCanInvFisicoInicial = 0
        End Try
    End Sub
    Private Sub Calcular_InventarioMes()
        Try
            ' Reuses the row loaded by Calcular_InvFisicoInicial. If that load found nothing, dr2
            ' is Nothing, each column read below fails, and the month value is 0.
            dr2 = dasIni.Tables("tblIni").Rows(0)
        Catch ex As Exception
            dr2 = Nothing
        End Try

        ' Val turns modMesOpe into a month number, for example "03" to 3, which reads column
        ' "Mar". A value outside 1–12 matches no case and leaves decInvFisMes unchanged.
        Select Case Val(modMesOpe)
            Case 1
                Try
                    decInvFisMes = dr2("Ene")
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 2
                Try
                    decInvFisMes = dr2("Feb")
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 3
                Try
                    decInvFisMes = dr2("Mar")
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 4
                Try
                    decInvFisMes = dr2("Abr")
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 5
                Try
                    decInvFisMes = dr2("May")
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 6
                Try
                    decInvFisMes = dr2("Jun")
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 7
                Try
                    decInvFisMes = dr2("Jul")
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 8
                Try
                    decInvFisMes = dr2("Ago")
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 9
                Try
                    decInvFisMes = dr2("Sep")
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 10
                Try
                    decInvFisMes = dr2("Oct")
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 11
                Try
                    decInvFisMes = dr2("Nov")
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 12
                Try
                    decInvFisMes = dr2("Dic")
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
        End Select

    End Sub
    Private Sub Calcular_EntradasSalidas()
        Filtro_Entrada()
        Try
            ' SUM over rows matching no filter gives DBNull. Assigning it to a decimal fails,
            ' which is caught as 0.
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
        ' Movement types counted as inflows. "I" includes the entry document Grabar_Doc writes,
        ' and "M", listed among outflows in Filtro_Salida, includes its exit document.
        strFilTip = "(aTip = " + PreparaStr("C") + " OR aTip = " + PreparaStr("E") + _
            " OR aTip = " + PreparaStr("N") + " OR aTip = " + PreparaStr("R") + _
            " OR aTip = " + PreparaStr("I") + " OR aTip = " + PreparaStr("G") + ")"

        ' When modBan is 2 the warehouse filter uses the origin field. Otherwise it uses the
        ' destination field.
        If modBan = 2 Then
            strFilAlm = "(aAlo = " + PreparaStr(txtAlm.Text) + ")"
        Else
            strFilAlm = "(aAlo = " + PreparaStr(txtAld.Text) + ")"
        End If
        ' strClaveIns is the insumo last set by Calcula_total, Actualizar_Costo or a caller of the
        ' existence display.
        strFilIns = "(aIns = " + PreparaStr(strClaveIns) + ")"
        Prepara_Filtro()
    End Sub
    Private Sub Filtro_Salida()

        strFilTip = "(aTip = " + PreparaStr("F") + " OR aTip = " + PreparaStr("S") + _
            " OR aTip = " + PreparaStr("D") + " OR aTip = " + PreparaStr("T") + _
            " OR aTip = " + PreparaStr("V") + " OR aTip = " + PreparaStr("M") + _
            " OR aTip = " + PreparaStr("K") + " OR aTip = " + PreparaStr("P") + ")"

        If modBan = 2 Then
            strFilAlm = "(aAlo = " + PreparaStr(txtAlm.Text) + ")"
        Else
            strFilAlm = "(aAlo = " + PreparaStr(txtAld.Text) + ")"
        End If
        strFilIns = "(aIns = " + PreparaStr(strClaveIns) + ")"
        Prepara_Filtro()
    End Sub
    Private Sub Prepara_Filtro()
        strFiltro = ""
        ' Parts are joined with AND in the order insumo, type, warehouse. For example, an insumo
        ' filter plus the type group gives "(aIns = …) AND (aTip = … OR …)".
        If strFilIns <> "" Then strFiltro = strFilIns

        If strFilTip <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro + " AND " + strFilTip
            End If
        End If

        ' Group "999" always filters on the origin warehouse, whatever modBan is.
        If modClaveGpo = "999" Then strFilAlm = "(aAlo = " + PreparaStr(txtAlm.Text) + ")"
        ' The warehouse condition is added only when the field chosen by modBan and the group has
        ' text. With that field empty, the sums span all warehouses.
        If ((modBan = 2 OrElse modClaveGpo = "999") AndAlso txtAlm.Text <> "") OrElse _
           (modBan <> 2 AndAlso modClaveGpo <> "999" AndAlso txtAld.Text <> "") Then
            If strFiltro = "" Then
                strFiltro = strFilAlm
            Else
                strFiltro = strFiltro + " AND " + strFilAlm
            End If
        End If
    End Sub
    Private Sub Borrar_Traspaso()
        ' The document is deleted before its lines. Both statements are placed in strDatos and
        ' then Actualiza_datos is called.
        strDoc = "DELETE OpeDoc WHERE OpeDoc_Cve = " + PreparaStr(strClaveTra)
        dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
        strDatos = strDoc
        Actualiza_datos()

        strMov = "DELETE OpeMov WHERE OpeMov_Cve = " + PreparaStr(strClaveTra)
        dapMov.DeleteCommand = New SqlCommand(strMov, cnnBDOpe)
        strDatos = strMov
        Actualiza_datos()
    End Sub
    Private Sub Exhibe_ExistenciasX()
        ' Existence of strClaveIns in the origin warehouse, shown with four decimals.
        ' Exhibe_Existencias does the same for the destination and shows whole units.
        strMov = "SELECT * FROM vwMov WHERE aIns = " + PreparaStr(strClaveIns)
        Leer_Mov()
        ' This overwrites strClave, the same field Grabar_Doc uses as the document key for
        ' Grabar_Cdx. It must not run between those two steps.
        strClave = strClaveIns
        strCveAlm = txtAlm.Text
        intCveAlm = 1
        Calcular_Existencias()
        lblExiX.Text = Format(decExi, "##0.0000")
    End Sub
    Private Sub Exhibe_Existencias()
        strMov = "SELECT * FROM vwMov WHERE aIns = " + PreparaStr(strClaveIns)
        Leer_Mov()
        strClave = strClaveIns
        strCveAlm = txtAld.Text
        intCveAlm = 2
        Calcular_Existencias()
        lblExi2.Text = Format(decExi, "##0")
    End Sub
    Private Sub Calcular_Existencias()

        ' The lookup key is the warehouse code followed by the insumo code, so warehouse "01" and
        ' insumo "A00001" give "01A00001".
        strIni = "SELECT * FROM vwIfi2 WHERE aCve = " + PreparaStr(strCveAlm + strClave)
        Calcular_InvFisicoInicial()
        Calcular_EntradasSalidas2()
        decIni = decCanInvFisicoInicial
        ' Existence is opening inventory plus inflows minus outflows. For example, 10 + 5 - 3 =
        ' 12.
        decExi = decIni + decEnt - decSal

    End Sub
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
        strFilTip = "(aTip = " + PreparaStr("C") + " OR aTip = " + PreparaStr("E") + _
            " OR aTip = " + PreparaStr("N") + " OR aTip = " + PreparaStr("R") + _
            " OR aTip = " + PreparaStr("I") + " OR aTip = " + PreparaStr("G") + ")"

        ' Unlike Filtro_Entrada, the warehouse and insumo here come from strCveAlm and strClave,
        ' not from the form fields.
        strFilAlm = "(aAlo = " + PreparaStr(strCveAlm) + ")"
        strFilIns = "(aIns = " + PreparaStr(strClave) + ")"
        Prepara_Filtro2()
    End Sub
    Private Sub Filtro_Salida2()

        strFilTip = "(aTip = " + PreparaStr("F") + " OR aTip = " + PreparaStr("S") + _
            " OR aTip = " + PreparaStr("D") + " OR aTip = " + PreparaStr("T") + _
            " OR aTip = " + PreparaStr("V") + " OR aTip = " + PreparaStr("M") + _
            " OR aTip = " + PreparaStr("K") + " OR aTip = " + PreparaStr("P") + ")"

        strFilAlm = "(aAlo = " + PreparaStr(strCveAlm) + ")"
        strFilIns = "(aIns = " + PreparaStr(strClave) + ")"
        Prepara_Filtro2()
    End Sub
    Private Sub Prepara_Filtro2()
        strFiltro = ""
        If strFilIns <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro + " AND " + strFilIns
            End If
        End If

        If strFilTip <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro + " AND " + strFilTip
            End If
        End If

        ' The warehouse condition is added only when strCveAlm has text. An empty warehouse sums
        ' movements across every warehouse.
        If strCveAlm <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAlm
            Else
                strFiltro = strFiltro + " AND " + strFilAlm
            End If
        End If
    End Sub
    Private Sub Carga_controles()
        ' Menu slot 1 is the warehouse catalog entry and slot 2 is the insumo catalog entry.
        ' Autoriza_Opciones indexes these slots by intJ.
        ctrlMenu(1) = mnuAltAlm
        ctrlMenu(2) = mnuAltIns
    End Sub
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1 'cbo28- Catalogos
                    ' Slot 1 is enabled by character 5 of modOptions and slot 2 by character 4.
                    ' intJ is a shared field, and Autoriza_opcion reads it to pick the menu item.
                    intAut = 5
                    Autoriza_opcion() 'stk- Almacenes
                Case 2
                    intAut = 4
                    Autoriza_opcion() 'stk- Insumos
            End Select
        Next
    End Sub
    Private Sub Autoriza_opcion()
        ' Only "1" enables the item. Any other character, or a position past the end of
        ' modOpciones, disables it.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    Private Sub Actualizar_Costo()
        If davCdx.Count > 0 Then
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

            For intI = 0 To davCdx.Count - 1
                Try
                    ' Rows are read by position from tblCdx, not through davCdx. This relies on
                    ' the view and the table listing rows in the same order.
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns")
                        decUni = dr1("aUni") 'Costo Unitario

                        Leer_Insumo()
                        ' The cost is written only when Leer_Insumo found the insumo. Its decPan
                        ' is computed from the decUni just read.
                        If bolExisteIns Then Actualiza_Costo()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End If
    End Sub
    Private Sub Actualiza_Costo()
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        ' Sets the insumo's unit cost to aUni, its second price to decPan, and its date to the
        ' document date.
        strIns = "UPDATE OpeIns SET OpeIns_Pco = " + PreparaStr(decUni) + " ," + _
                                    "OpeIns_Pan = " + PreparaStr(decPan) + " ," + _
                                    "OpeIns_Fec = " + PreparaStr(strFechaG) + _
                                    " WHERE OpeIns_Cve = " + PreparaStr(strClaveIns)
        dapIns.UpdateCommand = New SqlCommand(strIns, cnnBDOpe)
        strDatos = strIns
        Actualiza_datos2()

    End Sub
    Private Sub Leer_Insumo()
        Try
            bolExisteIns = False
            cnnBDOpeIns2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns2.Open()
            strIns2 = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " + PreparaStr(strClaveIns)

            cmdIns2 = New SqlCommand(strIns2, cnnBDOpeIns2)
            dapIns2.SelectCommand = New SqlCommand(strIns2, cnnBDOpeIns2)
            darIns2 = cmdIns2.ExecuteReader
            If darIns2.HasRows Then
                If darIns2.Read Then
                    Try
                        ' Reads the seventh column of OpeIns, ordinal 6, as a conversion factor. A
                        ' null or non-decimal value falls back to 1.
                        decFco = darIns2.GetDecimal(6)
                    Catch ex As Exception
                        decFco = 1
                    End Try
                    If decFco = 0 Then decFco = 1
                    ' decPan is the unit cost divided by the factor, so 120 with factor 4 gives
                    ' 30. A zero factor is treated as 1, which avoids dividing by zero and leaves
                    ' decPan equal to decUni.
                    decPan = decUni / decFco
                    bolExisteIns = True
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
#End Region

#Region "Conexión a Contabilidad"
    Private Sub Conexion_a_Contabilidad()
        'Verificar que exista conexión a la Base de Datos
        If PruebaConexion_BDCnt("", "", "") <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " + modstrBDCnt + " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + _
                                "Sin conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Inactivada.  " + Chr(13) + _
                                modstrBDCnt)
            staCnx = "0"
            mintCnt = 0
            lblBDCnt.ForeColor = Color.Red
        Else
            lblMsgBD.ForeColor = Color.Green
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " + modstrBDCnt + " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." + Chr(13) + _
                                "Con conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Activada.  " + Chr(13) + _
                                modstrBDCnt)
            staCnx = "1"
            mintCnt = 1
            lblBDCnt.ForeColor = Color.Green

            'Leer parámetros de conexión a Contabilidad
            '------------------------------------
            Leer_ParametrosCnt()

            'Verificar que el mes no esté Auditado en Contabilidad
            '-----------------------------------------------------
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " + modstrBDCnt + " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + _
                                    "Si hay conexión a la Base de Datos, " + Chr(13) + _
                                    "pero no se permiten movimientos porque" + Chr(13) + _
                                    "el mes contable está auditado.")
                ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Inactivada.  " + Chr(13) + _
                                    modstrBDCnt)
                lblBDCnt.ForeColor = Color.Red
                staCnx = "0"
            End If
        End If

        'Verificar que no esté desconectado de la Base de Datos
        '------------------------------------------------------
        If Mid(modVecFac, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " + modstrBDCnt + " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + _
                                "La conexión a la Base de Datos está " + Chr(13) + _
                                "inactivada en forma manual." + Chr(13) + _
                                "Opción en parámetros.")
            ToolTip1.SetToolTip(PictureBox2, "Conexión a Contabilidad Inactivada.  " + Chr(13) + _
                                modstrBDCnt)
            staCnx = "0"
            mintCnt = 0
            lblBDCnt.ForeColor = Color.Red
        End If

        ' staCnx ends as "1" only if the test succeeded, the month is not audited and the manual
        ' switch is on. Proceso_Grabar and Finalizar_grabar read staCnx.
        modStaCnx = staCnx
    End Sub
#End Region


End Class
