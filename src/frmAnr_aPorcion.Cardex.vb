Imports System.Data.SqlClient
Partial Public Class frmAnr_aPorcion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The date pickers are written as yyyyMMdd text. The CDate calls sit outside the Try, so
    ''' unreadable picker text raises to the caller.
    ''' </summary>
    Private Sub Registrar_Documento()
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        strFechaG2 = Format(CDate(dtpFecCad.Text), "yyyyMMdd").ToString
        With dapCompras
            Try
                ' bolExisteDoc selects UPDATE or INSERT. Leer_Doc sets it from strClave, so
                ' ValidaCampos and Leer_Doc must run before this method for the key and the flag
                ' to agree.
                If bolExisteDoc = True Then
                    ' The UPDATE rewrites only the header fields shown here. It never touches the
                    ' expiry date from strFechaG2 or the columns the INSERT fills with fixed
                    ' values.
                    strCompras = "UPDATE OpeDoc " _
                    & "SET OpeDoc_Tip = " & PreparaStr(strTip) _
                    & " ,OpeDoc_Num = " & PreparaStr(strNumCliente) _
                    & " ,OpeDoc_Fac = " & PreparaStr(txtFac.Text.Trim) _
                    & " ,OpeDoc_Nom = " & PreparaStr(strNomCliente) _
                    & " ,OpeDoc_Alo = " & PreparaStr(strAlo) _
                    & " ,OpeDoc_Ald = " & PreparaStr(strAld) _
                    & " ,OpeDoc_Fec = " & PreparaStr(strFechaG) _
                    & " ,OpeDoc_Dsc = " & PreparaStr(0) _
                    & " ,OpeDoc_Tca = " & PreparaStr(decTca) _
                    & " ,OpeDoc_Ies = " & PreparaStr(0) _
                    & " ,OpeDoc_Piv = " & PreparaStr(decPiv) _
                    & " ,OpeDoc_Iva = " & PreparaStr(decIva) _
                    & " ,OpeDoc_Mon = " & PreparaStr(strMon) _
                    & " ,OpeDoc_Ped = " & PreparaStr("") _
                    & " ,OpeDoc_Pol = " & PreparaStr(strClavePol.Trim) _
                    & " WHERE OpeDoc_Cve = " & PreparaStr(strClave)

                    ' Assigning the adapter command does not execute anything. The SQL actually
                    ' runs through strDatos in Actualiza_datos, which opens and closes cnnBDOpe
                    ' itself.
                    .UpdateCommand = New SqlCommand(strCompras, cnnBDOpe)
                    strDatos = strCompras
                    Actualiza_datos()

                    ' strTipo and strActividad are read by Registra_seguridad. "M" marks a change
                    ' and "A" a new record in the activity log.
                    strTipo = "M"
                    strActividad = "Modificación: Rendimiento a porción " & strTip & ", " & txtFac.Text & ", " _
                    & Me.dtpFec.Value.ToShortDateString & ", " & strIns & " " & lblInsX.Text.Trim & ", " & txtAlm.Text.Trim & " -> " & txtAld.Text.Trim
                    Registra_seguridad()
                Else
                    ' The INSERT has no column list, so every value is matched by position. The
                    ' number and order of values here must match the OpeDoc columns exactly, or
                    ' the statement fails.
                    strCompras = "INSERT INTO OpeDoc " _
                    & "VALUES (" & PreparaStr(strClave) _
                    & "," & PreparaStr(strTip) _
                    & "," & PreparaStr(strNumCliente) _
                    & "," & PreparaStr(txtFac.Text.Trim) _
                    & "," & PreparaStr(strNomCliente) _
                    & "," & PreparaStr(strAlo) _
                    & "," & PreparaStr(strAld) _
                    & "," & PreparaStr(strFechaG) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(decTca) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(decPiv) _
                    & "," & PreparaStr(decIva) _
                    & "," & PreparaStr(strMon) _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr(strFechaG2) _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr("0") _
                    & "," & PreparaStr(strClavePol.Trim) _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr("0000") _
                    & "," & PreparaStr("0") _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(1) _
                    & "," & PreparaStr(Format(Today.Date, "yyyyMMdd").ToString) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr(strVac) _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr(mNumSuc) _
                    & "," & PreparaStr("0") _
                    & "," & PreparaStr("0") _
                    & "," & PreparaStr("") _
                    & "," & PreparaStr(Format(Today.Date, "yyyyMMdd").ToString) _
                    & "," & PreparaStr(decTotTot) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr(0) _
                    & "," & PreparaStr("0") _
                    & "," & PreparaStr(0) _
                    & ")"
                    .InsertCommand = New SqlCommand(strCompras, cnnBDOpe)
                    strDatos = strCompras
                    Actualiza_datos()

                    strTipo = "A"
                    strActividad = "Alta: Rendimiento a porción " & strTip & ", " & txtFac.Text & ", " _
                    & Me.dtpFec.Value.ToShortDateString & ", " & strIns & " " & lblInsX.Text.Trim & ", " & txtAlm.Text.Trim & " -> " & txtAld.Text.Trim
                    Registra_seguridad()
                End If
            Catch ex As Exception
                ' Err.Number and Err.Description are filled from the caught exception. SQL errors
                ' are already shown by Actualiza_datos, so this catch mainly sees failures from
                ' building the text or from Registra_seguridad.
                MessageBox.Show("Error al grabar cliente: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' dapCompras is disposed at the end of every call. Later callers assign fresh
                ' commands to it before use.
                .Dispose()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Writes to OpeMov every row of tblCdx whose state is Added, all under the single document key
    ''' strClave. Rows that Fill loaded are not Added, so only rows entered after loading are
    ''' inserted.
    ''' </summary>
    Private Sub Grabar_Cdx()
        Dim cmdCdx As SqlCommand
        With dapCdx
            Try
                ' ConnectionString is set again before each Open because the connection is
                ' disposed at the end of every use.
                cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
                cnnBDOpeCdx.Open()

                cmdCdx = New SqlCommand("Insert OpeMov " _
                & "(OpeMov_Cve,OpeMov_Ins,OpeMov_Can,OpeMov_Uni,OpeMov_Cto,OpeMov_Iva,OpeMov_Pes,OpeMov_Txt) " _
                & "values (@aCve,@aIns,@aCan,@aUni,@aCto,@aIva,@aPes,@aTxt)")

                ' @aCve is a fixed value shared by every inserted row. The other parameters name a
                ' source column, so Update fills them from each row in turn.
                cmdCdx.Parameters.AddWithValue("@aCve", strClave)
                cmdCdx.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
                cmdCdx.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
                cmdCdx.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
                ' @aCto takes its value from column aUni, so OpeMov_Cto receives the same number
                ' as OpeMov_Uni. Grabar_InsumoEnCardex does the same by passing decUniR twice.
                cmdCdx.Parameters.Add("@aCto", SqlDbType.Decimal, 9, "aUni")
                cmdCdx.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
                cmdCdx.Parameters.Add("@aPes", SqlDbType.Decimal, 9, "aPes")
                cmdCdx.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
                cmdCdx.Connection = cnnBDOpeCdx
                dapCdx.InsertCommand = cmdCdx
                dapCdx.Update(dasCdx, "tblCdx")
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapCdx.Dispose()
                cnnBDOpeCdx.Close()
                cnnBDOpeCdx.Dispose()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Copies every row of davCdx into davCdxR through Registra_EnGridR. It uses the grid's
    ''' CurrentRowIndex as the cursor and sets the tax to zero for each copy.
    ''' </summary>
    Private Sub Crear_CdxR()
        intReg = davCdx.Count
        grdCdx.CurrentRowIndex = 0
        ' The loop reads the current row and then moves the cursor to intI. With 3 rows it reads
        ' rows 0, 1 and 2, and leaves the index at 3.
        For intI = 1 To intReg
            strInsR = davCdx.Item(grdCdx.CurrentRowIndex)("aIns")
            strDesR = davCdx.Item(grdCdx.CurrentRowIndex)("aTxt")
            decCanR = davCdx.Item(grdCdx.CurrentRowIndex)("aCan")
            strUcoR = davCdx.Item(grdCdx.CurrentRowIndex)("aUco")
            decUniR = davCdx.Item(grdCdx.CurrentRowIndex)("aUni")
            decExtR = davCdx.Item(grdCdx.CurrentRowIndex)("aExt")
            strTivR = davCdx.Item(grdCdx.CurrentRowIndex)("aTiv")
            decIvaR = 0
            Registra_EnGridR()
            grdCdx.CurrentRowIndex = intI
        Next
        ' Puts the cursor back on the last real row. In the 3-row case that is index 2.
        If davCdx.Count > 0 Then grdCdx.CurrentRowIndex = intReg - 1
    End Sub

    ''' <summary>
    ''' Adds one row to davCdxR from the R fields the caller filled. Calcula_totalR runs even when
    ''' adding the row failed.
    ''' </summary>
    Private Sub Registra_EnGridR()
        Dim drv As DataRowView
        Try
            drv = davCdxR.AddNew
            With drv
                ' BeginEdit and EndEdit commit the new row to the view's table. Without them it
                ' would stay pending and not be counted.
                .BeginEdit()
                .Item("aIns") = strInsR
                .Item("aTxt") = strDesR
                .Item("aCan") = decCanR
                .Item("aUco") = strUcoR
                .Item("aUni") = decUniR
                .Item("aExt") = decExtR
                .Item("aTiv") = strTivR
                .Item("aIva") = 0
                .EndEdit()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Calcula_totalR()
    End Sub

    ''' <summary>
    ''' Does the same as Grabar_Cdx, but for the Added rows of tblCdxR through dapCdxR.
    ''' </summary>
    Private Sub Grabar_CdxR()
        Dim cmdCdxR As SqlCommand
        With dapCdxR
            Try
                cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
                cnnBDOpeCdx.Open()
                Dim strFecha As String = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

                cmdCdxR = New SqlCommand("Insert OpeMov " _
                & "(OpeMov_Cve,OpeMov_Ins,OpeMov_Can,OpeMov_Uni,OpeMov_Cto,OpeMov_Iva,OpeMov_Pes,OpeMov_Txt) " _
                & "values (@aCve,@aIns,@aCan,@aUni,@aCto,@aIva,@aPes,@aTxt)")

                cmdCdxR.Parameters.AddWithValue("@aCve", strClave)
                cmdCdxR.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
                cmdCdxR.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
                cmdCdxR.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
                cmdCdxR.Parameters.Add("@aCto", SqlDbType.Decimal, 9, "aUni")
                cmdCdxR.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
                cmdCdxR.Parameters.Add("@aPes", SqlDbType.Decimal, 9, "aPes")
                cmdCdxR.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
                cmdCdxR.Connection = cnnBDOpeCdx
                dapCdxR.InsertCommand = cmdCdxR
                dapCdxR.Update(dasCdxR, "tblCdxR")
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapCdxR.Dispose()
                cnnBDOpeCdx.Close()
                cnnBDOpeCdx.Dispose()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Builds the produced item from the X boxes. The key joins type and code, for example "MP" and
    ''' "0005" give "MP0005". CDec throws on non-numeric text, which ValidaCampos checks beforehand
    ''' for the quantity.
    ''' </summary>
    Private Sub Registrar_CdxR()

        strInsR = txtTipInsX.Text + txtInsX.Text
        decCanR = CDec(txtCanX.Text)
        decUniR = CDec(txtUniX.Text)
        decIvaR = 0
        decPes = 0
        strDesR = lblInsX.Text.Trim
        Grabar_InsumoEnCardex()
    End Sub

    ''' <summary>
    ''' The values follow the same order as the column list in Grabar_Cdx: key, item, quantity,
    ''' unit, cost, tax, weight, text.
    ''' </summary>
    Private Sub Grabar_InsumoEnCardex()
        Try

            strDatos = "INSERT INTO OpeMov " _
            & "VALUES (" & PreparaStr(strClave) _
            & "," & PreparaStr(strInsR) _
            & "," & PreparaStr(decCanR) _
            & "," & PreparaStr(decUniR) _
            & "," & PreparaStr(decUniR) _
            & "," & PreparaStr(decIvaR) _
            & "," & PreparaStr(decPes) _
            & "," & PreparaStr(strDesR) _
            & ")"
            dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)
            ' The empty catch hides errors from this method. Actualiza_datos reports its own
            ' failures and sets bolError.
            Actualiza_datos()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDOpe without opening or closing it, so the caller must hold it open.
    ''' Unlike Actualiza_datos, it does not set bolError.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Walks davCdxR and leaves strClaveIns holding the aIns of the last row. With two rows it ends
    ''' with the second row's key. The guard reads the shared field intI, which Crear_CdxR's loop
    ''' keeps at 1 or more.
    ''' </summary>
    Private Sub Calcula_totalR()

        Dim intRegR As Integer = davCdxR.Count
        If intI > 0 Then
            For intJ As Integer = 1 To intRegR
                strClaveIns = davCdxR.Item(intJ - 1)("aIns")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes each item's list cost into aCto. It counts with davCdx but indexes tblCdx rows, so it
    ''' assumes the view shows every table row in table order.
    ''' </summary>
    Private Sub Carga_Costo()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns")
                        ' When the item is not found, decCto keeps its previous value, and that
                        ' value is written into this row.
                        Leer_Costo_PorIva()
                        dr1("aCto") = decCto
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Converts each unit price by multiplying it by decTca, which Tipo_de_Cambio keeps at 1 or
    ''' more. For example 12.5 × 17.25 = 215.625. Each call multiplies again, so running it twice
    ''' compounds the rate.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        Tipo_de_Cambio()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns")
                        ' A null or non-numeric aUni fails silently here, and the row keeps its
                        ' value.
                        dr1("aUni") = dr1("aUni") * decTca
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs strDatos on a freshly opened cnnBDOpe and closes it afterwards. bolError is only ever
    ''' set to True here, so callers must clear it before relying on it.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolError = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Resets strClave, loads the vwMov rows for that key into a new tblCdx and binds grdCdx to its
    ''' default view. ValidaCampos rebuilds strClave before anything is saved.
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
            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            ' Disposing the DataSet leaves its tables in place, so davCdx and the grid keep their
            ' rows.
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works like Exhibe_Doc for the second set, tblCdxR, but binds no grid. davCdxR is only
    ''' reached through code.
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
            If dasCdxR IsNot Nothing Then
                davCdxR = New DataView
                davCdxR = dasCdxR.Tables("tblCdxR").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxR.Dispose()
            dasCdxR.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Refills the existing dasCdx instead of creating a new one. dasCdx must already exist, which
    ''' Exhibe_Doc provides; otherwise Clear throws and the message box shows the error.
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
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure. Each failure beeps and
    ''' shows its message next to the field. Text that is not a number fails the same way through
    ''' the catch blocks.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        Try
            ' The recoverable amount may not exceed the total weight. For example, a total of 10
            ' rejects 12 but accepts 10.
            If CDec(lblTotPeso.Text) < CDec(txtRec.Text) Then
                Beep()
                ErrorProv.SetError(txtRec, "El recuperable no puede ser mayor al peso total.")
                Return False
            Else
                ErrorProv.SetError(txtRec, "")
            End If
        Catch ex As Exception
            Beep()
            ErrorProv.SetError(txtRec, "El recuperable no puede ser mayor al peso total.")
            Return False
        End Try

        Try
            If CDec(txtRec.Text) = 0 Then
                Beep()
                ErrorProv.SetError(txtRec, "Debe indicar un valor recuperable.")
                Return False
            Else
                ErrorProv.SetError(txtRec, "")
            End If
        Catch ex As Exception
            Beep()
            ErrorProv.SetError(txtRec, "Debe indicar un valor recuperable.")
            Return False
        End Try

        Try
            If CDec(txtCanX.Text) = 0 Then
                Beep()
                ErrorProv.SetError(txtCanX, "Debe indicar un valor de insumos producidos.")
                Return False
            Else
                ErrorProv.SetError(txtCanX, "")
            End If
        Catch ex As Exception
            Beep()
            ErrorProv.SetError(txtCanX, "Debe indicar un valor de insumos producidos.")
            Return False
        End Try

        ' Len counts every character, so a folio of only spaces passes here and becomes empty
        ' after Trim in the key.
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Este campo requiere información")
            txtFac.Focus()
            Return False
        Else
            ErrorProv.SetError(txtFac, "")
        End If

        ' The document key joins the movement type, origin, destination and folio. For example
        ' "R", "01", "02" and "15" give "R010215". Only the text boxes are trimmed.
        ' Registrar_Documento and Leer_Doc both depend on this value.
        strClave = strTipoMov + txtAlm.Text.Trim + txtAld.Text.Trim + txtFac.Text.Trim
        Return True
    End Function

End Class
