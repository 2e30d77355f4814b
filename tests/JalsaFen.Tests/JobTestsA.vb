Imports System.Collections.Generic

''' <summary>Jobs of the IEPS, group, ingredient and production forms, run from their forms.</summary>
Public Class JobTestsA
    Private Shared Sub Key(form As Form, handler As String, box As Control, Optional k As Keys = Keys.Enter)
        TestEnv.CallPrivate(form, handler, box, New KeyEventArgs(k))
    End Sub

    <Fact>
    Public Sub IepsTableIsRegisteredModifiedAndDeleted()
        Dim msgs As New List(Of String)
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve = '9IEP01'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIesp WHERE OpeIesp_Cve = '07'")
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim f As New frmAnr_AltIesp
                       f.Show()
                       Dim entra = Sub(cve As String, tasa As String)
                                       f.txtCve.Text = cve
                                       Key(f, "txtCve_KeyDown", f.txtCve)
                                       If tasa <> "" Then
                                           f.txtIesp.Text = tasa
                                           Key(f, "txtIesp_KeyDown", f.txtIesp)
                                       End If
                                   End Sub
                       entra("7", "8.5")
                       f.GuardarToolStripButton.PerformClick()
                       Assert.Equal(8.5D, CDec(TestEnv.Scalar("BDOpe", "SELECT OpeIesp_Por FROM OpeIesp WHERE OpeIesp_Cve = '07'")))
                       entra("7", "")
                       Assert.Equal("8.5000", f.txtIesp.Text)
                       f.txtIesp.Text = "9.25"
                       Key(f, "txtIesp_KeyDown", f.txtIesp)
                       f.GuardarToolStripButton.PerformClick()
                       Assert.Equal(9.25D, CDec(TestEnv.Scalar("BDOpe", "SELECT OpeIesp_Por FROM OpeIesp WHERE OpeIesp_Cve = '07'")))
                       ' An ingredient that uses the table blocks its deletion.
                       TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Iesp) VALUES ('9IEP01', 'CON IEPS', '07')")
                       entra("7", "")
                       TestEnv.ExpectMessage(msgs)
                       f.CortarToolStripButton.PerformClick()
                       Assert.Equal(1, CInt(TestEnv.Scalar("BDOpe", "SELECT COUNT(*) FROM OpeIesp WHERE OpeIesp_Cve = '07'")))
                       TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve = '9IEP01'")
                       entra("7", "")
                       TestEnv.ExpectMessage(msgs, DialogResult.Yes)
                       f.CortarToolStripButton.PerformClick()
                   End Sub)
        Assert.Equal(0, CInt(TestEnv.Scalar("BDOpe", "SELECT COUNT(*) FROM OpeIesp WHERE OpeIesp_Cve = '07'")))
        Assert.Equal(2, msgs.Count)
        Assert.StartsWith("No se permite la baja de esta tabla de Iesp", msgs(0))
        Assert.Equal("Desea borrar el registro?", msgs(1))
    End Sub
    <Fact>
    Public Sub IepsListShowsTablesAndHandsOneBack()
        Dim shown As New List(Of String)
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIesp WHERE OpeIesp_Cve IN ('08', '09')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIesp VALUES ('08', 3), ('09', 26.5)")
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim f As New frmAnr_AltIesp
                       f.Show()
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
                       Assert.Equal("26.5000", f.txtIesp.Text)
                   End Sub)
        Assert.Contains("08=3.0", shown)
        Assert.Contains("09=26.5", shown)
    End Sub
    <Fact>
    Public Sub GroupRecipeIsDefinedModifiedAndRowDeleted()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeStk WHERE OpeStk_Gpo = '951'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '951'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve LIKE '19510_'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco) VALUES ('195100', 'SALSA', 'KG'), ('195101', 'TOMATE', 'KG'), ('195102', 'CEBOLLA', 'KG')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeGpo VALUES ('951', 'RECETA SALSA', NULL, NULL)")
        Dim stk = Function() TestEnv.Table("BDOpe", "SELECT OpeStk_Ins, OpeStk_Max, OpeStk_Pes FROM OpeStk WHERE OpeStk_Gpo = '951' ORDER BY OpeStk_Ins").
                      Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)} {r(1):0.00} {r(2):0.00}").ToArray()
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       mintSta = 0
                       AddHandler AppDomain.CurrentDomain.FirstChanceException, Sub(o, ev) If Environment.StackTrace.Contains("DataGrid.set_CurrentCell") Then Console.WriteLine("DBG FCE " & ev.Exception.GetType().Name & " " & ev.Exception.Message & Environment.StackTrace)
                       Dim f As New frmAnr_StockInv
                       f.Show()
                       Dim scf0 = GetType(DataGrid).GetField("setting_current_cell", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                       Console.WriteLine("DBG scc after show " & CStr(scf0.GetValue(f.grdCdx)))
                       Dim linea = Sub(ins As String, can As String, pes As String)
                                       f.txtTipIns.Text = "1"
                                       f.txtIns.Text = ins
                                       f.txtCan.Text = can
                                       Key(f, "txtCan_KeyDown", f.txtCan)
                                       Console.WriteLine("DBG scc before pes " & CStr(scf0.GetValue(f.grdCdx)))
                                       f.txtPes.Text = pes
                                       For Each m In {"Exhibe_DecPes", "Registra_EnGrid", "Inicializar_Insumo"}
                                           TestEnv.CallPrivate(f, m)
                                           Console.WriteLine("DBG scc after " & m & " " & CStr(scf0.GetValue(f.grdCdx)))
                                       Next
                                   End Sub
                       Dim fila = Sub(ins As String)
                                      For i = 0 To CType(f.grdCdx.DataSource, DataView).Count - 1
                                          If CStr(f.grdCdx(i, 0)).Trim = ins Then f.grdCdx.CurrentRowIndex = i
                                      Next
                                      Console.WriteLine("DBG cri=" & f.grdCdx.CurrentRowIndex & " want " & ins)
                                      TestEnv.CallPrivate(f, "grdCdx_Click", f.grdCdx, EventArgs.Empty)
                                      Console.WriteLine("DBG after cri=" & f.grdCdx.CurrentRowIndex & " txt " & f.txtIns.Text)
                                  End Sub
                       f.txtGpo.Text = "951"
                       Console.WriteLine("DBG scc after gpo " & CStr(scf0.GetValue(f.grdCdx)))
                       linea("95101", "2", "0.5")
                       Console.WriteLine("DBG scc after l1 " & CStr(scf0.GetValue(f.grdCdx)) & " unexpected: " & String.Join("|", TestEnv.Unexpected))
                       linea("95102", "1", "0.25")
                       f.txtTipInsX.Text = "1"
                       f.txtInsX.Text = "95100"
                       f.txtCanX.Text = "10"
                       f.GuardarToolStripButton.PerformClick()
                       Assert.Equal({"195101 2.00 0.50", "195102 1.00 0.25"}, stk())
                       Assert.Equal("195100 10.00", TestEnv.Table("BDOpe", "SELECT OpeGpo_Ins, OpeGpo_Can FROM OpeGpo WHERE OpeGpo_Clave = '951'").
                                    Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)} {r(1):0.00}").Single())
                       ' Reopen the group: change the tomato row, drop the onion row, save.
                       Dim scf = GetType(DataGrid).GetField("setting_current_cell", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                       Console.WriteLine("DBG scc before reload " & CStr(scf.GetValue(f.grdCdx)))
                       f.txtGpo.Text = "951"
                       Console.WriteLine("DBG scc after reload " & CStr(scf.GetValue(f.grdCdx)))
                       f.grdCdx.CurrentRowIndex = 1
                       Console.WriteLine("DBG set1 " & f.grdCdx.CurrentRowIndex)
                       fila("195101")
                       f.txtCan.Text = "3"
                       Key(f, "txtCan_KeyDown", f.txtCan)
                       f.txtPes.Text = "0.75"
                       Key(f, "txtPes_KeyDown", f.txtPes)
                       For i = 0 To CType(f.grdCdx.DataSource, DataView).Count - 1
                           Console.WriteLine("DBG row " & i & " " & CStr(f.grdCdx(i, 0)) & " " & CStr(f.grdCdx(i, 2)))
                       Next
                       fila("195102")
                       f.btnBorrar.PerformClick()
                       f.GuardarToolStripButton.PerformClick()
                   End Sub)
        Assert.Equal({"195101 3.00 0.75"}, stk())
    End Sub
End Class
