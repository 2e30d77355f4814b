Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmAnr_ConsultaAlmacen
    Dim cnnBDOpe As New SqlConnection
    Dim dapAlm As New SqlDataAdapter
    Dim dasAlm As New DataSet
    Dim strAlm As String
    Dim davAlm As New DataView

    Dim strFiltro As String
    Dim strFilNombre As String

    Public Sub New()

        InitializeComponent()

        ' Scaled here, once: Load runs again each time a caller shows a kept instance again.
        Dim claAjuForm As New claseResizeForm
        claAjuForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdAlm
        claAjuForm.ResizeGrid()

    End Sub

    Private Sub frmAnr_ConsultaAlmacen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only Asigna_campos sets the key, so closing without choosing leaves the caller an empty
        ' key.
        modClaveAlm = ""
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
                grdAlm_DoubleClick(grdAlm, EventArgs.Empty)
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

    Private Sub grdAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAlm.Click, grdAlm.CurrentCellChanged

        ' CurrentRowIndex is -1 when the grid has no rows.
        If grdAlm.CurrentRowIndex = -1 Then Return
        grdAlm.Select(grdAlm.CurrentRowIndex)

    End Sub

    Private Sub grdAlm_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAlm.DoubleClick

        If grdAlm.CurrentRowIndex = -1 Or davAlm.Count = 0 Then Return
        Asigna_campos()
        Me.Close()

    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        grdAlm_DoubleClick(grdAlm, EventArgs.Empty)

    End Sub

    Private Sub Procesa_grid()

        Ejecuta_Proceso()
        grdAlm.DataSource = davAlm

    End Sub

    ''' <summary>
    ''' The search box matches the start of the key or any part of the name; quotes are
    ''' doubled so that the text cannot break the filter expression.
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFilNombre = EscapaLike(txtNombre.Text)
            strFiltro = "(aCve LIKE '" & strFilNombre & "*' OR aDes LIKE '*" & strFilNombre & "*')"
        End If
        davAlm.RowFilter = strFiltro

    End Sub

    Private Sub Asigna_campos()

        ' CurrentRowIndex indexes the view, so the key comes from the row as currently filtered
        ' and sorted.
        modClaveAlm = davAlm.Item(grdAlm.CurrentRowIndex).Item("aCve").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(txtNombre, "Búsqueda por clave o nombre")
        ToolTip1.SetToolTip(grdAlm, "Doble click o Enter en registro para insertar" & Chr(13) & "Esc para salir")

    End Sub

    Private Sub Exhibe_grid()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strAlm = "SELECT OpeAlm_Clave AS aCve, OpeAlm_Des AS aDes FROM OpeAlm ORDER BY OpeAlm_Clave"

            dapAlm.SelectCommand = New SqlClient.SqlCommand(strAlm, cnnBDOpe)
            dasAlm = New DataSet()
            ' The table name "grdAlm" matches DataGridTableStyle1.MappingName, so the column
            ' styles apply to these rows.
            dapAlm.Fill(dasAlm, "grdAlm")

            davAlm = dasAlm.Tables("grdAlm").DefaultView
            grdAlm.DataSource = davAlm

        Catch error_Renamed As Exception

            MessageBox.Show(error_Renamed.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAlm.Dispose()
            dasAlm.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

End Class
