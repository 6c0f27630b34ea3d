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
            Dim root = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While root IsNot Nothing AndAlso Not File.Exists(Path.Combine(root.FullName, "db", "schema.sql"))
                root = root.Parent
            End While
            Dim exe = Directory.GetFiles(Path.Combine(root.FullName, "stubs", "SqlServer", "bin"), "SqlServer.exe", SearchOption.AllDirectories).First()
            Dim probe As New TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            Port = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
            DataFile = Path.Combine(Path.GetTempPath(), "sqlserver-" & Guid.NewGuid().ToString("N") & ".sqlite")
            Dim start As New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}"" ""{3}""", exe, Port, DataFile, Path.Combine(root.FullName, "db", "schema.sql")))
            start.UseShellExecute = False
            server = Process.Start(start)
            For attempt = 1 To 100
                Try
                    Using client As New TcpClient("127.0.0.1", Port)
                        Return
                    End Using
                Catch ex As SocketException
                    If server.HasExited Then Exit For
                    Threading.Thread.Sleep(100)
                End Try
            Next
            Throw New InvalidOperationException("the SQL Server stand-in did not start: " & exe)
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
            If Not server.HasExited Then server.Kill()
            server.WaitForExit()
            File.Delete(DataFile)
        End Sub
    End Class
End Namespace
