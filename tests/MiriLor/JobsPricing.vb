Imports MiriLor

''' <summary>
''' The price the product sync sends for an item (CreditLimits.GetCreditLimit) when neither
''' promotion nor report pricing is set and the store database holds no fallback price.
''' </summary>
Public Class JobsPricing
    Public Sub New()
        Tests.JobsSettings.Load(Nothing)
    End Sub

    <Fact>
    Public Sub NoFallbackPriceGivesNoPriceAndAClosedSaleWindow()
        Dim result As PriceResult = CreditLimits.GetCreditLimit("ITEM1", 10D, "EA", "C1", "-", "-", "-", "1")
        Assert.Equal(0D, result.GetSalePrice())
        Assert.Equal(Today.AddDays(-1), result.GetSaleEnd().Date)
        Assert.True(result.GetSaleEnd() < Now)
    End Sub
End Class
