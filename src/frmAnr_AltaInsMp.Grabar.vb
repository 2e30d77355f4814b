Imports System.Data.SqlClient
Imports ControlTextBoxEntero.ControlTxt

Partial Public Class frmAnr_AltaInsMp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the OpeIva row whose key is in txtIva and reads its second column as a decimal. The
    ''' value goes to lblIva for display and to modDecIva for calculations, and bolExisteIva records
    ''' whether a usable value was found. The connection is opened here and closed and disposed
    ''' before the routine returns.
    ''' </summary>
    Private Sub Leer_Iva()

        ' The result is reset first, so any failure below leaves an empty label, a rate of 0 and
        ' the flag False.
        lblIva.Text = ""
        modDecIva = 0
        bolExisteIva = False
        Try
            ' The connection string is assigned on every call because the Finally block disposes
            ' the connection each time.
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " + PreparaStr(txtIva.Text)
            cmdIva = New SqlCommand(strIva, cnnBDOpeIva)
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader()
            ' Only the first matching row is read. Any further rows are ignored.
            If darIva.HasRows = True Then
                If darIva.Read = True Then
                    Try
                        ' GetDecimal fails on a null or non-decimal column. The inner Catch then
                        ' blanks the label and leaves bolExisteIva False. A stored 16 displays as
                        ' "16.00".
                        lblIva.Text = Format(darIva.GetDecimal(1), "##0.00")
                        modDecIva = darIva.GetDecimal(1)
                        bolExisteIva = True
                    Catch ex As Exception
                        lblIva.Text = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            ' Connection or query errors are only shown. The flag stays False, so the error icon
            ' below is still set.
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The command, adapter, reader and connection are released whether or not the query
            ' succeeded.
            If Not cmdIva Is Nothing Then cmdIva.Dispose()
            dapIva.Dispose()
            If Not darIva Is Nothing Then darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()

        End Try

        ' The result is reported on txtIva through the error provider. A missing or unreadable
        ' rate beeps and shows MsgErr(7), and a valid one clears the icon.
        If bolExisteIva = False Then
            Beep()
            ErrorProv.SetError(txtIva, MsgErr(7))
        Else
            ErrorProv.SetError(txtIva, "")
        End If

    End Sub

    ''' <summary>
    ''' Uses the same pattern as Leer_Iva, but the key comes from strTablaIesp instead of a text
    ''' box. The percentage ends up in decPorIesp.
    ''' </summary>
    Private Sub Leer_Iesp()

        lblIesp.Text = ""
        bolExisteIesp = False
        decPorIesp = 0
        Try
            cnnBDOpeIesp.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIesp.Open()
            strIesp = "SELECT * FROM OpeIesp WHERE OpeIesp_Cve = " + PreparaStr(strTablaIesp)
            cmdIesp = New SqlCommand(strIesp, cnnBDOpeIesp)
            dapIesp.SelectCommand = New SqlCommand(strIesp, cnnBDOpeIesp)
            darIesp = cmdIesp.ExecuteReader()
            If darIesp.HasRows = True Then
                If darIesp.Read = True Then
                    Try
                        lblIesp.Text = Format(darIesp.GetDecimal(1), "##0.00")
                        bolExisteIesp = True
                    Catch ex As Exception
                        lblIesp.Text = ""
                    End Try
                    Try
                        ' decPorIesp is converted back from the formatted label text, so it
                        ' carries the two-decimal rounding of "##0.00". An empty label fails the
                        ' conversion and gives 0.
                        decPorIesp = lblIesp.Text
                    Catch ex As Exception
                        decPorIesp = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If Not cmdIesp Is Nothing Then cmdIesp.Dispose()
            dapIesp.Dispose()
            If Not darIesp Is Nothing Then darIesp.Close()
            cnnBDOpeIesp.Close()
            cnnBDOpeIesp.Dispose()

        End Try
        If bolExisteIesp = False Then
            Beep()
            ' The error is shown on txtIesp even though the lookup used strTablaIesp.
            ErrorProv.SetError(txtIesp, MsgErr(7))
        Else
            ErrorProv.SetError(txtIesp, "")
        End If

    End Sub

    ''' <summary>
    ''' This routine neither opens nor closes cnnBDOpeIva, so the caller must have that connection
    ''' open. The second column of the OpeIva row keyed by strTabIvaUpc goes into decPorIva. It is 0
    ''' when there is no row or the value is unreadable.
    ''' </summary>
    Private Sub Leer_Iva2()

        decPorIva = 0
        Try
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " + PreparaStr(strTabIvaUpc)
            cmdIva = New SqlCommand(strIva, cnnBDOpeIva)
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader()
            If darIva.HasRows = True Then
                If darIva.Read = True Then

                    Try
                        decPorIva = darIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0
                    End Try


                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            If Not darIva Is Nothing Then darIva.Close()

        End Try


    End Sub

    ''' <summary>
    ''' Saves the form's supply under the key formed by txtTip and txtIns. It validates the
    ''' description and, for new records, checks that no other record uses the UPC. It then converts
    ''' the field values and either updates the existing OpeIns row or inserts a new one. An insert
    ''' also writes 100 numbered rows through Grabar_Ifi and Grabar_Cif. Each save is logged, and
    ''' then the form is cleared and locked.
    ''' </summary>
    Private Sub Proceso_grabar()

        strClave = txtTip.Text + txtIns.Text
        ' The date is stored as an eight-digit year-month-day string.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        Definir_Importes()


        'Validación de campos 
        If Not ValidaDesc() Then
            txtDes.Focus()
            Exit Sub
        End If
        ' Looks for a different record (OpeIns_Cve <> key) that already uses the same UPC.
        strUpc = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " + PreparaStr(txtUpc.Text) + " AND " + _
                 "OpeIns_Cve <> " + PreparaStr(strClave)
        ' The UPC connection is open only while Existe_Upc runs.
        cnnBDOpeUpc.ConnectionString = modstrcnnBDOpe
        cnnBDOpeUpc.Open()
        Existe_Upc()
        cnnBDOpeUpc.Close()
        cnnBDOpeUpc.Dispose()

        ' UPC uniqueness is enforced only when inserting. For an existing record the result of the
        ' check is not used.
        If bolExisteIns = False Then
            If bolExisteUpc = True Then
                ErrorProv.SetError(txtUpc, "Ya existe este Upc / Sku")
                txtUpc.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtUpc, "")
            End If
        End If
        'Fin de la validación de campos

        Asignar_VecSel()

        ' A blank UPC takes the supply key as its value.
        If Len(txtUpc.Text.Trim) = 0 Then txtUpc.Text = strClave
        ' The group is left-padded to three digits, so "7" becomes "007".
        txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") + txtGpo.Text.Trim

        Asigna_Valores()

        ' A zero modTca is stored as 1.
        If modTca = 0 Then modTca = 1

        ' A non-numeric pack quantity falls back to 1.
        Try
            decEmp = txtEmp.Text
        Catch ex As Exception
            decEmp = 1
        End Try
        Try
            strUem = txtUem.Text.Trim
        Catch ex As Exception
            strUem = ""
        End Try
        ' An empty unit in txtUem falls back to the unit in txtUco.
        If Len(strUem) = 0 Then
            strUem = txtUco.Text.Trim
        End If
        'Vector de ingredientes
        modAc = 1
        ' The vector has 100 '0' characters. modAc is set to a different value before each
        ' Leer_Selec call, so the same routine supplies bolExisteSel for both vectors.
        strVecIng = StrDup(100, "0")
        Leer_Selec()
        If bolExisteSel = True Then
            ' The Mid statement replaces one character in place, at the position given by
            ' txtGpoIng. Group "12" sets the twelfth character to "1".
            Mid(strVecIng, txtGpoIng.Text, 1) = "1"
        End If

        'Vector de combos
        modAc = 2
        strVecCom = StrDup(100, "0")
        Leer_Selec()
        If bolExisteSel = True Then
            Mid(strVecCom, txtGpoCom.Text, 1) = "1"
        End If

        'Asignar cuentas contables
        modAc = 0
        ' Empty boxes still add their separating spaces. Two filled levels give "1101 0203  ",
        ' with the trailing spaces kept.
        strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text
        strCtaContabX = txtCc1x.Text + " " + txtcc2x.Text + " " + txtcc3x.Text + " " + txtcc4x.Text

        Try
            ' The trimmed value is in place while Asignar_CampoInsBas runs. It is replaced by the
            ' padded form further down.
            strTablaIesp = txtIesp.Text.Trim
        Catch ex As Exception
            strTablaIesp = ""
        End Try

        Asignar_CampoInsBas()

        Try
            strCveProdSat = txtCveSat.Text
        Catch ex As Exception
            strCveProdSat = ""
        End Try
        ' Existe_Upc2 is reused with a catalog query in strUpc, and the description it finds is
        ' read back from strDesc.
        strUpc = "SELECT * FROM OpeCatSat WHERE OpeCatSat_Cve = " + PreparaStr(txtCveSat.Text)
        Existe_Upc2()
        strCveSatDes = strDesc
        Try
            strUniSatDes = txtUniSat.Text
        Catch ex As Exception
            strUniSatDes = ""
        End Try
        strUpc = "SELECT * FROM OpeUniSat WHERE OpeUniSat_Cve = " + PreparaStr(txtUniSat.Text)
        Existe_Upc2()
        strUniSatDes = strDesc
        Try
            strCtaPredial = txtCtaPredial.Text.Trim
        Catch ex As Exception
            strCtaPredial = ""
        End Try
        ' Pads to two digits, so "5" becomes "05". Text longer than two characters makes StrDup
        ' throw, and the key becomes "00".
        Try
            strTablaIesp = StrDup(2 - Len(txtIesp.Text.Trim), "0") + txtIesp.Text.Trim
        Catch ex As Exception
            strTablaIesp = "00"
        End Try

        Try
            ' bolExisteIns decides between updating the existing row and inserting a new one.
            If bolExisteIns = True Then
                strIns = "UPDATE OpeIns " + _
                         "SET OpeIns_Des = " + PreparaStr(txtDes.Text.Trim) + " " + _
                         ",OpeIns_Uco = " + PreparaStr(txtUco.Text.Trim) + " " + _
                         ",OpeIns_Pco = " + PreparaStr(decPco) + " " + _
                         ",OpeIns_Pan = " + PreparaStr(decPan) + " " + _
                         ",OpeIns_Fec = " + PreparaStr(strFechaG) + " " + _
                         ",OpeIns_Tip = " + PreparaStr(cmbTip.SelectedIndex.ToString) + " " + _
                         ",OpeIns_Img = " + PreparaStr(cmbIns.Text.Trim) + " " + _
                         ",OpeIns_Prv = " + PreparaStr2(strTxtPrv) + " " + _
                         ",OpeIns_Upc = " + PreparaStr(txtUpc.Text.Trim) + " " + _
                         ",OpeIns_Gpo = " + PreparaStr(txtGpo.Text.Trim) + " " + _
                         ",OpeIns_Sel = " + PreparaStr(modVecSel) + " " + _
                         ",OpeIns_Iva = " + PreparaStr(txtIva.Text.Trim) + " " + _
                         ",OpeIns_Min = " + PreparaStr(decMin) + " " + _
                         ",OpeIns_Max = " + PreparaStr(decMax) + " " + _
                         ",OpeIns_Pve = " + PreparaStr(decPreVta) + " " + _
                         ",OpeIns_Pre = " + PreparaStr(decPreRev) + " " + _
                         ",OpeIns_Pes = " + PreparaStr(decPreEsp) + " " + _
                         ",OpeIns_Pov = " + PreparaStr(decPorVta) + " " + _
                         ",OpeIns_Por = " + PreparaStr(decPorRev) + " " + _
                         ",OpeIns_Poe = " + PreparaStr(decPorEsp) + " " + _
                         ",OpeIns_Cd0 = " + PreparaStr(decPcd0) + " " + _
                         ",OpeIns_Pd1 = " + PreparaStr(decPvd1) + " " + _
                         ",OpeIns_Pd2 = " + PreparaStr(decPvd2) + " " + _
                         ",OpeIns_Pd3 = " + PreparaStr(decPvd3) + " " + _
                         ",OpeIns_Tca = " + PreparaStr(modTca) + " " + _
                         ",OpeIns_Emp = " + PreparaStr(decEmp) + " " + _
                         ",OpeIns_Uem = " + PreparaStr(strUem) + " " + _
                         ",OpeIns_Aci = " + PreparaStr(strVecIng) + " " + _
                         ",OpeIns_Acc = " + PreparaStr(strVecCom) + " " + _
                         ",OpeIns_CtaCntCom = " + PreparaStr(strCtaContab) + " " + _
                         ",OpeIns_CtaCntVta = " + PreparaStr(strCtaContabX) + " " + _
                         ",OpeIns_Fam = " + PreparaStr("") + " " + _
                         ",OpeIns_Iesp = " + PreparaStr(strTablaIesp) + " " + _
                         ",OpeIns_PorCms1 = " + PreparaStr(decCms1) + " " + _
                         ",OpeIns_PorCms2 = " + PreparaStr(decCms2) + " " + _
                         ",OpeIns_PorCms3 = " + PreparaStr(decCms3) + " " + _
                         ",OpeIns_CatSat = " + PreparaStr(strCveProdSat) + " " + _
                         ",OpeIns_UniSat = " + PreparaStr(txtUniSat.Text) + " " + _
                         ",OpeIns_CveSatDes = " + PreparaStr(strCveSatDes) + " " + _
                         ",OpeIns_UniSatDes = " + PreparaStr(strUniSatDes) + " " + _
                         ",OpeIns_CtaPredial = " + PreparaStr(strCtaPredial) + " " + _
                         "WHERE OpeIns_Cve = " + PreparaStr(strClave)
                ' Actualiza_datos receives the statement through strDatos and reports failure in
                ' bolError. On failure the routine exits before logging and before the form is
                ' cleared.
                dapIns.UpdateCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                If bolError Then Exit Sub

                'Registra el evento en la bitácora del sistema  
                strTipo = "M"
                strActividad = "Modificación: Insumo materia prima, " + _
                               strClave + ", " + txtDes.Text.Trim
                Registra_seguridad()
                Beep()
            Else
                ' bolExisteIns is set before the insert runs and is set back to False if the
                ' insert fails.
                bolExisteIns = True
                byteImagen = 0
                ' A new record always stores a factor of 1. Asigna_Valores has already divided the
                ' price by that same factor.
                decFco = 1

                ' The INSERT has no column list, so the values must match the OpeIns column order
                ' exactly. The unit from txtUco is written to two consecutive columns.
                strIns = "INSERT INTO OpeIns " & _
                         "VALUES (" & _
                         PreparaStr(strClave) & "," & _
                         PreparaStr(txtDes.Text.Trim) & "," & _
                         PreparaStr(txtUco.Text.Trim) & "," & _
                         PreparaStr(txtUco.Text.Trim) & "," & _
                         PreparaStr(decPco) & "," & _
                         PreparaStr(decPan) & "," & _
                         PreparaStr(decFco) & "," & _
                         PreparaStr(strFechaG) & "," & _
                         PreparaStr(cmbTip.SelectedIndex.ToString) & "," & _
                         PreparaStr(cmbIns.Text) & "," & _
                         PreparaStr2(strTxtPrv) & "," & _
                         PreparaStr(txtUpc.Text) & "," & _
                         PreparaStr(txtGpo.Text) & "," & _
                         PreparaStr(modVecSel) & "," & _
                         PreparaStr(txtIva.Text) & "," & _
                         PreparaStr(0) & "," & _
                         PreparaStr(0) & "," & _
                         PreparaStr(decMin) & "," & _
                         PreparaStr(decMax) & "," & _
                         PreparaStr(decPreVta) & "," & _
                         PreparaStr(decPreRev) & "," & _
                         PreparaStr(decPreEsp) & "," & _
                         PreparaStr(0) & "," & _
                         PreparaStr(0) & "," & _
                         PreparaStr(decPorVta) & "," & _
                         PreparaStr(decPorRev) & "," & _
                         PreparaStr(decPorEsp) & "," & _
                         PreparaStr(0) & "," & _
                         PreparaStr(0) & "," & _
                         PreparaStr("") & "," & _
                         PreparaStr(decPcd0) & "," & _
                         PreparaStr(decPvd1) & "," & _
                         PreparaStr(decPvd2) & "," & _
                         PreparaStr(decPvd3) & "," & _
                         PreparaStr(0) & "," & _
                         PreparaStr(0) & "," & _
                         PreparaStr(modTca) & "," & _
                         PreparaStr(decEmp) & "," & _
                         PreparaStr(strUem) & "," & _
                         PreparaStr(strVecIng) & "," & _
                         PreparaStr(strVecCom) & "," & _
                         PreparaStr(strCtaContab) & "," & _
                         PreparaStr(strCtaContabX) & "," & _
                         PreparaStr("") & "," & _
                         PreparaStr(strTablaIesp) & "," & _
                         PreparaStr(decCms1) & "," & _
                         PreparaStr(decCms2) & "," & _
                         PreparaStr(decCms3) & "," & _
                         PreparaStr(strCveProdSat) & "," & _
                         PreparaStr(txtUniSat.Text) & "," & _
                         PreparaStr(strCveSatDes) & "," & _
                         PreparaStr(strUniSatDes) & "," & _
                         PreparaStr(strCtaPredial) & ")"
                dapIns.InsertCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                If bolError Then
                    bolExisteIns = False
                    Exit Sub
                End If

                ' The connection is opened once for all 200 calls in the loop.
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                For intJ = 1 To 100
                    ' The counter becomes a three-digit key, so 7 gives "007". Grabar_Ifi and
                    ' Grabar_Cif read it from strJ.
                    strJ = StrDup(3 - Len(intJ.ToString), "0") + intJ.ToString
                    Grabar_Ifi()

                    Grabar_Cif()
                Next intJ
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()

                'Registra el evento en la bitácora del sistema
                strTipo = "A"
                strActividad = "Alta: Insumo materia prima, " + _
                               strClave + ", " + txtDes.Text.Trim
                Registra_seguridad()
                Beep()


            End If

        Catch ex As Exception
            ' On any error the message is shown and the routine returns before the fields are
            ' cleared, so the user keeps the data entered.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' The adapter is released on both the success path and the error path.
            dapIns.Dispose()
        End Try

        'Limpia campos y variables
        Inicializar_camposTxt()
        'Bloque campos 
        ActivarInactivar_campos(False)
        ' After a successful save, focus returns to the key entry that matches the selected mode.
        Definir_FocusClave()

    End Sub

    ''' <summary>
    ''' Converts each numeric box to a decimal field. Text that cannot be converted becomes 0, so
    ''' later arithmetic and the SQL always get a number.
    ''' </summary>
    Private Sub Asigna_Valores()

        Try
            decMin = txtMin.Text.Trim
        Catch ex As Exception
            decMin = 0
        End Try
        Try
            decMax = txtMax.Text.Trim
        Catch ex As Exception
            decMax = 0
        End Try
        Try
            decPorVta = txtPorVta.Text.Trim
        Catch ex As Exception
            decPorVta = 0
        End Try

        Try
            decPorRev = txtPorRev.Text.Trim
        Catch ex As Exception
            decPorRev = 0
        End Try

        Try
            decPorEsp = txtPorEsp.Text.Trim
        Catch ex As Exception
            decPorEsp = 0
        End Try
        ' New records use a factor of 1, so their unit price equals the entered price.
        If bolExisteIns = False Then decFco = 1

        Try
            ' The unit price is the entered price divided by the factor, so 100 with a factor of 4
            ' gives 25. A factor of 0 throws, and the price becomes 0.
            decPan = CDec(txtPco.Text) / decFco
        Catch ex As Exception
            decPan = 0
        End Try
        Try
            decCms1 = txtCms1.Text
        Catch ex As Exception
            decCms1 = 0
        End Try
        Try
            decCms2 = txtCms2.Text
        Catch ex As Exception
            decCms2 = 0
        End Try
        Try
            decCms3 = txtCms3.Text
        Catch ex As Exception
            decCms3 = 0

        End Try


    End Sub

    ''' <summary>
    ''' When rad1 is checked, the supply is entered by type and code. Otherwise it is entered by
    ''' UPC. Only the chosen boxes are enabled, and the first of them receives focus.
    ''' </summary>
    Private Sub Definir_FocusClave()

        If rad1.Checked = True Then
            txtTip.Enabled = True
            txtIns.Enabled = True
            txtUpc.Enabled = False
            txtTip.Focus()
        Else
            txtTip.Enabled = False
            txtIns.Enabled = False
            txtUpc.Enabled = True
            txtUpc.Focus()
        End If


    End Sub


End Class
