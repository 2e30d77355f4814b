' Stand-in for Microsoft SQL Server in JalsaFen's tests and runs: TDS framing.
' TdsChannel reads whole client messages (packets up to the end-of-message flag) and sends server
' messages; TdsWriter builds a message and cuts it into packets of the negotiated size as it grows.
' TdsReader reads the little-endian fields of a client message.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Friend Module TdsConst
    ' Packet types
    Public Const PktBatch As Byte = &H1, PktReply As Byte = &H4, PktRpc As Byte = &H3, PktAttention As Byte = &H6
    Public Const PktLogin7 As Byte = &H10, PktPrelogin As Byte = &H12
    ' Tokens
    Public Const TokColMetadata As Byte = &H81, TokRow As Byte = &HD1, TokError As Byte = &HAA, TokEnvChange As Byte = &HE3
    Public Const TokLoginAck As Byte = &HAD, TokReturnStatus As Byte = &H79
    Public Const TokDone As Byte = &HFD, TokDoneProc As Byte = &HFE, TokDoneInProc As Byte = &HFF
    ' DONE status bits and the current-command value SqlClient leaves out of RecordsAffected
    Public Const DoneMore As Integer = &H1, DoneError As Integer = &H2, DoneCount As Integer = &H10, DoneAttn As Integer = &H20
    Public Const CmdSelect As Integer = &HC1
    ' Latin1_General_CI_AS (LCID 0x0409, code page 1252): sent as the default collation and on every NVARCHAR column
    Public ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
End Module

Friend NotInheritable Class TdsChannel
    Private ReadOnly _socket As Socket
    Private ReadOnly _stream As NetworkStream
    Public PacketSize As Integer = 4096

    Public Sub New(client As TcpClient)
        _socket = client.Client
        _socket.NoDelay = True
        _stream = client.GetStream()
    End Sub

    ''' Reads one client message; Nothing when the client has gone.
    Public Function ReadMessage(ByRef type As Byte) As Byte()
        Dim body As New MemoryStream()
        Dim header(7) As Byte
        Do
            If Not ReadExact(header) Then Return Nothing
            type = header(0)
            Dim payload((header(2) * 256 + header(3)) - 9) As Byte
            If Not ReadExact(payload) Then Return Nothing
            body.Write(payload, 0, payload.Length)
            If (header(1) And 1) <> 0 Then Return body.ToArray()
        Loop
    End Function

    Private Function ReadExact(buffer As Byte()) As Boolean
        Dim done = 0
        While done < buffer.Length
            Dim n = _stream.Read(buffer, done, buffer.Length - done)
            If n <= 0 Then Return False
            done += n
        End While
        Return True
    End Function

    ''' True when the client has sent something (or closed) while a statement runs.
    Public Function HasIncoming() As Boolean
        Return _socket.Poll(0, SelectMode.SelectRead)
    End Function

    Public Sub SendPacket(type As Byte, last As Boolean, id As Byte, data As Byte(), offset As Integer, count As Integer)
        Dim packet(count + 7) As Byte
        packet(0) = type
        packet(1) = CByte(If(last, 1, 0))
        packet(2) = CByte((count + 8) >> 8)
        packet(3) = CByte((count + 8) And 255)
        packet(5) = 52 ' SPID
        packet(6) = id
        Buffer.BlockCopy(data, offset, packet, 8, count)
        _stream.Write(packet, 0, packet.Length)
    End Sub
End Class

Friend NotInheritable Class TdsWriter
    Private ReadOnly _buf As New MemoryStream()
    Private ReadOnly _channel As TdsChannel ' Nothing: a scratch buffer
    Private _packetId As Byte = 1

    Public Sub New(Optional channel As TdsChannel = Nothing)
        _channel = channel
    End Sub

    Public Sub [Byte](v As Integer)
        _buf.WriteByte(CByte(v And 255))
    End Sub
    Public Sub [UShort](v As Integer)
        [Byte](v) : [Byte](v >> 8)
    End Sub
    Public Sub Int(v As Integer)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Public Sub [Long](v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Public Sub Bytes(b As Byte())
        _buf.Write(b, 0, b.Length)
        Spill()
    End Sub
    Public Sub BVarChar(s As String) ' byte length in characters, UTF-16
        If s.Length > 255 Then s = s.Substring(0, 255)
        [Byte](s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarChar(s As String) ' ushort length in characters, UTF-16
        If s.Length > 32767 Then s = s.Substring(0, 32767)
        [UShort](s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Function ToArray() As Byte()
        Return _buf.ToArray()
    End Function

    ''' A token with a ushort length prefix, its body written by fill.
    Public Sub LengthToken(token As Byte, fill As Action(Of TdsWriter))
        Dim body As New TdsWriter()
        fill(body)
        Dim data = body.ToArray()
        [Byte](token) : [UShort](data.Length) : Bytes(data)
    End Sub

    Public Sub EnvChange(type As Integer, newValue As String, oldValue As String)
        LengthToken(TokEnvChange, Sub(b)
                                      b.Byte(type) : b.BVarChar(newValue) : b.BVarChar(oldValue)
                                  End Sub)
    End Sub

    Public Sub Done(token As Byte, status As Integer, curCmd As Integer, count As Long)
        [Byte](token) : [UShort](status) : [UShort](curCmd) : [Long](count)
    End Sub

    Public Sub ErrorToken(number As Integer, severity As Integer, message As String)
        LengthToken(TokError, Sub(b)
                                  b.Int(number) : b.Byte(1) : b.Byte(severity)
                                  b.UsVarChar(message) : b.BVarChar("JALSAFEN") : b.BVarChar("") : b.Int(1)
                              End Sub)
    End Sub

    ''' Sends the full packets gathered so far, keeping the rest for later.
    Private Sub Spill()
        If _channel Is Nothing Then Return
        Dim max = _channel.PacketSize - 8
        If _buf.Length <= max Then Return
        Dim data = _buf.ToArray()
        Dim offset = 0
        While data.Length - offset > max
            _channel.SendPacket(PktReply, False, _packetId, data, offset, max)
            _packetId = CByte((_packetId + 1) And 255)
            offset += max
        End While
        _buf.SetLength(0)
        _buf.Write(data, offset, data.Length - offset)
    End Sub

    ''' Sends what is left as the message's last packet.
    Public Sub Finish()
        Spill()
        Dim data = _buf.ToArray()
        _channel.SendPacket(PktReply, True, _packetId, data, 0, data.Length)
        _buf.SetLength(0)
        _packetId = 1
    End Sub
End Class

Friend NotInheritable Class TdsReader
    Private ReadOnly _data As Byte()
    Public Pos As Integer

    Public Sub New(data As Byte(), Optional pos As Integer = 0)
        _data = data : Me.Pos = pos
    End Sub

    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= _data.Length
        End Get
    End Property
    Public Function [Byte]() As Integer
        Pos += 1 : Return _data(Pos - 1)
    End Function
    Public Function [UShort]() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(_data, Pos - 2)
    End Function
    Public Function Int() As Integer
        Pos += 4 : Return BitConverter.ToInt32(_data, Pos - 4)
    End Function
    Public Function [ULong]() As ULong
        Pos += 8 : Return BitConverter.ToUInt64(_data, Pos - 8)
    End Function
    Public Function Bytes(count As Integer) As Byte()
        Dim b(count - 1) As Byte
        Buffer.BlockCopy(_data, Pos, b, 0, count)
        Pos += count
        Return b
    End Function
    Public Function Chars(count As Integer) As String
        Pos += count * 2 : Return Encoding.Unicode.GetString(_data, Pos - count * 2, count * 2)
    End Function
    ''' Skips ALL_HEADERS at the start of a SQL batch or RPC request.
    Public Sub SkipAllHeaders()
        Dim total = BitConverter.ToInt32(_data, Pos)
        Pos += total
    End Sub
End Class
