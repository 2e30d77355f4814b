Imports System.Data

''' <summary>
''' The catalogue forms (warehouses, groups, selections, locations), the selection assignment,
''' the security log forms and this PC's location, run behind the licence check.
''' </summary>
Public Class CatalogTests
    ''' <summary>
    ''' The text each catalogue form's error provider shows on a required box that was left empty.
    ''' The empty-description test expects it on all four forms.
    ''' </summary>
    Private Const Requerido As String = "Este campo requiere información"

    ''' <summary>
    ''' Returns the highest log counter, or 0 when the log is empty. A test takes it as a mark
    ''' before acting, so LogSince later reads only the rows with a higher counter and ignores
    ''' entries left by earlier runs.
    ''' </summary>
    Private Shared Function LastLog() As Integer
        Return CInt(TestEnv.Scalar("BDSeg", "SELECT COALESCE(MAX(SegSeguridad_Con), 0) FROM SegSeguridad"))
    End Function

    ''' <summary>The log rows written since the mark whose activity holds the text, as "type activity".</summary>
    Private Shared Function LogSince(mark As Integer, text As String) As String()
        ' The text is wrapped in % on both sides, so it matches anywhere in the activity. Rows
        ' come back in counter order, which lets a test assert the order of the alta, modification
        ' and deletion entries, each as type, a space and the activity, e.g. "A Alta: Almacén, 987
        ' ALTA PRUEBA".
        Return TestEnv.Table("BDSeg", "SELECT SegSeguridad_Tipo, SegSeguridad_Actividad FROM SegSeguridad WHERE SegSeguridad_Con > @p0 AND SegSeguridad_Actividad LIKE @p1 ORDER BY SegSeguridad_Con", mark, "%" & text & "%").
            Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString & " " & r(1).ToString).ToArray()
    End Function

    ''' <summary>The stored row of the query joined with "|", or "" when there is none.</summary>
    Private Shared Function Stored(sql As String, key As String) As String
        ' The key goes in as the first query parameter, so every query passed here must refer to
        ' it as @p0.
        Dim t = TestEnv.Table("BDOpe", sql, key)
        ' Only the first row is read, and each value is trimmed so padded fixed-width columns
        ' compare as typed. A missing row gives "", which is how a deletion shows. For example,
        ' the warehouse row reads "ALTA PRUEBA|1150 0001 0001 0000|INVENTARIO PRUEBA".
        Return If(t.Rows.Count = 0, "", String.Join("|", t.Rows(0).ItemArray.Select(Function(v) v.ToString.Trim)))
    End Function

    ''' <summary>
    ''' Through the form's own key box and buttons: registers the key as "ALTA PRUEBA" (fill sets
    ''' any other fields), renames it "CAMBIO PRUEBA", deletes it answering Yes, and returns the
    ''' stored row after each step.
    ''' </summary>
    Private Shared Function Maintain(cve As TextBox, des As TextBox, guardar As ToolStripItem, borrar As ToolStripItem,
                                     key As String, sql As String, Optional fill As Action = Nothing) As String()
        Dim rows As New List(Of String)
        cve.Text = key : des.Text = "ALTA PRUEBA"
        ' fill runs after the key and description are set and before the first save, so any extra
        ' field it sets goes into the alta.
        If fill IsNot Nothing Then fill()
        guardar.PerformClick()
        rows.Add(Stored(sql, key))
        ' The same key with a new description. This second save must update the stored row, and
        ' the second returned value shows whether it did.
        cve.Text = key : des.Text = "CAMBIO PRUEBA"
        guardar.PerformClick()
        rows.Add(Stored(sql, key))
        cve.Text = key
        ' The Yes answer is queued before the click, so the confirmation that the delete raises is
        ' answered and the row can go.
        TestEnv.Expect(Sub(d) d.Answer(DialogResult.Yes))
        borrar.PerformClick()
        ' After the delete Stored must give "", the third value every caller asserts.
        rows.Add(Stored(sql, key))
        Return rows.ToArray()
    End Function

    <Fact>
    Public Sub RegistersModifiesAndDeletesAWarehouse()
        ' Removing key 987 first makes the alta a real insert even if an earlier run left the row
        ' behind.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeAlm WHERE OpeAlm_Clave = '987'")
        ' Taken before the form is used, so LogSince sees only the three entries this test writes.
        Dim mark = LastLog()
        Dim rows As String() = Nothing
        ' The form work runs inside TestEnv.Ui; rows is filled there and asserted after the block
        ' returns.
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim f As New frmAnr_AltaAlmacen
                       f.Show()
                       ' On these forms the delete button is the one named CortarToolStripButton.
                       ' The account fields are set only through fill.
                       rows = Maintain(f.txtCve, f.txtDes, f.GuardarToolStripButton, f.CortarToolStripButton, "987",
                                       "SELECT OpeAlm_Des, OpeAlm_Cta, OpeAlm_NomCta FROM OpeAlm WHERE OpeAlm_Clave = @p0",
                                       Sub()
                                           ' The modification step leaves the account and the
                                           ' account name as they were, so both stored rows keep
                                           ' these values.
                                           f.txtCta.Text = "1150 0001 0001 0000"
                                           f.txtNomCta.Text = "INVENTARIO PRUEBA"
                                       End Sub)
                   End Sub)
        Assert.Equal({"ALTA PRUEBA|1150 0001 0001 0000|INVENTARIO PRUEBA", "CAMBIO PRUEBA|1150 0001 0001 0000|INVENTARIO PRUEBA", ""}, rows)
        ' Each log text shows the key, two spaces and the description. The deletion entry carries
        ' the description in force at that moment, CAMBIO PRUEBA.
        Assert.Equal({"A Alta: Almacén, 987  ALTA PRUEBA", "M Modificación: Almacén, 987  CAMBIO PRUEBA", "B Baja: Almacén, 987  CAMBIO PRUEBA"}, LogSince(mark, "Almacén, 987"))
    End Sub

    <Fact>
    Public Sub RegistersModifiesAndDeletesAGroup()
        ' The group form gets no fill, so only the description column is stored and checked.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '987'")
        Dim mark = LastLog()
        Dim rows As String() = Nothing
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim f As New frmAnr_AltaGrupos
                       f.Show()
                       rows = Maintain(f.txtCve, f.txtDesc, f.GuardarToolStripButton, f.CortarToolStripButton, "987",
                                       "SELECT OpeGpo_Desc FROM OpeGpo WHERE OpeGpo_Clave = @p0")
                   End Sub)
        Assert.Equal({"ALTA PRUEBA", "CAMBIO PRUEBA", ""}, rows)
        Assert.Equal({"A Alta: Grupo, 987  ALTA PRUEBA", "M Modificación: Grupo, 987  CAMBIO PRUEBA", "B Baja: Grupo, 987  CAMBIO PRUEBA"}, LogSince(mark, "Grupo, 987"))
    End Sub

    <Fact>
    Public Sub RegistersModifiesAndDeletesASelection()
        ' Selection keys are three digits, and 097 lies inside the 001-100 range that the form
        ' enforces.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeSel WHERE OpeSel_Clave = '097'")
        Dim mark = LastLog()
        Dim rows As String() = Nothing
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim f As New frmAnr_AltaSel2
                       f.Show()
                       rows = Maintain(f.txtCve, f.txtDesc, f.GuardarToolStripButton, f.CortarToolStripButton, "097",
                                       "SELECT OpeSel_Des FROM OpeSel WHERE OpeSel_Clave = @p0")
                   End Sub)
        Assert.Equal({"ALTA PRUEBA", "CAMBIO PRUEBA", ""}, rows)
        Assert.Equal({"A Alta: Selección, 097  ALTA PRUEBA", "M Modificación: Selección, 097  CAMBIO PRUEBA", "B Baja: Selección, 097  CAMBIO PRUEBA"}, LogSince(mark, "Selección, 097"))
    End Sub

    <Fact>
    Public Sub RegistersModifiesAndDeletesALocation()
        ' Location keys here are one character long, and the column is OpeLoc_Cve rather than a
        ' _Clave column.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeLoc WHERE OpeLoc_Cve = '8'")
        Dim mark = LastLog()
        Dim rows As String() = Nothing
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim f As New frmAnr_AltLoc
                       f.Show()
                       rows = Maintain(f.txtCve, f.txtDesc, f.GuardarToolStripButton, f.CortarToolStripButton, "8",
                                       "SELECT OpeLoc_Des FROM OpeLoc WHERE OpeLoc_Cve = @p0")
                   End Sub)
        Assert.Equal({"ALTA PRUEBA", "CAMBIO PRUEBA", ""}, rows)
        Assert.Equal({"A Alta: Localización, 8  ALTA PRUEBA", "M Modificación: Localización, 8  CAMBIO PRUEBA", "B Baja: Localización, 8  CAMBIO PRUEBA"}, LogSince(mark, "Localización, 8"))
    End Sub

    <Fact>
    Public Sub CatalogueFormsRefuseAnEmptyDescriptionAndASelectionKeyOutOfRange()
        ' Each key is removed first, so the closing check can prove that the refused saves wrote
        ' nothing.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeAlm WHERE OpeAlm_Clave = '985'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '985'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeSel WHERE OpeSel_Clave = '095'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeLoc WHERE OpeLoc_Cve = '9'")
        Dim errors As New List(Of String)
        Dim selKey As String = Nothing, selCanSave As Boolean
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim alm As New frmAnr_AltaAlmacen : alm.Show()
                       ' Save is clicked with only the key typed, which leaves the description
                       ' empty.
                       alm.txtCve.Text = "985" : alm.GuardarToolStripButton.PerformClick()
                       errors.Add(alm.ErrorProv.GetError(alm.txtDes))
                       Dim gpo As New frmAnr_AltaGrupos : gpo.Show()
                       ' The description begins with a blank, and the expected error shows the
                       ' form refuses it just like an empty one.
                       gpo.txtCve.Text = "985" : gpo.txtDesc.Text = " GRUPO" : gpo.GuardarToolStripButton.PerformClick()
                       errors.Add(gpo.ErrorProv.GetError(gpo.txtDesc))
                       Dim sel As New frmAnr_AltaSel2 : sel.Show()
                       sel.txtCve.Text = "095" : sel.GuardarToolStripButton.PerformClick()
                       errors.Add(sel.ErrorProv.GetError(sel.txtDesc))
                       Dim loc As New frmAnr_AltLoc : loc.Show()
                       loc.txtCve.Text = "9" : loc.GuardarToolStripButton.PerformClick()
                       errors.Add(loc.ErrorProv.GetError(loc.txtDesc))
                       ' A selection key is its place in the 100 flags of OpeIns_Sel.
                       Dim sel0 As New frmAnr_AltaSel2 : sel0.Show()
                       ' Only the key is typed and Save is never clicked. The error and the
                       ' disabled Save button must therefore come from entering the key alone: 000
                       ' is below the lowest flag, 001.
                       sel0.txtCve.Text = "000"
                       selKey = sel0.ErrorProv.GetError(sel0.txtCve)
                       selCanSave = sel0.GuardarToolStripButton.Enabled
                   End Sub)
        ' One error per form, in the order warehouse, group, selection, location.
        Assert.Equal({Requerido, Requerido, Requerido, Requerido}, errors)
        Assert.Equal("Valor inválido.  Permitido sólo de 001-100", selKey)
        Assert.False(selCanSave)
        ' The four Stored results are joined. Any row found under a refused key would make the
        ' joined text non-empty.
        Assert.Equal("", Stored("SELECT OpeAlm_Clave FROM OpeAlm WHERE OpeAlm_Clave = @p0", "985") &
                         Stored("SELECT OpeGpo_Clave FROM OpeGpo WHERE OpeGpo_Clave = @p0", "985") &
                         Stored("SELECT OpeSel_Clave FROM OpeSel WHERE OpeSel_Clave = @p0", "095") &
                         Stored("SELECT OpeLoc_Cve FROM OpeLoc WHERE OpeLoc_Cve = @p0", "9"))
    End Sub

    <Fact>
    Public Sub CatalogueFormsRefuseToDeleteRowsInUse()
        ' A document of warehouse 984, and an item of group 984 with selection 094 assigned.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeAlm WHERE OpeAlm_Clave = '984'")
        ' The warehouse gets empty account fields, because only its use by a document matters
        ' here.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeAlm VALUES ('984', 'ALMACEN USADO', '', '')")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeDoc WHERE OpeDoc_Cve = 'PRUEBA984'")
        ' The document names 984 as its OpeDoc_Ald warehouse, which is enough for the warehouse
        ' form to find a document registered against it.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeDoc (OpeDoc_Cve, OpeDoc_Tip, OpeDoc_Alo, OpeDoc_Ald) VALUES ('PRUEBA984', 'M', '001', '984')")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '984'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES ('984', 'GRUPO USADO')")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeSel WHERE OpeSel_Clave = '094'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeSel VALUES ('094', 'SELECCION USADA')")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve = '499984'")
        ' 93 zeros, then a 1, then 6 zeros make 100 flags with the 1 at position 94. This marks
        ' selection 094 as assigned to item 499984.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Gpo, OpeIns_Sel) VALUES ('499984', 'INSUMO USADO', '984', @p0)",
                     New String("0"c, 93) & "1" & New String("0"c, 6))
        Dim msgs As New List(Of String)
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim alm As New frmAnr_AltaAlmacen : alm.Show()
                       alm.txtCve.Text = "984"
                       ' Each message is captured just before its delete click, with no Yes given.
                       ' Each form must refuse with a message rather than ask for confirmation.
                       TestEnv.ExpectMessage(msgs) : alm.CortarToolStripButton.PerformClick()
                       Dim gpo As New frmAnr_AltaGrupos : gpo.Show()
                       gpo.txtCve.Text = "984"
                       TestEnv.ExpectMessage(msgs) : gpo.CortarToolStripButton.PerformClick()
                       Dim sel As New frmAnr_AltaSel2 : sel.Show()
                       sel.txtCve.Text = "094"
                       TestEnv.ExpectMessage(msgs) : sel.CortarToolStripButton.PerformClick()
                   End Sub)
        ' Each message joins its three lines with vbCr and ends in a blank after the last
        ' sentence.
        Assert.Equal({"No se permite la baja de este almacén" & vbCr & "984  ALMACEN USADO" & vbCr & "Ya que tiene documentos registrados. ",
                      "No se permite la baja de este grupo" & vbCr & "984  GRUPO USADO" & vbCr & "Ya que está asignado a un insumo. ",
                      "No se permite la baja de esta selección" & vbCr & "094  SELECCION USADA" & vbCr & "Ya que está asignada a un insumo. "}, msgs)
        ' All three rows must still be stored after the refused deletions.
        Assert.Equal("984|984|094", Stored("SELECT OpeAlm_Clave FROM OpeAlm WHERE OpeAlm_Clave = @p0", "984") & "|" &
                                    Stored("SELECT OpeGpo_Clave FROM OpeGpo WHERE OpeGpo_Clave = @p0", "984") & "|" &
                                    Stored("SELECT OpeSel_Clave FROM OpeSel WHERE OpeSel_Clave = @p0", "094"))
    End Sub

    <Fact>
    Public Sub AssignsSelectionsToAnItem()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeSel WHERE OpeSel_Clave IN ('091', '092')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeSel VALUES ('091', 'SELECCION 91'), ('092', 'SELECCION 92')")
        ' Item 499991 is recreated each run, so its flags start from the known value below.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve = '499991'")
        ' Selection 092 is assigned already; 091 is not.
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Sel) VALUES ('499991', 'INSUMO PRUEBA', @p0)",
                     New String("0"c, 91) & "1" & New String("0"c, 8))
        ' The mark comes after the setup inserts, so only the assignment form's own entry is
        ' counted.
        Dim mark = LastLog()
        Dim shown As String = Nothing
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       ' As frmAnr_AltaInsMp's btnSel: type & code, and the description.
                       modIns = "4" + "99991"
                       modDes = "INSUMO PRUEBA"
                       ' modVecSel starts as 100 zeros. After the save the test expects it to hold
                       ' exactly the flags that were stored.
                       modVecSel = New String("0"c, 100)
                       Dim f As New frmAnr_AsignarSel
                       f.Show()
                       ' The grid is bound to a DataView, whose aCve and aAsi columns hold the
                       ' selection key and its assigned mark.
                       Dim dv = DirectCast(f.grdSel.DataSource, DataView)
                       For i = 0 To dv.Count - 1
                           Dim cve = dv(i)("aCve").ToString
                           ' Only the two test selections are touched, so every other flag keeps
                           ' its stored value.
                           If cve = "091" OrElse cve = "092" Then
                               ' aAsi is read before the toggle, so it records the loaded state:
                               ' blank for 091 and Sí for 092.
                               shown &= cve & dv(i)("aAsi").ToString & " "
                               f.grdSel.CurrentRowIndex = i
                               ' The row is made current first, because the private double-click
                               ' handler acts on the current row. Each call flips that selection's
                               ' flag.
                               TestEnv.CallPrivate(f, "grdSel_DoubleClick", f.grdSel, EventArgs.Empty)
                           End If
                       Next
                       ' Saving writes the whole flag string back to OpeIns_Sel.
                       f.GuardarToolStripButton.PerformClick()
                   End Sub)
        Dim flags = CStr(TestEnv.Scalar("BDOpe", "SELECT OpeIns_Sel FROM OpeIns WHERE OpeIns_Cve = '499991'"))
        Assert.Equal("091 092Sí ", shown)
        ' Position 91 is now 1 and position 92 is now 0: 90 zeros, "10", then 8 zeros, still 100
        ' characters.
        Assert.Equal(New String("0"c, 90) & "10" & New String("0"c, 8), flags)
        Assert.Equal(flags, modVecSel)
        ' A single modification entry is written for the whole save, not one per toggled
        ' selection.
        Assert.Equal({"M Modificación: Selecciones del insumo, 499991  INSUMO PRUEBA"}, LogSince(mark, "insumo, 499991"))
    End Sub

    <Fact>
    Public Sub AssigningSelectionsRefusesAnItemNotRegistered()
        ' Item 499990 is removed, so the form finds no such item when it opens.
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve = '499990'")
        Dim msgs As New List(Of String)
        Dim canSave As Boolean
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       modIns = 499990 : modDes = "INSUMO NUEVO"
                       Dim f As New frmAnr_AsignarSel
                       ' The form checks the item while it opens, so the capture is queued before
                       ' Show and not before a button click.
                       TestEnv.ExpectMessage(msgs)
                       f.Show()
                       canSave = f.GuardarToolStripButton.Enabled
                   End Sub)
        ' The missing-item message has two lines joined by vbCr, and Save stays disabled.
        Assert.Equal({"No existe el insumo 499990" & vbCr & "Guarde el insumo antes de asignarle selecciones."}, msgs)
        Assert.False(canSave)
    End Sub

    Private Shared Sub AddLog(user As String, fecha As Date, activity As String)
        ' Log rows are written straight into SegSeguridad with type A and user name PRUEBA. This
        ' lets each test pick the exact timestamps that the date range must include or exclude.
        TestEnv.Exec("BDSeg", "INSERT INTO SegSeguridad (SegSeguridad_NumeroUsuario, SegSeguridad_NombreUsuario, SegSeguridad_Tipo, SegSeguridad_Actividad, SegSeguridad_Fecha) VALUES (@p0, 'PRUEBA', 'A', @p1, @p2)",
                     user, activity, fecha)
    End Sub

    <Fact>
    Public Sub ListsTheSecurityLogByDatesAndUser()
        ' Clears both test users so the lists contain only the rows added below.
        TestEnv.Exec("BDSeg", "DELETE FROM SegSeguridad WHERE SegSeguridad_NumeroUsuario IN ('9971', '9972')")
        ' Visual Basic date literals are month/day/year, so these dates are 10 and 31 March 2001.
        AddLog("9971", #3/10/2001 10:00:00 AM#, "Prueba consulta 1")
        ' 11 PM on the last day of the range is still listed, so the end date covers its whole
        ' day.
        AddLog("9971", #3/31/2001 11:00:00 PM#, "Prueba consulta 2")
        ' 1 April falls just past the range and must not appear.
        AddLog("9971", #4/1/2001#, "Prueba consulta fuera")
        ' A second user inside the range, listed only when the user box is empty.
        AddLog("9972", #3/15/2001#, "Prueba otro usuario")
        Dim one As String() = Nothing, all As String() = Nothing
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim f As New frmAnr_ConsultarSeguridad
                       f.Show()
                       f.dtpFec1.Value = #3/1/2001#
                       f.dtpFec2.Value = #3/31/2001#
                       f.txtUsu.Text = "9971"
                       ' The first query filters by user 9971 as well as by the dates.
                       f.ConsultarToolStripButton.PerformClick()
                       one = DirectCast(f.grdSeg.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("aAct").ToString).ToArray()
                       ' An empty user box lists every user's rows in the range.
                       f.txtUsu.Text = ""
                       f.ConsultarToolStripButton.PerformClick()
                       all = DirectCast(f.grdSeg.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("aUsu").ToString & " " & r("aAct").ToString).ToArray()
                   End Sub)
        Assert.Equal({"Prueba consulta 1", "Prueba consulta 2"}, one)
        ' The unfiltered list is in date order, 10, 15 and 31 March, so the other user's row falls
        ' between the two of 9971.
        Assert.Equal({"9971 Prueba consulta 1", "9972 Prueba otro usuario", "9971 Prueba consulta 2"}, all)
    End Sub

    <Fact>
    Public Sub DeletesTheSecurityLogOfARange()
        TestEnv.Exec("BDSeg", "DELETE FROM SegSeguridad WHERE SegSeguridad_NumeroUsuario = '9973'")
        AddLog("9973", #5/1/1999 8:00:00 AM#, "Prueba borrar 1")
        ' 10 PM on 31 May is inside the range and is deleted. The row of 1 June is kept.
        AddLog("9973", #5/31/1999 10:00:00 PM#, "Prueba borrar 2")
        AddLog("9973", #6/1/1999#, "Prueba borrar queda")
        ' The mark is taken after the test rows are added, so only the form's own entry is
        ' counted.
        Dim mark = LastLog()
        Dim msgs As New List(Of String)
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim f As New frmAnr_BorrarSeguridad
                       f.Show()
                       f.dtpFec1.Value = #5/1/1999#
                       f.dtpFec2.Value = #5/31/1999#
                       ' The confirmation is answered Yes, and its text shows the dates as
                       ' day/month/year.
                       TestEnv.ExpectMessage(msgs, DialogResult.Yes)
                       f.BorrarToolStripButton.PerformClick()
                   End Sub)
        Assert.Equal({"Desea borrar los registros de seguridad del 01/05/1999 al 31/05/1999?"}, msgs)
        Assert.Equal({"Prueba borrar queda"}, TestEnv.Table("BDSeg", "SELECT SegSeguridad_Actividad FROM SegSeguridad WHERE SegSeguridad_NumeroUsuario = '9973'").
                         Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray())
        ' The deletion is itself logged as a B entry that names the range.
        Assert.Equal({"B Baja: Registros de seguridad del 01/05/1999 al 31/05/1999"}, LogSince(mark, "seguridad del 01/05/1999"))
    End Sub

    <Fact>
    Public Sub SecurityLogFormsRefuseAStartAfterTheEnd()
        TestEnv.Exec("BDSeg", "DELETE FROM SegSeguridad WHERE SegSeguridad_NumeroUsuario = '9974'")
        ' A row dated inside the reversed range, so a deletion would show in the final count.
        AddLog("9974", #7/10/1998#, "Prueba no se borra")
        Dim msgs As New List(Of String)
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim con As New frmAnr_ConsultarSeguridad : con.Show()
                       ' The start is 31 July and the end is 1 July, so the start comes after the
                       ' end.
                       con.dtpFec1.Value = #7/31/1998# : con.dtpFec2.Value = #7/1/1998#
                       TestEnv.ExpectMessage(msgs) : con.ConsultarToolStripButton.PerformClick()
                       Dim bor As New frmAnr_BorrarSeguridad : bor.Show()
                       bor.dtpFec1.Value = #7/31/1998# : bor.dtpFec2.Value = #7/1/1998#
                       TestEnv.ExpectMessage(msgs) : bor.BorrarToolStripButton.PerformClick()
                   End Sub)
        Assert.Equal({"La fecha inicial es mayor que la fecha final", "La fecha inicial es mayor que la fecha final"}, msgs)
        ' The row is still there, so the delete form did nothing after its refusal.
        Assert.Equal(1, CInt(TestEnv.Scalar("BDSeg", "SELECT COUNT(*) FROM SegSeguridad WHERE SegSeguridad_NumeroUsuario = '9974'")))
    End Sub

    <Fact>
    Public Sub SetsThisPcsLocationForPreparation()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeLoc WHERE OpeLoc_Cve = '7'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeLoc VALUES ('7', 'LINEA SIETE')")
        ' This PC's location is kept in a text file outside the databases, so its content is saved
        ' first and restored in Finally.
        Const file As String = "C:\SierraDocs\LocPdr.txt"
        ' Nothing marks a file that did not exist, and Finally then deletes it instead of
        ' rewriting it.
        Dim before = If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
        Dim shown As String = Nothing, prep As String = Nothing
        Try
            TestEnv.Ui(Sub()
                           ' SignIn returns the menu form whose item opens the location dialog.
                           Dim menu = TestEnv.SignIn()
                           ' This handler runs when the location dialog opens. It presses the
                           ' button for location 7, reads the label, and closes the dialog with
                           ' OK.
                           TestEnv.Expect(Sub(d)
                                              Dim f = DirectCast(d.Form, frmAnr_AsigLoc)
                                              f.btnLoc7.PerformClick()
                                              shown = f.lblLoc.Text
                                              d.Answer(DialogResult.OK)
                                          End Sub)
                           menu.AsignarLocalizacionToolStripMenuItem.PerformClick()
                           ' Preparation reads the location from the same file.
                           Dim p As New frmAnr_PrepRen
                           ' The preparation form reads the location while it opens, so its label
                           ' already shows location 7.
                           p.Show()
                           prep = p.lblLoc.Text
                       End Sub)
            ' Inside Try, so the file is restored even if this assertion fails.
            Assert.Equal("7", IO.File.ReadAllText(file).Trim())
        Finally
            If before Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllText(file, before)
        End Try
        ' The label shows the key, two spaces and the description of OpeLoc row 7.
        Assert.Equal("7  LINEA SIETE", shown)
        Assert.Equal("7  LINEA SIETE", prep)
    End Sub
End Class
