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
End Class
