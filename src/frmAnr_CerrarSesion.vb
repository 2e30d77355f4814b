Option Strict Off
Option Explicit On

''' <summary>
''' Asked when the main form closes: Sí sets mCerSes = 1 (the main form then deletes User.dat, so
''' the next start asks for the login again); No, or closing the form, leaves mCerSes = 0.
''' </summary>
Public Class frmAnr_CerrarSesion

    Inherits System.Windows.Forms.Form

    Private Sub frmAnr_CerrarSesion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mCerSes = 0
        btnNo.Focus()
    End Sub

    Private Sub btnSi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSi.Click
        mCerSes = 1
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        mCerSes = 0
        Me.Close()
    End Sub
End Class
