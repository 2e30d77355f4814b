' Builds QR-coded label data for the selected document and handles the form's insert and print
' toolbar actions. Label fields go into two parallel sets of form-level strings, suffixed 1 and 2,
' filled either from the form and current detail row or from rows of davEti. Crear_QRCode joins
' the set chosen by intLin with "^", renders it as a PNG at mPathBmp & mQrCodeJpg, and
' Carga_Imagen reads that file back into column aJpg1 or aJpg2 of row intI, so intI and intLin
' must be set before both calls. Leer_Folio and Actualizar_Folio read and write a counter in the
' OpeFol row keyed "0001". Calcular_Etiquetas totals quantities for the selected document, and
' printing fills module variables before opening the report form.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.IO
Imports ZXing

Partial Public Class frmAnr_ConsultarDocs2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills set 1 from the screen: the two names come from module values, the invoice number and
    ''' date from the form, the item code and text from the current detail row, and the folio from
    ''' strFol. Each field has its own Try, so a failure such as an invalid grid row index blanks
    ''' only that field.
    ''' </summary>
    Private Sub Asignar_Variables1()
        Try
            strEmp1 = modNombreEmpresa
        Catch ex As Exception
            strEmp1 = ""
        End Try
        Try
            strCom1 = mNombreComercial
        Catch ex As Exception
            strCom1 = ""
        End Try
        Try
            strFac1 = txtFac.Text
        Catch ex As Exception
            strFac1 = ""
        End Try
        Try
            strFec1 = dtpFec.Text
        Catch ex As Exception
            strFec1 = ""
        End Try
        Try
            strIns1 = Me.davCdxIns(grdCdx.CurrentRowIndex)("aIns").ToString.Trim()
        Catch ex As Exception
            strIns1 = ""
        End Try
        Try
            strDes1 = Me.davCdxIns(grdCdx.CurrentRowIndex)("aTxt").ToString.Trim()
        Catch ex As Exception
            strDes1 = ""
        End Try
        Try
            strFol1 = strFol
        Catch ex As Exception
            strFol1 = ""
        End Try
        Try
            strFecCad1 = dtpFecCad.Text
        Catch ex As Exception
            strFecCad1 = ""
        End Try
    End Sub

    ''' <summary>
    ''' Same as Asignar_Variables1 but writes the set suffixed 2, so both halves of a two-label row
    ''' can be captured from the same form state.
    ''' </summary>
    Private Sub Asignar_Variables2()
        Try
            strEmp2 = modNombreEmpresa
        Catch ex As Exception
            strEmp2 = ""
        End Try
        Try
            strCom2 = mNombreComercial
        Catch ex As Exception
            strCom2 = ""
        End Try
        Try
            strFac2 = txtFac.Text
        Catch ex As Exception
            strFac2 = ""
        End Try
        Try
            strFec2 = dtpFec.Text
        Catch ex As Exception
            strFec2 = ""
        End Try
        Try
            strIns2 = Me.davCdxIns(grdCdx.CurrentRowIndex)("aIns").ToString.Trim()
        Catch ex As Exception
            strIns2 = ""
        End Try
        Try
            strDes2 = Me.davCdxIns(grdCdx.CurrentRowIndex)("aTxt").ToString.Trim()
        Catch ex As Exception
            strDes2 = ""
        End Try
        Try
            strFol2 = strFol
        Catch ex As Exception
            strFol2 = ""
        End Try
        Try
            strFecCad2 = dtpFecCad.Text
        Catch ex As Exception
            strFecCad2 = ""
        End Try
    End Sub


    ''' <summary>
    ''' Loads set 1 from the davEti row at intI, from columns ending in 1; intI must already point
    ''' at the row. An out-of-range index, a missing column or a null value that cannot become a
    ''' String leaves that field as "".
    ''' </summary>
    Private Sub Leer_Variables1()
        Try
            strEmp1 = davEti(intI).Item("aEmp1")
        Catch ex As Exception
            strEmp1 = ""
        End Try
        Try
            strCom1 = davEti(intI).Item("aCom1")
        Catch ex As Exception
            strCom1 = ""
        End Try
        Try
            strFac1 = davEti(intI).Item("aFac1")
        Catch ex As Exception
            strFac1 = ""
        End Try
        Try
            strFec1 = davEti(intI).Item("aFec1")
        Catch ex As Exception
            strFec1 = ""
        End Try
        Try
            strIns1 = davEti(intI).Item("aIns1")
        Catch ex As Exception
            strIns1 = ""
        End Try
        Try
            strDes1 = davEti(intI).Item("aDes1")
        Catch ex As Exception
            strDes1 = ""
        End Try
        Try
            strFol1 = davEti(intI).Item("aFol1")
        Catch ex As Exception
            strFol1 = ""
        End Try
        Try
            strFecCad1 = davEti(intI).Item("aFecCad1")
        Catch ex As Exception
            strFecCad1 = ""
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of Leer_Variables1 for the columns ending in 2; Cargar_Imagen calls it only when mEti
    ''' is 1.
    ''' </summary>
    Private Sub Leer_Variables2()
        Try
            strEmp2 = davEti(intI).Item("aEmp2")
        Catch ex As Exception
            strEmp2 = ""
        End Try
        Try
            strCom2 = davEti(intI).Item("aCom2")
        Catch ex As Exception
            strCom2 = ""
        End Try
        Try
            strFac2 = davEti(intI).Item("aFac2")
        Catch ex As Exception
            strFac2 = ""
        End Try
        Try
            strFec2 = davEti(intI).Item("aFec2")
        Catch ex As Exception
            strFec2 = ""
        End Try
        Try
            strIns2 = davEti(intI).Item("aIns2")
        Catch ex As Exception
            strIns2 = ""
        End Try
        Try
            strDes2 = davEti(intI).Item("aDes2")
        Catch ex As Exception
            strDes2 = ""
        End Try
        Try
            strFol2 = davEti(intI).Item("aFol2")
        Catch ex As Exception
            strFol2 = ""
        End Try
        Try
            strFecCad2 = davEti(intI).Item("aFecCad2")
        Catch ex As Exception
            strFecCad2 = ""
        End Try
    End Sub

    ''' <summary>
    ''' The payload is the folio followed by seven fields, each preceded by "^". With folio "7" and
    ''' fields "a" to "g" it becomes "7^a^b^c^d^e^f^g"; empty fields still keep their caret, so
    ''' positions stay fixed. An intLin other than 1 or 2 yields an empty payload.
    ''' </summary>
    Private Sub Crear_QRCode()
        strLinea = ""
        Select Case intLin
            Case 1
                strLinea = strLinea & strFol1
                strLinea = strLinea & "^" & strEmp1
                strLinea = strLinea & "^" & strCom1
                strLinea = strLinea & "^" & strFac1
                strLinea = strLinea & "^" & strFec1
                strLinea = strLinea & "^" & strIns1
                strLinea = strLinea & "^" & strDes1
                strLinea = strLinea & "^" & strFecCad1
            Case 2
                strLinea = strLinea & strFol2
                strLinea = strLinea & "^" & strEmp2
                strLinea = strLinea & "^" & strCom2
                strLinea = strLinea & "^" & strFac2
                strLinea = strLinea & "^" & strFec2
                strLinea = strLinea & "^" & strIns2
                strLinea = strLinea & "^" & strDes2
                strLinea = strLinea & "^" & strFecCad2
        End Select
        mQRCode = strLinea
        ' Any error while rendering or saving is ignored, so the file at the image path stays as
        ' it was before this call.
        Try
            Crear_QrImage(mQRCode)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Encodes str as a 150 by 150 QR code with ZXing and writes it as PNG to one shared path,
    ''' replacing the previous image each call.
    ''' </summary>
    Public Sub Crear_QrImage(ByVal str As String)
        Dim writer As New ZXing.BarcodeWriter()
        With writer
            .Format = BarcodeFormat.QR_CODE
            .Options.Height = 150
            .Options.Width = 150
        End With

        Dim bmp As Bitmap = writer.Write(str)
        bmp.Save(mPathBmp & mQrCodeJpg, Imaging.ImageFormat.Png)
    End Sub

    ''' <summary>
    ''' For each row index, loads set 1 and, if its folio is non-empty, regenerates the image file
    ''' and stores it in that row; when mEti is 1 it does the same for set 2. intLin is set first
    ''' because Crear_QRCode and Carga_Imagen both choose the set and column from it.
    ''' </summary>
    Private Sub Cargar_Imagen()
        For intI = 0 To Me.davEti.Count
            Leer_Variables1()
            If strFol1 <> "" Then
                intLin = 1
                Crear_QRCode()
                Carga_Imagen()
            End If
            If mEti = 1 Then
                Leer_Variables2()
                If strFol2 <> "" Then
                    intLin = 2
                    Crear_QRCode()
                    Carga_Imagen()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the whole image file into bytes and stores them in row intI, in aJpg1 or aJpg2
    ''' according to intLin. If the generated file is absent, a fixed fallback image is read
    ''' instead. Errors are ignored, and the reader and stream fields are closed in Finally.
    ''' </summary>
    Private Sub Carga_Imagen()
        Try
            If File.Exists(mPathBmp & mQrCodeJpg) Then
                fs = New System.IO.FileStream(mPathBmp & mQrCodeJpg, IO.FileMode.Open)
            Else
                fs = New System.IO.FileStream("C:\SierraDocs\Imag\sierra1x.png", IO.FileMode.Open)
            End If
            br = New System.IO.BinaryReader(fs)
            Dim bytBytes(CType(fs.Length, System.Int32)) As Byte
            ' The array declared above is replaced by the one ReadBytes returns, whose length is
            ' the number of bytes actually read.
            bytBytes = br.ReadBytes(Convert.ToInt32((fs.Length)))
            Select Case intLin
                Case 1
                    davEti(intI).Item("aJpg1") = bytBytes
                Case 2
                    davEti(intI).Item("aJpg2") = bytBytes
            End Select

        Catch ex As Exception
        Finally
            If br IsNot Nothing Then br.Close()
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Stores intFol2 in OpeFol_FolEti of the "0001" row by passing the SQL text to Actualiza_datos
    ''' through strDatos. strFol is reused for the SQL text, so afterwards it no longer holds a
    ''' folio for Asignar_Variables1 or 2.
    ''' </summary>
    Private Sub Actualizar_Folio()
        Try
            strFol = "UPDATE OpeFol SET OpeFol_FolEti = " & _
                PreparaStr(intFol2) & " WHERE OpeFol_Cve = " & PreparaStr(("0001"))
            dapFol.UpdateCommand = New SqlCommand(strFol, cnnBDOpe)
            strDatos = strFol
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, _
                    MessageBoxIcon.Stop)
        Finally
            dapFol.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Opens cnnBDOpeFol, reads the "0001" row of OpeFol and stores one integer column in intFol.
    ''' The connection is closed and disposed in Finally, which is why ConnectionString is assigned
    ''' again on every call. Like Actualizar_Folio, it overwrites strFol with SQL text.
    ''' </summary>
    Private Sub Leer_Folio()
        Try
            Me.cnnBDOpeFol.ConnectionString = modstrcnnBDOpe
            Me.cnnBDOpeFol.Open()
            strFol = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " & PreparaStr(("0001"))
            cmdFol = New SqlCommand(strFol, cnnBDOpeFol)
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDOpeFol)
            darFol = cmdFol.ExecuteReader
            ' With no matching row intFol keeps its previous value; only a failed read of the
            ' column sets it to 0.
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        ' The column is taken by position, so this depends on the column order of
                        ' OpeFol.
                        intFol = darFol.GetInt32(17)
                    Catch ex As Exception
                        intFol = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            If darFol IsNot Nothing Then darFol.Close()
            cnnBDOpeFol.Close()
            cnnBDOpeFol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Takes the key of the selected document, calls Leer_Factura and Leer_Cdx, then sums aCan in
    ''' vwMov for that key and shows the rounded total in lblEti. Currency conversion runs only when
    ''' radD is checked, and Calcula_total runs last. All errors are ignored.
    ''' </summary>
    Private Sub Calcular_Etiquetas()
        Try
            strClave = Me.davDoc(grdDoc.CurrentRowIndex)("aCve").ToString.Trim()

            Leer_Factura()

            Leer_Cdx()

            Me.cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            Me.cnnBDOpeCdxIns.Open()
            strSum = "SELECT SUM(aCan) FROM vwMov WHERE aCve = @aCve"
            cmdSum = New SqlCommand(strSum, cnnBDOpeCdxIns)
            cmdSum.Parameters.AddWithValue("@aCve", Me.strClave)
            Try
                ' SUM over no matching rows returns NULL; converting it to Decimal throws, so
                ' decSub becomes 0.
                decSub = cmdSum.ExecuteScalar
            Catch ex As Exception
                decSub = 0
            End Try
            ' Math.Round rounds halves to even, so 12.5 gives 12 and 13.5 gives 14.
            decSub = Math.Round(decSub, 0)
            ' The "####" format prints no digits for zero, so a zero total leaves the label blank.
            Me.lblEti.Text = Format((decSub), "####").ToString
            Me.cnnBDOpeCdxIns.Close()
            Me.cnnBDOpeCdxIns.Dispose()

            If Me.radD.Checked Then
                Convierte_a_Dolares()
            End If
            Calcula_total()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' With a document selected, copies its fields through Asigna_campos and closes the form.
    ''' Purchase documents (type "C") opened from purchasing and invoices (type "F") opened from
    ''' invoicing are refused instead: a warning is shown, modClave and modTipo are cleared, the
    ''' form stays open and the row is selected again.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        If grdDoc.CurrentRowIndex <> -1 Then
            Asigna_campos()
            If modModEnt = "1" Then ' Compras
                If modTipo = "C" Then
                    MessageBox.Show("No se permite modificar documentos de Compra, en Inventarios." & Chr(13) & _
                            "Debe hacerlo en Compras.", "No autorizado...", MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
                    modClave = ""
                    modTipo = ""
                    If grdDoc.CurrentRowIndex <> -1 Then
                        grdDoc.Select(grdDoc.CurrentRowIndex)
                    End If
                Else
                    Me.Close()
                End If
            ElseIf modModSal = "1" Then ' Facturación
                If modTipo = "F" Then
                    MessageBox.Show("No se permite modificar Facturas, en Inventarios." & Chr(13) & _
                            "Debe cancelar el documento en Facturación.", "No autorizado...", MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
                    modClave = ""
                    modTipo = ""
                    If grdDoc.CurrentRowIndex <> -1 Then
                        grdDoc.Select(grdDoc.CurrentRowIndex)
                    End If
                Else
                    Me.Close()
                End If
            Else
                Me.Close()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Fills module variables for the report form: currency from the radio buttons, payment term
    ''' text, VAT percentage, exchange rate and reprint flags, then a report code chosen by document
    ''' type through strTip. The detail view is passed through modDataView, the report dialog runs
    ''' modally, and the reprint is logged afterwards.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If radP.Checked = True Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If

        ' modCc is overwritten with text, so on a later click it matches neither case and stays
        ' unchanged.
        Select Case modCc
            Case "0"
                modCc = "CONTADO"
            Case "1"
                modCc = "CREDITO"
        End Select

        Try
            ' A VAT label that is not a number gives 0.
            modDecPorcIva = CType(lblIva.Text, Decimal)
        Catch ex As Exception
            modDecPorcIva = 0
        End Try
        modDecIva = decTotIva
        modDecTca = txtTca.Text
        modStaRei = "R"
        mRei = "1"
        modMsgTra = " "
        Select Case strTip
            Case "C"
                modClavePol = lblPol.Text
                modAlo = txtAlm.Text
                modAloDes = lblAlm.Text.Trim
                If txtPed.Text = "" Then
                    modRep = "99"   'Entrada por Compra
                Else
                    modRep = "98"   'Factura de Gasto
                End If

            Case "E", "N", "I", "P", "F", "S", "D", "V", "M", "K", "G" ' No deben llevar almacen

                Define_TipoDoc()
                modStrTipMov = strTipNum
                modClavePol = lblPol.Text
                modAlo = txtAlm.Text
                modAloDes = lblAlm.Text.Trim
                modMsgTra = " "
                modMsgTipoTra = " "
                Define_ModRep()
            Case "T", "R"

                modAlo = txtAlm.Text
                modAloDes = lblAlm.Text.Trim
                modAld = lblAld.Text
                modAldDes = lblAldDes.Text.Trim
                modMsgTra = " "
                modMsgTipoTra = " "
                Define_ModRep()

        End Select

        ' For invoices, character 56 of modVecFac picks report "63" when it is "1" and "62"
        ' otherwise. A checked chkIva forces the VAT percentage to 0.
        If strTip = "F" Then
            If Mid(modVecFac, 56, 1) = "1" Then
                mFeFol = txtFac.Text.Trim
                modRep = "63" 'Factura Electronica
            Else
                modRep = "62"   'Remision
            End If
            If chkIva.Checked = True Then
                modDecPorIva = 0
            Else
                Try
                    modDecPorIva = CType(lblIva.Text, Decimal)
                Catch ex As Exception
                    modDecPorIva = 0
                End Try
            End If
            mNomPac = ""
            ' When character 64 of modVecFac is "1", mNumPac 0, 1 or 2 picks one of three fixed
            ' names; any other value leaves mNomPac empty.
            If Mid(modVecFac, 64, 1) = "1" Then
                Select Case mNumPac
                    Case 0
                        mNomPac = "Solución Factible"
                    Case 1
                        mNomPac = "Buzón Fiscal"
                    Case 2
                        mNomPac = "Edicom"
                End Select
            End If
            mFeFol = txtFac.Text.Trim
            mMail = ""
        End If

        modDataView = davCdxIns

        ' ShowDialog blocks until the report form closes, so the modRep values set afterwards do
        ' not affect this report.
        Dim frm2 As New frmAnr_ImpReportes
        frm2.ShowDialog()
        Select Case strTip
            Case "C"
                modRep = "27"   'Resguardo de Compras
            Case "E", "N", "I", "P", "F", "S", "D", "V", "M", "K", "G"
                modRep = "30"
            Case "T", "R"
                modRep = "29"   'Pasa en Remisión
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        'Registra Seguridad
        strTipo = "R" 'Reimpresión
        ' The log text joins the document type, number, date, supplier code and supplier name with
        ' ", ".
        strActividad = "Reporte: Reimprimir documento " & _
                strTip & ", " & txtFac.Text & ", " & dtpFec.Text & ", " & _
            txtPrv.Text & ", " & lblPrv.Text.Trim
        Registra_seguridad()

    End Sub

End Class
