Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmAnr_ConsultarIvas
    Dim cnnBDOpe As New SqlConnection
    Dim dapIva As New SqlDataAdapter
    Dim dasIva As New DataSet
    Dim strIva As String
    Dim davIva As New DataView

    Public Sub New()

        InitializeComponent()

        ' Scaled here, once: Load runs again each time a caller shows a kept instance again.
        Dim claAjuForm As New claseResizeForm
        claAjuForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdIva
        claAjuForm.ResizeGrid()

    End Sub

    Private Sub frmAnr_ConsultarIvas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only Asigna_campos sets the key, so closing without choosing leaves the caller an empty
        ' key.
        modClaveIva = ""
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
                grdIva_DoubleClick(grdIva, EventArgs.Empty)
                Return True
            Case Keys.Escape
                Me.Close()
                Return True
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    Private Sub grdIva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIva.Click, grdIva.CurrentCellChanged

        ' CurrentRowIndex is -1 when the grid has no rows.
        If grdIva.CurrentRowIndex = -1 Then Return
        grdIva.Select(grdIva.CurrentRowIndex)

    End Sub

    Private Sub grdIva_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIva.DoubleClick

        If grdIva.CurrentRowIndex = -1 Or davIva.Count = 0 Then Return
        Asigna_campos()
        Me.Close()

    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        grdIva_DoubleClick(grdIva, EventArgs.Empty)

    End Sub

    Private Sub Asigna_campos()

        ' CurrentRowIndex indexes the view, so the key comes from the row as currently sorted.
        modClaveIva = davIva.Item(grdIva.CurrentRowIndex).Item("aCve").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(grdIva, "Doble click o Enter en registro para insertar" & Chr(13) & "Esc para salir")

    End Sub

    Private Sub Exhibe_grid()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strIva = "SELECT OpeIva_Clave AS aCve, OpeIva_Por AS aPor FROM OpeIva ORDER BY OpeIva_Clave"

            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDOpe)
            dasIva = New DataSet()
            ' The table name "grdIva" matches DataGridTableStyle1.MappingName, so the column
            ' styles apply to these rows.
            dapIva.Fill(dasIva, "grdIva")

            davIva = dasIva.Tables("grdIva").DefaultView
            grdIva.DataSource = davIva

        Catch error_Renamed As Exception

            MessageBox.Show(error_Renamed.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIva.Dispose()
            dasIva.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

End Class
