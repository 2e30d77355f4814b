' Records scheduled transfers in table OpeProgRen, each keyed by a location (1–9), a shift (1–3)
' and a weekday (1–7) chosen with image buttons. The grid shows the rows for the current three
' choices. Entry follows a fixed chain: group, then origin warehouse, then destination warehouse,
' then quantity. Each field unlocks the next only after its text reaches MaxLength and its lookup
' succeeds. Pressing Enter in the quantity field either inserts a row, using a folio from
' sp_FolioPdr, or updates the row picked in the grid. Every database method opens and closes the
' shared connection per call and reports failure through bolError.
Imports System.Data.SqlClient
Public Class frmAnr_ProgRen

    ''' <summary>
    ''' Shared by nearly every database method: each sets the connection string from modstrcnnBDOpe,
    ''' opens it and closes and disposes it in Finally, so those methods must run one at a time.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    ''' <summary>
    ''' Second connection used only by Leer_Ins, which runs while Leer_Grupo still has a reader open
    ''' on cnnBDOpe.
    ''' </summary>
    Private cnnBDOpeIns As New SqlConnection
    ''' <summary>
    ''' SQL text that Actualiza_datos executes; callers set it immediately before calling.
    ''' </summary>
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private dapDatos As New SqlDataAdapter
    Private dapOpe As New SqlDataAdapter
    Private cmdOpe As New SqlCommand
    Private darOpe As SqlDataReader
    Private dasOpe As New DataSet
    Private strOpe As String
    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String
    Private dapIns As New SqlDataAdapter
    Private cmdIns As New SqlCommand
    Private darIns As SqlDataReader
    Private dasIns As New DataSet
    Private strIns As String
    Private dapLoc As New SqlDataAdapter
    Private cmdLoc As New SqlCommand
    Private darLoc As SqlDataReader
    Private dasLoc As New DataSet
    Private strLoc As String
    ''' <summary>
    ''' View over the latest grid result; grdCdx_Click reads the edited row from it by grid row
    ''' index, and its Count decides whether printing is enabled.
    ''' </summary>
    Private davCdx As New DataView
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String
    Private cmdCdx As New SqlCommand
    Private darCdx As SqlDataReader
    Private dapAlm As New SqlDataAdapter
    Private cmdAlm As New SqlCommand
    Private darAlm As SqlDataReader
    Private dasAlm As New DataSet
    Private strAlm As String
    Private dapVersion As New SqlDataAdapter
    Private dasVersion As New DataSet
    Private cmdVersion As New SqlCommand
    Private darVersion As SqlDataReader
    Private strVersion As String
    Private strVector As String
    Private strVectorZero As String
    ''' <summary>
    ''' Group lookup result from Leer_Grupo; True only when a row was read.
    ''' </summary>
    Private bolExisteGpo As Boolean
    ''' <summary>
    ''' Set by Genera_folioOpe, Actualiza_datos and Actualiza_BDOpe; callers test it right after the
    ''' call to decide whether to go on.
    ''' </summary>
    Private bolError As Boolean
    Private bolExisteAlm As Boolean
    Private bolExiste As Boolean
    ''' <summary>
    ''' True means the next save inserts a new row; a grid click sets it False so the next save
    ''' updates the row whose folio is in strFol.
    ''' </summary>
    Private bolNvoCdx As Boolean
    Private bolExisteLoc As Boolean
    Private strRojo As String
    Private strAmarillo As String
    Private strVerde As String
    Private strBlanco As String
    Private strPF As String
    Private strFechaG As String
    Private strTur As String
    ''' <summary>
    ''' Eight-character folio of the row being edited or just inserted; it is the key for both
    ''' UPDATE and DELETE.
    ''' </summary>
    Private strFol As String
    Private strDia As String
    Private strNomIns As String
    Private strUniIns As String
    Private strNumIns As String
    Private strCtaAlm As String
    ''' <summary>
    ''' The current selections (location 1–9, day 1–7, shift 1–3) filter the grid and are written
    ''' into every saved row.
    ''' </summary>
    Private intBtnLoc As Integer
    Private intBtnDia As Integer
    Private intBtnTur As Integer
    Private intI As Integer
    Private intDia As Integer
    Private intFol As Integer
    Private intCRI As Integer
    Private intCon As Integer
    Private intBtnSel As Integer
    ''' <summary>
    ''' Arrays are sized one larger than the button count so the index equals the button number;
    ''' element 0 stays Nothing, and every loop starts at 1.
    ''' </summary>
    Private btnLoc(9) As Button
    Private btnDia(7) As Button
    Private btnTur(3) As Button
    Private decCan As Decimal
    ''' <summary>
    ''' Command text run by Genera_folioOpe; Verifica_Version creates the procedure it calls.
    ''' </summary>
    Private strIncFolio As String = "EXEC dbo.sp_FolioPdr "
    Dim claResize As New claseResizeForm
   
    ''' <summary>
    ''' Order matters here: Cargar_Botones must fill the button arrays before Inicializar calls the
    ''' Asignar_Color methods, which index into them.
    ''' </summary>
    Private Sub frmPr1_MenuPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' On a 64-bit processor the images are looked for under the 32-bit Program Files folder,
        ' otherwise under the normal one.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        strVerde = strPF & "\Sistemas SIERRA\Análisis de Rendimiento\Botones\SierraD300_BotonC9.png"
        ' strRojo is loaded on the selected button and strBlanco on the others in the
        ' Asignar_Color methods.
        strRojo = strPF & "\Sistemas SIERRA\Análisis de Rendimiento\Botones\SierraD300_BotonC5.png"
        strBlanco = strPF & "\Sistemas SIERRA\Análisis de Rendimiento\Botones\SierraD300_BotonBlanco.png"
        strAmarillo = strPF & "\Sistemas SIERRA\Análisis de Rendimiento\Botones\SierraD300_BotonC7.png"
        Cargar_Botones()
        Inicializar()
        Dim fsr As New claseResizeForm
        fsr.ResizeForm(Me, mWidht, mHeight)
        mGrd = Me.grdCdx
        fsr.ResizeGrid()
        Me.CenterToScreen()
        Dim oLogoSierra As claseLogoSierra
        'Asignar imagen de logotipo Sierra
        oLogoSierra = New claseLogoSierra
        oLogoSierra.clase_ExhibeLogo()
        ' A logo or icon that cannot be assigned is ignored, so the form still opens.
        Try
            PicLogo.Image = oLogoSierra.clase_picLogo1c
        Catch ex As Exception
            Exit Try
        End Try
        Try
            Me.Icon = oLogoSierra.clase_icon
        Catch ex As Exception
            Exit Try
        End Try
        ' Runs on every load. Each schema statement inside it that fails is swallowed by
        ' Actualiza_BDOpe.
        Verifica_Version()

    End Sub
    ''' <summary>
    ''' Maps intBtnDia to a Spanish weekday name for the report title, with 1 for Monday through 7
    ''' for Sunday; any other value leaves strDia as it was.
    ''' </summary>
    Private Sub Asignar_StrDia()
        Select Case intBtnDia
            Case 1
                strDia = "Lunes"
            Case 2
                strDia = "Martes"
            Case 3
                strDia = "Miércoles"
            Case 4
                strDia = "Jueves"
            Case 5
                strDia = "Viernes"
            Case 6
                strDia = "Sábado"
            Case 7
                strDia = "Domingo"
        End Select

    End Sub
    Private Sub btnSalir_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' The lookup fires only once the text length equals MaxLength. That happens when KeyDown pads
    ''' the entry (for example "7" becomes "007"), or when a grid click or the group dialog fills in
    ''' a full key.
    ''' </summary>
    Private Sub txtGpo_TextChanged(sender As Object, e As EventArgs) Handles txtGpo.TextChanged
        If Len(Me.txtGpo.Text) = Me.txtGpo.MaxLength Then
            Leer_Grupo()
            If bolExisteGpo = False Then
                Me.ErrorProv.SetError(Me.txtGpo, "No existe el grupo")
                Me.txtGpo.Focus()
            Else
                Me.ErrorProv.SetError(Me.txtGpo, "")
                ' On success the group is locked and focus moves to the origin warehouse; quantity
                ' stays disabled until both warehouses pass validation.
                Me.txtGpo.Enabled = False
                Me.txtCan.Enabled = False
                Me.txtAlo.Enabled = True
                Me.txtAld.Enabled = False
                Me.txtAlo.Focus()
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGpo.KeyDown
        ' Enter or Down pads the entry with leading zeros to three characters, so "5" becomes
        ' "005". An empty field keeps the focus instead.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(Me.txtGpo.Text) <> 0 Then
                Me.txtGpo.Text = StrDup(3 - Len(Me.txtGpo.Text), "0") & Me.txtGpo.Text
            Else
                Me.txtGpo.Focus()
            End If
        End If

    End Sub

    Private Sub txtGpo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGpo.KeyPress
        ' Enter, Tab and Esc are swallowed; digits and other control keys such as Backspace pass
        ' through; every other character is rejected.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtAlo_TextChanged(sender As Object, e As EventArgs) Handles txtAlo.TextChanged
        If Len(Me.txtAlo.Text) = Me.txtAlo.MaxLength Then
            ' Leer_Almacen reads the shared strAlm field, so the query has to be built before the
            ' call.
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(Me.txtAlo.Text)
            Leer_Almacen()
            If bolExisteAlm = False Then
                Beep()
                Me.ErrorProv.SetError(Me.txtAlo, "No existe el almacén...")
                Me.txtAlo.Focus()
            Else
                ' When modStaCnx is "1", the warehouse must also have an account in strCtaAlm;
                ' without one, the field stays enabled and the chain stops here.
                If modStaCnx = "1" Then
                    If strCtaAlm = "" Then
                        Beep()
                        Me.ErrorProv.SetError(Me.txtAlo, "No tiene asignada cuenta contable")
                        Exit Sub
                    Else
                        Me.ErrorProv.SetError(Me.txtAlo, "")
                    End If
                End If
                Me.ErrorProv.SetError(Me.txtAlo, "")
                Me.txtAlo.Enabled = False
                Me.txtAld.Enabled = True
                Me.txtAld.Focus()
            End If
        End If
    End Sub

    Private Sub txtAlo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAlo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' An empty entry or one that evaluates to zero, such as "0" or "000", is cleared
            ' instead of padded.
            If Len(Me.txtAlo.Text) = 0 Or Val(Me.txtAlo.Text) = 0 Then
                Me.txtAlo.Text = ""
                Me.txtAlo.Focus()
            Else
                Me.txtAlo.Text = StrDup(3 - Len(Me.txtAlo.Text), "0") & Me.txtAlo.Text
            End If
        End If
    End Sub

    Private Sub txtAlo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAlo.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtAld_TextChanged(sender As Object, e As EventArgs) Handles txtAld.TextChanged
        If Len(Me.txtAld.Text) = Me.txtAld.MaxLength Then
            ' Same validation as the origin warehouse; success unlocks the quantity field.
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(Me.txtAld.Text)
            Leer_Almacen()
            If bolExisteAlm = False Then
                Beep()
                Me.ErrorProv.SetError(Me.txtAld, "No existe el almacén...")
                Me.txtAld.Focus()
            Else
                If modStaCnx = "1" Then
                    If strCtaAlm = "" Then
                        Beep()
                        Me.ErrorProv.SetError(Me.txtAld, "No tiene asignada cuenta contable")
                        Exit Sub
                    Else
                        Me.ErrorProv.SetError(Me.txtAld, "")
                    End If
                End If
                Me.ErrorProv.SetError(Me.txtAld, "")
                Me.txtAld.Enabled = False
                Me.txtCan.Enabled = True
                Me.txtCan.Focus()
            End If
        End If
    End Sub

    Private Sub txtAld_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAld.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Unlike the origin field, there is no zero check here, so an empty field is padded to
            ' "000" and then looked up.
            Me.txtAld.Text = StrDup(3 - Len(Me.txtAld.Text), "0") & Me.txtAld.Text
        End If
    End Sub

    Private Sub txtAld_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAld.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Text that does not parse becomes 0 and is refused. For example, "12.5" parses to 12.5 and is
    ''' shown as "12.50", and ".5" is shown as "0.50".
    ''' </summary>
    Private Sub txtCan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCan.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decCan = CDec(txtCan.Text)
            Catch ex As Exception
                decCan = 0
            End Try
            Me.txtCan.Text = Format(decCan, "##0.00").ToString
            If decCan = 0 Then
                Beep()
                Me.ErrorProv.SetError(Me.txtCan, "Debe indicar una cantidad")
                txtCan.Focus()
            Else
                Me.ErrorProv.SetError(Me.txtCan, "")
                ' Saves, then reloads the grid and clears the entry row unless the save failed.
                ' bolNvoCdx is then set back to True, so the next entry is an insert even if this
                ' one was an edit.
                Proceso_registrar()
                If bolError Then Exit Sub
                Exhibe_Cdx()
                Inicializar_Registro()
                btnBorrar.Visible = False
                bolNvoCdx = True
            End If
        End If

    End Sub

    Private Sub txtCan_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCan.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Then
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Deletes by strFol, the folio loaded by the last grid click. The button is only visible after
    ''' such a click, and CurrentRowIndex is -1 when the grid is empty.
    ''' </summary>
    Private Sub btnBorrar_Click(sender As Object, e As EventArgs) Handles btnBorrar.Click
        If Me.grdCdx.CurrentRowIndex <> -1 Then
            strDatos = "DELETE OpeProgRen WHERE OpeProgRen_Fol = " & PreparaStr(strFol)
            dapDatos.DeleteCommand = New SqlCommand(strDatos, cnnBDOpe)
            Actualiza_datos()
            If bolError Then Exit Sub
            Exhibe_Cdx()
            Inicializar_Registro()
            btnBorrar.Visible = False
            bolNvoCdx = True
            Beep()
        End If
    End Sub
    ''' <summary>
    ''' Copies the clicked row into the entry fields. Setting txtGpo, then txtAlo, then txtAld runs
    ''' the same TextChanged validation chain as typing, ending with focus on the quantity.
    ''' </summary>
    Private Sub grdCdx_Click(sender As Object, e As EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        intCRI = Me.grdCdx.CurrentRowIndex
        Me.grdCdx.CurrentRowIndex() = intCRI

        If davCdx.Count > 0 Then
            ' Keeping the folio makes the next save an UPDATE of this row and lets Borrar delete
            ' it.
            strFol = davCdx(Me.grdCdx.CurrentRowIndex()).Item("aFol")
            ' The warehouse fields are blanked first so that assigning the row's values below
            ' always raises TextChanged, even when the value is unchanged.
            txtAlo.Text = ""
            txtAld.Text = ""
            txtGpo.Text = davCdx(Me.grdCdx.CurrentRowIndex()).Item("aGpo")
            lblGpo.Text = davCdx(Me.grdCdx.CurrentRowIndex()).Item("aDes").Trim
            txtCan.Text = Format(CDec(davCdx(Me.grdCdx.CurrentRowIndex()).Item("aCan")), "##0.00").ToString
            txtAlo.Text = davCdx(Me.grdCdx.CurrentRowIndex()).Item("aAlo")
            txtAld.Text = davCdx(Me.grdCdx.CurrentRowIndex()).Item("aAld")
            Me.grdCdx.Select(Me.grdCdx.CurrentRowIndex())
            Me.btnBorrar.Visible = True
            bolNvoCdx = False
            txtCan.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Stamps the row with today's date as a yyyyMMdd string. If the quantity fails to parse here,
    ''' it falls back to 1.
    ''' </summary>
    Private Sub Proceso_registrar()
        strFechaG = Format(Today.Date, "yyyyMMdd").ToString
        Try
            decCan = CDec(txtCan.Text)
        Catch ex As Exception
            decCan = 1
        End Try
        ' False updates the row in strFol with the current location, shift, day, warehouses and
        ' quantity, so an edited row can be moved to another selection. True generates a new folio
        ' and inserts a row.
        Select Case bolNvoCdx
            Case False
                Try
                    ' Every value, numbers included, goes in as a quoted string from PreparaStr
                    ' and is converted by the server into the char, datetime and decimal columns
                    ' created in Verifica_Version.
                    strOpe = "UPDATE OpeProgRen" & _
                            " SET OpeProgRen_Fec = " & PreparaStr(strFechaG) & " ," & _
                            "OpeProgRen_Gpo = " & PreparaStr(txtGpo.Text) & " ," & _
                            "OpeProgRen_Loc = " & PreparaStr(intBtnLoc.ToString) & " ," & _
                            "OpeProgRen_Tur = " & PreparaStr(intBtnTur.ToString) & " ," & _
                            "OpeProgRen_Dia = " & PreparaStr(intBtnDia.ToString) & " ," & _
                            "OpeProgRen_Alo = " & PreparaStr(txtAlo.Text) & " ," & _
                            "OpeProgRen_Ald = " & PreparaStr(txtAld.Text) & " ," & _
                            "OpeProgRen_Can = " & PreparaStr(CStr(decCan)) & _
                            " WHERE OpeProgRen_Fol = " & PreparaStr(strFol)
                    dapOpe.UpdateCommand = New SqlCommand(strOpe, cnnBDOpe)
                    ' Actualiza_datos executes strDatos, so the statement is copied there.
                    strDatos = strOpe
                    Actualiza_datos()
                    ' Exit Try skips the audit entry when the statement failed; Finally still
                    ' runs, and the Beep at the end still sounds.
                    If bolError Then Exit Try
                    'Registra actividad en seguridad
                    strTipo = "M"
                    strActividad = "Modificación: Programación de rendimiento  Folio " & strFol & "  " & Today.Date.ToShortDateString & _
                        ", G" & txtGpo.Text & ", L" & intBtnLoc.ToString & ", T" & intBtnTur.ToString & ", D" & intBtnDia.ToString & _
                        ", " & Trim(txtAlo.Text) & " -> " & Trim(txtAld.Text)
                    Registra_seguridad()

                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                Finally
                    dapOpe.Dispose()
                End Try
            Case True
                ' If no folio could be obtained, nothing is inserted. bolError stays True, so
                ' txtCan_KeyDown keeps the entry on screen.
                Genera_folioOpe()
                If bolError Then Exit Sub
                ' Left-pads the folio to the char(8) width; for example, 42 becomes "00000042".
                strFol = StrDup(8 - Len(intFol.ToString), "0") & intFol.ToString
                Try
                    ' VALUES is positional, so it relies on the column order of the table created
                    ' in Verifica_Version: Fol, Fec, Gpo, Loc, Tur, Dia, Alo, Ald, Can and Sta,
                    ' with Sta saved as 0.
                    strOpe = "INSERT INTO OpeProgRen VALUES (" & PreparaStr(strFol) & "," & PreparaStr(strFechaG) & "," & _
                             PreparaStr(txtGpo.Text) & "," & PreparaStr(intBtnLoc.ToString) & "," & PreparaStr(intBtnTur.ToString) & "," & _
                             PreparaStr(intBtnDia.ToString) & "," & _
                             PreparaStr(txtAlo.Text) & "," & PreparaStr(txtAld.Text) & "," & _
                             PreparaStr(CStr(decCan)) & "," & _
                             PreparaStr(CStr(0)) & ")"
                    dapOpe.InsertCommand = New SqlCommand(strOpe, cnnBDOpe)
                    strDatos = strOpe
                    Actualiza_datos()
                    If bolError Then Exit Try
                    'Registra actividad en seguridad
                    strTipo = "A"
                    strActividad = "Alta: Programación de rendimiento  Folio " & strFol & "  " & Today.Date.ToShortDateString & _
                        ", G" & txtGpo.Text & ", L" & intBtnLoc.ToString & ", T" & intBtnTur.ToString & ", D" & intBtnDia.ToString & _
                        ", " & Trim(txtAlo.Text) & " -> " & Trim(txtAld.Text)
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                Finally
                    dapOpe.Dispose()
                End Try
        End Select
        Beep()
    End Sub
    ''' <summary>
    ''' Sets bolError to True before anything else, so any exception leaves it True. ExecuteScalar
    ''' returns the counter that the procedure increments and then selects.
    ''' </summary>
    Private Sub Genera_folioOpe()
        Try
            bolError = True
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdOpe = New SqlCommand(strIncFolio, cnnBDOpe)
            intFol = cmdOpe.ExecuteScalar
            bolError = False

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdOpe.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The dialog passes its choice back through modClaveGpo. Assigning it to txtGpo starts the
    ''' normal validation chain, and an empty choice just returns focus.
    ''' </summary>
    Private Sub ConsultarGruposToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConsultarGruposToolStripMenuItem.Click
        modStaRep = 0
        Dim frmCst As New frmAnr_ConsultarAgrupaciones
        frmCst.ShowDialog()
        If modClaveGpo = "" Then
            Me.txtGpo.Focus()
        Else
            Me.txtGpo.Text = modClaveGpo
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the group lookup, but for the origin warehouse through modClaveAlm;
    ''' ToolStripMenuItem1 fills the destination instead.
    ''' </summary>
    Private Sub ConsultarAlmacenesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConsultarAlmacenesToolStripMenuItem.Click
        Dim frmCst As New frmAnr_ConsultaAlmacen
        frmCst.ShowDialog()
        If modClaveAlm = "" Then
            Me.txtAlo.Focus()
        Else
            Me.txtAlo.Text = modClaveAlm
        End If
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Dim frmCst As New frmAnr_ConsultaAlmacen
        frmCst.ShowDialog()
        If modClaveAlm = "" Then
            Me.txtAld.Focus()
        Else
            Me.txtAld.Text = modClaveAlm
        End If
    End Sub
    ''' <summary>
    ''' Runs strDatos as a non-query on a new connection. Errors are shown to the user and not
    ''' raised; bolError tells callers whether the statement failed.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            bolError = True
            ' Err is filled from the caught exception, so its number and description describe this
            ' failure.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Resets to location 1, shift 1 and today's weekday, then reloads the grid and clears the
    ''' entry row. Used at load and by the Nuevo button.
    ''' </summary>
    Private Sub Inicializar()
        ImprimirToolStripButton.Enabled = False
        intBtnLoc = 1
        ' Asignar_ColorLoc ends by calling Leer_Loc itself, so the location label is read twice
        ' here.
        Asignar_ColorLoc()
        Leer_Loc()
        intBtnTur = 1
        Asignar_ColorTur()
        ' DayOfWeek gives 0 for Sunday, which is remapped to 7 so that Monday to Sunday match
        ' buttons 1 to 7; on a Sunday, btnDia7 is highlighted.
        intBtnDia = Today.DayOfWeek
        If intBtnDia = 0 Then
            intBtnDia = 7
        End If
        Asignar_ColorDia()
        Exhibe_Cdx()
        bolNvoCdx = True
        Inicializar_Registro()

    End Sub
    ''' <summary>
    ''' Clears the entry row and disables every field except the group, which restarts the chain.
    ''' Clearing txtGpo does not trigger a lookup because an empty length never equals MaxLength.
    ''' </summary>
    Private Sub Inicializar_Registro()
        txtGpo.Text = ""
        lblGpo.Text = ""
        txtCan.Text = ""
        txtAlo.Text = ""
        txtAld.Text = ""
        lblIns.Text = ""
        lblUni.Text = ""
        txtCan.Enabled = False
        txtAlo.Enabled = False
        txtAld.Enabled = False
        txtGpo.Enabled = True
        txtGpo.Focus()
    End Sub
    ''' <summary>
    ''' Reads OpeGpo by column position: column 1 is the description and column 2 is the item code
    ''' in strNumIns. A missing or unreadable code blanks the item name and unit instead of calling
    ''' Leer_Ins.
    ''' </summary>
    Private Sub Leer_Grupo()
        Try
            Me.lblGpo.Text = ""
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(Me.txtGpo.Text)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows = True Then
                If darGpo.Read() Then
                    Try
                        lblGpo.Text = darGpo.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        strNumIns = darGpo.GetString(2).Trim
                    Catch ex As Exception
                        strNumIns = ""
                    End Try
                    If strNumIns = "" Then
                        strNumIns = ""
                        strNomIns = ""
                        strUniIns = ""
                    Else
                        Leer_Ins()
                    End If

                    ' The label shows the item code; the item name is kept only in strNomIns.
                    lblIns.Text = strNumIns
                    lblUni.Text = strUniIns
                    bolExisteGpo = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Clears the name and unit first, so a code with no OpeIns row leaves both blank. Columns 1
    ''' and 2 are read as the name and the unit.
    ''' </summary>
    Private Sub Leer_Ins()
        Try
            strUniIns = ""
            strNomIns = ""
            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strNumIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpeIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpeIns)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows = True Then
                If darIns.Read() Then
                    Try
                        strNomIns = darIns.GetString(1).Trim
                    Catch ex As Exception
                        strNomIns = ""
                    End Try
                    Try
                        strUniIns = darIns.GetString(2).Trim
                    Catch ex As Exception
                        strUniIns = ""
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Fills lblLoc as the number followed by the name, for example "3  " and then the name; the
    ''' label stays empty when the location has no OpeLoc row. The Integer is converted to text
    ''' implicitly for PreparaStr.
    ''' </summary>
    Private Sub Leer_Loc()
        Try
            Me.lblLoc.Text = ""
            bolExisteLoc = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strLoc = "SELECT * FROM OpeLoc WHERE OpeLoc_Cve = " & PreparaStr(intBtnLoc)
            cmdLoc = New SqlCommand(strLoc, cnnBDOpe)
            dapLoc.SelectCommand = New SqlCommand(strLoc, cnnBDOpe)
            darLoc = cmdLoc.ExecuteReader()
            If darLoc.HasRows = True Then
                If darLoc.Read() Then
                    Try
                        Me.lblLoc.Text = intBtnLoc.ToString & "  " & darLoc.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteLoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdLoc.Dispose()
            dapLoc.Dispose()
            If darLoc IsNot Nothing Then darLoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs whatever query the caller placed in strAlm. strCtaAlm is reset before the Try, so a
    ''' failed or missing lookup leaves it empty; column 2 is read as the account.
    ''' </summary>
    Private Sub Leer_Almacen()
        strCtaAlm = ""
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader()
            If darAlm.HasRows = True Then
                If darAlm.Read() Then
                    Try
                        strCtaAlm = darAlm.GetString(2).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the rows for the current location, shift and day, ordered by folio. The INNER JOIN
    ''' hides rows whose group has no OpeGpo row, and the LEFT JOIN keeps rows without an item. The
    ''' aliases (aFol, aGpo, aDes, aAlo, aAld, aCan) are the names grdCdx_Click reads.
    ''' </summary>
    Private Sub Exhibe_Cdx()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strCdx = "SELECT OpeProgRen.OpeProgRen_Fol AS aFol, OpeProgRen.OpeProgRen_Fec AS aFec," & _
                    " OpeProgRen.OpeProgRen_Gpo AS aGpo, OpeGpo.OpeGpo_Desc AS aDes," & _
                    " OpeProgRen.OpeProgRen_Loc AS aLoc, OpeProgRen.OpeProgRen_Tur AS aTur," & _
                    " OpeProgRen.OpeProgRen_Dia AS aDia," & _
                    " OpeProgRen.OpeProgRen_Alo AS aAlo, OpeProgRen.OpeProgRen_Ald AS aAld," & _
                    " OpeProgRen.OpeProgRen_Can AS aCan, OpeProgRen.OpeProgRen_Sta AS aSta," & _
                    " OpeGpo.OpeGpo_Ins AS aIns, OpeIns.OpeIns_Des AS aDesIns, OpeIns.OpeIns_Uco AS aUco" & _
                    " FROM OpeProgRen INNER JOIN OpeGpo ON" & _
                    " OpeProgRen.OpeProgRen_Gpo = OpeGpo.OpeGpo_Clave LEFT OUTER JOIN" & _
                    " OpeIns ON OpeGpo.OpeGpo_Ins = OpeIns.OpeIns_Cve" & _
                    " WHERE OpeProgRen_Loc = " & PreparaStr(intBtnLoc) & " AND OpeProgRen_Tur = " & PreparaStr(intBtnTur) & _
                    " AND OpeProgRen_Dia = " & PreparaStr(intBtnDia) & _
                    " ORDER BY aFol"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If

        Catch ex As Exception
            ' datCdx still holds the previous result's table, the one behind davCdx, so a failed
            ' query empties the grid instead of leaving stale rows.
            datCdx.Clear()
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        ' Printing is offered only when the current selection has at least one row.
        If davCdx.Count > 0 Then
            ImprimirToolStripButton.Enabled = True
        Else
            ImprimirToolStripButton.Enabled = False
        End If
        txtGpo.Focus()
    End Sub
    ''' <summary>
    ''' Executes strVersion and, unlike Actualiza_datos, shows no message on failure;
    ''' Verifica_Version depends on this to skip objects that already exist.
    ''' </summary>
    Private Sub Actualiza_BDOpe()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdVersion = New SqlCommand(strVersion, cnnBDOpe)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDOpe)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            bolError = True
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Blank or whitespace input becomes the unquoted keyword NULL. Otherwise single quotes are
    ''' doubled, the value is trimmed and it is wrapped in quotes: " O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim + "'"
        End If
    End Function
    ''' <summary>
    ''' Links the designer buttons into the arrays at the index equal to their number.
    ''' </summary>
    Private Sub Cargar_Botones()
        btnLoc(1) = Me.btnLoc1
        btnLoc(2) = Me.btnLoc2
        btnLoc(3) = Me.btnLoc3
        btnLoc(4) = Me.btnLoc4
        btnLoc(5) = Me.btnLoc5
        btnLoc(6) = Me.btnLoc6
        btnLoc(7) = Me.btnLoc7
        btnLoc(8) = Me.btnLoc8
        btnLoc(9) = Me.btnLoc9
        btnDia(1) = Me.btnDia1
        btnDia(2) = Me.btnDia2
        btnDia(3) = Me.btnDia3
        btnDia(4) = Me.btnDia4
        btnDia(5) = Me.btnDia5
        btnDia(6) = Me.btnDia6
        btnDia(7) = Me.btnDia7
        btnTur(1) = Me.btnTur1
        btnTur(2) = Me.btnTur2
        btnTur(3) = Me.btnTur3
    End Sub

    ''' <summary>
    ''' Every location, shift and day button follows this pattern: set the index, recolor the set
    ''' and reload the grid. The entry row is not cleared, so the next save uses the new selection.
    ''' </summary>
    Private Sub btnLoc1_Click(sender As Object, e As EventArgs) Handles btnLoc1.Click
        intBtnLoc = 1
        Asignar_ColorLoc()
        Exhibe_Cdx()
    End Sub

    Private Sub btnLoc2_Click(sender As Object, e As EventArgs) Handles btnLoc2.Click
        intBtnLoc = 2
        Asignar_ColorLoc()
        Exhibe_Cdx()
    End Sub

    Private Sub btnLoc3_Click(sender As Object, e As EventArgs) Handles btnLoc3.Click
        intBtnLoc = 3
        Asignar_ColorLoc()
        Exhibe_Cdx()
    End Sub

    Private Sub btnLoc4_Click(sender As Object, e As EventArgs) Handles btnLoc4.Click
        intBtnLoc = 4
        Asignar_ColorLoc()
        Exhibe_Cdx()
    End Sub

    Private Sub btnLoc5_Click(sender As Object, e As EventArgs) Handles btnLoc5.Click
        intBtnLoc = 5
        Asignar_ColorLoc()
        Exhibe_Cdx()
    End Sub

    Private Sub btnLoc6_Click(sender As Object, e As EventArgs) Handles btnLoc6.Click
        intBtnLoc = 6
        Asignar_ColorLoc()
        Exhibe_Cdx()
    End Sub

    Private Sub btnLoc7_Click(sender As Object, e As EventArgs) Handles btnLoc7.Click
        intBtnLoc = 7
        Asignar_ColorLoc()
        Exhibe_Cdx()
    End Sub

    Private Sub btnLoc8_Click(sender As Object, e As EventArgs) Handles btnLoc8.Click
        intBtnLoc = 8
        Asignar_ColorLoc()
        Exhibe_Cdx()
    End Sub

    Private Sub btnLoc9_Click(sender As Object, e As EventArgs) Handles btnLoc9.Click
        intBtnLoc = 9
        Asignar_ColorLoc()
        Exhibe_Cdx()
    End Sub

    ''' <summary>
    ''' Shift buttons follow the same pattern as the location buttons.
    ''' </summary>
    Private Sub btnTur1_Click(sender As Object, e As EventArgs) Handles btnTur1.Click
        intBtnTur = 1
        Asignar_ColorTur()
        Exhibe_Cdx()
    End Sub

    Private Sub btnTur2_Click(sender As Object, e As EventArgs) Handles btnTur2.Click
        intBtnTur = 2
        Asignar_ColorTur()
        Exhibe_Cdx()
    End Sub

    Private Sub btnTur3_Click(sender As Object, e As EventArgs) Handles btnTur3.Click
        intBtnTur = 3
        Asignar_ColorTur()
        Exhibe_Cdx()
    End Sub

    ''' <summary>
    ''' Day buttons follow the same pattern as the location buttons.
    ''' </summary>
    Private Sub btnDia1_Click(sender As Object, e As EventArgs) Handles btnDia1.Click
        intBtnDia = 1
        intBtnSel = 1
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub

    Private Sub btnDia2_Click(sender As Object, e As EventArgs) Handles btnDia2.Click
        intBtnDia = 2
        intBtnSel = 2
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub

    Private Sub btnDia3_Click(sender As Object, e As EventArgs) Handles btnDia3.Click
        intBtnDia = 3
        intBtnSel = 3
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub

    Private Sub btnDia4_Click(sender As Object, e As EventArgs) Handles btnDia4.Click
        intBtnDia = 4
        intBtnSel = 4
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub

    Private Sub btnDia5_Click(sender As Object, e As EventArgs) Handles btnDia5.Click
        intBtnDia = 5
        intBtnSel = 5
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub

    Private Sub btnDia6_Click(sender As Object, e As EventArgs) Handles btnDia6.Click
        intBtnDia = 6
        intBtnSel = 6
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub

    Private Sub btnDia7_Click(sender As Object, e As EventArgs) Handles btnDia7.Click
        intBtnDia = 7
        intBtnSel = 7
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub
    ''' <summary>
    ''' For each button, disposes the old background image before loading a new one from file. The
    ''' selected button gets the red image with white text and the rest get the blank image with
    ''' black text; if a file fails to load, the button has no image. Ends by refreshing the
    ''' location label.
    ''' </summary>
    Private Sub Asignar_ColorLoc()
        intI = 1
        Do While intI <= 9
            If btnLoc(intI).BackgroundImage IsNot Nothing Then btnLoc(intI).BackgroundImage.Dispose()
            If intI = intBtnLoc Then
                Try
                    btnLoc(intI).BackgroundImage = System.Drawing.Image.FromFile(strRojo)
                    btnLoc(intI).ForeColor = Color.White
                Catch ex As Exception
                    btnLoc(intI).BackgroundImage = Nothing
                End Try
            Else
                Try
                    btnLoc(intI).BackgroundImage = System.Drawing.Image.FromFile(strBlanco)
                    btnLoc(intI).ForeColor = Color.Black
                Catch ex As Exception
                    btnLoc(intI).BackgroundImage = Nothing
                End Try
            End If
            intI = intI + 1
        Loop
        Leer_Loc()
    End Sub
    ''' <summary>
    ''' Same recoloring for the seven day buttons, without any label refresh.
    ''' </summary>
    Private Sub Asignar_ColorDia()
        intI = 1
        Do While intI <= 7
            If btnDia(intI).BackgroundImage IsNot Nothing Then btnDia(intI).BackgroundImage.Dispose()
            If intI = intBtnDia Then
                Try
                    btnDia(intI).BackgroundImage = System.Drawing.Image.FromFile(strRojo)
                    btnDia(intI).ForeColor = Color.White
                Catch ex As Exception
                    btnDia(intI).BackgroundImage = Nothing
                End Try
            Else
                Try
                    btnDia(intI).BackgroundImage = System.Drawing.Image.FromFile(strBlanco)
                    btnDia(intI).ForeColor = Color.Black
                Catch ex As Exception
                    btnDia(intI).BackgroundImage = Nothing
                End Try
            End If
            intI = intI + 1
        Loop
    End Sub
    ''' <summary>
    ''' Same recoloring for the three shift buttons.
    ''' </summary>
    Private Sub Asignar_ColorTur()
        intI = 1
        Do While intI <= 3
            If btnTur(intI).BackgroundImage IsNot Nothing Then btnTur(intI).BackgroundImage.Dispose()
            If intI = intBtnTur Then
                Try
                    btnTur(intI).BackgroundImage = System.Drawing.Image.FromFile(strRojo)
                    btnTur(intI).ForeColor = Color.White
                Catch ex As Exception
                    btnTur(intI).BackgroundImage = Nothing
                End Try
            Else
                Try
                    btnTur(intI).BackgroundImage = System.Drawing.Image.FromFile(strBlanco)
                    btnTur(intI).ForeColor = Color.Black
                Catch ex As Exception
                    btnTur(intI).BackgroundImage = Nothing
                End Try
            End If
            intI = intI + 1
        Loop
    End Sub
    ''' <summary>
    ''' Runs these schema steps on every load; each fails silently once its object exists, so the
    ''' sequence can repeat. The table must exist before the view, and the OpeFol column before the
    ''' procedure that updates it. vwProgRen is dropped and recreated each time, so its definition
    ''' matches this text.
    ''' </summary>
    Private Sub Verifica_Version()
        strVersion = "CREATE TABLE OpeProgRen (OpeProgRen_Fol char(8), OpeProgRen_Fec datetime, OpeProgRen_Gpo char(3), OpeProgRen_Loc char(1), OpeProgRen_Tur char(1), OpeProgRen_Dia char(1), OpeProgRen_Alo char(3), OpeProgRen_Ald char(3), OpeProgRen_Can decimal (18, 4), OpeProgRen_Sta char(1))"
        Actualiza_BDOpe()
        strVersion = "DROP VIEW vwProgRen"
        Actualiza_BDOpe()
        strVersion = "CREATE VIEW vwProgRen AS SELECT OpeProgRen.OpeProgRen_Fol AS aFol, OpeProgRen.OpeProgRen_Fec AS aFec, " & _
                    "OpeProgRen.OpeProgRen_Gpo AS aGpo, OpeGpo.OpeGpo_Desc AS aDes, OpeProgRen.OpeProgRen_Loc AS aLoc, " & _
                    "OpeProgRen.OpeProgRen_Tur AS aTur, OpeProgRen.OpeProgRen_Dia AS aDia, OpeProgRen.OpeProgRen_Alo AS aAlo, " & _
                    "OpeProgRen.OpeProgRen_Ald AS aAld, OpeProgRen.OpeProgRen_Can AS aCan, OpeProgRen.OpeProgRen_Sta AS aSta " & _
                    "FROM OpeProgRen INNER JOIN OpeGpo ON OpeProgRen.OpeProgRen_Gpo = OpeGpo.OpeGpo_Clave"
        Actualiza_BDOpe()
        strVersion = "ALTER TABLE OpeFol ADD OpeFol_FolPdr int "
        Actualiza_BDOpe()
        ' The procedure increments OpeFol_FolPdr in every OpeFol row and selects it, inside one
        ' serializable transaction that holds the update and the read together.
        strVersion = "CREATE PROCEDURE [dbo].[sp_FolioPdr] AS Declare @New_Folio as int SET TRANSACTION ISOLATION LEVEL SERIALIZABLE BEGIN TRANSACTION UPDATE OpeFol SET OpeFol_FolPdr =  OpeFol_FolPdr+1 SELECT OpeFol_FolPdr FROM OpeFol COMMIT TRANSACTION"
        Actualiza_BDOpe()
        strVersion = "CREATE TABLE OpeStk2 (OpeStk2_Fol char(8), OpeStk2_Gpo char(3), OpeStk2_Ins char(6), OpeStk2_Max decimal (18, 4), OpeStk2_Pes decimal (18, 4))"
        Actualiza_BDOpe()
        strVersion = "CREATE VIEW vwStk2 AS SELECT OpeStk2.OpeStk2_Fol AS aFol, OpeStk2.OpeStk2_Gpo AS aGpo, OpeGpo.OpeGpo_Desc AS aDgp, " &
                "OpeStk2.OpeStk2_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Uco AS aUni, OpeIns.OpeIns_Pco AS aPco, " &
                "OpeStk2.OpeStk2_Max AS aCan, OpeIns.OpeIns_Uan AS aUan, OpeIns.OpeIns_Prv AS aPrv, OpeIns.OpeIns_Upc AS aUpc, " &
                "OpeIns.OpeIns_Fco AS aFco, 0.0000 AS aEnt, 0.0000 AS aSue, 0.0000 AS aInv, OpeStk2.OpeStk2_Pes AS aPes, " &
                "OpeGpo.OpeGpo_Ins AS aInsGpo, OpeGpo.OpeGpo_Can AS aCanGpo " &
                "FROM OpeStk2 INNER JOIN OpeGpo ON OpeStk2.OpeStk2_Gpo = OpeGpo.OpeGpo_Clave INNER JOIN OpeIns ON " &
                "OpeStk2.OpeStk2_Ins = OpeIns.OpeIns_Cve"
        Actualiza_BDOpe()
        Leer_Fol()
        ' intFol is 0 both for a stored 0 and for a NULL column, since GetInt32 throws on NULL and
        ' the catch sets 0. Seeding with 0 gives the procedure a number to add 1 to; this UPDATE
        ' has no WHERE, so it sets every OpeFol row.
        If intFol = 0 Then
            strVersion = "UPDATE OpeFol SET OpeFol_FolPdr = " & PreparaStr(CStr(0))
            Actualiza_BDOpe()
        End If
    End Sub
    ''' <summary>
    ''' Reads the OpeFol row with key "0001" and takes the counter from column index 19, so the
    ''' result depends on that column position.
    ''' </summary>
    Private Sub Leer_Fol()
        intFol = 0
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strOpe = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " & PreparaStr("0001")
            cmdOpe = New SqlCommand(strOpe, cnnBDOpe)
            dapOpe.SelectCommand = New SqlCommand(strOpe, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()
            If darOpe.HasRows = True Then
                If darOpe.Read() Then
                    Try
                        intFol = darOpe.GetInt32(19)
                    Catch ex As Exception
                        intFol = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Passes the current DataView and a title through module fields before opening the report
    ''' dialog, then logs an "R" audit entry. lblLoc already includes the number, giving a title
    ''' such as "Loc 3  Name    Tur 1    Día 2 Martes".
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(sender As Object, e As EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        mRep = 1
        modRep = 1
        Asignar_StrDia()
        mTit = "Loc " & lblLoc.Text & "    Tur " & intBtnTur.ToString & "    Día " & intBtnDia.ToString & " " & strDia
        modDataView = davCdx
        Dim frmRep As New frmAnr_ImpReportes
        frmRep.ShowDialog()
        'Registra actividad en seguridad
        strTipo = "R"
        strActividad = "Reporte Programación de rendimientos " & Today.Date.ToShortDateString & ", L" & intBtnLoc.ToString & _
                ", T" & intBtnTur.ToString & ", D" & intBtnDia.ToString
        Registra_seguridad()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub SalirToolStripButton_Click(sender As Object, e As EventArgs) Handles SalirToolStripButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the selections to their defaults and reloads the grid, discarding any entry in
    ''' progress.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(sender As Object, e As EventArgs) Handles NuevoToolStripButton.Click
        Inicializar()
    End Sub
End Class
