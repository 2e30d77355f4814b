Option Strict Off
Option Explicit On

Public Class frmAnr_MaxImg

    ''' <summary>
    ''' Shows the picture the caller left in modImagen, enlarged to the window, with its file name
    ''' (modstrImagen) as the caption.
    ''' </summary>
    Private Sub frmAnr_MaxImg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        picImg.Image = modImagen
        Text = modstrImagen

        Dim logo As New claseLogoSierra
        logo.clase_ExhibeLogo()

        Try
            Icon = logo.clase_icon
        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmAnr_MaxImg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    Private Sub picImg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picImg.Click

        Me.Close()

    End Sub

End Class
