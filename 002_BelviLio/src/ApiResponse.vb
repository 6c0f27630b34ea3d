''' <summary>The reply of the customer REST API (CustomerSync2): a status and a message.</summary>
Public Class ApiResponse
    Public Property status As String
    Public Property message As String
End Class
