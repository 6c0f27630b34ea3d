''' <summary>
''' Closes on the close button; the confirm button runs DataAccess2.VerifyDatabaseQueryAlternate,
''' then shows ErrorLabel.
''' </summary>
Public NotInheritable Class NotificationForm

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click

        Close()

    End Sub

    Private Sub ConfirmButton_Click(sender As Object, e As EventArgs) Handles ConfirmButton.Click

        DataAccess2.VerifyDatabaseQueryAlternate()
        ErrorLabel.Visible = True

    End Sub

End Class
