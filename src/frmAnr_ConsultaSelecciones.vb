Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmAnr_ConsultaSelecciones
    Dim cnnBDOpe As New SqlConnection
    Dim dapSel As New SqlDataAdapter
    Dim dasSel As New DataSet
    Dim strSel As String
    Dim davSel As New DataView

    Dim strFiltro As String
    Dim strFilNombre As String

    Public Sub New()

        InitializeComponent()

        ' Scaled here, once: Load runs again each time a caller shows a kept instance again.
        Dim claAjuForm As New claseResizeForm
        claAjuForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdSel
        claAjuForm.ResizeGrid()

    End Sub

    Private Sub frmAnr_ConsultaSelecciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only Asigna_campos sets the key, so closing without choosing leaves the caller an empty
        ' key.
        modClaveSel = ""
        Select Case modAc
            Case 1
                Text = "Análisis de Rendimiento - Grupos de póliza de ingresos"
            Case 2
                Text = "Análisis de Rendimiento - Grupos de póliza de compras"
            Case Else
                Text = "Análisis de Rendimiento - Selecciones"
        End Select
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
                grdSel_DoubleClick(grdSel, EventArgs.Empty)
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

    Private Sub grdSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.Click, grdSel.CurrentCellChanged

        ' CurrentRowIndex is -1 when the grid has no rows.
        If grdSel.CurrentRowIndex = -1 Then Return
        grdSel.Select(grdSel.CurrentRowIndex)

    End Sub

    Private Sub grdSel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick

        If grdSel.CurrentRowIndex = -1 Or davSel.Count = 0 Then Return
        Asigna_campos()
        Me.Close()

    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        grdSel_DoubleClick(grdSel, EventArgs.Empty)

    End Sub

    Private Sub Procesa_grid()

        Ejecuta_Proceso()
        grdSel.DataSource = davSel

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
        davSel.RowFilter = strFiltro

    End Sub

    Private Sub Asigna_campos()

        ' CurrentRowIndex indexes the view, so the key comes from the row as currently filtered
        ' and sorted.
        modClaveSel = davSel.Item(grdSel.CurrentRowIndex).Item("aCve").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(txtNombre, "Búsqueda por clave o descripción")
        ToolTip1.SetToolTip(grdSel, "Doble click o Enter en registro para insertar" & Chr(13) & "Esc para salir")

    End Sub

    Private Sub Exhibe_grid()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' modAc picks the list: 0 the selections, 1 the income-policy groups, 2 the purchase-
            ' policy groups.
            Select Case modAc
                Case 1
                    strSel = "SELECT OpeAci_Clave AS aCve, OpeAci_Des AS aDes FROM OpeAci ORDER BY OpeAci_Clave"
                Case 2
                    strSel = "SELECT OpeAcc_Clave AS aCve, OpeAcc_Des AS aDes FROM OpeAcc ORDER BY OpeAcc_Clave"
                Case Else
                    strSel = "SELECT * FROM vwSel ORDER BY aCve"
            End Select

            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpe)
            dasSel = New DataSet()
            ' The table name "grdSel" matches DataGridTableStyle1.MappingName, so the column
            ' styles apply to these rows.
            dapSel.Fill(dasSel, "grdSel")

            davSel = dasSel.Tables("grdSel").DefaultView
            grdSel.DataSource = davSel

        Catch error_Renamed As Exception

            MessageBox.Show(error_Renamed.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

End Class
