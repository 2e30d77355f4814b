' Manages item records in the OpeIns table, both one at a time through keyboard-driven fields and
' in bulk from a comma-separated text file. Form setup reads single-character flags from modVecCom
' to choose the default entry mode and which frames and fields are visible. The bulk path counts
' the file's lines in Calcular_registros, then Registrar_UPcSKu parses each line into shared
' module fields. It hands each line to Proceso_grabarUPC, which updates the row matching the UPC
' or inserts a new row under a key from Asigna_NuevoInsumo. State passes between methods only
' through shared fields such as strClave, strCveUpc, decPreUpc, bolExisteUpc and bolExisteIns, so
' the order of calls matters.
Imports System.Drawing.Drawing2D
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Data.SqlClient


Partial Public Class frmAnr_AltaInsMp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the working keys, prepares combos, tool tips and disabled fields, then applies the
    ''' modVecCom flags before resizing and centering the form.
    ''' </summary>
    Private Sub frmCnt_AltaInsMp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim a As claseLogoSierra


        ' A process reporting AMD64 takes the Program Files (x86) folder, and any other value
        ' takes the plain Program Files folder; the result stays in strPF.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        modClaveIns = ""
        strIns = ""
        Msg_Error()
        Cargar_CmbTip()
        Asignar_Sel()
        Inicializar_camposTxt()
        Proceso_CargarLogos()
        Tool_tips()
        ActivarInactivar_campos(False)

        ' Val gives 0 for an empty or non-numeric type box, so modTip starts at 0 when txtTip is
        ' blank.
        modTip = Val(txtTip.Text)
        strTablaIva = ""
        strTablaIesp = ""
        ' The first character of modVecCom picks the starting mode: "0" checks rad1 and anything
        ' else checks rad2, and both radio handlers reset the focus.
        If Mid(modVecCom, 1, 1) = "0" Then
            rad1.Checked = True
        Else
            rad2.Checked = True
        End If
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()


        ' The exchange rate always shows four decimals with thousands separators, for example
        ' 1234.5 becomes "1,234.5000".
        lblTca.Text = Format(modTca, "#,##0.0000")


        Conexion_a_Contabilidad()
        ' Character 111 of modVecCom shows or hides the fraInsBas frame.
        If Mid(modVecCom, 111, 1) = "1" Then
            fraInsBas.Visible = True
        Else
            fraInsBas.Visible = False
        End If

        Definir_FocusClave()

        'Cuenta predial
        If Mid(modVecCom, 128, 1) = "1" Then
            lblCtaPred.Visible = True
            txtCtaPredial.Visible = True
        Else
            lblCtaPred.Visible = False
            txtCtaPredial.Visible = False
        End If


        ' ResizeGrid takes no argument, so grdSel is placed in mGrd just before it is called.
        Dim c As New claseResizeForm()
        c.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdSel
        c.ResizeGrid()
        Me.CenterToScreen()

        'Cargar Logo Sierra
        a = New claseLogoSierra
        a.clase_ExhibeLogo()
        ' If the logo or the icon cannot be loaded, the error is ignored and the form still opens.
        Try
            PicLogo.Image = a.clase_picLogo1c
        Catch exception As Exception
        End Try
        Try
            Me.Icon = a.clase_icon
        Catch exception As Exception
        End Try
        strCveProdSat = ""

    End Sub

    Private Sub frmCnt_AltaConc_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Dispose_Imagen()
    End Sub

    ''' <summary>
    ''' Runs the bulk import, treating the first line of strTxt as a header. Each later line is read
    ''' as UPC, short name, long name, price in thousandths, and IVA table code, and is saved
    ''' through Proceso_grabarUPC. It reports and logs the insert and update counts, deletes the
    ''' file and resets the form.
    ''' </summary>
    Private Sub Registrar_UPcSKu()
        ' intKont comes from Calcular_registros and includes the header line, which matches the
        ' one PerformStep per line read, header included.
        intMax = intKont
        Parametros_ProgressBar()

        ' Uses file number 1, as Calcular_registros does, so the two must not have the file open
        ' at the same time.
        FileOpen(1, strTxt, OpenMode.Input)
        intK = 0
        ' These three connections stay open for the whole import and are closed only after the last
        ' line.
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
        cnnBDOpeIns.Open()
        cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
        cnnBDOpeIva.Open()

        ' The first line read only clears this flag and is never saved.
        bolPri = True

        intKA = 0
        intKM = 0

        Do Until EOF(1)
            PBar1.PerformStep()
            strLinea = LineInput(1)
            If bolPri = False Then
                Dim chrDeli() As String
                chrDeli = Split(strLinea, ",")

                ' A short line has fewer Split elements, so reading a missing position throws;
                ' each Try then substitutes an empty string, zero or "0".
                Try
                    strCveUpc = chrDeli(0).Trim
                Catch ex As Exception
                    strCveUpc = ""
                End Try

                Try
                    strNomcUpc = chrDeli(1).Trim
                Catch ex As Exception
                    strNomcUpc = ""
                End Try

                Try
                    strNomUpc = chrDeli(2).Trim
                Catch ex As Exception
                    strNomUpc = ""
                End Try
                ' When the long name is missing or blank, the short name is used for the
                ' description.
                If strNomUpc = "" Then
                    strNomUpc = strNomcUpc
                End If

                Try
                    ' A price that is not numeric or is absent becomes 0.
                    decPreUpc = CDec(chrDeli(3))
                Catch ex As Exception
                    decPreUpc = 0
                End Try
                ' The file gives the price in thousandths, for example "12500" becomes 12.5.
                decPreUpc = decPreUpc / 1000
                ' Out-of-range prices are stored as zero, for example "100000000" gives 100000,
                ' which is above the limit and becomes 0.
                If decPreUpc > 99999.999 Then
                    decPreUpc = 0
                End If

                Try
                    strTabIvaUpc = chrDeli(4).Trim
                Catch ex As Exception
                    strTabIvaUpc = "0"
                End Try
                ' The comparison is done on text, so "8", "9" or "A" become "0", while "10" stays
                ' because it sorts before "7".
                If strTabIvaUpc > "7" Then
                    strTabIvaUpc = "0"
                End If

                'Es precio con iva, entonces al precio anterior hay que quitarle el iva ....... y asi se lo entrego.......
                If Mid(modVecCom, 109, 1) = "1" Then
                    ' decPorIva is used right after Leer_Iva2 to take the tax out of the price,
                    ' for example 116 at 16 gives 100.0000 after rounding to four decimals.
                    Leer_Iva2()
                    decPreUpc = decPreUpc / (1 + (decPorIva / 100))
                    decPreUpc = Math.Round(decPreUpc, 4)
                End If

                Proceso_grabarUPC()
            Else
                bolPri = False
            End If
        Loop


        ' All the connections used during the import are released here, after the last line is
        ' processed.
        cnnBDOpeUpc.Close()
        cnnBDOpeUpc.Dispose()
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        cnnBDOpeIns.Close()
        cnnBDOpeIns.Dispose()
        cnnBDOpeIva.Close()
        cnnBDOpeIva.Dispose()


        FileClose(1)

        PBar1.Visible = False


        ' The security log entry has type "P" and its text is cut to 200 characters with Mid.
        strTipo = "P"
        strActividad = "Proceso automático: Se registraron " & intKA.ToString & " altas y " & intKM.ToString & " modificaciones"
        strActividad = Mid(strActividad, 1, 200)
        Registra_seguridad()

        Beep()
        MessageBox.Show("Este proceso automático realizó:" & Chr(13) & intKA.ToString & "  altas  y  " & intKM.ToString & "  modificaciones", "Fin de proceso...", MessageBoxButtons.OK)
        Try
            ' The imported file is deleted. If the deletion fails, the error is ignored and the
            ' file stays on disk.
            Kill(strTxt)
        Catch ex As Exception

        End Try

        ' Returns the form to its empty, locked state with the focus on the key entry.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        Definir_FocusClave()

    End Sub

    ''' <summary>
    ''' Saves one parsed line. The SAT product key, SAT unit and property account come from the
    ''' form's text boxes, so every line of a single import run gets the same values for them.
    ''' </summary>
    Private Sub Proceso_grabarUPC()
        strFechaG = Format(Now, "yyyyMMdd").ToString
        ' strVec is a 100-character string of zeros and fills three flag-string columns of a new
        ' row.
        strVec = StrDup(100, "0")
        Asignar_CampoInsBas()

        Try
            strCveProdSat = txtCveSat.Text
        Catch ex As Exception
            strCveProdSat = ""
        End Try
        ' Each SAT lookup leaves its description in strDesc, which is copied right away because
        ' the next lookup overwrites it.
        strUpc = "SELECT * FROM OpeCatSat WHERE OpeCatSat_Cve = " & PreparaStr(txtCveSat.Text)
        Existe_Upc2()
        strCveSatDes = strDesc


        Try
            strUniSatDes = txtUniSat.Text
        Catch ex As Exception
            strUniSatDes = ""
        End Try
        strUpc = "SELECT * FROM OpeUniSat WHERE OpeUniSat_Cve = " & PreparaStr(txtUniSat.Text)
        Existe_Upc2()
        strUniSatDes = strDesc


        Try
            strCtaPredial = txtCtaPredial.Text.Trim
        Catch ex As Exception
            strCtaPredial = ""
        End Try

        ' Looked up after the SAT lookups above, which reset bolExisteUpc and need cnnBDOpeUpc closed.
        strUpc = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(strCveUpc)
        cnnBDOpeUpc.ConnectionString = modstrcnnBDOpe
        cnnBDOpeUpc.Open()
        ' bolExisteUpc decides between the update and insert branches below.
        Existe_Upc()
        cnnBDOpeUpc.Close()

        Try
            If bolExisteUpc = True Then
                ' The update path never assigns strClave here, so its WHERE clause depends on the
                ' value strClave holds after Existe_Upc.
                strIns = "UPDATE OpeIns SET OpeIns_Des = " & (PreparaStr(strNomUpc)) & _
                    " ,OpeIns_Pre = " & PreparaStr(decPreUpc) & _
                    " ,OpeIns_Fec = " & PreparaStr(strFechaG) & _
                    " ,OpeIns_Iva = " & PreparaStr(strTabIvaUpc) & _
                    " ,OpeIns_CatSat = " & PreparaStr(txtCveSat.Text) & _
                    " ,OpeIns_UniSat = " & PreparaStr(txtUniSat.Text) & _
                    " ,OpeIns_CveSatDes = " & PreparaStr(strCveSatDes) & _
                    " ,OpeIns_UniSatDes = " & PreparaStr(strUniSatDes) & _
                    " ,OpeIns_CtaPredial = " & PreparaStr(strCtaPredial) & _
                    " WHERE OpeIns_Cve = " & PreparaStr(strClave)
                ' The command is built on cnnBDOpe, which Registrar_UPcSKu keeps open for the
                ' whole run. The SQL text is also passed through strDatos to Actualiza_datos2.
                dapIns.UpdateCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos2()
                ' intKM counts updates and intKA counts inserts; together they make up the
                ' end-of-run message and log text.
                intKM = intKM + 1

            Else
                bolExisteIns = True
                byteImagen = 0
                ' Asigna_NuevoInsumo leaves the first free key in strClave before the INSERT below
                ' uses it.
                Asigna_NuevoInsumo()


                ' The VALUES list has no column names, so its 53 entries must follow the table's
                ' column order. The key comes first, the UPC is 12th, the IVA table 15th, the
                ' price 20th, and the SAT and property-account values fill the last five.
                strIns = "INSERT INTO OpeIns VALUES (" & _
                            (PreparaStr(strClave)) & "," & _
                            (PreparaStr(strNomUpc)) & "," & _
                            (PreparaStr("PZA")) & "," & _
                            (PreparaStr("PZA")) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr(("1"))) & "," & _
                            (PreparaStr((strFechaG))) & "," & _
                            (PreparaStr(("3"))) & "," & _
                            (PreparaStr(("")) & "," & _
                            (PreparaStr(("")))) & "," & _
                            (PreparaStr((strCveUpc))) & "," & _
                            (PreparaStr(("000"))) & "," & _
                            (PreparaStr(strVec)) & "," & _
                            (PreparaStr(strTabIvaUpc)) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((decPreUpc))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((""))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((1))) & "," & _
                            (PreparaStr((1))) & "," & _
                            (PreparaStr(("PZA"))) & "," & _
                            (PreparaStr(strVec)) & "," & _
                            (PreparaStr(strVec)) & "," & _
                            (PreparaStr((""))) & "," & _
                            (PreparaStr((""))) & "," & _
                            (PreparaStr((""))) & "," & _
                            (PreparaStr((""))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((0))) & "," & _
                            (PreparaStr((strCveProdSat))) & "," & _
                            (PreparaStr((txtUniSat.Text))) & "," & _
                            (PreparaStr((strCveSatDes))) & "," & _
                            (PreparaStr((strUniSatDes))) & "," & _
                            (PreparaStr((strCtaPredial))) & ")"
                dapIns.InsertCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos2()

                ' Each new item gets 100 numbered entries through Grabar_Ifi and Grabar_Cif, with
                ' strJ padded to three digits, for example 7 gives "007", 42 gives "042" and 100
                ' gives "100".
                intJ = 1
                Do While intJ <= 100
                    strJ = StrDup(3 - Len(intJ.ToString), "0") + intJ.ToString
                    Grabar_Ifi()
                    Grabar_Cif()
                    intJ = intJ + 1
                Loop
                intKA = intKA + 1
            End If


        Catch ex As Exception
            ' An error on one line shows a message and the import continues with the next line;
            ' the failed line is not added to either counter.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks for the first unused key of type "0" by trying numbers 1 to 99999, for example 42
    ''' becomes "00042" and then "000042". On a free key it returns with strClave set; when every
    ''' number is taken it shows a message and closes the form.
    ''' </summary>
    Private Sub Asigna_NuevoInsumo()
        For intI = 1 To 99999
            strIns = StrDup(5 - Len(intI.ToString.Trim), "0") + intI.ToString.Trim
            strClave = "0" + strIns
            Existe_Ins()
            If bolExisteIns = False Then Exit Sub
        Next
        MessageBox.Show("No hay espacio disponible", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Counts every line in strTxt, header included, into intKont, which Registrar_UPcSKu uses as
    ''' the progress bar maximum.
    ''' </summary>
    Private Sub Calcular_registros()
        FileOpen(1, strTxt, OpenMode.Input)
        intKont = 0
        Do Until EOF(1)
            strLinea = LineInput(1)
            intKont = intKont + 1
        Loop
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Builds the key from the type and number boxes and returns True only when Existe_Insumo finds
    ''' it in none of OpeCdx, OpeMov or OpeStk. The first table that contains the key returns False.
    ''' </summary>
    Private Function ValidaInsumo() As Boolean

        strClave = txtTip.Text & txtIns.Text
        strCdx = "SELECT * FROM OpeCdx WHERE OpeCdx_Ins = " & PreparaStr(strClave)
        Existe_Insumo()
        If bolExisteIns = True Then
            ValidaInsumo = False
            Exit Function
        End If

        strCdx = "SELECT * FROM OpeMov WHERE OpeMov_Ins = " & PreparaStr(strClave)
        Existe_Insumo()
        If bolExisteIns = True Then
            ValidaInsumo = False
            Exit Function
        End If

        strCdx = "SELECT * FROM OpeStk WHERE OpeStk_Ins = " & PreparaStr(strClave)
        Existe_Insumo()
        If bolExisteIns = True Then
            ValidaInsumo = False
            Exit Function
        End If
        ValidaInsumo = True
    End Function

    Private Sub rad1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad1.CheckedChanged
        Definir_FocusClave()
    End Sub

    Private Sub rad2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad2.CheckedChanged
        Definir_FocusClave()
    End Sub

    ''' <summary>
    ''' The type is checked only once the box reaches MaxLength. Types 0, 1 and 3 clear the error
    ''' and move on to the number, while any other digit, such as 2, keeps the focus and shows an
    ''' error.
    ''' </summary>
    Private Sub txtTip_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        If Len(txtTip.Text) = txtTip.MaxLength Then
            Select Case Val(txtTip.Text)
                Case 0, 1, 3
                    ErrorProv.SetError(txtTip, "")
                    txtIns.Focus()
                Case Else
                    ErrorProv.SetError(txtTip, "Tipo inválido.  Autorizado sólo 1 y 3")
                    txtTip.Focus()
            End Select
        End If
    End Sub

    Private Sub txtTip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTip.KeyPress
        ' Enter, Tab and Escape are swallowed. Digits and other control keys such as Backspace
        ' pass through, and every other character is blocked.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar)) Or (Char.IsControl(e.KeyChar)) Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        ' Acts only when the number reaches MaxLength. In rad2 mode it moves to txtPrv; otherwise
        ' it loads the key through Proceso_claveIns and locks the key fields.
        If Len(txtIns.Text) = txtIns.MaxLength Then
            If rad2.Checked = True Then
                txtPrv.Focus()
            Else
                Proceso_claveIns()

                ' Character 76 of modVecCom enables both accounting-account frames together.
                If Mid(modVecCom, 76, 1) = "1" Then
                    fraCtaContab.Enabled = True
                    fraCtaContabx.Enabled = True
                Else
                    fraCtaContab.Enabled = False
                    fraCtaContabx.Enabled = False

                End If

                txtTip.Enabled = False
                txtIns.Enabled = False
                fraForCve.Enabled = False

                ClaveSatToolStripButton1.Enabled = True
                UnidadesSatStripButton3.Enabled = True

                txtDes.Focus()
            End If
        End If
    End Sub

    Private Sub txtIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtTip.Enabled = True
            txtTip.Focus()
        End If
    End Sub

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                ' Enter pads the number with leading zeros to five characters, for example "42"
                ' becomes "00042".
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") + txtIns.Text
            End If
        End If
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar)) Or (Char.IsControl(e.KeyChar)) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtIns_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.GotFocus
        ' The number cannot be entered before a type, so the focus goes back to txtTip while
        ' txtTip is empty.
        If Len(txtTip.Text) = 0 Then
            txtTip.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub txtUpc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUpc.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' In rad1 mode Enter just moves to txtPrv. Otherwise an existing UPC loads its item, and a new
    ''' UPC gets the first free type "0" key, found the same way as in Asigna_NuevoInsumo.
    ''' </summary>
    Private Sub txtUpc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUpc.KeyDown
        If e.KeyCode = Keys.Enter Then
            If rad1.Checked = True Then
                txtPrv.Focus()
            Else
                strUpc = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(txtUpc.Text.Trim)
                cnnBDOpeUpc.ConnectionString = modstrcnnBDOpe
                cnnBDOpeUpc.Open()

                Existe_Upc()

                cnnBDOpeUpc.Close()
                cnnBDOpeUpc.Dispose()

                If bolExisteUpc = True Then
                    Proceso_claveIns()
                    txtTip.Enabled = False
                    txtIns.Enabled = False
                    txtUpc.Enabled = False
                    fraForCve.Enabled = False
                    txtDes.Focus()
                Else
                    cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
                    cnnBDOpeIns.Open()

                    txtTip.Text = "0"

                    For intI = 1 To 99999
                        strIns = StrDup(5 - Len(intI.ToString.Trim), "0") + intI.ToString.Trim
                        strClave = txtTip.Text & strIns
                        Existe_Ins()
                        If bolExisteIns = False Then
                            ' Characters 2 to 6 of strClave are the number, for example "000042"
                            ' gives "00042". Setting txtIns.Text raises txtIns_TextChanged, which
                            ' acts once the length equals MaxLength.
                            txtIns.Text = Mid(strClave, 2, 5)
                            txtDes.Focus()
                            cnnBDOpeIns.Close()
                            cnnBDOpeIns.Dispose()
                            Proceso_claveIns()
                            txtTip.Enabled = False
                            txtIns.Enabled = False
                            txtUpc.Enabled = False
                            fraForCve.Enabled = False
                            txtDes.Focus()
                            Exit Sub
                        End If
                    Next
                    ' All 99999 numbers are in use; the connection opened for the search is closed
                    ' and the focus returns to txtIns.
                    MessageBox.Show("No hay espacio disponible", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtIns.Focus()
                    cnnBDOpeIns.Close()
                    cnnBDOpeIns.Dispose()
                End If
            End If
        End If
    End Sub

    Private Sub txtPrv_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtUpc.Focus()
        End If
    End Sub

    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        If e.KeyCode = Keys.Enter Then
            ErrorProv.SetError(txtPrv, "")
            ' The provider UPC is checked only when character 65 of modVecCom is "1". An empty
            ' value leaves the focus where it is and shows no error.
            If Mid(modVecCom, 65, 1) = "1" Then
                If Len(txtPrv.Text.Trim) = 0 Then
                    Exit Sub
                End If

                ' The value must match an existing OpeIns_Upc before the focus moves on to txtIva.
                strUpc = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(txtPrv.Text.Trim)
                Existe_Upc2()
                If bolExisteUpc = False Then
                    Beep()
                    ErrorProv.SetError(txtPrv, "No existe el Upc")
                    txtPrv.Focus()
                Else
                    ErrorProv.SetError(txtPrv, "")
                    txtIva.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtCveSat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCveSat.KeyDown
        If e.KeyCode = Keys.Enter Then
            ErrorProv.SetError(txtCveSat, "")

            ' A blank SAT key is not checked and the focus stays put; a non-blank key must exist
            ' in OpeCatSat before the focus moves to txtIva.
            If txtCveSat.Text.Trim <> "" Then
                strUpc = "SELECT * FROM OpeCatSat WHERE OpeCatSat_Cve = " & PreparaStr(txtCveSat.Text)
                Existe_Upc2()
                If bolExisteUpc = False Then
                    Beep()
                    ErrorProv.SetError(txtCveSat, "No existe la clave en catálogo del SAT")
                    txtCveSat.Focus()
                Else
                    ErrorProv.SetError(txtCveSat, "")
                    txtIva.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape cancels the entry in progress and returns the focus to the number field.
    ''' </summary>
    Private Sub txtDes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
            txtIns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' After a type is chosen, the focus goes to txtUpc in rad1 mode or to txtPrv in rad2 mode.
    ''' </summary>
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        If rad1.Checked = True Then
            txtUpc.Focus()
        Else
            txtPrv.Focus()
        End If
    End Sub

End Class
