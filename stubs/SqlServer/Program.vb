' A stand-in for SQL Server: a small TDS server on 127.0.0.1 that runs what SqlClient sends on a SQLite file.
' Start: mono SqlServer.exe <port> <sqlite file> [schema.sql]   (a new SQLite file gets the schema)
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: SqlServer.exe <port> <sqlite file> [schema.sql]")
            Return 2
        End If
        Dim store As New SqlStore(args(1), If(args.Length > 2, args(2), Nothing))
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & args(0) & ", data in " & args(1))
        Do
            Dim client = listener.AcceptTcpClient()
            Dim session As New TdsSession(client, store)
            Dim worker As New Thread(AddressOf session.Run)
            worker.IsBackground = True
            worker.Start()
        Loop
    End Function
End Module
