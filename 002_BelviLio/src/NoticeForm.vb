''' <summary>
''' Window that starts one background run of PaymentSync.TestAltConnection and logs an EVENTS entry
''' "Done." when it returns. Disabling Start blocks a second run from the same window.
''' </summary>
Public NotInheritable Class NoticeForm


    Dim oThread As Threading.Thread
    Dim bState As Boolean = True


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click
        Me.StartButton.Enabled = False
        Me.CloseButton.Enabled = True
        bState = False

        oThread = New Threading.Thread(AddressOf startExecute)
        ' A background thread does not keep the process alive, so exiting may end the run before
        ' "Done." is logged.
        oThread.IsBackground = True
        oThread.Start()
    End Sub

    Private Sub startExecute()
        PaymentSync.TestAltConnection()
        Dim log As New Logger
        Dim lg As New Logger.LogEntry
        lg.LogDate = Now
        lg.Source = "Service Manual Loading"
        lg.Level = LogLevel.EVENTS
        lg.Message = "Done."
        log.Log(lg)
    End Sub

End Class
