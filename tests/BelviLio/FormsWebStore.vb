Imports BelviLio

Namespace Tests

    ''' <summary>
    ''' The BelviLio window's jobs that call the web store and MRCPIAPIV2 stand-ins, driven through their
    ''' own forms (late-bound; needs a display: xvfb-run).
    ''' </summary>
    <Collection("WebStore")>
    Public Class FormsWebStore

        Private ReadOnly standIns As WebStoreStandIns

        Public Sub New(ByVal standIns As WebStoreStandIns)
            Me.standIns = standIns
            FormsJobs.UseNewSettingsFile()
        End Sub

        <Fact>
        Public Sub LicenseViewShowsUnregistered()
            Dim form As Object = New LicenseForm
            form.Show()
            FormsJobs.Find(form, "OK_Button").PerformClick()
            Assert.Equal("Unregistered", FormsJobs.Find(form, "Label1").Text)
            form.Dispose()
        End Sub

        <Fact>
        Public Sub PingGetsTheServicesReply()
            Dim form As Object = New PingForm
            form.Show()
            FormsJobs.Find(form, "btnPing").PerformClick()
            Assert.Equal("Pong", FormsJobs.Find(form, "lblPingReply").Text)
            form.Dispose()
        End Sub

        <Fact>
        Public Sub GiftCardPingSendsAGetAndReadsTheReply()
            Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            probe.Start()
            Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
            probe.Stop()
            Dim listener As New Net.HttpListener()
            listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
            listener.Start()
            Dim answer As New Threading.Thread(Sub()
                                                   Try
                                                       Dim context As Net.HttpListenerContext = listener.GetContext()
                                                       Dim body As Byte() = System.Text.Encoding.UTF8.GetBytes("{""status"":""" & context.Request.HttpMethod & """,""message"":""OK""}")
                                                       context.Response.OutputStream.Write(body, 0, body.Length)
                                                       context.Response.Close()
                                                   Catch ex As Exception
                                                   End Try
                                               End Sub)
            answer.Start()
            Dim reply As ServiceResponse
            Try
                reply = ConnectionHelper.SendRequest(New Uri("http://127.0.0.1:" & port & "/merchants/1/vendors/v5"), System.Text.Encoding.UTF8.GetBytes("null"), "application/json;charset=utf-8", "GET")
            Finally
                listener.Close()
            End Try
            Assert.Equal("GET", reply.status)
            Assert.Equal("OK", reply.message)
        End Sub

        <Fact>
        Public Sub UpdateCheckTakesTheServicesVersionAndIsRefused()
            DataAccess2.LoadAssemblyInfo()
            Dim reply As String = Path.Combine(standIns.MrcpFolder, "version-reply.txt")
            File.WriteAllText(reply, "9.8.7.6")
            Try
                AppState.yi()
                DataAccess2.CheckForUpdate()
                Assert.False(AppState.CheckVersion(DataAccess2.LatestVersion))
            Finally
                File.Delete(reply)
            End Try
            Assert.Equal("9.8.7.6", DataAccess2.LatestVersion)
        End Sub

        <Fact>
        Public Sub WebServiceTestSavesTheParametersAndIsGreeted()
            Dim form As Object = New ConnectionSettingsForm
            form.Show()
            FormsJobs.Find(form, "tbStoreLogin").Text = " store "
            FormsJobs.Find(form, "tbStorePassword").Text = "secret"
            FormsJobs.Find(form, "tbWebServiceKey").Text = "stand-in-key"
            FormsJobs.Find(form, "btSave").PerformClick()
            Assert.Equal("Hello World", FormsJobs.Find(form, "lbErrorMessage").Text)
            form.Dispose()
            Assert.Equal("store", DataAccess2.ApiSettings.RMSLogin)
        End Sub

    End Class

End Namespace
