Imports System.Xml.Linq

Namespace Tests

    ''' <summary>
    ''' The web store's OrderTasks operations through the program's own clients, against the stand-in
    ''' holding stubs/WebStore/sample-store.xml.
    ''' </summary>
    <Collection("WebStore")>
    Public Class OrderTasksTests

        Private ReadOnly store As WebStoreStandIns

        Public Sub New(ByVal store As WebStoreStandIns)
            Me.store = store
            store.Reset()
        End Sub

        Private Shared Function BelviAuth() As BelviLio.OrderTasks.AuthenticationHeader
            Return New BelviLio.OrderTasks.AuthenticationHeader With {.WebServiceKey = "stand-in-key", .StoreLogin = "store", .StorePassword = "secret"}
        End Function

        <Fact>
        Public Sub NewOrderComesBackUntilConfirmed()
            Dim client As New BelviLio.OrderTasks.OrderTasksSoapClient()
            Dim order As BelviLio.OrderTasks.Order = client.GetNewOrders(BelviAuth()).Single()
            Assert.Equal("T1001", order.transactionID)
            Assert.Equal("ann@example.com", order.customer.email)
            Assert.Equal("SKU-1", order.OrderItems.Single().sku)

            Dim answers As String() = client.ConfirmOrders(BelviAuth(), {New BelviLio.OrderTasks.ConfirmOrder With {.transactionID = "T1001", .POSorderID = "SO-1", .IntegrationID = "T1001"}})

            Assert.Equal("SO-1 confirmed", answers.Single())
            Assert.Empty(If(client.GetNewOrders(BelviAuth()), {}))
        End Sub

        <Fact>
        Public Sub NewTransactionComesBackUntilConfirmed()
            Dim client As New MiriLor.OrderTasks.OrderTasksSoapClient()
            Dim auth As New MiriLor.OrderTasks.AuthenticationHeader With {.WebServiceKey = "stand-in-key", .StoreLogin = "store", .StorePassword = "secret"}
            Assert.Equal("T2001", client.GetNewTransactions(auth).Single().transactionID)

            client.ConfirmTransactions(auth, {New MiriLor.OrderTasks.ConfirmOrder With {.transactionID = "T2001", .POSorderID = "SO-2", .IntegrationID = "T2001"}})

            Assert.Empty(If(client.GetNewTransactions(auth), {}))
        End Sub

        <Fact>
        Public Sub NewCaptureComesBackUntilConfirmed()
            Dim client As New BelviLio.OrderTasks.OrderTasksSoapClient()
            Assert.Single(client.GetNewCaptures(BelviAuth()))

            client.ConfirmCaptures(BelviAuth(), {New BelviLio.OrderTasks.ConfirmOrder With {.transactionID = "T3001", .POSorderID = "SO-3", .IntegrationID = "T3001"}})

            Assert.Empty(If(client.GetNewCaptures(BelviAuth()), {}))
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

        <Fact>
        Public Sub WrongCredentialsAreRefused()
            Dim client As New BelviLio.OrderTasks.OrderTasksSoapClient()
            Dim auth As BelviLio.OrderTasks.AuthenticationHeader = BelviAuth()
            auth.StorePassword = "wrong"

            Assert.Throws(Of ServiceModel.FaultException)(Sub() client.GetNewOrders(auth))
        End Sub

    End Class

End Namespace
