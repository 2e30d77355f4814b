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

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If keyData = Keys.Escape Then
            Me.Close()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

End Class
