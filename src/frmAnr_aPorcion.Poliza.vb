' Builds and saves the accounting entry for a warehouse transfer and handles the form's toolbar
' actions. Grabar_poliza gets the next folio from a stored procedure chosen by month. It builds
' the entry key, inserts a header row into CntPol through Actualiza_DatosCnt, and then inserts the
' lines into CntCdx from a data adapter. The methods pass state through form-level fields:
' bolErrorPol is the shared error flag, strClavePol is the entry key, and strDatos is the SQL text
' to run. Selecciona_strIncFolioCnt must run before Genera_folioCnt, and Actualizar_Poliza relies
' on the key that Grabar_poliza left behind.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO

Partial Public Class frmAnr_aPorcion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The result is signalled through bolErrorPol. strClavePol is emptied when the folio cannot be
    ''' obtained or the line insert fails, but not when an exception reaches the Catch below.
    ''' </summary>
    Private Sub Grabar_poliza()
        Try
            ' The flag is shared with the other methods, so a value left over from an earlier save
            ' must be cleared first.
            bolErrorPol = False
            Selecciona_strIncFolioCnt()
            ' Genera_folioCnt runs the command text that the previous call chose. Without a folio
            ' no key can be formed, so the method stops here.
            Genera_folioCnt()
            If bolErrorPol = True Then
                strClavePol = ""
                Exit Sub
            End If
            ' Left-pads the folio with zeros to six characters; for example, folio 42 becomes
            ' "000042".
            strFolioCnt = StrDup(6 - Len(intFolioCnt.ToString.Trim), "0") & intFolioCnt.ToString.Trim
            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString 'AAAAMMDD
            ' Pads the operating month to two characters; for example, "3" becomes "03".
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            ' The key joins type, month and folio. With type "PT", month "03" and folio "000042"
            ' it becomes "PT03000042".
            strClavePol = mTipPolT & modMesOpe & strFolioCnt
            ' This is the default description. Leer_TipPol may replace it with the catalog text,
            ' or blank it if the lookup throws.
            strDescPol = "POLIZA DE TRASPASO"
            Leer_TipPol()

            ' The values have no column list, so their order must match the column order of
            ' CntPol.
            strPol = "INSERT INTO CntPol VALUES (" & PreparaStr(strClavePol) & _
            "," & PreparaStr(mTipPolT) & _
            "," & PreparaStr(modMesOpe) & _
            "," & PreparaStr(strFolioCnt) & _
            "," & PreparaStr(strFechaG) & _
            "," & PreparaStr("INV") & _
            "," & PreparaStr("") & _
            "," & PreparaStr("") & _
            "," & PreparaStr("") & _
            "," & PreparaStr("") & _
            "," & PreparaStr("") & _
            "," & PreparaStr("") & _
            "," & PreparaStr("") & _
            "," & PreparaStr(strDescPol) & _
            "," & PreparaStr(1) & _
            "," & PreparaStr("") & _
            "," & PreparaStr("") & _
            ")"

            dapPol.InsertCommand = New SqlCommand(strPol, cnnBDCnt)
            ' The header statement is passed through strDatos to Actualiza_DatosCnt, which opens
            ' and closes cnnBDCnt itself.
            strDatos = strPol
            Actualiza_DatosCnt()
            ' Actualiza_DatosCnt resets the flag before it runs, so at this point the flag
            ' reflects only the header insert.
            If bolErrorPol = False Then
                Grabar_CdxCnt()
                ' Without its lines the entry is not tied to the documents.
                If bolErrorPol = True Then strClavePol = ""
            End If
        Catch ex As Exception
            ' Any exception in the key or header steps lands here; the flag is set but the key
            ' keeps its value.
            bolErrorPol = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPol.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs strIncFolioCnt on its own connection and takes the scalar it returns as the new folio
    ''' number.
    ''' </summary>
    Private Sub Genera_folioCnt()
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDCnt
            cnnBDCntfolio.Open()
            cmdFolio = New SqlCommand(strIncFolioCnt, cnnBDCntfolio)
            Dim objFolio As Object = cmdFolio.ExecuteScalar
            ' When the query returns no rows, ExecuteScalar gives Nothing. The flag is set, and
            ' the CType that follows turns Nothing into 0. A DBNull result instead fails the cast
            ' and goes to the Catch.
            If objFolio Is Nothing Then
                bolErrorPol = True
            End If
            intFolioCnt = CType(objFolio, Integer)
        Catch ex As Exception
            bolErrorPol = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Picks one of twelve month-specific folio procedures, all called with the entry type. Val
    ''' turns "03" into 3. A month outside 1–12 leaves strIncFolioCnt with whatever value it had
    ''' before.
    ''' </summary>
    Private Sub Selecciona_strIncFolioCnt()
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
    ''' Runs whatever SQL is in strDatos as a non-query. On failure it shows the message and sets
    ''' bolErrorPol, so callers read the flag rather than catch an exception.
    ''' </summary>
    Private Sub Actualiza_DatosCnt()
        Try
            bolErrorPol = False
            ' The connection string is assigned again before each open, because the connection is
            ' disposed at the end of every call.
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
        Dim strFec As String
        Try
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()

            strFec = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString 'AAAAMMDD

            Dim orders As SqlCommand
            orders = New SqlCommand("Insert CntCdx (CntCdx_Clave,CntCdx_Cta,CntCdx_Nom,CntCdx_Des,CntCdx_Ref,CntCdx_Deb,CntCdx_Hab,CntCdx_Uuid,CntCdx_Rfc,CntCdx_Tc) values (" & _
            "@aClave,@aCta,@aNom,@aDes,@aRef,@aDeb,@aHab,@aUuidCdx,@aRfcCdx,@aTcCdx)")
            orders.Parameters.AddWithValue("@aClave", strClavePol)
            ' The Char sizes limit the text stored per line. CntCdx_Des is 150 characters, which
            ' is why Asignar_StrCon truncates to that length.
            orders.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            orders.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            orders.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            orders.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            orders.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            orders.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            'Para guardar el uuid enviado en la venta
            orders.Parameters.Add("@aUuidCdx", SqlDbType.Char, 36, "aUuidCdx")
            'Para guardar el Rfc enviado en la venta
            orders.Parameters.Add("@aRfcCdx", SqlDbType.Char, 20, "aRfcCdx")
            'Para guardar el Tc
            orders.Parameters.Add("@aTcCdx", SqlDbType.Decimal, 9, "aTcCdx")

            orders.Connection = cnnBDCntCdx
            dapCdx2.InsertCommand = orders
            ' Update runs InsertCommand once for each row that is in the Added state.
            dapCdx2.Update(dasCdx2, "tblCdx2")
        Catch ex As Exception
            ' Grabar_poliza reads this flag to blank the entry key.
            bolErrorPol = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the entry type in CntTipPol. bolExisteTipPol becomes True only when a row is
    ''' actually read. The description comes from the second column (ordinal 1).
    ''' </summary>
    Private Sub Leer_TipPol()
        Try
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strTipPol = "SELECT * FROM CntTipPol WHERE CntTipPol_Clave = " & PreparaStr(mTipPolT)
            cmdTipPol = New SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader
            If darTipPol.HasRows Then
                If darTipPol.Read Then
                    Try
                        ' GetString throws on a NULL or non-string value, so the fixed description
                        ' is used instead.
                        strDescPol = darTipPol.GetString(1).Trim
                    Catch ex As Exception
                        strDescPol = "POLIZA DE TRASPASO"
                    End Try

                    bolExisteTipPol = True
                End If
            End If
        Catch ex As Exception
            ' An outer failure, such as a failed open or query, leaves the description empty and
            ' bolExisteTipPol False.
            strDescPol = ""
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            ' The reader is closed before the connection it depends on.
            If darTipPol IsNot Nothing Then darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Closes the form when the transfer entry type is not in the catalog, so no entry can be saved
    ''' against a missing type.
    ''' </summary>
    Private Sub Validar_TipoDePoliza()
        Leer_TipPol()
        If bolExisteTipPol = False Then
            MessageBox.Show("No existe el tipo de póliza, " & mTipPolT _
                          & Chr(13) & "para crear su aplicación contable." _
                          & Chr(13) & "PT = Póliza de traspaso." _
                          & Chr(13) & "Debe darlo de alta." _
                            , "Opción no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the description of every CntCdx line stored under strClavePol. Errors in the update
    ''' itself are handled inside Actualiza_DatosCnt, so this Catch only covers building the
    ''' statement.
    ''' </summary>
    Private Sub Actualizar_Poliza()
        Asignar_StrCon()
        Try
            strCnt5 = "UPDATE CntCdx " & _
                "SET CntCdx_Des = " & PreparaStr(strCon) & _
                " WHERE CntCdx_Clave = " & PreparaStr(strClavePol)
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
    ''' Builds the line description from origin and destination warehouses, document number and
    ''' date.
    ''' </summary>
    Private Sub Asignar_StrCon()
        strCon = "AR 3 - TRASPASO DEL ALMACEN " & txtAlm.Text.Trim & " " & lblAlm.Text.Trim & " AL " & txtAld.Text.Trim & " " & _
                lblAld.Text.Trim & "   FOLIO " & txtFac.Text & "  " & _
                dtpFec.Value.ToShortDateString
        ' Keeps the text within the 150-character CntCdx_Des field; a 170-character text keeps its
        ' first 150 characters.
        If Len(strCon) > 150 Then
            strCon = Mid(strCon, 1, 150)
        End If
    End Sub

    ''' <summary>
    ''' Save and print are enabled only when the view has at least one row and the total is above
    ''' zero; otherwise the form is reset.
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

    Private Sub NoPermitir_Impresion()
        Nuevo_Insumo()
        Inicializar_Totales()
        GuardarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
        ' The second grid and its labels are reset only when staCnx is "1".
        If staCnx = "1" Then
            Carga_FormatoGrid2()
            lblReg2.Text = ""
            lblDebe.Text = ""
            lblHaber.Text = ""
        End If
    End Sub

    Private Sub Exhibe_DiasCad()
        Try
            ' Shows whole days from the document date to the expiry date. For 1 March to 31 March
            ' this gives 30; an earlier expiry gives a negative count.
            lblDias.Text = DateDiff(DateInterval.Day, dtpFec.Value.Date, dtpFecCad.Value.Date).ToString
        Catch ex As Exception
            lblDias.Text = ""
        End Try

    End Sub

    Private Sub dtpFecCad_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecCad.ValueChanged
        Exhibe_DiasCad()
    End Sub

    ''' <summary>
    ''' Starts a new transfer with a new origin warehouse: it clears the origin and puts the focus
    ''' on it, while destination and item entry stay disabled.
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

    Private Sub ParametrosStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametrosStripButton3.Click

        Dim llamar As New frmAnr_ManParametros
        llamar.ShowDialog()
        ' The label is refreshed after the dialog closes, using modNomMes as it stands then.
        lblNomMes.Text = modNomMes
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' mMesAud holds one character per month. For March the third character is checked, and "1"
        ' blocks the save.
        If Mid(mMesAud, dtpFec.Value.Month, 1) = "1" Then
            Beep()
            MessageBox.Show("Mes auditado.  " & _
                            Chr(13) & "No se permite registrar movimientos.", "No autorizado...", _
                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Character 120 of modVecCom turns on the allowed-date window, from mdatConFec1 to
        ' mdatConFec2 inclusive.
        If Mid(modVecCom, 120, 1) = "1" Then
            If dtpFec.Value.Date < mdatConFec1 Or dtpFec.Value.Date > mdatConFec2 Then
                Beep()
                MessageBox.Show("No autorizado el registro para esta fecha  " & _
                                 dtpFec.Value.ToShortDateString & "." & _
                                 Chr(13) & "Fecha autorizada sólo del  " & _
                                 mdatConFec1.ToShortDateString & " al " & _
                                 mdatConFec2.ToShortDateString & ".", "No autorizado...", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
        ' Character 114 turns on removing zero items before output.
        If Mid(modVecCom, 114, 1) = "1" Then
            Eliminar_InsumosCero()
        End If
        ' The only difference from the print button is mPdf, which is "1" here and "0" there,
        ' before Proceso_Imprimir.
        mPdf = "1"
        Proceso_Imprimir()
    End Sub

    ''' <summary>
    ''' Starts a new document that keeps the current origin warehouse, which stays locked, and moves
    ''' the focus to the destination.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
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

    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        ' Applies the same audited-month and date-window checks as the save button.
        If Mid(mMesAud, dtpFec.Value.Month, 1) = "1" Then
            Beep()
            MessageBox.Show("Mes auditado.  " & _
                            Chr(13) & "No se permite registrar movimientos.", "No autorizado...", _
                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Mid(modVecCom, 120, 1) = "1" Then
            If dtpFec.Value.Date < mdatConFec1 Or dtpFec.Value.Date > mdatConFec2 Then
                Beep()
                MessageBox.Show("No autorizado el registro para esta fecha  " & _
                                 dtpFec.Value.ToShortDateString & "." & _
                                 Chr(13) & "Fecha autorizada sólo del  " & _
                                 mdatConFec1.ToShortDateString & " al " & _
                                 mdatConFec2.ToShortDateString & ".", "No autorizado...", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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
    ''' Sets module-level fields that configure the lookup dialog for warehouse transfers. modStaRep
    ''' is set back to 0 once the modal dialog returns.
    ''' </summary>
    Private Sub ConsultarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim llamar As New frmAnr_ConsultarDocs2
        modStaRep = 1
        modTip = 14
        modBan = 0
        modMov = 4 'Traspaso de Almacen
        mSoloRen = 1
        llamar.ShowDialog()
        modStaRep = 0
    End Sub

    Private Sub EliminarSkusToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarSkusToolStripButton.Click
        Eliminar_InsumosCero()
    End Sub

    Private Sub RendimientoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RendimientoToolStripButton.Click
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = mPathPdf
        opfExplorador.Filter = "key files (*.pdf)|*.pdf"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        ' OpenFile proves the chosen file can be opened; the stream is closed at once, and only
        ' the path is kept.
        If opfExplorador.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile()
            If Not (stmRuta Is Nothing) Then
                strPdf = opfExplorador.FileName.Trim
                stmRuta.Close()
                Try
                    proProc = New Process()
                    proProc.StartInfo.FileName = strPdf
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    ' Starts the selected PDF as a process. Close releases the Process object's
                    ' resources without waiting for it to exit.
                    proProc.Start()
                    proProc.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            End If
        End If
    End Sub

End Class
