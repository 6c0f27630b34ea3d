' The names EvraNex's MaintenanceService calls the licence status by (the same refresh and
' answer as OrderWatchService's).
Partial Module DatabaseHelper

    Public Sub cjy()
        RefreshServiceStatus()
    End Sub

    Public ReadOnly Property cjf As Boolean
        Get
            Return ServiceAvailable
        End Get
    End Property
End Module
