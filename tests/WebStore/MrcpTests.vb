Imports MiriLor

Namespace Tests

    ''' <summary>
    ''' The maker's MRCPIAPIV2 operations that the programs call, through their own code, against the
    ''' stand-in.
    ''' </summary>
    <Collection("WebStore")>
    Public Class MrcpTests

        Private ReadOnly standIns As WebStoreStandIns

        Public Sub New(ByVal standIns As WebStoreStandIns)
            Me.standIns = standIns
            WebStoreStandIns.UseStoreCredentialsInMiriLor()
        End Sub

        <Fact>
        Public Sub LogEntryGoesToTheServiceWhenItsPingAnswersOk()
            FormsJobs.UseNewSettingsFile()
            BelviLio.DataAccess2.Config.WriteSetting("loglevel", 4)
            BelviLio.DataAccess2.Config.WriteSetting("isremotelogenabled", "true")
            Dim entry As New BelviLio.Logger.LogEntry
            entry.SetLevel(BelviLio.LogLevel.ERRORS)
            entry.SetDate(Now)
            entry.SetSource("MrcpTests")
            entry.SetMessage("entry " & Guid.NewGuid().ToString())
            Dim reply As String = Path.Combine(standIns.MrcpFolder, "ping-reply.txt")
            File.WriteAllText(reply, "OK")
            Try
                Call New BelviLio.Logger().Log(entry)
            Finally
                File.Delete(reply)
            End Try

            Assert.Contains(entry.GetMessage(), File.ReadAllText(Path.Combine(standIns.MrcpFolder, "logging.log")))
        End Sub

    End Class

End Namespace
