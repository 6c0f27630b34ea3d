''' <summary>
''' A price found by CreditLimits.GetCreditLimit: the price and the window it holds in. The price
''' sync reads it as the sale price and dates (SalePrice, GetSalePrice, Amount ...).
''' </summary>
Public Class PriceResult
    Public Property Price As Decimal
    Public Property StartDate As Date
    Public Property EndDate As Date

    Public Function SalePrice() As Decimal
        Return Price
    End Function
    Public Function GetSalePrice() As Decimal
        Return Price
    End Function
    Public Function Amount() As Decimal
        Return Price
    End Function
    Public Function SaleStart() As Date
        Return StartDate
    End Function
    Public Function GetSaleStart() As Date
        Return StartDate
    End Function
    Public Function Code() As Date
        Return StartDate
    End Function
    Public Function SaleEnd() As Date
        Return EndDate
    End Function
    Public Function GetSaleEnd() As Date
        Return EndDate
    End Function
    Public Function Note() As Date
        Return EndDate
    End Function
End Class
