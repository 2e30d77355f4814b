Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmAnr_PorPorcion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The objects the fields of this form name are created here, before the controls, as the
    ''' field initializers of frmAnr_aPorcion do. No control may be touched before
    ''' InitializeComponent returns.
    ''' </summary>
    Public Sub New()
        ' The connections are created with no connection string. The reading and saving methods
        ' assign modstrcnnBDOpe to each one just before opening it.
        claExhibeLogo = New claseExhibeLogo
        cnnBDOpe = New SqlConnection
        cnnBDOpeIns = New SqlConnection
        cnnBDOpeIns2 = New SqlConnection
        cnnBDOpeCli = New SqlConnection
        cnnBDOpeIfi = New SqlConnection
        cnnBDOpeFol = New SqlConnection
        cnnBDOpeCom = New SqlConnection
        cnnBDOpeMov = New SqlConnection
        cnnBDOpeDoc = New SqlConnection
        cnnBDOpeIni = New SqlConnection
        cnnBDOpeCiu = New SqlConnection
        cnnBDOpeCdx = New SqlConnection
        cnnBDOpeCdx3 = New SqlConnection
        cnnBDOpeCdxIns = New SqlConnection
        cnnBDOpePorIva = New SqlConnection
        claImpTxt = New claseImporteAtexto
        claCtoPrm = New claseCtoPrm
        dapCnt = New SqlDataAdapter
        dasCnt = New DataSet
        cmdCnt = New SqlCommand
        davCnt = New DataView
        dapCnt5 = New SqlDataAdapter
        dapTipPol = New SqlDataAdapter
        cmdTipPol = New SqlCommand
        dasTipPol = New DataSet
        dapIfi = New SqlDataAdapter
        cmdIfi = New SqlCommand
        dasIfi = New DataSet
        dapIns = New SqlDataAdapter
        cmdIns = New SqlCommand
        dasIns = New DataSet
        dapIns2 = New SqlDataAdapter
        cmdIns2 = New SqlCommand
        dasIns2 = New DataSet
        dapIni = New SqlDataAdapter
        dasIni = New DataSet
        cmdIni = New SqlCommand
        davIni = New DataView
        datIni = New DataTable
        dapMov = New SqlDataAdapter
        dasMov = New DataSet
        cmdMov = New SqlCommand
        davMov = New DataView
        datMov = New DataTable
        davCdx = New DataView
        dapCdx = New SqlDataAdapter
        dasCdx = New DataSet
        datCdx = New DataTable
        cmdCdx = New SqlCommand
        davCdxR = New DataView
        dapCdxR = New SqlDataAdapter
        dasCdxR = New DataSet
        datCdxR = New DataTable
        cmdCdxR = New SqlCommand
        davCdx2 = New DataView
        dapCdx2 = New SqlDataAdapter
        dasCdx2 = New DataSet
        datCdx2 = New DataTable
        cmdCdx2 = New SqlCommand
        davCdx3 = New DataView
        dapCdx3 = New SqlDataAdapter
        dasCdx3 = New DataSet
        datCdx3 = New DataTable
        cmdCdx3 = New SqlCommand
        davCdxIns = New DataView
        dapCdxIns = New SqlDataAdapter
        dasCdxIns = New DataSet
        datCdxIns = New DataTable
        cmdCdxIns = New SqlCommand
        dapAlm = New SqlDataAdapter
        cmdAlm = New SqlCommand
        dasAlm = New DataSet
        dapOc = New SqlDataAdapter
        dapDoc = New SqlDataAdapter
        cmdDoc = New SqlCommand
        dasDoc = New DataSet
        dapFol = New SqlDataAdapter
        cmdFol = New SqlCommand
        dasFol = New DataSet
        dapCompras = New SqlDataAdapter
        cmdCompras = New SqlCommand
        dasCompras = New DataSet
        dapCiudades = New SqlDataAdapter
        cmdCiudades = New SqlCommand
        cmdDatos = New SqlCommand
        cmdIva = New SqlCommand
        dasIva = New DataSet
        dapIva = New SqlDataAdapter
        cmdPorIva = New SqlCommand
        dasPorIva = New DataSet
        dapPorIva = New SqlDataAdapter
        dapProveedores = New SqlDataAdapter
        cmdProveedores = New SqlCommand
        dasProveedores = New DataSet
        dapSel = New SqlDataAdapter
        cmdSel = New SqlCommand
        dasSel = New DataSet
        datSel = New DataTable
        davSel = New DataView
        dapGpo = New SqlDataAdapter
        cmdGpo = New SqlCommand
        dasGpo = New DataSet
        datTabla = New DataTable
        ' ReDim with 10 gives indexes 0 through 10, so MsgErr and ctrlSel each hold eleven
        ' entries. intMax and strMax carry the same 10, as a number and as three-digit text.
        ReDim MsgErr(10)
        strZfac = "ZFACTURA"
        ReDim ctrlSel(10)
        intMax = 10
        strMax = "010"
        strNumCliente = "00000"
        cnnBDCnt = New SqlConnection
        cnnBDCnt2 = New SqlConnection
        cnnBDCntCdx = New SqlConnection
        cnnBDCntNomCta = New SqlConnection
        cnnBDCntfolio = New SqlConnection
        cmdNomCta = New SqlConnection
        strVac = ""
        dapCuenta = New SqlDataAdapter
        cmdCuenta = New SqlCommand
        dapPol = New SqlDataAdapter
        cmdPol = New SqlCommand
        dapNivInf = New SqlDataAdapter
        cmdNivInf = New SqlCommand
        ' The trailing space lets the procedure's arguments be appended straight onto this SQL
        ' text.
        strIncFolioCnt = "EXEC dbo.FolioCnt "
        cmdFolio = New SqlCommand
        ' strTipoMov and intTipMov hold the same movement type. The text form begins the document
        ' key that ValidaCampos and Proceso_Imprimir build, and the number selects the cmbTip
        ' entry when the form loads.
        strTipoMov = CStr(9)
        intTipMov = 9
        intMaxOpc = 2
        ' ctrlMenu gets indexes 0 through 2, which matches intMaxOpc.
        ReDim ctrlMenu(2)
        opfExplorador = New OpenFileDialog
        proProc = New Process
        strClaveCnt = "0001"
        claRegSeg = New claseRegistraSeguridad

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Releases the designer's component container only on an explicit dispose, then lets the base
    ''' form release the rest.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Runs once when the form loads. Module keys are cleared, error texts and the accounting
    ''' connection are prepared, and Exhibe_Parametros puts the default warehouse in txtAlm before
    ''' any control is locked or resized.
    ''' </summary>
    Private Sub frmCom_Compras_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modClaveAlm = ""
        modClaveIva = ""
        modClaveCli = ""
        modClaveIns = ""
        Msg_Error()
        Conexion_a_Contabilidad()
        Inicializar_Campos()
        Exhibe_Parametros()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        lblNomMes.Text = modNomMes
        ' Pads the month to two digits, so "3" becomes "03". The trimmed value must be at most two
        ' characters long, because StrDup rejects the negative count that a longer value would
        ' give.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        ' cmbTip needs at least ten items for index 9. It is then disabled, so every document this
        ' form saves uses movement type 9.
        cmbTip.SelectedIndex = intTipMov
        cmbTip.Enabled = False
        Proceso_LeerFolio()
        ' El insumo analizado, su peso y costo, el recuperable y los insumos resultantes se
        ' desbloquean paso a paso, a partir del almacén destino.
        txtAlm.Enabled = False
        txtTipIns.Enabled = False
        txtIns.Enabled = False
        txtTipInsX.Enabled = False
        txtInsX.Enabled = False
        txtCanX.Enabled = False
        txtUniX.Enabled = False
        txtRec.Enabled = False
        Carga_controles()
        Autoriza_Opciones()
        strAgr = "0"
        mTipPolT = "PT"
        ' Policy-type validation runs only when staCnx is "1" and position 89 of modVecCom is not
        ' "1".
        If staCnx = "1" Then
            If Mid(modVecCom, 89, 1) <> "1" Then
                Validar_TipoDePoliza()
            End If
        End If
        ' mMesAud holds one character per month, read at the month number of the chosen date. For
        ' example, a March date reads character 3. This only warns and does not stop the form from
        ' loading.
        If Mid(mMesAud, dtpFec.Value.Month, 1) = "1" Then
            Beep()
            MessageBox.Show("AVISO: El mes está auditado.  " & vbCr & "No se permite registrar movimientos.", "Mes auditado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Dim objRes As New claseResizeForm

        ' redimensionar la ventana . --------------------------------------
        objRes.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid works on the shared mGrd field, so mGrd is set to each grid just before its
        ' call.
        mGrd = grdCdx
        objRes.ResizeGrid()
        mGrd = grdCdx2
        objRes.ResizeGrid()
        '------------------------------------------------------------------

        Me.CenterToScreen()

        Dim Logo As New claseLogoSierra
        Logo.clase_ExhibeLogo()

        ' A logo or icon that cannot be loaded is ignored, so the form still opens without it.
        Try
            PicLogo.Image = Logo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = Logo.clase_icon
        Catch ex As Exception
        End Try

        ' Focus ends on the destination warehouse, replacing the focus set earlier by
        ' Exhibe_Parametros and Proceso_LeerFolio.
        txtAld.Focus()
    End Sub

    Private Sub Eliminar_InsumosCero()
        ' Borra del grid los insumos con cantidad cero (salvo el comentario modComent). Cada
        ' vuelta empieza de nuevo en el renglón 0 y termina en el primer borrado.
        Cursor.Current = Cursors.WaitCursor
        ' The Do loop stops only when a full For pass deletes nothing, since only then does For
        ' leave intI equal to Count. With three rows where row 1 is zero, the first pass deletes
        ' at index 1 and exits. The second pass scans indexes 0 and 1, finds nothing, and ends
        ' with intI at 2, which equals Count. An empty view never enters the loop.
        intI = 0
        Do Until intI = davCdx.Count
            For intI = 0 To davCdx.Count - 1
                Try
                    ' An unreadable quantity counts as zero, so that row is deleted unless it is
                    ' the comment line.
                    decCan = davCdx.Item(intI).Item("aCan")
                Catch ex As Exception
                    decCan = 0
                End Try
                If decCan = 0 Then
                    Try
                        strIns = davCdx.Item(intI).Item("aIns")
                    Catch ex As Exception
                        strIns = ""
                    End Try
                    If strIns <> modComent Then
                        davCdx.Delete(intI)
                        Exit For
                    End If
                End If
            Next
        Loop
        Beep()
        ' The totals and the print check are recomputed because rows may have been removed.
        Calcula_total()
        Calcula_TotalExt()
        Verificar_Impresion()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Proceso_Imprimir()
        Cursor.Current = Cursors.WaitCursor
        If ValidaCampos() Then
            ' Nothing below runs when ValidaCampos rejects the fields. When it passes, strClave
            ' has already been rebuilt for Proceso_Grabar.
            modAlo = txtAlm.Text
            modAld = txtAld.Text
            modAloDes = lblAlm.Text.Trim
            modAldDes = lblAld.Text.Trim
            ' Se graba antes de reunir los datos del reporte, que muestra el rendimiento grabado.
            Proceso_Grabar()
            modMoneda = "PESOS"
            modDecIva = decTotIva
            modStaRei = ""
            ' Clave del documento de entrada: tipo de movimiento, origen, destino y folio.
            strClave = strTipoMov & txtAlm.Text.Trim & txtAld.Text.Trim & txtFac.Text.Trim
            'Traspaso al paso de las tablas de impresion
            modDataView = davCdx
            modClavePol = strClavePol
            modMsgTra = ""
            modInsumoX = txtTipInsX.Text & txtInsX.Text
            modDescX = lblInsX.Text
            ' CDec throws on non-numeric text, so every label and box read here must already hold
            ' a number.
            modCantX = CDec(txtCanX.Text)
            modUnidX = lblUniX.Text
            modUnitarioX = CDec(txtUniX.Text)
            modTotalX = CDec(lblExtX.Text)
            modCantY = CDec(txtRec.Text)
            modCantY2 = CDec(lblMer.Text)
            modPorcMer = CDec(lblPorMer.Text)
            ' The recovered percentage is the complement of the waste percentage. For example, a
            ' waste of 12.5 gives 87.5.
            Try
                modPorcRec = 100 - CDec(lblPorMer.Text)
            Catch ex As Exception
                modPorcRec = 100
                modPorcMer = 0
            End Try
            modUnitarioY = CDec(lblUniY.Text)
            modTotalY = CDec(lblExtY.Text)
            modFol = txtFac.Text
            modFecImp = dtpFec.Value.ToShortDateString
            mFolio = txtFac.Text.Trim
            mTipo = "1" ' rendimiento por porción.
            ' The date is formatted explicitly, so the text does not depend on the regional
            ' settings.
            mFec = Format(dtpFec.Value.Date, "yyyy-MM-dd").ToString
            mInsumo = txtTipInsX.Text & txtInsX.Text & " " & lblInsX.Text
            mRep = 0
            modRep = 5
            ' ShowDialog blocks until the report window closes. The module fields set above are
            ' its inputs, and finalizing and resetting happen only afterwards.
            Dim frmAnr_ImpRep As New frmAnr_ImpReportes
            frmAnr_ImpRep.ShowDialog()
            Finalizar_grabar()
            Inicializar_Totales()
            Cursor.Current = Cursors.Default
            ' El siguiente folio se lee después de grabar.
            Proceso_LeerFolio()
            ' Reloads the grid with the all-zero key, which empties it for the next document and
            ' resets strClave.
            Carga_FormatoCdx()
            txtAlm.Enabled = False
            txtAld.Enabled = True
            Limpiar_campos()
            txtAld.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Leer_Folio supplies the last folio in intFolio, which is increased by one and padded to
    ''' eight digits. For example, 41 becomes "00000042". A folio longer than eight digits makes the
    ''' StrDup count negative.
    ''' </summary>
    Private Sub Proceso_LeerFolio()
        ' Cargar el valor del folio: el último (OpeFol) más uno, a 8 dígitos.
        Leer_Folio()
        intFolio = intFolio + 1
        strFolio = StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString
        ' The box is enabled only while the text is assigned and is then locked again, so the
        ' folio cannot be edited by hand.
        txtFac.Enabled = True
        txtFac.Text = strFolio
        txtFac.Enabled = False
        txtAlm.Focus()
    End Sub

End Class
