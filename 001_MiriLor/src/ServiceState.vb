''' <summary>Service states reported to the service control manager (SERVICE_STATUS.dwCurrentState).</summary>
Public Enum ServiceState As Integer
    SERVICE_STOPPED = 1
    SERVICE_START_PENDING = 2
    SERVICE_STOP_PENDING = 3
End Enum
