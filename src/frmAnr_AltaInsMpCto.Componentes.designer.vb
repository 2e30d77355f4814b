Partial Class frmAnr_AltaInsMpCto
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnr_AltaInsMpCto))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnSel = New System.Windows.Forms.Button
        Me.BtnLimpiarImag = New System.Windows.Forms.Button
        Me.fraInsBas = New System.Windows.Forms.GroupBox
        Me.lblInsBas = New System.Windows.Forms.Label
        Me.txtInsBas = New System.Windows.Forms.TextBox
        Me.cmsInsBas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarInsumosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbIns = New System.Windows.Forms.ComboBox
        Me.picIns = New System.Windows.Forms.PictureBox
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtFco = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPco = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtUco = New ControlTextBoxString.clase_TextBoxString
        Me.txtUan = New ControlTextBoxString.clase_TextBoxString
        Me.lblPan = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDes = New ControlTextBoxString.clase_TextBoxString
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.mnuAsigIns = New System.Windows.Forms.MenuItem
        Me.txtTip = New System.Windows.Forms.TextBox
        Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
        Me.cmnuGpo = New System.Windows.Forms.MenuItem
        Me.mnuAltGpo = New System.Windows.Forms.MenuItem
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.lblGpoCom = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtGpoCom = New System.Windows.Forms.TextBox
        Me.cmnuPolCom = New System.Windows.Forms.ContextMenu
        Me.mnuGpoPolCom = New System.Windows.Forms.MenuItem
        Me.Label35 = New System.Windows.Forms.Label
        Me.lblGpoIng = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtGpoIng = New System.Windows.Forms.TextBox
        Me.cmnuPolIng = New System.Windows.Forms.ContextMenu
        Me.mnuGpoPolIng = New System.Windows.Forms.MenuItem
        Me.Label32 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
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
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.lblGpo = New System.Windows.Forms.Label
        Me.grdSel = New System.Windows.Forms.DataGrid
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuAltSel = New System.Windows.Forms.MenuItem
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.CveC = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.DescC = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtPrv = New ControlTextBoxString.clase_TextBoxString
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtUpc = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtIva = New System.Windows.Forms.TextBox
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.chkTabla = New System.Windows.Forms.CheckBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.InsumosToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        Me.fraInsBas.SuspendLayout()
        Me.cmsInsBas.SuspendLayout()
        CType(Me.picIns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.fraSel.SuspendLayout()
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSel)
        Me.GroupBox1.Controls.Add(Me.BtnLimpiarImag)
        Me.GroupBox1.Controls.Add(Me.fraInsBas)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.cmbIns)
        Me.GroupBox1.Controls.Add(Me.picIns)
        Me.GroupBox1.Controls.Add(Me.cmbTip)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtIns)
        Me.GroupBox1.Controls.Add(Me.txtTip)
        Me.GroupBox1.Controls.Add(Me.GroupBox9)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(696, 469)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnSel
        '
        Me.btnSel.BackColor = System.Drawing.Color.Transparent
        Me.btnSel.BackgroundImage = CType(resources.GetObject("btnSel.BackgroundImage"), System.Drawing.Image)
        Me.btnSel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSel.Location = New System.Drawing.Point(44, 360)
        Me.btnSel.Name = "btnSel"
        Me.btnSel.Size = New System.Drawing.Size(30, 30)
        Me.btnSel.TabIndex = 148
        Me.ToolTip1.SetToolTip(Me.btnSel, "Asignar selección (mas de 10)")
        Me.btnSel.UseVisualStyleBackColor = False
        '
        'BtnLimpiarImag
        '
        Me.BtnLimpiarImag.BackColor = System.Drawing.Color.Transparent
        Me.BtnLimpiarImag.Image = CType(resources.GetObject("BtnLimpiarImag.Image"), System.Drawing.Image)
        Me.BtnLimpiarImag.Location = New System.Drawing.Point(650, 232)
        Me.BtnLimpiarImag.Name = "BtnLimpiarImag"
        Me.BtnLimpiarImag.Size = New System.Drawing.Size(38, 23)
        Me.BtnLimpiarImag.TabIndex = 134
        Me.ToolTip1.SetToolTip(Me.BtnLimpiarImag, "Limpiar imagen")
        Me.BtnLimpiarImag.UseVisualStyleBackColor = False
        '
        'fraInsBas
        '
        Me.fraInsBas.Controls.Add(Me.lblInsBas)
        Me.fraInsBas.Controls.Add(Me.txtInsBas)
        Me.fraInsBas.Controls.Add(Me.Label41)
        Me.fraInsBas.Location = New System.Drawing.Point(80, 401)
        Me.fraInsBas.Name = "fraInsBas"
        Me.fraInsBas.Size = New System.Drawing.Size(448, 32)
        Me.fraInsBas.TabIndex = 4
        Me.fraInsBas.TabStop = False
        '
        'lblInsBas
        '
        Me.lblInsBas.ForeColor = System.Drawing.Color.DarkGray
        Me.lblInsBas.Location = New System.Drawing.Point(135, 9)
        Me.lblInsBas.Name = "lblInsBas"
        Me.lblInsBas.Size = New System.Drawing.Size(310, 20)
        Me.lblInsBas.TabIndex = 104
        Me.lblInsBas.Text = "INSUMO BASE"
        Me.lblInsBas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblInsBas, "Descripción del insumo base en receta")
        '
        'txtInsBas
        '
        Me.txtInsBas.ContextMenuStrip = Me.cmsInsBas
        Me.txtInsBas.Location = New System.Drawing.Point(92, 9)
        Me.txtInsBas.MaxLength = 6
        Me.txtInsBas.Name = "txtInsBas"
        Me.txtInsBas.Size = New System.Drawing.Size(43, 20)
        Me.txtInsBas.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtInsBas, "Insumo Base.  Clic derecho para consultar")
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
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(4, 9)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(88, 20)
        Me.Label41.TabIndex = 102
        Me.Label41.Text = "Insumo Base"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label41, "Insumo en receta")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(536, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 71
        Me.Label14.Text = "Tipo"
        Me.ToolTip1.SetToolTip(Me.Label14, "Tipo de materia prima")
        '
        'cmbIns
        '
        Me.cmbIns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIns.Location = New System.Drawing.Point(536, 210)
        Me.cmbIns.Name = "cmbIns"
        Me.cmbIns.Size = New System.Drawing.Size(152, 21)
        Me.cmbIns.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmbIns, "Imagen del insumo")
        '
        'picIns
        '
        Me.picIns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picIns.Location = New System.Drawing.Point(536, 82)
        Me.picIns.Name = "picIns"
        Me.picIns.Size = New System.Drawing.Size(152, 128)
        Me.picIns.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picIns.TabIndex = 61
        Me.picIns.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picIns, "Clic para maximizar imágen")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Location = New System.Drawing.Point(536, 40)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(72, 21)
        Me.cmbTip.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de materia prima")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtFco)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtPco)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtUco)
        Me.GroupBox2.Controls.Add(Me.txtUan)
        Me.GroupBox2.Controls.Add(Me.lblPan)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(80, 82)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(448, 80)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(328, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Factor conversión"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label3, "Factor de conversión")
        '
        'txtFco
        '
        Me.txtFco.Location = New System.Drawing.Point(328, 48)
        Me.txtFco.MaxLength = 12
        Me.txtFco.Name = "txtFco"
        Me.txtFco.Size = New System.Drawing.Size(96, 20)
        Me.txtFco.TabIndex = 3
        Me.txtFco.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFco, "Factor de conversión")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(195, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(117, 16)
        Me.Label8.TabIndex = 55
        Me.Label8.Text = "ANALISIS"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(168, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 16)
        Me.Label9.TabIndex = 56
        Me.Label9.Text = "Precio"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label9, "Precio de análisis")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(256, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 16)
        Me.Label10.TabIndex = 57
        Me.Label10.Text = "Unidad"
        Me.ToolTip1.SetToolTip(Me.Label10, "Unidad de análisis")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(43, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(109, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "COMPRA"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtPco
        '
        Me.txtPco.Location = New System.Drawing.Point(8, 48)
        Me.txtPco.MaxLength = 12
        Me.txtPco.Name = "txtPco"
        Me.txtPco.Size = New System.Drawing.Size(88, 20)
        Me.txtPco.TabIndex = 0
        Me.txtPco.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPco, "Precio de compra")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(96, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "Unidad"
        Me.ToolTip1.SetToolTip(Me.Label4, "Unidad de compra")
        '
        'txtUco
        '
        Me.txtUco.Location = New System.Drawing.Point(96, 48)
        Me.txtUco.MaxLength = 8
        Me.txtUco.Name = "txtUco"
        Me.txtUco.Size = New System.Drawing.Size(56, 20)
        Me.txtUco.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtUco, "Unidad de compra")
        '
        'txtUan
        '
        Me.txtUan.Location = New System.Drawing.Point(256, 48)
        Me.txtUan.MaxLength = 8
        Me.txtUan.Name = "txtUan"
        Me.txtUan.Size = New System.Drawing.Size(56, 20)
        Me.txtUan.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtUan, "Unidad de análisis")
        '
        'lblPan
        '
        Me.lblPan.Location = New System.Drawing.Point(168, 48)
        Me.lblPan.Name = "lblPan"
        Me.lblPan.Size = New System.Drawing.Size(88, 20)
        Me.lblPan.TabIndex = 60
        Me.lblPan.Text = "1.00"
        Me.lblPan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPan, "Precio de análisis")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Precio"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label1, "Precio de compra")
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(80, 40)
        Me.txtDes.MaxLength = 80
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(440, 20)
        Me.txtDes.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción del insumo de materia prima")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(16, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label5, "Clave del insumo")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(80, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(440, 16)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Descripción del insumo"
        Me.ToolTip1.SetToolTip(Me.Label2, "Descripción del insumo")
        '
        'txtIns
        '
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.txtIns.Location = New System.Drawing.Point(32, 40)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(40, 20)
        Me.txtIns.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos")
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
        'txtTip
        '
        Me.txtTip.ContextMenu = Me.cmnuConGpo
        Me.txtTip.Location = New System.Drawing.Point(16, 40)
        Me.txtTip.MaxLength = 1
        Me.txtTip.Name = "txtTip"
        Me.txtTip.Size = New System.Drawing.Size(16, 20)
        Me.txtTip.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTip, "Tipo de insumo")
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
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.lblGpoCom)
        Me.GroupBox9.Controls.Add(Me.Label34)
        Me.GroupBox9.Controls.Add(Me.txtGpoCom)
        Me.GroupBox9.Controls.Add(Me.Label35)
        Me.GroupBox9.Controls.Add(Me.lblGpoIng)
        Me.GroupBox9.Controls.Add(Me.Label31)
        Me.GroupBox9.Controls.Add(Me.txtGpoIng)
        Me.GroupBox9.Controls.Add(Me.Label32)
        Me.GroupBox9.Location = New System.Drawing.Point(534, 299)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(152, 96)
        Me.GroupBox9.TabIndex = 5
        Me.GroupBox9.TabStop = False
        '
        'lblGpoCom
        '
        Me.lblGpoCom.ForeColor = System.Drawing.Color.DarkGray
        Me.lblGpoCom.Location = New System.Drawing.Point(40, 64)
        Me.lblGpoCom.Name = "lblGpoCom"
        Me.lblGpoCom.Size = New System.Drawing.Size(104, 24)
        Me.lblGpoCom.TabIndex = 88
        Me.lblGpoCom.Text = "GRUPO"
        Me.lblGpoCom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpoCom, "Descripción del grupo para póliza de compras")
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(40, 48)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(104, 16)
        Me.Label34.TabIndex = 87
        Me.Label34.Text = "Póliza de compras"
        Me.ToolTip1.SetToolTip(Me.Label34, "Descripción del grupo para póliza de compras")
        '
        'txtGpoCom
        '
        Me.txtGpoCom.ContextMenu = Me.cmnuPolCom
        Me.txtGpoCom.Location = New System.Drawing.Point(8, 64)
        Me.txtGpoCom.MaxLength = 3
        Me.txtGpoCom.Name = "txtGpoCom"
        Me.txtGpoCom.Size = New System.Drawing.Size(32, 20)
        Me.txtGpoCom.TabIndex = 0
        Me.txtGpoCom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGpoCom, "Clic derecho para consultar grupos para póliza de compras")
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
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(8, 48)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(32, 16)
        Me.Label35.TabIndex = 86
        Me.Label35.Text = "Gpo"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label35, "Grupo para póliza de compras")
        '
        'lblGpoIng
        '
        Me.lblGpoIng.ForeColor = System.Drawing.Color.DarkGray
        Me.lblGpoIng.Location = New System.Drawing.Point(40, 24)
        Me.lblGpoIng.Name = "lblGpoIng"
        Me.lblGpoIng.Size = New System.Drawing.Size(104, 24)
        Me.lblGpoIng.TabIndex = 84
        Me.lblGpoIng.Text = "GRUPO"
        Me.lblGpoIng.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpoIng, "Descripción del grupo para póliza de ingresos")
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(40, 8)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(104, 16)
        Me.Label31.TabIndex = 83
        Me.Label31.Text = "Póliza de ingresos"
        Me.ToolTip1.SetToolTip(Me.Label31, "Descripción del grupo para púiza de ingresos")
        '
        'txtGpoIng
        '
        Me.txtGpoIng.ContextMenu = Me.cmnuPolIng
        Me.txtGpoIng.Location = New System.Drawing.Point(8, 24)
        Me.txtGpoIng.MaxLength = 3
        Me.txtGpoIng.Name = "txtGpoIng"
        Me.txtGpoIng.Size = New System.Drawing.Size(32, 20)
        Me.txtGpoIng.TabIndex = 0
        Me.txtGpoIng.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGpoIng, "Clic derecho para consultar grupos para póliza de ingresos")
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
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 8)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(32, 16)
        Me.Label32.TabIndex = 82
        Me.Label32.Text = "Gpo"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label32, "Grupo para póliza de ingresos")
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.fraSel)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.txtGpo)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.lblGpo)
        Me.GroupBox4.Controls.Add(Me.grdSel)
        Me.GroupBox4.Location = New System.Drawing.Point(80, 275)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(448, 120)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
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
        Me.fraSel.TabIndex = 87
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
        Me.ToolTip1.SetToolTip(Me.CheckBox10, "Centro de costo")
        '
        'CheckBox9
        '
        Me.CheckBox9.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox9.Location = New System.Drawing.Point(133, 8)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox9.TabIndex = 8
        Me.CheckBox9.Text = "9"
        Me.ToolTip1.SetToolTip(Me.CheckBox9, "Centro de costo")
        '
        'CheckBox8
        '
        Me.CheckBox8.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox8.Location = New System.Drawing.Point(117, 8)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox8.TabIndex = 7
        Me.CheckBox8.Text = "8"
        Me.ToolTip1.SetToolTip(Me.CheckBox8, "Centro de costo")
        '
        'CheckBox7
        '
        Me.CheckBox7.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox7.Location = New System.Drawing.Point(101, 8)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox7.TabIndex = 6
        Me.CheckBox7.Text = "7"
        Me.ToolTip1.SetToolTip(Me.CheckBox7, "Centro de costo")
        '
        'CheckBox6
        '
        Me.CheckBox6.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox6.Location = New System.Drawing.Point(85, 8)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox6.TabIndex = 5
        Me.CheckBox6.Text = "6"
        Me.ToolTip1.SetToolTip(Me.CheckBox6, "Centro de costo")
        '
        'CheckBox5
        '
        Me.CheckBox5.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox5.Location = New System.Drawing.Point(69, 8)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox5.TabIndex = 4
        Me.CheckBox5.Text = "5"
        Me.ToolTip1.SetToolTip(Me.CheckBox5, "Centro de costo")
        '
        'CheckBox4
        '
        Me.CheckBox4.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox4.Location = New System.Drawing.Point(53, 8)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.CheckBox4, "Centro de costo")
        '
        'CheckBox3
        '
        Me.CheckBox3.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox3.Location = New System.Drawing.Point(37, 8)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "Centro de costo")
        '
        'CheckBox2
        '
        Me.CheckBox2.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox2.Location = New System.Drawing.Point(21, 8)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.CheckBox2, "Centro de costo")
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBox1.Location = New System.Drawing.Point(5, 8)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(16, 29)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Centro de costo")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 16)
        Me.Label17.TabIndex = 76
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
        Me.txtGpo.TabIndex = 9
        Me.txtGpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(40, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(144, 16)
        Me.Label19.TabIndex = 79
        Me.Label19.Text = "Descripción del grupo"
        Me.ToolTip1.SetToolTip(Me.Label19, "Descripción del grupo")
        '
        'lblGpo
        '
        Me.lblGpo.Location = New System.Drawing.Point(40, 32)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(144, 19)
        Me.lblGpo.TabIndex = 80
        Me.lblGpo.Text = "GRUPO"
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Descripción del grupo")
        '
        'grdSel
        '
        Me.grdSel.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSel.CaptionForeColor = System.Drawing.Color.White
        Me.grdSel.CaptionVisible = False
        Me.grdSel.ContextMenu = Me.cmnuSel
        Me.grdSel.DataMember = ""
        Me.grdSel.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSel.Location = New System.Drawing.Point(192, 16)
        Me.grdSel.Name = "grdSel"
        Me.grdSel.ReadOnly = True
        Me.grdSel.SelectionBackColor = System.Drawing.SystemColors.ActiveBorder
        Me.grdSel.Size = New System.Drawing.Size(248, 96)
        Me.grdSel.TabIndex = 86
        Me.grdSel.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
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
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdSel
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.CveC, Me.DescC})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "grdSel"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'CveC
        '
        Me.CveC.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CveC.Format = ""
        Me.CveC.FormatInfo = Nothing
        Me.CveC.HeaderText = "Clave"
        Me.CveC.MappingName = "aCve"
        Me.CveC.NullText = ""
        Me.CveC.ReadOnly = True
        Me.CveC.Width = 40
        '
        'DescC
        '
        Me.DescC.Format = ""
        Me.DescC.FormatInfo = Nothing
        Me.DescC.HeaderText = "Selección"
        Me.DescC.MappingName = "aDes"
        Me.DescC.NullText = ""
        Me.DescC.ReadOnly = True
        Me.DescC.Width = 190
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.dtpFec)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.txtPrv)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.txtUpc)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.txtIva)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.lblIva)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.chkTabla)
        Me.GroupBox6.Location = New System.Drawing.Point(80, 191)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(448, 64)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        '
        'dtpFec
        '
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(8, 32)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de vigencia.  Fecha de última compra.")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 60
        Me.Label11.Text = "Ultima compra"
        Me.ToolTip1.SetToolTip(Me.Label11, "Fecha de vigencia.  Fecha de última compra.")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(96, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 68
        Me.Label12.Text = "Clave Proveedor"
        Me.ToolTip1.SetToolTip(Me.Label12, "Clave referencia del proveedor")
        '
        'txtPrv
        '
        Me.txtPrv.Location = New System.Drawing.Point(96, 32)
        Me.txtPrv.MaxLength = 14
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(96, 20)
        Me.txtPrv.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Clave referencia del proveedor")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(192, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(152, 16)
        Me.Label13.TabIndex = 70
        Me.Label13.Text = "UPC / SKU"
        Me.ToolTip1.SetToolTip(Me.Label13, "Código de barras UPC")
        '
        'txtUpc
        '
        Me.txtUpc.Location = New System.Drawing.Point(192, 32)
        Me.txtUpc.MaxLength = 20
        Me.txtUpc.Name = "txtUpc"
        Me.txtUpc.Size = New System.Drawing.Size(152, 20)
        Me.txtUpc.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtUpc, "Código de barra UPC o SKU")
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(408, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(16, 19)
        Me.Label18.TabIndex = 92
        Me.Label18.Text = "%"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label18, "Descripción del grupo")
        '
        'txtIva
        '
        Me.txtIva.ContextMenu = Me.cmnuIva
        Me.txtIva.Location = New System.Drawing.Point(352, 32)
        Me.txtIva.MaxLength = 1
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Size = New System.Drawing.Size(16, 20)
        Me.txtIva.TabIndex = 10
        Me.txtIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtIva, "Clic derecho para consultar tablas de iva")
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
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(368, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 16)
        Me.Label15.TabIndex = 90
        Me.Label15.Text = "Iva"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Descripción del grupo")
        '
        'lblIva
        '
        Me.lblIva.ForeColor = System.Drawing.Color.DarkGray
        Me.lblIva.Location = New System.Drawing.Point(368, 32)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(40, 19)
        Me.lblIva.TabIndex = 91
        Me.lblIva.Text = "16.00"
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(352, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(16, 16)
        Me.Label16.TabIndex = 89
        Me.Label16.Text = "T"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Tabla de iva")
        '
        'chkTabla
        '
        Me.chkTabla.Location = New System.Drawing.Point(411, 15)
        Me.chkTabla.Name = "chkTabla"
        Me.chkTabla.Size = New System.Drawing.Size(16, 16)
        Me.chkTabla.TabIndex = 93
        Me.ToolTip1.SetToolTip(Me.chkTabla, "Asignar última tabla")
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
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.InsumosToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(710, 44)
        Me.ToolStrip1.TabIndex = 153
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
        'CortarToolStripButton
        '
        Me.CortarToolStripButton.Image = CType(resources.GetObject("CortarToolStripButton.Image"), System.Drawing.Image)
        Me.CortarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CortarToolStripButton.Name = "CortarToolStripButton"
        Me.CortarToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.CortarToolStripButton.Text = "&Borrar"
        Me.CortarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'InsumosToolStripButton
        '
        Me.InsumosToolStripButton.Image = CType(resources.GetObject("InsumosToolStripButton.Image"), System.Drawing.Image)
        Me.InsumosToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InsumosToolStripButton.Name = "InsumosToolStripButton"
        Me.InsumosToolStripButton.Size = New System.Drawing.Size(56, 41)
        Me.InsumosToolStripButton.Text = "Insumos"
        Me.InsumosToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.InsumosToolStripButton.ToolTipText = "Consultar insumos de materia prima"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 534)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 154
        Me.PicLogo.TabStop = False
        '
        'frmAnr_AltaInsMpCto
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(710, 568)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnr_AltaInsMpCto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Rendimiento - Alta de Insumos de Materia Prima"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fraInsBas.ResumeLayout(False)
        Me.fraInsBas.PerformLayout()
        Me.cmsInsBas.ResumeLayout(False)
        CType(Me.picIns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.fraSel.ResumeLayout(False)
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
