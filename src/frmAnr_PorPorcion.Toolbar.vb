' Sets shared module flags, shows the document query dialog modally from the toolbar, then resets
' modStaRep to 0 and restores the cursor once it closes.
Imports System.Data.SqlClient

Partial Public Class frmAnr_PorPorcion
    Inherits System.Windows.Forms.Form

    Private Sub ConsultarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        mSoloRen = 1
        Dim Forma As New frmAnr_ConsultarDocs2

        ' These flags are set before ShowDialog, so they are already in place when the dialog
        ' opens.
        modStaRep = 1 'Consulta / actualiza
        modTip = 14
        modBan = 0
        modMov = 4
        mSoloRen = 1
        Forma.ShowDialog()
        Forma.Dispose()

        modStaRep = 0 ' Inserta dll
        Cursor.Current = Cursors.Default
    End Sub

End Class
