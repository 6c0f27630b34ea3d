' Defines the order record that is carried as XML and can be bound to a UI. Each public property
' wraps one private field and raises PropertyChanged on every assignment, so bound views follow
' edits. The XmlElement Order values fix the element sequence XmlSerializer reads and writes, with
' the scalar fields first, then the customer, then the wrapped OrderItems array. The class only
' holds data: it parses, validates and computes nothing, so amounts stay as the text they arrived
' in.
Namespace OrderTasks
''' <summary>
''' The XmlType namespace puts this type's elements in that XML namespace, so incoming documents
''' must use the same namespace URI or the elements will not bind. DebuggerStepThrough makes the
''' debugger step over these accessors.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class Order
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Identifier fields are plain strings with no format or uniqueness checks, so an empty or
    ''' duplicate ID is stored exactly as given.
    ''' </summary>
    Private transactionIDField As String

    Private transactionTypeField As String

    Private orderIdField As String

    Private aPIorderIdField As String

    Private customerOrderIdField As String

    Private storeIdField As String

    ''' <summary>
    ''' Dates are value types, so an order read without this element keeps the default Date value
    ''' rather than Nothing, and serialization always writes one.
    ''' </summary>
    Private orderDateField As Date

    Private chargeDateField As Date

    Private shipMethodField As String

    Private cardTypeField As String

    ''' <summary>
    ''' Money amounts are stored as strings, so nothing here checks that taxAmount, shippingAmount
    ''' and the rest add up to totalAmount, and a non-numeric value is kept without error.
    ''' </summary>
    Private taxAmountField As String

    Private shippingAmountField As String

    Private productAmountField As String

    Private couponAmountField As String

    Private miscFeeAmountField As String

    Private totalAmountField As String

    Private giftMessageField As String

    Private webStoreIDField As String

    Private info1Field As String

    Private info2Field As String

    Private info3Field As String

    Private info4Field As String

    Private giftCardAmountField As String

    Private giftCardNumberField As String

    Private loyaltyAmountField As String

    Private locationIDField As String

    Private orderCommentsField As String

    ''' <summary>
    ''' Holds a reference to a Customer object, which is serialized as a nested element inside the
    ''' order.
    ''' </summary>
    Private customerField As Customer

    ''' <summary>
    ''' An array, not a list, so changing the number of items means building and assigning a new
    ''' array.
    ''' </summary>
    Private orderItemsField() As OrderItem

    ''' <summary>
    ''' Once one member sets Order, XmlSerializer requires every serialized member to set it too. A
    ''' new property therefore needs its own Order value, such as 29 after OrderItems, or the
    ''' serializer will fail when it is built.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property transactionID() As String
        Get
            Return Me.transactionIDField
        End Get
        Set
            Me.transactionIDField = Value
            ' The event fires even when the new value equals the old one. The string passed must
            ' match the property name exactly, or listeners bound to the property will not
            ' refresh.
            Me.RaisePropertyChanged("transactionID")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property transactionType() As String
        Get
            Return Me.transactionTypeField
        End Get
        Set
            Me.transactionTypeField = Value
            Me.RaisePropertyChanged("transactionType")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property orderId() As String
        Get
            Return Me.orderIdField
        End Get
        Set
            Me.orderIdField = Value
            Me.RaisePropertyChanged("orderId")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
    Public Property APIorderId() As String
        Get
            Return Me.aPIorderIdField
        End Get
        Set
            Me.aPIorderIdField = Value
            ' The notification uses the property's casing "APIorderId", not the field's
            ' "aPIorderId". Bindings look up the property, so the field name does not matter here.
            Me.RaisePropertyChanged("APIorderId")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
    Public Property customerOrderId() As String
        Get
            Return Me.customerOrderIdField
        End Get
        Set
            Me.customerOrderIdField = Value
            Me.RaisePropertyChanged("customerOrderId")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
    Public Property storeId() As String
        Get
            Return Me.storeIdField
        End Get
        Set
            Me.storeIdField = Value
            Me.RaisePropertyChanged("storeId")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
    Public Property orderDate() As Date
        Get
            Return Me.orderDateField
        End Get
        Set
            ' XmlSerializer writes a Date as an xs:dateTime. The Kind of the assigned value
            ' decides whether a time-zone offset appears in the output.
            Me.orderDateField = Value
            Me.RaisePropertyChanged("orderDate")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
    Public Property chargeDate() As Date
        Get
            Return Me.chargeDateField
        End Get
        Set
            Me.chargeDateField = Value
            Me.RaisePropertyChanged("chargeDate")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=8)>
    Public Property shipMethod() As String
        Get
            Return Me.shipMethodField
        End Get
        Set
            Me.shipMethodField = Value
            Me.RaisePropertyChanged("shipMethod")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=9)>
    Public Property cardType() As String
        Get
            Return Me.cardTypeField
        End Get
        Set
            Me.cardTypeField = Value
            Me.RaisePropertyChanged("cardType")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=10)>
    Public Property taxAmount() As String
        Get
            Return Me.taxAmountField
        End Get
        Set
            Me.taxAmountField = Value
            Me.RaisePropertyChanged("taxAmount")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=11)>
    Public Property shippingAmount() As String
        Get
            Return Me.shippingAmountField
        End Get
        Set
            Me.shippingAmountField = Value
            Me.RaisePropertyChanged("shippingAmount")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=12)>
    Public Property productAmount() As String
        Get
            Return Me.productAmountField
        End Get
        Set
            Me.productAmountField = Value
            Me.RaisePropertyChanged("productAmount")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=13)>
    Public Property couponAmount() As String
        Get
            Return Me.couponAmountField
        End Get
        Set
            Me.couponAmountField = Value
            Me.RaisePropertyChanged("couponAmount")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=14)>
    Public Property miscFeeAmount() As String
        Get
            Return Me.miscFeeAmountField
        End Get
        Set
            Me.miscFeeAmountField = Value
            Me.RaisePropertyChanged("miscFeeAmount")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=15)>
    Public Property totalAmount() As String
        Get
            Return Me.totalAmountField
        End Get
        Set
            ' Assigning totalAmount recomputes nothing, and setting a component amount does not
            ' update it either. Callers must keep it consistent themselves.
            Me.totalAmountField = Value
            Me.RaisePropertyChanged("totalAmount")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=16)>
    Public Property giftMessage() As String
        Get
            Return Me.giftMessageField
        End Get
        Set
            Me.giftMessageField = Value
            Me.RaisePropertyChanged("giftMessage")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=17)>
    Public Property webStoreID() As String
        Get
            Return Me.webStoreIDField
        End Get
        Set
            Me.webStoreIDField = Value
            Me.RaisePropertyChanged("webStoreID")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=18)>
    Public Property info1() As String
        Get
            Return Me.info1Field
        End Get
        Set
            Me.info1Field = Value
            Me.RaisePropertyChanged("info1")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=19)>
    Public Property info2() As String
        Get
            Return Me.info2Field
        End Get
        Set
            Me.info2Field = Value
            Me.RaisePropertyChanged("info2")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=20)>
    Public Property info3() As String
        Get
            Return Me.info3Field
        End Get
        Set
            Me.info3Field = Value
            Me.RaisePropertyChanged("info3")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=21)>
    Public Property info4() As String
        Get
            Return Me.info4Field
        End Get
        Set
            Me.info4Field = Value
            Me.RaisePropertyChanged("info4")
        End Set
    End Property

    ''' <summary>
    ''' The XML element name is taken from the property name as written. This one is
    ''' "GiftCardAmount" with a capital G, unlike its lower-camel neighbours, and renaming it would
    ''' change the element the serializer expects.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=22)>
    Public Property GiftCardAmount() As String
        Get
            Return Me.giftCardAmountField
        End Get
        Set
            Me.giftCardAmountField = Value
            Me.RaisePropertyChanged("GiftCardAmount")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=23)>
    Public Property GiftCardNumber() As String
        Get
            Return Me.giftCardNumberField
        End Get
        Set
            Me.giftCardNumberField = Value
            Me.RaisePropertyChanged("GiftCardNumber")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=24)>
    Public Property LoyaltyAmount() As String
        Get
            Return Me.loyaltyAmountField
        End Get
        Set
            Me.loyaltyAmountField = Value
            Me.RaisePropertyChanged("LoyaltyAmount")
        End Set
    End Property

    ''' <summary>
    ''' LocationID also exists on each OrderItem. Nothing here links the two values or keeps them in
    ''' step.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=25)>
    Public Property LocationID() As String
        Get
            Return Me.locationIDField
        End Get
        Set
            Me.locationIDField = Value
            Me.RaisePropertyChanged("LocationID")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=26)>
    Public Property orderComments() As String
        Get
            Return Me.orderCommentsField
        End Get
        Set
            Me.orderCommentsField = Value
            Me.RaisePropertyChanged("orderComments")
        End Set
    End Property

    ''' <summary>
    ''' Replacing the customer raises "customer", but edits made inside the Customer object raise
    ''' nothing on the order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=27)>
    Public Property customer() As Customer
        Get
            Return Me.customerField
        End Get
        Set
            Me.customerField = Value
            Me.RaisePropertyChanged("customer")
        End Set
    End Property

    ''' <summary>
    ''' XmlArray wraps the items in a single OrderItems element, with one child per entry. On
    ''' reading, a missing wrapper leaves this property Nothing, while an empty wrapper yields an
    ''' empty array.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=28)>
    Public Property OrderItems() As OrderItem()
        Get
            Return Me.orderItemsField
        End Get
        Set
            Me.orderItemsField = Value
            ' Only replacing the whole array notifies. Writing to an element, for example
            ' OrderItems(0) = x, changes the data without raising PropertyChanged.
            Me.RaisePropertyChanged("OrderItems")
        End Set
    End Property

    ''' <summary>
    ''' Listeners attach here. Every property setter reports its change through this one event,
    ''' passing the property's name.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The method is Protected so that derived classes can raise notifications for their own
    ''' properties. If no handler is attached, RaiseEvent does nothing, so setters work without
    ''' listeners.
    ''' </summary>
    Protected Sub RaisePropertyChanged([propertyName] As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs([propertyName]))
    End Sub
End Class

End Namespace
