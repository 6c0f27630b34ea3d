' Holds one order as plain data for XML exchange, together with its customer and its line items.
' It tells listeners when a value changes by raising INotifyPropertyChanged on each set. Every
' setter stores the value first and then calls RaisePropertyChanged. The property name passed on
' comes from StringTable.ewh with a fixed key per property. XmlSerializer reads and writes the
' public properties, not the fields, in the sequence given by each property's Order value. The
' line items in OrderItems are OrderItem objects, which follow the same pattern.
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace OrderTasks

    ''' <summary>
    ''' XmlType puts the type in the given XML namespace. DebuggerStepThrough makes the debugger
    ''' step over these accessors instead of into them. Serializable opens the class to runtime
    ''' serialization in addition to XmlSerializer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class Order
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Each private field backs exactly one public property. XmlSerializer ignores private
        ''' fields, so only the properties decide what reaches the XML.
        ''' </summary>
        Private transactionIDField As String

        Private transactionTypeField As String

        Private orderIdField As String

        Private aPIorderIdField As String

        Private customerOrderIdField As String

        Private storeIdField As String

        ''' <summary>
        ''' Because Date is a value type, an order read from XML without this element keeps the
        ''' default Date value rather than Nothing.
        ''' </summary>
        Private orderDateField As Date

        Private chargeDateField As Date

        Private shipMethodField As String

        Private cardTypeField As String

        ''' <summary>
        ''' Money amounts are kept as text. Nothing parses or checks them, so whatever string
        ''' arrives is written back unchanged, including empty text or text that is not a number.
        ''' Code that needs arithmetic must parse the value itself.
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
        ''' Holds a reference to a Customer object. If it is Nothing, no customer element is
        ''' written.
        ''' </summary>
        Private customerField As Customer

        ''' <summary>
        ''' An array of line items. It may be Nothing or empty, and the two serialize differently
        ''' (see OrderItems).
        ''' </summary>
        Private orderItemsField() As OrderItem

        ''' <summary>
        ''' Once any member carries an explicit Order, XmlSerializer requires one on every
        ''' serialized member. A new property therefore needs its own Order value, and that value
        ''' fixes where its element appears in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property transactionID() As String
            Get
                Return Me.transactionIDField
            End Get
            Set(ByVal value As String)
                ' The value is assigned with no equality check, so setting the same value again
                ' still raises PropertyChanged.
                Me.transactionIDField = value
                ' The event is raised after the assignment, so a handler that reads transactionID
                ' sees the new value. Handlers that filter on the name get whatever
                ' StringTable.ewh returns for this key.
                RaisePropertyChanged(StringTable.ewh(-1302967410))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property transactionType() As String
            Get
                Return Me.transactionTypeField
            End Get
            Set(ByVal value As String)
                Me.transactionTypeField = value
                RaisePropertyChanged(StringTable.ewh(-1302967257))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property orderId() As String
            Get
                Return Me.orderIdField
            End Get
            Set(ByVal value As String)
                Me.orderIdField = value
                RaisePropertyChanged(StringTable.ewh(-1302967694))
            End Set
        End Property

        ''' <summary>
        ''' No ElementName is given, so the XML element name is exactly the property name with this
        ''' casing. Renaming the property or changing its case changes the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property APIorderId() As String
            Get
                Return Me.aPIorderIdField
            End Get
            Set(ByVal value As String)
                Me.aPIorderIdField = value
                RaisePropertyChanged(StringTable.ewh(-1302967283))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property customerOrderId() As String
            Get
                Return Me.customerOrderIdField
            End Get
            Set(ByVal value As String)
                Me.customerOrderIdField = value
                RaisePropertyChanged(StringTable.ewh(-1302967044))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
        Public Property storeId() As String
            Get
                Return Me.storeIdField
            End Get
            Set(ByVal value As String)
                Me.storeIdField = value
                RaisePropertyChanged(StringTable.ewh(-1302967070))
            End Set
        End Property

        ''' <summary>
        ''' As a value type, this element is written out even when it was never set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
        Public Property orderDate() As Date
            Get
                Return Me.orderDateField
            End Get
            Set(ByVal value As Date)
                Me.orderDateField = value
                ' Handlers run synchronously inside the setter, so a slow or throwing handler
                ' delays or aborts the assignment's caller after the field has already changed.
                RaisePropertyChanged(StringTable.ewh(-1302967088))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)> _
        Public Property chargeDate() As Date
            Get
                Return Me.chargeDateField
            End Get
            Set(ByVal value As Date)
                Me.chargeDateField = value
                RaisePropertyChanged(StringTable.ewh(-1302967104))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)> _
        Public Property shipMethod() As String
            Get
                Return Me.shipMethodField
            End Get
            Set(ByVal value As String)
                Me.shipMethodField = value
                RaisePropertyChanged(StringTable.ewh(-1302967117))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)> _
        Public Property cardType() As String
            Get
                Return Me.cardTypeField
            End Get
            Set(ByVal value As String)
                Me.cardTypeField = value
                RaisePropertyChanged(StringTable.ewh(-1302967134))
            End Set
        End Property

        ''' <summary>
        ''' Like the other amounts, this is text, and no total is checked against its parts.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)> _
        Public Property taxAmount() As String
            Get
                Return Me.taxAmountField
            End Get
            Set(ByVal value As String)
                Me.taxAmountField = value
                RaisePropertyChanged(StringTable.ewh(-1302967149))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=11)> _
        Public Property shippingAmount() As String
            Get
                Return Me.shippingAmountField
            End Get
            Set(ByVal value As String)
                Me.shippingAmountField = value
                RaisePropertyChanged(StringTable.ewh(-1302967165))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=12)> _
        Public Property productAmount() As String
            Get
                Return Me.productAmountField
            End Get
            Set(ByVal value As String)
                Me.productAmountField = value
                RaisePropertyChanged(StringTable.ewh(-1302969482))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=13)> _
        Public Property couponAmount() As String
            Get
                Return Me.couponAmountField
            End Get
            Set(ByVal value As String)
                Me.couponAmountField = value
                RaisePropertyChanged(StringTable.ewh(-1302969510))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=14)> _
        Public Property miscFeeAmount() As String
            Get
                Return Me.miscFeeAmountField
            End Get
            Set(ByVal value As String)
                Me.miscFeeAmountField = value
                RaisePropertyChanged(StringTable.ewh(-1302969521))
            End Set
        End Property

        ''' <summary>
        ''' totalAmount is stored as given. It is not derived from tax, shipping, product, coupon or
        ''' fee amounts, so mismatches go undetected here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)> _
        Public Property totalAmount() As String
            Get
                Return Me.totalAmountField
            End Get
            Set(ByVal value As String)
                Me.totalAmountField = value
                RaisePropertyChanged(StringTable.ewh(-1302969549))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=16)> _
        Public Property giftMessage() As String
            Get
                Return Me.giftMessageField
            End Get
            Set(ByVal value As String)
                Me.giftMessageField = value
                RaisePropertyChanged(StringTable.ewh(-1302969563))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=17)> _
        Public Property webStoreID() As String
            Get
                Return Me.webStoreIDField
            End Get
            Set(ByVal value As String)
                Me.webStoreIDField = value
                RaisePropertyChanged(StringTable.ewh(-1302969577))
            End Set
        End Property

        ''' <summary>
        ''' The info1 to info4 values are free text with no structure imposed by this class. Their
        ''' Order values 18 to 21 fix their position after webStoreID.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)> _
        Public Property info1() As String
            Get
                Return Me.info1Field
            End Get
            Set(ByVal value As String)
                Me.info1Field = value
                RaisePropertyChanged(StringTable.ewh(-1302969594))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=19)> _
        Public Property info2() As String
            Get
                Return Me.info2Field
            End Get
            Set(ByVal value As String)
                Me.info2Field = value
                RaisePropertyChanged(StringTable.ewh(-1302969358))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=20)> _
        Public Property info3() As String
            Get
                Return Me.info3Field
            End Get
            Set(ByVal value As String)
                Me.info3Field = value
                RaisePropertyChanged(StringTable.ewh(-1302969362))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=21)> _
        Public Property info4() As String
            Get
                Return Me.info4Field
            End Get
            Set(ByVal value As String)
                Me.info4Field = value
                RaisePropertyChanged(StringTable.ewh(-1302969382))
            End Set
        End Property

        ''' <summary>
        ''' This capitalized property name becomes the capitalized element name GiftCardAmount in
        ''' the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)> _
        Public Property GiftCardAmount() As String
            Get
                Return Me.giftCardAmountField
            End Get
            Set(ByVal value As String)
                Me.giftCardAmountField = value
                RaisePropertyChanged(StringTable.ewh(-1302969386))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=23)> _
        Public Property GiftCardNumber() As String
            Get
                Return Me.giftCardNumberField
            End Get
            Set(ByVal value As String)
                Me.giftCardNumberField = value
                RaisePropertyChanged(StringTable.ewh(-1302969411))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=24)> _
        Public Property LoyaltyAmount() As String
            Get
                Return Me.loyaltyAmountField
            End Get
            Set(ByVal value As String)
                Me.loyaltyAmountField = value
                ' The event goes out through the same key pattern as the other setters. Each
                ' property has its own key.
                RaisePropertyChanged(StringTable.ewh(-1302969440))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=25)> _
        Public Property LocationID() As String
            Get
                Return Me.locationIDField
            End Get
            Set(ByVal value As String)
                Me.locationIDField = value
                RaisePropertyChanged(StringTable.ewh(-1302969452))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=26)> _
        Public Property orderComments() As String
            Get
                Return Me.orderCommentsField
            End Get
            Set(ByVal value As String)
                Me.orderCommentsField = value
                RaisePropertyChanged(StringTable.ewh(-1302969465))
            End Set
        End Property

        ''' <summary>
        ''' The setter raises only when the Customer reference is replaced. Changes made inside the
        ''' existing Customer object raise nothing on this Order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=27)> _
        Public Property customer() As Customer
            Get
                Return Me.customerField
            End Get
            Set(ByVal value As Customer)
                Me.customerField = value
                ' During deserialization XmlSerializer creates the instance itself, and no
                ' constructor adds handlers, so the events raised while reading reach no listener.
                RaisePropertyChanged(StringTable.ewh(-1302969749))
            End Set
        End Property

        ''' <summary>
        ''' XmlArray writes a wrapper element named OrderItems with one child element per item. A
        ''' Nothing array writes no wrapper at all, while an empty array writes an empty wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=28)> _
        Public Property OrderItems() As OrderItem()
            Get
                Return Me.orderItemsField
            End Get
            Set(ByVal value() As OrderItem)
                Me.orderItemsField = value
                ' This fires only when the whole array is replaced. Assigning an element in place,
                ' as in OrderItems(0) = item, bypasses the setter and raises nothing.
                RaisePropertyChanged(StringTable.ewh(-1302969768))
            End Set
        End Property

        ''' <summary>
        ''' The event is declared explicitly to satisfy INotifyPropertyChanged. In VB, RaiseEvent
        ''' does nothing when no handler is attached, so the setters need no null check.
        ''' </summary>
        Public Event PropertyChanged(ByVal sender As Object,
                                     ByVal e As System.ComponentModel.PropertyChangedEventArgs) _
                                 Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so derived classes can raise the event for their own properties. The sender
        ''' is always this Order instance.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

End Namespace
