<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnr_PrepRen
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnr_PrepRen))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnDia7 = New System.Windows.Forms.Button
        Me.btnDia6 = New System.Windows.Forms.Button
        Me.btnDia5 = New System.Windows.Forms.Button
        Me.btnDia4 = New System.Windows.Forms.Button
        Me.btnDia3 = New System.Windows.Forms.Button
        Me.btnDia2 = New System.Windows.Forms.Button
        Me.btnDia1 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGridView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdCdx2 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnTur3 = New System.Windows.Forms.Button
        Me.btnTur2 = New System.Windows.Forms.Button
        Me.btnTur1 = New System.Windows.Forms.Button
        Me.lblLoc = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnProd = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.EnProcesoToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ActualizarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ModificarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.SalirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.Insu = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Desc = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Cant = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Unid = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Peso = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Fol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Fec = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Gpo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Des = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ins = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Uni = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Loc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tur = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Dia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Alo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ald = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Can = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Sta = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DesIns = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(18, 58)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(262, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 129
        Me.PictureBox1.TabStop = False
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
        Me.GroupBox1.Location = New System.Drawing.Point(12, 113)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(994, 100)
        Me.GroupBox1.TabIndex = 130
        Me.GroupBox1.TabStop = False
        '
        'btnDia7
        '
        Me.btnDia7.BackgroundImage = CType(resources.GetObject("btnDia7.BackgroundImage"), System.Drawing.Image)
        Me.btnDia7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDia7.FlatAppearance.BorderSize = 0
        Me.btnDia7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia7.Location = New System.Drawing.Point(841, 10)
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
        Me.btnDia6.FlatAppearance.BorderSize = 0
        Me.btnDia6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia6.Location = New System.Drawing.Point(707, 10)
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
        Me.btnDia5.FlatAppearance.BorderSize = 0
        Me.btnDia5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia5.Location = New System.Drawing.Point(573, 10)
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
        Me.btnDia4.FlatAppearance.BorderSize = 0
        Me.btnDia4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia4.Location = New System.Drawing.Point(434, 10)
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
        Me.btnDia3.FlatAppearance.BorderSize = 0
        Me.btnDia3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia3.Location = New System.Drawing.Point(295, 10)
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
        Me.btnDia2.FlatAppearance.BorderSize = 0
        Me.btnDia2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia2.Location = New System.Drawing.Point(156, 10)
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
        Me.btnDia1.FlatAppearance.BorderSize = 0
        Me.btnDia1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDia1.ForeColor = System.Drawing.Color.White
        Me.btnDia1.Location = New System.Drawing.Point(21, 10)
        Me.btnDia1.Name = "btnDia1"
        Me.btnDia1.Size = New System.Drawing.Size(128, 82)
        Me.btnDia1.TabIndex = 129
        Me.btnDia1.Text = "Lunes"
        Me.btnDia1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 215)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(994, 209)
        Me.GroupBox3.TabIndex = 134
        Me.GroupBox3.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdCdx.ColumnHeadersHeight = 24
        Me.grdCdx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdCdx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Fol, Me.Fec, Me.Gpo, Me.Des, Me.Ins, Me.Uni, Me.Loc, Me.Tur, Me.Dia, Me.Alo, Me.Ald, Me.Can, Me.Sta, Me.DesIns})
        Me.grdCdx.Location = New System.Drawing.Point(8, 12)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.RowTemplate.Height = 30
        Me.grdCdx.Size = New System.Drawing.Size(978, 191)
        Me.grdCdx.TabIndex = 66
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdCdx2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 426)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(994, 280)
        Me.GroupBox2.TabIndex = 135
        Me.GroupBox2.TabStop = False
        '
        'grdCdx2
        '
        Me.grdCdx2.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx2.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCdx2.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx2.CaptionText = "INSUMOS"
        Me.grdCdx2.CaptionVisible = False
        Me.grdCdx2.DataMember = ""
        Me.grdCdx2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCdx2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx2.Location = New System.Drawing.Point(8, 12)
        Me.grdCdx2.Name = "grdCdx2"
        Me.grdCdx2.ReadOnly = True
        Me.grdCdx2.Size = New System.Drawing.Size(978, 254)
        Me.grdCdx2.TabIndex = 0
        Me.grdCdx2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx2
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Insu, Me.Desc, Me.Cant, Me.Unid, Me.Peso})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblCdx2"
        Me.DataGridTableStyle1.PreferredRowHeight = 30
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnTur3)
        Me.GroupBox5.Controls.Add(Me.btnTur2)
        Me.GroupBox5.Controls.Add(Me.btnTur1)
        Me.GroupBox5.Location = New System.Drawing.Point(828, 53)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(178, 64)
        Me.GroupBox5.TabIndex = 144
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
        'lblLoc
        '
        Me.lblLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoc.ForeColor = System.Drawing.Color.Blue
        Me.lblLoc.Location = New System.Drawing.Point(300, 78)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(468, 23)
        Me.lblLoc.TabIndex = 148
        Me.lblLoc.Text = "1  LOCALIZACION"
        Me.lblLoc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'btnProd
        '
        Me.btnProd.BackgroundImage = CType(resources.GetObject("btnProd.BackgroundImage"), System.Drawing.Image)
        Me.btnProd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnProd.Location = New System.Drawing.Point(23, 93)
        Me.btnProd.Name = "btnProd"
        Me.btnProd.Size = New System.Drawing.Size(257, 22)
        Me.btnProd.TabIndex = 156
        Me.btnProd.UseVisualStyleBackColor = True
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(23, 728)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 183
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.ToolStripSeparator2, Me.EnProcesoToolStripButton1, Me.ActualizarToolStripButton1, Me.ModificarToolStripButton1, Me.ToolStripComboBox1, Me.ToolStripSeparator4, Me.SalirToolStripButton, Me.ToolStripSeparator3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1018, 50)
        Me.ToolStrip1.TabIndex = 184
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 50)
        '
        'EnProcesoToolStripButton1
        '
        Me.EnProcesoToolStripButton1.Image = CType(resources.GetObject("EnProcesoToolStripButton1.Image"), System.Drawing.Image)
        Me.EnProcesoToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EnProcesoToolStripButton1.Name = "EnProcesoToolStripButton1"
        Me.EnProcesoToolStripButton1.Size = New System.Drawing.Size(90, 47)
        Me.EnProcesoToolStripButton1.Text = "&En proceso"
        Me.EnProcesoToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EnProcesoToolStripButton1.ToolTipText = "En proceso de Producción"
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
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"Listado de folios", "Folio seleccionado", "Todos los insumos", "Todos los turnos"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(121, 50)
        Me.ToolStripComboBox1.ToolTipText = "Tipo de reporte"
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
        'Insu
        '
        Me.Insu.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Insu.Format = ""
        Me.Insu.FormatInfo = Nothing
        Me.Insu.HeaderText = "Insumo"
        Me.Insu.MappingName = "aIns"
        Me.Insu.NullText = ""
        Me.Insu.ReadOnly = True
        Me.Insu.Width = 60
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "                                      Descripción del insumo"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.ReadOnly = True
        Me.Desc.Width = 700
        '
        'Cant
        '
        Me.Cant.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cant.Format = "##0.0000"
        Me.Cant.FormatInfo = Nothing
        Me.Cant.HeaderText = "Cantidad  ."
        Me.Cant.MappingName = "aCan"
        Me.Cant.NullText = ""
        Me.Cant.ReadOnly = True
        Me.Cant.Width = 105
        '
        'Unid
        '
        Me.Unid.Format = ""
        Me.Unid.FormatInfo = Nothing
        Me.Unid.HeaderText = "   Unidad"
        Me.Unid.MappingName = "aUni"
        Me.Unid.NullText = ""
        Me.Unid.ReadOnly = True
        Me.Unid.Width = 75
        '
        'Peso
        '
        Me.Peso.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Peso.Format = "##0.0000"
        Me.Peso.FormatInfo = Nothing
        Me.Peso.HeaderText = "Peso  total  ."
        Me.Peso.MappingName = "aPes"
        Me.Peso.NullText = ""
        Me.Peso.ReadOnly = True
        Me.Peso.Width = 105
        '
        'Fol
        '
        Me.Fol.DataPropertyName = "aFol"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.Format = "#,##0.00"
        Me.Fol.DefaultCellStyle = DataGridViewCellStyle12
        Me.Fol.HeaderText = "Folio"
        Me.Fol.MaxInputLength = 8
        Me.Fol.Name = "Fol"
        Me.Fol.ReadOnly = True
        Me.Fol.Width = 90
        '
        'Fec
        '
        Me.Fec.DataPropertyName = "aFec"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fec.DefaultCellStyle = DataGridViewCellStyle13
        Me.Fec.HeaderText = "Fecha"
        Me.Fec.Name = "Fec"
        Me.Fec.ReadOnly = True
        Me.Fec.Width = 90
        '
        'Gpo
        '
        Me.Gpo.DataPropertyName = "aGpo"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Gpo.DefaultCellStyle = DataGridViewCellStyle14
        Me.Gpo.HeaderText = "Gpo"
        Me.Gpo.Name = "Gpo"
        Me.Gpo.ReadOnly = True
        Me.Gpo.Width = 50
        '
        'Des
        '
        Me.Des.DataPropertyName = "aDes"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Des.DefaultCellStyle = DataGridViewCellStyle15
        Me.Des.HeaderText = "Descripción del grupo"
        Me.Des.Name = "Des"
        Me.Des.ReadOnly = True
        Me.Des.Width = 350
        '
        'Ins
        '
        Me.Ins.DataPropertyName = "aIns"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ins.DefaultCellStyle = DataGridViewCellStyle16
        Me.Ins.HeaderText = "Insumo"
        Me.Ins.Name = "Ins"
        Me.Ins.ReadOnly = True
        Me.Ins.Width = 50
        '
        'Uni
        '
        Me.Uni.DataPropertyName = "aUco"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Uni.DefaultCellStyle = DataGridViewCellStyle17
        Me.Uni.HeaderText = "Unidad"
        Me.Uni.Name = "Uni"
        Me.Uni.ReadOnly = True
        Me.Uni.Width = 50
        '
        'Loc
        '
        Me.Loc.DataPropertyName = "aLoc"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Loc.DefaultCellStyle = DataGridViewCellStyle18
        Me.Loc.HeaderText = "Loc"
        Me.Loc.Name = "Loc"
        Me.Loc.ReadOnly = True
        Me.Loc.Width = 30
        '
        'Tur
        '
        Me.Tur.DataPropertyName = "aTur"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tur.DefaultCellStyle = DataGridViewCellStyle19
        Me.Tur.HeaderText = "Tur"
        Me.Tur.Name = "Tur"
        Me.Tur.ReadOnly = True
        Me.Tur.Width = 30
        '
        'Dia
        '
        Me.Dia.DataPropertyName = "aDia"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dia.DefaultCellStyle = DataGridViewCellStyle20
        Me.Dia.HeaderText = "Día"
        Me.Dia.Name = "Dia"
        Me.Dia.ReadOnly = True
        Me.Dia.Width = 30
        '
        'Alo
        '
        Me.Alo.DataPropertyName = "aAlo"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Alo.DefaultCellStyle = DataGridViewCellStyle4
        Me.Alo.HeaderText = "Alo"
        Me.Alo.Name = "Alo"
        Me.Alo.ReadOnly = True
        Me.Alo.Width = 50
        '
        'Ald
        '
        Me.Ald.DataPropertyName = "aAld"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ald.DefaultCellStyle = DataGridViewCellStyle5
        Me.Ald.HeaderText = "Ald"
        Me.Ald.Name = "Ald"
        Me.Ald.ReadOnly = True
        Me.Ald.Width = 50
        '
        'Can
        '
        Me.Can.DataPropertyName = "aCan"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Can.DefaultCellStyle = DataGridViewCellStyle6
        Me.Can.HeaderText = "Cantidad"
        Me.Can.Name = "Can"
        Me.Can.ReadOnly = True
        Me.Can.Width = 80
        '
        'Sta
        '
        Me.Sta.DataPropertyName = "aSta"
        Me.Sta.HeaderText = "Sta"
        Me.Sta.Name = "Sta"
        Me.Sta.Visible = False
        Me.Sta.Width = 5
        '
        'DesIns
        '
        Me.DesIns.DataPropertyName = "aDesIns"
        Me.DesIns.HeaderText = "DesIns"
        Me.DesIns.Name = "DesIns"
        Me.DesIns.Visible = False
        '
        'frmAnr_PrepRen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 762)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblLoc)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.btnProd)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnr_PrepRen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDia7 As System.Windows.Forms.Button
    Friend WithEvents btnDia6 As System.Windows.Forms.Button
    Friend WithEvents btnDia5 As System.Windows.Forms.Button
    Friend WithEvents btnDia4 As System.Windows.Forms.Button
    Friend WithEvents btnDia3 As System.Windows.Forms.Button
    Friend WithEvents btnDia2 As System.Windows.Forms.Button
    Friend WithEvents btnDia1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx2 As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnTur3 As System.Windows.Forms.Button
    Friend WithEvents btnTur2 As System.Windows.Forms.Button
    Friend WithEvents btnTur1 As System.Windows.Forms.Button
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents grdCdx As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Insu As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cant As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Peso As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnProd As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SalirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ModificarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents EnProcesoToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ActualizarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Fol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Gpo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Des As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ins As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Uni As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Loc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Alo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ald As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Can As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesIns As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
