''' <summary>
''' Groups plain data classes with public auto-properties and no behavior, nested inside
''' OrderModels2 so they are referenced as OrderModels2.OrderResponse and so on. OrderResponse holds
''' a status, a message and one Order2. Order2 in turn holds a Customer2, which carries
''' CustomerAttributes and the two address types, and an array of OrderItem2. ApiResult has the same
''' status and message pair without an order. No member sets a default, so every reference-typed
''' property starts as Nothing until it is assigned.
''' </summary>
Public NotInheritable Class OrderModels2

    ''' <summary>
    ''' Top of the nested graph: order stays Nothing when only status and message are set.
    ''' </summary>
    Public NotInheritable Class OrderResponse
        Public Property status As String
        Public Property message As String
        Public Property order As Order2
    End Class

    Public NotInheritable Class Order2
        Public Property Id As String
        Public Property real_number As String
        Public Property email As String
        ''' <summary>
        ''' Typed Object, so it accepts any value, and callers must cast or test its runtime type
        ''' before use.
        ''' </summary>
        Public Property channel_id As Object
        Public Property is_guest As String
        Public Property created_date As String
        Public Property status As String
        ''' <summary>
        ''' Subtotal through grandtotal are strings, so arithmetic needs an explicit parse first,
        ''' such as Decimal.Parse(subtotal).
        ''' </summary>
        Public Property subtotal As String
        Public Property shipping_cost As String
        Public Property Tax As String
        Public Property discount As String
        Public Property grandtotal As String
        Public Property totals As Object
        Public Property giftcard As Object
        Public Property giftcard_value As String
        Public Property loyalty_used As Object
        Public Property pos_order_id As Object
        Public Property pos_date As Object
        Public Property payment_method As Object
        Public Property shipping_method As Object
        Public Property fulfillment_state As String
        Public Property customer As Customer2
        ''' <summary>
        ''' Arrays stay Nothing rather than empty until assigned, so a loop over items needs a
        ''' Nothing check first.
        ''' </summary>
        Public Property items As OrderItem2()
        Public Property attributes As Object()
    End Class

    Public NotInheritable Class Customer2
        Public Property email As String
        Public Property first_name As String
        Public Property last_name As String
        Public Property Id As String
        Public Property created_at As Object
        Public Property updated_at As Object
        Public Property channel_id As Object
        Public Property attributes As CustomerAttributes
        Public Property shipping_address As ShippingAddress
        Public Property billing_address As BillingAddress
    End Class

    Public NotInheritable Class CustomerAttributes
        Public Property is_enabled As String
        ''' <summary>
        ''' credit_limit is a Long while balance and credit_avaliable are Double, so an expression
        ''' that mixes them is evaluated as Double.
        ''' </summary>
        Public Property credit_limit As Long
        Public Property balance As Double
        Public Property credit_avaliable As Double
        Public Property prof_alpha_1 As String
        Public Property prof_alpha_2 As String
        Public Property prof_alpha_3 As String
        Public Property prof_alpha_4 As String
        Public Property prof_alpha_5 As String
    End Class

    ''' <summary>
    ''' Has the same members as BillingAddress but is a separate type, so an instance of one cannot
    ''' be assigned to a property typed as the other.
    ''' </summary>
    Public NotInheritable Class ShippingAddress
        Public Property email As String
        Public Property first_name As String
        Public Property last_name As String
        Public Property country As String
        Public Property state As String
        Public Property City As String
        Public Property postcode As String
        Public Property telephone As String
        Public Property company As String
        Public Property Fax As Object
        Public Property Type As String
        Public Property street As String()
    End Class

    Public NotInheritable Class BillingAddress
        Public Property email As String
        Public Property first_name As String
        Public Property last_name As String
        Public Property country As String
        Public Property state As String
        Public Property City As String
        Public Property postcode As String
        Public Property telephone As String
        Public Property company As String
        Public Property Fax As Object
        Public Property Type As String
        Public Property street As String()
    End Class

    Public NotInheritable Class OrderItem2
        Public Property Id As String
        Public Property Sku As String
        ''' <summary>
        ''' Qty is a string while qty_cancelled is an Integer, so comparing them needs a conversion
        ''' first.
        ''' </summary>
        Public Property Qty As String
        Public Property price As String
        Public Property Tax As String
        Public Property discount As String
        Public Property total As String
        Public Property Type As String
        Public Property generated_giftcard As Object
        Public Property image As String
        Public Property Name As Object
        Public Property location_id As Object
        Public Property qty_cancelled As Integer
        Public Property fulfillment_state As String
        Public Property Custom1 As Object
        Public Property Custom2 As Object
        Public Property Custom3 As Object
    End Class

    ''' <summary>
    ''' Carries the same two members as OrderResponse without order, for results that hold no order.
    ''' </summary>
    Public NotInheritable Class ApiResult
        Public Property status As String
        Public Property message As String
    End Class

End Class
