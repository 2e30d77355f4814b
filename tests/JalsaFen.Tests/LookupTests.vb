''' <summary>
''' The lookup dialogs: each is opened as its callers open it (globals set, then
''' ShowDialog), a row is picked through the dialog's own search box and an Enter pressed on its
''' grid, and the key it hands back in its Module1 global is checked.
''' </summary>
Public Class LookupTests

    ''' <summary>Opens the dialog; while it is shown, types the search text (if any), makes row
    ''' <paramref name="row"/> current and presses the key on the grid (Keys.None: double-clicks it).
    ''' Returns the rows the grid showed.</summary>
    Private Function Pick(frm As Form, buscar As String, Optional row As Integer = 0, Optional key As Keys = Keys.Enter) As Integer
        ' Starts at -1 so that, if the queued handler never runs, the count assertions in the
        ' tests fail instead of passing by chance.
        Dim shown As Integer = -1
        ' The handler is queued before ShowDialog is called because ShowDialog blocks until the
        ' dialog closes. The handler then does all the typing and key pressing while the dialog is
        ' on screen.
        TestEnv.Expect(Sub(d)
                           ' Setting Text is expected to refilter the grid at once, before the row
                           ' count is read on the next lines. When buscar is Nothing the box is
                           ' left as the dialog opened it.
                           If buscar IsNot Nothing Then CType(d.Form.Controls.Find("txtNombre", True)(0), TextBox).Text = buscar
                           ' Every lookup dialog must keep its grid inside a control named
                           ' GroupBox1. If no DataGrid is there, First throws and the test fails.
                           Dim grd = d.Form.Controls("GroupBox1").Controls.OfType(Of DataGrid)().First()
                           ' The count is read from the DataView behind the grid, so it reflects
                           ' whatever filter the search text left. This is the value Pick returns.
                           shown = CType(grd.DataSource, DataView).Count
                           ' Only done when the view has rows, because an empty grid has no row
                           ' that can be made current.
                           If shown > 0 Then grd.CurrentRowIndex = row
                           If key = Keys.None Then
                               ' The handler is found by name (grid name plus "_DoubleClick") and
                               ' called directly, so the dialog's handler must follow that naming.
                               TestEnv.CallPrivate(d.Form, grd.Name & "_DoubleClick", grd, EventArgs.Empty)
                           Else
                               ' Enter picks the current row; Escape is used by the tests to leave
                               ' without a pick.
                               Press(grd, key)
                           End If
                       End Sub)
        frm.ShowDialog()
        ' Shows the key or double-click closed the dialog itself rather than the test harness
        ' closing it.
        Assert.False(frm.Visible)
        Return shown
    End Function

    ''' <summary>Hands the key to the control as the message loop does with a key press.</summary>
    Private Sub Press(c As Control, key As Keys)
        ' The key travels in wParam and lParam is zero. The control handle is taken, so the
        ' control is created if it was not already.
        Dim msg = Message.Create(c.Handle, &H100, New IntPtr(key), IntPtr.Zero)
        ' PreProcessMessage gives the control and its form the same first look at the key that the
        ' message loop would, which is where dialog keys such as Enter and Escape are handled.
        c.PreProcessMessage(msg)
    End Sub

    <Fact>
    Public Sub ConsultaInsumos_FiltersByTypeOrUpc_AndHandsKeyAndUpc()
        ' Removes rows left by earlier runs, so each run starts with exactly the three rows
        ' inserted next.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Des LIKE 'LKP6 %'")
        ' All three descriptions start with "LKP6", so the search text alone matches all of them.
        ' Only the filters under test narrow the list, as the assertions below trace.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Upc) VALUES ('196601','LKP6 HARINA','KG',NULL), ('396601','LKP6 HARINA FINA','KG',NULL), ('096601','LKP6 REFRESCO','PZA','7509966010001')")
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       ' AltaInsMp's consult with type 3 typed: only type-3 items are listed.
                       modTip = 3 : modTipIns = 0
                       ' "LKP6" matches three rows; with modTip 3 only 396601 remains, so the
                       ' count is 1 and that key is handed back.
                       Assert.Equal(1, Pick(New frmAnr_ConsultaInsumos, "LKP6"))
                       Assert.Equal("396601", modClaveIns)
                       ' AltaInsMpCto (materia prima) lists type 1 whatever modTip holds.
                       modTipIns = 1
                       ' Same search, but now 196601 is the single row left, even though modTip is
                       ' still 3.
                       Assert.Equal(1, Pick(New frmAnr_ConsultaInsumos, "LKP6"))
                       Assert.Equal("196601", modClaveIns)
                       ' The catalogue (modTip 4) lists every type.
                       modTip = 4 : modTipIns = 0
                       ' With every type listed, all three "LKP6" rows show. The Escape pick that
                       ' follows relies on this: it differs only by the literal "100%" and shows 0
                       ' rows.
                       Assert.Equal(3, Pick(New frmAnr_ConsultaInsumos, "LKP6"))
                       ' A % typed in the box is a character, not a wildcard.
                       Assert.Equal(0, Pick(New frmAnr_ConsultaInsumos, "LKP6 100% HARINA", 0, Keys.Escape))
                       ' UPC lookup (modTip 0): the box searches the UPC, the UPC is handed on too.
                       modTip = 0
                       ' "99660100" lies in the middle of the UPC 7509966010001, so the UPC search
                       ' matches anywhere in the code, not only at its start.
                       Assert.Equal(1, Pick(New frmAnr_ConsultaInsumos, "99660100"))
                       Assert.Equal("096601", modClaveIns)
                       Assert.Equal("7509966010001", modClaveUpc)
                   End Sub)
        ' Checked after Ui returns, so anything TestEnv recorded while these dialogs ran fails
        ' this test.
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    <Fact>
    Public Sub Escape_LeavesTheKeyEmpty()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeGpo WHERE OpeGpo_Clave = 'L66'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES ('L66','LKP6 GRUPO')")
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       ' A key is set beforehand so that the assertion proves Escape clears an
                       ' earlier value rather than finding it already empty.
                       modClaveGpo = "L66"
                       Assert.Equal(1, Pick(New frmAnr_ConsultaGrupos, "LKP6 GRUPO", key:=Keys.Escape))
                       Assert.Equal("", modClaveGpo)
                       modTip = 4 : modClaveIns = "100001" : modClaveUpc = "X"
                       ' No search text, so the whole list shows. The count is not checked here;
                       ' only the cleared globals matter.
                       Pick(New frmAnr_ConsultaInsumos, Nothing, key:=Keys.Escape)
                       Assert.Equal("", modClaveIns)
                       Assert.Equal("", modClaveUpc)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ConsultaGrupos_HandsTheGroup()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeGpo WHERE OpeGpo_Desc LIKE 'LKP6 %'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES ('L67','LKP6 POSTRES'), ('L68','LKP6 SOPAS')")
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       ' Both groups match "LKP6"; row 1 is the second shown, and L68 coming back
                       ' means the grid lists POSTRES before SOPAS. Keys.None takes the
                       ' double-click path instead of Enter.
                       Assert.Equal(2, Pick(New frmAnr_ConsultaGrupos, "LKP6", row:=1, key:=Keys.None))
                       Assert.Equal("L68", modClaveGpo)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ConsultaAlmacen_HandsTheWarehouse()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeAlm WHERE OpeAlm_Clave = 'L66'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Des) VALUES ('L66','LKP6 COCINA')")
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       ' A partial description, "LKP6 COC", is enough to find the warehouse.
                       Assert.Equal(1, Pick(New frmAnr_ConsultaAlmacen, "LKP6 COC"))
                       Assert.Equal("L66", modClaveAlm)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ConsultaSelecciones_ListsTheTableOfModAc()
        ' The three tables share the description "LKP6 SEL" but get keys 060, 061 and 062. The key
        ' handed back therefore shows which table modAc made the dialog read.
        For Each t In {"OpeSel", "OpeAci", "OpeAcc"}
            TestEnv.Exec("BDOpe", "DELETE FROM " & t & " WHERE " & t & "_Des = 'LKP6 SEL'")
        Next
        TestEnv.Exec("BDOpe", "INSERT INTO OpeSel VALUES ('060','LKP6 SEL')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeAci VALUES ('061','LKP6 SEL')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeAcc VALUES ('062','LKP6 SEL')")
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       ' AltaInsMpCto keeps one dialog for both policy groups (modAc 1, then 2).
                       Dim frmConSel As New frmAnr_ConsultaSelecciones
                       For Each ac In {0, 1, 2}
                           modAc = ac
                           ' modAc 0 uses a fresh dialog, while 1 and 2 reuse frmConSel. The
                           ' reused dialog must therefore read modAc again each time it is shown,
                           ' not only when it is built.
                           Assert.Equal(1, Pick(If(ac = 0, New frmAnr_ConsultaSelecciones, frmConSel), "LKP6 SEL"))
                           Assert.Equal("06" & ac, modClaveSel)
                       Next
                   End Sub)
    End Sub

    <Fact>
    Public Sub ConsultarIvas_HandsTheVatTable()
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       ' No search text and row 1 (the second of the three tables), whose key is
                       ' "1".
                       Assert.Equal(3, Pick(New frmAnr_ConsultarIvas, Nothing, 1))   ' the tables seeded by db/BDOpe.sql
                       Assert.Equal("1", modClaveIva)
                   End Sub)
    End Sub

    <Fact>
    Public Sub CatCtaDesMay_HandsTheAccountWithItsLevels()
        TestEnv.Exec("BDCnt", "DELETE FROM CntCat WHERE CntCat_Clave LIKE '9966%'")
        ' The inserts give values by position, so they rely on CntCat's column order. The three
        ' keys are one account at three levels separated by spaces.
        TestEnv.Exec("BDCnt", "INSERT INTO CntCat VALUES ('9966','LKP6 MAYOR'), ('9966 0001','LKP6 SUB'), ('9966 0001 0002','LKP6 DETALLE')")
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       ' Only the third level's description matches "LKP6 DET", and its full key,
                       ' levels included, is handed back.
                       Assert.Equal(1, Pick(New frmAnr_CatCtaDesMay, "LKP6 DET"))
                       Assert.Equal("9966 0001 0002", modClaveCnt)
                   End Sub)
    End Sub

    <Fact>
    Public Sub SatCatalogues_HandKeyAndDescription()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeCatSat WHERE OpeCatSat_Cve = '99660001'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeCatSat VALUES ('99660001','LKP6 Pan dulce')")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeUniSat WHERE OpeUniSat_Cve = 'L6K'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeUniSat VALUES ('L6K','LKP6 Kilogramo')")
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       ' A key prefix finds the product; both SAT dialogs hand key and description
                       ' through the same mClave and mClaveDes.
                       Assert.Equal(1, Pick(New frmAnr_ConsultarCatProdSat, "9966000"))
                       Assert.Equal({"99660001", "LKP6 Pan dulce"}, {mClave, mClaveDes})
                       ' Lowercase "kilogramo" still finds "LKP6 Kilogramo", so this search does
                       ' not depend on case.
                       Assert.Equal(1, Pick(New frmAnr_ConsultarCatUnidSat, "kilogramo"))
                       Assert.Equal({"L6K", "LKP6 Kilogramo"}, {mClave, mClaveDes})
                   End Sub)
    End Sub

    <Fact>
    Public Sub MaxImg_ShowsThePictureWithItsName()
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       modImagen = New Bitmap(20, 10)
                       modstrImagen = "pan.jpg"
                       Dim f As New frmAnr_MaxImg
                       Dim caption As String = Nothing, img As Image = Nothing
                       TestEnv.Expect(Sub(d)
                                          caption = d.Form.Text
                                          ' picImg is read through the form variable f, since
                                          ' d.Form is only used for the caption.
                                          img = f.picImg.Image
                                          ' Escape pressed on the picture box, not on the form,
                                          ' must close the dialog.
                                          Press(f.picImg, Keys.Escape)
                                      End Sub)
                       f.ShowDialog()
                       Assert.False(f.Visible)
                       Assert.Equal("pan.jpg", caption)
                       ' Same object, not an equal copy: the dialog shows the very Image held in
                       ' modImagen.
                       Assert.Same(modImagen, img)
                   End Sub)
    End Sub
End Class
