Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>Each report family, run from its caller: the report form gets the caller's rows and parameter values.</summary>
Public Class ReportTests
    Private rpt As ReportDocument

    ''' <summary>Queues the answer to the report dialog: keeps the report its viewer shows and closes it.</summary>
    Private Sub ExpectReport()
        TestEnv.Expect(Sub(d)
                           rpt = CType(CType(d.Form, frmAnr_ImpReportes).crvReporte.ReportSource, ReportDocument)
                           d.Answer(DialogResult.OK)
                       End Sub)
    End Sub

    Private Function Column(name As String) As List(Of String)
        Dim values As New List(Of String)
        For Each row As DataRowView In CType(rpt.DataSource, DataView)
            values.Add(Convert.ToString(row(name)).Trim())
        Next
        Return values
    End Function

    <Fact>
    Public Sub IepsList()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIesp WHERE OpeIesp_Cve IN ('Q1','Q2')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIesp VALUES ('Q1', 8), ('Q2', 26.5)")
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       Dim f As New frmAnr_ConsultarIeps
                       f.Show()
                       ExpectReport()
                       f.ImprimirToolStripButton.PerformClick()
                   End Sub)
        Assert.IsType(Of cyrIesp)(rpt)
        Assert.Contains("Q1", Column("aCve"))
        Assert.Contains("Q2", Column("aCve"))
        Assert.Equal("EMPRESA DE PRUEBA", rpt.ParameterValue("NombreEmpresa"))
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    ''' <summary>An item 981101 and two yields Q8100001/Q8100002 of it, dated today.</summary>
    Private Sub InsertYields()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeRen WHERE OpeRen_Fol LIKE 'Q81%'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve = '981101'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco) VALUES ('981101', 'POLLO REPORTE', 'KG')")
        For Each fol In {"Q8100001", "Q8100002"}
            TestEnv.Exec("BDOpe", "INSERT INTO OpeRen VALUES (@p0, @p1, '981101', 'POLLO REPORTE', 'KG', 10, 50, 8, 'KG', 62.5, 2, 20, '001', '002', '3')", fol, Today)
        Next
    End Sub

    <Fact>
    Public Sub YieldList()
        InsertYields()
        TestEnv.Ui(Sub()
                       TestEnv.SignIn()
                       modStaRep = 1 : modBan = 0
                       Dim f As New frmAnr_ConsultarRendimientos
                       f.Show()
                       f.txtFol.Text = "Q81"
                       ExpectReport()
                       f.ImprimirToolStripButton.PerformClick()
                   End Sub)
        Assert.IsType(Of cyrRendimientos)(rpt)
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
                       f.txtTipIns.Text = "9"
                       f.txtIns.Text = "81101"
                       ExpectReport()
                       f.GraficaToolStripButton1.PerformClick()
                   End Sub)
        Assert.IsType(Of cyrGrafRend)(rpt)
        Assert.Equal({"Q8100001", "Q8100002"}, Column("aFol"))
        Assert.Equal("981101 POLLO REPORTE", rpt.ParameterValue("Insumo"))
        Assert.StartsWith("Del ", CStr(rpt.ParameterValue("Filtros")))
        Assert.Empty(TestEnv.Unexpected)
    End Sub

    <Fact>
    Public Sub GroupListsAndCountSheet()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeStk WHERE OpeStk_Gpo = '981'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '981'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeAlm WHERE OpeAlm_Clave = '981'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIns WHERE OpeIns_Cve IN ('981101', '981102')")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIfi WHERE OpeIfi_Cve = '981981102'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Fco) VALUES ('981101', 'POLLO REPORTE', 'KG', 1), ('981102', 'SAL REPORTE', 'KG', 4)")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeGpo VALUES ('981', 'GRUPO REPORTE Q81', '981101', 1)")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeStk (OpeStk_Gpo, OpeStk_Ins, OpeStk_Max, OpeStk_Pes) VALUES ('981', '981101', 2, 0.5), ('981', '981102', 1, 0.1)")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeAlm VALUES ('981', 'ALMACEN REPORTE', '', '')")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIfi (OpeIfi_Cve, OpeIfi_00, OpeIfi_Alm, OpeIfi_Ins) VALUES ('981981102', 12.25, '981', '981102')")
        Dim sheet As ReportDocument = Nothing, group As ReportDocument = Nothing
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
                       sheet = rpt
                       ' The grouping list of StockInv, twice on the same report form: one group, then all.
                       Dim s As New frmAnr_StockInv
                       s.Show()
                       s.txtGpo.Text = "981"
                       ExpectReport()
                       s.ImprimirToolStripButton.PerformClick()
                       group = rpt
                       s.NuevoToolStripButton.PerformClick()
                       ExpectReport()
                       s.ImprimirToolStripButton.PerformClick()
                   End Sub)
        Assert.IsType(Of cyrHojaInv)(sheet)
        Assert.Equal("981 ALMACEN REPORTE", sheet.ParameterValue("Almacen"))
        Dim row = CType(sheet.DataSource, DataView)(1)
        Assert.Equal({"981102", "12", "1"}, {row("aIns").ToString().Trim(), CInt(row("aEnt")).ToString(), CInt(row("aSue")).ToString()})
        Assert.IsType(Of cyrGruposIns)(group)
        rpt = group
        Assert.Equal({"981101", "981102"}, Column("aIns"))
        Assert.NotSame(group, rpt)
        Assert.Contains("GRUPO REPORTE Q81", Column("aDgp"))
        Assert.True(Column("aDgp").Count > 2)
        Assert.Empty(TestEnv.Unexpected)
    End Sub
End Class
