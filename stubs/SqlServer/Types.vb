' Stand-in for Microsoft SQL Server in JalsaFen's tests and runs: data types.
' RpcParameters reads the parameters of an RPC request into values for Npgsql: strings go to
' PostgreSQL untyped (so it converts them to the target column's type, as SQL Server does), the other
' types typed. Column describes a PostgreSQL result column as a TDS column and encodes its values.
Imports System.Globalization
Imports System.Numerics
Imports System.Text
Imports System.Text.RegularExpressions
Imports Npgsql
Imports NpgsqlTypes

''' <summary>
''' Read turns each incoming RPC parameter into an RpcParam whose Type and Value are handed to
''' Npgsql. Column handles results: Describe maps a PostgreSQL column by its type OID, FitValues
''' settles precision and scale for an unsized numeric once all rows are read, and WriteMetadata and
''' WriteValue encode the column. FitValues has to run before both writers, because they use the
''' Size and Scale it sets; an unfitted numeric has Size 0, which gives a 5-byte DECIMAL of
''' precision 0.
''' </summary>
Friend NotInheritable Class RpcParam
    Public Name As String
    Public Type As NpgsqlDbType
    Public Value As Object = DBNull.Value
End Class

Friend Module RpcParameters
    Public ReadOnly Day1900 As New DateTime(1900, 1, 1)
    Private ReadOnly Latin1 As Encoding = GetCodePage1252()

    Private Function GetCodePage1252() As Encoding
        Try
            Return Encoding.GetEncoding(1252)
        Catch ex As Exception
            Return Encoding.GetEncoding(28591)
        End Try
    End Function

    ''' Reads one parameter: name, status, TYPE_INFO and value.
    Public Function Read(r As TdsReader) As RpcParam
        Dim p As New RpcParam With {.Name = r.Chars(r.Byte())}
        ' The status byte is read and dropped, so a parameter flagged for output is treated as
        ' input and nothing is sent back for it, unlike SQL Server, which returns output parameter
        ' values to the caller.
        r.Byte() ' status flags (no output parameters here)
        Dim type = r.Byte()
        Select Case type
            Case &H26 ' INTN
                Dim size = r.Byte()
                p.Type = If(size = 8, NpgsqlDbType.Bigint, If(size = 4, NpgsqlDbType.Integer, NpgsqlDbType.Smallint))
                Dim raw = r.Bytes(r.Byte())
                If raw.Length = 1 Then p.Value = CShort(raw(0))
                If raw.Length = 2 Then p.Value = BitConverter.ToInt16(raw, 0)
                If raw.Length = 4 Then p.Value = BitConverter.ToInt32(raw, 0)
                If raw.Length = 8 Then p.Value = BitConverter.ToInt64(raw, 0)
            Case &H68 ' BITN
                r.Byte() : p.Type = NpgsqlDbType.Boolean
                If r.Byte() = 1 Then p.Value = r.Byte() <> 0
            Case &H6D ' FLTN
                p.Type = If(r.Byte() = 4, NpgsqlDbType.Real, NpgsqlDbType.Double)
                Dim raw = r.Bytes(r.Byte())
                If raw.Length = 4 Then p.Value = BitConverter.ToSingle(raw, 0)
                If raw.Length = 8 Then p.Value = BitConverter.ToDouble(raw, 0)
            Case &H6E ' MONEYN
                r.Byte() : p.Type = NpgsqlDbType.Numeric
                Dim raw = r.Bytes(r.Byte())
                If raw.Length = 4 Then p.Value = BitConverter.ToInt32(raw, 0) / 10000D
                If raw.Length = 8 Then p.Value = ((CLng(BitConverter.ToInt32(raw, 0)) << 32) Or BitConverter.ToUInt32(raw, 4)) / 10000D
            Case &H6A, &H6C ' DECIMALN, NUMERICN
                r.Byte() : r.Byte()
                Dim scale = r.Byte(), len = r.Byte()
                p.Type = NpgsqlDbType.Numeric
                If len > 0 Then
                    Dim negative = r.Byte() = 0
                    p.Value = ToDecimal(negative, r.Bytes(len - 1), scale)
                    If TypeOf p.Value Is String Then p.Type = NpgsqlDbType.Unknown
                End If
            Case &H6F ' DATETIMN
                r.Byte() : p.Type = NpgsqlDbType.Timestamp
                Dim len = r.Byte()
                If len = 4 Then p.Value = Day1900.AddDays(r.UShort()).AddMinutes(r.UShort())
                If len = 8 Then p.Value = Day1900.AddDays(r.Int()).AddMilliseconds(Math.Round(CUInt(r.Int()) * 10 / 3.0)) ' 1/300 s, to the ms
            Case &H28 ' DATEN
                p.Type = NpgsqlDbType.Date
                If r.Byte() = 3 Then p.Value = DateTime.MinValue.AddDays(Int24(r))
            Case &H2A ' DATETIME2N
                Dim scale = r.Byte(), len = r.Byte()
                p.Type = NpgsqlDbType.Timestamp
                If len > 0 Then
                    Dim raw = r.Bytes(len - 3)
                    Dim units As Long = 0
                    For i = raw.Length - 1 To 0 Step -1
                        units = units * 256 + raw(i)
                    Next
                    p.Value = DateTime.MinValue.AddDays(Int24(r)).AddTicks(units * CLng(Math.Pow(10, 7 - scale)))
                End If
            Case &H24 ' GUID
                r.Byte() : p.Type = NpgsqlDbType.Uuid
                If r.Byte() = 16 Then p.Value = New Guid(r.Bytes(16))
            Case &HE7, &HEF, &HA7, &HAF ' NVARCHAR, NCHAR, VARCHAR, CHAR
                Dim max = r.UShort()
                r.Bytes(5) ' collation
                p.Type = NpgsqlDbType.Unknown
                Dim raw = If(max = &HFFFF, Plp(r), ShortLen(r))
                If raw IsNot Nothing Then p.Value = If(type = &HE7 OrElse type = &HEF, Encoding.Unicode, Latin1).GetString(raw)
            Case &HA5, &HAD ' VARBINARY, BINARY
                Dim max = r.UShort()
                p.Type = NpgsqlDbType.Bytea
                Dim raw = If(max = &HFFFF, Plp(r), ShortLen(r))
                If raw IsNot Nothing Then p.Value = raw
            Case &H63, &H23, &H22 ' NTEXT, TEXT, IMAGE
                r.Int()
                If type <> &H22 Then r.Bytes(5)
                p.Type = If(type = &H22, NpgsqlDbType.Bytea, NpgsqlDbType.Unknown)
                Dim len = r.Int()
                If len >= 0 Then
                    Dim raw = r.Bytes(len)
                    p.Value = If(type = &H22, CObj(raw), If(type = &H63, Encoding.Unicode, Latin1).GetString(raw))
                End If
            Case Else
                ' Types not listed here, such as TIME, DATETIMEOFFSET or SQL_VARIANT, end the
                ' request with an exception in this stub, while SQL Server accepts them.
                Throw New NotSupportedException($"parameter {p.Name}: TDS type 0x{type:X2} is not supported by this stand-in")
        End Select
        Return p
    End Function

    Private Function Int24(r As TdsReader) As Integer
        Return r.Byte() Or (r.Byte() << 8) Or (r.Byte() << 16)
    End Function

    Private Function ShortLen(r As TdsReader) As Byte()
        Dim len = r.UShort()
        Return If(len = &HFFFF, Nothing, r.Bytes(len))
    End Function

    ''' A partially length-prefixed value (the MAX types): total length, then chunks up to a zero chunk.
    Private Function Plp(r As TdsReader) As Byte()
        If r.ULong() = ULong.MaxValue Then Return Nothing
        Dim all As New IO.MemoryStream()
        Do
            Dim chunk = r.Int()
            If chunk = 0 Then Return all.ToArray()
            all.Write(r.Bytes(chunk), 0, chunk)
        Loop
    End Function

    ''' A DECIMAL's magnitude as a Decimal, or as text when it is too large for one.
    Private Function ToDecimal(negative As Boolean, magnitude As Byte(), scale As Integer) As Object
        Dim digits = New BigInteger(magnitude.Concat({CByte(0)}).ToArray()).ToString().PadLeft(scale + 1, "0"c)
        Dim text = If(negative, "-", "") & digits.Substring(0, digits.Length - scale) &
                   If(scale > 0, "." & digits.Substring(digits.Length - scale), "")
        Dim d As Decimal
        If Decimal.TryParse(text, NumberStyles.Number, CultureInfo.InvariantCulture, d) Then Return d
        Return text
    End Function
End Module

Friend Enum Kind
    Int2
    Int4
    Int8
    Bit
    Real
    Float
    [Decimal]
    DateTime
    NVarChar
    NVarCharMax
    VarBinaryMax
End Enum

Friend NotInheritable Class Column
    Public Name As String
    Public Kind As Kind
    Public Size As Integer ' NVarChar: characters; Decimal: precision (0: taken from the values)
    Public Scale As Integer

    Private Shared ReadOnly Facets As New Regex("\((\d+)(?:,\s*(\d+))?\)")

    Public Shared Function Describe(r As NpgsqlDataReader, i As Integer) As Column
        Dim c As New Column With {.Name = If(r.GetName(i) = "?column?", "", r.GetName(i))}
        Dim f = Facets.Match(r.GetDataTypeName(i))
        Dim n = If(f.Success, Integer.Parse(f.Groups(1).Value), 0)
        Select Case CInt(r.GetDataTypeOID(i))
            Case 21 : c.Kind = Kind.Int2
            Case 23 : c.Kind = Kind.Int4
            Case 20 : c.Kind = Kind.Int8
            Case 16 : c.Kind = Kind.Bit
            Case 700 : c.Kind = Kind.Real
            Case 701 : c.Kind = Kind.Float
            Case 1700, 790 ' numeric, money
                c.Kind = Kind.Decimal : c.Size = If(n <= 38, n, 0)
                If f.Groups(2).Success Then c.Scale = Integer.Parse(f.Groups(2).Value)
            Case 1082, 1114, 1184 : c.Kind = Kind.DateTime ' date, timestamp, timestamptz
            Case 17 : c.Kind = Kind.VarBinaryMax
            Case 1042, 1043 ' bpchar(n), varchar(n)
                c.Kind = If(n > 0 AndAlso n <= 4000, Kind.NVarChar, Kind.NVarCharMax) : c.Size = n
            Case Else : c.Kind = Kind.NVarCharMax ' text, unknown literals and anything else, as text
        End Select
        Return c
    End Function

    ''' For numeric without precision and scale: DECIMAL(38, s), s the largest scale among the values
    ''' (kept so that every value still fits a .NET Decimal on the client).
    Public Sub FitValues(rows As List(Of Object()), i As Integer)
        If Kind <> Kind.Decimal OrElse Size > 0 Then Return
        Dim intDigits = 1
        For Each row In rows
            If TypeOf row(i) Is Decimal Then
                Dim d = CDec(row(i))
                Scale = Math.Max(Scale, (Decimal.GetBits(d)(3) >> 16) And 255)
                intDigits = Math.Max(intDigits, Decimal.Truncate(Math.Abs(d)).ToString(CultureInfo.InvariantCulture).Length)
            End If
        Next
        Size = 38
        Scale = Math.Min(Scale, Math.Max(0, 28 - intDigits))
    End Sub

    Private ReadOnly Property DecimalLength As Integer
        Get
            Return If(Size <= 9, 5, If(Size <= 19, 9, If(Size <= 28, 13, 17)))
        End Get
    End Property

    Public Sub WriteMetadata(w As TdsWriter)
        w.Int(0) ' user type
        ' Every column is declared nullable whatever PostgreSQL allows, unlike SQL Server, which
        ' sets this flag from each column's own nullability.
        w.UShort(&H1) ' nullable
        Select Case Kind
            Case Kind.Int2 : w.Byte(&H26) : w.Byte(2)
            Case Kind.Int4 : w.Byte(&H26) : w.Byte(4)
            Case Kind.Int8 : w.Byte(&H26) : w.Byte(8)
            Case Kind.Bit : w.Byte(&H68) : w.Byte(1)
            Case Kind.Real : w.Byte(&H6D) : w.Byte(4)
            Case Kind.Float : w.Byte(&H6D) : w.Byte(8)
            Case Kind.Decimal : w.Byte(&H6A) : w.Byte(DecimalLength) : w.Byte(Size) : w.Byte(Scale)
            ' Date, timestamp and timestamptz all go out as 8-byte DATETIME, so times keep only
            ' 1/300-second steps and a date gains a midnight time, where SQL Server sends DATE and
            ' DATETIME2 columns in their own types.
            Case Kind.DateTime : w.Byte(&H6F) : w.Byte(8)
            Case Kind.NVarChar : w.Byte(&HE7) : w.UShort(Size * 2) : w.Bytes(Collation)
            Case Kind.NVarCharMax : w.Byte(&HE7) : w.UShort(&HFFFF) : w.Bytes(Collation)
            Case Kind.VarBinaryMax : w.Byte(&HA5) : w.UShort(&HFFFF)
        End Select
        w.BVarChar(Name)
    End Sub

    Public Sub WriteValue(w As TdsWriter, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case Kind
            Case Kind.NVarChar
                If isNull Then w.UShort(&HFFFF) : Return
                Dim b = Encoding.Unicode.GetBytes(Text(v))
                w.UShort(b.Length) : w.Bytes(b)
            Case Kind.NVarCharMax, Kind.VarBinaryMax ' PLP: total length, one chunk, terminator
                If isNull Then w.Long(-1) : Return
                Dim b = If(Kind = Kind.VarBinaryMax, DirectCast(v, Byte()), Encoding.Unicode.GetBytes(Text(v)))
                w.Long(b.Length)
                If b.Length > 0 Then w.Int(b.Length) : w.Bytes(b)
                w.Int(0)
            Case Else
                If isNull Then w.Byte(0) : Return
                Select Case Kind
                    Case Kind.Int2 : w.Byte(2) : w.Bytes(BitConverter.GetBytes(Convert.ToInt16(v)))
                    Case Kind.Int4 : w.Byte(4) : w.Int(Convert.ToInt32(v))
                    Case Kind.Int8 : w.Byte(8) : w.Long(Convert.ToInt64(v))
                    Case Kind.Bit : w.Byte(1) : w.Byte(If(CBool(v), 1, 0))
                    Case Kind.Real : w.Byte(4) : w.Bytes(BitConverter.GetBytes(Convert.ToSingle(v)))
                    Case Kind.Float : w.Byte(8) : w.Bytes(BitConverter.GetBytes(Convert.ToDouble(v)))
                    Case Kind.Decimal : WriteDecimal(w, Convert.ToDecimal(v))
                    Case Kind.DateTime
                        Dim t = If(TypeOf v Is DateTimeOffset, DirectCast(v, DateTimeOffset).DateTime, CDate(v))
                        Dim days = (t.Date - Day1900).Days
                        Dim ticks300 = (t.TimeOfDay.Ticks * 3 + 50000) \ 100000 ' 1/300 s
                        If ticks300 >= 25920000 Then days += 1 : ticks300 = 0
                        w.Byte(8) : w.Int(days) : w.Int(CInt(ticks300))
                End Select
        End Select
    End Sub

    ''' DECIMAL value: sign byte, then the magnitude at the column's scale, little-endian.
    Private Sub WriteDecimal(w As TdsWriter, d As Decimal)
        Dim bits = Decimal.GetBits(d)
        Dim raw(12) As Byte
        Buffer.BlockCopy(bits, 0, raw, 0, 12)
        Dim magnitude As New BigInteger(raw)
        Dim valueScale = (bits(3) >> 16) And 255
        If valueScale < Scale Then magnitude *= BigInteger.Pow(10, Scale - valueScale)
        If valueScale > Scale Then
            Dim divisor = BigInteger.Pow(10, valueScale - Scale)
            magnitude = (magnitude + divisor / 2) / divisor
        End If
        Dim bytes = magnitude.ToByteArray()
        Dim length = DecimalLength
        Dim used = bytes.Length
        While used > 1 AndAlso bytes(used - 1) = 0
            used -= 1
        End While
        If used > length - 1 Then Throw New OverflowException($"{d} does not fit DECIMAL({Size},{Scale}) in column {Name}")
        Dim out(length - 2) As Byte
        Buffer.BlockCopy(bytes, 0, out, 0, used)
        w.Byte(length) : w.Byte(If(bits(3) < 0, 0, 1)) : w.Bytes(out)
    End Sub

    Private Shared Function Text(v As Object) As String
        If TypeOf v Is DateTime Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss.FFFFFFF", CultureInfo.InvariantCulture)
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function
End Class
