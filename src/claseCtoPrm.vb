' Computes the average unit cost of one item in one warehouse and stores it in the module-level
' mDecCtoPrm, plus a purchase-only average in mDecCtoPrmAnu. Calcular_CtoPrm opens a connection
' from modstrcnnBDOpe and builds the entry and exit type filters. It then runs eight SUM queries:
' initial quantity and cost keyed by mClave, and entry, exit and purchase quantities and amounts
' from vwMov keyed by mCveIns and mAlm. The sums become stock on hand and its value, and the
' Finally closes and disposes the connection.
Option Strict Off
Option Explicit On
Public Class claseCtoPrm
    ''' <summary>
    ''' Created with the instance and disposed at the end of Calcular_CtoPrm. The intermediate sums
    ''' below are kept as fields rather than locals.
    ''' </summary>
    Dim cnnBDCtoPrm As New SqlClient.SqlConnection
    Dim strCtoPrm As String
    Dim cmdCtoPrm As New SqlClient.SqlCommand
    Dim decCanInvIni As Decimal
    Dim decCtoInvIni As Decimal
    Dim decCanEnt As Decimal
    Dim decCtoEnt As Decimal
    Dim decCanSal As Decimal
    Dim decCtoSal As Decimal
    Dim decCanExi As Decimal
    Dim decCtoExi As Decimal
    Dim decUni As Decimal
    Dim decCanCom As Decimal
    Dim decCtoCom As Decimal
    Dim decCanComTot As Decimal
    Dim decCtoComTot As Decimal
    Dim strFilEnt As String
    Dim strFilSal As String
    Dim strTipMov As String

    Public Sub Calcular_CtoPrm()
        'Costo promedio
        cnnBDCtoPrm.ConnectionString = modstrcnnBDOpe
        ' Open sits before the Try, so if it throws, the Finally that closes the connection does
        ' not run.
        cnnBDCtoPrm.Open()
        Try

        ' Must run before the entry and exit queries, which splice strFilEnt and strFilSal into
        ' their SQL text.
        Call Asignar_FiltrosCtoPrm()
        'Orden de Integracion
        'obtener la cantidad inicial
        strCtoPrm = "SELECT SUM(OpeIfi_00) FROM OpeIfi WHERE OpeIfi_Cve = @Cve"
        cmdCtoPrm = New SqlClient.SqlCommand(strCtoPrm, cnnBDCtoPrm)
        ' A blank mClave becomes DBNull, and under default ANSI null handling an equality with
        ' NULL matches no row, so the sum falls back to zero.
        cmdCtoPrm.Parameters.AddWithValue("@Cve", ParametroStr(mClave))
        Try
            ' A SUM over no rows returns DBNull, which fails conversion to Decimal. The Catch then
            ' sets the value to Nothing, which is zero. Any other query error is passed to the
            ' caller.
            decCanInvIni = cmdCtoPrm.ExecuteScalar
        Catch ex As InvalidCastException
            decCanInvIni = Nothing
        End Try
        'obtener el costo inicial
        strCtoPrm = "SELECT SUM(OpeCif_00) FROM OpeCif WHERE OpeCif_Cve = @Cve"
        cmdCtoPrm = New SqlClient.SqlCommand(strCtoPrm, cnnBDCtoPrm)
        cmdCtoPrm.Parameters.AddWithValue("@Cve", ParametroStr(mClave))
        Try
            decCtoInvIni = cmdCtoPrm.ExecuteScalar
        Catch ex As InvalidCastException
            decCtoInvIni = Nothing
        End Try
        ' The OpeCif sum is treated as a per-unit cost and turned into the value of the initial
        ' stock. For example, 10 units at 5.50 give 55.
        decCtoInvIni = decCanInvIni * decCtoInvIni
        'Entradas
        'obtener la cantidad de entrada
        strCtoPrm = "SELECT SUM(aCan) FROM vwMov WHERE aIns = @Ins AND " & strFilEnt & " AND aAlo = @Alo"
        cmdCtoPrm = New SqlClient.SqlCommand(strCtoPrm, cnnBDCtoPrm)
        cmdCtoPrm.Parameters.AddWithValue("@Ins", ParametroStr(mCveIns))
        cmdCtoPrm.Parameters.AddWithValue("@Alo", ParametroStr(mAlm))
        Try
            decCanEnt = cmdCtoPrm.ExecuteScalar
        Catch ex As InvalidCastException
            decCanEnt = Nothing
        End Try
        'obtener el costo de entrada
        strCtoPrm = "SELECT SUM(aExt) FROM vwMov WHERE aIns = @Ins AND " & strFilEnt & " AND aAlo = @Alo"
        cmdCtoPrm = New SqlClient.SqlCommand(strCtoPrm, cnnBDCtoPrm)
        cmdCtoPrm.Parameters.AddWithValue("@Ins", ParametroStr(mCveIns))
        cmdCtoPrm.Parameters.AddWithValue("@Alo", ParametroStr(mAlm))
        Try
            decCtoEnt = cmdCtoPrm.ExecuteScalar
        Catch ex As InvalidCastException
            decCtoEnt = Nothing
        End Try
        'Salidas
        'obtener la cantidad de salida
        strCtoPrm = "SELECT SUM(aCan) FROM vwMov WHERE aIns = @Ins AND " & strFilSal & " AND aAlo = @Alo"
        cmdCtoPrm = New SqlClient.SqlCommand(strCtoPrm, cnnBDCtoPrm)
        cmdCtoPrm.Parameters.AddWithValue("@Ins", ParametroStr(mCveIns))
        cmdCtoPrm.Parameters.AddWithValue("@Alo", ParametroStr(mAlm))
        Try
            decCanSal = cmdCtoPrm.ExecuteScalar
        Catch ex As InvalidCastException
            decCanSal = Nothing
        End Try
        'obtener el costo de salida
        strCtoPrm = "SELECT SUM(aExt) FROM vwMov WHERE aIns = @Ins AND " & strFilSal & " AND aAlo = @Alo"
        cmdCtoPrm = New SqlClient.SqlCommand(strCtoPrm, cnnBDCtoPrm)
        cmdCtoPrm.Parameters.AddWithValue("@Ins", ParametroStr(mCveIns))
        cmdCtoPrm.Parameters.AddWithValue("@Alo", ParametroStr(mAlm))
        Try
            decCtoSal = cmdCtoPrm.ExecuteScalar
        Catch ex As InvalidCastException
            decCtoSal = Nothing
        End Try
        'Compras
        'obtener la cantidad de compras
        strCtoPrm = "SELECT SUM(aCan) FROM vwMov WHERE aIns = @Ins AND aTip = " & PreparaStr("C") & " AND aAlo = @Alo"
        cmdCtoPrm = New SqlClient.SqlCommand(strCtoPrm, cnnBDCtoPrm)
        cmdCtoPrm.Parameters.AddWithValue("@Ins", ParametroStr(mCveIns))
        cmdCtoPrm.Parameters.AddWithValue("@Alo", ParametroStr(mAlm))
        Try
            decCanCom = cmdCtoPrm.ExecuteScalar
        Catch ex As InvalidCastException
            decCanCom = Nothing
        End Try
        'obtener el costo de compras()
        strCtoPrm = "SELECT SUM(aExt) FROM vwMov WHERE aIns = @Ins AND aTip = " & PreparaStr("C") & " AND aAlo = @Alo"
        cmdCtoPrm = New SqlClient.SqlCommand(strCtoPrm, cnnBDCtoPrm)
        cmdCtoPrm.Parameters.AddWithValue("@Ins", ParametroStr(mCveIns))
        cmdCtoPrm.Parameters.AddWithValue("@Alo", ParametroStr(mAlm))
        Try
            decCtoCom = cmdCtoPrm.ExecuteScalar
        Catch ex As InvalidCastException
            decCtoCom = Nothing
        End Try
        'Existencia
        decCanExi = decCanInvIni + decCanEnt - decCanSal
        decCtoExi = decCtoInvIni + decCtoEnt - decCtoSal
        'Costos
        If decCanExi <> 0 Then
            mDecCtoPrm = decCtoExi / decCanExi
        Else
            mDecCtoPrm = Nothing
        End If


        ' The second average ignores exits and uses only initial stock plus purchases. For
        ' example, 10/55 plus 4/24 gives 79 / 14 ≈ 5.643.
        decCanComTot = decCanInvIni + decCanCom
        decCtoComTot = decCtoInvIni + decCtoCom
        'Costos
        If decCanComTot <> 0 Then
            mDecCtoPrmAnu = decCtoComTot / decCanComTot
        Else
            mDecCtoPrmAnu = Nothing
        End If

        Finally
            cnnBDCtoPrm.Close()
            cnnBDCtoPrm.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Each list is wrapped in parentheses because AND binds tighter than OR. Without them the aIns
    ''' and aAlo conditions would attach only to the first or last type.
    ''' </summary>
    Private Sub Asignar_FiltrosCtoPrm()

        'Entradas del proveedor hasta aqui quedaron captadas todas
        strFilEnt = "(aTip = " & PreparaStr("C") & _
            " OR aTip = " & PreparaStr("E") & _
            " OR aTip = " & PreparaStr("N") & _
            " OR aTip = " & PreparaStr("R") & _
            " OR aTip = " & PreparaStr("I") & _
            " OR aTip = " & PreparaStr("G") & ")"

        'Salidas hacia el cliente hasta aqui quedaron captadas todas
        strFilSal = "(aTip = " & PreparaStr("F") & _
            " OR aTip = " & PreparaStr("S") & _
            " OR aTip = " & PreparaStr("D") & _
            " OR aTip = " & PreparaStr("T") & _
            " OR aTip = " & PreparaStr("V") & _
            " OR aTip = " & PreparaStr("M") & _
            " OR aTip = " & PreparaStr("K") & _
            " OR aTip = " & PreparaStr("P") & ")"

    End Sub

    ''' <summary>
    ''' Builds a quoted SQL literal. Blank or whitespace input gives the bare word NULL; otherwise
    ''' single quotes are doubled and the trimmed value is wrapped, so C becomes 'C'. A Nothing
    ''' argument throws on Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Parameter counterpart of PreparaStr: blank input becomes DBNull.Value, otherwise the trimmed
    ''' text. Nothing also throws on Trim.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function


End Class
