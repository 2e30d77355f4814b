' Loads documents and their lines from the operations database into this form's controls and
' grids. Exhibe_Docs fills grdDoc from vwDoc, Carga_Subtotal then writes each row's aSub and aTot
' from sums over vwMov, and Ejecuta_Filtro narrows that same view, davDoc, from the search
' controls. For one document key held in strClave, Leer_Factura reads the OpeDoc row into the
' header controls and, depending on the document type, runs the party lookup (Leer_Cli, which
' calls Leer_Ciudad) and the warehouse lookup, while Leer_Cdx shows the document's vwMov lines in
' grdCdx. All routines share form-level connections, commands, adapters and string fields, so a
' caller reads its results from fields that the called routine has just set.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Management

Partial Public Class frmAnr_ConsultarDocs2
    Inherits System.Windows.Forms.Form

#Region "Rutinas y funciones Propias"

    ''' <summary>
    ''' Looks up the customer whose key is in txtPrv and copies its columns, by position, into the
    ''' mod and mCli fields. Each column has its own Try, so a null or non-string value blanks only
    ''' that field and the remaining columns are still read. bolExistePrv is True only when a row
    ''' was read to the end.
    ''' </summary>
    Private Sub Leer_Cli()
        Try
            bolExistePrv = False
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strProveedores = "SELECT * FROM OpeCli" & _
                          " WHERE OpeCli_Cve = @Cve"
            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpePrv)
            ' The adapter gets a twin command with the same parameter, but only cmdProveedores is
            ' executed here.
            cmdProveedores.Parameters.AddWithValue("@Cve", txtPrv.Text.Trim)
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, _
                                                      cnnBDOpePrv)
            dapProveedores.SelectCommand.Parameters.AddWithValue("@Cve", txtPrv.Text.Trim)
            ' This reader stays open while Leer_Ciudad runs, which is why Leer_Ciudad works on its
            ' own connection, cnnBDOpeCiu, and not on cnnBDOpePrv.
            darProveedores = cmdProveedores.ExecuteReader
            If darProveedores.HasRows Then
                If darProveedores.Read Then
                    Try
                        modRfc = darProveedores.GetString(1).Trim
                    Catch ex As Exception
                        modRfc = ""
                    End Try
                    mCliRfc = modRfc
                    Try
                        lblDom.Text = darProveedores.GetString(3).Trim
                    Catch ex As Exception
                        lblDom.Text = ""
                    End Try
                    ' lblDom only serves as a buffer: its text is kept in modDom and mCliDom and
                    ' then cleared.
                    modDom = lblDom.Text.Trim
                    mCliDom = modDom
                    lblDom.Text = ""
                    Try
                        mCliNum = darProveedores.GetString(26).Trim
                    Catch ex As Exception
                        mCliNum = ""
                    End Try
                    Try
                        modCol = darProveedores.GetString(4).Trim
                    Catch ex As Exception
                        modCol = ""
                    End Try
                    mCliCol = modCol
                    Try
                        strCiu = darProveedores.GetString(5).Trim
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    ' strCiu must hold the city key before this call. Leer_Ciudad leaves the city
                    ' name in lblCiu and the state in strEdo.
                    Call Leer_Ciudad()
                    ' City "CityA" and state "StateB" give "CityA, StateB". When no city matches,
                    ' both parts are empty, and after Trim modCiu holds just ",".
                    lblCiu.Text = lblCiu.Text.Trim & ", " & strEdo
                    modCiu = lblCiu.Text.Trim
                    mCliCiu = modCiu
                    lblCiu.Text = ""
                    Try
                        modCp = darProveedores.GetString(6).Trim
                    Catch ex As Exception
                        modCp = ""
                    End Try
                    mCliCp = modCp
                    Try
                        modFol = darProveedores.GetString(10).Trim
                    Catch ex As Exception
                        modFol = ""
                    End Try
                    mCliFol = modFol
                    Try
                        ModCurp = darProveedores.GetString(11).Trim
                    Catch ex As Exception
                        ModCurp = ""
                    End Try
                    mCliCurp = ModCurp
                    Try
                        mCliMun = darProveedores.GetString(27).Trim
                    Catch ex As Exception
                        mCliMun = ""
                    End Try
                    bolExistePrv = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The Finally block runs after success or error, and it closes the reader before its
            ' connection.
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            If darProveedores IsNot Nothing Then darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the city whose key is in strCiu. Column 1 (the name) goes into lblCiu and column 2
    ''' (the state) into strEdo and mCliEdo. lblCiu is cleared first, so a failed or empty lookup
    ''' never leaves the previous city's name behind.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            bolExisteCiu = False
            lblCiu.Text = ""
            strEdo = ""
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu" & _
                          " WHERE OpeCiu_Cve = @Cve"
            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)
            cmdCiudades.Parameters.AddWithValue("@Cve", strCiu)
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, _
                                                      cnnBDOpeCiu)
            dapCiudades.SelectCommand.Parameters.AddWithValue("@Cve", strCiu)
            darCiudades = cmdCiudades.ExecuteReader
            If darCiudades.HasRows Then
                If darCiudades.Read Then

                    Try
                        lblCiu.Text = darCiudades.GetString(1).Trim
                    Catch ex As Exception
                        lblCiu.Text = ""
                    End Try
                    Try
                        strEdo = darCiudades.GetString(2).Trim
                    Catch ex As Exception
                        strEdo = ""
                    End Try
                    ' strEdo is reset before the query. When no city matches, it stays empty,
                    ' and Leer_Cli appends that empty value.
                    mCliEdo = strEdo
                    ' bolExisteCiu becomes True only after a row was actually read.
                    bolExisteCiu = True
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the OpeDoc row whose key is strClave and fills the header controls. The type code in
    ''' column 2 (strTip) decides the type title, which party lookup runs and how the warehouse
    ''' labels are shown. Missing values fall back to empty text, today's date, 1 or 0.
    ''' </summary>
    Private Sub Leer_Factura()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strDoc = "SELECT * FROM OpeDoc" & _
                          " WHERE OpeDoc_Cve = @Cve"
            cmdDoc = New SqlCommand(strDoc, cnnBDOpe)
            cmdDoc.Parameters.AddWithValue("@Cve", strClave)
            dapDoc.SelectCommand = New SqlCommand(strDoc, _
                                                      cnnBDOpe)
            dapDoc.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then

                    Try
                        strTip = darDoc.GetString(2).Trim
                        ' cmbTip shows strTitTip after Define_TipoDoc has run on the strTip just
                        ' read.
                        Define_TipoDoc()
                        cmbTip.Text = strTitTip
                    Catch ex As Exception
                        cmbTip.Text = ""
                    End Try

                    ' A null in column 5 leaves the name blank, and the later fields are still
                    ' read.
                    Try
                        lblPrv.Text = darDoc.GetString(5)
                    Catch ex As Exception
                        lblPrv.Text = ""
                    End Try
                    Try
                        ' txtPrv must be filled before the lookup, because Leer_Cli takes its key
                        ' from txtPrv.
                        txtPrv.Text = darDoc.GetString(3).Trim
                        Select Case strTip
                            Case "C", "E", "D", "R", "I", "G"
                                Call Leer_Prv()
                            Case "F", "S", "N", "T", "V", "M", "K", "P"
                                Call Leer_Cli()
                        End Select
                    Catch ex As Exception
                        txtPrv.Text = ""
                    End Try

                    Try
                        txtFac.Text = darDoc.GetString(4).Trim
                    Catch ex As Exception
                        txtFac.Text = ""
                    End Try

                    Try
                        ' Leer_Almacen is called with strNumAlm set, and the name it leaves in
                        ' strNomAlm is shown next to the number.
                        strNumAlm = darDoc.GetString(6).Trim
                        Call Leer_Almacen()
                        txtAlm.Text = strNumAlm
                        lblAlm.Text = strNomAlm.Trim
                    Catch ex As Exception
                        txtAlm.Text = ""
                        lblAlm.Text = ""
                    End Try

                    ' Type T shows column 7 as the second warehouse in lblAld and keeps column 6
                    ' in txtAlm. Type R swaps them: txtAlm gets column 7 and lblAld gets column 6.
                    ' Every other type hides and clears the three second-warehouse labels.
                    Select Case strTip
                        Case "T"
                            lblAlmDes.Visible = True
                            lblAld.Visible = True
                            lblAldDes.Visible = True
                            Try
                                strNumAlm = darDoc.GetString(7).Trim
                                Call Leer_Almacen()
                                lblAld.Text = strNumAlm
                                lblAldDes.Text = strNomAlm.Trim
                            Catch ex As Exception
                                lblAld.Text = ""
                                lblAldDes.Text = ""
                            End Try
                        Case "R"
                            Try
                                strNumAlm = darDoc.GetString(7).Trim
                                Call Leer_Almacen()
                                txtAlm.Text = strNumAlm
                                lblAlm.Text = strNomAlm.Trim
                            Catch ex As Exception
                                txtAlm.Text = ""
                                lblAlm.Text = ""
                            End Try
                            lblAlmDes.Visible = True
                            lblAld.Visible = True
                            lblAldDes.Visible = True
                            Try
                                strNumAlm = darDoc.GetString(6).Trim
                                Call Leer_Almacen()
                                lblAld.Text = strNumAlm
                                lblAldDes.Text = strNomAlm.Trim
                            Catch ex As Exception
                                lblAld.Text = ""
                                lblAldDes.Text = ""
                            End Try
                        Case Else
                            lblAlmDes.Visible = False
                            lblAld.Visible = False
                            lblAldDes.Visible = False
                            lblAld.Text = ""
                            lblAldDes.Text = ""
                    End Select
                End If

                ' A null or unreadable date falls back to today.
                Try
                    dtpFec.Text = darDoc.GetDateTime(8).ToShortDateString
                Catch ex As Exception
                    dtpFec.Text = Today.ToShortDateString
                End Try
                Try
                    txtTca.Text = darDoc.GetDecimal(10)
                Catch ex As Exception
                    txtTca.Text = "1"
                End Try
                ' A null rate gives "1", and any rate below 1 is raised to 1. For example, 0.5
                ' becomes "1.0000" and 20.5 becomes "20.5000". Because decTca is never below 1,
                ' the division further down cannot divide by zero.
                decTca = CDec(txtTca.Text)
                If decTca < 1 Then
                    decTca = 1
                End If
                txtTca.Text = Format(decTca, "###0.0000")
                Try
                    lblIva.Text = darDoc.GetDecimal(12)
                Catch ex As Exception
                    lblIva.Text = "0"
                End Try
                lblIva.Text = Format(CDec(lblIva.Text), "###0.0000")
                ' fraMon is enabled only while the currency buttons are set, and it is locked
                ' again right after. Column 14 equal to "0" selects radP, any other value selects
                ' radD, and a null selects radP.
                fraMon.Enabled = True
                Try
                    strMon = darDoc.GetString(14)
                    If strMon = "0" Then
                        radP.Checked = True
                    Else
                        radD.Checked = True
                    End If
                Catch ex As Exception
                    radP.Checked = True
                End Try
                fraMon.Enabled = False
                Try
                    txtIva.Text = darDoc.GetDecimal(13)
                Catch ex As Exception
                    txtIva.Text = "0"
                End Try
                decTotIva = CDec(txtIva.Text)
                ' When radD is checked, the stored tax is divided by the exchange rate. For
                ' example, 200 with a rate of 20 gives 10, shown as "10.00".
                If radD.Checked = True Then
                    decTotIva = decTotIva / decTca
                End If
                txtIva.Text = Format(decTotIva, "#,##0.00")

                Try
                    txtPed.Text = darDoc.GetString(15)
                Catch ex As Exception
                    txtPed.Text = ""
                End Try
                Try
                    dtpFei.Text = darDoc.GetDateTime(16).ToShortDateString
                Catch ex As Exception
                    dtpFei.Text = Today.ToShortDateString
                End Try
                ' The expiry date picker always starts out equal to the date read from column 16.
                dtpFecCad.Text = dtpFei.Text
                Try
                    txtAdu.Text = darDoc.GetString(17)
                Catch ex As Exception
                    txtAdu.Text = ""
                End Try
                Try
                    txtTabIva.Text = darDoc.GetString(18)
                Catch ex As Exception
                    txtTabIva.Text = ""
                End Try
                Try
                    lblPol.Text = darDoc.GetString(19)
                Catch ex As Exception
                    lblPol.Text = ""
                End Try
                ' modClavePol takes the text from the label, so a null in column 19 gives an empty
                ' key. modCc falls back to "0".
                modClavePol = lblPol.Text
                Try
                    modCc = darDoc.GetString(23)
                Catch ex As Exception
                    modCc = "0"
                End Try
                chkIva.Enabled = False
                bolExisteCiu = True

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the vwMov lines for strClave into a new DataSet and binds grdCdx to that table's
    ''' default view. The table is filled as "tblcdxIns" and read back as "tblCdxIns"; this works
    ''' because DataSet table names are matched without regard to case when only one name fits.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            ' Se emplea la Vista vwMov
            strCdxIns = "SELECT * FROM vwMov" & _
                                    " WHERE aCve = @Cve"
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, _
                                                     cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")
            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
                grdCdx.DataSource = davCdxIns
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Binds grdCdx to vwMov's columns through the same path as Leer_Cdx, but uses a fixed key of
    ''' eighteen "0" characters instead of strClave. Here the key is joined into the SQL text
    ''' through PreparaStr, not passed as a parameter.
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        strClaveX = StrDup(18, "0")
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            ' Se emplea la vista vwMov
            strCdxIns = "SELECT * FROM vwMov" & _
                                " WHERE aCve = " & PreparaStr(strClaveX)
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, _
                                               cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")
            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
                grdCdx.DataSource = davCdxIns
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Docs()
        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            Select Case mSoloRen
                Case 0
                    strDoc = "SELECT * FROM vwDoc" & _
                             " WHERE aTip = " & PreparaStr("M") & _
                             " OR aTip = " & PreparaStr("I")
                Case 1
                    strDoc = "SELECT * FROM vwDoc" & _
                             " WHERE aTip = " & PreparaStr("I") & _
                             " OR aTip = " & PreparaStr("I")
            End Select
            dapDoc.SelectCommand = New SqlCommand(strDoc, _
                                                      cnnBDOpeDoc)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            ' datDoc keeps a reference to the loaded table for other code on the form.
            datDoc = dasDoc.Tables("tabDoc")
            If dasDoc IsNot Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                davDoc.Sort = "aFec, aNum, aFac"
                grdDoc.DataSource = davDoc
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' For each row of davDoc, sums aExt over that document's vwMov lines into aSub and sets aTot
    ''' to aSub plus aIva, or to aSub alone when aIva is null. For example, lines of 100 and 50 with
    ''' aIva 24 give aSub 150 and aTot 174. An empty view does nothing and opens no connection.
    ''' </summary>
    Private Sub Carga_Subtotal()
        If davDoc.Count > 0 Then
            ' intMax must be set before Parametros_ProgressBar, and the bar then steps once per
            ' row.
            intMax = davDoc.Count
            Call Parametros_ProgressBar()
            ' One connection is opened for the whole loop and closed after the last row.
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            For intI = 0 To davDoc.Count - 1
                PBar1.PerformStep()
                Try
                    ' Rows are taken by index from the view, like the count, so a filter on davDoc
                    ' keeps them in step.
                    dr1 = davDoc(intI).Row
                    Try
                        strClave = dr1.Item("aCve")
                        ' Se emplea la Vista vwMov
                        strSum = "SELECT SUM(aExt) FROM vwMov" & _
                                " WHERE aCve = @Cve"
                        cmdSum = New SqlCommand(strSum, _
                                                cnnBDOpeCdxIns)
                        cmdSum.Parameters.AddWithValue("@Cve", strClave)
                        Try
                            ' If the scalar query fails, that document's subtotal is 0 and the
                            ' loop moves on.
                            decSub = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decSub = 0
                        End Try
                        dr1.Item("aSub") = decSub
                        If IsDBNull(dr1.Item("aIva")) Then
                            dr1.Item("aTot") = decSub
                        Else
                            dr1.Item("aTot") = decSub + dr1.Item("aIva")
                        End If
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next

            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()

            PBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the vwMov lines for strClave into datCdxIns and davCdxIns without binding a grid. It
    ''' never opens cnnBDOpeCdxIns itself; Fill opens a closed connection for the query and closes
    ''' it again.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            ' Se emplea la vista vwMov
            strCdxIns = "SELECT * FROM vwMov" & _
                                  " WHERE aCve = @Cve"
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, _
                                                     cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Applies the current search filter to davDoc and rebinds grdDoc to that view.
    ''' </summary>
    Private Sub Procesa_grid()
        Call Ejecuta_Filtro()
        grdDoc.DataSource = davDoc
    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter from the search controls and stores it in modStrFiltro. strTip
    ''' starts as the selected index of cmbTipo in text form, and Asigna_strTip works from that
    ''' value. The invoice and date conditions are always added, the name condition only when
    ''' txtNombre has text, and the type condition only when strTip is not empty. All conditions are
    ''' joined with AND.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        strTip = cmbTipo.SelectedIndex.ToString
        Call Asigna_strTip()
        ' The trailing "*" makes LIKE a prefix match, so "GAR" in txtNombre matches any name that
        ' starts with GAR.
        strFilNombre = "(aNom LIKE " & PreparaStr(txtNombre.Text & "*") & ")"
        strFilFac = "(aFac LIKE " & PreparaStr(txtFactura.Text & "*") & ")"

        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' The date bounds are compared as short-date strings built from the pickers.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) _
         & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        strFilTipo = "(aTip = " & PreparaStr(strTip) & ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If strFiltro = "" Then
            strFiltro = strFilFac
        Else
            strFiltro = strFiltro & " AND " & strFilFac
        End If
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If

        If strTip <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTipo
            Else
                strFiltro = strFiltro & " AND " & strFilTipo
            End If
        End If
        ' strFiltro always holds at least the invoice and date conditions by this point, so the
        ' filter is set on every call.
        If strFiltro <> "" Then
            davDoc.RowFilter = strFiltro
        End If
        modStrFiltro = strFiltro
    End Sub

#End Region

End Class
