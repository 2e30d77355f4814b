' Stand-in for Microsoft SQL Server in JalsaFen's tests and runs (not part of the program itself).
' A small TDS server on 127.0.0.1 that lets System.Data.SqlClient talk to PostgreSQL: each client
' connection gets its own thread and its own PostgreSQL connection, and each SQL Server catalog
' (LOGIN7's database) is the PostgreSQL database of the same name in lower case.
' Usage: mono SqlServer.exe [port]   (port 1433 by default)
' PostgreSQL settings: environment variable JALSAFEN_PG (Npgsql connection string without the database).
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Public Const DefaultPg As String = "Host=127.0.0.1;Port=5432;Username=postgres;Password=postgres"

    Function Main(args As String()) As Integer
        Dim port = If(args.Length > 0, Integer.Parse(args(0)), 1433)
        Dim pg = Environment.GetEnvironmentVariable("JALSAFEN_PG")
        If String.IsNullOrWhiteSpace(pg) Then pg = DefaultPg
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Log(0, $"listening on 127.0.0.1:{port}, PostgreSQL {Session.Describe(pg)}")
        Do
            Dim client = listener.AcceptTcpClient()
            Dim worker As New Thread(AddressOf New Session(client, pg).Run) With {.IsBackground = True}
            worker.Start()
        Loop
    End Function

    Private ReadOnly LogLock As New Object()

    Public Sub Log(connection As Integer, text As String)
        SyncLock LogLock
            Console.WriteLine($"{DateTime.Now:HH:mm:ss.fff} [{connection}] {text}")
        End SyncLock
    End Sub
End Module
