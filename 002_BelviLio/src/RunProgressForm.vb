' Runs GiftCardValidator.Execute on a background thread when Run is clicked, so the form stays
' responsive, and disables Run once clicked. As a background thread, it does not keep the process
' alive when the application closes.
Option Strict On
Option Explicit On
Imports System.Threading

Public NotInheritable Class RunProgressForm

    Private tallyCreateThread As Thread
    Private noOfRecords As Integer
    Private path As String
    Private pfxfile As String
    Private tempval1 As Integer
    Private counterstring As String
    Private statusText As String
    Private skiphalt As Boolean = True
    Private toskip As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub RunButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunButton.Click
        RunButton.Enabled = False
        CloseButton.Enabled = True
        skiphalt = False


        tallyCreateThread = New Thread(AddressOf RunTask)
        tallyCreateThread.IsBackground = True
        tallyCreateThread.Start()
    End Sub
    Private Sub RunTask()

        ' This runs off the UI thread, so Execute must not touch this form's controls directly.
        GiftCardValidator.Execute()

    End Sub
End Class
