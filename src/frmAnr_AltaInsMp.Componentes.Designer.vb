<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnr_AltaInsMp
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnr_AltaInsMp))
        Me.cmnuIns2 = New System.Windows.Forms.ContextMenu
        Me.mnuConIns2 = New System.Windows.Forms.MenuItem
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.mnuAsigIns = New System.Windows.Forms.MenuItem
        Me.cmnuUpc = New System.Windows.Forms.ContextMenu
        Me.mnuConUpc = New System.Windows.Forms.MenuItem
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
        Me.cmnuGpo = New System.Windows.Forms.MenuItem
        Me.mnuAltGpo = New System.Windows.Forms.MenuItem
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuAltSel = New System.Windows.Forms.MenuItem
        Me.cmnuPolIng = New System.Windows.Forms.ContextMenu
        Me.mnuGpoPolIng = New System.Windows.Forms.MenuItem
        Me.cmnuPolCom = New System.Windows.Forms.ContextMenu
        Me.mnuGpoPolCom = New System.Windows.Forms.MenuItem
        Me.cmsTablaIesp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTablaDeIespToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaDeTablaDeIespToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsInsBas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarInsumosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuConCatSat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarCatalogoDeProductosSATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BuscadorDeClavesYProductosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TutorialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsConCatCta = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConCatCta = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsConCatCtaVta = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConCatCtaCntVta = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.fraForCve = New System.Windows.Forms.GroupBox
        Me.rad1 = New System.Windows.Forms.RadioButton
        Me.rad2 = New System.Windows.Forms.RadioButton
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtTip = New System.Windows.Forms.TextBox
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDes = New ControlTextBoxString.clase_TextBoxString
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPco = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtUco = New ControlTextBoxString.clase_TextBoxString
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMin = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtMax = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtEmp = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtUem = New ControlTextBoxString.clase_TextBoxString
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.chkDls = New System.Windows.Forms.CheckBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblTca = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtPrv = New ControlTextBoxString.clase_TextBoxString
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtUpc = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtIva = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.chkTabla = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.lblGpo = New System.Windows.Forms.Label
        Me.fraSel = New System.Windows.Forms.GroupBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.btnSel = New System.Windows.Forms.Button
        Me.grdSel = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Cve = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Desc = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.xCve = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.xDesc = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Zcve = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Zdes = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.picIns = New System.Windows.Forms.PictureBox
        Me.cmbIns = New System.Windows.Forms.ComboBox
        Me.BtnLimpiarImag = New System.Windows.Forms.Button
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtGpoIng = New System.Windows.Forms.TextBox
        Me.lblGpoIng = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtGpoCom = New System.Windows.Forms.TextBox
        Me.lblGpoCom = New System.Windows.Forms.Label
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtCms1 = New System.Windows.Forms.TextBox
        Me.txtCms2 = New System.Windows.Forms.TextBox
        Me.txtCms3 = New System.Windows.Forms.TextBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtIesp = New System.Windows.Forms.TextBox
        Me.lblIesp = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtCveSat = New ControlTextBoxString.clase_TextBoxString
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtUniSat = New ControlTextBoxStringNup.clase_TextBoxStringNup
        Me.lblCtaPred = New System.Windows.Forms.Label
        Me.txtCtaPredial = New ControlTextBoxStringNup.clase_TextBoxStringNup
        Me.fraInsBas = New System.Windows.Forms.Panel
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtInsBas = New System.Windows.Forms.TextBox
        Me.lblInsBas = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.label70 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtPreVta = New System.Windows.Forms.TextBox
        Me.txtPorVta = New System.Windows.Forms.TextBox
        Me.lblPorVta = New System.Windows.Forms.Label
        Me.lblDifVta = New System.Windows.Forms.Label
        Me.lblPreVtaIva = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtPreRev = New System.Windows.Forms.TextBox
        Me.txtPorRev = New System.Windows.Forms.TextBox
        Me.lblPorRev = New System.Windows.Forms.Label
        Me.lblDifRev = New System.Windows.Forms.Label
        Me.lblPreRevIva = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtPreEsp = New System.Windows.Forms.TextBox
        Me.txtPorEsp = New System.Windows.Forms.TextBox
        Me.lblPorEsp = New System.Windows.Forms.Label
        Me.lblDifEsp = New System.Windows.Forms.Label
        Me.lblPreEspIva = New System.Windows.Forms.Label
        Me.chkIva = New System.Windows.Forms.CheckBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.panCnt = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblBDCnt = New System.Windows.Forms.Label
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.fraCtaContab = New System.Windows.Forms.Panel
        Me.fraCta = New System.Windows.Forms.GroupBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.fraCuenta = New System.Windows.Forms.GroupBox
        Me.txtCc1 = New System.Windows.Forms.TextBox
        Me.txtCc2 = New System.Windows.Forms.TextBox
        Me.txtCc3 = New System.Windows.Forms.TextBox
        Me.txtCc4 = New System.Windows.Forms.TextBox
        Me.btnLimpiar = New System.Windows.Forms.Button
        Me.fraCta2 = New System.Windows.Forms.GroupBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.lblMayor = New System.Windows.Forms.Label
        Me.lblSub1 = New System.Windows.Forms.Label
        Me.lblSub2 = New System.Windows.Forms.Label
        Me.lblSub3 = New System.Windows.Forms.Label
        Me.fraCtaContabx = New System.Windows.Forms.Panel
        Me.fraCom = New System.Windows.Forms.GroupBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.fraCuentaX = New System.Windows.Forms.GroupBox
        Me.txtCc1x = New System.Windows.Forms.TextBox
        Me.txtcc2x = New System.Windows.Forms.TextBox
        Me.txtcc3x = New System.Windows.Forms.TextBox
        Me.txtcc4x = New System.Windows.Forms.TextBox
        Me.fraCom2 = New System.Windows.Forms.GroupBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblMayorx = New System.Windows.Forms.Label
        Me.lblSub1x = New System.Windows.Forms.Label
        Me.lblSub2x = New System.Windows.Forms.Label
        Me.lblSub3x = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.InsumosToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ImportarSkusToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ClaveSatToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.UnidadesSatStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.BuscadorSatToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.TutorialSatToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ActualizarSatToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.Buscador = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmsTablaIesp.SuspendLayout()
        Me.cmsInsBas.SuspendLayout()
        Me.cmnuConCatSat.SuspendLayout()
        Me.cmsConCatCta.SuspendLayout()
        Me.cmsConCatCtaVta.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.fraForCve.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.fraSel.SuspendLayout()
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.fraInsBas.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.panCnt.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCtaContab.SuspendLayout()
        Me.fraCta.SuspendLayout()
        Me.fraCuenta.SuspendLayout()
        Me.fraCta2.SuspendLayout()
        Me.fraCtaContabx.SuspendLayout()
        Me.fraCom.SuspendLayout()
        Me.fraCuentaX.SuspendLayout()
        Me.fraCom2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmnuIns2
        '
        Me.cmnuIns2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns2})
        '
        'mnuConIns2
        '
        Me.mnuConIns2.Index = 0
        Me.mnuConIns2.Text = "&Consultar insumos"
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns, Me.mnuAsigIns})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
        '
        'mnuAsigIns
        '
        Me.mnuAsigIns.Index = 1
        Me.mnuAsigIns.Text = "&Asignar número de insumo"
        '
        'cmnuUpc
        '
        Me.cmnuUpc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConUpc})
        '
        'mnuConUpc
        '
        Me.mnuConUpc.Index = 0
        Me.mnuConUpc.Text = "&Consultar insumos por UPC / SKU"
        '
        'cmnuIva
        '
        Me.cmnuIva.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIva})
        '
        'mnuConIva
        '
        Me.mnuConIva.Index = 0
        Me.mnuConIva.Text = "&Consultar tablas de iva"
        '
        'cmnuConGpo
        '
        Me.cmnuConGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuGpo, Me.mnuAltGpo})
        '
        'cmnuGpo
        '
        Me.cmnuGpo.Index = 0
        Me.cmnuGpo.Text = "&Consultar grupos"
        '
        'mnuAltGpo
        '
        Me.mnuAltGpo.Index = 1
        Me.mnuAltGpo.Text = "&Alta de grupos"
        '
        'cmnuSel
        '
        Me.cmnuSel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltSel})
        '
        'mnuAltSel
        '
        Me.mnuAltSel.Index = 0
        Me.mnuAltSel.Text = "&Alta de selección"
        '
        'cmnuPolIng
        '
        Me.cmnuPolIng.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGpoPolIng})
        '
        'mnuGpoPolIng
        '
        Me.mnuGpoPolIng.Index = 0
        Me.mnuGpoPolIng.Text = "&Consultar grupos para póliza de ingresos"
        '
        'cmnuPolCom
        '
        Me.cmnuPolCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGpoPolCom})
        '
        'mnuGpoPolCom
        '
        Me.mnuGpoPolCom.Index = 0
        Me.mnuGpoPolCom.Text = "&Consultar grupos para póliza de compras"
        '
        'cmsTablaIesp
        '
        Me.cmsTablaIesp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarTablaDeIespToolStripMenuItem, Me.AltaDeTablaDeIespToolStripMenuItem})
        Me.cmsTablaIesp.Name = "cmsTablaIesp"
        Me.cmsTablaIesp.Size = New System.Drawing.Size(207, 48)
        '
        'ConsultarTablaDeIespToolStripMenuItem
        '
        Me.ConsultarTablaDeIespToolStripMenuItem.Name = "ConsultarTablaDeIespToolStripMenuItem"
        Me.ConsultarTablaDeIespToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ConsultarTablaDeIespToolStripMenuItem.Text = "&Consultar tabla de IEPS"
        '
        'AltaDeTablaDeIespToolStripMenuItem
        '
        Me.AltaDeTablaDeIespToolStripMenuItem.Name = "AltaDeTablaDeIespToolStripMenuItem"
        Me.AltaDeTablaDeIespToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.AltaDeTablaDeIespToolStripMenuItem.Text = "&Alta de tabla de IEPS"
        '
        'cmsInsBas
        '
        Me.cmsInsBas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarInsumosToolStripMenuItem})
        Me.cmsInsBas.Name = "cmsInsBas"
        Me.cmsInsBas.Size = New System.Drawing.Size(174, 26)
        '
        'ConsultarInsumosToolStripMenuItem
        '
        Me.ConsultarInsumosToolStripMenuItem.Name = "ConsultarInsumosToolStripMenuItem"
        Me.ConsultarInsumosToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ConsultarInsumosToolStripMenuItem.Text = "&Consultar insumos"
        '
        'cmnuConCatSat
        '
        Me.cmnuConCatSat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarCatalogoDeProductosSATToolStripMenuItem, Me.BuscadorDeClavesYProductosToolStripMenuItem, Me.TutorialToolStripMenuItem})
        Me.cmnuConCatSat.Name = "cmnuConCatSat"
        Me.cmnuConCatSat.Size = New System.Drawing.Size(290, 70)
        '
        'ConsultarCatalogoDeProductosSATToolStripMenuItem
        '
        Me.ConsultarCatalogoDeProductosSATToolStripMenuItem.Name = "ConsultarCatalogoDeProductosSATToolStripMenuItem"
        Me.ConsultarCatalogoDeProductosSATToolStripMenuItem.Size = New System.Drawing.Size(289, 22)
        Me.ConsultarCatalogoDeProductosSATToolStripMenuItem.Text = "&Consultar catálogo de productos SAT"
        '
        'BuscadorDeClavesYProductosToolStripMenuItem
        '
        Me.BuscadorDeClavesYProductosToolStripMenuItem.Name = "BuscadorDeClavesYProductosToolStripMenuItem"
        Me.BuscadorDeClavesYProductosToolStripMenuItem.Size = New System.Drawing.Size(289, 22)
        Me.BuscadorDeClavesYProductosToolStripMenuItem.Text = "&Buscador de claves y productos"
        '
        'TutorialToolStripMenuItem
        '
        Me.TutorialToolStripMenuItem.Name = "TutorialToolStripMenuItem"
        Me.TutorialToolStripMenuItem.Size = New System.Drawing.Size(289, 22)
        Me.TutorialToolStripMenuItem.Text = "&Tutorial"
        '
        'cmsConCatCta
        '
        Me.cmsConCatCta.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConCatCta})
        Me.cmsConCatCta.Name = "cmsConCatCta"
        Me.cmsConCatCta.Size = New System.Drawing.Size(246, 26)
        '
        'mnuConCatCta
        '
        Me.mnuConCatCta.Name = "mnuConCatCta"
        Me.mnuConCatCta.Size = New System.Drawing.Size(245, 22)
        Me.mnuConCatCta.Text = "&Consultar catálogo de cuentas"
        '
        'cmsConCatCtaVta
        '
        Me.cmsConCatCtaVta.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConCatCtaCntVta})
        Me.cmsConCatCtaVta.Name = "cmsConCatCtaVta"
        Me.cmsConCatCtaVta.Size = New System.Drawing.Size(246, 26)
        '
        'mnuConCatCtaCntVta
        '
        Me.mnuConCatCtaCntVta.Name = "mnuConCatCtaCntVta"
        Me.mnuConCatCtaCntVta.Size = New System.Drawing.Size(245, 22)
        Me.mnuConCatCtaCntVta.Text = "&Consultar catálogo de cuentas"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.fraForCve)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.cmbTip)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtTip)
        Me.GroupBox1.Controls.Add(Me.txtIns)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.picIns)
        Me.GroupBox1.Controls.Add(Me.cmbIns)
        Me.GroupBox1.Controls.Add(Me.BtnLimpiarImag)
        Me.GroupBox1.Controls.Add(Me.GroupBox9)
        Me.GroupBox1.Controls.Add(Me.GroupBox10)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.fraInsBas)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 46)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(776, 392)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'fraForCve
        '
        Me.fraForCve.Controls.Add(Me.rad1)
        Me.fraForCve.Controls.Add(Me.rad2)
        Me.fraForCve.Location = New System.Drawing.Point(8, 6)
        Me.fraForCve.Name = "fraForCve"
        Me.fraForCve.Size = New System.Drawing.Size(240, 38)
        Me.fraForCve.TabIndex = 0
        Me.fraForCve.TabStop = False
        Me.fraForCve.Text = "Capturar por"
        '
        'rad1
        '
        Me.rad1.Location = New System.Drawing.Point(8, 14)
        Me.rad1.Name = "rad1"
        Me.rad1.Size = New System.Drawing.Size(116, 18)
        Me.rad1.TabIndex = 0
        Me.rad1.Text = "Clave de insumo"
        Me.ToolTip1.SetToolTip(Me.rad1, "Capturar el insumo por tipo y número")
        '
        'rad2
        '
        Me.rad2.Location = New System.Drawing.Point(128, 14)
        Me.rad2.Name = "rad2"
        Me.rad2.Size = New System.Drawing.Size(104, 18)
        Me.rad2.TabIndex = 1
        Me.rad2.Text = "UPC / SKU"
        Me.ToolTip1.SetToolTip(Me.rad2, "Capturar el insumo por código UPC / SKU")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(264, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(184, 16)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Tipo"
        Me.ToolTip1.SetToolTip(Me.Label14, "Tipo de materia prima")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Location = New System.Drawing.Point(264, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(184, 21)
        Me.cmbTip.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de materia prima")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(8, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label5, "Clave del insumo")
        '
        'txtTip
        '
        Me.txtTip.ContextMenu = Me.cmnuIns2
        Me.txtTip.Location = New System.Drawing.Point(8, 64)
        Me.txtTip.MaxLength = 1
        Me.txtTip.Name = "txtTip"
        Me.txtTip.Size = New System.Drawing.Size(16, 20)
        Me.txtTip.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtTip, "Tipo de insumo.  Clic derecho para consultar insumos")
        '
        'txtIns
        '
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.txtIns.Location = New System.Drawing.Point(24, 64)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(40, 20)
        Me.txtIns.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(64, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(384, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Descripción del insumo"
        Me.ToolTip1.SetToolTip(Me.Label2, "Descripción del insumo")
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(64, 64)
        Me.txtDes.MaxLength = 80
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(384, 20)
        Me.txtDes.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción del insumo de materia prima")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtPco)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtUco)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtMin)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtMax)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 90)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(440, 56)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Compra"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Costo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label1, "Precio de compra")
        '
        'txtPco
        '
        Me.txtPco.Location = New System.Drawing.Point(8, 30)
        Me.txtPco.MaxLength = 12
        Me.txtPco.Name = "txtPco"
        Me.txtPco.Size = New System.Drawing.Size(88, 20)
        Me.txtPco.TabIndex = 1
        Me.txtPco.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPco, "Precio de compra")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(104, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Unidad"
        Me.ToolTip1.SetToolTip(Me.Label4, "Unidad de compra")
        '
        'txtUco
        '
        Me.txtUco.Location = New System.Drawing.Point(104, 30)
        Me.txtUco.MaxLength = 8
        Me.txtUco.Name = "txtUco"
        Me.txtUco.Size = New System.Drawing.Size(56, 20)
        Me.txtUco.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtUco, "Unidad de compra")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(176, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Mínimo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label3, "Existencia mínima")
        '
        'txtMin
        '
        Me.txtMin.Location = New System.Drawing.Point(176, 30)
        Me.txtMin.MaxLength = 6
        Me.txtMin.Name = "txtMin"
        Me.txtMin.Size = New System.Drawing.Size(72, 20)
        Me.txtMin.TabIndex = 5
        Me.txtMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtMin, "Existencia mínima")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(256, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Máximo"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label6, "Existencia máxima")
        '
        'txtMax
        '
        Me.txtMax.Location = New System.Drawing.Point(256, 30)
        Me.txtMax.MaxLength = 6
        Me.txtMax.Name = "txtMax"
        Me.txtMax.Size = New System.Drawing.Size(72, 20)
        Me.txtMax.TabIndex = 7
        Me.txtMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtMax, "Existencia máxima")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.txtEmp)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.txtUem)
        Me.GroupBox3.Controls.Add(Me.PictureBox2)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.chkDls)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.lblTca)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 148)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(440, 56)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Empaque y moneda"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 14)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 16)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Empaque"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label25, "Unidades de compra por empaque")
        '
        'txtEmp
        '
        Me.txtEmp.Location = New System.Drawing.Point(8, 30)
        Me.txtEmp.MaxLength = 6
        Me.txtEmp.Name = "txtEmp"
        Me.txtEmp.Size = New System.Drawing.Size(64, 20)
        Me.txtEmp.TabIndex = 1
        Me.txtEmp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmp, "Unidades de compra por empaque")
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(80, 14)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(72, 16)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Unidad emp."
        Me.ToolTip1.SetToolTip(Me.Label28, "Unidad del empaque")
        '
        'txtUem
        '
        Me.txtUem.Location = New System.Drawing.Point(80, 30)
        Me.txtUem.MaxLength = 8
        Me.txtUem.Name = "txtUem"
        Me.txtUem.Size = New System.Drawing.Size(56, 20)
        Me.txtUem.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtUem, "Unidad del empaque")
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(152, 30)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(180, 14)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(96, 16)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "Moneda"
        Me.ToolTip1.SetToolTip(Me.Label27, "Moneda del costo y de los precios")
        '
        'chkDls
        '
        Me.chkDls.Location = New System.Drawing.Point(180, 30)
        Me.chkDls.Name = "chkDls"
        Me.chkDls.Size = New System.Drawing.Size(96, 20)
        Me.chkDls.TabIndex = 6
        Me.chkDls.Text = "En dólares"
        Me.ToolTip1.SetToolTip(Me.chkDls, "Costo y precios capturados en dólares")
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(288, 14)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(96, 16)
        Me.Label26.TabIndex = 7
        Me.Label26.Text = "Tipo de cambio"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label26, "Tipo de cambio")
        '
        'lblTca
        '
        Me.lblTca.Location = New System.Drawing.Point(288, 30)
        Me.lblTca.Name = "lblTca"
        Me.lblTca.Size = New System.Drawing.Size(96, 20)
        Me.lblTca.TabIndex = 8
        Me.lblTca.Text = "1.0000"
        Me.lblTca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTca, "Tipo de cambio")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.dtpFec)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.txtPrv)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.txtUpc)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.txtIva)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.lblIva)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.chkTabla)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 206)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(440, 56)
        Me.GroupBox6.TabIndex = 10
        Me.GroupBox6.TabStop = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Ultima compra"
        Me.ToolTip1.SetToolTip(Me.Label11, "Fecha de vigencia.  Fecha de última compra.")
        '
        'dtpFec
        '
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(8, 30)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de vigencia.  Fecha de última compra.")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(96, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Clave Proveedor"
        Me.ToolTip1.SetToolTip(Me.Label12, "Clave referencia del proveedor")
        '
        'txtPrv
        '
        Me.txtPrv.Location = New System.Drawing.Point(96, 30)
        Me.txtPrv.MaxLength = 14
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(96, 20)
        Me.txtPrv.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Clave referencia del proveedor")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(192, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(144, 16)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "UPC / SKU"
        Me.ToolTip1.SetToolTip(Me.Label13, "Código de barras UPC")
        '
        'txtUpc
        '
        Me.txtUpc.ContextMenu = Me.cmnuUpc
        Me.txtUpc.Location = New System.Drawing.Point(192, 30)
        Me.txtUpc.MaxLength = 20
        Me.txtUpc.Name = "txtUpc"
        Me.txtUpc.Size = New System.Drawing.Size(144, 20)
        Me.txtUpc.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtUpc, "Código de barra UPC o SKU.  Clic derecho para consultar")
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(344, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(16, 16)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "T"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Tabla de iva")
        '
        'txtIva
        '
        Me.txtIva.ContextMenu = Me.cmnuIva
        Me.txtIva.Location = New System.Drawing.Point(344, 30)
        Me.txtIva.MaxLength = 1
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Size = New System.Drawing.Size(16, 20)
        Me.txtIva.TabIndex = 7
        Me.txtIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtIva, "Clic derecho para consultar tablas de iva")
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(360, 14)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 16)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Iva"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Porcentaje de iva")
        '
        'lblIva
        '
        Me.lblIva.ForeColor = System.Drawing.Color.DarkGray
        Me.lblIva.Location = New System.Drawing.Point(360, 30)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(40, 19)
        Me.lblIva.TabIndex = 9
        Me.lblIva.Text = ""
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(400, 30)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(16, 19)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "%"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkTabla
        '
        Me.chkTabla.Location = New System.Drawing.Point(418, 32)
        Me.chkTabla.Name = "chkTabla"
        Me.chkTabla.Size = New System.Drawing.Size(16, 16)
        Me.chkTabla.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.chkTabla, "Asignar última tabla de iva e IEPS")
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.txtGpo)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.lblGpo)
        Me.GroupBox4.Controls.Add(Me.fraSel)
        Me.GroupBox4.Controls.Add(Me.btnSel)
        Me.GroupBox4.Controls.Add(Me.grdSel)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 264)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(440, 120)
        Me.GroupBox4.TabIndex = 11
        Me.GroupBox4.TabStop = False
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Gpo"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Grupo")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuConGpo
        Me.txtGpo.Location = New System.Drawing.Point(8, 32)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 1
        Me.txtGpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(40, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(176, 16)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Descripción del grupo"
        Me.ToolTip1.SetToolTip(Me.Label19, "Descripción del grupo")
        '
        'lblGpo
        '
        Me.lblGpo.Location = New System.Drawing.Point(40, 32)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(176, 19)
        Me.lblGpo.TabIndex = 3
        Me.lblGpo.Text = ""
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Descripción del grupo")
        '
        'fraSel
        '
        Me.fraSel.Controls.Add(Me.CheckBox10)
        Me.fraSel.Controls.Add(Me.CheckBox9)
        Me.fraSel.Controls.Add(Me.CheckBox8)
        Me.fraSel.Controls.Add(Me.CheckBox7)
        Me.fraSel.Controls.Add(Me.CheckBox6)
        Me.fraSel.Controls.Add(Me.CheckBox5)
        Me.fraSel.Controls.Add(Me.CheckBox4)
        Me.fraSel.Controls.Add(Me.CheckBox3)
        Me.fraSel.Controls.Add(Me.CheckBox2)
        Me.fraSel.Controls.Add(Me.CheckBox1)
        Me.fraSel.Location = New System.Drawing.Point(6, 71)
        Me.fraSel.Name = "fraSel"
        Me.fraSel.Size = New System.Drawing.Size(176, 41)
        Me.fraSel.TabIndex = 4
        Me.fraSel.TabStop = False
        '
        'CheckBox10
        '
        Me.CheckBox10.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox10.Location = New System.Drawing.Point(149, 8)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(24, 29)
        Me.CheckBox10.TabIndex = 9
        Me.CheckBox10.Text = "10"
        Me.ToolTip1.SetToolTip(Me.CheckBox10, "Selección 10")
        '
        'CheckBox9
        '
        Me.CheckBox9.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox9.Location = New System.Drawing.Point(133, 8)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox9.TabIndex = 8
        Me.CheckBox9.Text = "9"
        Me.ToolTip1.SetToolTip(Me.CheckBox9, "Selección 9")
        '
        'CheckBox8
        '
        Me.CheckBox8.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox8.Location = New System.Drawing.Point(117, 8)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox8.TabIndex = 7
        Me.CheckBox8.Text = "8"
        Me.ToolTip1.SetToolTip(Me.CheckBox8, "Selección 8")
        '
        'CheckBox7
        '
        Me.CheckBox7.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox7.Location = New System.Drawing.Point(101, 8)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox7.TabIndex = 6
        Me.CheckBox7.Text = "7"
        Me.ToolTip1.SetToolTip(Me.CheckBox7, "Selección 7")
        '
        'CheckBox6
        '
        Me.CheckBox6.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox6.Location = New System.Drawing.Point(85, 8)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox6.TabIndex = 5
        Me.CheckBox6.Text = "6"
        Me.ToolTip1.SetToolTip(Me.CheckBox6, "Selección 6")
        '
        'CheckBox5
        '
        Me.CheckBox5.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox5.Location = New System.Drawing.Point(69, 8)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Text = "5"
        Me.ToolTip1.SetToolTip(Me.CheckBox5, "Selección 5")
        '
        'CheckBox4
        '
        Me.CheckBox4.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox4.Location = New System.Drawing.Point(53, 8)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.CheckBox4, "Selección 4")
        '
        'CheckBox3
        '
        Me.CheckBox3.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox3.Location = New System.Drawing.Point(37, 8)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "Selección 3")
        '
        'CheckBox2
        '
        Me.CheckBox2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox2.Location = New System.Drawing.Point(21, 8)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.CheckBox2, "Selección 2")
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox1.Location = New System.Drawing.Point(5, 8)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Selección 1")
        '
        'btnSel
        '
        Me.btnSel.BackColor = System.Drawing.Color.Transparent
        Me.btnSel.BackgroundImage = CType(resources.GetObject("btnSel.BackgroundImage"), System.Drawing.Image)
        Me.btnSel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel.Location = New System.Drawing.Point(188, 78)
        Me.btnSel.Name = "btnSel"
        Me.btnSel.Size = New System.Drawing.Size(30, 30)
        Me.btnSel.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnSel, "Asignar selección (mas de 10)")
        Me.btnSel.UseVisualStyleBackColor = False
        '
        'grdSel
        '
        Me.grdSel.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSel.CaptionForeColor = System.Drawing.Color.White
        Me.grdSel.CaptionVisible = False
        Me.grdSel.ContextMenu = Me.cmnuSel
        Me.grdSel.DataMember = ""
        Me.grdSel.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSel.Location = New System.Drawing.Point(224, 16)
        Me.grdSel.Name = "grdSel"
        Me.grdSel.ReadOnly = True
        Me.grdSel.SelectionBackColor = System.Drawing.SystemColors.ActiveBorder
        Me.grdSel.Size = New System.Drawing.Size(208, 96)
        Me.grdSel.TabIndex = 6
        Me.grdSel.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdSel
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.Desc})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "grdSel"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Cve
        '
        Me.Cve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Clave"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 40
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "Selección"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.ReadOnly = True
        Me.Desc.Width = 150
        '
        'xCve
        '
        Me.xCve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.xCve.Format = ""
        Me.xCve.FormatInfo = Nothing
        Me.xCve.HeaderText = "Clave"
        Me.xCve.MappingName = "aCve"
        Me.xCve.NullText = ""
        Me.xCve.ReadOnly = True
        Me.xCve.Width = 40
        '
        'xDesc
        '
        Me.xDesc.Format = ""
        Me.xDesc.FormatInfo = Nothing
        Me.xDesc.HeaderText = "Selección"
        Me.xDesc.MappingName = "aDes"
        Me.xDesc.NullText = ""
        Me.xDesc.ReadOnly = True
        Me.xDesc.Width = 150
        '
        'Zcve
        '
        Me.Zcve.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Zcve.Format = ""
        Me.Zcve.FormatInfo = Nothing
        Me.Zcve.HeaderText = "Clave"
        Me.Zcve.MappingName = "aCve"
        Me.Zcve.NullText = ""
        Me.Zcve.ReadOnly = True
        Me.Zcve.Width = 40
        '
        'Zdes
        '
        Me.Zdes.Format = ""
        Me.Zdes.FormatInfo = Nothing
        Me.Zdes.HeaderText = "Selección"
        Me.Zdes.MappingName = "aDes"
        Me.Zdes.NullText = ""
        Me.Zdes.ReadOnly = True
        Me.Zdes.Width = 150
        '
        'picIns
        '
        Me.picIns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picIns.Location = New System.Drawing.Point(464, 14)
        Me.picIns.Name = "picIns"
        Me.picIns.Size = New System.Drawing.Size(152, 128)
        Me.picIns.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picIns.TabIndex = 12
        Me.picIns.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picIns, "Clic para maximizar imágen")
        '
        'cmbIns
        '
        Me.cmbIns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIns.Location = New System.Drawing.Point(464, 146)
        Me.cmbIns.Name = "cmbIns"
        Me.cmbIns.Size = New System.Drawing.Size(152, 21)
        Me.cmbIns.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.cmbIns, "Imagen del insumo")
        '
        'BtnLimpiarImag
        '
        Me.BtnLimpiarImag.BackColor = System.Drawing.Color.Transparent
        Me.BtnLimpiarImag.Image = CType(resources.GetObject("BtnLimpiarImag.Image"), System.Drawing.Image)
        Me.BtnLimpiarImag.Location = New System.Drawing.Point(578, 170)
        Me.BtnLimpiarImag.Name = "BtnLimpiarImag"
        Me.BtnLimpiarImag.Size = New System.Drawing.Size(38, 23)
        Me.BtnLimpiarImag.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.BtnLimpiarImag, "Limpiar imagen")
        Me.BtnLimpiarImag.UseVisualStyleBackColor = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label32)
        Me.GroupBox9.Controls.Add(Me.Label31)
        Me.GroupBox9.Controls.Add(Me.txtGpoIng)
        Me.GroupBox9.Controls.Add(Me.lblGpoIng)
        Me.GroupBox9.Controls.Add(Me.Label35)
        Me.GroupBox9.Controls.Add(Me.Label34)
        Me.GroupBox9.Controls.Add(Me.txtGpoCom)
        Me.GroupBox9.Controls.Add(Me.lblGpoCom)
        Me.GroupBox9.Location = New System.Drawing.Point(624, 8)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(144, 100)
        Me.GroupBox9.TabIndex = 15
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Pólizas"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(6, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(32, 16)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "Gpo"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label32, "Grupo para póliza de ingresos")
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(38, 16)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(100, 16)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "Póliza de ingresos"
        Me.ToolTip1.SetToolTip(Me.Label31, "Descripción del grupo para póliza de ingresos")
        '
        'txtGpoIng
        '
        Me.txtGpoIng.ContextMenu = Me.cmnuPolIng
        Me.txtGpoIng.Location = New System.Drawing.Point(6, 32)
        Me.txtGpoIng.MaxLength = 3
        Me.txtGpoIng.Name = "txtGpoIng"
        Me.txtGpoIng.Size = New System.Drawing.Size(32, 20)
        Me.txtGpoIng.TabIndex = 2
        Me.txtGpoIng.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGpoIng, "Clic derecho para consultar grupos para póliza de ingresos")
        '
        'lblGpoIng
        '
        Me.lblGpoIng.ForeColor = System.Drawing.Color.DarkGray
        Me.lblGpoIng.Location = New System.Drawing.Point(38, 32)
        Me.lblGpoIng.Name = "lblGpoIng"
        Me.lblGpoIng.Size = New System.Drawing.Size(100, 20)
        Me.lblGpoIng.TabIndex = 3
        Me.lblGpoIng.Text = ""
        Me.lblGpoIng.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpoIng, "Descripción del grupo para póliza de ingresos")
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(6, 56)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(32, 16)
        Me.Label35.TabIndex = 4
        Me.Label35.Text = "Gpo"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label35, "Grupo para póliza de compras")
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(38, 56)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(100, 16)
        Me.Label34.TabIndex = 5
        Me.Label34.Text = "Póliza de compras"
        Me.ToolTip1.SetToolTip(Me.Label34, "Descripción del grupo para póliza de compras")
        '
        'txtGpoCom
        '
        Me.txtGpoCom.ContextMenu = Me.cmnuPolCom
        Me.txtGpoCom.Location = New System.Drawing.Point(6, 72)
        Me.txtGpoCom.MaxLength = 3
        Me.txtGpoCom.Name = "txtGpoCom"
        Me.txtGpoCom.Size = New System.Drawing.Size(32, 20)
        Me.txtGpoCom.TabIndex = 6
        Me.txtGpoCom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGpoCom, "Clic derecho para consultar grupos para póliza de compras")
        '
        'lblGpoCom
        '
        Me.lblGpoCom.ForeColor = System.Drawing.Color.DarkGray
        Me.lblGpoCom.Location = New System.Drawing.Point(38, 72)
        Me.lblGpoCom.Name = "lblGpoCom"
        Me.lblGpoCom.Size = New System.Drawing.Size(100, 20)
        Me.lblGpoCom.TabIndex = 7
        Me.lblGpoCom.Text = ""
        Me.lblGpoCom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpoCom, "Descripción del grupo para póliza de compras")
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label38)
        Me.GroupBox10.Controls.Add(Me.txtCms1)
        Me.GroupBox10.Controls.Add(Me.txtCms2)
        Me.GroupBox10.Controls.Add(Me.txtCms3)
        Me.GroupBox10.Location = New System.Drawing.Point(624, 112)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(144, 60)
        Me.GroupBox10.TabIndex = 16
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Comisiones"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(8, 14)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(128, 16)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Porcentajes 1, 2 y 3"
        Me.ToolTip1.SetToolTip(Me.Label38, "Porcentajes de comisión")
        '
        'txtCms1
        '
        Me.txtCms1.Location = New System.Drawing.Point(8, 32)
        Me.txtCms1.MaxLength = 5
        Me.txtCms1.Name = "txtCms1"
        Me.txtCms1.Size = New System.Drawing.Size(40, 20)
        Me.txtCms1.TabIndex = 1
        Me.txtCms1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCms1, "Porcentaje de comisión 1")
        '
        'txtCms2
        '
        Me.txtCms2.Location = New System.Drawing.Point(52, 32)
        Me.txtCms2.MaxLength = 5
        Me.txtCms2.Name = "txtCms2"
        Me.txtCms2.Size = New System.Drawing.Size(40, 20)
        Me.txtCms2.TabIndex = 2
        Me.txtCms2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCms2, "Porcentaje de comisión 2")
        '
        'txtCms3
        '
        Me.txtCms3.Location = New System.Drawing.Point(96, 32)
        Me.txtCms3.MaxLength = 5
        Me.txtCms3.Name = "txtCms3"
        Me.txtCms3.Size = New System.Drawing.Size(40, 20)
        Me.txtCms3.TabIndex = 3
        Me.txtCms3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCms3, "Porcentaje de comisión 3")
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label39)
        Me.GroupBox8.Controls.Add(Me.txtIesp)
        Me.GroupBox8.Controls.Add(Me.lblIesp)
        Me.GroupBox8.Controls.Add(Me.Label40)
        Me.GroupBox8.Controls.Add(Me.Label42)
        Me.GroupBox8.Controls.Add(Me.txtCveSat)
        Me.GroupBox8.Controls.Add(Me.Label43)
        Me.GroupBox8.Controls.Add(Me.txtUniSat)
        Me.GroupBox8.Controls.Add(Me.lblCtaPred)
        Me.GroupBox8.Controls.Add(Me.txtCtaPredial)
        Me.GroupBox8.Location = New System.Drawing.Point(464, 198)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(304, 132)
        Me.GroupBox8.TabIndex = 17
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "IEPS y claves SAT"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(8, 20)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(72, 16)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "Tabla IEPS"
        Me.ToolTip1.SetToolTip(Me.Label39, "Tabla de IEPS")
        '
        'txtIesp
        '
        Me.txtIesp.ContextMenuStrip = Me.cmsTablaIesp
        Me.txtIesp.Location = New System.Drawing.Point(80, 18)
        Me.txtIesp.MaxLength = 2
        Me.txtIesp.Name = "txtIesp"
        Me.txtIesp.Size = New System.Drawing.Size(24, 20)
        Me.txtIesp.TabIndex = 1
        Me.txtIesp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtIesp, "Clic derecho para consultar tablas de IEPS")
        '
        'lblIesp
        '
        Me.lblIesp.ForeColor = System.Drawing.Color.DarkGray
        Me.lblIesp.Location = New System.Drawing.Point(108, 20)
        Me.lblIesp.Name = "lblIesp"
        Me.lblIesp.Size = New System.Drawing.Size(48, 16)
        Me.lblIesp.TabIndex = 2
        Me.lblIesp.Text = ""
        Me.lblIesp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIesp, "Porcentaje de IEPS")
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(156, 20)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(16, 16)
        Me.Label40.TabIndex = 3
        Me.Label40.Text = "%"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(8, 46)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(112, 16)
        Me.Label42.TabIndex = 4
        Me.Label42.Text = "Clave SAT"
        Me.ToolTip1.SetToolTip(Me.Label42, "Clave de producto o servicio del SAT")
        '
        'txtCveSat
        '
        Me.txtCveSat.ContextMenuStrip = Me.cmnuConCatSat
        Me.txtCveSat.Location = New System.Drawing.Point(8, 62)
        Me.txtCveSat.MaxLength = 10
        Me.txtCveSat.Name = "txtCveSat"
        Me.txtCveSat.Size = New System.Drawing.Size(112, 20)
        Me.txtCveSat.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtCveSat, "Clave de producto o servicio del SAT.  Clic derecho para consultar")
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(128, 46)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(80, 16)
        Me.Label43.TabIndex = 6
        Me.Label43.Text = "Unidad SAT"
        Me.ToolTip1.SetToolTip(Me.Label43, "Clave de unidad del SAT")
        '
        'txtUniSat
        '
        Me.txtUniSat.Location = New System.Drawing.Point(128, 62)
        Me.txtUniSat.MaxLength = 5
        Me.txtUniSat.Name = "txtUniSat"
        Me.txtUniSat.Size = New System.Drawing.Size(64, 20)
        Me.txtUniSat.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtUniSat, "Clave de unidad del SAT")
        '
        'lblCtaPred
        '
        Me.lblCtaPred.Location = New System.Drawing.Point(8, 88)
        Me.lblCtaPred.Name = "lblCtaPred"
        Me.lblCtaPred.Size = New System.Drawing.Size(160, 16)
        Me.lblCtaPred.TabIndex = 8
        Me.lblCtaPred.Text = "Cuenta predial"
        Me.ToolTip1.SetToolTip(Me.lblCtaPred, "Número de cuenta predial")
        '
        'txtCtaPredial
        '
        Me.txtCtaPredial.Location = New System.Drawing.Point(8, 104)
        Me.txtCtaPredial.MaxLength = 50
        Me.txtCtaPredial.Name = "txtCtaPredial"
        Me.txtCtaPredial.Size = New System.Drawing.Size(288, 20)
        Me.txtCtaPredial.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtCtaPredial, "Número de cuenta predial")
        '
        'fraInsBas
        '
        Me.fraInsBas.Controls.Add(Me.Label41)
        Me.fraInsBas.Controls.Add(Me.txtInsBas)
        Me.fraInsBas.Controls.Add(Me.lblInsBas)
        Me.fraInsBas.Location = New System.Drawing.Point(464, 336)
        Me.fraInsBas.Name = "fraInsBas"
        Me.fraInsBas.Size = New System.Drawing.Size(304, 32)
        Me.fraInsBas.TabIndex = 18
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(4, 6)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(76, 20)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "Insumo Base"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label41, "Insumo en receta")
        '
        'txtInsBas
        '
        Me.txtInsBas.ContextMenuStrip = Me.cmsInsBas
        Me.txtInsBas.Location = New System.Drawing.Point(80, 6)
        Me.txtInsBas.MaxLength = 6
        Me.txtInsBas.Name = "txtInsBas"
        Me.txtInsBas.Size = New System.Drawing.Size(48, 20)
        Me.txtInsBas.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtInsBas, "Insumo Base.  Clic derecho para consultar")
        '
        'lblInsBas
        '
        Me.lblInsBas.ForeColor = System.Drawing.Color.DarkGray
        Me.lblInsBas.Location = New System.Drawing.Point(132, 6)
        Me.lblInsBas.Name = "lblInsBas"
        Me.lblInsBas.Size = New System.Drawing.Size(168, 20)
        Me.lblInsBas.TabIndex = 2
        Me.lblInsBas.Text = ""
        Me.lblInsBas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblInsBas, "Descripción del insumo base en receta")
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.label70)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.txtPreVta)
        Me.GroupBox7.Controls.Add(Me.txtPorVta)
        Me.GroupBox7.Controls.Add(Me.lblPorVta)
        Me.GroupBox7.Controls.Add(Me.lblDifVta)
        Me.GroupBox7.Controls.Add(Me.lblPreVtaIva)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.txtPreRev)
        Me.GroupBox7.Controls.Add(Me.txtPorRev)
        Me.GroupBox7.Controls.Add(Me.lblPorRev)
        Me.GroupBox7.Controls.Add(Me.lblDifRev)
        Me.GroupBox7.Controls.Add(Me.lblPreRevIva)
        Me.GroupBox7.Controls.Add(Me.Label22)
        Me.GroupBox7.Controls.Add(Me.txtPreEsp)
        Me.GroupBox7.Controls.Add(Me.txtPorEsp)
        Me.GroupBox7.Controls.Add(Me.lblPorEsp)
        Me.GroupBox7.Controls.Add(Me.lblDifEsp)
        Me.GroupBox7.Controls.Add(Me.lblPreEspIva)
        Me.GroupBox7.Controls.Add(Me.chkIva)
        Me.GroupBox7.Controls.Add(Me.Label29)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 442)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(424, 120)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Precios de venta"
        '
        'label70
        '
        Me.label70.Location = New System.Drawing.Point(8, 14)
        Me.label70.Name = "label70"
        Me.label70.Size = New System.Drawing.Size(64, 16)
        Me.label70.TabIndex = 0
        Me.label70.Text = "Precio"
        Me.ToolTip1.SetToolTip(Me.label70, "Nivel de precio")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(76, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Sin iva"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label7, "Precio de venta sin iva")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(152, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 16)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "% Costo"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label8, "Porcentaje del costo sobre el precio; calcula el precio")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(208, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "% Real"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label9, "Porcentaje del costo sobre el precio")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(260, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 16)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Utilidad"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label10, "Precio menos costo")
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(336, 14)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 16)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "Con iva"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label20, "Precio de venta con iva")
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 16)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "Público"
        '
        'txtPreVta
        '
        Me.txtPreVta.Location = New System.Drawing.Point(76, 30)
        Me.txtPreVta.MaxLength = 12
        Me.txtPreVta.Name = "txtPreVta"
        Me.txtPreVta.Size = New System.Drawing.Size(72, 20)
        Me.txtPreVta.TabIndex = 7
        Me.txtPreVta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPreVta, "Precio público")
        '
        'txtPorVta
        '
        Me.txtPorVta.Location = New System.Drawing.Point(152, 30)
        Me.txtPorVta.MaxLength = 5
        Me.txtPorVta.Name = "txtPorVta"
        Me.txtPorVta.Size = New System.Drawing.Size(52, 20)
        Me.txtPorVta.TabIndex = 8
        Me.txtPorVta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorVta, "Porcentaje del costo sobre el precio público")
        '
        'lblPorVta
        '
        Me.lblPorVta.Location = New System.Drawing.Point(208, 32)
        Me.lblPorVta.Name = "lblPorVta"
        Me.lblPorVta.Size = New System.Drawing.Size(48, 16)
        Me.lblPorVta.TabIndex = 9
        Me.lblPorVta.Text = ""
        Me.lblPorVta.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDifVta
        '
        Me.lblDifVta.Location = New System.Drawing.Point(260, 32)
        Me.lblDifVta.Name = "lblDifVta"
        Me.lblDifVta.Size = New System.Drawing.Size(72, 16)
        Me.lblDifVta.TabIndex = 10
        Me.lblDifVta.Text = ""
        Me.lblDifVta.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPreVtaIva
        '
        Me.lblPreVtaIva.Location = New System.Drawing.Point(336, 32)
        Me.lblPreVtaIva.Name = "lblPreVtaIva"
        Me.lblPreVtaIva.Size = New System.Drawing.Size(80, 16)
        Me.lblPreVtaIva.TabIndex = 11
        Me.lblPreVtaIva.Text = ""
        Me.lblPreVtaIva.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 54)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 16)
        Me.Label24.TabIndex = 12
        Me.Label24.Text = "Mayoreo"
        '
        'txtPreRev
        '
        Me.txtPreRev.Location = New System.Drawing.Point(76, 52)
        Me.txtPreRev.MaxLength = 12
        Me.txtPreRev.Name = "txtPreRev"
        Me.txtPreRev.Size = New System.Drawing.Size(72, 20)
        Me.txtPreRev.TabIndex = 13
        Me.txtPreRev.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPreRev, "Precio mayoreo")
        '
        'txtPorRev
        '
        Me.txtPorRev.Location = New System.Drawing.Point(152, 52)
        Me.txtPorRev.MaxLength = 5
        Me.txtPorRev.Name = "txtPorRev"
        Me.txtPorRev.Size = New System.Drawing.Size(52, 20)
        Me.txtPorRev.TabIndex = 14
        Me.txtPorRev.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorRev, "Porcentaje del costo sobre el precio mayoreo")
        '
        'lblPorRev
        '
        Me.lblPorRev.Location = New System.Drawing.Point(208, 54)
        Me.lblPorRev.Name = "lblPorRev"
        Me.lblPorRev.Size = New System.Drawing.Size(48, 16)
        Me.lblPorRev.TabIndex = 15
        Me.lblPorRev.Text = ""
        Me.lblPorRev.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDifRev
        '
        Me.lblDifRev.Location = New System.Drawing.Point(260, 54)
        Me.lblDifRev.Name = "lblDifRev"
        Me.lblDifRev.Size = New System.Drawing.Size(72, 16)
        Me.lblDifRev.TabIndex = 16
        Me.lblDifRev.Text = ""
        Me.lblDifRev.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPreRevIva
        '
        Me.lblPreRevIva.Location = New System.Drawing.Point(336, 54)
        Me.lblPreRevIva.Name = "lblPreRevIva"
        Me.lblPreRevIva.Size = New System.Drawing.Size(80, 16)
        Me.lblPreRevIva.TabIndex = 17
        Me.lblPreRevIva.Text = ""
        Me.lblPreRevIva.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 76)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 16)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "Especial"
        '
        'txtPreEsp
        '
        Me.txtPreEsp.Location = New System.Drawing.Point(76, 74)
        Me.txtPreEsp.MaxLength = 12
        Me.txtPreEsp.Name = "txtPreEsp"
        Me.txtPreEsp.Size = New System.Drawing.Size(72, 20)
        Me.txtPreEsp.TabIndex = 19
        Me.txtPreEsp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPreEsp, "Precio especial")
        '
        'txtPorEsp
        '
        Me.txtPorEsp.Location = New System.Drawing.Point(152, 74)
        Me.txtPorEsp.MaxLength = 5
        Me.txtPorEsp.Name = "txtPorEsp"
        Me.txtPorEsp.Size = New System.Drawing.Size(52, 20)
        Me.txtPorEsp.TabIndex = 20
        Me.txtPorEsp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorEsp, "Porcentaje del costo sobre el precio especial")
        '
        'lblPorEsp
        '
        Me.lblPorEsp.Location = New System.Drawing.Point(208, 76)
        Me.lblPorEsp.Name = "lblPorEsp"
        Me.lblPorEsp.Size = New System.Drawing.Size(48, 16)
        Me.lblPorEsp.TabIndex = 21
        Me.lblPorEsp.Text = ""
        Me.lblPorEsp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDifEsp
        '
        Me.lblDifEsp.Location = New System.Drawing.Point(260, 76)
        Me.lblDifEsp.Name = "lblDifEsp"
        Me.lblDifEsp.Size = New System.Drawing.Size(72, 16)
        Me.lblDifEsp.TabIndex = 22
        Me.lblDifEsp.Text = ""
        Me.lblDifEsp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPreEspIva
        '
        Me.lblPreEspIva.Location = New System.Drawing.Point(336, 76)
        Me.lblPreEspIva.Name = "lblPreEspIva"
        Me.lblPreEspIva.Size = New System.Drawing.Size(80, 16)
        Me.lblPreEspIva.TabIndex = 23
        Me.lblPreEspIva.Text = ""
        Me.lblPreEspIva.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkIva
        '
        Me.chkIva.Location = New System.Drawing.Point(8, 96)
        Me.chkIva.Name = "chkIva"
        Me.chkIva.Size = New System.Drawing.Size(180, 18)
        Me.chkIva.TabIndex = 24
        Me.chkIva.Text = "Precios capturados con iva"
        Me.ToolTip1.SetToolTip(Me.chkIva, "Los precios capturados incluyen iva")
        '
        'Label29
        '
        Me.Label29.ForeColor = System.Drawing.Color.DarkGray
        Me.Label29.Location = New System.Drawing.Point(192, 98)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(224, 16)
        Me.Label29.TabIndex = 25
        Me.Label29.Text = "% Costo = costo / precio x 100"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'panCnt
        '
        Me.panCnt.Controls.Add(Me.PictureBox1)
        Me.panCnt.Controls.Add(Me.lblBDCnt)
        Me.panCnt.Location = New System.Drawing.Point(8, 566)
        Me.panCnt.Name = "panCnt"
        Me.panCnt.Size = New System.Drawing.Size(424, 24)
        Me.panCnt.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(2, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblBDCnt
        '
        Me.lblBDCnt.Location = New System.Drawing.Point(26, 4)
        Me.lblBDCnt.Name = "lblBDCnt"
        Me.lblBDCnt.Size = New System.Drawing.Size(394, 16)
        Me.lblBDCnt.TabIndex = 1
        Me.lblBDCnt.Text = "Contabilidad"
        Me.lblBDCnt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMsgBD
        '
        Me.lblMsgBD.Location = New System.Drawing.Point(8, 592)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(424, 32)
        Me.lblMsgBD.TabIndex = 3
        Me.lblMsgBD.Text = ""
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 628)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 4
        Me.PicLogo.TabStop = False
        '
        'PBar1
        '
        Me.PBar1.Location = New System.Drawing.Point(64, 630)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(368, 18)
        Me.PBar1.TabIndex = 5
        Me.PBar1.Visible = False
        '
        'fraCtaContab
        '
        Me.fraCtaContab.Controls.Add(Me.fraCta)
        Me.fraCtaContab.Controls.Add(Me.fraCta2)
        Me.fraCtaContab.Location = New System.Drawing.Point(436, 442)
        Me.fraCtaContab.Name = "fraCtaContab"
        Me.fraCtaContab.Size = New System.Drawing.Size(348, 104)
        Me.fraCtaContab.TabIndex = 6
        '
        'fraCta
        '
        Me.fraCta.Controls.Add(Me.Label33)
        Me.fraCta.Controls.Add(Me.fraCuenta)
        Me.fraCta.Controls.Add(Me.btnLimpiar)
        Me.fraCta.Location = New System.Drawing.Point(0, 0)
        Me.fraCta.Name = "fraCta"
        Me.fraCta.Size = New System.Drawing.Size(150, 104)
        Me.fraCta.TabIndex = 0
        Me.fraCta.TabStop = False
        Me.fraCta.Text = "Compras"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(8, 14)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(134, 16)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "Cuenta contable"
        Me.ToolTip1.SetToolTip(Me.Label33, "Cuenta contable de compras")
        '
        'fraCuenta
        '
        Me.fraCuenta.Controls.Add(Me.txtCc1)
        Me.fraCuenta.Controls.Add(Me.txtCc2)
        Me.fraCuenta.Controls.Add(Me.txtCc3)
        Me.fraCuenta.Controls.Add(Me.txtCc4)
        Me.fraCuenta.Location = New System.Drawing.Point(6, 28)
        Me.fraCuenta.Name = "fraCuenta"
        Me.fraCuenta.Size = New System.Drawing.Size(138, 42)
        Me.fraCuenta.TabIndex = 1
        Me.fraCuenta.TabStop = False
        '
        'txtCc1
        '
        Me.txtCc1.ContextMenuStrip = Me.cmsConCatCta
        Me.txtCc1.Location = New System.Drawing.Point(4, 14)
        Me.txtCc1.MaxLength = 4
        Me.txtCc1.Name = "txtCc1"
        Me.txtCc1.Size = New System.Drawing.Size(30, 20)
        Me.txtCc1.TabIndex = 0
        Me.txtCc1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCc1, "Cuenta contable de compras.  Clic derecho para consultar el catálogo de cuentas")
        '
        'txtCc2
        '
        Me.txtCc2.ContextMenuStrip = Me.cmsConCatCta
        Me.txtCc2.Location = New System.Drawing.Point(37, 14)
        Me.txtCc2.MaxLength = 4
        Me.txtCc2.Name = "txtCc2"
        Me.txtCc2.Size = New System.Drawing.Size(30, 20)
        Me.txtCc2.TabIndex = 1
        Me.txtCc2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCc2, "Cuenta contable de compras.  Clic derecho para consultar el catálogo de cuentas")
        '
        'txtCc3
        '
        Me.txtCc3.ContextMenuStrip = Me.cmsConCatCta
        Me.txtCc3.Location = New System.Drawing.Point(70, 14)
        Me.txtCc3.MaxLength = 4
        Me.txtCc3.Name = "txtCc3"
        Me.txtCc3.Size = New System.Drawing.Size(30, 20)
        Me.txtCc3.TabIndex = 2
        Me.txtCc3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCc3, "Cuenta contable de compras.  Clic derecho para consultar el catálogo de cuentas")
        '
        'txtCc4
        '
        Me.txtCc4.ContextMenuStrip = Me.cmsConCatCta
        Me.txtCc4.Location = New System.Drawing.Point(103, 14)
        Me.txtCc4.MaxLength = 4
        Me.txtCc4.Name = "txtCc4"
        Me.txtCc4.Size = New System.Drawing.Size(30, 20)
        Me.txtCc4.TabIndex = 3
        Me.txtCc4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCc4, "Cuenta contable de compras.  Clic derecho para consultar el catálogo de cuentas")
        '
        'btnLimpiar
        '
        Me.btnLimpiar.Location = New System.Drawing.Point(6, 74)
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(138, 24)
        Me.btnLimpiar.TabIndex = 2
        Me.btnLimpiar.Text = "Limpiar cuentas"
        Me.ToolTip1.SetToolTip(Me.btnLimpiar, "Limpiar las cuentas contables de compras y ventas")
        Me.btnLimpiar.UseVisualStyleBackColor = True
        '
        'fraCta2
        '
        Me.fraCta2.Controls.Add(Me.Label30)
        Me.fraCta2.Controls.Add(Me.lblMayor)
        Me.fraCta2.Controls.Add(Me.lblSub1)
        Me.fraCta2.Controls.Add(Me.lblSub2)
        Me.fraCta2.Controls.Add(Me.lblSub3)
        Me.fraCta2.Location = New System.Drawing.Point(154, 0)
        Me.fraCta2.Name = "fraCta2"
        Me.fraCta2.Size = New System.Drawing.Size(194, 104)
        Me.fraCta2.TabIndex = 1
        Me.fraCta2.TabStop = False
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(6, 12)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(182, 16)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Nombre de la cuenta de compras"
        '
        'lblMayor
        '
        Me.lblMayor.ForeColor = System.Drawing.Color.Navy
        Me.lblMayor.Location = New System.Drawing.Point(6, 30)
        Me.lblMayor.Name = "lblMayor"
        Me.lblMayor.Size = New System.Drawing.Size(182, 16)
        Me.lblMayor.TabIndex = 1
        Me.lblMayor.Text = ""
        Me.lblMayor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSub1
        '
        Me.lblSub1.ForeColor = System.Drawing.Color.Navy
        Me.lblSub1.Location = New System.Drawing.Point(6, 48)
        Me.lblSub1.Name = "lblSub1"
        Me.lblSub1.Size = New System.Drawing.Size(182, 16)
        Me.lblSub1.TabIndex = 2
        Me.lblSub1.Text = ""
        Me.lblSub1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSub2
        '
        Me.lblSub2.ForeColor = System.Drawing.Color.Navy
        Me.lblSub2.Location = New System.Drawing.Point(6, 66)
        Me.lblSub2.Name = "lblSub2"
        Me.lblSub2.Size = New System.Drawing.Size(182, 16)
        Me.lblSub2.TabIndex = 3
        Me.lblSub2.Text = ""
        Me.lblSub2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSub3
        '
        Me.lblSub3.ForeColor = System.Drawing.Color.Navy
        Me.lblSub3.Location = New System.Drawing.Point(6, 84)
        Me.lblSub3.Name = "lblSub3"
        Me.lblSub3.Size = New System.Drawing.Size(182, 16)
        Me.lblSub3.TabIndex = 4
        Me.lblSub3.Text = ""
        Me.lblSub3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fraCtaContabx
        '
        Me.fraCtaContabx.Controls.Add(Me.fraCom)
        Me.fraCtaContabx.Controls.Add(Me.fraCom2)
        Me.fraCtaContabx.Location = New System.Drawing.Point(436, 550)
        Me.fraCtaContabx.Name = "fraCtaContabx"
        Me.fraCtaContabx.Size = New System.Drawing.Size(348, 104)
        Me.fraCtaContabx.TabIndex = 7
        '
        'fraCom
        '
        Me.fraCom.Controls.Add(Me.Label37)
        Me.fraCom.Controls.Add(Me.fraCuentaX)
        Me.fraCom.Location = New System.Drawing.Point(0, 0)
        Me.fraCom.Name = "fraCom"
        Me.fraCom.Size = New System.Drawing.Size(150, 104)
        Me.fraCom.TabIndex = 0
        Me.fraCom.TabStop = False
        Me.fraCom.Text = "Ventas"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(8, 14)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(134, 16)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "Cuenta contable"
        Me.ToolTip1.SetToolTip(Me.Label37, "Cuenta contable de ventas")
        '
        'fraCuentaX
        '
        Me.fraCuentaX.Controls.Add(Me.txtCc1x)
        Me.fraCuentaX.Controls.Add(Me.txtcc2x)
        Me.fraCuentaX.Controls.Add(Me.txtcc3x)
        Me.fraCuentaX.Controls.Add(Me.txtcc4x)
        Me.fraCuentaX.Location = New System.Drawing.Point(6, 28)
        Me.fraCuentaX.Name = "fraCuentaX"
        Me.fraCuentaX.Size = New System.Drawing.Size(138, 42)
        Me.fraCuentaX.TabIndex = 1
        Me.fraCuentaX.TabStop = False
        '
        'txtCc1x
        '
        Me.txtCc1x.ContextMenuStrip = Me.cmsConCatCtaVta
        Me.txtCc1x.Location = New System.Drawing.Point(4, 14)
        Me.txtCc1x.MaxLength = 4
        Me.txtCc1x.Name = "txtCc1x"
        Me.txtCc1x.Size = New System.Drawing.Size(30, 20)
        Me.txtCc1x.TabIndex = 0
        Me.txtCc1x.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCc1x, "Cuenta contable de ventas.  Clic derecho para consultar el catálogo de cuentas")
        '
        'txtcc2x
        '
        Me.txtcc2x.ContextMenuStrip = Me.cmsConCatCtaVta
        Me.txtcc2x.Location = New System.Drawing.Point(37, 14)
        Me.txtcc2x.MaxLength = 4
        Me.txtcc2x.Name = "txtcc2x"
        Me.txtcc2x.Size = New System.Drawing.Size(30, 20)
        Me.txtcc2x.TabIndex = 1
        Me.txtcc2x.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtcc2x, "Cuenta contable de ventas.  Clic derecho para consultar el catálogo de cuentas")
        '
        'txtcc3x
        '
        Me.txtcc3x.ContextMenuStrip = Me.cmsConCatCtaVta
        Me.txtcc3x.Location = New System.Drawing.Point(70, 14)
        Me.txtcc3x.MaxLength = 4
        Me.txtcc3x.Name = "txtcc3x"
        Me.txtcc3x.Size = New System.Drawing.Size(30, 20)
        Me.txtcc3x.TabIndex = 2
        Me.txtcc3x.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtcc3x, "Cuenta contable de ventas.  Clic derecho para consultar el catálogo de cuentas")
        '
        'txtcc4x
        '
        Me.txtcc4x.ContextMenuStrip = Me.cmsConCatCtaVta
        Me.txtcc4x.Location = New System.Drawing.Point(103, 14)
        Me.txtcc4x.MaxLength = 4
        Me.txtcc4x.Name = "txtcc4x"
        Me.txtcc4x.Size = New System.Drawing.Size(30, 20)
        Me.txtcc4x.TabIndex = 3
        Me.txtcc4x.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtcc4x, "Cuenta contable de ventas.  Clic derecho para consultar el catálogo de cuentas")
        '
        'fraCom2
        '
        Me.fraCom2.Controls.Add(Me.Label36)
        Me.fraCom2.Controls.Add(Me.lblMayorx)
        Me.fraCom2.Controls.Add(Me.lblSub1x)
        Me.fraCom2.Controls.Add(Me.lblSub2x)
        Me.fraCom2.Controls.Add(Me.lblSub3x)
        Me.fraCom2.Location = New System.Drawing.Point(154, 0)
        Me.fraCom2.Name = "fraCom2"
        Me.fraCom2.Size = New System.Drawing.Size(194, 104)
        Me.fraCom2.TabIndex = 1
        Me.fraCom2.TabStop = False
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(6, 12)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(182, 16)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Nombre de la cuenta de ventas"
        '
        'lblMayorx
        '
        Me.lblMayorx.ForeColor = System.Drawing.Color.Navy
        Me.lblMayorx.Location = New System.Drawing.Point(6, 30)
        Me.lblMayorx.Name = "lblMayorx"
        Me.lblMayorx.Size = New System.Drawing.Size(182, 16)
        Me.lblMayorx.TabIndex = 1
        Me.lblMayorx.Text = ""
        Me.lblMayorx.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSub1x
        '
        Me.lblSub1x.ForeColor = System.Drawing.Color.Navy
        Me.lblSub1x.Location = New System.Drawing.Point(6, 48)
        Me.lblSub1x.Name = "lblSub1x"
        Me.lblSub1x.Size = New System.Drawing.Size(182, 16)
        Me.lblSub1x.TabIndex = 2
        Me.lblSub1x.Text = ""
        Me.lblSub1x.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSub2x
        '
        Me.lblSub2x.ForeColor = System.Drawing.Color.Navy
        Me.lblSub2x.Location = New System.Drawing.Point(6, 66)
        Me.lblSub2x.Name = "lblSub2x"
        Me.lblSub2x.Size = New System.Drawing.Size(182, 16)
        Me.lblSub2x.TabIndex = 3
        Me.lblSub2x.Text = ""
        Me.lblSub2x.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSub3x
        '
        Me.lblSub3x.ForeColor = System.Drawing.Color.Navy
        Me.lblSub3x.Location = New System.Drawing.Point(6, 84)
        Me.lblSub3x.Name = "lblSub3x"
        Me.lblSub3x.Size = New System.Drawing.Size(182, 16)
        Me.lblSub3x.TabIndex = 4
        Me.lblSub3x.Text = ""
        Me.lblSub3x.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.InsumosToolStripButton, Me.ToolStripSeparator1, Me.ImportarSkusToolStripButton, Me.ToolStripSeparator2, Me.ClaveSatToolStripButton1, Me.UnidadesSatStripButton3, Me.BuscadorSatToolStripButton1, Me.TutorialSatToolStripButton2, Me.ToolStripSeparator3, Me.ActualizarSatToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(792, 44)
        Me.ToolStrip1.TabIndex = 8
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'CortarToolStripButton
        '
        Me.CortarToolStripButton.Image = CType(resources.GetObject("CortarToolStripButton.Image"), System.Drawing.Image)
        Me.CortarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CortarToolStripButton.Name = "CortarToolStripButton"
        Me.CortarToolStripButton.Text = "&Borrar"
        Me.CortarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'InsumosToolStripButton
        '
        Me.InsumosToolStripButton.Image = CType(resources.GetObject("InsumosToolStripButton.Image"), System.Drawing.Image)
        Me.InsumosToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InsumosToolStripButton.Name = "InsumosToolStripButton"
        Me.InsumosToolStripButton.Text = "Insumos"
        Me.InsumosToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.InsumosToolStripButton.ToolTipText = "Consultar insumos de materia prima"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'ImportarSkusToolStripButton
        '
        Me.ImportarSkusToolStripButton.Image = CType(resources.GetObject("ImportarSkusToolStripButton.Image"), System.Drawing.Image)
        Me.ImportarSkusToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportarSkusToolStripButton.Name = "ImportarSkusToolStripButton"
        Me.ImportarSkusToolStripButton.Text = "Importar"
        Me.ImportarSkusToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImportarSkusToolStripButton.ToolTipText = "Importar UPCs / SKUs de un archivo"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'ClaveSatToolStripButton1
        '
        Me.ClaveSatToolStripButton1.Image = CType(resources.GetObject("ClaveSatToolStripButton1.Image"), System.Drawing.Image)
        Me.ClaveSatToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ClaveSatToolStripButton1.Name = "ClaveSatToolStripButton1"
        Me.ClaveSatToolStripButton1.Text = "Clave SAT"
        Me.ClaveSatToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ClaveSatToolStripButton1.ToolTipText = "Consultar catálogo de productos SAT"
        '
        'UnidadesSatStripButton3
        '
        Me.UnidadesSatStripButton3.Image = CType(resources.GetObject("UnidadesSatStripButton3.Image"), System.Drawing.Image)
        Me.UnidadesSatStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnidadesSatStripButton3.Name = "UnidadesSatStripButton3"
        Me.UnidadesSatStripButton3.Text = "Unidad SAT"
        Me.UnidadesSatStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.UnidadesSatStripButton3.ToolTipText = "Consultar catálogo de unidades SAT"
        '
        'BuscadorSatToolStripButton1
        '
        Me.BuscadorSatToolStripButton1.Image = CType(resources.GetObject("BuscadorSatToolStripButton1.Image"), System.Drawing.Image)
        Me.BuscadorSatToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BuscadorSatToolStripButton1.Name = "BuscadorSatToolStripButton1"
        Me.BuscadorSatToolStripButton1.Text = "Buscador SAT"
        Me.BuscadorSatToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BuscadorSatToolStripButton1.ToolTipText = "Buscador de claves y productos SAT"
        '
        'TutorialSatToolStripButton2
        '
        Me.TutorialSatToolStripButton2.Image = CType(resources.GetObject("TutorialSatToolStripButton2.Image"), System.Drawing.Image)
        Me.TutorialSatToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TutorialSatToolStripButton2.Name = "TutorialSatToolStripButton2"
        Me.TutorialSatToolStripButton2.Text = "Tutorial"
        Me.TutorialSatToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TutorialSatToolStripButton2.ToolTipText = "Tutorial de claves SAT"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'ActualizarSatToolStripButton1
        '
        Me.ActualizarSatToolStripButton1.Image = CType(resources.GetObject("ActualizarSatToolStripButton1.Image"), System.Drawing.Image)
        Me.ActualizarSatToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ActualizarSatToolStripButton1.Name = "ActualizarSatToolStripButton1"
        Me.ActualizarSatToolStripButton1.Text = "Actualizar SAT"
        Me.ActualizarSatToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ActualizarSatToolStripButton1.ToolTipText = "Sustituir clave y unidad SAT en los insumos del grupo"
        '
        'Buscador
        '
        Me.Buscador.Text = "Buscador"
        Me.Buscador.ToolTipText = "Buscador de claves y productos SAT"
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
        Me.imlToolBar.Images.SetKeyName(17, "")
        Me.imlToolBar.Images.SetKeyName(18, "")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmAnr_AltaInsMp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 660)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.fraCtaContabx)
        Me.Controls.Add(Me.fraCtaContab)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.panCnt)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnr_AltaInsMp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Rendimiento - Alta de Insumos de Materia Prima"
        Me.cmsTablaIesp.ResumeLayout(False)
        Me.cmsInsBas.ResumeLayout(False)
        Me.cmnuConCatSat.ResumeLayout(False)
        Me.cmsConCatCta.ResumeLayout(False)
        Me.cmsConCatCtaVta.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fraForCve.ResumeLayout(False)
        Me.fraForCve.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.fraSel.ResumeLayout(False)
        Me.fraSel.PerformLayout()
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.fraInsBas.ResumeLayout(False)
        Me.fraInsBas.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.panCnt.ResumeLayout(False)
        Me.panCnt.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCtaContab.ResumeLayout(False)
        Me.fraCtaContab.PerformLayout()
        Me.fraCta.ResumeLayout(False)
        Me.fraCta.PerformLayout()
        Me.fraCuenta.ResumeLayout(False)
        Me.fraCuenta.PerformLayout()
        Me.fraCta2.ResumeLayout(False)
        Me.fraCta2.PerformLayout()
        Me.fraCtaContabx.ResumeLayout(False)
        Me.fraCtaContabx.PerformLayout()
        Me.fraCom.ResumeLayout(False)
        Me.fraCom.PerformLayout()
        Me.fraCuentaX.ResumeLayout(False)
        Me.fraCuentaX.PerformLayout()
        Me.fraCom2.ResumeLayout(False)
        Me.fraCom2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
