Imports BelviLio

Namespace Tests

    ''' <summary>
    ''' The BelviLio window's jobs that call the web store and MRCPIAPIV2 stand-ins, driven through their
    ''' own forms (late-bound; needs a display: xvfb-run).
    ''' </summary>
    <Collection("WebStore")>
    Public Class FormsWebStore

        Public Sub New(ByVal standIns As WebStoreStandIns)
            DataAccess2.Config = New AppConfig(Path.Combine(Path.GetTempPath(), "belvilio-forms-" & Guid.NewGuid().ToString("N") & ".xml"))
        End Sub

        Private Shared Function Find(ByVal form As Object, ByVal name As String) As Object
            Return form.Controls.Find(name, True)(0)
        End Function

        <Fact>
        Public Sub LicenseViewShowsUnregistered()
            Dim form As Object = New LicenseForm
            form.Show()
            Find(form, "OK_Button").PerformClick()
            Assert.Equal("Unregistered", Find(form, "Label1").Text)
            form.Dispose()
        End Sub

        <Fact>
        Public Sub PingGetsTheServicesReply()
            Dim form As Object = New PingForm
            form.Show()
            Find(form, "btnPing").PerformClick()
            Assert.Equal("Pong", Find(form, "lblPingReply").Text)
            form.Dispose()
        End Sub

        <Fact>
        Public Sub WebServiceTestSavesTheParametersAndIsGreeted()
            Dim form As Object = New ConnectionSettingsForm
            form.Show()
            Find(form, "tbStoreLogin").Text = " store "
            Find(form, "tbStorePassword").Text = "secret"
            Find(form, "tbWebServiceKey").Text = "stand-in-key"
            Find(form, "btSave").PerformClick()
            Assert.Equal("Hello World", Find(form, "lbErrorMessage").Text)
            form.Dispose()
            Assert.Equal("store", DataAccess2.ApiSettings.RMSLogin)
        End Sub

    End Class

End Namespace
