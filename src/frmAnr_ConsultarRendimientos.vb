' Loads every row of the vwRen view once, computes derived columns in memory, and then narrows
' what the grid shows by rebuilding a DataView row filter whenever a filter control changes. Load
' runs Inicializar_filtros, Exhibe_grid, Calcular_Valores and Procesa_grid in that order, and
' Ejecuta_Proceso turns the controls into the filter expression. Choosing a row by double click or
' the insert button copies its fields into the form's str...X fields and closes the form. In
' delete mode the chosen record, its two documents and their movement rows are removed, and the
' grid is reloaded. Lookup dialogs, reports and the caller exchange data through shared mod...
' variables.
Option Explicit On
Imports System.IO
Public Class frmAnr_ConsultarRendimientos

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private claExhibeLogo As New claseExhibeLogo

#Region "Declaraciones"
    ''' <summary>
    ''' Each lookup has its own connection object, and every method closes and disposes it after
    ''' use, which is why each method assigns ConnectionString again before calling Open.
    ''' </summary>
    Dim cnnBDOpe, cnnBDOpeCdxIns, cnnBDOpeCdx As New SqlClient.SqlConnection
    Dim cnnBDOpeFec, cnnBDOpeGpo, cnnBDOpeSel As New SqlClient.SqlConnection
    Dim dapCdx As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' dasCdx holds table tblCdx filled from vwRen, and davCdx is that table's DefaultView, so the
    ''' grid, the row filter and the row chosen by the user all go through davCdx.
    ''' </summary>
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim dapRen As New SqlClient.SqlDataAdapter
    Dim dasRen As New DataSet
    Dim cmdRen As New SqlClient.SqlCommand
    Dim strRen As String
    Dim davRen As New DataView
    Dim datRen As New DataTable
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim strDoc As String
    Dim davDoc As New DataView
    Dim datDoc As New DataTable
    Dim dapMov As New SqlClient.SqlDataAdapter
    Dim dasMov As New DataSet
    Dim cmdMov As New SqlClient.SqlCommand
    Dim strMov As String
    Dim davMov As New DataView
    Dim datMov As New DataTable
    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim dasIns As New DataSet
    Dim cmdIns As New SqlClient.SqlCommand
    Dim strIns As String
    Dim davIns As New DataView
    Dim datIns As New DataTable
    Dim darIns As SqlClient.SqlDataReader
    Dim dapFec As New SqlClient.SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlClient.SqlCommand
    Dim strFec As String
    Dim davFec As New DataView
    Dim datFec As New DataTable
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim darGpo As SqlClient.SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String
    Dim dapSel As New SqlClient.SqlDataAdapter
    Dim cmdSel As New SqlClient.SqlCommand
    Dim darSel As SqlClient.SqlDataReader
    Dim dasSel As New DataSet
    Dim strSel As String
    Dim dapCdxIns As New SqlClient.SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim cmdCdxIns As New SqlClient.SqlCommand
    Dim strCdxIns As String
    Dim davCdxIns As New DataView
    Dim datCdxIns As New DataTable
#End Region

    Private claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' dr1 is a shared row cursor: Cargar_Imagenes points it at a row and Cargar_Imagen writes into
    ''' that same row, and Calcular_Valores also uses it.
    ''' </summary>
    Dim dr1, dr2, dr3, dr4, dr5 As DataRow
    Dim Respuesta As Object
    Dim bolExisteIns, BolExisteBas, bolExisteGpo, bolExisteSel As Boolean
    Dim bolLoad As Boolean
    Dim intI, intJ, intReg As Integer
    Dim decCan, decRec, decMer, decPorMer, decRec2 As Decimal
    Dim strGpoDes, strSelDes, strNomImg As String
    Dim strFolio, strTip, strFiltro, strFilNombre, strFilTip, strFilGpo, strFilSel, strFilFol, strFilIns, strMsg As String
    Dim strFilFecha As String
    Dim strClaveIns, strInsDes, strTipoX As String
    Dim strFechaIni, strFechaFin, strAlmO, strAlmD As String
    Dim datFecha1, datFecha2 As Date
    'Variables para borrado
    Dim strFolX, strFecX, strInsX, strInsDesX, strTipX, strClave As String
    Dim strFec1, strFec2, strFecha1, strFecha2 As String
    Dim fs As FileStream
    Dim br As BinaryReader
    ''' <summary>
    ''' Stays True while Load resets the filter controls, so the handlers that check it do not
    ''' refilter an empty view halfway through initialization.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' The order matters: filters are reset while bLoad is still True, the data is loaded before
    ''' Calcular_Valores works on it, and values are calculated before Procesa_grid applies a
    ''' filter, so the calculation loop sees every table row.
    ''' </summary>
    Private Sub frmPru_ConsultaInsumos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Incializa globales
        modClaveIns = ""
        'Despliega facturas en el grid
        Inicializar_filtros()
        bLoad = False
        Exhibe_grid()
        Calcular_Valores()
        Procesa_grid()
        Tool_tips()
        modStrSort = ""
        strGpoDes = ""
        ' When modStaRep is 1 the insert button is disabled, so a row can only be returned by
        ' double click.
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If
        ' modBan selects the mode: 0 shows consult mode with the delete button hidden, and 1 shows
        ' delete mode. In delete mode the button is disabled when the date-filtered view is empty.
        Select Case modBan
            Case 0 ' Inserta
                Me.Text = "Sistema Análisis de Rendimiento - Consultar Análisis de Rendimientos"
                BorrarToolStripButton1.Visible = False
            Case 1 ' borra
                Me.Text = "Sistema Análisis de Rendimiento - Borrar Análisis de Rendimientos"
                BorrarToolStripButton1.Visible = True
                If davCdx.Count <= 0 Then
                    BorrarToolStripButton1.Enabled = False
                End If
        End Select
        lblNomMes.Text = modNomMes
        'INICIO BLOQUE DE INSTRUCCIONES PARA RESIZE DE LA FORMA ----------------------------------------------
        Dim FresizeForm As New claseResizeForm
        ' ResizeGrid takes no argument, so the grid is handed over through mGrd before it is
        ' called.
        FresizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        FresizeForm.ResizeGrid()
        'FIN BLOQUE DE INSTRUCCIONES PARA RESIZE DE LA FORMA -------------------------------------------------
        Me.CenterToScreen()

        'INICIO BLOQUE DE INSTRUCCIONES PARA ACCESO AL LOGOTIPO Y AL ICONO ASOCIADOS AL SISTEMA -------------
        Dim frmLogo As New claseLogoSierra
        frmLogo.clase_ExhibeLogo()
        ' Errors while loading the logo or the icon are swallowed so the form still opens without
        ' them.
        Try
            PicLogo.Image = frmLogo.clase_picLogo1c
        Catch exc As Exception
        End Try
        Try
            Me.Icon = frmLogo.clase_icon
        Catch exc As Exception
        End Try
        'FIN BLOQUE DE INSTRUCCIONES PARA ACCESO AL LOGOTIPO Y AL ICONO ASOCIADOS AL SISTEMA --------------

        txtNombre.Focus()
    End Sub

    ''' <summary>
    ''' Refilters on every keystroke once loading is over, so the name filter is live.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' Acts only when the text reaches MaxLength. A group that is not in OpeGpo raises the
        ' error mark and keeps focus, and the grid is not refiltered here.
        If Len(txtGpo.Text) <> txtGpo.MaxLength Then Exit Sub
        Leer_Gpo()
        If bolExisteGpo = False Then
            Beep()
            ErrorProv.SetError(txtGpo, "No existe el grupo")
            txtGpo.Focus()
            Exit Sub
        End If
        Procesa_grid()
        ErrorProv.SetError(txtGpo, "")
        txtSel.Focus()
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        ' Left-pads the group code with zeros to three characters, for example "7" becomes "007".
        ' The new text raises TextChanged, which then validates the code and refilters.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Not Len(txtGpo.Text) = 0 Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        ' Enter, Tab and Escape are swallowed so they insert nothing; any other key that is
        ' neither a digit nor a control key such as Backspace is rejected.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtSel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSel.TextChanged
        ' Works the same way as the group field: it validates against OpeSel only at full length
        ' and refilters only on success.
        If Len(txtSel.Text) <> txtSel.MaxLength Then Exit Sub
        Leer_Sel()
        If bolExisteSel = False Then
            Beep()
            ErrorProv.SetError(txtSel, "No existe la selección")
            txtSel.Focus()
            Exit Sub
        End If
        Procesa_grid()
        ErrorProv.SetError(txtSel, "")
        txtNombre.Focus()
    End Sub

    Private Sub txtSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSel.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Not Len(txtSel.Text) = 0 Then
                ' Pads the selection code to three digits, for example "12" becomes "012", and
                ' this raises TextChanged again.
                txtSel.Text = StrDup(3 - Len(txtSel.Text), "0") & txtSel.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only digits and control keys get through; Enter, Tab and Escape are consumed.
    ''' </summary>
    Private Sub txtSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSel.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Index 3 of cmbTip means every type, because Ejecuta_Proceso leaves out the type clause for
    ''' that index.
    ''' </summary>
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub txtFol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFol.TextChanged
        ' Refilters on every change once loading is over. The folio clause is a prefix match, so
        ' partial folios narrow the grid as they are typed.
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub txtFol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFol.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Not Len(txtFol.Text) = 0 Then
                ' Pads the folio to eight digits, for example "123" becomes "00000123", so the
                ' prefix filter then matches that exact folio.
                txtFol.Text = StrDup(8 - Len(txtFol.Text), "0") & txtFol.Text
            End If
        End If
    End Sub

    Private Sub txtFol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFol.KeyPress
        ' Restricts the folio field to digits and control keys.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        ' Each date picker change refilters once Load has finished.
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub txtTipIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        ' Accepts only type 0, 1 or 3 once the field is full. This handler only validates and
        ' moves focus; the insumo filter is applied when txtIns is complete.
        If Len(txtTipIns.Text) <> txtTipIns.MaxLength Then Exit Sub
        Select Case Val(txtTipIns.Text)
            Case 0, 1, 3
                ErrorProv.SetError(txtTipIns, "")
                txtIns.Focus()
            Case Else
                Beep()
                ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido")
                txtTipIns.Focus()
        End Select
    End Sub

    Private Sub txtTipIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter or Down moves on to the insumo code without validating the type again.
            txtIns.Focus()
        End If
    End Sub

    Private Sub txtTipIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress
        ' Only digits and control keys reach the type field.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtTipIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyUp
        ' Escape or Up moves back to the name filter.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtNombre.Focus()
        End If
    End Sub

    Private Sub txtIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        ' At full length the key is the type digit followed by the code. Only an existing insumo
        ' refilters the grid and moves focus on to the folio.
        If Len(txtIns.Text) <> txtIns.MaxLength Then Exit Sub
        ErrorProv.SetError(txtIns, "")
        strClaveIns = txtTipIns.Text & txtIns.Text
        Leer_Ins()
        If bolExisteIns = True Then
            ErrorProv.SetError(txtIns, "")
            Procesa_grid()
            txtFol.Focus()
        Else
            Beep()
            ErrorProv.SetError(txtIns, "El insumo no existe")
            txtIns.Focus()
        End If
    End Sub

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter on an empty field keeps focus there. Otherwise the code is padded to five
            ' digits, for example "42" becomes "00042", which raises TextChanged and the lookup.
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
            End If
        End If
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        ' Only digits and control keys reach the insumo code field.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyUp
        ' Escape or Up moves back to the insumo type field.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtTipIns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The selection dialog returns its choice in modClaveSel, and an empty value means nothing was
    ''' chosen. Setting txtSel raises its own validation, and focus then goes to cmbTip, replacing
    ''' the focus that handler set.
    ''' </summary>
    Private Sub mnuConSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConSel.Click
        modAc = 0
        Dim Fdialogo As New frmAnr_ConsultaSelecciones
        Fdialogo.ShowDialog()
        If modClaveSel = "" Then
            txtSel.Focus()
            Exit Sub
        End If
        txtSel.Text = modClaveSel
        Procesa_grid()
        cmbTip.Focus()
    End Sub

    ''' <summary>
    ''' The group dialog returns its choice in modClaveGpo. After refiltering, Leer_Grupo loads the
    ''' group's description into strGpoDes.
    ''' </summary>
    Private Sub cmnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click
        Dim Fdialogo As New frmAnr_ConsultaGrupos
        Fdialogo.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
            Exit Sub
        End If
        txtGpo.Text = modClaveGpo
        Procesa_grid()
        Leer_Grupo()
        txtSel.Focus()
    End Sub

    ''' <summary>
    ''' modTip and modTipIns are set before the insumo dialog opens. The returned key splits into
    ''' the type digit and the code, for example "100042" gives type "1" and code "00042".
    ''' </summary>
    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        modTip = 4
        modTipIns = 0
        Dim Fdialogo As New frmAnr_ConsultaInsumos
        Fdialogo.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
            Exit Sub
        End If
        ' Setting the type first raises its handler, which moves focus to txtIns; setting the code
        ' then validates it and refilters.
        txtTipIns.Text = Mid(modClaveIns, 1, 1)
        txtIns.Text = Mid(modClaveIns, 2)
        strClaveIns = txtTipIns.Text & txtIns.Text
        Leer_Ins()
        txtFol.Focus()
    End Sub

    ''' <summary>
    ''' Click and CurrentCellChanged both highlight the whole current row. A missing row or an empty
    ''' view is ignored.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.CurrentCellChanged
        If grdCdx.CurrentRowIndex = -1 Or davCdx.Count = 0 Then Exit Sub
        grdCdx.Select(grdCdx.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Copies the chosen row into the str...X fields and then closes the form.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex = -1 Or davCdx.Count = 0 Then Exit Sub
        Asigna_campos()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Looks up the insumo key in OpeIns, setting bolExisteIns and taking the description from the
    ''' second column. A description that cannot be read as a string becomes "".
    ''' </summary>
    Private Sub Leer_Ins()
        strClaveIns = txtTipIns.Text & txtIns.Text
        Try
            bolExisteIns = False
            'BUSQUEDA POR CLAVE
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' PreparaStr turns a blank key into NULL, and under standard SQL an equality with NULL
            ' matches no row, so a blank key is reported as missing.
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        strInsDes = CType(darIns.GetString(1), String).Trim
                    Catch exc As Exception
                        strInsDes = ""
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            ' The reader is closed only if ExecuteReader returned one; the connection is always
            ' closed and disposed.
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The chart button needs an insumo code, so it is enabled only while txtIns has text.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdCdx.DataSource = davCdx
        If txtIns.Text <> "" Then
            GraficaToolStripButton1.Enabled = True
        Else
            GraficaToolStripButton1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter expression, not SQL: LIKE uses * as its wildcard. Each clause is
    ''' added with AND only when its control has a value. For example, name "res" with all types
    ''' gives "(aDes LIKE '*res*') AND (the date range clause)".
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        ' The name is matched anywhere in aDes because the text is wrapped in * on both sides.
        strFilNombre = "(" & "aDes LIKE '*" & EscapaLike(txtNombre.Text) & "*'" & ")"
        ' aTip is compared with the combo index as text, so indexes 0, 1 and 2 select aTip "0",
        ' "1" and "2".
        strFilTip = "(aTip = " & PreparaStr(cmbTip.SelectedIndex.ToString) & ")"
        strFilGpo = "(aGpo LIKE " & PreparaStr(txtGpo.Text & "*") & ")"
        ' aSel is read one character at a time: the character at position Val(txtSel.Text) must be
        ' "1". For example, selection "005" checks position 5.
        strFilSel = "(" & "SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        strFilFol = "(aFol LIKE " & PreparaStr(txtFol.Text & "*") & ")"
        strFilIns = "(aIns = " & PreparaStr(txtTipIns.Text & txtIns.Text) & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' The bounds come from ToShortDateString, so the literal follows the current culture's
        ' short date format, and the DataView compares aFec against it.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & _
            " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        'Filtra por nombre
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        'Filtra por tipo
        If cmbTip.SelectedIndex <> 3 Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If

        'Filtra por grupo
        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If

        'Filtra por selección
        If txtSel.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilSel
            Else
                strFiltro = strFiltro & " AND " & strFilSel
            End If
        End If

        'Filtra por folio
        If txtFol.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilFol
            Else
                strFiltro = strFiltro & " AND " & strFilFol
            End If
        End If

        'Filtra por fecha
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If

        'Filtra por insumo
        If txtTipIns.Text & txtIns.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro & " AND " & strFilIns
            End If
        End If

        ' The same expression is also published in modStrFiltro for other parts of the program.
        davCdx.RowFilter = strFiltro
        modStrFiltro = strFiltro

    End Sub

    ''' <summary>
    ''' Deletes every OpeRen row for the folio in strFolX. The statement runs through
    ''' Actualiza_datos on a fresh connection.
    ''' </summary>
    Private Sub Borrar_Rendimiento()
        Try
            strRen = "DELETE OpeRen WHERE OpeRen_Fol = " & PreparaStr(strFolX)
            dapRen.DeleteCommand = New SqlClient.SqlCommand(strRen, cnnBDOpe)
            strDatos = strRen
            Actualiza_datos()
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
        Finally
            dapRen.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' strClave must be set by the caller beforehand; it identifies the OpeDoc rows to delete.
    ''' </summary>
    Private Sub Borrar_Documento()
        Try
            strDoc = "DELETE OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)
            dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            strDatos = strDoc
            Actualiza_datos()
            dapDoc.Dispose()
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
        Finally
            dapDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same strClave as the Borrar_Documento call just before it, so the document and its
    ''' movement rows go together.
    ''' </summary>
    Private Sub Borrar_Cardex()
        Try
            strMov = "DELETE OpeMov WHERE OpeMov_Cve = " & PreparaStr(strClave)
            dapMov.DeleteCommand = New SqlClient.SqlCommand(strMov, cnnBDOpe)
            strDatos = strMov
            Actualiza_datos()
            dapMov.Dispose()
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
        Finally
            dapMov.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever statement strDatos holds. Errors are shown and swallowed, so the delete
    ''' sequence goes on with the next statement, and the statements share no transaction.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Disables the grid and the toolbar actions so no selection, print or chart can be started.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdCdx.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
        GraficaToolStripButton1.Enabled = False
    End Sub

    ''' <summary>
    ''' The index is read through davCdx, so it refers to the filtered and sorted view and not to
    ''' the position in the underlying table.
    ''' </summary>
    Private Sub Asigna_campos()
        strFolX = davCdx.Item(grdCdx.CurrentRowIndex)("aFol").ToString.Trim
        strFecX = davCdx.Item(grdCdx.CurrentRowIndex)("aFec").ToString.Trim
        strInsX = davCdx.Item(grdCdx.CurrentRowIndex)("aIns").ToString.Trim
        strInsDesX = davCdx.Item(grdCdx.CurrentRowIndex)("aDes").ToString.Trim
        strTipX = davCdx.Item(grdCdx.CurrentRowIndex)("aTip").ToString.Trim
        ' The origin (aAlo) and destination (aAld) values become part of the document keys that
        ' the delete builds.
        strAlmO = davCdx.Item(grdCdx.CurrentRowIndex)("aAlo").ToString.Trim
        strAlmD = davCdx.Item(grdCdx.CurrentRowIndex)("aAld").ToString.Trim
    End Sub

    ''' <summary>
    ''' Chr(13) splits the tooltip into two lines.
    ''' </summary>
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCdx, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Reloads all of vwRen into a new DataSet, and davCdx becomes the new table's DefaultView. Any
    ''' earlier row filter is lost, so the caller must run Calcular_Valores and Procesa_grid
    ''' afterwards.
    ''' </summary>
    Private Sub Exhibe_grid()
        ' Muestra catalogo en grid
        ' ------------------------
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            'Obtiene datos
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwRen "
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")

            ' Exhibe catalogo en el grid
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Checks only that the group exists; it does not read its description, which Leer_Grupo does.
    ''' </summary>
    Private Sub Leer_Gpo()
        bolExisteGpo = False
        'BUSQUEDA POR CLAVE
        Try
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(txtGpo.Text)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                bolExisteGpo = True
            End If
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolExisteSel and, when the row can be read, takes the description from the second
    ''' column into strSelDes, which the report captions use.
    ''' </summary>
    Private Sub Leer_Sel()
        ' Si existe el catalogo lo lee
        ' ----------------------------
        bolExisteSel = False
        'BUSQUEDA POR CLAVE
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM OpeSel WHERE OpeSel_Clave = " & PreparaStr(txtSel.Text)
            cmdSel = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader()
            If darSel.HasRows Then
                If darSel.Read Then
                    Try
                        strSelDes = CType(darSel.GetString(1), String).Trim
                    Catch exc As Exception
                        strSelDes = ""
                    End Try
                    bolExisteSel = True
                End If
            End If
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
        Finally
            cmdSel.Dispose()
            dapSel.Dispose()
            If darSel IsNot Nothing Then darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the whole vwIns view into davCdxIns, which Cargar_Imagenes walks row by row.
    ''' </summary>
    Private Sub Leer_CdxIns()
        ' Obtiene datos del insumo
        ' ------------------------
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT * FROM vwIns "
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblCdxIns")
            datCdxIns = dasCdxIns.Tables("tblCdxIns")

            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
            End If
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' For each vwIns row, takes the file name from aImg and has Cargar_Imagen write the bytes into
    ''' aJpg through dr1. A failure on one row is skipped and the loop carries on.
    ''' </summary>
    Private Sub Cargar_Imagenes()
        cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdx.Open()
        For intI = 0 To davCdxIns.Count - 1
            Try
                dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI) 'Con esta se cambia
                strNomImg = dr1("aImg")
                Cargar_Imagen()
            Catch exc As Exception
            End Try
        Next
        cnnBDOpeCdx.Close()
        cnnBDOpeCdx.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the named image from the insumos bitmap folder, or the fixed default image when that
    ''' file does not exist, and stores its full bytes in aJpg of the row dr1 points to.
    ''' </summary>
    Private Sub Cargar_Imagen()
        Try
            If File.Exists("C:\SierraDocs\BitMaps\Insumos\" & strNomImg) Then
                fs = New FileStream("C:\SierraDocs\BitMaps\Insumos\" & strNomImg, FileMode.Open)
            Else
                fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open)
            End If
            br = New BinaryReader(CType(fs, Stream))
            Dim mbyImg(fs.Length) As Byte
            mbyImg = br.ReadBytes(CInt(fs.Length))
            dr1("aJpg") = mbyImg
        Catch exc As Exception
        Finally
            br.Close()
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the group's description into strGpoDes for the report captions. It leaves bolExisteGpo
    ''' untouched.
    ''' </summary>
    Private Sub Leer_Grupo()
        Try
            'BUSQUEDA POR CLAVE
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(txtGpo.Text)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strGpoDes = CType(darGpo.GetString(1), String).Trim
                    Catch exc As Exception
                        strGpoDes = ""
                    End Try
                End If
            End If
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Walks table rows by index up to davCdx.Count. This lines up with the table only while the
    ''' view has no filter, which is why it runs before Procesa_grid.
    ''' </summary>
    Private Sub Calcular_Valores()
        If davCdx.Count <= 0 Then Exit Sub
        For intI = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tblCdx").Rows(intI) 'Con esta se cambia
                Try
                    strFolio = dr1("aFol")
                    strTip = dr1("aTip")
                    ' The extended amount is quantity times unit value, for example 4 × 2.5 = 10.
                    dr1("aExt") = dr1("aCan") * dr1("aUni")
                    ' Only type "2" rows get aPpr = (aCan − aMer) / aCar. For example, aCan 10,
                    ' aMer 2 and aCar 4 give 8 / 4 = 2; a zero aCar makes the decimal division
                    ' throw, and aPpr becomes 0.
                    If strTip = "2" Then
                        decCan = dr1("aCan")
                        strTip = CType(dr1("aTip"), String)
                        decMer = dr1("aMer")
                        decRec = dr1("aCar")
                        decRec2 = decCan - decMer
                        Try
                            dr1("aPpr") = decRec2 / decRec
                        Catch exc As Exception
                            dr1("aPpr") = 0
                        End Try
                    Else
                        dr1("aPpr") = 0
                    End If
                Catch exc As Exception
                    Windows.Forms.MessageBox.Show(exc.Message.ToString)
                End Try
            Catch exc As Exception
                Windows.Forms.MessageBox.Show(exc.Message.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Empties every filter box and selects index 3 (all types) before computing the date range.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtGpo.Text = ""
        txtSel.Text = ""
        txtNombre.Text = ""
        txtFol.Text = ""
        txtTipIns.Text = ""
        txtIns.Text = ""
        strInsDes = ""
        cmbTip.SelectedIndex = 3
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' Used both for SQL statements and for DataView filters; both accept doubled single quotes.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Si el valor es vacío regresa null
        ' ---------------------------------
        If strValor.Trim = "" Then
            ' Returned without quotes, so the result reads as a null literal in SQL.
            Return "NULL"
        End If
        ' Si el valor no está vacío lo prepara para inserción
        '-----------------------------------------------------
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Finds the earliest and latest OpeRen_Fec and loads them into the pickers. Any failure leaves
    ''' the pickers as they were.
    ''' </summary>
    Private Sub Limite_Fechas()
        ' Obtiene el valor máximo y mínimo de la fecha
        ' --------------------------------------------
        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()
            'Fecha mínima
            strFec = "SELECT MIN(OpeRen_Fec) FROM OpeRen"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                ' On an empty table MIN returns NULL, the conversion fails, and today's date is
                ' used; MAX is handled the same way below.
                datFecha1 = CType(cmdFec.ExecuteScalar, Date)
            Catch exc As Exception
                datFecha1 = Today
            End Try
            'Fecha máxima
            strFec = "SELECT MAX(OpeRen_Fec) FROM OpeRen"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = CType(cmdFec.ExecuteScalar, Date)
            Catch exc As Exception
                datFecha2 = Today
            End Try
            'Restringe fechas de ingreso al ejercicio vigente.
            dtpFechaIni.MinDate = DateSerial(CInt(modAno), CInt("01"), CInt("01"))
            dtpFechaIni.MaxDate = DateSerial(CInt(modAno), CInt("12"), CInt("31"))
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
            dtpFechaIni.MinDate = dtpFechaIni.Value.Date
            dtpFechaIni.MaxDate = dtpFechaFin.Value.Date
        Catch exc As Exception
        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' bLoad is already False, so clearing each control raises refilters of its own; the final
        ' Procesa_grid applies the complete reset state.
        Inicializar_filtros()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            ' With no current row, Asigna_campos throws. The exception is swallowed and the form
            ' stays open.
            Asigna_campos()
            Me.Close()
        Catch exc As Exception
        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Builds the caption of the active filters, for example "Del <start> al <end>, G:001
        ' <group name>, Tip:<type>", for the report form.
        modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
        If txtGpo.Text <> "" Then
            Leer_Grupo()
            modFiltros = modFiltros & ", G:" & txtGpo.Text & " " & strGpoDes
        End If
        If txtSel.Text <> "" Then
            Leer_Sel()
            modFiltros = modFiltros & ", S:" & txtSel.Text & " " & strSelDes
        End If
        If txtFol.Text <> "" Then
            modFiltros = modFiltros & ", Folio:" & txtFol.Text
        End If
        modFiltros = modFiltros & ", Tip:" & cmbTip.SelectedItem
        mintTipRep = 0
        modRep = 4
        ' The report gets the current filtered view through modDataView, together with modRep 4
        ' and mintTipRep 0.
        modDataView = davCdx
        Dim Fdialogo As New frmAnr_ImpReportes
        Fdialogo.ShowDialog()
        'Registrar seguridad
        strTipo = "R"
        strActividad = "Reporte: Análisis de rendimiento " & modFiltros
        Registra_seguridad()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub GraficaToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaToolStripButton1.Click
        Try
            ' Builds the same filter caption as printing, adds modInsumo with the insumo key and
            ' description, and opens report 10.
            modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
            If txtGpo.Text <> "" Then
                Leer_Grupo()
                modFiltros = modFiltros & ", G:" & txtGpo.Text & " " & strGpoDes
            End If
            If txtSel.Text <> "" Then
                Leer_Sel()
                modFiltros = modFiltros & ", S:" & txtSel.Text & " " & strSelDes
            End If
            If txtFol.Text <> "" Then
                modFiltros = modFiltros & ", Folio:" & txtFol.Text
            End If
            modFiltros = modFiltros & ", Tip:" & cmbTip.SelectedItem
            modInsumo = txtTipIns.Text & txtIns.Text & " " & strInsDes
            modRep = 10
            modDataView = davCdx
            Dim Fdialogo As New frmAnr_ImpReportes
            Fdialogo.ShowDialog()
            'Registrar seguridad
            strTipo = "R"
            strActividad = "Reporte: Gráfica de rendimiento"
            Registra_seguridad()
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Delete mode only. Any aTip outside 0 to 2 leaves strTipoX with its previous value in the
    ''' confirmation text.
    ''' </summary>
    Private Sub BorrarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton1.Click
        If grdCdx.CurrentRowIndex = -1 Or davCdx.Count = 0 Then Exit Sub
        Asigna_campos()
        Select Case strTipX
            Case "0"
                strTipoX = "Análisis de Rendimiento - Por porción"
            Case "1"
                strTipoX = "Análisis de Rendimiento - Por peso"
            Case "2"
                strTipoX = "Análisis de Rendimiento - Insumos a porción"
        End Select
        ' The default button is No, so pressing Enter cancels the delete.
        Respuesta = System.Windows.Forms.MessageBox.Show("Desea borrar el Análisis de Rendimiento?" & Chr(13) & _
                "Este proceso borra:" & Chr(13) & _
                "   1. El registro de análisis de rendimiento," & Chr(13) & _
                "   2. El documento de entrada, y" & Chr(13) & _
                "   3. El documento de salida." & Chr(13) & Chr(13) & _
                "Folio    : " & strFolX & Chr(13) & _
                "Fecha  : " & strFecX & Chr(13) & _
                "Insumo: " & strInsX & " " & strInsDesX & Chr(13) & _
                "Tipo     : " & strTipoX, _
                "Aviso!", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation, _
                System.Windows.Forms.MessageBoxDefaultButton.Button2)
        ' A YesNo box returns DialogResult.Yes, whose value equals MsgBoxResult.Yes.
        If Respuesta = MsgBoxResult.Yes Then
            Borrar_Rendimiento()
            ' The entry document key is "9" followed by origin, destination and folio, for example
            ' "01", "02" and "00000123" give "9010200000123".
            strClave = "9" & strAlmO & strAlmD & strFolX
            Borrar_Documento()
            Borrar_Cardex()
            ' The exit document key is "10" followed by destination, origin and folio, which in
            ' the same example gives "10020100000123".
            strClave = "10" & strAlmD & strAlmO & strFolX
            Borrar_Documento()
            Borrar_Cardex()
            Beep()
            strTipo = "B"
            strActividad = "Baja: Rendimiento, " & strFolX & ", " & strFecX & ", " & _
                strTipX & ", " & strInsX & " " & strInsDesX.Trim
            Registra_seguridad()
            ' After logging type "B", the grid is reloaded, recalculated and refiltered in the
            ' same order used by Load.
            Exhibe_grid()
            Calcular_Valores()
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' These fields support opening a PDF file from mPathPdf.
    ''' </summary>
    Private opfExplorador As New OpenFileDialog
    Private stmRuta As Stream
    Private strPdf As String
    Private proProc As New Process
    Private Sub RendimientosToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RendimientosToolStripButton1.Click
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = mPathPdf
        opfExplorador.Filter = "key files (*.pdf)|*.pdf"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        ' The chosen file is opened once to confirm it can be read, then closed before it is
        ' launched.
        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile()
            If Not (stmRuta Is Nothing) Then
                'Lee archivo
                strPdf = opfExplorador.FileName.Trim
                stmRuta.Close()
                Try
                    'abre el documento
                    proProc = New Process
                    ' Starting a Process with the file as FileName opens it in the application the
                    ' system associates with PDF files.
                    proProc.StartInfo.FileName = strPdf

                    'Abre la ventana de consulta del documento
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proProc.Start()
                    ' Close releases this Process object only; the viewer window it started stays
                    ' open.
                    proProc.Close()
                Catch exc As Exception
                    System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
                End Try
            End If
        End If
    End Sub
End Class
