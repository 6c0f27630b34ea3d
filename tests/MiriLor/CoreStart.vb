Imports MiriLor

' The program keeps its state in modules (DatabaseHelper), so its tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The service's start and timer work: settings loaded and written back, the timer tick, the
''' status refresh, the startup tasks' licence gate, and the log and archive clean-ups. Each test
''' runs in a folder of its own with the shipped settings file, and the database out of reach.
''' </summary>
Public Class CoreStart
    Private ReadOnly folder As String

    Public Sub New()
        ' The shipped settings, with the database on a closed port.
        folder = Tests.JobsSettings.Write(Nothing)
    End Sub

    Private Function SettingsRow() As DataRow
        Dim data As New SetupDataSet
        data.ReadXml(Path.Combine(folder, "Setup.xml"), XmlReadMode.InferSchema)
        Return data.Tables(StringLookup.GetString(1624737651)).Rows(0)
    End Function

    <Fact>
    Public Sub FirstStartWritesDefaultsBackAndTheNextStartReadsThem()
        DatabaseHelper.LoadSettings()

        ' Read from the file: the interval the timer uses.
        Assert.Equal(5, DatabaseHelper.Config.GetDataLoadInterval())
        ' Written back on the first start: the serviceenabled default and the password, encrypted.
        Dim row As DataRow = SettingsRow()
        Assert.True(CBool(row(StringLookup.GetString(1624736312))))
        Dim stored As String = CStr(row(StringLookup.GetString(1624737767)))
        Assert.NotEqual("change-me", stored)
        Assert.Equal("change-me", DatabaseHelper.DecryptValue(stored))

        ' The next start reads what is stored rather than the default.
        row(StringLookup.GetString(1624736312)) = "False"
        row.Table.DataSet.WriteXml(Path.Combine(folder, "Setup.xml"))
        DatabaseHelper.LoadSettings()
        Assert.False(DatabaseHelper.Config.ServiceEnabled)
        Assert.Equal("change-me", DatabaseHelper.Password)
    End Sub

    <Fact>
    Public Sub RunServicesTickDoesNoLoadsWhileTheServiceIsUnavailable()
        DatabaseHelper.Config.LogLevel = LogLevel.DEBUGGING
        DatabaseHelper.ServiceAvailable = False
        Dim tick As Reflection.MethodInfo = GetType(OrderWatchService).GetMethod("RunServices", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        tick.Invoke(New OrderWatchService(), New Object() {Nothing, Nothing})
        Assert.Contains("SERVICE IS NOT ENABLED TO DO DATA LOADS, IS SET TO:False", Tests.JobsSettings.LogText())
    End Sub

    <Fact>
    Public Sub ScheduleWindowOverMidnightHoldsTheHoursAfterMidnight()
        DatabaseHelper.Config.ImportTimeStart = "2300"
        DatabaseHelper.Config.ImportTimeEnd = (Now.Hour + 1).ToString("00") & "00"
        If Now.Hour < 22 Then Assert.True(DatabaseHelper.IsWithinScheduleWindow())
    End Sub

    <Fact>
    Public Sub StartupTasksStayOffWhileTheFlagFileIsThere()
        DatabaseHelper.Config.LogLevel = LogLevel.DEBUGGING
        File.WriteAllText(DatabaseHelper.StartupFlagPath, String.Empty)
        DatabaseHelper.RunStartupTasks()
        Assert.Contains("Upgrading is turned off.", Tests.JobsSettings.LogText())
        Assert.True(File.Exists(DatabaseHelper.StartupFlagPath))
    End Sub

    <Fact>
    Public Sub LogPurgeKeepsYesterdayAndToday()
        Dim logger As New ActivityLogger
        logger.VerifyDatabase()
        Dim old As String = Tests.JobsSettings.LogFile(2)
        Dim yesterday As String = Tests.JobsSettings.LogFile(1)
        File.WriteAllText(old, "x")
        File.WriteAllText(yesterday, "x")
        logger.PurgeOldEntries()
        Assert.False(File.Exists(old))
        Assert.True(File.Exists(yesterday))
    End Sub

    <Fact>
    Public Sub ArchiveStepKeepsTodaysFiles()
        OrderArchive.AddNote("orders", "today")
        Dim earlier As String = Path.Combine(OrderArchive.ArchiveFolder(), "orders_old.txt")
        File.WriteAllText(earlier, "old")
        File.SetLastWriteTime(earlier, Today.AddDays(-1))
        OrderArchive.ArchiveOldProducts(0)
        Assert.False(File.Exists(earlier))
        Assert.Single(Directory.GetFiles(OrderArchive.ArchiveFolder()))
    End Sub
End Class
