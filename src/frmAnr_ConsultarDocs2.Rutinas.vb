' Helper routines for a document-consultation form. They limit the date pickers to the stored
' document dates, switch the currency display between pesos and dollars, total the grid rows and
' write the total in words, and build the vwDoc query from a movement mode or a type code.
' Document-type letters and numeric codes are mapped in both directions, and Define_TipoDoc also
' loads the matching picture. Delete routines pass their statement to Actualiza_datos through
' strDatos. Label printing builds a one-row template with Exhibe_Vista, adds label rows through
' Registrar_EnGrid, drops the template row and hands davEti to frmAnr_ImpReportes; since the
' routines share form-level fields rather than parameters, callers must set those fields first.
Imports System.Data.SqlClient

Partial Public Class frmAnr_ConsultarDocs2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the earliest and latest OpeDoc_Fec and makes them both the allowed range and the
    ''' starting values of dtpFechaIni and dtpFechaFin. Any other error in the block is ignored, and
    ''' the connection is closed and disposed however the block ends.
    ''' </summary>
    Private Sub Limite_Fechas()

        Try

            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()

            strFec = "SELECT MIN(OpeDoc_Fec) FROM OpeDoc"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                ' Any exception here, including one from converting the scalar result, leaves
                ' today as the lower bound.
                datFecha1 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today()
            End Try


            strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today()
            End Try


            ' Both pickers get the same range, so a start or an end date can only be chosen within
            ' the dates found in OpeDoc.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2

            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2

            ' Setting Text moves the start picker to the earliest date and the end picker to the
            ' latest, so the first query covers every document.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch ex As Exception

        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' radP and radD each react to being checked and to being unchecked, so one click runs both
    ''' handlers and the same display routine may run twice. Nothing happens while bLoad is True.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged
        If bLoad = False Then
            If radP.Checked = True Then
                Exhibe_Pesos()
            Else
                Exhibe_Dolares()
            End If
        End If
    End Sub

    Private Sub radD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged
        If bLoad = False Then
            If radD.Checked = True Then
                Exhibe_Dolares()
            Else
                Exhibe_Pesos()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exhibe_Dolares and Exhibe_Pesos change the same three controls: the currency label, the
    ''' amount-in-words label and the grid caption. Dollars are shown in green and pesos in blue, so
    ''' the two routines are kept as a pair.
    ''' </summary>
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green

        lblImporteTexto.ForeColor = Color.Green

        grdCdx.CaptionText = "Factura  en  D¢lares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub
    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue

        lblImporteTexto.ForeColor = Color.Blue

        grdCdx.CaptionText = "Factura  en  Pesos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Converts each row's unit price aUni by its own exchange rate aTca and recomputes aExt as the
    ''' new aUni times aCan, writing straight into tblCdxIns. Example: aUni 200, aTca 20 and aCan 3
    ''' give aUni 10 and aExt 30. Rows are read from the table by position, up to the view's count,
    ''' so the view is expected to list the table rows in the same order.
    ''' </summary>
    Private Sub Convierte_a_Dolares()

        If davCdxIns.Count > 0 Then
            For intI = 0 To davCdxIns.Count - 1
                Try

                    'Programación del grid

                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    strClaveIns = dr1("aIns")
                    DecTipCam = dr1("aTca")     'Tipo de cambio

                    ' A rate below 1, including 0 or a negative value, counts as 1; the price then
                    ' stays as it is and division by zero is avoided.
                    If DecTipCam < 1 Then
                        DecTipCam = 1
                    End If

                    dr1("aUni") = dr1("aUni") / DecTipCam
                    dr1("aExt") = dr1("aUni") * dr1("aCan")

                Catch ex As Exception
                    ' An error on one row shows its message, and the loop goes on to the next row.
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If

    End Sub
    ''' <summary>
    ''' Adds up aCan times aUni for every row of davCdxIns, then shows the row count, the subtotal
    ''' and the total, which is the subtotal plus decTotIva rounded to two decimals. Example: rows
    ''' of 3 x 10.00 and 2 x 5.50 give a subtotal of 41.00; with decTotIva 6.56 the total is 47.56.
    ''' The total is then written in words through claImpTxt.
    ''' </summary>
    Private Sub Calcula_total()

        intReg = davCdxIns.Count.ToString
        ' Each read uses the grid's current row, so the walk starts at row 0 and moves the current
        ' row forward after every row has been added.
        grdCdx.CurrentRowIndex = 0

        decTotSub = 0

        For intI = 1 To intReg

            strClaveIns = davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aIns")
            decTem = davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aCan") * davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aUni")
            decTotSub = decTotSub + decTem

            grdCdx.CurrentRowIndex = intI

        Next intI

        lblReg.Text = davCdxIns.Count.ToString

        ' With no rows only the count label changes, and the words below are built from decTotTot
        ' as it stands.
        If davCdxIns.Count > 0 Then
            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            decTotTot = decTotSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            ' Leaves the last row current after the walk.
            grdCdx.CurrentRowIndex = intReg - 1
        End If

        'Conversión del Importe en texto
        claImpTxt.Clase_DblImporte = decTotTot
        ' The output is cleared first and read back after Clase_ConvierteImporteAtexto runs. The
        ' currency letter is P when radP is checked and D otherwise.
        claImpTxt.Clase_StrImporte = ""
        If radP.Checked Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte

        ' The suffix follows the same radio button as the currency letter, so the words and the
        ' suffix always name the same currency.
        If radP.Checked Then
            modImptxt = modImptxt + " M.N.)"
        Else
            modImptxt = modImptxt + " DLLS)"
        End If

        lblImporteTexto.Text = modImptxt

    End Sub
    ''' <summary>
    ''' Clears the header fields and labels, selects the first cmbEti item, applies the colours for
    ''' the currency now chosen and resets the date range through Limite_Fechas. cmbEti must contain
    ''' at least one item, or setting SelectedIndex to 0 throws.
    ''' </summary>
    Private Sub Inicializar_Campos()
        cmbEti.SelectedIndex = 0

        txtAlm.Text = ""
        lblAlm.Text = ""

        txtTabIva.Text = ""
        lblIva.Text = ""

        txtTca.Text = ""

        txtPed.Text = ""
        txtAdu.Text = ""
        txtFac.Text = ""

        txtPrv.Text = ""
        lblPrv.Text = ""

        lblDom.Text = ""
        lblCiu.Text = ""

        lblPorIva.Text = ""

        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""

        lblReg.Text = ""

        dtpFec.Text = ""
        dtpFei.Text = ""

        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If

        Limite_Fechas()

    End Sub
    ''' <summary>
    ''' Fills slots 0 to 7 of MsgErr with the validation messages, so the array needs at least eight
    ''' elements.
    ''' </summary>
    Private Sub Msg_Error()

        MsgErr(0) = "Este campo requiere informaci¢n"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo n£meros"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opci¢n inv" & ChrW(160) & "lida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"

    End Sub
    ''' <summary>
    ''' Turns a value into an SQL literal: a blank or all-space value gives the bare word NULL, and
    ''' any other value has its apostrophes doubled, is trimmed and is wrapped in quotes. Example: "
    ''' d'Or " becomes 'd''Or'. Nothing passed in throws at Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        'Esta función agrega los apóstrofes o los omite, según el caso

        If strValor.Trim = "" Then
            Return "NULL"
        Else

            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"

        End If

    End Function
    ''' <summary>
    ''' When intMensaje is 1, asks for confirmation and stores the answer in Respuesta. When it is
    ''' 2, shows only a warning and leaves Respuesta unchanged. Any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()

        ' Mostrar un mensaje si el usuario intenta borrar un registro

        Select Case intMensaje
            Case 1 ' Sí está disponible
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2 ' No está disponible
                MessageBox.Show("El registro est" & ChrW(160) & " relacionado", "Opci¢n no permitida!", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Select

    End Sub
    ''' <summary>
    ''' Maps the letter in strTip to a title, a numeric code string and a picture file name, shows
    ''' that picture and copies the code to modStrTipMov. Example: "F" gives "Factura", "3" and
    ''' picFactura.png. This is the reverse of Asigna_strTip.
    ''' </summary>
    Private Sub Define_TipoDoc()

        Select Case strTip

            Case "C"

                strTitTip = "Compra"
                strTipNum = "0"
                strMsg = "picCompra.png"

            Case "E"

                strTitTip = "Entrada"
                strTipNum = "1"
                strMsg = "picEntrada.png"

            Case "N"

                strTitTip = "Nota de crédito"
                strTipNum = "2"
                strMsg = "picNotaDeCredito.png"

            Case "F"

                strTitTip = "Factura"
                strTipNum = "3"
                strMsg = "picFactura.png"

            Case "S"

                strTitTip = "Salida"
                strTipNum = "4"
                strMsg = "picSalida.png"

            Case "D"

                strTitTip = "Devolución"
                strTipNum = "5"
                strMsg = "picDevolucion.png"

            Case "T"

                strTitTip = "Traspaso"
                strTipNum = "6"
                strMsg = "picTraspaso.png"

            Case "R"

                strTitTip = "Traspaso-E"
                strTipNum = "7"
                strMsg = "picTraspasoE.png"

            Case "V"

                strTitTip = "Venta"
                strTipNum = "8"
                strMsg = "picVenta.png"

            Case "M"

                strTitTip = "Rendimiento"
                strTipNum = "9"
                strMsg = "picRendimiento.png"

            Case "I"

                strTitTip = "Rendimiento-E"
                strTipNum = "10"
                strMsg = "picRendimientoE.png"

            Case "K"

                strTitTip = "Nota Venta"
                strTipNum = "11"
                strMsg = "picNotaDeventa.png"

            Case "P"

                strTitTip = "Prog Prod-S"
                strTipNum = "12"
                strMsg = "picProgDeProdS.png"

            Case "G"

                strTitTip = "Prog Prod-E"
                strTipNum = "13"
                strMsg = "picProgDeProdE.png"

            ' strMsg is cleared here, so an unknown type shows no image.
            Case Else

                strTitTip = " "
                strTipNum = " "
                strMsg = ""

        End Select

        ' Exhibe_Imagen reads strMsg, so it has to run after the Select has set it.
        Exhibe_Imagen()
        modStrTipMov = strTipNum

    End Sub
    ''' <summary>
    ''' Expects strTip to hold a numeric code. It keeps that code in strTipNum and replaces strTip
    ''' with the matching letter; for example, "12" becomes "P". An unknown code leaves strTip empty
    ''' and strTipNum holding the input. Running it twice turns a letter into an empty string.
    ''' </summary>
    Private Sub Asigna_strTip()

        strTipNum = strTip

        Select Case strTip

            Case "0"
                strTip = "C"
            Case "1"
                strTip = "E"
            Case "2"
                strTip = "N"
            Case "3"
                strTip = "F"
            Case "4"
                strTip = "S"
            Case "5"
                strTip = "D"
            Case "6"
                strTip = "T"
            Case "7"
                strTip = "R"
            Case "8"
                strTip = "V"
            Case "9"
                strTip = "M"
            Case "10"
                strTip = "I"
            Case "11"
                strTip = "K"
            Case "12"
                strTip = "P"
            Case "13"
                strTip = "G"
            Case Else
                strTip = ""
        End Select

    End Sub
    Private Sub Define_strDoc()

        'Se definen los documentos que se van a consultar
        'de acuerdo con el tipo de documento

        Select Case modMov
            Case 0
                strDoc = "SELECT * FROM vwDoc "
            Case 1
                strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " OR aTip = " _
                        & PreparaStr("N") & " OR aTip = " & PreparaStr("R") & " OR aTip = " & PreparaStr("I") & " OR aTip = " _
                        & PreparaStr("G")
            Case 2
                strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR aTip = " _
                        & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & " OR aTip = " & PreparaStr("V") & " OR aTip = " _
                        & PreparaStr("M") & " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P")
            Case 3
                strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("T")
            Case Else
                Select Case strTip
                    Case "0"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("C")
                    Case "1"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("E")
                    Case "2"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("N")
                    Case "3"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("F")
                    Case "4"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("S")
                    Case "5"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("D")
                    Case "6"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("T")
                    Case "7"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("R")
                    Case "8"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("V")
                    Case "9"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("M")
                    Case "10"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("I")
                    Case "11"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("K")
                    Case "12"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("P")
                    Case "13"
                        strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("G")

                    Case Else
                        strDoc = "SELECT * FROM vwDoc "
                End Select
        End Select


    End Sub
    ''' <summary>
    ''' Removes the OpeRen rows whose folio is strFolX. The statement goes to Actualiza_datos
    ''' through strDatos, and dapRen is disposed whether or not it fails.
    ''' </summary>
    Private Sub Borrar_Rendimiento()

        'para borrar las partidas del rendimiento

        Try
            'Borrar partidas

            strRen = "DELETE OpeRen WHERE OpeRen_Fol = " & PreparaStr(strFolX)
            dapRen.DeleteCommand = New SqlCommand(strRen, cnnBDOpe)
            strDatos = strRen
            Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapRen.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Removes the OpeDoc row whose key is strClave, so strClave must be set before the call.
    ''' </summary>
    Private Sub Borrar_Documento()

        'para borrar el documento

        Try
            'Borrar partidas

            strDoc = "DELETE OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)
            dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
            strDatos = strDoc
            Actualiza_datos()
            dapDoc.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapDoc.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Removes the OpeMov rows with the same strClave key that Borrar_Documento uses.
    ''' </summary>
    Private Sub Borrar_Cardex()

        'para borrar los movimientos del documento

        Try
            'Borrar partidas

            strMov = "DELETE OpeMov WHERE OpeMov_Cve = " & PreparaStr(strClave)
            dapMov.DeleteCommand = New SqlCommand(strMov, cnnBDOpe)
            strDatos = strMov
            Actualiza_datos()
            dapMov.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapMov.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Shows PBar1 with a range of 0 to intMax and a step of 1, so intMax must first be set to the
    ''' number of steps that will be reported.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        PBar1.Visible = True
        PBar1.Minimum = 0  'Valor mínimo del ProgressBar
        PBar1.Maximum = intMax  'Valor máximo del ProgressBar
        PBar1.Value = 0  'Valor inicial del ProgressBar
        PBar1.Step = 1  'Valor de incremento 

    End Sub
    ''' <summary>
    ''' Loads the picture named in strMsg from the Inventarios\Mensajes folder under strPF and
    ''' strDirSie into picTipDoc. If strMsg is empty or the file cannot be loaded, the error is
    ''' ignored and the box stays empty, and it stays hidden if an earlier image had been shown.
    ''' </summary>
    Private Sub Exhibe_Imagen()

        ' The box is cleared before the previous image is disposed, so it never keeps a reference
        ' to a disposed image. Disposing also releases the file that Image.FromFile holds open.
        picTipDoc.Image = Nothing
        Try
            If Not IsNothing(imgImagen) Then
                picTipDoc.Hide()
                imgImagen.Dispose()
            End If

            ' Aquí se exhibe la imagen.
            imgImagen = Image.FromFile(strPF & strDirSie & "\Inventarios\Mensajes\" & strMsg)
            ' Assign the Image object to the PictureBox image property.
            picTipDoc.Image = imgImagen
            picTipDoc.Show()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Fills davEti with label rows for every row of davCdxIns, one label per unit of aCan, and
    ''' opens report 14 modally to print them. The label numbers come from Leer_Folio and go up by
    ''' one for each label.
    ''' </summary>
    Private Sub Imprimir_Etiquetas()

        Exhibe_Vista()
        intI = 0

        Cursor.Current = Cursors.WaitCursor

        'Borra los espacios en blanco sobrantes al nombre de la empresa
        Try
            mNombreComercial = mNombreComercial.Trim()
        Catch ex As Exception
            mNombreComercial = ""
        End Try

        Leer_Folio()
        intFol2 = intFol + intCan
        Actualizar_Folio()

        ' mEti 0 makes one label per view row, and mEti 1 places two labels side by side in each
        ' row.
        Select Case mEti

            Case 0

                'Este es cuando se imprime una etiqueta por artículo

                For intI = 0 To davCdxIns.Count - 1

                    intJ = 1
                    grdCdx.CurrentRowIndex = intI   'Renglón del cardex
                    grdCdx.UnSelect(grdCdx.CurrentRowIndex)

                    Try
                        ' A quantity that cannot be converted gives 0, so that row produces no
                        ' labels.
                        intCan = davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aCan").ToString.Trim
                    Catch ex As Exception
                        intCan = 0
                    End Try

                    ' intLin is 1 for the first label of a row and 2 for the second, and it is set
                    ' just before the matching Asignar_Variables call.
                    intLin = 1
                    While intJ <= intCan
                        intFol = intFol + 1
                        ' Pads the folio to eight digits; for example, 457 becomes 00000457. A
                        ' folio longer than eight digits makes the count negative, which StrDup
                        ' rejects.
                        strFol = StrDup(8 - Len(intFol.ToString.Trim), "0") & intFol.ToString.Trim
                        Inicializar_Variables1()
                        Asignar_Variables1()


                        'Aquí se llena el contenedor davEti 
                        Registrar_EnGrid()

                        intJ = intJ + 1
                    End While

                Next

                If davEti.Count > 0 Then

                    ' Row 0 is the '-' placeholder row returned by Exhibe_Vista; new rows are
                    ' added after it, so deleting it leaves only real labels.
                    davEti.Delete(0)

                    'Cargar y imprimir la imagen
                    Cargar_Imagen()   'LLeva el logo a etiquetas Qry1 y Qry2

                    ' Going through every row and unselecting it leaves no grid row highlighted
                    ' after printing.
                    For intI = 0 To davCdxIns.Count - 1
                        grdCdx.CurrentRowIndex = intI   'Renglón del cardex
                        grdCdx.UnSelect(grdCdx.CurrentRowIndex)
                    Next

                End If

            Case 1

                'Este es cuando se imprime dos etiquetas por artículo

                For intI = 0 To davCdxIns.Count - 1

                    intJ = 1

                    grdCdx.CurrentRowIndex = intI   'Renglón del cardex
                    grdCdx.UnSelect(grdCdx.CurrentRowIndex)

                    Try
                        intCan = davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aCan").ToString.Trim
                    Catch ex As Exception
                        intCan = 0
                    End Try

                    ' Each pass uses two units. Example: aCan 3 gives folios n+1 and n+2 in the
                    ' first row, then n+3 alone in the second row, with its right half blanked by
                    ' Inicializar_Variables2.
                    While intJ <= intCan
                        intFol = intFol + 1
                        strFol = StrDup(8 - Len(intFol.ToString.Trim), "0") & intFol.ToString.Trim
                        Inicializar_Variables1()
                        Inicializar_Variables2()
                        intLin = 1
                        Asignar_Variables1()
                        intJ = intJ + 1
                        If intJ <= intCan Then
                            intFol = intFol + 1
                            strFol = StrDup(8 - Len(intFol.ToString.Trim), "0") & intFol.ToString.Trim
                            intLin = 2
                            Asignar_Variables2()
                        Else
                            Inicializar_Variables2()
                        End If

                        'Aquí se llena el contenedor davEti 
                        Registrar_EnGrid()

                        intJ = intJ + 1
                    End While
                Next

                If davEti.Count > 0 Then
                    davEti.Delete(0)

                    'Cargar y imprimir la imagen
                    Cargar_Imagen()  ' asigna al objeto IMG 
                    For intI = 0 To davCdxIns.Count - 1
                        grdCdx.CurrentRowIndex = intI   'Renglón del cardex
                        grdCdx.UnSelect(grdCdx.CurrentRowIndex)
                    Next
                End If

        End Select


        ' Llamar al frmAnr_ImpReportes para imprimir el documento

        modRep = 14

        ' modRep and modDataView are set before the report dialog is opened.
        modDataView = davEti

        Dim frmAnr_ImpReportes As New frmAnr_ImpReportes
        frmAnr_ImpReportes.ShowDialog()

        Beep()

    End Sub
    ''' <summary>
    ''' Runs a SELECT with no FROM clause that returns one row of '-' placeholders, with nine
    ''' columns for mEti 0 or eighteen for mEti 1. It makes davEti the default view of that table,
    ''' which gives Registrar_EnGrid the columns it writes.
    ''' </summary>
    Private Sub Exhibe_Vista()

        '* * * * * BASE DE DATOS OPERACIONES * * * * *
        Try
            dasEti.Clear()
            cnnBDEti.ConnectionString = modstrcnnBDOpe
            cnnBDEti.Open()

            Select Case mEti

                Case 0

                    ' The image columns are cast to Image so that they come back as binary columns
                    ' rather than text.
                    strEti = "SELECT '-' AS aEmp1, '-' AS aCom1, '-' AS aFac1, '-' AS aFec1, '-' AS aIns1, '-' AS aDes1, '-' AS aFol1, " & _
                            "CAST('' AS Image) AS aJpg1, '-' AS aFecCad1 "

                Case 1

                    strEti = "SELECT '-' AS aEmp1, '-' AS aCom1, '-' AS aFac1, '-' AS aFec1, '-' AS aIns1, '-' AS aDes1, '-' AS aFol1, " & _
                            "CAST('' AS Image) AS aJpg1, '-' AS aFecCad1, " & _
                            "'-' AS aEmp2, '-' AS aCom2, '-' AS aFac2, '-' AS aFec2, '-' AS aIns2, '-' AS aDes2, '-' AS aFol2, " & _
                            "CAST('' AS Image) AS aJpg2, '-' AS aFecCad2 "
            End Select


            dapEti.SelectCommand = New SqlCommand(strEti, cnnBDEti)

            dasEti = New DataSet
            dapEti.Fill(dasEti, "tabEti")

            datEti = dasEti.Tables("tabEti")

            'DataView
            If Not dasEti Is Nothing Then
                davEti = New DataView
                davEti = dasEti.Tables("tabEti").DefaultView
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' davEti still points to the filled table after this cleanup, and later label rows are
            ' added through it.
            dapEti.Dispose()
            dasEti.Dispose()
            cnnBDEti.Close()
            cnnBDEti.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Adds one row to davEti from the first-label fields and, when mEti is 1, also from the
    ''' second-label fields. The picture columns are left empty here, and EndEdit commits the new
    ''' row to the view.
    ''' </summary>
    Private Sub Registrar_EnGrid()

        Try

            With davEti.AddNew
                .BeginEdit()
                .Item("aEmp1") = strEmp1
                .Item("aCom1") = strCom1
                .Item("aFac1") = strFac1
                .Item("aFec1") = strFec1
                .Item("aIns1") = strIns1
                .Item("aDes1") = strDes1
                .Item("aFol1") = strFol1
                .Item("aJpg1") = Nothing
                .Item("aFecCad1") = strFecCad1
                If mEti = 1 Then
                    .Item("aEmp2") = strEmp2
                    .Item("aCom2") = strCom2
                    .Item("aFac2") = strFac2
                    .Item("aFec2") = strFec2
                    .Item("aIns2") = strIns2
                    .Item("aDes2") = strDes2
                    .Item("aFol2") = strFol2
                    .Item("aJpg2") = Nothing
                    .Item("aFecCad2") = strFecCad2
                End If
                .EndEdit()
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())

        End Try

    End Sub
    ''' <summary>
    ''' Blanks the first-label fields before each label so that values from the previous label do
    ''' not carry over.
    ''' </summary>
    Private Sub Inicializar_Variables1()

        strEmp1 = ""        'Nombre de la empresa
        strCom1 = ""        'Complemento del nombre de la empresa
        strFac1 = ""        'Factor menor
        strFec1 = ""        'Fecha de compra
        strIns1 = ""        'Clave del insumo
        strDes1 = ""        'Descripción

        strFol1 = ""        'Folio del material
        bytImg1 = Nothing
        strFecCad1 = ""

    End Sub
    ''' <summary>
    ''' Blanks the second-label fields. In two-per-row mode it also clears the right half when the
    ''' quantity is odd.
    ''' </summary>
    Private Sub Inicializar_Variables2()

        strEmp2 = ""        'Nombre de la empresa
        strCom2 = ""        'Complemento del nombre de la empresa
        strFac2 = ""        'Factor menor
        strFec2 = ""        'Fecha de compra
        strIns2 = ""        'Clave del insumo
        strDes2 = ""        'Descripción

        strFol2 = ""        'Folio del material
        bytImg2 = Nothing
        strFecCad2 = ""

    End Sub

End Class
