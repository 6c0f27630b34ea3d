' Runs a configuration update off the UI thread. The Run button disables itself and starts a
' background thread that verifies the database and logs completion.
Imports System.Threading

Public Class SyncForm
    Dim l_tperr As Integer
    Dim l_user As String
    Dim l_userpass As String
    Dim l_balcao As Integer
    Dim l_balcaopassword As String
    Dim l_companyNum As String
    Dim l_blocklogin As Boolean = True
    Dim l_loopcount As Integer
    Dim thread As Thread

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles RunButton.Click
        RunButton.Enabled = False
        CloseButton.Enabled = True
        l_blocklogin = False
        ' Background threads do not keep the process alive, so closing the app does not wait for
        ' opcao.
        thread = New Thread(AddressOf opcao)
        thread.IsBackground = True
        thread.Start()
    End Sub

    Private Sub opcao()

        ' opcao runs on the worker thread and touches no form controls.
        DataAccess2.VerifyDatabase()
        Dim cpLogs As New Logger
        Dim log As New Logger.LogEntry

        log.SetValue(Now)
        log.SetValue("")
        log.SetValue(LogLevel.EVENTS)
        log.SetMessage("Configuration update finished")
        cpLogs.Log(log)
    End Sub
End Class
