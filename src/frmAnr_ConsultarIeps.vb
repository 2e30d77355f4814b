' Lets the user pick one record from every row of the vwIesp view. Load clears mCveIesp, fills a
' DataSet and binds its default view to grdIva. A double-click on a row, or the Insert button,
' copies that row's trimmed aCve into mCveIesp and closes the form. The Print button hands the
' same view to the report form through module variables and then records the action with
' Registra_seguridad.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmAnr_ConsultarIeps
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDOpe As New SqlConnection
    Dim dapIesp As New SqlDataAdapter
    Dim dasIesp As New DataSet
    Dim cmdIesp As New SqlCommand
    Dim strIesp As String
    Dim davIesp As New DataView
    Dim datIesp As New DataTable
    Dim claRegSeg As New claseRegistraSeguridad

    Dim strFiltro As String
    Dim strFilNombre As String

    Private Sub frmPru_ConsultarIvas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Cleared first, so closing the form without choosing a row leaves the caller an empty
        ' key.
        mCveIesp = ""
        Inicializar_filtros()
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""

        ' Only the Insert button is disabled in this mode; the double-click handler still assigns
        ' the key and closes the form.
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If
        Dim claAjuForm As New claseResizeForm

        claAjuForm.ResizeForm(Me, mWidht, mHeight)

        ' ResizeGrid takes no argument, so the grid is put in mGrd before the call.
        mGrd = grdIva
        claAjuForm.ResizeGrid()

        CenterToScreen()

        Dim logo As New claseLogoSierra
        logo.clase_ExhibeLogo()

        ' If the logo or icon cannot be loaded, the error is swallowed so the form still opens.
        Try
            PicLogo.Image = logo.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Icon = logo.clase_icon
        Catch ex As Exception
        End Try

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Procesa_grid()

    End Sub

    ''' <summary>
    ''' This runs on both click and cell change, so keyboard navigation also highlights the whole
    ''' row. An index of -1 means there is no current row.
    ''' </summary>
    Private Sub grdIva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIva.Click, grdIva.CurrentCellChanged

        If grdIva.CurrentRowIndex = -1 Then Return
        grdIva.Select(grdIva.CurrentRowIndex)

    End Sub

    Private Sub grdIva_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIva.DoubleClick

        If grdIva.CurrentRowIndex = -1 Then Return
        Asigna_campos()
        Me.Close()

    End Sub

    Private Sub Procesa_grid()

        Ejecuta_Proceso()
        grdIva.DataSource = davIesp

    End Sub

    Private Sub Ejecuta_Proceso()

        ' An empty RowFilter shows every loaded row. The same filter is copied to modStrFiltro for
        ' other code to read.
        strFiltro = ""
        davIesp.RowFilter = strFiltro
        modStrFiltro = strFiltro

    End Sub

    Private Sub Inactivar_campos()

        grdIva.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False

    End Sub

    Private Sub Asigna_campos()

        ' CurrentRowIndex is used as an index into the DataView, which is the grid's data source.
        ' It therefore follows the view's current sort order.
        mCveIesp = davIesp.Item(grdIva.CurrentRowIndex).Item("aCve").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(grdIva, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")

    End Sub

    Private Sub Exhibe_grid()


        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strIesp = "SELECT * FROM vwIesp "

            ' The DataSet is filled into a table named "grdIva", and that table's DefaultView
            ' becomes the grid source. On failure the message is shown and the grid keeps whatever
            ' source it had.
            dapIesp.SelectCommand = New SqlClient.SqlCommand(strIesp, cnnBDOpe)
            dasIesp = New DataSet()
            dapIesp.Fill(dasIesp, "grdIva")
            datIesp = dasIesp.Tables("grdIva")

            If Not dasIesp Is Nothing Then

                davIesp = New DataView()
                davIesp = dasIesp.Tables("grdIva").DefaultView
                grdIva.DataSource = davIesp

            End If

        Catch error_Renamed As Exception

            MessageBox.Show(error_Renamed.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIesp.Dispose()
            dasIesp.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_filtros()

    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String

        ' A blank value becomes the literal NULL. Otherwise quotes are doubled and the text is
        ' wrapped, so "a'b " becomes 'a''b'.
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Inicializar_filtros()
        Procesa_grid()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        Try

            ' If reading the selected row throws, the form stays open and mCveIesp keeps its
            ' previous value.
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try

            ' The report form is called without arguments and reads these module variables, so
            ' they must be set before ShowDialog. strTipo and strActividad are likewise set before
            ' Registra_seguridad.
            mintTipRep = 1
            modRep = 4
            modDataView = davIesp
            Dim frmAnr_ImpReportes1 As New frmAnr_ImpReportes
            frmAnr_ImpReportes1.ShowDialog()
            frmAnr_ImpReportes1.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Tablas de Iesp."
            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

End Class
