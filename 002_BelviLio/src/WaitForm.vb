''' <summary>
''' Lets the user close the form or start InvoiceSync.RunStartupCheck on a background thread; the
''' start button is disabled once clicked, and the background flag keeps the check from holding the
''' process open at exit.
''' </summary>
Public NotInheritable Class WaitForm

    Private workerThread As Threading.Thread

    Private isIdle As Boolean = True

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Close()
    End Sub

    Private Sub StartButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StartButton.Click
        StartButton.Enabled = False
        CloseButton.Enabled = True
        isIdle = False
        workerThread = New Threading.Thread(New Threading.ThreadStart(AddressOf RunCheck))
        workerThread.IsBackground = True
        workerThread.Start()
    End Sub

    Private Sub RunCheck()
        InvoiceSync.RunStartupCheck()
    End Sub
End Class
