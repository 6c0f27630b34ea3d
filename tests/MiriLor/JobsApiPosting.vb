Imports MiriLor

Namespace Tests

    ''' <summary>
    ''' The REST posts of the service's API jobs against a listener on a free port that answers each
    ''' request once, with the status and body a test gives.
    ''' </summary>
    Public Class JobsApiPosting

        ' Starts a listener that answers one request with the given status and body; returns its address.
        Friend Shared Function AnswerOnce(ByVal status As Integer, ByVal body As String) As Uri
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
                                                       Dim reply As Byte() = System.Text.Encoding.UTF8.GetBytes(body)
                                                       context.Response.StatusCode = status
                                                       context.Response.ContentLength64 = reply.Length
                                                       context.Response.OutputStream.Write(reply, 0, reply.Length)
                                                       context.Response.Close()
                                                   Catch ex As Exception
                                                   End Try
                                                   listener.Close()
                                               End Sub)
            answer.Start()
            Return New Uri("http://127.0.0.1:" & port & "/payments")
        End Function

        ' An error page that is not JSON comes back as a failed reply, so the loop over the due
        ' payments goes on with the next one.
        <Fact>
        Public Sub PaymentPostAnsweredWithAnErrorPageGivesAFailedReply()
            JobsSettings.Load(Nothing)
            Dim reply As PaymentModels.PaymentResponse = PaymentProcessor.PostPaymentRequest(AnswerOnce(500, "<html>Internal Server Error</html>"), System.Text.Encoding.UTF8.GetBytes("{}"), "application/json", "POST")
            Assert.Equal(StringLookup.GetString(1624766874), reply.status)
        End Sub

        ' The subscriber service's error page likewise gives the failed status instead of ending
        ' the subscriber sync.
        <Fact>
        Public Sub SubscriberPostAnsweredWithAnErrorPageGivesAFailedPage()
            JobsSettings.Load(Nothing)
            Dim page As SubscriberSyncService.SubscriberPage = ApiClient.SendPayload(AnswerOnce(502, "<html>Bad Gateway</html>"), System.Text.Encoding.UTF8.GetBytes("{}"), "application/json", "POST")
            Assert.Equal(StringLookup.GetString(1624766874), page.status)
        End Sub

    End Class

End Namespace
