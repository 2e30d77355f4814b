Imports System.Data.SqlClient

''' <summary>
''' Assigns selections to the item in modIns (type digit and code as a number, e.g. 400001 for
''' "400001") whose description is in modDes. The flags go to OpeIns_Sel, one '0'/'1' character
''' per selection key ("003" is the third character), and are handed back in modVecSel, which
''' the callers show with Exhibir_VecSel.
''' </summary>
Public Class frmAnr_AsignarSel

    Private cnnBDOpe As New System.Data.SqlClient.SqlConnection
    'Para la tabla OpeIns
    Private cmdIns As New System.Data.SqlClient.SqlCommand
    Private darIns As System.Data.SqlClient.SqlDataReader
    Private strIns As String
    Private strClaveIns As String
    'Para el grid
    Private dapSel As New System.Data.SqlClient.SqlDataAdapter
    Private dasSel As New System.Data.DataSet
    Private strSel As String
    Private davSel As New DataView
    'Otras variables
    Private strDatos As String
    Private cmdDatos As New System.Data.SqlClient.SqlCommand
    Private parDatos As New List(Of SqlParameter)
    Private bolExisteIns As Boolean
    Private strVecSel As String
    Private intPos As Integer

    Private Sub frmAnr_AsignarSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim claLogoSierra As claseLogoSierra
        Dim cresizeform As New claseResizeForm

        'PARA AJUSTAR LA FORMA A LA RESOLUCION DE VIDEO
        Call cresizeform.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdSel
        cresizeform.ResizeGrid()
        Me.CenterToScreen()

        'Se cargan el logo a utilizar en esta pantalla
        claLogoSierra = New claseLogoSierra
        Call claLogoSierra.clase_ExhibeLogo()
        Try
            PicLogo.Image = claLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        ' modIns is an Integer, so a type digit 0 would lose its leading zero: six digits put it back.
        strClaveIns = Format(modIns, "000000")
        lblIns.Text = strClaveIns
        lblDes.Text = modDes

        Call Leer_Ins()
        Call Exhibe_grid()
        ' The flags are written to the item's row, so the item has to be registered first.
        If bolExisteIns = False Then
            GuardarToolStripButton.Enabled = False
            MessageBox.Show("No existe el insumo " & strClaveIns & vbCr & "Guarde el insumo antes de asignarle selecciones.", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub Leer_Ins()
        ' A missing item or a short vector is taken as 100 flags of "0".
        strVecSel = StrDup(100, "0")
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            darIns = cmdIns.ExecuteReader()

            If darIns.HasRows Then
                If darIns.Read() Then
                    Try
                        strVecSel = Mid(darIns.GetString(13).Trim() & StrDup(100, "0"), 1, 100)
                    Catch ex As Exception
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strSel = "SELECT * FROM vwSel ORDER BY aCve"
            dapSel.SelectCommand = New System.Data.SqlClient.SqlCommand(strSel, cnnBDOpe)
            dasSel = New DataSet
            dapSel.Fill(dasSel, "grdSel")

            ' aAsi shows "Sí" for each selection whose flag is set.
            dasSel.Tables("grdSel").Columns.Add("aAsi", GetType(String))
            For Each dr As DataRow In dasSel.Tables("grdSel").Rows
                intPos = CInt(Val(dr("aCve").ToString))
                If intPos >= 1 And intPos <= 100 AndAlso Mid(strVecSel, intPos, 1) = "1" Then
                    dr("aAsi") = "Sí"
                Else
                    dr("aAsi") = ""
                End If
            Next

            davSel = dasSel.Tables("grdSel").DefaultView
            grdSel.DataSource = davSel

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets or clears the flag of the current row's selection.
    ''' </summary>
    Private Sub Marcar_Sel()
        If davSel.Count = 0 Or grdSel.CurrentRowIndex < 0 Then Exit Sub
        intPos = CInt(Val(davSel.Item(grdSel.CurrentRowIndex).Item("aCve").ToString))
        If intPos < 1 Or intPos > 100 Then Exit Sub
        If Mid(strVecSel, intPos, 1) = "1" Then
            Mid(strVecSel, intPos, 1) = "0"
            davSel.Item(grdSel.CurrentRowIndex).Row("aAsi") = ""
        Else
            Mid(strVecSel, intPos, 1) = "1"
            davSel.Item(grdSel.CurrentRowIndex).Row("aAsi") = "Sí"
        End If
    End Sub

    Private Sub Proceso_grabar()
        Try
            strIns = "UPDATE OpeIns SET OpeIns_Sel = @Sel WHERE OpeIns_Cve = @Cve"
            strDatos = strIns
            parDatos.Add(New SqlParameter("@Sel", strVecSel))
            parDatos.Add(New SqlParameter("@Cve", strClaveIns))
            Call Actualiza_datos()

            ' The caller shows the new flags with Exhibir_VecSel.
            modVecSel = strVecSel

            strTipo = "M"
            strActividad = "Modificación: Selecciones del insumo, " & strClaveIns & "  " & lblDes.Text.Trim()
            Call Registra_seguridad()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddRange(parDatos.ToArray())
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            parDatos.Clear()
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub grdSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.Click
        If grdSel.CurrentRowIndex <> -1 Then
            grdSel.Select(grdSel.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdSel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick
        Call Marcar_Sel()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Call Proceso_grabar()
        Me.Close()
    End Sub
End Class
