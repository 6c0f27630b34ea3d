' Runs OrderSyncJob.EnsureSingleInstance on a new thread when Start is clicked. Start is disabled
' at once, so one form cannot launch a second thread.
Imports System.Threading

Public Class ProgressForm
    Sub New()
        InitializeComponent()
    End Sub
    Private threadSync As Thread
    Dim syncMaxItemCount As Integer
    Dim syncCurrentProduct As String
    Dim syncConnectionString As String
    Dim syncSucceedCount As Integer
    Dim syncLastError As String
    Dim syncStatusText As String
    Dim resync As Boolean = True
    Dim syncTypeChoice As Integer

    Private Sub closeButton_Click(sender As Object, e As EventArgs) Handles closeButton.Click
        Me.Close()
    End Sub
    Private Sub RunSync()
        OrderSyncJob.EnsureSingleInstance()
    End Sub
    Private Sub startButton_Click(sender As Object, e As EventArgs) Handles startButton.Click
        ' do not let wrong clicks 
        startButton.Enabled = False
        closeButton.Enabled = True
        resync = False
        ' set and start the synchronization thread
        threadSync = New Thread(AddressOf RunSync)
        ' As a background thread, it will not keep the process alive after the foreground threads
        ' end.
        threadSync.IsBackground = True
        threadSync.Start()
    End Sub

End Class
