Imports System.Xml.Linq
Imports MiriLor

Namespace Tests

    ''' <summary>
    ''' The web store's OrderTasks operations through the programs' own code (the MiriLor service's
    ''' confirm calls, else the generated clients), against the stand-in holding
    ''' stubs/WebStore/sample-store.xml.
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

        Private Shared Function BelviAuth() As BelviLio.OrderTasks.AuthenticationHeader
            Return New BelviLio.OrderTasks.AuthenticationHeader With {.WebServiceKey = "stand-in-key", .StoreLogin = "store", .StorePassword = "secret"}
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

        <Fact>
        Public Sub NewCaptureComesBackUntilConfirmed()
            Dim client As New BelviLio.OrderTasks.OrderTasksSoapClient()
            Assert.Single(client.GetNewCaptures(BelviAuth()))

            client.ConfirmCaptures(BelviAuth(), {New BelviLio.OrderTasks.ConfirmOrder With {.transactionID = "T3001", .POSorderID = "SO-3", .IntegrationID = "T3001"}})

            Assert.Empty(client.GetNewCaptures(BelviAuth()))
        End Sub

        <Fact>
        Public Sub ConfirmedCustomerIsMarkedInTheStore()
            Dim client As New BelviLio.OrderTasks.OrderTasksSoapClient()

            Dim answers As String() = client.ConfirmCustomers(BelviAuth(), {New BelviLio.OrderTasks.ConfirmCustomer With {.email = "ann@example.com", .IntegrationID = "CUST-1"}})

            Assert.Equal("ann@example.com confirmed", answers.Single())
            Dim customer As XElement = store.Data().Root.Element("Customers").Elements("Customer").Single(Function(c) c.Element("email").Value = "ann@example.com")
            Assert.Equal("CUST-1", customer.Attribute("IntegrationID").Value)
        End Sub

        <Fact>
        Public Sub SavedShipmentIsKeptInTheStore()
            Dim client As New BelviLio.OrderTasks.OrderTasksSoapClient()
            Dim shipment As New BelviLio.OrderTasks.Shipment With {.shipmentID = "SH-1", .orderID = "1001", .shipDate = New Date(2026, 12, 3), .trackingNumber = "1Z999", .shippedItems = {New BelviLio.OrderTasks.ShippedItem With {.sku = "SKU-1", .qty = 2}}}

            client.SaveShipments(BelviAuth(), {shipment})

            Dim saved As XElement = store.Data().Root.Element("Shipments").Elements("Shipment").Single()
            Assert.Equal("1Z999", saved.Element("trackingNumber").Value)
            Assert.Equal("SKU-1", saved.Element("shippedItems").Element("ShippedItem").Element("sku").Value)
        End Sub

    End Class

End Namespace
