Option Strict Off
Option Explicit On

''' <summary>
''' Logos and icon the forms show, loaded from the paths that Carga_ParametrosImagenes sets. Like
''' claseExhibeLogo, an image whose file is missing or unreadable is left Nothing.
''' </summary>
Public Class claseLogoSierra
    Public clase_picLogo1c As System.Drawing.Image
    Public clase_picLogo2m As System.Drawing.Image
    Public clase_icon As System.Drawing.Icon

    Public Sub clase_ExhibeLogo()
        'Logo chico
        Try
            clase_picLogo1c = System.Drawing.Image.FromFile(modLogoChico)
        Catch ex As Exception
            clase_picLogo1c = Nothing
        End Try

        'Logo mediano
        Try
            clase_picLogo2m = System.Drawing.Image.FromFile(modLogoGrande)
        Catch ex As Exception
            clase_picLogo2m = Nothing
        End Try

        'Icono de las formas
        Try
            clase_icon = New System.Drawing.Icon(modPathImag & "\Sierra.ico")
        Catch ex As Exception
            clase_icon = Nothing
        End Try
    End Sub
End Class
