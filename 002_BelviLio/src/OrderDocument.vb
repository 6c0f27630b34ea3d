''' <summary>
''' Nested classes that only describe the shape of an order record and contain no logic. Order2 is
''' the root: it holds one Customer2, an array of OrderItem2 lines, an array of Totals and an
''' OrderAttributes object. Customer2 in turn carries a BillingAddress and a ShippingAddress. Each
''' Totals entry groups small wrapper objects for subtotal, tax, shipping, gift card and coupon.
''' Apart from created_date, every amount, quantity and flag is a String, and nothing here parses or
''' checks those values.
''' </summary>
Public NotInheritable Class OrderDocument
    ''' <summary>
    ''' Money appears twice: as flat strings on the order and as wrapper objects inside totals, and
    ''' nothing here keeps the two in agreement.
    ''' </summary>
    Public NotInheritable Class Order2
        Public Property Id As String
        Public Property real_number As String
        Public Property created_date As Date
        Public Property status As String
        Public Property customer As Customer2
        Public Property items As OrderItem2()
        Public Property totals As Totals()
        Public Property subtotal As String
        Public Property shipping_cost As String
        Public Property Tax As String
        Public Property discount As String
        Public Property grandtotal As String
        Public Property attributes As OrderAttributes
    End Class
    ''' <summary>
    ''' ShippingAddress and BillingAddress have the same members but are distinct types, so one
    ''' cannot be assigned where the other is expected without copying its fields.
    ''' </summary>
    Public NotInheritable Class ShippingAddress
        Public Property first_name As String
        Public Property last_name As String
        Public Property email As String
        Public Property country As String
        Public Property state As String
        Public Property City As String
        Public Property postcode As String
        ''' <summary>
        ''' An array, so one address can hold several street lines.
        ''' </summary>
        Public Property street As String()
        Public Property telephone As String
        Public Property company As String
    End Class
    Public NotInheritable Class BillingAddress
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
    Public NotInheritable Class Subtotal
        Public Property value As String
    End Class
    Public NotInheritable Class Coupon
        Public Property value As String
        Public Property couponcode As String
        Public Property description As String
    End Class
    Public NotInheritable Class TaxAmount
        Public Property value As String
    End Class
    Public NotInheritable Class GiftCard
        Public Property value As String
        Public Property giftcardnumber As String
    End Class
    Public NotInheritable Class OrderAttributes
        Public Property desired_delivery_date As String
        Public Property job_name As String
        Public Property po_number As String
    End Class
    Public NotInheritable Class Customer2
        ''' <summary>
        ''' Stored as a String rather than a Boolean, so callers must interpret its text themselves.
        ''' </summary>
        Public Property is_guest As String
        Public Property email As String
        Public Property first_name As String
        Public Property last_name As String
        Public Property Id As String
        Public Property billing_address As BillingAddress
        Public Property shipping_address As ShippingAddress
    End Class
    ''' <summary>
    ''' Besides a value, Coupon also keeps a code and description, and GiftCard a card number.
    ''' </summary>
    Public NotInheritable Class Totals
        Public Property subtotal As Subtotal
        Public Property Tax As TaxAmount
        Public Property shipping As ShippingCharge
        Public Property giftcard As GiftCard
        Public Property coupon As Coupon
    End Class
    Public NotInheritable Class OrderItem2
        Public Property Id As String
        Public Property Type As String
        Public Property image As String
        Public Property Sku As String
        Public Property Name As String
        ''' <summary>
        ''' Qty, price and total are all strings, so nothing here checks that total matches Qty
        ''' times price.
        ''' </summary>
        Public Property Qty As String
        Public Property price As String
        Public Property Tax As String
        Public Property discount As String
        Public Property total As String
    End Class
    Public NotInheritable Class ShippingCharge
        Public Property value As String
    End Class
End Class
