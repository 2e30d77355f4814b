Option Strict Off
Option Explicit On

''' <summary>
''' About: the program, its version (modVersionSoftware) and the connections the start made
''' (mCnxOpe, mCnxCnt, mCnxPdv: database - instance; mTipCnx: Local, Red or Internet). The menu
''' creates it once and shows it again and again, so it reads them each time it becomes visible.
''' </summary>
Public Class frmAnr_AcercaDe

    Inherits System.Windows.Forms.Form

    Private Sub frmAnr_AcercaDe_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        lblVer.Text = "Versión  " & modVersionSoftware
        lblOpe.Text = mCnxOpe
        lblCnt.Text = mCnxCnt
        lblPdv.Text = mCnxPdv
        lblTipCnx.Text = mTipCnx
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub
End Class
