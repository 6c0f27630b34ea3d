' Stand-in (stubs/WebStore), not the real services: starts the local SOAP 1.1 stand-ins on 127.0.0.1,
' the web store (OrderTasks.asmx, ProductTasks.asmx) on one port and, when given, the maker's
' MRCPIAPIV2 service (MRCPIAPIV2.asmx) on another.
' Usage: WebStore.exe <store port> <store data file> [<mrcp port> <mrcp data folder>]
Imports System.Net
Imports System.Threading

Module Program

    Function Main(ByVal args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: WebStore.exe <store port> <store data file> [<mrcp port> <mrcp data folder>]")
            Return 2
        End If
        Dim servers As New List(Of Thread)
        Dim store As New StoreService(Path.GetFullPath(args(1)))
        servers.Add(Serve(CInt(args(0)), AddressOf store.Handle))
        If args.Length >= 4 Then
            Dim mrcp As New MrcpService(Path.GetFullPath(args(3)))
            servers.Add(Serve(CInt(args(2)), AddressOf mrcp.Handle))
        End If
        Console.WriteLine("WebStore stand-in listening")
        For Each server In servers
            server.Join()
        Next
        Return 0
    End Function

    ' One thread a port; requests on a port are answered one at a time, so a data file is never
    ' read and written by two requests at once.
    Private Function Serve(ByVal port As Integer, ByVal handler As Soap.OperationHandler) As Thread
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim worker As New Thread(Sub()
                                     While True
                                         Soap.Answer(listener.GetContext(), handler)
                                     End While
                                 End Sub)
        worker.Start()
        Return worker
    End Function

End Module
