Public Class ZzShotTmp
    <Fact>
    Public Sub Shot()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeAlm WHERE OpeAlm_Clave IN ('861','862')")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve IN ('186101','186102','186103')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeAlm VALUES ('861','ORIGEN 861','1150 0001 8610 0000','INV'),('862','DESTINO 862','1150 0001 8620 0000','INV')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Fco, OpeIns_Iva) VALUES ('186101','RES','KILO',50,1,'1'),('186102','FILETE','KILO',0,1,'1'),('186103','MOLIDA','KILO',0,1,'1')")
        TestEnv.Ui(Sub()
                       Dim menu = TestEnv.SignIn()
                       TestEnv.Expect(Sub(d) d.Form.BeginInvoke(Sub()
                                                                     Dim f = CType(d.Form, frmAnr_PorPeso)
                                                                     TestEnv.CallPrivate(f, "txtAld_KeyUp", f.txtAld, New KeyEventArgs(Keys.Escape))
                                                                     f.txtAlm.Text = "861"
                                                                     f.txtAld.Text = "862"
                                                                     f.txtTipInsX.Text = "1" : f.txtInsX.Text = "86101" : f.txtCanX.Text = "10"
                                                                     TestEnv.CallPrivate(f, "txtCanX_KeyDown", f.txtCanX, New KeyEventArgs(Keys.Enter))
                                                                     f.txtRec.Text = "8"
                                                                     TestEnv.CallPrivate(f, "txtRec_KeyDown", f.txtRec, New KeyEventArgs(Keys.Enter))
                                                                     f.txtTipIns.Text = "1" : f.txtIns.Text = "86102" : f.txtCan.Text = "5"
                                                                     TestEnv.CallPrivate(f, "txtCan_KeyDown", f.txtCan, New KeyEventArgs(Keys.Enter))
                                                                     f.txtTipIns.Text = "1" : f.txtIns.Text = "86103" : f.txtCan.Text = "3"
                                                                     TestEnv.CallPrivate(f, "txtCan_KeyDown", f.txtCan, New KeyEventArgs(Keys.Enter))
                                                                     f.grdCdx.CurrentRowIndex = 0
                                                                     TestEnv.CallPrivate(f, "grdCdx_Click", f.grdCdx, EventArgs.Empty)
                                                                     TestEnv.DoEvents()
                                                                     Threading.Thread.Sleep(500)
                                                                     TestEnv.DoEvents()
                                                                     Process.Start("import", "-window root /tmp/porpeso.png").WaitForExit()
                                                                     d.Answer(DialogResult.Cancel)
                                                                 End Sub))
                       menu.AltaPorPesoToolStripMenuItem.PerformClick()
                   End Sub)
    End Sub
End Class
