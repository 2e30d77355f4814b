Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Partial Public Class frmAnr_ProdRen
    Inherits System.Windows.Forms.Form


#Region " Actualiza Datos "
    Private Sub Actualizar_Poliza()
        Asignar_StrCon()
        Try
            ' Rewrites the description of the existing entry keyed by strClavePol with the concept
            ' text just built by Asignar_StrCon; the statement reaches Actualiza_DatosCnt through
            ' strDatos on the cnnBDCnt connection.
            strCnt5 = "UPDATE CntCdx SET CntCdx_Des = " & PreparaStr(strCon) & " WHERE CntCdx_Clave = " & PreparaStr(strClavePol)
            dapCnt5.UpdateCommand = New SqlCommand(strCnt5, cnnBDCnt)
            strDatos = strCnt5
            Actualiza_DatosCnt()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCnt5.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the transfer concept from the origin and destination warehouse codes and names, both
    ''' folios and today's short date. Validar_CtaContab_Alm must run first so that modAloDes and
    ''' modAldDes hold the current names.
    ''' </summary>
    Private Sub Asignar_StrCon()
        strCon = "AR 3 Pdr - TRASPASO DEL ALMACEN " & modAlo & " " & modAloDes & " AL " & modAld & " " & modAldDes & "   FOLIO " _
        & strFolio & "  " & Today.Date.ToShortDateString & "  Folio Pdr " & strFol
        ' The concept is cut to its first 150 characters. For example, a 180-character text keeps
        ' characters 1 to 150 and drops the last 30.
        If Len(strCon) > 150 Then
            strCon = Mid(strCon, 1, 150)
        End If
    End Sub
    Private Sub Registrar_DocumentoRen()
        strIns = lblIns.Text
        Try
            ' Unit cost is total cost divided by received quantity. For example, 300 / 12 = 25. A
            ' zero quantity raises a division error and non-numeric text fails the conversion, and
            ' both cases store 0 instead of stopping the save.
            decUnit = CDec(lblTot.Text) / CDec(txtRec.Text)
        Catch ex As Exception
            decUnit = 0
        End Try
        strFechaG = Format(Today.Date, "yyyyMMdd").ToString
        ' Loads the weights, quantity, unit cost and shrink values from the form. This must happen
        ' before the SQL below is built, because that SQL reads them.
        Asigna_Valores()
        modInsumoX = strIns
        ' Leer_Ins receives the item key through modInsumoX and may replace it, so strIns is read
        ' back afterwards. strNomIns, which is used in both statements, is expected to be set by
        ' this lookup.
        Leer_Ins()
        strIns = modInsumoX
        Try
            ' bolExisteDoc chooses between updating the row for strFolio and inserting a new one.
            If bolExisteDoc = True Then
                strCompras = "UPDATE OpeRen SET OpeRen_Fec = " & PreparaStr(strFechaG) & " ,OpeRen_Ins = " & PreparaStr(strIns) & " ,OpeRen_Des = " & PreparaStr(strNomIns) & " ,OpeRen_Unid = " & PreparaStr("KILO") & " ,OpeRen_Cant = " & PreparaStr(decTotPesoX) & " ,OpeRen_Unit = " & PreparaStr(decUnit) & " ,OpeRen_CantRec = " & PreparaStr(decCanx) & " ,OpeRen_Unir = " & PreparaStr(strUni) & " ,OpeRen_UnitRec = " & PreparaStr(decUniX) & " ,OpeRen_Mer = " & PreparaStr(decMerX) & " ,OpeRen_PorMer = " & PreparaStr(decPorMerX) & " ,OpeRen_Alo = " & PreparaStr(modAlo) & " ,OpeRen_Ald = " & PreparaStr(modAld) & " WHERE OpeRen_Fol = " & PreparaStr(strFolio)
                dapCompras.UpdateCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
            Else
                ' The INSERT lists no column names, so its values must stay in the exact column
                ' order of OpeRen. The last value, strTipRen, is written only here and is never
                ' changed by the UPDATE branch.
                strCompras = "INSERT INTO OpeRen VALUES (" & PreparaStr(strFolio) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strIns) & "," & PreparaStr(strNomIns) & "," & PreparaStr("KILO") & "," & PreparaStr(decTotPesoX) & "," & PreparaStr(decUnit) & "," & PreparaStr(decCanx) & "," & PreparaStr(strUni) & "," & PreparaStr(decUniX) & "," & PreparaStr(decMerX) & "," & PreparaStr(decPorMerX) & "," & PreparaStr(modAlo) & "," & PreparaStr(modAld) & "," & PreparaStr(strTipRen) & ")"
                dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            dapCompras.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Each form value is converted in its own Try, so a blank or non-numeric label sets only that
    ''' one value to 0 and the rest still convert.
    ''' </summary>
    Private Sub Asigna_Valores()
        Try
            decTotPesoX = lblRec.Text
        Catch ex As Exception
            decTotPesoX = 0
        End Try
        Try
            decCanx = txtCan.Text
        Catch ex As Exception
            decCanx = 0
        End Try
        Try
            decUniX = lblCtoPorUni.Text
        Catch ex As Exception
            decUniX = 0
        End Try
        Try
            decMerX = lblMerma.Text
        Catch ex As Exception
            decMerX = 0
        End Try
        Try
            decPorMerX = lblPorc.Text
        Catch ex As Exception
            decPorMerX = 0
        End Try
    End Sub


#End Region


#Region " Registrar Documento de Cargo "


    Private Sub Registrar_Documento()
        strFechaG = Format(Today.Date, "yyyyMMdd").ToString
        ' Converting today's date to its short-date text and back gives the same yyyyMMdd text as
        ' strFechaG. It fills a separate date column in the INSERT.
        strFechaG2 = Format(CDate(Today.Date.ToShortDateString), "yyyyMMdd").ToString
        Try
            ' An existing document keyed by strClave gets its header fields overwritten. Otherwise
            ' a full row is inserted with constants and strVac placeholders for the columns this
            ' screen does not use.
            If bolExisteDoc = True Then
                strCompras = "UPDATE OpeDoc SET OpeDoc_Tip = " & PreparaStr(strTip) & " ,OpeDoc_Num = " & PreparaStr(strNumCliente) & " ,OpeDoc_Fac = " & PreparaStr(strFolio) & " ,OpeDoc_Nom = " & PreparaStr(strNomCliente) & " ,OpeDoc_Alo = " & PreparaStr(strAlo) & " ,OpeDoc_Ald = " & PreparaStr(strAld) & " ,OpeDoc_Fec = " & PreparaStr(strFechaG) & " ,OpeDoc_Dsc = " & PreparaStr(0) & " ,OpeDoc_Tca = " & PreparaStr(decTca) & " ,OpeDoc_Ies = " & PreparaStr(0) & " ,OpeDoc_Piv = " & PreparaStr(decPiv) & " ,OpeDoc_Iva = " & PreparaStr(decIva) & " ,OpeDoc_Mon = " & PreparaStr(strMon) & " ,OpeDoc_Ped = " & PreparaStr("") & " ,OpeDoc_Pol = " & PreparaStr(strClavePol.Trim) & " WHERE OpeDoc_Cve = " & PreparaStr(strClave)
                dapCompras.UpdateCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
            Else
                ' The values are positional and must match the column order of OpeDoc exactly.
                ' Adding or reordering a column in the table shifts every value after it.
                ' decTotCto is stored near the end of the row.
                strCompras = "INSERT INTO OpeDoc VALUES (" & PreparaStr(strClave) & "," & PreparaStr(strTip) & "," & PreparaStr(strNumCliente) & "," & PreparaStr(strFolio) & "," & PreparaStr(strNomCliente) & "," & PreparaStr(strAlo) & "," & PreparaStr(strAld) & "," & PreparaStr(strFechaG) & "," & PreparaStr(0) & "," & PreparaStr(decTca) & "," & PreparaStr(0) & "," & PreparaStr(decPiv) & "," & PreparaStr(decIva) & "," & PreparaStr(strMon) & "," & PreparaStr("") & "," & PreparaStr(strFechaG2) & "," & PreparaStr("") & "," & PreparaStr("0") & "," & PreparaStr(strClavePol.Trim) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("0000") & "," & PreparaStr("0") & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr(0) & "," & PreparaStr(1) & "," & PreparaStr(Format(Today.Date, "yyyyMMdd").ToString) & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr(strVac) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr(mNumSuc) & "," & PreparaStr("0") & "," & PreparaStr("0") & "," & PreparaStr("") & "," & PreparaStr(Format(Today.Date, "yyyyMMdd").ToString) & "," & PreparaStr(decTotCto) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("0") & "," & PreparaStr(0) & ")"
                dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
            End If
        Catch ex As Exception
            ' Err() still holds the exception caught here, so its number and description describe
            ' this failure.
            MessageBox.Show("Error al grabar cliente: " & Err().Number & " " & Err().Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCompras.Dispose()
        End Try
    End Sub
#End Region


#Region "Registrar Movimientos de Cardex "
    Private Sub Grabar_Cdx()
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            Dim cmdInsert As New SqlClient.SqlCommand("Insert OpeMov (OpeMov_Cve,OpeMov_Ins,OpeMov_Can,OpeMov_Uni,OpeMov_Cto,OpeMov_Iva,OpeMov_Pes,OpeMov_Txt) values (@aCve,@aIns,@aCan,@aUni,@aCto,@aIva,@aPes,@aTxt)")
            ' The document key is the same for every row and comes from strClave. A Nothing key is
            ' sent as an empty string.
            cmdInsert.Parameters.AddWithValue("@aCve", If(strClave, ""))
            ' The third argument is the parameter size and the fourth is the source column in
            ' tblCdx that supplies the value for each row.
            cmdInsert.Parameters.Add("@aIns", SqlDbType.[Char], 6, "aIns")
            cmdInsert.Parameters.Add("@aCan", SqlDbType.[Decimal], 9, "aCan")
            cmdInsert.Parameters.Add("@aUni", SqlDbType.[Decimal], 9, "aUni")
            cmdInsert.Parameters.Add("@aCto", SqlDbType.[Decimal], 9, "aUni")
            cmdInsert.Parameters.Add("@aIva", SqlDbType.[Decimal], 9, "aIva")
            cmdInsert.Parameters.Add("@aPes", SqlDbType.[Decimal], 9, "aPes")
            cmdInsert.Parameters.Add("@aTxt", SqlDbType.[Char], 250, "aTxt")
            cmdInsert.Connection = cnnBDOpeCdx
            dapCdx.InsertCommand = cmdInsert
            dapCdx.Update(dasCdx, "tblCdx")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The Finally block always closes and disposes the connection, whether the update
            ' succeeded or failed, so each call starts from a fresh ConnectionString and Open.
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Copies the item, quantity and unit cost from the form into the fields Grabar_InsumoEnCardex
    ''' reads, with VAT and weight fixed at 0. There is no Try here, so non-numeric text in the
    ''' quantity or cost throws to the caller.
    ''' </summary>
    Private Sub Registrar_CdxR()
        strInsR = lblIns.Text
        decCanR = txtCan.Text
        decUniR = lblCtoPorUni.Text
        decIvaR = 0
        decPes = 0
        strDesR = strNomIns
        Grabar_InsumoEnCardex()
    End Sub
    Private Sub Grabar_InsumoEnCardex()
        Try
            ' Positional values for OpeMov, in this order: key, item, quantity, unit cost, cost,
            ' VAT, weight and text. decUniR fills both the unit-cost and the cost columns.
            strDatos = "INSERT INTO OpeMov VALUES (" & PreparaStr(strClave) & "," & PreparaStr(strInsR) & "," & PreparaStr(decCanR) & "," & PreparaStr(decUniR) & "," & PreparaStr(decUniR) & "," & PreparaStr(decIvaR) & "," & PreparaStr(decPes) & "," & PreparaStr(strDesR) & ")"
            dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Actualiza Costo"
    Private Sub Actualizar_Costo()
        ' Runs only when the davCdx view has rows. cnnBDOpe is opened here because
        ' Actualiza_datos2 executes on it without opening it.
        If davCdx.Count > 0 Then
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strFechaG = Format(Today.Date, "yyyyMMdd").ToString
            strClaveIns = lblIns.Text
            Try
                decUni = lblCtoPorUni.Text
            Catch ex As Exception
                decUni = 0
            End Try
            ' Leer_Insumo must run before Actualiza_Costo, because it computes decPan from decUni,
            ' which was set just above.
            Leer_Insumo()
            Actualiza_Costo()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End If
    End Sub
    Private Sub Actualiza_Costo()
        strFechaG = Format(Today.Date, "yyyyMMdd").ToString
        ' Stores the new unit cost in Pco, the cost divided by the conversion factor in Pan, and
        ' today's date in Fec for item strClaveIns.
        strIns = "UPDATE OpeIns SET OpeIns_Pco = " & PreparaStr(decUni) & " ,OpeIns_Pan = " & PreparaStr(decPan) & " ,OpeIns_Fec = " & PreparaStr(strFechaG) & " WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
        dapIns.UpdateCommand = New SqlCommand(strIns, cnnBDOpe)
        strDatos = strIns
        Actualiza_datos2()
    End Sub
    ''' <summary>
    ''' Reads the item on its own connection, so cnnBDOpe stays free for the update that follows. If
    ''' no row is found, decPan keeps whatever value it held before.
    ''' </summary>
    Private Sub Leer_Insumo()
        Try
            bolExisteIns = False
            cnnBDOpeIns2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns2.Open()
            strIns2 = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns2 = New SqlCommand(strIns2, cnnBDOpeIns2)
            dapIns2.SelectCommand = New SqlCommand(strIns2, cnnBDOpeIns2)
            darIns2 = cmdIns2.ExecuteReader
            If darIns2.HasRows = True Then
                If darIns2.Read() Then
                    Try
                        ' Column ordinal 6 (the seventh column of OpeIns) is read as the
                        ' conversion factor. A NULL or non-decimal value raises an error and falls
                        ' back to 1.
                        decFco = darIns2.GetDecimal(6)
                    Catch ex As Exception
                        decFco = 1
                    End Try
                    If decFco = 0 Then
                        decFco = 1
                    End If
                    ' A zero factor is forced to 1 above so this division cannot fail. For
                    ' example, 120 / 12 gives 10, and 120 with a factor of 0 gives 120.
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
    ''' Executes whatever SQL is in strDatos on cnnBDOpe, which the caller must already have opened.
    ''' Errors are shown in a message box and not rethrown.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err().Number & " " & Err().Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
#End Region


#Region "Calcula Precio Total en Letra"

    ''' <summary>
    ''' Turns decTotCto into words in the currency selected by "P". The text comes back through
    ''' Clase_StrImporte and is stored in modImptxt with the " M.N.)" suffix added.
    ''' </summary>
    Private Sub Calcula_TotalExt()
        claImpTxt.Clase_DblImporte = decTotCto
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        modImptxt = modImptxt & " M.N.)"
    End Sub

#End Region

#Region "Poliza Contable"
    ''' <summary>
    ''' Checks the origin warehouse and then the destination. It returns False at the first failure,
    ''' so the destination is not checked when the origin fails. Leer_Almacen gets the key through
    ''' strAlmX and reports back through bolExisteAlm, strNomAlm, strCtaAlm and strNomCtaAlm.
    ''' </summary>
    Private Function Validar_CtaContab_Alm() As Boolean
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(modAlo)
        cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
        strAlmX = modAlo
        Leer_Almacen()
        ' The name is copied before the existence check, so it is updated even when validation
        ' then fails.
        modAloDes = strNomAlm
        If bolExisteAlm = True Then
            ' Accounts are required and copied only when modStaCnx is "1". Otherwise strCtaCnt1
            ' keeps whatever value it held before.
            If modStaCnx = "1" Then
                If Len(strCtaAlm) = 0 Then
                    Beep()
                    MessageBox.Show("El almacén " & modAlo & " que envia no tiene asignada cuenta contable ", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                Else
                    strCtaCnt1 = strCtaAlm
                    strNomCtaCnt1 = strNomCtaAlm
                End If
            End If
        Else
            Beep()
            MessageBox.Show("No existe el almacén " & modAlo & " que envia", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(modAld)
        cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
        strAlmX = modAld
        Leer_Almacen()
        modAldDes = strNomAlm
        If bolExisteAlm = True Then
            ' Same rule for the destination warehouse: its account is required and copied into
            ' strCtaCnt2 only when modStaCnx is "1".
            If modStaCnx = "1" Then
                If Len(strCtaAlm) = 0 Then
                    Beep()
                    MessageBox.Show("El almacén " & modAld & " desino no tiene asignada cuenta contable", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                Else
                    strCtaCnt2 = strCtaAlm
                    strNomCtaCnt2 = strNomCtaAlm
                End If
            End If
        Else
            Beep()
            MessageBox.Show("El almacén " & modAld & " destino no existe", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Builds the two-line accounting entry for the transfer from the accounts chosen in
    ''' Validar_CtaContab_Alm. Registra_EnGrid2 is handed the strCta, strNom, decDeb and decHab
    ''' values set just before each call.
    ''' </summary>
    Private Sub Crear_PolizaContab()
        Carga_FormatoGrid2()
        bolNuevoCdx = True
        modConcContab = ""
        Asignar_StrCon()
        strRef = ""
        ' The first line debits the destination warehouse account for the total. It is added even
        ' when the total is 0.
        strCta = strCtaCnt2
        strNom = strNomCtaCnt2
        decHab = 0
        Try
            decDeb = lblTot.Text
        Catch ex As Exception
            decDeb = 0
        End Try
        Registra_EnGrid2()
        decDebe = decDeb
        ' The second line credits the origin warehouse account for the same total. For example, a
        ' total of 1500 debits 1500 to the destination and credits 1500 to the origin.
        strCta = strCtaCnt1
        strNom = strNomCtaCnt1
        decDeb = 0
        Try
            decHab = lblTot.Text
        Catch ex As Exception
            decHab = 0
        End Try
        ' The credit line is added, and decHaber set, only for a positive total. A zero or
        ' unreadable total leaves only the debit line and decHaber unchanged.
        If decHab > 0 Then
            Registra_EnGrid2()
            decHaber = decHab
        End If
    End Sub
#End Region

End Class
