' Registers a new raw-material input: the form opens with every data field locked, and only typing
' a complete key in txtIns (or picking one from a menu) unlocks them and loads the rest. Handlers
' pass data through shared module-level variables rather than parameters. modAc picks which group
' Leer_Gpo and Leer_Selec act on, strCdx/strIns/strSel carry query text or keys into helpers, and
' the bolExiste* flags carry their answers back. Lookup menus open modal dialogs and then read the
' chosen key from a shared variable such as modClaveIns, modClaveGpo, modClaveSel or modClaveIva,
' treating an empty string as "nothing chosen". Keyboard handlers chain focus from field to field,
' padding numeric keys with leading zeros on Enter.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Partial Public Class frmAnr_AltaInsMpCto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the setup helpers in a fixed order, then leaves every data field disabled so the user
    ''' must start at the key field. It also sizes and centers the form and loads the logo and icon.
    ''' </summary>
    Private Sub frmCnt_AltaInsMp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        '2021-Abr-01 ID Va=3579
        'En Windows 10 de 64 bits, PF es ProgramFiles(x86)
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' When the variable reads AMD64, strPF gets the x86 Program Files folder; any other value,
        ' or a missing variable, takes the plain Program Files folder.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' mnuConIns_Click treats an empty modClaveIns as "no input chosen", so it is cleared here
        ' to keep a value from an earlier use of the form from being read as a selection.
        modClaveIns = ""
        strIns = ""
        Msg_Error()
        Cargar_CmbTip()
        Asignar_Sel()
        Inicializar_camposTxt()
        Proceso_CargarLogos()
        Tool_tips()
        ' Fields stay locked until Proceso_claveIns calls this again with True after a full key is
        ' entered.
        ActivarInactivar_campos(False)
        ' The type is fixed to 1 and locked; ValidaInsumo puts this text in front of the key, so
        ' every key built on this form starts with 1.
        txtTip.Text = "1"
        modTip = Val(txtTip.Text)
        txtTip.Enabled = False
        ' Reset here and later set only by chkTabla_CheckedChanged or txtIva_TextChanged, and only
        ' while chkTabla is checked.
        strTablaIva = ""
        Carga_controles()
        Autoriza_Opciones()
        ' Mid is 1-based, so this tests the 111th character of modVecCom; only the exact value "1"
        ' shows fraInsBas.
        If Mid(modVecCom, 111, 1) = "1" Then
            fraInsBas.Visible = True
        Else
            fraInsBas.Visible = False
        End If

        '2016-May-12 ID Va=1497
        ' Se cambió el encabezado de pantalla por la imagen imgPantallaAlta.
        Dim frm = New claseResizeForm
        frm.ResizeForm(Me, mWidht, mHeight)
        '2016-May-09 ID Va=1502 (Esta rutina de debe ir antes que ResizeGrid(grdSel) ya que debe primero definir el tamaño del grid y luego recalcular en rutina Resize las HeaderText).
        mGrd = grdSel
        frm.ResizeGrid()

        '2023-Ene-20 ID Va=5392 Centrar form in screen
        CenterToScreen()


        Dim objLogo = New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        ' If the logo or icon cannot be assigned, the error is swallowed and the form opens
        ' without it.
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception

        End Try
        ' The key field is the only enabled way forward at this point.
        txtIns.Focus()
    End Sub
    Private Sub frmCnt_AltaConc_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
        ' Releases the image held by the form when it closes.
        Dispose_Imagen()
    End Sub
    ''' <summary>
    ''' Builds the composite key from type plus key, e.g. "1" and "00042" give "100042". It then
    ''' checks OpeCdx, OpeMov and OpeStk in that order and returns False at the first table where
    ''' Existe_Insumo sets bolExisteIns. True means none of the three tables had the key.
    ''' </summary>
    Private Function ValidaInsumo() As Boolean
        '2021-Abr-01 ID Va=3579
        '   Se le antepone el Tipo al Insumo, para diferenciar los Insumos de los distintos tops.
        strClave = txtTip.Text & txtIns.Text

        ' The query reaches Existe_Insumo only through the shared strCdx, so strCdx must be set
        ' before each call.
        strCdx = "SELECT * FROM OpeCdx WHERE OpeCdx_Ins = " & PreparaStr(strClave)
        Existe_Insumo()
        If bolExisteIns Then
            Return False
        End If

        strCdx = "SELECT * FROM OpeMov WHERE OpeMov_Ins = " & PreparaStr(strClave)
        Existe_Insumo()
        If bolExisteIns Then
            Return False
        End If


        strCdx = "SELECT * FROM OpeStk WHERE OpeStk_Ins = " & PreparaStr(strClave)
        Existe_Insumo()
        If bolExisteIns Then
            Return False
        End If
        Return True
    End Function
    Private Sub txtIns_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIns.TextChanged
        ' Reaching MaxLength counts as a finished key: the fields are unlocked and loaded, and the
        ' key box is disabled so the key cannot change during entry. With a MaxLength of 5, the
        ' zero padding done on Enter also lands here, e.g. "42" becomes "00042".
        If Len(txtIns.Text) = txtIns.MaxLength Then
            Proceso_claveIns()
            txtIns.Enabled = False
            txtDes.Focus()
        End If
    End Sub
    Private Sub txtIns_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Enter Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                ' Pads on the left to five characters, so "7" becomes "00007"; an empty box is
                ' left as is and keeps focus.
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
            End If
        End If
    End Sub
    Private Sub txtIns_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        Dim KeyAscii As Short = AscW(eventArgs.KeyChar)
        ' Return, Tab and Escape are swallowed so they insert nothing. Digits and control
        ' characters such as Backspace pass through, and every other character is blocked.
        If KeyAscii = Keys.Return Or KeyAscii = Keys.Tab Or KeyAscii = Keys.Escape Then
            eventArgs.Handled = True
        ElseIf Char.IsNumber(eventArgs.KeyChar) = True Or Char.IsControl(eventArgs.KeyChar) = True Then
        Else
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtDes_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Up or Escape abandons the entry through Proceso_cancelar and sends the user back to the
        ' key field.
        If KeyCode = Keys.Up Or KeyCode = Keys.Escape Then
            Proceso_cancelar()
            txtIns.Focus()
        End If
    End Sub
    Private Sub txtPco_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPco.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Enter Then
            ' Without a key the price is not processed and focus goes back to txtIns.
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
                Exit Sub
            End If
            Try
                ' Reformats with four decimals and digit grouping, e.g. 1234.5 shows as
                ' 1,234.5000, and keeps the numeric value in decPco. Text that cannot be converted
                ' becomes 0. The analysis price is not recalculated here; that happens on Enter in
                ' txtFco.
                txtPco.Text = Format(CDec(txtPco.Text), "#,###,##0.0000")
                decPco = CDec(txtPco.Text)
            Catch ex As Exception
                txtPco.Text = Format(0, "#,###,##0.0000")
                decPco = 0
            End Try
        End If
    End Sub
    Private Sub txtFco_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtFco.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Enter Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
                Exit Sub
            End If
            Try
                ' Unconvertible text falls back to 1 rather than 0, because this factor divides
                ' the price in Calcular_PrecioAnalisis.
                txtFco.Text = Format(CDec(txtFco.Text), "##0.0000")
                decFco = CDec(txtFco.Text)
            Catch ex As Exception
                txtFco.Text = Format(1, "##0.0000")
                decFco = 1
            End Try
            Calcular_PrecioAnalisis()
        End If
    End Sub
    Private Sub cmbTip_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        txtPco.Focus()
    End Sub
    Private Sub cmbIns_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbIns.SelectedIndexChanged
        ' Shows the image for the newly selected entry of cmbIns.
        Exhibe_Imagen()
    End Sub
    Private Sub picIns_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picIns.Click
        ' The image and its name reach frmAnr_MaxImg only through modImagen and modstrImagen, so
        ' both are set before the dialog opens.
        modImagen = Me.picIns.Image
        modstrImagen = Me.cmbIns.Text
        Dim frmMaxImg As frmAnr_MaxImg
        frmMaxImg = New frmAnr_MaxImg
        frmMaxImg.ShowDialog()
    End Sub
    Private Sub txtUpc_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtUpc.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Up Or KeyCode = Keys.Escape Then
            txtPrv.Focus()
        End If
    End Sub
    Private Sub txtUpc_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtUpc.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Enter Then
            ' Existe_Upc reports through bolExisteUpc. On a duplicate, the error icon is set and
            ' focus stays on txtUpc; otherwise the error is cleared and entry moves to the group.
            Existe_Upc()
            If bolExisteUpc Then
                ErrorProv.SetError(txtUpc, "Ya existe este Upc / Sku")
                txtUpc.Focus()
            Else
                ErrorProv.SetError(txtUpc, "")
                txtGpo.Focus()
            End If
        End If
    End Sub
    Private Sub txtGpo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGpo.TextChanged
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            ' modAc 0 selects the main group for Leer_Gpo; txtGpoIng uses 1 and txtGpoCom uses 2.
            modAc = 0 '2021-Abr-05 ID Va=3603
            Leer_Gpo()
            CheckBox1.Focus()
        End If
    End Sub
    Private Sub txtGpo_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Enter Then
            ' A 3-character group moves on to IVA, and an empty one keeps focus. Anything shorter
            ' is zero-padded, e.g. "5" becomes "005", which reaches MaxLength when it is 3 and
            ' fires the lookup in txtGpo_TextChanged.
            If Len(txtGpo.Text) = 3 Then
                txtIva.Focus()
            ElseIf Len(txtGpo.Text) = 0 Then
                txtGpo.Focus()
            Else
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            End If
        End If
    End Sub
    Private Sub txtGpo_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Up Or KeyCode = Keys.Escape Then
            cmbIns.Focus()
        End If
    End Sub
    Private Sub txtGpo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        Dim KeyAscii As Short = AscW(eventArgs.KeyChar)
        If KeyAscii = Keys.Return Or KeyAscii = Keys.Tab Or KeyAscii = Keys.Escape Then
            eventArgs.Handled = True
        ElseIf Char.IsNumber(eventArgs.KeyChar) = True Or Char.IsControl(eventArgs.KeyChar) = True Then
        Else
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtGpoIng_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGpoIng.TextChanged
        If Len(txtGpoIng.Text) = txtGpoIng.MaxLength Then
            ' modAc is raised to 1 only for this Leer_Gpo call and dropped back to 0 afterwards,
            ' so later lookups default to the main group.
            modAc = 1
            Leer_Gpo()
            modAc = 0
            ' The two group fields hand focus to each other: a full value here moves to txtGpoCom,
            ' and a full value there moves back here.
            txtGpoCom.Focus()
        End If
    End Sub
    Private Sub txtGpoIng_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtGpoIng.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Enter Then
            If Len(txtGpoIng.Text) = 3 Then
                txtGpoCom.Focus()
            ElseIf Len(txtGpoIng.Text) = 0 Then
                txtGpoIng.Focus()
            Else
                txtGpoIng.Text = StrDup(3 - Len(txtGpoIng.Text), "0") & txtGpoIng.Text
            End If
        End If
    End Sub
    Private Sub txtGpoIng_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGpoIng.KeyPress
        Dim KeyAscii As Short = AscW(eventArgs.KeyChar)
        If KeyAscii = Keys.Return Or KeyAscii = Keys.Tab Or KeyAscii = Keys.Escape Then
            eventArgs.Handled = True
        ElseIf Char.IsNumber(eventArgs.KeyChar) = True Or Char.IsControl(eventArgs.KeyChar) = True Then
        Else
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtGpoIng_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtGpoIng.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Up Or KeyCode = Keys.Escape Then
            txtGpo.Focus()
        End If
    End Sub
    Private Sub txtGpoCom_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGpoCom.TextChanged
        If Len(txtGpoCom.Text) = txtGpoCom.MaxLength Then
            ' Leer_Gpo is run with modAc 2 for this field.
            modAc = 2
            Leer_Gpo()
            modAc = 1
            txtGpoIng.Focus()
        End If
    End Sub
    Private Sub txtGpoCom_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtGpoCom.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Enter Then
            If Len(txtGpoCom.Text) = 3 Then
                txtGpoIng.Focus()
            ElseIf Len(txtGpoCom.Text) = 0 Then
                txtGpoCom.Focus()
            Else
                txtGpoCom.Text = StrDup(3 - Len(txtGpoCom.Text), "0") & txtGpoCom.Text
            End If
        End If
    End Sub
    Private Sub txtGpoCom_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGpoCom.KeyPress
        Dim KeyAscii As Short = AscW(eventArgs.KeyChar)
        If KeyAscii = Keys.Return Or KeyAscii = Keys.Tab Or KeyAscii = Keys.Escape Then
            eventArgs.Handled = True
        ElseIf Char.IsNumber(eventArgs.KeyChar) = True Or Char.IsControl(eventArgs.KeyChar) = True Then
        Else
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtGpoCom_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtGpoCom.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Up Or KeyCode = Keys.Escape Then
            txtGpoIng.Focus()
        End If
    End Sub
    Private Sub txtIva_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIva.TextChanged
        If Len(txtIva.Text) = txtIva.MaxLength Then
            Leer_Iva()
            If chkTabla.Checked Then
                ' Stored as the table IVA only while chkTabla is checked, matching
                ' chkTabla_CheckedChanged, so checking the box before or after typing gives the
                ' same strTablaIva.
                strTablaIva = txtIva.Text
            Else
                strTablaIva = ""
            End If
            txtDes.Focus()
        End If
    End Sub
    Private Sub txtIva_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Enter Then
            '2023-Ene-20 ID Va=5392
            If Len(txtIva.Text) = 1 Then
                Leer_Iva()
                txtDes.Focus()
            ElseIf Len(txtIva.Text) = 0 Then
                txtIva.Focus()
            End If
        End If
    End Sub
    Private Sub txtIva_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Up Or KeyCode = Keys.Escape Then
            txtGpo.Focus()
        End If
    End Sub
    Private Sub txtIva_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress
        Dim KeyAscii As Short = AscW(eventArgs.KeyChar)
        If KeyAscii = Keys.Return Or KeyAscii = Keys.Tab Or KeyAscii = Keys.Escape Then
            eventArgs.Handled = True
        ElseIf Char.IsNumber(eventArgs.KeyChar) = True Or Char.IsControl(eventArgs.KeyChar) = True Then
        Else
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub cmbTip_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbTip.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Enter Then
            ' Enter on the type combo moves to the price, as does choosing an item in
            ' cmbTip_SelectedIndexChanged.
            txtPco.Focus()
        End If
    End Sub
    Private Sub dtpFec_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles dtpFec.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Enter goes forward to txtPrv, while Up or Escape in dtpFec_KeyUp goes back to txtFco.
        If KeyCode = Keys.Enter Then
            txtPrv.Focus()
        End If
    End Sub
    Private Sub dtpFec_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles dtpFec.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Up Or KeyCode = Keys.Escape Then
            txtFco.Focus()
        End If
    End Sub
    Private Sub cmbIns_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbIns.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        If KeyCode = Keys.Up Or KeyCode = Keys.Escape Then
            txtUpc.Focus()
        End If
    End Sub
    Private Sub grdSel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdSel.Click
        ' CurrentRowIndex is -1 when there is no current row; otherwise clicking highlights the
        ' whole row.
        If grdSel.CurrentRowIndex <> -1 Then
            grdSel.Select(grdSel.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' The aCve value of the row is used as the index into ctrlSel, and the checkbox is toggled
    ''' only when that value is from 1 to intMax.
    ''' </summary>
    Private Sub grdSel_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdSel.DoubleClick
        If grdSel.CurrentRowIndex <> -1 Then
            ' strSel is shared with Leer_Selec, which overwrites it with SQL text, so its value
            ' here only lasts for this handler.
            strSel = davSel.Item(grdSel.CurrentRowIndex)("aCve").ToString.Trim
            ' Val turns a non-numeric code into 0, which fails the range test; for example, an
            ' aCve of "3" with intMax 10 flips the checkbox ctrlSel(3).
            If Val(strSel) >= 1 AndAlso Val(strSel) <= intMax Then
                If ctrlSel(CInt(strSel)).Checked Then
                    ctrlSel(CInt(strSel)).Checked = False
                Else
                    ctrlSel(CInt(strSel)).Checked = True
                End If
            End If
        End If
    End Sub
    Private Sub mnuConIns_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuConIns.Click
        ' modTipIns is set to 1 only while the lookup dialog is open and is reset to 0 afterwards.
        modTipIns = 1 'Materia prima
        Dim frmCnt_ConsultaInsumos As frmAnr_ConsultaInsumos
        frmCnt_ConsultaInsumos = New frmAnr_ConsultaInsumos
        frmCnt_ConsultaInsumos.ShowDialog()
        modTipIns = 0
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' Drops the first character (the type prefix) from the chosen key, e.g. "100042" gives
            ' "00042". When this fills txtIns to MaxLength, TextChanged runs Proceso_claveIns
            ' before Leer_Ins is called here.
            txtIns.Text = Mid(modClaveIns, 2)
            Leer_Ins()
            txtDes.Focus()
        End If
    End Sub
    Private Sub chkTabla_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTabla.CheckedChanged
        If chkTabla.Checked Then
            ' Keeps strTablaIva equal to the IVA text while checked and empty while unchecked.
            strTablaIva = txtIva.Text
        Else
            strTablaIva = ""
        End If
    End Sub
    Private Sub mnuAsigIns_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAsigIns.Click
        ' One connection stays open for the whole scan, and it is closed and disposed on both
        ' exits below.
        cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
        cnnBDOpeIns.Open()

        intI = 1
        ' Tries keys 1 to 99999 in order, each zero-padded to five digits (42 becomes "00042"),
        ' and stops at the first one Existe_Ins reports as unused. In the worst case this makes
        ' 99999 lookups.
        Do While intI <= 99999
            strIns = StrDup(5 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim
            Existe_Ins()
            If bolExisteIns = False Then
                ' Takes the five characters after the first one from strClave, whose first
                ' character is the type prefix seen in ValidaInsumo.
                txtIns.Text = Mid(strClave, 2, 5)
                txtDes.Focus()
                cnnBDOpeIns.Close()
                cnnBDOpeIns.Dispose()
                Exit Sub
            End If
            intI = intI + 1
        Loop
        ' Reached only when all 99999 keys are taken.
        MessageBox.Show("No hay espacio disponible", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtIns.Focus()
        cnnBDOpeIns.Close()
        cnnBDOpeIns.Dispose()
    End Sub
    Private Sub cmnuGpo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmnuGpo.Click
        Dim frmConsultaGrupos As frmAnr_ConsultaGrupos
        frmConsultaGrupos = New frmAnr_ConsultaGrupos
        frmConsultaGrupos.ShowDialog()
        ' An empty modClaveGpo means the dialog was closed without a choice.
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            modAc = 0
            Leer_Gpo()
            txtGpo.Focus()
        End If
    End Sub
    Private Sub mnuGpoPolIng_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGpoPolIng.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' modAc is 1 while frmConSel is open and again around Leer_Selec, and goes back to 0 after
        ' each.
        modAc = 1
        frmConSel.ShowDialog()
        modAc = 0
        If modClaveSel = "" Then
            txtGpoIng.Focus()
        Else
            ' Leer_Selec fills strDesc, which becomes the group label. On a miss or an error,
            ' strDesc is empty, so the label is cleared.
            txtGpoIng.Text = modClaveSel
            modAc = 1
            Leer_Selec()
            modAc = 0
            lblGpoIng.Text = strDesc
            txtGpoCom.Focus()
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub mnuGpoPolCom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGpoPolCom.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Same flow as the engineering group, but with modAc 2 and the txtGpoCom field.
        modAc = 2
        frmConSel.ShowDialog()
        modAc = 0
        If modClaveSel = "" Then
            txtGpoCom.Focus()
        Else
            txtGpoCom.Text = modClaveSel
            modAc = 2
            Leer_Selec()
            modAc = 0
            lblGpoCom.Text = strDesc
            txtGpoIng.Focus()
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub mnuAltGpo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAltGpo.Click
        Dim frmCnt_AltGpo As frmAnr_AltaGrupos
        frmCnt_AltGpo = New frmAnr_AltaGrupos
        frmCnt_AltGpo.ShowDialog()
        txtGpo.Focus()
    End Sub
    Private Sub mnuAltSel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAltSel.Click
        Dim frmCnt_AltSel As New frmAnr_AltaSel2
        frmCnt_AltSel.ShowDialog()
        ' The grid and the enabled selections are rebuilt so anything added in the dialog shows at
        ' once.
        Exhibe_grid()
        Habilitar_Sel()
        txtGpo.Focus()
    End Sub
    Private Sub mnuConIva_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuConIva.Click
        Dim frmCnt_ConsultarIvas As frmAnr_ConsultarIvas
        frmCnt_ConsultarIvas = New frmAnr_ConsultarIvas
        frmCnt_ConsultarIvas.ShowDialog()

        ' An empty modClaveIva means no IVA was chosen; otherwise the key is loaded and its data
        ' read.
        If modClaveIva = "" Then
            txtIva.Focus()
        Else
            txtIva.Text = modClaveIva
            Leer_Iva()
            txtIva.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Queries OpeAci with txtGpoIng when modAc is 1, or OpeAcc with txtGpoCom when modAc is 2. It
    ''' reads only the first row, taking column 1 as the description. bolExisteSel and strDesc start
    ''' cleared, so a miss leaves False and "".
    ''' </summary>
    Private Sub Leer_Selec()
        '2019-Feb-07 (Thu) ID Va=2910
        ' Se cambió para leer datos de tblAnr selecciones posibles.
        Try
            bolExisteSel = False
            strDesc = ""

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            Select Case modAc
                ' modAc 0 builds no query, so strSel keeps whatever text it held before.
                Case 0
                Case 1 'Ingeniería
                    strSel = "SELECT * FROM OpeAci WHERE OpeACi_Clave = " & PreparaStr(txtGpoIng.Text)
                Case 2
                    strSel = "SELECT * FROM OpeAcc WHERE OpeAcc_Clave = " & PreparaStr(txtGpoCom.Text)
            End Select
            cmdSel = New SqlCommand(strSel, cnnBDOpe)
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpe)
            darSel = cmdSel.ExecuteReader
            If darSel.HasRows Then
                If darSel.Read Then
                    '2018-Dic-18 ID Va=2862
                    Try
                        ' A failure reading the name leaves strDesc empty but still marks the row
                        ' as found.
                        strDesc = darSel.GetString(1).Trim  'Si hay caracteres extraños en el nombre, causa error y se detecta con el Try-Catch.
                    Catch ex As Exception
                        strDesc = ""
                    End Try
                    bolExisteSel = True
                    Exit Sub
                End If
            End If
            Exit Sub
        Catch ex As Exception
            ' Any other error is shown in a message and leaves bolExisteSel False.
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            ' Runs on every exit, including the early Exit Sub calls, so the connection is always
            ' closed and disposed here.
            cmdSel.Dispose()
            dapSel.Dispose()
            If darSel IsNot Nothing Then darSel.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub Calcular_PrecioAnalisis()
        ' An empty or zero factor is reset to 1 to avoid dividing by zero; Val also gives 0 for
        ' non-numeric text, e.g. "abc" becomes "1".
        If Len(txtFco.Text) = 0 Or Val(txtFco.Text) = 0 Then
            txtFco.Text = "1"
            decFco = 1
        End If
        Try
            ' Analysis price is price divided by factor, e.g. 120 / 12 shows 10.0000. If either
            ' text cannot be converted, such as an empty price, lblPan and decPan keep their
            ' previous values.
            lblPan.Text = Format(CDec(txtPco.Text) / CDec(txtFco.Text), "#,###,##0.0000")
            decPan = CDec(lblPan.Text)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Inicializar_camposTxt()
        txtIns.Text = ""
        cmbTip.Text = Nothing
        txtDes.Text = ""
        txtInsBas.Text = ""
        lblInsBas.Text = ""
        txtPco.Text = ""
        txtUco.Text = ""
        lblPan.Text = ""
        txtUan.Text = ""
        txtFco.Text = ""
        txtPrv.Text = ""
        txtGpo.Text = ""
        lblGpo.Text = ""
        txtUpc.Text = ""
        txtIva.Text = ""
        lblIva.Text = ""
        picIns.Image = Nothing
        cmbIns.Text = Nothing
        '2013-Jul-20 ID Va=800
        dtpFec.Text = Today.Date.ToShortDateString
        ' Every one of the 100 positions of modVecSel starts as "0" before Exhibir_VecSel shows
        ' them.
        modVecSel = StrDup(100, "0")
        Exhibir_VecSel()
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtUco, "")
        ErrorProv.SetError(txtUan, "")
        ErrorProv.SetError(cmbTip, "")
        ErrorProv.SetError(txtIva, "")
        ErrorProv.SetError(txtInsBas, "")

        txtGpoIng.Text = ""
        lblGpoIng.Text = ""
        txtGpoCom.Text = ""
        lblGpoCom.Text = ""
        Exhibe_grid2()

    End Sub
    ''' <summary>
    ''' A single switch for all data fields and the save/new/cut buttons. txtIns and txtTip are not
    ''' in the list and are handled separately.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        cmbTip.Enabled = bolValor
        txtDes.Enabled = bolValor
        txtInsBas.Enabled = bolValor
        txtPco.Enabled = bolValor
        txtUco.Enabled = bolValor
        txtUan.Enabled = bolValor
        txtFco.Enabled = bolValor
        txtPrv.Enabled = bolValor
        txtUpc.Enabled = bolValor
        txtGpo.Enabled = bolValor
        '2019-Mar-23 ID Va=1704
        txtIva.Enabled = bolValor
        chkTabla.Enabled = bolValor
        fraSel.Enabled = bolValor
        dtpFec.Enabled = bolValor
        cmbIns.Enabled = bolValor
        picIns.Enabled = bolValor
        grdSel.Enabled = bolValor
        ConsultarInsumosToolStripMenuItem.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
        btnSel.Enabled = bolValor
        BtnLimpiarImag.Enabled = bolValor
    End Sub
    Private Sub Proceso_claveIns()
        ' Fields are unlocked before Leer_Ins loads the record, and the grid is rebuilt before
        ' Habilitar_Sel runs; entry then continues at the type combo.
        ActivarInactivar_campos(True)
        Leer_Ins()

        Exhibe_grid()
        Habilitar_Sel()

        cmbTip.Focus()
    End Sub

End Class
