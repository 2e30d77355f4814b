' Loads six images from file paths held in module-level variables into public fields for other
' code to use. Each load has its own Try, so a missing or unreadable file leaves only that field
' Nothing while the rest still load. Callers must check each field for Nothing.
Option Strict Off
Option Explicit On
Imports System.Drawing

Public Class claseExhibeLogo
    Public clase_imgLogo As System.Drawing.Image
    Public clase_imgLogoG As System.Drawing.Image
    Public clase_imgLogoS As System.Drawing.Image
    Public clase_imgSierra As System.Drawing.Image
    Public clase_imgWelneNor As System.Drawing.Image
    Public clase_imgSierraNet As System.Drawing.Image

    Public Sub clase_ExhibeLogo()
        'Imagen que contiene el logo combinado WelneNor(grande), JalsaFen (pequeño)
        Try
            ' Image.FromFile keeps the file open until the image is disposed, so the file stays
            ' locked while the field holds it.
            clase_imgLogo = System.Drawing.Image.FromFile(modLogoChico)
        Catch ex As Exception
            clase_imgLogo = Nothing
        End Try

        Try
            clase_imgLogoG = System.Drawing.Image.FromFile(modLogoGrande)
        Catch ex As Exception
            clase_imgLogoG = Nothing
        End Try

        Try
            clase_imgLogoS = System.Drawing.Image.FromFile(modLogoSolo)
        Catch ex As Exception
            clase_imgLogoS = Nothing
        End Try


        Try
            clase_imgSierra = System.Drawing.Image.FromFile(modLogoSierra)
        Catch ex As Exception
            clase_imgSierra = Nothing
        End Try


        Try
            clase_imgWelneNor = System.Drawing.Image.FromFile(modWelneNor)
        Catch ex As Exception
            clase_imgWelneNor = Nothing
        End Try

        Try
            clase_imgSierraNet = System.Drawing.Image.FromFile(modSierraNet)
        Catch ex As Exception
            clase_imgSierraNet = Nothing
        End Try
    End Sub

End Class
