''' <summary>The HTTP calls of the REST jobs that are made outside a job's own module.</summary>
Public Module HttpClientHelper

    ''' <summary>Sends the bytes to the address as InvoiceSync sends its requests, and gives the reply's status and message.</summary>
    Public Function PostData(ByVal uri As System.Uri, ByVal data As Byte(), ByVal contentType As String, ByVal method As String) As OperationResult
        Dim reply As OrderModels3.ApiResult = InvoiceSync.SendRequest(uri, data, contentType, method)
        If reply Is Nothing Then
            Return Nothing
        End If
        Return New OperationResult With {.status = reply.status, .message = reply.message}
    End Function

    ''' <summary>True when a network connection is available.</summary>
    Public Function CheckConnection() As Boolean
        Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function

    Public Const APP_JSON As String = "application/json"
    Public Const GET_METHOD As String = "GET"
End Module
