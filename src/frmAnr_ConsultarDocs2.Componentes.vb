Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmAnr_ConsultarDocs2
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnr_ConsultarDocs2))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblPrv = New System.Windows.Forms.Label
        Me.lblAlm = New System.Windows.Forms.Label
        Me.chkIva = New System.Windows.Forms.CheckBox
        Me.radD = New System.Windows.Forms.RadioButton
        Me.radP = New System.Windows.Forms.RadioButton
        Me.lblIva = New System.Windows.Forms.Label
        Me.lblPorIva = New System.Windows.Forms.Label
        Me.lblDom = New System.Windows.Forms.Label
        Me.lblCiu = New System.Windows.Forms.Label
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.InsumoX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.NombreX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.CantidadX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.UnidadX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.UnitarioX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.ExtensionX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.TablaIvaX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.txtAlm = New System.Windows.Forms.Label
        Me.txtFac = New System.Windows.Forms.Label
        Me.txtPrv = New System.Windows.Forms.Label
        Me.txtTabIva = New System.Windows.Forms.Label
        Me.txtTca = New System.Windows.Forms.Label
        Me.cmbTip = New System.Windows.Forms.Label
        Me.txtPed = New System.Windows.Forms.Label
        Me.txtAdu = New System.Windows.Forms.Label
        Me.dtpFec = New System.Windows.Forms.Label
        Me.dtpFei = New System.Windows.Forms.Label
        Me.txtIva = New System.Windows.Forms.Label
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtFactura = New System.Windows.Forms.TextBox
        Me.lblPol = New System.Windows.Forms.Label
        Me.lblAld = New System.Windows.Forms.Label
        Me.lblAldDes = New System.Windows.Forms.Label
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbEti = New System.Windows.Forms.ComboBox
        Me.lblEti = New System.Windows.Forms.Label
        Me.dtpFecCad = New System.Windows.Forms.Label
        Me.cmnuAlm = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.mnuAltAlm = New System.Windows.Forms.MenuItem
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.mnuAltIva = New System.Windows.Forms.MenuItem
        Me.cmnuCom = New System.Windows.Forms.ContextMenu
        Me.mnuConCom = New System.Windows.Forms.MenuItem
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu
        Me.mncPrv = New System.Windows.Forms.MenuItem
        Me.mnuAltPrv = New System.Windows.Forms.MenuItem
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.picTipDoc = New System.Windows.Forms.PictureBox
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblAlmDes = New System.Windows.Forms.Label
        Me.lblImporteTexto = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.fraMon = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblTot = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblSub = New System.Windows.Forms.Label
        Me.lblMon = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.grdDoc = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.FechaX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.FacturaX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.TipoX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.NumeroX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.NombreProveedorX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.SubtotalX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.IvaX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.TotalX = New Global.JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.CalcularToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.EtiquetasToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picTipDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMon.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "")
        Me.imlToolBar.Images.SetKeyName(13, "")
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "")
        Me.imlToolBar.Images.SetKeyName(17, "LABELS.ICO")
        Me.imlToolBar.Images.SetKeyName(18, "SierraCBB.jpg")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'lblPrv
        '
        Me.lblPrv.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv.Location = New System.Drawing.Point(128, 42)
        Me.lblPrv.Name = "lblPrv"
        Me.lblPrv.Size = New System.Drawing.Size(320, 20)
        Me.lblPrv.TabIndex = 19
        Me.lblPrv.Text = "PROVEEDOR EJEMPLO"
        Me.lblPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPrv, "Nombre ")
        '
        'lblAlm
        '
        Me.lblAlm.ForeColor = System.Drawing.Color.DimGray
        Me.lblAlm.Location = New System.Drawing.Point(120, 16)
        Me.lblAlm.Name = "lblAlm"
        Me.lblAlm.Size = New System.Drawing.Size(200, 20)
        Me.lblAlm.TabIndex = 15
        Me.lblAlm.Text = "almacen"
        Me.lblAlm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAlm, "Nombre del almacen")
        '
        'chkIva
        '
        Me.chkIva.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkIva.Location = New System.Drawing.Point(538, 40)
        Me.chkIva.Name = "chkIva"
        Me.chkIva.Size = New System.Drawing.Size(16, 32)
        Me.chkIva.TabIndex = 40
        Me.chkIva.TabStop = False
        Me.chkIva.Text = "S"
        Me.ToolTip1.SetToolTip(Me.chkIva, "Calcular el iva de acuerdo a la tabla asignada al insumo")
        '
        'radD
        '
        Me.radD.Location = New System.Drawing.Point(8, 28)
        Me.radD.Name = "radD"
        Me.radD.Size = New System.Drawing.Size(32, 16)
        Me.radD.TabIndex = 1
        Me.radD.Text = "D"
        Me.ToolTip1.SetToolTip(Me.radD, "D¢lares")
        '
        'radP
        '
        Me.radP.Checked = True
        Me.radP.Location = New System.Drawing.Point(8, 11)
        Me.radP.Name = "radP"
        Me.radP.Size = New System.Drawing.Size(32, 16)
        Me.radP.TabIndex = 0
        Me.radP.TabStop = True
        Me.radP.Text = "P"
        Me.ToolTip1.SetToolTip(Me.radP, "Pesos")
        '
        'lblIva
        '
        Me.lblIva.ForeColor = System.Drawing.Color.DimGray
        Me.lblIva.Location = New System.Drawing.Point(576, 56)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(48, 20)
        Me.lblIva.TabIndex = 41
        Me.lblIva.Text = "16.0"
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'lblPorIva
        '
        Me.lblPorIva.Location = New System.Drawing.Point(32, 36)
        Me.lblPorIva.Name = "lblPorIva"
        Me.lblPorIva.Size = New System.Drawing.Size(48, 20)
        Me.lblPorIva.TabIndex = 38
        Me.lblPorIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPorIva, "Porcentaje de iva")
        '
        'lblDom
        '
        Me.lblDom.ForeColor = System.Drawing.Color.DimGray
        Me.lblDom.Location = New System.Drawing.Point(125, 58)
        Me.lblDom.Name = "lblDom"
        Me.lblDom.Size = New System.Drawing.Size(320, 20)
        Me.lblDom.TabIndex = 61
        Me.lblDom.Text = "DIRECCION"
        Me.lblDom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDom, "Domicilio")
        '
        'lblCiu
        '
        Me.lblCiu.ForeColor = System.Drawing.Color.DimGray
        Me.lblCiu.Location = New System.Drawing.Point(128, 74)
        Me.lblCiu.Name = "lblCiu"
        Me.lblCiu.Size = New System.Drawing.Size(320, 20)
        Me.lblCiu.TabIndex = 62
        Me.lblCiu.Text = "MEXICALI"
        Me.lblCiu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiu, "Ciudad")
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 120)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(792, 222)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.InsumoX, Me.NombreX, Me.CantidadX, Me.UnidadX, Me.UnitarioX, Me.ExtensionX, Me.TablaIvaX})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblCdxIns"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'InsumoX
        '
        Me.InsumoX.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.InsumoX.Format = ""
        Me.InsumoX.FormatInfo = Nothing
        Me.InsumoX.HeaderText = "Insumo"
        Me.InsumoX.MappingName = "aIns"
        Me.InsumoX.NullText = ""
        Me.InsumoX.ReadOnly = True
        Me.InsumoX.Width = 50
        '
        'NombreX
        '
        Me.NombreX.Format = ""
        Me.NombreX.FormatInfo = Nothing
        Me.NombreX.HeaderText = "Descripción del insumo"
        Me.NombreX.MappingName = "aTxt"
        Me.NombreX.NullText = ""
        Me.NombreX.ReadOnly = True
        Me.NombreX.Width = 323
        '
        'CantidadX
        '
        Me.CantidadX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CantidadX.Format = "##0.0000"
        Me.CantidadX.FormatInfo = Nothing
        Me.CantidadX.HeaderText = "Cantidad  ."
        Me.CantidadX.MappingName = "aCan"
        Me.CantidadX.NullText = ""
        Me.CantidadX.ReadOnly = True
        Me.CantidadX.Width = 105
        '
        'UnidadX
        '
        Me.UnidadX.Format = ""
        Me.UnidadX.FormatInfo = Nothing
        Me.UnidadX.HeaderText = " Unidad"
        Me.UnidadX.MappingName = "aUco"
        Me.UnidadX.NullText = ""
        Me.UnidadX.ReadOnly = True
        Me.UnidadX.Width = 64
        '
        'UnitarioX
        '
        Me.UnitarioX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.UnitarioX.Format = "#,##0.0000"
        Me.UnitarioX.FormatInfo = Nothing
        Me.UnitarioX.HeaderText = "Unitario  ."
        Me.UnitarioX.MappingName = "aUni"
        Me.UnitarioX.NullText = ""
        Me.UnitarioX.ReadOnly = True
        Me.UnitarioX.Width = 105
        '
        'ExtensionX
        '
        Me.ExtensionX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExtensionX.Format = "#,##0.0000"
        Me.ExtensionX.FormatInfo = Nothing
        Me.ExtensionX.HeaderText = "Extensión  ."
        Me.ExtensionX.MappingName = "aExt"
        Me.ExtensionX.NullText = ""
        Me.ExtensionX.ReadOnly = True
        Me.ExtensionX.Width = 105
        '
        'TablaIvaX
        '
        Me.TablaIvaX.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TablaIvaX.Format = ""
        Me.TablaIvaX.FormatInfo = Nothing
        Me.TablaIvaX.HeaderText = "I"
        Me.TablaIvaX.MappingName = "aTiv"
        Me.TablaIvaX.NullText = ""
        Me.TablaIvaX.ReadOnly = True
        Me.TablaIvaX.Width = 24
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(16, 348)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 98
        Me.lblReg.Text = "1"
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "N£mero de registros")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(336, 304)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 99
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operaci¢n")
        '
        'txtAlm
        '
        Me.txtAlm.ForeColor = System.Drawing.Color.DimGray
        Me.txtAlm.Location = New System.Drawing.Point(72, 16)
        Me.txtAlm.Name = "txtAlm"
        Me.txtAlm.Size = New System.Drawing.Size(32, 20)
        Me.txtAlm.TabIndex = 65
        Me.txtAlm.Text = "001"
        Me.txtAlm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtAlm, "Almacen")
        '
        'txtFac
        '
        Me.txtFac.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFac.ForeColor = System.Drawing.Color.Blue
        Me.txtFac.Location = New System.Drawing.Point(680, 10)
        Me.txtFac.Name = "txtFac"
        Me.txtFac.Size = New System.Drawing.Size(120, 20)
        Me.txtFac.TabIndex = 66
        Me.txtFac.Text = "00000000"
        Me.txtFac.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtFac, "Factura")
        '
        'txtPrv
        '
        Me.txtPrv.ForeColor = System.Drawing.Color.DimGray
        Me.txtPrv.Location = New System.Drawing.Point(72, 40)
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(40, 20)
        Me.txtPrv.TabIndex = 67
        Me.txtPrv.Text = "1234"
        Me.txtPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Proveedor")
        '
        'txtTabIva
        '
        Me.txtTabIva.ForeColor = System.Drawing.Color.DimGray
        Me.txtTabIva.Location = New System.Drawing.Point(560, 56)
        Me.txtTabIva.Name = "txtTabIva"
        Me.txtTabIva.Size = New System.Drawing.Size(16, 20)
        Me.txtTabIva.TabIndex = 68
        Me.txtTabIva.Text = "1"
        Me.txtTabIva.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtTabIva, "Tabla de iva")
        '
        'txtTca
        '
        Me.txtTca.ForeColor = System.Drawing.Color.DimGray
        Me.txtTca.Location = New System.Drawing.Point(640, 56)
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(72, 20)
        Me.txtTca.TabIndex = 69
        Me.txtTca.Text = "1.00"
        Me.txtTca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtTca, "Tipo de cambio")
        '
        'cmbTip
        '
        Me.cmbTip.ForeColor = System.Drawing.Color.DimGray
        Me.cmbTip.Location = New System.Drawing.Point(712, 56)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(88, 20)
        Me.cmbTip.TabIndex = 70
        Me.cmbTip.Text = "Tipo"
        Me.cmbTip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de documento")
        '
        'txtPed
        '
        Me.txtPed.ForeColor = System.Drawing.Color.DimGray
        Me.txtPed.Location = New System.Drawing.Point(480, 96)
        Me.txtPed.Name = "txtPed"
        Me.txtPed.Size = New System.Drawing.Size(112, 20)
        Me.txtPed.TabIndex = 71
        Me.txtPed.Text = "1234"
        Me.txtPed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtPed, "Pedimento de importaci¢n")
        '
        'txtAdu
        '
        Me.txtAdu.ForeColor = System.Drawing.Color.DimGray
        Me.txtAdu.Location = New System.Drawing.Point(680, 96)
        Me.txtAdu.Name = "txtAdu"
        Me.txtAdu.Size = New System.Drawing.Size(120, 20)
        Me.txtAdu.TabIndex = 72
        Me.txtAdu.Text = "Aduana"
        Me.txtAdu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtAdu, "Aduana de importaci¢n")
        '
        'dtpFec
        '
        Me.dtpFec.ForeColor = System.Drawing.Color.DimGray
        Me.dtpFec.Location = New System.Drawing.Point(368, 16)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 73
        Me.dtpFec.Text = "28/02/2025"
        Me.dtpFec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de vigencia. ")
        '
        'dtpFei
        '
        Me.dtpFei.ForeColor = System.Drawing.Color.DimGray
        Me.dtpFei.Location = New System.Drawing.Point(592, 96)
        Me.dtpFei.Name = "dtpFei"
        Me.dtpFei.Size = New System.Drawing.Size(88, 20)
        Me.dtpFei.TabIndex = 74
        Me.dtpFei.Text = "15/02/2025"
        Me.dtpFei.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.dtpFei, "Fecha de impotaci¢n.")
        '
        'txtIva
        '
        Me.txtIva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIva.Location = New System.Drawing.Point(104, 36)
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Size = New System.Drawing.Size(80, 20)
        Me.txtIva.TabIndex = 100
        Me.txtIva.Text = "1.00"
        Me.txtIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtIva, "Iva")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(126, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "B?lsqueda por nombre")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 16)
        Me.Label13.TabIndex = 72
        Me.Label13.Text = "Documento"
        Me.ToolTip1.SetToolTip(Me.Label13, "Tipo de documento")
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Items.AddRange(New Object() {"Compra", "Entrada", "Nota crédito", "Factura", "Salida", "Devolución", "Traspaso S", "Traspaso E", "Venta", "Ana Rend S", "Ana Rend E", "Nota venta", "Prog prod S", "Prog prod E", "Todos"})
        Me.cmbTipo.Location = New System.Drawing.Point(8, 24)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(96, 21)
        Me.cmbTipo.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbTipo, "Tipo de documento")
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Folio"
        Me.ToolTip1.SetToolTip(Me.Label21, "B£squeda por n£mero de factura")
        '
        'txtFactura
        '
        Me.txtFactura.Location = New System.Drawing.Point(8, 24)
        Me.txtFactura.MaxLength = 60
        Me.txtFactura.Name = "txtFactura"
        Me.txtFactura.Size = New System.Drawing.Size(64, 20)
        Me.txtFactura.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtFactura, "N£mero de documento")
        '
        'lblPol
        '
        Me.lblPol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPol.Location = New System.Drawing.Point(128, 372)
        Me.lblPol.Name = "lblPol"
        Me.lblPol.Size = New System.Drawing.Size(128, 16)
        Me.lblPol.TabIndex = 101
        Me.ToolTip1.SetToolTip(Me.lblPol, "P¢liza")
        '
        'lblAld
        '
        Me.lblAld.ForeColor = System.Drawing.Color.DimGray
        Me.lblAld.Location = New System.Drawing.Point(72, 96)
        Me.lblAld.Name = "lblAld"
        Me.lblAld.Size = New System.Drawing.Size(32, 20)
        Me.lblAld.TabIndex = 102
        Me.lblAld.Text = "002"
        Me.lblAld.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAld, "Almacen destino")
        Me.lblAld.Visible = False
        '
        'lblAldDes
        '
        Me.lblAldDes.ForeColor = System.Drawing.Color.DimGray
        Me.lblAldDes.Location = New System.Drawing.Point(120, 96)
        Me.lblAldDes.Name = "lblAldDes"
        Me.lblAldDes.Size = New System.Drawing.Size(192, 20)
        Me.lblAldDes.TabIndex = 103
        Me.lblAldDes.Text = "almacen"
        Me.lblAldDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAldDes, "Nombre del almacen destino")
        Me.lblAldDes.Visible = False
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(822, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 16)
        Me.Label2.TabIndex = 167
        Me.Label2.Text = "Etiq"
        Me.ToolTip1.SetToolTip(Me.Label2, "Etiquetas por línea")
        '
        'cmbEti
        '
        Me.cmbEti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEti.Items.AddRange(New Object() {"1", "2"})
        Me.cmbEti.Location = New System.Drawing.Point(5, 25)
        Me.cmbEti.Name = "cmbEti"
        Me.cmbEti.Size = New System.Drawing.Size(35, 21)
        Me.cmbEti.TabIndex = 166
        Me.ToolTip1.SetToolTip(Me.cmbEti, "Etiquetas por línea")
        '
        'lblEti
        '
        Me.lblEti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEti.Location = New System.Drawing.Point(54, 348)
        Me.lblEti.Name = "lblEti"
        Me.lblEti.Size = New System.Drawing.Size(39, 16)
        Me.lblEti.TabIndex = 182
        Me.lblEti.Text = "1"
        Me.lblEti.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblEti, "Número de etiquetas")
        '
        'dtpFecCad
        '
        Me.dtpFecCad.ForeColor = System.Drawing.Color.DimGray
        Me.dtpFecCad.Location = New System.Drawing.Point(388, 348)
        Me.dtpFecCad.Name = "dtpFecCad"
        Me.dtpFecCad.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecCad.TabIndex = 183
        Me.dtpFecCad.Text = "15/02/2025"
        Me.dtpFecCad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.dtpFecCad, "Fecha de vigencia. ")
        '
        'cmnuAlm
        '
        Me.cmnuAlm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAlm, Me.mnuAltAlm})
        '
        'mnuConAlm
        '
        Me.mnuConAlm.Index = 0
        Me.mnuConAlm.Text = "&Consultar almacenes"
        '
        'mnuAltAlm
        '
        Me.mnuAltAlm.Index = 1
        Me.mnuAltAlm.Text = "&Alta de almacenes"
        '
        'cmnuIva
        '
        Me.cmnuIva.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIva, Me.mnuAltIva})
        '
        'mnuConIva
        '
        Me.mnuConIva.Index = 0
        Me.mnuConIva.Text = "&Consultar tablas de iva"
        '
        'mnuAltIva
        '
        Me.mnuAltIva.Index = 1
        Me.mnuAltIva.Text = "&Alta de tablas de iva"
        '
        'cmnuCom
        '
        Me.cmnuCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCom})
        '
        'mnuConCom
        '
        Me.mnuConCom.Index = 0
        Me.mnuConCom.Text = "Consultar facturas de compra"
        '
        'cmnuPrv
        '
        Me.cmnuPrv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncPrv, Me.mnuAltPrv})
        '
        'mncPrv
        '
        Me.mncPrv.Index = 0
        Me.mncPrv.Text = "Consultar proveedores"
        '
        'mnuAltPrv
        '
        Me.mnuAltPrv.Index = 1
        Me.mnuAltPrv.Text = "&Alta de proveedores"
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PicLogo)
        Me.GroupBox1.Controls.Add(Me.dtpFecCad)
        Me.GroupBox1.Controls.Add(Me.lblEti)
        Me.GroupBox1.Controls.Add(Me.picTipDoc)
        Me.GroupBox1.Controls.Add(Me.lblMsg)
        Me.GroupBox1.Controls.Add(Me.lblAlmDes)
        Me.GroupBox1.Controls.Add(Me.lblAldDes)
        Me.GroupBox1.Controls.Add(Me.lblAld)
        Me.GroupBox1.Controls.Add(Me.lblPol)
        Me.GroupBox1.Controls.Add(Me.lblImporteTexto)
        Me.GroupBox1.Controls.Add(Me.dtpFei)
        Me.GroupBox1.Controls.Add(Me.dtpFec)
        Me.GroupBox1.Controls.Add(Me.txtAdu)
        Me.GroupBox1.Controls.Add(Me.txtPed)
        Me.GroupBox1.Controls.Add(Me.cmbTip)
        Me.GroupBox1.Controls.Add(Me.txtTca)
        Me.GroupBox1.Controls.Add(Me.txtTabIva)
        Me.GroupBox1.Controls.Add(Me.txtPrv)
        Me.GroupBox1.Controls.Add(Me.txtFac)
        Me.GroupBox1.Controls.Add(Me.txtAlm)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblAlm)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.lblIva)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.chkIva)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.fraMon)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.lblPrv)
        Me.GroupBox1.Controls.Add(Me.lblDom)
        Me.GroupBox1.Controls.Add(Me.lblCiu)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.lblReg)
        Me.GroupBox1.Controls.Add(Me.lblNomMes)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 215)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(808, 446)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'picTipDoc
        '
        Me.picTipDoc.Image = CType(resources.GetObject("picTipDoc.Image"), System.Drawing.Image)
        Me.picTipDoc.Location = New System.Drawing.Point(480, 6)
        Me.picTipDoc.Name = "picTipDoc"
        Me.picTipDoc.Size = New System.Drawing.Size(199, 28)
        Me.picTipDoc.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picTipDoc.TabIndex = 120
        Me.picTipDoc.TabStop = False
        Me.picTipDoc.WaitOnLoad = True
        '
        'lblMsg
        '
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(99, 348)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(228, 16)
        Me.lblMsg.TabIndex = 105
        Me.lblMsg.Text = "No se permite borrar este documento"
        Me.lblMsg.Visible = False
        '
        'lblAlmDes
        '
        Me.lblAlmDes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlmDes.Location = New System.Drawing.Point(8, 96)
        Me.lblAlmDes.Name = "lblAlmDes"
        Me.lblAlmDes.Size = New System.Drawing.Size(56, 16)
        Me.lblAlmDes.TabIndex = 104
        Me.lblAlmDes.Text = "Destino"
        Me.lblAlmDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAlmDes.Visible = False
        '
        'lblImporteTexto
        '
        Me.lblImporteTexto.ForeColor = System.Drawing.Color.DimGray
        Me.lblImporteTexto.Location = New System.Drawing.Point(128, 412)
        Me.lblImporteTexto.Name = "lblImporteTexto"
        Me.lblImporteTexto.Size = New System.Drawing.Size(448, 24)
        Me.lblImporteTexto.TabIndex = 100
        Me.lblImporteTexto.Text = "00/00 pesos"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Almacen"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(560, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Tabla de iva"
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.DimGray
        Me.Label15.Location = New System.Drawing.Point(624, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 20)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "%"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(640, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Tipo cambio"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraMon
        '
        Me.fraMon.Controls.Add(Me.radD)
        Me.fraMon.Controls.Add(Me.radP)
        Me.fraMon.Location = New System.Drawing.Point(480, 32)
        Me.fraMon.Name = "fraMon"
        Me.fraMon.Size = New System.Drawing.Size(48, 48)
        Me.fraMon.TabIndex = 5
        Me.fraMon.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(712, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Tipo"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(328, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 20)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Fecha"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Clave"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(480, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 16)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Pedimento"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(592, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Fecha"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(680, 80)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 16)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Aduana"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(120, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(336, 56)
        Me.Label18.TabIndex = 63
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblTot)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.lblSub)
        Me.GroupBox4.Controls.Add(Me.lblPorIva)
        Me.GroupBox4.Controls.Add(Me.lblMon)
        Me.GroupBox4.Controls.Add(Me.txtIva)
        Me.GroupBox4.Location = New System.Drawing.Point(584, 348)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(216, 88)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'lblTot
        '
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTot.Location = New System.Drawing.Point(104, 57)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(80, 20)
        Me.lblTot.TabIndex = 38
        Me.lblTot.Text = "1.00"
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 60)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 16)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Total"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 40)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(24, 16)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Iva"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Subtotal"
        '
        'lblSub
        '
        Me.lblSub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSub.Location = New System.Drawing.Point(104, 15)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(80, 20)
        Me.lblSub.TabIndex = 36
        Me.lblSub.Text = "1.00"
        Me.lblSub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMon
        '
        Me.lblMon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMon.Location = New System.Drawing.Point(40, 61)
        Me.lblMon.Name = "lblMon"
        Me.lblMon.Size = New System.Drawing.Size(48, 16)
        Me.lblMon.TabIndex = 36
        Me.lblMon.Text = "Pesos"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox9)
        Me.GroupBox2.Controls.Add(Me.GroupBox8)
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.grdDoc)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 47)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(808, 160)
        Me.GroupBox2.TabIndex = 100
        Me.GroupBox2.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label2)
        Me.GroupBox9.Controls.Add(Me.cmbEti)
        Me.GroupBox9.Location = New System.Drawing.Point(754, 8)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(46, 50)
        Me.GroupBox9.TabIndex = 168
        Me.GroupBox9.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label21)
        Me.GroupBox8.Controls.Add(Me.txtFactura)
        Me.GroupBox8.Location = New System.Drawing.Point(608, 56)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(80, 48)
        Me.GroupBox8.TabIndex = 74
        Me.GroupBox8.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox7.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Location = New System.Drawing.Point(608, 104)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(192, 48)
        Me.GroupBox7.TabIndex = 72
        Me.GroupBox7.TabStop = False
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 16)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "De fecha"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(96, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 70
        Me.Label17.Text = "A fecha"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.cmbTipo)
        Me.GroupBox6.Location = New System.Drawing.Point(688, 56)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(112, 48)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.txtNombre)
        Me.GroupBox5.Location = New System.Drawing.Point(608, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(140, 48)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(126, 16)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Búsqueda por nombre"
        '
        'grdDoc
        '
        Me.grdDoc.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDoc.CaptionForeColor = System.Drawing.Color.White
        Me.grdDoc.CaptionVisible = False
        Me.grdDoc.DataMember = ""
        Me.grdDoc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDoc.Location = New System.Drawing.Point(8, 8)
        Me.grdDoc.Name = "grdDoc"
        Me.grdDoc.ReadOnly = True
        Me.grdDoc.Size = New System.Drawing.Size(600, 144)
        Me.grdDoc.TabIndex = 0
        Me.grdDoc.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdDoc
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.FechaX, Me.FacturaX, Me.TipoX, Me.NumeroX, Me.NombreProveedorX, Me.SubtotalX, Me.IvaX, Me.TotalX})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "tabDoc"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'FechaX
        '
        Me.FechaX.Format = ""
        Me.FechaX.FormatInfo = Nothing
        Me.FechaX.HeaderText = "     Fecha"
        Me.FechaX.MappingName = "aFec"
        Me.FechaX.NullText = ""
        Me.FechaX.ReadOnly = True
        Me.FechaX.Width = 70
        '
        'FacturaX
        '
        Me.FacturaX.Format = ""
        Me.FacturaX.FormatInfo = Nothing
        Me.FacturaX.HeaderText = "   Factura"
        Me.FacturaX.MappingName = "aFac"
        Me.FacturaX.NullText = ""
        Me.FacturaX.ReadOnly = True
        Me.FacturaX.Width = 70
        '
        'TipoX
        '
        Me.TipoX.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TipoX.Format = ""
        Me.TipoX.FormatInfo = Nothing
        Me.TipoX.HeaderText = "M"
        Me.TipoX.MappingName = "aTip"
        Me.TipoX.NullText = ""
        Me.TipoX.ReadOnly = True
        Me.TipoX.Width = 30
        '
        'NumeroX
        '
        Me.NumeroX.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumeroX.Format = ""
        Me.NumeroX.FormatInfo = Nothing
        Me.NumeroX.HeaderText = "Clave"
        Me.NumeroX.MappingName = "aNum"
        Me.NumeroX.NullText = ""
        Me.NumeroX.ReadOnly = True
        Me.NumeroX.Width = 45
        '
        'NombreProveedorX
        '
        Me.NombreProveedorX.Format = ""
        Me.NombreProveedorX.FormatInfo = Nothing
        Me.NombreProveedorX.HeaderText = "Nombre del proveedor"
        Me.NombreProveedorX.MappingName = "aNom"
        Me.NombreProveedorX.NullText = ""
        Me.NombreProveedorX.ReadOnly = True
        Me.NombreProveedorX.Width = 438
        '
        'SubtotalX
        '
        Me.SubtotalX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SubtotalX.Format = "#,##0.00"
        Me.SubtotalX.FormatInfo = Nothing
        Me.SubtotalX.HeaderText = "SubTotal  ."
        Me.SubtotalX.MappingName = "aSub"
        Me.SubtotalX.NullText = ""
        Me.SubtotalX.ReadOnly = True
        Me.SubtotalX.Width = 105
        '
        'IvaX
        '
        Me.IvaX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.IvaX.Format = "#,##0.00"
        Me.IvaX.FormatInfo = Nothing
        Me.IvaX.HeaderText = "Iva  ."
        Me.IvaX.MappingName = "aIva"
        Me.IvaX.NullText = ""
        Me.IvaX.ReadOnly = True
        Me.IvaX.Width = 105
        '
        'TotalX
        '
        Me.TotalX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalX.Format = "#,##0.00"
        Me.TotalX.FormatInfo = Nothing
        Me.TotalX.HeaderText = "Total  ."
        Me.TotalX.MappingName = "aTot"
        Me.TotalX.NullText = ""
        Me.TotalX.ReadOnly = True
        Me.TotalX.Width = 105
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(9, 207)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(808, 8)
        Me.GroupBox3.TabIndex = 101
        Me.GroupBox3.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.BorrarToolStripButton, Me.ImprimirToolStripButton, Me.InsertarToolStripButton, Me.ToolStripSeparator2, Me.CalcularToolStripButton1, Me.EtiquetasToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(822, 44)
        Me.ToolStrip1.TabIndex = 181
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'BorrarToolStripButton
        '
        Me.BorrarToolStripButton.Image = CType(resources.GetObject("BorrarToolStripButton.Image"), System.Drawing.Image)
        Me.BorrarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BorrarToolStripButton.Name = "BorrarToolStripButton"
        Me.BorrarToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.BorrarToolStripButton.Text = "&Borrar"
        Me.BorrarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BorrarToolStripButton.ToolTipText = "Borrar"
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'InsertarToolStripButton
        '
        Me.InsertarToolStripButton.Image = CType(resources.GetObject("InsertarToolStripButton.Image"), System.Drawing.Image)
        Me.InsertarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InsertarToolStripButton.Name = "InsertarToolStripButton"
        Me.InsertarToolStripButton.Size = New System.Drawing.Size(50, 41)
        Me.InsertarToolStripButton.Text = "&Insertar"
        Me.InsertarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'CalcularToolStripButton1
        '
        Me.CalcularToolStripButton1.Image = CType(resources.GetObject("CalcularToolStripButton1.Image"), System.Drawing.Image)
        Me.CalcularToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CalcularToolStripButton1.Name = "CalcularToolStripButton1"
        Me.CalcularToolStripButton1.Size = New System.Drawing.Size(54, 41)
        Me.CalcularToolStripButton1.Text = "&Calcular"
        Me.CalcularToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'EtiquetasToolStripButton1
        '
        Me.EtiquetasToolStripButton1.Image = CType(resources.GetObject("EtiquetasToolStripButton1.Image"), System.Drawing.Image)
        Me.EtiquetasToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EtiquetasToolStripButton1.Name = "EtiquetasToolStripButton1"
        Me.EtiquetasToolStripButton1.Size = New System.Drawing.Size(59, 41)
        Me.EtiquetasToolStripButton1.Text = "&Etiquetas"
        Me.EtiquetasToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EtiquetasToolStripButton1.ToolTipText = "Imprimir etiquetas QrCode"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 414)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 184
        Me.PicLogo.TabStop = False
        '
        'frmAnr_ConsultarDocs2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(822, 668)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnr_ConsultarDocs2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Analisis de Rendimiento - Consultar Documentos"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.picTipDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMon.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
