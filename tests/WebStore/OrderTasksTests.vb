Imports MiriLor

Namespace Tests

    ''' <summary>
    ''' The web store's OrderTasks operations through the programs' own code (the MiriLor service's
    ''' confirm calls), against the stand-in holding stubs/WebStore/sample-store.xml.
    ''' </summary>
    <Collection("WebStore")>
    Public Class OrderTasksTests

        Private ReadOnly store As WebStoreStandIns

        Public Sub New(ByVal store As WebStoreStandIns)
            Me.store = store
            store.Reset()
            WebStoreStandIns.UseStoreCredentialsInMiriLor()
        End Sub

        ' The header as the MiriLor service fills it from its settings.
        Private Shared Function MiriAuth() As MiriLor.OrderTasks.AuthenticationHeader
            Return New MiriLor.OrderTasks.AuthenticationHeader With {.StoreLogin = DatabaseHelper.Config.baj(), .StorePassword = DatabaseHelper.Config.bak(), .WebServiceKey = DatabaseHelper.Config.bal()}
        End Function

        <Fact>
        Public Sub OrderComesBackUntilTheServiceConfirmsIt()
            Dim client As New MiriLor.OrderTasks.OrderTasksSoapClient()
            Dim order As MiriLor.OrderTasks.Order = client.GetNewOrders(MiriAuth()).Single()
            Assert.Equal("T1001", order.transactionID)
            Assert.Equal("ann@example.com", order.customer.email)
            Assert.Equal("SKU-1", order.OrderItems.Single().sku)

            Assert.Equal("SO-1 confirmed", OrderDataAccess2.ConfirmOrders(order.transactionID, "SO-1", order.transactionID))

            Assert.Empty(client.GetNewOrders(MiriAuth()))
        End Sub

        <Fact>
        Public Sub TransactionComesBackUntilTheServiceConfirmsIt()
            Dim client As New MiriLor.OrderTasks.OrderTasksSoapClient()
            Assert.Equal("T2001", client.GetNewTransactions(MiriAuth()).Single().transactionID)

            Assert.Equal("SO-2 confirmed", OrderDataAccess2.ConfirmTransactions("T2001", "SO-2", "T2001"))

            Assert.Empty(client.GetNewTransactions(MiriAuth()))
        End Sub

    End Class

End Namespace
