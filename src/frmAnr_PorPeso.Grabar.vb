Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmAnr_PorPeso
    Inherits System.Windows.Forms.Form

    Private Sub Nuevo_Insumo()
        Inicializar_Insumo()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        Verificar_Grabar()
        txtTipIns.Focus()
    End Sub

    ''' <summary>
    ''' Adds a new grid row when bolNuevoCdx is True, and otherwise overwrites the row under the
    ''' grid cursor. Either way the flag goes back to True at the end, so a caller that wants to
    ''' edit must clear it again before each call. The extended amount is quantity times unit cost;
    ''' for example, 3 × 12.5 gives 37.5.
    ''' </summary>
    Private Sub Registra_EnGrid()
        Tipo_de_Cambio()
        decExt = decCan * decUni
        If bolNuevoCdx Then
            Try
                With davCdx.AddNew
                    .BeginEdit()
                    .Item("aIns") = strClaveIns.Trim
                    .Item("aTxt") = lblIns.Text.Trim
                    .Item("aCan") = decCan
                    .Item("aUco") = lblUni.Text.Trim
                    .Item("aPes") = decPes
                    .Item("aPun") = 0
                    .Item("aUni") = decUni
                    .Item("aExt") = decExt
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        Else
            Try
                davCdx(grdCdx.CurrentRowIndex).Item("aIns") = strClaveIns.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aTxt") = lblIns.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aCan") = decCan
                davCdx(grdCdx.CurrentRowIndex).Item("aUco") = lblUni.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aPes") = decPes
                davCdx(grdCdx.CurrentRowIndex).Item("aPun") = 0
                davCdx(grdCdx.CurrentRowIndex).Item("aUni") = decUni
                davCdx(grdCdx.CurrentRowIndex).Item("aExt") = decExt
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        End If
        ' The totals run right after the row changes, and Calcula_TotalExt must follow
        ' Calcula_total because it reads the decTotTot that Calcula_total leaves.
        Calcula_total()
        Calcula_TotalExt()
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Un renglón de agrupación: la cantidad es su peso, al costo por unidad del recuperable
    ''' (lblUniY). Los totales se calculan después de registrar todos.
    ''' </summary>
    Private Sub Registra_EnGrid3()
        Tipo_de_Cambio()
        ' CDec throws here if lblUniY is not numeric, and nothing in this method catches it, so
        ' the exception reaches the caller before any row is touched. For example, 2.5 kg at 40
        ' per unit gives an extended amount of 100.
        decUni = CDec(lblUniY.Text)
        decExt = decPes * decUni
        If bolNuevoCdx Then
            Try
                With davCdx.AddNew
                    .BeginEdit()
                    .Item("aIns") = strClaveIns.Trim
                    .Item("aTxt") = strDes.Trim
                    .Item("aCan") = decPes
                    .Item("aUco") = strUni.Trim
                    .Item("aUni") = decUni
                    .Item("aPes") = decPes
                    .Item("aExt") = decExt
                    ' strTiv and strDes come from the last item lookup (Leer_Ins2), so that lookup
                    ' has to run for the same strClaveIns before this call.
                    .Item("aTiv") = strTiv
                    .Item("aIva") = 0
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        Else
            Try
                davCdx(grdCdx.CurrentRowIndex).Item("aIns") = strClaveIns.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aTxt") = strDes.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aCan") = decPes
                davCdx(grdCdx.CurrentRowIndex).Item("aUco") = strUni.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aPes") = decPes
                davCdx(grdCdx.CurrentRowIndex).Item("aUni") = decUni
                davCdx(grdCdx.CurrentRowIndex).Item("aExt") = decExt
                davCdx(grdCdx.CurrentRowIndex).Item("aTiv") = strTiv
                davCdx(grdCdx.CurrentRowIndex).Item("aIva") = 0
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        End If
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Importe (cantidad por unitario) y peso total del grid. La cantidad de cada renglón es su
    ''' peso; no suman peso los renglones cuya unidad lleva "*" en la posición 8.
    ''' </summary>
    Private Sub Calcula_total()
        Dim strSta As String
        ' The Count is converted to text and back to an integer. It is used at the end to move the
        ' grid cursor to the last row.
        intReg = davCdx.Count.ToString
        decTotSub = 0
        decTotIva = 0
        decTotPeso = 0
        For intI = 0 To davCdx.Count - 1
            strClaveIns = davCdx(intI).Item("aIns")
            ' Every row adds quantity times unit cost to the subtotal, whatever its unit says.
            decTem = CDec(davCdx(intI).Item("aCan")) * CDec(davCdx(intI).Item("aUni"))
            Try
                ' A null aUco cannot be assigned to a String, so the Catch turns it into an empty
                ' unit, and that row counts toward the weight.
                strUni = davCdx(intI).Item("aUco")
            Catch ex As Exception
                strUni = ""
            End Try
            Try
                strSta = Mid(strUni, 8, 1)
            Catch ex As Exception
                strSta = ""
            End Try
            ' For a unit of "PIEZAS *", the eighth character is "*", so the row's aCan adds to the
            ' amount but not to lblTotPeso. A unit shorter than eight characters yields an empty
            ' Mid and is counted.
            If strSta <> "*" Then
                Try
                    decTotPeso = decTotPeso + CDec(davCdx(intI).Item("aCan"))
                Catch ex As Exception
                End Try
            End If
            decTotSub += decTem
        Next
        lblReg.Text = davCdx.Count.ToString
        If davCdx.Count > 0 Then
            ' decTotIva is zeroed above and never added to, so the total is the subtotal rounded
            ' to two places; for example, 37.456 becomes 37.46. With an empty grid, decTotTot and
            ' the labels keep their previous values.
            decTotTot = decTotSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            ' ValidaCampos compares this label text, not decTotPeso, with txtRec. The weight is
            ' therefore matched after it has been rounded to four decimals.
            lblTotPeso.Text = Format(decTotPeso, "##0.0000").ToString
            grdCdx.CurrentRowIndex = intReg - 1
        End If
    End Sub

    Private Sub Calcula_TotalExt()
        ' The text comes back in Clase_StrImporte once Clase_ConvierteImporteAtexto has run, and "
        ' M.N.)" is then appended to it.
        claImpTxt.Clase_DblImporte = Convert.ToDouble(decTotTot)
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        modImptxt = modImptxt + " M.N.)"
        lblImporteTexto.Text = modImptxt
    End Sub

    Private Sub Proceso_Grabar()
        ' La póliza se graba antes de los documentos y su concepto se actualiza después, con el
        ' folio ya asignado.
        If staCnx = "1" Then
            ' The póliza is recorded only when staCnx is "1" and the character at position 89 of
            ' modVecCom is not "1"; a string too short to have that character counts as not "1".
            ' In every other case strClavePol is empty, and PreparaParam stores it in OpeDoc as
            ' NULL.
            If Mid(modVecCom, 89, 1) <> "1" Then
                Grabar_poliza()
            Else
                strClavePol = ""
            End If
        Else
            strClavePol = ""
        End If
        Grabar_Doc()
        If staCnx = "1" Then
            If Mid(modVecCom, 89, 1) <> "1" Then
                Actualizar_Poliza()
            End If
        End If
        Beep()
    End Sub

    Private Sub Finalizar_grabar()
        Inicializar_Campos()
        Exhibe_Parametros()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        ' The save state is recomputed from davCdx after the fields are reset, and the grid is
        ' reloaded only when staCnx is "1".
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        If staCnx = "1" Then
            Carga_FormatoGrid2()
        End If
        txtFac.Focus()
    End Sub

    ''' <summary>
    ''' Graba el rendimiento (OpeRen tipo "1") y sus dos documentos: "9…" (M), la salida del
    ''' insumo analizado del almacén origen, y "10…" (I), la entrada de los insumos del grid al
    ''' destino. Al final actualiza el costo de los insumos recibidos.
    ''' </summary>
    Private Sub Grabar_Doc()
        Tipo_de_Cambio()
        strMon = "0"
        decPiv = 0
        decIva = 0
        strIncFolio = "EXEC dbo.sp_FolioRen "
        Genera_folioOpe()
        ' The folio is left-padded with zeros to eight digits; for example, 42 becomes "00000042".
        ' It replaces txtFac, so every key and insert below uses the new folio.
        strFolio = StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString
        txtFac.Text = strFolio

        'Grabando documento de rendimiento por peso
        strAlo = txtAlm.Text.Trim
        strAld = txtAld.Text.Trim
        strTipRen = "1"
        Registrar_DocumentoRen()
        ' Un rendimiento que no se pudo grabar no lleva documentos de inventario.
        If bolError = True Then Exit Sub

        'Grabando documento de Salida del insumo analizado
        strAlo = txtAlm.Text.Trim
        strAld = txtAld.Text.Trim
        strTip = "M"
        ' With store 01, store 02 and folio 00000042, this key is "9010200000042". The entry
        ' document below swaps the stores, giving "10020100000042".
        strClave = "9" & strAlo & strAld & txtFac.Text.Trim
        strNomCliente = "Rendimiento tipo 2, de " + strAlo + " a " + strAld
        Registrar_Documento()
        ' Registrar_CdxR writes under the "9" key, so it must run before strClave is replaced by
        ' the "10" key.
        Registrar_CdxR()

        'Grabando documento de Entrada de los insumos resultantes
        strAlo = txtAld.Text.Trim
        strAld = txtAlm.Text.Trim
        strTip = "I"
        ' strNomCliente is not reassigned, so the entry document carries the same description as
        ' the exit document.
        strClave = "10" & strAlo & strAld & txtFac.Text.Trim
        Registrar_Documento()
        ' Grabar_Cdx stores the grid lines under strClave, which at this point holds the
        ' entry-document key.
        Grabar_Cdx()

        Actualizar_Costo()
    End Sub

    Private Sub Registrar_DocumentoRen()
        ' Actualiza_datosParam only ever sets bolError to True, so it is cleared here to let
        ' Grabar_Doc see whether this insert failed.
        bolError = False
        strIns = txtTipInsX.Text + txtInsX.Text
        ' The date is formatted as eight digits: year, month, day.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        ' This fills the decCanX through decPorMerX fields that the parameter array below reads.
        Asigna_Valores()
        Try
            ' Los valores van en el orden de las columnas de OpeRen.
            strDatos = "INSERT INTO OpeRen VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14)"
            Actualiza_datosParam(New Object() {PreparaParam(txtFac.Text), PreparaParam(strFechaG), _
                PreparaParam(strIns), PreparaParam(lblInsX.Text), "KILO", decCanX, decUniX, decRecX, _
                PreparaParam(lblUniX.Text), decUniY, decMerX, decPorMerX, PreparaParam(txtAlm.Text), _
                PreparaParam(txtAld.Text), strTipRen})
            strTipo = "A"
            strActividad = "Alta: Rendimiento por peso " & txtFac.Text & ", " & dtpFec.Value.ToShortDateString _
                        & ", " & strIns & " " & lblInsX.Text.Trim & ", " & txtAlm.Text.Trim & " -> " & txtAld.Text.Trim
            ' Actualiza_datosParam handles its own errors, so this audit entry is written whether
            ' or not the insert succeeded.
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show("Error al grabar cliente: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Peso analizado y su costo, recuperable y su costo, merma y su porcentaje. Lo que no es
    ''' número se graba como 0.
    ''' </summary>
    Private Sub Asigna_Valores()
        Try
            ' Each value is parsed in its own Try, so one bad field becomes 0 without zeroing the
            ' others.
            decCanX = CDec(txtCanX.Text)
        Catch ex As Exception
            decCanX = 0
        End Try
        Try
            decUniX = CDec(txtUniX.Text)
        Catch ex As Exception
            decUniX = 0
        End Try
        Try
            decRecX = CDec(txtRec.Text)
        Catch ex As Exception
            decRecX = 0
        End Try
        Try
            decUniY = CDec(lblUniY.Text)
        Catch ex As Exception
            decUniY = 0
        End Try
        Try
            decMerX = CDec(lblMer.Text)
        Catch ex As Exception
            decMerX = 0
        End Try
        Try
            decPorMerX = CDec(lblPorMer.Text)
        Catch ex As Exception
            decPorMerX = 0
        End Try
    End Sub

    Private Sub Registrar_Documento()
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        strFechaG2 = Format(CDate(dtpFecCad.Text), "yyyyMMdd").ToString
        ' strHoy is the machine's current date, while strFechaG is the date picked on the form.
        ' Both are stored.
        Dim strHoy As String = Format(Today.Date, "yyyyMMdd").ToString
        Try
            ' 56 valores en el orden de las columnas de OpeDoc (la identidad OpeDoc_Con no va).
            strDatos = "INSERT INTO OpeDoc VALUES (@p0"
            ' This builds the placeholders @p0 through @p55. The array below must supply exactly
            ' that many values, in the same order.
            For intP As Integer = 1 To 55
                strDatos = strDatos & ",@p" & intP
            Next
            strDatos = strDatos & ")"
            Actualiza_datosParam(New Object() {PreparaParam(strClave), PreparaParam(strTip), _
                PreparaParam(strNumCliente), PreparaParam(txtFac.Text), PreparaParam(strNomCliente), _
                PreparaParam(strAlo), PreparaParam(strAld), PreparaParam(strFechaG), 0, decTca, 0, decPiv, decIva, _
                PreparaParam(strMon), DBNull.Value, PreparaParam(strFechaG2), DBNull.Value, "0", _
                PreparaParam(strClavePol), DBNull.Value, DBNull.Value, "0000", "0", _
                DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, _
                DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, _
                0, 1, strHoy, _
                DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, _
                DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, _
                PreparaParam(mNumSuc), "0", "0", DBNull.Value, strHoy, decTotTot, 0, 0, "0", 0})
            strTipo = "A"
            strActividad = "Alta: Rendimiento por peso " & strTip & ", " & txtFac.Text & ", " _
            & Me.dtpFec.Value.ToShortDateString & ", " & strIns & " " & lblInsX.Text.Trim & ", " & txtAlm.Text.Trim & " -> " & txtAld.Text.Trim
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show("Error al grabar cliente: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Las líneas del grid, con la clave del documento en strClave.
    ''' </summary>
    Private Sub Grabar_Cdx()
        Dim cmdCdx As SqlCommand
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            cmdCdx = New SqlCommand("Insert OpeMov " _
            & "(OpeMov_Cve,OpeMov_Ins,OpeMov_Can,OpeMov_Uni,OpeMov_Cto,OpeMov_Iva,OpeMov_Pes,OpeMov_Txt) " _
            & "values (@aCve,@aIns,@aCan,@aUni,@aCto,@aIva,@aPes,@aTxt)")

            cmdCdx.Parameters.AddWithValue("@aCve", strClave)
            ' Each of these parameters takes its value from the named column of the row being
            ' inserted, while @aCve is fixed for every row. @aCto is sourced from aUni, so each
            ' line's cost equals its unit value.
            cmdCdx.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmdCdx.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            cmdCdx.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            cmdCdx.Parameters.Add("@aCto", SqlDbType.Decimal, 9, "aUni")
            cmdCdx.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            cmdCdx.Parameters.Add("@aPes", SqlDbType.Decimal, 9, "aPes")
            cmdCdx.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
            cmdCdx.Connection = cnnBDOpeCdx
            dapCdx.InsertCommand = cmdCdx
            ' Update runs InsertCommand only for rows in the Added state, meaning rows added with
            ' AddNew since the last Fill. After each successful insert the row is accepted, so a
            ' second call does not insert it again.
            dapCdx.Update(dasCdx, "tblCdx")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' La línea del insumo analizado: su peso al costo unitario.
    ''' </summary>
    Private Sub Registrar_CdxR()
        strInsR = txtTipInsX.Text & txtInsX.Text
        ' CDec throws here if txtCanX or txtUniX is not numeric, and that exception is not caught
        ' in this method.
        decCanR = CDec(txtCanX.Text)
        decUniR = CDec(txtUniX.Text)
        decIvaR = 0
        ' decPes is a shared field, so this zero also reaches any later Registra_EnGrid call that
        ' reads it.
        decPes = 0
        strDesR = lblInsX.Text.Trim
        Grabar_InsumoEnCardex()
    End Sub

    Private Sub Grabar_InsumoEnCardex()
        strDatos = "INSERT INTO OpeMov VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7)"
        ' The values are positional, matching OpeMov's column order, and the unit value fills both
        ' the unit and cost columns, as Grabar_Cdx does.
        Actualiza_datosParam(New Object() {strClave, strInsR, decCanR, decUniR, decUniR, decIvaR, decPes, strDesR})
    End Sub

    ''' <summary>
    ''' Ejecuta strDatos con un valor por parámetro: @p0, @p1, ... en el orden del arreglo.
    ''' </summary>
    Private Sub Actualiza_datosParam(ByVal vecValores() As Object)
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            For intP As Integer = 0 To vecValores.Length - 1
                ' Each parameter's type is inferred from its value, and DBNull.Value is sent as
                ' NULL. The names must match the @pN placeholders that the caller wrote into
                ' strDatos.
                cmdDatos.Parameters.AddWithValue("@p" & intP, vecValores(intP))
            Next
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

    Private Function PreparaParam(ByVal strValor As String) As Object
        ' Un valor en blanco va como NULL, como lo deja PreparaStr.
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        Else
            ' For example, "  01 " is returned as "01", while "   " and Nothing both become NULL.
            Return strValor.Trim
        End If
    End Function

End Class
