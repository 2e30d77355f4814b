Partial Class frmAnr_ConsultarRendimientos
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nomb As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PreCom As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UniCom As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PreAna As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UniAna As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Factor As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fecha As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Proveedor As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Upc As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grupo As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents txtSel As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents Xcve As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xNombre As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xUpc As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xPreCom As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xUniCom As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xPreAna As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xUniAna As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xFactor As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xFecha As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xPrv As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xGpo As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents FolioR As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FechaR As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents InsumoR As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescripcionR As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CantidadR As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidadR As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RecuperableR As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitarioR As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitarioRecR As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents AlmO As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents AlmD As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tipo As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Merma As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PorcMer As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Extension As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidadRec As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PesoUnid As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFol As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents txtTipIns As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GraficaToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents RendimientosToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents BorrarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnr_ConsultarRendimientos))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
        Me.cmnuGpo = New System.Windows.Forms.MenuItem
        Me.txtSel = New System.Windows.Forms.TextBox
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuConSel = New System.Windows.Forms.MenuItem
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.txtFol = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.txtTipIns = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.FolioR = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.FechaR = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.InsumoR = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.DescripcionR = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.CantidadR = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.UnidadR = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.UnitarioR = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.RecuperableR = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.UnidadRec = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.PesoUnid = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.UnitarioRecR = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Merma = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.PorcMer = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Extension = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.AlmO = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.AlmD = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Tipo = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraFec = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.BorrarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.GraficaToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.RendimientosToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFec.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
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
        Me.imlToolBar.Images.SetKeyName(6, "pdf_review.gif")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(128, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombre")
        '
        'cmbTip
        '
        Me.cmbTip.Items.AddRange(New Object() {"Por porción", "Por peso", "Insumos a porción", "Todos"})
        Me.cmbTip.Location = New System.Drawing.Point(88, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(112, 21)
        Me.cmbTip.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de análisis de rendimiento")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuConGpo
        Me.txtGpo.Location = New System.Drawing.Point(8, 24)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'cmnuConGpo
        '
        Me.cmnuConGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuGpo})
        '
        'cmnuGpo
        '
        Me.cmnuGpo.Index = 0
        Me.cmnuGpo.Text = "&Consultar grupos"
        '
        'txtSel
        '
        Me.txtSel.ContextMenu = Me.cmnuSel
        Me.txtSel.Location = New System.Drawing.Point(40, 24)
        Me.txtSel.MaxLength = 3
        Me.txtSel.Name = "txtSel"
        Me.txtSel.Size = New System.Drawing.Size(32, 20)
        Me.txtSel.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtSel, "Clic derecho para consultar selecciones")
        '
        'cmnuSel
        '
        Me.cmnuSel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConSel})
        '
        'mnuConSel
        '
        Me.mnuConSel.Index = 0
        Me.mnuConSel.Text = "&Consultar selecciones"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "Gpo"
        Me.ToolTip1.SetToolTip(Me.Label3, "Grupo")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 70
        Me.Label4.Text = "Sel"
        Me.ToolTip1.SetToolTip(Me.Label4, "Selección")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(162, 635)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(80, 16)
        Me.lblNomMes.TabIndex = 139
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'txtFol
        '
        Me.txtFol.Location = New System.Drawing.Point(8, 24)
        Me.txtFol.MaxLength = 60
        Me.txtFol.Name = "txtFol"
        Me.txtFol.Size = New System.Drawing.Size(56, 20)
        Me.txtFol.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtFol, "Nombre")
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 144
        Me.Label9.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label9, "Insumo a graficar")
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
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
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
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(88, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "Análisis Rendimiento"
        Me.ToolTip1.SetToolTip(Me.Label1, "Tipo de análisis de rendimiento")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(844, 608)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(144, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por nombre"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(980, 544)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 8)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(966, 531)
        Me.grdCdx.TabIndex = 57
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.FolioR, Me.FechaR, Me.InsumoR, Me.DescripcionR, Me.CantidadR, Me.UnidadR, Me.UnitarioR, Me.RecuperableR, Me.UnidadRec, Me.PesoUnid, Me.UnitarioRecR, Me.Merma, Me.PorcMer, Me.Extension, Me.AlmO, Me.AlmD, Me.Tipo})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'FolioR
        '
        Me.FolioR.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.FolioR.Format = ""
        Me.FolioR.FormatInfo = Nothing
        Me.FolioR.HeaderText = "Folio"
        Me.FolioR.MappingName = "aFol"
        Me.FolioR.NullText = ""
        Me.FolioR.ReadOnly = True
        Me.FolioR.Width = 60
        '
        'FechaR
        '
        Me.FechaR.Format = ""
        Me.FechaR.FormatInfo = Nothing
        Me.FechaR.HeaderText = "Fecha"
        Me.FechaR.MappingName = "aFec"
        Me.FechaR.NullText = ""
        Me.FechaR.ReadOnly = True
        Me.FechaR.Width = 70
        '
        'InsumoR
        '
        Me.InsumoR.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.InsumoR.Format = ""
        Me.InsumoR.FormatInfo = Nothing
        Me.InsumoR.HeaderText = "Insumo"
        Me.InsumoR.MappingName = "aIns"
        Me.InsumoR.NullText = ""
        Me.InsumoR.ReadOnly = True
        Me.InsumoR.Width = 50
        '
        'DescripcionR
        '
        Me.DescripcionR.Format = ""
        Me.DescripcionR.FormatInfo = Nothing
        Me.DescripcionR.HeaderText = "Descripción del insumo"
        Me.DescripcionR.MappingName = "aDes"
        Me.DescripcionR.NullText = ""
        Me.DescripcionR.ReadOnly = True
        Me.DescripcionR.Width = 340
        '
        'CantidadR
        '
        Me.CantidadR.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CantidadR.Format = "##0.0000"
        Me.CantidadR.FormatInfo = Nothing
        Me.CantidadR.HeaderText = "Cantidad  ."
        Me.CantidadR.MappingName = "aCan"
        Me.CantidadR.NullText = ""
        Me.CantidadR.ReadOnly = True
        Me.CantidadR.Width = 85
        '
        'UnidadR
        '
        Me.UnidadR.Format = ""
        Me.UnidadR.FormatInfo = Nothing
        Me.UnidadR.HeaderText = "   Unidad"
        Me.UnidadR.MappingName = "aUnid"
        Me.UnidadR.NullText = ""
        Me.UnidadR.ReadOnly = True
        Me.UnidadR.Width = 70
        '
        'UnitarioR
        '
        Me.UnitarioR.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.UnitarioR.Format = "#,##0.0000"
        Me.UnitarioR.FormatInfo = Nothing
        Me.UnitarioR.HeaderText = "Unitario  ."
        Me.UnitarioR.MappingName = "aUni"
        Me.UnitarioR.NullText = ""
        Me.UnitarioR.ReadOnly = True
        Me.UnitarioR.Width = 95
        '
        'RecuperableR
        '
        Me.RecuperableR.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.RecuperableR.Format = "##0.0000"
        Me.RecuperableR.FormatInfo = Nothing
        Me.RecuperableR.HeaderText = "Recuperable  ."
        Me.RecuperableR.MappingName = "aCar"
        Me.RecuperableR.NullText = ""
        Me.RecuperableR.ReadOnly = True
        Me.RecuperableR.Width = 85
        '
        'UnidadRec
        '
        Me.UnidadRec.Format = ""
        Me.UnidadRec.FormatInfo = Nothing
        Me.UnidadRec.HeaderText = "   Unidad"
        Me.UnidadRec.MappingName = "aUnir"
        Me.UnidadRec.NullText = ""
        Me.UnidadRec.ReadOnly = True
        Me.UnidadRec.Width = 70
        '
        'PesoUnid
        '
        Me.PesoUnid.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PesoUnid.Format = "##0.0000"
        Me.PesoUnid.FormatInfo = Nothing
        Me.PesoUnid.HeaderText = "Peso/Unidad  ."
        Me.PesoUnid.MappingName = "aPpr"
        Me.PesoUnid.NullText = ""
        Me.PesoUnid.ReadOnly = True
        Me.PesoUnid.Width = 85
        '
        'UnitarioRecR
        '
        Me.UnitarioRecR.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.UnitarioRecR.Format = "#,##0.0000"
        Me.UnitarioRecR.FormatInfo = Nothing
        Me.UnitarioRecR.HeaderText = "Unitario  ."
        Me.UnitarioRecR.MappingName = "aUnr"
        Me.UnitarioRecR.NullText = ""
        Me.UnitarioRecR.ReadOnly = True
        Me.UnitarioRecR.Width = 95
        '
        'Merma
        '
        Me.Merma.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Merma.Format = "##0.0000"
        Me.Merma.FormatInfo = Nothing
        Me.Merma.HeaderText = "Merma  ."
        Me.Merma.MappingName = "aMer"
        Me.Merma.NullText = ""
        Me.Merma.ReadOnly = True
        Me.Merma.Width = 95
        '
        'PorcMer
        '
        Me.PorcMer.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PorcMer.Format = "##0.0"
        Me.PorcMer.FormatInfo = Nothing
        Me.PorcMer.HeaderText = "%  ."
        Me.PorcMer.MappingName = "aPme"
        Me.PorcMer.NullText = ""
        Me.PorcMer.ReadOnly = True
        Me.PorcMer.Width = 45
        '
        'Extension
        '
        Me.Extension.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Extension.Format = "#,##0.00"
        Me.Extension.FormatInfo = Nothing
        Me.Extension.HeaderText = "Total  ."
        Me.Extension.MappingName = "aExt"
        Me.Extension.NullText = ""
        Me.Extension.ReadOnly = True
        Me.Extension.Width = 95
        '
        'AlmO
        '
        Me.AlmO.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.AlmO.Format = ""
        Me.AlmO.FormatInfo = Nothing
        Me.AlmO.HeaderText = "Alm O"
        Me.AlmO.MappingName = "aAlo"
        Me.AlmO.NullText = ""
        Me.AlmO.ReadOnly = True
        Me.AlmO.Width = 40
        '
        'AlmD
        '
        Me.AlmD.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.AlmD.Format = ""
        Me.AlmD.FormatInfo = Nothing
        Me.AlmD.HeaderText = "Alm D"
        Me.AlmD.MappingName = "aAld"
        Me.AlmD.NullText = ""
        Me.AlmD.ReadOnly = True
        Me.AlmD.Width = 40
        '
        'Tipo
        '
        Me.Tipo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Tipo.Format = ""
        Me.Tipo.FormatInfo = Nothing
        Me.Tipo.HeaderText = "Tipo"
        Me.Tipo.MappingName = "aTip"
        Me.Tipo.NullText = ""
        Me.Tipo.ReadOnly = True
        Me.Tipo.Width = 40
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbTip)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtGpo)
        Me.GroupBox3.Controls.Add(Me.txtSel)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(636, 608)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(208, 48)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraFec
        '
        Me.fraFec.Controls.Add(Me.Label11)
        Me.fraFec.Controls.Add(Me.dtpFechaIni)
        Me.fraFec.Controls.Add(Me.dtpFechaFin)
        Me.fraFec.Controls.Add(Me.Label12)
        Me.fraFec.Location = New System.Drawing.Point(444, 608)
        Me.fraFec.Name = "fraFec"
        Me.fraFec.Size = New System.Drawing.Size(192, 48)
        Me.fraFec.TabIndex = 140
        Me.fraFec.TabStop = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "De fecha"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(96, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "A fecha"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.txtFol)
        Me.GroupBox4.Location = New System.Drawing.Point(372, 608)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(72, 48)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Folio"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.txtIns)
        Me.GroupBox5.Controls.Add(Me.txtTipIns)
        Me.GroupBox5.Location = New System.Drawing.Point(292, 608)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(80, 48)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.BorrarToolStripButton1, Me.InsertarToolStripButton, Me.ToolStripSeparator4, Me.GraficaToolStripButton1, Me.RendimientosToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1000, 44)
        Me.ToolStrip1.TabIndex = 193
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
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
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BorrarToolStripButton1
        '
        Me.BorrarToolStripButton1.Image = CType(resources.GetObject("BorrarToolStripButton1.Image"), System.Drawing.Image)
        Me.BorrarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BorrarToolStripButton1.Name = "BorrarToolStripButton1"
        Me.BorrarToolStripButton1.Size = New System.Drawing.Size(43, 41)
        Me.BorrarToolStripButton1.Text = "&Borrar"
        Me.BorrarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BorrarToolStripButton1.Visible = False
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
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 44)
        '
        'GraficaToolStripButton1
        '
        Me.GraficaToolStripButton1.Image = CType(resources.GetObject("GraficaToolStripButton1.Image"), System.Drawing.Image)
        Me.GraficaToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraficaToolStripButton1.Name = "GraficaToolStripButton1"
        Me.GraficaToolStripButton1.Size = New System.Drawing.Size(48, 41)
        Me.GraficaToolStripButton1.Text = "&Gráfica"
        Me.GraficaToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RendimientosToolStripButton1
        '
        Me.RendimientosToolStripButton1.Image = CType(resources.GetObject("RendimientosToolStripButton1.Image"), System.Drawing.Image)
        Me.RendimientosToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RendimientosToolStripButton1.Name = "RendimientosToolStripButton1"
        Me.RendimientosToolStripButton1.Size = New System.Drawing.Size(84, 41)
        Me.RendimientosToolStripButton1.Text = "&Rendimientos"
        Me.RendimientosToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(18, 630)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 194
        Me.PicLogo.TabStop = False
        '
        'frmAnr_ConsultarRendimientos
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1000, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.fraFec)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnr_ConsultarRendimientos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Rendimiento - Consultar Análisis de Rendimientos"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFec.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
