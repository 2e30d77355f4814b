Partial Class frmAnr_MenuPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnr_MenuPrincipal))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblMsgBD = New System.Windows.Forms.Label()
        Me.fraPdr = New System.Windows.Forms.GroupBox()
        Me.btnRend = New System.Windows.Forms.Button()
        Me.btnProd = New System.Windows.Forms.Button()
        Me.btnProg = New System.Windows.Forms.Button()
        Me.lblVer = New System.Windows.Forms.Label()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.sbaPrincipal = New System.Windows.Forms.StatusBar()
        Me.sbpNumeroEmpresa = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNombreEmpresa = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNumeroUsuario = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNombreUsuario = New System.Windows.Forms.StatusBarPanel()
        Me.Conexion = New System.Windows.Forms.StatusBarPanel()
        Me.sbpServidorAutorizado = New System.Windows.Forms.StatusBarPanel()
        Me.sbpLicenciaPc = New System.Windows.Forms.StatusBarPanel()
        Me.PicSierra = New System.Windows.Forms.PictureBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.PicLogoF = New System.Windows.Forms.PictureBox()
        Me.picNet = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.AltasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalisisDeRendimientoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaPorPorciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaPorPesoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaInsumosAPorciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AltaInsumosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaAlmacenesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AltaGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaSeleccionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaAgrupacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AltaLocalizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AsignarLocalizacionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CatálogosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepInsumosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepAlmacenesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RepGruposToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepSeleccionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepAgrupacionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.RepAnalisisDeRendimientoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.RepConsultarDocumentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.MantenimientoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParámetrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefinirPeriodoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.BorrarRendimientosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConsultarSeguridadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BorrarSeguridadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ACercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpcionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdInsumosAPorciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdPeríodoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdCalculadoraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualDeoperaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualDeactualizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.picLogoM = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fraPdr.SuspendLayout()
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(827, 451)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(17, 16)
        Me.lblMsgBD.TabIndex = 117
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBD.Visible = False
        '
        'fraPdr
        '
        Me.fraPdr.Controls.Add(Me.btnRend)
        Me.fraPdr.Controls.Add(Me.btnProd)
        Me.fraPdr.Controls.Add(Me.btnProg)
        Me.fraPdr.Location = New System.Drawing.Point(521, 46)
        Me.fraPdr.Name = "fraPdr"
        Me.fraPdr.Size = New System.Drawing.Size(107, 134)
        Me.fraPdr.TabIndex = 137
        Me.fraPdr.TabStop = False
        Me.fraPdr.Text = "Rendimientos"
        Me.ToolTip1.SetToolTip(Me.fraPdr, "Programación Producción de Rendimientos")
        '
        'btnRend
        '
        Me.btnRend.BackgroundImage = CType(resources.GetObject("btnRend.BackgroundImage"), System.Drawing.Image)
        Me.btnRend.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRend.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRend.ForeColor = System.Drawing.Color.White
        Me.btnRend.Location = New System.Drawing.Point(6, 95)
        Me.btnRend.Name = "btnRend"
        Me.btnRend.Size = New System.Drawing.Size(95, 33)
        Me.btnRend.TabIndex = 2
        Me.btnRend.Text = "Producción"
        Me.ToolTip1.SetToolTip(Me.btnRend, "Producción de rendimientos")
        Me.btnRend.UseVisualStyleBackColor = True
        '
        'btnProd
        '
        Me.btnProd.BackgroundImage = CType(resources.GetObject("btnProd.BackgroundImage"), System.Drawing.Image)
        Me.btnProd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProd.Location = New System.Drawing.Point(6, 56)
        Me.btnProd.Name = "btnProd"
        Me.btnProd.Size = New System.Drawing.Size(95, 33)
        Me.btnProd.TabIndex = 1
        Me.btnProd.Text = "Preparación"
        Me.ToolTip1.SetToolTip(Me.btnProd, "Preparación de rendimeintoe")
        Me.btnProd.UseVisualStyleBackColor = True
        '
        'btnProg
        '
        Me.btnProg.BackgroundImage = CType(resources.GetObject("btnProg.BackgroundImage"), System.Drawing.Image)
        Me.btnProg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProg.ForeColor = System.Drawing.Color.White
        Me.btnProg.Location = New System.Drawing.Point(6, 17)
        Me.btnProg.Name = "btnProg"
        Me.btnProg.Size = New System.Drawing.Size(95, 33)
        Me.btnProg.TabIndex = 0
        Me.btnProg.Text = "Programación"
        Me.ToolTip1.SetToolTip(Me.btnProg, "Programación de rendimientos")
        Me.btnProg.UseVisualStyleBackColor = True
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.BackColor = System.Drawing.Color.Transparent
        Me.lblVer.Font = New System.Drawing.Font("Roboto", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVer.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblVer.Location = New System.Drawing.Point(46, 554)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(144, 18)
        Me.lblVer.TabIndex = 147
        Me.lblVer.Text = "Versión  1.1.2.10501"
        Me.ToolTip1.SetToolTip(Me.lblVer, "Versión")
        '
        'lblNomMes
        '
        Me.lblNomMes.AutoSize = True
        Me.lblNomMes.BackColor = System.Drawing.Color.Transparent
        Me.lblNomMes.Font = New System.Drawing.Font("Roboto", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblNomMes.Location = New System.Drawing.Point(228, 554)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(84, 18)
        Me.lblNomMes.TabIndex = 148
        Me.lblNomMes.Text = "Septiembre"
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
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
        '
        'sbaPrincipal
        '
        Me.sbaPrincipal.Location = New System.Drawing.Point(0, 574)
        Me.sbaPrincipal.Name = "sbaPrincipal"
        Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpNumeroEmpresa, Me.sbpNombreEmpresa, Me.sbpNumeroUsuario, Me.sbpNombreUsuario, Me.Conexion, Me.sbpServidorAutorizado, Me.sbpLicenciaPc})
        Me.sbaPrincipal.ShowPanels = True
        Me.sbaPrincipal.Size = New System.Drawing.Size(640, 22)
        Me.sbaPrincipal.SizingGrip = False
        Me.sbaPrincipal.TabIndex = 23
        Me.sbaPrincipal.Visible = False
        '
        'sbpNumeroEmpresa
        '
        Me.sbpNumeroEmpresa.Icon = CType(resources.GetObject("sbpNumeroEmpresa.Icon"), System.Drawing.Icon)
        Me.sbpNumeroEmpresa.Name = "sbpNumeroEmpresa"
        Me.sbpNumeroEmpresa.ToolTipText = "Número de licencia autorizada"
        Me.sbpNumeroEmpresa.Width = 65
        '
        'sbpNombreEmpresa
        '
        Me.sbpNombreEmpresa.Name = "sbpNombreEmpresa"
        Me.sbpNombreEmpresa.ToolTipText = "Nombre de empresa autorizada"
        Me.sbpNombreEmpresa.Width = 230
        '
        'sbpNumeroUsuario
        '
        Me.sbpNumeroUsuario.Icon = CType(resources.GetObject("sbpNumeroUsuario.Icon"), System.Drawing.Icon)
        Me.sbpNumeroUsuario.Name = "sbpNumeroUsuario"
        Me.sbpNumeroUsuario.ToolTipText = "Número de usuario"
        Me.sbpNumeroUsuario.Width = 55
        '
        'sbpNombreUsuario
        '
        Me.sbpNombreUsuario.Name = "sbpNombreUsuario"
        Me.sbpNombreUsuario.ToolTipText = "Nombre de usuario"
        Me.sbpNombreUsuario.Width = 230
        '
        'Conexion
        '
        Me.Conexion.Icon = CType(resources.GetObject("Conexion.Icon"), System.Drawing.Icon)
        Me.Conexion.Name = "Conexion"
        Me.Conexion.ToolTipText = "Conexión"
        Me.Conexion.Width = 70
        '
        'sbpServidorAutorizado
        '
        Me.sbpServidorAutorizado.Icon = CType(resources.GetObject("sbpServidorAutorizado.Icon"), System.Drawing.Icon)
        Me.sbpServidorAutorizado.Name = "sbpServidorAutorizado"
        Me.sbpServidorAutorizado.ToolTipText = "Servidor Autorizado"
        Me.sbpServidorAutorizado.Width = 200
        '
        'sbpLicenciaPc
        '
        Me.sbpLicenciaPc.Name = "sbpLicenciaPc"
        Me.sbpLicenciaPc.ToolTipText = "Licencia Pc autorizada"
        Me.sbpLicenciaPc.Width = 50
        '
        'PicSierra
        '
        Me.PicSierra.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PicSierra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicSierra.Image = CType(resources.GetObject("PicSierra.Image"), System.Drawing.Image)
        Me.PicSierra.Location = New System.Drawing.Point(276, 454)
        Me.PicSierra.Name = "PicSierra"
        Me.PicSierra.Size = New System.Drawing.Size(0, 106)
        Me.PicSierra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSierra.TabIndex = 24
        Me.PicSierra.TabStop = False
        Me.PicSierra.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(24, 509)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 88)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 25
        Me.PicLogo.TabStop = False
        Me.PicLogo.Visible = False
        '
        'PicLogoF
        '
        Me.PicLogoF.Image = CType(resources.GetObject("PicLogoF.Image"), System.Drawing.Image)
        Me.PicLogoF.Location = New System.Drawing.Point(139, 536)
        Me.PicLogoF.Name = "PicLogoF"
        Me.PicLogoF.Size = New System.Drawing.Size(80, 24)
        Me.PicLogoF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoF.TabIndex = 26
        Me.PicLogoF.TabStop = False
        Me.PicLogoF.Visible = False
        '
        'picNet
        '
        Me.picNet.Image = CType(resources.GetObject("picNet.Image"), System.Drawing.Image)
        Me.picNet.Location = New System.Drawing.Point(557, 536)
        Me.picNet.Name = "picNet"
        Me.picNet.Size = New System.Drawing.Size(56, 32)
        Me.picNet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNet.TabIndex = 135
        Me.picNet.TabStop = False
        Me.picNet.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltasToolStripMenuItem, Me.ReportesToolStripMenuItem, Me.MantenimientoToolStripMenuItem, Me.ACercaDeToolStripMenuItem, Me.OpcionesToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 27)
        Me.MenuStrip1.TabIndex = 144
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'AltasToolStripMenuItem
        '
        Me.AltasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnalisisDeRendimientoToolStripMenuItem, Me.ToolStripMenuItem1, Me.AltaInsumosToolStripMenuItem, Me.AltaAlmacenesToolStripMenuItem, Me.ToolStripMenuItem3, Me.AltaGruposToolStripMenuItem, Me.AltaSeleccionesToolStripMenuItem, Me.AltaAgrupacionesToolStripMenuItem, Me.ToolStripSeparator1, Me.AltaLocalizacionesToolStripMenuItem, Me.AsignarLocalizacionToolStripMenuItem})
        Me.AltasToolStripMenuItem.Image = CType(resources.GetObject("AltasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltasToolStripMenuItem.Name = "AltasToolStripMenuItem"
        Me.AltasToolStripMenuItem.Size = New System.Drawing.Size(67, 23)
        Me.AltasToolStripMenuItem.Text = "&Altas"
        '
        'AnalisisDeRendimientoToolStripMenuItem
        '
        Me.AnalisisDeRendimientoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltaPorPorciónToolStripMenuItem, Me.AltaPorPesoToolStripMenuItem, Me.AltaInsumosAPorciónToolStripMenuItem})
        Me.AnalisisDeRendimientoToolStripMenuItem.Image = CType(resources.GetObject("AnalisisDeRendimientoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnalisisDeRendimientoToolStripMenuItem.Name = "AnalisisDeRendimientoToolStripMenuItem"
        Me.AnalisisDeRendimientoToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.AnalisisDeRendimientoToolStripMenuItem.Text = "&Análisis de rendimiento"
        '
        'AltaPorPorciónToolStripMenuItem
        '
        Me.AltaPorPorciónToolStripMenuItem.Image = CType(resources.GetObject("AltaPorPorciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaPorPorciónToolStripMenuItem.Name = "AltaPorPorciónToolStripMenuItem"
        Me.AltaPorPorciónToolStripMenuItem.Size = New System.Drawing.Size(205, 24)
        Me.AltaPorPorciónToolStripMenuItem.Text = "&1. Por porción"
        '
        'AltaPorPesoToolStripMenuItem
        '
        Me.AltaPorPesoToolStripMenuItem.Image = CType(resources.GetObject("AltaPorPesoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaPorPesoToolStripMenuItem.Name = "AltaPorPesoToolStripMenuItem"
        Me.AltaPorPesoToolStripMenuItem.Size = New System.Drawing.Size(205, 24)
        Me.AltaPorPesoToolStripMenuItem.Text = "2. &Por Peso"
        '
        'AltaInsumosAPorciónToolStripMenuItem
        '
        Me.AltaInsumosAPorciónToolStripMenuItem.Image = CType(resources.GetObject("AltaInsumosAPorciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaInsumosAPorciónToolStripMenuItem.Name = "AltaInsumosAPorciónToolStripMenuItem"
        Me.AltaInsumosAPorciónToolStripMenuItem.Size = New System.Drawing.Size(205, 24)
        Me.AltaInsumosAPorciónToolStripMenuItem.Text = "&3. Insumos a Porción"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(217, 6)
        '
        'AltaInsumosToolStripMenuItem
        '
        Me.AltaInsumosToolStripMenuItem.Image = CType(resources.GetObject("AltaInsumosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaInsumosToolStripMenuItem.Name = "AltaInsumosToolStripMenuItem"
        Me.AltaInsumosToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.AltaInsumosToolStripMenuItem.Text = "&Insumos"
        '
        'AltaAlmacenesToolStripMenuItem
        '
        Me.AltaAlmacenesToolStripMenuItem.Image = CType(resources.GetObject("AltaAlmacenesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaAlmacenesToolStripMenuItem.Name = "AltaAlmacenesToolStripMenuItem"
        Me.AltaAlmacenesToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.AltaAlmacenesToolStripMenuItem.Text = "&Almacenes"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(217, 6)
        '
        'AltaGruposToolStripMenuItem
        '
        Me.AltaGruposToolStripMenuItem.Image = CType(resources.GetObject("AltaGruposToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaGruposToolStripMenuItem.Name = "AltaGruposToolStripMenuItem"
        Me.AltaGruposToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.AltaGruposToolStripMenuItem.Text = "&Grupos"
        '
        'AltaSeleccionesToolStripMenuItem
        '
        Me.AltaSeleccionesToolStripMenuItem.Image = CType(resources.GetObject("AltaSeleccionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaSeleccionesToolStripMenuItem.Name = "AltaSeleccionesToolStripMenuItem"
        Me.AltaSeleccionesToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.AltaSeleccionesToolStripMenuItem.Text = "&Selecciones"
        '
        'AltaAgrupacionesToolStripMenuItem
        '
        Me.AltaAgrupacionesToolStripMenuItem.Image = CType(resources.GetObject("AltaAgrupacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaAgrupacionesToolStripMenuItem.Name = "AltaAgrupacionesToolStripMenuItem"
        Me.AltaAgrupacionesToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.AltaAgrupacionesToolStripMenuItem.Text = "Agr&upaciones"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(217, 6)
        '
        'AltaLocalizacionesToolStripMenuItem
        '
        Me.AltaLocalizacionesToolStripMenuItem.Name = "AltaLocalizacionesToolStripMenuItem"
        Me.AltaLocalizacionesToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.AltaLocalizacionesToolStripMenuItem.Text = "&Localizaciones"
        '
        'AsignarLocalizacionToolStripMenuItem
        '
        Me.AsignarLocalizacionToolStripMenuItem.Name = "AsignarLocalizacionToolStripMenuItem"
        Me.AsignarLocalizacionToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.AsignarLocalizacionToolStripMenuItem.Text = "Asignar locali&zación"
        '
        'ReportesToolStripMenuItem
        '
        Me.ReportesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CatálogosToolStripMenuItem, Me.ToolStripMenuItem2, Me.RepAnalisisDeRendimientoToolStripMenuItem, Me.ToolStripMenuItem5, Me.RepConsultarDocumentosToolStripMenuItem, Me.ToolStripMenuItem7})
        Me.ReportesToolStripMenuItem.Image = CType(resources.GetObject("ReportesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReportesToolStripMenuItem.Name = "ReportesToolStripMenuItem"
        Me.ReportesToolStripMenuItem.Size = New System.Drawing.Size(91, 23)
        Me.ReportesToolStripMenuItem.Text = "&Reportes"
        '
        'CatálogosToolStripMenuItem
        '
        Me.CatálogosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RepInsumosToolStripMenuItem1, Me.RepAlmacenesToolStripMenuItem1, Me.ToolStripMenuItem4, Me.RepGruposToolStripMenuItem1, Me.RepSeleccionesToolStripMenuItem1, Me.RepAgrupacionesToolStripMenuItem1, Me.ToolStripMenuItem9})
        Me.CatálogosToolStripMenuItem.Image = CType(resources.GetObject("CatálogosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CatálogosToolStripMenuItem.Name = "CatálogosToolStripMenuItem"
        Me.CatálogosToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.CatálogosToolStripMenuItem.Text = "C&atálogos"
        '
        'RepInsumosToolStripMenuItem1
        '
        Me.RepInsumosToolStripMenuItem1.Image = CType(resources.GetObject("RepInsumosToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepInsumosToolStripMenuItem1.Name = "RepInsumosToolStripMenuItem1"
        Me.RepInsumosToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepInsumosToolStripMenuItem1.Text = "&Insumos"
        '
        'RepAlmacenesToolStripMenuItem1
        '
        Me.RepAlmacenesToolStripMenuItem1.Image = CType(resources.GetObject("RepAlmacenesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepAlmacenesToolStripMenuItem1.Name = "RepAlmacenesToolStripMenuItem1"
        Me.RepAlmacenesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepAlmacenesToolStripMenuItem1.Text = "&Almacenes"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(158, 6)
        '
        'RepGruposToolStripMenuItem1
        '
        Me.RepGruposToolStripMenuItem1.Image = CType(resources.GetObject("RepGruposToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepGruposToolStripMenuItem1.Name = "RepGruposToolStripMenuItem1"
        Me.RepGruposToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepGruposToolStripMenuItem1.Text = "&Grupos"
        '
        'RepSeleccionesToolStripMenuItem1
        '
        Me.RepSeleccionesToolStripMenuItem1.Image = CType(resources.GetObject("RepSeleccionesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepSeleccionesToolStripMenuItem1.Name = "RepSeleccionesToolStripMenuItem1"
        Me.RepSeleccionesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepSeleccionesToolStripMenuItem1.Text = "&Selecciones"
        '
        'RepAgrupacionesToolStripMenuItem1
        '
        Me.RepAgrupacionesToolStripMenuItem1.Image = CType(resources.GetObject("RepAgrupacionesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepAgrupacionesToolStripMenuItem1.Name = "RepAgrupacionesToolStripMenuItem1"
        Me.RepAgrupacionesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.RepAgrupacionesToolStripMenuItem1.Text = "Ag&rupaciones"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(158, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(217, 6)
        '
        'RepAnalisisDeRendimientoToolStripMenuItem
        '
        Me.RepAnalisisDeRendimientoToolStripMenuItem.Image = CType(resources.GetObject("RepAnalisisDeRendimientoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepAnalisisDeRendimientoToolStripMenuItem.Name = "RepAnalisisDeRendimientoToolStripMenuItem"
        Me.RepAnalisisDeRendimientoToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.RepAnalisisDeRendimientoToolStripMenuItem.Text = "&Análisis de rendimiento"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(217, 6)
        '
        'RepConsultarDocumentosToolStripMenuItem
        '
        Me.RepConsultarDocumentosToolStripMenuItem.Image = CType(resources.GetObject("RepConsultarDocumentosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepConsultarDocumentosToolStripMenuItem.Name = "RepConsultarDocumentosToolStripMenuItem"
        Me.RepConsultarDocumentosToolStripMenuItem.Size = New System.Drawing.Size(220, 24)
        Me.RepConsultarDocumentosToolStripMenuItem.Text = "C&onsultar documentos"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(217, 6)
        '
        'MantenimientoToolStripMenuItem
        '
        Me.MantenimientoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParámetrosToolStripMenuItem, Me.DefinirPeriodoToolStripMenuItem, Me.ToolStripMenuItem11, Me.BorrarRendimientosToolStripMenuItem, Me.ToolStripMenuItem14, Me.ConsultarSeguridadToolStripMenuItem, Me.BorrarSeguridadToolStripMenuItem, Me.ToolStripMenuItem15, Me.ToolStripMenuItem16})
        Me.MantenimientoToolStripMenuItem.Image = CType(resources.GetObject("MantenimientoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MantenimientoToolStripMenuItem.Name = "MantenimientoToolStripMenuItem"
        Me.MantenimientoToolStripMenuItem.Size = New System.Drawing.Size(131, 23)
        Me.MantenimientoToolStripMenuItem.Text = "&Mantenimiento"
        '
        'ParámetrosToolStripMenuItem
        '
        Me.ParámetrosToolStripMenuItem.Image = CType(resources.GetObject("ParámetrosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ParámetrosToolStripMenuItem.Name = "ParámetrosToolStripMenuItem"
        Me.ParámetrosToolStripMenuItem.Size = New System.Drawing.Size(202, 24)
        Me.ParámetrosToolStripMenuItem.Text = "Parámetros"
        '
        'DefinirPeriodoToolStripMenuItem
        '
        Me.DefinirPeriodoToolStripMenuItem.Image = CType(resources.GetObject("DefinirPeriodoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DefinirPeriodoToolStripMenuItem.Name = "DefinirPeriodoToolStripMenuItem"
        Me.DefinirPeriodoToolStripMenuItem.Size = New System.Drawing.Size(202, 24)
        Me.DefinirPeriodoToolStripMenuItem.Text = "&Definir período"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(199, 6)
        '
        'BorrarRendimientosToolStripMenuItem
        '
        Me.BorrarRendimientosToolStripMenuItem.Image = CType(resources.GetObject("BorrarRendimientosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarRendimientosToolStripMenuItem.Name = "BorrarRendimientosToolStripMenuItem"
        Me.BorrarRendimientosToolStripMenuItem.Size = New System.Drawing.Size(202, 24)
        Me.BorrarRendimientosToolStripMenuItem.Text = "&Borrar rendmientos"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(199, 6)
        '
        'ConsultarSeguridadToolStripMenuItem
        '
        Me.ConsultarSeguridadToolStripMenuItem.Image = CType(resources.GetObject("ConsultarSeguridadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConsultarSeguridadToolStripMenuItem.Name = "ConsultarSeguridadToolStripMenuItem"
        Me.ConsultarSeguridadToolStripMenuItem.Size = New System.Drawing.Size(202, 24)
        Me.ConsultarSeguridadToolStripMenuItem.Text = "&Consultar Seguridad"
        '
        'BorrarSeguridadToolStripMenuItem
        '
        Me.BorrarSeguridadToolStripMenuItem.Image = CType(resources.GetObject("BorrarSeguridadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarSeguridadToolStripMenuItem.Name = "BorrarSeguridadToolStripMenuItem"
        Me.BorrarSeguridadToolStripMenuItem.Size = New System.Drawing.Size(202, 24)
        Me.BorrarSeguridadToolStripMenuItem.Text = "Borrar &Seguridad"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(199, 6)
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(199, 6)
        '
        'ACercaDeToolStripMenuItem
        '
        Me.ACercaDeToolStripMenuItem.Image = CType(resources.GetObject("ACercaDeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ACercaDeToolStripMenuItem.Name = "ACercaDeToolStripMenuItem"
        Me.ACercaDeToolStripMenuItem.Size = New System.Drawing.Size(158, 23)
        Me.ACercaDeToolStripMenuItem.Text = "A&cerca De               "
        '
        'OpcionesToolStripMenuItem
        '
        Me.OpcionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AdInsumosAPorciónToolStripMenuItem, Me.AdPeríodoToolStripMenuItem1, Me.AdCalculadoraToolStripMenuItem, Me.ManualToolStripMenuItem})
        Me.OpcionesToolStripMenuItem.Image = CType(resources.GetObject("OpcionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpcionesToolStripMenuItem.Name = "OpcionesToolStripMenuItem"
        Me.OpcionesToolStripMenuItem.Size = New System.Drawing.Size(125, 23)
        Me.OpcionesToolStripMenuItem.Text = "Acceso &directo"
        '
        'AdInsumosAPorciónToolStripMenuItem
        '
        Me.AdInsumosAPorciónToolStripMenuItem.Image = CType(resources.GetObject("AdInsumosAPorciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AdInsumosAPorciónToolStripMenuItem.Name = "AdInsumosAPorciónToolStripMenuItem"
        Me.AdInsumosAPorciónToolStripMenuItem.Size = New System.Drawing.Size(191, 24)
        Me.AdInsumosAPorciónToolStripMenuItem.Text = "&Insumos a porción"
        '
        'AdPeríodoToolStripMenuItem1
        '
        Me.AdPeríodoToolStripMenuItem1.Image = CType(resources.GetObject("AdPeríodoToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.AdPeríodoToolStripMenuItem1.Name = "AdPeríodoToolStripMenuItem1"
        Me.AdPeríodoToolStripMenuItem1.Size = New System.Drawing.Size(191, 24)
        Me.AdPeríodoToolStripMenuItem1.Text = "&Período"
        '
        'AdCalculadoraToolStripMenuItem
        '
        Me.AdCalculadoraToolStripMenuItem.Image = CType(resources.GetObject("AdCalculadoraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AdCalculadoraToolStripMenuItem.Name = "AdCalculadoraToolStripMenuItem"
        Me.AdCalculadoraToolStripMenuItem.Size = New System.Drawing.Size(191, 24)
        Me.AdCalculadoraToolStripMenuItem.Text = "&Calculadora"
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualDeoperaciónToolStripMenuItem, Me.ManualDeactualizacionesToolStripMenuItem})
        Me.ManualToolStripMenuItem.Image = CType(resources.GetObject("ManualToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        Me.ManualToolStripMenuItem.Size = New System.Drawing.Size(191, 24)
        Me.ManualToolStripMenuItem.Text = "&Manuales"
        '
        'ManualDeoperaciónToolStripMenuItem
        '
        Me.ManualDeoperaciónToolStripMenuItem.Image = CType(resources.GetObject("ManualDeoperaciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeoperaciónToolStripMenuItem.Name = "ManualDeoperaciónToolStripMenuItem"
        Me.ManualDeoperaciónToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ManualDeoperaciónToolStripMenuItem.Text = "Manual del &usuario"
        '
        'ManualDeactualizacionesToolStripMenuItem
        '
        Me.ManualDeactualizacionesToolStripMenuItem.Image = CType(resources.GetObject("ManualDeactualizacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeactualizacionesToolStripMenuItem.Name = "ManualDeactualizacionesToolStripMenuItem"
        Me.ManualDeactualizacionesToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ManualDeactualizacionesToolStripMenuItem.Text = "Manual de &actualizaciones"
        '
        'picLogoM
        '
        Me.picLogoM.BackColor = System.Drawing.Color.Transparent
        Me.picLogoM.BackgroundImage = CType(resources.GetObject("picLogoM.BackgroundImage"), System.Drawing.Image)
        Me.picLogoM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picLogoM.Location = New System.Drawing.Point(69, 238)
        Me.picLogoM.Name = "picLogoM"
        Me.picLogoM.Size = New System.Drawing.Size(204, 85)
        Me.picLogoM.TabIndex = 145
        Me.picLogoM.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label1.ImageList = Me.imlToolBar
        Me.Label1.Location = New System.Drawing.Point(9, 189)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(372, 36)
        Me.Label1.TabIndex = 146
        Me.Label1.Text = "ANALISIS DE RENDIMIENTO"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmAnr_MenuPrincipal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(640, 596)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.picLogoM)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.fraPdr)
        Me.Controls.Add(Me.picNet)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.PicLogoF)
        Me.Controls.Add(Me.PicSierra)
        Me.Controls.Add(Me.sbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAnr_MenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Rendimiento - Menú Principal"
        Me.fraPdr.ResumeLayout(False)
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AltaLocalizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AsignarLocalizacionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
