''' <summary>
''' The invoice export's settings (DatabaseHelper.SyncSettings): columns named Sync.&lt;member&gt;
''' in the settings row.
''' </summary>
Public Class SyncSettings

    Private Function Value(ByVal name As String, ByVal fallback As Object) As Object
        Return DatabaseHelper.Config.Setting("Sync." & name, fallback)
    End Function

    Public Function IsEnabled() As Boolean
        Return CBool(Value("IsEnabled", False))
    End Function

    Public Function GetApiHost() As String
        Return CStr(Value("ApiHost", String.Empty))
    End Function

    Public Function GetApiKey() As String
        Return CStr(Value("ApiKey", String.Empty))
    End Function

    Public Function GetApiSecret() As String
        Return CStr(Value("ApiSecret", String.Empty))
    End Function

    Public Function GetMonthOffset() As Integer
        Return CInt(Value("MonthOffset", 0))
    End Function

    Public Function GetOrderDatabase() As String
        Return CStr(Value("OrderDatabase", String.Empty))
    End Function

    Public Function GetSyncDatabase() As String
        Return CStr(Value("SyncDatabase", String.Empty))
    End Function

End Class
