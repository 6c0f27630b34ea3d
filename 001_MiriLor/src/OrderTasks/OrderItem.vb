' Defines one line of an order, using the same XML-serializable, change-notifying pattern as
' Order. Each property stores a string in its backing field and raises PropertyChanged, and the
' XmlElement Order values 0 through 22 fix the child element sequence. An item holds no reference
' back to its order. The link exists only through the orderID and transactionID text it carries.
Namespace OrderTasks
''' <summary>
''' It shares the XML namespace with Order, so items nested in an order's OrderItems array serialize
''' in the same namespace as their parent.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class OrderItem
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Every field is a string, including quantity, prices and tax rate. Numeric meaning is left to
    ''' whatever code reads these values, and malformed numbers pass through unchanged.
    ''' </summary>
    Private transactionIDField As String

    Private transactionTypeField As String

    ''' <summary>
    ''' This field's casing, orderID, differs from Order's orderId. XML element names are
    ''' case-sensitive, so the two properties write different element names.
    ''' </summary>
    Private orderIDField As String

    Private rowIDField As String

    Private integrationIDField As String

    Private skuField As String

    Private productNameField As String

    Private attributesField As String

    ''' <summary>
    ''' Quantity is text, so a value such as "2.5" or "" is stored and serialized as given, with no
    ''' range or integer check.
    ''' </summary>
    Private quantityField As String

    Private customIDField As String

    Private discountPriceField As String

    Private adjustedPriceField As String

    Private listPriceField As String

    Private taxcodeField As String

    Private taxAmountField As String

    Private taxrateField As String

    Private optionTextField As String

    Private storeViewField As String

    Private info1Field As String

    Private info2Field As String

    Private info3Field As String

    Private info4Field As String

    Private locationIDField As String

    ''' <summary>
    ''' As in Order, every serialized member must carry an Order value. A new property needs the
    ''' next number, 23, to keep the sequence valid.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property transactionID() As String
        Get
            Return Me.transactionIDField
        End Get
        Set
            Me.transactionIDField = Value
            ' This setter fires on every assignment, including one that repeats the current value.
            ' Code that sets many properties in a row therefore raises one event per property.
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
    Public Property orderID() As String
        Get
            Return Me.orderIDField
        End Get
        Set
            Me.orderIDField = Value
            Me.RaisePropertyChanged("orderID")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
    Public Property rowID() As String
        Get
            Return Me.rowIDField
        End Get
        Set
            Me.rowIDField = Value
            Me.RaisePropertyChanged("rowID")
        End Set
    End Property

    ''' <summary>
    ''' The element name is written "IntegrationID" with a capital I, because the property name sets
    ''' it. Renaming the property changes the XML contract.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
    Public Property IntegrationID() As String
        Get
            Return Me.integrationIDField
        End Get
        Set
            Me.integrationIDField = Value
            Me.RaisePropertyChanged("IntegrationID")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
    Public Property sku() As String
        Get
            Return Me.skuField
        End Get
        Set
            Me.skuField = Value
            Me.RaisePropertyChanged("sku")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
    Public Property productName() As String
        Get
            Return Me.productNameField
        End Get
        Set
            Me.productNameField = Value
            Me.RaisePropertyChanged("productName")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
    Public Property attributes() As String
        Get
            Return Me.attributesField
        End Get
        Set
            Me.attributesField = Value
            Me.RaisePropertyChanged("attributes")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=8)>
    Public Property quantity() As String
        Get
            Return Me.quantityField
        End Get
        Set
            Me.quantityField = Value
            Me.RaisePropertyChanged("quantity")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=9)>
    Public Property customID() As String
        Get
            Return Me.customIDField
        End Get
        Set
            Me.customIDField = Value
            Me.RaisePropertyChanged("customID")
        End Set
    End Property

    ''' <summary>
    ''' discountPrice, adjustedPrice and listPrice are three independent strings. Nothing derives
    ''' one from another, so the class cannot tell which one a caller should charge.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=10)>
    Public Property discountPrice() As String
        Get
            Return Me.discountPriceField
        End Get
        Set
            Me.discountPriceField = Value
            Me.RaisePropertyChanged("discountPrice")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=11)>
    Public Property adjustedPrice() As String
        Get
            Return Me.adjustedPriceField
        End Get
        Set
            Me.adjustedPriceField = Value
            Me.RaisePropertyChanged("adjustedPrice")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=12)>
    Public Property listPrice() As String
        Get
            Return Me.listPriceField
        End Get
        Set
            Me.listPriceField = Value
            Me.RaisePropertyChanged("listPrice")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=13)>
    Public Property taxcode() As String
        Get
            Return Me.taxcodeField
        End Get
        Set
            Me.taxcodeField = Value
            Me.RaisePropertyChanged("taxcode")
        End Set
    End Property

    ''' <summary>
    ''' An item's taxAmount is separate from Order.taxAmount, and neither is summed from or checked
    ''' against the other.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=14)>
    Public Property taxAmount() As String
        Get
            Return Me.taxAmountField
        End Get
        Set
            Me.taxAmountField = Value
            Me.RaisePropertyChanged("taxAmount")
        End Set
    End Property

    ''' <summary>
    ''' The tax rate is kept as text next to taxcode and taxAmount. No calculation ties the rate to
    ''' the amount.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=15)>
    Public Property taxrate() As String
        Get
            Return Me.taxrateField
        End Get
        Set
            Me.taxrateField = Value
            Me.RaisePropertyChanged("taxrate")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=16)>
    Public Property optionText() As String
        Get
            Return Me.optionTextField
        End Get
        Set
            Me.optionTextField = Value
            Me.RaisePropertyChanged("optionText")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=17)>
    Public Property storeView() As String
        Get
            Return Me.storeViewField
        End Get
        Set
            Me.storeViewField = Value
            Me.RaisePropertyChanged("storeView")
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
    ''' At Order 22 this is the last element, so it serializes after info4. Moving a property means
    ''' renumbering the others so no two share a value.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=22)>
    Public Property LocationID() As String
        Get
            Return Me.locationIDField
        End Get
        Set
            Me.locationIDField = Value
            Me.RaisePropertyChanged("LocationID")
        End Set
    End Property

    ''' <summary>
    ''' This is a separate event per item instance. A listener on the parent Order does not hear
    ''' item changes unless it subscribes to each item.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The property name is passed straight through to PropertyChangedEventArgs without checking,
    ''' so a misspelt name raises an event that no binding matches.
    ''' </summary>
    Protected Sub RaisePropertyChanged([propertyName] As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs([propertyName]))
    End Sub
End Class

End Namespace
