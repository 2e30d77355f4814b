' Stand-in for Microsoft SQL Server in JalsaFen's tests and runs: one client connection.
' PRELOGIN (no encryption), LOGIN7 (any login; the catalog picks the PostgreSQL database), then SQL
' batches, RPC requests (sp_executesql, or a procedure called by name) and attentions (cancel).
' Every statement runs on this connection's own PostgreSQL connection; its result sets come back as
' COLMETADATA/ROW tokens, its row counts in DONE tokens, its errors as ERROR tokens.
Imports System.Collections.Concurrent
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Threading.Tasks
Imports Npgsql
Imports NpgsqlTypes

Friend NotInheritable Class Session
    Private Shared _count As Integer
    ' Per database and table: the column list that skips identity columns ("" when there are none)
    Private Shared ReadOnly InsertLists As New ConcurrentDictionary(Of String, String)()

    Private ReadOnly _id As Integer = Interlocked.Increment(_count)
    Private ReadOnly _client As TcpClient
    Private ReadOnly _tds As TdsChannel
    Private ReadOnly _pgSettings As String
    Private _pg As NpgsqlConnection
    Private _database As String

    Private NotInheritable Class ResultSet
        Public Columns As New List(Of Column)
        Public Rows As New List(Of Object())
        Public Encoded As New List(Of Byte())
    End Class

    Public Sub New(client As TcpClient, pgSettings As String)
        _client = client
        _tds = New TdsChannel(client)
        _pgSettings = pgSettings
    End Sub

    ''' The PostgreSQL settings without the password, for the log.
    Public Shared Function Describe(settings As String) As String
        Dim b As New NpgsqlConnectionStringBuilder(settings) With {.Password = Nothing}
        Return b.ConnectionString
    End Function

    Public Sub Run()
        Try
            Serve()
        Catch ex As Exception
            Log(_id, "connection ended: " & ex.Message)
        Finally
            _pg?.Dispose()
            _client.Close()
        End Try
    End Sub

    Private Sub Serve()
        Dim type As Byte
        Dim message = _tds.ReadMessage(type)
        If message IsNot Nothing AndAlso type = PktPrelogin Then
            SendPrelogin()
            message = _tds.ReadMessage(type)
        End If
        If message Is Nothing OrElse type <> PktLogin7 OrElse Not Login(message) Then Return
        Do
            message = _tds.ReadMessage(type)
            If message Is Nothing Then Return
            Select Case type
                Case PktBatch
                    Dim r As New TdsReader(message)
                    r.SkipAllHeaders()
                    Execute(r.Chars((message.Length - r.Pos) \ 2), New List(Of RpcParam), False)
                Case PktRpc : Rpc(message)
                Case PktAttention : SendAttentionDone()
                ' Request types other than batch, RPC and attention, such as bulk load or
                ' transaction manager requests, get error 50000 here, while SQL Server handles
                ' them.
                Case Else
                    Dim w As New TdsWriter(_tds)
                    w.ErrorToken(50000, 16, $"TDS request type 0x{type:X2} is not supported by this stand-in")
                    w.Done(TokDone, DoneError, 0, 0) : w.Finish()
            End Select
        Loop
    End Sub

    ''' <summary>
    ''' Encryption is answered 2 (not supported) in this stub, so the session stays unencrypted,
    ''' while a real SQL Server can offer or require TLS here.
    ''' </summary>
    Private Sub SendPrelogin()
        ' Options VERSION, ENCRYPTION (2 = not supported), INSTOPT, MARS (off), then their data
        Dim options = {({0, 6}), ({1, 1}), ({2, 1}), ({4, 1})}
        Dim data As New List(Of Byte)
        Dim offset = options.Length * 5 + 1
        For Each o In options
            data.AddRange({CByte(o(0)), CByte(offset >> 8), CByte(offset And 255), 0, CByte(o(1))})
            offset += o(1)
        Next
        data.Add(&HFF)
        data.AddRange({15, 0, 7, 208, 0, 0, 2, 0, 0})
        Dim w As New TdsWriter(_tds)
        w.Bytes(data.ToArray()) : w.Finish()
    End Sub

    ''' <summary>
    ''' Any login is accepted in this stub: no user name or password is checked, only that the
    ''' PostgreSQL database opens, while SQL Server authenticates the login.
    ''' </summary>
    Private Function Login(m As Byte()) As Boolean
        Dim version = BitConverter.ToUInt32(m, 4)
        Dim packetSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(m, 8)))
        Dim field = Function(at As Integer) Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, at), BitConverter.ToUInt16(m, at + 2) * 2)
        _database = field(68)
        ' An empty catalog falls back to the PostgreSQL database postgres, where SQL Server would
        ' use the login's default database.
        If _database = "" Then _database = "postgres"
        Dim w As New TdsWriter(_tds)
        Try
            Connect()
        Catch ex As Exception
            Log(_id, $"login to {_database} refused: {ex.Message}")
            w.ErrorToken(4060, 11, $"Cannot open database ""{_database}"" requested by the login. The login failed. ({ex.Message})")
            w.Done(TokDone, DoneError, 0, 0) : w.Finish()
            Return False
        End Try
        Log(_id, $"login {field(40)} to {_database} ({field(48)}), TDS {version:X8}, packet size {packetSize}")
        w.EnvChange(1, _database, "master")
        w.LengthToken(TokEnvChange, Sub(b)
                                        b.Byte(7) : b.Byte(5) : b.Bytes(Collation) : b.Byte(0)
                                    End Sub)
        w.EnvChange(2, "us_english", "")
        w.LengthToken(TokLoginAck, Sub(b)
                                       b.Byte(1)
                                       b.Bytes(BitConverter.GetBytes(version).Reverse().ToArray()) ' the client's TDS version, big-endian
                                       b.BVarChar("Microsoft SQL Server") : b.Bytes({15, 0, 7, 208})
                                   End Sub)
        w.EnvChange(4, packetSize.ToString(), "4096")
        w.Done(TokDone, 0, 0, 0)
        w.Finish()
        _tds.PacketSize = packetSize
        Return True
    End Function

    Private Sub Connect()
        Dim b As New NpgsqlConnectionStringBuilder(_pgSettings) With {.Database = _database.ToLowerInvariant()}
        If Not _pgSettings.ToLowerInvariant().Contains("pooling") Then b.Pooling = False
        _pg?.Dispose()
        _pg = New NpgsqlConnection(b.ConnectionString)
        _pg.Open()
    End Sub

    Private Sub Rpc(message As Byte())
        Dim r As New TdsReader(message)
        Dim params As New List(Of RpcParam)
        Dim sql As String
        Try
            r.SkipAllHeaders()
            Dim nameLength = r.UShort()
            Dim proc = If(nameLength = &HFFFF, "#" & r.UShort(), r.Chars(nameLength))
            r.UShort() ' option flags
            ' Only one RPC per request is read, while SQL Server also accepts several RPCs batched
            ' in one message.
            While Not r.AtEnd AndAlso r.Byte() < &H80 ' &H80/&HFF would start a further RPC: not sent by SqlClient here
                r.Pos -= 1
                params.Add(RpcParameters.Read(r))
            End While
            If proc = "#10" OrElse proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                sql = CStr(params(0).Value)
                params.RemoveRange(0, Math.Min(2, params.Count)) ' the statement and the declarations
            Else ' CommandType.StoredProcedure: the same as EXEC name @a, @b, ...
                sql = "EXEC " & proc & " " & String.Join(", ", params.Select(Function(p) p.Name))
            End If
        Catch ex As Exception
            Dim w As New TdsWriter(_tds)
            Log(_id, "bad RPC request: " & ex.ToString())
            w.ErrorToken(50000, 16, "RPC request not understood by this stand-in: " & ex.Message)
            w.Done(TokDoneProc, DoneError, 0, 0) : w.Finish()
            Return
        End Try
        Execute(sql, params, True)
    End Sub

    Private Sub Execute(sql As String, params As List(Of RpcParam), rpc As Boolean)
        Dim w As New TdsWriter(_tds)
        Dim pgSql As String = Nothing
        Try
            If _pg.State <> ConnectionState.Open Then Connect()
            Dim order As New List(Of Integer)
            ' Statements run on PostgreSQL after Translate, so their behaviour and errors are
            ' PostgreSQL's rather than T-SQL's.
            pgSql = Translate(sql, params.Select(Function(p) p.Name).ToList(), order, AddressOf InsertColumns)
            Log(_id, Cut(pgSql, 2000) & String.Concat(order.Select(Function(i, n) $"{If(n = 0, "  <- ", ", ")}@p{n + 1}={Cut(params(i).Value, 100)}")))
            Dim sets As New List(Of ResultSet)
            Dim affected = -1L
            Using cmd As New NpgsqlCommand(pgSql, _pg) With {.CommandTimeout = 0}
                For i = 0 To order.Count - 1
                    Dim p = params(order(i))
                    cmd.Parameters.Add(New NpgsqlParameter("p" & (i + 1), p.Type) With {.Value = p.Value})
                Next
                If pgSql.Trim() <> "" AndAlso Not RunWatched(cmd, Sub() Fetch(cmd, sets, affected)) Then
                    SendAttentionDone()
                    Return
                End If
            End Using
            If IsDdl(pgSql) Then ForgetTables()
            Dim doneToken = If(rpc, TokDoneInProc, TokDone)
            For Each rs In sets
                w.Byte(TokColMetadata) : w.UShort(rs.Columns.Count)
                rs.Columns.ForEach(Sub(c) c.WriteMetadata(w))
                For Each row In rs.Encoded
                    w.Bytes(row)
                Next
                w.Done(doneToken, DoneMore Or DoneCount, CmdSelect, rs.Encoded.Count)
            Next
            If rpc Then
                If affected >= 0 Then w.Done(TokDoneInProc, DoneMore Or DoneCount, 0, affected)
                w.Byte(TokReturnStatus) : w.Int(0)
                ' The return status is 0 in this stub whatever the procedure does, while SQL
                ' Server sends the procedure's RETURN value.
                w.Done(TokDoneProc, 0, &HE0, 0)
            Else
                w.Done(TokDone, If(affected >= 0, DoneCount, 0), 0, Math.Max(affected, 0))
            End If
        Catch ex As Exception
            Dim pgError = TryCast(ex, PostgresException)
            Log(_id, "error: " & ex.Message & If(pgSql Is Nothing, " in: " & sql, ""))
            w = New TdsWriter(_tds)
            ' Severity is 16 on this path, and only the SQLSTATEs listed in ErrorNumber get SQL
            ' Server error numbers; all others become 50000.
            w.ErrorToken(ErrorNumber(pgError), 16, If(pgError IsNot Nothing, pgError.MessageText, ex.Message))
            w.Done(If(rpc, TokDoneProc, TokDone), DoneError, 0, 0)
        End Try
        w.Finish()
    End Sub

    ''' Runs work while watching the client: an attention (or the client leaving) cancels the statement.
    ''' False when the statement was cancelled that way.
    Private Function RunWatched(cmd As NpgsqlCommand, work As Action) As Boolean
        Dim job = Task.Run(work)
        Dim cancelled = False
        Try
            While Not job.Wait(20)
                If Not cancelled AndAlso _tds.HasIncoming() Then
                    Dim type As Byte
                    Dim message = _tds.ReadMessage(type)
                    If message Is Nothing Then Throw New SocketException(CInt(SocketError.ConnectionReset))
                    If type = PktAttention Then
                        cancelled = True
                        Log(_id, "attention: cancelling")
                        cmd.Cancel()
                    End If
                End If
            End While
        Catch ex As AggregateException When cancelled
            Return False
        Catch ex As AggregateException
            Throw ex.InnerException
        End Try
        Return Not cancelled
    End Function

    ''' Reads every result set into memory and encodes its rows (on the worker thread).
    Private Shared Sub Fetch(cmd As NpgsqlCommand, sets As List(Of ResultSet), ByRef affected As Long)
        ' Every result set is read into memory and encoded before anything is sent, while SQL
        ' Server streams rows as they are produced.
        Using r = cmd.ExecuteReader()
            Do
                If r.FieldCount > 0 Then
                    Dim rs As New ResultSet
                    For i = 0 To r.FieldCount - 1
                        rs.Columns.Add(Column.Describe(r, i))
                    Next
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        r.GetValues(row)
                        rs.Rows.Add(row)
                    End While
                    For i = 0 To rs.Columns.Count - 1
                        rs.Columns(i).FitValues(rs.Rows, i)
                    Next
                    For Each row In rs.Rows
                        Dim w As New TdsWriter()
                        w.Byte(TokRow)
                        For i = 0 To row.Length - 1
                            rs.Columns(i).WriteValue(w, row(i))
                        Next
                        rs.Encoded.Add(w.ToArray())
                    Next
                    rs.Rows = Nothing
                    sets.Add(rs)
                End If
            Loop While r.NextResult()
            For Each st In r.Statements
                If st.StatementType = StatementType.Insert OrElse st.StatementType = StatementType.Update OrElse
                   st.StatementType = StatementType.Delete Then affected = Math.Max(affected, 0) + CLng(st.Rows)
            Next
        End Using
    End Sub

    Private Sub SendAttentionDone()
        Dim w As New TdsWriter(_tds)
        w.Done(TokDone, DoneAttn, 0, 0) : w.Finish()
    End Sub

    ''' Column list for INSERT INTO table VALUES (...) that skips identity, serial and generated columns
    ''' as SQL Server does; Nothing when the table has none (or does not exist).
    Private Function InsertColumns(table As String) As String
        Dim key = _database.ToLowerInvariant() & "|" & table.ToLowerInvariant()
        Dim list As String = Nothing
        If InsertLists.TryGetValue(key, list) Then Return If(list = "", Nothing, list)
        Const Query = "SELECT a.attname, a.attidentity <> '' OR a.attgenerated <> '' OR " &
                      "coalesce(pg_get_expr(d.adbin, d.adrelid), '') LIKE 'nextval(%' " &
                      "FROM pg_attribute a LEFT JOIN pg_attrdef d ON d.adrelid = a.attrelid AND d.adnum = a.attnum " &
                      "WHERE a.attrelid = to_regclass(@t) AND a.attnum > 0 AND NOT a.attisdropped ORDER BY a.attnum"
        Dim names As New List(Of String)
        Dim skipped = False
        Using cmd As New NpgsqlCommand(Query, _pg)
            cmd.Parameters.AddWithValue("t", table)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    If r.GetBoolean(1) Then skipped = True Else names.Add("""" & r.GetString(0).Replace("""", """""") & """")
                End While
            End Using
        End Using
        If names.Count = 0 Then Return Nothing ' no such table (yet): not remembered
        list = If(skipped, "(" & String.Join(", ", names) & ")", "")
        InsertLists(key) = list
        Return If(list = "", Nothing, list)
    End Function

    Private Sub ForgetTables()
        For Each key In InsertLists.Keys.Where(Function(k) k.StartsWith(_database.ToLowerInvariant() & "|"))
            InsertLists.TryRemove(key, Nothing)
        Next
    End Sub

    Private Shared Function Cut(value As Object, max As Integer) As String
        Dim text = If(TypeOf value Is DBNull, "NULL", Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
        Return If(text.Length > max, text.Substring(0, max) & "…", text)
    End Function

    Private Shared Function ErrorNumber(e As PostgresException) As Integer
        Select Case e?.SqlState
            Case "42P01" : Return 208   ' invalid object name
            Case "42703" : Return 207   ' invalid column name
            Case "23505" : Return 2627  ' duplicate key
            Case "23502" : Return 515   ' NULL into a NOT NULL column
            Case "42883" : Return 2812  ' no such function / procedure
            Case "42601" : Return 102   ' syntax error
            Case "57014" : Return 3617  ' cancelled
            Case Else : Return 50000
        End Select
    End Function
End Class
