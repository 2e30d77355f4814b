Imports System.Collections.Generic

''' <summary>
''' The yield forms "1. Por porción" and "2. Por Peso", opened from the main menu: an analysed
''' ingredient leaves warehouse p1, its recoverable weight enters p2 as two output rows.
''' </summary>
Public Class YieldFormTests
    Private Shared Sub Key(form As Form, handler As String, box As Control, Optional k As Keys = Keys.Enter)
        TestEnv.CallPrivate(form, handler, box, New KeyEventArgs(k))
    End Sub

    ''' <summary>Warehouses p1 (origin) and p2, ingredients 1p101 (cost 50/kg), 1p102, 1p103, group
    ''' p1 (5 kg of 1p102, 3 kg of 1p103); no earlier yield of p1.</summary>
    Private Shared Sub Datos(p As String)
        For Each db_sql In {"DELETE FROM OpeMov WHERE OpeMov_Cve IN (SELECT OpeDoc_Cve FROM OpeDoc WHERE OpeDoc_Alo IN (@p0, @p1))",
                            "DELETE FROM OpeDoc WHERE OpeDoc_Alo IN (@p0, @p1)", "DELETE FROM OpeRen WHERE OpeRen_Alo = @p0",
                            "DELETE FROM OpeAlm WHERE OpeAlm_Clave IN (@p0, @p1)", "DELETE FROM OpeStk WHERE OpeStk_Gpo = @p0",
                            "DELETE FROM OpeGpo WHERE OpeGpo_Clave = @p0", "DELETE FROM OpeIns WHERE OpeIns_Cve LIKE '1' || @p2 || '%'"}
            TestEnv.Exec("BDOpe", db_sql, p & "1", p & "2", p)
        Next
        TestEnv.Exec("BDOpe", "INSERT INTO OpeAlm VALUES (@p0, 'ORIGEN ' || @p0, '1150 0001 ' || @p0 || '0 0000', 'INVENTARIO ' || @p0), (@p1, 'DESTINO ' || @p1, '1150 0001 ' || @p1 || '0 0000', 'INVENTARIO ' || @p1)", p & "1", p & "2")
        For Each ins In {"101|RES EN CANAL " & p & "|50", "102|FILETE " & p & "|0", "103|MOLIDA " & p & "|0"}
            Dim c = ins.Split("|"c)
            TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Fco, OpeIns_Iva) VALUES (@p0, @p1, 'KILO', @p2, 1, '1')", "1" & p & c(0), c(1), CDec(c(2)))
        Next
        TestEnv.Exec("BDOpe", "INSERT INTO OpeGpo VALUES (@p0, @p1, NULL, 0)", p & "1", "GRUPO PRUEBA " & p)
        TestEnv.Exec("BDOpe", "INSERT INTO OpeStk (OpeStk_Gpo, OpeStk_Ins, OpeStk_Max, OpeStk_Pes) VALUES (@p0, @p1, 1, 5), (@p0, @p2, 1, 3)", p & "1", "1" & p & "102", "1" & p & "103")
    End Sub

    ''' <summary>Signs in with the accounting interface on (OpePrm flag 10 of VecFac), a VAT account
    ''' and origin warehouse p1, as a start reading those parameters leaves them; then opens the
    ''' form from the menu and hands it to the test. Exceptions of the test body come back here.</summary>
    Private Shared Sub Abrir(p As String, porPeso As Boolean, prueba As Action(Of Object))
        Dim falla As Exception = Nothing
        TestEnv.Ui(Sub()
                       Dim prm = TestEnv.Table("BDOpe", "SELECT OpePrm_VecFac, OpePrm_CtaIva, OpePrm_AlmCom FROM OpePrm WHERE OpePrm_Cve = '0001'").Rows(0)
                       Dim menu As frmAnr_MenuPrincipal
                       Try
                           TestEnv.Exec("BDOpe", "UPDATE OpePrm SET OpePrm_VecFac = overlay(OpePrm_VecFac placing '1' from 10 for 1), OpePrm_CtaIva = '2118 0001 0000 0000', OpePrm_AlmCom = @p0 WHERE OpePrm_Cve = '0001'", p & "1")
                           menu = TestEnv.SignIn()
                       Finally
                           TestEnv.Exec("BDOpe", "UPDATE OpePrm SET OpePrm_VecFac = @p0, OpePrm_CtaIva = @p1, OpePrm_AlmCom = @p2 WHERE OpePrm_Cve = '0001'", prm(0), prm(1), prm(2))
                       End Try
                       TestEnv.Expect(Sub(d)
                                          Try
                                              prueba(d.Form)
                                          Catch ex As Exception
                                              falla = ex
                                          End Try
                                          d.Answer(DialogResult.Cancel)
                                      End Sub)
                       If porPeso Then menu.AltaPorPesoToolStripMenuItem.PerformClick() Else menu.AltaPorPorciónToolStripMenuItem.PerformClick()
                   End Sub)
        If falla IsNot Nothing Then Throw New Exception(falla.ToString(), falla)
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    ''' <summary>Destination p2, analysed ingredient 1p101: 10 kg at 50 = 500.00; recoverable rec.</summary>
    Private Shared Sub Analiza(f As Object, p As String, rec As String)
        f.txtAld.Text = p & "2"
        f.txtTipInsX.Text = "1"
        f.txtInsX.Text = p & "101"
        f.txtCanX.Text = "10"
        Key(f, "txtCanX_KeyDown", f.txtCanX)
        f.txtRec.Text = rec
        Key(f, "txtRec_KeyDown", f.txtRec)
    End Sub

    ''' <summary>Guardar; the report dialog is answered and the globals it reads are kept.</summary>
    Private Shared Function Guardar(f As Object) As String()
        Dim rep As String() = Nothing
        TestEnv.Expect(Sub(r)
                           rep = {r.Form.GetType().Name, CStr(modRep), CStr(mRep), mPdf, modFol, CStr(modDataView.Count), modInsumoX,
                                  CStr(modCantX), CStr(modCantY), CStr(modUnitarioY), CStr(modTotalY), modAlo, modAld, modClavePol}
                           r.Answer(DialogResult.OK)
                       End Sub)
        f.GuardarToolStripButton.PerformClick()
        Return rep
    End Function

    ''' <summary>OpeRen, both documents with their lines, the new costs and the policy of the saved yield.</summary>
    Private Shared Sub Verifica(p As String, folio As String, tipRen As String, rep As String(), unitario As Decimal, ar As String)
        Dim ren = TestEnv.Table("BDOpe", "SELECT OpeRen_Fol, OpeRen_Ins, OpeRen_Cant, OpeRen_Unit, OpeRen_CantRec, OpeRen_UnitRec, OpeRen_Mer, OpeRen_PorMer, OpeRen_Ald, OpeRen_Tip, OpeRen_Fec FROM OpeRen WHERE OpeRen_Alo = @p0", p & "1")
        Assert.Equal(1, ren.Rows.Count)
        Assert.Equal({folio, "1" & p & "101", "10.0000", "50.0000", "8.0000", "62.5000", "2.0000", "20.0000", p & "2", tipRen},
                     ren.Rows(0).ItemArray.Take(10).Select(Function(v) CStr(v).Trim).ToArray())
        Dim docs = TestEnv.Table("BDOpe", "SELECT OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Alo, OpeDoc_Ald, OpeDoc_Fac, OpeDoc_Tot, OpeDoc_Pol FROM OpeDoc WHERE OpeDoc_Fac = @p0 ORDER BY OpeDoc_Tip DESC", folio)
        Assert.Equal({"9" & p & "1" & p & "2" & folio, "M", p & "1", p & "2"}, docs.Rows(0).ItemArray.Take(4).Select(Function(v) CStr(v).Trim).ToArray())
        Assert.Equal({"10" & p & "2" & p & "1" & folio, "I", p & "2", p & "1"}, docs.Rows(1).ItemArray.Take(4).Select(Function(v) CStr(v).Trim).ToArray())
        Dim movs = TestEnv.Table("BDOpe", "SELECT OpeMov_Cve, OpeMov_Ins, OpeMov_Uni FROM OpeMov WHERE OpeMov_Cve IN (@p0, @p1) ORDER BY OpeMov_Ins",
                                 CStr(docs.Rows(0)(0)), CStr(docs.Rows(1)(0)))
        Assert.Equal({"9" & p & "1" & p & "2" & folio & "|1" & p & "101|50.0000",
                      "10" & p & "2" & p & "1" & folio & "|1" & p & "102|" & unitario.ToString("0.0000"),
                      "10" & p & "2" & p & "1" & folio & "|1" & p & "103|" & unitario.ToString("0.0000")},
                     movs.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) CStr(v).Trim))).ToArray())
        Assert.Equal(unitario, CDec(TestEnv.Scalar("BDOpe", "SELECT OpeIns_Pco FROM OpeIns WHERE OpeIns_Cve = @p0", "1" & p & "102")))
        ' The policy: debit to the destination account, credit to the origin account, 500.00 each.
        Dim pol = CStr(docs.Rows(0)("OpeDoc_Pol")).Trim
        Assert.Equal(pol, CStr(docs.Rows(1)("OpeDoc_Pol")).Trim)
        Assert.Equal(rep(13), pol)
        Assert.Equal("PT01", Left(pol, 4))
        Assert.Equal("POLIZA DE TRASPASO", CStr(TestEnv.Scalar("BDCnt", "SELECT CntPol_Des FROM CntPol WHERE CntPol_Clave = @p0", pol)))
        Dim cdx = TestEnv.Table("BDCnt", "SELECT CntCdx_Cta, CntCdx_Deb, CntCdx_Hab, CntCdx_Des FROM CntCdx WHERE CntCdx_Clave = @p0 ORDER BY CntCdx_Deb DESC", pol)
        Assert.Equal({"1150 0001 " & p & "20 0000|500.0000|0.0000", "1150 0001 " & p & "10 0000|0.0000|500.0000"},
                     cdx.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Take(3).Select(Function(v) CStr(v).Trim))).ToArray())
        Assert.StartsWith(ar & " - TRASPASO DEL ALMACEN " & p & "1 ORIGEN " & p & "1 AL " & p & "2", CStr(cdx.Rows(0)(3)))
        Assert.Contains("FOLIO " & folio, CStr(cdx.Rows(0)(3)))
    End Sub

    Private Shared Function FolioRen() As Integer
        Return CInt(TestEnv.Scalar("BDOpe", "SELECT OpeFol_FolRen FROM OpeFol WHERE OpeFol_Cve = '0001'"))
    End Function

    <Fact>
    Public Sub PorPesoRecordsAndSavesAYieldOfAGroup()
        Datos("87")
        Dim antes = FolioRen()
        Dim folio = (antes + 1).ToString("00000000")
        Dim rep As String() = Nothing, siguiente As String = Nothing
        Abrir("87", True, Sub(f)
                              Analiza(f, "87", "8")
                              Assert.Equal({"500.00", "2.0000", "20.0", "62.5000"}, {f.lblExtX.Text, f.lblMer.Text, f.lblPorMer.Text, f.lblUniY.Text})
                              ' Right click on the outputs, "Consultar agrupaciones": group 871.
                              TestEnv.Expect(Sub(g)
                                                 CType(g.Form, frmAnr_ConsultarAgrupaciones).txtNombre.Text = "GRUPO PRUEBA 87"
                                                 CType(g.Form, frmAnr_ConsultarAgrupaciones).InsertarToolStripButton.PerformClick()
                                             End Sub)
                              f.mnuConGpo.PerformClick()
                              Assert.Equal({"2", "500.00", "8.0000"}, {f.lblReg.Text, f.lblTot.Text, f.lblTotPeso.Text})
                              rep = Guardar(f)
                              siguiente = f.txtFac.Text
                          End Sub)
        Assert.Equal({"frmAnr_ImpReportes", "5", "0", "1", folio, "2", "187101", "10", "8", "62.5", "500"}, rep.Take(11).ToArray())
        Assert.Equal({"871", "872"}, rep.Skip(11).Take(2).ToArray())
        Assert.Equal(antes + 1, FolioRen())
        Assert.Equal((antes + 2).ToString("00000000"), siguiente)
        Verifica("87", folio, "1", rep, 62.5D, "AR 2")
    End Sub

    <Fact>
    Public Sub PorPorcionRecordsAndSavesAYieldOfTwoPortions()
        Datos("88")
        Dim antes = FolioRen()
        Dim folio = (antes + 1).ToString("00000000")
        Dim rep As String() = Nothing
        Abrir("88", False, Sub(f)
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
                               Assert.Equal({"2", "500.00", "8.0000", "500.00"}, {f.lblReg.Text, f.lblTot.Text, f.lblTotPeso.Text, f.lblDebe.Text})
                               rep = Guardar(f)
                           End Sub)
        Assert.Equal({"frmAnr_ImpReportes", "5", "0", "1", folio, "2", "188101"}, rep.Take(7).ToArray())
        Assert.Equal(antes + 1, FolioRen())
        ' Each piece costs 62.5 per recovered kg times its weight share: 62.5 * 5 / 10 = 31.25.
        Verifica("88", folio, "0", rep, 31.25D, "AR 1")
    End Sub

    <Fact>
    Public Sub PorPesoRefusesWeightsThatDoNotAddUpToTheRecoverable()
        Datos("87")
        Dim antes = FolioRen()
        Dim err As String = Nothing
        Abrir("87", True, Sub(f)
                              Analiza(f, "87", "9")
                              TestEnv.Expect(Sub(g)
                                                 CType(g.Form, frmAnr_ConsultarAgrupaciones).txtNombre.Text = "GRUPO PRUEBA 87"
                                                 CType(g.Form, frmAnr_ConsultarAgrupaciones).InsertarToolStripButton.PerformClick()
                                             End Sub)
                              f.mnuConGpo.PerformClick()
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
        Abrir("88", False, Sub(f)
                               f.txtAld.Text = "882"
                               f.txtTipInsX.Text = "1"
                               f.txtInsX.Text = "88999"
                               estado = {f.ErrorProv.GetError(f.txtInsX), f.txtCanX.Enabled, f.txtRec.Enabled, f.txtTipIns.Enabled, f.GuardarToolStripButton.Enabled}
                           End Sub)
        Assert.Equal(New Object() {"El insumo no existe", False, False, False, False}, estado)
    End Sub
End Class
