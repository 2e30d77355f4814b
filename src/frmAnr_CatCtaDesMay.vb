Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmAnr_CatCtaDesMay
    Dim cnnBDCnt As New SqlConnection
    Dim dapCta As New SqlDataAdapter
    Dim dasCta As New DataSet
    Dim strCta As String
    Dim davCta As New DataView

    Dim strFiltro As String
    Dim strFilNombre As String

    Public Sub New()

        InitializeComponent()

        ' Scaled here, once: Load runs again each time a caller shows a kept instance again.
        Dim claAjuForm As New claseResizeForm
        claAjuForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCta
        claAjuForm.ResizeGrid()

    End Sub

    Private Sub frmAnr_CatCtaDesMay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only Asigna_campos sets the key, so closing without choosing leaves the caller an empty
        ' key.
        modClaveCnt = ""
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
                grdCta_DoubleClick(grdCta, EventArgs.Empty)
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

    Private Sub grdCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCta.Click, grdCta.CurrentCellChanged

        ' CurrentRowIndex is -1 when the grid has no rows.
        If grdCta.CurrentRowIndex = -1 Then Return
        grdCta.Select(grdCta.CurrentRowIndex)

    End Sub

    Private Sub grdCta_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCta.DoubleClick

        If grdCta.CurrentRowIndex = -1 Or davCta.Count = 0 Then Return
        Asigna_campos()
        Me.Close()

    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        grdCta_DoubleClick(grdCta, EventArgs.Empty)

    End Sub

    Private Sub Procesa_grid()

        Ejecuta_Proceso()
        grdCta.DataSource = davCta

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
        davCta.RowFilter = strFiltro

    End Sub

    Private Sub Asigna_campos()

        ' CurrentRowIndex indexes the view, so the key comes from the row as currently filtered
        ' and sorted. The account is handed on as stored, four-digit levels parted by a space
        ' ("XXXX XXXX XXXX XXXX"), the layout the callers cut at 1, 6, 11 and 16.
        modClaveCnt = davCta.Item(grdCta.CurrentRowIndex).Item("aCve").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(txtNombre, "Búsqueda por cuenta o nombre")
        ToolTip1.SetToolTip(grdCta, "Doble click o Enter en registro para insertar" & Chr(13) & "Esc para salir")

    End Sub

    Private Sub Exhibe_grid()

        Try

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCta = "SELECT CntCat_Clave AS aCve, CntCat_Nom AS aDes FROM CntCat ORDER BY CntCat_Clave"

            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCnt)
            dasCta = New DataSet()
            ' The table name "grdCta" matches DataGridTableStyle1.MappingName, so the column
            ' styles apply to these rows.
            dapCta.Fill(dasCta, "grdCta")

            davCta = dasCta.Tables("grdCta").DefaultView
            grdCta.DataSource = davCta

        Catch error_Renamed As Exception

            MessageBox.Show(error_Renamed.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

End Class
