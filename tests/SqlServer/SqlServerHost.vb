' Starts the SQL Server stand-in (stubs/SqlServer) on a free port with a new SQLite file, and stops it.
Imports System.Net
Imports System.Net.Sockets

Namespace Tests
    Public Class SqlServerHost
        Implements IDisposable

        Public ReadOnly Port As Integer
        Public ReadOnly DataFile As String
        Private ReadOnly server As Process

        Public Sub New()
            Dim probe As New TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            Port = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
            DataFile = Path.Combine(Path.GetTempPath(), "sqlserver-" & Guid.NewGuid().ToString("N") & ".sqlite")
            server = StandIn.Start("SqlServer", Port, String.Format("{0} ""{1}"" ""{2}""", Port, DataFile, Path.Combine(StandIn.Root(), "db", "schema.sql")))
        End Sub

        ' The server as the programs' settings name it.
        Public ReadOnly Property ServerName As String
            Get
                Return "127.0.0.1," & Port
            End Get
        End Property

        Public Function ConnectionString(database As String) As String
            Return "Data Source=" & ServerName & ";Initial Catalog=" & database & ";User ID=sa;Password=sa;Pooling=false"
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            StandIn.Halt(server)
            File.Delete(DataFile)
        End Sub
    End Class
End Namespace
