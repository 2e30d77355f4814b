' Lists documents for one document type, shows the selected document's header and detail rows, and
' enables printing, deleting or picking a document. Load fills the filters with the bLoad flag
' set, so the change handlers skip refreshing while controls are being set. Each refresh runs
' Procesa_grid, then Exhibe_Factura, then Habilita_botones. Exhibe_Factura copies the selected
' row's key and type into the shared fields strClave and strTip, which the later steps read. The
' lookup readers below share connection and reader fields, and Leer_Costo_PorIva and Leer_PorIva
' expect cnnBDOpePorIva to be open already.
Option Explicit On
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class frmAnr_ConsultarDocs2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On AMD64 this takes the 32-bit Program Files folder; otherwise it takes the plain one.
    ''' </summary>
    Private Sub frmCom_Compras_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        modClaveAlm = "" : modClaveIva = "" : modClavePrv = "" : modClaveIns = ""
        lblNomMes.Text = modNomMes : bLoad = True
        ' Setting SelectedIndex raises cmbTipo_SelectedIndexChanged, which does nothing while
        ' bLoad is True; Proceso_Inicial later clears strTip.
        cmbTipo.SelectedIndex = modTip : strTip = modTip.ToString
        Msg_Error()
        Proceso_Inicial()
        bLoad = False
        ' The modMov cases below run afterwards, so for modMov 0 to 4 they override this title.
        ' For example, modBan2 = 1 with modMov = 2 ends with the "Salida" title.
        Select Case modBan2
            Case 1
                Me.Text = "Sistema Análisis de Rendimiento - Borrar Documentos"
        End Select
        Select Case modMov
            Case 0
                Me.Text = "Sistema Análisis de Rendimiento - Borrar Documentos"
            Case 1
                Me.Text = "Sistema Análisis de Rendimiento - Consultar Documentos de Entrada"
            Case 2
                Me.Text = "Sistema Análisis de Rendimiento - Consultar Documentos de Salida"
            Case 3
                Me.Text = "Sistema Análisis de Rendimiento - Consultar Documentos de Traspaso"
            Case 4
                Me.Text = "Sistema Análisis de Rendimiento - Consultar Documentos"
        End Select
        ' Character 11 of modVecCom is a flag; "0" hides the three labels and their fields.
        If Mid$(modVecCom, 11, 1) = "0" Then
            Label10.Visible = False : Label3.Visible = False : Label12.Visible = False
            txtPed.Visible = False : dtpFei.Visible = False : txtAdu.Visible = False
        End If
        If modStaRep = 1 Then InsertarToolStripButton.Enabled = False
        Dim oResizeForm As New claseResizeForm
        ' ResizeGrid works on whatever mGrd holds, so mGrd is set to each grid just before its
        ' call.
        oResizeForm.ResizeForm(Me, mWidht, mHeight) : mGrd = grdDoc : oResizeForm.ResizeGrid() : mGrd = grdCdx : oResizeForm.ResizeGrid()
        CenterToScreen()
        Dim oLogoSierra As New claseLogoSierra
        oLogoSierra.clase_ExhibeLogo()
        ' A missing logo or icon is ignored, so the form still opens.
        Try
            PicLogo.Image = oLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = oLogoSierra.clase_icon
        Catch ex As Exception
        End Try
        ' The type combo stays locked, so the type chosen at load is the one for the whole
        ' session.
        cmbTipo.Enabled = False
        ' Under Mono, an empty read-only DataGrid that takes the first focus throws; the name filter takes it.
        ActiveControl = txtNombre
    End Sub

    Private Sub frmCom_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
    End Sub

    ''' <summary>
    ''' Maps the document type letter to a report number. T and R share 29, and an unlisted letter
    ''' leaves modRep unchanged.
    ''' </summary>
    Private Sub Define_ModRep()
        Select Case strTip
            Case "C"
                modRep = CInt("82")
            Case "E"
                modRep = CInt("83")
            Case "N"
                modRep = CInt("84")
            Case "F"
                modRep = CInt("85")
            Case "S"
                modRep = CInt("86")
            Case "D"
                modRep = CInt("87")
            Case "V"
                modRep = CInt("88")
            Case "M"
                modRep = CInt("89")
            Case "I"
                modRep = CInt("92")
            Case "K"
                modRep = CInt("93")
            Case "P"
                modRep = CInt("94")
            Case "G"
                modRep = CInt("95")
            Case "T"
                modRep = CInt("29")
            Case "R"
                modRep = CInt("29")
        End Select
    End Sub

    ''' <summary>
    ''' Deletes the OpeMov rows for strClave. Actualiza_datos runs strDatos; the DeleteCommand
    ''' assigned here is not what runs.
    ''' </summary>
    Private Sub Borrar_Cdx()
        Try
            Select Case strTip
                ' Types T and R also delete a paired key. The first character swaps between 6 and
                ' 7, and the 3-character blocks at positions 2–4 and 5–7 trade places. For
                ' example, "6AAABBBCCCCCCCC" becomes "7BBBAAACCCCCCCC".
                Case "T", "R"
                    strCdx = "DELETE OpeMov " & _
                    "WHERE OpeMov_Cve = " & PreparaStr(strClave)
                    dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDOpe)
                    strDatos = strCdx
                    ' Actualiza_datos rethrows on failure, so a failed first delete skips the
                    ' paired delete and lands in the Catch below.
                    Actualiza_datos()
                    dapCdx.Dispose()
                    If Mid$(strClave, 1, 1) = "6" Then
                        strClave = "7" & Mid$(strClave, 5, 3) & Mid$(strClave, 2, 3) & Mid$(strClave, 8, 8)
                    Else
                        strClave = "6" & Mid$(strClave, 5, 3) & Mid$(strClave, 2, 3) & Mid$(strClave, 8, 8)
                    End If
                    strCdx = "DELETE OpeMov " & _
                    "WHERE OpeMov_Cve = " & PreparaStr(strClave)
                    dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDOpe)
                    strDatos = strCdx
                    Actualiza_datos()
                    dapCdx.Dispose()
                Case Else
                    strCdx = "DELETE OpeMov " & _
                    "WHERE OpeMov_Cve = " & PreparaStr(strClave)
                    dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDOpe)
                    strDatos = strCdx
                    Actualiza_datos()
                    dapCdx.Dispose()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString) : Exit Sub
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' bLoad is cleared before the first refresh. strTip is blanked so Exhibe_Factura sets it from
    ''' the selected row.
    ''' </summary>
    Private Sub Proceso_Inicial()
        Inicializar_Campos() : bLoad = False : Exhibe_Docs()
        ' Character 55 of modVecCom set to "1" turns on the subtotal.
        If Mid$(modVecCom, 55, 1) = "1" Then Carga_Subtotal()
        strTip = "" : Procesa_grid() : Exhibe_Factura() : Habilita_botones()
    End Sub

    ''' <summary>
    ''' Printing needs both listed documents and detail rows in davCdxIns. Deleting also needs
    ''' modBan = 1.
    ''' </summary>
    Private Sub Habilita_botones()
        lblMsg.Visible = False
        If davDoc.Count > 0 Then
            If davCdxIns.Count > 0 Then
                ImprimirToolStripButton.Enabled = True
                Select Case modBan
                    Case 0
                        BorrarToolStripButton.Enabled = False
                    Case 1
                        BorrarToolStripButton.Enabled = True
                End Select
            Else
                ImprimirToolStripButton.Enabled = False
                BorrarToolStripButton.Enabled = False
            End If
        Else
            ImprimirToolStripButton.Enabled = False
            BorrarToolStripButton.Enabled = False
        End If
        ' The override for modBan2 = 1 comes last, so types C and F can never be deleted in that
        ' mode, whatever was set above.
        If modBan2 = 1 Then
            Select Case strTip
                Case "C", "F"
                    BorrarToolStripButton.Enabled = False : lblMsg.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Each filter change repeats the full refresh chain unless the form is still loading.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura() : Habilita_botones()
    End Sub

    Private Sub txtFactura_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura() : Habilita_botones()
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura() : Habilita_botones()
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura() : Habilita_botones()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura() : Habilita_botones()
    End Sub

    ''' <summary>
    ''' The warehouse labels are cleared before Exhibe_Factura refills them. The type check uses the
    ''' strTip that Exhibe_Factura just set for the clicked row.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click
        If grdDoc.CurrentRowIndex <> -1 Then
            lblAld.Text = "" : lblAldDes.Text = "" : Exhibe_Factura()
            Select Case strTip
                Case "T", "R", "V", "M", "I"
                    lblDom.Text = "" : lblCiu.Text = ""
            End Select
            Habilita_botones() : grdDoc.Select(grdDoc.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Picking a document puts its key and type in modClave and modTipo and closes the form for the
    ''' caller to use. Blocked cases clear both instead, so the caller receives nothing.
    ''' </summary>
    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        If grdDoc.CurrentRowIndex <> -1 Then
            Asigna_campos()
            ' These checks are exclusive: when modModEnt is "1", modModSal is never checked.
            If modModEnt = "1" Then
                If modTipo = "C" Then
                    MessageBox.Show("No se permite modificar documentos de Compra, en Inventarios." & Chr(13) & _
                    "Debe hacerlo en Compras.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    modClave = "" : modTipo = ""
                    If grdDoc.CurrentRowIndex <> -1 Then grdDoc.Select(grdDoc.CurrentRowIndex)
                Else
                    Me.Close()
                End If
            ElseIf modModSal = "1" Then
                If modTipo = "F" Then
                    MessageBox.Show("No se permite modificar Facturas, en Inventarios." & Chr(13) & _
                    "Debe cancelar el documento en Facturación.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    modClave = "" : modTipo = ""
                    If grdDoc.CurrentRowIndex <> -1 Then grdDoc.Select(grdDoc.CurrentRowIndex)
                Else
                    Me.Close()
                End If
            Else
                Me.Close()
            End If
        End If
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        If grdCdx.CurrentRowIndex <> -1 Then grdCdx.Select(grdCdx.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Reads through davDoc at the grid's row index, so the grid must be bound to davDoc in the
    ''' same order.
    ''' </summary>
    Private Sub Asigna_campos()
        modClave = davDoc(grdDoc.CurrentRowIndex)("aCve").ToString.Trim()
        modTipo = davDoc(grdDoc.CurrentRowIndex)("aTip").ToString.Trim()
    End Sub

    ''' <summary>
    ''' Any failure, including no current row (index -1), falls back to Carga_FormatoCdx.
    ''' </summary>
    Private Sub Exhibe_Factura()
        Try
            strClave = davDoc(grdDoc.CurrentRowIndex)("aCve").ToString.Trim()
            strTip = davDoc(grdDoc.CurrentRowIndex)("aTip").ToString.Trim()
            strFac = davDoc(grdDoc.CurrentRowIndex)("aFac").ToString.Trim()
            strTipNum = strTip : Define_TipoDoc() : Leer_Factura()
            ' Unit prices are converted to dollars only when the dollar option is checked, before
            ' the totals are computed.
            Leer_Cdx() : If radD.Checked Then Convierte_a_Dolares()
            Calcula_total() : Calcular_Etiquetas()
        Catch ex As Exception
            Carga_FormatoCdx()
        End Try
    End Sub

    ''' <summary>
    ''' Opens cnnBDOpePorIva once for all rows, because Leer_Costo_PorIva and Leer_PorIva query it
    ''' without opening it.
    ''' </summary>
    Private Sub Carga_Costo()
        If davCdx.Count > 0 Then
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe : cnnBDOpePorIva.Open()
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        ' decCto first holds the row's own cost. If the product is not found,
                        ' Leer_Costo_PorIva leaves it alone and the row keeps its cost.
                        decCto = dr1("aCto") : strClaveIns = dr1("aIns") : Leer_Costo_PorIva()
                        dr1("aCto") = decCto
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next : cnnBDOpePorIva.Close() : cnnBDOpePorIva.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Multiplies each row's aUni by decTca. For example, 10 × 20 = 200. A row whose value cannot
    ''' be converted is skipped silently.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns") : dr1("aUni") = dr1("aUni") * decTca
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs strDatos on a freshly opened cnnBDOpe and always closes it afterwards, so callers need
    ''' not manage the connection.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe : cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' A failed statement is reported and then raised, so callers stop instead of carrying
            ' on as if it had succeeded.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A failure shows the message and then propagates, so callers such as Borrar_Cdx show
            ' a second message.
            Throw
        Finally
            cmdDatos.Dispose() : cnnBDOpe.Close() : cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the shared strClave with eighteen zeros, then binds the vwMov rows that match it
    ''' to grdCdx.
    ''' </summary>
    Private Sub Exhibe_Doc()
        strClave = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe : cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMov " & _
            "WHERE aCve = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet : dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView : davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString) : Exit Sub
        Finally
            dapCdx.Dispose() : dasCdx.Dispose() : cnnBDOpe.Close() : cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Needs cnnBDOpePorIva already open (see Carga_Costo). Column 4 is read as the cost and column
    ''' 14 as the tax-table key.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()
        Try
            strIns = "SELECT * FROM OpeIns " & _
            "WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpePorIva)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpePorIva)
            darIns = cmdIns.ExecuteReader
            ' With no matching product, both decCto and decPorIva keep their previous values.
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        ' An unreadable cost becomes 0 rather than keeping the row's previous
                        ' cost.
                        decCto = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCto = 0
                    End Try
                    Try
                        strTabIva = darIns.GetString(14) : Leer_PorIva()
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString) : Exit Sub
        Finally
            cmdIns.Dispose() : dapIns.Dispose() : darIns.Close()
        End Try
    End Sub

    Private Sub Leer_Almacen()
        Try
            ' Reset first, so a missing warehouse or a query error leaves bolExisteAlm False.
            bolExisteAlm = False
            cnnBDOpeAlm.ConnectionString = modstrcnnBDOpe : cnnBDOpeAlm.Open()
            strAlm = "SELECT * FROM OpeAlm " & _
            "WHERE OpeAlm_Clave = " & PreparaStr(strNumAlm)
            cmdAlm = New SqlCommand(strAlm, cnnBDOpeAlm)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpeAlm)
            darAlm = cmdAlm.ExecuteReader
            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        strNomAlm = darAlm.GetString(1).Trim
                    Catch ex As Exception
                        strNomAlm = ""
                    End Try : bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString) : Exit Sub
        Finally
            cmdAlm.Dispose() : dapAlm.Dispose() : darAlm.Close()
            cnnBDOpeAlm.Close() : cnnBDOpeAlm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the rate from column 1. A missing key leaves decPorIva unchanged, and an unreadable
    ''' value sets it to 0.
    ''' </summary>
    Private Sub Leer_PorIva()
        Try
            strPorIva = "SELECT * FROM OpeIva " & _
            "WHERE OpeIva_Clave = " & PreparaStr(strTabIva)
            cmdPorIva = New SqlCommand(strPorIva, cnnBDOpePorIva)
            dapPorIva.SelectCommand = New SqlCommand(strPorIva, cnnBDOpePorIva)
            darPorIva = cmdPorIva.ExecuteReader
            If darPorIva.HasRows Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString) : Exit Sub
        Finally
            cmdPorIva.Dispose() : dapPorIva.Dispose() : darPorIva.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the supplier typed in txtPrv and copies its fields into the mod variables.
    ''' bolExistePrv stays False if the supplier is missing or the query fails.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe : cnnBDOpePrv.Open()
            strProveedores = "SELECT * FROM OpePrv " & _
            "WHERE OpePrv_Cve = " & PreparaStr(txtPrv.Text.Trim)
            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader
            If darProveedores.HasRows Then
                If darProveedores.Read Then
                    Try
                        ' lblDom serves as a scratch field: it is copied into modDom and then
                        ' cleared.
                        lblDom.Text = darProveedores.GetString(3).Trim
                    Catch ex As Exception
                        lblDom.Text = ""
                    End Try : modDom = lblDom.Text.Trim : lblDom.Text = ""
                    Try
                        modCol = darProveedores.GetString(4).Trim
                    Catch ex As Exception
                        modCol = ""
                    End Try
                    Try
                        strCiu = darProveedores.GetString(5).Trim
                    Catch ex As Exception
                        strCiu = ""
                    End Try : Leer_Ciudad() : lblCiu.Text = lblCiu.Text.Trim & ", " & strEdo
                    modCiu = lblCiu.Text.Trim : lblCiu.Text = ""
                    Try
                        modRfc = darProveedores.GetString(1).Trim
                    Catch ex As Exception
                        modRfc = ""
                    End Try
                    Try
                        modCp = darProveedores.GetString(6).Trim
                    Catch ex As Exception
                        modCp = ""
                    End Try
                    Try
                        modFol = darProveedores.GetString(10).Trim
                    Catch ex As Exception
                        modFol = ""
                    End Try
                    Try
                        ModCurp = darProveedores.GetString(11).Trim
                    Catch ex As Exception
                        ModCurp = ""
                    End Try
                    bolExistePrv = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString) : Exit Sub
        Finally
            cmdProveedores.Dispose() : dapProveedores.Dispose() : darProveedores.Close()
            cnnBDOpePrv.Close() : cnnBDOpePrv.Dispose()
        End Try
    End Sub
End Class
