' Saves a yield-to-portion operation. Ingredient lines are kept in the grid-bound view davCdx, and
' money and weight totals are recomputed from it. Saving writes one yield record, then an outgoing
' stock document from the origin warehouse and an incoming one back in the reverse direction.
' Every routine reads and writes form-level fields (totals, strTip, strAlo/strAld, strClave,
' bolError), so a later step sees whatever an earlier one left behind, and call order matters.
Imports System.Data.SqlClient
Imports ClaseT
Partial Public Class frmAnr_aPorcion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the line entry and hides the delete, save and clear buttons before Verificar_Grabar
    ''' runs, so that routine sees them hidden.
    ''' </summary>
    Private Sub Nuevo_Insumo()
        Inicializar_Insumo()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        Verificar_Grabar()
        txtTipIns.Focus()
    End Sub

    ''' <summary>
    ''' The extended amount is quantity times unit price: decCan 2.5 and decUni 40 give decExt 100.
    ''' If bolNuevoCdx is True a row is appended; otherwise the grid's current row is overwritten.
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
                ' The index comes from the grid, so it must point at an existing row of davCdx;
                ' any exception is only shown in a message box.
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

        ' Totals and the amount in words are recomputed after every change. bolNuevoCdx is then
        ' reset so the next entry appends unless it is set False again.
        Calcula_total()
        Calcula_TotalExt()
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Weight-based variant: the extended amount is decPes times decUni, and the weight is also
    ''' stored as the quantity. Text and unit come from strDes/strUni instead of the labels, aPun is
    ''' left unset, and totals are not recomputed here.
    ''' </summary>
    Private Sub Registra_EnGrid3()
        Tipo_de_Cambio()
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
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        End If
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Sums aCan times aUni over all rows into the subtotal. Weight adds aCan only for rows whose
    ''' unit text does not have "*" as its 8th character. Example: rows 3×10 with unit "KILO" and
    ''' 2×5 with unit "XXXXXXX*" give subtotal 40 and weight 3. strClaveIns and strUni are shared
    ''' fields, so after the loop they hold the last row's values.
    ''' </summary>
    Private Sub Calcula_total()
        intReg = davCdx.Count.ToString
        decTotSub = 0
        decTotIva = 0
        decTotPeso = 0
        For intI = 0 To davCdx.Count - 1
            strClaveIns = davCdx(intI).Item("aIns")
            decTem = CDec(davCdx(intI).Item("aCan")) * CDec(davCdx(intI).Item("aUni"))
            Try
                ' A DBNull unit cannot be assigned to a String; the exception turns it into "".
                strUni = davCdx(intI).Item("aUco")
            Catch ex As Exception
                strUni = ""
            End Try
            Try
                ' Mid returns "" for texts shorter than 8 characters, so those rows count toward
                ' the weight.
                strSta = Mid(strUni, 8, 1)
            Catch ex As Exception
                strSta = ""
            End Try
            If strSta <> "*" Then
                Try
                    decTotPeso = decTotPeso + CDec(davCdx(intI).Item("aCan"))
                Catch ex As Exception
                End Try
            End If
            decTotSub += decTem
        Next
        lblReg.Text = davCdx.Count.ToString
        ' With no rows, only lblReg (showing 0) is refreshed, and decTotTot keeps its earlier
        ' value. decTotIva stays 0, so the total is the subtotal rounded to 2 decimals.
        If davCdx.Count > 0 Then
            decTotTot = decTotSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            lblTotPeso.Text = Format(decTotPeso, "##0.0000").ToString
            ' Moves the grid to the last row; intReg holds the row count.
            grdCdx.CurrentRowIndex = intReg - 1
        End If
    End Sub

    Private Sub Habilitar_NudF()
        If Len(modClaveGpo) > 0 Then
            nudF.Visible = True
        Else
            nudF.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Turns decTotTot into words through claImpTxt with currency code "P" and appends " M.N.)". It
    ''' relies on Calcula_total having set decTotTot first.
    ''' </summary>
    Private Sub Calcula_TotalExt()
        claImpTxt.Clase_DblImporte = Convert.ToDouble(decTotTot)
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        modImptxt = modImptxt + " M.N.)"
        lblImporteTexto.Text = modImptxt
    End Sub

    ''' <summary>
    ''' Grabar_poliza runs before Grabar_Doc and Actualizar_Poliza after it, but only when staCnx is
    ''' "1" and character 89 of modVecCom is not "1". Otherwise strClavePol is emptied.
    ''' </summary>
    Private Sub Proceso_Grabar()
        If staCnx = "1" Then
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

    ''' <summary>
    ''' Resets the form after saving. Saving stays enabled only while the grid still has rows, and
    ''' the grid format is reloaded only when staCnx is "1".
    ''' </summary>
    Private Sub Finalizar_grabar()
        Inicializar_Campos()
        Exhibe_Parametros()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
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

    Private Sub Grabar_Doc()
        ' Maps combo positions 0–13 to one-letter codes; anything else, including no selection
        ' (-1), gives "". strTip is overwritten with "M" and "I" further down, so this code is in
        ' force only for the steps before that.
        Select Case cmbTip.SelectedIndex
            Case 0 : strTip = "C"
            Case 1 : strTip = "E"
            Case 2 : strTip = "N"
            Case 3 : strTip = "F"
            Case 4 : strTip = "S"
            Case 5 : strTip = "D"
            Case 6 : strTip = "T"
            Case 7 : strTip = "R"
            Case 8 : strTip = "V"
            Case 9 : strTip = "M"
            Case 10 : strTip = "I"
            Case 11 : strTip = "K"
            Case 12 : strTip = "P"
            Case 13 : strTip = "G"
            Case Else : strTip = ""
        End Select
        Tipo_de_Cambio()
        strMon = "0"
        decPiv = 0
        decIva = 0
        ' Regular folios come from sp_FolioRen and are zero-padded to 8 digits: 123 becomes
        ' "00000123". Otherwise sp_FolioImp is used with a leading "1" and 7 digits: 123 becomes
        ' "10000123".
        If bolImp = False Then
            strIncFolio = "EXEC dbo.sp_FolioRen "
            Genera_folioOpe()
            strFolio = StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString
            txtFac.Text = strFolio
        Else
            strIncFolio = "EXEC dbo.sp_FolioImp "
            Genera_folioOpe()
            strFolio = "1" & StrDup(7 - Len(intFolio.ToString), "0") & intFolio.ToString
            txtFac.Text = strFolio
        End If

        'Grabando documento de rendimiento a porcion
        strAlo = txtAlm.Text.Trim
        strAld = txtAld.Text.Trim
        ' Stored as the last value of the OpeRen row.
        strTipRen = "2"
        Registrar_DocumentoRen()
        ' A yield that could not be saved gets no stock documents.
        If bolError = True Then Exit Sub

        'Grabando documento de Salida por rendimeinto a porcion 
        strAlo = txtAlm.Text.Trim
        strAld = txtAld.Text.Trim
        strTip = "M"
        ' Key is "9" plus origin, destination and folio: origin "01", destination "02" and folio
        ' "00000123" give "9010200000123". strNomCliente is set only here, so the entry document
        ' reuses the same text.
        strClave = "9" & strAlo & strAld & txtFac.Text.Trim
        strNomCliente = "Rendimiento tipo 3, de " + strAlo + " a " + strAld
        Registrar_Documento()
        ' Writes the grid lines for the outgoing document; Registrar_CdxR does the same for the
        ' incoming one.
        Grabar_Cdx()

        'Grabando documento de Entrada por rendimiento a porcion 
        strAlo = txtAld.Text.Trim
        strAld = txtAlm.Text.Trim
        strTip = "I"
        ' The entry uses prefix "10" with the warehouses swapped, giving "10020100000123" for the
        ' example above.
        strClave = "10" & strAlo & strAld & txtFac.Text.Trim
        Registrar_Documento()
        Registrar_CdxR()

        Actualizar_Costo()
    End Sub

    ''' <summary>
    ''' Writes the yield header. bolError is cleared first so Grabar_Doc can test it afterwards.
    ''' Unit cost is total money over total weight: "1,250.00" and "25.0000" give 50. A zero or
    ''' unreadable weight yields 0.
    ''' </summary>
    Private Sub Registrar_DocumentoRen()
        bolError = False
        strIns = txtTipInsX.Text + txtInsX.Text
        Try
            decUnit = CDec(lblTot.Text) / CDec(lblTotPeso.Text)
        Catch ex As Exception
            decUnit = 0
        End Try
        ' The date is sent as yyyyMMdd text.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        Asigna_Valores()
        Try
            ' bolExisteDoc chooses between updating the row with this folio and inserting a new
            ' one. Each branch logs an activity of type "M" or "A" through Registra_seguridad.
            If bolExisteDoc = True Then
                strCompras = "UPDATE " & "OpeRen SET " & _
                        "OpeRen_Fec = " & PreparaStr(strFechaG) & " ," & _
                        "OpeRen_Ins = " & PreparaStr(strIns) & " ," & _
                        "OpeRen_Des = " & PreparaStr(lblInsX.Text.Trim) & " ," & _
                        "OpeRen_Unid = " & PreparaStr("KILO") & " ," & _
                        "OpeRen_Cant = " & PreparaStr(CStr(decTotPesoX)) & " ," & _
                        "OpeRen_Unit = " & PreparaStr(CStr(decUnit)) & " ," & _
                        "OpeRen_CantRec = " & PreparaStr(CStr(decCanX)) & " ," & _
                        "OpeRen_Unir = " & PreparaStr(lblUniX.Text.Trim) & " ," & _
                        "OpeRen_UnitRec = " & PreparaStr(CStr(decUniX)) & " ," & _
                        "OpeRen_Mer = " & PreparaStr(CStr(decMerX)) & " ," & _
                        "OpeRen_PorMer = " & PreparaStr(CStr(decPorMerX)) & " ," & _
                        "OpeRen_Alo = " & PreparaStr(txtAlm.Text) & " ," & _
                        "OpeRen_Ald = " & PreparaStr(txtAld.Text) & " " & _
                        "WHERE OpeRen_Fol = " & PreparaStr(txtFac.Text)
                dapCompras.UpdateCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
                strTipo = "M"
                strActividad = "Modificación: Rendimiento a porción " & txtFac.Text & ", " & dtpFec.Value.ToShortDateString _
                        & ", " & strIns & " " & lblInsX.Text.Trim & ", " & txtAlm.Text.Trim & " -> " & txtAld.Text.Trim
                Registra_seguridad()
            Else
                ' The INSERT has no column list, so the values must stay in the table's column
                ' order, from folio first to strTipRen last.
                strCompras = "INSERT INTO OpeRen VALUES (" & _
                        PreparaStr(txtFac.Text) & "," & _
                        PreparaStr(strFechaG) & "," & _
                        PreparaStr(strIns) & "," & _
                        PreparaStr(lblInsX.Text.Trim) & "," & _
                        PreparaStr("KILO") & "," & _
                        PreparaStr(CStr(decTotPesoX)) & "," & _
                        PreparaStr(CStr(decUnit)) & "," & _
                        PreparaStr(CStr(decCanX)) & "," & _
                        PreparaStr(lblUniX.Text.Trim) & "," & _
                        PreparaStr(CStr(decUniX)) & "," & _
                        PreparaStr(CStr(decMerX)) & "," & _
                        PreparaStr(CStr(decPorMerX)) & "," & _
                        PreparaStr(txtAlm.Text) & "," & _
                        PreparaStr(txtAld.Text) & "," & _
                        PreparaStr(strTipRen) & ")"
                dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
                strTipo = "A"
                strActividad = "Alta: Rendimiento a porción " & txtFac.Text & ", " & dtpFec.Value.ToShortDateString _
                            & ", " & strIns & " " & lblInsX.Text.Trim & ", " & txtAlm.Text.Trim & " -> " & txtAld.Text.Trim
                Registra_seguridad()
            End If
        Catch ex As Exception
            MessageBox.Show("Error al grabar cliente: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether the write succeeded or failed.
            dapCompras.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Parses the totals and yield inputs into decimals. Each field falls back to 0 on its own when
    ''' its text is not a number, so one bad field does not reset the others.
    ''' </summary>
    Private Sub Asigna_Valores()
        Try
            decTotPesoX = CDec(lblTotPeso.Text)
        Catch ex As Exception
            decTotPesoX = 0
        End Try
        Try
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

End Class
