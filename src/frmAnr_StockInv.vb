' Maintains stock groups: a three-digit group key selects a header row in OpeGpo and its lines
' from the vwStk view, and each line holds an insumo key, a quantity and a weight. Lines are
' added, changed or deleted only in the in-memory table behind grdCdx (dasCdx/davCdx) until Save,
' when a SqlDataAdapter sends the pending changes to OpeStk and the header insumo and quantity are
' written back to OpeGpo. Keystroke handlers filter and zero-pad keys, and TextChanged handlers
' start a lookup once a key box is full. Many fields are shared between events: bolNuevoCdx
' chooses between appending and overwriting a line, intCRI and intCRIptr hold the clicked row, and
' strClaveIns holds the insumo key last written by any method. Each database step opens one of the
' connection fields, reassigning its connection string first, and closes and disposes it in its
' Finally block.
Imports System.Data.SqlClient
Imports System.Drawing.Printing.Margins
Imports System.Drawing.Color
Imports Microsoft.Win32

Partial Public Class frmAnr_StockInv

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregue cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' These connection objects are reused across calls; every method that opens one sets
    ''' ConnectionString from modstrcnnBDOpe right before Open and closes and disposes it in its
    ''' Finally block, so that order must be kept when adding a new query.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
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
    Dim cmdCnt As New SqlCommand
    Dim darCnt As SqlDataReader
    Dim davCnt As New DataView
    Dim strCnt As String

    Dim dapIns As New SqlDataAdapter
    Dim cmdIns As New SqlCommand
    Dim darIns As SqlDataReader
    Dim dasIns As New DataSet
    Dim strIns As String

    ''' <summary>
    ''' dasCdx table "tblCdx" holds the open group's lines and davCdx is its default view bound to
    ''' grdCdx; row edits made through davCdx set the row states that Grabar_Stk later turns into
    ''' INSERT, UPDATE and DELETE statements.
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

    ''' <summary>
    ''' Holds the all-groups list loaded only for printing when no group is open.
    ''' </summary>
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
    Dim strGpo As String

    ''' <summary>
    ''' These dialogs are created once and shown with ShowDialog each time, so any state they keep
    ''' between showings persists for the life of this form.
    ''' </summary>
    Dim frmConIns As New frmAnr_ConsultaInsumos
    Dim frmConGpo As New frmAnr_ConsultarAgrupaciones
    Dim frmAltIns As New frmAnr_AltaInsMp
    Dim frmAltGpo As New frmAnr_AltaGrupos
    Dim frmPrm As New frmAnr_ManParametros
    Dim frmConAgr As New frmAnr_ConsultarAgrupaciones
    Dim frmImp As New frmAnr_ImpReportes

    Dim bolExisteDoc As Boolean
    ''' <summary>
    ''' True means the next Registra_EnGrid appends a new line; false, set only by a click on a grid
    ''' row, means it overwrites the row at the grid's current index.
    ''' </summary>
    Dim bolNuevoCdx As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean

    Dim intMensaje As Integer
    Dim Respuesta
    Dim intI As Integer
    Dim intReg As Integer
    Dim intDoc As Integer
    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String
    Dim strMon As String
    Dim strClave As String
    Dim strClaveIns As String

    ''' <summary>
    ''' Filled by Msg_Error with entries 0 to 7.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox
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
    Dim strInsX As String
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decIvaIns As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal
    Dim decPes As Decimal
    Dim decCanX As Decimal
    Dim decTot As Decimal


    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strCtaAlm As String
    Dim strCtaIva As String
    Dim strCtaPrv As String
    Dim strCtaPrv2 As String
    Dim strNomAlm As String
    Dim strNomIva As String
    Dim strNomPrv As String
    Dim strNomPrv2 As String
    Dim strPrm As String
    Dim strSta As String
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
    Dim strUni As String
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

    Dim intFolio As Integer
    Dim intFolioCheque As Integer
    ''' <summary>
    ''' intCRI is the grid's CurrentRowIndex at the last click; intCRIptr is the row under the mouse
    ''' from HitTest at MouseDown, which is -1 when the press lands outside the data rows.
    ''' </summary>
    Dim intCRI As Integer
    Dim intCRIptr As Integer
    Dim intAut As Integer
    Dim intJ As Integer
    Dim intMaxOpc As Integer = 3
    ''' <summary>
    ''' Slots 1 to 3 are filled by Carga_controles and walked by Autoriza_Opciones with intJ; slot 0
    ''' stays empty.
    ''' </summary>
    Dim ctrlMenu(3) As System.Windows.Forms.MenuItem
    Dim claRegSeg As New claseRegistraSeguridad

    Private Sub frmCom_Compras_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Order matters: the error texts and empty fields come first, then Carga_FormatoCdx binds
        ' the grid to the view's columns before any group is chosen, then the menu items are
        ' enabled from modOpciones.
        modClaveIns = ""
        Msg_Error()
        Inicializar_Campos()
        Carga_FormatoCdx()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        lblNomMes.Text = modNomMes
        fraOrd.Visible = True
        Carga_controles()
        Autoriza_Opciones()
        txtInsX.ContextMenu = cmnuIns2
        txtTipInsX.ContextMenu = cmnuIns2
        txtGpo.Focus()
        ' When mintSta is 1 the group key arrives in mGpo; assigning it to txtGpo fires
        ' txtGpo_TextChanged, which loads the group at once if the key is full length, and Save
        ' then closes the form.
        If mintSta = 1 Then
            txtGpo.Text = mGpo
            chkPes.Checked = False
            chkPes.Visible = True
        Else
            chkPes.Visible = False
        End If

        'Para redimensionar el reporte y el despliegue
        Dim frmRedimFrm As New claseResizeForm
        frmRedimFrm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        frmRedimFrm.ResizeGrid()
        Me.CenterToScreen()

        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' Logo and icon failures are swallowed so a missing image never stops the form from
        ' loading.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch exc As Exception

        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch exc As Exception
        End Try

    End Sub

    Private Sub frmCom_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' The lookup runs only when the text reaches MaxLength, either typed in full or padded by
        ' txtGpo_KeyDown; on success the key box is locked so the open group cannot change until
        ' New, Save or cancel re-enables it.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Grupo()
            If bolExisteGpo = False Then
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                fraOrd.Visible = True
                txtGpo.Focus()
            Else
                ErrorProv.SetError(txtGpo, "")
                txtGpo.Enabled = False
                Exhibe_Grupo()
                fraOrd.Visible = False
                ' The X boxes (the group's own insumo and quantity) are editable only while the
                ' group has at least one line.
                If davCdx.Count > 0 Then
                    txtTipInsX.Enabled = True
                    txtInsX.Enabled = True
                    txtCanX.Enabled = True

                Else
                    txtTipInsX.Enabled = False
                    txtInsX.Enabled = False
                    txtCanX.Enabled = False
                End If
                txtTipIns.Focus()
            End If
        End If
    End Sub


    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        ' Enter, Tab and Esc are swallowed here because txtGpo_KeyDown handles Enter; digits and
        ' other control keys such as Backspace pass, and every other character is blocked.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) <> 0 Then
                ' Left-pads to three digits, e.g. "7" becomes "00" & "7" = "007"; the new text
                ' fires txtGpo_TextChanged, which performs the lookup.
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            Else
                fraOrd.Visible = True
                txtGpo.Focus()
            End If
        End If
    End Sub

    Private Sub mnuConGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        modStaRep = 0
        frmConGpo.ShowDialog()
        ' An empty modClaveGpo after the dialog means nothing was chosen.
        If modClaveGpo = "" Then
            fraOrd.Visible = True
            txtGpo.Focus()
        Else
            ' Assigning the key can already fire txtGpo_TextChanged and its own lookup before the
            ' explicit Leer_Grupo and Exhibe_Grupo calls below run.
            txtGpo.Text = modClaveGpo
            Leer_Grupo()
            ErrorProv.SetError(txtGpo, "")
            Exhibe_Grupo()
            txtGpo.Enabled = False
            fraOrd.Visible = False
            If davCdx.Count > 0 Then
                txtTipInsX.Enabled = True
                txtInsX.Enabled = True
                txtCanX.Enabled = True
            Else
                txtTipInsX.Enabled = False
                txtInsX.Enabled = False
                txtCanX.Enabled = False
            End If
            txtTipIns.Focus()
        End If
    End Sub

    Private Sub mnuAltGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click
        frmAltGpo.ShowDialog()
        txtGpo.Focus()
    End Sub
    ''' <summary>
    ''' Reads the group row by ordinal: column 1 is the name, column 2 a combined insumo key split
    ''' into one type character and the rest, column 3 the quantity. Each column is read in its own
    ''' Try so a null value blanks only that box; bolExisteGpo becomes True only after a row was
    ''' read.
    ''' </summary>
    Private Sub Leer_Grupo()
        Try
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(txtGpo.Text)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                If darGpo.Read() Then
                    Try
                        lblGpo.Text = darGpo.GetString(1).Trim()
                    Catch ex As Exception
                    End Try
                    Try
                        ' Example: a stored key "100023" gives type "1" in txtTipInsX and "00023"
                        ' in txtInsX.
                        txtTipInsX.Text = Mid(darGpo.GetString(2).Trim(), 1, 1)
                    Catch ex As Exception
                        txtTipInsX.Text = ""
                    End Try
                    Try
                        txtInsX.Text = Mid(darGpo.GetString(2).Trim(), 2)
                    Catch ex As Exception
                        txtInsX.Text = ""
                    End Try
                    Try
                        ' Example: 12.5 is shown as "12.5000"; the format keeps four decimals and
                        ' at least one integer digit.
                        txtCanX.Text = Format(darGpo.GetDecimal(3), "##0.0000")
                    Catch ex As Exception
                        txtCanX.Text = ""
                    End Try


                    bolExisteGpo = True

                End If
            Else
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            ' The reader is closed before its connection, since the connection cannot be closed
            ' cleanly while a reader is open on it.
            If Not darGpo Is Nothing Then
                If darGpo IsNot Nothing Then darGpo.Close()
            End If
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Inicializar_Orden sets the toolbar from the previous view's row count, then Exhibe_Cdx
    ''' replaces davCdx and resets the toolbar for the new group, and Calcula_total refreshes the
    ''' line count and weight labels.
    ''' </summary>
    Private Sub Exhibe_Grupo()
        Inicializar_Orden()
        Exhibe_Cdx()
        Calcula_total()
        fraOrd.Visible = False
        txtTipIns.Focus()
    End Sub


    ''' <summary>
    ''' Runs whatever query the caller left in strCdxIns into a fresh DataSet; davCdxIns is the view
    ''' the print dialog receives. Exit Sub inside Try still runs the Finally block.
    ''' </summary>
    Private Sub Leer_CdxIns()
        Try

            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet()
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView()
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView()
            End If
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        ' Deleting through the view marks a loaded row as Deleted so Grabar_Stk's DELETE removes
        ' it from OpeStk; a row added since loading is dropped without reaching the database.
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = False
            btnGrabar.Visible = False
            Inicializar_Insumo()
            ActivarInactivar_Grabar(True)
            fraOrd.Visible = False
            txtTipIns.Focus()
        End If
        ' Back to append mode so the next line entered becomes a new row.
        bolNuevoCdx = True
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        ' After a grid click bolNuevoCdx is False, so this overwrites the selected row; the row at
        ' intCRI is then reselected.
        Proceso_Registrar()
        If davCdx.Count > 0 Then
            txtTipInsX.Enabled = True
            txtInsX.Enabled = True
            txtCanX.Enabled = True
        Else
            txtTipInsX.Enabled = False
            txtInsX.Enabled = False
            txtCanX.Enabled = False
        End If
        If intCRI >= 1 Then
            grdCdx.CurrentRowIndex = intCRI
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
        fraOrd.Visible = False
        txtTipIns.Focus()
    End Sub

    Private Sub txtTipIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        If Len(txtTipIns.Text) = txtTipIns.MaxLength Then
            ' Once the single type digit is in, only 0, 1 and 3 are accepted; e.g. "2" gives Val 2
            ' and is flagged, keeping focus on the type box.
            Select Case Val(txtTipIns.Text)
                Case 0, 1, 3
                    ErrorProv.SetError(txtTipIns, "")
                    txtIns.Focus()
                Case Else
                    Beep()
                    ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido")

                    fraOrd.Visible = False
                    txtTipIns.Focus()
            End Select

        End If
    End Sub

    Private Sub txtTipIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtIns.Focus()
        End If
    End Sub

    Private Sub txtTipIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        ' When the code box is full the insumo is read from OpeIns; the quantity and weight boxes
        ' open only for an existing insumo.
        If Len(txtIns.Text) = txtIns.MaxLength Then
            ErrorProv.SetError(txtGpo, "")
            Leer_Ins()
            If bolExisteIns = True Then
                ErrorProv.SetError(txtIns, "")

                txtCan.Enabled = True

                txtPes.Enabled = True

                txtCan.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtIns, "El insumo no existe")

                txtCan.Enabled = False
                txtPes.Enabled = False
                txtIns.Focus()
            End If
        End If
    End Sub

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                ' Left-pads to five digits, e.g. "23" becomes "00023", which fires
                ' txtIns_TextChanged and its lookup.
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
            End If
        End If
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub


    Private Sub txtCan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' The quantity is normalised first; when position 114 of modVecCom is not "1" a zero
            ' quantity is rejected and focus moves to weight, otherwise the line is registered
            ' straight away with whatever the weight box holds.
            Exhibe_DecCan()
            If Mid(modVecCom, 114, 1) <> "1" Then
                If decCan = 0 Then
                    Beep()
                    ErrorProv.SetError(txtCan, "Debe indicar una cantidad")
                    txtCan.Focus()
                    Exit Sub
                Else
                    txtPes.Focus()
                End If
            Else
                Proceso_Registrar()

            End If

        End If
    End Sub

    Private Sub txtCan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The implicit String-to-Decimal conversion follows the current culture; e.g. "2.5" becomes
    ''' 2.5 and is redisplayed as "2.5000", while "" or "1.2.3" fails and becomes 0, shown as
    ''' "0.0000".
    ''' </summary>
    Private Sub Exhibe_DecCan()
        Try
            decCan = txtCan.Text
        Catch ex As Exception
            decCan = 0
        End Try
        txtCan.Text = Format(decCan, "##0.0000").ToString
    End Sub

    Private Sub txtPes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' The weight is normalised and the line registered; Proceso_Registrar disables the X
            ' boxes, so they are re-enabled here when the grid has rows.
            Exhibe_DecPes()
            Proceso_Registrar()
            If davCdx.Count > 0 Then
                txtTipInsX.Enabled = True
                txtInsX.Enabled = True
                txtCanX.Enabled = True
            Else
                txtTipInsX.Enabled = False
                txtInsX.Enabled = False
                txtCanX.Enabled = False
            End If
        End If
    End Sub

    Private Sub txtPes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPes.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtPes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPes.KeyUp
        ' Up or Esc in the weight box returns to quantity without registering anything.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCan.Focus()
        End If
    End Sub

    Private Sub Exhibe_DecPes()
        Try
            decPes = txtPes.Text
        Catch ex As Exception
            decPes = 0
        End Try
        txtPes.Text = Format(decPes, "##0.0000").ToString
    End Sub

    Private Sub mnuConIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        ' modTip passes the type filter to the insumo dialog: 4 when no type was typed, otherwise
        ' the typed type.
        If Len(txtTipIns.Text) = 0 Then
            modTip = 4
        Else
            modTip = Val(txtTipIns.Text)
        End If
        modTipIns = 0
        frmConIns.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' The type must be set before the code: setting txtIns fires txtIns_TextChanged, and
            ' Leer_Ins builds its key from txtTipIns.Text plus txtIns.Text.
            txtTipIns.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
        End If
    End Sub

    Private Sub mnuAltIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltIns.Click
        ' Position 47 of modVecCom picks which insumo entry form opens; a new instance is created
        ' on every use.
        If Mid(modVecCom, 47, 1) = "1" Then
            Dim frmAltInsC As New frmAnr_AltaInsMpCto
            frmAltInsC.ShowDialog()
        Else
            Dim frmAltInsF As New frmAnr_AltaInsMp
            frmAltInsF.ShowDialog()
        End If
        fraOrd.Visible = False
        txtTipIns.Focus()
    End Sub
    Private Sub mnuConIns2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConIns2.Click
        ' Same lookup as mnuConIns_Click but for the group's own insumo boxes; no existence check
        ' runs for these boxes.
        If Len(txtTipInsX.Text) = 0 Then
            modTip = 4
        Else
            modTip = Val(txtTipInsX.Text)
        End If
        modTipIns = 0

        frmConIns.ShowDialog()
        If modClaveIns = "" Then
            txtInsX.Focus()
        Else
            txtTipInsX.Text = Mid(modClaveIns, 1, 1)
            txtInsX.Text = Mid(modClaveIns, 2)
        End If
    End Sub

    Private Sub mnuAltIns2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltIns2.Click
        If Mid(modVecCom, 47, 1) = "1" Then
            Dim frmAltInsC As New frmAnr_AltaInsMpCto
            frmAltInsC.ShowDialog()
        Else
            Dim frmAltInsF As New frmAnr_AltaInsMp
            frmAltInsF.ShowDialog()
        End If
        fraOrd.Visible = False
        txtTipInsX.Focus()
    End Sub
    Private Sub grdCdx_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdCdx.MouseDown
        ' Records the row under the pointer before Click fires; with no visible rows the previous
        ' intCRIptr stays in place.
        If grdCdx.VisibleRowCount > 0 Then
            Dim oHitTestInfo As DataGrid.HitTestInfo

            Dim ptClick As New Point(e.X, e.Y)

            'Devuelve información del pulso del mouse con el método HitTest
            oHitTestInfo = grdCdx.HitTest(ptClick)

            intCRIptr = grdCdx.HitTest(ptClick).Row

        End If
    End Sub

    ''' <summary>
    ''' Copies the current row into the edit boxes and switches to overwrite mode; if the press was
    ''' outside the data rows (intCRIptr = -1) it immediately clears the boxes and returns to append
    ''' mode.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        If davCdx.Count > 0 Then
            strClaveIns = davCdx.Item(grdCdx.CurrentRowIndex)("aIns").ToString.Trim
            ' Setting the type and code can fire txtIns_TextChanged, whose Leer_Ins rereads the
            ' description and unit from OpeIns and clears txtCan on a miss, so the quantity is
            ' assigned afterwards.
            txtTipIns.Text = Mid(strClaveIns, 1, 1)
            txtIns.Text = Mid(strClaveIns, 2)
            lblIns.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aDes").ToString.Trim
            txtCan.Text = Format(CType(davCdx.Item(grdCdx.CurrentRowIndex)("aCan"), Decimal), "##0.0000").ToString

            lblUni.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aUni").ToString.Trim
            txtPes.Text = Format(CType(davCdx.Item(grdCdx.CurrentRowIndex)("aPes"), Decimal), "##0.0000").ToString
            ' decPes is taken from the row so a quantity-only edit keeps the stored weight.
            decPes = CType(txtPes.Text, Decimal)
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ActivarInactivar_Grabar(False)
            Select Case intCRIptr
                Case -1
                    Inicializar_Insumo()
                    btnBorrar.Visible = False
                    btnGrabar.Visible = False
                    ActivarInactivar_Grabar(True)
                    If intCRI >= 1 Then
                        grdCdx.CurrentRowIndex = intCRI
                        grdCdx.Select(grdCdx.CurrentRowIndex)
                    End If
                    fraOrd.Visible = False
                    txtTipIns.Focus()
                Case Else
                    ' The next Registra_EnGrid will overwrite this row instead of adding one.
                    bolNuevoCdx = False
                    txtCan.Focus()
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Rebinds the grid to the empty format query, which drops all unsaved grid edits, clears the
    ''' fields and reopens the group key.
    ''' </summary>
    Private Sub Proceso_cancelar()

        Carga_FormatoCdx()
        Inicializar_Campos()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        fraOrd.Visible = True
        txtGpo.Focus()


    End Sub

    ''' <summary>
    ''' Rereads quantity and weight from their boxes; with chkPes checked the weight is divided by
    ''' mdecCan, e.g. 10 / 4 = 2.5, and a zero mdecCan throws DivideByZeroException, which is
    ''' swallowed so the entered weight stays.
    ''' </summary>
    Private Sub Proceso_Registrar()
        Try
            decCan = txtCan.Text
        Catch ex As Exception
            decCan = 0
        End Try

        Exhibe_DecCan()
        Try
            decPes = txtPes.Text
        Catch ex As Exception
            decPes = 0
        End Try

        If chkPes.Checked = True Then
            Try
                decPes = (decPes / mdecCan)
            Catch
            End Try
        End If
        Registra_EnGrid()
        Inicializar_Insumo()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        ActivarInactivar_Grabar(True)
        fraOrd.Visible = False
        txtTipIns.Focus()
    End Sub


    ''' <summary>
    ''' The insumo key comes from strClaveIns, which is shared and last written by Leer_Ins,
    ''' grdCdx_Click, Calcula_total or Grabar_PrmGpo, so whichever ran last decides the key stored
    ''' in the line.
    ''' </summary>
    Private Sub Registra_EnGrid()
        If bolNuevoCdx Then
            Try
                Dim dr1 As DataRowView
                dr1 = davCdx.AddNew
                dr1.BeginEdit()
                dr1("aIns") = strClaveIns.Trim
                dr1("aDes") = lblIns.Text.Trim
                dr1("aCan") = decCan
                dr1("aUni") = lblUni.Text.Trim
                dr1("aPes") = decPes
                dr1.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            Try
                ' Overwrite mode edits the row at the grid's current index, which indexes the
                ' view, not the underlying table.
                davCdx.Item(grdCdx.CurrentRowIndex)("aIns") = strClaveIns.Trim
                davCdx.Item(grdCdx.CurrentRowIndex)("aDes") = lblIns.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex)("aCan") = decCan
                davCdx.Item(grdCdx.CurrentRowIndex)("aUni") = lblUni.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex)("aPes") = decPes
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        Calcula_total()
        ' Always returns to append mode so an overwrite applies to exactly one registration.
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Counts every line and sums aPes only for lines whose unit text has no "*" in its eighth
    ''' character; e.g. weights 1.5, 2 and 0.25 with the "*" on the third line give 3.5000.
    ''' </summary>
    Private Sub Calcula_total()
        intReg = davCdx.Count.ToString
        decTot = 0
        For intI = 0 To davCdx.Count - 1
            Try
                ' This loop reuses strClaveIns, so after it runs the field holds the last line's
                ' key.
                strClaveIns = davCdx.Item(intI)("aIns")
            Catch ex As Exception
                strClaveIns = ""
            End Try
            Try
                strUni = davCdx.Item(intI)("aUni")
            Catch ex As Exception
                strUni = ""
            End Try
            Try
                ' Mid returns "" for units shorter than eight characters, so such lines are added
                ' to the total.
                strSta = Mid(strUni, 8, 1)
            Catch ex As Exception
                strSta = ""
            End Try
            If strSta <> "*" Then
                Try
                    ' A null aPes makes the addition throw; the line is then left out of the total
                    ' but still counted.
                    decTot = decTot + davCdx.Item(intI)("aPes")
                Catch ex As Exception
                End Try
            End If
        Next
        lblReg.Text = davCdx.Count.ToString
        lblPeso.Text = Format(decTot, "##0.0000").ToString()
    End Sub

    ''' <summary>
    ''' Builds the three adapter commands and calls Update, which walks tblCdx by row state: Added
    ''' rows use the INSERT, Modified rows the UPDATE keyed by aCon, Deleted rows the DELETE keyed
    ''' by aCon. Each statement commits on its own, so an error stops the walk with earlier rows
    ''' already written, and the header update and reset below still run.
    ''' </summary>
    Private Sub Grabar_Stk()
        Dim cmd As SqlCommand
        Try

            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            Dim cmdCdx As New SqlCommand("Insert OpeStk " & _
                   "(OpeStk_Gpo,OpeStk_Ins,OpeStk_Max,OpeStk_Pes) " & _
                   "values (@aGpo,@aIns,@aCan,@aPes)")

            ' @aGpo is fixed to the open group's key, so every inserted line is stored under that
            ' group; the other parameters take their values from the row column named as source
            ' column.
            cmdCdx.Parameters.AddWithValue("@aGpo", txtGpo.Text)
            cmdCdx.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmdCdx.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            cmdCdx.Parameters.Add("@aPes", SqlDbType.Decimal, 9, "aPes")
            cmdCdx.Connection = cnnBDOpeCdx
            dapCdx.InsertCommand = cmdCdx

            ' The group key is embedded as a quoted literal by PreparaStr while the line values
            ' stay parameters bound to the row.
            Dim cmdCdx2 As New SqlCommand("Update OpeStk Set OpeStk_Gpo = " & PreparaStr(txtGpo.Text) & ", OpeStk_Ins = @aIns, OpeStk_Max = @aCan, OpeStk_Pes = @aPes Where OpeStk_Con=@aCon")
            cmdCdx2.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdCdx2.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmdCdx2.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            cmdCdx2.Parameters.Add("@aPes", SqlDbType.Decimal, 9, "aPes")
            cmdCdx2.Connection = cnnBDOpeCdx
            dapCdx.UpdateCommand = cmdCdx2

            cmd = New SqlCommand("Delete OpeStk Where OpeStk_Con=@aCon")
            cmd.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmd.Connection = cnnBDOpeCdx
            dapCdx.DeleteCommand = cmd

            dapCdx.Update(dasCdx, "tblCdx")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
        ' Writes the header insumo and quantity, then clears the form and reopens the group key.
        Grabar_PrmGpo()
        Proceso_cancelar()
        Inicializar_Orden()
        fraOrd.Visible = True
        txtGpo.Focus()
    End Sub
    ''' <summary>
    ''' Joins the X boxes into one key, e.g. "1" &amp; "00023" = "100023", and writes it with the
    ''' quantity to the OpeGpo row; an empty key is written as NULL and an unreadable quantity as 0.
    ''' </summary>
    Private Sub Grabar_PrmGpo()
        Try
            strClaveIns = txtTipInsX.Text.Trim() & txtInsX.Text.Trim()
        Catch ex As Exception
            strClaveIns = ""
        End Try
        Try
            decCan = CType(txtCanX.Text, Decimal)

        Catch ex As Exception
            decCan = 0
        End Try
        Try
            ' PreparaStr(decCan) converts the decimal to text with the current culture's decimal
            ' separator before quoting it.
            strGpo = "UPDATE OpeGpo SET OpeGpo_Ins = " & PreparaStr(strClaveIns) & ", OpeGpo_Can = " & PreparaStr(decCan) & " WHERE OpeGpo_Clave = " & PreparaStr(txtGpo.Text)
            dapGpo.UpdateCommand = New SqlCommand(strGpo, cnnBDOpe)
            strDatos = strGpo
            Actualiza_datos()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Executes the SQL text the caller left in strDatos, so strDatos must be set immediately
    ''' before the call; failures are reported through Err() and not rethrown.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err().Number & " " & Err().Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the lines of the group in txtGpo into a new DataSet, so row states start as Unchanged
    ''' and only edits made after this load are saved.
    ''' </summary>
    Private Sub Exhibe_Cdx()


        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwStk WHERE aGpo = " & PreparaStr(txtGpo.Text)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")


            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tblCdx").DefaultView()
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
        Botones_ImprimeModifica()

    End Sub

    Private Sub Botones_ImprimeModifica()

        ' Save needs at least one line; New is always available.
        If davCdx.Count > 0 Then
            GuardarToolStripButton.Enabled = True
            NuevoToolStripButton.Enabled = True
        Else
            GuardarToolStripButton.Enabled = False
            NuevoToolStripButton.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Clears and refills the existing dasCdx with the lines of key "000", giving the grid its
    ''' columns before a group is open; any rows stored under "000" would appear here.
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
            davCdx = New DataView()
            davCdx = dasCdx.Tables("tblCdx").DefaultView()


            grdCdx.DataSource = davCdx

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the six-character key from the type and code boxes, reads the description from
    ''' ordinal 1 and the unit from ordinal 2, and on a miss clears the labels and the quantity box.
    ''' </summary>
    Private Sub Leer_Ins()
        strClaveIns = txtTipIns.Text & txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read() Then
                    Try
                        lblIns.Text = darIns.GetString(1).Trim()
                    Catch ex As Exception
                        lblIns.Text = ""
                    End Try
                    Try
                        lblUni.Text = darIns.GetString(2).Trim()
                    Catch ex As Exception
                        lblUni.Text = ""
                    End Try
                    bolExisteIns = True

                Else
                    lblIns.Text = ""
                    txtCan.Text = ""
                    lblUni.Text = ""


                End If
            Else
                lblIns.Text = ""
                txtCan.Text = ""
                lblUni.Text = ""

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If Not darIns Is Nothing Then
                If darIns IsNot Nothing Then darIns.Close()
            End If
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the type and code boxes fires their TextChanged handlers, but with empty text the
    ''' MaxLength test fails so no lookup runs; only the type and code boxes end up enabled.
    ''' </summary>
    Private Sub Inicializar_Insumo()
        decPes = 0
        txtTipIns.Enabled = True
        txtIns.Enabled = True
        txtCan.Enabled = True
        txtPes.Enabled = True
        txtTipInsX.Enabled = True
        txtInsX.Enabled = True
        txtCanX.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        txtCan.Text = ""
        txtPes.Text = ""
        lblIns.Text = ""
        lblUni.Text = ""
        txtCan.Enabled = False
        txtPes.Enabled = False
        txtTipInsX.Enabled = False
        txtInsX.Enabled = False
        txtCanX.Enabled = False
    End Sub
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor

    End Sub

    ''' <summary>
    ''' Clears text and errors, resets the insumo boxes, locks type and code, and sets the toolbar
    ''' from the current davCdx row count.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        Inicializar_Insumo()
        ActivarInactivar_Insumo(False)
        Inicializa_Registro()

    End Sub
    ''' <summary>
    ''' Only type and code follow bolValor; quantity, weight and the X boxes are always disabled
    ''' here and open later through the lookups or a grid click.
    ''' </summary>
    Private Sub Inicializar_Orden()
        ActivarInactivar_Insumo(True)
        Inicializa_Registro()
        fraOrd.Visible = True

        txtGpo.Focus()
    End Sub
    Private Sub Inicializa_Registro()
        ActivarInactivar_BotonesInsumo(False)
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
    End Sub

    Private Sub Inicializar_camposTxt()
        txtGpo.Text = ""
        lblGpo.Text = ""
        lblReg.Text = ""
        chkPes.Checked = False

        ErrorProv.SetError(txtGpo, "")
        ErrorProv.SetError(txtTipIns, "")
        ErrorProv.SetError(txtIns, "")
        ErrorProv.SetError(txtCan, "")

        bolNuevoCdx = True
    End Sub

    Private Sub ActivarInactivar_Insumo(ByVal bolValor As Boolean)
        txtTipIns.Enabled = bolValor
        txtIns.Enabled = bolValor
        txtCan.Enabled = False

        txtPes.Enabled = False

        txtTipInsX.Enabled = False
        txtInsX.Enabled = False
        txtCanX.Enabled = False

    End Sub
    Private Sub ActivarInactivar_BotonesInsumo(ByVal bolValor As Boolean)

        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor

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
    ''' A blank or whitespace value becomes the unquoted word NULL; otherwise single quotes are
    ''' doubled and the trimmed text is wrapped in quotes, e.g. " a'b " becomes "'a''b'".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Exhibe_mensaje()
        ' Case 1 stores the Yes/No answer in Respuesta for the caller to read; case 2 only
        ' informs.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    Private Sub Carga_controles()
        ' Slot numbers match intJ in Autoriza_Opciones, which pairs each slot with a position in
        ' modOpciones.
        ctrlMenu(1) = mnuAltAlm
        ctrlMenu(2) = mnuAltIns
        ctrlMenu(3) = mnuAltGpo

    End Sub
    Private Sub Autoriza_Opciones()
        ' Slot 1 reads position 5 of modOpciones, slot 2 position 4 and slot 3 position 6.
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 5
                    Autoriza_opcion()
                Case 2
                    intAut = 4
                    Autoriza_opcion()
                Case 3
                    intAut = 6
                    Autoriza_opcion()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Relies on intJ and intAut being set by the loop in Autoriza_Opciones; a "1" at that position
    ''' enables the menu item, anything else disables it.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub mnuAltIns3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltIns3.Click
        If Mid(modVecCom, 47, 1) = "1" Then
            Dim frmAltInsC As New frmAnr_AltaInsMpCto
            frmAltInsC.ShowDialog()
        Else
            Dim frmAltInsF As New frmAnr_AltaInsMp
            frmAltInsF.ShowDialog()
        End If
        fraOrd.Visible = False
        txtTipInsX.Focus()
    End Sub

    ''' <summary>
    ''' Same group selection as mnuConGpo_Click through a separate dialog instance, except that the
    ''' X boxes keep whatever state Exhibe_Grupo left them in.
    ''' </summary>
    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        frmConAgr.ShowDialog()
        If modClaveGpo = "" Then
            fraOrd.Visible = True
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Leer_Grupo()
            ErrorProv.SetError(txtGpo, "")
            Exhibe_Grupo()
            txtGpo.Enabled = False
            fraOrd.Visible = False
            txtTipIns.Focus()
        End If
        Cursor.Current = Cursors.Default
        ' These two lines run only when no group was chosen, so fraOrd stays hidden when a group
        ' was loaded.
        If modClaveGpo = "" Then
            fraOrd.Visible = True
            txtGpo.Focus()
        End If
    End Sub

    Private Sub ParametrosToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametrosToolStripButton1.Click
        frmPrm.ShowDialog()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' Grabar_Stk already resets the form; the extra reset here also clears the X boxes, and in
        ' mintSta mode 1 the form closes after saving.
        Grabar_Stk()
        Proceso_cancelar()
        txtGpo.Enabled = True
        txtGpo.Text = ""
        fraOrd.Visible = True
        txtTipInsX.Text = ""
        txtInsX.Text = ""
        txtCanX.Text = ""
        If mintSta = 1 Then
            Close()
        Else
            txtGpo.Focus()
        End If
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' Discards unsaved grid edits by reloading the empty format and reopens the group key.
        Proceso_cancelar()
        txtGpo.Enabled = True
        txtGpo.Text = ""
        fraOrd.Visible = True
        txtTipInsX.Text = ""
        txtInsX.Text = ""
        txtCanX.Text = ""
        txtGpo.Focus()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRei = ""
        modRep = 28
        ' With no group open, every stock line is loaded for the report, ordered by aDgp when
        ' chkOrd is checked and by aGpo otherwise; with a group open the grid's own view is
        ' printed, including unsaved edits and without deleted rows.
        If txtGpo.Text = "" Then
            If chkOrd.Checked Then
                strCdxIns = "SELECT * FROM vwStk ORDER BY aDgp"
            Else
                strCdxIns = "SELECT * FROM vwStk ORDER BY aGpo"
            End If

            Leer_CdxIns()
            modDataView = davCdxIns
        Else
            modDataView = davCdx
        End If
        frmImp.ShowDialog()
        If txtGpo.Text = "" Then
            fraOrd.Visible = True
            txtGpo.Focus()
        Else
            fraOrd.Visible = False
            txtTipIns.Focus()
        End If
        txtTipInsX.Text = ""
        txtInsX.Text = ""
        txtCanX.Text = ""
        Cursor.Current = Cursors.Default


        ' Registra Actividad en el log de seguridad
        strTipo = "R"
        ' The group key and name are blank in the log text when the report covered all groups.
        strActividad = "Reporte: Agrupamiento " & txtGpo.Text & "  " & lblGpo.Text.Trim
        Call Registra_seguridad()
        ' Termina Registro de actividad en el log de seguridad

    End Sub
End Class
