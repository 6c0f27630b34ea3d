''' <summary>
''' Groups data classes for order and invoice records, nested inside OrderModels3. Invoice and
''' OrderSummary each hold a billing address, a shipping address and an array of LineItem. ApiResult
''' carries a status and message pair. Every property is a String, amounts and dates included, and
''' these classes neither parse nor validate values. BillingAddress and ShippingAddress declare the
''' same properties but are separate types, so one cannot be assigned to the other.
''' </summary>
Public NotInheritable Class OrderModels3
    Public NotInheritable Class ApiResult

        Public Property status As String

        Public Property message As String
    End Class

    Public NotInheritable Class BillingAddress

        Public Property first_name As String

        Public Property last_name As String

        Public Property email As String

        Public Property country As String

        Public Property state As String

        Public Property City As String

        Public Property postcode As String

        ''' <summary>
        ''' The street property is an array, so an address can hold several street lines. It stays
        ''' Nothing until it is assigned.
        ''' </summary>
        Public Property street As String()

        Public Property telephone As String

        Public Property company As String

    End Class

    Public NotInheritable Class Invoice

        Public Property account As String

        Public Property Id As String

        Public Property number As String

        ''' <summary>
        ''' Amounts are kept as the strings they were given, such as "12.50". Nothing here checks
        ''' that paid_amount does not exceed total_amount.
        ''' </summary>
        Public Property total_amount As String

        Public Property paid_amount As String

        Public Property status As String

        Public Property created_date As String

        Public Property paid_date As String

        Public Property due_date As String

        Public Property billing_address As OrderModels3.BillingAddress

        Public Property shipping_address As OrderModels3.ShippingAddress

        ''' <summary>
        ''' This array is Nothing until it is assigned, so readers should handle a missing array as
        ''' well as an empty one.
        ''' </summary>
        Public Property items As OrderModels3.LineItem()

    End Class

    Public NotInheritable Class OrderSummary

        Public Property account As String

        Public Property Id As String

        Public Property number As String

        Public Property subtotal As String

        Public Property shipping As String

        Public Property Tax As String

        Public Property grand_total As String

        Public Property status As String

        Public Property created_date As String

        Public Property paid_date As String

        Public Property due_date As String

        Public Property billing_address As OrderModels3.BillingAddress

        Public Property shipping_address As OrderModels3.ShippingAddress

        Public Property items As OrderModels3.LineItem()
    End Class

    Public NotInheritable Class LineItem

        Public Property Id As String

        Public Property Sku As String

        Public Property Name As String

        ''' <summary>
        ''' Qty, price and total are independent strings, and total is never recomputed from Qty
        ''' times price.
        ''' </summary>
        Public Property Qty As String

        Public Property price As String

        Public Property total As String

    End Class

    Public NotInheritable Class ShippingAddress

        Public Property first_name As String

        Public Property last_name As String

        Public Property email As String

        Public Property country As String

        Public Property state As String

        Public Property City As String

        Public Property postcode As String

        Public Property street As String()

        Public Property telephone As String

        Public Property company As String

    End Class

End Class
