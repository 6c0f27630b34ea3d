Imports System.Xml.Linq
Imports MiriLor

Namespace Tests

    ''' <summary>
    ''' The web store's ProductTasks operations through the MiriLor service's own calls, with the
    ''' store credentials in its settings, against the stand-in holding stubs/WebStore/sample-store.xml.
    ''' </summary>
    <Collection("WebStore")>
    Public Class ProductTasksTests

        Private ReadOnly store As WebStoreStandIns

        Public Sub New(ByVal store As WebStoreStandIns)
            Me.store = store
            store.Reset()
            WebStoreStandIns.UseStoreCredentialsInMiriLor()
        End Sub

        <Fact>
        Public Sub ConnectionCheckPassesOnlyWithTheStoreCredentials()
            Assert.True(DatabaseHelper.CheckWebServiceConnection())

            WebStoreStandIns.UseStoreCredentialsInMiriLor("wrong")

            Assert.False(DatabaseHelper.CheckWebServiceConnection())
        End Sub

        <Fact>
        Public Sub UpdatedProductsAreKeptInTheStore()
            Dim product As New MiriLor.ProductTasks.POSProduct With {.ItemIntegrationId = "ITEM-9", .SKU = "SKU-9", .QuantityOnHand = 7, .ListPrice = "12.50"}

            Dim answers As String() = OrderDataAccess2.UpdatePosProducts({product})

            Assert.Equal("ITEM-9 stored", answers.Single())
            Dim saved As XElement = store.Data().Root.Element("POSProducts").Elements("POSProduct").Single()
            Assert.Equal("SKU-9", saved.Element("SKU").Value)
            Assert.Equal("7", saved.Element("QuantityOnHand").Value)
        End Sub

        ' A product built by the product syncs on a machine whose culture writes a decimal comma
        ' still reaches the store with its price written with a point.
        <Fact>
        Public Sub ProductPricesAreSentWithAPointUnderACommaCulture()
            Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Dim product As MiriLor.ProductTasks.POSProduct
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Try
                product = OrderDataAccess2.BuildPosProduct("SKU-9", 7D, Nothing, "ITEM-9", Nothing, Nothing, "SKU-9", 0D, Nothing, Nothing, 0D, Today, Today, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0D, Nothing, Nothing, 0D, 0D, 0D, 0D, 0D, 0D, 0D, Nothing, Nothing, Nothing, Nothing, 12.5D, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = culture
            End Try

            OrderDataAccess2.UpdatePosProducts({product})

            Dim saved As XElement = store.Data().Root.Element("POSProducts").Elements("POSProduct").Single()
            Assert.Equal("12.5", saved.Element("ListPrice").Value)
        End Sub

    End Class

End Namespace
