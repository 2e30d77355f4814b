' Keeps a stock-movement document on a form. It builds empty result sets from the vwMov view using
' a key of eighteen zeros, adds item lines to in-memory views, looks up items in OpeIns to fill
' labels, price and tax type, and writes lines into OpeMov either one at a time or in a batch
' through a data adapter. State passes between methods through form-level fields: strClave is the
' document key that ValidaCampos builds and every insert uses, strClaveIns is the item key the
' lookups read, and decTca is the exchange rate. Most methods open and close their own connection,
' but Actualiza_datos2 and Leer_Ins2 expect an already open one.
Imports System.Data.SqlClient

Partial Public Class frmAnr_PorPorcion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one line to davCdxR from the strInsR/strDesR/decCanR/strUcoR/decUniR/decExtR/strTivR
    ''' fields and sets its tax to 0. AddNew on a DataView puts the row into tblCdxR once EndEdit
    ''' commits it. aPes is not assigned here, so the column keeps its default. Calcula_totalR runs
    ''' even when adding the row failed.
    ''' </summary>
    Private Sub Registra_EnGridR()
        Dim drvLinea As DataRowView
        Try
            drvLinea = davCdxR.AddNew
            drvLinea.BeginEdit()
            drvLinea("aIns") = strInsR
            drvLinea("aTxt") = strDesR
            drvLinea("aCan") = decCanR
            drvLinea("aUco") = strUcoR
            drvLinea("aUni") = decUniR
            drvLinea("aExt") = decExtR
            drvLinea("aTiv") = strTivR
            drvLinea("aIva") = 0
            drvLinea.EndEdit()
        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        End Try
        Calcula_totalR()
    End Sub
    Private Sub Grabar_CdxR()
        Dim cmdDato As SqlCommand

        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            Dim mFecha As String = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

            cmdDato = New SqlCommand("Insert OpeMov (OpeMov_Cve,OpeMov_Ins,OpeMov_Can,OpeMov_Uni,OpeMov_Cto,OpeMov_Iva,OpeMov_Pes,OpeMov_Txt) values (@aCve,@aIns,@aCan,@aUni,@aCto,@aIva,@aPes,@aTxt)")
            cmdDato.Parameters.AddWithValue("@aCve", strClave)
            cmdDato.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmdDato.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            cmdDato.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            ' @aCto is bound to the aUni column, so the stored cost of each row equals its unit
            ' price.
            cmdDato.Parameters.Add("@aCto", SqlDbType.Decimal, 9, "aUni")
            cmdDato.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            cmdDato.Parameters.Add("@aPes", SqlDbType.Decimal, 9, "aPes")
            cmdDato.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
            cmdDato.Connection = cnnBDOpeCdx
            dapCdxR.InsertCommand = cmdDato
            ' Update runs the insert once for each added row. It needs dasCdxR built by
            ' Exhibe_DocR and rows added by Registra_EnGridR.
            dapCdxR.Update(dasCdxR, "tblCdxR")
        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            dapCdxR.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Copies the entry boxes into the R fields and writes that one line straight to OpeMov without
    ''' going through the grid.
    ''' </summary>
    Private Sub Registrar_CdxR()
        ' The item key is the type code followed by the item code, so "A" and "00123" give
        ' "A00123".
        strInsR = txtTipInsX.Text & txtInsX.Text
        ' Implicit conversion from text to Decimal. Non-numeric text throws here, and nothing in
        ' this method catches it, so the exception reaches the caller.
        decCanR = txtCanX.Text
        decUniR = txtUniX.Text
        decIvaR = 0
        decPes = 0
        strDesR = lblInsX.Text.Trim
        Grabar_InsumoEnCardex()
    End Sub
    ''' <summary>
    ''' Inserts one OpeMov row from the R fields and strClave. The INSERT has no column list, so the
    ''' eight values must match the table's column order exactly.
    ''' </summary>
    Private Sub Grabar_InsumoEnCardex()
        Try
            strDatos = "INSERT INTO OpeMov VALUES (@aCve,@aIns,@aCan,@aUni,@aCto,@aIva,@aPes,@aTxt)"
            dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
                cmdDatos.Parameters.AddWithValue("@aCve", strClave)
                cmdDatos.Parameters.AddWithValue("@aIns", strInsR)
                cmdDatos.Parameters.AddWithValue("@aCan", decCanR)
                cmdDatos.Parameters.AddWithValue("@aUni", decUniR)
                ' As in the batch path, the cost parameter repeats the unit price.
                cmdDatos.Parameters.AddWithValue("@aCto", decUniR)
                cmdDatos.Parameters.AddWithValue("@aIva", decIvaR)
                cmdDatos.Parameters.AddWithValue("@aPes", decPes)
                cmdDatos.Parameters.AddWithValue("@aTxt", strDesR)
                cmdDatos.ExecuteNonQuery()
            Catch ex As Exception
                ' VB fills the Err object inside the Catch, so Number and Description here
                ' describe the caught exception.
                MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, _
                   "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                cmdDatos.Dispose()
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the SQL text in strDatos on cnnBDOpe without opening or closing it, so the caller must
    ''' have the connection open and strDatos set.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, _
               "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Walks the view with a 1-based counter that it converts to a 0-based index. When the loop
    ''' ends, strClaveIns holds the aIns of the last row; with no rows it stays unchanged.
    ''' </summary>
    Private Sub Calcula_totalR()
        intReg = davCdxR.Count.ToString
        If intReg > 0 Then
            For intI = 1 To intReg
                strClaveIns = davCdxR.Item(intI - 1)("aIns")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Replaces aCto on each row of tblCdx with the item cost read by Leer_Costo_PorIva. The view's
    ''' Count is the bound for indexing the table's rows, so the two must hold the same number of
    ''' rows.
    ''' </summary>
    Private Sub Carga_Costo()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns")
                        Leer_Costo_PorIva()
                        ' The inner Catch skips quietly any row whose aIns cannot be read or whose
                        ' cost cannot be stored; the outer Catch shows only row-access errors.
                        dr1("aCto") = decCto
                    Catch ex As Exception
                    End Try
                Catch err As Exception
                    MessageBox.Show(err.Message.ToString)
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Multiplies aUni on every row by the exchange rate, which it refreshes first. For example,
    ''' 10.50 with a rate of 18.2500 becomes 191.625. Each call multiplies again, so running it
    ''' twice applies the rate twice.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        Tipo_de_Cambio()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns")
                        dr1("aUni") = dr1("aUni") * decTca
                    Catch ex As Exception
                    End Try
                Catch err As Exception
                    MessageBox.Show(err.Message.ToString)
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Runs the SQL text in strDatos on its own connection, opening it first and closing it in
    ''' Finally.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, _
               "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills dasCdx from vwMov for the key of eighteen zeros, then binds grdCdx to the table's
    ''' default view, which becomes davCdx, the view the other grid methods read.
    ''' </summary>
    Private Sub Exhibe_Doc()
        strClave = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            ' dasCdx has just been assigned a new DataSet, so this test passes whenever Fill
            ' succeeded.
            If Not (dasCdx Is Nothing) Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the second set, tblCdxR, the same way but binds it to no grid. davCdxR is the view
    ''' that Registra_EnGridR and Calcula_totalR use.
    ''' </summary>
    Private Sub Exhibe_DocR()
        strClave = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdxR = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)
            dapCdxR.SelectCommand = New SqlCommand(strCdxR, cnnBDOpe)
            dasCdxR = New DataSet
            dapCdxR.Fill(dasCdxR, "tblCdxR")
            datCdxR = dasCdxR.Tables("tblCdxR")
            If Not (dasCdxR Is Nothing) Then
                davCdxR = New DataView
                davCdxR = dasCdxR.Tables("tblCdxR").DefaultView
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            dapCdxR.Dispose()
            dasCdxR.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the first set into the existing dasCdx, so Exhibe_Doc must have created it first.
    ''' Clear removes the rows but keeps the schema, and Fill then adds the new rows to tblCdx.
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        strClave = StrDup(18, "0")
        Try
            dasCdx.Clear()
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwMov WHERE aCve  = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Checks the form before saving and, when it passes, builds the document key. If any check
    ''' fails, the method returns False and leaves strClave as it was.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ' CDec throws on non-numeric text, and that error is not caught here. Equal values clear
        ' the error mark, because SetError with an empty string removes it.
        If CDec(lblTotPeso.Text) <> CDec(txtRec.Text) Then
            Beep()
            ErrorProv.SetError(lblTotPeso, "No coincide el Recuperable con el peso total.")
            Return False
        Else
            ErrorProv.SetError(lblTotPeso, "")
        End If
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Este campo requiere información")
            txtFac.Focus()
            Return False
        Else
            ErrorProv.SetError(txtFac, "")
        End If
        ' For example, "E", "01", "02" and "F123" give the key "E0102F123".
        strClave = strTipoMov & txtAlm.Text.Trim & txtAld.Text.Trim & txtFac.Text.Trim
        Return True
    End Function
    ''' <summary>
    ''' Loads the defaults for the warehouse and the exchange rate.
    ''' </summary>
    Private Sub Exhibe_Parametros()
        txtAlm.Text = modAlmCom
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        Leer_Almacen()
        ' Four decimals are always shown, so 18.25 becomes "18.2500".
        txtTca.Text = Format(modTca, "###0.0000")
        ' Mid is 1-based, so this reads the sixth character of the settings string. "0" disables
        ' the exchange-rate frame and any other value enables it.
        If Mid(modVecCom, 6, 1) = "0" Then
            fraTipCam.Enabled = False
        Else
            fraTipCam.Enabled = True
        End If
        txtFac.Focus()
    End Sub
    ''' <summary>
    ''' Enables the entry controls and turns Save on only when the grid already has lines. It then
    ''' looks up the warehouse and shows the name that Leer_Almacen left in strAlmacen.
    ''' </summary>
    Private Sub Proceso_claveAlm()
        ActivarInactivar_controles(True)
        ActivarInactivar_Insumo(True)
        ActivarInactivar_BotonesInsumo(False)
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        Leer_Almacen()
        lblAlm.Text = strAlmacen
        txtTipIns.Focus()
    End Sub
    Private Sub Proceso_claveAlmD()
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAld.Text)
        Leer_Almacen()
        lblAld.Text = strAlmacen
        txtTipIns.Focus()
    End Sub
    ''' <summary>
    ''' Sets bolExisteDoc to True only when OpeDoc has a row whose key equals strClave. Only cmdDoc
    ''' is executed; the adapter command is prepared beside it.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = @Cve"
            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)
            cmdDoc.Parameters.AddWithValue("@Cve", strClave)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the item typed in the X boxes and fills its description, unit and price. The
    ''' columns are read by position from SELECT *, so they depend on OpeIns column order: 1 is the
    ''' description, 2 the unit, 4 the price and 14 the tax type.
    ''' </summary>
    Private Sub Leer_InsX()
        strNomIns = ""
        Tipo_de_Cambio()
        strClaveIns = txtTipInsX.Text & txtInsX.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", strClaveIns)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        lblInsX.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                        lblInsX.Text = ""
                    End Try
                    strNomIns = lblInsX.Text
                    Try
                        lblUniX.Text = darIns.GetString(2).Trim
                    Catch ex As Exception
                        lblUniX.Text = ""
                    End Try
                    txtUniX.Enabled = True
                    ' When the 110th settings character is "1", the price comes from
                    ' claCtoPrm.Calcular_CtoPrm. The warehouse and item key are passed through
                    ' mAlm, mCveIns and mClave, and the result is read back from mDecCtoPrm.
                    ' Otherwise the stored price column is used, with 0 when it cannot be read.
                    If Mid(modVecCom, 110, 1) = "1" Then
                        mAlm = txtAlm.Text
                        mCveIns = txtTipInsX.Text & txtInsX.Text
                        If mCveIns = "" Then mCveIns = strClaveIns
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
                    txtUniX.Text = Format(decUni, "#,##0.0000").ToString
                    Autoriza_Unitario()
                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        ' When the tax type cannot be read as a string, it falls back to "1".
                        strTiv = "1"
                    End Try
                    If Mid(modVecCom, 19, 1) = "1" Then ' Exhibe existencias por unidad
                        Exhibe_ExistenciasX()
                    End If
                    bolExisteIns = True
                Else
                    lblInsX.Text = ""
                    txtCanX.Text = ""
                    lblUniX.Text = ""
                    lblExiX.Text = ""
                    txtUniX.Text = ""
                End If
            Else
                lblInsX.Text = ""
                txtCanX.Text = ""
                lblUniX.Text = ""
                lblExiX.Text = ""
                txtUniX.Text = ""
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup for the main entry boxes, but without a price. It fills the description, unit
    ''' and tax type, and shows stock when the 19th settings character is "1".
    ''' </summary>
    Private Sub Leer_Ins()
        Tipo_de_Cambio()
        strClaveIns = txtTipIns.Text & txtIns.Text
        strNomIns = ""
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", strClaveIns)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        lblIns.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                        lblIns.Text = ""
                    End Try
                    strNomIns = lblIns.Text
                    Try
                        lblUni.Text = darIns.GetString(2).Trim
                    Catch ex As Exception
                        lblUni.Text = ""
                    End Try
                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        strTiv = "1"
                    End Try
                    If Mid(modVecCom, 19, 1) = "1" Then ' Exhibe existencias por unidad
                        Exhibe_Existencias()
                    End If
                    bolExisteIns = True
                Else
                    lblIns.Text = ""
                    txtCan.Text = ""
                    lblUni.Text = ""
                    lblExi2.Text = ""
                    txtUniX.Text = ""
                End If
            Else
                lblIns.Text = ""
                txtCan.Text = ""
                lblUni.Text = ""
                lblExi2.Text = ""
                txtUniX.Text = ""
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up strClaveIns as the caller set it and fills fields instead of controls. It uses
    ''' cnnBDOpeIns without opening or closing it, so the caller must manage that connection. When
    ''' no item matches, decCan is also reset to 0.
    ''' </summary>
    Private Sub Leer_Ins2()
        Tipo_de_Cambio()
        Try
            bolExisteIns = False
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpeIns)
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpeIns)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", strClaveIns)
            darIns = cmdIns.ExecuteReader()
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
        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the exchange rate from txtTca. Text that cannot be parsed gives 1, and any value below
    ''' 1 is raised to 1. So "" and "0.5" both give 1, while "18.25" stays 18.25.
    ''' </summary>
    Private Sub Tipo_de_Cambio()
        Try
            decTca = CDec(txtTca.Text)
        Catch ex As Exception
            decTca = 1
        End Try
        If decTca < 1 Then decTca = 1
    End Sub
    ''' <summary>
    ''' Reads the item cost from column 4 into decCto. Column 14 is read into strTabIva, and
    ''' Leer_PorIva runs on it.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()
        Try
            decCto = 0
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", strClaveIns)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        ' If no item row is found, decCto stays 0 and decPorIva is not reset and
                        ' keeps the value from the previous call.
                        decCto = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCto = 0
                    End Try
                    Try
                        strTabIva = darIns.GetString(14)
                        Leer_PorIva()
                    Catch ex As Exception
                        ' If reading the tax type or Leer_PorIva throws, the tax percentage is set
                        ' to 0.
                        decPorIva = 0
                    End Try
                End If
            End If

        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
End Class
