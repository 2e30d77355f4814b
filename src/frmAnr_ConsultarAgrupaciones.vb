' A Windows Forms dialog that lists stock groupings, filters them by description as the user
' types, and shows the stock rows that belong to the highlighted grouping. Groups come from vwGpo
' into davGpo; each selection puts the group key in strClaveGpo and reloads grdCdx from vwStk.
' Double-click or the Insert button hands the key back through modClaveGpo and closes the form.
' The print buttons choose a report number in modRep, pass a view through modDataView and open
' frmAnr_ImpReportes. With chkHoja checked, per-item whole and fractional quantities are first
' computed from vwIfi2 and vwMov. Each loader sets the connection string again before opening its
' field connection, because the previous call disposed it.
#Region "Option"
Option Explicit On
Option Strict On
#End Region

#Region "Imports"
Imports System.Data.SqlClient
#End Region

Public Class frmAnr_ConsultarAgrupaciones

#Region "New"
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Shared by Leer_Grupo, Exhibe_Agrupacion, Exhibe_grupos and Exhibe_Cdx; each of them opens it
    ''' and disposes it again in its Finally block.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeMov As New SqlConnection
    Dim cnnBDOpeIni As New SqlConnection
    Dim cnnBDOpeAlm As New SqlConnection
    Dim cnnBDOpePrv As New SqlConnection
    Dim cnnBDOpeCom As New SqlConnection
    Dim cnnBDOpeDoc As New SqlConnection
    Dim cnnBDOpeCdx As New SqlConnection
    Dim cnnBDOpeStk As New SqlConnection
    Dim cnnBDOpeCdxIns As New SqlConnection
    Dim cnnBDOpePorIva As New SqlConnection
    Dim cnnBDOpefolio As New SqlConnection

    Dim claImpTxt As New claseImporteAtexto

    Dim dapCnt As New SqlDataAdapter
    Dim dasCnt As New DataSet
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim davCnt As New DataView
    Dim strCnt As String

    Dim dapMov As New SqlDataAdapter
    Dim dasMov As New DataSet
    Dim cmdMov As New SqlCommand
    Dim strMov As String
    Dim davMov As New DataView
    Dim datMov As New DataTable
    Dim darMov As SqlDataReader

    Dim dapIni As New SqlDataAdapter
    Dim dasIni As New DataSet
    Dim cmdIni As New SqlCommand
    Dim strIni As String
    Dim davIni As New DataView
    Dim datIni As New DataTable
    Dim darIni As SqlDataReader

    Dim dapIns As New SqlDataAdapter
    Dim cmdIns As New SqlCommand
    Dim darIns As SqlDataReader
    Dim dasIns As New DataSet
    Dim strIns As String

    ''' <summary>
    ''' View bound to grdCdx; every loader replaces it, and its Count decides whether printing is
    ''' enabled and what the report receives.
    ''' </summary>
    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader

    Dim davCdx2 As New DataView
    Dim dapCdx2 As New SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim strCdx2 As String
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader

    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim strCdxIns As String
    Dim cmdCdxIns As New SqlCommand
    Dim darCdxIns As SqlDataReader

    Dim dapAlm As New SqlDataAdapter
    Dim cmdAlm As New SqlCommand
    Dim darAlm As SqlDataReader
    Dim dasAlm As New DataSet
    Dim strAlm As String

    Dim dapOpe As New SqlDataAdapter
    Dim cmdOpe As New SqlCommand
    Dim darOpe As SqlDataReader
    Dim dasOpe As New DataSet
    Dim strOpe As String

    Dim dapDoc As New SqlDataAdapter
    Dim cmdDoc As New SqlCommand
    Dim darDoc As SqlDataReader
    Dim dasDoc As New DataSet
    Dim strDoc As String

    Dim dapCompras As New SqlDataAdapter
    Dim cmdCompras As New SqlCommand
    Dim darCompras As SqlDataReader
    Dim dasCompras As New DataSet
    Dim strCompras As String

    Dim dapCiudades As New SqlDataAdapter
    Dim darCiudades As SqlDataReader
    Dim cmdCiudades As New SqlCommand
    Dim strCiudades As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    Dim cmdIva As New SqlCommand
    Dim darIva As SqlDataReader
    Dim dasIva As New DataSet
    Dim dapIva As New SqlDataAdapter
    Dim strIva As String

    Dim cmdPorIva As New SqlCommand
    Dim darPorIva As SqlDataReader
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlDataAdapter
    Dim strPorIva As String

    Dim dapProveedores As New SqlDataAdapter
    Dim cmdProveedores As New SqlCommand
    Dim darProveedores As SqlDataReader
    Dim dasProveedores As New DataSet
    Dim strProveedores As String

    Dim dapSel As New SqlDataAdapter
    Dim cmdSel As New SqlCommand
    Dim darSel As SqlDataReader
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    Dim strSel As String

    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    ''' <summary>
    ''' View over the groups table bound to grdGpo; Ejecuta_Filtro changes its RowFilter and row
    ''' indexes of grdGpo are read through it.
    ''' </summary>
    Dim davGpo As New DataView
    Dim datGpo As New DataTable
    Dim strGpo As String

    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim dr3 As DataRow
    Dim dr4 As DataRow

    ''' <summary>
    ''' Working quantities for Cargar_Existencias; decEnt first holds the summed entries and is then
    ''' overwritten with the whole-unit result.
    ''' </summary>
    Dim decCanInvFisicoInicial As Decimal
    Dim decIni As Decimal
    Dim decEnt As Decimal
    Dim decSal As Decimal
    Dim decExi As Decimal
    Dim decCanEntIni As Decimal
    Dim decCanSalIni As Decimal
    Dim decSue As Decimal
    Dim decFco As Decimal

    ''' <summary>
    ''' Filter fragments joined by Prepara_Filtro; strFiltro is also reused by Ejecuta_Filtro, so
    ''' each caller rebuilds it before use.
    ''' </summary>
    Dim strFilTip As String
    Dim strFilAlm As String
    Dim strFilIns As String
    Dim strFiltro As String

    Dim bolExisteDoc As Boolean
    Dim bolNuevoCdx As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean

    Dim intMensaje As Int32
    Dim Respuesta As Object
    Dim intI As Int32
    Dim intReg As Int32
    Dim intDoc As Int32

    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String
    Dim strMon As String

    Dim strClave As String
    ''' <summary>
    ''' Key of the grouping highlighted in grdGpo; it drives the vwStk query and is what Insert
    ''' hands back.
    ''' </summary>
    Dim strClaveGpo As String
    Dim MsgErr(10) As String

    Dim strZfac As String = "ZFACTURA"

    Dim ctrlSel(10) As CheckBox

    ''' <summary>
    ''' Progress bar maximum read by Parametros_ProgressBar; Cargar_Existencias sets it to the row
    ''' count before the bar is configured.
    ''' </summary>
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim decIva As Decimal
    Dim decPiv As Decimal
    Dim decTca As Decimal
    Dim decCan As Decimal
    Dim decUni As Decimal
    Dim decExt As Decimal
    Dim decTotSub As Decimal
    Dim decTotIva As Decimal
    Dim decTotTot As Decimal
    Dim decCto As Decimal
    Dim strTabIva As String
    Dim strTiv As String

    Dim strFechaG As String

    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decIvaIns As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal

    Dim strCtaAlm As String
    Dim strCtaIva As String
    Dim strCtaPrv As String
    Dim strCtaPrv2 As String

    Dim strFilNombre As String
    Dim strNomAlm As String
    Dim strNomIva As String
    Dim strNomPrv As String
    Dim strNomPrv2 As String

    Dim strPrm As String
    Dim strCta As String
    Dim strNom As String
    Dim strRef As String
    Dim strCon As String
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decDif As Decimal
    Dim decTipCam As Decimal

    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCnt2 As New SqlConnection
    Dim cnnBDCntCdx As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim cnnBDCntfolio As New SqlConnection

    Dim cmdNomCta As New SqlConnection

    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strCtaContab As String
    Dim strDesc As String
    Dim strDescX As String
    Dim strCtaContabAnt As String
    Dim strCtaContabX As String

    Dim strClavePol As String

    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteRegistro As Boolean

    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String

    Dim dapPol As New SqlDataAdapter
    Dim cmdPol As New SqlCommand
    Dim darPol As SqlDataReader
    Dim strPol As String

    Dim dapNivInf As New SqlDataAdapter
    Dim cmdNivInf As New SqlCommand
    Dim darNivInf As SqlDataReader
    Dim strNivInf As String

    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Dim cmdFolio As New SqlCommand
    Dim strFolio As String
    ''' <summary>
    ''' Scratch copy of a grid's CurrentRowIndex.
    ''' </summary>
    Dim intFolio As Integer
    Dim intFolioCheque As Integer
    Dim intCRI As Integer

    Dim claRegSeg As New claseRegistraSeguridad
#End Region

#Region " Inicio "
    ''' <summary>
    ''' Groups must be loaded by Exhibe_grupos before the davGpo counts below are checked.
    ''' Carga_FormatoCdx binds grdCdx to an empty-key result first, so the stock grid has a source
    ''' even when no group exists.
    ''' </summary>
    Private Sub frmAnr_Compras_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modClaveIns = ""
        Msg_Error()
        Inicializar_Campos()
        Exhibe_grupos()
        Carga_FormatoCdx()
        lblNomMes.Text = modNomMes

        chkOrd.Visible = True
        ' Print stays disabled until a grouping with rows is shown; the print-all button is only
        ' useful when groups exist.
        If davGpo.Count > 0 Then
            ImprimirToolStripButton.Enabled = False
            NuevoToolStripButton.Enabled = True
        Else
            ImprimirToolStripButton.Enabled = False
            NuevoToolStripButton.Enabled = False
        End If

        ' Cleared so that closing the form without choosing a grouping returns an empty key.
        modClaveGpo = ""
        ' Highlights the first grouping and loads its stock rows, which also enables printing when
        ' that grouping has rows.
        If davGpo.Count > 0 Then
            grdGpo.CurrentRowIndex = 0
            grdGpo.Select(grdGpo.CurrentRowIndex)
            strClaveGpo = davGpo(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
            Exhibe_Agrupacion()
        End If

        ' modStaRep = 1 opens the form for viewing only, so a grouping cannot be handed back with
        ' Insert.
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If

        ' Checking chkIfi here also runs its CheckedChanged handler, which unchecks chkHoja and
        ' hides the warehouse fields.
        If modBan = 1 Then
            chkIfi.Checked = True
        End If

        ' ResizeGrid works on whatever grid mGrd holds, so mGrd is set before each call.
        Dim rf As New claseResizeForm
        rf.ResizeForm(Me, mWidht, mHeight)
        mGrd = Me.grdGpo
        rf.ResizeGrid()
        mGrd = Me.grdCdx
        rf.ResizeGrid()
        Me.CenterToScreen()

        Dim claLogoSierra As New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
        ' A missing logo or icon is ignored so that the form still opens.
        Try
            PicLogo.Image = claLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        txtNombre.Focus()

    End Sub

    Private Sub frmAnr_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub

#End Region

#Region "Texbox leave, click & focos"
    ''' <summary>
    ''' chkIfi and chkHoja exclude each other; only the chkHoja report needs a warehouse, so the
    ''' warehouse input is cleared and hidden here.
    ''' </summary>
    Private Sub chkIfi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfi.CheckedChanged
        If chkIfi.Checked Then
            chkHoja.Checked = False
            txtAlm.Text = ""
            lblAlm.Text = ""
            txtAlm.Visible = False
            lblAlm.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Unchecking clears the warehouse code. Prepara_Filtro adds a warehouse clause only when
    ''' txtAlm is not empty, so a stale code would otherwise leak into later filters.
    ''' </summary>
    Private Sub chkHoja_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHoja.CheckedChanged
        If chkHoja.Checked Then
            chkIfi.Checked = False
            txtAlm.Visible = True
            lblAlm.Visible = True
        Else
            txtAlm.Text = ""
            lblAlm.Text = ""
            txtAlm.Visible = False
            lblAlm.Visible = False
        End If
    End Sub
#End Region

#Region "Txt"
    ''' <summary>
    ''' The lookup runs only when the text reaches MaxLength. With a length of 3, typing "0" and
    ''' "01" does nothing, while "012" calls Leer_Alm and flags an unknown code.
    ''' </summary>
    Private Sub txtAlm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged
        If Len(txtAlm.Text) = txtAlm.MaxLength Then
            Leer_Alm()
            If bolExisteAlm = False Then
                Beep()
                ErrorProv.SetError(txtAlm, "No existe el Almacén")
                txtAlm.Focus()
            Else
                ErrorProv.SetError(txtAlm, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter left-pads the code with zeros to three characters, for example "7" becomes "007". The
    ''' new text then raises TextChanged, which validates it; an empty box is left alone.
    ''' </summary>
    Private Sub txtAlm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Len(txtAlm.Text) = 0 Then
            Else
                txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") & txtAlm.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed. Otherwise only characters for which Char.IsNumber is
    ''' true and control keys such as Backspace reach the box.
    ''' </summary>
    Private Sub txtAlm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The lookup dialog returns its choice in modClaveAlm, and an empty value means nothing was
    ''' chosen. Assigning the code to txtAlm triggers the usual TextChanged validation.
    ''' </summary>
    Private Sub mnuConAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConAlm.Click
        Dim frmAlm As New frmAnr_ConsultaAlmacen
        frmAlm.ShowDialog()
        If modClaveAlm = "" Then
            txtAlm.Focus()
        Else
            txtAlm.Text = modClaveAlm
        End If

    End Sub

    ''' <summary>
    ''' Every keystroke re-filters the group list and reloads the stock rows of the current
    ''' grouping.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub
#End Region

#Region " Grid "
    ''' <summary>
    ''' Applies the description filter, rebinds the grid and reloads stock for the row now current.
    ''' If the filter leaves no rows, grdCdx keeps showing the previous grouping.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Filtro()
        grdGpo.DataSource = davGpo
        intCRI = grdGpo.CurrentRowIndex
        grdGpo.CurrentRowIndex = intCRI
        If davGpo.Count > 0 Then
            strClaveGpo = davGpo(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
            grdGpo.Select(grdGpo.CurrentRowIndex)
            Carga_FormatoCdx()
            Exhibe_Agrupacion()
        End If
    End Sub

    ''' <summary>
    ''' Builds a substring match on aDes, passing the text through EscapaLike first. Typing "tor"
    ''' gives "(aDes LIKE '*tor*')", and an empty box gives an empty filter that shows all groups.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFilNombre = "(aDes LIKE '*" & EscapaLike(txtNombre.Text) & "*')"
            strFiltro = strFilNombre
        End If
        davGpo.RowFilter = strFiltro
    End Sub

    ''' <summary>
    ''' The key is cleared first, so it stays empty when the list has no rows. Carga_FormatoCdx
    ''' resets the stock grid before Exhibe_Agrupacion loads the clicked grouping.
    ''' </summary>
    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click
        strClaveGpo = ""
        intCRI = grdGpo.CurrentRowIndex
        grdGpo.CurrentRowIndex = intCRI
        If davGpo.Count > 0 Then
            strClaveGpo = davGpo(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
            grdGpo.Select(grdGpo.CurrentRowIndex)
            Carga_FormatoCdx()
            Exhibe_Agrupacion()
        End If
    End Sub

    ''' <summary>
    ''' Hands the chosen key back through modClaveGpo and closes. CurrentRowIndex is -1 when the
    ''' grid has no rows, and then nothing happens.
    ''' </summary>
    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        If grdGpo.CurrentRowIndex <> -1 Then
            modClaveGpo = davGpo(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Handles both click and double-click on the stock grid, and only highlights the current row.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        If davCdx.Count > 0 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub
#End Region

#Region " Procedimientos "
    ''' <summary>
    ''' The existence flag is reset first, so it stays False when the query fails or finds nothing.
    ''' The second column of the first row becomes the warehouse name. An error while reading the
    ''' name is swallowed, and the warehouse still counts as found.
    ''' </summary>
    Private Sub Leer_Alm()
        Try
            bolExisteAlm = False
            cnnBDOpeAlm.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAlm.Open()

            strAlm = "SELECT * FROM OpeAlm" & " WHERE OpeAlm_Clave" & " = @Clave"

            cmdAlm = New SqlCommand(strAlm, cnnBDOpeAlm)
            cmdAlm.Parameters.AddWithValue("@Clave", ValorParametro(txtAlm.Text))
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpeAlm)
            dapAlm.SelectCommand.Parameters.AddWithValue("@Clave", ValorParametro(txtAlm.Text))
            darAlm = cmdAlm.ExecuteReader()

            If darAlm.HasRows = True AndAlso darAlm.Read Then
                Try
                    lblAlm.Text = CType(darAlm.GetString(1), String).Trim
                Catch ex As Exception
                End Try
                bolExisteAlm = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpeAlm.Close()
            cnnBDOpeAlm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever query strGpo currently holds and sets bolExisteGpo only when at least one row
    ''' comes back; no column is read.
    ''' </summary>
    Private Sub Leer_Grupo()
        Try
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows = True AndAlso darGpo.Read Then
                Try

                Catch ex As Exception
                End Try
                bolExisteGpo = True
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
    ''' Fills davCdxIns from the query in strCdxIns, which the caller must set beforehand. The view
    ''' keeps its reference to the filled table after the adapter and dataset are disposed.
    ''' </summary>
    Private Sub Leer_CdxIns()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the vwStk rows whose aGpo equals strClaveGpo, passed as a parameter; an empty key
    ''' becomes DBNull. After the connection closes, the row count decides whether printing is
    ''' enabled and whether Calcula_total fills lblReg.
    ''' </summary>
    Private Sub Exhibe_Agrupacion()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwStk WHERE aGpo = @aGpo"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dapCdx.SelectCommand.Parameters.AddWithValue("@aGpo", ValorParametro(strClaveGpo))
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        If davCdx.Count > 0 Then
            ImprimirToolStripButton.Enabled = True
            Calcula_total()
        Else
            ImprimirToolStripButton.Enabled = False
            lblReg.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Loads every row of vwGpo into davGpo and binds grdGpo to it; the table inside the dataset is
    ''' named "grdGpo".
    ''' </summary>
    Private Sub Exhibe_grupos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM vwGpo "
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "grdGpo")
            datGpo = dasGpo.Tables("grdGpo")
            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("grdGpo").DefaultView
                grdGpo.DataSource = davGpo
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Moves the current row through the stock grid, ends on row 0 and shows the row count, for
    ''' example "5" for five rows.
    ''' </summary>
    Private Sub Calcula_total()
        intReg = CType(davCdx.Count.ToString, Int32)
        grdCdx.CurrentRowIndex = 0
        For intI = 1 To intReg
            grdCdx.CurrentRowIndex = intI
        Next
        grdCdx.CurrentRowIndex = intReg - 1
        If davCdx.Count > 0 Then
            grdCdx.CurrentRowIndex = 0
        End If
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Re-runs the text in strCdx without adding parameters, so strCdx must hold a query that needs
    ''' none.
    ''' </summary>
    Private Sub Exhibe_Cdx()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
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
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Clears the existing dasCdx and fills it with the rows whose group key is the literal "000",
    ''' built by PreparaStr as aGpo = '000'. The grid is rebound to that result before a real
    ''' grouping is loaded. strClave is overwritten here.
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        strClave = StrDup(3, "0")
        Try
            dasCdx.Clear()
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwStk WHERE aGpo  = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_Campos()
        txtNombre.Text = ""
        lblReg.Text = ""
    End Sub

    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Turns a value into an SQL or DataView literal. A blank value becomes the keyword NULL;
    ''' otherwise single quotes are doubled and the trimmed value is quoted, so O'Neil becomes
    ''' 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Parameter counterpart of PreparaStr: blank text becomes DBNull.Value, otherwise the trimmed
    ''' text is used.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            ValorParametro = DBNull.Value
        Else
            ValorParametro = strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' intMensaje selects the message. Case 1 stores the Yes/No answer in Respuesta, case 2 only
    ''' warns, and any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' Reads intMax, so callers must set it before calling.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' For each stock row: the initial count from vwIfi2 plus entries minus exits from vwMov gives
    ''' the stock on hand. It is split into whole units in aEnt and the fraction scaled by aFco in
    ''' aSue. Example: initial 10, entries 5.5 and exits 3 give 12.5. aEnt becomes 12, and with aFco
    ''' 24 aSue becomes Fix(0.5 × 24) = 12. These values are written into the rows the report later
    ''' reads.
    ''' </summary>
    Private Sub Cargar_Existencias()
        ' With no stock rows, the movement table is not loaded at all.
        If davCdx.Count = 0 Then Exit Sub
        strMov = "SELECT * FROM vwMov "
        Leer_Mov()
        davMov.Sort = "aFec, aNum, aFac"
        intMax = davCdx.Count
        Parametros_ProgressBar()

        For intI = 0 To davCdx.Count - 1
            PBar1.PerformStep()
            Try
                dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                Try
                    strClave = CType(dr1("aIns"), String)
                    decFco = CType(dr1("aFco"), Decimal)
                    ' A factor of zero is treated as 1.
                    If decFco = 0 Then
                        decFco = 1
                    End If

                    Calcular_InvFisicoInicial()
                    Calcular_EntradasSalidas()

                    decIni = decCanInvFisicoInicial
                    decExi = decIni + decEnt - decSal
                    decEnt = Fix(decExi)
                    decSue = Fix((decExi - decEnt) * decFco)

                    dr1("aEnt") = decEnt
                    dr1("aSue") = decSue
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
        PBar1.Visible = False

    End Sub

    ''' <summary>
    ''' Loads all of vwMov once, using the mTimeOut timeout. The sums for each item are then
    ''' computed in memory on datMov, not with one query per item.
    ''' </summary>
    Private Sub Leer_Mov()
        Try
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()
            dapMov.SelectCommand = New SqlCommand(strMov, cnnBDOpeMov)
            dapMov.SelectCommand.CommandTimeout = mTimeOut
            dasMov = New DataSet
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")
            If Not dasMov Is Nothing Then
                davMov = New DataView
                davMov = dasMov.Tables("tblMov").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the initial count with the key formed by the warehouse code followed by the item
    ''' key, for example "012" and "A100" give "012A100". The Ini column of the first row is used.
    ''' When no row comes back, or Ini cannot be converted, the count is 0.
    ''' </summary>
    Private Sub Calcular_InvFisicoInicial()
        Try
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()
            strIni = "SELECT * FROM vwIfi2 WHERE aCve = @aCve"
            dapIni.SelectCommand = New SqlCommand(strIni, cnnBDOpeIni)
            dapIni.SelectCommand.Parameters.AddWithValue("@aCve", ValorParametro(txtAlm.Text & strClave))
            dasIni = New DataSet
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")
            If Not dasIni Is Nothing Then
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
        End Try
        Try
            dr2 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = CType(dr2("Ini"), Decimal)
        Catch ex As Exception
            decCanInvFisicoInicial = 0
        End Try
    End Sub

    ''' <summary>
    ''' DataTable.Compute returns DBNull when no movement matches the filter. The cast then fails
    ''' and the catch turns the sum into 0, so an item with no movements counts as 0 entries or 0
    ''' exits.
    ''' </summary>
    Private Sub Calcular_EntradasSalidas()
        Filtro_Entrada()
        Try
            decEnt = CType(datMov.Compute("SUM(aCan)", strFiltro), Decimal)
        Catch ex As Exception
            decEnt = 0
        End Try

        Filtro_Salida()
        Try
            decSal = CType(datMov.Compute("SUM(aCan)", strFiltro), Decimal)
        Catch ex As Exception
            decSal = 0
        End Try
    End Sub

    Private Sub Filtro_Entrada()
        strFilTip = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " OR aTip = " & PreparaStr("N") & " OR aTip = " & PreparaStr("R") & " OR aTip = " & PreparaStr("I") & " OR aTip = " & PreparaStr("G") & ")"
        strFilAlm = "(aAlo = " & PreparaStr(txtAlm.Text) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub

    ''' <summary>
    ''' Movement types F, S, D, T, V, M, K and P are summed as exits.
    ''' </summary>
    Private Sub Filtro_Salida()
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR aTip = " & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & " OR aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"
        strFilAlm = "(aAlo = " & PreparaStr(txtAlm.Text) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub

    ''' <summary>
    ''' Joins the item, type and warehouse clauses with AND. The result has the form (aIns = 'A100')
    ''' AND (aTip = 'C' OR ...) AND (aAlo = '012'). The warehouse clause is added only when txtAlm
    ''' is not empty.
    ''' </summary>
    Private Sub Prepara_Filtro()
        strFiltro = ""
        If strFilIns <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro & " AND " & strFilIns
            End If
        End If
        If strFilTip <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If
        If txtAlm.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAlm
            Else
                strFiltro = strFiltro & " AND " & strFilAlm
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands back the highlighted grouping's key, which can be empty, and closes the form.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        modClaveGpo = strClaveGpo
        Me.Close()
    End Sub

#End Region


#Region "Botones & Toolbar"
    ''' <summary>
    ''' Chooses the report: 32 with chkIfi, 435 with chkHoja, otherwise 28. For 435 the warehouse
    ''' must exist, and its code and name go into modFiltros. Cargar_Existencias writes aEnt and
    ''' aSue into the current rows before davCdx is passed to the report. The print is then logged
    ''' through Registra_seguridad.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRei = ""
        If chkIfi.Checked = True Then
            modRep = 32
        ElseIf chkHoja.Checked = True Then
            Leer_Alm()
            If bolExisteAlm = False Then
                Beep()
                ErrorProv.SetError(txtAlm, "Debe indicar un Almacén")
                txtAlm.Focus()
                ' Returns before any report is shown when the warehouse is missing or unknown.
                Exit Sub
            Else
                ErrorProv.SetError(txtAlm, "")
            End If

            modFiltros = txtAlm.Text & " " & lblAlm.Text
            modRep = 435
            Cargar_Existencias()
        Else
            modRep = 28
        End If
        modDataView = davCdx
        Dim imp_reportes As New frmAnr_ImpReportes
        imp_reportes.ShowDialog()
        imp_reportes.Dispose()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        strActividad = "Reporte: Agrupaciones "
        Registra_seguridad()
    End Sub

    ''' <summary>
    ''' Prints every vwStk row regardless of the selected grouping, sorted by aDgp when chkOrd is
    ''' checked and by aGpo otherwise. Only chkIfi changes the report number here, and no stock
    ''' quantities are computed.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRei = ""
        If chkIfi.Checked = True Then
            modRep = 32
        Else
            modRep = 28
        End If

        If chkOrd.Checked Then
            strCdxIns = "SELECT * FROM vwStk ORDER BY aDgp"
        Else
            strCdxIns = "SELECT * FROM vwStk ORDER BY aGpo"
        End If

        Leer_CdxIns()
        modDataView = davCdxIns
        Dim imp_reportes As New frmAnr_ImpReportes
        imp_reportes.ShowDialog()
        imp_reportes.Dispose()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        strActividad = "Reporte: Agrupaciones - todas"
        Registra_seguridad()
    End Sub
#End Region

End Class
