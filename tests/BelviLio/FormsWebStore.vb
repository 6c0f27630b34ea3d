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
