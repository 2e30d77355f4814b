' Menu click handlers for the main form, where most entries open a dialog modally and only
' continue once it closes. Each handler shows the wait cursor first and restores the default
' cursor after. Some handlers first set shared module values such as modTip, modStaRep, modBan,
' modMov, modAc and mSoloRen, so the same dialog opens in different modes. Others check single
' characters of modVecCom as on/off flags to decide what to run. Several handlers call
' Conexion_a_Contabilidad once their dialog returns.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient

Partial Public Class frmAnr_MenuPrincipal
    Inherits System.Windows.Forms.Form


    Private Sub ACercaDeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ACercaDeToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' The empty Catch ignores any error from the about dialog, so the cursor reset below still
        ' runs.
        Try
            frmAcercaDe.ShowDialog()
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltaPorPorciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaPorPorciónToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Mid is 1-based, so this reads character 120 of modVecCom as a flag. If the string is
        ' shorter than 120 characters, Mid returns an empty string, the test is false, and
        ' Leer_Parametros is skipped.
        If Mid(modVecCom, 120, 1) = "1" Then
            Leer_Parametros()
        End If
        Dim FrmAlta As New frmAnr_PorPorcion
        FrmAlta.ShowDialog()
        ' ShowDialog blocks until the form closes, so this call only happens after the user
        ' finishes with the portion form.
        Conexion_a_Contabilidad()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltaPorPesoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaPorPesoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Uses the same character-120 flag and the same parameter read as the portion handler
        ' above.
        If Mid(modVecCom, 120, 1) = "1" Then
            Leer_Parametros()
        End If
        Dim FrmAlta As New frmAnr_PorPeso
        FrmAlta.ShowDialog()
        ' Runs after the weight dialog closes, matching the portion handler.
        Conexion_a_Contabilidad()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltaInsumosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaInsumosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Character 47 of modVecCom chooses which form is opened. For example, "1" opens
        ' frmAnr_AltaInsMpCto, and any other character, or a string shorter than 47, opens
        ' frmAnr_AltaInsMp.
        If Mid(modVecCom, 47, 1) = "1" Then
            Dim FrmConsulta As New frmAnr_AltaInsMpCto
            FrmConsulta.ShowDialog()
        Else
            Dim FrmConsulta As New frmAnr_AltaInsMp
            FrmConsulta.ShowDialog()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltaAlmacenesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaAlmacenesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmAlta As New frmAnr_AltaAlmacen
        FrmAlta.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltaGruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaGruposToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmAlta As New frmAnr_AltaGrupos
        FrmAlta.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltaSeleccionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaSeleccionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmSel As New frmAnr_AltaSel2
        FrmSel.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltaAgrupacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaAgrupacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmInv As New frmAnr_StockInv
        FrmInv.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltaLocalizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaLocalizacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmLoc As New frmAnr_AltLoc
        FrmLoc.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AsignarLocalizacionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AsignarLocalizacionToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmLoc As New frmAnr_AsigLoc
        FrmLoc.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub



    Private Sub RepInsumosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepInsumosToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        ' modTip is a shared value, and it is set to 4 here before the insumos query opens. The
        ' documents handler below sets it to 14 instead.
        modTip = 4
        Dim FrmConsulta As New frmAnr_ConsultaInsumos
        FrmConsulta.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepAlmacenesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAlmacenesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmConsulta As New frmAnr_ConsultaAlmacen
        FrmConsulta.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepGruposToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepGruposToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmConsulta As New frmAnr_ConsultaGrupos
        FrmConsulta.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepSeleccionesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepSeleccionesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmSel As New frmAnr_ConsultaSelecciones
        ' modAc is cleared before the dialog opens and cleared again after it closes. This way the
        ' dialog always starts from 0, and whatever it leaves in modAc does not carry over to
        ' other handlers.
        modAc = 0

        FrmSel.ShowDialog()

        modAc = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepAgrupacionesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAgrupacionesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmConsulta As New frmAnr_ConsultarAgrupaciones
        FrmConsulta.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepAnalisisDeRendimientoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAnalisisDeRendimientoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' This opens the same form as BorrarRendimientos, with modStaRep set to 1 in both. Only
        ' modBan differs: 0 here and 1 there, and that difference is what tells the two menu
        ' entries apart.
        modStaRep = 1
        modBan = 0
        Dim FrmConsulta As New frmAnr_ConsultarRendimientos
        FrmConsulta.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepConsultarDocumentosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepConsultarDocumentosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' mSoloRen, modStaRep, modTip, modBan and modMov are all set before ShowDialog, so they
        ' are in place when the form opens.
        mSoloRen = 0
        Dim f As New frmAnr_ConsultarDocs2
        modStaRep = 1
        modTip = 14
        modBan = 0
        modMov = 4
        f.ShowDialog()
        ' modStaRep goes back to 0 after this dialog closes. The rendimiento handlers do not reset
        ' it and leave it at 1.
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ParámetrosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParámetrosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim f As New frmAnr_ManParametros
        f.ShowDialog()
        ' Reconnects once the parameters dialog is closed, the same way the alta handlers do.
        Conexion_a_Contabilidad()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BorrarRendimientosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarRendimientosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmConsulta As New frmAnr_ConsultarRendimientos
        modStaRep = 1
        ' With modBan set to 1, frmAnr_ConsultarRendimientos opens in the mode that differs from
        ' the analysis report.
        modBan = 1
        FrmConsulta.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConsultarSeguridadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarSeguridadToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor

        Dim f As New frmAnr_ConsultarSeguridad
        f.ShowDialog()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BorrarSeguridadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarSeguridadToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor

        Dim f As New frmAnr_BorrarSeguridad
        f.ShowDialog()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManualDeactualizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeactualizacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor

        ' modManualSis holds the file name and modPathMan holds the folder. Both are set before
        ' Proc_ManualUsuario is called.
        modManualSis = "Act_AnalisisDeRendimiento.pdf"
        modPathMan = "/SierraDocumentacion/Sierra/Actualizaciones/Operacion/"

        ' Any exception from the manual call is swallowed, so the handler still ends by restoring
        ' the default cursor.
        Try
            claManUsu.Proc_ManualUsuario()
        Catch ex As Exception

        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Public Structure CARPETA
        ''' <summary>
        ''' VBFixedString(2) marks Linea as a fixed two-character string for Visual Basic file I/O
        ''' functions such as FileGet and FilePut.
        ''' </summary>
        <VBFixedString(2)> Public Linea As String
    End Structure

End Class
