Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' The statement forms the jobs send through SqlClient, run against the schema of db/ through the
''' SQL Server stand-in, one test per rule they rest on.
''' </summary>
Public Class SqlServerTests
    Private Shared Function Open(db As String) As SqlConnection
        Dim cnn As New SqlConnection(TestEnv.Cnn(db))
        cnn.Open()
        Return cnn
    End Function

    <Fact>
    Public Sub ParametersReachTheirColumnsAndReadsGoByPosition()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIesp WHERE OpeIesp_Cve = 'Z9'")
        TestEnv.Exec("BDOpe", "DELETE FROM OpeRen WHERE OpeRen_Fol = 'SQL00001'")
        Using cnn = Open("BDOpe")
            ' a decimal sent as a string into a numeric column, as frmAnr_AltIesp does
            Dim cmd As New SqlCommand("INSERT INTO OpeIesp VALUES (@Cve,@Por)", cnn)
            cmd.Parameters.Add(New SqlParameter("@Cve", "Z9"))
            cmd.Parameters.Add(New SqlParameter("@Por", "12.5"))
            Assert.Equal(1, cmd.ExecuteNonQuery())
            cmd = New SqlCommand("INSERT INTO OpeRen (OpeRen_Fol, OpeRen_Fec, OpeRen_Cant) VALUES (@Fol, @Fec, @Can)", cnn)
            cmd.Parameters.AddWithValue("@Fol", "SQL00001")
            cmd.Parameters.AddWithValue("@Fec", New Date(2026, 3, 4))
            cmd.Parameters.AddWithValue("@Can", 2.5D)
            cmd.ExecuteNonQuery()
            Dim dar = New SqlCommand("SELECT * FROM OpeIesp WHERE OpeIesp_Cve = 'Z9'", cnn).ExecuteReader()
            Assert.True(dar.Read())
            Assert.Equal("Z9", dar.GetString(0))
            Assert.Equal(12.5D, dar.GetDecimal(1))
            dar.Close()
            dar = New SqlCommand("SELECT * FROM OpeRen WHERE OpeRen_Fol = 'SQL00001'", cnn).ExecuteReader()
            Assert.True(dar.Read())
            Assert.Equal(New Date(2026, 3, 4), dar.GetDateTime(1))
            Assert.Equal(2.5D, dar.GetDecimal(5))
            dar.Close()
        End Using
        ' rows this bare would stand in the yield lists of the job tests
        TestEnv.Exec("BDOpe", "DELETE FROM OpeRen WHERE OpeRen_Fol = 'SQL00001'")
    End Sub

    <Fact>
    Public Sub TSqlFormsOfInsertAndDeleteWork()
        Dim key = "SQLDOC000000000001"
        TestEnv.Exec("BDOpe", "DELETE FROM OpeDoc WHERE OpeDoc_Cve = @p0", key)
        Using cnn = Open("BDOpe")
            ' 56 values and no column list: SQL Server skips the identity column
            Dim values = String.Join(",", Enumerable.Repeat("NULL", 54))
            Call New SqlCommand("INSERT INTO OpeDoc VALUES ('" & key & "','M'," & values & ")", cnn).ExecuteNonQuery()
            Dim dar = New SqlCommand("SELECT * FROM OpeDoc WHERE OpeDoc_Cve = '" & key & "'", cnn).ExecuteReader()
            Assert.True(dar.Read())
            Assert.Equal("M", dar.GetString(2))
            dar.Close()
            ' INSERT without INTO and DELETE without FROM, as the yield forms write them
            Call New SqlCommand("Insert OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can) Values ('" & key & "', '100001', 1)", cnn).ExecuteNonQuery()
            Call New SqlCommand("Insert OpeMov (OpeMov_Cve, OpeMov_Ins, OpeMov_Can) Values ('" & key & "', '100002', 2)", cnn).ExecuteNonQuery()
            Assert.Equal(2, New SqlCommand("DELETE OpeMov WHERE OpeMov_Cve = '" & key & "'", cnn).ExecuteNonQuery())
        End Using
        TestEnv.Exec("BDOpe", "DELETE FROM OpeDoc WHERE OpeDoc_Cve = @p0", key)
    End Sub

    <Fact>
    Public Sub StoredProceduresAnswerAsTheCallersExpect()
        Using cnn = Open("BDOpe")
            Dim first = CInt(New SqlCommand("EXEC dbo.sp_FolioRen ", cnn).ExecuteScalar())
            Assert.Equal(first + 1, CInt(New SqlCommand("EXEC dbo.sp_FolioRen ", cnn).ExecuteScalar()))
        End Using
        Using cnn = Open("BDCnt")
            ' an unknown account gives no row, so the caller sees Nothing ("No existe la cuenta")
            Dim cmd As New SqlCommand("EXEC sp_NomSub @Clave", cnn)
            cmd.Parameters.AddWithValue("@Clave", "9999 9999")
            Assert.Null(cmd.ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub AdapterFillsAViewAndErrorsArriveAsSqlException()
        TestEnv.Exec("BDOpe", "DELETE FROM OpeIesp WHERE OpeIesp_Cve = 'Z8'")
        TestEnv.Exec("BDOpe", "INSERT INTO OpeIesp VALUES ('Z8', 8)")
        Using cnn = Open("BDOpe")
            Dim dst As New DataSet
            Dim dap As New SqlDataAdapter(New SqlCommand("SELECT * FROM vwIesp WHERE aCve = 'Z8'", cnn))
            dap.Fill(dst, "tabIesp")
            Assert.Equal(8D, DirectCast(dst.Tables("tabIesp").Rows(0)("aPor"), Decimal))
            Dim ex = Assert.Throws(Of SqlException)(Sub() Call New SqlCommand("SELECT * FROM NoSuchTable", cnn).ExecuteReader())
            Assert.Contains("nosuchtable", ex.Message.ToLower())
        End Using
    End Sub
End Class
