' Lets the user edit, save and test the login, password and web service key kept in
' DataAccess2.ApiSettings. The text boxes are filled from those settings when the form loads. Save
' and Test both trim the entered values and pass them to SetParameters. Test then sends them in an
' AuthenticationHeader to the HelloWorld call of the ProductTasks SOAP client.
Imports BelviLio.ProductTasks

Public Class ConnectionSettingsForm
    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Despite its name, this runs on Load, so the boxes always show the current ApiSettings values
    ''' when the form opens.
    ''' </summary>
    Private Sub ConnectionSettingsForm_LocationChanged(sender As Object, e As EventArgs) Handles Me.Load
        Me.loginBox.Text = DataAccess2.ApiSettings.RMSLogin
        Me.passwordBox.Text = DataAccess2.ApiSettings.RMSPass
        Me.webServiceKeyBox.Text = DataAccess2.ApiSettings.WebServiceKey
    End Sub

    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any exception from SetParameters is caught, and its message is shown in red.
    ''' </summary>
    Private Sub saveButton_Click(sender As Object, e As EventArgs) Handles saveButton.Click
        ' сохранить данные
        Try
            ' save parameters
            DataAccess2.ApiSettings.SetParameters(Trim(loginBox.Text), Trim(passwordBox.Text), Trim(webServiceKeyBox.Text))
            ' if everything is ok - reflect successfuly done
            statusLabel.Text = "Parameters successfuly changed"
            statusLabel.ForeColor = Color.Green
            statusLabel.Visible = True
        Catch ex As Exception
            ' if any exceptions while saving
            statusLabel.Text = ex.Message
            statusLabel.ForeColor = Color.Red
            statusLabel.Visible = True
        End Try
    End Sub

    Private Sub testButton_Click(sender As Object, e As EventArgs) Handles testButton.Click
        Dim ws As ProductTasksSoapClient = Nothing
        Try
            ' The typed values are applied first, so the test checks what is on screen rather than
            ' what was last saved.
            DataAccess2.ApiSettings.SetParameters(Trim(loginBox.Text), Trim(passwordBox.Text), Trim(webServiceKeyBox.Text))
            Dim trh = New AuthenticationHeader
            trh.StoreLogin = DataAccess2.ApiSettings.RMSLogin
            trh.StorePassword = DataAccess2.ApiSettings.RMSPass
            trh.WebServiceKey = DataAccess2.ApiSettings.WebServiceKey
            ws = New ProductTasksSoapClient
            statusLabel.Text = "Connection initializing..."
            statusLabel.ForeColor = Color.Green
            statusLabel.Visible = True
            statusLabel.Text = ws.HelloWorld(trh)
            ' The service reply is shown as is, except the exact text "Something wrong", which is
            ' read as rejected credentials.
            If statusLabel.Text = "Something wrong" Then statusLabel.Text = "Auth info is incorrect"
        Catch
            ' This generic message covers every failure, including one raised by SetParameters.
            statusLabel.Text = "An error occured while calling the method"
            statusLabel.ForeColor = Color.Red
            statusLabel.Visible = True
        Finally
            ' ws stays Nothing if the failure came before the client was created, so CloseClient
            ' runs only on a real client.
            If ws IsNot Nothing Then
                CloseClient(ws)
            End If
        End Try
    End Sub
End Class
