Imports System.Data.SqlClient
Imports System.Management
Imports System.Drawing.Printing

Partial Public Class frmAnr_ConsultarDocs2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by the delete and label handlers. The label handler assigns it from MessageBox.Show,
    ''' while the delete handler only reads it after calling Exhibe_mensaje.
    ''' </summary>
    Dim Respuesta As Object

    ''' <summary>
    ''' Deletes the loaded document according to strTip. Purchases ("C") and invoices ("F") are
    ''' refused. Transfers and remissions ("T", "R") delete the key and its paired key.
    ''' Manufacturing ("M") and production inputs ("I") go through the Borrar_* helpers. Any other
    ''' type deletes just its own row. After the Select, it logs the deletion, runs Borrar_Cdx and
    ''' reloads the form.
    ''' </summary>
    Private Sub BorrarToolStripButton_Click(sender As Object, e As EventArgs) Handles BorrarToolStripButton.Click
        ' Operación de Baja...
        intMensaje = 1
        Exhibe_mensaje()
        ' Deletion continues only when Respuesta is 6, the value of DialogResult.Yes; any other
        ' answer leaves the document untouched.
        If Respuesta <> 6 Then Exit Sub
        Try
            ' The branches below overwrite strClave with paired keys, so the key is saved here and
            ' restored once the Select ends.
            strClaveAnt = strClave
            Select Case strTip
                ' Tipo de movimiento...
                Case "C"
                    ' Compra...
                    MessageBox.Show("No se permite borrar documentos de Compra, en Inventarios." & Chr(13) & _
                                    "Debe hacerlo en Compras.", "No autorizado...", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' A refused type reloads the form and returns before the security log and
                    ' Borrar_Cdx, so nothing is recorded.
                    Proceso_Inicial()
                    Exit Sub
                Case "F"
                    ' Factura...
                    MessageBox.Show("No se permite borar Facturas, en Inventarios." & Chr(13) & _
                                    "Debe cancelar el documento en Facturación.", "No autorizado...", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Proceso_Inicial()
                    Exit Sub
                Case "T", "R"
                    ' Traslado y Rremisión...
                    strDoc = "DELETE OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)
                    dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
                    ' strDatos gets the same SQL text, so Actualiza_datos runs with both the
                    ' command and its text set.
                    strDatos = strDoc
                    Actualiza_datos()
                    dapDoc.Dispose()
                    ' The paired key swaps characters 2–4 with 5–7 and keeps the 8 characters from
                    ' position 8, changing the leading "6" to "7" or the reverse. For example,
                    ' "6AAABBB12345678" pairs with "7BBBAAA12345678". Anything after position 15
                    ' is dropped.
                    If Mid(strClave, 1, 1) = "6" Then
                        ' Borra el movimiento de entrada...
                        strClave = "7" & Mid(strClave, 5, 3) & Mid(strClave, 2, 3) & Mid(strClave, 8, 8)
                        strDoc = "DELETE OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)
                        dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
                        strDatos = strDoc
                        Actualiza_datos()
                        dapDoc.Dispose()

                    Else
                        ' Borra el movimiento de salida...
                        strClave = "6" & Mid(strClave, 5, 3) & Mid(strClave, 2, 3) & Mid(strClave, 8, 8)
                        strDoc = "DELETE OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)
                        dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
                        dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
                        strDatos = strDoc
                        Actualiza_datos()
                        dapDoc.Dispose()
                    End If
                Case "M"
                    ' Manufactura...
                    strFolX = Mid(strClave, 8, 8)
                    Borrar_Rendimiento()

                    strClaveAnt = strClave
                    ' Only the first character is replaced. For example, "8AAABBB12345678" becomes
                    ' "9AAABBB12345678".
                    strClave = "9" & Mid(strClaveAnt, 2)
                    Borrar_Documento()
                    Borrar_Cardex()

                    ' With the two-character prefix "10", this key is one character longer than
                    ' the "9" key built above.
                    strClave = "10" & Mid(strClaveAnt, 5, 3) & Mid(strClaveAnt, 2, 3) & Mid(strClaveAnt, 8, 8)
                    ' The second key is built from the original key in strClaveAnt. For example,
                    ' "8AAABBB12345678" gives "10BBBAAA12345678". Each key is followed by
                    ' Borrar_Documento and then Borrar_Cardex.
                    Borrar_Documento()
                    Borrar_Cardex()

                    strClave = strClaveAnt

                Case "I"
                    ' Insumos a producción...
                    strFolX = Mid(strClave, 9, 8)
                    Borrar_Rendimiento()

                    ' strClaveAnt still holds the key saved at the start, and its first two
                    ' characters are replaced by "10".
                    strClave = "10" & Mid(strClaveAnt, 3)
                    Borrar_Documento()
                    Borrar_Cardex()

                    ' strClaveAnt is overwritten here, so the key restored after the Select is
                    ' this "10" key rather than the key saved at the start.
                    strClaveAnt = strClave
                    ' Positions shift by one compared with the "M" case because strClaveAnt now
                    ' holds the "10" key.
                    strClave = "9" & Mid(strClaveAnt, 6, 3) & Mid(strClaveAnt, 3, 3) & Mid(strClaveAnt, 9, 8)
                    Borrar_Documento()
                    Borrar_Cardex()

                    strClave = strClaveAnt

                Case Else
                    ' Borra movimiento original...
                    strDoc = "DELETE OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)
                    dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
                    strDatos = strDoc
                    Actualiza_datos()
                    dapDoc.Dispose()
            End Select
            ' This restores strClave after the branches have rewritten it, so Borrar_Cdx and
            ' Proceso_Inicial see the saved key.
            strClave = strClaveAnt

            ' Registra bitácora de seguridad...
            strTipo = "B"
            ' The log entry uses the form's current fields, so it is written before
            ' Proceso_Inicial reloads them.
            strActividad = "Baja: documento " & strTip & ", , " & txtFac.Text & ", " & dtpFec.Text & _
                             txtPrv.Text & "  " & lblPrv.Text.Trim
            Registra_seguridad()

            ' Borrar_Cdx runs with the restored key, after the log entry is written.
            Borrar_Cdx()

            Proceso_Inicial()
            Beep()
        Catch ex As Exception
            ' An exception in any step skips the remaining steps, including the security log,
            ' Borrar_Cdx and the form reload, so a partly finished deletion is not logged.
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            ' This runs on every exit path, including the early return from the Catch.
            dapDoc.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Computes subtotals first and then processes the grid. The button is then disabled, and this
    ''' handler never enables it again.
    ''' </summary>
    Private Sub CalcularToolStripButton1_Click(sender As Object, e As EventArgs) Handles CalcularToolStripButton1.Click
        ' Procesa...
        Cursor.Current = Cursors.WaitCursor
        Carga_Subtotal()
        Procesa_grid()
        CalcularToolStripButton1.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' cmbEti chooses the label mode: index 0 is the continuous thermal form, and index 1 is
    ''' regular sheets with two labels per line. The mode goes into mEti before Imprimir_Etiquetas
    ''' runs. Any other index, including -1 with nothing selected, does nothing.
    ''' </summary>
    Private Sub EtiquetasToolStripButton1_Click(sender As Object, e As EventArgs) Handles EtiquetasToolStripButton1.Click
        Select Case cmbEti.SelectedIndex
            Case 0  ' Impresora térmica.....................................
                ' mEti is set before the count is parsed, so it keeps its new value even when
                ' parsing fails.
                mEti = 0
                Try
                    ' A non-numeric count makes CInt throw, and the Catch below ends the click
                    ' without printing, after showing the error message.
                    intCan = CInt(lblEti.Text)
                    ' Sheets hold 14 labels, rounded up. For example, 30 labels need 3 sheets.
                    intHoj = CInt(Math.Ceiling(intCan / 14))
                    ' A count of zero or less skips printing and only shows the notice.
                    If intCan > 0 Then
                        Respuesta = MessageBox.Show("Está solicitando imprimir " & lblEti.Text & " etiquetas." & Chr(13) & _
                                                            "Forma continua de 1 etiqueta..." & Chr(13) & _
                                                             "Verifique que las etiquetas estén instaladas en su impresora." & Chr(13) & Chr(13) & _
                                                             "Confirmar...", _
                                                             "Imprimir etiquetas...", MessageBoxButtons.YesNo, _
                                                             MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                        ' Printing starts only on Yes (6). The default button is No, so pressing
                        ' Enter cancels.
                        If Respuesta <> 6 Then Exit Sub
                        Cursor.Current = Cursors.WaitCursor
                        Imprimir_Etiquetas()
                        Cursor.Current = Cursors.Default
                    Else
                        ' This notice uses Yes/No buttons, but the answer is not read, so both
                        ' buttons just close it.
                        MessageBox.Show("No hay etiquetas para imprimir..." & Chr(13), "No hay etiquetas....", MessageBoxButtons.YesNo, _
                                                             MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

                    End If
                Catch ex As Exception
                    ' The wait cursor may already be set when Imprimir_Etiquetas throws, so the
                    ' cursor is reset before the error is shown.
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Case 1  ' Impresora regular..............................................
                mEti = 1
                Try
                    ' A non-numeric count makes CInt throw, and the Catch below then shows the
                    ' error message without printing.
                    intCan = CInt(lblEti.Text)
                    ' This is the same rounding up by 14 labels per sheet. Only this branch shows
                    ' the sheet count in its confirmation.
                    intHoj = CInt(Math.Ceiling(intCan / 14))
                    If intCan > 0 Then
                        Respuesta = MessageBox.Show("Está solicitando imprimir " & lblEti.Text & " etiquetas." & Chr(13) & _
                                                            "Hojas de 2 etiquetas por línea..." & Chr(13) & _
                                                             "Verifique que las etiquetas estén instaladas en su impresora." & Chr(13) & _
                                                             "Necesita " & intHoj.ToString & " hojas de etiquetas." & Chr(13) & Chr(13) & _
                                                             "Confirmar...", _
                                                             "Imprimir etiquetas...", MessageBoxButtons.YesNo, _
                                                             MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                        ' Printing continues only on Yes (6). No is the default button, so
                        ' pressing Enter cancels.
                        If Respuesta <> 6 Then Exit Sub
                        Cursor.Current = Cursors.WaitCursor
                        Imprimir_Etiquetas()
                        Cursor.Current = Cursors.Default
                    Else
                        MessageBox.Show("No hay etiquetas para imprimir..." & Chr(13), "No hay etiquetas....", MessageBoxButtons.YesNo, _
                                                             MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

                    End If
                Catch ex As Exception
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Case Else

        End Select
    End Sub
End Class
