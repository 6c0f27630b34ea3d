''' <summary>
''' Describes the shape of an order-listing response as plain nested classes with only
''' auto-properties and no behaviour, so they share no state and need no call order.
''' OrderListResponse holds paging fields and an array of Order2. Each Order2 links one Customer2,
''' which holds a BillingAddress and a ShippingAddress, plus an OrderItem2 array, a
''' TransactionAttributes record and a SalesChannel. Property names carry no mapping attributes, so
''' anything that binds them by name depends on these exact lower-case spellings, and renaming a
''' property changes which field it reads. Most amounts and counts are typed as String, so callers
''' must parse them before doing arithmetic.
''' </summary>
Public NotInheritable Class OrderApiModels
    ''' <summary>
    ''' Wraps a single transaction id and is reached through Order2.attributes.
    ''' </summary>
    Public NotInheritable Class TransactionAttributes
        Public Property transaction_id As String
    End Class
    ''' <summary>
    ''' Has the same members as BillingAddress, but the two are separate types, so one cannot be
    ''' assigned where the other is expected without copying fields.
    ''' </summary>
    Public NotInheritable Class ShippingAddress
        Public Property email As String
        Public Property first_name As String
        Public Property last_name As String
        Public Property country As String
        Public Property state As String
        Public Property city As String
        Public Property postcode As String
        Public Property telephone As String
        Public Property company As String
        ''' <summary>
        ''' Typed as Object, so any value shape is accepted here and the caller must check its
        ''' runtime type before using it.
        ''' </summary>
        Public Property fax As Object
        Public Property type As String
        ''' <summary>
        ''' Street lines are an array rather than one string; it may be Nothing or empty, so check
        ''' it before indexing.
        ''' </summary>
        Public Property street As String()
    End Class
    Public NotInheritable Class BillingAddress
        Public Property email As String
        Public Property first_name As String
        Public Property last_name As String
        Public Property country As String
        Public Property state As String
        Public Property city As String
        Public Property postcode As String
        Public Property telephone As String
        Public Property company As String
        Public Property fax As Object
        Public Property type As String
        Public Property street As String()
    End Class
    Public NotInheritable Class SalesChannel
        Public Property name As String
        Public Property type As String
    End Class
    ''' <summary>
    ''' Amounts such as qty, price, tax, discount and total are strings here, so a line total must
    ''' be parsed before it can be compared with a computed price times quantity.
    ''' </summary>
    Public NotInheritable Class OrderItem2
        Public Property id As String
        Public Property sku As String
        Public Property qty As String
        Public Property price As String
        Public Property tax As String
        Public Property discount As String
        Public Property total As String
        Public Property type As String
        Public Property generated_giftcard As Object
        Public Property image As String
        Public Property name As String
        Public Property location_id As Object
        ''' <summary>
        ''' Unlike qty, this count is an Integer, so a non-numeric value cannot be stored in it.
        ''' </summary>
        Public Property qty_cancelled As Integer
        Public Property fulfillment_state As String
        Public Property custom_1 As Object
        Public Property custom_2 As Object
        Public Property custom_3 As Object
        Public Property _store_pickup_status As Object
        Public Property order_item_type As String
        Public Property delivery_date As Object
        Public Property qty_invoiced As Object
        Public Property qty_shipped As Object
        Public Property _is_payment_failed As Object
        Public Property weight As String
        Public Property parent_id As Object
        Public Property shipping_provider As Object
        ''' <summary>
        ''' An untyped array, so each option must be inspected at runtime.
        ''' </summary>
        Public Property options As Object()
        Public Property shipping_provider_status As Object
    End Class
    ''' <summary>
    ''' Nests both address types, so the addresses are reached as order.customer.billing_address and
    ''' order.customer.shipping_address.
    ''' </summary>
    Public NotInheritable Class Customer2
        Public Property email As String
        Public Property first_name As String
        Public Property last_name As String
        Public Property id As String
        Public Property created_at As String
        Public Property updated_at As String
        Public Property channel_id As String
        Public Property account As String
        Public Property billing_address As BillingAddress
        Public Property shipping_address As ShippingAddress
    End Class
    Public NotInheritable Class Order2
        Public Property id As String
        Public Property real_number As String
        Public Property email As String
        Public Property channel_id As String
        ''' <summary>
        ''' Stored as a String rather than a Boolean, so tests must compare text.
        ''' </summary>
        Public Property is_guest As String
        Public Property pos_order_id As String
        Public Property pos_date As String
        Public Property payment_method As String
        Public Property fulfillment_state As Object
        Public Property created_date As String
        Public Property status As String
        Public Property customer As Customer2
        Public Property items As OrderItem2()
        ''' <summary>
        ''' Untyped entries, unlike the typed items array.
        ''' </summary>
        Public Property totals As Object()
        Public Property subtotal As String
        Public Property comment As String
        Public Property shipping_cost As String
        Public Property shipping_method As String
        Public Property tax As String
        Public Property discount As String
        Public Property grandtotal As String
        Public Property attributes As TransactionAttributes
        Public Property store_credit_amount As Object
        Public Property _ready As String
        Public Property shipping_cost_tax As String
        Public Property updated_at As String
        Public Property gift_message As Object
        Public Property gift_message_from As Object
        Public Property gift_message_to As Object
        Public Property _is_completed As Object
        Public Property created_at As String
        Public Property splitted_items As Object
        Public Property order_source As Object
        Public Property discount_fee As String
        Public Property giftcard_external As Object
        Public Property shipping_discount As Object
        Public Property order_type As String
        Public Property checksum As Object
        Public Property channel As SalesChannel
    End Class
    Public NotInheritable Class OrderListResponse
        Public Property status As String
        Public Property message As String
        ''' <summary>
        ''' total and pages are Integers, while per_page and page are Strings, so paging arithmetic
        ''' must parse the latter two first.
        ''' </summary>
        Public Property total As Integer
        Public Property per_page As String
        Public Property page As String
        Public Property pages As Integer
        Public Property orders As Order2()
    End Class
End Class
