' Holds one order line for XML exchange and raises INotifyPropertyChanged whenever a property is
' set. Each setter stores the value and then passes a name from StringTable.ewh to
' RaisePropertyChanged. Properties that share a name with Order (transactionID, transactionType,
' taxAmount, info1 to info4, LocationID) use the same keys as Order does. XmlSerializer emits and
' reads the elements in the sequence fixed by their Order values, 0 through 22. Order's OrderItems
' array holds these items.
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace OrderTasks

    ''' <summary>
    ''' Using the same XML namespace as Order keeps the item elements inside the order's XML in one
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
    Public Class OrderItem
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The private fields each back exactly one property. Only the public properties are
        ''' serialized.
        ''' </summary>
        Private transactionIDField As String

        Private transactionTypeField As String

        Private orderIDField As String

        Private rowIDField As String

        Private integrationIDField As String

        Private skuField As String

        Private productNameField As String

        Private attributesField As String

        ''' <summary>
        ''' Quantity is text, not a number. Zero, negative or non-numeric values are stored and
        ''' serialized unchanged, and callers must parse it themselves.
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

        ''' <summary>
        ''' Every serialized member carries an explicit Order, which XmlSerializer requires once any
        ''' member has one. Adding a property means giving it an Order value too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property transactionID() As String
            Get
                Return Me.transactionIDField
            End Get
            Set(ByVal value As String)
                Me.transactionIDField = value
                ' Uses the same key as Order.transactionID, so handlers that compare names treat
                ' both classes' notifications alike.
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
        Public Property orderID() As String
            Get
                Return Me.orderIDField
            End Get
            Set(ByVal value As String)
                Me.orderIDField = value
                ' This key differs from the one Order.orderId uses, so the name reported here may
                ' not equal the one for the order-level property.
                RaisePropertyChanged(StringTable.ewh(-1302969781))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property rowID() As String
            Get
                Return Me.rowIDField
            End Get
            Set(ByVal value As String)
                Me.rowIDField = value
                RaisePropertyChanged(StringTable.ewh(-1302969799))
            End Set
        End Property

        ''' <summary>
        ''' With no ElementName set, the element name is the property name exactly, including its
        ''' leading capital.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property IntegrationID() As String
            Get
                Return Me.integrationIDField
            End Get
            Set(ByVal value As String)
                Me.integrationIDField = value
                RaisePropertyChanged(StringTable.ewh(-1302966581))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
        Public Property sku() As String
            Get
                Return Me.skuField
            End Get
            Set(ByVal value As String)
                Me.skuField = value
                ' The setter assigns with no equality check, so repeating the same value raises
                ' the event again.
                RaisePropertyChanged(StringTable.ewh(-1302969803))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
        Public Property productName() As String
            Get
                Return Me.productNameField
            End Get
            Set(ByVal value As String)
                Me.productNameField = value
                RaisePropertyChanged(StringTable.ewh(-1302969809))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)> _
        Public Property attributes() As String
            Get
                Return Me.attributesField
            End Get
            Set(ByVal value As String)
                Me.attributesField = value
                RaisePropertyChanged(StringTable.ewh(-1302969839))
            End Set
        End Property

        ''' <summary>
        ''' The event is raised after assignment, so a handler reading quantity sees the new text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)> _
        Public Property quantity() As String
            Get
                Return Me.quantityField
            End Get
            Set(ByVal value As String)
                Me.quantityField = value
                RaisePropertyChanged(StringTable.ewh(-1302969856))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)> _
        Public Property customID() As String
            Get
                Return Me.customIDField
            End Get
            Set(ByVal value As String)
                Me.customIDField = value
                RaisePropertyChanged(StringTable.ewh(-1302969615))
            End Set
        End Property

        ''' <summary>
        ''' The three price values are stored independently. Nothing relates discountPrice and
        ''' adjustedPrice to listPrice, or derives one from another.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)> _
        Public Property discountPrice() As String
            Get
                Return Me.discountPriceField
            End Get
            Set(ByVal value As String)
                Me.discountPriceField = value
                RaisePropertyChanged(StringTable.ewh(-1302969618))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=11)> _
        Public Property adjustedPrice() As String
            Get
                Return Me.adjustedPriceField
            End Get
            Set(ByVal value As String)
                Me.adjustedPriceField = value
                RaisePropertyChanged(StringTable.ewh(-1302969646))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=12)> _
        Public Property listPrice() As String
            Get
                Return Me.listPriceField
            End Get
            Set(ByVal value As String)
                Me.listPriceField = value
                RaisePropertyChanged(StringTable.ewh(-1302969658))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=13)> _
        Public Property taxcode() As String
            Get
                Return Me.taxcodeField
            End Get
            Set(ByVal value As String)
                Me.taxcodeField = value
                RaisePropertyChanged(StringTable.ewh(-1302969674))
            End Set
        End Property

        ''' <summary>
        ''' Shares its key with Order.taxAmount. Nothing sums line taxes into the order's taxAmount.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)> _
        Public Property taxAmount() As String
            Get
                Return Me.taxAmountField
            End Get
            Set(ByVal value As String)
                Me.taxAmountField = value
                RaisePropertyChanged(StringTable.ewh(-1302967149))
            End Set
        End Property

        ''' <summary>
        ''' taxrate is text. No percentage or fraction format is enforced, and it is not used to
        ''' compute taxAmount.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)> _
        Public Property taxrate() As String
            Get
                Return Me.taxrateField
            End Get
            Set(ByVal value As String)
                Me.taxrateField = value
                RaisePropertyChanged(StringTable.ewh(-1302969692))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=16)> _
        Public Property optionText() As String
            Get
                Return Me.optionTextField
            End Get
            Set(ByVal value As String)
                Me.optionTextField = value
                RaisePropertyChanged(StringTable.ewh(-1302969710))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=17)> _
        Public Property storeView() As String
            Get
                Return Me.storeViewField
            End Get
            Set(ByVal value As String)
                Me.storeViewField = value
                RaisePropertyChanged(StringTable.ewh(-1302969723))
            End Set
        End Property

        ''' <summary>
        ''' These fields sit after the earlier properties. Where a member is declared does not
        ''' affect the XML; only the Order values fix the element sequence.
        ''' </summary>
        Private info1Field As String
        Private info2Field As String
        Private info3Field As String
        Private info4Field As String
        Private locationIDField As String

        ''' <summary>
        ''' Order 18 continues straight after storeView's 17, so these elements come after
        ''' storeView.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>
        Public Property info1() As String
            Get
                Return Me.info1Field
            End Get
            Set(ByVal value As String)
                Me.info1Field = value
                ' Uses the same key as Order.info1. The other info setters likewise mirror Order's
                ' keys.
                RaisePropertyChanged(StringTable.ewh(-1302969594))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>
        Public Property info2() As String
            Get
                Return Me.info2Field
            End Get
            Set(ByVal value As String)
                Me.info2Field = value
                RaisePropertyChanged(StringTable.ewh(-1302969358))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>
        Public Property info3() As String
            Get
                Return Me.info3Field
            End Get
            Set(ByVal value As String)
                Me.info3Field = value
                RaisePropertyChanged(StringTable.ewh(-1302969362))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>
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
        ''' With Order 22, LocationID is the last element of each item. A property added later needs
        ''' a value that places it correctly in this sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>
        Public Property LocationID() As String
            Get
                Return Me.locationIDField
            End Get
            Set(ByVal value As String)
                Me.locationIDField = value
                RaisePropertyChanged(StringTable.ewh(-1302969452))
            End Set
        End Property

        ''' <summary>
        ''' In VB, RaiseEvent does nothing when no handler is attached. During deserialization the
        ''' serializer builds the item itself, so the events raised while reading have no listener.
        ''' </summary>
        Public Event PropertyChanged(ByVal sender As Object,
                                     ByVal e As System.ComponentModel.PropertyChangedEventArgs) _
                                 Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so subclasses can report their own properties. Each call builds new event
        ''' args carrying this item as the sender.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub


    End Class

End Namespace
