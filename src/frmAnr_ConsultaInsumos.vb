Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmAnr_ConsultaInsumos
    Dim cnnBDOpe As New SqlConnection
    Dim dapIns As New SqlDataAdapter
    Dim dasIns As New DataSet
    Dim strIns As String
    Dim davIns As New DataView

    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilTip As String
    Dim bolUpc As Boolean

    Public Sub New()

        InitializeComponent()

        ' Scaled here, once: Load runs again each time a caller shows a kept instance again.
        Dim claAjuForm As New claseResizeForm
        claAjuForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdIns
        claAjuForm.ResizeGrid()

    End Sub

    Private Sub frmAnr_ConsultaInsumos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only Asigna_campos sets the key, so closing without choosing leaves the caller an empty
        ' key.
        modClaveIns = ""
        modClaveUpc = ""
        ' The key's first character is the type. modTipIns 1 (materia prima) lists type 1 only;
        ' otherwise modTip is the type to list, 4 lists every type, and 0 lists the items
        ' registered by UPC, searched by their UPC.
        strFilTip = ""
        If modTipIns = 1 Then
            strFilTip = "(aCve LIKE '1*')"
        ElseIf modTip <> 4 Then
            strFilTip = "(aCve LIKE '" & modTip & "*')"
        End If
        bolUpc = (modTip = 0 And modTipIns <> 1)
        If bolUpc Then
            lblNombre.Text = "UPC"
        Else
            lblNombre.Text = "Buscar"
        End If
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
                grdIns_DoubleClick(grdIns, EventArgs.Empty)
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

    Private Sub grdIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIns.Click, grdIns.CurrentCellChanged

        ' CurrentRowIndex is -1 when the grid has no rows.
        If grdIns.CurrentRowIndex = -1 Then Return
        grdIns.Select(grdIns.CurrentRowIndex)

    End Sub

    Private Sub grdIns_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIns.DoubleClick

        If grdIns.CurrentRowIndex = -1 Or davIns.Count = 0 Then Return
        Asigna_campos()
        Me.Close()

    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        grdIns_DoubleClick(grdIns, EventArgs.Empty)

    End Sub

    Private Sub Procesa_grid()

        Ejecuta_Proceso()
        grdIns.DataSource = davIns

    End Sub

    ''' <summary>
    ''' Within the type filter, the search box matches the start of the key or any part of the
    ''' description (any part of the UPC in a UPC lookup); quotes are doubled so that the text
    ''' cannot break the filter expression.
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        strFiltro = strFilTip
        If txtNombre.Text <> "" Then
            strFilNombre = EscapaLike(txtNombre.Text)
            If bolUpc Then
                strFilNombre = "(aUpc LIKE '*" & strFilNombre & "*')"
            Else
                strFilNombre = "(aCve LIKE '" & strFilNombre & "*' OR aDes LIKE '*" & strFilNombre & "*')"
            End If
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If
        davIns.RowFilter = strFiltro

    End Sub

    Private Sub Asigna_campos()

        ' CurrentRowIndex indexes the view, so the key comes from the row as currently filtered
        ' and sorted. The key is the type followed by the code, e.g. "100012"; an item with no
        ' UPC hands on an empty modClaveUpc.
        modClaveIns = davIns.Item(grdIns.CurrentRowIndex).Item("aCve").ToString.Trim
        modClaveUpc = davIns.Item(grdIns.CurrentRowIndex).Item("aUpc").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(txtNombre, "Búsqueda por clave o descripción (por UPC en consulta de UPC)")
        ToolTip1.SetToolTip(grdIns, "Doble click o Enter en registro para insertar" & Chr(13) & "Esc para salir")

    End Sub

    Private Sub Exhibe_grid()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strIns = "SELECT * FROM vwIns ORDER BY aCve"

            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dasIns = New DataSet()
            ' The table name "grdIns" matches DataGridTableStyle1.MappingName, so the column
            ' styles apply to these rows.
            dapIns.Fill(dasIns, "grdIns")

            davIns = dasIns.Tables("grdIns").DefaultView
            davIns.RowFilter = strFilTip
            grdIns.DataSource = davIns

        Catch error_Renamed As Exception

            MessageBox.Show(error_Renamed.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
            dasIns.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

End Class
