' The names EvraNex's MaintenanceService calls these members by (the same start, status, file and
' connection steps as OrderWatchService's).
Partial Module DatabaseHelper

    Public Sub cjy()
        RefreshServiceStatus()
    End Sub

    Public ReadOnly Property cjf As Boolean
        Get
            Return ServiceAvailable
        End Get
    End Property

    Public ReadOnly Property cix As String
        Get
            Return DataFilePath
        End Get
    End Property

    Public ReadOnly Property ciy As String
        Get
            Return ExportFilePath
        End Get
    End Property

    Public ReadOnly Property ciz As String
        Get
            Return StagingFilePath
        End Get
    End Property

    Public Sub cjz()
        RemoveDataFile()
    End Sub

    Public Sub cka()
        RemoveExportFile()
    End Sub

    Public Sub ckb()
        RemoveStagingFile()
    End Sub

    Public Sub cjq()
        DeleteFlagFile()
    End Sub

    Public Function fqy() As String
        Return BuildConnectionString()
    End Function

    Public Function fsw() As Boolean
        Return MeasureConnectionLatency()
    End Function

    Public Function cjo() As Boolean
        Return IsWithinScheduleWindow()
    End Function
End Module
