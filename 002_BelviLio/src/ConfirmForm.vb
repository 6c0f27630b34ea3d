' Confirming runs two connection steps after a successful ping, while cancelling just closes the
' dialog.
Partial Class ConfirmForm

    Private Sub ConfirmButton_Click(sender As Object, e As EventArgs) Handles ConfirmButton.Click
        ' A failed ping skips both connection steps without any message.
        If AppState.Ping() Then
            Call AppState.ConnectToCPSalesPath()
            Call AppState.ConnectToBridge()
        End If
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

End Class
