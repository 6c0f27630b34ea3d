' Client-side code for a SOAP product service. It holds two XML-serialized record classes (price
' items and name/value product attributes), a client class with a sync and an async form of each
' service operation, and a request and a response message class per operation. A caller builds an
' array of records and passes it with an authentication header to a client convenience method.
' That method packs both into a request object and calls itself through the service interface,
' which lands on the matching interface implementation, and that implementation hands the request
' to the base class channel. Synchronous convenience methods unwrap the single result field of the
' response, while async ones return a Task of the whole response. Option Strict Off lets the file
' use implicit narrowing conversions and late binding without compile errors.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace ProductTasks
    
    ''' <summary>
    ''' Holds one price record for the pricing update. Each property writes its backing field and
    ''' then raises PropertyChanged, so any attached listener sees every assignment. The XmlType
    ''' attribute places the type in the service's XML namespace, and the serializer uses it for
    ''' both writing and reading the element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class PriceItem
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The setters below are the only code that writes these backing fields, and each write is
        ''' followed by a change notification. Assigning a field directly from inside the class
        ''' would skip that notification.
        ''' </summary>
        Private itemIntegrationIdField As String
        
        ''' <summary>
        ''' Decimal is a value type, so a price that is never set holds 0 and is still written to
        ''' the XML as 0 rather than left out.
        ''' </summary>
        Private suggestedPriceField As Decimal
        
        Private listPriceField As Decimal
        
        Private salePriceField As Decimal
        
        ''' <summary>
        ''' Nullable so that an absent sale start can be told apart from a real date. A new item
        ''' starts with Nothing here.
        ''' </summary>
        Private saleStartField As System.Nullable(Of Date)
        
        Private saleEndField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' The six custom price slots are plain strings, so no decimal parsing or range check
        ''' happens before sending. The text goes out exactly as assigned, and a Nothing value
        ''' leaves its element out of the XML.
        ''' </summary>
        Private customprice1Field As String
        
        Private customprice2Field As String
        
        Private customprice3Field As String
        
        Private customprice4Field As String
        
        Private customprice5Field As String
        
        Private customprice6Field As String
        
        ''' <summary>
        ''' Order values 0 through 11 fix the sequence in which the serializer writes and reads
        ''' these elements. Once any member carries an Order, XmlSerializer requires one on every
        ''' serialized member, so a new property needs its own Order value or serialization throws.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ItemIntegrationId() As String
            Get
                Return Me.itemIntegrationIdField
            End Get
            Set
                ' The field is stored before the event is raised, so a handler that reads the
                ' property sees the new value. There is no equality check: assigning the same
                ' value again still raises the event, and the serializer filling an object on read
                ' raises it once per element it sets.
                Me.itemIntegrationIdField = value
                ' Listeners receive the name that StringLookup.xm returns for this numeric key,
                ' not a literal. ProductAttribute.ItemIntegrationId passes the same key, so both
                ' classes report the same name for this property.
                Me.RaisePropertyChanged(StringLookup.xm(1624739068))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property SuggestedPrice() As Decimal
            Get
                Return Me.suggestedPriceField
            End Get
            Set
                Me.suggestedPriceField = value
                ' Each price property passes its own key. Changing a key only changes the name
                ' that listeners receive; the XML element name comes from the property name and
                ' its attributes.
                Me.RaisePropertyChanged(StringLookup.xm(1624738675))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ListPrice() As Decimal
            Get
                Return Me.listPriceField
            End Get
            Set
                Me.listPriceField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738660))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property SalePrice() As Decimal
            Get
                Return Me.salePriceField
            End Get
            Set
                Me.salePriceField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738644))
            End Set
        End Property
        
        ''' <summary>
        ''' With IsNullable true, a SaleStart of Nothing is written as a nil-marked element instead
        ''' of being omitted, and such an element reads back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=4)>  _
        Public Property SaleStart() As System.Nullable(Of Date)
            Get
                Return Me.saleStartField
            End Get
            Set
                Me.saleStartField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738628))
            End Set
        End Property
        
        ''' <summary>
        ''' SaleEnd gets the same nil handling. Nothing here checks that SaleEnd falls after
        ''' SaleStart, so a reversed range is sent unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=5)>  _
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
        ''' With no ElementName given, the element takes the property name as written, so the XML
        ''' carries lowercase customprice1 through customprice6.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property customprice1() As String
            Get
                Return Me.customprice1Field
            End Get
            Set
                Me.customprice1Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738472))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property customprice2() As String
            Get
                Return Me.customprice2Field
            End Get
            Set
                Me.customprice2Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738463))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property customprice3() As String
            Get
                Return Me.customprice3Field
            End Get
            Set
                Me.customprice3Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738434))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property customprice4() As String
            Get
                Return Me.customprice4Field
            End Get
            Set
                Me.customprice4Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738161))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property customprice5() As String
            Get
                Return Me.customprice5Field
            End Get
            Set
                Me.customprice5Field = value
                Me.RaisePropertyChanged(StringLookup.xm(1624738148))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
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
        ''' One event serves all properties of this class. Handlers receive the item itself and the
        ''' name string chosen by the setter that fired.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so no null check is needed before
        ''' raising. Protected lets a derived class raise the event for members it adds.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds one name/value pair for an item, sent as an array to the attribute update. All three
    ''' fields are unvalidated strings, so a Nothing or empty name goes out as given, and repeated
    ''' entries with the same item and name are all sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ProductAttribute
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private itemIntegrationIdField As String
        
        Private attributeNameField As String
        
        Private attributeValueField As String
        
        ''' <summary>
        ''' Orders 0 to 2 fix the element sequence for the three members, as in PriceItem. The
        ''' change notification works the same way, including the key shared with
        ''' PriceItem.ItemIntegrationId.
        ''' </summary>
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
        Public Property AttributeName() As String
            Get
                Return Me.attributeNameField
            End Get
            Set
                Me.attributeNameField = value
                ' AttributeName and AttributeValue each pass a distinct key, so listeners can tell
                ' the two changes apart by name.
                Me.RaisePropertyChanged(StringLookup.xm(1624737968))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property AttributeValue() As String
            Get
                Return Me.attributeValueField
            End Get
            Set
                Me.attributeValueField = value
                Me.RaisePropertyChanged(StringLookup.xm(1624737956))
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers attached here see every setter call on this attribute, including those made
        ''' while the serializer reads a reply.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds the service channel through ClientBase and exposes each operation in two forms.
    ''' Methods marked EditorBrowsable Advanced implement the service interface and pass a whole
    ''' request message to the channel. The public convenience overloads take a header and an array,
    ''' build that message and call through the interface. Once the underlying channel faults, later
    ''' calls on the same instance keep failing, so a fresh client is needed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ProductTasksSoapClient
        Inherits System.ServiceModel.ClientBase(Of MiriLor.ProductTasks.ProductTasksSoap)
        Implements MiriLor.ProductTasks.ProductTasksSoap
        
        ''' <summary>
        ''' Uses the endpoint configured for this contract in the application configuration.
        ''' ClientBase throws if it finds none, or finds more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the configured endpoint entry by its name.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding and behaviors from the named configuration but sends to remoteAddress
        ''' instead of the configured address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string form, but the target address is given as an EndpointAddress object.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code from the given binding and address, so no
        ''' configuration entry is read.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Implements the interface member under a different public name and hides it from
        ''' IntelliSense. Both HelloWorld convenience forms reach the channel through this method.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ProductTasks_ProductTasksSoap_HelloWorld(ByVal request As MiriLor.ProductTasks.HelloWorldRequest) As MiriLor.ProductTasks.HelloWorldResponse Implements MiriLor.ProductTasks.ProductTasksSoap.HelloWorld
            ' ClientBase creates the channel on first access to Channel. Connection problems
            ' therefore surface on the first call, not in the constructor.
            Return MyBase.Channel.HelloWorld(request)
        End Function
        
        ''' <summary>
        ''' Sends only the authentication header and unwraps the reply to its string result. Nothing
        ''' here catches exceptions, so faults and communication errors from the channel reach the
        ''' caller unchanged.
        ''' </summary>
        Public Function HelloWorld(ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader) As String
            Dim inValue As MiriLor.ProductTasks.HelloWorldRequest = New MiriLor.ProductTasks.HelloWorldRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            ' Calling through the interface is what reaches
            ' ProductTasks_ProductTasksSoap_HelloWorld, because that method implements the
            ' interface member under another name.
            Dim retVal As MiriLor.ProductTasks.HelloWorldResponse = CType(Me,MiriLor.ProductTasks.ProductTasksSoap).HelloWorld(inValue)
            ' If the reply carries no result element, this returns Nothing.
            Return retVal.HelloWorldResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ProductTasks_ProductTasksSoap_HelloWorldAsync(ByVal request As MiriLor.ProductTasks.HelloWorldRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.HelloWorldResponse) Implements MiriLor.ProductTasks.ProductTasksSoap.HelloWorldAsync
            Return MyBase.Channel.HelloWorldAsync(request)
        End Function
        
        ''' <summary>
        ''' Unlike the synchronous form, this returns a Task of the whole response message. Callers
        ''' read HelloWorldResult themselves after awaiting it.
        ''' </summary>
        Public Function HelloWorldAsync(ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.HelloWorldResponse)
            Dim inValue As MiriLor.ProductTasks.HelloWorldRequest = New MiriLor.ProductTasks.HelloWorldRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Return CType(Me,MiriLor.ProductTasks.ProductTasksSoap).HelloWorldAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This interface implementation keeps the public name UpdatePOSProducts. It differs from
        ''' the convenience overload only by taking one request object instead of a header plus an
        ''' array.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdatePOSProducts(ByVal request As MiriLor.ProductTasks.UpdatePOSProductsRequest) As MiriLor.ProductTasks.UpdatePOSProductsResponse Implements MiriLor.ProductTasks.ProductTasksSoap.UpdatePOSProducts
            Return MyBase.Channel.UpdatePOSProducts(request)
        End Function
        
        ''' <summary>
        ''' Sends the whole POS product array with the header in one message and returns the string
        ''' array from the reply. Nothing checks the array first, so Nothing or an empty array goes
        ''' to the service unchanged.
        ''' </summary>
        Public Function UpdatePOSProducts( _
                    ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader,  _
                    ByVal posProducts() As MiriLor.ProductTasks.POSProduct) As String()
            Dim inValue As MiriLor.ProductTasks.UpdatePOSProductsRequest = New MiriLor.ProductTasks.UpdatePOSProductsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            ' The request field refers to the caller's array itself, not a copy.
            inValue.posProducts = posProducts
            Dim retVal As MiriLor.ProductTasks.UpdatePOSProductsResponse = CType(Me,MiriLor.ProductTasks.ProductTasksSoap).UpdatePOSProducts(inValue)
            ' The service defines what the returned strings mean; this method passes them through
            ' without inspecting them.
            Return retVal.UpdatePOSProductsResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdatePOSProductsAsync(ByVal request As MiriLor.ProductTasks.UpdatePOSProductsRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdatePOSProductsResponse) Implements MiriLor.ProductTasks.ProductTasksSoap.UpdatePOSProductsAsync
            Return MyBase.Channel.UpdatePOSProductsAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the same request as the synchronous overload and returns the pending response
        ''' Task without unwrapping it.
        ''' </summary>
        Public Function UpdatePOSProductsAsync(ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader, ByVal posProducts() As MiriLor.ProductTasks.POSProduct) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdatePOSProductsResponse)
            Dim inValue As MiriLor.ProductTasks.UpdatePOSProductsRequest = New MiriLor.ProductTasks.UpdatePOSProductsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.posProducts = posProducts
            Return CType(Me,MiriLor.ProductTasks.ProductTasksSoap).UpdatePOSProductsAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Interface entry point for the inventory update. Both UpdateInventory convenience forms
        ''' end up here and reach the channel through it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateInventory(ByVal request As MiriLor.ProductTasks.UpdateInventoryRequest) As MiriLor.ProductTasks.UpdateInventoryResponse Implements MiriLor.ProductTasks.ProductTasksSoap.UpdateInventory
            Return MyBase.Channel.UpdateInventory(request)
        End Function
        
        ''' <summary>
        ''' Sends every inventory item in one message with the header and returns the reply's string
        ''' array. A Nothing result in the reply is returned as Nothing.
        ''' </summary>
        Public Function UpdateInventory(ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader, ByVal inventoryItems() As MiriLor.ProductTasks.InventoryItem) As String()
            Dim inValue As MiriLor.ProductTasks.UpdateInventoryRequest = New MiriLor.ProductTasks.UpdateInventoryRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.inventoryItems = inventoryItems
            Dim retVal As MiriLor.ProductTasks.UpdateInventoryResponse = CType(Me,MiriLor.ProductTasks.ProductTasksSoap).UpdateInventory(inValue)
            Return retVal.UpdateInventoryResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateInventoryAsync(ByVal request As MiriLor.ProductTasks.UpdateInventoryRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdateInventoryResponse) Implements MiriLor.ProductTasks.ProductTasksSoap.UpdateInventoryAsync
            Return MyBase.Channel.UpdateInventoryAsync(request)
        End Function
        
        ''' <summary>
        ''' Async form of the inventory update. The caller reads UpdateInventoryResult from the
        ''' awaited response.
        ''' </summary>
        Public Function UpdateInventoryAsync(ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader, ByVal inventoryItems() As MiriLor.ProductTasks.InventoryItem) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdateInventoryResponse)
            Dim inValue As MiriLor.ProductTasks.UpdateInventoryRequest = New MiriLor.ProductTasks.UpdateInventoryRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.inventoryItems = inventoryItems
            Return CType(Me,MiriLor.ProductTasks.ProductTasksSoap).UpdateInventoryAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Interface entry point for pricing. Each PriceItem in the request is written with its
        ''' fixed element order and nil handling for the sale dates.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdatePricing(ByVal request As MiriLor.ProductTasks.UpdatePricingRequest) As MiriLor.ProductTasks.UpdatePricingResponse Implements MiriLor.ProductTasks.ProductTasksSoap.UpdatePricing
            Return MyBase.Channel.UpdatePricing(request)
        End Function
        
        ''' <summary>
        ''' The parameter is named priceItem but holds an array of PriceItem, and all of them go out
        ''' in a single request. The reply is unwrapped to its string array.
        ''' </summary>
        Public Function UpdatePricing(ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader, ByVal priceItem() As MiriLor.ProductTasks.PriceItem) As String()
            Dim inValue As MiriLor.ProductTasks.UpdatePricingRequest = New MiriLor.ProductTasks.UpdatePricingRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.priceItem = priceItem
            Dim retVal As MiriLor.ProductTasks.UpdatePricingResponse = CType(Me,MiriLor.ProductTasks.ProductTasksSoap).UpdatePricing(inValue)
            Return retVal.UpdatePricingResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdatePricingAsync(ByVal request As MiriLor.ProductTasks.UpdatePricingRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdatePricingResponse) Implements MiriLor.ProductTasks.ProductTasksSoap.UpdatePricingAsync
            Return MyBase.Channel.UpdatePricingAsync(request)
        End Function
        
        ''' <summary>
        ''' Async pricing update returning the whole response. The array stays referenced by the
        ''' request until the call uses it.
        ''' </summary>
        Public Function UpdatePricingAsync(ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader, ByVal priceItem() As MiriLor.ProductTasks.PriceItem) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdatePricingResponse)
            Dim inValue As MiriLor.ProductTasks.UpdatePricingRequest = New MiriLor.ProductTasks.UpdatePricingRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.priceItem = priceItem
            Return CType(Me,MiriLor.ProductTasks.ProductTasksSoap).UpdatePricingAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Interface entry point for the bin location update, which forwards the request message to
        ''' the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateProdBinLoc(ByVal request As MiriLor.ProductTasks.UpdateProdBinLocRequest) As MiriLor.ProductTasks.UpdateProdBinLocResponse Implements MiriLor.ProductTasks.ProductTasksSoap.UpdateProdBinLoc
            Return MyBase.Channel.UpdateProdBinLoc(request)
        End Function
        
        ''' <summary>
        ''' Unlike the three updates above, this returns the raw XmlNode from the reply, so the
        ''' caller must read the XML itself. A reply without the result element yields Nothing.
        ''' </summary>
        Public Function UpdateProdBinLoc(ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader, ByVal binlocs() As MiriLor.ProductTasks.InventoryBinLocations) As System.Xml.XmlNode
            Dim inValue As MiriLor.ProductTasks.UpdateProdBinLocRequest = New MiriLor.ProductTasks.UpdateProdBinLocRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.binlocs = binlocs
            Dim retVal As MiriLor.ProductTasks.UpdateProdBinLocResponse = CType(Me,MiriLor.ProductTasks.ProductTasksSoap).UpdateProdBinLoc(inValue)
            Return retVal.UpdateProdBinLocResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateProdBinLocAsync(ByVal request As MiriLor.ProductTasks.UpdateProdBinLocRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdateProdBinLocResponse) Implements MiriLor.ProductTasks.ProductTasksSoap.UpdateProdBinLocAsync
            Return MyBase.Channel.UpdateProdBinLocAsync(request)
        End Function
        
        ''' <summary>
        ''' Async bin location update. After awaiting, the caller finds the XmlNode in
        ''' UpdateProdBinLocResult.
        ''' </summary>
        Public Function UpdateProdBinLocAsync(ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader, ByVal binlocs() As MiriLor.ProductTasks.InventoryBinLocations) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdateProdBinLocResponse)
            Dim inValue As MiriLor.ProductTasks.UpdateProdBinLocRequest = New MiriLor.ProductTasks.UpdateProdBinLocRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.binlocs = binlocs
            Return CType(Me,MiriLor.ProductTasks.ProductTasksSoap).UpdateProdBinLocAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Interface entry point for the inventory-by-location update.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateInventoryByLoc(ByVal request As MiriLor.ProductTasks.UpdateInventoryByLocRequest) As MiriLor.ProductTasks.UpdateInventoryByLocResponse Implements MiriLor.ProductTasks.ProductTasksSoap.UpdateInventoryByLoc
            Return MyBase.Channel.UpdateInventoryByLoc(request)
        End Function
        
        ''' <summary>
        ''' Sends the location inventory array with the header and returns the reply's XmlNode
        ''' untouched.
        ''' </summary>
        Public Function UpdateInventoryByLoc(ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader, ByVal invlocs() As MiriLor.ProductTasks.InventoryByLocation) As System.Xml.XmlNode
            Dim inValue As MiriLor.ProductTasks.UpdateInventoryByLocRequest = New MiriLor.ProductTasks.UpdateInventoryByLocRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.invlocs = invlocs
            Dim retVal As MiriLor.ProductTasks.UpdateInventoryByLocResponse = CType(Me,MiriLor.ProductTasks.ProductTasksSoap).UpdateInventoryByLoc(inValue)
            Return retVal.UpdateInventoryByLocResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateInventoryByLocAsync(ByVal request As MiriLor.ProductTasks.UpdateInventoryByLocRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdateInventoryByLocResponse) Implements MiriLor.ProductTasks.ProductTasksSoap.UpdateInventoryByLocAsync
            Return MyBase.Channel.UpdateInventoryByLocAsync(request)
        End Function
        
        ''' <summary>
        ''' Async form, returning the whole response whose UpdateInventoryByLocResult holds the XML.
        ''' </summary>
        Public Function UpdateInventoryByLocAsync(ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader, ByVal invlocs() As MiriLor.ProductTasks.InventoryByLocation) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdateInventoryByLocResponse)
            Dim inValue As MiriLor.ProductTasks.UpdateInventoryByLocRequest = New MiriLor.ProductTasks.UpdateInventoryByLocRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.invlocs = invlocs
            Return CType(Me,MiriLor.ProductTasks.ProductTasksSoap).UpdateInventoryByLocAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Interface entry point for the attribute update. Each ProductAttribute in the request is
        ''' written with its three elements in fixed order.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateProductAttributes(ByVal request As MiriLor.ProductTasks.UpdateProductAttributesRequest) As MiriLor.ProductTasks.UpdateProductAttributesResponse Implements MiriLor.ProductTasks.ProductTasksSoap.UpdateProductAttributes
            Return MyBase.Channel.UpdateProductAttributes(request)
        End Function
        
        ''' <summary>
        ''' Sends all name/value pairs in one message and returns the reply's XmlNode without
        ''' interpreting it.
        ''' </summary>
        Public Function UpdateProductAttributes(ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader, ByVal attributes() As MiriLor.ProductTasks.ProductAttribute) As System.Xml.XmlNode
            Dim inValue As MiriLor.ProductTasks.UpdateProductAttributesRequest = New MiriLor.ProductTasks.UpdateProductAttributesRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.attributes = attributes
            Dim retVal As MiriLor.ProductTasks.UpdateProductAttributesResponse = CType(Me,MiriLor.ProductTasks.ProductTasksSoap).UpdateProductAttributes(inValue)
            Return retVal.UpdateProductAttributesResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateProductAttributesAsync(ByVal request As MiriLor.ProductTasks.UpdateProductAttributesRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdateProductAttributesResponse) Implements MiriLor.ProductTasks.ProductTasksSoap.UpdateProductAttributesAsync
            Return MyBase.Channel.UpdateProductAttributesAsync(request)
        End Function
        
        ''' <summary>
        ''' Async attribute update; the caller reads the XmlNode from the awaited response.
        ''' </summary>
        Public Function UpdateProductAttributesAsync(ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader, ByVal attributes() As MiriLor.ProductTasks.ProductAttribute) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdateProductAttributesResponse)
            Dim inValue As MiriLor.ProductTasks.UpdateProductAttributesRequest = New MiriLor.ProductTasks.UpdateProductAttributesRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.attributes = attributes
            Return CType(Me,MiriLor.ProductTasks.ProductTasksSoap).UpdateProductAttributesAsync(inValue)
        End Function
    End Class
    
    ''' <summary>
    ''' Request message for the inventory-by-location update. Because IsWrapped is true, the body
    ''' becomes a single element named by WrapperName around the invlocs array, while the
    ''' authentication header travels separately.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventoryByLoc", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdateInventoryByLocRequest
        
        ''' <summary>
        ''' MessageHeader places this object in the SOAP header section rather than the body, so the
        ''' service can read it apart from the payload.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader
        
        ''' <summary>
        ''' The only body member, so Order 0 simply places it first inside the wrapper element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public invlocs() As MiriLor.ProductTasks.InventoryByLocation
        
        ''' <summary>
        ''' The client convenience methods use this empty constructor and then set both fields
        ''' themselves.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills both fields in one step. The client methods shown here do not call this overload.
        ''' </summary>
        Public Sub New( _
                    ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader,  _
                    ByVal invlocs() As MiriLor.ProductTasks.InventoryByLocation)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.invlocs = invlocs
        End Sub
    End Class
    
    ''' <summary>
    ''' Response message for the inventory-by-location update. Its single body member keeps the
    ''' reply as raw XML in an XmlNode.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventoryByLocResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdateInventoryByLocResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public UpdateInventoryByLocResult As System.Xml.XmlNode
        
        ''' <summary>
        ''' The empty constructor lets the message formatter create the object before it fills the
        ''' result field from the reply.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal UpdateInventoryByLocResult As System.Xml.XmlNode)
            MyBase.New
            Me.UpdateInventoryByLocResult = UpdateInventoryByLocResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for the inventory update. The inventoryItems array is wrapped in an
    ''' UpdateInventory element, and the header goes into the SOAP header.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventory", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdateInventoryRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader
        
        ''' <summary>
        ''' Holds the caller's array. Nothing or an empty array is serialized as given.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public inventoryItems() As MiriLor.ProductTasks.InventoryItem
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New( _
                    ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader,  _
                    ByVal inventoryItems() As MiriLor.ProductTasks.InventoryItem)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.inventoryItems = inventoryItems
        End Sub
    End Class
    
    ''' <summary>
    ''' Response message for the inventory update. Its result is an array of strings rather than
    ''' XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventoryResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdateInventoryResponse
        
        ''' <summary>
        ''' Read by UpdateInventory, which returns this array to its caller unchanged.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public UpdateInventoryResult() As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal UpdateInventoryResult() As String)
            MyBase.New
            Me.UpdateInventoryResult = UpdateInventoryResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for the POS product update, using the same header-plus-wrapped-array shape
    ''' as the other requests.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdatePOSProducts", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdatePOSProductsRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader
        
        ''' <summary>
        ''' POS product array carried in the body under the UpdatePOSProducts wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public posProducts() As MiriLor.ProductTasks.POSProduct
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New( _
                    ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader,  _
                    ByVal posProducts() As MiriLor.ProductTasks.POSProduct)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.posProducts = posProducts
        End Sub
    End Class
    
    ''' <summary>
    ''' Response message for the POS product update, whose single body member is a string array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdatePOSProductsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdatePOSProductsResponse
        
        ''' <summary>
        ''' UpdatePOSProducts returns this array as its result.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public UpdatePOSProductsResult() As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal UpdatePOSProductsResult() As String)
            MyBase.New
            Me.UpdatePOSProductsResult = UpdatePOSProductsResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for the pricing update. The PriceItem array is wrapped in an UpdatePricing
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdatePricing", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdatePricingRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader
        
        ''' <summary>
        ''' Each PriceItem here is serialized with its own element order, and sale dates that are
        ''' Nothing are nil-marked.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public priceItem() As MiriLor.ProductTasks.PriceItem
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New( _
                    ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader,  _
                    ByVal priceItem() As MiriLor.ProductTasks.PriceItem)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.priceItem = priceItem
        End Sub
    End Class
    
    ''' <summary>
    ''' Response message for the pricing update, carrying a string array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdatePricingResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdatePricingResponse
        
        ''' <summary>
        ''' The synchronous UpdatePricing returns this field directly.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public UpdatePricingResult() As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal UpdatePricingResult() As String)
            MyBase.New
            Me.UpdatePricingResult = UpdatePricingResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for the bin location update, using the same header and wrapped array layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateProdBinLoc", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdateProdBinLocRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader
        
        ''' <summary>
        ''' The InventoryBinLocations array goes into the body under the UpdateProdBinLoc wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public binlocs() As MiriLor.ProductTasks.InventoryBinLocations
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New( _
                    ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader,  _
                    ByVal binlocs() As MiriLor.ProductTasks.InventoryBinLocations)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.binlocs = binlocs
        End Sub
    End Class
    
    ''' <summary>
    ''' Response message for the bin location update. Its result is kept as an XmlNode instead of
    ''' being mapped to typed objects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateProdBinLocResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdateProdBinLocResponse
        
        ''' <summary>
        ''' Returned unchanged by UpdateProdBinLoc; it is Nothing when the reply has no such
        ''' element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public UpdateProdBinLocResult As System.Xml.XmlNode
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal UpdateProdBinLocResult As System.Xml.XmlNode)
            MyBase.New
            Me.UpdateProdBinLocResult = UpdateProdBinLocResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for the attribute update, wrapping the ProductAttribute array in an
    ''' UpdateProductAttributes element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateProductAttributes", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdateProductAttributesRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader
        
        ''' <summary>
        ''' The attribute pairs travel in the body in array order, with no deduplication before
        ''' sending.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public attributes() As MiriLor.ProductTasks.ProductAttribute
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New( _
                    ByVal AuthenticationHeader As MiriLor.ProductTasks.AuthenticationHeader,  _
                    ByVal attributes() As MiriLor.ProductTasks.ProductAttribute)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.attributes = attributes
        End Sub
    End Class
    
    ''' <summary>
    ''' Response message for the attribute update, whose result is raw XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateProductAttributesResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class UpdateProductAttributesResponse
        
        ''' <summary>
        ''' UpdateProductAttributes returns this node directly to its caller.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public UpdateProductAttributesResult As System.Xml.XmlNode
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the result in one step. The message formatter fills the field after using the empty
        ''' constructor instead.
        ''' </summary>
        Public Sub New(ByVal UpdateProductAttributesResult As System.Xml.XmlNode)
            MyBase.New
            Me.UpdateProductAttributesResult = UpdateProductAttributesResult
        End Sub
    End Class
End Namespace
