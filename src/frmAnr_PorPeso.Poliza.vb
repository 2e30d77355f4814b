' Builds, saves and amends the accounting entry for a warehouse transfer, and handles the form's
' toolbar actions. Crear_PolizaContab loads the line table with Carga_FormatoGrid2 and then writes
' two lines for the document total through Registra_EnGrid2. Grabar_poliza draws a folio from a
' month-specific stored procedure, inserts the header into CntPol and hands the lines to
' Grabar_CdxCnt. The methods pass data through form-level fields rather than parameters (strCta,
' strNom, decDeb, decHab, strCon, strClavePol, bolErrorPol), so each field must be set before the
' call that reads it. Save and Print both check the audited-month and date-window flags before
' they run Proceso_Imprimir.
Option Strict Off
Option Explicit On

Imports System.Management

Partial Public Class frmAnr_PorPeso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the lines for the total in lblTot: first a debit line on strCtaCnt2, then a credit
    ''' line of the same amount on strCtaCnt1. The debit line is added even when the total is zero
    ''' or unparsable. The credit line and the count and Debe/Haber labels are set only when the
    ''' total is above zero, so a zero total leaves a single zero line in the grid.
    ''' </summary>
    Private Sub Crear_PolizaContab()
        ' Reloads tblCdx2 so the new lines do not join lines from an earlier document.
        Carga_FormatoGrid2()
        ' Makes Registra_EnGrid2 append a row rather than overwrite the current one.
        bolNuevoCdx = True

        modConcContab = ""
        ' strCon becomes the aDes description of both lines.
        Asignar_StrCon()
        strRef = ""

        '----------------- HABER -----------------
        strCta = strCtaCnt2
        strNom = strNomCtaCnt2
        decHab = 0
        Try
            ' Text such as "1,250.50" converts to 1250.50; blank or non-numeric text falls to
            ' zero.
            decDeb = CDec((lblTot.Text))
        Catch exc As Exception
            decDeb = 0
        End Try
        Registra_EnGrid2()
        ' decDebe keeps the debit total for lblDebe, because decDeb is zeroed for the next line.
        decDebe = decDeb

        '----------------- DEBE ------------------
        strCta = strCtaCnt1
        strNom = strNomCtaCnt1
        decDeb = 0
        Try
            decHab = CDec((lblTot.Text))
        Catch exc As Exception
            decHab = 0
        End Try
        If decHab > 0 Then
            Registra_EnGrid2()
            decHaber = decHab
            ' The count comes from the view, so it includes any rows the fill loaded.
            lblReg2.Text = davCdx2.Count.ToString
            lblDebe.Text = Format(decDebe, "#,##0.00").ToString
            lblHaber.Text = Format(decHaber, "#,##0.00").ToString
        End If
    End Sub

    ''' <summary>
    ''' Clears dasCdx2 and refills tblCdx2 from vwPolCdx, filtered on a fixed key, which gives the
    ''' table the view's columns that Registra_EnGrid2 and Grabar_CdxCnt use. The grid binds to the
    ''' table's default view through davCdx2. Errors are only shown in a message.
    ''' </summary>
    Private Sub Carga_FormatoGrid2()
        Try
            dasCdx2.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve='AAAAAAAAAA'"
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            ' The new DataView is replaced at once by the table's DefaultView, which is the view
            ' AddNew writes into.
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            grdCdx2.DataSource = davCdx2
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes one line from strCta, strNom, strCon, decDeb, decHab and strRef. With bolNuevoCdx
    ''' True it appends a row; otherwise it overwrites the row at grdCdx's current index. The flag
    ''' is set back to True at the end, so an edit must set it to False right before each call.
    ''' </summary>
    Private Sub Registra_EnGrid2()
        If bolNuevoCdx = True Then
            ' Rounds to two places with banker's rounding, so 10.125 becomes 10.12 and 10.135
            ' becomes 10.14. Only appended lines are rounded.
            decDeb = Math.Round(decDeb, 2)
            decHab = Math.Round(decHab, 2)
            Try
                Dim drwCdx As DataRowView = davCdx2.AddNew
                ' BeginEdit and EndEdit commit the row only after every column is filled, so
                ' Grabar_CdxCnt sees it as an added row.
                drwCdx.BeginEdit()
                drwCdx.Item("aCta") = strCta.Trim
                drwCdx.Item("aNom") = strNom.Trim
                drwCdx.Item("aDes") = strCon.Trim
                drwCdx.Item("aDeb") = decDeb
                drwCdx.Item("aHab") = decHab
                drwCdx.Item("aRef") = strRef.Trim
                ' UUID and RFC are left blank, and the exchange rate aTcCdx is fixed at 1.
                drwCdx.Item("aUuidCdx") = ""
                drwCdx.Item("aRfcCdx") = ""
                drwCdx.Item("aTcCdx") = 1
                drwCdx.EndEdit()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        Else
            Try
                ' The index comes from grdCdx, so it must point at the intended row of davCdx2.
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aCta") = strCta.Trim
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aNom") = strNom.Trim
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aDes") = strCon.Trim
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aDeb") = decDeb
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aHab") = decHab
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aRef") = strRef.Trim
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aUuidCdx") = ""
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aRfcCdx") = ""
                davCdx2.Item(grdCdx.CurrentRowIndex).Item("aTcCdx") = 1
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        End If
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Saves the entry: gets a folio, builds the key, inserts the CntPol header and then the lines.
    ''' Each failure sets bolErrorPol and clears strClavePol, so callers can test either one.
    ''' </summary>
    Private Sub Grabar_poliza()
        Try
            bolErrorPol = False
            ' Must run before Genera_folioCnt, which executes whatever command text this leaves in
            ' strIncFolioCnt.
            Selecciona_strIncFolioCnt()
            Genera_folioCnt()
            If bolErrorPol = True Then
                strClavePol = ""
                Exit Sub
            End If
            ' Pads the folio to six digits, so 42 becomes "000042". A folio of more than six
            ' digits gives StrDup a negative count, which raises, and the Catch turns that into
            ' bolErrorPol True.
            strFolioCnt = StrDup(6 - Len(intFolioCnt.ToString.Trim), "0") & intFolioCnt.ToString.Trim
            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

            ' Month "3" becomes "03", so the key always holds a two-character month.
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            ' The key joins type, month and folio: type "PT", month "03" and folio "000042" give
            ' "PT03000042".
            strClavePol = mTipPolT & modMesOpe & strFolioCnt
            strDescPol = "POLIZA DE TRASPASO"
            ' Replaces strDescPol with the type's description from CntTipPol when a row is found,
            ' or with an empty string if the lookup fails.
            Leer_TipPol()
            ' A positional insert of 17 values, so their order must match the column order of
            ' CntPol; the fixed "INV" and the run of empty values fill the other columns.
            strPol = "INSERT INTO CntPol VALUES (" & PreparaStr(strClavePol) & "," & PreparaStr(mTipPolT) & "," & PreparaStr(modMesOpe) & "," & PreparaStr(strFolioCnt) & "," & PreparaStr(strFechaG) & "," & PreparaStr("INV") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr(strDescPol) & "," & PreparaStr(1) & "," & PreparaStr("") & "," & PreparaStr("") & ")"
            dapPol.InsertCommand = New SqlClient.SqlCommand(strPol, cnnBDCnt)
            ' The statement runs through Actualiza_DatosCnt, which executes strDatos.
            strDatos = strPol
            ' Actualiza_DatosCnt resets bolErrorPol on entry, so its result alone decides whether
            ' the lines are written.
            Actualiza_DatosCnt()
            If bolErrorPol = False Then
                Grabar_CdxCnt()
                ' Without its lines the entry is not tied to the documents.
                If bolErrorPol = True Then strClavePol = ""
            End If
        Catch exc As Exception
            bolErrorPol = True
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapPol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the folio command on its own connection and stores the returned scalar in intFolioCnt,
    ''' converted implicitly under Option Strict Off. Any failure sets bolErrorPol and leaves
    ''' intFolioCnt unchanged.
    ''' </summary>
    Private Sub Genera_folioCnt()
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDCnt
            cnnBDCntfolio.Open()
            cmdFolio = New SqlClient.SqlCommand(strIncFolioCnt, cnnBDCntfolio)
            intFolioCnt = cmdFolio.ExecuteScalar
        Catch exc As Exception
            bolErrorPol = True
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Picks the folio procedure for the operating month: month "03" runs sp_Folio03Cnt, with the
    ''' entry type as its argument. Val ignores the padding, so "3" and "03" both give 3. Outside 1
    ''' to 12 nothing is assigned, and strIncFolioCnt keeps its earlier text.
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
    ''' Executes strDatos against the accounting database as a non-query. It clears bolErrorPol on
    ''' entry and sets it on any failure, so callers must check the flag right after the call.
    ''' Grabar_poliza and Actualizar_Poliza both use it.
    ''' </summary>
    Private Sub Actualiza_DatosCnt()
        Try
            bolErrorPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            bolErrorPol = True
            MessageBox.Show("Error al actualizar datos: " & exc.Message, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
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

            Dim cmdAux As SqlClient.SqlCommand
            Dim strFec As String
            strFec = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
            cmdAux = New SqlClient.SqlCommand("Insert CntCdx (CntCdx_Clave,CntCdx_Cta,CntCdx_Nom,CntCdx_Des,CntCdx_Ref,CntCdx_Deb,CntCdx_Hab,CntCdx_Uuid,CntCdx_Rfc,CntCdx_Tc) values (@aClave,@aCta,@aNom,@aDes,@aRef,@aDeb,@aHab,@aUuidCdx,@aRfcCdx,@aTcCdx)")

            ' Must run after the header insert has set strClavePol.
            cmdAux.Parameters.AddWithValue("@aClave", strClavePol)
            cmdAux.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            cmdAux.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            ' 150 characters, the same limit Asignar_StrCon cuts the description to.
            cmdAux.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            cmdAux.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            cmdAux.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            cmdAux.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            cmdAux.Parameters.Add("@aUuidCdx", SqlDbType.Char, 36, "aUuidCdx")
            cmdAux.Parameters.Add("@aRfcCdx", SqlDbType.Char, 20, "aRfcCdx")
            cmdAux.Parameters.Add("@aTcCdx", SqlDbType.Decimal, 9, "aTcCdx")

            cmdAux.Connection = cnnBDCntCdx
            dapCdx2.InsertCommand = cmdAux
            ' After a successful Update the rows count as unchanged, so a second call would not
            ' insert them again.
            dapCdx2.Update(dasCdx2, "tblCdx2")

        Catch exc As Exception
            bolErrorPol = True
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the entry type mTipPolT in CntTipPol. When a row is read, bolExisteTipPol becomes
    ''' True and strDescPol takes the trimmed second column. A null or non-text value there falls
    ''' back to the fixed transfer description. Any other failure leaves the flag False and the
    ''' description empty.
    ''' </summary>
    Private Sub Leer_TipPol()
        Try
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strTipPol = "SELECT * FROM CntTipPol " & _
                        "WHERE CntTipPol_Clave = " & PreparaStr(mTipPolT)
            cmdTipPol = New SqlClient.SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlClient.SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader
            If darTipPol.HasRows = True Then
                If darTipPol.Read() Then
                    Try
                        strDescPol = darTipPol.GetString(1).Trim
                    Catch exc As Exception
                        strDescPol = "POLIZA DE TRASPASO"
                    End Try
                    bolExisteTipPol = True
                End If
            End If
        Catch exc As Exception
            strDescPol = ""
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            ' The reader is closed before the connection, and only when one exists.
            If darTipPol IsNot Nothing Then darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form when the entry type is missing, so no entry can be built without a
    ''' configured type.
    ''' </summary>
    Private Sub Validar_TipoDePoliza()
        Leer_TipPol()
        If bolExisteTipPol = False Then 'Si no existe el proceso contable debe crearlo.
            MessageBox.Show("No existe el tipo de póliza, " & mTipPolT & Chr(13) & "para crear su aplicación contable." & Chr(13) & "PT = Póliza de traspaso." & Chr(13) & "Debe darlo de alta.", "Opción no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the description from the current header fields and writes it to every CntCdx line
    ''' of the entry strClavePol. Errors inside Actualiza_DatosCnt are reported there and set
    ''' bolErrorPol.
    ''' </summary>
    Private Sub Actualizar_Poliza()
        Asignar_StrCon()
        Try
            strCnt5 = "UPDATE CntCdx " & _
                 "SET CntCdx_Des = " & PreparaStr(strCon) & " " & _
                     "WHERE CntCdx_Clave = " & PreparaStr(strClavePol)
            dapCnt5.UpdateCommand = New SqlClient.SqlCommand(strCnt5, cnnBDCnt)
            strDatos = strCnt5
            Actualiza_DatosCnt()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOc.Dispose()
        End Try
    End Sub

    Private Sub Asignar_StrCon()
        strCon = "AR 2 - TRASPASO DEL ALMACEN " & _
                 txtAlm.Text.Trim & " " & lblAlm.Text.Trim & " AL " & _
                 txtAld.Text.Trim & " " & lblAld.Text.Trim & _
                 "   FOLIO " & CType(txtFac, System.Windows.Forms.TextBox).Text & "  " & _
                 dtpFec.Value.ToShortDateString
        If Len(strCon) > 150 Then
            strCon = Mid(strCon, 1, 150)
        End If
    End Sub

    ''' <summary>
    ''' Enables Save and Print only when the document grid davCdx has lines and the total in lblTot
    ''' is above zero; otherwise it resets through NoPermitir_Impresion.
    ''' </summary>
    Private Sub Verificar_Impresion()
        If davCdx.Count > 0 Then
            If CDec((lblTot.Text)) > 0 Then
                GuardarToolStripButton.Enabled = True
                ImprimirToolStripButton.Enabled = True
            Else 'SI EL TOTAL DE DOCUMENTO, ES CERO.
                NoPermitir_Impresion()
            End If
        Else
            NoPermitir_Impresion()
        End If
    End Sub

    ''' <summary>
    ''' Clears the item entry and totals and disables Save and Print. When staCnx is "1", it also
    ''' reloads the entry grid and blanks its count and debit and credit labels.
    ''' </summary>
    Private Sub NoPermitir_Impresion()
        Nuevo_Insumo()
        Call Inicializar_Totales()
        GuardarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
        If staCnx = "1" Then
            Carga_FormatoGrid2()
            lblReg2.Text = ""
            lblDebe.Text = ""
            lblHaber.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Shows the days from the document date to the expiry date, ignoring time of day. An expiry
    ''' five days before the document date shows -5.
    ''' </summary>
    Private Sub Exhibe_DiasCad() 'Muestra la diferencia en dias entre una fecha y otra
        Try
            lblDias.Text = CStr(DateDiff(DateInterval.Day, dtpFec.Value.Date, dtpFecCad.Value.Date)).ToString
        Catch exc As Exception
            lblDias.Text = ""
        End Try
    End Sub

    Private Sub dtpFecCad_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecCad.ValueChanged
        Exhibe_DiasCad()
    End Sub

    ''' <summary>
    ''' Starts a new document with a new origin warehouse: cancels pending work, clears totals and
    ''' lines and reads the next folio. Only the origin field is left enabled, and it gets focus.
    ''' The destination is enabled and then disabled again, so it stays locked here.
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

    ''' <summary>
    ''' The month name is read again after the modal dialog closes, so it shows any change made to
    ''' modNomMes.
    ''' </summary>
    Private Sub ParametrosStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametrosStripButton3.Click
        Dim frmAux As New frmAnr_ManParametros
        frmAux.ShowDialog()
        lblNomMes.Text = modNomMes
    End Sub

    ''' <summary>
    ''' Runs the same checks as Print, then Proceso_Imprimir with mPdf "1"; Print passes "0".
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click

        ' mMesAud holds one character per month: in month 3 the third character is checked, and
        ' "1" blocks. A string shorter than the month number yields an empty result and does not
        ' block.
        If Mid(mMesAud, dtpFec.Value.Month, 1) = "1" Then
            Beep()
            MessageBox.Show("Mes auditado.  " & Chr(13) & "No se permite registrar movimientos.", _
                            "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Position 120 of modVecCom turns on the allowed date window from mdatConFec1 to
        ' mdatConFec2, with both ends inclusive.
        If Mid(modVecCom, 120, 1) = "1" Then
            If dtpFec.Value.Date < mdatConFec1 Or dtpFec.Value.Date > mdatConFec2 Then
                Beep()
                MessageBox.Show("No autorizado el registro para esta fecha  " & dtpFec.Value.ToShortDateString & "." & Chr(13) & "Fecha autorizada sólo del  " & mdatConFec1.ToShortDateString & " al " & mdatConFec2.ToShortDateString & ".", _
                                "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        ' Position 114 of modVecCom turns on Eliminar_InsumosCero before Proceso_Imprimir runs.
        If Mid(modVecCom, 114, 1) = "1" Then
            Eliminar_InsumosCero()
        End If

        mPdf = "1"
        Proceso_Imprimir()

    End Sub

    ''' <summary>
    ''' Starts a new document that keeps the origin warehouse: the origin is locked, and the
    ''' destination is enabled and gets focus.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Proceso_cancelar() 'SE CANCELA POR SI HAY MOVIMIENTOS SIN GRABAR, DEL FORMATO ANTERIOR.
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

    ''' <summary>
    ''' Runs the same audited-month, date-window and position-114 checks as Save.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        If Mid(mMesAud, dtpFec.Value.Month, 1) = "1" Then
            Beep()
            MessageBox.Show("Mes auditado.  " & Chr(13) & "No se permite registrar movimientos.", _
                            "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Mid(modVecCom, 120, 1) = "1" Then
            If dtpFec.Value.Date < mdatConFec1 Or dtpFec.Value.Date > mdatConFec2 Then
                Beep()
                MessageBox.Show("No autorizado el registro para esta fecha  " & dtpFec.Value.ToShortDateString & "." & Chr(13) & "Fecha autorizada sólo del  " & mdatConFec1.ToShortDateString & " al " & mdatConFec2.ToShortDateString & ".", _
                                "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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
    ''' Lets the user pick a PDF under mPathPdf and opens it with its associated program. The file
    ''' stream is opened only to confirm the choice and is closed at once. Close on the Process
    ''' releases its handle but leaves the viewer running.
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
                    proProc = New Process
                    proProc.StartInfo.FileName = strPdf
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proProc.Start()
                    proProc.Close()
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                Finally
                End Try
            End If
        End If

    End Sub

    Private Sub EliminarSkusToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarSkusToolStripButton.Click
        Eliminar_InsumosCero()
    End Sub

    ''' <summary>
    ''' Opens the documents query form modally, set up by the module fields assigned just before
    ''' ShowDialog. Only modStaRep is reset to 0 when the form closes; the other fields keep their
    ''' values.
    ''' </summary>
    Private Sub ConsultarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmDoctos As New frmAnr_ConsultarDocs2
        modStaRep = 1 '----- MUESTRA TODOS LOS DOCTOS
        modTip = 14   '----- MUESTRA MOVTOS DE TRASPASO
        modBan = 0    '----- MUESTRA LOS MOVTOS EN PROCESO
        modMov = 4    '----- CONSULTAR DEVOLUCIONES. No se pueden cancelar  ni modificar.
        mSoloRen = 1
        frmDoctos.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub
End Class
