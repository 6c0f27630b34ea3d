' Defines XML-serializable data classes for reading a SOAP 1.2 reply to a GetNewTransactions call,
' plus a separate order document. An XmlSerializer walks from Envelope to its Body, then to
' GetNewTransactionsResponse. The result array there holds one GetNewTransactionsResponseOrder per
' Order element, and each order carries amounts, dates, a customer and an array of order items.
' ArrayOfOrder is a separate root element with no namespace that holds one Order, and two further
' anonymous types hold customer and line-item fields. The classes hold no logic: each property
' reads and writes one private field, so the element names, namespaces and CLR types in the
' attributes and signatures are the whole contract.
Option Strict Off
Option Explicit On

''' <summary>
''' The root attribute gives an empty namespace, so the serializer reads and writes an ArrayOfOrder
''' element with no namespace. IsNullable false means a Nothing instance is not written with
''' xsi:nil. It holds a single Order value, not an array.
''' </summary>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Public Class ArrayOfOrder
    Inherits Object
    
    Private orderField As Order
    
    ''' <summary>
    ''' The element name comes from the property name, so a child Order element binds here, and
    ''' renaming the property changes which XML it reads.
    ''' </summary>
    Public Property Order() As Order
        Get
            Return Me.orderField
        End Get
        Set
            Me.orderField = value
        End Set
    End Property
    
End Class

''' <summary>
''' As an anonymous type, it is used only as the content of the element that references it, never as
''' a named schema type. Billing fields are typed String, while most shipping fields are typed
''' Object.
''' </summary>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Public Class ArrayOfOrderOrderCustomer
    Inherits Object
    
    ''' <summary>
    ''' Kept as String, so the identifier is stored exactly as the element text, with no numeric
    ''' parsing.
    ''' </summary>
    Private shopperIntegrationIDField As String
    
    Private emailField As String
    
    Private billFirstNameField As String
    
    Private billLastNameField As String
    
    Private billAddress1Field As String
    
    ''' <summary>
    ''' Typed Object, so an element that has text but no xsi:type comes back from XmlSerializer as
    ''' XML nodes rather than a String. Code reading it must check the runtime type before treating
    ''' it as text.
    ''' </summary>
    Private billAddress2Field As Object
    
    Private billCityField As String
    
    Private billStateField As String
    
    Private billZipField As String
    
    Private billCountryField As String
    
    Private billPhoneField As String
    
    ''' <summary>
    ''' The shipping name, address, city, state, zip and country fields share the Object typing of
    ''' billAddress2, while shipPhone and shipEmail are plain strings.
    ''' </summary>
    Private shipFirstNameField As Object
    
    Private shipLastNameField As Object
    
    Private shipAddress1Field As Object
    
    Private shipAddress2Field As Object
    
    Private shipCityField As Object
    
    Private shipStateField As Object
    
    Private shipZipField As Object
    
    Private shipCountryField As Object
    
    Private shipPhoneField As String
    
    Private shipEmailField As String
    
    ''' <summary>
    ''' Each property name, with its exact case, is the XML element name it maps to, so these
    ''' camelCase names must match the incoming elements letter for letter.
    ''' </summary>
    Public Property shopperIntegrationID() As String
        Get
            Return Me.shopperIntegrationIDField
        End Get
        Set
            Me.shopperIntegrationIDField = value
        End Set
    End Property
    
    Public Property email() As String
        Get
            Return Me.emailField
        End Get
        Set
            Me.emailField = value
        End Set
    End Property
    
    Public Property billFirstName() As String
        Get
            Return Me.billFirstNameField
        End Get
        Set
            Me.billFirstNameField = value
        End Set
    End Property
    
    Public Property billLastName() As String
        Get
            Return Me.billLastNameField
        End Get
        Set
            Me.billLastNameField = value
        End Set
    End Property
    
    Public Property billAddress1() As String
        Get
            Return Me.billAddress1Field
        End Get
        Set
            Me.billAddress1Field = value
        End Set
    End Property
    
    Public Property billAddress2() As Object
        Get
            Return Me.billAddress2Field
        End Get
        Set
            Me.billAddress2Field = value
        End Set
    End Property
    
    Public Property billCity() As String
        Get
            Return Me.billCityField
        End Get
        Set
            Me.billCityField = value
        End Set
    End Property
    
    Public Property billState() As String
        Get
            Return Me.billStateField
        End Get
        Set
            Me.billStateField = value
        End Set
    End Property
    
    Public Property billZip() As String
        Get
            Return Me.billZipField
        End Get
        Set
            Me.billZipField = value
        End Set
    End Property
    
    Public Property billCountry() As String
        Get
            Return Me.billCountryField
        End Get
        Set
            Me.billCountryField = value
        End Set
    End Property
    
    Public Property billPhone() As String
        Get
            Return Me.billPhoneField
        End Get
        Set
            Me.billPhoneField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Because Option Strict is Off, assigning this Object to a String variable still compiles, and
    ''' the conversion is checked only at run time.
    ''' </summary>
    Public Property shipFirstName() As Object
        Get
            Return Me.shipFirstNameField
        End Get
        Set
            Me.shipFirstNameField = value
        End Set
    End Property
    
    Public Property shipLastName() As Object
        Get
            Return Me.shipLastNameField
        End Get
        Set
            Me.shipLastNameField = value
        End Set
    End Property
    
    Public Property shipAddress1() As Object
        Get
            Return Me.shipAddress1Field
        End Get
        Set
            Me.shipAddress1Field = value
        End Set
    End Property
    
    Public Property shipAddress2() As Object
        Get
            Return Me.shipAddress2Field
        End Get
        Set
            Me.shipAddress2Field = value
        End Set
    End Property
    
    Public Property shipCity() As Object
        Get
            Return Me.shipCityField
        End Get
        Set
            Me.shipCityField = value
        End Set
    End Property
    
    Public Property shipState() As Object
        Get
            Return Me.shipStateField
        End Get
        Set
            Me.shipStateField = value
        End Set
    End Property
    
    Public Property shipZip() As Object
        Get
            Return Me.shipZipField
        End Get
        Set
            Me.shipZipField = value
        End Set
    End Property
    
    Public Property shipCountry() As Object
        Get
            Return Me.shipCountryField
        End Get
        Set
            Me.shipCountryField = value
        End Set
    End Property
    
    Public Property shipPhone() As String
        Get
            Return Me.shipPhoneField
        End Get
        Set
            Me.shipPhoneField = value
        End Set
    End Property
    
    Public Property shipEmail() As String
        Get
            Return Me.shipEmailField
        End Get
        Set
            Me.shipEmailField = value
        End Set
    End Property
    
End Class

''' <summary>
''' Anonymous type for one line item: identifiers, product text, a Byte quantity, and Decimal prices
''' and tax.
''' </summary>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>  _
Public Class ArrayOfOrderOrderOrderItem
    Inherits Object
    
    ''' <summary>
    ''' String here, unlike the UInteger transactionID on GetNewTransactionsResponseOrder, so any
    ''' text is accepted without numeric parsing.
    ''' </summary>
    Private transactionIDField As String
    
    Private transactionTypeField As String
    
    ''' <summary>
    ''' UInteger accepts element text from 0 to 4294967295; a negative or larger value makes
    ''' deserialization throw.
    ''' </summary>
    Private orderIDField As UInteger
    
    ''' <summary>
    ''' UShort limits the row number to 0 through 65535.
    ''' </summary>
    Private rowIDField As UShort
    
    Private integrationIDField As String
    
    Private skuField As String
    
    Private productNameField As String
    
    Private attributesField As Object
    
    ''' <summary>
    ''' Byte caps quantity at 255, so element text such as 300 or -1 cannot be parsed and
    ''' deserialization throws.
    ''' </summary>
    Private quantityField As Byte
    
    Private customIDField As UInteger
    
    ''' <summary>
    ''' Typed Object, unlike the Decimal adjustedPrice and listPrice, so the discount is kept as
    ''' whatever the serializer produced rather than parsed as a number.
    ''' </summary>
    Private discountPriceField As Object
    
    ''' <summary>
    ''' A value-type field whose element is absent keeps its default, so a missing adjustedPrice
    ''' reads as 0 and cannot be told apart from an explicit zero.
    ''' </summary>
    Private adjustedPriceField As Decimal
    
    Private listPriceField As Decimal
    
    Private taxcodeField As Object
    
    Private taxAmountField As Decimal
    
    Public Property transactionID() As String
        Get
            Return Me.transactionIDField
        End Get
        Set
            Me.transactionIDField = value
        End Set
    End Property
    
    Public Property transactionType() As String
        Get
            Return Me.transactionTypeField
        End Get
        Set
            Me.transactionTypeField = value
        End Set
    End Property
    
    Public Property orderID() As UInteger
        Get
            Return Me.orderIDField
        End Get
        Set
            Me.orderIDField = value
        End Set
    End Property
    
    Public Property rowID() As UShort
        Get
            Return Me.rowIDField
        End Get
        Set
            Me.rowIDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The property is spelled IntegrationID, unlike its camelCase neighbors, so the element must
    ''' be IntegrationID; an integrationID element is treated as unknown and not bound here.
    ''' </summary>
    Public Property IntegrationID() As String
        Get
            Return Me.integrationIDField
        End Get
        Set
            Me.integrationIDField = value
        End Set
    End Property
    
    Public Property sku() As String
        Get
            Return Me.skuField
        End Get
        Set
            Me.skuField = value
        End Set
    End Property
    
    Public Property productName() As String
        Get
            Return Me.productNameField
        End Get
        Set
            Me.productNameField = value
        End Set
    End Property
    
    Public Property attributes() As Object
        Get
            Return Me.attributesField
        End Get
        Set
            Me.attributesField = value
        End Set
    End Property
    
    Public Property quantity() As Byte
        Get
            Return Me.quantityField
        End Get
        Set
            Me.quantityField = value
        End Set
    End Property
    
    Public Property customID() As UInteger
        Get
            Return Me.customIDField
        End Get
        Set
            Me.customIDField = value
        End Set
    End Property
    
    Public Property discountPrice() As Object
        Get
            Return Me.discountPriceField
        End Get
        Set
            Me.discountPriceField = value
        End Set
    End Property
    
    Public Property adjustedPrice() As Decimal
        Get
            Return Me.adjustedPriceField
        End Get
        Set
            Me.adjustedPriceField = value
        End Set
    End Property
    
    ''' <summary>
    ''' No relation among listPrice, adjustedPrice and taxAmount is checked; each is stored as
    ''' parsed.
    ''' </summary>
    Public Property listPrice() As Decimal
        Get
            Return Me.listPriceField
        End Get
        Set
            Me.listPriceField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Object-typed like discountPrice, so the tax code is not forced into a string or number.
    ''' </summary>
    Public Property taxcode() As Object
        Get
            Return Me.taxcodeField
        End Get
        Set
            Me.taxcodeField = value
        End Set
    End Property
    
    Public Property taxAmount() As Decimal
        Get
            Return Me.taxAmountField
        End Get
        Set
            Me.taxAmountField = value
        End Set
    End Property
    
End Class

''' <summary>
''' Both the type and the root element live in the SOAP 1.2 envelope namespace, so deserializing
''' with this root matches only an Envelope element in that namespace. An envelope in any other
''' namespace makes deserialization fail.
''' </summary>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.w3.org/2003/05/soap-envelope"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.w3.org/2003/05/soap-envelope", IsNullable:=false)>  _
Public Class Envelope
    Inherits Object
    
    Private bodyField As EnvelopeBody
    
    ''' <summary>
    ''' The Body element is read in the SOAP envelope namespace, which this property inherits from
    ''' its type.
    ''' </summary>
    Public Property Body() As EnvelopeBody
        Get
            Return Me.bodyField
        End Get
        Set
            Me.bodyField = value
        End Set
    End Property
    
End Class

''' <summary>
''' Holds only the GetNewTransactionsResponse child; any other Body content is not bound.
''' </summary>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.w3.org/2003/05/soap-envelope")>  _
Public Class EnvelopeBody
    Inherits Object
    
    Private getNewTransactionsResponseField As GetNewTransactionsResponse
    
    ''' <summary>
    ''' The response element belongs to the service namespace, not the SOAP one, so this attribute
    ''' overrides the namespace the Body children would otherwise get. Without it, the serializer
    ''' looks in the SOAP namespace, finds nothing, and leaves the property Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Property GetNewTransactionsResponse() As GetNewTransactionsResponse
        Get
            Return Me.getNewTransactionsResponseField
        End Get
        Set
            Me.getNewTransactionsResponseField = value
        End Set
    End Property
    
End Class

''' <summary>
''' Also declared as a root, so this class can be deserialized on its own from the service-namespace
''' element, outside an envelope.
''' </summary>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://tempuri.org/"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://tempuri.org/", IsNullable:=false)>  _
Public Class GetNewTransactionsResponse
    Inherits Object
    
    Private getNewTransactionsResultField() As GetNewTransactionsResponseOrder
    
    ''' <summary>
    ''' The result element is a wrapper whose repeated Order children each become one
    ''' GetNewTransactionsResponseOrder. An empty wrapper gives a zero-length array, while a missing
    ''' one leaves the property Nothing, so callers check for both before looping.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Order", IsNullable:=false)>  _
    Public Property GetNewTransactionsResult() As GetNewTransactionsResponseOrder()
        Get
            Return Me.getNewTransactionsResultField
        End Get
        Set
            Me.getNewTransactionsResultField = value
        End Set
    End Property
    
End Class

''' <summary>
''' One order from the response, with its numeric identifiers, dates, amounts, customer and line
''' items.
''' </summary>
<System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://tempuri.org/")>  _
Public Class GetNewTransactionsResponseOrder
    Inherits Object
    
    ''' <summary>
    ''' Parsed as UInteger, so non-numeric or negative text makes deserialization throw.
    ''' </summary>
    Private transactionIDField As UInteger
    
    Private transactionTypeField As String
    
    Private orderIdField As UInteger
    
    Private customerOrderIdField As UInteger
    
    ''' <summary>
    ''' UShort limits store ids to 0 through 65535.
    ''' </summary>
    Private storeIdField As UShort
    
    ''' <summary>
    ''' Parsed from xsd:dateTime text; when the element is absent, the field keeps the Date default
    ''' value.
    ''' </summary>
    Private orderDateField As Date
    
    Private chargeDateField As Date
    
    Private shipMethodField As String
    
    ''' <summary>
    ''' Each amount is a separate Decimal and totalAmount is not derived from the others. For
    ''' example, tax 2.00, shipping 5.00, product 40.00 and total 47.00 are four stored values, and
    ''' code needing them to agree must check it itself.
    ''' </summary>
    Private taxAmountField As Decimal
    
    Private shippingAmountField As Decimal
    
    Private productAmountField As Decimal
    
    Private couponAmountField As Decimal
    
    Private miscFeeAmountField As Decimal
    
    Private totalAmountField As Decimal
    
    ''' <summary>
    ''' Object-typed, so gift message text may arrive as XML nodes rather than a String.
    ''' </summary>
    Private giftMessageField As Object
    
    Private info1Field As String
    
    Private giftCardAmountField As Decimal
    
    Private customerField As GetNewTransactionsResponseOrderCustomer
    
    Private orderItemsField() As GetNewTransactionsResponseOrderOrderItem
    
    Public Property transactionID() As UInteger
        Get
            Return Me.transactionIDField
        End Get
        Set
            Me.transactionIDField = value
        End Set
    End Property
    
    Public Property transactionType() As String
        Get
            Return Me.transactionTypeField
        End Get
        Set
            Me.transactionTypeField = value
        End Set
    End Property
    
    Public Property orderId() As UInteger
        Get
            Return Me.orderIdField
        End Get
        Set
            Me.orderIdField = value
        End Set
    End Property
    
    Public Property customerOrderId() As UInteger
        Get
            Return Me.customerOrderIdField
        End Get
        Set
            Me.customerOrderIdField = value
        End Set
    End Property
    
    Public Property storeId() As UShort
        Get
            Return Me.storeIdField
        End Get
        Set
            Me.storeIdField = value
        End Set
    End Property
    
    Public Property orderDate() As Date
        Get
            Return Me.orderDateField
        End Get
        Set
            Me.orderDateField = value
        End Set
    End Property
    
    Public Property chargeDate() As Date
        Get
            Return Me.chargeDateField
        End Get
        Set
            Me.chargeDateField = value
        End Set
    End Property
    
    Public Property shipMethod() As String
        Get
            Return Me.shipMethodField
        End Get
        Set
            Me.shipMethodField = value
        End Set
    End Property
    
    Public Property taxAmount() As Decimal
        Get
            Return Me.taxAmountField
        End Get
        Set
            Me.taxAmountField = value
        End Set
    End Property
    
    Public Property shippingAmount() As Decimal
        Get
            Return Me.shippingAmountField
        End Get
        Set
            Me.shippingAmountField = value
        End Set
    End Property
    
    Public Property productAmount() As Decimal
        Get
            Return Me.productAmountField
        End Get
        Set
            Me.productAmountField = value
        End Set
    End Property
    
    Public Property couponAmount() As Decimal
        Get
            Return Me.couponAmountField
        End Get
        Set
            Me.couponAmountField = value
        End Set
    End Property
    
    Public Property miscFeeAmount() As Decimal
        Get
            Return Me.miscFeeAmountField
        End Get
        Set
            Me.miscFeeAmountField = value
        End Set
    End Property
    
    Public Property totalAmount() As Decimal
        Get
            Return Me.totalAmountField
        End Get
        Set
            Me.totalAmountField = value
        End Set
    End Property
    
    Public Property giftMessage() As Object
        Get
            Return Me.giftMessageField
        End Get
        Set
            Me.giftMessageField = value
        End Set
    End Property
    
    Public Property info1() As String
        Get
            Return Me.info1Field
        End Get
        Set
            Me.info1Field = value
        End Set
    End Property
    
    ''' <summary>
    ''' Capitalized unlike its field, so the element must be GiftCardAmount; a missing element reads
    ''' as 0.
    ''' </summary>
    Public Property GiftCardAmount() As Decimal
        Get
            Return Me.giftCardAmountField
        End Get
        Set
            Me.giftCardAmountField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Bound from a customer element; when that element is absent, the property stays Nothing.
    ''' </summary>
    Public Property customer() As GetNewTransactionsResponseOrderCustomer
        Get
            Return Me.customerField
        End Get
        Set
            Me.customerField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Wrapper element OrderItems with repeated OrderItem children, one array entry each. As with
    ''' the result array, an empty wrapper gives zero entries and a missing one leaves Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("OrderItem", IsNullable:=false)>  _
    Public Property OrderItems() As GetNewTransactionsResponseOrderOrderItem()
        Get
            Return Me.orderItemsField
        End Get
        Set
            Me.orderItemsField = value
        End Set
    End Property
    
End Class
