Imports System.Xml
Imports System.Xml.Linq
Imports MiriLor

Namespace Tests

    ''' <summary>
    ''' The jobs that talk to the web store, with its stand-in serving stubs/WebStore/sample-store.xml
    ''' (order T1001, transaction T2001 without lines) and the SQL Server stand-in behind the
    ''' settings. The three imports that RunStartupTasks picks by the integration type, called as it
    ''' calls them, run past their web service call into their hidden SQL; what each sends back to
    ''' the store shows where it ends. The product sync's stock step runs through.
    ''' </summary>
    <Collection("WebStore")>
    Public Class JobsWebStore
        Implements IDisposable

        Private ReadOnly store As WebStoreStandIns
        Private ReadOnly host As New SqlServerHost()

        Public Sub New(ByVal store As WebStoreStandIns)
            Me.store = store
            store.Reset()
            ' Log level 4, the store login, password and web service key, store 1, the customer
            ' table, and the mismatch report off.
            JobsSettings.Load(host, "1624736337", "4", "1624737383", "store", "1624737364", "secret", "1624737337", "stand-in-key", "1624737738", "1", "var_mrcpicustomer", "CMTCMF", "ReportMismatches", "False")
            File.Delete(JobsSettings.LogFile())
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            host.Dispose()
        End Sub

        Private Function Sent(ByVal list As String, ByVal id As String) As XElement
            Return store.Data().Root.Element(list).Elements("Order").Single(Function(o) o.Element("transactionID").Value = id)
        End Function

        ' The one new transaction is fetched; having no lines, its sale total does not match its
        ' product amount, so it is sent back with the sale-mismatch status.
        <Fact>
        Public Sub TransactionImportRejectsATransactionWhoseLinesMissTheProductAmount()
            OrderSyncProcessor.ProcessNewTransactions(DatabaseHelper.Config.CustomerHierarchy)

            Dim log As String = JobsSettings.LogText()
            Assert.Contains(StringLookup.xm(1624701159) & "1" & StringLookup.xm(1624701151) & "1" & StringLookup.xm(1624701134), log)
            Assert.Contains(StringLookup.xm(1624700805) & "1001" & StringLookup.xm(1624699142), log)
            Dim transaction As XElement = Sent("Transactions", "T2001")
            Assert.Equal("true", transaction.Attribute("confirmed").Value)
            Assert.Equal(StringLookup.xm(1624668817), transaction.Attribute("POSorderID").Value)
            Assert.False(DatabaseHelper.HadError)
        End Sub

        ' A transaction ahead of T2001 comes with an empty shipping amount: it is logged and left
        ' unconfirmed, and T2001 is still fetched, checked and sent back.
        <Fact>
        Public Sub TransactionImportSkipsATransactionWithAnEmptyAmountAndGoesOn()
            Dim data As XDocument = store.Data()
            Dim first As New XElement(data.Root.Element("Transactions").Element("Order"))
            first.Element("transactionID").Value = "T2000"
            first.Element("shippingAmount").Value = ""
            data.Root.Element("Transactions").AddFirst(first)
            data.Save(store.DataFile)

            OrderSyncProcessor.ProcessNewTransactions(DatabaseHelper.Config.CustomerHierarchy)

            Assert.Null(Sent("Transactions", "T2000").Attribute("confirmed"))
            Assert.Equal("true", Sent("Transactions", "T2001").Attribute("confirmed").Value)
        End Sub

        ' After T2001, T2002 adds up but its gift card is above its total, a mismatch that no
        ' specific reason names: its report in the error log holds its own transaction only.
        <Fact>
        Public Sub TransactionMismatchReportHoldsOnlyItsOwnTransaction()
            Dim data As XDocument = store.Data()
            Dim second As New XElement(data.Root.Element("Transactions").Element("Order"))
            second.Element("transactionID").Value = "T2002"
            second.Element("taxAmount").Value = "0"
            second.Element("shippingAmount").Value = "0"
            second.Element("productAmount").Value = "4.00"
            second.Element("totalAmount").Value = "-1.00"
            second.Element("LocationID").AddBeforeSelf(New XElement("GiftCardAmount", "5.00"))
            second.Add(New XElement("OrderItems", New XElement("OrderItem", New XElement("transactionID", "T2002"), New XElement("transactionType", StringLookup.xm(1624700780)), New XElement("IntegrationID", "ITEM-1"), New XElement("sku", "SKU-1"), New XElement("productName", "Widget"), New XElement("quantity", "1"), New XElement("discountPrice", "4.00"), New XElement("adjustedPrice", "4.00"), New XElement("listPrice", "4.00"))))
            data.Root.Element("Transactions").Add(second)
            data.Save(store.DataFile)
            DatabaseHelper.ErrorLogPath = Path.Combine(DatabaseHelper.AppPath, "error.log")

            OrderSyncProcessor.ProcessNewTransactions(DatabaseHelper.Config.CustomerHierarchy)

            Dim errors As String = File.ReadAllText(DatabaseHelper.ErrorLogPath)
            Assert.Equal(2, errors.Split({StringLookup.xm(1624698953) & "T2001"}, StringSplitOptions.None).Length)
            Assert.Equal(2, errors.Split({StringLookup.xm(1624698953) & "T2002"}, StringSplitOptions.None).Length)
            Assert.Equal(StringLookup.xm(1624699544), Sent("Transactions", "T2002").Attribute("POSorderID").Value)
        End Sub

        ' A transaction that adds up names its location in its info field (key=value pairs): the
        ' field is read, and the transaction, its location unknown here, goes back with that code.
        <Fact>
        Public Sub TransactionLocationIsReadFromItsInfoField()
            JobsSettings.Load(host, "1624736337", "4", "1624737383", "store", "1624737364", "secret", "1624737337", "stand-in-key", "1624737738", "1", "var_mrcpicustomer", "CMTCMF", "ReportMismatches", "False", "UseTransactionIdAsTicket", "True")
            Dim data As XDocument = store.Data()
            Dim transaction As XElement = data.Root.Element("Transactions").Element("Order")
            For Each amount As String In {"taxAmount", "shippingAmount", "productAmount", "totalAmount"}
                transaction.Element(amount).Value = "0"
            Next
            transaction.Element("LocationID").AddBeforeSelf(New XElement("info1", StringLookup.xm(1624700681) & "=7"))
            transaction.Add(New XElement(data.Root.Element("Orders").Element("Order").Element("customer")))
            data.Save(store.DataFile)

            OrderSyncProcessor.ProcessNewTransactions(DatabaseHelper.Config.CustomerHierarchy)

            Assert.Equal(StringLookup.xm(1624700867) & "7", Sent("Transactions", "T2001").Attribute("POSorderID").Value)
        End Sub

        ' The order is fetched, its customer looked up in the customer table, created through the
        ' hidden SQL and confirmed to the store; the default account has no rows here, so the
        ' order goes back with that error instead of an order number.
        <Fact>
        Public Sub SageX3ImportConfirmsTheCustomerAndSendsTheOrderBackOnAMissingAccount()
            OrderImporter2.ProcessNewOrders(DatabaseHelper.Config.CustomerHierarchy)

            Dim log As String = JobsSettings.LogText()
            Assert.Contains(StringLookup.xm(1624701159) & "1" & StringLookup.xm(1624701151) & "1" & StringLookup.xm(1624701134), log)
            Assert.Contains("Customer DOES NOT Exist S501", log)
            Assert.Contains("Incorrect syntax", log)
            Dim customer As XElement = store.Data().Root.Element("Customers").Elements("Customer").Single()
            Assert.Equal("true", customer.Attribute("confirmed").Value)
            Dim order As XElement = Sent("Orders", "T1001")
            Assert.Equal(StringLookup.GetText(1624700867) & DatabaseHelper.Config.GetDefaultAccount(), order.Attribute("POSorderID").Value)
            Assert.False(DatabaseHelper.HadError)
        End Sub

        ' Same start; after confirming the customer the import posts it to a REST address that is
        ' hidden, and the failed address ends the run before the order is confirmed.
        <Fact>
        Public Sub DelarImportStopsAtTheHiddenCustomerPostAddress()
            Assert.Throws(Of UriFormatException)(Sub() OrderImporter.ProcessNewOrders(DatabaseHelper.Config.CustomerHierarchy))

            Assert.Contains("Customer DOES NOT Exist S501", JobsSettings.LogText())
            Assert.Equal("S501", store.Data().Root.Element("Customers").Elements("Customer").Single().Attribute("IntegrationID").Value)
            Assert.Null(Sent("Orders", "T1001").Attribute("confirmed"))
        End Sub

        ' An order ahead of T1001 comes with an empty shipping amount: it is logged and left
        ' unconfirmed, and T1001 is still fetched and its customer confirmed.
        <Fact>
        Public Sub DelarImportSkipsAnOrderWithAnEmptyAmountAndGoesOn()
            Dim data As XDocument = store.Data()
            Dim first As New XElement(data.Root.Element("Orders").Element("Order"))
            first.Element("transactionID").Value = "T1000"
            first.Element("shippingAmount").Value = ""
            data.Root.Element("Orders").AddFirst(first)
            data.Save(store.DataFile)

            Assert.Throws(Of UriFormatException)(Sub() OrderImporter.ProcessNewOrders(DatabaseHelper.Config.CustomerHierarchy))

            Assert.Contains("Customer DOES NOT Exist S501", JobsSettings.LogText())
            Assert.Null(Sent("Orders", "T1000").Attribute("confirmed"))
        End Sub

        ' In the integration mode that checks the totals against the sale lines, T1001's line is of
        ' no sale type, so its totals mismatch; with failure mail off it is still sent back with the
        ' mismatch status.
        <Fact>
        Public Sub DelarImportSendsAMismatchedOrderBackWithMailOff()
            Dim file As String = Path.Combine(DatabaseHelper.AppPath, "Setup.xml")
            Dim settings As XDocument = XDocument.Load(file)
            Dim row As XElement = settings.Root.Elements().First()
            row.SetElementValue(row.Name.Namespace + "GetIntegrationMode", StringLookup.xm(1624737068))
            settings.Save(file)
            DatabaseHelper.LoadSettings()

            OrderImporter.ProcessNewOrders(DatabaseHelper.Config.CustomerHierarchy)

            Dim order As XElement = Sent("Orders", "T1001")
            Assert.Equal("true", order.Attribute("confirmed").Value)
            Assert.Equal(StringLookup.xm(1624699328), order.Attribute("POSorderID").Value)
        End Sub

        ' The product sync's stock-by-location step for an item (as ProductSync calls it): each
        ' location is looked up in INVENTORYBYLOCATION and all are sent in one call.
        <Fact>
        Public Sub StockOfEachLocationIsSentRoundedDown()
            ' The locations 2 and 3 as rows of the settings file's location table.
            Dim file As String = Path.Combine(DatabaseHelper.AppPath, "Setup.xml")
            Dim settings As XDocument = XDocument.Load(file)
            Dim ns As XNamespace = settings.Root.Name.Namespace
            For Each location As String In {"2", "3"}
                settings.Root.Add(New XElement(ns + XmlConvert.EncodeLocalName(StringLookup.xm(1624750604)), New XElement(ns + "id", location)))
            Next
            settings.Save(file)
            DatabaseHelper.LoadSettings()
            JobsSettings.Run("insert into INVENTORYBYLOCATION (STOREID, LOCATION, ITEMID, QTYONHAND, QTYONPURCHASEORDER, QTYONBACKORDER) values ('1', '2', 'ITEM-9', 7.9, 4, 1), ('9', '3', 'ITEM-9', 5, 0, 0)")

            InventoryUpdater.LoadLocationStock("ITEM-9", "ITEM-9")

            Dim sent As List(Of XElement) = store.Data().Root.Element("InventoryByLoc").Elements().ToList()
            Assert.Equal(2, sent.Count)
            Assert.Equal({"2", "7", "4", "1"}, {"LocationID", "QOH", "QPO", "QBO"}.Select(Function(name) sent(0).Element(name).Value))
            ' The row of location 3 belongs to another store, so location 3 is sent with nothing.
            Assert.Equal({"3", "0"}, {"LocationID", "QOH"}.Select(Function(name) sent(1).Element(name).Value))
        End Sub

        ' A location whose stock query fails sends nothing, rather than a stock of zero.
        <Fact>
        Public Sub StockIsNotSentWhenTheLocationQueryFails()
            Dim file As String = Path.Combine(DatabaseHelper.AppPath, "Setup.xml")
            Dim settings As XDocument = XDocument.Load(file)
            Dim ns As XNamespace = settings.Root.Name.Namespace
            settings.Root.Add(New XElement(ns + XmlConvert.EncodeLocalName(StringLookup.xm(1624750604)), New XElement(ns + "id", "2")))
            settings.Save(file)
            DatabaseHelper.LoadSettings()
            JobsSettings.Run("drop table INVENTORYBYLOCATION")

            InventoryUpdater.LoadLocationStock("ITEM-9", "ITEM-9")

            Assert.Empty(store.Data().Root.Elements("InventoryByLoc").Elements())
        End Sub

        ' The product sync's attribute step: a column holding only spaces is not sent, and the
        ' others are.
        <Fact>
        Public Sub AttributesAreSentWithoutTheBlankColumns()
            JobsSettings.Run("insert into t_order_attribute_label_value (item_integration_id, SolidColor, WebText) values ('SKU-9', 'Red', '  ')")

            ProductAttributeSender.SubmitProductAttributes("ITEM-9", "SKU-9")

            Dim sent As XElement = store.Data().Root.Element("ProductAttributes").Elements().Single()
            Assert.Equal({"ITEM-9", "SolidColor", "Red"}, {"ItemIntegrationId", "AttributeName", "AttributeValue"}.Select(Function(name) sent.Element(name).Value))
        End Sub
    End Class

End Namespace
