Imports System.Collections.Generic

''' <summary>Jobs of frmAnr_AltaInsMp (Altas › Insumos), run from the main menu.</summary>
Public Class AltaInsMpTests
    ''' <summary>
    ''' Opens the form as Altas › Insumos does (modVecCom position 47 not "1") and runs the work
    ''' once it is shown; the work is posted to the form so that its own dialogs can be answered.
    ''' </summary>
    Private Shared Sub FromMenu(work As Action(Of frmAnr_AltaInsMp))
        ' Drives the ingredient form through the main menu against the BDOpe test database. Each
        ' test first clears and seeds its own keys with Limpia, Inserta and Catalogos, then acts
        ' on the form inside FromMenu, and checks the stored rows once FromMenu has returned.
        ' FromMenu keeps any exception raised by the work and rethrows it after TestEnv.Ui
        ' returns, so a failed Assert inside the form still fails the test. Dialogs the work opens
        ' are answered by handlers queued with TestEnv.Expect or ExpectMessage before the click
        ' that opens them.
        Dim failure As Exception = Nothing
        TestEnv.Ui(Sub()
                       Dim menu = TestEnv.SignIn()
                       ' Every position of modVecCom, position 47 included, is "0", which is the
                       ' condition the summary gives for the menu to open the form for new
                       ' records.
                       modVecCom = New String("0"c, 250)
                       ' Queued before the menu click, because the handler has to be waiting when
                       ' the click shows the form.
                       TestEnv.Expect(Sub(d) d.Form.BeginInvoke(Sub()
                                                                    Try
                                                                        work(DirectCast(d.Form, frmAnr_AltaInsMp))
                                                                    Catch ex As Exception
                                                                        ' Without this catch, a failing Assert would be
                                                                        ' raised in the form's message loop instead of in
                                                                        ' the test, and the Cancel below would never close
                                                                        ' the form.
                                                                        failure = ex
                                                                    End Try
                                                                    ' Cancel is given whether the work passed or failed,
                                                                    ' so the test never waits on a form that stays open.
                                                                    d.Answer(DialogResult.Cancel)
                                                                End Sub))
                       menu.AltaInsumosToolStripMenuItem.PerformClick()
                   End Sub)
        ' The caught exception is kept as InnerException, so its stack trace into the form code is
        ' not lost.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Types the type digit and the number; the form reads the ingredient by itself.</summary>
    Private Shared Sub Clave(f As frmAnr_AltaInsMp, cve As String)
        ' For "199901", txtTip gets "1" and txtIns gets "99901". An empty key throws in Substring.
        f.txtTip.Text = cve.Substring(0, 1)
        f.txtIns.Text = cve.Substring(1)
    End Sub

    Private Shared Function Rows(table As String, cve As String) As Integer
        ' The key column is OpeIns_Cve for the ingredient table and <table>_Ins for the others.
        ' For example, Rows("OpeIfi", "199901") counts OpeIfi rows whose OpeIfi_Ins is '199901'.
        ' The table name is concatenated, so it must be one of the fixed names used here.
        Return CInt(TestEnv.Scalar("BDOpe", "SELECT COUNT(*) FROM " & table & " WHERE " & table & "_" &
                                   If(table = "OpeIns", "Cve", "Ins") & " = @p0", cve))
    End Function

    Private Shared Sub Limpia(cve As String)
        ' Stock, cost and movement rows are cleared along with OpeIns, so that rows left by an
        ' earlier run cannot change the counts the tests assert.
        For Each t In {"OpeIns", "OpeIfi", "OpeCif", "OpeMov"}
            TestEnv.Exec("BDOpe", "DELETE FROM " & t & " WHERE " & t & If(t = "OpeIns", "_Cve", "_Ins") & " = @p0", cve)
        Next
    End Sub

    Private Shared Sub Inserta(cve As String, des As String)
        ' The UPC is set equal to the key. That is what lets the first test cause the
        ' duplicate-UPC refusal by typing another ingredient's key as the UPC.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Tip, OpeIns_Upc, " &
                     "OpeIns_Gpo, OpeIns_Sel, OpeIns_Iva) VALUES (@p0, @p1, 'KG', 10, '0', @p2, '000', @p3, '0')",
                     cve, des, cve, New String("0"c, 100))
    End Sub

    Private Shared Sub Catalogos()
        ' Deleting before inserting lets the seed be run again on every test. Tax code 05 at 8 is
        ' what lblIesp later shows as "8.00".
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIesp WHERE OpeIesp_Cve = '05'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIesp VALUES ('05', 8)")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeSel WHERE OpeSel_Clave = '003'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeSel VALUES ('003', 'SELECCION TRES')")
    End Sub

    <Fact>
    Public Sub RegistersAnIngredientWithStockAndCostRowsPerWarehouse()
        ' Each test uses keys of its own, so the tests do not clear each other's rows.
        Const cve = "199901", otro = "199905", nuevo = "199906"
        Limpia(cve) : Limpia(otro) : Limpia(nuevo) : Catalogos()
        Inserta(otro, "OTRO INSUMO")
        ' The count is taken before the run, and the final assert requires the run to add no
        ' unexpected dialog.
        Dim unexpected = TestEnv.Unexpected.Count
        Dim tipo As Integer
        Dim sinDescripcion, upcRepetido As String
        FromMenu(Sub(f)
                     Clave(f, cve)
                     Assert.True(f.GuardarToolStripButton.Enabled)
                     ' Refused: no description.
                     f.GuardarToolStripButton.PerformClick()
                     sinDescripcion = f.ErrorProv.GetError(f.txtDes)
                     f.txtDes.Text = "HARINA DE PRUEBA"
                     tipo = f.cmbTip.FindStringExact("MATERIA PRIMA")   ' seeded by db/BDOpe.sql
                     f.cmbTip.SelectedIndex = tipo
                     f.txtUco.Text = "KG"
                     f.txtPco.Text = "12.5"
                     f.txtIva.Text = "0"
                     Assert.Equal("16.00", f.lblIva.Text)           ' seeded by db/BDOpe.sql
                     f.txtIesp.Text = "05"
                     Assert.Equal("8.00", f.lblIesp.Text)
                     f.chkTabla.Checked = True                       ' keep both tables for the next ingredients
                     Assert.True(f.CheckBox3.Enabled)
                     f.CheckBox3.Checked = True
                     ' Refused: the UPC of another ingredient.
                     f.txtUpc.Text = otro
                     f.GuardarToolStripButton.PerformClick()
                     upcRepetido = f.ErrorProv.GetError(f.txtUpc)
                     ' A count of zero shows that the refused save wrote nothing.
                     Assert.Equal(0, Rows("OpeIns", cve))
                     f.txtUpc.Text = ""
                     ' With the UPC box empty this save succeeds, and the key is stored as the
                     ' UPC, as the later check shows.
                     f.GuardarToolStripButton.PerformClick()
                     ' Saved: the form is blank again and waits for the next key.
                     Assert.Equal("", f.txtIns.Text)
                     Assert.False(f.GuardarToolStripButton.Enabled)
                     ' A new key starts with the kept tables.
                     Clave(f, nuevo)
                     Assert.Equal({"0", "05"}, {f.txtIva.Text, f.txtIesp.Text})
                 End Sub)
        Assert.Equal("Este campo requiere información", sinDescripcion)
        Assert.Equal("Ya existe este Upc / Sku", upcRepetido)
        Dim r = TestEnv.Table("BDOpe", "SELECT OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Tip, OpeIns_Upc, OpeIns_Gpo, " &
                              "OpeIns_Sel, OpeIns_Iva FROM OpeIns WHERE OpeIns_Cve = @p0", cve).Rows(0)
        Assert.Equal("HARINA DE PRUEBA", r(0).ToString())
        Assert.Equal("KG", r(1).ToString())
        Assert.Equal(12.5D, CDec(r(2)))
        ' OpeIns_Tip holds the index chosen in cmbTip, compared as text after trimming.
        Assert.Equal(tipo.ToString(), r(3).ToString().Trim())
        Assert.Equal(cve, r(4).ToString())       ' no UPC typed: the key stands for it
        Assert.Equal("000", r(5).ToString())
        ' The stored selection string is 100 characters long: "001" followed by 97 zeros.
        Assert.Equal("001" & New String("0"c, 97), r(6).ToString())
        Assert.Equal("0", r(7).ToString())
        ' Saving a new key writes one OpeIfi row and one OpeCif row per warehouse, and the test
        ' database has 100 of each.
        Assert.Equal(100, Rows("OpeIfi", cve))
        Assert.Equal(100, Rows("OpeCif", cve))
        Assert.Equal(unexpected, TestEnv.Unexpected.Count)
    End Sub

    <Fact>
    Public Sub ModifiesAnIngredientAndItsPrice()
        Const cve = "199902"
        Limpia(cve) : Catalogos()
        Inserta(cve, "AZUCAR DE PRUEBA")
        FromMenu(Sub(f)
                     Clave(f, cve)
                     Assert.Equal("AZUCAR DE PRUEBA", f.txtDes.Text)
                     Assert.Equal("10.0000", f.txtPco.Text)
                     f.txtDes.Text = "AZUCAR REFINADA"
                     f.txtPreVta.Text = "20"
                     ' LostFocus is called directly because assigning Text in code moves no focus,
                     ' and the form recalculates the price labels in that handler.
                     TestEnv.CallPrivate(f, "txtPreVta_LostFocus", f.txtPreVta, EventArgs.Empty)
                     ' 10.0000 / 20 × 100 = 50.0, and 20 × 1.16 = 23.20.
                     Assert.Equal("50.0", f.lblPorVta.Text)          ' cost as % of the price
                     Assert.Equal("23.20", f.lblPreVtaIva.Text)      ' with the 16 % of VAT table 0
                     ' A price typed with VAT loses it once, however often the box is left.
                     f.chkIva.Checked = True
                     ' Modified is set after Text because assigning Text in code clears it. Two
                     ' LostFocus calls check that the VAT is taken off once: 23.20 / 1.16 = 20.00,
                     ' where a second removal would give about 17.24.
                     f.txtPreVta.Text = "23.20" : f.txtPreVta.Modified = True
                     TestEnv.CallPrivate(f, "txtPreVta_LostFocus", f.txtPreVta, EventArgs.Empty)
                     TestEnv.CallPrivate(f, "txtPreVta_LostFocus", f.txtPreVta, EventArgs.Empty)
                     Assert.Equal("20.00", f.txtPreVta.Text)
                     f.GuardarToolStripButton.PerformClick()
                 End Sub)
        Dim r = TestEnv.Table("BDOpe", "SELECT OpeIns_Des, OpeIns_Pve, OpeIns_Pco FROM OpeIns WHERE OpeIns_Cve = @p0", cve)
        Assert.Equal(1, r.Rows.Count)
        Assert.Equal("AZUCAR REFINADA", r.Rows(0)(0).ToString())
        ' The price is stored as 20, and the cost keeps the 10 seeded by Inserta even though the
        ' box showed 10.0000.
        Assert.Equal(20D, CDec(r.Rows(0)(1)))
        Assert.Equal(10D, CDec(r.Rows(0)(2)))
        Assert.Equal(0, Rows("OpeIfi", cve))   ' a modification adds no warehouse rows
    End Sub

    <Fact>
    Public Sub RefusesToDeleteAnIngredientWithMovementsAndDeletesOneWithout()
        Const cve = "199903"
        Limpia(cve) : Catalogos()
        Inserta(cve, "SAL DE PRUEBA")
        ' || concatenates, so the row key is warehouse 001 followed by the ingredient key, giving
        ' '001199903'.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIfi (OpeIfi_Cve, OpeIfi_Alm, OpeIfi_Ins) VALUES ('001' || @p0, '001', @p1)", cve, cve)
        TestEnv.Exec("BDOpe", "INSERT INTO OpeCif (OpeCif_Cve, OpeCif_Alm, OpeCif_Ins) VALUES ('001' || @p0, '001', @p1)", cve, cve)
        ' This movement row is what makes the first delete attempt refuse.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can) VALUES ('9PRUEBA199903', @p0, 1)", cve)
        Dim msgs As New List(Of String)
        Dim conMovimiento As Integer
        FromMenu(Sub(f)
                     Clave(f, cve)
                     ' A handler is queued before each click. The first message is only collected;
                     ' the second is answered Yes to confirm the delete.
                     TestEnv.ExpectMessage(msgs)
                     f.CortarToolStripButton.PerformClick()
                     ' Read between the two clicks, so the count shows the state right after the
                     ' refused delete.
                     conMovimiento = Rows("OpeIns", cve)
                     ' Removing the movement lets the second delete go through.
                     TestEnv.Exec("BDOpe", "DELETE FROM OpeMov WHERE OpeMov_Ins = @p0", cve)
                     TestEnv.ExpectMessage(msgs, DialogResult.Yes)
                     f.CortarToolStripButton.PerformClick()
                 End Sub)
        Assert.Equal(2, msgs.Count)
        Assert.StartsWith("No se permite la baja de este insumo " & vbCr & cve & "  SAL DE PRUEBA", msgs(0))
        Assert.Equal(1, conMovimiento)
        Assert.Equal("Desea borrar el registro?", msgs(1))
        Assert.Equal(0, Rows("OpeIns", cve))
        Assert.Equal(0, Rows("OpeIfi", cve))
        ' The delete removes the ingredient's stock and cost rows as well.
        Assert.Equal(0, Rows("OpeCif", cve))
    End Sub

    <Fact>
    Public Sub ImportsAFileOfUpcsRegisteringNewOnesAndUpdatingKnownOnes()
        Dim upcs = {"7509990000011", "7509990000028"}
        For Each u In upcs
            For Each t In {"OpeIfi", "OpeCif"}
                ' Rows for these UPCs from earlier runs are removed by UPC, child tables first,
                ' because the import picks the keys itself and they cannot be named in advance.
                TestEnv.Exec("BDOpe", "DELETE FROM " & t & " WHERE " & t & "_Ins IN (SELECT OpeIns_Cve FROM OpeIns WHERE OpeIns_Upc = @p0)", u)
            Next
            TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Upc = @p0", u)
        Next
        Limpia("399904")
        ' Only the second UPC exists beforehand, so the import must make one new ingredient and
        ' one update.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Upc) VALUES ('399904', 'NOMBRE VIEJO', @p0)", upcs(1))
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "jalsafen-upcs.txt")
        ' The prices come out divided by 1000: 12500 gives 12.5 and 8000 gives 8, as the asserts
        ' below check. The second line has no long name.
        IO.File.WriteAllLines(file, {"UPC,NOMBRE CORTO,NOMBRE,PRECIO,IVA",
                                     upcs(0) & ",GALLETA,GALLETA DE PRUEBA,12500,1",
                                     upcs(1) & ",REFRESCO NUEVO,,8000,0"})
        Dim msgs As New List(Of String)
        FromMenu(Sub(f)
                     Assert.True(f.ImportarSkusToolStripButton.Enabled)
                     ' The file dialog is answered first. Then come the two messages: the count
                     ' confirmation, answered Yes, and the closing summary.
                     TestEnv.Expect(Sub(d)
                                        ' The file dialog: type the file name and press its Open button.
                                        Dim boxes = d.Form.Controls.OfType(Of ComboBox)()
                                        ' The editable combo box is the file-name box. The button
                                        ' is found by its text "Open", so this step depends on an
                                        ' English dialog.
                                        boxes.First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                        d.Form.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                                    End Sub)
                     TestEnv.ExpectMessage(msgs, DialogResult.Yes)
                     TestEnv.ExpectMessage(msgs)
                     f.ImportarSkusToolStripButton.PerformClick()
                 End Sub)
        Assert.Equal(2, msgs.Count)
        Assert.Contains("Total: 2 UPCs / SKUs", msgs(0))
        Assert.Equal("Este proceso automático realizó:" & vbCr & "1  altas  y  1  modificaciones", msgs(1))
        Dim nuevo = TestEnv.Table("BDOpe", "SELECT OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pve, OpeIns_Iva FROM OpeIns WHERE OpeIns_Upc = @p0", upcs(0))
        Assert.Equal(1, nuevo.Rows.Count)
        Dim cve = nuevo.Rows(0)(0).ToString()
        ' Keys made by the import start with "0", unlike the keys typed in the other tests.
        Assert.StartsWith("0", cve)
        Assert.Equal("GALLETA DE PRUEBA", nuevo.Rows(0)(1).ToString())
        ' PZA comes from the import itself, since the file has no unit column.
        Assert.Equal("PZA", nuevo.Rows(0)(2).ToString())
        Assert.Equal(12.5D, CDec(nuevo.Rows(0)(3)))
        Assert.Equal("1", nuevo.Rows(0)(4).ToString())
        Assert.Equal(100, Rows("OpeIfi", cve))
        ' The update is checked in OpeIns_Pre, while the new row's price is read from OpeIns_Pve.
        Dim viejo = TestEnv.Table("BDOpe", "SELECT OpeIns_Des, OpeIns_Pre FROM OpeIns WHERE OpeIns_Upc = @p0", upcs(1))
        Assert.Equal(1, viejo.Rows.Count)
        Assert.Equal("REFRESCO NUEVO", viejo.Rows(0)(0).ToString())   ' no long name: the short one
        Assert.Equal(8D, CDec(viejo.Rows(0)(1)))
        Assert.False(IO.File.Exists(file))                            ' the imported file is deleted
    End Sub
End Class
