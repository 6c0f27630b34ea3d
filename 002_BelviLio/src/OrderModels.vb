''' <summary>
''' Data shapes for an order, its shipment, line items, addresses and totals, nested inside
''' OrderModels so callers name them as OrderModels.Order2 and so on. Order2 is the root: it holds
''' both addresses, an array of OrderItem2, an array of OrderTotals, flat amount strings and one
''' Shipment2 that repeats the item, totals and amount fields. Each type is a property bag with no
''' logic: every property reads and writes one private field, and nothing checks, parses or links
''' values. The JsonProperty attribute on OrderItem2.Quantity ties these types to Newtonsoft
''' Json.NET, so property names act as JSON keys.
''' </summary>
Public NotInheritable Class OrderModels

    ''' <summary>
    ''' Root order record. Reference-typed members start as Nothing and stay so unless assigned,
    ''' while created_date, a Date, starts at the default #1/1/0001#, so an unset date cannot be
    ''' told from that value.
    ''' </summary>
    Public NotInheritable Class Order2
        Inherits Object

        ''' <summary>
        ''' Setters store the reference they receive, so a caller that keeps the array passed to
        ''' items still shares it with the order, and later changes to its elements show through.
        ''' </summary>
        Private _id As String
        Private _invoiceNumber As String
        Private _createdDate As Date
        Private _status As String
        Private _billingAddress As BillingAddress
        Private _shippingAddress As ShippingAddress
        Private _items As OrderItem2()
        Private _totals As OrderTotals()
        ''' <summary>
        ''' Amounts are kept as text, so a value such as "12.50" stays a string; any sum, comparison
        ''' or rounding must parse it first, and Nothing or an empty string passes through
        ''' unchanged.
        ''' </summary>
        Private _subtotal As String
        Private _shippingCost As String
        Private _tax As String
        Private _discount As String
        Private _grandTotal As String
        Private _shipment As Shipment2
        Private _attributes As OrderAttributes
        ''' <summary>
        ''' Property names mix casing and underscores, such as Id beside invoice_number; Json.NET
        ''' matches names without regard to case when reading but writes each key exactly as the
        ''' property is declared.
        ''' </summary>
        Public Property Id As String
            Get
                Return _id
            End Get
            Set(value As String)
                _id = value
            End Set
        End Property
        Public Property invoice_number As String
            Get
                Return _invoiceNumber
            End Get
            Set(value As String)
                _invoiceNumber = value
            End Set
        End Property
        ''' <summary>
        ''' The only typed scalar in Order2; the other scalar members keep the incoming text as it
        ''' is.
        ''' </summary>
        Public Property created_date As Date
            Get
                Return _createdDate
            End Get
            Set(value As Date)
                _createdDate = value
            End Set
        End Property
        Public Property status As String
            Get
                Return _status
            End Get
            Set(value As String)
                _status = value
            End Set
        End Property
        ''' <summary>
        ''' BillingAddress and ShippingAddress have the same members but are distinct types, so one
        ''' cannot be assigned to the other without copying each field.
        ''' </summary>
        Public Property billing_address As BillingAddress
            Get
                Return _billingAddress
            End Get
            Set(value As BillingAddress)
                _billingAddress = value
            End Set
        End Property
        Public Property shipping_address As ShippingAddress
            Get
                Return _shippingAddress
            End Get
            Set(value As ShippingAddress)
                _shippingAddress = value
            End Set
        End Property
        ''' <summary>
        ''' Nothing when no items were supplied; an empty array and Nothing are different states, so
        ''' a loop over items needs a Nothing check first.
        ''' </summary>
        Public Property items As OrderItem2()
            Get
                Return _items
            End Get
            Set(value As OrderItem2())
                _items = value
            End Set
        End Property
        ''' <summary>
        ''' This array sits beside the flat subtotal, shipping_cost, Tax, discount and grandtotal
        ''' strings; the class does not keep the two in step, so changing one leaves the other as it
        ''' was.
        ''' </summary>
        Public Property totals As OrderTotals()
            Get
                Return _totals
            End Get
            Set(value As OrderTotals())
                _totals = value
            End Set
        End Property
        Public Property subtotal As String
            Get
                Return _subtotal
            End Get
            Set(value As String)
                _subtotal = value
            End Set
        End Property
        Public Property shipping_cost As String
            Get
                Return _shippingCost
            End Get
            Set(value As String)
                _shippingCost = value
            End Set
        End Property
        ''' <summary>
        ''' Capitalised unlike its neighbours, so it is written out as Tax, while reading still
        ''' accepts tax through the case-insensitive match.
        ''' </summary>
        Public Property Tax As String
            Get
                Return _tax
            End Get
            Set(value As String)
                _tax = value
            End Set
        End Property
        Public Property discount As String
            Get
                Return _discount
            End Get
            Set(value As String)
                _discount = value
            End Set
        End Property
        Public Property grandtotal As String
            Get
                Return _grandTotal
            End Get
            Set(value As String)
                _grandTotal = value
            End Set
        End Property
        ''' <summary>
        ''' A single Shipment2 rather than an array, so an order here carries at most one shipment.
        ''' </summary>
        Public Property Shipment As Shipment2
            Get
                Return _shipment
            End Get
            Set(value As Shipment2)
                _shipment = value
            End Set
        End Property
        ''' <summary>
        ''' Optional extra details held as strings, including a delivery date that is not converted
        ''' to Date.
        ''' </summary>
        Public Property attributes As OrderAttributes
            Get
                Return _attributes
            End Get
            Set(value As OrderAttributes)
                _attributes = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Delivery address; every member is a String except street.
    ''' </summary>
    Public NotInheritable Class ShippingAddress
        Inherits Object

        Private _firstName As String
        Private _lastName As String
        Private _email As String
        Private _country As String
        Private _state As String
        Private _city As String
        Private _postcode As String
        ''' <summary>
        ''' An array lets an address carry several street lines, for example one entry for the
        ''' building and one for the unit, kept in the order given.
        ''' </summary>
        Private _street As String()
        Private _telephone As String
        Private _company As String
        Public Property first_name As String
            Get
                Return _firstName
            End Get
            Set(value As String)
                _firstName = value
            End Set
        End Property
        Public Property last_name As String
            Get
                Return _lastName
            End Get
            Set(value As String)
                _lastName = value
            End Set
        End Property
        Public Property email As String
            Get
                Return _email
            End Get
            Set(value As String)
                _email = value
            End Set
        End Property
        Public Property country As String
            Get
                Return _country
            End Get
            Set(value As String)
                _country = value
            End Set
        End Property
        Public Property state As String
            Get
                Return _state
            End Get
            Set(value As String)
                _state = value
            End Set
        End Property
        Public Property City As String
            Get
                Return _city
            End Get
            Set(value As String)
                _city = value
            End Set
        End Property
        ''' <summary>
        ''' Kept as String so leading zeros survive: 01234 stays five characters instead of becoming
        ''' 1234.
        ''' </summary>
        Public Property postcode As String
            Get
                Return _postcode
            End Get
            Set(value As String)
                _postcode = value
            End Set
        End Property
        Public Property street As String()
            Get
                Return _street
            End Get
            Set(value As String())
                _street = value
            End Set
        End Property
        ''' <summary>
        ''' Stored with whatever spacing or symbols the source used; nothing normalises it.
        ''' </summary>
        Public Property telephone As String
            Get
                Return _telephone
            End Get
            Set(value As String)
                _telephone = value
            End Set
        End Property
        Public Property company As String
            Get
                Return _company
            End Get
            Set(value As String)
                _company = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Mirrors ShippingAddress member for member; if both are to keep the same keys, a member added
    ''' or renamed here has to be changed there too.
    ''' </summary>
    Public NotInheritable Class BillingAddress
        Inherits Object

        Private _firstName As String
        Private _lastName As String
        Private _email As String
        Private _country As String
        Private _state As String
        Private _city As String
        Private _postcode As String
        Private _street As String()
        Private _telephone As String
        Private _company As String
        Public Property first_name As String
            Get
                Return _firstName
            End Get
            Set(value As String)
                _firstName = value
            End Set
        End Property
        Public Property last_name As String
            Get
                Return _lastName
            End Get
            Set(value As String)
                _lastName = value
            End Set
        End Property
        Public Property email As String
            Get
                Return _email
            End Get
            Set(value As String)
                _email = value
            End Set
        End Property
        Public Property country As String
            Get
                Return _country
            End Get
            Set(value As String)
                _country = value
            End Set
        End Property
        Public Property state As String
            Get
                Return _state
            End Get
            Set(value As String)
                _state = value
            End Set
        End Property
        Public Property City As String
            Get
                Return _city
            End Get
            Set(value As String)
                _city = value
            End Set
        End Property
        Public Property postcode As String
            Get
                Return _postcode
            End Get
            Set(value As String)
                _postcode = value
            End Set
        End Property
        ''' <summary>
        ''' Same multi-line array as ShippingAddress.street; Nothing when no street was given, so
        ''' indexing it needs a check.
        ''' </summary>
        Public Property street As String()
            Get
                Return _street
            End Get
            Set(value As String())
                _street = value
            End Set
        End Property
        Public Property telephone As String
            Get
                Return _telephone
            End Get
            Set(value As String)
                _telephone = value
            End Set
        End Property
        ''' <summary>
        ''' Nothing or empty for addresses without a company; the type does not tell those two
        ''' apart.
        ''' </summary>
        Public Property company As String
            Get
                Return _company
            End Get
            Set(value As String)
                _company = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Wraps one amount string so it appears as an object with a value member inside OrderTotals.
    ''' </summary>
    Public NotInheritable Class SubtotalTotal
        Inherits Object

        Private _value As String
        ''' <summary>
        ''' The Set parameter is also named value, and inside the setter that name means the
        ''' parameter, so the backing field _value must be the target; assigning to value would only
        ''' overwrite the parameter.
        ''' </summary>
        Public Property value As String
            Get
                Return _value
            End Get
            Set(value As String)
                _value = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries the coupon code and its description with the amount, so one entry shows which coupon
    ''' produced the value.
    ''' </summary>
    Public NotInheritable Class CouponTotal
        Inherits Object

        Private _value As String
        Private _couponCode As String
        Private _description As String
        Public Property value As String
            Get
                Return _value
            End Get
            Set(value As String)
                _value = value
            End Set
        End Property
        ''' <summary>
        ''' Named without an underscore, so its key is couponcode as written.
        ''' </summary>
        Public Property couponcode As String
            Get
                Return _couponCode
            End Get
            Set(value As String)
                _couponCode = value
            End Set
        End Property
        Public Property description As String
            Get
                Return _description
            End Get
            Set(value As String)
                _description = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Same shape as SubtotalTotal and ShippingTotal but a separate type, so the three are not
    ''' interchangeable inside OrderTotals.
    ''' </summary>
    Public NotInheritable Class TaxTotal
        Inherits Object

        Private _value As String
        Public Property value As String
            Get
                Return _value
            End Get
            Set(value As String)
                _value = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One line item, used by both Order2.items and Shipment2.items, so a member added here appears
    ''' in both.
    ''' </summary>
    Public NotInheritable Class OrderItem2
        Inherits Object

        ''' <summary>
        ''' Id and order_item_id are two separate identifiers; nothing links or compares them.
        ''' </summary>
        Private _id As String
        Private _orderItemId As String
        Private _sku As String
        Private _name As String
        Private _quantity As String
        Private _price As String
        Private _tax As String
        Private _discount As String
        Private _total As String
        Public Property Id As String
            Get
                Return _id
            End Get
            Set(value As String)
                _id = value
            End Set
        End Property
        Public Property order_item_id As String
            Get
                Return _orderItemId
            End Get
            Set(value As String)
                _orderItemId = value
            End Set
        End Property
        Public Property Sku As String
            Get
                Return _sku
            End Get
            Set(value As String)
                _sku = value
            End Set
        End Property
        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property
        ''' <summary>
        ''' Binds Quantity to the key qty, so reading fills it from qty and writing emits qty
        ''' instead of Quantity; no other member in these types has an explicit key.
        ''' </summary>
        <Newtonsoft.Json.JsonProperty("qty")>
        Public Property Quantity As String
            Get
                Return _quantity
            End Get
            Set(value As String)
                _quantity = value
            End Set
        End Property
        ''' <summary>
        ''' price, Tax, discount and total are independent strings; total is not computed from price
        ''' and quantity, so for qty 2 and price 10.00 the total is whatever text was supplied.
        ''' </summary>
        Public Property price As String
            Get
                Return _price
            End Get
            Set(value As String)
                _price = value
            End Set
        End Property
        Public Property Tax As String
            Get
                Return _tax
            End Get
            Set(value As String)
                _tax = value
            End Set
        End Property
        Public Property discount As String
            Get
                Return _discount
            End Get
            Set(value As String)
                _discount = value
            End Set
        End Property
        Public Property total As String
            Get
                Return _total
            End Get
            Set(value As String)
                _total = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Extra order details, all strings; desired_delivery_date is left as text, unlike
    ''' Order2.created_date.
    ''' </summary>
    Public NotInheritable Class OrderAttributes
        Inherits Object

        Private _desiredDeliveryDate As String
        Private _jobName As String
        Private _poNumber As String
        Public Property desired_delivery_date As String
            Get
                Return _desiredDeliveryDate
            End Get
            Set(value As String)
                _desiredDeliveryDate = value
            End Set
        End Property
        Public Property job_name As String
            Get
                Return _jobName
            End Get
            Set(value As String)
                _jobName = value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text like the other identifiers, so letters and leading zeros are preserved.
        ''' </summary>
        Public Property po_number As String
            Get
                Return _poNumber
            End Get
            Set(value As String)
                _poNumber = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pairs an applied amount with the card number it came from.
    ''' </summary>
    Public NotInheritable Class GiftCardTotal
        Inherits Object

        Private _value As String
        Private _giftCardNumber As String
        Public Property value As String
            Get
                Return _value
            End Get
            Set(value As String)
                _value = value
            End Set
        End Property
        ''' <summary>
        ''' Plain string with no format or length check.
        ''' </summary>
        Public Property giftcardnumber As String
            Get
                Return _giftCardNumber
            End Get
            Set(value As String)
                _giftCardNumber = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Groups up to five labelled amounts; any member left unset is Nothing, so reading
    ''' coupon.value without a check throws NullReferenceException when no coupon was supplied.
    ''' </summary>
    Public NotInheritable Class OrderTotals
        Inherits Object

        Private _subtotal As SubtotalTotal
        Private _tax As TaxTotal
        Private _shipping As ShippingTotal
        Private _giftCard As GiftCardTotal
        Private _coupon As CouponTotal
        Public Property subtotal As SubtotalTotal
            Get
                Return _subtotal
            End Get
            Set(value As SubtotalTotal)
                _subtotal = value
            End Set
        End Property
        Public Property Tax As TaxTotal
            Get
                Return _tax
            End Get
            Set(value As TaxTotal)
                _tax = value
            End Set
        End Property
        Public Property shipping As ShippingTotal
            Get
                Return _shipping
            End Get
            Set(value As ShippingTotal)
                _shipping = value
            End Set
        End Property
        Public Property giftcard As GiftCardTotal
            Get
                Return _giftCard
            End Get
            Set(value As GiftCardTotal)
                _giftCard = value
            End Set
        End Property
        Public Property coupon As CouponTotal
            Get
                Return _coupon
            End Get
            Set(value As CouponTotal)
                _coupon = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Repeats Order2's identity, status, items, totals and amount fields under shipment_number,
    ''' without addresses or attributes; its values are held apart from the owning order's, so the
    ''' two can differ.
    ''' </summary>
    Public NotInheritable Class Shipment2
        Inherits Object

        Private _id As String
        Private _shipmentNumber As String
        Private _createdDate As Date
        Private _status As String
        Private _items As OrderItem2()
        Private _totals As OrderTotals()
        Private _subtotal As String
        Private _shippingCost As String
        Private _tax As String
        Private _discount As String
        Private _grandTotal As String
        Public Property Id As String
            Get
                Return _id
            End Get
            Set(value As String)
                _id = value
            End Set
        End Property
        Public Property shipment_number As String
            Get
                Return _shipmentNumber
            End Get
            Set(value As String)
                _shipmentNumber = value
            End Set
        End Property
        ''' <summary>
        ''' Like Order2.created_date, stays at #1/1/0001# when never set.
        ''' </summary>
        Public Property created_date As Date
            Get
                Return _createdDate
            End Get
            Set(value As Date)
                _createdDate = value
            End Set
        End Property
        Public Property status As String
            Get
                Return _status
            End Get
            Set(value As String)
                _status = value
            End Set
        End Property
        ''' <summary>
        ''' Reuses OrderItem2, so a shipment lists items in the same shape as the order.
        ''' </summary>
        Public Property items As OrderItem2()
            Get
                Return _items
            End Get
            Set(value As OrderItem2())
                _items = value
            End Set
        End Property
        ''' <summary>
        ''' Holds its own OrderTotals array, separate from Order2.totals; the classes do not share
        ''' or copy entries between the two.
        ''' </summary>
        Public Property totals As OrderTotals()
            Get
                Return _totals
            End Get
            Set(value As OrderTotals())
                _totals = value
            End Set
        End Property
        Public Property subtotal As String
            Get
                Return _subtotal
            End Get
            Set(value As String)
                _subtotal = value
            End Set
        End Property
        Public Property shipping_cost As String
            Get
                Return _shippingCost
            End Get
            Set(value As String)
                _shippingCost = value
            End Set
        End Property
        Public Property Tax As String
            Get
                Return _tax
            End Get
            Set(value As String)
                _tax = value
            End Set
        End Property
        Public Property discount As String
            Get
                Return _discount
            End Get
            Set(value As String)
                _discount = value
            End Set
        End Property
        Public Property grandtotal As String
            Get
                Return _grandTotal
            End Get
            Set(value As String)
                _grandTotal = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The last single-value wrapper, used as the type of OrderTotals.shipping.
    ''' </summary>
    Public NotInheritable Class ShippingTotal
        Inherits Object

        Private _value As String
        Public Property value As String
            Get
                Return _value
            End Get
            Set(value As String)
                _value = value
            End Set
        End Property
    End Class
End Class
