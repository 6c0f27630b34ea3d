Imports System.Xml
Imports System.Xml.Linq
Imports MiriLor

Namespace Tests

    ''' <summary>
    ''' What the product syncs read for an item besides its row: the custom attributes that the
    ''' change notifier pushes, and the report price, with the SQL Server stand-in behind the
    ''' settings.
    ''' </summary>
    Public Class JobsProductData
        Implements IDisposable

        Private ReadOnly host As New SqlServerHost()

        Public Sub New()
            ' Log level 4 (debugging) and report pricing.
            JobsSettings.Load(host, "1624736337", "4", "UseReportPricing", "True")
            File.Delete(JobsSettings.LogFile())
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            host.Dispose()
        End Sub

        ' An item's custom attribute as a row of the settings file's attribute table, which the
        ' product syncs check before they call the change notifier as here: it sorts and reads the
        ' rows, builds its query from them, stops at that hidden SQL and sends no attributes.
        <Fact>
        Public Sub ChangeNotifierReadsTheAttributeRowsAndStopsAtItsHiddenSql()
            Dim file As String = Path.Combine(DatabaseHelper.AppPath, "Setup.xml")
            Dim settings As XDocument = XDocument.Load(file)
            Dim ns As XNamespace = settings.Root.Name.Namespace
            settings.Root.Add(New XElement(ns + "CustomItemAttr",
                New XElement(ns + XmlConvert.EncodeLocalName(StringLookup.GetString(1624751035)), "IM_ITEM"),
                New XElement(ns + XmlConvert.EncodeLocalName(StringLookup.GetString(1624751016)), "PROF_COD_1"),
                New XElement(ns + XmlConvert.EncodeLocalName(StringLookup.GetString(1624751001)), "Colour")))
            settings.Save(file)
            DatabaseHelper.LoadSettings()
            Assert.Equal(1, DatabaseHelper.CachedTables.ChangeTable.Rows.Count)

            ChangeNotifier.PushProductAttributes("ITEM-9", "ITEM-9")

            Dim log As String = JobsSettings.LogText()
            ' The query built from the attribute row, refused by the stand-in; nothing is sent.
            Assert.Contains("IM_ITEM1624678276PROF_COD_11624678012Colour", log)
            Assert.DoesNotContain("SOURCE{" & StringLookup.GetString(1624728301) & "}", log)
        End Sub

        ' With report pricing, the price comes from the report table; its query is hidden, so the
        ' table is empty and no new price applies.
        <Fact>
        Public Sub ReportPricingWithoutReportRowsGivesNoPrice()
            Dim result As PriceResult = CreditLimits.GetCreditLimit("ITEM1", 10D, "EA", "C1", "-", "-", "-", "1")
            Assert.Equal(0D, result.GetSalePrice())
            Assert.True(result.GetSaleEnd() < Now)
        End Sub

        ' The price record that the imports read for an order line comes from a stored procedure
        ' the database here lacks: the failure is logged and sets the error flag, so the order
        ' fails instead of going on with an empty record.
        <Fact>
        Public Sub PriceRecordWhoseProcedureFailsSetsTheErrorFlag()
            DatabaseHelper.HadError = False

            OrderDataAccess.CreateRecord("C1", "1", "ITEM1", 1D, "EA", "1", Today, "1")

            Assert.True(DatabaseHelper.HadError)
            Assert.Contains("Could not find stored procedure 'spSelectNORRIFENInfoFromDB'", JobsSettings.LogText())
        End Sub
    End Class

End Namespace
