' Four record types carry inventory and product data in and out of XML through XmlSerializer. The
' types are bin locations, per-location quantities, a single on-hand quantity and a full
' point-of-sale product. Each class keeps its values in private backing fields and exposes them as
' public properties. An XmlElement Order on each property fixes the element sequence in the
' serialized XML, and every setter then raises PropertyChanged so bound listeners see each
' assignment. Instances share no state with each other, and each class lists ItemIntegrationId as
' its first element. The only ordering rule is that a listener must subscribe to PropertyChanged
' before the sets it wants to observe, including the sets made while XmlSerializer fills an
' instance from XML.
Namespace ProductTasks
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class InventoryBinLocations
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Item key for this bin record, serialized as the ItemIntegrationId element at position 0.
        ''' It stays Nothing until assigned, and XmlSerializer leaves a Nothing string out of the
        ''' output instead of writing an empty element, so a reader cannot tell a missing key from
        ''' one that was never set.
        ''' </summary>
        Private itemIntegrationIdField As String
        
        ''' <summary>
        ''' First of four independent bin slots, serialized in the order BinLoc1 through BinLoc4.
        ''' The code does not require them to be filled in sequence, to be distinct, or to be
        ''' non-empty; for example, BinLoc1 = Nothing with BinLoc2 = "A3" is stored and serialized
        ''' as given, with the BinLoc1 element simply absent.
        ''' </summary>
        Private binLoc1Field As String
        
        ''' <summary>
        ''' Second bin slot; like the other three it is only a string holder, and nothing here
        ''' validates its format or checks it against the other slots.
        ''' </summary>
        Private binLoc2Field As String
        
        Private binLoc3Field As String
        
        Private binLoc4Field As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ItemIntegrationId() As String
            Get
                Return Me.itemIntegrationIdField
            End Get
            Set
                ' The field is assigned before the event is raised, so a handler that reads
                ' BinLoc1 or any other property back inside PropertyChanged already sees the new
                ' value rather than the old one.
                Me.itemIntegrationIdField = value
                ' The string passed here must match the property name exactly, including case,
                ' because listeners look properties up by this name; renaming the property without
                ' changing this literal leaves bindings silently stale.
                Me.RaisePropertyChanged("ItemIntegrationId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property BinLoc1() As String
            Get
                ' Returns the stored reference unchanged; no default is substituted, so callers
                ' must handle Nothing when the slot was absent from the XML or never set.
                Return Me.binLoc1Field
            End Get
            Set
                Me.binLoc1Field = value
                ' Raised even when the new value equals the old one, since the setter does no
                ' comparison first; assigning "A3" twice produces two notifications.
                Me.RaisePropertyChanged("BinLoc1")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property BinLoc2() As String
            Get
                Return Me.binLoc2Field
            End Get
            Set
                Me.binLoc2Field = value
                ' Same notify-on-every-set rule as the other slots; this also fires once per
                ' element while XmlSerializer reads an instance, which reaches only handlers
                ' attached before deserialization, normally none.
                Me.RaisePropertyChanged("BinLoc2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property BinLoc3() As String
            Get
                Return Me.binLoc3Field
            End Get
            Set
                Me.binLoc3Field = value
                ' The literal "BinLoc3" doubles as the binding key; the XML element name comes
                ' separately from the property name itself because the XmlElement attribute gives
                ' no ElementName.
                Me.RaisePropertyChanged("BinLoc3")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property BinLoc4() As String
            Get
                Return Me.binLoc4Field
            End Get
            Set
                Me.binLoc4Field = value
                ' Last slot of the four; adding a fifth would need a new Order value of 5 to keep
                ' the serialized sequence unambiguous, since every serialized member of this class
                ' already carries an explicit Order.
                Me.RaisePropertyChanged("BinLoc4")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared as the INotifyPropertyChanged event so data-binding code can subscribe through
        ''' the interface; handlers receive the sender instance plus only the property name, never
        ''' the old or new value.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so a derived class can raise notifications for its own added properties with
        ''' the same mechanism; it does not check the name against the real properties, so a wrong
        ''' string is passed through as is.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' VB's RaiseEvent does nothing when no handler is attached, so no null check is
            ' needed; a new event-args object is allocated for every set, including unchanged
            ' values.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class InventoryByLocation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Item key for this per-location quantity row; together with LocationID it is what
        ''' distinguishes one row from another, though nothing in the class enforces uniqueness of
        ''' that pair.
        ''' </summary>
        Private itemIntegrationIdField As String
        
        ''' <summary>
        ''' Location identifier held as free text and serialized at position 1; no lookup or format
        ''' check is done here.
        ''' </summary>
        Private locationIDField As String
        
        ''' <summary>
        ''' Quantity field as Integer, defaulting to 0 on construction. Because it is a value type
        ''' it is always written to XML, so a row built without setting QOH serializes as QOH equal
        ''' to 0 and is indistinguishable from a real zero count.
        ''' </summary>
        Private qOHField As Integer
        
        ''' <summary>
        ''' QPO as a whole-number Integer, also defaulting to 0 and always serialized; fractional
        ''' amounts cannot be held here, unlike the Decimal quantity in the product record below.
        ''' </summary>
        Private qPOField As Integer
        
        ''' <summary>
        ''' QBO, same Integer rules as QOH and QPO: default 0, always present in the XML, no range
        ''' limit beyond Integer itself.
        ''' </summary>
        Private qBOField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ItemIntegrationId() As String
            Get
                Return Me.itemIntegrationIdField
            End Get
            Set
                Me.itemIntegrationIdField = value
                Me.RaisePropertyChanged("ItemIntegrationId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property LocationID() As String
            Get
                Return Me.locationIDField
            End Get
            Set
                ' Stored as given with no trimming or case change, so "L1" and "l1 " remain
                ' different values to any caller comparing them.
                Me.locationIDField = value
                Me.RaisePropertyChanged("LocationID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property QOH() As Integer
            Get
                ' Returns the raw count; no computation combines it with QPO or QBO anywhere in
                ' this class.
                Return Me.qOHField
            End Get
            Set
                ' No range check is applied, so negative values such as -5 are stored and
                ' serialized unchanged; any limit has to be enforced by the caller.
                Me.qOHField = value
                Me.RaisePropertyChanged("QOH")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property QPO() As Integer
            Get
                Return Me.qPOField
            End Get
            Set
                ' Accepts any Integer, including negatives and Integer.MaxValue; the class itself
                ' does no arithmetic on these values, so it cannot overflow here.
                Me.qPOField = value
                Me.RaisePropertyChanged("QPO")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property QBO() As Integer
            Get
                Return Me.qBOField
            End Get
            Set
                ' Assignment then notification, in the same order as every other setter in the
                ' file.
                Me.qBOField = value
                Me.RaisePropertyChanged("QBO")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own PropertyChanged, so subscribing to one row never reports
        ''' changes on another row.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Identical to the helper in the other classes; it is per-class rather than shared because
        ''' none of the classes inherit from a common base here, only from Object.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sender is always Me, which lets one handler attached to many rows tell which row
            ' changed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class InventoryItem
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Key for the single-quantity record; this class carries only the key and a count, a
        ''' smaller shape than the per-location row.
        ''' </summary>
        Private itemIntegrationIdField As String
        
        ''' <summary>
        ''' Integer quantity defaulting to 0 and always serialized; for example, a new InventoryItem
        ''' with only ItemIntegrationId = "X" still writes a QOH element containing 0.
        ''' </summary>
        Private qOHField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ItemIntegrationId() As String
            Get
                Return Me.itemIntegrationIdField
            End Get
            Set
                ' No check that the key is non-empty, so Nothing and "" are both accepted; Nothing
                ' drops the element from the XML while "" writes an empty element.
                Me.itemIntegrationIdField = value
                Me.RaisePropertyChanged("ItemIntegrationId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property QOH() As Integer
            Get
                Return Me.qOHField
            End Get
            Set
                ' Accepts any Integer including negatives; the notification fires even when the
                ' count does not change.
                Me.qOHField = value
                Me.RaisePropertyChanged("QOH")
            End Set
        End Property
        
        ''' <summary>
        ''' The same interface event as in the other records, raised only by RaisePropertyChanged
        ''' below.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The only path through which this class raises PropertyChanged; setters call it with
        ''' their own property name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' A handler that throws here propagates out of the property setter after the field has
            ' already been updated, so the new value is kept even though the set call fails.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class POSProduct
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Product key serialized first; every other product field is optional from this class's
        ''' point of view, since no member requires a value.
        ''' </summary>
        Private itemIntegrationIdField As String
        
        ''' <summary>
        ''' Free-text product level reference at position 1, not validated against any list here.
        ''' </summary>
        Private productLevelIdField As String
        
        ''' <summary>
        ''' Prices are held as strings, not numbers, so this class does no parsing, rounding or
        ''' currency handling; "19.99" and "19,99" are both stored verbatim, and any numeric meaning
        ''' depends on the code that reads them.
        ''' </summary>
        Private suggestedPriceField As String
        
        ''' <summary>
        ''' List price text, same string rules as the suggested price: no comparison with other
        ''' prices and no check that it is numeric.
        ''' </summary>
        Private listPriceField As String
        
        ''' <summary>
        ''' Sale price text; nothing here ties it to the sale date window, so a sale price can be
        ''' set while SaleStart and SaleEnd are both Nothing.
        ''' </summary>
        Private salePriceField As String
        
        ''' <summary>
        ''' Nullable Date paired with IsNullable:=true on its property, so Nothing is written as an
        ''' element marked xsi:nil rather than being left out, and a nil element reads back as
        ''' Nothing.
        ''' </summary>
        Private saleStartField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Sale end as a nullable Date; no check that it falls after SaleStart, so an end earlier
        ''' than the start is stored unchanged.
        ''' </summary>
        Private saleEndField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Cost is text as well, held independently of the price strings, so no margin or
        ''' cost-below-price check happens here.
        ''' </summary>
        Private costField As String
        
        ''' <summary>
        ''' UPC kept as a string, which preserves leading zeros that a numeric type would drop; the
        ''' length and check digit are not validated.
        ''' </summary>
        Private uPCField As String
        
        Private mPNField As String
        
        Private categoryField As String
        
        Private shortDescriptionField As String
        
        ''' <summary>
        ''' Long description text; the XML serializer escapes markup characters on output, so a
        ''' value containing angle brackets round-trips as plain text.
        ''' </summary>
        Private longDescriptionField As String
        
        Private desc3Field As String
        
        Private desc4Field As String
        
        Private colorField As String
        
        ''' <summary>
        ''' Unlike the Integer quantities in the inventory classes, this one is a Decimal, so
        ''' fractional amounts such as 2.5 are kept. It defaults to 0 and is always serialized.
        ''' </summary>
        Private quantityOnHandField As Decimal
        
        ''' <summary>
        ''' SKU, SupplierSKU and CustomSKU are three separate strings with no rule linking them or
        ''' requiring any one of them.
        ''' </summary>
        Private sKUField As String
        
        Private supplierSKUField As String
        
        Private customSKUField As String
        
        Private brandField As String
        
        ''' <summary>
        ''' Weight is text, so units and number format are whatever the caller puts in; no
        ''' conversion happens here.
        ''' </summary>
        Private itemWeightField As String
        
        Private sizeField As String
        
        Private areaField As String
        
        ''' <summary>
        ''' Nullable Integer with IsNullable:=true on its property: Nothing serializes as a nil
        ''' DisplayOrder element, while 0 serializes as a real 0, so the two remain distinguishable,
        ''' unlike the plain Integer quantities.
        ''' </summary>
        Private displayOrderField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Option fields come in name/value pairs (A, B, C), with the name at the lower Order and
        ''' its value right after, but each string is stored independently, so a value without a
        ''' name is accepted.
        ''' </summary>
        Private optionAnameField As String
        
        Private optionAField As String
        
        Private optionBnameField As String
        
        Private optionBField As String
        
        Private optionCnameField As String
        
        Private optionCField As String
        
        ''' <summary>
        ''' Lower-case property names like this one become the XML element names exactly as written,
        ''' because no ElementName is given; changing the case of the property changes the element
        ''' name and breaks matching with existing XML.
        ''' </summary>
        Private storeviewField As String
        
        ''' <summary>
        ''' Six extra price strings numbered 1 to 6 at Orders 32 to 37, holding text only, with no
        ''' numeric parsing or ordering between them.
        ''' </summary>
        Private customprice1Field As String
        
        Private customprice2Field As String
        
        Private customprice3Field As String
        
        Private customprice4Field As String
        
        Private customprice5Field As String
        
        Private customprice6Field As String
        
        ''' <summary>
        ''' Ten name/value pairs follow, numbered 01 to 10 at Orders 38 to 57 with each name
        ''' immediately before its value; as with the options, a name and its value are not required
        ''' to be set together.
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ItemIntegrationId() As String
            Get
                Return Me.itemIntegrationIdField
            End Get
            Set
                Me.itemIntegrationIdField = value
                Me.RaisePropertyChanged("ItemIntegrationId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ProductLevelId() As String
            Get
                Return Me.productLevelIdField
            End Get
            Set
                Me.productLevelIdField = value
                Me.RaisePropertyChanged("ProductLevelId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property SuggestedPrice() As String
            Get
                Return Me.suggestedPriceField
            End Get
            Set
                Me.suggestedPriceField = value
                Me.RaisePropertyChanged("SuggestedPrice")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ListPrice() As String
            Get
                Return Me.listPriceField
            End Get
            Set
                Me.listPriceField = value
                Me.RaisePropertyChanged("ListPrice")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property SalePrice() As String
            Get
                Return Me.salePriceField
            End Get
            Set
                Me.salePriceField = value
                Me.RaisePropertyChanged("SalePrice")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=5)>  _
        Public Property SaleStart() As System.Nullable(Of Date)
            Get
                ' Returns the nullable date unchanged; callers must test HasValue before using
                ' Value, or reading Value throws when no start was set.
                Return Me.saleStartField
            End Get
            Set
                ' Any Date, or Nothing, is accepted; no check against SaleEnd is made, so setting
                ' the two in either order never fails.
                Me.saleStartField = value
                Me.RaisePropertyChanged("SaleStart")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=6)>  _
        Public Property SaleEnd() As System.Nullable(Of Date)
            Get
                Return Me.saleEndField
            End Get
            Set
                ' Same as SaleStart: Nothing is allowed and is written to XML as a nil element,
                ' not omitted.
                Me.saleEndField = value
                Me.RaisePropertyChanged("SaleEnd")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property Cost() As String
            Get
                Return Me.costField
            End Get
            Set
                Me.costField = value
                Me.RaisePropertyChanged("Cost")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property UPC() As String
            Get
                Return Me.uPCField
            End Get
            Set
                Me.uPCField = value
                Me.RaisePropertyChanged("UPC")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property MPN() As String
            Get
                Return Me.mPNField
            End Get
            Set
                Me.mPNField = value
                Me.RaisePropertyChanged("MPN")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property Category() As String
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
                Me.RaisePropertyChanged("Category")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property ShortDescription() As String
            Get
                Return Me.shortDescriptionField
            End Get
            Set
                Me.shortDescriptionField = value
                Me.RaisePropertyChanged("ShortDescription")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property LongDescription() As String
            Get
                Return Me.longDescriptionField
            End Get
            Set
                Me.longDescriptionField = value
                Me.RaisePropertyChanged("LongDescription")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property Desc3() As String
            Get
                Return Me.desc3Field
            End Get
            Set
                Me.desc3Field = value
                Me.RaisePropertyChanged("Desc3")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property Desc4() As String
            Get
                Return Me.desc4Field
            End Get
            Set
                Me.desc4Field = value
                Me.RaisePropertyChanged("Desc4")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property Color() As String
            Get
                Return Me.colorField
            End Get
            Set
                Me.colorField = value
                Me.RaisePropertyChanged("Color")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property QuantityOnHand() As Decimal
            Get
                Return Me.quantityOnHandField
            End Get
            Set
                ' Negative and fractional amounts are both accepted unchanged; for example,
                ' setting -1.5 stores -1.5 and raises one notification.
                Me.quantityOnHandField = value
                Me.RaisePropertyChanged("QuantityOnHand")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property SKU() As String
            Get
                Return Me.sKUField
            End Get
            Set
                Me.sKUField = value
                Me.RaisePropertyChanged("SKU")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property SupplierSKU() As String
            Get
                Return Me.supplierSKUField
            End Get
            Set
                Me.supplierSKUField = value
                Me.RaisePropertyChanged("SupplierSKU")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property CustomSKU() As String
            Get
                Return Me.customSKUField
            End Get
            Set
                Me.customSKUField = value
                Me.RaisePropertyChanged("CustomSKU")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property Brand() As String
            Get
                Return Me.brandField
            End Get
            Set
                Me.brandField = value
                Me.RaisePropertyChanged("Brand")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property ItemWeight() As String
            Get
                Return Me.itemWeightField
            End Get
            Set
                Me.itemWeightField = value
                Me.RaisePropertyChanged("ItemWeight")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property Size() As String
            Get
                Return Me.sizeField
            End Get
            Set
                Me.sizeField = value
                Me.RaisePropertyChanged("Size")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=23)>  _
        Public Property Area() As String
            Get
                Return Me.areaField
            End Get
            Set
                Me.areaField = value
                Me.RaisePropertyChanged("Area")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=24)>  _
        Public Property DisplayOrder() As System.Nullable(Of Integer)
            Get
                Return Me.displayOrderField
            End Get
            Set
                ' Setting Nothing raises the same notification as a real value; listeners have to
                ' read DisplayOrder.HasValue to tell the two apart.
                Me.displayOrderField = value
                Me.RaisePropertyChanged("DisplayOrder")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=25)>  _
        Public Property optionAname() As String
            Get
                Return Me.optionAnameField
            End Get
            Set
                ' The notification name is the lower-case "optionAname" to match the property
                ' exactly; a listener comparing names case-sensitively has to use this spelling.
                Me.optionAnameField = value
                Me.RaisePropertyChanged("optionAname")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=26)>  _
        Public Property optionA() As String
            Get
                Return Me.optionAField
            End Get
            Set
                Me.optionAField = value
                Me.RaisePropertyChanged("optionA")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=27)>  _
        Public Property optionBname() As String
            Get
                Return Me.optionBnameField
            End Get
            Set
                Me.optionBnameField = value
                Me.RaisePropertyChanged("optionBname")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=28)>  _
        Public Property optionB() As String
            Get
                Return Me.optionBField
            End Get
            Set
                Me.optionBField = value
                Me.RaisePropertyChanged("optionB")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=29)>  _
        Public Property optionCname() As String
            Get
                Return Me.optionCnameField
            End Get
            Set
                Me.optionCnameField = value
                Me.RaisePropertyChanged("optionCname")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=30)>  _
        Public Property optionC() As String
            Get
                Return Me.optionCField
            End Get
            Set
                Me.optionCField = value
                Me.RaisePropertyChanged("optionC")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=31)>  _
        Public Property storeview() As String
            Get
                Return Me.storeviewField
            End Get
            Set
                ' Stored and announced like every other text field; the class gives storeview no
                ' special meaning.
                Me.storeviewField = value
                Me.RaisePropertyChanged("storeview")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=32)>  _
        Public Property customprice1() As String
            Get
                Return Me.customprice1Field
            End Get
            Set
                Me.customprice1Field = value
                Me.RaisePropertyChanged("customprice1")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=33)>  _
        Public Property customprice2() As String
            Get
                Return Me.customprice2Field
            End Get
            Set
                Me.customprice2Field = value
                Me.RaisePropertyChanged("customprice2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=34)>  _
        Public Property customprice3() As String
            Get
                Return Me.customprice3Field
            End Get
            Set
                Me.customprice3Field = value
                Me.RaisePropertyChanged("customprice3")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=35)>  _
        Public Property customprice4() As String
            Get
                Return Me.customprice4Field
            End Get
            Set
                Me.customprice4Field = value
                Me.RaisePropertyChanged("customprice4")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=36)>  _
        Public Property customprice5() As String
            Get
                Return Me.customprice5Field
            End Get
            Set
                Me.customprice5Field = value
                Me.RaisePropertyChanged("customprice5")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=37)>  _
        Public Property customprice6() As String
            Get
                Return Me.customprice6Field
            End Get
            Set
                Me.customprice6Field = value
                Me.RaisePropertyChanged("customprice6")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=38)>  _
        Public Property custom01name() As String
            Get
                Return Me.custom01nameField
            End Get
            Set
                Me.custom01nameField = value
                Me.RaisePropertyChanged("custom01name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=39)>  _
        Public Property custom01value() As String
            Get
                Return Me.custom01valueField
            End Get
            Set
                Me.custom01valueField = value
                Me.RaisePropertyChanged("custom01value")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=40)>  _
        Public Property custom02name() As String
            Get
                Return Me.custom02nameField
            End Get
            Set
                Me.custom02nameField = value
                Me.RaisePropertyChanged("custom02name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=41)>  _
        Public Property custom02value() As String
            Get
                Return Me.custom02valueField
            End Get
            Set
                Me.custom02valueField = value
                Me.RaisePropertyChanged("custom02value")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=42)>  _
        Public Property custom03name() As String
            Get
                Return Me.custom03nameField
            End Get
            Set
                Me.custom03nameField = value
                Me.RaisePropertyChanged("custom03name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=43)>  _
        Public Property custom03value() As String
            Get
                Return Me.custom03valueField
            End Get
            Set
                Me.custom03valueField = value
                Me.RaisePropertyChanged("custom03value")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=44)>  _
        Public Property custom04name() As String
            Get
                Return Me.custom04nameField
            End Get
            Set
                Me.custom04nameField = value
                Me.RaisePropertyChanged("custom04name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=45)>  _
        Public Property custom04value() As String
            Get
                Return Me.custom04valueField
            End Get
            Set
                Me.custom04valueField = value
                Me.RaisePropertyChanged("custom04value")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=46)>  _
        Public Property custom05name() As String
            Get
                Return Me.custom05nameField
            End Get
            Set
                Me.custom05nameField = value
                Me.RaisePropertyChanged("custom05name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=47)>  _
        Public Property custom05value() As String
            Get
                Return Me.custom05valueField
            End Get
            Set
                Me.custom05valueField = value
                Me.RaisePropertyChanged("custom05value")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=48)>  _
        Public Property custom06name() As String
            Get
                Return Me.custom06nameField
            End Get
            Set
                Me.custom06nameField = value
                Me.RaisePropertyChanged("custom06name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=49)>  _
        Public Property custom06value() As String
            Get
                Return Me.custom06valueField
            End Get
            Set
                Me.custom06valueField = value
                Me.RaisePropertyChanged("custom06value")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=50)>  _
        Public Property custom07name() As String
            Get
                Return Me.custom07nameField
            End Get
            Set
                Me.custom07nameField = value
                Me.RaisePropertyChanged("custom07name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=51)>  _
        Public Property custom07value() As String
            Get
                Return Me.custom07valueField
            End Get
            Set
                Me.custom07valueField = value
                Me.RaisePropertyChanged("custom07value")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=52)>  _
        Public Property custom08name() As String
            Get
                Return Me.custom08nameField
            End Get
            Set
                Me.custom08nameField = value
                Me.RaisePropertyChanged("custom08name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=53)>  _
        Public Property custom08value() As String
            Get
                Return Me.custom08valueField
            End Get
            Set
                Me.custom08valueField = value
                Me.RaisePropertyChanged("custom08value")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=54)>  _
        Public Property custom09name() As String
            Get
                Return Me.custom09nameField
            End Get
            Set
                Me.custom09nameField = value
                Me.RaisePropertyChanged("custom09name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=55)>  _
        Public Property custom09value() As String
            Get
                Return Me.custom09valueField
            End Get
            Set
                Me.custom09valueField = value
                Me.RaisePropertyChanged("custom09value")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=56)>  _
        Public Property custom10name() As String
            Get
                Return Me.custom10nameField
            End Get
            Set
                Me.custom10nameField = value
                Me.RaisePropertyChanged("custom10name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=57)>  _
        Public Property custom10value() As String
            Get
                Return Me.custom10valueField
            End Get
            Set
                ' Last serialized member at Order 57; a new field appended after it would need
                ' Order 58 to keep the explicit ordering consistent.
                Me.custom10valueField = value
                Me.RaisePropertyChanged("custom10value")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared separately from the identical events in the other three classes; there is no
        ''' common base type among them to subscribe through.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' A single helper serves all 58 product properties; every setter passes its own name, so a
        ''' typo in any literal misreports only that one property.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Runs synchronously on the caller's thread, so a slow handler delays each property
            ' set and also delays deserialization if it is attached by then.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
