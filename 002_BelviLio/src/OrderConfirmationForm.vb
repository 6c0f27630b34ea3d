''' <summary>
''' Lets a user pick an order from OrderComboBox and either confirm it through the OrderTasks SOAP
''' service or apply the local step directly. Load points OrderAdapter at the alternate connection
''' string and fills OrderErrorTable. The combo's selection then decides whether the Confirm and
''' Save buttons are enabled. A confirmation the service reports as successful, and every Save,
''' passes the selected key to DataAccess2.ExecuteQuietlyByKey and then refills OrderErrorTable.
''' </summary>
Public Class OrderConfirmationForm

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.Close()

    End Sub

    Private Sub OrderConfirmationForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The connection string is set before Fill, because Fill uses the adapter's connection.
        OrderAdapter.Connection.ConnectionString = DataAccess2.BuildAlternateConnectionString()
        OrderAdapter.Fill(OrderData.OrderErrorTable)
        ' Len of a Nothing selection is zero, so when nothing is selected both buttons start
        ' disabled.
        If Len(OrderComboBox.SelectedValue) > 0 Then
            ConfirmButton.Enabled = True
            SaveButton.Enabled = True
        Else
            ConfirmButton.Enabled = False
            SaveButton.Enabled = False
        End If

    End Sub

    Private Sub ConfirmButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ConfirmButton.Click
        Dim AHeaders0 As New OrderTasks.AuthenticationHeader
        Dim OrdCl As New OrderTasks.OrderTasksSoapClient
        Dim myGetNewTransactionsResponse As New OrderTasks.GetNewTransactionsResponse
        Dim ConfirmOrders(0) As OrderTasks.ConfirmOrder
        Dim TrID As String
        Dim myConfirmTransactionsResponse As OrderTasks.ConfirmTransactionsResponse
        Dim ordId As String
        Dim port As New OrderTasks.OrderTasksSoapClient
        myConfirmTransactionsResponse = New OrderTasks.ConfirmTransactionsResponse
        ' This repeats the button rule, so a click with no selection does nothing.
        If Len(OrderComboBox.SelectedValue) > 0 Then
            TrID = OrderComboBox.SelectedValue.ToString
            ordId = TrID
            ConfirmOrders(0) = New OrderTasks.ConfirmOrder
            AHeaders0.StoreLogin = DataAccess2.ApiSettings.StoreLogin()
            AHeaders0.StorePassword = DataAccess2.ApiSettings.StorePassword()
            AHeaders0.WebServiceKey = DataAccess2.ApiSettings.WebServiceKey()
            ' The one selected value is sent as the integration, POS order and transaction ID
            ' alike.
            ConfirmOrders(0).IntegrationID = ordId
            ConfirmOrders(0).POSorderID = TrID
            ConfirmOrders(0).transactionID = ordId
            Try
                myConfirmTransactionsResponse.ConfirmTransactionsResult = port.ConfirmTransactions(AHeaders0, ConfirmOrders)
            Finally
                CloseClient(port)
            End Try
            ' Success needs the first result to equal the ID plus " Confirmed": for ID 1234 the
            ' service must return exactly "1234 Confirmed", and any other text counts as not
            ' confirmed.
            If myConfirmTransactionsResponse.ConfirmTransactionsResult(0) = TrID & " Confirmed" Then
                DataAccess2.ExecuteQuietlyByKey(TrID)
                OrderAdapter.Fill(OrderData.OrderErrorTable)
                MsgBox("Transaction Confirmed", MsgBoxStyle.Information)
            Else
                MsgBox("Transaction not Confirmed", MsgBoxStyle.Information)
            End If
        End If
    End Sub

    Private Sub OrderComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OrderComboBox.SelectedValueChanged
        ' This mirrors the check in Load, so button state follows every change of selection.
        If Len(OrderComboBox.SelectedValue) > 0 Then
            ConfirmButton.Enabled = True
            SaveButton.Enabled = True
        Else
            ConfirmButton.Enabled = False
            SaveButton.Enabled = False
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        If Len(OrderComboBox.SelectedValue) > 0 Then
            ' This runs the same local step as a successful confirmation, without contacting the
            ' service.
            DataAccess2.ExecuteQuietlyByKey(OrderComboBox.SelectedValue.ToString)
            OrderAdapter.Fill(OrderData.OrderErrorTable)
        End If
    End Sub
End Class
