' Lets the user pick a day (1 to 7) and a turn (1 to 3) for a location number read from a text
' file, lists the matching OpeProgRen rows in grdCdx, and shows the inputs of the clicked row in
' grdCdx2 with their aPes weights scaled by the row's Can value. The methods pass almost nothing
' as parameters: the selected day, turn and location, the current Fol, Gpo, Sta and Can, and the
' connections, adapters, DataSets and DataViews of each query all live in form-level fields. Every
' day or turn click first runs Inicializar, which re-reads the location and reloads both grids,
' and only then queries the new selection. A row click copies its values into mFol, mGpo, mDes and
' mdecCan, which Proceso_Grabar and the report titles read later. The toolbar toggles a row's Sta
' with an UPDATE plus a Registra_seguridad entry, and combo choices 2 and 3 add up the inputs of
' every listed row into grdCdx2.
Imports System.Data.SqlClient

Public Class frmAnr_PrepRen

    ''' <summary>
    ''' Shared by Leer_Loc, Exhibe_Cdx, Actualiza_datos and Proceso_Grabar; each of them closes and
    ''' disposes it when done, so each one sets ConnectionString again before calling Open.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    ''' <summary>
    ''' Separate connections for the grdCdx2 query, the folio existence check and the per-group
    ''' input query, so none of them depends on the state of cnnBDOpe.
    ''' </summary>
    Dim cnnBDCdx2 As New SqlConnection
    Dim cnnBDCdx3 As New SqlConnection
    Dim cnnBDCdx4 As New SqlConnection
    ''' <summary>
    ''' SQL text that Actualiza_datos and Actualiza_datos2 execute; callers assign it just before
    ''' the call.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim dapDatos As New SqlDataAdapter

    Dim dapOpe As New SqlDataAdapter
    Dim cmdOpe As New SqlCommand
    Dim darOpe As SqlDataReader
    Dim dasOpe As New DataSet
    Dim strOpe As String
    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader

    Dim davCdx2 As New DataView
    Dim dapCdx2 As New SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim strCdx2 As String
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader

    Dim davCdx3 As New DataView
    Dim dapCdx3 As New SqlDataAdapter
    Dim dasCdx3 As New DataSet
    Dim datCdx3 As New DataTable
    Dim strCdx3 As String
    Dim cmdCdx3 As New SqlCommand
    Dim darCdx3 As SqlDataReader

    Dim davCdx4 As New DataView
    Dim dapCdx4 As New SqlDataAdapter
    Dim dasCdx4 As New DataSet
    Dim datCdx4 As New DataTable
    Dim strCdx4 As String
    Dim cmdCdx4 As New SqlCommand
    Dim darCdx4 As SqlDataReader

    Dim dapLoc As New SqlDataAdapter
    Dim cmdLoc As New SqlCommand
    Dim darLoc As SqlDataReader
    Dim dasLoc As New DataSet
    Dim strLoc As String

    Dim btnLoc(9) As Button
    ''' <summary>
    ''' Indexes 1 to 7 hold the day buttons and 1 to 3 the turn buttons, with index 0 left empty, so
    ''' intBtnDia and intBtnTur can index the arrays directly.
    ''' </summary>
    Dim btnDia(7) As Button
    Dim btnTur(3) As Button

    ''' <summary>
    ''' Location number from the text file read in Inicializar_2; it is 1 when the file cannot be
    ''' read.
    ''' </summary>
    Dim intBtnLoc As Integer
    ''' <summary>
    ''' Starts as DayOfWeek (0 for Sunday to 6 for Saturday); Inicializar_2 turns 0 into 7, so
    ''' queries and buttons always use 1 to 7.
    ''' </summary>
    Dim intBtnDia As Integer
    Dim intBtnTur As Integer

    ''' <summary>
    ''' Shared loop counter; Asignar_Amarillo also reads it as the grid row to paint, so callers set
    ''' it right before calling.
    ''' </summary>
    Dim intI As Integer
    Dim intJ As Integer
    Dim intK2 As Integer
    Dim intDia As Integer

    Dim intFol As Integer
    Dim intCRI As Integer
    Dim intCon As Integer
    Dim intC As Integer
    Dim intK As Integer
    Dim intSeg As Integer
    ''' <summary>
    ''' Clicked day before Sunday is mapped to 7; grdCdx_Click compares it with today's DayOfWeek to
    ''' decide whether editing is allowed.
    ''' </summary>
    Dim intBtnSel As Integer

    Dim strRojo As String
    Dim strAmarillo As String
    Dim strVerde As String
    Dim strBlanco As String
    Dim strPF As String
    Dim strFechaG As String
    Dim strTur As String
    Dim strFol As String
    Dim strTxt As String
    ''' <summary>
    ''' Status of the current row: "1" paints the row yellow and "0" or anything else leaves the
    ''' normal alternating colour.
    ''' </summary>
    Dim strSta As String
    Dim strTem As String
    Dim strDia As String
    Dim strDes As String
    Dim strGpo As String

    Dim bolExisteGpo As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExiste As Boolean
    Dim bolNvoCdx As Boolean
    Dim bolExisteLoc As Boolean

    Dim decCan As Decimal

    Dim claResize As New claseResizeForm

    ''' <summary>
    ''' Carry one input row from Calcular_TodosLosInsumos into Registrar_EnGrid; Proceso_Grabar and
    ''' the Modificar handler also write to them.
    ''' </summary>
    Dim strCveIns, strDesGpo As String
    Dim decPes, decUni As Decimal
    Dim strCveGpo, strUan, strCvePrv, strCveUpc, strInsGpo, strUni As String
    Dim decFco, decPco, decCanX, decEnt, decSue, decInv, decCanGpo, decPesA As Decimal

    Private Sub frmPr2_MenuPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        intSeg = 10
        'Si es Windows 7 está en Archivos de programa (x86), cuando es 32 bits está en Archivos de programa
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' Full paths of the button images; Asignar_ColorDia and Asignar_ColorTur load them with
        ' Image.FromFile on every repaint.
        strVerde = strPF & "\Contoso\Análisis de Rendimiento\Botones\ContosoD300_BotonC9.png"
        strRojo = strPF & "\Contoso\Análisis de Rendimiento\Botones\ContosoD300_BotonC5.png"
        strBlanco = strPF & "\Contoso\Análisis de Rendimiento\Botones\ContosoD300_BotonBlanco.png"
        strAmarillo = strPF & "\Contoso\Análisis de Rendimiento\Botones\ContosoD300_BotonC7.png"


        ' The button arrays and the grid columns must be set up before Inicializar, because
        ' Asignar_ColorDia and Asignar_ColorTur index the arrays and Asignar_colorAmarillo reads
        ' the "Sta" cells.
        Cargar_Botones()
        Asignar_PrmGrdCdx()
        Ordenar_ColumnasCdx()

        ' Sunday gives 0 here; Inicializar_2 stores it as 7 while intBtnSel keeps the 0.
        intBtnDia = DateTime.Today.DayOfWeek()
        intBtnTur = 1

        Inicializar()

        'Redimensionar el formulario en función a la resolución en que se exhibe
        Dim objResize As New claseResizeForm()
        objResize.ResizeForm(Me, mWidht, mHeight)
        mGrdView = grdCdx 'Para el resize del gridview
        objResize.ResizeGridView()
        mGrd = grdCdx2
        objResize.ResizeGrid()

        Me.CenterToScreen()

        Dim objLogo As New claseLogoSierra()
        objLogo.clase_ExhibeLogo()
        ' When the logo or icon property throws, the empty Catch leaves the form's default image
        ' and icon.
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnTur1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTur1.Click
        ' Inicializar reloads both grids with the previous selection; the new turn is then set,
        ' painted red and queried again by Exhibe_Cdx. The other turn and day handlers follow the
        ' same order.
        Inicializar()
        intBtnTur = 1
        Asignar_ColorTur()
        Exhibe_Cdx()
    End Sub
    Private Sub btnTur2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTur2.Click
        Inicializar()
        intBtnTur = 2
        Asignar_ColorTur()
        Exhibe_Cdx()
    End Sub
    Private Sub btnTur3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTur3.Click
        Inicializar()
        intBtnTur = 3
        Asignar_ColorTur()
        Exhibe_Cdx()
    End Sub
    Private Sub btnDia1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDia1.Click
        Inicializar()
        ' intBtnSel gets the same 1 to 7 value so the edit check in grdCdx_Click compares the
        ' clicked day, not a 0 for Sunday.
        intBtnDia = 1
        intBtnSel = 1
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub
    Private Sub btnDia2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDia2.Click
        Inicializar()
        intBtnDia = 2
        intBtnSel = 2
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub
    Private Sub btnDia3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDia3.Click
        Inicializar()
        intBtnDia = 3
        intBtnSel = 3
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub
    Private Sub btnDia4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDia4.Click
        Inicializar()
        intBtnDia = 4
        intBtnSel = 4
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub
    Private Sub btnDia5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDia5.Click
        Inicializar()
        intBtnDia = 5
        intBtnSel = 5
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub
    Private Sub btnDia6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDia6.Click
        Inicializar()
        intBtnDia = 6
        intBtnSel = 6
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub
    Private Sub btnDia7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDia7.Click
        Inicializar()
        intBtnDia = 7
        intBtnSel = 7
        Asignar_ColorDia()
        Exhibe_Cdx()
    End Sub
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        ' An empty list leaves every field and the m values as they were.
        If davCdx.Count > 0 Then
            Try
                ' Each cell read falls back to "" or 0 when the cell is missing or its value does
                ' not convert, for example DBNull into a String or Decimal.
                strFol = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Fol").Value
            Catch ex As Exception
                strFol = ""
            End Try
            ' mFol, mGpo, mDes and mdecCan keep the clicked row for Proceso_Grabar and for the
            ' titles built in ImprimirToolStripButton_Click.
            mFol = strFol
            Try
                strSta = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Sta").Value
            Catch ex As Exception
                strSta = ""
            End Try
            Try
                strGpo = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Gpo").Value
            Catch ex As Exception
                strGpo = ""
            End Try
            mGpo = strGpo
            Try
                strDesGpo = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Des").Value
            Catch ex As Exception
                strDesGpo = ""
            End Try
            mDes = strDesGpo
            Try
                decCan = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Can").Value
            Catch ex As Exception
                decCan = 0
            End Try
            mdecCan = decCan

            ' Exhibir_cdx2 reloads the unscaled weights and Calcular_Peso then multiplies them
            ' once by decCan; swapping the two calls would lose the scaling.
            Exhibir_cdx2()
            Calcular_Peso()

            ' Days earlier in the week than today are locked: today Wednesday (3) and clicked day
            ' 2 gives 2 < 3, so both buttons are disabled. Day 7 is never locked, and on a Sunday
            ' (0) no day is.
            If intBtnSel < DateTime.Today.DayOfWeek() Then
                EnProcesoToolStripButton1.Enabled = False
                ModificarToolStripButton1.Enabled = False
            Else
                EnProcesoToolStripButton1.Enabled = True
                ModificarToolStripButton1.Enabled = True
            End If

            grdCdx2.CaptionText = "INSUMOS" & "                   " & "FOLIO  " & strFol
        End If
    End Sub
    Private Sub Actualizar_Color()
        Dim strStaAnt As String = strSta

        ' Only "0" and "1" are toggled; any other value is written back unchanged.
        Select Case strSta
            Case "0"
                strSta = "1"
            Case "1"
                strSta = "0"
        End Select

        Try
            ' The grid cell changes before the database and is set back when the UPDATE fails.
            grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Sta").Value = strSta
        Catch ex As Exception
            ' An empty strSta reaches PreparaStr, which sends it to the UPDATE as NULL.
            strSta = ""
        End Try

        Try

            strOpe = "UPDATE OpeProgRen " & _
                      "SET OpeProgRen_Sta = " & PreparaStr(strSta) & " " & _
                      "WHERE OpeProgRen_Fol = " & PreparaStr(strFol)
            dapOpe.UpdateCommand = New SqlCommand(strOpe, cnnBDOpe)

            strDatos = strOpe
            Actualiza_datos()
            ' The database kept the old value, so the grid cell is set back to strStaAnt and no
            ' log entry is written.
            If bolError Then
                strSta = strStaAnt
                grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Sta").Value = strSta
                Exit Sub
            End If

            ' strTipo and strActividad are read by Registra_seguridad; the text records the folio,
            ' the new status and the location, turn and day.
            strTipo = "M"
            Select Case strSta
                Case "0"
                    strActividad = "Modificación: Inactivar producción Folio " & strFol & "  " & strSta & ", L" & intBtnLoc.ToString & ", T" & intBtnTur.ToString & ", D" & intBtnDia.ToString
                Case "1"
                    strActividad = "Modificación: Activar producción Folio " & strFol & "  " & strSta & ", L" & intBtnLoc.ToString & ", T" & intBtnTur.ToString & ", D" & intBtnDia.ToString
            End Select
            Call Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            dapOpe.Dispose()
        End Try

    End Sub
    Private Sub Actualiza_datos()
        Try
            bolError = False
            ' The connection string is set again because the previous user of cnnBDOpe disposed
            ' it.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' bolError is the only failure signal callers get; Actualizar_Color checks it to undo
            ' the grid change.
            bolError = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub Actualiza_datos2()
        Try
            ' Requires cnnBDOpe to be open already and leaves it open, so Proceso_Grabar can send
            ' many INSERTs on one connection; a failure shows a message but sets no flag.
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    Private Sub Inicializar()
        'Utilizado cuando se entra y cuando se da clic en día y turno
        Inicializar_2()
    End Sub
    Private Sub Inicializar_2()
        strGpo = ""

        ' All toolbar actions start disabled; Exhibe_Cdx re-enables printing when rows exist and
        ' grdCdx_Click re-enables editing.
        ImprimirToolStripButton.Enabled = False
        EnProcesoToolStripButton1.Enabled = False
        ModificarToolStripButton1.Enabled = False

        'Leer archivo de texto con No. de Localización
        strTxt = "C:\SierraDocs\LocPdr.txt"
        Try
            ' Uses file number 1; a failed open is swallowed, the LineInput below then throws and
            ' intBtnLoc falls back to 1.
            FileOpen(1, strTxt, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
        Catch ex As Exception
        End Try
        Try
            ' Val reads only a leading number: "12 x" gives 12 and "abc" gives 0.
            intBtnLoc = Val(LineInput(1))
        Catch ex As Exception
            intBtnLoc = 1
        End Try
        FileClose(1)
        Leer_Loc()

        Asignar_ColorTur()
        ' intBtnSel keeps the raw value, so Sunday stays 0 there while intBtnDia becomes 7.
        intBtnSel = intBtnDia
        If intBtnDia = 0 Then intBtnDia = 7
        Asignar_ColorDia()


        ' With Gpo and Fol empty, PreparaStr builds "= NULL" conditions, which match no rows under
        ' default ANSI_NULLS, so grdCdx2 ends up empty.
        strGpo = ""
        strFol = ""
        Exhibe_Cdx()

        Asignar_colorAmarillo()
        Exhibir_cdx2()
        grdCdx2.CaptionText = "INSUMOS"
        bolNvoCdx = True
    End Sub
    Private Sub Leer_Loc()
        Try
            lblLoc.Text = ""
            bolExisteLoc = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' The Integer location is converted to text implicitly before PreparaStr quotes it.
            strLoc = "SELECT * FROM OpeLoc WHERE OpeLoc_Cve = " & PreparaStr(intBtnLoc)
            cmdLoc = New SqlCommand(strLoc, cnnBDOpe)
            dapLoc.SelectCommand = New SqlCommand(strLoc, cnnBDOpe)
            darLoc = cmdLoc.ExecuteReader

            If darLoc.HasRows Then
                If darLoc.Read Then
                    Try
                        ' The label shows the number and the trimmed second column; if that column
                        ' is not text the label stays empty while bolExisteLoc still becomes True.
                        lblLoc.Text = intBtnLoc.ToString & "  " & darLoc.GetString(1).Trim         'CveLoc
                    Catch ex As Exception

                    End Try
                    bolExisteLoc = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdLoc.Dispose()
            dapLoc.Dispose()
            If darLoc IsNot Nothing Then darLoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub Exhibe_Cdx()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' Combo choice 3 drops the turn condition, so rows from every turn of the location and
            ' day are listed.
            If ToolStripComboBox1.SelectedIndex = 3 Then
                strCdx = "SELECT OpeProgRen.OpeProgRen_Fol AS aFol, OpeProgRen.OpeProgRen_Fec AS aFec, " & _
                  "OpeProgRen.OpeProgRen_Gpo AS aGpo, OpeGpo.OpeGpo_Desc AS aDes, " & _
                  "OpeProgRen.OpeProgRen_Loc AS aLoc, OpeProgRen.OpeProgRen_Tur AS aTur, " & _
                  "OpeProgRen.OpeProgRen_Dia AS aDia, OpeProgRen.OpeProgRen_Alo AS aAlo, " & _
                  "OpeProgRen.OpeProgRen_Ald AS aAld, OpeProgRen.OpeProgRen_Can AS aCan, " & _
                  "OpeProgRen.OpeProgRen_Sta AS aSta, OpeGpo.OpeGpo_Ins AS aIns, " & _
                  "OpeIns.OpeIns_Des AS aDesIns, OpeIns.OpeIns_Uco AS aUco " & _
                  "FROM OpeProgRen INNER JOIN OpeGpo ON OpeProgRen.OpeProgRen_Gpo = OpeGpo.OpeGpo_Clave " & _
                  "LEFT OUTER JOIN OpeIns ON OpeGpo.OpeGpo_Ins = OpeIns.OpeIns_Cve " & _
                  "WHERE OpeProgRen_Loc = " & PreparaStr(intBtnLoc) & " " & _
                  "AND OpeProgRen_Dia = " & PreparaStr(intBtnDia) & " " & _
                  "ORDER BY aFol"
            Else
                strCdx = "SELECT OpeProgRen.OpeProgRen_Fol AS aFol, OpeProgRen.OpeProgRen_Fec AS aFec, " & _
                  "OpeProgRen.OpeProgRen_Gpo AS aGpo, OpeGpo.OpeGpo_Desc AS aDes, " & _
                  "OpeProgRen.OpeProgRen_Loc AS aLoc, OpeProgRen.OpeProgRen_Tur AS aTur, " & _
                  "OpeProgRen.OpeProgRen_Dia AS aDia, OpeProgRen.OpeProgRen_Alo AS aAlo, " & _
                  "OpeProgRen.OpeProgRen_Ald AS aAld, OpeProgRen.OpeProgRen_Can AS aCan, " & _
                  "OpeProgRen.OpeProgRen_Sta AS aSta, OpeGpo.OpeGpo_Ins AS aIns, " & _
                  "OpeIns.OpeIns_Des AS aDesIns, OpeIns.OpeIns_Uco AS aUco " & _
                  "FROM OpeProgRen INNER JOIN OpeGpo ON OpeProgRen.OpeProgRen_Gpo = OpeGpo.OpeGpo_Clave " & _
                  "LEFT OUTER JOIN OpeIns ON OpeGpo.OpeGpo_Ins = OpeIns.OpeIns_Cve " & _
                  "WHERE OpeProgRen_Loc = " & PreparaStr(intBtnLoc) & " " & _
                  "AND OpeProgRen_Tur = " & PreparaStr(intBtnTur) & " " & _
                  "AND OpeProgRen_Dia = " & PreparaStr(intBtnDia) & " " & _
                  "ORDER BY aFol"
            End If

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            ' A new DataSet on each call keeps rows of the previous selection from being merged
            ' into the new one.
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            ' Disposing the DataSet does not clear its tables, so the view bound to grdCdx keeps
            ' its rows.
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        ' Runs even after a failed query, in which case davCdx still holds the previous view.
        If davCdx.Count > 0 Then
            ImprimirToolStripButton.Enabled = True
        Else
            ImprimirToolStripButton.Enabled = False
        End If

        ' Recolours the rows and reloads grdCdx2 with the current strFol and strGpo, which
        ' Inicializar_2 has cleared.
        Asignar_colorAmarillo()
        Exhibir_cdx2()

    End Sub
    Private Sub Exhibe_Cdx2()
        Try
            cnnBDCdx2.ConnectionString = modstrcnnBDOpe
            cnnBDCdx2.Open()
            ' strCdx2 must be set before the call; Exhibir_cdx2 and
            ' ModificarToolStripButton1_Click do so.
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            datCdx2 = dasCdx2.Tables("tblCdx2")
            If Not dasCdx2 Is Nothing Then

                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
                ' Calcular_Peso, Calcular_TodosLosInsumos and Registrar_EnGrid all change
                ' grdCdx2's rows through davCdx2.
                grdCdx2.DataSource = davCdx2

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try

    End Sub
    Private Sub Exhibe_Cdx3()
        'El propósito es saber si el folio ya está registrado en la BDOpe
        Try
            cnnBDCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDCdx3.Open()
            ' Same load pattern as Exhibe_Cdx2 but not bound to any grid; Proceso_Grabar only
            ' reads davCdx3.Count.
            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")
            If Not dasCdx3 Is Nothing Then

                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDCdx3.Close()
            cnnBDCdx3.Dispose()
        End Try

    End Sub
    Private Sub Calcular_Peso()
        'En base a la cantidad capturada, recalcular los pesos de los insumos
        For intI = 0 To davCdx2.Count - 1
            ' Scales in place, so every call multiplies again: aPes 0.25 with Can 40 becomes 10,
            ' and a second call makes it 400. It must run only once after each reload by
            ' Exhibir_cdx2.
            davCdx2(intI).Item("aPes") = davCdx2(intI).Item("aPes") * decCan
        Next intI
        ' Proceso_Grabar divides by this value to store weights per unit again.
        mdecCan = decCan
    End Sub
    Private Sub Asignar_Amarillo()
        ' The row index comes from the shared intI; a status of "1" marks the row yellow, others
        ' alternate by parity, for example row 3 gives 3 Mod 2 = 1 and WhiteSmoke.
        If strSta = "1" Then
            grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.Yellow
            grdCdx.ClearSelection()
        Else
            Try
                Dim intPar As Integer = intI Mod 2
                If intPar = 0 Then
                    grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.White
                Else
                    grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.WhiteSmoke
                End If
                grdCdx.ClearSelection()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub Asignar_colorAmarillo()
        ' Clearing the selection keeps the selection highlight from covering the colours painted
        ' below.
        grdCdx.ClearSelection()

        ' The row count comes from davCdx because grdCdx is bound to it; intI is copied from intC
        ' because Asignar_Amarillo reads intI.
        For intC = 0 To davCdx.Count - 1
            Try
                strSta = grdCdx.Rows(intC).Cells("Sta").Value
            Catch ex As Exception
                strSta = ""
            End Try
            intI = intC
            Asignar_Amarillo()
        Next intC

    End Sub
    Private Sub Asignar_ColorDia()
        'Determinar cual es el botón rojo
        For intI = 1 To 7
            ' Image.FromFile returns a new Image on every call, so the previous one is disposed
            ' first instead of piling up on each repaint.
            Liberar_Imagen(btnDia(intI))
            If intI = intBtnDia Then
                Try
                    ' Asignar_IntBtnDia finds the selected day by this Red BackColor, which is
                    ' assigned only when the image file loaded.
                    btnDia(intI).BackgroundImage = Image.FromFile(strRojo)
                    btnDia(intI).BackColor = Color.Red
                    btnDia(intI).ForeColor = Color.White
                Catch ex As Exception
                    btnDia(intI).BackgroundImage = Nothing
                End Try

            Else
                Try
                    btnDia(intI).BackgroundImage = Image.FromFile(strBlanco)
                    btnDia(intI).BackColor = Color.White
                    btnDia(intI).ForeColor = Color.Black
                Catch ex As Exception
                    btnDia(intI).BackgroundImage = Nothing
                End Try

            End If
        Next intI
    End Sub
    Private Sub Asignar_ColorTur()
        'Determinar cual es el botón rojo
        For intI = 1 To 3
            ' Same scheme as Asignar_ColorDia for the three turn buttons; Asignar_IntBtnDia reads
            ' the Red BackColor back.
            Liberar_Imagen(btnTur(intI))
            If intI = intBtnTur Then
                Try
                    btnTur(intI).BackgroundImage = Image.FromFile(strRojo)
                    btnTur(intI).BackColor = Color.Red
                    btnTur(intI).ForeColor = Color.White
                Catch ex As Exception
                    btnTur(intI).BackgroundImage = Nothing
                End Try

            Else
                Try
                    btnTur(intI).BackgroundImage = Image.FromFile(strBlanco)
                    btnTur(intI).BackColor = Color.White
                    btnTur(intI).ForeColor = Color.Black
                Catch ex As Exception
                    btnTur(intI).BackgroundImage = Nothing
                End Try

            End If
        Next intI
    End Sub
    Private Sub Liberar_Imagen(ByVal btn As Button)
        If btn.BackgroundImage IsNot Nothing Then
            ' The button is detached from the image before it is disposed, so it never paints a
            ' disposed image.
            Dim imgAnt As Image = btn.BackgroundImage
            btn.BackgroundImage = Nothing
            imgAnt.Dispose()
        End If
    End Sub
    Private Sub Cargar_Botones()
        ' Fills the arrays from index 1, matching the 1-based intBtnDia and intBtnTur.
        btnDia(1) = btnDia1
        btnDia(2) = btnDia2
        btnDia(3) = btnDia3
        btnDia(4) = btnDia4
        btnDia(5) = btnDia5
        btnDia(6) = btnDia6
        btnDia(7) = btnDia7

        btnTur(1) = btnTur1
        btnTur(2) = btnTur2
        btnTur(3) = btnTur3

    End Sub
    Private Sub Asignar_PrmGrdCdx()
        Dim dgvCellStyle As DataGridViewCellStyle

        dgvCellStyle = New DataGridViewCellStyle()
        ' WhiteSmoke alternating rows match the colour Asignar_Amarillo gives odd rows when it
        ' resets a row.
        dgvCellStyle.BackColor = Color.WhiteSmoke
        grdCdx.AlternatingRowsDefaultCellStyle = dgvCellStyle

        grdCdx.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdCdx.RowHeadersVisible = False
        grdCdx.ColumnHeadersVisible = True
        grdCdx.BorderStyle = BorderStyle.Fixed3D
        grdCdx.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdCdx.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdCdx.AllowUserToResizeColumns = False
        grdCdx.AllowUserToResizeRows = False
        grdCdx.AllowUserToAddRows = False

        'Alinear la columna cantidad
        grdCdx.Columns("Can").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub
    Private Sub Ordenar_ColumnasCdx()
        With grdCdx
            ' These names are the design-time column names that grdCdx_Click and
            ' Asignar_colorAmarillo also read cells by.
            .Columns("Fol").DisplayIndex = 0
            .Columns("Fec").DisplayIndex = 1
            .Columns("Gpo").DisplayIndex = 2
            .Columns("Des").DisplayIndex = 3
            .Columns("Ins").DisplayIndex = 4
            .Columns("Uni").DisplayIndex = 5
            .Columns("Loc").DisplayIndex = 6
            .Columns("Tur").DisplayIndex = 7
            .Columns("Dia").DisplayIndex = 8
            .Columns("Alo").DisplayIndex = 9
            .Columns("Ald").DisplayIndex = 10
            .Columns("Can").DisplayIndex = 11
        End With

    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank text becomes the SQL literal NULL; other text has each single quote doubled and is
        ' trimmed and quoted, so "ab'c " becomes 'ab''c'. A Nothing argument throws at Trim.
        If strValor.Trim = "" Then
            Return ("NULL")
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function
    Private Sub grdCdx2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx2.Click, grdCdx2.DoubleClick
        ' Handles both click and double click and only returns early when grdCdx2 has no current
        ' row.
        If grdCdx2.CurrentRowIndex = -1 Then Exit Sub

    End Sub
    Private Sub Calcular_TodosLosInsumos()
        ' Opened outside any Try and closed only after both loops have run.
        cnnBDCdx4.ConnectionString = modstrcnnBDOpe
        cnnBDCdx4.Open()

        'Exhibe todos los insumos agrupados por Insumo

        For intI = 0 To davCdx.Count - 1
            Try
                ' Each listed folio row supplies its group and its Can, which scales the weight of
                ' every input of that group.
                strFol = davCdx(intI).Item("aFol")
            Catch ex As Exception
                strFol = ""
            End Try
            Try
                strSta = davCdx(intI).Item("aSta")
            Catch ex As Exception
                strSta = ""
            End Try
            Try
                strGpo = davCdx(intI).Item("aGpo")
            Catch ex As Exception
                strGpo = ""
            End Try
            Try
                decCan = davCdx(intI).Item("aCan")
            Catch ex As Exception
                decCan = 0
            End Try

            'Identifica si tiene insumos el grupo
            Try
                ' Loads the input rows defined for the folio's group from vwStk.
                strCdx4 = "SELECT * FROM vwStk WHERE aGpo = " & PreparaStr(strGpo)
                dapCdx4.SelectCommand = New SqlCommand(strCdx4, cnnBDCdx4)
                dasCdx4 = New DataSet
                dapCdx4.Fill(dasCdx4, "tblCdx4")
                datCdx4 = dasCdx4.Tables("tblCdx4")
                If Not dasCdx4 Is Nothing Then
                    davCdx4 = New DataView
                    davCdx4 = dasCdx4.Tables("tblCdx4").DefaultView
                End If

            Catch ex As Exception
                ' A failed query leaves an empty view, so that folio adds nothing.
                davCdx4 = New DataView
            Finally

                dapCdx4.Dispose()
                dasCdx4.Dispose()
            End Try


            'Exhibe todos los insumos
            For intK = 0 To davCdx4.Count - 1
                Try
                    strCveGpo = davCdx4(intK).Item("aGpo")                     'CveGpo
                Catch ex As Exception
                    strCveGpo = ""
                End Try
                Try
                    strDesGpo = davCdx4(intK).Item("aDgp")                     'DesGpo
                Catch ex As Exception
                    strDesGpo = ""
                End Try
                Try
                    strCveIns = davCdx4(intK).Item("aIns")                     'CveIns
                Catch ex As Exception
                    strCveIns = ""
                End Try
                Try
                    strDes = davCdx4(intK).Item("aDes")                        'DesIns
                Catch ex As Exception
                    strDes = ""
                End Try
                Try
                    strUni = davCdx4(intK).Item("aUni")                        'Unidad
                Catch ex As Exception
                    strUni = ""
                End Try

                Try
                    decPco = davCdx4(intK).Item("aPco")                        'Costo unitario del insumo
                Catch ex As Exception
                    decPco = 0
                End Try

                Try
                    decCanX = davCdx4(intK).Item("aCan")                        'CantidadInsumo
                Catch ex As Exception
                    decCanX = 0
                End Try


                Try
                    strUan = davCdx4(intK).Item("aUan")                        'Almacén
                Catch ex As Exception
                    strUan = ""
                End Try
                Try
                    strCvePrv = davCdx4(intK).Item("aPrv")                     'ClaPro
                Catch ex As Exception
                    strCvePrv = ""
                End Try
                Try
                    strCveUpc = davCdx4(intK).Item("aUpc")
                Catch ex As Exception
                    strCveUpc = ""              'CveUpc
                End Try


                Try
                    decFco = davCdx4(intK).Item("aFco")                        'Factor de conversión
                Catch ex As Exception
                    decFco = 0
                End Try

                Try
                    decEnt = davCdx4(intK).Item("aEnt")                        'Entradas
                Catch ex As Exception
                    decEnt = 0
                End Try
                Try
                    decSue = davCdx4(intK).Item("aSue")                        'Salidas
                Catch ex As Exception
                    decSue = 0
                End Try
                Try
                    decInv = davCdx4(intK).Item("aInv")
                Catch ex As Exception
                    decInv = 0
                End Try

                Try
                    decPes = davCdx4(intK).Item("aPes")                        'Peso significativo
                Catch ex As Exception
                    decPes = 0
                End Try

                Try
                    strInsGpo = davCdx4(intK).Item("aInsGpo")       'Insumo que tiene el grupo
                Catch ex As Exception
                    strInsGpo = ""
                End Try

                Try
                    decCanGpo = davCdx4(intK).Item("aCanGpo")      'Cantidad del insumo que tiene el grupo
                Catch ex As Exception
                    decCanGpo = 0
                End Try

                ' Adds up weights per input across folios: folio A with Can 10 and input X at aPes
                ' 0.5 adds a row with 5; folio B with Can 4 and the same input finds that row and
                ' sets 5 + 0.5 × 4 = 7.
                If davCdx2.Count > 0 Then
                    bolExiste = False

                    For intK2 = 0 To davCdx2.Count - 1
                        If strCveIns = davCdx2(intK2).Item("aIns") Then               'CveInsxInsumos
                            bolExiste = True
                            Exit For
                        End If
                    Next intK2
                    ' When no match is found, intK2 has run one past the last row, so the read
                    ' fails and the sum starts from 0 before a new row is added.
                    If bolExiste = False Then
                        Try
                            decPesA = davCdx2(intK2).Item("aPes")               ' Peso anterior de lo que se acumula de los grupos previos que tienen este insumo
                        Catch ex As Exception
                            decPesA = 0
                        End Try
                        decPes = decPesA + (decPes * decCan)

                        Registrar_EnGrid()
                    Else
                        Try
                            decPesA = davCdx2(intK2).Item("aPes")               ' Peso anterior de lo que se acumula de los grupos previos que tienen este insumo
                        Catch ex As Exception
                            decPesA = 0
                        End Try
                        decPes = decPesA + (decPes * decCan)

                        davCdx2(intK2).Item("aPes") = decPes
                    End If


                Else
                    ' With no rows in davCdx2 yet, any read fails and the first weight is simply
                    ' aPes times the folio's Can.
                    Try
                        decPesA = davCdx2(intK2).Item("aPes")               ' Peso anterior de lo que se acumula de los grupos previos que tienen este insumo
                    Catch ex As Exception
                        decPesA = 0
                    End Try
                    decPes = decPesA + (decPes * decCan)

                    Registrar_EnGrid()
                End If

            Next intK

        Next intI

        cnnBDCdx4.Close()
        cnnBDCdx4.Dispose()
    End Sub
    Private Sub Registrar_EnGrid()
        Try
            ' AddNew with EndEdit commits the row to tblCdx2, so it appears in grdCdx2 and later
            ' passes of Calcular_TodosLosInsumos find it. A column that the loaded table lacks
            ' throws before EndEdit and only shows the message.
            With davCdx2.AddNew
                .BeginEdit()
                .Item("aGpo") = strCveGpo
                .Item("aDgp") = strDesGpo
                .Item("aIns") = strCveIns
                .Item("aDes") = strDes
                .Item("aUni") = strUni
                .Item("aPco") = decPco
                .Item("aCan") = decCanX
                .Item("aUan") = strUan
                .Item("aPrv") = strCvePrv
                .Item("aUpc") = strCveUpc
                .Item("aFco") = decFco
                .Item("aEnt") = decEnt
                .Item("aSue") = decSue
                .Item("aInv") = decInv
                .Item("aPes") = decPes
                .Item("aInsGpo") = strInsGpo
                .Item("aCanGpo") = decCanGpo
                .EndEdit()

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    Private Sub Asignar_StrDia()
        ' Covers 1 to 7 with Sunday as 7, matching the mapping in Inicializar_2; any other value
        ' leaves strDia as it was.
        Select Case intBtnDia
            Case 1
                strDia = "Lunes"
            Case 2
                strDia = "Martes"
            Case 3
                strDia = "Miércoles"
            Case 4
                strDia = "Jueves"
            Case 5
                strDia = "Viernes"
            Case 6
                strDia = "Sábado"
            Case 7
                strDia = "Domingo"
        End Select
    End Sub
    Private Sub Exhibir_cdx2()
        ' First looks for rows already stored for the folio in vwStk2, and only when there are
        ' none falls back to the group's rows in vwStk.
        strCdx2 = "SELECT * FROM vwStk2 WHERE aFol = " & PreparaStr(strFol)
        Exhibe_Cdx2()

        If davCdx2.Count = 0 Then
            strCdx2 = "SELECT * FROM vwStk WHERE aGpo = " & PreparaStr(strGpo)
            Exhibe_Cdx2()
        End If
    End Sub
    Private Sub Proceso_Grabar()
        ' mFol is the folio of the last row clicked in grdCdx.
        strCdx3 = "SELECT * FROM vwStk2 WHERE aFol = " & PreparaStr(mFol)
        Exhibe_Cdx3()
        ' Rows are inserted only when vwStk2 has none for the folio, so a second save of the same
        ' folio writes nothing.
        If davCdx3.Count = 0 Then
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            For intI = 0 To davCdx2.Count - 1
                Try
                    strCveIns = davCdx2(intI).Item("aIns")
                Catch ex As Exception
                    strCveIns = ""
                End Try
                Try
                    decCanX = davCdx2(intI).Item("aCan")
                Catch ex As Exception
                    decCanX = 0
                End Try
                Try
                    decPes = davCdx2(intI).Item("aPes")
                Catch ex As Exception
                    decPes = 0
                End Try
                'Precalcular el peso que se ha incrementado en base al kg del grupo
                Try
                    ' Undoes Calcular_Peso: 10 / 40 gives back 0.25 per unit. When mdecCan is 0
                    ' the division throws and the empty Catch keeps the scaled value.
                    decPes = decPes / mdecCan
                Catch ex As Exception

                End Try
                Try
                    ' Values are positional (folio, group, input, quantity, weight), so their
                    ' order must match the column order of OpeStk2.
                    strOpe = "INSERT INTO OpeStk2 VALUES (" & PreparaStr(mFol) & "," & _
                                                                PreparaStr(mGpo) & "," & _
                                                                PreparaStr(strCveIns) & "," & _
                                                                PreparaStr(decCanX) & "," & _
                                                                PreparaStr(decPes) & ")"

                    dapOpe.InsertCommand = New SqlCommand(strOpe, cnnBDOpe)

                    strDatos = strOpe
                    ' Sends the INSERT on the connection opened above; a failed row shows a
                    ' message and the loop goes on to the next one.
                    Actualiza_datos2()
                Catch ex As Exception

                End Try

            Next intI
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End If
    End Sub
    Private Sub Asignar_IntBtnDia()
        For intI = 1 To 7
            ' Jumping to the label on the first red day also skips the turn loop, so intBtnTur is
            ' re-read only when no day button is red.
            If btnDia(intI).BackColor = Color.Red Then
                intBtnDia = intI
                GoTo FinIntBtnDia
            End If

        Next intI

        For intI = 1 To 3
            If btnTur(intI).BackColor = Color.Red Then
                intBtnTur = intI
                GoTo FinIntBtnDia
            End If

        Next intI
FinIntBtnDia:
    End Sub
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' Back to today and turn 1; setting the combo to 0 changes only the print tooltip when the
        ' index actually changes, then Inicializar reloads everything.
        intBtnDia = DateTime.Today.DayOfWeek()
        intBtnTur = 1
        ToolStripComboBox1.SelectedIndex = 0
        Inicializar()
    End Sub
    Private Sub SalirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripButton.Click
        Me.Close()
    End Sub
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        ' The combo choice selects the report; mRep, modRep, mTit and modDataView are set before
        ' frmAnr_ImpReportes is shown.
        Select Case ToolStripComboBox1.SelectedIndex
            Case 0
                'Listado de folios
                If davCdx.Count = 0 Then Exit Sub
                Cursor.Current = Cursors.WaitCursor
                mRep = 2

                modRep = 1    'Reporte de formato vertical

                Call Asignar_StrDia()

                mTit = "Loc " & lblLoc.Text & "    Tur " & intBtnTur.ToString & "    Día " & intBtnDia.ToString & " " & strDia

                ' The folio list report uses the grdCdx rows, while the other three use the
                ' grdCdx2 rows.
                modDataView = davCdx

                Dim frmAnr_ImpReportes As New frmAnr_ImpReportes

                frmAnr_ImpReportes.ShowDialog()

                ' The report is logged after the dialog closes.
                strTipo = "R"
                strActividad = "Reporte Preparación de rendimientos " & Date.Today.Date.ToShortDateString & ", L" & intBtnLoc.ToString & ", T" & intBtnTur.ToString & ", D" & intBtnDia.ToString & "   Rep: Listado de folios"
                Call Registra_seguridad()

                Cursor.Current = Cursors.Default
            Case 1
                'Folio seleccionado
                If davCdx2.Count = 0 Then Exit Sub
                Cursor.Current = Cursors.WaitCursor
                mRep = 4

                modRep = 1    'Reporte de formato vertical

                Call Asignar_StrDia()
                mTit = "Loc " & lblLoc.Text & "    Tur " & intBtnTur.ToString & "    Día " & intBtnDia.ToString & " " & strDia
                ' The title uses the values kept by the last grdCdx click; "#,##0.00" formats
                ' 1234.5 as "1,234.50".
                mTit2 = "FOLIO: " & mFol & "   GRUPO: " & mGpo & " " & mDes & "          " & "Cantidad: " & Format(mdecCan, "#,##0.00").ToString
                modDataView = davCdx2

                Dim frmAnr_ImpReportes As New frmAnr_ImpReportes

                frmAnr_ImpReportes.ShowDialog()

                strTipo = "R"
                strActividad = "Reporte Preparación de rendimientos " & Date.Today.Date.ToShortDateString & ", L" & intBtnLoc.ToString & ", T" & intBtnTur.ToString & ", D" & intBtnDia.ToString & "   Rep: Folio seleccionado"
                Call Registra_seguridad()

                Cursor.Current = Cursors.Default
            Case 2
                'Todos los insumos
                If davCdx2.Count = 0 Then Exit Sub
                Cursor.Current = Cursors.WaitCursor
                mRep = 4

                modRep = 1    'Reporte de formato vertical

                Call Asignar_StrDia()
                mTit = "Loc " & lblLoc.Text & "    Tur " & intBtnTur.ToString & "    Día " & intBtnDia.ToString & " " & strDia
                mTit2 = "Insumos de todos los folios del día"

                modDataView = davCdx2

                Dim frmAnr_ImpReportes As New frmAnr_ImpReportes

                frmAnr_ImpReportes.ShowDialog()

                strTipo = "R"
                strActividad = "Reporte Preparación de rendimientos " & Date.Today.Date.ToShortDateString & ", L" & intBtnLoc.ToString & ", T" & intBtnTur.ToString & ", D" & intBtnDia.ToString & "   Rep: Todos los insumos"
                Call Registra_seguridad()

                Cursor.Current = Cursors.Default
            Case 3
                'Todos los turnos
                If davCdx2.Count = 0 Then Exit Sub
                Cursor.Current = Cursors.WaitCursor
                mRep = 4

                modRep = 1    'Reporte de formato vertical

                Call Asignar_StrDia()
                ' No turn appears in this title because choice 3 lists rows of every turn.
                mTit = "Loc " & lblLoc.Text & "    Día " & intBtnDia.ToString & " " & strDia
                mTit2 = "Insumos de todos los folios del día de todos los turnos"

                modDataView = davCdx2

                Dim frmAnr_ImpReportes As New frmAnr_ImpReportes

                frmAnr_ImpReportes.ShowDialog()

                strTipo = "R"
                strActividad = "Reporte Preparación de rendimientos " & Date.Today.Date.ToShortDateString & ", L" & intBtnLoc.ToString & ", T" & intBtnTur.ToString & ", D" & intBtnDia.ToString & "   Rep: Todos los insumos"
                Call Registra_seguridad()

                Cursor.Current = Cursors.Default
        End Select
    End Sub
    Private Sub ModificarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificarToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        ' The clicked folio's inputs are stored before the stock form opens.
        Proceso_Grabar()
        Dim frmAnr_StockInv As New frmAnr_StockInv
        frmAnr_StockInv.ShowDialog()

        'Exhibir el stock de insumos para coadyuvar
        modDataView = modDataView
        ' Reloads grdCdx2 from vwStk with the fixed key "zzz" instead of the folio's group.
        strCdx2 = "SELECT * FROM vwStk WHERE aGpo = " & PreparaStr("zzz")
        Exhibe_Cdx2()

        ' Each pass overwrites the shared fields, so after the loop they hold the values of the
        ' last row of modDataView.
        For intI = 0 To modDataView.Count - 1
            Try
                strCveIns = modDataView(intI).Item("aIns")
            Catch ex As Exception
                strCveIns = ""
            End Try
            Try
                strDes = modDataView(intI).Item("aDes")
            Catch ex As Exception
                strDes = ""
            End Try
            Try
                decUni = modDataView(intI).Item("aUni")
            Catch ex As Exception
                decUni = 0
            End Try

            Try
                decPes = modDataView(intI).Item("aPes")
            Catch ex As Exception
                decPes = 0
            End Try

        Next intI
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub EnProcesoToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnProcesoToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        ' The folio and status come from the current grdCdx row; Actualizar_Color toggles the
        ' status in the grid and the database.
        If davCdx.Count > 0 Then
            Try
                strFol = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Fol").Value
            Catch ex As Exception
                strFol = ""
            End Try
            Try
                strSta = grdCdx.Rows(grdCdx.CurrentCell.RowIndex).Cells("Sta").Value
            Catch ex As Exception
                strSta = ""
            End Try

            Actualizar_Color()
            ' Asignar_Amarillo paints the row given by intI, so it is set to the current row after
            ' the toggle.
            intI = grdCdx.CurrentCell.RowIndex
            Asignar_Amarillo()
        End If

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ActualizarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizarToolStripButton1.Click
        ' Exhibe_Cdx reloads grdCdx2 with unscaled weights, Calcular_Peso scales them once by
        ' decCan from the last row click, and the rows are then recoloured.
        Exhibe_Cdx()
        Calcular_Peso()
        Asignar_colorAmarillo()
    End Sub
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' Choices 0 and 1 only change the print tooltip; choices 2 and 3 rebuild grdCdx2 as the
        ' sum of all inputs.
        Select Case ToolStripComboBox1.SelectedIndex
            Case 0
                ImprimirToolStripButton.ToolTipText = "Imprimir listado de folios"
            Case 1
                ImprimirToolStripButton.ToolTipText = "Imprimir folio seleccionado"
            Case 2
                Cursor.Current = Cursors.WaitCursor
                ' The selected day and turn are read back from the red buttons before
                ' Inicializar_2 reloads the folios, without the turn condition for choice 3.
                Asignar_IntBtnDia()
                Inicializar_2()
                Calcular_TodosLosInsumos()
                Cursor.Current = Cursors.Default
            Case 3
                Cursor.Current = Cursors.WaitCursor
                Asignar_IntBtnDia()
                Inicializar_2()
                Calcular_TodosLosInsumos()
                Cursor.Current = Cursors.Default
        End Select
    End Sub
End Class
