Imports System.Reflection

''' <summary>
''' EvraNex's MaintenanceService jobs, each called as its timer calls it (sender and event
''' arguments unused), through the classes the service is joined to. The service's status (cjf,
''' MiriLor's ServiceAvailable) answers no here, so the jobs it gates stay idle; these are the jobs
''' that run.
''' </summary>
Public Class EvraNexMaintenanceJobs
    Private ReadOnly service As New EvraNex.MaintenanceService()

    Public Sub New()
        ' The service's start step: MiriLor's Initialize and the paths of its own files.
        EvraNex.Initialize()
    End Sub

    Private Sub Run(ByVal name As String, ByVal ParamArray args() As Object)
        GetType(EvraNex.MaintenanceService).GetMethod(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).Invoke(service, args)
    End Sub

    <Fact>
    Public Sub StartupTasksReleaseTheMarkersAnEarlierRunLeft()
        Dim markers As String() = {EvraNex.PrimaryImportMarker, EvraNex.SecondaryImportMarker, EvraNex.TertiaryImportMarker, EvraNex.QuaternaryImportMarker, MiriLor.DatabaseHelper.ExportFilePath}
        For Each marker As String In markers
            File.Create(marker).Dispose()
        Next
        Run("RunStartupTasks")
        For Each marker As String In markers
            Assert.False(File.Exists(marker), marker)
        Next
    End Sub

    <Fact>
    Public Sub InfoMessagesCheck1RunsAtAnyHourWhenItsTriggerFileIsThere()
        File.Create(MiriLor.DatabaseHelper.ExportFilePath).Dispose()
        Run("OnInfoMessagesCheck1Elapsed", Nothing, Nothing)
        ' The trigger is taken and the run's own marker (cix) made and released again.
        Assert.False(File.Exists(MiriLor.DatabaseHelper.ExportFilePath))
        Assert.False(File.Exists(MiriLor.DatabaseHelper.DataFilePath))
    End Sub

    <Fact>
    Public Sub InfoMessagesCheck1LeavesARunWhoseMarkerStandsAlone()
        File.Create(MiriLor.DatabaseHelper.ExportFilePath).Dispose()
        File.Create(MiriLor.DatabaseHelper.DataFilePath).Dispose()
        Run("OnInfoMessagesCheck1Elapsed", Nothing, Nothing)
        ' The trigger is taken, but cix marks a run already under way, so nothing starts again.
        Assert.False(File.Exists(MiriLor.DatabaseHelper.ExportFilePath))
        Assert.True(File.Exists(MiriLor.DatabaseHelper.DataFilePath))
        File.Delete(MiriLor.DatabaseHelper.DataFilePath)
    End Sub

    <Fact>
    Public Sub InfoMessagesCheck2RunsOnceForItsTriggerFile()
        File.Create(MiriLor.DatabaseHelper.StagingFilePath).Dispose()
        Run("OnInfoMessagesCheck2Elapsed", Nothing, Nothing)
        Assert.False(File.Exists(MiriLor.DatabaseHelper.StagingFilePath))
    End Sub

    ' The worker tick, tried behind the gate with uploads on and a schedule window around now (one
    ' that wraps runs to the next day), runs both product syncs on cht for the whole catalogue; each
    ' sends its own full-catalogue statement, whose hidden text the SQL stand-in refuses.
    <Fact>
    Public Sub WorkerTickRunsBothProductSyncsOnTheWholeCatalogue()
        Using host As New Tests.SqlServerHost()
            Tests.JobsSettings.Load(host, "1624737514", "true", "1624751699", "false", "1624751685", If(Now.Hour = 0, "0000", Now.AddHours(-1).ToString("HHmm")), "1624751644", Now.AddHours(1).ToString("HHmm"))
            MiriLor.DatabaseHelper.ServiceAvailable = True
            Try
                Run("OnWorkerThreadsElapsed", Nothing, Nothing)
            Finally
                MiriLor.DatabaseHelper.ServiceAvailable = False
            End Try
            Dim log As String = Tests.JobsSettings.LogText()
            Assert.Contains("SOURCE{" & MiriLor.StringLookup.xm(1624574560) & "} MESSAGE{" & MiriLor.StringLookup.xm(1624755181), log)
            Assert.Contains(MiriLor.StringLookup.xm(1624574663) & MiriLor.StringLookup.xm(1624574596), log)
            Assert.Contains(MiriLor.StringLookup.xm(1624573509) & MiriLor.DatabaseHelper.Config.GetDatabaseName(), log)
        End Using
    End Sub

    <Fact>
    Public Sub LogCleaningTickRefreshesTheServiceStatus()
        MiriLor.DatabaseHelper.ServiceAvailable = True
        Run("OnLogCleaningElapsed", Nothing, Nothing)
        Assert.Equal(MiriLor.OrderArchive.IsServiceAvailable(), MiriLor.DatabaseHelper.ServiceAvailable)
    End Sub
End Class
