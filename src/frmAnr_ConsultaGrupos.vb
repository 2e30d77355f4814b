Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmAnr_ConsultaGrupos
    Dim cnnBDOpe As New SqlConnection
    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim strGpo As String
    Dim davGpo As New DataView

    Dim strFiltro As String
    Dim strFilNombre As String

    Public Sub New()

        InitializeComponent()

        ' Scaled here, once: Load runs again each time a caller shows a kept instance again.
        Dim claAjuForm As New claseResizeForm
        claAjuForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdGpo
        claAjuForm.ResizeGrid()

    End Sub

    Private Sub frmAnr_ConsultaGrupos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only Asigna_campos sets the key, so closing without choosing leaves the caller an empty
        ' key.
        modClaveGpo = ""
        txtNombre.Text = ""
        Exhibe_grid()
        Tool_tips()

        CenterToScreen()

        Dim logo As New claseLogoSierra
        logo.clase_ExhibeLogo()

        Try
            PicLogo.Image = logo.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Icon = logo.clase_icon
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Enter takes the current row, as a double click does; Esc closes with the key left empty.
    ''' Both are taken here, before the focused control sees them (the grid would move on a row).
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Select Case keyData
            Case Keys.Enter
                grdGpo_DoubleClick(grdGpo, EventArgs.Empty)
                Return True
            Case Keys.Escape
                Me.Close()
                Return True
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        Procesa_grid()

    End Sub

    Private Sub grdGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.Click, grdGpo.CurrentCellChanged

        ' CurrentRowIndex is -1 when the grid has no rows.
        If grdGpo.CurrentRowIndex = -1 Then Return
        grdGpo.Select(grdGpo.CurrentRowIndex)

    End Sub

    Private Sub grdGpo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick

        If grdGpo.CurrentRowIndex = -1 Or davGpo.Count = 0 Then Return
        Asigna_campos()
        Me.Close()

    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        grdGpo_DoubleClick(grdGpo, EventArgs.Empty)

    End Sub

    Private Sub Procesa_grid()

        Ejecuta_Proceso()
        grdGpo.DataSource = davGpo

    End Sub

    ''' <summary>
    ''' The search box matches the start of the key or any part of the description; quotes are
    ''' doubled so that the text cannot break the filter expression.
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFilNombre = EscapaLike(txtNombre.Text)
            strFiltro = "(aCve LIKE '" & strFilNombre & "*' OR aDes LIKE '*" & strFilNombre & "*')"
        End If
        davGpo.RowFilter = strFiltro

    End Sub

    Private Sub Asigna_campos()

        ' CurrentRowIndex indexes the view, so the key comes from the row as currently filtered
        ' and sorted.
        modClaveGpo = davGpo.Item(grdGpo.CurrentRowIndex).Item("aCve").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(txtNombre, "Búsqueda por clave o descripción")
        ToolTip1.SetToolTip(grdGpo, "Doble click o Enter en registro para insertar" & Chr(13) & "Esc para salir")

    End Sub

    Private Sub Exhibe_grid()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strGpo = "SELECT * FROM vwGpo ORDER BY aCve"

            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dasGpo = New DataSet()
            ' The table name "grdGpo" matches DataGridTableStyle1.MappingName, so the column
            ' styles apply to these rows.
            dapGpo.Fill(dasGpo, "grdGpo")

            davGpo = dasGpo.Tables("grdGpo").DefaultView
            grdGpo.DataSource = davGpo

        Catch error_Renamed As Exception

            MessageBox.Show(error_Renamed.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

End Class
