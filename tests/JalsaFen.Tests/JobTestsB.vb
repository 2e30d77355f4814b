Imports System.Collections.Generic

''' <summary>Jobs of the yield-to-portion, yield list, documents and production forms, and the main menu, run from their forms.</summary>
Public Class JobTestsB
    ''' <summary>
    ''' Runs a form's private KeyDown handler directly with the given key (Enter unless told), as if
    ''' the key were pressed in box; handler must be the exact method name on the form.
    ''' </summary>
    Private Shared Sub Key(form As Form, handler As String, box As Control, Optional k As Keys = Keys.Enter)
        TestEnv.CallPrivate(form, handler, box, New KeyEventArgs(k))
    End Sub

    ''' <summary>A value as text: decimals without trailing zeros ("62.5000" gives "62.5").</summary>
    Private Shared Function S(v As Object) As String
        ' Invariant culture keeps the point as separator whatever the machine's culture; values
        ' with more than four decimals come out rounded to four, and whole decimals lose the point
        ' (10.0000 gives "10").
        If TypeOf v Is Decimal Then Return CDec(v).ToString("0.####", Globalization.CultureInfo.InvariantCulture)
        ' Anything else goes through Convert.ToString and is trimmed, so padded fixed-width
        ' columns compare without spaces and a null or DBNull becomes an empty string.
        Return Convert.ToString(v).Trim
    End Function

    Private Shared Function Filas(t As DataTable) As String()
        ' Each row becomes one string of its values joined by "|" through S, e.g. a movement row
        ' gives "9861862...|186101|6|50"; rows keep the table's order, so the queries that feed it
        ' sort with ORDER BY.
        Return t.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(AddressOf S))).ToArray()
    End Function

    ''' <summary>Warehouses p1 and p2 with accounts; items 1p101 (50 a kilo), 1p102 (20), 1p103 (the
    ''' portion); no earlier yield or document of p1.</summary>
    Private Shared Sub Datos(p As String)
        ' Each query gets the same three arguments: @p0 is the origin (p & "1"), @p1 the
        ' destination (p & "2"), @p2 the bare prefix, so for "86" the items removed are those
        ' starting with "186". Movements are found through their documents, so they go before the
        ' documents; the rest clear yields, warehouses, stock, group and items of the prefix.
        For Each q In {"DELETE FROM OpeMov WHERE OpeMov_Cve IN (SELECT OpeDoc_Cve FROM OpeDoc WHERE OpeDoc_Alo IN (@p0, @p1))",
                         "DELETE FROM OpeDoc WHERE OpeDoc_Alo IN (@p0, @p1)", "DELETE FROM OpeRen WHERE OpeRen_Alo = @p0",
                         "DELETE FROM OpeAlm WHERE OpeAlm_Clave IN (@p0, @p1)", "DELETE FROM OpeStk WHERE OpeStk_Gpo = @p0",
                         "DELETE FROM OpeGpo WHERE OpeGpo_Clave = @p0", "DELETE FROM OpeIns WHERE OpeIns_Cve LIKE '1' || @p2 || '%'"}
            TestEnv.Exec("BDOpe", q, p & "1", p & "2", p)
        Next
        ' a(0) is the warehouse digit and a.Substring(2) its name; for "86" and "2|DESTINO" this
        ' gives warehouse 862, "DESTINO 862", account "1150 0001 8620 0000" and "INVENTARIO 862",
        ' the accounts the policy assertions check later.
        For Each a In {"1|ORIGEN", "2|DESTINO"}
            TestEnv.Exec("BDOpe", "INSERT INTO OpeAlm VALUES (@p0, @p1, @p2, @p3)", p & a(0), a.Substring(2) & " " & p & a(0), "1150 0001 " & p & a(0) & "0 0000", "INVENTARIO " & p & a(0))
        Next
        ' Each entry is suffix|name|cost; the burger starts at cost 0, so a non-zero cost after
        ' Guardar can only be the one the yield computed.
        For Each ins In {"101|RES|50", "102|CERDO|20", "103|HAMBURGUESA|0"}
            Dim c = ins.Split("|"c)
            TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Fco, OpeIns_Iva) VALUES (@p0, @p1, 'KILO', @p2, 1, '1')",
                         "1" & p & c(0), c(1), CDec(c(2)))
        Next
    End Sub

    ''' <summary>Signs in with the accounting interface on (flag 10 of OpePrm_VecFac, and of
    ''' OpePrm_VecCom, which ProdRen reads), origin warehouse p1 and a VAT account in the
    ''' parameters the start reads (the row is put back right after).</summary>
    Private Shared Function Entra(p As String) As frmAnr_MenuPrincipal
        ' Keeps the four parameter values as they are, so the Finally block can write them back
        ' whatever happens during the sign-in.
        Dim prm = TestEnv.Table("BDOpe", "SELECT OpePrm_VecFac, OpePrm_AlmCom, OpePrm_CtaIva, OpePrm_VecCom FROM OpePrm WHERE OpePrm_Cve = '0001'").Rows(0)
        Try
            ' overlay sets only the tenth character of each option vector to '1' and leaves the
            ' rest of the string as it was; the origin warehouse becomes the prefix plus "1".
            TestEnv.Exec("BDOpe", "UPDATE OpePrm SET OpePrm_VecFac = overlay(OpePrm_VecFac placing '1' from 10 for 1), OpePrm_VecCom = overlay(OpePrm_VecCom placing '1' from 10 for 1), OpePrm_AlmCom = @p0, " &
                         "OpePrm_CtaIva = '2118 0001 0000 0000' WHERE OpePrm_Cve = '0001'", p & "1")
            ' The Finally runs after SignIn returns, so the changed row is in place while the
            ' start reads it and is put back before any other test queries OpePrm.
            Return TestEnv.SignIn()
        Finally
            TestEnv.Exec("BDOpe", "UPDATE OpePrm SET OpePrm_VecFac = @p0, OpePrm_AlmCom = @p1, OpePrm_CtaIva = @p2, OpePrm_VecCom = @p3 WHERE OpePrm_Cve = '0001'", prm(0), prm(1), prm(2), prm(3))
        End Try
    End Function

    ''' <summary>Queues the test's work inside the dialog the click opens; a failure there comes back to the test.</summary>
    Private Shared Sub Dentro(prueba As Action(Of Form), abrir As Action)
        ' falla carries an exception out of the dialog handler: it is caught there so the dialog
        ' is still answered Cancel and closed, then rethrown once abrir returns.
        Dim falla As Exception = Nothing
        ' Expect must be queued before abrir, because abrir opens the modal dialog and control
        ' only returns to this method after it closes.
        TestEnv.Expect(Sub(d)
                           Try
                               prueba(d.Form)
                           Catch ex As Exception
                               falla = ex
                           End Try
                           d.Answer(DialogResult.Cancel)
                       End Sub)
        abrir()
        ' The wrapped exception's message holds the full text of the original, stack included, so
        ' the test report shows where inside the dialog it failed.
        If falla IsNot Nothing Then Throw New Exception(falla.ToString(), falla)
    End Sub

    Private Shared Function FolioRen() As Integer
        ' Current value of the yield folio counter in OpeFol row '0001'; the tests compare it
        ' before and after a save.
        Return CInt(TestEnv.Scalar("BDOpe", "SELECT OpeFol_FolRen FROM OpeFol WHERE OpeFol_Cve = '0001'"))
    End Function

    ''' <summary>3. Insumos a porción: 6 kg of beef at 50 and 4 kg of pork at 20 (380.00) leave
    ''' p1; a recoverable above the 10 kg is refused, 8 kg become 40 burgers in p2; Guardar
    ''' stores the yield, its two documents, the burger's new cost and the policy, and hands
    ''' report 5 to the report form; typed again with the next yield folio taken, the yield is
    ''' refused and gets no documents.</summary>
    <Fact>
    Public Sub IngredientsToPortionsIsRecordedAndSaved()
        ' Warehouses 861 and 862 and items 186101, 186102 and 186103 are rebuilt from scratch.
        Datos("86")
        ' Counter before the save; the new yield's folio must come out above it.
        Dim antes = FolioRen()
        Dim pasos As String() = Nothing, rep As String() = Nothing, tomado As String = Nothing, msgs As New List(Of String)
        TestEnv.Ui(Sub()
                       Dim menu = Entra("86")
                       Dentro(Sub(frm)
                                  Dim f = CType(frm, frmAnr_aPorcion)
                                  ' The ingredients, the recoverables typed (the last one taken) and the portions.
                                  Dim captura = Sub(recuperables As String())
                                                    ' Destination warehouse 862; the origin 861 comes
                                                    ' from the parameters Entra set.
                                                    f.txtAld.Text = "862"
                                                    ' Two ingredient lines, each added by Enter on the
                                                    ' quantity: 6 kg of 186101 at 50 and 4 kg of 186102
                                                    ' at 20, which gives 300 + 80 = 380.00 over 10 kg.
                                                    For Each r In {"101|6", "102|4"}
                                                        f.txtTipIns.Text = "1"
                                                        f.txtIns.Text = "86" & r.Split("|"c)(0)
                                                        f.txtCan.Text = r.Split("|"c)(1)
                                                        Key(f, "txtCan_KeyDown", f.txtCan)
                                                    Next
                                                    ' Each recoverable is typed and entered in turn;
                                                    ' only the refused ones add their ErrorProvider text
                                                    ' to pasos, and the last one, "8", is the one kept.
                                                    For Each rec In recuperables
                                                        f.txtRec.Text = rec
                                                        Key(f, "txtRec_KeyDown", f.txtRec)
                                                        If rec <> "8" Then pasos = pasos.Concat({f.ErrorProv.GetError(f.txtRec)}).ToArray()
                                                    Next
                                                    ' 40 units of item 86103 (stored as 186103) as the
                                                    ' portions produced.
                                                    f.txtTipInsX.Text = "1"
                                                    f.txtInsX.Text = "86103"
                                                    f.txtCanX.Text = "40"
                                                    Key(f, "txtCanX_KeyDown", f.txtCanX)
                                                End Sub
                                  ' pasos starts empty here because captura appends to it.
                                  pasos = {}
                                  ' 11 is over the 10 kg total and -2 is below zero, giving the
                                  ' first two expected errors; 8 is accepted.
                                  captura({"11", "-2", "8"})
                                  ' With 10 kg in, 8 kg recovered and 40 units out, the asserted
                                  ' labels follow: waste 10 - 8 = 2.0000, 2/10 = 20.0 percent,
                                  ' 380/8 = 47.5000 a kilo, 8/40 = 0.2000 kg a unit, 380/40 =
                                  ' 9.5000 a unit, and 380.00 as extension, debit and credit.
                                  pasos = pasos.Concat({f.lblReg.Text, f.lblTot.Text, f.lblTotPeso.Text, f.lblMer.Text, f.lblPorMer.Text, f.lblUniY.Text,
                                                        f.lblPesUniX.Text, f.txtUniX.Text, f.lblExtX.Text, f.lblDebe.Text, f.lblHaber.Text}).ToArray()
                                  ' Guardar is expected to open the report form; the module's
                                  ' report variables are read while it is up, before OK closes it,
                                  ' and the last one (the policy key) is used for the accounting
                                  ' checks.
                                  TestEnv.Expect(Sub(r)
                                                     rep = New Object() {r.Form.GetType().Name, modRep, mRep, mTipo, mPdf, modFol, modDataView.Count, modInsumoX,
                                                                         modCantX, modUnitarioX, modCantY, modPesUni, modAlo, modAld, modClavePol}.Select(AddressOf S).ToArray()
                                                     r.Answer(DialogResult.OK)
                                                 End Sub)
                                  f.GuardarToolStripButton.PerformClick()
                                  ' Once more, with the next yield folio taken already: the yield is refused and gets no documents.
                                  tomado = Format(FolioRen() + 1, "00000000")
                                  ' Warehouse 869 keeps this blocking row out of the later query
                                  ' on origin 861.
                                  TestEnv.Exec("BDOpe", "INSERT INTO OpeRen (OpeRen_Fol, OpeRen_Alo) VALUES (@p0, '869')", tomado)
                                  ' Only "8" is typed, so no error text is added to pasos this
                                  ' time.
                                  captura({"8"})
                                  TestEnv.ExpectMessage(msgs)
                                  ' Any dialog that follows the error message is answered OK.
                                  TestEnv.Expect(Sub(r) r.Answer(DialogResult.OK))
                                  f.GuardarToolStripButton.PerformClick()
                                  ' The blocking row is removed so it cannot affect the folio
                                  ' checks below.
                                  TestEnv.Exec("BDOpe", "DELETE FROM OpeRen WHERE OpeRen_Fol = @p0", tomado)
                              End Sub, Sub() menu.AltaInsumosAPorciónToolStripMenuItem.PerformClick())
                   End Sub)
        Assert.Equal({"El recuperable, debe ser menor al peso total", "El recuperable debe ser mayor a cero.", "2", "380.00", "10.0000", "2.0000", "20.0", "47.5000",
                      "0.2000", "9.5000", "380.00", "380.00", "380.00"}, pasos)
        Assert.StartsWith("Error al actualizar datos:", msgs.Single())
        ' The refused save left no document under the taken folio.
        Assert.Equal(0, CInt(TestEnv.Scalar("BDOpe", "SELECT COUNT(*) FROM OpeDoc WHERE OpeDoc_Fac = @p0", tomado)))
        ' The yield: 10 kg at 38 in, 40 portions at 9.5 out, type "2"; its folio comes from sp_FolioRen.
        Dim ren = Filas(TestEnv.Table("BDOpe", "SELECT * FROM OpeRen WHERE OpeRen_Alo = '861'")).Single().Split("|"c)
        Dim folio = ren(0)
        ' The folio came from the counter: above its earlier value and not past its current one.
        Assert.True(CInt(folio) > antes AndAlso FolioRen() >= CInt(folio))
        ' The values after the first two columns: 10 kg at 380/10 = 38 in, 40 units at 9.5 out,
        ' waste 2 and 20 percent, 861 to 862.
        Assert.Equal({"186103", "HAMBURGUESA", "KILO", "10", "38", "40", "KILO", "9.5", "2", "20", "861", "862", "2"}, ren.Skip(2))
        Dim pol = rep(14)
        ' The first fourteen captured report values; the fifteenth, the policy key, is checked
        ' through the documents and CntPol below.
        Assert.Equal({"frmAnr_ImpReportes", "5", "0", "3", "1", folio, "2", "186103", "40", "9.5", "8", "0.2", "861", "862"}, rep.Take(14))
        ' The ingredients leave with the "9" document, the burgers enter with the "10" one.
        Dim m = "9861862" & folio, i = "10862861" & folio
        ' Sorting by type descending puts "M" before "I"; both documents carry the same policy
        ' key.
        Assert.Equal({m & "|M|" & pol, i & "|I|" & pol},
                     Filas(TestEnv.Table("BDOpe", "SELECT OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Pol FROM OpeDoc WHERE OpeDoc_Fac = @p0 ORDER BY OpeDoc_Tip DESC", folio)))
        ' Lines sorted by item: the two ingredients at their costs in the outgoing document, the
        ' 40 burgers at 9.5 in the incoming one.
        Assert.Equal({m & "|186101|6|50", m & "|186102|4|20", i & "|186103|40|9.5"},
                     Filas(TestEnv.Table("BDOpe", "SELECT OpeMov_Cve, OpeMov_Ins, OpeMov_Can, OpeMov_Uni FROM OpeMov WHERE OpeMov_Cve IN (@p0, @p1) ORDER BY OpeMov_Ins", m, i)))
        ' The burger's cost is updated to the unit cost of the yield.
        Assert.Equal(9.5D, CDec(TestEnv.Scalar("BDOpe", "SELECT OpeIns_Pco FROM OpeIns WHERE OpeIns_Cve = '186103'")))
        ' The policy: 380.00 to the destination's account, from the origin's.
        Assert.Equal("POLIZA DE TRASPASO", S(TestEnv.Scalar("BDCnt", "SELECT CntPol_Des FROM CntPol WHERE CntPol_Clave = @p0", pol)))
        ' Sorting by debit descending puts the 380 debit row before the credit row.
        Dim cdx = Filas(TestEnv.Table("BDCnt", "SELECT CntCdx_Cta, CntCdx_Deb, CntCdx_Hab, CntCdx_Des FROM CntCdx WHERE CntCdx_Clave = @p0 ORDER BY CntCdx_Deb DESC", pol))
        ' Each row is cut before its last "|" so only account, debit and credit are compared; the
        ' description is checked on its own next.
        Assert.Equal({"1150 0001 8620 0000|380|0", "1150 0001 8610 0000|0|380"}, cdx.Select(Function(r) Left(r, r.LastIndexOf("|"c))))
        Assert.StartsWith("AR 3 - TRASPASO DEL ALMACEN 861 ORIGEN 861 AL 862 DESTINO 862   FOLIO " & folio, cdx(0).Split("|"c)(3))
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    ''' <summary>Two yields 98500001 (type 2, with its two documents) and 98500002 (type 0), dated today.</summary>
    Private Shared Sub Rendimientos()
        ' Movements of both seeded documents end with the folio, so LIKE '%98500001' finds them;
        ' all rows of earlier runs go before the inserts.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeMov WHERE OpeMov_Cve LIKE '%98500001'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeDoc WHERE OpeDoc_Fac LIKE '985000%'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeRen WHERE OpeRen_Fol LIKE '985000%'")
        ' Each entry is folio suffix|type|name: 98500001 of type "2" named CONSULTA A, 98500002 of
        ' type "0" named CONSULTA B, both dated today from 851 to 852.
        For Each r In {"1|2|CONSULTA A", "2|0|CONSULTA B"}
            Dim c = r.Split("|"c)
            TestEnv.Exec("BDOpe", "INSERT INTO OpeRen VALUES (@p0, @p1, '185101', @p2, 'KILO', 10, 50, 8, 'KILO', 62.5, 2, 20, '851', '852', @p3)",
                         "9850000" & c(0), Today, c(2), c(1))
        Next
        ' Only 98500001 gets documents, one "M" and one "I", each with a single line, so the
        ' delete can be seen to take them with it.
        For Each d In {"9851852|M", "10852851|I"}
            TestEnv.Exec("BDOpe", "INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Fac, OpeDoc_Fec) VALUES (@p0, @p1, '98500001', @p2)",
                         d.Split("|"c)(0) & "98500001", d.Split("|"c)(1), Today)
            TestEnv.Exec("BDOpe", "INSERT INTO OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can) VALUES (@p0, '185101', 1)", d.Split("|"c)(0) & "98500001")
        Next
    End Sub

    ''' <summary>Reportes › Análisis de rendimiento lists the yields by folio, type, name and dates;
    ''' Mantenimiento › Borrar rendimientos deletes one with its two documents and their lines.</summary>
    <Fact>
    Public Sub YieldAnalysesAreConsultedAndOneIsDeleted()
        Rendimientos()
        Dim vistos As New List(Of String), msgs As New List(Of String)
        TestEnv.Ui(Sub()
                       Dim menu = TestEnv.SignIn()
                       ' Reads the folios the grid shows straight from its DataView, sorted and
                       ' joined by commas, e.g. "98500001,98500002"; an empty view gives "".
                       Dim folios = Function(f As frmAnr_ConsultarRendimientos) String.Join(",", CType(f.grdCdx.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) S(r("aFol"))).OrderBy(Function(x) x))
                       Dentro(Sub(frm)
                                  Dim f = CType(frm, frmAnr_ConsultarRendimientos)
                                  ' The folio prefix alone shows both seeded yields.
                                  f.txtFol.Text = "985000"
                                  vistos.Add(folios(f))
                                  ' The third type entry leaves only 98500001 (type "2"); the
                                  ' fourth, with the name, leaves only 98500002.
                                  f.cmbTip.SelectedIndex = 2
                                  vistos.Add(folios(f))
                                  f.cmbTip.SelectedIndex = 3
                                  f.txtNombre.Text = "CONSULTA B"
                                  vistos.Add(folios(f))
                                  ' A % typed in the name is a character, not a wildcard.
                                  f.txtNombre.Text = "CONSULTA 100% B"
                                  vistos.Add(folios(f))
                                  f.txtNombre.Text = ""
                                  ' An end date of yesterday drops both yields, which are dated
                                  ' today.
                                  f.dtpFechaFin.Value = Today.AddDays(-1)
                                  vistos.Add(folios(f))
                                  ' In this menu entry the Borrar button is hidden, recorded as
                                  ' "False".
                                  vistos.Add(CStr(f.BorrarToolStripButton1.Visible))
                              End Sub, Sub() menu.RepAnalisisDeRendimientoToolStripMenuItem.PerformClick())
                       ' The same form opened from the delete entry, where Borrar can be used.
                       Dentro(Sub(frm)
                                  Dim f = CType(frm, frmAnr_ConsultarRendimientos)
                                  ' Borrar with no row left asks nothing.
                                  f.txtFol.Text = "X"
                                  f.BorrarToolStripButton1.PerformClick()
                                  f.txtFol.Text = "98500001"
                                  ' The confirmation of the next delete is recorded and answered
                                  ' Yes.
                                  TestEnv.ExpectMessage(msgs, DialogResult.Yes)
                                  f.BorrarToolStripButton1.PerformClick()
                                  ' Only 98500002 is left after the delete.
                                  f.txtFol.Text = "985000"
                                  vistos.Add(folios(f))
                              End Sub, Sub() menu.BorrarRendimientosToolStripMenuItem.PerformClick())
                   End Sub)
        Assert.Equal({"98500001,98500002", "98500001", "98500002", "", "", "False", "98500002"}, vistos)
        Assert.StartsWith("Desea borrar el Análisis de Rendimiento?", msgs.Single())
        ' The confirmation names the folio being deleted.
        Assert.Contains("Folio    : 98500001", msgs(0))
        Assert.Equal("98500002", S(TestEnv.Scalar("BDOpe", "SELECT string_agg(OpeRen_Fol, ',') FROM OpeRen WHERE OpeRen_Fol LIKE '985000%'")))
        ' The yield's documents and their lines went with it.
        Assert.Equal(0, CInt(TestEnv.Scalar("BDOpe", "SELECT COUNT(*) FROM OpeDoc WHERE OpeDoc_Fac = '98500001'")))
        Assert.Equal(0, CInt(TestEnv.Scalar("BDOpe", "SELECT COUNT(*) FROM OpeMov WHERE OpeMov_Cve LIKE '%98500001'")))
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    ''' <summary>Reportes › Consultar documentos: the two documents of a yield (folio 98200001), the
    ''' lines and label count of the chosen one, and their totals while the folio filter is on.</summary>
    <Fact>
    Public Sub DocumentsOfAYieldAreConsulted()
        ' Warehouses 821 and 822 and items 182101 to 182103 for the documents below.
        Datos("82")
        ' A document of another folio comes first, outside the filter.
        For Each d In {"9821822|M|821|822|182101|5|98200000", "9821822|M|821|822|182101|2|98200001", "10822821|I|822|821|182103|3|98200001"}
            Dim c = d.Split("|"c)
            TestEnv.Exec("BDOpe", "INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Fac, OpeDoc_Nom, OpeDoc_Alo, OpeDoc_Ald, OpeDoc_Fec, OpeDoc_Tca, OpeDoc_Iva, OpeDoc_Mon) " &
                         "VALUES (@p0, @p1, @p5, 'Rendimiento tipo 3', @p2, @p3, @p4, 1, 0, '0')", c(0) & c(6), c(1), c(2), c(3), Today, c(6))
            ' One line per document; the fixed 10s give each document a total of quantity × 10
            ' once calculated.
            TestEnv.Exec("BDOpe", "INSERT INTO OpeMov VALUES (@p0, @p1, @p2, 10, 10, 0, 0, 'LINEA')", c(0) & c(6), c(4), CDec(c(5)))
        Next
        Dim vistos As New List(Of String)
        TestEnv.Ui(Sub()
                       Dim menu = TestEnv.SignIn()
                       Dentro(Sub(frm)
                                  Dim f = CType(frm, frmAnr_ConsultarDocs2)
                                  ' The folio filter shows only the two documents of yield
                                  ' 98200001.
                                  f.txtFactura.Text = "98200001"
                                  Dim docs = CType(f.grdDoc.DataSource, DataView)
                                  vistos.Add(String.Join(",", docs.Cast(Of DataRowView).Select(Function(r) S(r("aTip")) & S(r("aCve"))).OrderBy(Function(x) x)))
                                  ' Selecting the "I" row does not run the click handler, so it is
                                  ' called next to load that document's lines.
                                  f.grdDoc.CurrentRowIndex = docs.Cast(Of DataRowView).ToList().FindIndex(Function(r) S(r("aTip")) = "I")
                                  TestEnv.CallPrivate(f, "grdDoc_Click", f.grdDoc, EventArgs.Empty)
                                  ' The incoming document's only line: 3 of 182103.
                                  vistos.Add(String.Join(",", CType(f.grdCdx.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) S(r("aIns")) & "x" & S(r("aCan")))))
                                  vistos.Add(f.lblEti.Text)
                                  ' Calcular fills subtotal and total: 2 × 10 = 20 for "M" and 3 ×
                                  ' 10 = 30 for "I", the 98200000 document staying out of the
                                  ' view.
                                  f.CalcularToolStripButton1.PerformClick()
                                  vistos.Add(String.Join(",", docs.Cast(Of DataRowView).Select(Function(r) S(r("aTip")) & S(r("aSub")) & "/" & S(r("aTot"))).OrderBy(Function(x) x)))
                              End Sub, Sub() menu.RepConsultarDocumentosToolStripMenuItem.PerformClick())
                   End Sub)
        Assert.Equal({"I1082282198200001,M982182298200001", "182103x3", "3", "I30/30,M20/20"}, vistos)
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    ''' <summary>Producción: folio 98300001 programmed for this PC's location 8 (LocPdr.txt), shift 1
    ''' and today, 4 batches of group 831 (2.5 kg of beef at 50 and 1.5 kg of pork at 20 each,
    ''' 620.00); 14 kg are recovered as 40 burgers. Guardar stores the yield, its two documents,
    ''' the burger's cost and the policy, hands report 5 on and deletes the programme rows.</summary>
    <Fact>
    Public Sub ProductionOfAProgrammedFolioIsRecordedAndSaved()
        ' Warehouses 831 and 832 and items 183101 to 183103.
        Datos("83")
        ' Group 831 produces 183103; each batch of its recipe takes 2.5 kg of 183101 and 1.5 kg of
        ' 183102 for folio 98300001.
        For Each q In {"DELETE FROM OpeProgRen WHERE OpeProgRen_Fol = '98300001'", "DELETE FROM OpeStk2 WHERE OpeStk2_Fol = '98300001'",
                       "INSERT INTO OpeGpo VALUES ('831', 'HAMBURGUESAS 83', '183103', 10)",
                       "INSERT INTO OpeStk2 VALUES ('98300001', '831', '183101', 1, 2.5), ('98300001', '831', '183102', 1, 1.5)"}
            TestEnv.Exec("BDOpe", q)
        Next
        ' .NET numbers Sunday as 0; the programme uses 1 for Monday through 7 for Sunday, so
        ' Sunday gives 7 and Wednesday 3.
        Dim dia = If(Today.DayOfWeek = DayOfWeek.Sunday, 7, CInt(Today.DayOfWeek))
        ' Folio 98300001 for today, group 831, location '8', shift '1', today's weekday, from 831
        ' to 832, 4 batches.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeProgRen VALUES ('98300001', @p0, '831', '8', '1', @p1, '831', '832', 4, '1')", Today, CStr(dia))
        Const file As String = "C:\SierraDocs\LocPdr.txt"
        ' The file's earlier contents are kept so the Finally can put them back, or delete the
        ' file if there was none.
        Dim before = If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
        Dim pasos As String() = Nothing, rep As String() = Nothing, msgs As New List(Of String)
        Try
            ' Location 8 matches the programme row, so the folio appears in the form's grid.
            IO.File.WriteAllText(file, "8" & vbCrLf)
            TestEnv.Ui(Sub()
                           Dim menu = Entra("83")
                           Dentro(Sub(frm)
                                      Dim f = CType(frm, frmAnr_ProdRen)
                                      Dim prog = CType(f.grdCdx.DataSource, DataView)
                                      ' Selects the programme row of the folio and runs the click
                                      ' handler that loads it, since setting the index alone does
                                      ' not.
                                      f.grdCdx.CurrentRowIndex = prog.Cast(Of DataRowView).ToList().FindIndex(Function(r) S(r("aFol")) = "98300001")
                                      TestEnv.CallPrivate(f, "grdCdx_Click", f.grdCdx, EventArgs.Empty)
                                      ' 14 kg recovered, then 40 units produced, each taken by
                                      ' Enter.
                                      f.txtRec.Text = "14"
                                      Key(f, "txtRec_KeyDown", f.txtRec)
                                      f.txtCan.Text = "40"
                                      Key(f, "txtCan_KeyDown", f.txtCan)
                                      ' For 4 batches: 4 × (2.5 + 1.5) = 16 kg in, 16 - 14 = 2 kg
                                      ' waste, 2/16 = 12.5 percent, 4 × (2.5 × 50 + 1.5 × 20) =
                                      ' 620.00, 620/14 = 44.2857 a kilo, 14/40 = 0.3500 kg a unit,
                                      ' 620/40 = 15.5000 a unit.
                                      pasos = {f.lblFol.Text, f.lblIns.Text, f.lblCan.Text, f.lblRec.Text, f.lblMerma.Text, f.lblPorc.Text, f.lblTot.Text,
                                               f.lblCtoUniPes.Text, f.lblPesPorUni.Text, f.lblCtoPorUni.Text}
                                      ' The save confirmation is recorded and answered Yes.
                                      TestEnv.ExpectMessage(msgs, DialogResult.Yes)
                                      mPdf = Nothing   ' a fresh session: no yield form has saved or printed yet
                                      ' PDFs of this item from earlier runs are deleted, so the
                                      ' File.Exists check below can only pass for the file this
                                      ' save writes.
                                      For Each viejo In IO.Directory.GetFiles(mPathPdf, "3_*_183103 HAMBURGUESA.pdf")
                                          IO.File.Delete(viejo)
                                      Next
                                      ' The report form's variables are read while it is open;
                                      ' rep(12) is the policy key.
                                      TestEnv.Expect(Sub(r)
                                                         rep = New Object() {r.Form.GetType().Name, modRep, mRep, mTipo, modFol, modDataView.Count, modInsumoX,
                                                                             modCantX, modUnitarioX, modCantY, modAlo, modAld, modClavePol}.Select(AddressOf S).ToArray()
                                                         r.Answer(DialogResult.OK)
                                                     End Sub)
                                      f.GuardarToolStripButton.PerformClick()
                                  End Sub, Sub() TestEnv.CallPrivate(menu, "btnRend_Click", menu.btnRend, EventArgs.Empty))
                       End Sub)
        Finally
            ' Runs even when the UI part throws, so the machine's LocPdr.txt is always restored.
            If before Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllText(file, before)
        End Try
        Assert.Equal({"98300001", "183103", "40.0000", "16.0000", "2.0000", "12.5", "620.00", "44.2857", "0.3500", "15.5000"}, pasos)
        Assert.StartsWith("Desea registrar el análisis de rendimiento folio 98300001 ?", msgs.Single())
        Dim ren = Filas(TestEnv.Table("BDOpe", "SELECT * FROM OpeRen WHERE OpeRen_Alo = '831'")).Single().Split("|"c)
        Dim folio = ren(0), pol = rep(12)
        ' 16 kg at 44.2857 in, 40 units at 15.5 out, waste 2 and 12.5 percent, 831 to 832.
        Assert.Equal({"183103", "HAMBURGUESA", "KILO", "16", "44.2857", "40", "KILO", "15.5", "2", "12.5", "831", "832", "2"}, ren.Skip(2))
        Assert.Equal({"frmAnr_ImpReportes", "5", "0", "3", folio, "2", "183103", "40", "15.5", "14", "831", "832"}, rep.Take(12))
        ' Saved as PDF in the yields folder: type 3, date, folio and item.
        Assert.True(IO.File.Exists(mPathPdf & "3_" & Format(Today, "yyyy-MM-dd") & "_" & folio & "_183103 HAMBURGUESA.pdf"))
        ' The recipe of 4 batches leaves with the "9" document, the 40 burgers enter with the "10" one.
        Dim m = "9831832" & folio, i = "10832831" & folio
        Assert.Equal({m & "|M|" & pol, i & "|I|" & pol},
                     Filas(TestEnv.Table("BDOpe", "SELECT OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Pol FROM OpeDoc WHERE OpeDoc_Fac = @p0 ORDER BY OpeDoc_Tip DESC", folio)))
        ' The recipe scaled by 4 batches: 4 × 2.5 = 10 of 183101 and 4 × 1.5 = 6 of 183102 leave;
        ' the 40 burgers enter at 15.5.
        Assert.Equal({m & "|183101|10|50|RES", m & "|183102|6|20|CERDO", i & "|183103|40|15.5|HAMBURGUESA"},
                     Filas(TestEnv.Table("BDOpe", "SELECT OpeMov_Cve, OpeMov_Ins, OpeMov_Can, OpeMov_Uni, OpeMov_Txt FROM OpeMov WHERE OpeMov_Cve IN (@p0, @p1) ORDER BY OpeMov_Ins", m, i)))
        Assert.Equal(15.5D, CDec(TestEnv.Scalar("BDOpe", "SELECT OpeIns_Pco FROM OpeIns WHERE OpeIns_Cve = '183103'")))
        Assert.Equal({"1150 0001 8320 0000|620|0", "1150 0001 8310 0000|0|620"},
                     Filas(TestEnv.Table("BDCnt", "SELECT CntCdx_Cta, CntCdx_Deb, CntCdx_Hab FROM CntCdx WHERE CntCdx_Clave = @p0 ORDER BY CntCdx_Deb DESC", pol)))
        ' The programme rows of the folio are gone.
        Assert.Equal(0, CInt(TestEnv.Scalar("BDOpe", "SELECT (SELECT COUNT(*) FROM OpeProgRen WHERE OpeProgRen_Fol = '98300001') + (SELECT COUNT(*) FROM OpeStk2 WHERE OpeStk2_Fol = '98300001')")))
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    ''' <summary>Every leaf of the main menu and the three production buttons, behind the licence
    ''' check with every option: each opens its form (closed at once); the calculator, which
    ''' Linux lacks, ends in the program's own error message, and the manuals open nothing here.</summary>
    <Fact>
    Public Sub MainMenuOpensTheFormOfEachItemAndButton()
        ' Expected form type per item: "mensaje" for a dialog from outside the application's
        ' assembly, "" for items that open nothing.
        Dim esperado As New Dictionary(Of String, String) From {
            {"AltaPorPorciónToolStripMenuItem", "frmAnr_PorPorcion"}, {"AltaPorPesoToolStripMenuItem", "frmAnr_PorPeso"},
            {"AltaInsumosAPorciónToolStripMenuItem", "frmAnr_aPorcion"}, {"AltaInsumosToolStripMenuItem", "frmAnr_AltaInsMp"},
            {"AltaAlmacenesToolStripMenuItem", "frmAnr_AltaAlmacen"}, {"AltaGruposToolStripMenuItem", "frmAnr_AltaGrupos"},
            {"AltaSeleccionesToolStripMenuItem", "frmAnr_AltaSel2"}, {"AltaAgrupacionesToolStripMenuItem", "frmAnr_StockInv"},
            {"AltaLocalizacionesToolStripMenuItem", "frmAnr_AltLoc"}, {"AsignarLocalizacionToolStripMenuItem", "frmAnr_AsigLoc"},
            {"RepInsumosToolStripMenuItem1", "frmAnr_ConsultaInsumos"}, {"RepAlmacenesToolStripMenuItem1", "frmAnr_ConsultaAlmacen"},
            {"RepGruposToolStripMenuItem1", "frmAnr_ConsultaGrupos"}, {"RepSeleccionesToolStripMenuItem1", "frmAnr_ConsultaSelecciones"},
            {"RepAgrupacionesToolStripMenuItem1", "frmAnr_ConsultarAgrupaciones"}, {"RepAnalisisDeRendimientoToolStripMenuItem", "frmAnr_ConsultarRendimientos"},
            {"RepConsultarDocumentosToolStripMenuItem", "frmAnr_ConsultarDocs2"}, {"ParámetrosToolStripMenuItem", "frmAnr_ManParametros"},
            {"DefinirPeriodoToolStripMenuItem", "frmAnr_ManPeriodo"}, {"BorrarRendimientosToolStripMenuItem", "frmAnr_ConsultarRendimientos"},
            {"ConsultarSeguridadToolStripMenuItem", "frmAnr_ConsultarSeguridad"}, {"BorrarSeguridadToolStripMenuItem", "frmAnr_BorrarSeguridad"},
            {"ACercaDeToolStripMenuItem", "frmAnr_AcercaDe"}, {"AdInsumosAPorciónToolStripMenuItem", "frmAnr_aPorcion"},
            {"AdPeríodoToolStripMenuItem1", "frmAnr_ManPeriodo"}, {"AdCalculadoraToolStripMenuItem", "mensaje"},
            {"ManualDeoperaciónToolStripMenuItem", ""}, {"ManualDeactualizacionesToolStripMenuItem", ""},
            {"btnProg", "frmAnr_ProgRen"}, {"btnProd", "frmAnr_PrepRen"}, {"btnRend", "frmAnr_ProdRen"}}
        ' What each click actually opened, compared with esperado at the end.
        Dim abiertos As New Dictionary(Of String, String)
        TestEnv.Ui(Sub()
                       Dim menu = TestEnv.SignIn()
                       ' The private options vector is set by reflection, then the two
                       ' authorisation methods apply it to the menu and buttons.
                       menu.GetType().GetField("strVectorOpciones", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(menu, modOpciones)
                       TestEnv.CallPrivate(menu, "Autoriza_Opciones")
                       TestEnv.CallPrivate(menu, "Autoriza_botones")
                       Dim clics As New Dictionary(Of String, Action)
                       ' Walks the menu tree recursively and keeps only items without submenus;
                       ' Add throws if two leaves share a name.
                       Dim hojas As Action(Of ToolStripItemCollection) =
                           Sub(col)
                               For Each mi In col.OfType(Of ToolStripMenuItem)
                                   If mi.HasDropDownItems Then hojas(mi.DropDownItems) Else clics.Add(mi.Name, AddressOf mi.PerformClick)
                               Next
                           End Sub
                       hojas(menu.MenuStrip1.Items)
                       ' The buttons are shown only by the start, so their handlers are called.
                       For Each b In {menu.btnProg, menu.btnProd, menu.btnRend}
                           clics.Add(b.Name, Sub() TestEnv.CallPrivate(menu, b.Name & "_Click", b, EventArgs.Empty))
                       Next
                       ' Each entry starts as "" so an item that opens nothing records exactly
                       ' what esperado expects for it.
                       For Each c In clics
                           abiertos(c.Key) = ""
                           ' A dialog is queued only for items expected to open one, or missing
                           ' from esperado; an unknown item then adds a key that fails the final
                           ' comparison.
                           If Not esperado.ContainsKey(c.Key) OrElse esperado(c.Key) <> "" Then
                               TestEnv.Expect(Sub(d)
                                                  ' Forms from the application's assembly are recorded
                                                  ' by type name; any other dialog, such as a system
                                                  ' message box, as "mensaje".
                                                  abiertos(c.Key) = If(d.Form.GetType().Assembly Is GetType(frmAnr_MenuPrincipal).Assembly, d.Form.GetType().Name, "mensaje")
                                                  d.Answer(DialogResult.Cancel)
                                              End Sub)
                           End If
                           c.Value.Invoke()
                       Next
                   End Sub)
        ' Both the set of keys and each value must match, so a missing leaf, an extra one or a
        ' wrong form fails.
        Assert.Equal(esperado, abiertos)
        Assert.Empty(TestEnv.Unexpected)
    End Sub
End Class
