' Maintains raw-material input records on a Windows form that talks to SQL Server through SQL text
' built by string concatenation, with every value quoted by PreparaStr. Deletes and inserts reach
' the database through Actualiza_datos, which opens and closes cnnBDOpe itself, or
' Actualiza_datos2, which runs on a connection the caller has already opened; in both, the
' statement is passed through the shared field strDatos. Checkbox state and menu permissions are
' kept as character flag strings, one position per control. The ctrlSel and ctrlMenu arrays must
' be filled (Asignar_Sel, Carga_controles) before the routines that index them run, and Msg_Error
' must fill MsgErr before ValidaDesc reports errors.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class frmAnr_AltaInsMp
    Inherits System.Windows.Forms.Form

#Region "prepara"

#Region "importes"

    ''' <summary>
    ''' Any text CType cannot convert to Decimal, such as an empty box or letters, leaves decPco at
    ''' 0 instead of raising.
    ''' </summary>
    Private Sub Definir_Importes()
        Try
            decPco = CType(Me.txtPco.Text, Decimal)
        Catch ex As Exception
            decPco = 0.0
        End Try

    End Sub

#End Region

#Region "cancelar"

    ''' <summary>
    ''' Resets the form by calling its three helpers in a fixed order: clear the fields, disable
    ''' them, then move focus.
    ''' </summary>
    Private Sub Proceso_cancelar()

        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        Definir_FocusClave()
    End Sub

#End Region
#Region "borrar"

    ''' <summary>
    ''' Deletes the record only after the user confirms. Exhibe_mensaje sets Respuesta for message
    ''' code 1. The OpeIns row is removed by key first, then the OpeIfi and OpeCif rows whose _Ins
    ''' column holds the same key. Each DELETE runs through Actualiza_datos on its own connection,
    ''' so there is no shared transaction. A failing statement is reported inside Actualiza_datos
    ''' and does not stop the later deletes or the security entry.
    ''' </summary>
    Private Sub Proceso_borrar()

        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = MsgBoxResult.Yes Then

            Try

                strIns = "DELETE OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()

                strIns = "DELETE OpeIfi WHERE OpeIfi_Ins = " & PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()

                strIns = "DELETE OpeCif WHERE OpeCif_Ins = " & PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()

                'seguridad
                strTipo = "B"
                ' strTipo and strActividad must both be set before Registra_seguridad is called;
                ' the activity text combines the key and the trimmed description.
                strActividad = "Baja: Insumo materia prima, " & strClave & ", " & txtDes.Text.Trim()
                Registra_seguridad()

                Beep()

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            Finally

                dapIns.Dispose()

            End Try

        End If

    End Sub

#End Region

#Region "actualiza-datos"

    ''' <summary>
    ''' Clears bolError first, so after the call a caller sees True only if this statement failed.
    ''' The connection string is assigned before every Open because the Finally block closes and
    ''' disposes cnnBDOpe each time.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolError = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Does not open or close cnnBDOpe, so the caller must have it open. It also never touches
    ''' bolError, so callers cannot check success through that flag.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try

            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

#End Region

#End Region
#Region "principal"

#Region "grid"

    ''' <summary>
    ''' Fills a fresh DataSet from vwSel, keeping keys up to strMax, and binds its default view to
    ''' grdSel. For example, strMax "0005" sends WHERE aCve &lt;= '0005' as a quoted literal. A
    ''' blank strMax becomes NULL through PreparaStr.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel WHERE aCve <= " & PreparaStr(strMax)
            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables("grdSel")
            If Not dasSel Is Nothing Then
                davSel = New DataView()
                davSel = dasSel.Tables("grdSel").DefaultView
                grdSel.DataSource = davSel
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & CStr(Err.Number) & " " & Err.Description, "Error", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same load as Exhibe_grid, but it keeps only rows whose aCve equals '0000'.
    ''' </summary>
    Private Sub Exhibe_grid2()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel WHERE aCve = " & PreparaStr("0000")
            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables("grdSel")
            If Not dasSel Is Nothing Then
                davSel = New DataView()
                davSel = dasSel.Tables("grdSel").DefaultView
                grdSel.DataSource = davSel
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & CStr(Err.Number) & " " & Err.Description, "Error", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

#End Region

#Region "logos"

    ''' <summary>
    ''' Lists the .jpg names in modPathInsumos into cmbIns. The first Dir call takes the pattern and
    ''' returns the first match. Each Dir() after that returns the next match until it returns "".
    ''' With no matches the combo stays empty. Any exception, such as a missing folder, is swallowed
    ''' and leaves the combo cleared.
    ''' </summary>
    Private Sub Proceso_CargarLogos()

        cmbIns.Items.Clear()
        Try
            strImg = modPathInsumos + "\*.jpg"
            strImg = Dir(strImg)

            If Len(strImg) <> 0 Then
                cmbIns.Items.Add(strImg)
                Do While Not strImg = ""
                    strImg = Dir()
                    If strImg = "" Then
                        Exit Do
                    End If
                    cmbIns.Items.Add(strImg)
                Loop
            End If
            ' Blanks the visible text so no file appears chosen until the user picks one.
            cmbIns.Text = ""
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "validacion"

    ''' <summary>
    ''' Must run before ValidaDesc, which shows MsgErr(0) for required fields.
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
    ''' Checks the fields in order and stops at the first failure. That control gets an
    ''' ErrorProvider message and the function returns False. Each field that passes has its earlier
    ''' message cleared. The description and txtUco must be non-empty and must not start with a
    ''' space.
    ''' </summary>
    Private Function ValidaDesc() As Boolean

        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
        End If


        If txtDes.Text = "" Or Len(txtUco.Text) = 0 Or Mid(txtUco.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtUco, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtUco, "")
        End If

        ' Unlike the two fields above, a leading space is accepted here; only empty text fails.
        If txtIva.Text = "" Or Len(txtIva.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtIva, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtIva, "")
        End If

        If cmbTip.Text = "" Or Len(cmbTip.Text) = 0 Then
            Beep()
            ErrorProv.SetError(cmbTip, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(cmbTip, "")
        End If

        ' The UPC lookup runs only when character 65 of modVecCom is "1" and txtPrv is not blank.
        ' Existe_Upc2 runs the query in strUpc and sets bolExisteUpc.
        If Mid(modVecCom, 65, 1) = "1" Then
            If Len(txtPrv.Text.Trim) <> 0 Then
                strUpc = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(Me.txtPrv.Text.Trim)
                Existe_Upc2()
                If bolExisteUpc = False Then
                    Beep()
                    ErrorProv.SetError(txtPrv, "No existe el Upc")
                    Return False
                Else
                    ErrorProv.SetError(txtPrv, "")
                End If
            End If

        End If

        ' A blank SAT key skips the check. A filled one must exist in OpeCatSat, again through
        ' strUpc and Existe_Upc2.
        If Me.txtCveSat.Text.Trim <> "" Then
            strUpc = "SELECT * FROM OpeCatSat WHERE OpeCatSat_Cve = " & PreparaStr(txtCveSat.Text)
            Existe_Upc2()

            If bolExisteUpc = False Then

                Beep()
                ErrorProv.SetError(txtCveSat, "No existe la clave en catálogo del SAT")
                Return False
            Else
                ErrorProv.SetError(txtCveSat, "")
            End If
        End If

        Return True

    End Function

#End Region

#Region "check"

    ''' <summary>
    ''' Disables every checkbox first. It then enables only those whose index appears in the first
    ''' column of vwSel. For example, a row "03" gives Val 3 and enables ctrlSel(3) if 3 &lt;=
    ''' intMaxSel. Indexes above intMaxSel are ignored. GetString(0) requires that column to be
    ''' text, or the error is shown.
    ''' </summary>
    Private Sub Habilitar_Sel()

        'llenar controles
        Inhabilitar_Sel()
        'habilitar 
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()

            strSel = "SELECT * FROM vwSel"
            cmdSel = New SqlCommand(strSel, cnnBDOpeSel)
            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader

            If darSel.HasRows Then
                Do While darSel.Read()
                    strSel = darSel.GetString(0)
                    If Val(strSel) <= intMaxSel Then
                        ctrlSel(CInt(strSel)).Enabled = True
                    End If
                Loop
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdSel.Dispose()
            dapSel.Dispose()
            If darSel IsNot Nothing Then darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

#End Region

#Region "tipos"

    ''' <summary>
    ''' Loads vwTipos into dasTip and davTip. Filling the combo happens after the connection is
    ''' closed and reads the in-memory table.
    ''' </summary>
    Private Sub Cargar_CmbTip()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strTip = "SELECT * FROM vwTipos "
            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDOpe)
            dasTip = New DataSet
            dapTip.Fill(dasTip, "tblTip")
            datTip = dasTip.Tables("tblTip")
            If Not dasTip Is Nothing Then
                davTip = New DataView()
                davTip = dasTip.Tables("tblTip").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        Carga_CmbTip()
    End Sub

    ''' <summary>
    ''' The loop bound comes from the view while rows are read from the table by position, so both
    ''' must list the same rows. A row that fails, for example one with no ades column, is skipped
    ''' silently.
    ''' </summary>
    Private Sub Carga_CmbTip()
        cmbTip.Items.Clear()
        For intI = 0 To davTip.Count - 1
            Try
                dr1 = dasTip.Tables("tblTip").Rows(intI)
                cmbTip.Items.Add(dr1("ades"))
            Catch ex As Exception
            End Try
        Next
    End Sub

#End Region

#Region "imagen"

    ''' <summary>
    ''' Disposes the previous image before loading the next. Image.FromFile keeps its file locked
    ''' until disposed. The picture box is hidden first so it never paints a disposed image. If
    ''' loading fails, the box stays hidden.
    ''' </summary>
    Private Sub Exhibe_Imagen()

        Try
            If Not IsNothing(imgImagen) Then
                Me.picIns.Hide()
                imgImagen.Dispose()
            End If

            imgImagen = Image.FromFile(modPathInsumos & "\" & cmbIns.SelectedItem)
            picIns.Image = imgImagen
            picIns.Show()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Releases the current image and hides the picture box without loading another; errors are
    ''' ignored.
    ''' </summary>
    Private Sub Dispose_Imagen()

        Try
            If Not IsNothing(imgImagen) Then
                Me.picIns.Hide()
                imgImagen.Dispose()
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

#End Region

#Region "series"

    ''' <summary>
    ''' ctrlSel is used from index 1, and Asignar_Sel fills slots 1 to 10, so intMaxSel must not
    ''' exceed the filled slots.
    ''' </summary>
    Private Sub Inhabilitar_Sel()

        For intI = 1 To intMaxSel
            ctrlSel(intI).Enabled = False
        Next
    End Sub

    ''' <summary>
    ''' Position i of modVecSel drives checkbox i. For example, "1010000000" checks boxes 1 and 3. A
    ''' position past the string's end reads as "" and unchecks.
    ''' </summary>
    Private Sub Exhibir_VecSel()
        For intI = 1 To intMaxSel
            If Mid(modVecSel, intI, 1) = "1" Then
                ctrlSel(intI).Checked = True
            Else
                ctrlSel(intI).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' The Mid statement overwrites characters in place and does not lengthen the string, so
    ''' modVecSel must already be at least intMaxSel characters long.
    ''' </summary>
    Private Sub Asignar_VecSel()

        For intI = 1 To intMaxSel
            If ctrlSel(intI).Checked = True Then
                Mid(modVecSel, intI, 1) = "1"
            Else
                Mid(modVecSel, intI, 1) = "0"
            End If
        Next

    End Sub

    Private Sub Asignar_Sel()

        ctrlSel(1) = Me.CheckBox1
        ctrlSel(2) = Me.CheckBox2
        ctrlSel(3) = Me.CheckBox3
        ctrlSel(4) = Me.CheckBox4
        ctrlSel(5) = Me.CheckBox5
        ctrlSel(6) = Me.CheckBox6
        ctrlSel(7) = Me.CheckBox7
        ctrlSel(8) = Me.CheckBox8
        ctrlSel(9) = Me.CheckBox9
        ctrlSel(10) = Me.CheckBox10
    End Sub

#End Region
#Region "tools"

    ''' <summary>
    ''' Blank input becomes the unquoted keyword NULL. Otherwise single quotes are doubled and the
    ''' trimmed text is wrapped in quotes; for example, " O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor.Trim() + "'"
    End Function
    ''' <summary>
    ''' Same as PreparaStr but keeps surrounding spaces, so " ab " becomes ' ab '. All-blank text
    ''' still becomes NULL.
    ''' </summary>
    Private Function PreparaStr2(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor + "'"
    End Function

    Private Sub Tool_tips()

        ' Chr(13) splits the tooltip into two lines.
        ToolTip1.SetToolTip(Me.grdSel, "Doble click en registro para seleccionar" & Chr(13) & _
            "Click en columna para ordenar")

    End Sub

#End Region

#Region "mensaje"


    ''' <summary>
    ''' Code 1 asks yes/no and stores the answer in Respuesta. Code 2 only informs and leaves
    ''' Respuesta unchanged. Any other code shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()

        Select Case intMensaje

            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Confirmar!", MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, _
                          MessageBoxIcon.Exclamation)
        End Select

    End Sub

#End Region
#Region "grabar"

    ''' <summary>
    ''' The INSERT has no column list, so its 26 positional values must match OpeIfi's columns in
    ''' count and order. The first value is strJ joined to strClave; for example, "2" and "ABC" give
    ''' '2ABC'. Positions 15 and 16 hold strJ and strClave apart. All others are the quoted text
    ''' '0'. cnnBDOpe must already be open because Actualiza_datos2 does not open it.
    ''' </summary>
    Private Sub Grabar_Ifi()

        Try
            strIns = "INSERT INTO OpeIfi VALUES (" & _
                        PreparaStr(strJ & strClave) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(strJ) & "," & _
                        PreparaStr(strClave) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & ")"
            dapIns.InsertCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            strDatos = strIns
            ' Database errors are caught and shown inside Actualiza_datos2, so this Catch only
            ' sees failures while building the command.
            Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Same layout as Grabar_Ifi with 16 positional values for OpeCif: the joined key, thirteen '0'
    ''' values, then strJ and strClave. It needs an already open cnnBDOpe.
    ''' </summary>
    Private Sub Grabar_Cif()

        Try
            strIns = "INSERT INTO OpeCif VALUES (" & _
                        PreparaStr(strJ & strClave) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(CStr(0)) & "," & _
                        PreparaStr(strJ) & "," & _
                        PreparaStr(strClave) & ")"

            dapIns.InsertCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            strDatos = strIns
            Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try

    End Sub

#End Region
#Region "autorizar"

    Private Sub Carga_controles()

        ctrlMenu(1) = mnuAltGpo
        ctrlMenu(2) = mnuAltSel
    End Sub
    ''' <summary>
    ''' Each loop pass sets the shared intAut for its slot before calling Autoriza_opcion: menu slot
    ''' 1 reads permission position 7 and slot 2 reads position 6. Values of intJ beyond 2 change
    ''' nothing.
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
    ''' Relies on intJ and intAut being set by the caller. A "1" at position intAut of modOpciones
    ''' enables menu intJ; any other character, or a position past the end, disables it.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Autoriza_botones()

        ' The import button follows character 78 of modOpciones.
        If Mid(modOpciones, 78, 1) = "1" Then
            ImportarSkusToolStripButton.Enabled = True
        Else
            ImportarSkusToolStripButton.Enabled = False
        End If
    End Sub

#End Region
#Region "interfaz"

    ''' <summary>
    ''' Overwrites record 1 of the random-access file strTip2 with strTipDat, using the length of
    ''' RegCarpeta as the record size. ChDir changes the process's current directory, so a relative
    ''' strTip2 resolves under strPathDocs. File number 1 must not be open elsewhere when this runs.
    ''' </summary>
    Private Sub Grabar_IntSel()

        'cargar archivo

        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, OpenAccess.Default, OpenShare.Default, Len(RegCarpeta))
        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)
        FileClose(1)

    End Sub

#End Region

    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged

        ' The lookup fires only once the text reaches MaxLength; shorter text does nothing.
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()
            ' In VB, "" = vbNullString is True, so an empty name counts as not found, just like
            ' Nothing.
            If strCtaM123 <> vbNullString Then
                Me.lblMayor.Text = strCtaM123.Trim()

                txtCc2.Focus()

            Else
                MessageBox.Show("No existe la cuenta de mayor " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, _
                             MessageBoxIcon.Error)
                txtCc1.SelectAll()
                txtCc1.Focus()
            End If


        End If

    End Sub

    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves on only with exactly 4 characters; otherwise focus stays in txtCc1.
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If

    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress

        ' Enter, Tab and Escape are swallowed so they do not reach the box. Digits and control
        ' keys such as Backspace pass. Any other key is rejected. Char.IsNumber also admits
        ' Unicode numeric characters beyond 0 to 9.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then

            e.Handled = True

        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            ' Do nothing.

        Else

            e.Handled = True

        End If
    End Sub

End Class
