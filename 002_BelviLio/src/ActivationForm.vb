Public NotInheritable Class ActivationForm

    Private workerThread As Threading.Thread
    Private recordCount As Integer
    Private recordCode As String
    Private recordName As String
    Private itemCount As Integer
    Private categoryName As String
    Private displayName As String
    Private isIdle As Boolean = True
    Private totalCount As Integer

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click

        Close()

    End Sub


    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click

        ' Disabling this button stops a second worker from starting.
        StartButton.Enabled = False
        CloseButton.Enabled = True

        isIdle = False

        workerThread = New Threading.Thread(AddressOf clearmodifier)

        ' A background thread does not keep the process alive, so closing the app ends an
        ' unfinished task.
        workerThread.IsBackground = True

        workerThread.Start()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread; must not touch form controls directly.
    ''' </summary>
    Private Sub clearmodifier()

        CustomerSync.PingDatabase()

    End Sub

End Class
