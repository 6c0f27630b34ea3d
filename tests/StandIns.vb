' Starts a stand-in of stubs/ under mono, waits until it listens, and stops it: the one start of
' SqlServerHost and WebStoreStandIns.
Imports System.Net.Sockets

Namespace Tests
    Public Module StandIn
        ''' <summary>The checkout's root folder, the one holding Program.slnx.</summary>
        Public Function Root() As String
            Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
            While Not File.Exists(Path.Combine(folder, "Program.slnx"))
                folder = Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar))
            End While
            Return folder
        End Function

        ''' <summary>Runs stubs/name's built name.exe with the arguments and waits until it answers on the port.</summary>
        Public Function Start(ByVal name As String, ByVal port As Integer, ByVal arguments As String) As Process
            Dim exe As String = Directory.GetFiles(Path.Combine(Root(), "stubs", name, "bin"), name & ".exe", SearchOption.AllDirectories).First()
            Dim server As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & arguments) With {.UseShellExecute = False})
            For attempt As Integer = 1 To 100
                Try
                    Using probe As New TcpClient("127.0.0.1", port)
                    End Using
                    Return server
                Catch ex As SocketException
                    If server.HasExited Then Exit For
                    Threading.Thread.Sleep(100)
                End Try
            Next
            Throw New InvalidOperationException("the " & name & " stand-in did not start: " & exe)
        End Function

        Public Sub Halt(ByVal server As Process)
            If Not server.HasExited Then server.Kill()
            server.WaitForExit()
        End Sub
    End Module
End Namespace
