Imports BelviLio

Namespace Tests

    ''' <summary>The REST posts of the desktop app's API jobs, against the listener of JobsApiPosting.</summary>
    Public Class ApiPosting

        ' An error page that is not JSON comes back as status "error", so the loop over the receipts
        ' goes on with the next one.
        <Fact>
        Public Sub PaymentPostAnsweredWithAnErrorPageGivesAFailedReply()
            DataAccess2.Config = New AppConfig(CoreSettings.TempFile())
            Dim reply As PaymentModels.PaymentResponse = PaymentSync.SendRequest(JobsApiPosting.AnswerOnce(500, "<html>Internal Server Error</html>"), System.Text.Encoding.UTF8.GetBytes("{}"), "application/json", "POST")
            Assert.Equal("error", reply.status)
        End Sub

        ' The subscriber service's error page likewise gives status "Error" instead of ending the
        ' subscriber sync.
        <Fact>
        Public Sub SubscriberPostAnsweredWithAnErrorPageGivesAFailedPage()
            DataAccess2.Config = New AppConfig(CoreSettings.TempFile())
            Dim page As SubscriberSyncService.SubscriberPage = ApiClient2.SendRequestBytes(JobsApiPosting.AnswerOnce(502, "<html>Bad Gateway</html>"), System.Text.Encoding.UTF8.GetBytes("{}"), "application/json", "POST")
            Assert.Equal("Error", page.status)
        End Sub

    End Class

End Namespace
