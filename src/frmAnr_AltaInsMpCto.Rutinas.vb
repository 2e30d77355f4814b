' Helper routines for a form that registers raw-material supplies. They read amounts from text
' fields, validate entries, build SQL text and run it, fill a grid and a type combo from database
' views, load image files into a combo and picture box, and map checkboxes and menu items to
' character flag strings. The routines share form-level fields instead of passing arguments:
' strDatos must be set before Actualiza_datos or Actualiza_datos2 runs, intMensaje before
' Exhibe_mensaje, and intAut and intJ before Autoriza_opcion. Asignar_Sel must fill ctrlSel before
' any checkbox loop runs, and Carga_controles must fill ctrlMenu before Autoriza_Opciones.
Partial Public Class frmAnr_AltaInsMpCto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of the three values falls back to 0 when its text is empty or not numeric, because CDec
    ''' throws and the Catch zeroes it. For example, txtPco "12.50" gives 12.5 under a culture that
    ''' uses a decimal point, and "" gives 0.
    ''' </summary>
    Private Sub Definir_Importes()
        Try
            decPco = CDec(txtPco.Text)
        Catch excepcionvariable As Exception
            decPco = 0
        End Try
        Try
            decPan = CDec(lblPan.Text)
        Catch excepcionvariable As Exception
            decPan = 0
        End Try
        Try
            decFco = CDec(txtFco.Text)
        Catch excepcionvariable As Exception
            decFco = 0
        End Try
        ' Runs only after all three fields are set, so the price calculation sees the current
        ' values.
        Calcular_PrecioAnalisis()
    End Sub
    ''' <summary>
    ''' Clears and disables the fields, then re-enables only the key box and focuses it so another
    ''' key can be entered.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtIns.Enabled = True
        txtIns.Focus()
    End Sub
    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = vbYes Then
            Try
                ' Actualiza_datos catches and shows its own errors. If deleting the main record
                ' fails, nothing else runs; if a later delete fails, the following deletes and the
                ' audit entry still run. Each delete opens and closes its own connection, so the
                ' three are not grouped.
                strIns = "DELETE OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                If bolErrorDatos Then Exit Try
                strIns = "DELETE OpeIfi WHERE OpeIfi_Ins = " & PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                strIns = "DELETE OpeCif WHERE OpeCif_Ins = " & PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                ' Registra_seguridad reads strTipo and strActividad, so both are set just before
                ' the call.
                strTipo = "B"
                strActividad = "Baja: Insumo materia prima, " & strClave & ", " & txtDes.Text.Trim
                Registra_seguridad()
                Beep()
            Catch excepcionvariable As Exception
                MessageBox.Show(excepcionvariable.Message.ToString)
            Finally
                ' Runs even after Exit Try, so the adapter is released on every path.
                dapIns.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Reset at the start of each Actualiza_datos call, so it reflects only the latest statement.
    ''' </summary>
    Private bolErrorDatos As Boolean
    ''' <summary>
    ''' Executes the statement in strDatos as a non-query. It sets the connection string and opens
    ''' cnnBDOpe on each call, then closes and disposes it in Finally. The adapter commands that
    ''' callers assign are not executed; only strDatos is run.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            bolErrorDatos = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch excepcionvariable As Exception
            bolErrorDatos = True
            MessageBox.Show(excepcionvariable.Message.ToString, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Neither opens nor closes cnnBDOpe, so it runs on whatever state the connection already has.
    ''' If the connection is closed, ExecuteNonQuery throws and the message is shown. No error flag
    ''' is set, so callers cannot tell that it failed.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch excepcionvariable As Exception
            MessageBox.Show(excepcionvariable.Message.ToString, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Binds grdSel to the rows of vwSel whose aCve is at most strMax, compared against a quoted
    ''' literal. If strMax is blank, PreparaStr yields NULL, and under standard SQL null handling no
    ''' rows match.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel WHERE aCve <= " & PreparaStr(strMax)
            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet()
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables("grdSel")
            If Not dasSel Is Nothing Then
                davSel = New DataView()
                davSel = dasSel.Tables.Item("grdSel").DefaultView
                grdSel.DataSource = davSel
            End If
        Catch excepcionvariable As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same steps as Exhibe_grid, but filters on the fixed key '0000' instead of
    ''' strMax.
    ''' </summary>
    Private Sub Exhibe_grid2()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel WHERE aCve = " & PreparaStr("0000")
            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet()
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables("grdSel")
            If Not dasSel Is Nothing Then
                davSel = New DataView()
                davSel = dasSel.Tables.Item("grdSel").DefaultView
                grdSel.DataSource = davSel
            End If
        Catch excepcionvariable As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Lists the .jpg file names in modPathInsumos. The first Dir call with the pattern starts the
    ''' search, and each later Dir() returns the next name, or "" when none are left. Only bare
    ''' names are stored; Exhibe_Imagen adds the folder back. Any error is swallowed, leaving the
    ''' combo empty or partly filled.
    ''' </summary>
    Private Sub Proceso_CargarLogos()
        cmbIns.Items.Clear()
        Try
            strImg = modPathInsumos & "\" & "*.jpg"
            strImg = Dir(strImg, FileAttribute.Normal)
            ' Len returns a nonzero length, which counts as True, only when at least one file
            ' matched.
            If Len(strImg) Then
                cmbIns.Items.Add(strImg)
                Do
                    strImg = Dir()
                    If strImg = "" Then
                        Exit Do
                    Else
                        cmbIns.Items.Add(strImg)
                    End If
                Loop Until strImg = ""
            End If
            ' Clears the text so no file appears selected after the list is reloaded.
            cmbIns.Text = ""
        Catch excepcionvariable As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Must run before ValidaDesc, which reads MsgErr(0) for every failed field.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe el grupo"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
    ''' <summary>
    ''' Checks the fields in order and returns at the first failure, marking only that control.
    ''' Controls checked before it are cleared, and later ones keep their previous marks. A value
    ''' that starts with a space counts as empty, so " Sal" fails. txtIva and cmbTip are checked
    ''' only for being empty.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then ' Valida vacio
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
        End If
        If txtDes.Text = "" Or Len(txtUco.Text) = 0 Or Mid(txtUco.Text, 1, 1) = " " Then ' Valida vacio
            Beep()
            ErrorProv.SetError(txtUco, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtUco, "")
        End If
        If txtUan.Text = "" Or Len(txtUan.Text) = 0 Or Mid(txtUan.Text, 1, 1) = " " Then ' Valida vacio
            Beep()
            ErrorProv.SetError(txtUan, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtUan, "")
        End If
        If txtIva.Text = "" Or Len(txtIva.Text) = 0 Then ' Valida vacio
            Beep()
            ErrorProv.SetError(txtIva, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtIva, "")
        End If
        If cmbTip.Text = "" Or Len(cmbTip.Text) = 0 Then ' Valida vacio
            Beep()
            ErrorProv.SetError(cmbTip, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(cmbTip, "")
        End If
        Return True
    End Function
    ''' <summary>
    ''' Disables every checkbox first, so only the keys currently in vwSel end up enabled. If
    ''' GetString throws, for example on a NULL key, the loop stops and the remaining boxes stay
    ''' disabled.
    ''' </summary>
    Private Sub Habilitar_Sel()
        Inhabilitar_Sel()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel"
            cmdSel = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader()
            If darSel.HasRows Then
                Do While darSel.Read
                    strSel = darSel.GetString(0) 'Aqui trae el consecutivo
                    ' Val turns the key text into the checkbox index, so "0003" enables CheckBox3.
                    ' Keys outside 1 to intMax are skipped to keep the index within ctrlSel.
                    If Val(strSel) >= 1 AndAlso Val(strSel) <= intMax Then
                        ctrlSel(strSel).Enabled = True
                    End If
                Loop
            End If
        Catch excepcionvariable As Exception
            MessageBox.Show(excepcionvariable.Message.ToString)
        Finally
            If Not cmdSel Is Nothing Then cmdSel.Dispose()
            dapSel.Dispose()
            If Not darSel Is Nothing Then darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads vwTipos into dasTip and davTip. The Carga_CmbTip call sits after the Finally, so it
    ''' runs even when the query fails, using whatever davTip then holds.
    ''' </summary>
    Private Sub Cargar_CmbTip()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strTip = "SELECT * FROM vwTipos "
            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDOpe)
            dasTip = New DataSet()
            dapTip.Fill(dasTip, "tblTip")
            datTip = dasTip.Tables("tblTip")
            If Not dasTip Is Nothing Then
                davTip = New DataView()
                davTip = dasTip.Tables.Item("tblTip").DefaultView
            End If
        Catch excepcionvariable As Exception
            MessageBox.Show(excepcionvariable.Message.ToString, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        Carga_CmbTip()
    End Sub
    ''' <summary>
    ''' Adds column ades of each row in table order. The count comes from the view, but rows are
    ''' read from the table by index, so any view sort is ignored. A row that fails to read is
    ''' skipped silently.
    ''' </summary>
    Private Sub Carga_CmbTip()
        cmbTip.Items.Clear()
        For intI = 0 To davTip.Count - 1
            Try
                dr1 = dasTip.Tables.Item("tblTip").Rows(intI)
                cmbTip.Items.Add(dr1("ades"))
            Catch exceptionVariable As Exception
            End Try
        Next intI
    End Sub
    ''' <summary>
    ''' Disposes the previous image before loading the next one, because Image.FromFile keeps the
    ''' file open until the image is disposed. Any failure, such as no selection or a missing file,
    ''' is ignored and leaves the picture box hidden.
    ''' </summary>
    Private Sub Exhibe_Imagen()
        Try
            If Not IsNothing(imgImagen) Then
                picIns.Hide()
                imgImagen.Dispose()
            End If
            imgImagen = Image.FromFile(modPathInsumos & "\" & cmbIns.SelectedItem)
            picIns.Image = imgImagen
            picIns.Show()
        Catch excepcionvariable As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Hides the picture box and releases the current image. imgImagen keeps its reference
    ''' afterwards.
    ''' </summary>
    Private Sub Dispose_Imagen()
        Try
            If Not IsNothing(imgImagen) Then
                picIns.Hide()
                imgImagen.Dispose()
            End If
        Catch excepcionvariable As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Asignar_Sel fills indexes 1 to 10, so this loop and the ones below depend on intMax staying
    ''' within that range.
    ''' </summary>
    Private Sub Inhabilitar_Sel()
        For intI = 1 To intMax Step 1
            ctrlSel(intI).Enabled = False
        Next
    End Sub
    ''' <summary>
    ''' Character i of modVecSel drives checkbox i. "1" checks the box; anything else unchecks it,
    ''' including the "" that Mid returns past the end of the string. For example, "1010000000"
    ''' checks boxes 1 and 3.
    ''' </summary>
    Private Sub Exhibir_VecSel()
        For intI = 1 To intMax Step 1
            If Mid(modVecSel, intI, 1) = "1" Then
                ctrlSel(intI).Checked = True
            Else
                ctrlSel(intI).Checked = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Reverses Exhibir_VecSel. The Mid statement overwrites characters in place and does not
    ''' lengthen the string, so modVecSel must already hold at least intMax characters.
    ''' </summary>
    Private Sub Asignar_VecSel()
        For intI = 1 To intMax Step 1
            If ctrlSel(intI).Checked = True Then
                Mid(modVecSel, intI, 1) = "1"
            Else
                Mid(modVecSel, intI, 1) = "0"
            End If
        Next
    End Sub
    ''' <summary>
    ''' Index 0 is not used, so checkbox numbers match the key values that Val produces in
    ''' Habilitar_Sel.
    ''' </summary>
    Private Sub Asignar_Sel()
        'Selector
        ctrlSel(1) = CheckBox1
        ctrlSel(2) = CheckBox2
        ctrlSel(3) = CheckBox3
        ctrlSel(4) = CheckBox4
        ctrlSel(5) = CheckBox5
        ctrlSel(6) = CheckBox6
        ctrlSel(7) = CheckBox7
        ctrlSel(8) = CheckBox8
        ctrlSel(9) = CheckBox9
        ctrlSel(10) = CheckBox10
    End Sub
    ''' <summary>
    ''' A blank or all-space value becomes unquoted NULL. Otherwise single quotes are doubled and
    ''' the trimmed value is wrapped in quotes, so O'Neil becomes 'O''Neil'. Numeric arguments such
    ''' as 0 arrive as "0" and become '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return Chr(39) & strValor.Trim & Chr(39)
        End If
    End Function
    ''' <summary>
    ''' Same as PreparaStr but keeps surrounding spaces, so "  ab " becomes '  ab '.
    ''' </summary>
    Private Function PreparaStr2(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return Chr(39) & strValor & Chr(39)
        End If
    End Function
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdSel, "Doble click en registro para seleccionar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    ''' <summary>
    ''' Only case 1 stores a result in Respuesta, which Proceso_borrar compares with vbYes. Other
    ''' values show nothing and leave Respuesta unchanged.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Confirmar!", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Warning)
            Case 2 'Se caera por las tablas
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End Select
    End Sub
    ''' <summary>
    ''' The INSERT has no column list, so the 26 values must match the table's columns in number and
    ''' order. The values are the combined key strJ &amp; strClave, thirteen zeros, strJ, strClave,
    ''' then ten zeros. It runs through Actualiza_datos2, so cnnBDOpe must already be open.
    ''' </summary>
    Private Sub Grabar_Ifi()
        Try
            strIns = "INSERT INTO OpeIfi VALUES (" & _
                    PreparaStr(strJ & strClave) & "," & _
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
                    PreparaStr(strJ) & "," & _
                    PreparaStr(strClave) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(0) & "," & _
                    PreparaStr(0) & ")"
            dapIns.InsertCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            strDatos = strIns
            Actualiza_datos2()
        Catch excepcionvariable As Exception
            MessageBox.Show(excepcionvariable.Message.ToString, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as Grabar_Ifi, with 16 positional values: the combined key, thirteen zeros,
    ''' strJ and strClave.
    ''' </summary>
    Private Sub Grabar_Cif()
        Try
            strIns = "INSERT INTO OpeCif VALUES (" & _
                    PreparaStr(strJ & strClave) & "," & _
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
                    PreparaStr(strJ) & "," & _
                    PreparaStr(strClave) & ")"
            dapIns.InsertCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            strDatos = strIns
            Actualiza_datos2()
        Catch excepcionvariable As Exception
            MessageBox.Show(excepcionvariable.Message.ToString, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills ctrlMenu so that menu index 1 is mnuAltSel and index 2 is mnuAltGpo.
    ''' </summary>
    Private Sub Carga_controles()
        'Menú
        ctrlMenu(1) = mnuAltSel
        ctrlMenu(2) = mnuAltGpo
    End Sub
    ''' <summary>
    ''' Picks the modOpciones position for each menu index: item 1 uses character 7 and item 2 uses
    ''' character 6. Indexes above 2 match no case and are left unchanged. With "0000001", mnuAltSel
    ''' is enabled and mnuAltGpo is disabled.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 7
                    Autoriza_opcion()
                Case 2
                    intAut = 6
                    Autoriza_opcion()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Reads the shared intAut and intJ, so it works only after Autoriza_Opciones has set both.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' ChDir changes the process's current directory. Record 1 of strTip2 is overwritten with
    ''' RegCarpeta, using its length as the record size. File number 1 is fixed, so no other file
    ''' may hold that number at the time. There is no Try, so errors reach the caller.
    ''' </summary>
    Private Sub Grabar_IntSel()
        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))
        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Looks up the key in txtInsBas and shows the second column in lblInsBas. If that column
    ''' cannot be read, the label is blanked, but the record still counts as existing. When no row
    ''' matches, bolExisteInsBas stays False and the label is left unchanged. A blank key becomes
    ''' NULL and matches nothing.
    ''' </summary>
    Private Sub Leer_InsBas()
        Try
            bolExisteInsBas = False
            cnnBDOpeInsBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsBas.Open()
            strInsBas = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(txtInsBas.Text)
            cmdInsBas = New SqlClient.SqlCommand(strInsBas, cnnBDOpeInsBas)
            dapInsBas.SelectCommand = New SqlClient.SqlCommand(strInsBas, cnnBDOpeInsBas)
            darInsBas = cmdInsBas.ExecuteReader()
            If darInsBas.HasRows Then
                If darInsBas.Read Then
                    Try
                        lblInsBas.Text = darInsBas.GetString(1).Trim 'Variable nombre
                    Catch excepcionvariable As Exception
                        lblInsBas.Text = ""
                    End Try
                    bolExisteInsBas = True
                End If
            End If
        Catch excepcionvariable As Exception
            MessageBox.Show(excepcionvariable.Message.ToString)
        Finally
            cmdInsBas.Dispose()
            dapInsBas.Dispose()
            If darInsBas IsNot Nothing Then darInsBas.Close()
            cnnBDOpeInsBas.Close()
            cnnBDOpeInsBas.Dispose()
        End Try
    End Sub
End Class
