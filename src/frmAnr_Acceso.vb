Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Login of the start: the user key and password are checked against SegUsuarios in BDSeg
''' (modstrCnnBDSEG). A right pair sets modPassword "True", modClaveUsuario,
''' modClaveUsuarioAcceso and modNombreUsuarioAcceso; a wrong one is refused with a message and
''' the form stays open. Cancelar, or closing the form, leaves modPassword "False".
''' </summary>
Public Class frmAnr_Acceso

    Inherits System.Windows.Forms.Form

    Private strNombre As String

    Private Sub frmAnr_Acceso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim claLogoSierra As claseLogoSierra

        modPassword = "False"
        txtUsu.Text = ""
        txtPsw.Text = ""

        claLogoSierra = New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        txtUsu.Focus()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' The key is padded with zeros to its 4 characters, so "1" is user "0001".
        If Len(txtUsu.Text.Trim) > 0 Then
            txtUsu.Text = StrDup(txtUsu.MaxLength - Len(txtUsu.Text.Trim), "0") & txtUsu.Text.Trim
        End If

        If Validar_Usuario() Then
            modPassword = "True"
            modClaveUsuario = txtUsu.Text
            modClaveUsuarioAcceso = txtUsu.Text
            modNombreUsuarioAcceso = strNombre
            Me.Close()
        Else
            modPassword = "False"
            Beep()
            MessageBox.Show("Usuario o contraseña incorrectos.", "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtPsw.Text = ""
            txtPsw.Focus()
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        modPassword = "False"
        Me.Close()
    End Sub

    ''' <summary>True when the user exists and the password is his; strNombre gets his name.</summary>
    Private Function Validar_Usuario() As Boolean
        Dim strUsu As String

        strNombre = ""
        strUsu = "SELECT SegUsuarios_Nombre, SegUsuarios_Password FROM SegUsuarios WHERE SegUsuarios_Clave = @Clave"
        Try
            Using cnnBDSEG As New SqlConnection(modstrCnnBDSEG)
                Dim cmdUsu As New SqlCommand(strUsu, cnnBDSEG)
                cmdUsu.Parameters.AddWithValue("@Clave", txtUsu.Text)
                cnnBDSEG.Open()
                Using darUsu As SqlDataReader = cmdUsu.ExecuteReader()
                    If darUsu.Read() Then
                        If Not darUsu.IsDBNull(1) AndAlso RTrim(darUsu.GetString(1)) = txtPsw.Text Then
                            If Not darUsu.IsDBNull(0) Then strNombre = darUsu.GetString(0).Trim
                            Return True
                        End If
                    End If
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function
End Class
