Imports MiriLor

''' <summary>
''' The loyalty sale summary the transaction import writes after an order (LoyaltyRepository),
''' with the store database out of reach (a closed port), so the stored CHTO counts as 0.
''' </summary>
Public Class JobsLoyalty
    Public Sub New()
        Tests.JobsSettings.Load(Nothing)
    End Sub

    Friend Shared Function Batch(ByVal accountId As Long, ByVal ParamArray amounts() As Decimal) As LoyaltyRepository.TransactionBatch
        Dim result As New LoyaltyRepository.TransactionBatch()
        result.SetTransactions(New LoyaltyRepository.Transaction(amounts.Length - 1) {})
        For index As Integer = 0 To amounts.Length - 1
            Dim item As New LoyaltyRepository.Transaction()
            item.SetAccountId(accountId)
            item.SetAmount(amounts(index))
            result.GetTransactions()(index) = item
        Next
        Return result
    End Function

    <Fact>
    Public Sub SummarySumsTheBatchAndRoundsTheIntegerTotalsPerLine()
        Dim summary As LoyaltyRepository.Summary = New LoyaltyRepository().BuildSummary(Batch(77, 2.5D, 2.5D), "1001", 12)
        Assert.Equal(77L, summary.GetOrderId())
        Assert.Equal(5D, summary.GetTotalPointValue())
        ' 2.5 then 2.5 round to even after each addition: 2, then 4.
        Assert.Equal(4, summary.GetTotalRedeemValue())
        Assert.Equal(0, summary.GetPointAddValue())
        Assert.Equal(4, summary.GetPayAmount())
        Assert.Equal(4, summary.GetTrxType())
        Assert.Equal(12, summary.GetCents())
    End Sub

    <Fact>
    Public Sub AdjustedSummaryRoundsEachAmountBeforeAdding()
        Dim summary As LoyaltyRepository.Summary = New LoyaltyRepository().BuildAdjustedSummary(Batch(5, 2.5D, 2.5D), "1001", 0)
        Assert.Equal(5D, summary.GetTotalPointValue())
        ' CInt(2.5) is 2 for each line.
        Assert.Equal(4, summary.GetTotalRedeemValue())
    End Sub
End Class
