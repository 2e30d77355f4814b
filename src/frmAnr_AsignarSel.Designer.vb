<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnr_AsignarSel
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
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblIns As System.Windows.Forms.Label
    Friend WithEvents lblDes As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdSel As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Sel As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Asi As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblIns = New System.Windows.Forms.Label
        Me.lblDes = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.grdSel = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Sel = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Des = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.Asi = New JalsaFen.DataGridTextBoxColumnNoActiveCell
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblIns)
        Me.GroupBox1.Controls.Add(Me.lblDes)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(380, 50)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 20)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Insumo"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIns
        '
        Me.lblIns.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIns.ForeColor = System.Drawing.Color.Blue
        Me.lblIns.Location = New System.Drawing.Point(60, 18)
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(60, 20)
        Me.lblIns.TabIndex = 47
        Me.lblIns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDes
        '
        Me.lblDes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDes.ForeColor = System.Drawing.Color.Blue
        Me.lblDes.Location = New System.Drawing.Point(122, 18)
        Me.lblDes.Name = "lblDes"
        Me.lblDes.Size = New System.Drawing.Size(250, 20)
        Me.lblDes.TabIndex = 48
        Me.lblDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(380, 18)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Doble clic en una selección para asignarla o quitarla"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdSel
        '
        Me.grdSel.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSel.CaptionText = "SELECCIONES"
        Me.grdSel.CaptionVisible = False
        Me.grdSel.DataMember = ""
        Me.grdSel.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSel.Location = New System.Drawing.Point(7, 120)
        Me.grdSel.Name = "grdSel"
        Me.grdSel.ReadOnly = True
        Me.grdSel.Size = New System.Drawing.Size(380, 220)
        Me.grdSel.TabIndex = 1
        Me.grdSel.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdSel
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Sel, Me.Des, Me.Asi})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "grdSel"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Sel
        '
        Me.Sel.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Sel.Format = ""
        Me.Sel.FormatInfo = Nothing
        Me.Sel.HeaderText = "Sel"
        Me.Sel.MappingName = "aCve"
        Me.Sel.NullText = ""
        Me.Sel.ReadOnly = True
        Me.Sel.Width = 40
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "Descripción"
        Me.Des.MappingName = "aDes"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 260
        '
        'Asi
        '
        Me.Asi.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Asi.Format = ""
        Me.Asi.FormatInfo = Nothing
        Me.Asi.HeaderText = "Asignada"
        Me.Asi.MappingName = "aAsi"
        Me.Asi.NullText = ""
        Me.Asi.ReadOnly = True
        Me.Asi.Width = 60
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(7, 348)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 163
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GuardarToolStripButton, Me.ToolStripSeparator3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(394, 44)
        Me.ToolStrip1.TabIndex = 166
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'frmAnr_AsignarSel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(394, 377)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.grdSel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnr_AsignarSel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Rendimiento - Asignar Selecciones"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
