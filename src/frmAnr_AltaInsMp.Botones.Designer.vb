Partial Class frmAnr_AltaInsMp
    Inherits System.Windows.Forms.Form

    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InsumosToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImportarSkusToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ClaveSatToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BuscadorSatToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TutorialSatToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents UnidadesSatStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnLimpiarImag As System.Windows.Forms.Button
    Friend WithEvents btnSel As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ActualizarSatToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents panCnt As System.Windows.Forms.Panel
    Friend WithEvents lblBDCnt As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fraCtaContabx As System.Windows.Forms.Panel
    Friend WithEvents fraCtaContab As System.Windows.Forms.Panel
    Friend WithEvents fraInsBas As System.Windows.Forms.Panel
    Friend WithEvents mnuGpoPolCom As System.Windows.Forms.MenuItem
End Class
