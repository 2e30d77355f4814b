Imports System.Data.SqlClient
Partial Public Class frmAnr_PorPorcion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the CntPrm row keyed by strClaveCnt and copies its third column (index 2) into
    ''' modVecAud. bolExisteRegistro becomes True only when that column is read. No row, or a NULL
    ''' there, leaves it False, and the NULL case also shows the error.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        modVecAud = darCnt.GetString(2)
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
            ' The reader is closed before the connection. Every routine here closes and disposes
            ' the shared connection, so each one sets ConnectionString again before it opens.
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Checks the sending warehouse in txtAlm and then the destination in txtAld, and returns False
    ''' at the first failure with the error shown on that box. When modStaCnx is "1", each account
    ''' and name is copied out: the sender's into strCtaCnt1/strNomCtaCnt1 and the destination's
    ''' into strCtaCnt2/strNomCtaCnt2. Crear_PolizaContab posts to these fields. Under any other
    ''' status they keep whatever values they held before.
    ''' </summary>
    Private Function Validar_CtaContab_Alm() As Boolean
        'Leer_Almacen
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
        ' Leer_Almacen builds its own command from strAlm, so strAlm must be set before this call.
        Leer_Almacen()
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAlm, "")
            'validar cuenta contable del almacen
            If modStaCnx = "1" Then
                If Len(strCtaAlm) <> 0 Then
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
        'leer almacen
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAld.Text)
        cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
        Leer_Almacen()
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAld, "")
            'validar cuenta contable del almacen
            If modStaCnx = "1" Then
                If Len(strCtaAlm) <> 0 Then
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
        Return True
    End Function
    ''' <summary>
    ''' Builds a two-line entry in the second grid for the amount in lblTot: a debit to the
    ''' destination account and a credit to the sender account. Example: a total of 1250.5 gives
    ''' line one Debe 1250.50 / Haber 0 on strCtaCnt2 and line two Debe 0 / Haber 1250.50 on
    ''' strCtaCnt1. lblReg2 then shows 2. Validar_CtaContab_Alm must have filled the account fields
    ''' first.
    ''' </summary>
    Private Sub Crear_PolizaContab()
        ' Clearing and refilling tblCdx2 drops lines from any earlier run before these are
        ' appended.
        Carga_FormatoGrid2()
        bolNuevoCdx = True
        modConcContab = ""
        ' Asignar_StrCon fills strCon, which Registra_EnGrid2 writes as each line's description.
        Asignar_StrCon()
        '1er movtos aplicacion contable
        strRef = ""
        strCta = strCtaCnt2
        strNom = strNomCtaCnt2
        decHab = 0
        ' An empty or non-numeric total becomes 0. The debit line is still added because its call
        ' below is unconditional.
        Try
            decDeb = CDec(lblTot.Text)
        Catch ex As Exception
            decDeb = 0
        End Try
        Registra_EnGrid2()
        'Actualiza totales
        decDebe = decDeb
        '2do movtos aplicacion contable
        strCta = strCtaCnt1
        strNom = strNomCtaCnt1
        decDeb = 0
        Try
            decHab = CDec(lblTot.Text)
        Catch ex As Exception
            decHab = 0
        End Try
        ' The credit line and the total labels are written only for a positive amount. With a zero
        ' total the grid holds just the debit line, and lblReg2, lblDebe and lblHaber keep their
        ' earlier text.
        If decHab > 0 Then
            Registra_EnGrid2()
            'Actualiza totales
            decHaber = decHab
            lblReg2.Text = davCdx2.Count.ToString
            lblDebe.Text = Format(decDebe, "#,##0.00").ToString
            lblHaber.Text = Format(decHaber, "#,##0.00").ToString
        End If
    End Sub
    ''' <summary>
    ''' Clears dasCdx2, fills tblCdx2 from vwPolCdx using a fixed key, and binds that table's
    ''' default view to grdCdx2 through davCdx2. Registra_EnGrid2 adds rows through davCdx2 and
    ''' Grabar_CdxCnt saves tblCdx2, so both depend on this having run.
    ''' </summary>
    Private Sub Carga_FormatoGrid2()
        Try
            dasCdx2.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve='AAAAAAAAAA'"
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            ' davCdx2 ends up as the table's DefaultView, so rows added through it land in
            ' tblCdx2, which the adapter later inserts.
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            grdCdx2.DataSource = davCdx2

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the shared fields strCta, strNom, strCon, decDeb, decHab and strRef into a
    ''' second-grid row. It appends a row when bolNuevoCdx is True and otherwise overwrites an
    ''' existing one. Amounts are rounded to two places only on the append path. Decimal rounding is
    ''' to even, so 10.005 becomes 10.00 and 10.015 becomes 10.02.
    ''' </summary>
    Private Sub Registra_EnGrid2()
        If bolNuevoCdx = True Then
            decDeb = Math.Round(decDeb, 2)
            decHab = Math.Round(decHab, 2)
            Try
                ' EndEdit commits the new row to tblCdx2 in the Added state, which is the state
                ' dapCdx2.Update turns into an insert.
                Dim aRow As DataRowView = davCdx2.AddNew
                With aRow
                    .BeginEdit()
                    .Item("aCta") = strCta.Trim
                    .Item("aNom") = strNom.Trim
                    .Item("aDes") = strCon.Trim
                    .Item("aDeb") = decDeb
                    .Item("aHab") = decHab
                    .Item("aRef") = strRef.Trim
                    ' Every line is stored with an empty UUID and RFC and an exchange rate of 1.
                    .Item("aUuidCdx") = ""
                    .Item("aRfcCdx") = ""
                    .Item("aTcCdx") = 1
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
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
        ' Resets to append mode, so edit mode lasts for a single call.
        bolNuevoCdx = True
    End Sub
    ''' <summary>
    ''' Saves the entry in this order: choose the month's folio procedure, take the next folio,
    ''' build the key, insert the CntPol header, then insert the lines. bolErrorPol reports failure.
    ''' A folio or line failure leaves strClavePol empty, while a header that was inserted before
    ''' its lines failed stays in CntPol.
    ''' </summary>
    Private Sub Grabar_poliza()
        Try
            bolErrorPol = False
            'obtener folio
            Selecciona_strIncFolioCnt()
            'obtener folio de la poliza
            Genera_folioCnt()
            If bolErrorPol = True Then
                strClavePol = ""
                Exit Sub
            End If
            ' Pads the folio to six digits: 42 becomes "000042" and 0 becomes "000000". A
            ' seven-digit folio gives StrDup a negative count, which throws and lands in the
            ' Catch.
            strFolioCnt = StrDup(6 - Len(intFolioCnt.ToString.Trim), "0") & intFolioCnt.ToString.Trim
            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
            'Mes de operacion
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            strClavePol = mTipPolT & modMesOpe & strFolioCnt
            strDescPol = "POLIZA DE TRASPASO"
            ' If the type row exists, its description replaces the literal just set. The literal
            ' survives only when no row is found or the column is unreadable.
            Leer_TipPol()
            'validacion de sis_tra: es el sistema de la poliza
            strPol = "INSERT INTO CntPol VALUES (" & PreparaStr(strClavePol) & "," _
                & PreparaStr(mTipPolT) & "," & PreparaStr(modMesOpe) & "," _
                & PreparaStr(strFolioCnt) & "," & PreparaStr(strFechaG) & "," _
                & PreparaStr("INV") & "," & PreparaStr("") & "," _
                & PreparaStr("") & "," & PreparaStr("") & "," _
                & PreparaStr("") & "," & PreparaStr("") & "," _
                & PreparaStr("") & "," & PreparaStr("") & "," _
                & PreparaStr(strDescPol) & "," & PreparaStr(1) & "," _
                & PreparaStr("") & "," & PreparaStr("") & ")"
            ' The header is run by Actualiza_DatosCnt from strDatos. The statement lists 17 values
            ' by column position: blanks become the literal NULL through PreparaStr, and
            ' PreparaStr(1) sends '1'.
            dapPol.InsertCommand = New SqlCommand(strPol, cnnBDCnt)
            strDatos = strPol
            Actualiza_DatosCnt()
            ' Actualiza_DatosCnt clears and then sets bolErrorPol, so this test reflects the
            ' header insert alone.
            If bolErrorPol = False Then
                Grabar_CdxCnt()
                ' Without its lines the entry is not tied to the documents.
                If bolErrorPol = True Then strClavePol = ""
            End If
        Catch ex As Exception
            ' Errors raised directly in this routine, such as CDate failing on dtpFec.Text, are
            ' flagged here.
            bolErrorPol = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPol.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the statement chosen by Selecciona_strIncFolioCnt on a separate connection and stores
    ''' its scalar in intFolioCnt. A query with no rows gives Nothing, which CInt turns into 0 with
    ''' no error. A DBNull result fails the cast and sets bolErrorPol.
    ''' </summary>
    Private Sub Genera_folioCnt()
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDCnt
            cnnBDCntfolio.Open()
            cmdFolio = New SqlCommand(strIncFolioCnt, cnnBDCntfolio)
            intFolioCnt = CInt(cmdFolio.ExecuteScalar)


        Catch ex As Exception
            bolErrorPol = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try
    End Sub
    Private Sub Selecciona_strIncFolioCnt()
        ' One procedure exists per month, each given the entry type. A month outside 1 to 12, such
        ' as Val("") = 0, matches no case and leaves strIncFolioCnt with its previous text.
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
    ''' <summary>
    ''' Executes strDatos as a non-query on cnnBDCnt. The header insert and Actualizar_Poliza both
    ''' pass their statement through strDatos, so it must be assigned just before each call.
    ''' </summary>
    Private Sub Actualiza_DatosCnt()
        Try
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
            Dim cmdCdx As SqlCommand
            Dim strFolCdx As String = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
            cmdCdx = New SqlCommand("Insert CntCdx (CntCdx_Clave,CntCdx_Cta,CntCdx_Nom,CntCdx_Des,CntCdx_Ref,CntCdx_Deb,CntCdx_Hab,CntCdx_Uuid,CntCdx_Rfc,CntCdx_Tc) values (@Clave,@aCta,@aNom,@aDes,@aRef,@aDeb,@aHab,@aUuidCdx,@aRfcCdx,@aTcCdx)")
            cmdCdx.Parameters.AddWithValue("@Clave", strClavePol)
            cmdCdx.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            cmdCdx.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            cmdCdx.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            cmdCdx.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            cmdCdx.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            cmdCdx.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            cmdCdx.Parameters.Add("@aUuidCdx", SqlDbType.Char, 36, "aUuidCdx")
            cmdCdx.Parameters.Add("@aRfcCdx", SqlDbType.Char, 20, "aRfcCdx")
            cmdCdx.Parameters.Add("@aTcCdx", SqlDbType.Decimal, 9, "aTcCdx")
            cmdCdx.Connection = cnnBDCntCdx
            dapCdx2.InsertCommand = cmdCdx
            ' Rows inserted successfully are accepted and become Unchanged, so calling this again
            ' without reloading the grid inserts nothing.
            dapCdx2.Update(dasCdx2, "tblCdx2")
        Catch ex As Exception
            bolErrorPol = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up mTipPolT in CntTipPol. bolExisteTipPol turns True on any row, and strDescPol takes
    ''' the row's second column (index 1), trimmed, or the traspaso literal if that column cannot be
    ''' read.
    ''' </summary>
    Private Sub Leer_TipPol()
        Try
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strTipPol = "SELECT * FROM CntTipPol WHERE CntTipPol_Clave = " & PreparaStr(mTipPolT)
            cmdTipPol = New SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader()
            If darTipPol.HasRows Then
                If darTipPol.Read Then
                    Try
                        strDescPol = darTipPol.GetString(1).Trim
                    Catch ex As Exception
                        strDescPol = "POLIZA DE TRASPASO"
                    End Try
                    bolExisteTipPol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            If darTipPol IsNot Nothing Then darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' A missing entry type shows the message and closes the form, so nothing can be posted under
    ''' an unknown type.
    ''' </summary>
    Private Sub Validar_TipoDePoliza()
        Leer_TipPol()
        If bolExisteTipPol = False Then 'validar el tipo de poliza
            MessageBox.Show("No existe el tipo de póliza, " & mTipPolT & Chr(13) _
            & "para crear su aplicación contable." & Chr(13) _
            & "PT = Póliza de traspaso." & Chr(13) _
            & "Debe darlo de alta.", "Opción no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds strCon from the current fields and rewrites the description of every CntCdx line
    ''' stored under strClavePol. An empty key becomes NULL and updates no row.
    ''' </summary>
    Private Sub Actualizar_Poliza()
        Asignar_StrCon()
        Try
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
    ''' Example: sender A1, destination B2, folio 15 gives "AR 1 - TRASPASO DEL ALMACEN A1
    ''' &lt;name&gt; AL B2 &lt;name&gt;   FOLIO 15  &lt;date&gt;". Text past 150 characters is
    ''' dropped so it fits the 150-character description parameter.
    ''' </summary>
    Private Sub Asignar_StrCon()
        strCon = "AR 1 - TRASPASO DEL ALMACEN " & txtAlm.Text.Trim & " " & lblAlm.Text.Trim & _
            " AL " & txtAld.Text.Trim & " " & lblAld.Text.Trim & "   FOLIO " & txtFac.Text & _
            "  " & dtpFec.Value.ToShortDateString
        If Len(strCon) > 150 Then
            strCon = Mid(strCon, 1, 150)
        End If
    End Sub
    ''' <summary>
    ''' Save and Print are enabled only when the document grid has rows and the total is above zero.
    ''' Otherwise the entry area and totals are reset.
    ''' </summary>
    Private Sub Verificar_Impresion()
        If davCdx.Count > 0 Then
            If CDec(lblTot.Text) > 0 Then
                GuardarToolStripButton.Enabled = True
                ImprimirToolStripButton.Enabled = True
            Else
                NoPermitir_Impresion()
            End If
        Else
            NoPermitir_Impresion()
        End If
    End Sub
    ''' <summary>
    ''' Clears the current item and the totals and disables Save and Print. When staCnx is "1" it
    ''' also reloads the second grid and blanks its total labels, so no earlier entry lines remain
    ''' visible.
    ''' </summary>
    Private Sub NoPermitir_Impresion()
        Nuevo_Insumo()
        Inicializar_Totales()
        GuardarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
        If staCnx = "1" Then
            Carga_FormatoGrid2()
            'Etiquetas de registro totales de la póliza.
            lblReg2.Text = ""
            lblDebe.Text = ""
            lblHaber.Text = ""

        End If
    End Sub
    Private Sub Exhibe_DiasCad()
        Try
            ' Counts whole days between the date parts: from the 1st to the 15th gives 14, and an
            ' expiry date before the document date gives a negative number.
            lblDias.Text = DateDiff(DateInterval.Day, dtpFec.Value.Date, dtpFecCad.Value.Date).ToString

        Catch ex As Exception
            lblDias.Text = ""
        End Try
    End Sub

    Private Sub dtpFecCad_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecCad.ValueChanged
        Exhibe_DiasCad()
    End Sub

    ''' <summary>
    ''' Starts a new document: cancels, reloads the grids, reads the folio, and locks the item
    ''' fields and txtAlm. Focus goes to txtAld so the user enters the destination next.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Proceso_cancelar()
        If staCnx = "1" Then
            Carga_FormatoGrid2()
        End If
        Inicializar_Totales()
        Proceso_LeerFolio()
        Carga_FormatoCdx()
        txtTipIns.Enabled = False
        txtIns.Enabled = False
        NuevoToolStripButton.Enabled = False
        txtAlm.Enabled = False
        txtAld.Enabled = True
        Limpiar_campos()
        txtAld.Focus()
    End Sub

    Private Sub ParametrosStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametrosStripButton3.Click
        Dim ofrmAnr_ManParametros As New frmAnr_ManParametros
        ofrmAnr_ManParametros.ShowDialog()
        ' Refreshed once the modal parameters dialog returns.
        lblNomMes.Text = modNomMes
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        'validacion del mes auditado
        If Mid(mMesAud, dtpFec.Value.Month, 1) = "1" Then
            Beep()
            MessageBox.Show("Mes auditado.  " & vbCr & "No se permite registrar movimientos.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        'Validaciones contables
        If Mid(modVecCom, 120, 1) = "1" Then
            ' Both bounds are inclusive because only dates strictly outside mdatConFec1 to
            ' mdatConFec2 are refused.
            If dtpFec.Value.Date < mdatConFec1 Or dtpFec.Value.Date > mdatConFec2 Then
                Beep()
                MessageBox.Show("No autorizado el registro para esta fecha  " & dtpFec.Value.ToShortDateString & _
                    ".  " & vbCr & "Fecha autorizada sólo del  " & mdatConFec1.ToShortDateString & " al " & mdatConFec2.ToShortDateString & ".", _
                "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        If Mid(modVecCom, 114, 1) = "1" Then
            Eliminar_InsumosCero()
        End If
        ' Save and Print run the same checks and the same Proceso_Imprimir call. They differ only
        ' in the mPdf flag, "1" here and "0" for Print.
        mPdf = "1"
        Proceso_Imprimir()
    End Sub

    ''' <summary>
    ''' Unlike New, this clears the sender warehouse and disables txtAld, so entry restarts from
    ''' txtAlm.
    ''' </summary>
    Private Sub NuevoDestinoToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoDestinoToolStripButton1.Click
        Proceso_cancelar()
        txtAlm.Enabled = True
        Inicializar_Totales()
        Carga_FormatoCdx()
        txtAlm.Enabled = True
        txtAld.Enabled = True
        Proceso_LeerFolio()
        txtAlm.Text = ""
        lblAlm.Text = ""
        txtTipIns.Enabled = False
        txtIns.Enabled = False
        txtAld.Enabled = False
        NuevoToolStripButton.Enabled = False
        txtAlm.Focus()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        'validacion del mes auditado
        If Mid(mMesAud, dtpFec.Value.Month, 1) = "1" Then
            Beep()
            MessageBox.Show("Mes auditado.  " & vbCr & "No se permite registrar movimientos.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        'Validaciones contables
        If Mid(modVecCom, 120, 1) = "1" Then
            If dtpFec.Value.Date < mdatConFec1 Or dtpFec.Value.Date > mdatConFec2 Then
                Beep()
                MessageBox.Show("No autorizado el registro para esta fecha  " & dtpFec.Value.ToShortDateString & _
                    ".  " & vbCr & "Fecha autorizada sólo del  " & mdatConFec1.ToShortDateString & " al " & mdatConFec2.ToShortDateString & ".", _
                "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        If Mid(modVecCom, 114, 1) = "1" Then
            Eliminar_InsumosCero()
        End If
        mPdf = "0"
        Proceso_Imprimir()
    End Sub

    ''' <summary>
    ''' Lets the user pick a PDF under mPathPdf and opens it with the shell's default handler. The
    ''' stream from OpenFile is closed at once, and Close on the Process releases only this
    ''' component, leaving the viewer running.
    ''' </summary>
    Private Sub RendimientoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RendimientoToolStripButton.Click
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = mPathPdf
        opfExplorador.Filter = "key files (*.pdf)|*.pdf"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() = DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile()
            If Not (stmRuta Is Nothing) Then
                strPdf = opfExplorador.FileName.Trim
                stmRuta.Close()
                Try
                    proProc = New Process()
                    proProc.StartInfo.FileName = strPdf
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proProc.Start()
                    proProc.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs Eliminar_InsumosCero directly, without the position-114 setting that Save and Print
    ''' check first.
    ''' </summary>
    Private Sub EliminarSkusToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarSkusToolStripButton.Click
        Eliminar_InsumosCero()
    End Sub

End Class
