Partial Class frmAnr_PorPorcion
    Inherits System.Windows.Forms.Form

    Friend WithEvents dtpFecCad As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoDestinoToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents EliminarSkusToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RendimientoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsultarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ParametrosStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents panCnt As System.Windows.Forms.Panel
    Friend WithEvents lblBDCnt As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmnuRec100 As System.Windows.Forms.ContextMenu
End Class
