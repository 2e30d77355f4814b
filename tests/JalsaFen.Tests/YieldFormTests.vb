Imports System.Collections.Generic

''' <summary>
''' The yield forms "1. Por porción" and "2. Por Peso", opened from the main menu: an analysed
''' ingredient leaves warehouse p1, its recoverable weight enters p2 as two output rows.
''' </summary>
Public Class YieldFormTests
    Private Shared Sub Key(form As Form, handler As String, box As Control, Optional k As Keys = Keys.Enter)
        TestEnv.CallPrivate(form, handler, box, New KeyEventArgs(k))
    End Sub

    Private Shared Function C(f As Form, name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>A value as text: decimals without trailing zeros ("62.5000" gives "62.5").</summary>
    Private Shared Function S(v As Object) As String
        If TypeOf v Is Decimal Then Return CDec(v).ToString("0.####", Globalization.CultureInfo.InvariantCulture)
        Return CStr(v).Trim
    End Function

    ''' <summary>Warehouses p1 (origin) and p2 with accounts, ingredients 1p101 (50 a kilo), 1p102,
    ''' 1p103, group p1 (5 kg of 1p102, 3 kg of 1p103); no earlier yield from p1.</summary>
    Private Shared Sub Datos(p As String)
        For Each stmt In {"DELETE FROM OpeMov WHERE OpeMov_Cve IN (SELECT OpeDoc_Cve FROM OpeDoc WHERE OpeDoc_Alo IN (@p0, @p1))",
                         "DELETE FROM OpeDoc WHERE OpeDoc_Alo IN (@p0, @p1)", "DELETE FROM OpeRen WHERE OpeRen_Alo = @p0",
                         "DELETE FROM OpeAlm WHERE OpeAlm_Clave IN (@p0, @p1)", "DELETE FROM OpeStk WHERE OpeStk_Gpo = @p0",
                         "DELETE FROM OpeGpo WHERE OpeGpo_Clave = @p0", "DELETE FROM OpeIns WHERE OpeIns_Cve IN ('1' || @p0 || '01', '1' || @p0 || '02', '1' || @p0 || '03', '0' || @p0 || '02')"}
            TestEnv.Exec("BDOpe", stmt, p & "1", p & "2")
        Next
        For Each alm In {p & "1|ORIGEN", p & "2|DESTINO"}
            Dim c = alm.Split("|"c)
            TestEnv.Exec("BDOpe", "INSERT INTO OpeAlm VALUES (@p0, @p1, @p2, @p3)", c(0), c(1) & " " & c(0), "1150 0001 " & c(0) & "0 0000", "INVENTARIO " & c(0))
        Next
        For Each ins In {"1101|RES EN CANAL|50", "1102|FILETE|0", "1103|MOLIDA|0", "0102|REFRESCO|0"}
            Dim c = ins.Split("|"c)
            TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Fco, OpeIns_Iva) VALUES (@p0, @p1, 'KILO', @p2, 1, '1')",
                         Left(c(0), 1) & p & Mid(c(0), 2), c(1), CDec(c(2)))
        Next
        TestEnv.Exec("BDOpe", "INSERT INTO OpeGpo VALUES (@p0, @p1, NULL, 0)", p & "1", "GRUPO PRUEBA " & p)
        TestEnv.Exec("BDOpe", "INSERT INTO OpeStk (OpeStk_Gpo, OpeStk_Ins, OpeStk_Max, OpeStk_Pes) VALUES (@p0, @p1, 1, 5), (@p0, @p2, 1, 3)",
                     p & "1", "1" & p & "102", "1" & p & "103")
    End Sub

    ''' <summary>Signs in with the accounting interface on (flag 10 of OpePrm_VecFac), a VAT account and
    ''' origin warehouse p1 in the parameters the start reads (the row is put back right after), opens
    ''' the form from the menu and hands it to the test; a failure inside the dialog comes back here.</summary>
    Private Shared Sub Abrir(p As String, porPeso As Boolean, prueba As Action(Of Form))
        Dim falla As Exception = Nothing
        TestEnv.Ui(Sub()
                       Dim prm = TestEnv.Table("BDOpe", "SELECT OpePrm_VecFac, OpePrm_CtaIva, OpePrm_AlmCom FROM OpePrm WHERE OpePrm_Cve = '0001'").Rows(0)
                       Dim menu As frmAnr_MenuPrincipal
                       Try
                           TestEnv.Exec("BDOpe", "UPDATE OpePrm SET OpePrm_VecFac = overlay(OpePrm_VecFac placing '1' from 10 for 1), " &
                                        "OpePrm_CtaIva = '2118 0001 0000 0000', OpePrm_AlmCom = @p0 WHERE OpePrm_Cve = '0001'", p & "1")
                           menu = TestEnv.SignIn()
                       Finally
                           TestEnv.Exec("BDOpe", "UPDATE OpePrm SET OpePrm_VecFac = @p0, OpePrm_CtaIva = @p1, OpePrm_AlmCom = @p2 WHERE OpePrm_Cve = '0001'",
                                        prm(0), prm(1), prm(2))
                       End Try
                       ' The test runs from the form's own message loop (not inside the answer), so that the
                       ' dialogs it opens are answered in turn.
                       TestEnv.Expect(Sub(d) d.Form.BeginInvoke(Sub()
                                                                     Try
                                                                         prueba(d.Form)
                                                                     Catch ex As Exception
                                                                         falla = ex
                                                                     End Try
                                                                     d.Answer(DialogResult.Cancel)
                                                                 End Sub))
                       If porPeso Then menu.AltaPorPesoToolStripMenuItem.PerformClick() Else menu.AltaPorPorciónToolStripMenuItem.PerformClick()
                   End Sub)
        If falla IsNot Nothing Then Throw New Exception(falla.ToString(), falla)
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    ''' <summary>Destination p2; analysed ingredient 1p101, 10 kg at 50 (500.00); recoverable rec.</summary>
    Private Shared Sub Analiza(f As Form, p As String, rec As String)
        C(f, "txtAld").Text = p & "2"
        C(f, "txtTipInsX").Text = "1"
        C(f, "txtInsX").Text = p & "101"
        C(f, "txtCanX").Text = "10"
        Key(f, "txtCanX_KeyDown", C(f, "txtCanX"))
        C(f, "txtRec").Text = rec
        Key(f, "txtRec_KeyDown", C(f, "txtRec"))
    End Sub

    ''' <summary>Right click on the outputs, "Consultar agrupaciones": group GRUPO PRUEBA p.</summary>
    Private Shared Sub Agrupacion(p As String, mnuConGpo As MenuItem)
        Consulta(mnuConGpo, "GRUPO PRUEBA " & p)
    End Sub

    ''' <summary>A lookup of a context menu: the first row that buscar finds is handed back.</summary>
    Private Shared Sub Consulta(item As MenuItem, buscar As String)
        TestEnv.Expect(Sub(d)
                           CType(C(d.Form, "txtNombre"), TextBox).Text = buscar
                           TestEnv.CallPrivate(d.Form, "InsertarToolStripButton_Click", Nothing, EventArgs.Empty)
                       End Sub)
        item.PerformClick()
    End Sub

    ''' <summary>An "Alta de ..." item of a context menu: the name of the form it opens, closed as it is.</summary>
    Private Shared Function Alta(item As MenuItem) As String
        Dim nombre As String = Nothing
        TestEnv.Expect(Sub(d)
                           nombre = d.Form.GetType().Name
                           d.Answer(DialogResult.Cancel)
                       End Sub)
        item.PerformClick()
        Return nombre
    End Function

    ''' <summary>Guardar; the report dialog is answered and the globals it reads are kept.</summary>
    Private Shared Function Guardar(guardarBtn As ToolStripButton) As String()
        Dim rep As String() = Nothing
        TestEnv.Expect(Sub(r)
                           rep = New Object() {r.Form.GetType().Name, modRep, mRep, mPdf, modFol, modDataView.Count, modInsumoX,
                                               modCantX, modCantY, modUnitarioY, modTotalY, modAlo, modAld, modClavePol}.Select(AddressOf S).ToArray()
                           r.Answer(DialogResult.OK)
                       End Sub)
        guardarBtn.PerformClick()
        Return rep
    End Function

    ''' <summary>OpeRen, both documents and their lines, the new cost and the policy of the saved yield.</summary>
    Private Shared Sub Verifica(p As String, folio As String, tipRen As String, rep As String(), unitario As Decimal, ar As String)
        Dim ren = TestEnv.Table("BDOpe", "SELECT OpeRen_Fol, OpeRen_Ins, OpeRen_Cant, OpeRen_Unit, OpeRen_CantRec, OpeRen_UnitRec, OpeRen_Mer, " &
                                "OpeRen_PorMer, OpeRen_Ald, OpeRen_Tip, OpeRen_Fec FROM OpeRen WHERE OpeRen_Alo = @p0", p & "1")
        Assert.Equal(1, ren.Rows.Count)
        Assert.Equal({folio, "1" & p & "101", "10", "50", "8", "62.5", "2", "20", p & "2", tipRen}, ren.Rows(0).ItemArray.Take(10).Select(AddressOf S).ToArray())
        Dim docs = TestEnv.Table("BDOpe", "SELECT OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Alo, OpeDoc_Ald, OpeDoc_Pol FROM OpeDoc WHERE OpeDoc_Fac = @p0 ORDER BY OpeDoc_Tip DESC", folio)
        Assert.Equal({"9" & p & "1" & p & "2" & folio, "M", p & "1", p & "2"}, docs.Rows(0).ItemArray.Take(4).Select(AddressOf S).ToArray())
        Assert.Equal({"10" & p & "2" & p & "1" & folio, "I", p & "2", p & "1"}, docs.Rows(1).ItemArray.Take(4).Select(AddressOf S).ToArray())
        ' The analysed ingredient leaves with the "9" document, the two outputs enter with the "10".
        Dim movs = TestEnv.Table("BDOpe", "SELECT OpeMov_Cve, OpeMov_Ins, OpeMov_Uni FROM OpeMov WHERE OpeMov_Cve IN (@p0, @p1) ORDER BY OpeMov_Ins",
                                 S(docs.Rows(0)(0)), S(docs.Rows(1)(0)))
        Assert.Equal({S(docs.Rows(0)(0)) & "|1" & p & "101|50", S(docs.Rows(1)(0)) & "|1" & p & "102|" & S(unitario), S(docs.Rows(1)(0)) & "|1" & p & "103|" & S(unitario)},
                     movs.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(AddressOf S))).ToArray())
        Assert.Equal(unitario, CDec(TestEnv.Scalar("BDOpe", "SELECT OpeIns_Pco FROM OpeIns WHERE OpeIns_Cve = @p0", "1" & p & "102")))
        ' The policy: 500.00 to the destination's account, from the origin's.
        Dim pol = S(docs.Rows(0)("OpeDoc_Pol"))
        Assert.Equal({pol, pol, "PT01"}, {S(docs.Rows(1)("OpeDoc_Pol")), rep(13), Left(pol, 4)})
        Assert.Equal("POLIZA DE TRASPASO", S(TestEnv.Scalar("BDCnt", "SELECT CntPol_Des FROM CntPol WHERE CntPol_Clave = @p0", pol)))
        Dim cdx = TestEnv.Table("BDCnt", "SELECT CntCdx_Cta, CntCdx_Deb, CntCdx_Hab, CntCdx_Des FROM CntCdx WHERE CntCdx_Clave = @p0 ORDER BY CntCdx_Deb DESC", pol)
        Assert.Equal({"1150 0001 " & p & "20 0000|500|0", "1150 0001 " & p & "10 0000|0|500"},
                     cdx.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Take(3).Select(AddressOf S))).ToArray())
        Assert.StartsWith(ar & " - TRASPASO DEL ALMACEN " & p & "1 ", S(cdx.Rows(0)(3)))
        Assert.Contains(" AL " & p & "2 DESTINO " & p & "2   FOLIO " & folio, S(cdx.Rows(1)(3)))
    End Sub

    Private Shared Function FolioRen() As Integer
        Return CInt(TestEnv.Scalar("BDOpe", "SELECT OpeFol_FolRen FROM OpeFol WHERE OpeFol_Cve = '0001'"))
    End Function

    ''' <summary>The yield typed again by captura and saved with the next yield folio taken already
    ''' (by a yield of p9): the error is shown, and the refused yield gets no documents.</summary>
    Private Shared Sub FolioTomado(p As String, guardarBtn As ToolStripButton, captura As Action)
        Dim tomado = (FolioRen() + 1).ToString("00000000")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeRen (OpeRen_Fol, OpeRen_Alo) VALUES (@p0, @p1)", tomado, p & "9")
        captura()
        Dim msgs As New List(Of String)
        TestEnv.ExpectMessage(msgs)
        Guardar(guardarBtn)
        TestEnv.Exec("BDOpe", "DELETE FROM OpeRen WHERE OpeRen_Fol = @p0", tomado)
        Assert.StartsWith("Error al actualizar datos:", msgs.Single())
        Assert.Equal(0, CInt(TestEnv.Scalar("BDOpe", "SELECT COUNT(*) FROM OpeDoc WHERE OpeDoc_Fac = @p0", tomado)))
    End Sub

    <Fact>
    Public Sub PorPesoRecordsAndSavesAYieldOfAGroup()
        Datos("87")
        Dim antes = FolioRen()
        Dim folio = (antes + 1).ToString("00000000")
        Dim rep As String() = Nothing, pasos As String() = Nothing
        Abrir("87", True, Sub(frm)
                              Dim f = CType(frm, frmAnr_PorPeso)
                              Analiza(f, "87", "8")
                              Agrupacion("87", f.mnuConGpo)
                              pasos = {f.lblExtX.Text, f.lblMer.Text, f.lblPorMer.Text, f.lblUniY.Text, f.lblReg.Text, f.lblTot.Text, f.lblTotPeso.Text}
                              rep = Guardar(f.GuardarToolStripButton)
                              pasos = pasos.Concat({f.txtFac.Text}).ToArray()
                              FolioTomado("87", f.GuardarToolStripButton, Sub()
                                                                              Analiza(f, "87", "8")
                                                                              Agrupacion("87", f.mnuConGpo)
                                                                          End Sub)
                          End Sub)
        Assert.Equal({"500.00", "2.0000", "20.0", "62.5000", "2", "500.00", "8.0000", (antes + 2).ToString("00000000")}, pasos)
        Assert.Equal({"frmAnr_ImpReportes", "5", "0", "1", folio, "2", "187101", "10", "8", "62.5", "500", "871", "872"}, rep.Take(13).ToArray())
        Assert.Equal(antes + 2, FolioRen())   ' one folio for the yield, one for the refused one
        Verifica("87", folio, "1", rep, 62.5D, "AR 2")
    End Sub

    <Fact>
    Public Sub PorPorcionRecordsAndSavesAYieldOfTwoPortions()
        Datos("88")
        Dim antes = FolioRen()
        Dim folio = (antes + 1).ToString("00000000")
        Dim rep As String() = Nothing, pasos As String() = Nothing
        Abrir("88", False, Sub(frm)
                               Dim f = CType(frm, frmAnr_PorPorcion)
                               Dim captura = Sub()
                                                 Analiza(f, "88", "8")
                                                 ' Portions: 10 pieces weighing 5 kg, then 6 pieces weighing 3 kg.
                                                 For Each r In {"102|10|5", "103|6|3"}
                                                     Dim c = r.Split("|"c)
                                                     f.txtTipIns.Text = "1"
                                                     f.txtIns.Text = "88" & c(0)
                                                     f.txtCan.Text = c(1)
                                                     Key(f, "txtCan_KeyDown", f.txtCan)
                                                     f.txtPes.Text = c(2)
                                                     Key(f, "txtPes_KeyDown", f.txtPes)
                                                 Next
                                             End Sub
                               captura()
                               pasos = {f.lblReg.Text, f.lblTot.Text, f.lblTotPeso.Text, f.lblDebe.Text}
                               rep = Guardar(f.GuardarToolStripButton)
                               FolioTomado("88", f.GuardarToolStripButton, captura)
                           End Sub)
        Assert.Equal({"2", "500.00", "8.0000", "500.00"}, pasos)
        Assert.Equal({"frmAnr_ImpReportes", "5", "0", "1", folio, "2", "188101", "10", "8", "62.5", "500", "881", "882"}, rep.Take(13).ToArray())
        Assert.Equal(antes + 2, FolioRen())   ' one folio for the yield, one for the refused one
        ' A piece costs the recovered kilo (62.5) times its weight share: 62.5 * 5 / 10 = 31.25.
        Verifica("88", folio, "0", rep, 31.25D, "AR 1")
    End Sub

    <Fact>
    Public Sub PorPesoRefusesOutputWeightsThatDoNotAddUpToTheRecoverable()
        Datos("87")
        Dim antes = FolioRen()
        Dim err As String = Nothing
        Abrir("87", True, Sub(frm)
                              Dim f = CType(frm, frmAnr_PorPeso)
                              Analiza(f, "87", "9")
                              Agrupacion("87", f.mnuConGpo)
                              f.GuardarToolStripButton.PerformClick()
                              err = f.ErrorProv.GetError(f.lblTotPeso)
                          End Sub)
        Assert.Equal("No coincide el Recuperable con el peso total.", err)
        Assert.Equal(antes, FolioRen())
        Assert.Equal(0, CInt(TestEnv.Scalar("BDOpe", "SELECT COUNT(*) FROM OpeRen WHERE OpeRen_Alo = '871'")))
    End Sub

    <Fact>
    Public Sub PorPorcionRefusesAYieldWithoutAnAnalysedIngredient()
        Datos("88")
        Dim estado As Object() = Nothing
        Abrir("88", False, Sub(frm)
                               Dim f = CType(frm, frmAnr_PorPorcion)
                               f.txtAld.Text = "882"
                               f.txtTipInsX.Text = "1"
                               f.txtInsX.Text = "88999"
                               estado = {f.ErrorProv.GetError(f.txtInsX), f.txtCanX.Enabled, f.txtRec.Enabled, f.txtTipIns.Enabled, f.GuardarToolStripButton.Enabled}
                           End Sub)
        Assert.Equal(New Object() {"El insumo no existe", False, False, False, False}, estado)
    End Sub

    <Fact>
    Public Sub PorPesoRecordsOutputRowsFromItsMenusAndByHand()
        Datos("89")
        Dim folio = (FolioRen() + 1).ToString("00000000")
        Dim pasos As Object() = Nothing, aloDes As String = Nothing, altas As String() = Nothing
        Abrir("89", True, Sub(frm)
                              Dim f = CType(frm, frmAnr_PorPeso)
                              ' Esc in the destination goes back to the origin, taken anew from its lookup: its name is shown.
                              Key(f, "txtAld_KeyUp", f.txtAld, Keys.Escape)
                              f.txtAlm.Text = ""
                              Consulta(f.mnuConAlm, "891")
                              pasos = {f.lblAlm.Text, f.txtAlm.Enabled, f.txtAld.Enabled}
                              Analiza(f, "89", "8")
                              ' A key with no ingredient leaves the analysed ingredient's cost as it was.
                              f.txtTipIns.Text = "1"
                              f.txtIns.Text = "89199"
                              pasos = pasos.Concat({f.txtUniX.Text}).ToArray()
                              ' Outputs at the recovered kilo's cost, the first from the lookup of its menu (it is read
                              ' although only its type differs from the one shown); a zero weight is refused, then corrected.
                              f.txtTipIns.Text = "0"
                              f.txtIns.Text = "89102"
                              f.txtTipIns.Text = ""
                              Consulta(f.mnuConIns, "189102")
                              pasos = pasos.Concat({f.lblIns.Text}).ToArray()
                              f.txtCan.Text = "0"
                              Key(f, "txtCan_KeyDown", f.txtCan)
                              pasos = pasos.Concat({f.ErrorProv.GetError(f.txtCan), CType(f.grdCdx.DataSource, DataView).Count, f.txtUni.Text}).ToArray()
                              f.txtCan.Text = "5"
                              Key(f, "txtCan_KeyDown", f.txtCan)
                              f.txtTipIns.Text = "1"
                              f.txtIns.Text = "89103"
                              f.txtCan.Text = "3"
                              Key(f, "txtCan_KeyDown", f.txtCan)
                              pasos = pasos.Concat({f.lblReg.Text, f.lblTot.Text, f.lblTotPeso.Text, f.lblDebe.Text}).ToArray()
                              Guardar(f.GuardarToolStripButton)
                              aloDes = modAloDes
                              ' The "Alta de ..." items of both menus open their forms.
                              altas = {Alta(f.mnuAltAlm), Alta(f.mnuAltIns)}
                          End Sub)
        Assert.Equal(New Object() {"ORIGEN 891", False, True, "50.0000", "FILETE", "Debe indicar un importe", 0, "62.5000", "2", "500.00", "8.0000", "500.00"}, pasos)
        Assert.Equal("ORIGEN 891", aloDes)
        Assert.Equal({"frmAnr_AltaAlmacen", "frmAnr_AltaInsMp"}, altas)
        Dim movs = TestEnv.Table("BDOpe", "SELECT OpeMov_Ins, OpeMov_Can, OpeMov_Uni, OpeMov_Pes FROM OpeMov WHERE OpeMov_Cve = @p0 ORDER BY OpeMov_Ins", "10892891" & folio)
        Assert.Equal({"189102|5|62.5|5", "189103|3|62.5|3"}, movs.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(AddressOf S))).ToArray())
        Dim pol = TestEnv.Scalar("BDOpe", "SELECT OpeDoc_Pol FROM OpeDoc WHERE OpeDoc_Cve = @p0", "10892891" & folio)
        ' Both lines of the policy name the origin warehouse.
        Dim con = "AR 2 - TRASPASO DEL ALMACEN 891 ORIGEN 891 AL 892 DESTINO 892 "
        Assert.Equal({con, con}, TestEnv.Table("BDCnt", "SELECT CntCdx_Des FROM CntCdx WHERE CntCdx_Clave = @p0", pol).Rows.Cast(Of DataRow).Select(Function(r) Left(CStr(r(0)), con.Length)).ToArray())
    End Sub
End Class
