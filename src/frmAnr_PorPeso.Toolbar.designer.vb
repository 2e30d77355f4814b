Partial Class frmAnr_PorPeso
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblBDCnt As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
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
    Friend WithEvents mnuRec100 As System.Windows.Forms.MenuItem

End Class
