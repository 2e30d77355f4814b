Option Strict Off
Option Explicit On

''' <summary>
''' Operating year of the start. The list holds the years of the SegAnos vector (modVectorAnos,
''' 4 characters per system) and the current year, the newest first, with modAno chosen.
''' Aceptar sets modAno and points the database names at that year as the start does for a
''' remembered session: the first 13 characters of modstrBDOpe / modstrBDCnt / modstrBDCxp
''' ("BDOpe_&lt;lic&gt;_") followed by the year. Cancelar changes nothing.
''' </summary>
Public Class frmAnr_AnoOperacion

    Inherits System.Windows.Forms.Form

    Private Sub frmAnr_AnoOperacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lstAnos As New List(Of String)
        Dim strAno As String
        Dim intI As Integer

        For intI = 1 To Len(modVectorAnos) Step 4
            strAno = Mid(modVectorAnos, intI, 4)
            If strAno Like "####" AndAlso Not lstAnos.Contains(strAno) Then lstAnos.Add(strAno)
        Next intI
        strAno = Today.Year.ToString
        If Not lstAnos.Contains(strAno) Then lstAnos.Add(strAno)
        lstAnos.Sort()
        lstAnos.Reverse()

        cboAno.Items.Clear()
        cboAno.Items.AddRange(lstAnos.ToArray)
        cboAno.SelectedIndex = Math.Max(0, lstAnos.IndexOf(modAno))
        cboAno.Focus()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        modAno = cboAno.Text

        Try
            modstrBDOpe = Mid(modstrBDOpe, 1, 13) & modAno
        Catch ex As Exception
        End Try
        Try
            modstrBDCnt = Mid(modstrBDCnt, 1, 13) & modAno
        Catch ex As Exception
        End Try
        Try
            modstrBDCxp = Mid(modstrBDCxp, 1, 13) & modAno
        Catch ex As Exception
        End Try

        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub
End Class
