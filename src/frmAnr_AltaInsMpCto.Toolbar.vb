' Event handlers for this form's toolbar and key fields, used to look up, save, clear and delete
' insumos. They pass data through shared module fields: a flag such as modTip or modTipIns is set
' before frmAnr_ConsultaInsumos opens, and modClaveIns is read after it closes, with an empty
' value meaning nothing was picked. The base-insumo box pads, filters and checks its key as the
' user types, and Asignar_CampoInsBas builds a fixed-width key from the provider and base-insumo
' boxes.
Imports JalsaFen.Module1
Imports System.Data.SqlClient
Imports System.Math
Imports ControlTextBoxString
Imports ControlTextBoxDecimal
Imports ControlTextBoxEntero

Partial Public Class frmAnr_AltaInsMpCto
    Inherits System.Windows.Forms.Form

    'DeclaracionesParaGrabar

#Region "Declaración de estructuras para insumos de Referencia"
    Structure CARPETA
        ''' <summary>
        ''' VBFixedString(2) makes Linea take exactly two characters when the structure is written
        ''' with VB file functions such as FilePut.
        ''' </summary>
        <VBFixedString(2)> Public Linea As String
    End Structure
#End Region

#Region "Consultar los insumos Base"

    ''' <summary>
    ''' modTip is set to "4" before the dialog opens, and an empty modClaveIns afterwards leaves the
    ''' box unchanged.
    ''' </summary>
    Private Sub ConsultarInsumosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarInsumosToolStripMenuItem.Click

        'esta variable es para separar los insumos por capitulos
        modTip = "4"
        Dim x_Consul As New frmAnr_ConsultaInsumos
        x_Consul.ShowDialog()

        If modClaveIns = "" Then
            txtInsBas.Focus()
            Exit Sub
        End If

        txtInsBas.Text = modClaveIns
        txtGpo.Focus()

    End Sub


    Private Sub txtInsBas_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInsBas.TextChanged
        ' The lookup only runs once the text fills MaxLength, so partial keys are never checked.
        If Len(txtInsBas.Text) = txtInsBas.MaxLength Then
            Leer_InsBas()
            If bolExisteInsBas = False Then
                If txtInsBas.Text <> "" Then
                    Beep()
                    ErrorProv.SetError(txtInsBas, "No existe el insumo base")
                    ' Clearing the text raises TextChanged again, which then goes through the
                    ' length check.
                    txtInsBas.Text = ""
                    lblInsBas.Text = ""
                Else
                    ErrorProv.SetError(txtInsBas, "")
                End If
            Else
                ErrorProv.SetError(txtInsBas, "")
            End If
            txtInsBas.Focus()
            Exit Sub
        Else
            Exit Sub
        End If
    End Sub


    Private Sub txtInsBas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInsBas.KeyDown
        If e.KeyCode = 13 Then
            If Len(txtInsBas.Text) = 0 Then
                txtInsBas.Focus()
            Else
                ' Left-pads with zeros to six digits, so "45" becomes "000045"; the change then
                ' fires TextChanged, which runs the lookup.
                txtInsBas.Text = StrDup(6 - Len(txtInsBas.Text), "0") & txtInsBas.Text
            End If
        End If
    End Sub


    Private Sub txtInsBas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInsBas.KeyPress
        ' Enter, Tab and Escape are swallowed here so they insert no character; Enter is handled
        ' in KeyDown instead.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            ' Only digits and control keys such as Backspace pass; every other key is dropped.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            Else
                e.Handled = True
            End If
        End If
    End Sub


    Private Sub Asignar_CampoInsBas()

        Try
            strCvePrv = txtPrv.Text.Trim
        Catch ex As Exception
            strCvePrv = ""
        End Try
        Try
            ' A provider key longer than 14 characters makes StrDup throw, and the catch then uses
            ' 14 spaces instead.
            strCvePrv = strCvePrv & StrDup(14 - Len(strCvePrv), " ")
        Catch ex As Exception
            strCvePrv = StrDup(14, " ")
        End Try


        Try
            strCveInsBas = txtInsBas.Text.Trim
        Catch ex As Exception
            strCveInsBas = ""
        End Try
        If strCveInsBas = "" Then
            strCveInsBas = StrDup(6, " ")
        Else
            ' Any base key that is not exactly six characters is replaced by six spaces.
            If Len(strCveInsBas) <> 6 Then
                strCveInsBas = StrDup(6, " ")
                GoTo PasarACampo
            End If
        End If


PasarACampo:

        ' For example, provider "AB" and base "000123" give "AB" plus twelve spaces plus "000123",
        ' a 20-character key.
        strTxtPrv = strCvePrv & strCveInsBas

    End Sub
#End Region


    Private Sub InsumosToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsumosToolStripButton.Click
        Try

            ' modTipIns stays 1 only while the dialog is open and is reset to 0 afterwards.
            modTipIns = 1
            Dim X_Cons As New frmAnr_ConsultaInsumos
            X_Cons.ShowDialog()
            modTipIns = 0

            If modClaveIns = "" Then
                txtIns.Focus()
                Exit Sub
            End If
            'Ponemos focus en el siguiente campo
            txtIns.Text = Mid(modClaveIns, 2)

            Leer_Ins()
            txtDes.Focus()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        ' Errors are shown, but the wait cursor is reset afterwards either way.
        Try
            Proceso_grabar()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al grabar", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Cursor.Current = Cursors.Default

    End Sub


    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            ' Errors while cancelling are ignored.
            Proceso_cancelar()
        Catch ex As Exception
        End Try
    End Sub


#Region "Declaraciones para cortar"
    ''' <summary>
    ''' If ValidaInsumo returns False and bolExisteIns is True, the delete is refused and the form
    ''' is left as it is. If it returns False and bolExisteIns is False, nothing is deleted but the
    ''' form is still cleared. If it returns True, Proceso_borrar runs, and a failure exits before
    ''' the form is cleared.
    ''' </summary>
    Private Sub CortarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click

        'Primero revisaremos que el insumo no intervenga en ningún movimiento como partida
        'documento, receta, captura de insumos, descargas por traspaso, traspaso de recetas

        If ValidaInsumo() = False Then


            'Si es partida, debo impedir que se de de baja
            If bolExisteIns = True Then


                Beep()

                ' Chr(13) splits the message into lines showing the key and the description.
                MessageBox.Show("No se permite la baja de este insumo " & Chr(13) & strClave & "  " & txtDes.Text.Trim & Chr(13) & _
                                 "Ya que forma parte de una receta, documento, o grupo. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Exit Sub

            End If

        Else

            Try
                Proceso_borrar()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error al dar de baja", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        End If

        'Corroboramos que esten vacios los campos 
        Inicializar_camposTxt()

        'Desabilitamos los controles txt
        ActivarInactivar_campos(False)

        'Podremos hacer nueva inserción
        txtIns.Enabled = True
        'Ponemos foco en el campo partida
        txtIns.Focus()

    End Sub
#End Region


    Private Sub btnSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSel.Click
        ' The type and key are joined into modIns, and modDes holds the description, before the
        ' selection dialog opens.
        modIns = txtTip.Text + txtIns.Text
        modDes = txtDes.Text

        Dim X_Insumo As New frmAnr_AsignarSel
        X_Insumo.ShowDialog()

        'Debemos hacer la consulta para que aparezca en el grid de conformación
        Exhibe_grid()
        'Exhibe el vector completo
        Exhibir_VecSel()
        txtDes.Focus()
    End Sub


    Private Sub BtnLimpiarImag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnLimpiarImag.Click
        ' Clears both the image name and the shown picture.
        cmbIns.Text = Nothing
        picIns.Image = Nothing
    End Sub

End Class
