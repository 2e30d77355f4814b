' Reads lookup records from an operations database and an accounting database, shows the scheduled
' yield rows for the selected location, shift and day, sets the state of the accounting interface,
' and posts a yield document. Each reader method sets the connection string on a shared
' connection, opens it, runs a SELECT built by concatenating values quoted through PreparaStr, and
' copies columns of the first row into form-level fields or labels. Each one then closes and
' disposes everything in Finally. Methods exchange data only through form fields (keys such as
' strAlmX, strGpoX and intBtnLoc in; names, flags and quantities out), so callers must set those
' fields before each call. Conexion_a_Contabilidad must run before accounting posts, because it
' sets staCnx and modStaCnx, which tell the rest of the form whether the accounting side may be
' written.
Imports System.Data.SqlClient
Partial Public Class frmAnr_ProdRen
    Inherits System.Windows.Forms.Form

    Private Sub Leer_Ins()
        ' strNomIns is cleared before the query, so a missing row or a failed query leaves it
        ' empty instead of holding the previous supply's name; strUni is not cleared and keeps its
        ' old value when no row is found.
        strNomIns = ""
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' A blank modInsumoX makes PreparaStr return NULL, and "= NULL" matches no row under
            ' SQL Server's default settings, so both fields are then left empty.
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(modInsumoX)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows = True Then
                If darIns.Read() Then
                    Try
                        ' Columns are read by position in SELECT *, so ordinal 1 (name) and 2
                        ' (unit) depend on the table's column order; a DBNull value makes
                        ' GetString throw, which the inner Catch turns into an empty string.
                        strNomIns = darIns.GetString(1).Trim
                    Catch ex As Exception
                        strNomIns = ""
                    End Try
                    Try
                        strUni = darIns.GetString(2).Trim
                    Catch ex As Exception
                        strUni = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            ' Finally runs on both success and failure; the Nothing checks cover an exception
            ' raised before the command or the reader was assigned.
            If cmdIns IsNot Nothing Then cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Leer_Loc()
        Try
            ' The label and the existence flag are reset first, so a location key with no row
            ' leaves the label blank and bolExisteLoc False for the caller to test.
            lblLoc.Text = ""
            bolExisteLoc = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strLoc = "SELECT * FROM OpeLoc WHERE OpeLoc_Cve = " & PreparaStr(intBtnLoc)
            cmdLoc = New SqlCommand(strLoc, cnnBDOpe)
            dapLoc.SelectCommand = New SqlClient.SqlCommand(strLoc, cnnBDOpe)
            darLoc = cmdLoc.ExecuteReader()
            If darLoc.HasRows = True Then
                If darLoc.Read() Then
                    Try
                        ' The label shows the key, two spaces, then the trimmed name, e.g. key 5
                        ' and name "Norte" give "5  Norte". If the name can't be read, the label
                        ' stays blank but the location still counts as existing.
                        lblLoc.Text = intBtnLoc.ToString & "  " & darLoc.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteLoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdLoc.Dispose()
            dapLoc.Dispose()
            If darLoc IsNot Nothing Then darLoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Leer_Almacen()
        ' Only strCtaAlm is cleared up front; when no row is found, strNomAlm and strNomCtaAlm
        ' keep whatever the previous call left.
        strCtaAlm = ""
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(strAlmX)
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand = New SqlClient.SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader()
            If darAlm.HasRows = True Then
                If darAlm.Read() Then
                    Try
                        strNomAlm = darAlm.GetString(1).Trim
                    Catch ex As Exception
                        strNomAlm = ""
                    End Try
                    Try
                        strCtaAlm = darAlm.GetString(2).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        strNomCtaAlm = darAlm.GetString(3).Trim
                    Catch ex As Exception
                        strNomCtaAlm = ""
                    End Try
                    ' The flag is set once a row is read, even if some of its columns failed to
                    ' convert.
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Leer_Grupo()
        Try
            ' lblGpo is cleared but not filled here; the method only loads the group's supply key
            ' and quantity into fields.
            lblGpo.Text = ""
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(strGpoX)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows = True Then
                If darGpo.Read() Then
                    Try
                        ' Column 2 of the group row is the supply key and column 3 its quantity,
                        ' both read by ordinal position.
                        strInsX = darGpo.GetString(2).Trim
                    Catch ex As Exception
                        strInsX = ""
                    End Try
                    Try
                        ' Format returns text rounded to four decimals, e.g. 2.345678 becomes
                        ' "2.3457", which is then converted back on assignment to decCanGpo; a
                        ' null or non-decimal value falls to 0.
                        decCanGpo = Format(darGpo.GetDecimal(3), "##0.0000")
                    Catch ex As Exception
                        decCanGpo = 0
                    End Try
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

    Private Sub Exhibe_Cdx()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' The inner join drops program rows whose group key has no OpeGpo row, while the left
            ' join keeps rows whose group supply is missing, with aDesIns and aUco null. Only
            ' status '1' rows for the selected location, shift and day are returned, ordered by
            ' folio, and the aliases become the grid's column names.
            strCdx = "SELECT OpeProgRen.OpeProgRen_Fol AS aFol, OpeProgRen.OpeProgRen_Fec AS aFec, OpeProgRen.OpeProgRen_Gpo AS aGpo, OpeGpo.OpeGpo_Desc AS aDes, OpeProgRen.OpeProgRen_Loc AS aLoc, " _
                      & "OpeProgRen.OpeProgRen_Tur AS aTur, OpeProgRen.OpeProgRen_Dia AS aDia, OpeProgRen.OpeProgRen_Alo AS aAlo, OpeProgRen.OpeProgRen_Ald AS aAld, OpeProgRen.OpeProgRen_Can AS aCan, " _
                      & "OpeProgRen.OpeProgRen_Sta AS aSta, OpeGpo.OpeGpo_Ins AS aIns, OpeIns.OpeIns_Des AS aDesIns, OpeIns.OpeIns_Uco AS aUco " _
                      & "FROM OpeProgRen INNER JOIN OpeGpo ON OpeProgRen.OpeProgRen_Gpo = OpeGpo.OpeGpo_Clave " _
                      & "LEFT OUTER JOIN OpeIns ON OpeGpo.OpeGpo_Ins = OpeIns.OpeIns_Cve " _
                      & "WHERE OpeProgRen_Loc = " & PreparaStr(intBtnLoc) & " AND OpeProgRen_Tur = " & PreparaStr(intBtnTur) & " AND OpeProgRen_Dia = " & PreparaStr(intBtnDia) & " AND OpeProgRen_Sta = " & PreparaStr("1") & " ORDER BY aFol"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet()
            ' The connection is already open, so Fill uses it as is; the grid binds to the
            ' DefaultView of the filled tblCdx table.
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' This runs after Finally, so when Fill fails it tests whatever view davCdx already held
        ' from an earlier call.
        If davCdx.Count > 0 Then
            ImprimirToolStripButton.Enabled = True
        Else
            ImprimirToolStripButton.Enabled = False
        End If
    End Sub

    Private Sub Asignar_ColorTur()
        ' btnTur is indexed 1 to 3, so Cargar_Botones must have filled it first. The button
        ' matching intBtnTur gets the red image with white text and the others get the white image
        ' with black text. A failed image load clears the background instead.
        intI = 1
        Do
            Dim imgAnt As Image = btnTur(intI).BackgroundImage
            If intI = intBtnTur Then
                Try
                    btnTur(intI).BackgroundImage = Image.FromFile(strRojo)
                    btnTur(intI).ForeColor = Color.White
                Catch ex As Exception
                    btnTur(intI).BackgroundImage = Nothing
                End Try
            Else
                Try
                    btnTur(intI).BackgroundImage = Image.FromFile(strBlanco)
                    btnTur(intI).ForeColor = Color.Black
                Catch ex As Exception
                    btnTur(intI).BackgroundImage = Nothing
                End Try
            End If
            ' The replaced image was loaded from a file, so it is disposed to free it, but only
            ' when a new object actually took its place.
            If imgAnt IsNot Nothing AndAlso imgAnt IsNot btnTur(intI).BackgroundImage Then imgAnt.Dispose()
            intI = intI + 1
        Loop While intI <= 3
    End Sub

    Private Sub Cargar_Botones()
        ' Only slots 1 to 3 are filled, matching the 1-based loop in Asignar_ColorTur.
        btnTur(1) = Me.btnTur1
        btnTur(2) = Me.btnTur2
        btnTur(3) = Me.btnTur3
    End Sub

    Private Sub Genera_folioOpe()
        Try
            cnnBDOpeFol.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFol.Open()
            ' strIncFolio must already hold the folio statement; ExecuteScalar returns the first
            ' column of the first row, which is stored in intFolio.
            cmdFolio = New SqlCommand(strIncFolio, cnnBDOpeFol)
            intFolio = cmdFolio.ExecuteScalar()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdFolio.Dispose()
            cnnBDOpeFol.Close()
            cnnBDOpeFol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Replace runs before Trim, and the trimmed text is wrapped in quotes, e.g. " d'a " gives
    ''' "'d''a'", while a blank or all-space value gives the unquoted keyword NULL. Numeric
    ''' arguments are converted to text on the call, so 5 becomes '5'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The grid is refreshed when the counter passes intSeg, e.g. with intSeg = 10 the query
        ' runs on tick 11 and the count restarts, so refreshes happen every intSeg + 1 ticks.
        intK = intK + 1
        If intK > intSeg Then
            Exhibe_Cdx()
            intK = 0
        End If
    End Sub

    Private Sub Conexion_a_Contabilidad()
        ' The three checks run in order and later ones override earlier ones. A failed connection
        ' test turns everything off. A successful one turns it on and reads the parameters. An
        ' audited month then sets staCnx to "0" but leaves modIntCnx and mintCnt at 1. The manual
        ' switch below turns everything off regardless of the first two.
        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " + modstrBDCnt + " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + "Sin conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox4, "Conexión a Contabilidad Inactivada.  " + Chr(13) + modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            mintCnt = 0
            lblBDCnt.ForeColor = Color.Red
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " + modstrBDCnt + " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." + Chr(13) + "Con conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox4, "Conexión a Contabilidad Activada.  " + Chr(13) + modstrBDCnt)
            staCnx = "1"
            modIntCnx = 1
            mintCnt = 1
            lblBDCnt.ForeColor = Color.Green
            Leer_ParametrosCnt()
            ' modVecAud holds one character per month, and Mid is 1-based, e.g. modMesOpe 3 with
            ' modVecAud "001000000000" picks "1", marking that month as audited.
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " + modstrBDCnt + " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + _
                                              "Si hay conexión a la Base de Datos, " + Chr(13) + _
                                              "pero no se permiten movimientos porque" + Chr(13) + _
                                              "el mes contable está auditado.")
                ToolTip1.SetToolTip(PictureBox4, "Conexión a Contabilidad Inactivada.  " + Chr(13) + modstrBDCnt)
                staCnx = "0"
                lblBDCnt.ForeColor = Color.Red
            End If
        End If
        'Conexion manual.
        If Mid(modVecCom, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " + modstrBDCnt + " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + "La conexión a la Base de Datos está " + Chr(13) + "inactivada en forma manual." + Chr(13) + "Opción en parámetros.")
            ToolTip1.SetToolTip(PictureBox4, "Conexión a Contabilidad Inactivada.  " + Chr(13) + modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            mintCnt = 0
            lblBDCnt.ForeColor = Color.Red
        End If
        ' modStaCnx receives the final staCnx after all three checks.
        modStaCnx = staCnx
    End Sub

    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' An already open connection counts as success without a new test; otherwise the
        ' connection is opened and closed at once, and the result is "" on success or the
        ' exception's message on failure.
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                PruebaConexion_BDCnt = ""
            Catch ex As Exception
                PruebaConexion_BDCnt = ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            PruebaConexion_BDCnt = ""
        End If
    End Function

    Private Sub Leer_ParametrosCnt()
        Try
            ' Only the parameter row with key '0001' is read, and its column 2 becomes the month
            ' audit vector. If no row exists, modVecAud keeps its previous value and
            ' bolExisteRegistro stays False.
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr("0001")
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows = True Then
                If darCnt.Read() Then
                    Try
                        modVecAud = darCnt.GetString(2)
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

    Private Sub Leer_TipPol()
        Try
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' When no row is found, strDescPol is left as it was. An unreadable description
            ' becomes the fixed default text, and a failed query clears it.
            strTipPol = "SELECT * FROM CntTipPol WHERE CntTipPol_Clave = " & PreparaStr(mTipPolT)
            cmdTipPol = New SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlClient.SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader()
            If darTipPol.HasRows = True Then
                If darTipPol.Read() Then
                    Try
                        strDescPol = darTipPol.GetString(1).Trim
                    Catch ex As Exception
                        strDescPol = "POLIZA DE TRASPASO"
                    End Try
                    bolExisteTipPol = True
                End If
            End If
        Catch ex As Exception
            strDescPol = ""
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            If darTipPol IsNot Nothing Then darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Actualiza_DatosCnt()
        Try
            ' bolErrorPol is reset before executing strDatos, so callers can check it after each
            ' call to tell whether that particular update failed.
            bolErrorPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrorPol = True
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Grabar_CdxCnt()
        Try
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            Dim aFec As String
            aFec = Format(Today.Date, "yyyyMMdd").ToString
            Dim cmdCdx2 As New SqlCommand("Insert CntCdx " & _
                                 "(CntCdx_Clave,CntCdx_Cta,CntCdx_Nom,CntCdx_Des,CntCdx_Ref,CntCdx_Deb,CntCdx_Hab,CntCdx_Uuid,CntCdx_Rfc,CntCdx_Tc) " & _
                                 "values (@aClavePol,@aCta,@aNom,@aDes,@aRef,@aDeb,@aHab,@aUuidCdx,@aRfcCdx,@aTcCdx)")
            ' strClavePol is passed as one value for every row, with Nothing sent as "", while the
            ' other parameters are bound by name to the matching columns of each row in tblCdx2.
            cmdCdx2.Parameters.AddWithValue("@aClavePol", If(strClavePol, ""))
            cmdCdx2.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            cmdCdx2.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            cmdCdx2.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            cmdCdx2.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            cmdCdx2.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            cmdCdx2.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            cmdCdx2.Parameters.Add("@aUuidCdx", SqlDbType.Char, 36, "aUuidCdx")
            cmdCdx2.Parameters.Add("@aRfcCdx", SqlDbType.Char, 20, "aRfcCdx")
            cmdCdx2.Parameters.Add("@aTcCdx", SqlDbType.Decimal, 9, "aTcCdx")
            cmdCdx2.Connection = cnnBDCntCdx
            dapCdx2.InsertCommand = cmdCdx2
            'Actualiza tabla CdxCnt.
            dapCdx2.Update(dasCdx2, "tblCdx2")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
    End Sub

    Private Sub Selecciona_strIncFolioCnt()
        ' The month picks which folio procedure runs, e.g. modMesOpe "3" gives "EXEC
        ' dbo.sp_Folio03Cnt" followed by the quoted policy type. Any value outside 1 to 12 leaves
        ' strIncFolioCnt unchanged.
        Select Case Val(modMesOpe)
            Case 1
                strIncFolioCnt = "EXEC dbo.sp_Folio01Cnt " & PreparaStr(mTipPolT)
            Case 2
                strIncFolioCnt = "EXEC dbo.sp_Folio02Cnt " & PreparaStr(mTipPolT)
            Case 3
                strIncFolioCnt = "EXEC dbo.sp_Folio03Cnt " & PreparaStr(mTipPolT)
            Case 4
                strIncFolioCnt = "EXEC dbo.sp_Folio04Cnt " & PreparaStr(mTipPolT)
            Case 5
                strIncFolioCnt = "EXEC dbo.sp_Folio05Cnt " & PreparaStr(mTipPolT)
            Case 6
                strIncFolioCnt = "EXEC dbo.sp_Folio06Cnt " & PreparaStr(mTipPolT)
            Case 7
                strIncFolioCnt = "EXEC dbo.sp_Folio07Cnt " & PreparaStr(mTipPolT)
            Case 8
                strIncFolioCnt = "EXEC dbo.sp_Folio08Cnt " & PreparaStr(mTipPolT)
            Case 9
                strIncFolioCnt = "EXEC dbo.sp_Folio09Cnt " & PreparaStr(mTipPolT)
            Case 10
                strIncFolioCnt = "EXEC dbo.sp_Folio10Cnt " & PreparaStr(mTipPolT)
            Case 11
                strIncFolioCnt = "EXEC dbo.sp_Folio11Cnt " & PreparaStr(mTipPolT)
            Case 12
                strIncFolioCnt = "EXEC dbo.sp_Folio12Cnt " & PreparaStr(mTipPolT)
        End Select
    End Sub

    Private Sub Grabar_Doc()
        ' These values are fixed for this document type (exchange rate 1, currency "0", no tax)
        ' before the yield document is registered.
        decTca = 1
        strMon = "0"
        decPiv = 0
        decIva = 0
        strAlo = modAlo
        strAld = modAld
        strTipRen = "2"
        Registrar_DocumentoRen()
        strAlo = modAlo
        strAld = modAld
        strTip = "M"
        ' The key is built by joining text, e.g. strAlo "01", strAld "02" and strFolio "0005" give
        ' "901020005"; strAlo and strAld are set again from modAlo and modAld right before this.
        strClave = "9" + strAlo + strAld + strFolio
        Me.strNomCliente = "Rendimiento tipo 3 Pdr, de " & strAlo & " a " & strAld & _
                           "  Folio Psr " & strFol
        Registrar_Documento()
        Carga_FormatoCdx()
        Exhibir_Receta()
        ' intI is the same form-level counter that Asignar_ColorTur uses. Each recipe row is
        ' appended to davCdx with its quantity scaled by decCanProd, e.g. aPes 0.25, decCanProd 40
        ' and aPco 12 give aCan 10 and aExt 120. A row that fails shows its message and the loop
        ' goes on.
        For intI = 0 To davCdx2.Count - 1
            strClaveIns = davCdx2(intI).Item("aIns")
            decPes = davCdx2(intI).Item("aPes")
            strUni = davCdx2(intI).Item("aUni")
            decUni = davCdx2(intI).Item("aPco")
            decCan = davCdx2(intI).Item("aCanGpo")
            Try
                Dim aRenglon As DataRowView = davCdx.AddNew()
                aRenglon.BeginEdit()
                aRenglon("aIns") = davCdx2(intI).Item("aIns")
                aRenglon("aTxt") = davCdx2(intI).Item("aDes")
                aRenglon("aCan") = davCdx2(intI).Item("aPes") * decCanProd
                ' Columns are mapped by different names: aUco receives the recipe row's aUni, and
                ' aUni receives its price aPco.
                aRenglon("aUco") = davCdx2(intI).Item("aUni")
                aRenglon("aUni") = davCdx2(intI).Item("aPco")
                aRenglon("aPes") = davCdx2(intI).Item("aPes")
                aRenglon("aExt") = davCdx2(intI).Item("aPco") * davCdx2(intI).Item("aPes") * decCanProd
                aRenglon.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        Next
        strClave = "9" + strAlo + strAld + strFolio
        Grabar_Cdx()
        ' Origin and destination are swapped for the second document, which gets type "I" and
        ' prefix "10", e.g. "10" + "02" + "01" + "0005" gives "1002010005".
        strAlo = modAld
        strAld = modAlo
        strTip = "I"
        strClave = "10" + strAlo + strAld + strFolio
        Registrar_Documento()
        'Actualiza costo producto
        Registrar_CdxR()
        Actualizar_Costo()
    End Sub

End Class
