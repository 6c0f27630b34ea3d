''' <summary>
''' Holds a decimal rate and two dates. The effective-date accessors read and write mstartDate, and
''' the expiry-date accessors read and write mstopDate. Every setter stores its value as given, with
''' no checks.
''' </summary>
Public NotInheritable Class LoyaltyRateState
    Private mrate As Decimal
    Private mstartDate As Date
    Private mstopDate As Date

    Public Function GetRate() As Decimal
        Return mrate
    End Function

    Public Sub SetRate(ByVal value As Decimal)
        mrate = value
    End Sub

    Public Function GetEffectiveDate() As Date
        Return mstartDate
    End Function

    Public Sub SetEffectiveDate(ByVal value As Date)
        mstartDate = value
    End Sub

    Public Function GetExpiryDate() As Date
        Return mstopDate
    End Function

    Public Sub SetExpiryDate(ByVal value As Date)
        mstopDate = value
    End Sub

End Class
