Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Partial Public Class frmAnr_PorPeso
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnr_PorPeso))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.txtCan = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.mnuAltIns = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuConGpo = New System.Windows.Forms.MenuItem
        Me.txtTipIns = New System.Windows.Forms.TextBox
        Me.lblIns = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblUni = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.txtAlm = New System.Windows.Forms.TextBox
        Me.cmnuAlm = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.mnuAltAlm = New System.Windows.Forms.MenuItem
        Me.lblAlm = New System.Windows.Forms.Label
        Me.txtFac = New ControlTextBoxString.clase_TextBoxString
        Me.cmnuCom = New System.Windows.Forms.ContextMenu
        Me.mnuConDoc = New System.Windows.Forms.MenuItem
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.btnLimpiar = New System.Windows.Forms.Button
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.txtTca = New System.Windows.Forms.TextBox
        Me.lblAlmOri = New System.Windows.Forms.Label
        Me.lblAlmDes = New System.Windows.Forms.Label
        Me.lblAld = New System.Windows.Forms.Label
        Me.txtAld = New System.Windows.Forms.TextBox
        Me.cmnuAld = New System.Windows.Forms.ContextMenu
        Me.mnuConAld = New System.Windows.Forms.MenuItem
        Me.mnuAltAld = New System.Windows.Forms.MenuItem
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblExiTit2 = New System.Windows.Forms.Label
        Me.lblExi2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblExiX = New System.Windows.Forms.Label
        Me.txtUniX = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCanX = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtInsX = New System.Windows.Forms.TextBox
        Me.cmnuInsX = New System.Windows.Forms.ContextMenu
        Me.mnuConInsX = New System.Windows.Forms.MenuItem
        Me.mnuAltInsX = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.txtTipInsX = New System.Windows.Forms.TextBox
        Me.lblInsX = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblUniX = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblExtX = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtRec = New System.Windows.Forms.TextBox
        Me.cmnuRec100 = New System.Windows.Forms.ContextMenu
        Me.mnuRec100 = New System.Windows.Forms.MenuItem
        Me.Label19 = New System.Windows.Forms.Label
        Me.lblMer = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtUni = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPorMer = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lblUniY = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblExtY = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblTotPeso = New System.Windows.Forms.Label
        Me.lblTot = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.grdCdx2 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.lblReg2 = New System.Windows.Forms.Label
        Me.lblHaber = New System.Windows.Forms.Label
        Me.lblDebe = New System.Windows.Forms.Label
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.dtpFecCad = New System.Windows.Forms.DateTimePicker
        Me.lblDias = New System.Windows.Forms.Label
        Me.lblBDCnt = New System.Windows.Forms.Label
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.mnuAltIva = New System.Windows.Forms.MenuItem
        Me.cmnuCli = New System.Windows.Forms.ContextMenu
        Me.mncCli = New System.Windows.Forms.MenuItem
        Me.mnuAltCli = New System.Windows.Forms.MenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.fraTipCam = New System.Windows.Forms.GroupBox
        Me.fraTipo = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblMon = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.lblImporteTexto = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.fraPoliza = New System.Windows.Forms.GroupBox
        Me.fraPoliza2 = New System.Windows.Forms.GroupBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.panCnt = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoDestinoToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.EliminarSkusToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.RendimientoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ConsultarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ParametrosStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.Cta = New DataGridTextBoxColumnNoActiveCell
        Me.Des = New DataGridTextBoxColumnNoActiveCell
        Me.Con = New DataGridTextBoxColumnNoActiveCell
        Me.Deb = New DataGridTextBoxColumnNoActiveCell
        Me.Hab = New DataGridTextBoxColumnNoActiveCell
        Me.InsX = New DataGridTextBoxColumnNoActiveCell
        Me.DesX = New DataGridTextBoxColumnNoActiveCell
        Me.CantX = New DataGridTextBoxColumnNoActiveCell
        Me.UniX = New DataGridTextBoxColumnNoActiveCell
        Me.UnitarioX = New DataGridTextBoxColumnNoActiveCell
        Me.ExtensionX = New DataGridTextBoxColumnNoActiveCell
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.fraTipCam.SuspendLayout()
        Me.fraTipo.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraPoliza.SuspendLayout()
        Me.fraPoliza2.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panCnt.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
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
        Me.imlToolBar.Images.SetKeyName(16, "pdf_review.gif")
        Me.imlToolBar.Images.SetKeyName(17, "Service3.png")
        Me.imlToolBar.Images.SetKeyName(18, "Dialog.gif")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'dtpFec
        '
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(72, 24)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de rendimiento")
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(8, 224)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(24, 24)
        Me.btnBorrar.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar el registro")
        '
        'txtCan
        '
        Me.txtCan.Location = New System.Drawing.Point(576, 24)
        Me.txtCan.MaxLength = 12
        Me.txtCan.Name = "txtCan"
        Me.txtCan.Size = New System.Drawing.Size(88, 20)
        Me.txtCan.TabIndex = 2
        Me.txtCan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCan, "Peso")
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 93
        Me.Label9.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label9, "Clave del insumo")
        '
        'txtIns
        '
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.txtIns.Location = New System.Drawing.Point(24, 24)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(40, 20)
        Me.txtIns.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos")
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns, Me.mnuAltIns, Me.MenuItem1, Me.mnuConGpo})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
        '
        'mnuAltIns
        '
        Me.mnuAltIns.Index = 1
        Me.mnuAltIns.Text = "&Alta de insumos"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'mnuConGpo
        '
        Me.mnuConGpo.Index = 3
        Me.mnuConGpo.Text = "Consultar a&grupaciones"
        '
        'txtTipIns
        '
        Me.txtTipIns.ContextMenu = Me.cmnuIns
        Me.txtTipIns.Location = New System.Drawing.Point(8, 24)
        Me.txtTipIns.MaxLength = 1
        Me.txtTipIns.Name = "txtTipIns"
        Me.txtTipIns.Size = New System.Drawing.Size(16, 20)
        Me.txtTipIns.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTipIns, "Tipo de insumo. Clic derecho para consultar insumos")
        '
        'lblIns
        '
        Me.lblIns.ForeColor = System.Drawing.Color.DimGray
        Me.lblIns.Location = New System.Drawing.Point(64, 24)
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(424, 20)
        Me.lblIns.TabIndex = 2
        Me.lblIns.Text = "INSUMO"
        Me.lblIns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblIns, "Descripción del insumo")
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(64, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(424, 16)
        Me.Label14.TabIndex = 94
        Me.Label14.Text = "Descripción del insumo"
        Me.ToolTip1.SetToolTip(Me.Label14, "Descripción del insumo")
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(744, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 98
        Me.Label17.Text = "Unitario"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label17, "Costo unitario")
        '
        'lblUni
        '
        Me.lblUni.ForeColor = System.Drawing.Color.DimGray
        Me.lblUni.Location = New System.Drawing.Point(664, 24)
        Me.lblUni.Name = "lblUni"
        Me.lblUni.Size = New System.Drawing.Size(80, 20)
        Me.lblUni.TabIndex = 3
        Me.lblUni.Text = "UNID"
        Me.lblUni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblUni, "Unidad ")
        '
        'Label26
        '
        Me.Label26.ForeColor = System.Drawing.Color.Red
        Me.Label26.Location = New System.Drawing.Point(664, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(80, 16)
        Me.Label26.TabIndex = 96
        Me.Label26.Text = "Unidad"
        Me.ToolTip1.SetToolTip(Me.Label26, "Unidad")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(888, 224)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar el registro")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Items.AddRange(New Object() {"Compra", "Entrada", "Nota credito", "Factura", "Salida", "Devolución", "Traspaso", "Traspaso-E", "Venta", "Rendimiento", "Rendimiento-E"})
        Me.cmbTip.Location = New System.Drawing.Point(8, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(88, 21)
        Me.cmbTip.TabIndex = 60
        Me.cmbTip.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de movimiento: Rendimiento")
        '
        'txtAlm
        '
        Me.txtAlm.ContextMenu = Me.cmnuAlm
        Me.txtAlm.Location = New System.Drawing.Point(8, 24)
        Me.txtAlm.MaxLength = 3
        Me.txtAlm.Name = "txtAlm"
        Me.txtAlm.Size = New System.Drawing.Size(24, 20)
        Me.txtAlm.TabIndex = 0
        Me.txtAlm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAlm, "Clic derecho para consultar almacenes")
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
        'lblAlm
        '
        Me.lblAlm.ForeColor = System.Drawing.Color.DimGray
        Me.lblAlm.Location = New System.Drawing.Point(32, 24)
        Me.lblAlm.Name = "lblAlm"
        Me.lblAlm.Size = New System.Drawing.Size(224, 20)
        Me.lblAlm.TabIndex = 15
        Me.lblAlm.Text = "ALMACEN"
        Me.lblAlm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAlm, "Nombre del almacén origen")
        '
        'txtFac
        '
        Me.txtFac.ContextMenu = Me.cmnuCom
        Me.txtFac.Location = New System.Drawing.Point(8, 24)
        Me.txtFac.MaxLength = 12
        Me.txtFac.Name = "txtFac"
        Me.txtFac.Size = New System.Drawing.Size(56, 20)
        Me.txtFac.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtFac, "Folio de Rendimiento")
        '
        'cmnuCom
        '
        Me.cmnuCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConDoc})
        '
        'mnuConDoc
        '
        Me.mnuConDoc.Index = 0
        Me.mnuConDoc.Text = "&Consultar documentos"
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(888, 200)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.InsX, Me.DesX, Me.CantX, Me.UniX, Me.UnitarioX, Me.ExtensionX})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'btnLimpiar
        '
        Me.btnLimpiar.Image = CType(resources.GetObject("btnLimpiar.Image"), System.Drawing.Image)
        Me.btnLimpiar.Location = New System.Drawing.Point(888, 224)
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(24, 24)
        Me.btnLimpiar.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.btnLimpiar, "Limpiar el registro")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(7, 8)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 20)
        Me.lblReg.TabIndex = 98
        Me.lblReg.Text = "1"
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(361, 640)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 99
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'txtTca
        '
        Me.txtTca.Location = New System.Drawing.Point(8, 24)
        Me.txtTca.MaxLength = 10
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(72, 20)
        Me.txtTca.TabIndex = 70
        Me.txtTca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTca, "Tipo de cambio")
        '
        'lblAlmOri
        '
        Me.lblAlmOri.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlmOri.ForeColor = System.Drawing.Color.Blue
        Me.lblAlmOri.Location = New System.Drawing.Point(8, 8)
        Me.lblAlmOri.Name = "lblAlmOri"
        Me.lblAlmOri.Size = New System.Drawing.Size(248, 16)
        Me.lblAlmOri.TabIndex = 100
        Me.lblAlmOri.Text = "Almacén origen"
        Me.ToolTip1.SetToolTip(Me.lblAlmOri, "Nombre del almacén origen")
        '
        'lblAlmDes
        '
        Me.lblAlmDes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlmDes.ForeColor = System.Drawing.Color.Red
        Me.lblAlmDes.Location = New System.Drawing.Point(264, 8)
        Me.lblAlmDes.Name = "lblAlmDes"
        Me.lblAlmDes.Size = New System.Drawing.Size(248, 16)
        Me.lblAlmDes.TabIndex = 103
        Me.lblAlmDes.Text = "Almacén destino"
        Me.ToolTip1.SetToolTip(Me.lblAlmDes, "Nombre del almacén destino")
        '
        'lblAld
        '
        Me.lblAld.ForeColor = System.Drawing.Color.DimGray
        Me.lblAld.Location = New System.Drawing.Point(288, 24)
        Me.lblAld.Name = "lblAld"
        Me.lblAld.Size = New System.Drawing.Size(224, 20)
        Me.lblAld.TabIndex = 101
        Me.lblAld.Text = "ALMACEN"
        Me.lblAld.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAld, "Nombre del almacén destino")
        '
        'txtAld
        '
        Me.txtAld.ContextMenu = Me.cmnuAld
        Me.txtAld.Location = New System.Drawing.Point(264, 24)
        Me.txtAld.MaxLength = 3
        Me.txtAld.Name = "txtAld"
        Me.txtAld.Size = New System.Drawing.Size(24, 20)
        Me.txtAld.TabIndex = 1
        Me.txtAld.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAld, "Clic derecho para consultar almacenes")
        '
        'cmnuAld
        '
        Me.cmnuAld.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAld, Me.mnuAltAld})
        '
        'mnuConAld
        '
        Me.mnuConAld.Index = 0
        Me.mnuConAld.Text = "&Consultar almacenes"
        '
        'mnuAltAld
        '
        Me.mnuAltAld.Index = 1
        Me.mnuAltAld.Text = "&Alta de almacenes"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(72, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 16)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Fecha"
        Me.ToolTip1.SetToolTip(Me.Label16, "Fecha de rendimiento")
        '
        'lblExiTit2
        '
        Me.lblExiTit2.ForeColor = System.Drawing.Color.Red
        Me.lblExiTit2.Location = New System.Drawing.Point(488, 8)
        Me.lblExiTit2.Name = "lblExiTit2"
        Me.lblExiTit2.Size = New System.Drawing.Size(88, 16)
        Me.lblExiTit2.TabIndex = 110
        Me.lblExiTit2.Text = "Existencia"
        Me.lblExiTit2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblExiTit2, "Existencia actual en almacen destino")
        '
        'lblExi2
        '
        Me.lblExi2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExi2.ForeColor = System.Drawing.Color.DimGray
        Me.lblExi2.Location = New System.Drawing.Point(488, 24)
        Me.lblExi2.Name = "lblExi2"
        Me.lblExi2.Size = New System.Drawing.Size(88, 20)
        Me.lblExi2.TabIndex = 109
        Me.lblExi2.Text = "1.00"
        Me.lblExi2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblExi2, "Existencia actual en almacen destino")
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(472, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 108
        Me.Label4.Text = "Existencia"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label4, "Existencia actual en almacen origen")
        '
        'lblExiX
        '
        Me.lblExiX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExiX.ForeColor = System.Drawing.Color.DimGray
        Me.lblExiX.Location = New System.Drawing.Point(472, 24)
        Me.lblExiX.Name = "lblExiX"
        Me.lblExiX.Size = New System.Drawing.Size(88, 20)
        Me.lblExiX.TabIndex = 107
        Me.lblExiX.Text = "1.00"
        Me.lblExiX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblExiX, "Existencia actual en almacen origen")
        '
        'txtUniX
        '
        Me.txtUniX.Location = New System.Drawing.Point(728, 24)
        Me.txtUniX.MaxLength = 12
        Me.txtUniX.Name = "txtUniX"
        Me.txtUniX.Size = New System.Drawing.Size(88, 20)
        Me.txtUniX.TabIndex = 3
        Me.txtUniX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtUniX, "Costo unitario")
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(728, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 102
        Me.Label8.Text = "Unitario"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label8, "Costo unitario")
        '
        'txtCanX
        '
        Me.txtCanX.Location = New System.Drawing.Point(560, 24)
        Me.txtCanX.MaxLength = 12
        Me.txtCanX.Name = "txtCanX"
        Me.txtCanX.Size = New System.Drawing.Size(88, 20)
        Me.txtCanX.TabIndex = 2
        Me.txtCanX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCanX, "Peso a analizar")
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 16)
        Me.Label10.TabIndex = 93
        Me.Label10.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label10, "Clave del insumo")
        '
        'txtInsX
        '
        Me.txtInsX.ContextMenu = Me.cmnuInsX
        Me.txtInsX.Location = New System.Drawing.Point(24, 24)
        Me.txtInsX.MaxLength = 5
        Me.txtInsX.Name = "txtInsX"
        Me.txtInsX.Size = New System.Drawing.Size(40, 20)
        Me.txtInsX.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtInsX, "Clic derecho para consultar insumos")
        '
        'cmnuInsX
        '
        Me.cmnuInsX.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConInsX, Me.mnuAltInsX, Me.MenuItem4})
        '
        'mnuConInsX
        '
        Me.mnuConInsX.Index = 0
        Me.mnuConInsX.Text = "&Consultar insumos"
        '
        'mnuAltInsX
        '
        Me.mnuAltInsX.Index = 1
        Me.mnuAltInsX.Text = "&Alta de insumos"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'txtTipInsX
        '
        Me.txtTipInsX.ContextMenu = Me.cmnuInsX
        Me.txtTipInsX.Location = New System.Drawing.Point(8, 24)
        Me.txtTipInsX.MaxLength = 1
        Me.txtTipInsX.Name = "txtTipInsX"
        Me.txtTipInsX.Size = New System.Drawing.Size(16, 20)
        Me.txtTipInsX.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTipInsX, "Tipo de insumo. Clic derecho para consultar insumos")
        '
        'lblInsX
        '
        Me.lblInsX.ForeColor = System.Drawing.Color.DimGray
        Me.lblInsX.Location = New System.Drawing.Point(64, 24)
        Me.lblInsX.Name = "lblInsX"
        Me.lblInsX.Size = New System.Drawing.Size(408, 20)
        Me.lblInsX.TabIndex = 2
        Me.lblInsX.Text = "INSUMO"
        Me.lblInsX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblInsX, "Descripción del insumo")
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(64, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(408, 16)
        Me.Label12.TabIndex = 94
        Me.Label12.Text = "Descripción del insumo"
        Me.ToolTip1.SetToolTip(Me.Label12, "Descripción del insumo")
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Location = New System.Drawing.Point(560, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 16)
        Me.Label13.TabIndex = 98
        Me.Label13.Text = "Peso"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label13, "Peso a analizar")
        '
        'lblUniX
        '
        Me.lblUniX.ForeColor = System.Drawing.Color.DimGray
        Me.lblUniX.Location = New System.Drawing.Point(648, 24)
        Me.lblUniX.Name = "lblUniX"
        Me.lblUniX.Size = New System.Drawing.Size(80, 20)
        Me.lblUniX.TabIndex = 3
        Me.lblUniX.Text = "UNID"
        Me.lblUniX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblUniX, "Unidad de análisis")
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.Location = New System.Drawing.Point(648, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 96
        Me.Label18.Text = "Unidad"
        Me.ToolTip1.SetToolTip(Me.Label18, "Unidad de análisis")
        '
        'lblExtX
        '
        Me.lblExtX.ForeColor = System.Drawing.Color.DimGray
        Me.lblExtX.Location = New System.Drawing.Point(816, 24)
        Me.lblExtX.Name = "lblExtX"
        Me.lblExtX.Size = New System.Drawing.Size(80, 20)
        Me.lblExtX.TabIndex = 109
        Me.lblExtX.Text = "1.00"
        Me.lblExtX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblExtX, "Importe Total")
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(816, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 110
        Me.Label3.Text = "Total"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label3, "Importe Total")
        '
        'txtRec
        '
        Me.txtRec.ContextMenu = Me.cmnuRec100
        Me.txtRec.Location = New System.Drawing.Point(48, 24)
        Me.txtRec.MaxLength = 12
        Me.txtRec.Name = "txtRec"
        Me.txtRec.Size = New System.Drawing.Size(88, 20)
        Me.txtRec.TabIndex = 3
        Me.txtRec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtRec, "Cantidad recuperable.  Clic derecho para asignar recuperable al 100%.")
        '
        'cmnuRec100
        '
        Me.cmnuRec100.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRec100})
        '
        'mnuRec100
        '
        Me.mnuRec100.Index = 0
        Me.mnuRec100.Text = "&Recuperable 100%"
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(48, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 16)
        Me.Label19.TabIndex = 99
        Me.Label19.Text = "Recuperable"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label19, "Cantidad recuperable")
        '
        'lblMer
        '
        Me.lblMer.ForeColor = System.Drawing.Color.DimGray
        Me.lblMer.Location = New System.Drawing.Point(136, 24)
        Me.lblMer.Name = "lblMer"
        Me.lblMer.Size = New System.Drawing.Size(80, 20)
        Me.lblMer.TabIndex = 111
        Me.lblMer.Text = "1.00"
        Me.lblMer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblMer, "Cantidad de merma")
        '
        'Label22
        '
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(136, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 16)
        Me.Label22.TabIndex = 112
        Me.Label22.Text = "Merma"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label22, "Cantidad de merma")
        '
        'txtUni
        '
        Me.txtUni.Location = New System.Drawing.Point(744, 24)
        Me.txtUni.MaxLength = 12
        Me.txtUni.Name = "txtUni"
        Me.txtUni.Size = New System.Drawing.Size(88, 20)
        Me.txtUni.TabIndex = 111
        Me.txtUni.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtUni, "Costo unitario")
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(576, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 112
        Me.Label1.Text = "Peso"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label1, "Peso")
        '
        'lblPorMer
        '
        Me.lblPorMer.ForeColor = System.Drawing.Color.DimGray
        Me.lblPorMer.Location = New System.Drawing.Point(8, 24)
        Me.lblPorMer.Name = "lblPorMer"
        Me.lblPorMer.Size = New System.Drawing.Size(40, 20)
        Me.lblPorMer.TabIndex = 113
        Me.lblPorMer.Text = "1.0"
        Me.lblPorMer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPorMer, "Porcentaje de merma")
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.Location = New System.Drawing.Point(8, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 16)
        Me.Label21.TabIndex = 114
        Me.Label21.Text = "%"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label21, "Porcentaje de merma")
        '
        'lblUniY
        '
        Me.lblUniY.ForeColor = System.Drawing.Color.DimGray
        Me.lblUniY.Location = New System.Drawing.Point(216, 24)
        Me.lblUniY.Name = "lblUniY"
        Me.lblUniY.Size = New System.Drawing.Size(88, 20)
        Me.lblUniY.TabIndex = 115
        Me.lblUniY.Text = "1.00"
        Me.lblUniY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblUniY, "Costo unitario del recuperable")
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.Location = New System.Drawing.Point(216, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(88, 16)
        Me.Label23.TabIndex = 116
        Me.Label23.Text = "Unitario"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label23, "Costo unitario del recuperable")
        '
        'lblExtY
        '
        Me.lblExtY.ForeColor = System.Drawing.Color.DimGray
        Me.lblExtY.Location = New System.Drawing.Point(304, 24)
        Me.lblExtY.Name = "lblExtY"
        Me.lblExtY.Size = New System.Drawing.Size(80, 20)
        Me.lblExtY.TabIndex = 117
        Me.lblExtY.Text = "1.00"
        Me.lblExtY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblExtY, "Importe Total")
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(304, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 16)
        Me.Label11.TabIndex = 118
        Me.Label11.Text = "Total"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label11, "Importe Total")
        '
        'lblTotPeso
        '
        Me.lblTotPeso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotPeso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotPeso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotPeso.Location = New System.Drawing.Point(40, 8)
        Me.lblTotPeso.Name = "lblTotPeso"
        Me.lblTotPeso.Size = New System.Drawing.Size(88, 20)
        Me.lblTotPeso.TabIndex = 110
        Me.lblTotPeso.Text = "1.00"
        Me.lblTotPeso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotPeso, "Peso Total")
        '
        'lblTot
        '
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTot.Location = New System.Drawing.Point(88, 8)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(80, 20)
        Me.lblTot.TabIndex = 38
        Me.lblTot.Text = "1.00"
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTot, "Importe total")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Folio"
        Me.ToolTip1.SetToolTip(Me.Label2, "Folio de Rendimiento")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Tipo cambio"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label7, "Tipo de cambio")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Tipo"
        Me.ToolTip1.SetToolTip(Me.Label6, "Tipo de movimiento: Rendimiento")
        '
        'grdCdx2
        '
        Me.grdCdx2.AllowSorting = False
        Me.grdCdx2.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx2.CaptionBackColor = System.Drawing.Color.Orange
        Me.grdCdx2.CaptionForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.grdCdx2.CaptionText = "Aplicación   Contable"
        Me.grdCdx2.CaptionVisible = False
        Me.grdCdx2.DataMember = ""
        Me.grdCdx2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx2.Location = New System.Drawing.Point(8, 12)
        Me.grdCdx2.Name = "grdCdx2"
        Me.grdCdx2.ReadOnly = True
        Me.grdCdx2.Size = New System.Drawing.Size(888, 91)
        Me.grdCdx2.TabIndex = 1
        Me.grdCdx2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.grdCdx2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdCdx2, "Aplicación contable")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx2
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cta, Me.Des, Me.Con, Me.Deb, Me.Hab})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tblCdx2"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'lblReg2
        '
        Me.lblReg2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReg2.Location = New System.Drawing.Point(13, 8)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(32, 16)
        Me.lblReg2.TabIndex = 38
        Me.lblReg2.Text = "1"
        Me.lblReg2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblReg2, "Número de movimientos")
        '
        'lblHaber
        '
        Me.lblHaber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHaber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHaber.Location = New System.Drawing.Point(152, 8)
        Me.lblHaber.Name = "lblHaber"
        Me.lblHaber.Size = New System.Drawing.Size(104, 16)
        Me.lblHaber.TabIndex = 1
        Me.lblHaber.Text = "1.00"
        Me.lblHaber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblHaber, "Total haber")
        '
        'lblDebe
        '
        Me.lblDebe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDebe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDebe.Location = New System.Drawing.Point(47, 8)
        Me.lblDebe.Name = "lblDebe"
        Me.lblDebe.Size = New System.Drawing.Size(104, 16)
        Me.lblDebe.TabIndex = 0
        Me.lblDebe.Text = "1.00"
        Me.lblDebe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDebe, "Total debe")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(85, 638)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(162, 26)
        Me.lblMsgBD.TabIndex = 142
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBD.Visible = False
        '
        'dtpFecCad
        '
        Me.dtpFecCad.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecCad.Location = New System.Drawing.Point(4, 25)
        Me.dtpFecCad.Name = "dtpFecCad"
        Me.dtpFecCad.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecCad.TabIndex = 145
        Me.ToolTip1.SetToolTip(Me.dtpFecCad, "Fecha de caducidad")
        '
        'lblDias
        '
        Me.lblDias.AutoSize = True
        Me.lblDias.ForeColor = System.Drawing.Color.Red
        Me.lblDias.Location = New System.Drawing.Point(94, 29)
        Me.lblDias.Name = "lblDias"
        Me.lblDias.Size = New System.Drawing.Size(19, 13)
        Me.lblDias.TabIndex = 147
        Me.lblDias.Text = "15"
        Me.ToolTip1.SetToolTip(Me.lblDias, "Días de caducidad")
        '
        'lblBDCnt
        '
        Me.lblBDCnt.Location = New System.Drawing.Point(1, 3)
        Me.lblBDCnt.Name = "lblBDCnt"
        Me.lblBDCnt.Size = New System.Drawing.Size(46, 16)
        Me.lblBDCnt.TabIndex = 45
        Me.lblBDCnt.Text = "BDCnt"
        Me.lblBDCnt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBDCnt, "Base de datos de contabilidad")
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
        'cmnuCli
        '
        Me.cmnuCli.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncCli, Me.mnuAltCli})
        '
        'mncCli
        '
        Me.mncCli.Index = 0
        Me.mncCli.Text = "Consultar clientes"
        '
        'mnuAltCli
        '
        Me.mnuAltCli.Index = 1
        Me.mnuAltCli.Text = "&Alta de clientes"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.fraTipCam)
        Me.GroupBox1.Controls.Add(Me.fraTipo)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 64)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.txtFac)
        Me.GroupBox7.Controls.Add(Me.dtpFec)
        Me.GroupBox7.Location = New System.Drawing.Point(528, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(168, 48)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblAlmDes)
        Me.GroupBox5.Controls.Add(Me.lblAld)
        Me.GroupBox5.Controls.Add(Me.txtAld)
        Me.GroupBox5.Controls.Add(Me.lblAlmOri)
        Me.GroupBox5.Controls.Add(Me.lblAlm)
        Me.GroupBox5.Controls.Add(Me.txtAlm)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(520, 48)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        '
        'fraTipCam
        '
        Me.fraTipCam.Controls.Add(Me.Label7)
        Me.fraTipCam.Controls.Add(Me.txtTca)
        Me.fraTipCam.Location = New System.Drawing.Point(704, 8)
        Me.fraTipCam.Name = "fraTipCam"
        Me.fraTipCam.Size = New System.Drawing.Size(88, 48)
        Me.fraTipCam.TabIndex = 69
        Me.fraTipCam.TabStop = False
        '
        'fraTipo
        '
        Me.fraTipo.Controls.Add(Me.Label6)
        Me.fraTipo.Controls.Add(Me.cmbTip)
        Me.fraTipo.Location = New System.Drawing.Point(792, 8)
        Me.fraTipo.Name = "fraTipo"
        Me.fraTipo.Size = New System.Drawing.Size(104, 48)
        Me.fraTipo.TabIndex = 67
        Me.fraTipo.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 248)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(904, 227)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblTot)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.lblMon)
        Me.GroupBox4.Location = New System.Drawing.Point(720, 478)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(192, 32)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 9)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 16)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Total"
        '
        'lblMon
        '
        Me.lblMon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMon.Location = New System.Drawing.Point(40, 12)
        Me.lblMon.Name = "lblMon"
        Me.lblMon.Size = New System.Drawing.Size(48, 16)
        Me.lblMon.TabIndex = 36
        Me.lblMon.Text = "Pesos"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtUni)
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Controls.Add(Me.lblExiTit2)
        Me.GroupBox9.Controls.Add(Me.lblExi2)
        Me.GroupBox9.Controls.Add(Me.txtCan)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.txtIns)
        Me.GroupBox9.Controls.Add(Me.txtTipIns)
        Me.GroupBox9.Controls.Add(Me.lblIns)
        Me.GroupBox9.Controls.Add(Me.Label14)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Controls.Add(Me.lblUni)
        Me.GroupBox9.Controls.Add(Me.Label26)
        Me.GroupBox9.Location = New System.Drawing.Point(40, 200)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(840, 48)
        Me.GroupBox9.TabIndex = 2
        Me.GroupBox9.TabStop = False
        '
        'lblImporteTexto
        '
        Me.lblImporteTexto.Location = New System.Drawing.Point(14, 480)
        Me.lblImporteTexto.Name = "lblImporteTexto"
        Me.lblImporteTexto.Size = New System.Drawing.Size(554, 32)
        Me.lblImporteTexto.TabIndex = 101
        Me.lblImporteTexto.Text = "CIEN PESOS 00/100"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblTotPeso)
        Me.GroupBox6.Controls.Add(Me.lblReg)
        Me.GroupBox6.Location = New System.Drawing.Point(576, 478)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(144, 32)
        Me.GroupBox6.TabIndex = 102
        Me.GroupBox6.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lblExtX)
        Me.GroupBox8.Controls.Add(Me.Label3)
        Me.GroupBox8.Controls.Add(Me.Label4)
        Me.GroupBox8.Controls.Add(Me.lblExiX)
        Me.GroupBox8.Controls.Add(Me.txtUniX)
        Me.GroupBox8.Controls.Add(Me.Label8)
        Me.GroupBox8.Controls.Add(Me.txtCanX)
        Me.GroupBox8.Controls.Add(Me.Label10)
        Me.GroupBox8.Controls.Add(Me.txtInsX)
        Me.GroupBox8.Controls.Add(Me.txtTipInsX)
        Me.GroupBox8.Controls.Add(Me.lblInsX)
        Me.GroupBox8.Controls.Add(Me.Label12)
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Controls.Add(Me.lblUniX)
        Me.GroupBox8.Controls.Add(Me.Label18)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 111)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(904, 48)
        Me.GroupBox8.TabIndex = 103
        Me.GroupBox8.TabStop = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.lblExtY)
        Me.GroupBox10.Controls.Add(Me.Label11)
        Me.GroupBox10.Controls.Add(Me.lblUniY)
        Me.GroupBox10.Controls.Add(Me.Label23)
        Me.GroupBox10.Controls.Add(Me.lblMer)
        Me.GroupBox10.Controls.Add(Me.Label22)
        Me.GroupBox10.Controls.Add(Me.Label19)
        Me.GroupBox10.Controls.Add(Me.txtRec)
        Me.GroupBox10.Controls.Add(Me.lblPorMer)
        Me.GroupBox10.Controls.Add(Me.Label21)
        Me.GroupBox10.Location = New System.Drawing.Point(520, 159)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(392, 48)
        Me.GroupBox10.TabIndex = 104
        Me.GroupBox10.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(24, 167)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(148, 34)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 106
        Me.PictureBox1.TabStop = False
        '
        'fraPoliza
        '
        Me.fraPoliza.Controls.Add(Me.grdCdx2)
        Me.fraPoliza.Location = New System.Drawing.Point(8, 513)
        Me.fraPoliza.Name = "fraPoliza"
        Me.fraPoliza.Size = New System.Drawing.Size(904, 107)
        Me.fraPoliza.TabIndex = 140
        Me.fraPoliza.TabStop = False
        '
        'fraPoliza2
        '
        Me.fraPoliza2.Controls.Add(Me.lblReg2)
        Me.fraPoliza2.Controls.Add(Me.lblHaber)
        Me.fraPoliza2.Controls.Add(Me.lblDebe)
        Me.fraPoliza2.Location = New System.Drawing.Point(632, 632)
        Me.fraPoliza2.Name = "fraPoliza2"
        Me.fraPoliza2.Size = New System.Drawing.Size(280, 28)
        Me.fraPoliza2.TabIndex = 141
        Me.fraPoliza2.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.lblDias)
        Me.GroupBox11.Controls.Add(Me.Label5)
        Me.GroupBox11.Controls.Add(Me.dtpFecCad)
        Me.GroupBox11.Location = New System.Drawing.Point(397, 159)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(117, 49)
        Me.GroupBox11.TabIndex = 148
        Me.GroupBox11.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(4, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 146
        Me.Label5.Text = "Caducidad"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 642)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 206
        Me.PicLogo.TabStop = False
        '
        'panCnt
        '
        Me.panCnt.Controls.Add(Me.lblBDCnt)
        Me.panCnt.Controls.Add(Me.PictureBox2)
        Me.panCnt.Location = New System.Drawing.Point(568, 622)
        Me.panCnt.Name = "panCnt"
        Me.panCnt.Size = New System.Drawing.Size(48, 45)
        Me.panCnt.TabIndex = 208
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(12, 19)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 44
        Me.PictureBox2.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ImprimirToolStripButton, Me.ToolStripSeparator3, Me.NuevoDestinoToolStripButton1, Me.EliminarSkusToolStripButton, Me.RendimientoToolStripButton, Me.ToolStripSeparator1, Me.ConsultarToolStripButton1, Me.ParametrosStripButton3, Me.ToolStripSeparator2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(918, 44)
        Me.ToolStrip1.TabIndex = 209
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NuevoToolStripButton.ToolTipText = "Nuevo almacén destino"
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir y grabar"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'NuevoDestinoToolStripButton1
        '
        Me.NuevoDestinoToolStripButton1.Image = CType(resources.GetObject("NuevoDestinoToolStripButton1.Image"), System.Drawing.Image)
        Me.NuevoDestinoToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoDestinoToolStripButton1.Name = "NuevoDestinoToolStripButton1"
        Me.NuevoDestinoToolStripButton1.Size = New System.Drawing.Size(46, 41)
        Me.NuevoDestinoToolStripButton1.Text = "&Nuevo"
        Me.NuevoDestinoToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NuevoDestinoToolStripButton1.ToolTipText = "Nuevo almacén origen"
        '
        'EliminarSkusToolStripButton
        '
        Me.EliminarSkusToolStripButton.Image = CType(resources.GetObject("EliminarSkusToolStripButton.Image"), System.Drawing.Image)
        Me.EliminarSkusToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EliminarSkusToolStripButton.Name = "EliminarSkusToolStripButton"
        Me.EliminarSkusToolStripButton.Size = New System.Drawing.Size(54, 41)
        Me.EliminarSkusToolStripButton.Text = "&Eliminar"
        Me.EliminarSkusToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EliminarSkusToolStripButton.ToolTipText = "Eliminar insumos con cantidad cero"
        '
        'RendimientoToolStripButton
        '
        Me.RendimientoToolStripButton.Image = CType(resources.GetObject("RendimientoToolStripButton.Image"), System.Drawing.Image)
        Me.RendimientoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RendimientoToolStripButton.Name = "RendimientoToolStripButton"
        Me.RendimientoToolStripButton.Size = New System.Drawing.Size(84, 41)
        Me.RendimientoToolStripButton.Text = "&Rendimientos"
        Me.RendimientoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RendimientoToolStripButton.ToolTipText = "Consultar Análisis de Rendimiento"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'ConsultarToolStripButton1
        '
        Me.ConsultarToolStripButton1.Image = CType(resources.GetObject("ConsultarToolStripButton1.Image"), System.Drawing.Image)
        Me.ConsultarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConsultarToolStripButton1.Name = "ConsultarToolStripButton1"
        Me.ConsultarToolStripButton1.Size = New System.Drawing.Size(79, 41)
        Me.ConsultarToolStripButton1.Text = "Documentos"
        Me.ConsultarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConsultarToolStripButton1.ToolTipText = "Consultar documentos"
        '
        'ParametrosStripButton3
        '
        Me.ParametrosStripButton3.Image = CType(resources.GetObject("ParametrosStripButton3.Image"), System.Drawing.Image)
        Me.ParametrosStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ParametrosStripButton3.Name = "ParametrosStripButton3"
        Me.ParametrosStripButton3.Size = New System.Drawing.Size(71, 41)
        Me.ParametrosStripButton3.Text = "&Parámetros"
        Me.ParametrosStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ParametrosStripButton3.ToolTipText = "Consultar unidades SAT"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'Cta
        '
        Me.Cta.Format = ""
        Me.Cta.FormatInfo = Nothing
        Me.Cta.HeaderText = "           Cuenta"
        Me.Cta.MappingName = "aCta"
        Me.Cta.NullText = ""
        Me.Cta.ReadOnly = True
        Me.Cta.Width = 115
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "Descripción"
        Me.Des.MappingName = "aNom"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 225
        '
        'Con
        '
        Me.Con.Format = ""
        Me.Con.FormatInfo = Nothing
        Me.Con.HeaderText = "                                          Concepto"
        Me.Con.MappingName = "aDes"
        Me.Con.NullText = ""
        Me.Con.ReadOnly = True
        Me.Con.Width = 312
        '
        'Deb
        '
        Me.Deb.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Deb.Format = "#,##0.00"
        Me.Deb.FormatInfo = Nothing
        Me.Deb.HeaderText = "Debe  ."
        Me.Deb.MappingName = "aDeb"
        Me.Deb.NullText = ""
        Me.Deb.ReadOnly = True
        Me.Deb.Width = 110
        '
        'Hab
        '
        Me.Hab.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Hab.Format = "#,##0.00"
        Me.Hab.FormatInfo = Nothing
        Me.Hab.HeaderText = "Haber  ."
        Me.Hab.MappingName = "aHab"
        Me.Hab.NullText = ""
        Me.Hab.ReadOnly = True
        Me.Hab.Width = 110
        '
        'InsX
        '
        Me.InsX.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.InsX.Format = ""
        Me.InsX.FormatInfo = Nothing
        Me.InsX.HeaderText = "Insumo"
        Me.InsX.MappingName = "aIns"
        Me.InsX.NullText = ""
        Me.InsX.ReadOnly = True
        Me.InsX.Width = 50
        '
        'DesX
        '
        Me.DesX.Format = ""
        Me.DesX.FormatInfo = Nothing
        Me.DesX.HeaderText = "Descripción del insumo"
        Me.DesX.MappingName = "aTxt"
        Me.DesX.NullText = ""
        Me.DesX.ReadOnly = True
        Me.DesX.Width = 450
        '
        'CantX
        '
        Me.CantX.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CantX.Format = "##0.0000"
        Me.CantX.FormatInfo = Nothing
        Me.CantX.HeaderText = "Peso  ."
        Me.CantX.MappingName = "aCan"
        Me.CantX.NullText = ""
        Me.CantX.ReadOnly = True
        Me.CantX.Width = 105
        '
        'UniX
        '
        Me.UniX.Format = ""
        Me.UniX.FormatInfo = Nothing
        Me.UniX.HeaderText = "  Unidad"
        Me.UniX.MappingName = "aUco"
        Me.UniX.NullText = ""
        Me.UniX.ReadOnly = True
        Me.UniX.Width = 64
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
        Me.ExtensionX.Format = "#,##0.00"
        Me.ExtensionX.FormatInfo = Nothing
        Me.ExtensionX.HeaderText = "Total  ."
        Me.ExtensionX.MappingName = "aExt"
        Me.ExtensionX.NullText = ""
        Me.ExtensionX.ReadOnly = True
        Me.ExtensionX.Width = 105
        '
        'frmAnr_PorPeso
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(918, 668)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.panCnt)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.fraPoliza2)
        Me.Controls.Add(Me.fraPoliza)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.lblImporteTexto)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.btnLimpiar)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnBorrar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnr_PorPeso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Rendimiento - Por Peso"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.fraTipCam.ResumeLayout(False)
        Me.fraTipCam.PerformLayout()
        Me.fraTipo.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraPoliza.ResumeLayout(False)
        Me.fraPoliza2.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panCnt.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region


End Class
