<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnr_ManParametros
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

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTca As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAlmCom As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNumSuc As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtComent As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCtaIva As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNomCtaIva As System.Windows.Forms.TextBox
    Friend WithEvents chkIntCnt As System.Windows.Forms.CheckBox
    Friend WithEvents chkValFec As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtpFecCon1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtpFecCon2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTca = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtAlmCom = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNumSuc = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtComent = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCtaIva = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtNomCtaIva = New System.Windows.Forms.TextBox
        Me.chkIntCnt = New System.Windows.Forms.CheckBox
        Me.chkValFec = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.dtpFecCon1 = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.dtpFecCon2 = New System.Windows.Forms.DateTimePicker
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtTca)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtAlmCom)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtNumSuc)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtComent)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(432, 120)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Operación"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Tipo de cambio"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTca
        '
        Me.txtTca.Location = New System.Drawing.Point(136, 20)
        Me.txtTca.MaxLength = 12
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(80, 20)
        Me.txtTca.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtTca, "Tipo de cambio del dólar")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 20)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Almacén de compras"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAlmCom
        '
        Me.txtAlmCom.Location = New System.Drawing.Point(136, 44)
        Me.txtAlmCom.MaxLength = 3
        Me.txtAlmCom.Name = "txtAlmCom"
        Me.txtAlmCom.Size = New System.Drawing.Size(40, 20)
        Me.txtAlmCom.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtAlmCom, "Almacén de origen que se propone en los rendimientos")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 20)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Sucursal"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNumSuc
        '
        Me.txtNumSuc.Location = New System.Drawing.Point(136, 68)
        Me.txtNumSuc.MaxLength = 3
        Me.txtNumSuc.Name = "txtNumSuc"
        Me.txtNumSuc.Size = New System.Drawing.Size(40, 20)
        Me.txtNumSuc.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtNumSuc, "Número de sucursal de los documentos")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 20)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Insumo de comentario"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtComent
        '
        Me.txtComent.Location = New System.Drawing.Point(136, 92)
        Me.txtComent.MaxLength = 6
        Me.txtComent.Name = "txtComent"
        Me.txtComent.Size = New System.Drawing.Size(64, 20)
        Me.txtComent.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtComent, "Clave del insumo que no requiere cantidad")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtCtaIva)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtNomCtaIva)
        Me.GroupBox3.Controls.Add(Me.chkIntCnt)
        Me.GroupBox3.Controls.Add(Me.chkValFec)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.dtpFecCon1)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.dtpFecCon2)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 132)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(432, 148)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Contabilidad"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 20)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "Cuenta de IVA"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCtaIva
        '
        Me.txtCtaIva.Location = New System.Drawing.Point(136, 20)
        Me.txtCtaIva.MaxLength = 19
        Me.txtCtaIva.Name = "txtCtaIva"
        Me.txtCtaIva.Size = New System.Drawing.Size(160, 20)
        Me.txtCtaIva.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtCtaIva, "Cuenta contable del IVA")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 20)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "Nombre de la cuenta"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNomCtaIva
        '
        Me.txtNomCtaIva.Location = New System.Drawing.Point(136, 44)
        Me.txtNomCtaIva.MaxLength = 100
        Me.txtNomCtaIva.Name = "txtNomCtaIva"
        Me.txtNomCtaIva.Size = New System.Drawing.Size(288, 20)
        Me.txtNomCtaIva.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtNomCtaIva, "Nombre de la cuenta del IVA")
        '
        'chkIntCnt
        '
        Me.chkIntCnt.Location = New System.Drawing.Point(8, 68)
        Me.chkIntCnt.Name = "chkIntCnt"
        Me.chkIntCnt.Size = New System.Drawing.Size(300, 20)
        Me.chkIntCnt.TabIndex = 7
        Me.chkIntCnt.Text = "Interfase a contabilidad activa"
        '
        'chkValFec
        '
        Me.chkValFec.Location = New System.Drawing.Point(8, 92)
        Me.chkValFec.Name = "chkValFec"
        Me.chkValFec.Size = New System.Drawing.Size(300, 20)
        Me.chkValFec.TabIndex = 8
        Me.chkValFec.Text = "Validar fechas del período contable"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 116)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 20)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "Del"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpFecCon1
        '
        Me.dtpFecCon1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFecCon1.Location = New System.Drawing.Point(48, 116)
        Me.dtpFecCon1.Name = "dtpFecCon1"
        Me.dtpFecCon1.Size = New System.Drawing.Size(104, 20)
        Me.dtpFecCon1.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.dtpFecCon1, "Primera fecha permitida")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(168, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 20)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "Al"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpFecCon2
        '
        Me.dtpFecCon2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFecCon2.Location = New System.Drawing.Point(200, 116)
        Me.dtpFecCon2.Name = "dtpFecCon2"
        Me.dtpFecCon2.Size = New System.Drawing.Size(104, 20)
        Me.dtpFecCon2.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.dtpFecCon2, "Última fecha permitida")
        '
        'btnGrabar
        '
        Me.btnGrabar.Location = New System.Drawing.Point(272, 288)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(80, 26)
        Me.btnGrabar.TabIndex = 2
        Me.btnGrabar.Text = "&Grabar"
        '
        'btnCancelar
        '
        Me.btnCancelar.Location = New System.Drawing.Point(360, 288)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(80, 26)
        Me.btnCancelar.TabIndex = 3
        Me.btnCancelar.Text = "&Cancelar"
        '
        'frmAnr_ManParametros
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(448, 322)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnr_ManParametros"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Rendimiento - Parámetros"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
