' Calls the SOAP service's Ping with the settings path and API key, then shows its reply or the
' exception message.
Partial Class PingForm



    Private Sub PingButton_Click(sender As Object, e As EventArgs) Handles PingButton.Click

        Dim bad = New BelviLio.MRCPAPIV2.MRCPIAPIV2SoapClient

        Try

            Me.lblPingReply.Text = bad.Ping(DataAccess2.SettingsFilePath, DataAccess2.Config.ApiKey())

        Catch Ex As Exception

            Me.lblPingReply.Text = Ex.Message

        Finally

            ' Runs whether or not Ping threw.
            CloseClient(bad)

        End Try

        ' The label is shown for both outcomes.
        Me.lblPingReply.Visible = True

    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
End Class
