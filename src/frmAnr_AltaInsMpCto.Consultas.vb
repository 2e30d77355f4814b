Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class frmAnr_AltaInsMpCto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the record whose key is the type code followed by the insumo code. Each column is read
    ''' in its own Try, so a NULL or mistyped column leaves that control as it was and the remaining
    ''' columns still load. Column positions follow the layout that the INSERT in Proceso_grabar
    ''' writes.
    ''' </summary>
    Private Sub Leer_Ins()
        strClave = txtTip.Text + txtIns.Text
        Try
            ' The flag is set true only at the end of a full read, so a missing key or any failure
            ' before that point leaves it false. Proceso_grabar uses this flag to choose between
            ' UPDATE and INSERT.
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM " & _
                    "OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClave)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            ' Only the reader from cmdIns is used here. The adapter's SelectCommand is set but
            ' never filled.
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader

            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        txtDes.Text = darIns.GetString(1).Trim
                    Catch ex As Exception

                    End Try
                    Try
                        txtUco.Text = darIns.GetString(2).Trim
                    Catch ex As Exception

                    End Try
                    Try
                        txtUan.Text = darIns.GetString(3).Trim
                    Catch ex As Exception

                    End Try
                    Try
                        decPco = darIns.GetDecimal(4)
                        txtPco.Text = Format(decPco, "#,###,##0.0000")
                    Catch ex As Exception
                        decPco = 0
                    End Try
                    Try
                        decPan = darIns.GetDecimal(5)
                        lblPan.Text = Format(decPan, "#,###,##0.0000")
                    Catch ex As Exception

                    End Try
                    Try
                        decFco = darIns.GetDecimal(6)
                        txtFco.Text = Format(decFco, "##0.0000")
                    Catch ex As Exception

                    End Try
                    Try
                        dtpFec.Text = darIns.GetDateTime(7).ToShortDateString
                    Catch ex As Exception

                    End Try
                    Try
                        cmbTip.SelectedIndex = darIns.GetString(8).Trim
                    Catch ex As Exception

                    End Try
                    Try
                        strIns = darIns.GetString(9).Trim
                        cmbIns.SelectedItem = strIns
                    Catch ex As Exception

                    End Try
                    Try
                        strTxtPrv = darIns.GetString(10)
                    Catch ex As Exception
                        strTxtPrv = ""
                    End Try
                    Try
                        ' Column 10 packs two keys into fixed positions. Characters 1 to 14 hold
                        ' the provider key and characters 15 to 20 hold the base insumo key. Mid
                        ' on a shorter text returns only the characters present, or "" once the
                        ' start is past the end.
                        strCvePrv = Mid(strTxtPrv, 1, 14).Trim
                    Catch ex As Exception
                        strCvePrv = ""
                    End Try
                    txtPrv.Text = strCvePrv
                    Try
                        strCveInsBas = Mid(strTxtPrv, 15, 6).Trim
                    Catch ex As Exception
                        strCveInsBas = ""
                    End Try
                    txtInsBas.Text = strCveInsBas
                    Try
                        txtUpc.Text = darIns.GetString(11).Trim
                    Catch ex As Exception

                    End Try
                    Try
                        txtGpo.Text = darIns.GetString(12).Trim
                        ' modAc 0 makes Leer_Gpo look up OpeGpo by txtGpo, so it must be set
                        ' before the call.
                        modAc = 0
                        Leer_Gpo()
                    Catch ex As Exception

                    End Try
                    Try
                        ' The stored selector string sets the checkboxes one character each
                        ' through Exhibir_VecSel.
                        modVecSel = darIns.GetString(13).Trim
                        Exhibir_VecSel()
                    Catch ex As Exception

                    End Try

                    Try
                        txtIva.Text = darIns.GetString(14).Trim
                        Leer_Iva()
                    Catch ex As Exception

                    End Try
                    Try
                        ' Columns 39 and 40 hold 100-character flag strings. Exhibe_GpoIng and
                        ' Exhibe_GpoCom turn them into group numbers, and Proceso_grabar rebuilds
                        ' them before saving.
                        strVecIng = darIns.GetString(39).Trim
                    Catch ex As Exception
                        strVecIng = ""
                    End Try
                    Exhibe_GpoIng()
                    Try
                        strVecCom = darIns.GetString(40).Trim
                    Catch ex As Exception
                        strVecCom = ""
                    End Try
                    Exhibe_GpoCom()
                    bolExisteIns = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdIns IsNot Nothing Then cmdIns.Dispose()
            dapIns.Dispose()
            ' The reader is closed before the connection. Proceso_grabar and Actualiza_datos
            ' reopen cnnBDOpe later by setting its connection string again.
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' When no record was loaded, either because the key is new or the read failed, the VAT box
        ' gets the default table key strTablaIva.
        If bolExisteIns = False Then
            txtIva.Text = strTablaIva
        End If

    End Sub
    Private Sub Exhibe_GpoIng()
        ' Only the first "1" counts. For example, "0010000…" stops at position 3 and shows "003".
        ' If the string has no "1", txtGpoIng keeps its previous text. Positions past the end of a
        ' short string give "" and never match.
        For intJ = 1 To 100
            If Mid(strVecIng, intJ, 1) = "1" Then
                txtGpoIng.Text = StrDup(3 - Len(intJ.ToString.Trim), "0") + intJ.ToString.Trim
                Exit For
            End If
        Next intJ
    End Sub
    Private Sub Exhibe_GpoCom()
        ' Works the same way as Exhibe_GpoIng, but on strVecCom and txtGpoCom.
        For intJ = 1 To 100
            If Mid(strVecCom, intJ, 1) = "1" Then
                txtGpoCom.Text = StrDup(3 - Len(intJ.ToString.Trim), "0") + intJ.ToString.Trim
                Exit For
            End If
        Next intJ
    End Sub


    Private Sub Existe_Ins()
        strClave = txtTip.Text + strIns
        Try
            bolExisteIns = False

            strIns = "SELECT * FROM " & _
                    "OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClave)
            ' This method never opens or closes cnnBDOpeIns, so the caller must have it open
            ' already.
            cmdIns = New SqlCommand(strIns, cnnBDOpeIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpeIns)
            ' Only the presence of a row matters here. No columns are read.
            darIns = cmdIns.ExecuteReader

            If darIns.HasRows Then
                bolExisteIns = True

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
        End Try
    End Sub
    Private Sub Existe_Upc()
        Try
            bolExisteUpc = False
            cnnBDOpeUpc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeUpc.Open()
            strUpc = "SELECT * FROM " & _
                "OpeIns WHERE OpeIns_Upc = " & PreparaStr(txtUpc.Text) & " " & _
                "AND OpeIns_Cve <> " & PreparaStr(strClave)
            cmdUpc = New SqlCommand(strUpc, cnnBDOpeUpc)
            dapUpc.SelectCommand = New SqlCommand(strUpc, cnnBDOpeUpc)
            darUpc = cmdUpc.ExecuteReader
            If darUpc.HasRows Then
                bolExisteUpc = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdUpc.Dispose()
            dapUpc.Dispose()
            If darUpc IsNot Nothing Then darUpc.Close()
            cnnBDOpeUpc.Close()
            cnnBDOpeUpc.Dispose()
        End Try
    End Sub
    Private Sub Existe_Insumo()
        strClave = txtTip.Text + txtIns.Text


        Try
            bolExisteIns = False
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            ' The query text comes from strCdx, which must be built before this call. strClave is
            ' set above but is not used by this method.
            cmdCdx = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            darCdx = cmdCdx.ExecuteReader

            If darCdx.HasRows Then
                bolExisteIns = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCdx.Dispose()
            dapCdx.Dispose()
            If darCdx IsNot Nothing Then darCdx.Close()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub
    Private Sub Leer_Gpo()
        lblGpo.Text = ""
        bolExisteGpo = False
        Try
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            ' modAc chooses the table and the key box: 0 uses OpeGpo with txtGpo, 1 uses OpeAci
            ' with txtGpoIng, and 2 uses OpeAcc with txtGpoCom. The same value then picks which
            ' label gets the name.
            Select Case modAc
                Case 0
                    strGpo = "SELECT * FROM " & _
                            "OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(txtGpo.Text)
                Case 1
                    strGpo = "SELECT * FROM " & _
                    "OpeAci WHERE OpeAci_Clave = " & PreparaStr(txtGpoIng.Text)
                Case 2
                    strGpo = "SELECT * FROM " & _
                    "OpeAcc WHERE OpeAcc_Clave = " & PreparaStr(txtGpoCom.Text)
            End Select

            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strGpoX = darGpo.GetString(1).Trim
                        ' The group counts as found only if its name column reads as text.
                        bolExisteGpo = True
                    Catch ex As Exception
                        strGpoX = ""
                    End Try
                    Select Case modAc
                        Case 0
                            lblGpo.Text = strGpoX
                        Case 1
                            lblGpoIng.Text = strGpoX
                        Case 2
                            lblGpoCom.Text = strGpoX
                    End Select

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
        ' The error mark always goes on txtGpo, whatever table modAc selected.
        If bolExisteGpo = False Then
            Beep()
            ErrorProv.SetError(txtGpo, MsgErr(6))
        Else
            ErrorProv.SetError(txtGpo, "")
        End If

    End Sub
    Private Sub Leer_Iva()
        lblIva.Text = ""

        bolExisteIva = False

        Try
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM " & _
                    "OpeIva WHERE OpeIva_Clave = " & PreparaStr(txtIva.Text)

            cmdIva = New SqlCommand(strIva, cnnBDOpeIva)
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader
            If darIva.HasRows Then
                If darIva.Read Then
                    Try

                        ' The rate in column 1 is shown with two decimals, and only a readable
                        ' decimal marks the table as found.
                        lblIva.Text = Format(darIva.GetDecimal(1), "##0.00")
                        bolExisteIva = True
                    Catch ex As Exception
                        lblIva.Text = ""
                    End Try

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            If darIva IsNot Nothing Then darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try
        If bolExisteIva = False Then
            Beep()
            ErrorProv.SetError(txtIva, MsgErr(7))
        Else
            ErrorProv.SetError(txtIva, "")
        End If
    End Sub
    Private Sub Proceso_grabar()
        strClave = txtTip.Text + txtIns.Text
        ' The picker text is parsed and saved as eight-digit year, month, day text, which is the
        ' form stored in OpeIns_Fec.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

        ' Rereads the three amounts from the boxes, with 0 for bad text, so the values saved below
        ' match what is on screen.
        Definir_Importes()

        '************************************************

        If ValidaDesc() = False Then
            ' Each early exit keeps the entered data on the form so the user can correct it.
            txtDes.Focus()
            Exit Sub
        End If

        '************************************************
        Existe_Upc()
        ' Existe_Upc reads strClave, which is set at the top of this method.
        If bolExisteUpc = True Then
            ErrorProv.SetError(txtUpc, "Ya existe este Upc / Sku")
            txtUpc.Focus()
            Exit Sub
        Else
            ErrorProv.SetError(txtUpc, "")
        End If
        '************************************************
        Asignar_VecSel()
        ' A blank UPC is replaced by the key, because PreparaStr would otherwise store NULL.
        If Len(txtUpc.Text.Trim) = 0 Then
            txtUpc.Text = strClave
        End If

        ' Pads the group to three digits. For example, "7" becomes "007", matching the form
        ' OpeGpo_Clave is compared against.
        txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") + txtGpo.Text.Trim


        ' A type of 0 is saved as 1.
        If modTca = 0 Then modTca = 1

        modAc = 1
        ' Each flag string is rebuilt as 100 zeros. When Leer_Selec reports a match, the chosen
        ' group's position becomes "1". For example, txtGpoIng "005" sets character 5, which
        ' Exhibe_GpoIng later shows again as "005".
        strVecIng = StrDup(100, "0")
        Leer_Selec()
        If bolExisteSel = True Then
            Mid(strVecIng, CInt(txtGpoIng.Text), 1) = "1"
        End If
        modAc = 2
        strVecCom = StrDup(100, "0")
        Leer_Selec()
        If bolExisteSel = True Then
            Mid(strVecCom, CInt(txtGpoCom.Text), 1) = "1"
        End If
        ' modAc goes back to 0 so later group lookups use OpeGpo.
        modAc = 0
        Asignar_CampoInsBas()
        Try
            ' True when Leer_Ins found the record, so an existing key is updated in place and a
            ' new one is inserted.
            If bolExisteIns = True Then
                strIns = "UPDATE OpeIns SET " & _
                "OpeIns_Des = " & PreparaStr(txtDes.Text.Trim) & " ," & _
                "OpeIns_Uco = " & PreparaStr(txtUco.Text.Trim) & " ," & _
                "OpeIns_Uan = " & PreparaStr(txtUan.Text.Trim) & " ," & _
                "OpeIns_Pco = " & PreparaStr(decPco) & " ," & _
                "OpeIns_Pan = " & PreparaStr(decPan) & " ," & _
                "OpeIns_Fco = " & PreparaStr(decFco) & " ," & _
                "OpeIns_Fec = " & PreparaStr(strFechaG) & " ," & _
                "OpeIns_Tip = " & PreparaStr(cmbTip.SelectedIndex.ToString) & " ," & _
                "OpeIns_Img = " & PreparaStr(cmbIns.Text.Trim) & " ," & _
                "OpeIns_Prv = " & PreparaStr2(strTxtPrv) & " ," & _
                "OpeIns_Upc = " & PreparaStr(txtUpc.Text.Trim) & " ," & _
                "OpeIns_Gpo = " & PreparaStr(txtGpo.Text.Trim) & " ," & _
                "OpeIns_Sel = " & PreparaStr(modVecSel) & " ," & _
                "OpeIns_Iva = " & PreparaStr(txtIva.Text.Trim) & " ," & _
                "OpeIns_Tca = " & PreparaStr(modTca) & " ," & _
                "OpeIns_Aci = " & PreparaStr(strVecIng) & " ," & _
                "OpeIns_Acc = " & PreparaStr(strVecCom) & " " & _
                "WHERE OpeIns_Cve = " & PreparaStr(strClave)
                'PARAMETROS DE DAP.UPDATE ******************************
                dapIns.UpdateCommand = New SqlCommand(strIns, cnnBDOpe)
                ' Actualiza_datos runs strDatos on its own freshly opened connection. The adapter
                ' command assigned above is not executed here.
                strDatos = strIns
                Actualiza_datos()
                '*******************************************************
                strTipo = "M"
                strActividad = "Modificación: Insumo materia prima, " & strClave & ", " & txtDes.Text.Trim
                Registra_seguridad()
                Beep()
            Else
                ' Set before the insert so a later save of the same key takes the UPDATE path.
                bolExisteIns = True
                byteImagen = 0
                ' The insert is positional, with 53 values. Key, description, units, amounts,
                ' date, type, image, provider, UPC, group, selector and VAT fill positions 0 to
                ' 14. Filler values follow, then position 36 holds modTca, 38 holds the purchase
                ' unit again, and 39 and 40 hold the flag strings, matching the columns Leer_Ins
                ' reads. PreparaStr(0) sends '0' and PreparaStr("") sends NULL.
                strIns = "INSERT INTO OpeIns VALUES (" & _
                PreparaStr(strClave) & "," & _
                PreparaStr(txtDes.Text.Trim) & "," & _
                PreparaStr(txtUco.Text.Trim) & "," & _
                PreparaStr(txtUan.Text.Trim) & "," & _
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
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr("") & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(modTca) & "," & _
                PreparaStr(1) & "," & _
                PreparaStr(txtUco.Text.Trim) & "," & _
                PreparaStr(strVecIng) & "," & _
                PreparaStr(strVecCom) & "," & _
                PreparaStr("") & "," & _
                PreparaStr("") & "," & _
                PreparaStr("") & "," & _
                PreparaStr("") & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr("") & "," & _
                PreparaStr("") & "," & _
                PreparaStr("") & "," & _
                PreparaStr("") & "," & _
                PreparaStr("") & ")"
                'PARAMETROS DE DAP.INSERT ******************************
                dapIns.InsertCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                ' Actualiza_datos disposes cnnBDOpe when it finishes, so the connection string is
                ' set again below before reopening.
                Actualiza_datos()
                '*******************************************************
                'PROCESA ARCHIVO DE RELACIONES HACIA INSUMOS
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                ' One connection stays open for all 200 relation inserts, because Grabar_Ifi and
                ' Grabar_Cif go through Actualiza_datos2, which never opens or closes it.
                cnnBDOpe.Open()
                For intJ = 1 To 100

                    ' strJ is the three-digit slot number, so 7 becomes "007". Each pass adds one
                    ' OpeIfi row and one OpeCif row keyed by strJ followed by strClave. These rows
                    ' are created only when a new record is inserted.
                    strJ = StrDup(3 - Len(intJ.ToString), "0") + intJ.ToString
                    Grabar_Ifi()
                    Grabar_Cif()
                Next intJ
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
                '************************************************************
                strTipo = "A"
                strActividad = "Alta: Insumo materia prima, " & strClave & ", " & txtDes.Text.Trim
                Registra_seguridad()
                Beep()
            End If

        Catch ex As Exception

            ' Errors that Actualiza_datos and the Grabar routines catch are shown there and do not
            ' reach this handler.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
            ' Closing here again means a failure in the relation loop does not leave cnnBDOpe
            ' open.
            cnnBDOpe.Close()
        End Try

        ' This reset runs after both the update and the insert paths, including when a statement
        ' failed. Only the validation exits above keep the entered values.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtIns.Enabled = True
        txtIns.Focus()
    End Sub
End Class
