Imports System.IO.Compression
Imports MiriLor

Namespace Tests

    ''' <summary>
    ''' The service's licence gates: the status refresh and the startup tasks ask MRCPIAPIV2 License
    ''' with the settings' web key and registration key, and stay closed when it gives no yes. No
    ''' stand-in runs here; a listener on the tests' MRCPIAPIV2 port notes what is sent and answers
    ''' no service, so the call fails.
    ''' </summary>
    Public Class CoreGates

        <Fact>
        Public Sub GatesAskTheLicenceWithTheKeysAndStayClosed()
            JobsSettings.Load(Nothing, "1624737337", "web-key", "baa", "reg-key")
            DatabaseHelper.Config.LogLevel = LogLevel.DEBUGGING
            DatabaseHelper.ServiceAvailable = True
            Dim requests As New List(Of String)
            Dim listener As New Net.HttpListener()
            listener.Prefixes.Add("http://127.0.0.1:18092/")
            listener.Start()
            Dim notes As New Threading.Thread(Sub()
                                                  Try
                                                      While True
                                                          Dim context As Net.HttpListenerContext = listener.GetContext()
                                                          requests.Add(New StreamReader(context.Request.InputStream).ReadToEnd())
                                                          context.Response.StatusCode = 503
                                                          context.Response.Close()
                                                      End While
                                                  Catch ex As Exception
                                                  End Try
                                              End Sub)
            notes.Start()
            Try
                Call New OrderWatchService().OnRefreshTick(Nothing, Nothing)
                DatabaseHelper.RunStartupTasks()
            Finally
                listener.Close()
            End Try

            Assert.False(DatabaseHelper.ServiceAvailable)
            Assert.False(File.Exists(DatabaseHelper.StartupFlagPath))
            Assert.Contains("You must be a valid client to perform an upgrade.", JobsSettings.LogText())
            Assert.Equal(2, requests.Count)
            Assert.All(requests, Sub(request) Assert.Matches("<License .*>web-key<.*>reg-key<", request))
        End Sub

    End Class

    ''' <summary>The contact export against the MRCPIAPIV2 stand-in.</summary>
    <Collection("WebStore")>
    Public Class CoreGatesExport

        Private ReadOnly standIns As WebStoreStandIns

        Public Sub New(ByVal standIns As WebStoreStandIns)
            Me.standIns = standIns
        End Sub

        <Fact>
        Public Sub ContactExportUploadsTheFileItWrote()
            JobsSettings.Load(Nothing, "1624737337", "web-key", "baa", "reg-key")
            Dim contacts As New ContactDataSet
            contacts.TableCollection("Crm_exp").Rows.Add("C100", "2", "E", "AB1 2CD", "Smith", "2026-02-01", "", "Jones")

            ContactExporter.ExportAndUploadArchive(contacts)

            Dim written As String = File.ReadAllText(DatabaseHelper.ContactExportPath)
            Assert.Equal({"Cons Acc No,Stage,Action,Postcode,Surname,Install Appt Due,Attempt Date, Consultant", "C100,2,E,AB1 2CD,Smith,2026-02-01,,Jones", ""}, written.Split({vbCrLf}, StringSplitOptions.None))
            Dim upload As String = Directory.GetFiles(Path.Combine(standIns.MrcpFolder, "uploads")).Max()
            Dim unpacked As String = Path.Combine(standIns.MrcpFolder, "unpacked")
            ZipFile.ExtractToDirectory(upload, unpacked)
            Assert.Equal(written, File.ReadAllText(Directory.GetFiles(unpacked).Single()))
            Assert.Contains("webkey=web-key regkey=reg-key", File.ReadAllLines(Path.Combine(standIns.MrcpFolder, "uploads.log")).Last())
        End Sub

    End Class

End Namespace
