Imports System.Xml.Linq

Namespace Tests

    ''' <summary>
    ''' The web store's ProductTasks operations through the program's own clients, against the
    ''' stand-in holding stubs/WebStore/sample-store.xml.
    ''' </summary>
    <Collection("WebStore")>
    Public Class ProductTasksTests

        Private ReadOnly store As WebStoreStandIns

        Public Sub New(ByVal store As WebStoreStandIns)
            Me.store = store
            store.Reset()
        End Sub

        Private Shared Function MiriAuth() As MiriLor.ProductTasks.AuthenticationHeader
            Return New MiriLor.ProductTasks.AuthenticationHeader With {.WebServiceKey = "stand-in-key", .StoreLogin = "store", .StorePassword = "secret"}
        End Function

        <Fact>
        Public Sub HelloWorldAnswersWithTheStoreCredentials()
            Dim client As New MiriLor.ProductTasks.ProductTasksSoapClient()

            Assert.Equal("Hello World", client.HelloWorld(MiriAuth()))
        End Sub

        <Fact>
        Public Sub UpdatedProductsAreKeptInTheStore()
            Dim client As New MiriLor.ProductTasks.ProductTasksSoapClient()
            Dim product As New MiriLor.ProductTasks.POSProduct With {.ItemIntegrationId = "ITEM-9", .SKU = "SKU-9", .QuantityOnHand = 7, .ListPrice = "12.50"}

            Dim answers As String() = client.UpdatePOSProducts(MiriAuth(), {product})

            Assert.Equal("ITEM-9 stored", answers.Single())
            Dim saved As XElement = store.Data().Root.Element("POSProducts").Elements("POSProduct").Single()
            Assert.Equal("SKU-9", saved.Element("SKU").Value)
            Assert.Equal("7", saved.Element("QuantityOnHand").Value)
        End Sub

        <Fact>
        Public Sub InventoryByLocationAnswersWithANode()
            Dim client As New BelviLio.ProductTasks.ProductTasksSoapClient()
            Dim auth As New BelviLio.ProductTasks.AuthenticationHeader With {.WebServiceKey = "stand-in-key", .StoreLogin = "store", .StorePassword = "secret"}
            Dim stock As New BelviLio.ProductTasks.InventoryByLocation With {.ItemIntegrationId = "ITEM-9", .LocationID = "2", .QOH = 3}

            Dim answer As Xml.XmlNode = client.UpdateInventoryByLoc(auth, {stock})

            Assert.Contains("ITEM-9/2 stored", answer.InnerXml)
            Assert.Equal("3", store.Data().Root.Element("InventoryByLoc").Elements().Single().Element("QOH").Value)
        End Sub

    End Class

End Namespace
