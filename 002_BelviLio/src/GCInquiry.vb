' Starts a gift card inquiry from a dialog on a separate thread, and GiftCardRecord holds one
' card's fields. StartButton_Click disables the buttons, starts RunInquiry and then re-enables
' Close. RunInquiry works only through DataAccess2 and a Logger and touches no controls.
Imports System.Threading

Public NotInheritable Class SyncDialog
    Dim _workerThread As Thread
    Dim _isRunning As Boolean = True
    ''' <summary>
    ''' Field initializers run inside New before InitializeComponent, so this reads ResultTable's
    ''' row count once at construction, not when Start is pressed.
    ''' </summary>
    Dim _rowCount As Integer = DataAccess2.ApiData.ResultTable.Rows.Count

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Close()
    End Sub

    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        StartButton.Enabled = False
        CloseButton.Enabled = False
        _isRunning = False
        _workerThread = New Thread(AddressOf RunInquiry)
        ' A foreground thread keeps the process alive until RunInquiry returns, even after the
        ' dialog closes.
        _workerThread.IsBackground = False
        _workerThread.Start()
        MessageLabel.Text = "Inquiry stopped."
        StartButton.Enabled = False
        CloseButton.Enabled = True
    End Sub

    Private Sub RunInquiry()
        Dim l As New Logger
        Dim line As New Logger.LogEntry
        line.LogDateTime = Now
        line.Message = "Gift Card Inquiry"
        ' RunStartup runs when the window check passes and also when InitDBConn returns False;
        ' only the connected, out-of-window case logs and deletes the lock file.
        If DataAccess2.Config.InitDBConn() Then
            If DataAccess2.IsWithinDailyWindow() Then
                DataAccess2.RunStartup()
            Else
                line.LogDateTime = Now
                line.LineTypeLevel(BelviLio.LogLevel.INFORMATIONAL)
                line.Description("Gift Card inquiry failed from Central Repository.")
                l.Log(line)
                DataAccess2.DeleteLockFile2()
            End If
        Else
            DataAccess2.RunStartup()
        End If
    End Sub
End Class

Public NotInheritable Class GiftCardRecord

    Public Property GiftCardNo As String
    Public Property Value As Decimal
    Public Property LoyaltyNumber As String
    Public Property POSCustomerNo As String
    Public Property email As String
    Public Property IssuedDate As Date
    Public Property ExpirationDate As Date
    Public Property DateModified As Date
    Public Property IsDisabled As Integer
    Public Property Pin As String
End Class
