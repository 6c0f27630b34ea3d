' Two XML-serializable classes hold data read from a new-transactions response: a customer record
' with a contact email plus separate bill and ship name, address, phone and country fields, and an
' order line with its IDs, SKU, quantity and four decimal amounts. Every public property is a
' plain get and set over a private field, with no checks, defaults or events, so each value is
' exactly what XmlSerializer read or what a caller assigned. No member carries an element
' attribute, so XmlSerializer binds each XML element to the property with the same name, case
' included, and renaming a property changes the element it reads.
Imports System.Xml.Serialization

''' <summary>
''' AnonymousType:=True maps the class to an inline type nested in its parent element's schema, so
''' the serializer writes no type name for it. XmlSerializer creates instances through the
''' parameterless constructor that VB supplies.
''' </summary>
<System.SerializableAttribute(),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/")>
Public Class GetNewTransactionsResponseOrderCustomer

    ''' <summary>
    ''' Typed as Object, so the value is whatever XmlSerializer builds for an untyped element and
    ''' need not be a String; callers should check its runtime type before using it.
    ''' </summary>
    Private shopperIntegrationIDField As Object

    ''' <summary>
    ''' Kept apart from shipEmail: the two are read from different elements, and nothing here copies
    ''' one into the other.
    ''' </summary>
    Private emailField As String

    ''' <summary>
    ''' The String fields stay Nothing when their element is absent and become an empty string when
    ''' the element is present but empty, so callers must handle both cases.
    ''' </summary>
    Private billFirstNameField As String

    Private billLastNameField As String

    Private billAddress1Field As String

    Private billAddress2Field As String

    Private billCityField As String

    Private billStateField As String

    ''' <summary>
    ''' The postal code is text, as the service sends it, so leading zeros, letters, spaces and
    ''' hyphens are kept: "00501" is read back as "00501".
    ''' </summary>
    Private billZipField As String

    Private billCountryField As String

    Private billPhoneField As String

    ''' <summary>
    ''' The ship fields mirror the bill fields one for one but are filled independently; a response
    ''' that omits them leaves them Nothing and does not fall back to the bill values.
    ''' </summary>
    Private shipFirstNameField As String

    Private shipLastNameField As String

    Private shipAddress1Field As String

    Private shipAddress2Field As String

    Private shipCityField As String

    Private shipStateField As String

    ''' <summary>
    ''' This is text, like billZip.
    ''' </summary>
    Private shipZipField As String

    Private shipCountryField As String

    Private shipPhoneField As String

    Private shipEmailField As String

    Public Property shopperIntegrationID() As Object
        Get
            Return Me.shopperIntegrationIDField
        End Get
        Set(ByVal value As Object)
            Me.shopperIntegrationIDField = value
        End Set
    End Property

    Public Property email() As String
        Get
            Return Me.emailField
        End Get
        Set(ByVal value As String)
            Me.emailField = value
        End Set
    End Property

    Public Property billFirstName() As String
        Get
            Return Me.billFirstNameField
        End Get
        Set(ByVal value As String)
            Me.billFirstNameField = value
        End Set
    End Property

    Public Property billLastName() As String
        Get
            Return Me.billLastNameField
        End Get
        Set(ByVal value As String)
            Me.billLastNameField = value
        End Set
    End Property

    Public Property billAddress1() As String
        Get
            Return Me.billAddress1Field
        End Get
        Set(ByVal value As String)
            Me.billAddress1Field = value
        End Set
    End Property

    Public Property billAddress2() As String
        Get
            Return Me.billAddress2Field
        End Get
        Set(ByVal value As String)
            Me.billAddress2Field = value
        End Set
    End Property

    Public Property billCity() As String
        Get
            Return Me.billCityField
        End Get
        Set(ByVal value As String)
            Me.billCityField = value
        End Set
    End Property

    Public Property billState() As String
        Get
            Return Me.billStateField
        End Get
        Set(ByVal value As String)
            Me.billStateField = value
        End Set
    End Property

    ''' <summary>
    ''' Both accessors pass the string through untouched, so any trimming or formatting of a postal
    ''' code is left to callers.
    ''' </summary>
    Public Property billZip() As String
        Get
            Return Me.billZipField
        End Get
        Set(ByVal value As String)
            Me.billZipField = value
        End Set
    End Property

    Public Property billCountry() As String
        Get
            Return Me.billCountryField
        End Get
        Set(ByVal value As String)
            Me.billCountryField = value
        End Set
    End Property

    Public Property billPhone() As String
        Get
            Return Me.billPhoneField
        End Get
        Set(ByVal value As String)
            Me.billPhoneField = value
        End Set
    End Property

    Public Property shipFirstName() As String
        Get
            Return Me.shipFirstNameField
        End Get
        Set(ByVal value As String)
            Me.shipFirstNameField = value
        End Set
    End Property

    Public Property shipLastName() As String
        Get
            Return Me.shipLastNameField
        End Get
        Set(ByVal value As String)
            Me.shipLastNameField = value
        End Set
    End Property

    Public Property shipAddress1() As String
        Get
            Return Me.shipAddress1Field
        End Get
        Set(ByVal value As String)
            Me.shipAddress1Field = value
        End Set
    End Property

    Public Property shipAddress2() As String
        Get
            Return Me.shipAddress2Field
        End Get
        Set(ByVal value As String)
            Me.shipAddress2Field = value
        End Set
    End Property

    Public Property shipCity() As String
        Get
            Return Me.shipCityField
        End Get
        Set(ByVal value As String)
            Me.shipCityField = value
        End Set
    End Property

    Public Property shipState() As String
        Get
            Return Me.shipStateField
        End Get
        Set(ByVal value As String)
            Me.shipStateField = value
        End Set
    End Property

    Public Property shipZip() As String
        Get
            Return Me.shipZipField
        End Get
        Set(ByVal value As String)
            Me.shipZipField = value
        End Set
    End Property

    Public Property shipCountry() As String
        Get
            Return Me.shipCountryField
        End Get
        Set(ByVal value As String)
            Me.shipCountryField = value
        End Set
    End Property

    Public Property shipPhone() As String
        Get
            Return Me.shipPhoneField
        End Get
        Set(ByVal value As String)
            Me.shipPhoneField = value
        End Set
    End Property

    Public Property shipEmail() As String
        Get
            Return Me.shipEmailField
        End Get
        Set(ByVal value As String)
            Me.shipEmailField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://tempuri.org/")>
Public Class GetNewTransactionsResponseOrderOrderItem

    ''' <summary>
    ''' The three UInteger IDs are parsed as unsigned 32-bit numbers: a missing element leaves 0,
    ''' and a negative value or one above 4294967295 makes deserialization of the whole response
    ''' fail.
    ''' </summary>
    Private transactionIDField As UInteger

    Private transactionTypeField As String

    Private orderIDField As UInteger

    Private rowIDField As UInteger

    ''' <summary>
    ''' Its property is spelled IntegrationID with a capital I, so the XML element must be
    ''' IntegrationID; an element named integrationID would not bind, and the value would stay
    ''' Nothing.
    ''' </summary>
    Private integrationIDField As String

    Private skuField As String

    ''' <summary>
    ''' productName and customID are Object-typed, so their values are whatever XmlSerializer builds
    ''' for an untyped element and must be type-checked before they are used as text.
    ''' </summary>
    Private productNameField As Object

    ''' <summary>
    ''' The quantity is text, as the service sends it, so a line of 256 units or more is read too.
    ''' </summary>
    Private quantityField As String

    Private customIDField As Object

    ''' <summary>
    ''' The four Decimal amounts stay 0 when their element is missing, which can't be told apart
    ''' from a real zero. Present values are parsed as xs:decimal in invariant format, so 12.50 is
    ''' read but 12,50 is not.
    ''' </summary>
    Private discountPriceField As Decimal

    Private adjustedPriceField As Decimal

    Private listPriceField As Decimal

    Private taxAmountField As Decimal

    ''' <summary>
    ''' Bound to the element LocationID, with a capital L, as with IntegrationID.
    ''' </summary>
    Private locationIDField As String

    Public Property transactionID() As UInteger
        Get
            Return Me.transactionIDField
        End Get
        Set(ByVal value As UInteger)
            Me.transactionIDField = value
        End Set
    End Property

    ''' <summary>
    ''' transactionType is free text, and no set of allowed values is enforced here.
    ''' </summary>
    Public Property transactionType() As String
        Get
            Return Me.transactionTypeField
        End Get
        Set(ByVal value As String)
            Me.transactionTypeField = value
        End Set
    End Property

    Public Property orderID() As UInteger
        Get
            Return Me.orderIDField
        End Get
        Set(ByVal value As UInteger)
            Me.orderIDField = value
        End Set
    End Property

    Public Property rowID() As UInteger
        Get
            Return Me.rowIDField
        End Get
        Set(ByVal value As UInteger)
            Me.rowIDField = value
        End Set
    End Property

    Public Property IntegrationID() As String
        Get
            Return Me.integrationIDField
        End Get
        Set(ByVal value As String)
            Me.integrationIDField = value
        End Set
    End Property

    Public Property sku() As String
        Get
            Return Me.skuField
        End Get
        Set(ByVal value As String)
            Me.skuField = value
        End Set
    End Property

    Public Property productName() As Object
        Get
            Return Me.productNameField
        End Get
        Set(ByVal value As Object)
            Me.productNameField = value
        End Set
    End Property

    ''' <summary>
    ''' The text is returned as stored, with no parsing, so callers that need a number must convert
    ''' it and handle empty or non-numeric text.
    ''' </summary>
    Public Property quantity() As String
        Get
            Return Me.quantityField
        End Get
        Set(ByVal value As String)
            Me.quantityField = value
        End Set
    End Property

    Public Property customID() As Object
        Get
            Return Me.customIDField
        End Get
        Set(ByVal value As Object)
            Me.customIDField = value
        End Set
    End Property

    Public Property discountPrice() As Decimal
        Get
            Return Me.discountPriceField
        End Get
        Set(ByVal value As Decimal)
            Me.discountPriceField = value
        End Set
    End Property

    Public Property adjustedPrice() As Decimal
        Get
            Return Me.adjustedPriceField
        End Get
        Set(ByVal value As Decimal)
            Me.adjustedPriceField = value
        End Set
    End Property

    Public Property listPrice() As Decimal
        Get
            Return Me.listPriceField
        End Get
        Set(ByVal value As Decimal)
            Me.listPriceField = value
        End Set
    End Property

    Public Property taxAmount() As Decimal
        Get
            Return Me.taxAmountField
        End Get
        Set(ByVal value As Decimal)
            Me.taxAmountField = value
        End Set
    End Property

    Public Property LocationID() As String
        Get
            Return Me.locationIDField
        End Get
        Set(ByVal value As String)
            Me.locationIDField = value
        End Set
    End Property
End Class
