Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>Each report family, run from its caller: the report form gets the caller's rows and parameter values.</summary>
Public Class ReportTests
    ''' <summary>
    ''' Set by the handler ExpectReport queues and read after Ui returns. Each report overwrites it,
    ''' so a test printing several reports copies it before the next print.
    ''' </summary>
    Private rpt As ReportDocument
    ''' <summary>
    ''' A snapshot taken while the report dialog was open, so later changes to the form's data do
    ''' not alter what the assertions see.
    ''' </summary>
    Private rows As DataTable

    ''' <summary>Queues the answer to the report dialog: keeps the report its viewer shows, and its rows as they are then, and closes it.</summary>
    Private Sub ExpectReport()
        TestEnv.Expect(Sub(d)
                           ' The report form must put a ReportDocument in its viewer and a
                           ' DataView as that report's DataSource. Otherwise these casts throw
                           ' inside the handler.
                           rpt = CType(CType(d.Form, frmAnr_ImpReportes).crvReporte.ReportSource, ReportDocument)
                           ' ToTable copies the view's rows in their current order and filter;
                           ' Column then reads this copy.
                           rows = CType(rpt.DataSource, DataView).ToTable()
                           ' Answering the dialog closes it, so the click that opened the report
                           ' can return.
                           d.Answer(DialogResult.OK)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Values come back trimmed and in row order. A DBNull becomes "" through Convert.ToString,
    ''' which is what the empty second label slots in Labels are compared with.
    ''' </summary>
    Private Function Column(name As String) As List(Of String)
        Dim values As New List(Of String)
        For Each row As DataRow In rows.Rows
            values.Add(Convert.ToString(row(name)).Trim())
        Next
        Return values
    End Function

    <Fact>
    Public Sub IepsList()
        ' Removes the two keys first so the INSERT that follows does not meet rows from an earlier
        ' run.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIesp WHERE OpeIesp_Cve IN ('Q1','Q2')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIesp VALUES ('Q1', 8), ('Q2', 26.5)")
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim f As New frmAnr_ConsultarIeps
                       ' Show, not ShowDialog, leaves the form open and its toolbar clickable from
                       ' the test code.
                       f.Show()
                       ' Queued before the click, because the report dialog opens, and blocks,
                       ' inside the click handler.
                       ExpectReport()
                       f.ImprimirToolStripButton.PerformClick()
                   End Sub)
        ' Assertions run after Ui returns, on the report and rows the handler kept.
        Assert.IsType(Of cyrIesp)(rpt)
        Assert.Contains("Q1", Column("aCve"))
        Assert.Contains("Q2", Column("aCve"))
        Assert.Equal("EMPRESA DE PRUEBA", rpt.ParameterValue("NombreEmpresa"))
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    ''' <summary>An item 981101 and two yields Q8100001/Q8100002 of it, dated today.</summary>
    Private Sub InsertYields()
        ' Clears the yields by folio prefix and the item by key. The inserts that follow give
        ' OpeRen's values by position, with the folio as @p0 and today's date as @p1.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeRen WHERE OpeRen_Fol LIKE 'Q81%'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve = '981101'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco) VALUES ('981101', 'POLLO REPORTE', 'KG')")
        For Each fol In {"Q8100001", "Q8100002"}
            ' Both yields are identical except for the folio, so a list filtered on "Q81" holds
            ' exactly these two.
            TestEnv.Exec("BDOpe", "INSERT INTO OpeRen VALUES (@p0, @p1, '981101', 'POLLO REPORTE', 'KG', 10, 50, 8, 'KG', 62.5, 2, 20, '001', '002', '3')", fol, Today)
        Next
    End Sub

    <Fact>
    Public Sub YieldList()
        InsertYields()
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       ' The globals are set as the menu would set them before the form is
                       ' created.
                       modStaRep = 1 : modBan = 0
                       Dim f As New frmAnr_ConsultarRendimientos
                       f.Show()
                       ' A folio prefix; the report's filter text ends with it as ", Folio:Q81".
                       f.txtFol.Text = "Q81"
                       ExpectReport()
                       f.ImprimirToolStripButton.PerformClick()
                   End Sub)
        Assert.IsType(Of cyrRendimientos)(rpt)
        ' Exactly these two folios, in this order, so no other yield matched "Q81".
        Assert.Equal({"Q8100001", "Q8100002"}, Column("aFol"))
        Assert.EndsWith(", Folio:Q81, Tip:Todos", CStr(rpt.ParameterValue("Filtro")))
        Assert.Equal("EMPRESA DE PRUEBA", rpt.ParameterValue("NombreEmpresa"))
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    <Fact>
    Public Sub YieldChart()
        InsertYields()
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       modStaRep = 1 : modBan = 0
                       Dim f As New frmAnr_ConsultarRendimientos
                       f.Show()
                       ' Type "9" and code "81101" together name item 981101, as the Insumo
                       ' parameter below shows.
                       f.txtTipIns.Text = "9"
                       f.txtIns.Text = "81101"
                       ExpectReport()
                       f.GraficaToolStripButton1.PerformClick()
                   End Sub)
        Assert.IsType(Of cyrGrafRend)(rpt)
        Assert.Equal({"Q8100001", "Q8100002"}, Column("aFol"))
        Assert.Equal("981101 POLLO REPORTE", rpt.ParameterValue("Insumo"))
        ' The filter parameter starts with "Del ", presumably a date range; only its start is
        ' checked.
        Assert.StartsWith("Del ", CStr(rpt.ParameterValue("Filtros")))
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    <Fact>
    Public Sub GroupListsAndCountSheet()
        ' Cleans stock, groups, warehouse, items and stock counts left by earlier runs before
        ' inserting.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeStk WHERE OpeStk_Gpo IN ('981', '983')")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeGpo WHERE OpeGpo_Clave IN ('981', '983')")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeAlm WHERE OpeAlm_Clave = '981'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve IN ('981101', '981102')")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIfi WHERE OpeIfi_Cve = '981981102'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Fco) VALUES ('981101', 'POLLO REPORTE', 'KG', 1), ('981102', 'SAL REPORTE', 'KG', 4)")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeGpo VALUES ('981', 'GRUPO REPORTE Q81', '981101', 1), ('983', 'GRUPO REPORTE Q83', '981101', 1)")
        ' Group 981 holds both items and group 983 holds only 981102; OpeStk_Max for 981102 in
        ' group 981 is 1.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeStk (OpeStk_Gpo, OpeStk_Ins, OpeStk_Max, OpeStk_Pes) VALUES ('981', '981101', 2, 0.5), ('981', '981102', 1, 0.1), ('983', '981102', 3, 0.2)")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeAlm VALUES ('981', 'ALMACEN REPORTE', '', '')")
        ' A stock count of 12.25 for item 981102 in warehouse 981, which the sheet row checked
        ' below reads as aEnt 12.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIfi (OpeIfi_Cve, OpeIfi_00, OpeIfi_Alm, OpeIfi_Ins) VALUES ('981981102', 12.25, '981', '981102')")
        ' Declared outside the lambda because rpt and rows are overwritten by the later prints
        ' inside it.
        Dim sheet As ReportDocument = Nothing, sheetRows As DataTable = Nothing, group As ReportDocument = Nothing, groupIns As List(Of String) = Nothing
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       ' The inventory sheet of the grouping, for warehouse 981.
                       Dim f As New frmAnr_ConsultarAgrupaciones
                       f.Show()
                       f.txtNombre.Text = "GRUPO REPORTE Q81"
                       f.chkHoja.Checked = True
                       f.txtAlm.Text = "981"
                       ExpectReport()
                       f.ImprimirToolStripButton.PerformClick()
                       ' Copied now, since the next two prints overwrite rpt and rows.
                       sheet = rpt : sheetRows = rows
                       ' The grouping list of StockInv, twice on the same report form: one group, then all.
                       Dim s As New frmAnr_StockInv
                       s.Show()
                       s.txtGpo.Text = "981"
                       ExpectReport()
                       s.ImprimirToolStripButton.PerformClick()
                       ' Column is read here while rows still holds the one-group list.
                       group = rpt : groupIns = Column("aIns")
                       ' Nuevo comes before the second print, which then lists all groups.
                       s.NuevoToolStripButton.PerformClick()
                       ExpectReport()
                       s.ImprimirToolStripButton.PerformClick()
                   End Sub)
        Assert.IsType(Of cyrHojaInv)(sheet)
        Assert.Equal("981 ALMACEN REPORTE", sheet.ParameterValue("Almacen"))
        ' Row 1 is the second row of the sheet; 981101 comes first, so 981102 is here.
        Dim row = sheetRows.Rows(1)
        ' CInt(12.25) gives 12. aSue is 1, the same as OpeStk_Max of 981102 in group 981.
        Assert.Equal({"981102", "12", "1"}, {row("aIns").ToString().Trim(), CInt(row("aEnt")).ToString(), CInt(row("aSue")).ToString()})
        Assert.IsType(Of cyrGruposIns)(group)
        Assert.Equal({"981101", "981102"}, groupIns)
        ' The second print built a new ReportDocument rather than refilling the first, so group
        ' still holds the one-group report.
        Assert.NotSame(group, rpt)
        ' rows is now the second print's data, which holds both groups.
        Assert.Contains("GRUPO REPORTE Q81", Column("aDgp"))
        Assert.Contains("GRUPO REPORTE Q83", Column("aDgp"))
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    <Fact>
    Public Sub ProductionProgramme()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeProgRen WHERE OpeProgRen_Fol = 'Q8200001'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '982'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeLoc WHERE OpeLoc_Cve = '9'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeGpo VALUES ('982', 'GRUPO PROGRAMA Q82', '', 1)")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeLoc VALUES ('9', 'LOCAL REPORTE')")
        ' The programme row is for local '9', turn '3' and day '7', the ones the buttons below
        ' select.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeProgRen VALUES ('Q8200001', @p0, '982', '9', '3', '7', '001', '002', 5, '0')", Today)
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim f As New frmAnr_ProgRen
                       f.Show()
                       ' Pressing the three buttons picks the local, turn and day the report is
                       ' built for.
                       f.btnLoc9.PerformClick()
                       f.btnTur3.PerformClick()
                       f.btnDia7.PerformClick()
                       ExpectReport()
                       f.ImprimirToolStripButton.PerformClick()
                   End Sub)
        Assert.IsType(Of cyrGrupos)(rpt)
        Assert.Contains("Q8200001", Column("aFol"))
        Assert.Contains("GRUPO PROGRAMA Q82", Column("aDes"))
        ' The title is compared in full, including its runs of spaces.
        Assert.Equal("Loc 9  LOCAL REPORTE    Tur 3    Día 7 Domingo", rpt.ParameterValue("Titulo"))
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    ''' <summary>A yield document (type M) Q83FAC01 from warehouse 983 with two lines, 2 + 1 units; opens it in the document query as the menu does.</summary>
    Private Function OpenDocument() As frmAnr_ConsultarDocs2
        ' One key ties the header in OpeDoc to its lines in OpeMov.
        Const cve = "9983984Q83FAC0001"
        ' Lines are deleted before their header, then warehouses and items, so each INSERT that
        ' follows starts clean.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeMov WHERE OpeMov_Cve = @p0", cve)
        TestEnv.Exec("BDOpe", "DELETE FROM OpeDoc WHERE OpeDoc_Cve = @p0", cve)
        TestEnv.Exec("BDOpe", "DELETE FROM OpeAlm WHERE OpeAlm_Clave IN ('983', '984')")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve IN ('981101', '981102')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco) VALUES ('981101', 'POLLO REPORTE', 'KG'), ('981102', 'SAL REPORTE', 'KG')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeAlm VALUES ('983', 'ALMACEN ORIGEN Q', '', ''), ('984', 'ALMACEN DESTINO Q', '', '')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Num, OpeDoc_Fac, OpeDoc_Nom, OpeDoc_Alo, OpeDoc_Ald, OpeDoc_Fec, OpeDoc_Tca, OpeDoc_Piv, OpeDoc_Iva, OpeDoc_Mon, OpeDoc_Pol, OpeDoc_Cc) " &
                     "VALUES (@p0, 'M', '', 'Q83FAC01', 'REPORTE DOC', '983', '984', @p1, 1, 0, 0, '0', 'P-Q83', '0')", cve, Today)
        ' Two lines with quantities 2 and 1, which gives the three labels Labels expects.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeMov VALUES (@p0, '981101', 2, 50, 50, 0, 1, 'POLLO REPORTE'), (@p0, '981102', 1, 10, 10, 0, 1, 'SAL REPORTE')", cve)
        ' Called here rather than by the test, since this function runs inside the tests' Ui
        ' lambdas.
        TestEnv.SignIn()
        ' The globals the document query reads, set as the menu sets them before the form is made.
        mSoloRen = 0 : modStaRep = 1 : modTip = 14 : modBan = 0 : modMov = 4
        Dim f As New frmAnr_ConsultarDocs2
        f.Show()
        ' Typing the invoice number makes the form load the document; the tests rely on it being
        ' loaded once this returns.
        f.txtFactura.Text = "Q83FAC01"
        Return f
    End Function

    <Fact>
    Public Sub DocumentReprint()
        Dim importe As String = Nothing
        TestEnv.Ui(Sub()
                       Dim f = OpenDocument()
                       ' The header the last production left.
                       modFol = "00000003" : modInsumoX = "183103" : modCantX = 10 : modAld = "832" : modAldDes = "DESTINO 832"
                       ExpectReport()
                       f.ImprimirToolStripButton.PerformClick()
                       ' Read after printing, to compare with the ImporteTexto parameter the
                       ' report received.
                       importe = f.lblImporteTexto.Text
                   End Sub)
        Assert.IsType(Of CyrRendimiento2)(rpt)
        ' One row per document line, in line order.
        Assert.Equal({"981101", "981102"}, Column("aIns"))
        Assert.Equal({"R", "PESOS", "P-Q83", "983", "ALMACEN ORIGEN Q", importe},
                     {rpt.ParameterValue("Reimpresion"), rpt.ParameterValue("Moneda"), rpt.ParameterValue("Poliza"),
                      rpt.ParameterValue("AlmO"), rpt.ParameterValue("AlmOdes"), rpt.ParameterValue("ImporteTexto")})
        ' The amount in words ends in the national currency's suffix.
        Assert.EndsWith(" M.N.)", importe)
        ' Only what the reprint sets: no yield header, and no destination for a document of type M.
        Assert.Equal(New Object() {Nothing, Nothing, Nothing, Nothing, Nothing},
                     {rpt.ParameterValue("Folio"), rpt.ParameterValue("Insumox"), rpt.ParameterValue("CantX"), rpt.ParameterValue("AlmD"), rpt.ParameterValue("AlmDdes")})
        ' Checks that TestEnv recorded nothing unexpected while the reprint ran.
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    ''' <summary>Opens the document and prints its labels, porLinea (index of cmbEti) to a row, with the QR
    ''' images written to carpeta; Yes to the confirmation. Returns the expiry date the document shows.</summary>
    Private Function PrintLabels(porLinea As Integer, carpeta As String, msgs As List(Of String)) As String
        ' Taken from the form before printing and returned, so that Labels can compare it with the
        ' second label slot.
        Dim caducidad As String = Nothing
        TestEnv.Ui(Sub()
                       Dim f = OpenDocument()
                       caducidad = f.dtpFecCad.Text
                       ' The folder the QR images are written to. Callers pass a path that ends in
                       ' a separator, as GetTempPath does.
                       mPathBmp = carpeta
                       mNombreComercial = "COMERCIAL Q"
                       f.cmbEti.SelectedIndex = porLinea
                       ' The confirmation comes before the report, so its answer is queued first;
                       ' its text is added to msgs.
                       TestEnv.ExpectMessage(msgs, DialogResult.Yes)
                       ExpectReport()
                       ' Clicking the labels button shows the confirmation, then opens the report
                       ' dialog the ExpectReport handler closes.
                       f.EtiquetasToolStripButton1.PerformClick()
                   End Sub)
        Return caducidad
    End Function

    <Fact>
    Public Sub Labels()
        Dim msgs As New List(Of String)
        PrintLabels(0, IO.Path.GetTempPath(), msgs)
        ' 2 + 1 units of the two lines make 3 labels. msgs keeps growing across the later calls,
        ' so only the first message is checked.
        Assert.StartsWith("Está solicitando imprimir 3 etiquetas.", msgs(0))
        Assert.Equal({"981101", "981101", "981102"}, Column("aIns1"))
        Assert.Equal({"COMERCIAL Q", "COMERCIAL Q", "COMERCIAL Q"}, Column("aCom1"))
        For Each row As DataRow In rows.Rows
            ' Every label got a non-empty image in the first print.
            Assert.NotEmpty(CType(row("aJpg1"), Byte()))
        Next
        Assert.Equal("EMPRESA DE PRUEBA", rpt.ParameterValue("NombreEmpresa"))
        Assert.Empty(TestEnv.Unexpected)
        ' Two labels a row: the second label of a row carries the expiry date too.
        Dim caducidad = PrintLabels(1, IO.Path.GetTempPath(), msgs)
        ' Three labels two to a row fill two rows, so the second row has only its first slot.
        Assert.Equal({"981101", "981102"}, Column("aIns1"))
        Assert.Equal({"981101", ""}, Column("aIns2"))
        ' The empty second slot of the last row carries neither item nor date.
        Assert.Equal({caducidad, ""}, Column("aFecCad2"))
        ' No QR image can be written and there is no fallback image: the labels still print, without images.
        rows = Nothing
        ' The folder is assumed not to exist under the temp directory, so writing the images there
        ' fails.
        PrintLabels(0, IO.Path.Combine(IO.Path.GetTempPath(), "sin-carpeta-q83") & IO.Path.DirectorySeparatorChar, msgs)
        Assert.Equal({"981101", "981101", "981102"}, Column("aIns1"))
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    ''' <summary>
    ''' 3. Insumos a porción, from the menu: 6 kg of 184101 at 50 leave 841, 5 kg are recovered as
    ''' 20 portions of 184103 in 842; Guardar saves the yield document as PDF in mPathPdf.
    ''' </summary>
    <Fact>
    Public Sub YieldDocumentSavedAsPdf()
        ' Deletes movements before their documents, then yields, warehouses and items, before the
        ' two INSERTs. This leaves at most the one yield this test creates for warehouse 841.
        For Each q In {"DELETE FROM OpeMov WHERE OpeMov_Cve IN (SELECT OpeDoc_Cve FROM OpeDoc WHERE OpeDoc_Alo IN ('841', '842'))",
                       "DELETE FROM OpeDoc WHERE OpeDoc_Alo IN ('841', '842')", "DELETE FROM OpeRen WHERE OpeRen_Alo = '841'",
                       "DELETE FROM OpeAlm WHERE OpeAlm_Clave IN ('841', '842')", "DELETE FROM OpeIns WHERE OpeIns_Cve LIKE '184%'",
                       "INSERT INTO OpeAlm VALUES ('841', 'ORIGEN 841', '', ''), ('842', 'DESTINO 842', '', '')",
                       "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Fco, OpeIns_Iva) VALUES " &
                       "('184101', 'RES', 'KILO', 50, 1, '1'), ('184103', 'HAMBURGUESA', 'PZA', 0, 1, '1')"}
            TestEnv.Exec("BDOpe", q)
        Next
        Dim fecha As String = Nothing
        TestEnv.Ui(Sub()
                       ' SignIn's result is the menu form, whose item opens the dialog below.
                       Dim menu = TestEnv.SignIn()
                       ' The whole entry is done inside this handler, since the menu item shows
                       ' frmAnr_aPorcion as a dialog.
                       TestEnv.Expect(Sub(d)
                                          Dim f = CType(d.Form, frmAnr_aPorcion)
                                          f.txtAlm.Text = "841"
                                          f.txtAld.Text = "842"
                                          ' Type "1" and code "84101" name item 184101; 6 kg are
                                          ' taken from warehouse 841.
                                          f.txtTipIns.Text = "1" : f.txtIns.Text = "84101" : f.txtCan.Text = "6"
                                          ' The KeyDown handlers are called directly with Enter,
                                          ' in field order, the way the form accepts each value.
                                          TestEnv.CallPrivate(f, "txtCan_KeyDown", f.txtCan, New KeyEventArgs(Keys.Enter))
                                          ' Of the 6 kg, 5 are recovered, which comes back as the
                                          ' CantY parameter.
                                          f.txtRec.Text = "5"
                                          TestEnv.CallPrivate(f, "txtRec_KeyDown", f.txtRec, New KeyEventArgs(Keys.Enter))
                                          ' 20 portions of 184103 go to warehouse 842.
                                          f.txtTipInsX.Text = "1" : f.txtInsX.Text = "84103" : f.txtCanX.Text = "20"
                                          TestEnv.CallPrivate(f, "txtCanX_KeyDown", f.txtCanX, New KeyEventArgs(Keys.Enter))
                                          ' The date is kept in the same yyyy-MM-dd form the PDF
                                          ' file name uses.
                                          fecha = Format(f.dtpFec.Value, "yyyy-MM-dd")
                                          ' Queued inside this handler because Guardar opens the
                                          ' report while the dialog is still up.
                                          ExpectReport()
                                          f.GuardarToolStripButton.PerformClick()
                                          ' Closes the entry dialog once the document is saved, so
                                          ' the menu click can return.
                                          d.Answer(DialogResult.Cancel)
                                      End Sub)
                       menu.AltaInsumosAPorciónToolStripMenuItem.PerformClick()
                   End Sub)
        ' The folio is read from the database because it is only assigned when the yield is saved;
        ' the earlier deletes leave this one row for 841.
        Dim folio = CStr(TestEnv.Scalar("BDOpe", "SELECT OpeRen_Fol FROM OpeRen WHERE OpeRen_Alo = '841'"))
        Assert.IsType(Of CyrRendimiento3)(rpt)
        Assert.Equal({"184101"}, Column("aIns"))
        ' The report parameters carry the saved folio, the recovered item and both warehouses.
        Assert.Equal({folio, "184103", "841", "842"}, {rpt.ParameterValue("Folio"), rpt.ParameterValue("Insumox"), rpt.ParameterValue("AlmO"), rpt.ParameterValue("AlmD")})
        Assert.Equal(5D, CDec(rpt.ParameterValue("CantY")))
        ' The file the "Rendimientos" button lists: type 3, date, folio and item.
        Dim pdf = IO.Path.Combine(mPathPdf, "3_" & fecha & "_" & folio & "_184103 HAMBURGUESA.pdf")
        ' The saved file's text is checked for the folio.
        Assert.Contains("Folio = " & folio, IO.File.ReadAllText(pdf))
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    ''' <summary>The total in words printed on the documents: cents that round to 100 carry into the pesos.</summary>
    <Fact>
    Public Sub AmountInWordsCarriesCentsRoundedToAWholePeso()
        Dim c As New claseImporteAtexto
        ' 12.996 has 99.6 cents, which round to 100, so the result is 13 pesos and 00/100 rather
        ' than 12 pesos 100/100.
        c.Clase_DblImporte = 12.996
        c.Clase_StrMoneda = "P"
        c.Clase_ConvierteImporteAtexto()
        Assert.StartsWith("(TRECE PESOS 00/100", c.Clase_StrImporte)
    End Sub
End Class
