Imports BelviLio

''' <summary>The rules the BelviLio sync jobs rest on that run without the back ends.</summary>
Public Class CoreSync

    <Fact>
    Public Sub OrderImportDoesNotStartWhileTheLockFileIsHeld()
        Dim lockFile As String = Path.Combine(Path.GetTempPath(), "belvilio-lock-" & Guid.NewGuid().ToString("N"))
        File.WriteAllText(lockFile, "held")
        DataAccess2.Config = New AppConfig(lockFile & ".xml")
        DataAccess2.Config.WriteSetting("poolingenabled", True)
        DataAccess2.Config.WriteSetting("timezonemode", "UTC")
        Dim oldLock As String = DataAccess2.LockFilePath
        DataAccess2.LockFilePath = lockFile
        Try
            DataAccess2.RunStartup()
        Finally
            DataAccess2.LockFilePath = oldLock
        End Try

        Assert.Equal("held", File.ReadAllText(lockFile))
    End Sub

    <Fact>
    Public Sub OrderImportWindowComesFromTheSetupFile()
        Dim file As String = CoreSettings.TempFile()
        Dim written As New SetupDataSet()
        Dim row As SetupDataSet.SetupRow = written.Setup.NewSetupRow()
        row(written.Setup.CommandObjectColumn) = "1"
        row.ordersenabled = True
        row.ImpOrdersByTime = True
        row.ImpOrdersByTimeStart = "0000"
        row.ImpOrdersByTimeEnd = "0000"
        written.Setup.Rows.Add(row)
        written.WriteXml(file)

        DataAccess2.Config = New AppConfig(file)

        Assert.True(DataAccess2.Config.PoolingEnabled())
        Assert.True(DataAccess2.Config.InitDBConn())
        Assert.False(DataAccess2.IsWithinDailyWindow())
        DataAccess2.Config.WriteSetting("byk", "2359")
        If Now.TimeOfDay > TimeSpan.FromMinutes(1) AndAlso Now.TimeOfDay < New TimeSpan(23, 58, 0) Then
            Assert.True(DataAccess2.IsWithinDailyWindow())
        End If
    End Sub

    ' A window across midnight (23:59 to an hour from now) holds the hours after midnight too.
    <Fact>
    Public Sub OrderImportWindowAcrossMidnightHoldsTheMorning()
        DataAccess2.Config = New AppConfig(CoreSettings.TempFile())
        DataAccess2.Config.WriteSetting("byj", "2359")
        DataAccess2.Config.WriteSetting("byk", Now.AddHours(1).ToString("HHmm"))
        If Now.Hour < 22 Then
            Assert.True(DataAccess2.IsWithinDailyWindow())
        End If
    End Sub
End Class
