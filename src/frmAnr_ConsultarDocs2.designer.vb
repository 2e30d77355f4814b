Partial Class frmAnr_ConsultarDocs2
    Inherits System.Windows.Forms.Form

    Friend WithEvents Subtotal As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblImporteTexto As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtFactura As System.Windows.Forms.TextBox
    Friend WithEvents lblPol As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents FechaX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FacturaX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumeroX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreProveedorX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SubtotalX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IvaX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TotalX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents InsumoX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CantidadX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidadX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitarioX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtensionX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TablaIvaX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TipoX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblAld As System.Windows.Forms.Label
    Friend WithEvents lblAldDes As System.Windows.Forms.Label
    Friend WithEvents lblAlmDes As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents picTipDoc As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbEti As System.Windows.Forms.ComboBox
    Friend WithEvents lblEti As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BorrarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CalcularToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents EtiquetasToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents dtpFecCad As System.Windows.Forms.Label

End Class
