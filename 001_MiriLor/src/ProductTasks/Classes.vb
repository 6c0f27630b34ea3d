' Defines four data classes that carry inventory and product records as XML elements in a fixed
' order. Each record is keyed by ItemIntegrationId, which is always the first element. Each class
' keeps one private backing field per public property. Every setter stores the value and then
' raises PropertyChanged with a name returned by StringLookup.xm, so bound listeners see each
' assignment. The classes share no state and need no call order. XmlSerializer fills an instance
' through the public setters when reading and reads the getters when writing, in each member's
' Order.
Namespace ProductTasks

    ''' <summary>
    ''' Holds an item key and four independent text slots, serialized as elements 0 through 4 under
    ''' the namespace set in XmlType. A slot left as Nothing is omitted rather than written empty,
    ''' because no member is marked IsNullable. For example, BinLoc1 set and BinLoc2 to BinLoc4
    ''' unset yields only the ItemIntegrationId and BinLoc1 elements, and the later slots keep their
    ''' names rather than shifting up.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class InventoryBinLocations
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing field for ItemIntegrationId. It starts as Nothing, and the serializer then
        ''' leaves the element out of the output.
        ''' </summary>
        Private itemIntegrationIdField As String

        Private binLoc1Field As String

        Private binLoc2Field As String

        Private binLoc3Field As String

        Private binLoc4Field As String

        ''' <summary>
        ''' Order must stay unique and be present on every serialized member of the class.
        ''' XmlSerializer rejects a type where some ordered members carry Order and others do not.
        ''' No ElementName is given, so the property name itself is the XML element name, and
        ''' renaming it breaks existing documents.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ItemIntegrationId() As String
            Get
                Return Me.itemIntegrationIdField
            End Get
            Set
                ' The field is written before the event is raised, so a handler that reads
                ' ItemIntegrationId inside PropertyChanged already sees the new value.
                Me.itemIntegrationIdField = value
                ' The event name comes from StringLookup.xm with a fixed key. The
                ' ItemIntegrationId setter in each of the four classes passes this same key, so a
                ' listener comparing names sees one consistent string for this property across
                ' record types.
                Me.RaisePropertyChanged(StringLookup.xm(1624739068))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property BinLoc1() As String
            Get
                Return Me.binLoc1Field
            End Get
            Set
                Me.binLoc1Field = value
                ' Raised on every assignment, even when the new value equals the old one. A
                ' listener may therefore get repeated notifications that carry no real change and
                ' must tolerate them.
                Me.RaisePropertyChanged(StringLookup.xm(1624739044))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property BinLoc2() As String
            Get
                Return Me.binLoc2Field
            End Get
            Set
                Me.binLoc2Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624739030))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property BinLoc3() As String
            Get
                Return Me.binLoc3Field
            End Get
            Set
                Me.binLoc3Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624739008))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property BinLoc4() As String
            Get
                Return Me.binLoc4Field
            End Get
            Set
                Me.binLoc4Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738994))
            End Set
        End Property

        ''' <summary>
        ''' Handlers run synchronously inside each setter, so an exception thrown by a handler
        ''' surfaces at the assignment. No handler can be attached before XmlSerializer creates an
        ''' instance, so setter calls made while deserializing reach no listener.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected so a derived class can announce its own properties through the same event.
        ''' VB's RaiseEvent does nothing when no handler is attached, so no null check is needed. A
        ''' new PropertyChangedEventArgs is allocated on every call.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Pairs an item key with a location key and three Integer counts. Unlike the string members,
    ''' the counts are value types that default to 0 and are always written. A receiver therefore
    ''' cannot tell an unset count from a real zero: an instance with only ItemIntegrationId and
    ''' LocationID set still serializes QOH, QPO and QBO as 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class InventoryByLocation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Same role and lookup key as ItemIntegrationId in the other classes. It stays Nothing
        ''' until assigned, and is then left out of the XML.
        ''' </summary>
        Private itemIntegrationIdField As String

        ''' <summary>
        ''' The location key is free text. Nothing here checks it against any list or for emptiness.
        ''' </summary>
        Private locationIDField As String

        ''' <summary>
        ''' An Integer count: an XML value with a fraction, such as 2.5, or one outside the Int32
        ''' range fails to deserialize instead of being rounded or clipped.
        ''' </summary>
        Private qOHField As Integer

        ''' <summary>
        ''' Defaults to 0 like the other counts. Negative values are accepted, since the setter
        ''' stores whatever it is given.
        ''' </summary>
        Private qPOField As Integer

        Private qBOField As Integer

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ItemIntegrationId() As String
            Get
                Return Me.itemIntegrationIdField
            End Get
            Set
                Me.itemIntegrationIdField = value
                ' Uses the same lookup key as the ItemIntegrationId setters elsewhere in this
                ' namespace.
                Me.RaisePropertyChanged(StringLookup.xm(1624739068))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property LocationID() As String
            Get
                Return Me.locationIDField
            End Get
            Set
                Me.locationIDField = value
                ' The only member here with key 1624739618. Changing it affects only listeners on
                ' this class.
                Me.RaisePropertyChanged(StringLookup.xm(1624739618))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property QOH() As Integer
            Get
                Return Me.qOHField
            End Get
            Set
                Me.qOHField = value
                ' The QOH setter in InventoryItem passes this same key, so both on-hand counts
                ' announce the same name.
                Me.RaisePropertyChanged(StringLookup.xm(1624738988))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property QPO() As Integer
            Get
                Return Me.qPOField
            End Get
            Set
                Me.qPOField = value
                ' Raised even when the count is reassigned its current value, for example setting
                ' QPO to 0 on a fresh instance.
                Me.RaisePropertyChanged(StringLookup.xm(1624738970))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property QBO() As Integer
            Get
                Return Me.qBOField
            End Get
            Set
                Me.qBOField = value
                ' Last element in this type's XML sequence at Order 4. Adding a member means
                ' choosing an Order that keeps the intended element order.
                Me.RaisePropertyChanged(StringLookup.xm(1624738960))
            End Set
        End Property

        ''' <summary>
        ''' Each instance owns its own handler list. Subscribing to one record does not observe
        ''' changes to any other record.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' The smallest record: an item key followed by an Integer on-hand count, with no location. QOH
    ''' sits at Order 1 here but at Order 2 in InventoryByLocation, so the two element sequences
    ''' differ even though the names match.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class InventoryItem
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private itemIntegrationIdField As String

        ''' <summary>
        ''' Integer, unlike the Decimal QuantityOnHand of POSProduct. A fractional quantity cannot
        ''' be carried in this type.
        ''' </summary>
        Private qOHField As Integer

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ItemIntegrationId() As String
            Get
                Return Me.itemIntegrationIdField
            End Get
            Set
                Me.itemIntegrationIdField = value
                ' Shares its lookup key with the matching setters in the other three classes.
                Me.RaisePropertyChanged(StringLookup.xm(1624739068))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property QOH() As Integer
            Get
                Return Me.qOHField
            End Get
            Set
                Me.qOHField = value
                ' Same key as QOH in InventoryByLocation. A listener handling both types can
                ' therefore test for one name.
                Me.RaisePropertyChanged(StringLookup.xm(1624738988))
            End Set
        End Property

        ''' <summary>
        ''' The event is raised only from the setters through RaisePropertyChanged. No member of
        ''' this class raises it any other way.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' A wide product record of 58 ordered elements, Order 0 through 57. Most values, including
    ''' prices, cost and weight, are kept as strings and never parsed here, so formatting and
    ''' validation fall to whoever reads them. Only QuantityOnHand (Decimal), SaleStart and SaleEnd
    ''' (nullable Date) and DisplayOrder (nullable Integer) are typed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class POSProduct
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private itemIntegrationIdField As String

        ''' <summary>
        ''' Free-text level key placed directly after the item key at Order 1. It is stored exactly
        ''' as received.
        ''' </summary>
        Private productLevelIdField As String

        ''' <summary>
        ''' The price is held as text, so a value such as 19.99 round-trips unchanged. A value like
        ''' abc is also accepted without error, because no conversion happens in this class.
        ''' </summary>
        Private suggestedPriceField As String

        Private listPriceField As String

        Private salePriceField As String

        ''' <summary>
        ''' Nullable so that a missing sale window can be represented. Nothing here compares
        ''' SaleStart with SaleEnd or relates either to SalePrice.
        ''' </summary>
        Private saleStartField As System.Nullable(Of Date)

        Private saleEndField As System.Nullable(Of Date)

        Private costField As String

        Private uPCField As String

        Private mPNField As String

        Private categoryField As String

        Private shortDescriptionField As String

        Private longDescriptionField As String

        Private desc3Field As String

        Private desc4Field As String

        Private colorField As String

        ''' <summary>
        ''' Decimal, so a fractional quantity such as 2.5 survives a round trip. Being a value type,
        ''' it defaults to 0 and is always written.
        ''' </summary>
        Private quantityOnHandField As Decimal

        Private sKUField As String

        Private supplierSKUField As String

        Private customSKUField As String

        Private brandField As String

        Private itemWeightField As String

        Private sizeField As String

        Private areaField As String

        ''' <summary>
        ''' Nullable, so an unset display position is distinguishable from position 0, unlike the
        ''' plain Integer counts in the other classes.
        ''' </summary>
        Private displayOrderField As System.Nullable(Of Integer)

        ''' <summary>
        ''' Three option name and value pairs occupy Orders 25 through 30, each name before its
        ''' value. The two strings of a pair are set independently, and nothing ties a value to its
        ''' name.
        ''' </summary>
        Private optionAnameField As String

        Private optionAField As String

        Private optionBnameField As String

        Private optionBField As String

        Private optionCnameField As String

        Private optionCField As String

        Private storeviewField As String

        ''' <summary>
        ''' Six extra price slots at Orders 32 through 37. Like the other prices, they are unparsed
        ''' strings.
        ''' </summary>
        Private customprice1Field As String

        Private customprice2Field As String

        Private customprice3Field As String

        Private customprice4Field As String

        Private customprice5Field As String

        Private customprice6Field As String

        ''' <summary>
        ''' Ten name and value pairs follow at Orders 38 through 57. The name of slot NN sits at 36
        ''' plus 2 times NN and its value one after it: for example, custom05name is 46 and
        ''' custom05value is 47.
        ''' </summary>
        Private custom01nameField As String

        Private custom01valueField As String

        Private custom02nameField As String

        Private custom02valueField As String

        Private custom03nameField As String

        Private custom03valueField As String

        Private custom04nameField As String

        Private custom04valueField As String

        Private custom05nameField As String

        Private custom05valueField As String

        Private custom06nameField As String

        Private custom06valueField As String

        Private custom07nameField As String

        Private custom07valueField As String

        Private custom08nameField As String

        Private custom08valueField As String

        Private custom09nameField As String

        Private custom09valueField As String

        Private custom10nameField As String

        Private custom10valueField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ItemIntegrationId() As String
            Get
                Return Me.itemIntegrationIdField
            End Get
            Set
                Me.itemIntegrationIdField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624739068))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ProductLevelId() As String
            Get
                Return Me.productLevelIdField
            End Get
            Set
                Me.productLevelIdField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738958))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property SuggestedPrice() As String
            Get
                Return Me.suggestedPriceField
            End Get
            Set
                Me.suggestedPriceField = value
                ' Each property in this class uses its own lookup key. Only ItemIntegrationId
                ' shares its key with the other classes.
                Me.RaisePropertyChanged(StringLookup.xm(1624738675))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ListPrice() As String
            Get
                Return Me.listPriceField
            End Get
            Set
                Me.listPriceField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738660))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property SalePrice() As String
            Get
                Return Me.salePriceField
            End Get
            Set
                Me.salePriceField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738644))
            End Set
        End Property

        ''' <summary>
        ''' With IsNullable:=True, Nothing is written as an empty element carrying xsi:nil="true"
        ''' instead of being dropped. When reading, such an element sets the property back to
        ''' Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=5)>  _
        Public Property SaleStart() As System.Nullable(Of Date)
            Get
                Return Me.saleStartField
            End Get
            Set
                ' Assigning Nothing raises the event just as assigning a date does. Listeners must
                ' handle a value with no date.
                Me.saleStartField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738628))
            End Set
        End Property

        ''' <summary>
        ''' Same nil handling as SaleStart. The two elements stay adjacent at Orders 5 and 6.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=6)>  _
        Public Property SaleEnd() As System.Nullable(Of Date)
            Get
                Return Me.saleEndField
            End Get
            Set
                Me.saleEndField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738612))
            End Set
        End Property

        ''' <summary>
        ''' Cost is text like the prices, so no arithmetic is possible without parsing it first.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property Cost() As String
            Get
                Return Me.costField
            End Get
            Set
                Me.costField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738598))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property UPC() As String
            Get
                Return Me.uPCField
            End Get
            Set
                Me.uPCField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738589))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property MPN() As String
            Get
                Return Me.mPNField
            End Get
            Set
                Me.mPNField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738571))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property Category() As String
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738561))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property ShortDescription() As String
            Get
                Return Me.shortDescriptionField
            End Get
            Set
                Me.shortDescriptionField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738800))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property LongDescription() As String
            Get
                Return Me.longDescriptionField
            End Get
            Set
                Me.longDescriptionField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738779))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property Desc3() As String
            Get
                Return Me.desc3Field
            End Get
            Set
                Me.desc3Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738765))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property Desc4() As String
            Get
                Return Me.desc4Field
            End Get
            Set
                Me.desc4Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738745))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property Color() As String
            Get
                Return Me.colorField
            End Get
            Set
                Me.colorField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738741))
            End Set
        End Property

        ''' <summary>
        ''' Unlike the string members, this element is always present, even when it was never
        ''' assigned: a fresh instance writes 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property QuantityOnHand() As Decimal
            Get
                Return Me.quantityOnHandField
            End Get
            Set
                Me.quantityOnHandField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738721))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property SKU() As String
            Get
                Return Me.sKUField
            End Get
            Set
                Me.sKUField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738698))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property SupplierSKU() As String
            Get
                Return Me.supplierSKUField
            End Get
            Set
                Me.supplierSKUField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738688))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property CustomSKU() As String
            Get
                Return Me.customSKUField
            End Get
            Set
                Me.customSKUField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738422))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property Brand() As String
            Get
                Return Me.brandField
            End Get
            Set
                Me.brandField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738406))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property ItemWeight() As String
            Get
                Return Me.itemWeightField
            End Get
            Set
                Me.itemWeightField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738386))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property Size() As String
            Get
                Return Me.sizeField
            End Get
            Set
                Me.sizeField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738371))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=23)>  _
        Public Property Area() As String
            Get
                Return Me.areaField
            End Get
            Set
                Me.areaField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738366))
            End Set
        End Property

        ''' <summary>
        ''' For example, Nothing writes &lt;DisplayOrder xsi:nil="true" /&gt; and 3 writes
        ''' &lt;DisplayOrder&gt;3&lt;/DisplayOrder&gt;. A fractional value in the XML fails to
        ''' deserialize.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=24)>  _
        Public Property DisplayOrder() As System.Nullable(Of Integer)
            Get
                Return Me.displayOrderField
            End Get
            Set
                Me.displayOrderField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738357))
            End Set
        End Property

        ''' <summary>
        ''' The element name keeps the lower-case first letter exactly as the property is spelled.
        ''' Any caller or document depending on the name must match that case, because XML element
        ''' names are case-sensitive.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=25)>  _
        Public Property optionAname() As String
            Get
                Return Me.optionAnameField
            End Get
            Set
                Me.optionAnameField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738328))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=26)>  _
        Public Property optionA() As String
            Get
                Return Me.optionAField
            End Get
            Set
                Me.optionAField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738318))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=27)>  _
        Public Property optionBname() As String
            Get
                Return Me.optionBnameField
            End Get
            Set
                Me.optionBnameField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738552))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=28)>  _
        Public Property optionB() As String
            Get
                Return Me.optionBField
            End Get
            Set
                Me.optionBField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738542))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=29)>  _
        Public Property optionCname() As String
            Get
                Return Me.optionCnameField
            End Get
            Set
                Me.optionCnameField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738520))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=30)>  _
        Public Property optionC() As String
            Get
                Return Me.optionCField
            End Get
            Set
                Me.optionCField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738510))
            End Set
        End Property

        ''' <summary>
        ''' A single text field at Order 31, between the option pairs and the custom prices.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=31)>  _
        Public Property storeview() As String
            Get
                Return Me.storeviewField
            End Get
            Set
                Me.storeviewField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738488))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=32)>  _
        Public Property customprice1() As String
            Get
                Return Me.customprice1Field
            End Get
            Set
                Me.customprice1Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738472))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=33)>  _
        Public Property customprice2() As String
            Get
                Return Me.customprice2Field
            End Get
            Set
                Me.customprice2Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738463))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=34)>  _
        Public Property customprice3() As String
            Get
                Return Me.customprice3Field
            End Get
            Set
                Me.customprice3Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738434))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=35)>  _
        Public Property customprice4() As String
            Get
                Return Me.customprice4Field
            End Get
            Set
                Me.customprice4Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738161))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=36)>  _
        Public Property customprice5() As String
            Get
                Return Me.customprice5Field
            End Get
            Set
                Me.customprice5Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738148))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=37)>  _
        Public Property customprice6() As String
            Get
                Return Me.customprice6Field
            End Get
            Set
                Me.customprice6Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738123))
            End Set
        End Property

        ''' <summary>
        ''' The first custom pair. As with the option pairs, setting a name does not require or
        ''' clear its value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=38)>  _
        Public Property custom01name() As String
            Get
                Return Me.custom01nameField
            End Get
            Set
                Me.custom01nameField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738110))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=39)>  _
        Public Property custom01value() As String
            Get
                Return Me.custom01valueField
            End Get
            Set
                Me.custom01valueField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738093))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=40)>  _
        Public Property custom02name() As String
            Get
                Return Me.custom02nameField
            End Get
            Set
                Me.custom02nameField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738065))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=41)>  _
        Public Property custom02value() As String
            Get
                Return Me.custom02valueField
            End Get
            Set
                Me.custom02valueField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738052))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=42)>  _
        Public Property custom03name() As String
            Get
                Return Me.custom03nameField
            End Get
            Set
                Me.custom03nameField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738280))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=43)>  _
        Public Property custom03value() As String
            Get
                Return Me.custom03valueField
            End Get
            Set
                Me.custom03valueField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738271))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=44)>  _
        Public Property custom04name() As String
            Get
                Return Me.custom04nameField
            End Get
            Set
                Me.custom04nameField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738243))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=45)>  _
        Public Property custom04value() As String
            Get
                Return Me.custom04valueField
            End Get
            Set
                Me.custom04valueField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738230))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=46)>  _
        Public Property custom05name() As String
            Get
                Return Me.custom05nameField
            End Get
            Set
                Me.custom05nameField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738202))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=47)>  _
        Public Property custom05value() As String
            Get
                Return Me.custom05valueField
            End Get
            Set
                Me.custom05valueField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738185))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=48)>  _
        Public Property custom06name() As String
            Get
                Return Me.custom06nameField
            End Get
            Set
                Me.custom06nameField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624737917))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=49)>  _
        Public Property custom06value() As String
            Get
                Return Me.custom06valueField
            End Get
            Set
                Me.custom06valueField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624737888))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=50)>  _
        Public Property custom07name() As String
            Get
                Return Me.custom07nameField
            End Get
            Set
                Me.custom07nameField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624737876))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=51)>  _
        Public Property custom07value() As String
            Get
                Return Me.custom07valueField
            End Get
            Set
                Me.custom07valueField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624737851))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=52)>  _
        Public Property custom08name() As String
            Get
                Return Me.custom08nameField
            End Get
            Set
                Me.custom08nameField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624737839))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=53)>  _
        Public Property custom08value() As String
            Get
                Return Me.custom08valueField
            End Get
            Set
                Me.custom08valueField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624737810))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=54)>  _
        Public Property custom09name() As String
            Get
                Return Me.custom09nameField
            End Get
            Set
                Me.custom09nameField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624737798))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=55)>  _
        Public Property custom09value() As String
            Get
                Return Me.custom09valueField
            End Get
            Set
                Me.custom09valueField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738037))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=56)>  _
        Public Property custom10name() As String
            Get
                Return Me.custom10nameField
            End Get
            Set
                Me.custom10nameField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738009))
            End Set
        End Property

        ''' <summary>
        ''' Last element of the sequence at Order 57. A new member needs Order 58 or later to appear
        ''' after it without renumbering the others.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=57)>  _
        Public Property custom10value() As String
            Get
                Return Me.custom10valueField
            End Get
            Set
                Me.custom10valueField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624737996))
            End Set
        End Property

        ''' <summary>
        ''' A handler attached here is raised by any of the 58 setters. The handler must read the
        ''' name it receives to tell which one fired.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' The same helper shape as in the other classes. It only wraps the given name in event
        ''' arguments and raises the event, with no check of the name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
