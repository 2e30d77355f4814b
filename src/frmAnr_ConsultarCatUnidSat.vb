Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmAnr_ConsultarCatUnidSat
    Dim cnnBDOpe As New SqlConnection
    Dim dapSat As New SqlDataAdapter
    Dim dasSat As New DataSet
    Dim strSat As String
    Dim davSat As New DataView

    Dim strFiltro As String
    Dim strFilNombre As String

    Public Sub New()

        InitializeComponent()

        ' Scaled here, once: Load runs again each time a caller shows a kept instance again.
        Dim claAjuForm As New claseResizeForm
        claAjuForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdSat
        claAjuForm.ResizeGrid()

    End Sub

    Private Sub frmAnr_ConsultarCatUnidSat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only Asigna_campos sets the key and its description, so closing without choosing leaves
        ' the caller an empty key.
        mClave = ""
        mClaveDes = ""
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
                grdSat_DoubleClick(grdSat, EventArgs.Empty)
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

    Private Sub grdSat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSat.Click, grdSat.CurrentCellChanged

        ' CurrentRowIndex is -1 when the grid has no rows.
        If grdSat.CurrentRowIndex = -1 Then Return
        grdSat.Select(grdSat.CurrentRowIndex)

    End Sub

    Private Sub grdSat_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSat.DoubleClick

        If grdSat.CurrentRowIndex = -1 Or davSat.Count = 0 Then Return
        Asigna_campos()
        Me.Close()

    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        grdSat_DoubleClick(grdSat, EventArgs.Empty)

    End Sub

    Private Sub Procesa_grid()

        Ejecuta_Proceso()
        grdSat.DataSource = davSat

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
        davSat.RowFilter = strFiltro

    End Sub

    Private Sub Asigna_campos()

        ' CurrentRowIndex indexes the view, so the key comes from the row as currently filtered
        ' and sorted.
        mClave = davSat.Item(grdSat.CurrentRowIndex).Item("aCve").ToString.Trim
        mClaveDes = davSat.Item(grdSat.CurrentRowIndex).Item("aDes").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(txtNombre, "Búsqueda por clave o descripción")
        ToolTip1.SetToolTip(grdSat, "Doble click o Enter en registro para insertar" & Chr(13) & "Esc para salir")

    End Sub

    Private Sub Exhibe_grid()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strSat = "SELECT OpeUniSat_Cve AS aCve, OpeUniSat_Des AS aDes FROM OpeUniSat ORDER BY OpeUniSat_Cve"

            dapSat.SelectCommand = New SqlClient.SqlCommand(strSat, cnnBDOpe)
            dasSat = New DataSet()
            ' The table name "grdSat" matches DataGridTableStyle1.MappingName, so the column
            ' styles apply to these rows.
            dapSat.Fill(dasSat, "grdSat")

            davSat = dasSat.Tables("grdSat").DefaultView
            grdSat.DataSource = davSat

        Catch error_Renamed As Exception

            MessageBox.Show(error_Renamed.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSat.Dispose()
            dasSat.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

End Class
