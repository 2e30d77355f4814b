Partial Class frmAnr_ProdRen
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnr_ProdRen))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.lblUnidad = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblFol = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblCanPorGpo = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblIns = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.Label
        Me.lblGpo = New System.Windows.Forms.Label
        Me.txtRec = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtCan = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnTur3 = New System.Windows.Forms.Button
        Me.btnTur2 = New System.Windows.Forms.Button
        Me.btnTur1 = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblDia = New System.Windows.Forms.Label
        Me.lblLoc = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCan = New System.Windows.Forms.Label
        Me.lblRec = New System.Windows.Forms.Label
        Me.lblMerma = New System.Windows.Forms.Label
        Me.lblPorc = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblCtoUniPes = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblTot = New System.Windows.Forms.Label
        Me.lblPesPorUni = New System.Windows.Forms.Label
        Me.lblCtoPorUni = New System.Windows.Forms.Label
        Me.lblTot2 = New System.Windows.Forms.Label
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.grdCdx2 = New System.Windows.Forms.DataGrid
        Me.btnRend = New System.Windows.Forms.Button
        Me.lblBDCnt = New System.Windows.Forms.Label
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.panCnt = New System.Windows.Forms.Panel
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ActualizarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ModificarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.SalirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.Fol = New DataGridTextBoxColumnNoActiveCell()
        Me.Fec = New DataGridTextBoxColumnNoActiveCell()
        Me.Gpo = New DataGridTextBoxColumnNoActiveCell()
        Me.Des = New DataGridTextBoxColumnNoActiveCell()
        Me.Ins = New DataGridTextBoxColumnNoActiveCell()
        Me.Unid = New DataGridTextBoxColumnNoActiveCell()
        Me.Loc = New DataGridTextBoxColumnNoActiveCell()
        Me.Tur = New DataGridTextBoxColumnNoActiveCell()
        Me.Dia = New DataGridTextBoxColumnNoActiveCell()
        Me.Alo = New DataGridTextBoxColumnNoActiveCell()
        Me.Ald = New DataGridTextBoxColumnNoActiveCell()
        Me.Can = New DataGridTextBoxColumnNoActiveCell()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panCnt.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 71)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(235, 42)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 130
        Me.PictureBox1.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.lblUnidad)
        Me.GroupBox9.Controls.Add(Me.Label13)
        Me.GroupBox9.Controls.Add(Me.lblFol)
        Me.GroupBox9.Controls.Add(Me.Label11)
        Me.GroupBox9.Controls.Add(Me.Label4)
        Me.GroupBox9.Controls.Add(Me.lblCanPorGpo)
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Controls.Add(Me.lblIns)
        Me.GroupBox9.Controls.Add(Me.txtGpo)
        Me.GroupBox9.Controls.Add(Me.lblGpo)
        Me.GroupBox9.Controls.Add(Me.txtRec)
        Me.GroupBox9.Controls.Add(Me.Label27)
        Me.GroupBox9.Controls.Add(Me.txtCan)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.Label14)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Location = New System.Drawing.Point(12, 597)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(994, 47)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        '
        'lblUnidad
        '
        Me.lblUnidad.ForeColor = System.Drawing.Color.DimGray
        Me.lblUnidad.Location = New System.Drawing.Point(689, 24)
        Me.lblUnidad.Name = "lblUnidad"
        Me.lblUnidad.Size = New System.Drawing.Size(54, 20)
        Me.lblUnidad.TabIndex = 114
        Me.lblUnidad.Text = "unid"
        Me.lblUnidad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblUnidad, "Insumo")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(689, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 16)
        Me.Label13.TabIndex = 113
        Me.Label13.Text = "Unidad"
        '
        'lblFol
        '
        Me.lblFol.ForeColor = System.Drawing.Color.DimGray
        Me.lblFol.Location = New System.Drawing.Point(6, 24)
        Me.lblFol.Name = "lblFol"
        Me.lblFol.Size = New System.Drawing.Size(62, 20)
        Me.lblFol.TabIndex = 112
        Me.lblFol.Text = "1"
        Me.lblFol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblFol, "Folio")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 16)
        Me.Label11.TabIndex = 111
        Me.Label11.Text = "Folio"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(118, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 16)
        Me.Label4.TabIndex = 108
        Me.Label4.Text = "Insumo"
        '
        'lblCanPorGpo
        '
        Me.lblCanPorGpo.ForeColor = System.Drawing.Color.DimGray
        Me.lblCanPorGpo.Location = New System.Drawing.Point(743, 24)
        Me.lblCanPorGpo.Name = "lblCanPorGpo"
        Me.lblCanPorGpo.Size = New System.Drawing.Size(73, 20)
        Me.lblCanPorGpo.TabIndex = 107
        Me.lblCanPorGpo.Text = "1"
        Me.lblCanPorGpo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCanPorGpo, "Cantidad por grupo")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(743, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 16)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "Prod x Gpo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblIns
        '
        Me.lblIns.ForeColor = System.Drawing.Color.DimGray
        Me.lblIns.Location = New System.Drawing.Point(118, 24)
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(54, 20)
        Me.lblIns.TabIndex = 106
        Me.lblIns.Text = "1010001"
        Me.lblIns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblIns, "Insumo")
        '
        'txtGpo
        '
        Me.txtGpo.ForeColor = System.Drawing.Color.DimGray
        Me.txtGpo.Location = New System.Drawing.Point(68, 24)
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(50, 20)
        Me.txtGpo.TabIndex = 104
        Me.txtGpo.Text = "001"
        Me.txtGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Grupo")
        '
        'lblGpo
        '
        Me.lblGpo.ForeColor = System.Drawing.Color.DimGray
        Me.lblGpo.Location = New System.Drawing.Point(172, 24)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(508, 20)
        Me.lblGpo.TabIndex = 110
        Me.lblGpo.Text = "insumo"
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Descripción del insumo a producir")
        '
        'txtRec
        '
        Me.txtRec.Location = New System.Drawing.Point(816, 24)
        Me.txtRec.MaxLength = 12
        Me.txtRec.Name = "txtRec"
        Me.txtRec.Size = New System.Drawing.Size(79, 20)
        Me.txtRec.TabIndex = 0
        Me.txtRec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtRec, "Peso recuperable")
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(816, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(79, 16)
        Me.Label27.TabIndex = 102
        Me.Label27.Text = "Recuperable"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCan
        '
        Me.txtCan.Location = New System.Drawing.Point(895, 24)
        Me.txtCan.MaxLength = 12
        Me.txtCan.Name = "txtCan"
        Me.txtCan.Size = New System.Drawing.Size(88, 20)
        Me.txtCan.TabIndex = 1
        Me.txtCan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCan, "Cantidad producida")
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(68, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 16)
        Me.Label9.TabIndex = 93
        Me.Label9.Text = "Grupo"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(172, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(432, 16)
        Me.Label14.TabIndex = 94
        Me.Label14.Text = "Descripción del insumo producido"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(895, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 98
        Me.Label17.Text = "Producido"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 129)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(994, 462)
        Me.GroupBox3.TabIndex = 134
        Me.GroupBox3.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "ANALISIS  DE  RENDIMIENTOS"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(6, 10)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(982, 446)
        Me.grdCdx.TabIndex = 1
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fol, Me.Fec, Me.Gpo, Me.Des, Me.Ins, Me.Unid, Me.Loc, Me.Tur, Me.Dia, Me.Alo, Me.Ald, Me.Can})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblCdx"
        Me.DataGridTableStyle1.PreferredRowHeight = 30
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnTur3)
        Me.GroupBox5.Controls.Add(Me.btnTur2)
        Me.GroupBox5.Controls.Add(Me.btnTur1)
        Me.GroupBox5.Location = New System.Drawing.Point(849, 62)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(156, 64)
        Me.GroupBox5.TabIndex = 145
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Turno"
        '
        'btnTur3
        '
        Me.btnTur3.BackgroundImage = CType(resources.GetObject("btnTur3.BackgroundImage"), System.Drawing.Image)
        Me.btnTur3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTur3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTur3.Location = New System.Drawing.Point(102, 14)
        Me.btnTur3.Name = "btnTur3"
        Me.btnTur3.Size = New System.Drawing.Size(45, 45)
        Me.btnTur3.TabIndex = 140
        Me.btnTur3.Text = "3"
        Me.btnTur3.UseVisualStyleBackColor = True
        '
        'btnTur2
        '
        Me.btnTur2.BackgroundImage = CType(resources.GetObject("btnTur2.BackgroundImage"), System.Drawing.Image)
        Me.btnTur2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTur2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTur2.Location = New System.Drawing.Point(55, 14)
        Me.btnTur2.Name = "btnTur2"
        Me.btnTur2.Size = New System.Drawing.Size(45, 45)
        Me.btnTur2.TabIndex = 139
        Me.btnTur2.Text = "2"
        Me.btnTur2.UseVisualStyleBackColor = True
        '
        'btnTur1
        '
        Me.btnTur1.BackgroundImage = CType(resources.GetObject("btnTur1.BackgroundImage"), System.Drawing.Image)
        Me.btnTur1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTur1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTur1.ForeColor = System.Drawing.Color.White
        Me.btnTur1.Location = New System.Drawing.Point(8, 14)
        Me.btnTur1.Name = "btnTur1"
        Me.btnTur1.Size = New System.Drawing.Size(45, 45)
        Me.btnTur1.TabIndex = 138
        Me.btnTur1.Text = "1"
        Me.btnTur1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblDia)
        Me.GroupBox4.Controls.Add(Me.lblLoc)
        Me.GroupBox4.Location = New System.Drawing.Point(253, 62)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(590, 64)
        Me.GroupBox4.TabIndex = 153
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Localización  /  Día"
        '
        'lblDia
        '
        Me.lblDia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDia.ForeColor = System.Drawing.Color.Blue
        Me.lblDia.Location = New System.Drawing.Point(6, 36)
        Me.lblDia.Name = "lblDia"
        Me.lblDia.Size = New System.Drawing.Size(507, 23)
        Me.lblDia.TabIndex = 161
        Me.lblDia.Text = "3  MIERCOLES"
        Me.lblDia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLoc
        '
        Me.lblLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoc.ForeColor = System.Drawing.Color.Blue
        Me.lblLoc.Location = New System.Drawing.Point(6, 16)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(507, 23)
        Me.lblLoc.TabIndex = 148
        Me.lblLoc.Text = "1  LOCALIZACION"
        Me.lblLoc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCan
        '
        Me.lblCan.ForeColor = System.Drawing.Color.DimGray
        Me.lblCan.Location = New System.Drawing.Point(84, 25)
        Me.lblCan.Name = "lblCan"
        Me.lblCan.Size = New System.Drawing.Size(89, 20)
        Me.lblCan.TabIndex = 103
        Me.lblCan.Text = "1.00"
        Me.lblCan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCan, "Producción total")
        '
        'lblRec
        '
        Me.lblRec.ForeColor = System.Drawing.Color.DimGray
        Me.lblRec.Location = New System.Drawing.Point(5, 25)
        Me.lblRec.Name = "lblRec"
        Me.lblRec.Size = New System.Drawing.Size(79, 20)
        Me.lblRec.TabIndex = 105
        Me.lblRec.Text = "1.00"
        Me.lblRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblRec, "Peso total")
        '
        'lblMerma
        '
        Me.lblMerma.ForeColor = System.Drawing.Color.DimGray
        Me.lblMerma.Location = New System.Drawing.Point(6, 25)
        Me.lblMerma.Name = "lblMerma"
        Me.lblMerma.Size = New System.Drawing.Size(88, 20)
        Me.lblMerma.TabIndex = 106
        Me.lblMerma.Text = "1.00"
        Me.lblMerma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblMerma, "Merma")
        '
        'lblPorc
        '
        Me.lblPorc.ForeColor = System.Drawing.Color.DimGray
        Me.lblPorc.Location = New System.Drawing.Point(94, 25)
        Me.lblPorc.Name = "lblPorc"
        Me.lblPorc.Size = New System.Drawing.Size(55, 20)
        Me.lblPorc.TabIndex = 108
        Me.lblPorc.Text = "1.0"
        Me.lblPorc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPorc, "Porcentaje de merma")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(149, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 109
        Me.Label2.Text = "Unitario"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label2, "Unitario")
        '
        'lblCtoUniPes
        '
        Me.lblCtoUniPes.ForeColor = System.Drawing.Color.DimGray
        Me.lblCtoUniPes.Location = New System.Drawing.Point(149, 25)
        Me.lblCtoUniPes.Name = "lblCtoUniPes"
        Me.lblCtoUniPes.Size = New System.Drawing.Size(88, 20)
        Me.lblCtoUniPes.TabIndex = 110
        Me.lblCtoUniPes.Text = "1.00"
        Me.lblCtoUniPes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCtoUniPes, "Costo por unidad de peso")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(237, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 16)
        Me.Label10.TabIndex = 111
        Me.Label10.Text = "Total"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label10, "Total")
        '
        'lblTot
        '
        Me.lblTot.ForeColor = System.Drawing.Color.DimGray
        Me.lblTot.Location = New System.Drawing.Point(237, 25)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(88, 20)
        Me.lblTot.TabIndex = 112
        Me.lblTot.Text = "1.00"
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTot, "Costo total")
        '
        'lblPesPorUni
        '
        Me.lblPesPorUni.ForeColor = System.Drawing.Color.DimGray
        Me.lblPesPorUni.Location = New System.Drawing.Point(6, 25)
        Me.lblPesPorUni.Name = "lblPesPorUni"
        Me.lblPesPorUni.Size = New System.Drawing.Size(88, 20)
        Me.lblPesPorUni.TabIndex = 107
        Me.lblPesPorUni.Text = "1.00"
        Me.lblPesPorUni.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPesPorUni, "Peso por unidad producida")
        '
        'lblCtoPorUni
        '
        Me.lblCtoPorUni.ForeColor = System.Drawing.Color.DimGray
        Me.lblCtoPorUni.Location = New System.Drawing.Point(94, 25)
        Me.lblCtoPorUni.Name = "lblCtoPorUni"
        Me.lblCtoPorUni.Size = New System.Drawing.Size(88, 20)
        Me.lblCtoPorUni.TabIndex = 109
        Me.lblCtoPorUni.Text = "1.00"
        Me.lblCtoPorUni.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCtoPorUni, "Costo por unidad producida")
        '
        'lblTot2
        '
        Me.lblTot2.ForeColor = System.Drawing.Color.DimGray
        Me.lblTot2.Location = New System.Drawing.Point(182, 25)
        Me.lblTot2.Name = "lblTot2"
        Me.lblTot2.Size = New System.Drawing.Size(88, 20)
        Me.lblTot2.TabIndex = 111
        Me.lblTot2.Text = "1.00"
        Me.lblTot2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTot2, "Costo total")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(361, 728)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(168, 26)
        Me.lblMsgBD.TabIndex = 159
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBD.Visible = False
        '
        'grdCdx2
        '
        Me.grdCdx2.AllowSorting = False
        Me.grdCdx2.CaptionBackColor = System.Drawing.Color.Orange
        Me.grdCdx2.CaptionForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.grdCdx2.CaptionText = "Aplicación   Contable"
        Me.grdCdx2.DataMember = ""
        Me.grdCdx2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx2.Location = New System.Drawing.Point(297, 732)
        Me.grdCdx2.Name = "grdCdx2"
        Me.grdCdx2.ReadOnly = True
        Me.grdCdx2.Size = New System.Drawing.Size(24, 22)
        Me.grdCdx2.TabIndex = 160
        Me.grdCdx2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdCdx2, "Aplicación contable")
        Me.grdCdx2.Visible = False
        '
        'btnRend
        '
        Me.btnRend.BackgroundImage = CType(resources.GetObject("btnRend.BackgroundImage"), System.Drawing.Image)
        Me.btnRend.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRend.ForeColor = System.Drawing.Color.White
        Me.btnRend.Location = New System.Drawing.Point(13, 109)
        Me.btnRend.Name = "btnRend"
        Me.btnRend.Size = New System.Drawing.Size(222, 22)
        Me.btnRend.TabIndex = 161
        Me.ToolTip1.SetToolTip(Me.btnRend, "Producción de rendimientos")
        Me.btnRend.UseVisualStyleBackColor = True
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
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblCan)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblRec)
        Me.GroupBox1.Location = New System.Drawing.Point(809, 650)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(197, 48)
        Me.GroupBox1.TabIndex = 155
        Me.GroupBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(84, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 16)
        Me.Label5.TabIndex = 94
        Me.Label5.Text = "Producción"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(5, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 16)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "Peso total"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(94, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 16)
        Me.Label7.TabIndex = 107
        Me.Label7.Text = "%"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 98
        Me.Label6.Text = "Merma"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblTot2)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.lblCtoPorUni)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.lblPesPorUni)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(422, 650)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(281, 48)
        Me.GroupBox2.TabIndex = 156
        Me.GroupBox2.TabStop = False
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(182, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 16)
        Me.Label15.TabIndex = 110
        Me.Label15.Text = "Total"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(94, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 108
        Me.Label12.Text = "Unitario"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 99
        Me.Label8.Text = "Peso/Unidad"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblTot)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.lblCtoUniPes)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.lblPorc)
        Me.GroupBox6.Controls.Add(Me.lblMerma)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 650)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(337, 48)
        Me.GroupBox6.TabIndex = 157
        Me.GroupBox6.TabStop = False
        '
        'Timer1
        '
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(863, 642)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(8, 12)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 164
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(944, 642)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(8, 12)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 165
        Me.PictureBox3.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(13, 728)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 170
        Me.PicLogo.TabStop = False
        '
        'panCnt
        '
        Me.panCnt.Controls.Add(Me.lblBDCnt)
        Me.panCnt.Controls.Add(Me.PictureBox4)
        Me.panCnt.Location = New System.Drawing.Point(958, 709)
        Me.panCnt.Name = "panCnt"
        Me.panCnt.Size = New System.Drawing.Size(48, 45)
        Me.panCnt.TabIndex = 171
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(12, 19)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 44
        Me.PictureBox4.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ImprimirToolStripButton, Me.ToolStripSeparator2, Me.ActualizarToolStripButton1, Me.ModificarToolStripButton1, Me.ToolStripSeparator4, Me.SalirToolStripButton, Me.ToolStripSeparator3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1018, 50)
        Me.ToolStrip1.TabIndex = 185
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 50)
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(60, 47)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NuevoToolStripButton.ToolTipText = "Nuevo agente"
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(71, 47)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(75, 47)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 50)
        '
        'ActualizarToolStripButton1
        '
        Me.ActualizarToolStripButton1.Image = CType(resources.GetObject("ActualizarToolStripButton1.Image"), System.Drawing.Image)
        Me.ActualizarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ActualizarToolStripButton1.Name = "ActualizarToolStripButton1"
        Me.ActualizarToolStripButton1.Size = New System.Drawing.Size(82, 47)
        Me.ActualizarToolStripButton1.Text = "&Actualizar"
        Me.ActualizarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ActualizarToolStripButton1.ToolTipText = "Actualizar preparción"
        '
        'ModificarToolStripButton1
        '
        Me.ModificarToolStripButton1.Image = CType(resources.GetObject("ModificarToolStripButton1.Image"), System.Drawing.Image)
        Me.ModificarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ModificarToolStripButton1.Name = "ModificarToolStripButton1"
        Me.ModificarToolStripButton1.Size = New System.Drawing.Size(80, 47)
        Me.ModificarToolStripButton1.Text = "&Modificar"
        Me.ModificarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ModificarToolStripButton1.ToolTipText = "Modificar"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 50)
        '
        'SalirToolStripButton
        '
        Me.SalirToolStripButton.Image = CType(resources.GetObject("SalirToolStripButton.Image"), System.Drawing.Image)
        Me.SalirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SalirToolStripButton.Name = "SalirToolStripButton"
        Me.SalirToolStripButton.Size = New System.Drawing.Size(45, 47)
        Me.SalirToolStripButton.Text = "&Salir"
        Me.SalirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 50)
        '
        'Fol
        '
        Me.Fol.Format = ""
        Me.Fol.FormatInfo = Nothing
        Me.Fol.HeaderText = "Folio"
        Me.Fol.MappingName = "aFol"
        Me.Fol.NullText = ""
        Me.Fol.ReadOnly = True
        Me.Fol.Width = 70
        '
        'Fec
        '
        Me.Fec.Format = ""
        Me.Fec.FormatInfo = Nothing
        Me.Fec.HeaderText = "Fecha"
        Me.Fec.MappingName = "aFec"
        Me.Fec.NullText = ""
        Me.Fec.ReadOnly = True
        Me.Fec.Width = 70
        '
        'Gpo
        '
        Me.Gpo.Format = ""
        Me.Gpo.FormatInfo = Nothing
        Me.Gpo.HeaderText = "Grupo"
        Me.Gpo.MappingName = "aGpo"
        Me.Gpo.NullText = ""
        Me.Gpo.ReadOnly = True
        Me.Gpo.Width = 46
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "Descripción del grupo"
        Me.Des.MappingName = "aDes"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 370
        '
        'Ins
        '
        Me.Ins.Format = ""
        Me.Ins.FormatInfo = Nothing
        Me.Ins.HeaderText = "Insumo"
        Me.Ins.MappingName = "aIns"
        Me.Ins.NullText = ""
        Me.Ins.Width = 50
        '
        'Unid
        '
        Me.Unid.Format = ""
        Me.Unid.FormatInfo = Nothing
        Me.Unid.HeaderText = "Unidad"
        Me.Unid.MappingName = "aUco"
        Me.Unid.NullText = ""
        Me.Unid.Width = 50
        '
        'Loc
        '
        Me.Loc.Format = ""
        Me.Loc.FormatInfo = Nothing
        Me.Loc.HeaderText = "Loc"
        Me.Loc.MappingName = "aLoc"
        Me.Loc.NullText = ""
        Me.Loc.ReadOnly = True
        Me.Loc.Width = 40
        '
        'Tur
        '
        Me.Tur.Format = ""
        Me.Tur.FormatInfo = Nothing
        Me.Tur.HeaderText = "Tur"
        Me.Tur.MappingName = "aTur"
        Me.Tur.NullText = ""
        Me.Tur.ReadOnly = True
        Me.Tur.Width = 40
        '
        'Dia
        '
        Me.Dia.Format = ""
        Me.Dia.FormatInfo = Nothing
        Me.Dia.HeaderText = "Día"
        Me.Dia.MappingName = "aDia"
        Me.Dia.NullText = ""
        Me.Dia.ReadOnly = True
        Me.Dia.Width = 40
        '
        'Alo
        '
        Me.Alo.Format = ""
        Me.Alo.FormatInfo = Nothing
        Me.Alo.HeaderText = "Alo"
        Me.Alo.MappingName = "aAlo"
        Me.Alo.NullText = ""
        Me.Alo.ReadOnly = True
        Me.Alo.Width = 40
        '
        'Ald
        '
        Me.Ald.Format = ""
        Me.Ald.FormatInfo = Nothing
        Me.Ald.HeaderText = "Ald"
        Me.Ald.MappingName = "aAld"
        Me.Ald.NullText = ""
        Me.Ald.ReadOnly = True
        Me.Ald.Width = 40
        '
        'Can
        '
        Me.Can.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Can.Format = "##0.00"
        Me.Can.FormatInfo = Nothing
        Me.Can.HeaderText = "Cantidad  ."
        Me.Can.MappingName = "aCan"
        Me.Can.NullText = ""
        Me.Can.ReadOnly = True
        Me.Can.Width = 95
        '
        'frmAnr_ProdRen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 762)
        Me.ControlBox = False
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.panCnt)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.btnRend)
        Me.Controls.Add(Me.grdCdx2)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnr_ProdRen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panCnt.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
