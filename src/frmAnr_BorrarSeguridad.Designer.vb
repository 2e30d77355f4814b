<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnr_BorrarSeguridad
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFec1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFec2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grdSeg As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fec As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Usu As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tip As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Act As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ConsultarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorrarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpFec1 = New System.Windows.Forms.DateTimePicker
        Me.dtpFec2 = New System.Windows.Forms.DateTimePicker
        Me.lblTot = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdSeg = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Fec = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Usu = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Nom = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Tip = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Act = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ConsultarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdSeg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dtpFec1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpFec2)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(290, 50)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Período"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 20)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Del"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpFec1
        '
        Me.dtpFec1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFec1.Location = New System.Drawing.Point(40, 19)
        Me.dtpFec1.Name = "dtpFec1"
        Me.dtpFec1.Size = New System.Drawing.Size(100, 20)
        Me.dtpFec1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.dtpFec1, "Fecha inicial")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(150, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 20)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Al"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpFec2
        '
        Me.dtpFec2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFec2.Location = New System.Drawing.Point(177, 19)
        Me.dtpFec2.Name = "dtpFec2"
        Me.dtpFec2.Size = New System.Drawing.Size(100, 20)
        Me.dtpFec2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFec2, "Fecha final")
        '
        'lblTot
        '
        Me.lblTot.Location = New System.Drawing.Point(305, 66)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(150, 20)
        Me.lblTot.TabIndex = 45
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdSeg
        '
        Me.grdSeg.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSeg.CaptionText = "SEGURIDAD"
        Me.grdSeg.CaptionVisible = False
        Me.grdSeg.DataMember = ""
        Me.grdSeg.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSeg.Location = New System.Drawing.Point(7, 103)
        Me.grdSeg.Name = "grdSeg"
        Me.grdSeg.ReadOnly = True
        Me.grdSeg.Size = New System.Drawing.Size(690, 380)
        Me.grdSeg.TabIndex = 58
        Me.grdSeg.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdSeg
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fec, Me.Usu, Me.Nom, Me.Tip, Me.Act})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "grdSeg"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Fec
        '
        Me.Fec.Format = "dd/MM/yyyy HH:mm:ss"
        Me.Fec.FormatInfo = Nothing
        Me.Fec.HeaderText = "Fecha"
        Me.Fec.MappingName = "aFec"
        Me.Fec.NullText = ""
        Me.Fec.ReadOnly = True
        Me.Fec.Width = 130
        '
        'Usu
        '
        Me.Usu.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Usu.Format = ""
        Me.Usu.FormatInfo = Nothing
        Me.Usu.HeaderText = "Usuario"
        Me.Usu.MappingName = "aUsu"
        Me.Usu.NullText = ""
        Me.Usu.ReadOnly = True
        Me.Usu.Width = 50
        '
        'Nom
        '
        Me.Nom.Format = ""
        Me.Nom.FormatInfo = Nothing
        Me.Nom.HeaderText = "Nombre"
        Me.Nom.MappingName = "aNom"
        Me.Nom.NullText = ""
        Me.Nom.ReadOnly = True
        Me.Nom.Width = 130
        '
        'Tip
        '
        Me.Tip.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Tip.Format = ""
        Me.Tip.FormatInfo = Nothing
        Me.Tip.HeaderText = "Tipo"
        Me.Tip.MappingName = "aTip"
        Me.Tip.NullText = ""
        Me.Tip.ReadOnly = True
        Me.Tip.Width = 35
        '
        'Act
        '
        Me.Act.Format = ""
        Me.Act.FormatInfo = Nothing
        Me.Act.HeaderText = "Actividad"
        Me.Act.MappingName = "aAct"
        Me.Act.NullText = ""
        Me.Act.ReadOnly = True
        Me.Act.Width = 325
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(7, 491)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 163
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarToolStripButton, Me.BorrarToolStripButton, Me.ToolStripSeparator3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(704, 44)
        Me.ToolStrip1.TabIndex = 166
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ConsultarToolStripButton
        '
        Me.ConsultarToolStripButton.Name = "ConsultarToolStripButton"
        Me.ConsultarToolStripButton.Size = New System.Drawing.Size(60, 41)
        Me.ConsultarToolStripButton.Text = "&Consultar"
        '
        'BorrarToolStripButton
        '
        Me.BorrarToolStripButton.Name = "BorrarToolStripButton"
        Me.BorrarToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.BorrarToolStripButton.Text = "&Borrar"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'frmAnr_BorrarSeguridad
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(704, 520)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.grdSeg)
        Me.Controls.Add(Me.lblTot)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnr_BorrarSeguridad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Rendimiento - Borrar Seguridad"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdSeg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
