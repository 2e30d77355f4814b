' Stand-in for Microsoft SQL Server in JalsaFen's tests and runs: turns the T-SQL forms that JalsaFen
' sends (shared/ref/sql.md §3) into PostgreSQL, and nothing more:
'   [brackets] and dbo. prefixes dropped;  INSERT X (...) / INSERT X VALUES -> INSERT INTO X ...;
'   DELETE X WHERE -> DELETE FROM X WHERE;  EXEC [dbo.]name [args] -> SELECT * FROM name(args);
'   CAST(... AS Image) -> CAST(... AS bytea);  datetime -> timestamp in CREATE/ALTER statements;
'   INSERT INTO X VALUES (...) without a column list gets the list of X's columns without the identity
'   (and generated) ones, as SQL Server skips those;  @name parameters -> the positional parameters.
' LEN(x) is left as it is: each database defines a function len(text) (rtrim, then length).
' String literals, quoted names and comments are never touched.
Imports System.Text.RegularExpressions

Friend Module Translator
    Private Const Opts As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Multiline
    Private ReadOnly Shielded As New Regex("'(?:[^']|'')*'|""(?:[^""]|"""")*""|--[^\n]*|/\*.*?\*/", RegexOptions.Singleline)
    Private ReadOnly Placeholder As New Regex("\x01(\d+)\x02")
    Private ReadOnly Brackets As New Regex("\[([^\]]*)\]")
    Private ReadOnly Dbo As New Regex("\bdbo\s*\.\s*", Opts)
    Private ReadOnly Exec As New Regex("^(\s*)EXEC(?:UTE)?\s+([\w$#.]+)(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private ReadOnly InsertNoInto As New Regex("^(\s*)INSERT\s+(?!INTO\b)", Opts)
    Private ReadOnly DeleteNoFrom As New Regex("^(\s*)DELETE\s+(?!FROM\b)", Opts)
    Private ReadOnly AsImage As New Regex("\bAS\s+image\b", Opts)
    Private ReadOnly Ddl As New Regex("^\s*(CREATE|ALTER|DROP)\b", Opts)
    Private ReadOnly DateTimeType As New Regex("\bdatetime\b", Opts)
    Private ReadOnly InsertValues As New Regex("^(\s*INSERT\s+INTO\s+)([\w$#.]+)(\s*)(?=VALUES\b)", Opts)
    Private ReadOnly Param As New Regex("@([A-Za-z_#][\w#$@]*)")

    ''' Translates sql. names: the parameters sent with it (with or without "@"); order receives, for
    ''' each positional parameter @p1, @p2, ... of the result, the index of the parameter in names.
    ''' insertColumns gives "(a, b, ...)" for a table with identity columns, Nothing otherwise.
    Public Function Translate(sql As String, names As IList(Of String), order As List(Of Integer),
                              insertColumns As Func(Of String, String)) As String
        Dim kept As New List(Of String)
        Dim masked = Shielded.Replace(sql, Function(m)
                                                kept.Add(m.Value)
                                                Return ChrW(1) & (kept.Count - 1).ToString() & ChrW(2)
                                            End Function)
        Dim statements = masked.Split(";"c)
        For i = 0 To statements.Length - 1
            statements(i) = Statement(statements(i), insertColumns)
        Next
        masked = Param.Replace(String.Join(";", statements), Function(m) MapParameter(m, names, order))
        Return Placeholder.Replace(masked, Function(m) kept(Integer.Parse(m.Groups(1).Value)))
    End Function

    Public Function IsDdl(sql As String) As Boolean
        Return Ddl.IsMatch(Shielded.Replace(sql, ""))
    End Function

    Private Function Statement(s As String, insertColumns As Func(Of String, String)) As String
        s = Brackets.Replace(s, "$1")
        s = Dbo.Replace(s, "")
        Dim m = Exec.Match(s)
        If m.Success Then s = $"{m.Groups(1).Value}SELECT * FROM {m.Groups(2).Value}({m.Groups(3).Value.Trim()})"
        s = InsertNoInto.Replace(s, "$1INSERT INTO ")
        s = DeleteNoFrom.Replace(s, "$1DELETE FROM ")
        s = AsImage.Replace(s, "AS bytea")
        If Ddl.IsMatch(s) Then s = DateTimeType.Replace(s, "timestamp")
        Return InsertValues.Replace(s, Function(v)
                                           Dim columns = insertColumns(v.Groups(2).Value)
                                           If columns Is Nothing Then Return v.Value
                                           Return $"{v.Groups(1).Value}{v.Groups(2).Value} {columns} "
                                       End Function)
    End Function

    Private Function MapParameter(m As Match, names As IList(Of String), order As List(Of Integer)) As String
        Dim wanted = m.Groups(1).Value
        For i = 0 To names.Count - 1
            If String.Equals(names(i).TrimStart("@"c), wanted, StringComparison.OrdinalIgnoreCase) Then
                Dim n = order.IndexOf(i)
                If n < 0 Then order.Add(i) : n = order.Count - 1
                Return "@p" & (n + 1).ToString()
            End If
        Next
        Return m.Value ' not a parameter: PostgreSQL reports it
    End Function
End Module
