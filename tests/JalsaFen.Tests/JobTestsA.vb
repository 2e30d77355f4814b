Imports System.Collections.Generic

''' <summary>Jobs of the IEPS, group, ingredient and production forms, run from their forms.</summary>
Public Class JobTestsA
    ''' <summary>Runs the job on the UI thread; no dialog may appear that the test did not answer.</summary>
    Private Shared Sub Run(job As Action)
        ' Only dialogs recorded after this count, so entries left by earlier tests cannot fail
        ' this one.
        Dim antes = TestEnv.Unexpected.Count
        TestEnv.Ui(job)
        Assert.Empty(TestEnv.Unexpected.Skip(antes))
    End Sub

    Private Shared Sub Key(form As Form, handler As String, box As Control, Optional k As Keys = Keys.Enter)
        ' The key handlers are private, so they are called through reflection, with the box as
        ' sender and Enter unless another key is given.
        TestEnv.CallPrivate(form, handler, box, New KeyEventArgs(k))
    End Sub

    <Fact>
    Public Sub IepsTableIsRegisteredModifiedAndDeleted()
        Dim msgs As New List(Of String)
        ' The ingredient that uses table 07 is removed first; otherwise the final deletion would
        ' be refused.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve = '9IEP01'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIesp WHERE OpeIesp_Cve = '07'")
        Run(Sub()
            TestEnv.SignIn()
            Dim f As New frmAnr_AltIesp
            f.Show()
            ' entra types a key and presses Enter, which loads an existing table. With a rate it
            ' also types the rate and confirms it; an empty rate only loads the table.
            Dim entra = Sub(cve As String, tasa As String)
                            f.txtCve.Text = cve
                            Key(f, "txtCve_KeyDown", f.txtCve)
                            If tasa <> "" Then
                                f.txtIesp.Text = tasa
                                Key(f, "txtIesp_KeyDown", f.txtIesp)
                            End If
                        End Sub
            ' Key 7 is stored as 07, the two-digit form that every query below uses.
            entra("7", "8.5")
            f.GuardarToolStripButton.PerformClick()
            Assert.Equal(8.5D, CDec(TestEnv.Scalar("BDOpe", "SELECT OpeIesp_Por FROM OpeIesp WHERE OpeIesp_Cve = '07'")))
            entra("7", "")
            ' A loaded rate is shown with four decimals, so 8.5 appears as 8.5000.
            Assert.Equal("8.5000", f.txtIesp.Text)
            f.txtIesp.Text = "9.25"
            Key(f, "txtIesp_KeyDown", f.txtIesp)
            f.GuardarToolStripButton.PerformClick()
            Assert.Equal(9.25D, CDec(TestEnv.Scalar("BDOpe", "SELECT OpeIesp_Por FROM OpeIesp WHERE OpeIesp_Cve = '07'")))
            ' A rate typed without Enter is the one saved.
            entra("7", "")
            f.txtIesp.Text = "9.5"
            f.GuardarToolStripButton.PerformClick()
            Assert.Equal(9.5D, CDec(TestEnv.Scalar("BDOpe", "SELECT OpeIesp_Por FROM OpeIesp WHERE OpeIesp_Cve = '07'")))
            ' An ingredient that uses the table blocks its deletion.
            TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Iesp) VALUES ('9IEP01', 'CON IEPS', '07')")
            entra("7", "")
            ' No answer is queued here: the refusal is only captured, and the count below confirms
            ' the row stays.
            TestEnv.ExpectMessage(msgs)
            f.CortarToolStripButton.PerformClick()
            Assert.Equal(1, CInt(TestEnv.Scalar("BDOpe", "SELECT COUNT(*) FROM OpeIesp WHERE OpeIesp_Cve = '07'")))
            TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve = '9IEP01'")
            entra("7", "")
            ' This time the confirmation is answered Yes and the table is deleted.
            TestEnv.ExpectMessage(msgs, DialogResult.Yes)
            f.CortarToolStripButton.PerformClick()
        End Sub)
        Assert.Equal(0, CInt(TestEnv.Scalar("BDOpe", "SELECT COUNT(*) FROM OpeIesp WHERE OpeIesp_Cve = '07'")))
        ' Two messages were captured, the refusal first and then the confirmation.
        Assert.Equal(2, msgs.Count)
        Assert.StartsWith("No se permite la baja de esta tabla de Iesp", msgs(0))
        Assert.Equal("Desea borrar el registro?", msgs(1))
    End Sub

    <Fact>
    Public Sub IepsListShowsTablesAndHandsOneBack()
        Dim shown As New List(Of String)
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIesp WHERE OpeIesp_Cve IN ('08', '09')")
        ' Table 08 at rate 3 and table 09 at rate 26.5 are inserted directly.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIesp VALUES ('08', 3), ('09', 26.5)")
        Run(Sub()
            TestEnv.SignIn()
            Dim f As New frmAnr_AltIesp
            f.Show()
            ' Queued before the menu click, this handler runs on the list form. It reads column 0
            ' as the key and column 1 as the rate, formats them like "09=26.5", makes that row
            ' current, and calls the private double-click handler to hand it back.
            TestEnv.Expect(Sub(d)
                               Dim c = CType(d.Form, frmAnr_ConsultarIeps)
                               For i = 0 To CType(c.grdIva.DataSource, DataView).Count - 1
                                   shown.Add(CStr(c.grdIva(i, 0)).Trim & "=" & CDec(c.grdIva(i, 1)).ToString("0.0"))
                                   If shown.Last() = "09=26.5" Then c.grdIva.CurrentRowIndex = i
                               Next
                               TestEnv.CallPrivate(c, "grdIva_DoubleClick", c.grdIva, EventArgs.Empty)
                           End Sub)
            f.mnuConIva.PerformClick()
            Assert.Equal("09", f.txtCve.Text)
            ' After the handback the edit form holds the chosen key and rate, with 26.5 shown as
            ' 26.5000.
            Assert.Equal("26.5000", f.txtIesp.Text)
        End Sub)
        ' Contains is used rather than Equal, because the list holds every stored table.
        Assert.Contains("08=3.0", shown)
        Assert.Contains("09=26.5", shown)
    End Sub

    <Fact>
    Public Sub GroupRecipeIsDefinedModifiedAndRowDeleted()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeStk WHERE OpeStk_Gpo = '951'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '951'")
        ' LIKE '19510_' matches the three six-character keys, 195100 to 195102, in one statement.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve LIKE '19510_'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco) VALUES ('195100', 'SALSA', 'KG'), ('195101', 'TOMATE', 'KG'), ('195102', 'CEBOLLA', 'KG')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeGpo VALUES ('951', 'RECETA SALSA', NULL, NULL)")
        ' stk reads the recipe rows of group 951 by ingredient, with two decimals each, e.g.
        ' "195101 2.00 0.50".
        Dim stk = Function() TestEnv.Table("BDOpe", "SELECT OpeStk_Ins, OpeStk_Max, OpeStk_Pes FROM OpeStk WHERE OpeStk_Gpo = '951' ORDER BY OpeStk_Ins").
                      Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)} {r(1):0.00} {r(2):0.00}").ToArray()
        Run(Sub()
            TestEnv.SignIn()
            mintSta = 0
            Dim f As New frmAnr_StockInv
            f.Show()
            ' linea fills one recipe line. Type 1 plus the five-digit code make the stored key
            ' ("1" and "95101" give 195101). Enter on the quantity and then on the weight commits
            ' the line to the grid.
            Dim linea = Sub(ins As String, can As String, pes As String)
                            f.txtTipIns.Text = "1"
                            f.txtIns.Text = ins
                            f.txtCan.Text = can
                            Key(f, "txtCan_KeyDown", f.txtCan)
                            f.txtPes.Text = pes
                            Key(f, "txtPes_KeyDown", f.txtPes)
                        End Sub
            ' fila makes current the grid row whose trimmed first column equals the key, then
            ' calls the private click handler that loads that row into the edit boxes. If several
            ' rows match, the last one is taken.
            Dim fila = Sub(ins As String)
                           For i = 0 To CType(f.grdCdx.DataSource, DataView).Count - 1
                               If CStr(f.grdCdx(i, 0)).Trim = ins Then f.grdCdx.CurrentRowIndex = i
                           Next
                           TestEnv.CallPrivate(f, "grdCdx_Click", f.grdCdx, EventArgs.Empty)
                       End Sub
            f.txtGpo.Text = "951"
            linea("95101", "2", "0.5")
            linea("95102", "1", "0.25")
            ' The X boxes name the group's product and its quantity, which are stored in OpeGpo as
            ' "195100 10.00".
            f.txtTipInsX.Text = "1"
            f.txtInsX.Text = "95100"
            f.txtCanX.Text = "10"
            f.GuardarToolStripButton.PerformClick()
            Assert.Equal({"195101 2.00 0.50", "195102 1.00 0.25"}, stk())
            Assert.Equal("195100 10.00", TestEnv.Table("BDOpe", "SELECT OpeGpo_Ins, OpeGpo_Can FROM OpeGpo WHERE OpeGpo_Clave = '951'").
                         Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)} {r(1):0.00}").Single())
            ' Reopen the screen and the group (Mono's DataGrid keeps no row selectable after
            ' a row is added in code): change the tomato row, drop the onion row, save.
            f.Close()
            f = New frmAnr_StockInv
            f.Show()
            f.txtGpo.Text = "951"
            ' Loads the tomato row so its quantity and weight can be changed to 3 and 0.75.
            fila("195101")
            f.txtCan.Text = "3"
            Key(f, "txtCan_KeyDown", f.txtCan)
            f.txtPes.Text = "0.75"
            Key(f, "txtPes_KeyDown", f.txtPes)
            fila("195102")
            ' The onion row is dropped from the grid and leaves OpeStk only when Save runs.
            f.btnBorrar.PerformClick()
            f.GuardarToolStripButton.PerformClick()
        End Sub)
        ' Only the changed tomato row remains after the second save.
        Assert.Equal({"195101 3.00 0.75"}, stk())
    End Sub

    <Fact>
    Public Sub GroupsAndStockOfAWarehouseAreConsulted()
        For Each q In {"DELETE FROM OpeStk WHERE OpeStk_Gpo = '952'", "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '952'",
                         "DELETE FROM OpeIns WHERE OpeIns_Cve LIKE '19520_'", "DELETE FROM OpeAlm WHERE OpeAlm_Clave = '952'",
                         "DELETE FROM OpeIfi WHERE OpeIfi_Alm = '952'", "DELETE FROM OpeMov WHERE OpeMov_Cve LIKE 'T952%'",
                         "DELETE FROM OpeDoc WHERE OpeDoc_Cve LIKE 'T952%'",
                         "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Fco) VALUES ('195201', 'HARINA', 'BULTO', 4), ('195202', 'SAL', 'KG', 1)",
                         "INSERT INTO OpeGpo VALUES ('952', 'AGRUP PRUEBA 952', NULL, NULL)",
                         "INSERT INTO OpeStk (OpeStk_Gpo, OpeStk_Ins, OpeStk_Max, OpeStk_Pes) VALUES ('952', '195201', 3, 1), ('952', '195202', 1, 0.1)",
                         "INSERT INTO OpeAlm VALUES ('952', 'ALMACEN 952', '', '')",
                         "INSERT INTO OpeIfi (OpeIfi_Cve, OpeIfi_00, OpeIfi_Alm, OpeIfi_Ins) VALUES ('952195201', 10, '952', '195201')",
                         "INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Alo, OpeDoc_Ald, OpeDoc_Fec) VALUES ('T952I', 'I', '952', '001', now()), ('T952M', 'M', '952', '001', now())",
                         "INSERT INTO OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can) VALUES ('T952I', '195201', 5), ('T952M', '195201', 2.5)"}
            ' Each statement runs separately, in order: the deletes clear earlier runs, then group
            ' 952 gets a two-line recipe, and warehouse 952 gets inventory and two documents
            ' moving 195201 out of it.
            TestEnv.Exec("BDOpe", q)
        Next
        Dim lineas As String = "", existencias As String = ""
        Run(Sub()
            TestEnv.SignIn()
            modStaRep = 0 : modBan = 0
            Dim f As New frmAnr_ConsultarAgrupaciones
            f.Show()
            ' Part of the group description filters the grid, and "PRUEBA 952" matches AGRUP
            ' PRUEBA 952.
            f.txtNombre.Text = "PRUEBA 952"
            Dim dv = CType(f.grdCdx.DataSource, DataView)
            ' Columns 0 and 2 give the ingredient and its maximum, the recipe values 3 and 1.
            lineas = String.Join(",", Enumerable.Range(0, dv.Count).Select(Function(i) $"{f.grdCdx(i, 0)} {f.grdCdx(i, 2):0}"))
            f.chkHoja.Checked = True
            f.txtAlm.Text = "952"
            ' The print dialog is cancelled; the test only needs the grid to be filled for
            ' warehouse 952.
            TestEnv.Expect(Sub(d) d.Answer(DialogResult.Cancel))
            f.ImprimirToolStripButton.PerformClick()
            Assert.Equal(435, modRep)
            ' Read from the same view after the print request, which then carries aEnt and aSue
            ' for the warehouse. 195202 has no inventory or movement rows, so both of its values
            ' are 0.
            existencias = String.Join(",", dv.Cast(Of DataRowView).Select(Function(r) $"{r("aIns")} {r("aEnt"):0}+{r("aSue"):0}"))
        End Sub)
        Assert.Equal("195201 3,195202 1", lineas)
        Assert.Equal("195201 12+2,195202 0+0", existencias)
    End Sub

    <Fact>
    Public Sub IngredientCostVersionIsRegisteredModifiedAndDeleted()
        For Each q In {"DELETE FROM OpeStk WHERE OpeStk_Ins = '195301'", "DELETE FROM OpeIns WHERE OpeIns_Cve = '195301'",
                       "DELETE FROM OpeIfi WHERE OpeIfi_Ins = '195301'", "DELETE FROM OpeCif WHERE OpeCif_Ins = '195301'",
                       "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '953'", "INSERT INTO OpeGpo VALUES ('953', 'ACEITES', NULL, NULL)",
                       "DELETE FROM OpeSel WHERE translate(OpeSel_Clave, '0123456789', '') <> ''"} ' the form indexes its check boxes by selection number
            ' The last delete leaves only numeric selection keys in OpeSel.
            TestEnv.Exec("BDOpe", q)
        Next
        ' ins returns the stored ingredient as one line, or Nothing once it has been deleted.
        Dim ins = Function() TestEnv.Table("BDOpe", "SELECT OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Pan, OpeIns_Fco, OpeIns_Gpo, OpeIns_Iva FROM OpeIns WHERE OpeIns_Cve = '195301'").
                      Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)} {r(1)} {r(2):0.00} {r(3):0.00} {r(4):0.00} {r(5)} {r(6)}").SingleOrDefault()
        ' filas counts the rows whose _Ins column holds the ingredient; the table name serves as
        ' both the table and the column prefix.
        Dim filas = Function(t As String) CInt(TestEnv.Scalar("BDOpe", $"SELECT COUNT(*) FROM {t} WHERE {t}_Ins = '195301'"))
        Dim msgs As New List(Of String)
        Dim abierto As Type = Nothing
        Run(Sub()
            Dim menu = TestEnv.SignIn()
            ' Character 47 of modVecCom is set to 1 before the menu handler is called. The handler
            ' above records which form opens and cancels it.
            Mid(modVecCom, 47, 1) = "1"
            TestEnv.Expect(Sub(d)
                               abierto = d.Form.GetType()
                               d.Answer(DialogResult.Cancel)
                           End Sub)
            TestEnv.CallPrivate(menu, "AltaInsumosToolStripMenuItem_Click", menu, EventArgs.Empty)
            Dim f As New frmAnr_AltaInsMpCto
            f.Show()
            ' With the first type selected in cmbTip, code 95301 is stored as 195301.
            f.txtIns.Text = "95301"
            f.txtDes.Text = "ACEITE"
            f.txtUco.Text = "LT"
            f.txtUan.Text = "ML"
            f.cmbTip.SelectedIndex = 0
            f.txtPco.Text = "12.5"
            Key(f, "txtPco_KeyDown", f.txtPco)
            ' OpeIns_Pan follows from the cost and the factor: 12.5 / 2.5 = 5.00.
            f.txtFco.Text = "2.5"
            Key(f, "txtFco_KeyDown", f.txtFco)
            f.txtGpo.Text = "953"
            f.txtIva.Text = "0"
            f.GuardarToolStripButton.PerformClick()
            Assert.Equal("ACEITE LT 12.50 5.00 2.50 953 0", ins())
            ' Saving a new ingredient creates 100 rows in each of OpeIfi and OpeCif.
            Assert.Equal(100, filas("OpeIfi"))
            Assert.Equal(100, filas("OpeCif"))
            ' Typing the key again loads the stored ingredient, so its description reappears.
            f.txtIns.Text = "95301"
            Assert.Equal("ACEITE", f.txtDes.Text)
            f.txtDes.Text = "ACEITE DE OLIVA"
            f.txtPco.Text = "20"
            Key(f, "txtPco_KeyDown", f.txtPco)
            f.GuardarToolStripButton.PerformClick()
            ' With the cost at 20 and the factor still 2.5, OpeIns_Pan becomes 20 / 2.5 = 8.00.
            Assert.Equal("ACEITE DE OLIVA LT 20.00 8.00 2.50 953 0", ins())
            ' Used in a recipe: deletion is refused; once free, it is deleted with its rows.
            TestEnv.Exec("BDOpe", "INSERT INTO OpeStk (OpeStk_Gpo, OpeStk_Ins) VALUES ('953', '195301')")
            f.txtIns.Text = "95301"
            TestEnv.ExpectMessage(msgs)
            ' The recipe row makes the form refuse the deletion, and ins() still finds the
            ' ingredient.
            f.CortarToolStripButton.PerformClick()
            Assert.NotNull(ins())
            TestEnv.Exec("BDOpe", "DELETE FROM OpeStk WHERE OpeStk_Ins = '195301'")
            TestEnv.ExpectMessage(msgs, DialogResult.Yes)
            f.CortarToolStripButton.PerformClick()
        End Sub)
        Assert.Equal(GetType(frmAnr_AltaInsMpCto), abierto)
        Assert.Null(ins())
        ' The confirmed deletion also removes the 100 rows in each of OpeIfi and OpeCif.
        Assert.Equal(0, filas("OpeIfi") + filas("OpeCif"))
        Assert.StartsWith("No se permite la baja de este insumo", msgs(0))
        Assert.Equal("Desea borrar el registro?", msgs(1))
    End Sub

    <Fact>
    Public Sub ProductionIsProgrammedModifiedAndDeleted()
        For Each q In {"DELETE FROM OpeProgRen WHERE OpeProgRen_Gpo IN ('954', '957')", "DELETE FROM OpeGpo WHERE OpeGpo_Clave IN ('954', '957')",
                       "DELETE FROM OpeAlm WHERE OpeAlm_Clave IN ('954', '955')", "DELETE FROM OpeIns WHERE OpeIns_Cve = '195400'",
                       "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco) VALUES ('195400', 'PAN', 'PZA')",
                       "INSERT INTO OpeGpo VALUES ('954', 'PANADERIA', '195400', 10), ('957', 'REPOSTERIA', '195400', 10)",
                       "INSERT INTO OpeAlm VALUES ('954', 'ALMACEN 954', '1101 0001 0000 0000', 'ALM'), ('955', 'ALMACEN 955', '1101 0002 0000 0000', 'ALM')"}
            ' Groups 954 and 957 share product 195400, and warehouses 954 and 955 serve as origin
            ' and destination.
            TestEnv.Exec("BDOpe", q)
        Next
        ' prog lists each folio of group 954 as "folio L location T turn D day origin>destination
        ' quantity status".
        Dim prog = Function() TestEnv.Table("BDOpe", "SELECT OpeProgRen_Fol, OpeProgRen_Loc, OpeProgRen_Tur, OpeProgRen_Dia, OpeProgRen_Alo, OpeProgRen_Ald, OpeProgRen_Can, OpeProgRen_Sta FROM OpeProgRen WHERE OpeProgRen_Gpo = '954'").
                       Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)} L{r(1)} T{r(2)} D{r(3)} {r(4)}>{r(5)} {r(6):0} {r(7)}").ToArray()
        Dim folio As String = Nothing
        Run(Sub()
            TestEnv.SignIn()
            Dim f As New frmAnr_ProgRen
            f.Show()
            ' The three buttons choose location 2, turn 3 and day 5, which appear as L2 T3 D5.
            f.btnLoc2.PerformClick()
            f.btnTur3.PerformClick()
            f.btnDia5.PerformClick()
            f.txtGpo.Text = "954"
            f.txtAlo.Text = "954"
            f.txtAld.Text = "955"
            f.txtCan.Text = "4"
            ' Enter on the quantity saves the folio at once; no Save button is used.
            Key(f, "txtCan_KeyDown", f.txtCan)
            ' The folio counter under key 0001 is read after the save and padded to eight digits,
            ' so it equals the folio just assigned. Its status starts at 0.
            folio = CInt(TestEnv.Scalar("BDOpe", "SELECT OpeFol_FolPdr FROM OpeFol WHERE OpeFol_Cve = '0001'")).ToString("00000000")
            Assert.Equal({$"{folio} L2 T3 D5 954>955 4 0"}, prog())
            ' fila compares the first column without trimming, unlike the recipe test's helper.
            Dim fila = Sub(fol As String)
                           For i = 0 To CType(f.grdCdx.DataSource, DataView).Count - 1
                               If CStr(f.grdCdx(i, 0)) = fol Then f.grdCdx.CurrentRowIndex = i
                           Next
                           TestEnv.CallPrivate(f, "grdCdx_Click", f.grdCdx, EventArgs.Empty)
                       End Sub
            fila(folio)
            f.txtCan.Text = "6"
            ' Enter on a selected folio updates its quantity in place, from 4 to 6.
            Key(f, "txtCan_KeyDown", f.txtCan)
            Assert.Equal({$"{folio} L2 T3 D5 954>955 6 0"}, prog())
            ' A folio of another group with the same stores takes its new quantity too.
            TestEnv.Exec("BDOpe", "INSERT INTO OpeProgRen VALUES ('95700001', now(), '957', '2', '3', '5', '954', '955', 3, '0')")
            ' Pressing day 5 again reloads the list, so the inserted folio of group 957 appears.
            f.btnDia5.PerformClick()
            fila(folio)
            fila("95700001")
            ' The quantity box stays enabled after the folio of the other group is selected.
            Assert.True(f.txtCan.Enabled)
            f.txtCan.Text = "7"
            Key(f, "txtCan_KeyDown", f.txtCan)
            Assert.Equal(7D, CDec(TestEnv.Scalar("BDOpe", "SELECT OpeProgRen_Can FROM OpeProgRen WHERE OpeProgRen_Fol = '95700001'")))
            fila(folio)
            ' Deletes the selected folio of group 954, so prog() comes back empty.
            f.btnBorrar.PerformClick()
        End Sub)
        Assert.Empty(prog())
        ' Group 957 rows are removed here, because the setup deletes only run at the start of the
        ' next run.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeProgRen WHERE OpeProgRen_Gpo = '957'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '957'")
    End Sub

    <Fact>
    Public Sub ProgrammedFolioIsReleasedForProduction()
        ' DayOfWeek counts Sunday as 0. Mapping it to 7 gives Monday 1 through Sunday 7, and
        ' today's value goes into the folio's day column below.
        Dim dia = CInt(Today.DayOfWeek)
        If dia = 0 Then dia = 7
        ' The form shows the folios of this PC's location (LocPdr.txt, else 1).
        Const archivo As String = "C:\SierraDocs\LocPdr.txt"
        ' Val reads the leading number of the file's first line.
        Dim loc = If(IO.File.Exists(archivo), CInt(Val(IO.File.ReadAllLines(archivo)(0))), 1)
        For Each q In {"DELETE FROM OpeProgRen WHERE OpeProgRen_Fol = '95600001'", "DELETE FROM OpeStk2 WHERE OpeStk2_Fol = '95600001'",
                       "DELETE FROM OpeStk WHERE OpeStk_Gpo = '956'", "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '956'",
                       "DELETE FROM OpeIns WHERE OpeIns_Cve LIKE '19560_'",
                       "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco) VALUES ('195600', 'PASTEL', 'PZA'), ('195601', 'HUEVO', 'KG'), ('195602', 'AZUCAR', 'KG')",
                       "INSERT INTO OpeGpo VALUES ('956', 'PASTELERIA', '195600', 1)",
                       "INSERT INTO OpeStk (OpeStk_Gpo, OpeStk_Ins, OpeStk_Max, OpeStk_Pes) VALUES ('956', '195601', 1, 0.5), ('956', '195602', 1, 0.25)",
                       $"INSERT INTO OpeProgRen VALUES ('95600001', now(), '956', '{loc}', '1', '{dia}', '001', '002', 4, '0')"}
            ' The folio is inserted for this location, turn 1 and today's day with quantity 4, so
            ' the form lists it.
            TestEnv.Exec("BDOpe", q)
        Next
        Dim pesos As String = "", abierto As Type = Nothing
        Run(Sub()
            TestEnv.SignIn()
            Dim f As New frmAnr_PrepRen
            f.Show()
            ' Here grdCdx is a DataGridView, so the folio is chosen by making its Fol cell
            ' current.
            For Each r As DataGridViewRow In f.grdCdx.Rows
                If CStr(r.Cells("Fol").Value) = "95600001" Then f.grdCdx.CurrentCell = r.Cells("Fol")
            Next
            TestEnv.CallPrivate(f, "grdCdx_Click", f.grdCdx, EventArgs.Empty)
            ' The recipe weights are multiplied by the folio's quantity: 4 × 0.5 = 2.00 and 4 ×
            ' 0.25 = 1.00.
            pesos = String.Join(",", CType(f.grdCdx2.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) $"{r("aIns")} {r("aPes"):0.00}"))
            ' EnProceso sets the folio's status to 1, as asserted after the block.
            f.EnProcesoToolStripButton1.PerformClick()
            TestEnv.Expect(Sub(d)
                               abierto = d.Form.GetType()
                               d.Answer(DialogResult.Cancel)
                           End Sub)
            ' Modificar opens frmAnr_StockInv, which the handler records and cancels.
            f.ModificarToolStripButton1.PerformClick()
            ' Actualizar scales the list again by the folio's quantity, not an ingredient's.
            f.ActualizarToolStripButton1.PerformClick()
            pesos &= ";" & String.Join(",", CType(f.grdCdx2.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) $"{r("aIns")} {r("aPes"):0.00}"))
        End Sub)
        ' Both lists are equal, so Actualizar scales by the folio's quantity 4 again.
        Assert.Equal("195601 2.00,195602 1.00;195601 2.00,195602 1.00", pesos)
        Assert.Equal("1", TestEnv.Scalar("BDOpe", "SELECT OpeProgRen_Sta FROM OpeProgRen WHERE OpeProgRen_Fol = '95600001'"))
        Assert.Equal(GetType(frmAnr_StockInv), abierto)
        ' The folio's recipe is copied into OpeStk2 with the unscaled weights 0.50 and 0.25.
        Assert.Equal({"956 195601 0.50", "956 195602 0.25"},
                     TestEnv.Table("BDOpe", "SELECT OpeStk2_Gpo, OpeStk2_Ins, OpeStk2_Pes FROM OpeStk2 WHERE OpeStk2_Fol = '95600001' ORDER BY OpeStk2_Ins").
                     Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)} {r(1)} {r(2):0.00}").ToArray())
    End Sub
End Class
