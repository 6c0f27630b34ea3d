''' <summary>
''' Calls the License method of a SOAP client with the settings file path and the value from
''' DataAccess2.Config.bwm(), then shows Registered, Unregistered or the exception message in
''' ResultLabel. The close button closes the form.
''' </summary>
Public NotInheritable Class LicenseForm

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub


    Private Sub CheckLicenseButton_Click(sender As Object, e As EventArgs) Handles CheckLicenseButton.Click
        Dim client As New BelviLio.MRCPAPIV2.MRCPIAPIV2SoapClient
        Dim eqkey As String = DataAccess2.SettingsFilePath
        Dim dcttry As String = DataAccess2.Config.bwm()
        Try
            If (client.License(eqkey, dcttry)) Then
                ResultLabel.Text = "Registered"
            Else
                ResultLabel.Text = "Unregistered"
            End If
        Catch ex As Exception
            ResultLabel.Text = ex.Message
        End Try

        ' This runs after the success branch and after the catch, so the label is shown even when
        ' the call throws.
        ResultLabel.Visible = True
    End Sub

End Class
