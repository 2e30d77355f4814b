<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnr_ProgRen
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnr_ProgRen))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.lblUni = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblIns = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblGpo = New System.Windows.Forms.Label()
        Me.txtAld = New System.Windows.Forms.TextBox()
        Me.cmnuAld = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAlo = New System.Windows.Forms.TextBox()
        Me.cmnuAlm = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarAlmacenesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtGpo = New System.Windows.Forms.TextBox()
        Me.cmnuGpo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtCan = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnDia7 = New System.Windows.Forms.Button()
        Me.btnDia6 = New System.Windows.Forms.Button()
        Me.btnDia5 = New System.Windows.Forms.Button()
        Me.btnDia4 = New System.Windows.Forms.Button()
        Me.btnDia3 = New System.Windows.Forms.Button()
        Me.btnDia2 = New System.Windows.Forms.Button()
        Me.btnDia1 = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnTur3 = New System.Windows.Forms.Button()
        Me.btnTur2 = New System.Windows.Forms.Button()
        Me.btnTur1 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnLoc9 = New System.Windows.Forms.Button()
        Me.btnLoc8 = New System.Windows.Forms.Button()
        Me.btnLoc7 = New System.Windows.Forms.Button()
        Me.btnLoc6 = New System.Windows.Forms.Button()
        Me.btnLoc5 = New System.Windows.Forms.Button()
        Me.btnLoc4 = New System.Windows.Forms.Button()
        Me.btnLoc3 = New System.Windows.Forms.Button()
        Me.btnLoc2 = New System.Windows.Forms.Button()
        Me.btnLoc1 = New System.Windows.Forms.Button()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnProg = New System.Windows.Forms.Button()
        Me.btnBorrar = New System.Windows.Forms.Button()
        Me.lblLoc = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SalirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Fol = New JalsaFen.DataGridTextBoxColumnNoActiveCell()
        Me.Fec = New JalsaFen.DataGridTextBoxColumnNoActiveCell()
        Me.Gpo = New JalsaFen.DataGridTextBoxColumnNoActiveCell()
        Me.Des = New JalsaFen.DataGridTextBoxColumnNoActiveCell()
        Me.Ins = New JalsaFen.DataGridTextBoxColumnNoActiveCell()
        Me.Unid = New JalsaFen.DataGridTextBoxColumnNoActiveCell()
        Me.Loc = New JalsaFen.DataGridTextBoxColumnNoActiveCell()
        Me.Tur = New JalsaFen.DataGridTextBoxColumnNoActiveCell()
        Me.Dia = New JalsaFen.DataGridTextBoxColumnNoActiveCell()
        Me.Alo = New JalsaFen.DataGridTextBoxColumnNoActiveCell()
        Me.Ald = New JalsaFen.DataGridTextBoxColumnNoActiveCell()
        Me.Can = New JalsaFen.DataGridTextBoxColumnNoActiveCell()
        Me.Sta = New JalsaFen.DataGridTextBoxColumnNoActiveCell()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.cmnuAld.SuspendLayout()
        Me.cmnuAlm.SuspendLayout()
        Me.cmnuGpo.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 64)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(317, 42)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 128
        Me.PictureBox1.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.lblUni)
        Me.GroupBox9.Controls.Add(Me.Label4)
        Me.GroupBox9.Controls.Add(Me.lblIns)
        Me.GroupBox9.Controls.Add(Me.Label2)
        Me.GroupBox9.Controls.Add(Me.lblGpo)
        Me.GroupBox9.Controls.Add(Me.txtAld)
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Controls.Add(Me.txtAlo)
        Me.GroupBox9.Controls.Add(Me.Label27)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.txtGpo)
        Me.GroupBox9.Controls.Add(Me.Label14)
        Me.GroupBox9.Controls.Add(Me.txtCan)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Location = New System.Drawing.Point(56, 228)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(950, 48)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        '
        'lblUni
        '
        Me.lblUni.Location = New System.Drawing.Point(689, 24)
        Me.lblUni.Name = "lblUni"
        Me.lblUni.Size = New System.Drawing.Size(53, 20)
        Me.lblUni.TabIndex = 110
        Me.lblUni.Text = "PZA"
        Me.lblUni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(689, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 16)
        Me.Label4.TabIndex = 109
        Me.Label4.Text = "Unidad"
        '
        'lblIns
        '
        Me.lblIns.Location = New System.Drawing.Point(636, 24)
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(53, 20)
        Me.lblIns.TabIndex = 108
        Me.lblIns.Text = "101001"
        Me.lblIns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(636, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 16)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "Insumo"
        '
        'lblGpo
        '
        Me.lblGpo.Location = New System.Drawing.Point(64, 24)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(566, 20)
        Me.lblGpo.TabIndex = 106
        Me.lblGpo.Text = "GRUPO"
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAld
        '
        Me.txtAld.ContextMenuStrip = Me.cmnuAld
        Me.txtAld.Location = New System.Drawing.Point(795, 24)
        Me.txtAld.MaxLength = 3
        Me.txtAld.Name = "txtAld"
        Me.txtAld.Size = New System.Drawing.Size(54, 20)
        Me.txtAld.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtAld, "Almacén destino")
        '
        'cmnuAld
        '
        Me.cmnuAld.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.cmnuAld.Name = "cmnuAlm"
        Me.cmnuAld.Size = New System.Drawing.Size(185, 26)
        Me.ToolTip1.SetToolTip(Me.cmnuAld, "Clic derecho para consultar almacenes")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(184, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar almacenes"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(795, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 16)
        Me.Label1.TabIndex = 104
        Me.Label1.Text = "A Alm"
        '
        'txtAlo
        '
        Me.txtAlo.ContextMenuStrip = Me.cmnuAlm
        Me.txtAlo.Location = New System.Drawing.Point(742, 24)
        Me.txtAlo.MaxLength = 3
        Me.txtAlo.Name = "txtAlo"
        Me.txtAlo.Size = New System.Drawing.Size(54, 20)
        Me.txtAlo.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtAlo, "Almacén origen")
        '
        'cmnuAlm
        '
        Me.cmnuAlm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarAlmacenesToolStripMenuItem})
        Me.cmnuAlm.Name = "cmnuAlm"
        Me.cmnuAlm.Size = New System.Drawing.Size(185, 26)
        Me.ToolTip1.SetToolTip(Me.cmnuAlm, "Clic derecho para consultar almacenes")
        '
        'ConsultarAlmacenesToolStripMenuItem
        '
        Me.ConsultarAlmacenesToolStripMenuItem.Name = "ConsultarAlmacenesToolStripMenuItem"
        Me.ConsultarAlmacenesToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ConsultarAlmacenesToolStripMenuItem.Text = "&Consultar almacenes"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(742, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 16)
        Me.Label27.TabIndex = 102
        Me.Label27.Text = "De Alm"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 93
        Me.Label9.Text = "Grupo"
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenuStrip = Me.cmnuGpo
        Me.txtGpo.Location = New System.Drawing.Point(8, 24)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(56, 20)
        Me.txtGpo.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'cmnuGpo
        '
        Me.cmnuGpo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarGruposToolStripMenuItem})
        Me.cmnuGpo.Name = "cmnuGpo"
        Me.cmnuGpo.Size = New System.Drawing.Size(166, 26)
        '
        'ConsultarGruposToolStripMenuItem
        '
        Me.ConsultarGruposToolStripMenuItem.Name = "ConsultarGruposToolStripMenuItem"
        Me.ConsultarGruposToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.ConsultarGruposToolStripMenuItem.Text = "&Consultar grupos"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(64, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(503, 16)
        Me.Label14.TabIndex = 94
        Me.Label14.Text = "Descripción del grupo"
        '
        'txtCan
        '
        Me.txtCan.Location = New System.Drawing.Point(848, 24)
        Me.txtCan.MaxLength = 12
        Me.txtCan.Name = "txtCan"
        Me.txtCan.Size = New System.Drawing.Size(88, 20)
        Me.txtCan.TabIndex = 3
        Me.txtCan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCan, "Cantidad ")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(848, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 98
        Me.Label17.Text = "Cantidad"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 282)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(994, 432)
        Me.GroupBox3.TabIndex = 133
        Me.GroupBox3.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "PROGRAMACION   DE   RENDIMIENTOS"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(980, 410)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.Control
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fol, Me.Fec, Me.Gpo, Me.Des, Me.Ins, Me.Unid, Me.Loc, Me.Tur, Me.Dia, Me.Alo, Me.Ald, Me.Can, Me.Sta})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblCdx"
        Me.DataGridTableStyle1.PreferredRowHeight = 30
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnDia7)
        Me.GroupBox1.Controls.Add(Me.btnDia6)
        Me.GroupBox1.Controls.Add(Me.btnDia5)
        Me.GroupBox1.Controls.Add(Me.btnDia4)
        Me.GroupBox1.Controls.Add(Me.btnDia3)
        Me.GroupBox1.Controls.Add(Me.btnDia2)
        Me.GroupBox1.Controls.Add(Me.btnDia1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 122)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(994, 100)
        Me.GroupBox1.TabIndex = 144
        Me.GroupBox1.TabStop = False
        '
        'btnDia7
        '
        Me.btnDia7.BackgroundImage = CType(resources.GetObject("btnDia7.BackgroundImage"), System.Drawing.Image)
        Me.btnDia7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDia7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia7.Location = New System.Drawing.Point(850, 10)
        Me.btnDia7.Name = "btnDia7"
        Me.btnDia7.Size = New System.Drawing.Size(128, 82)
        Me.btnDia7.TabIndex = 135
        Me.btnDia7.Text = "Domingo"
        Me.btnDia7.UseVisualStyleBackColor = True
        '
        'btnDia6
        '
        Me.btnDia6.BackgroundImage = CType(resources.GetObject("btnDia6.BackgroundImage"), System.Drawing.Image)
        Me.btnDia6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDia6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia6.Location = New System.Drawing.Point(711, 10)
        Me.btnDia6.Name = "btnDia6"
        Me.btnDia6.Size = New System.Drawing.Size(128, 82)
        Me.btnDia6.TabIndex = 134
        Me.btnDia6.Text = "Sábado"
        Me.btnDia6.UseVisualStyleBackColor = True
        '
        'btnDia5
        '
        Me.btnDia5.BackgroundImage = CType(resources.GetObject("btnDia5.BackgroundImage"), System.Drawing.Image)
        Me.btnDia5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDia5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia5.Location = New System.Drawing.Point(571, 10)
        Me.btnDia5.Name = "btnDia5"
        Me.btnDia5.Size = New System.Drawing.Size(128, 82)
        Me.btnDia5.TabIndex = 133
        Me.btnDia5.Text = "Viernes"
        Me.btnDia5.UseVisualStyleBackColor = True
        '
        'btnDia4
        '
        Me.btnDia4.BackgroundImage = CType(resources.GetObject("btnDia4.BackgroundImage"), System.Drawing.Image)
        Me.btnDia4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDia4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia4.Location = New System.Drawing.Point(432, 10)
        Me.btnDia4.Name = "btnDia4"
        Me.btnDia4.Size = New System.Drawing.Size(128, 82)
        Me.btnDia4.TabIndex = 132
        Me.btnDia4.Text = "Jueves"
        Me.btnDia4.UseVisualStyleBackColor = True
        '
        'btnDia3
        '
        Me.btnDia3.BackgroundImage = CType(resources.GetObject("btnDia3.BackgroundImage"), System.Drawing.Image)
        Me.btnDia3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDia3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia3.Location = New System.Drawing.Point(293, 10)
        Me.btnDia3.Name = "btnDia3"
        Me.btnDia3.Size = New System.Drawing.Size(128, 82)
        Me.btnDia3.TabIndex = 131
        Me.btnDia3.Text = "Miércoles"
        Me.btnDia3.UseVisualStyleBackColor = True
        '
        'btnDia2
        '
        Me.btnDia2.BackgroundImage = CType(resources.GetObject("btnDia2.BackgroundImage"), System.Drawing.Image)
        Me.btnDia2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDia2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia2.Location = New System.Drawing.Point(153, 10)
        Me.btnDia2.Name = "btnDia2"
        Me.btnDia2.Size = New System.Drawing.Size(128, 82)
        Me.btnDia2.TabIndex = 130
        Me.btnDia2.Text = "Martes"
        Me.btnDia2.UseVisualStyleBackColor = True
        '
        'btnDia1
        '
        Me.btnDia1.BackgroundImage = CType(resources.GetObject("btnDia1.BackgroundImage"), System.Drawing.Image)
        Me.btnDia1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDia1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia1.ForeColor = System.Drawing.Color.White
        Me.btnDia1.Location = New System.Drawing.Point(14, 10)
        Me.btnDia1.Name = "btnDia1"
        Me.btnDia1.Size = New System.Drawing.Size(128, 82)
        Me.btnDia1.TabIndex = 129
        Me.btnDia1.Text = "Lunes"
        Me.btnDia1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnTur3)
        Me.GroupBox5.Controls.Add(Me.btnTur2)
        Me.GroupBox5.Controls.Add(Me.btnTur1)
        Me.GroupBox5.Location = New System.Drawing.Point(838, 55)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(168, 64)
        Me.GroupBox5.TabIndex = 146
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnLoc9)
        Me.GroupBox2.Controls.Add(Me.btnLoc8)
        Me.GroupBox2.Controls.Add(Me.btnLoc7)
        Me.GroupBox2.Controls.Add(Me.btnLoc6)
        Me.GroupBox2.Controls.Add(Me.btnLoc5)
        Me.GroupBox2.Controls.Add(Me.btnLoc4)
        Me.GroupBox2.Controls.Add(Me.btnLoc3)
        Me.GroupBox2.Controls.Add(Me.btnLoc2)
        Me.GroupBox2.Controls.Add(Me.btnLoc1)
        Me.GroupBox2.Location = New System.Drawing.Point(380, 55)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(425, 64)
        Me.GroupBox2.TabIndex = 148
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Localización"
        '
        'btnLoc9
        '
        Me.btnLoc9.BackgroundImage = CType(resources.GetObject("btnLoc9.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc9.Location = New System.Drawing.Point(374, 14)
        Me.btnLoc9.Name = "btnLoc9"
        Me.btnLoc9.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc9.TabIndex = 137
        Me.btnLoc9.Text = "9"
        Me.btnLoc9.UseVisualStyleBackColor = True
        '
        'btnLoc8
        '
        Me.btnLoc8.BackgroundImage = CType(resources.GetObject("btnLoc8.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc8.Location = New System.Drawing.Point(328, 14)
        Me.btnLoc8.Name = "btnLoc8"
        Me.btnLoc8.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc8.TabIndex = 136
        Me.btnLoc8.Text = "8"
        Me.btnLoc8.UseVisualStyleBackColor = True
        '
        'btnLoc7
        '
        Me.btnLoc7.BackgroundImage = CType(resources.GetObject("btnLoc7.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc7.Location = New System.Drawing.Point(282, 14)
        Me.btnLoc7.Name = "btnLoc7"
        Me.btnLoc7.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc7.TabIndex = 135
        Me.btnLoc7.Text = "7"
        Me.btnLoc7.UseVisualStyleBackColor = True
        '
        'btnLoc6
        '
        Me.btnLoc6.BackgroundImage = CType(resources.GetObject("btnLoc6.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc6.Location = New System.Drawing.Point(236, 14)
        Me.btnLoc6.Name = "btnLoc6"
        Me.btnLoc6.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc6.TabIndex = 134
        Me.btnLoc6.Text = "6"
        Me.btnLoc6.UseVisualStyleBackColor = True
        '
        'btnLoc5
        '
        Me.btnLoc5.BackgroundImage = CType(resources.GetObject("btnLoc5.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc5.Location = New System.Drawing.Point(190, 14)
        Me.btnLoc5.Name = "btnLoc5"
        Me.btnLoc5.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc5.TabIndex = 133
        Me.btnLoc5.Text = "5"
        Me.btnLoc5.UseVisualStyleBackColor = True
        '
        'btnLoc4
        '
        Me.btnLoc4.BackgroundImage = CType(resources.GetObject("btnLoc4.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc4.Location = New System.Drawing.Point(144, 14)
        Me.btnLoc4.Name = "btnLoc4"
        Me.btnLoc4.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc4.TabIndex = 132
        Me.btnLoc4.Text = "4"
        Me.btnLoc4.UseVisualStyleBackColor = True
        '
        'btnLoc3
        '
        Me.btnLoc3.BackgroundImage = CType(resources.GetObject("btnLoc3.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc3.Location = New System.Drawing.Point(98, 14)
        Me.btnLoc3.Name = "btnLoc3"
        Me.btnLoc3.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc3.TabIndex = 131
        Me.btnLoc3.Text = "3"
        Me.btnLoc3.UseVisualStyleBackColor = True
        '
        'btnLoc2
        '
        Me.btnLoc2.BackgroundImage = CType(resources.GetObject("btnLoc2.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc2.Location = New System.Drawing.Point(52, 14)
        Me.btnLoc2.Name = "btnLoc2"
        Me.btnLoc2.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc2.TabIndex = 130
        Me.btnLoc2.Text = "2"
        Me.btnLoc2.UseVisualStyleBackColor = True
        '
        'btnLoc1
        '
        Me.btnLoc1.BackgroundImage = CType(resources.GetObject("btnLoc1.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc1.ForeColor = System.Drawing.Color.White
        Me.btnLoc1.Location = New System.Drawing.Point(6, 14)
        Me.btnLoc1.Name = "btnLoc1"
        Me.btnLoc1.Size = New System.Drawing.Size(45, 45)
        Me.btnLoc1.TabIndex = 129
        Me.btnLoc1.Text = "1"
        Me.btnLoc1.UseVisualStyleBackColor = True
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'btnProg
        '
        Me.btnProg.BackgroundImage = CType(resources.GetObject("btnProg.BackgroundImage"), System.Drawing.Image)
        Me.btnProg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProg.ForeColor = System.Drawing.Color.White
        Me.btnProg.Location = New System.Drawing.Point(25, 101)
        Me.btnProg.Name = "btnProg"
        Me.btnProg.Size = New System.Drawing.Size(288, 22)
        Me.btnProg.TabIndex = 154
        Me.ToolTip1.SetToolTip(Me.btnProg, "Programación de rendimientos")
        Me.btnProg.UseVisualStyleBackColor = True
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(20, 240)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(30, 30)
        Me.btnBorrar.TabIndex = 149
        Me.btnBorrar.UseVisualStyleBackColor = True
        Me.btnBorrar.Visible = False
        '
        'lblLoc
        '
        Me.lblLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoc.ForeColor = System.Drawing.Color.Blue
        Me.lblLoc.Location = New System.Drawing.Point(193, 726)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(621, 23)
        Me.lblLoc.TabIndex = 148
        Me.lblLoc.Text = "1  LOCALIZACION"
        Me.lblLoc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(21, 727)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 171
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.SalirToolStripButton, Me.ToolStripSeparator2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1018, 50)
        Me.ToolStrip1.TabIndex = 181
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
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(75, 47)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 50)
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
        Me.Des.Width = 373
        '
        'Ins
        '
        Me.Ins.Format = ""
        Me.Ins.FormatInfo = Nothing
        Me.Ins.HeaderText = "Insumo"
        Me.Ins.MappingName = "aIns"
        Me.Ins.NullText = ""
        Me.Ins.ReadOnly = True
        Me.Ins.Width = 50
        '
        'Unid
        '
        Me.Unid.Format = ""
        Me.Unid.FormatInfo = Nothing
        Me.Unid.HeaderText = "Unidad"
        Me.Unid.MappingName = "aUco"
        Me.Unid.NullText = ""
        Me.Unid.ReadOnly = True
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
        Me.Tur.HeaderText = "Turno"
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
        'Sta
        '
        Me.Sta.Format = ""
        Me.Sta.FormatInfo = Nothing
        Me.Sta.HeaderText = "Sta"
        Me.Sta.NullText = ""
        Me.Sta.ReadOnly = True
        Me.Sta.Width = 40
        '
        'frmAnr_ProgRen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 762)
        Me.ControlBox = False
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.lblLoc)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.btnProg)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnr_ProgRen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.cmnuAld.ResumeLayout(False)
        Me.cmnuAlm.ResumeLayout(False)
        Me.cmnuGpo.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAlo As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtCan As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents txtAld As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDia7 As System.Windows.Forms.Button
    Friend WithEvents btnDia6 As System.Windows.Forms.Button
    Friend WithEvents btnDia5 As System.Windows.Forms.Button
    Friend WithEvents btnDia4 As System.Windows.Forms.Button
    Friend WithEvents btnDia3 As System.Windows.Forms.Button
    Friend WithEvents btnDia2 As System.Windows.Forms.Button
    Friend WithEvents btnDia1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnTur3 As System.Windows.Forms.Button
    Friend WithEvents btnTur2 As System.Windows.Forms.Button
    Friend WithEvents btnTur1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnLoc9 As System.Windows.Forms.Button
    Friend WithEvents btnLoc8 As System.Windows.Forms.Button
    Friend WithEvents btnLoc7 As System.Windows.Forms.Button
    Friend WithEvents btnLoc6 As System.Windows.Forms.Button
    Friend WithEvents btnLoc5 As System.Windows.Forms.Button
    Friend WithEvents btnLoc4 As System.Windows.Forms.Button
    Friend WithEvents btnLoc3 As System.Windows.Forms.Button
    Friend WithEvents btnLoc2 As System.Windows.Forms.Button
    Friend WithEvents btnLoc1 As System.Windows.Forms.Button
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnuGpo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarGruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fol As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fec As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Gpo As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Loc As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tur As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Alo As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ald As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sta As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dia As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarAlmacenesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuAld As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Can As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents btnProg As System.Windows.Forms.Button
    Friend WithEvents lblUni As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblIns As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Ins As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SalirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

End Class
