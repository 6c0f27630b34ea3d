''' <summary>
''' Plain data holder pairing a status string with a message string.
''' </summary>
Public NotInheritable Class OperationResult
    Public Property status As String
    Public Property message As String
End Class
