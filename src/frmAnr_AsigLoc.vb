''' <summary>
''' Lets the user pick one of nine numbered location buttons, saves the choice in a one-line text
''' file, highlights the chosen button and shows that location's name from the OpeLoc table. On
''' load, the button array is filled, the saved number is read back, the buttons are recolored and
''' the name is queried. Each click writes the new number, then recolors, which queries the name
''' again. The field intBtnLoc carries the selection between these steps.
''' </summary>
Public Class frmAnr_AsigLoc
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim dapLoc As New SqlClient.SqlDataAdapter
    Dim cmdLoc As New SqlClient.SqlCommand
    Dim darLoc As SqlClient.SqlDataReader
    Dim dasLoc As New DataSet
    Dim strLoc, strRojo, strAmarillo, strVerde, strBlanco, strPF, strFechaG, strTur, strFol, strDia, strTxt, strLinea As String
    Dim intBtnLoc, intI, intDia, intFol, intCRI, intCon As Integer
    ''' <summary>
    ''' Sized 0 to 9 so button numbers index directly; slot 0 stays empty.
    ''' </summary>
    Dim btnLoc(9) As Button
    Dim bolExisteLoc As Boolean


    Private Sub frmAnr_AsigLoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This variable reports the running process's bitness, so a 64-bit process looks for the
        ' button images under the 32-bit program files folder.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        strVerde = strPF + "\Sistemas SIERRA\Análisis de Rendimiento\Botones\SierraD300_BotonC9.png"
        strRojo = strPF + "\Sistemas SIERRA\Análisis de Rendimiento\Botones\SierraD300_BotonC5.png"
        strBlanco = strPF + "\Sistemas SIERRA\Análisis de Rendimiento\Botones\SierraD300_BotonBlanco.png"
        strAmarillo = strPF + "\Sistemas SIERRA\Análisis de Rendimiento\Botones\SierraD300_BotonC7.png"
        ' Must run before Inicializar, because recoloring walks btnLoc(1) to btnLoc(9) and would
        ' hit empty slots otherwise.
        Cargar_Botones()
        Inicializar()

        Dim CLS_LogoSierra As claseLogoSierra
        Dim clsResize As New claseResizeForm

        Call clsResize.ResizeForm(Me, mWidht, mHeight)

        Me.CenterToScreen()
        CLS_LogoSierra = New claseLogoSierra
        CLS_LogoSierra.clase_ExhibeLogo()
        ' If the logo or icon cannot be taken, the error is swallowed and the form keeps its
        ' designer image and icon.
        Try
            Me.PicLogo.Image = CLS_LogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Icon = CLS_LogoSierra.clase_icon
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Inicializar()
        strTxt = "C:\SierraDocs\LocPdr.txt"
        ' A missing file makes FileOpen fail silently and LineInput throw, so the selection falls
        ' back to 1. Val reads only a leading number, so "abc" gives 0 and "12" gives 12, and
        ' either leaves every button white.
        Try : FileOpen(1, strTxt, OpenMode.Input) : Catch ex As Exception : End Try
        Try : intBtnLoc = CInt(Val(LineInput(1))) : Catch ex As Exception : intBtnLoc = 1 : End Try
        FileClose(1)

        Asignar_ColorLoc()
        Leer_Loc()
    End Sub

    Private Sub btnLoc1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoc1.Click
        ' The number is saved before recoloring, so the file already holds the new choice when the
        ' name is queried.
        strLinea = "1"
        intBtnLoc = 1
        Grabar_Archivo()
        Asignar_ColorLoc()
    End Sub

    Private Sub btnLoc2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoc2.Click
        strLinea = "2"
        intBtnLoc = 2
        Grabar_Archivo()
        Asignar_ColorLoc()
    End Sub

    Private Sub btnLoc3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoc3.Click
        strLinea = "3"
        intBtnLoc = 3
        Grabar_Archivo()
        Asignar_ColorLoc()
    End Sub

    Private Sub btnLoc4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoc4.Click
        strLinea = "4"
        intBtnLoc = 4
        Grabar_Archivo()
        Asignar_ColorLoc()
    End Sub

    Private Sub btnLoc5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoc5.Click
        strLinea = "5"
        intBtnLoc = 5
        Grabar_Archivo()
        Asignar_ColorLoc()
    End Sub

    Private Sub btnLoc6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoc6.Click
        strLinea = "6"
        intBtnLoc = 6
        Grabar_Archivo()
        Asignar_ColorLoc()
    End Sub

    Private Sub btnLoc7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoc7.Click
        strLinea = "7"
        intBtnLoc = 7
        Grabar_Archivo()
        Asignar_ColorLoc()
    End Sub

    Private Sub btnLoc8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoc8.Click
        strLinea = "8"
        intBtnLoc = 8
        Grabar_Archivo()
        Asignar_ColorLoc()
    End Sub

    Private Sub btnLoc9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoc9.Click
        strLinea = "9"
        intBtnLoc = 9
        Grabar_Archivo()
        Asignar_ColorLoc()
    End Sub

    ''' <summary>
    ''' Deletes and rewrites the file so it holds only strLinea and a line break, which Inicializar
    ''' reads back with LineInput. File number 1 is shared with Inicializar, so each closes it
    ''' before the other opens it.
    ''' </summary>
    Private Sub Grabar_Archivo()
        Try : Kill(strTxt) : Catch ex As Exception : End Try
        Try : FileOpen(1, strTxt, OpenMode.Output) : Catch ex As Exception : End Try
        Try : Print(1, strLinea) : Catch ex As Exception : MessageBox.Show(ex.Message.ToString) : End Try
        Try : PrintLine(1) : Catch ex As Exception : End Try
        FileClose(1)
    End Sub

    Private Sub Asignar_ColorLoc()
        For intI = 1 To 9
            ' The old image is disposed only after the new one is assigned, releasing the file
            ' lock Image.FromFile keeps.
            Dim imgAnt As Image = btnLoc(intI).BackgroundImage
            If intI = intBtnLoc Then
                ' The selected button gets the red image with white text; if an image fails to
                ' load, the button shows none.
                Try : btnLoc(intI).BackgroundImage = Image.FromFile(strRojo) : btnLoc(intI).ForeColor = Color.White : Catch ex As Exception : btnLoc(intI).BackgroundImage = Nothing : End Try
            Else
                Try : btnLoc(intI).BackgroundImage = Image.FromFile(strBlanco) : btnLoc(intI).ForeColor = Color.Black : Catch ex As Exception : btnLoc(intI).BackgroundImage = Nothing : End Try
            End If
            If imgAnt IsNot Nothing Then imgAnt.Dispose()
        Next
        Leer_Loc()
    End Sub

    Private Sub Leer_Loc()
        Try
            lblLoc.Text = ""
            bolExisteLoc = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' intBtnLoc is turned into a string for PreparaStr, so button 3 gives the condition
            ' OpeLoc_Cve = '3'.
            strLoc = "SELECT * FROM OpeLoc WHERE OpeLoc_Cve = " + PreparaStr(intBtnLoc)
            cmdLoc = New SqlClient.SqlCommand(strLoc, cnnBDOpe)
            dapLoc.SelectCommand = New SqlClient.SqlCommand(strLoc, cnnBDOpe)
            darLoc = cmdLoc.ExecuteReader()
            If darLoc.HasRows Then
                If darLoc.Read() Then
                    Try
                        ' Shows the number, two spaces and the trimmed second column, such as "3
                        ' Norte"; a null value leaves the label empty, yet bolExisteLoc still
                        ' becomes True.
                        lblLoc.Text = intBtnLoc.ToString + "  " + darLoc.GetString(1).Trim
                    Catch ex As Exception

                    End Try
                    bolExisteLoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Everything is closed on every path, and the next call sets the connection string
            ' again before reopening.
            cmdLoc.Dispose()
            dapLoc.Dispose()
            If darLoc IsNot Nothing Then darLoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Cargar_Botones()
        btnLoc(1) = btnLoc1
        btnLoc(2) = btnLoc2
        btnLoc(3) = btnLoc3
        btnLoc(4) = btnLoc4
        btnLoc(5) = btnLoc5
        btnLoc(6) = btnLoc6
        btnLoc(7) = btnLoc7
        btnLoc(8) = btnLoc8
        btnLoc(9) = btnLoc9
    End Sub
    ''' <summary>
    ''' Blank input becomes the SQL literal NULL; otherwise quotes are doubled and the trimmed value
    ''' wrapped, so O'Hara becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

End Class
