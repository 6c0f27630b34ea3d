''' <summary>
''' One price line as the price procedures return it (PriceSync.LoadPriceRecord), also read by
''' the importers for the loyalty figures of a sale line.
''' </summary>
Public Class SalesLine
    Public Property Amount As Decimal
    Public Property Tax As Decimal
    Public Property Discount As Decimal
    Public Property Total As Decimal
    Public Property Reference As String
    Public Property Quantity As Integer
    Public Property LineNumber As Integer
    Public Property UnitPrice As Decimal
    Public Property ExtendedPrice As Decimal
    Public Property Cost As Decimal
    Public Property Margin As Decimal
    Public Property Sku As String
    Public Property Barcode As String
    Public Property Department As Integer
    Public Property Category As String
    Public Property Sequence As Integer
    Public Property Notes As String
    Public Property Weight As Decimal
    Public Property Rate As Decimal
    Public Property Code As String
    Public Property Label As String
    Public Property Status As String
    Public Property Count As Integer
    Public Property Comment As String
    Public Property Index As Integer
    Public Property Description As String
End Class
