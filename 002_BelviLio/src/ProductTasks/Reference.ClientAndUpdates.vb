' Client-side access to a SOAP service for product tasks: sending POS products, inventory,
' inventory by location, bin locations, pricing and product attributes, plus a test call.
' PriceItem and ProductAttribute are XML-serialized data types that raise PropertyChanged whenever
' a property is assigned. ProductTasksSoapClient builds on WCF's ClientBase, which owns the
' channel, and offers each operation in four forms: a sync and an async method that take a request
' contract and forward it to the channel, and a sync and an async method that take the header and
' item array directly. Those convenience methods pack their arguments into a new request object
' and call back through the service interface. The sync convenience methods then unwrap the single
' result field; the async ones hand back the whole response. The request classes put the
' authentication header into the SOAP header and the item array into the wrapped body, and each
' response class carries one result field.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization
Imports System.ServiceModel

Namespace ProductTasks
    
    ''' <summary>
    ''' One pricing row, sent in arrays by UpdatePricing and matched to an item by
    ''' ItemIntegrationId. XmlSerializer writes its properties as child elements in the sequence set
    ''' by each Order value. Every setter stores the value first and then raises PropertyChanged, so
    ''' a handler that reads the property back sees the new value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class PriceItem
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields hold the raw values with no validation or conversion, and the getters
        ''' return them unchanged.
        ''' </summary>
        Private itemIntegrationIdField As String
        
        ''' <summary>
        ''' The three Decimal prices start at 0 and cannot be empty. XmlSerializer always writes a
        ''' non-nullable Decimal element, so a price that was never set still goes to the service as
        ''' 0.
        ''' </summary>
        Private suggestedPriceField As Decimal
        
        Private listPriceField As Decimal
        
        Private salePriceField As Decimal
        
        ''' <summary>
        ''' Nullable dates allow a sale with no start or end. The IsNullable setting on the matching
        ''' properties makes an empty value travel as a nil element instead of being left out.
        ''' </summary>
        Private saleStartField As System.Nullable(Of Date)
        
        Private saleEndField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' The six custom price slots are strings, unlike the Decimal prices above, so they are
        ''' sent exactly as given with no numeric check or formatting.
        ''' </summary>
        Private customprice1Field As String
        
        Private customprice2Field As String
        
        Private customprice3Field As String
        
        Private customprice4Field As String
        
        Private customprice5Field As String
        
        Private customprice6Field As String
        
        ''' <summary>
        ''' No ElementName is given, so the property name itself becomes the XML element name;
        ''' renaming a property or renumbering Order changes what goes over the wire. Once any
        ''' element in a type uses Order, XmlSerializer requires every serialized element in that
        ''' type to have one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ItemIntegrationId() As String
            Get
                Return Me.itemIntegrationIdField
            End Get
            Set
                Me.itemIntegrationIdField = value
                ' The event fires on every assignment, even when the new value equals the old one.
                ' The name handed to handlers comes from StringTable.ewh with a fixed key, and
                ' each property uses its own key.
                Me.RaisePropertyChanged(StringTable.ewh(-1302968771))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property SuggestedPrice() As Decimal
            Get
                Return Me.suggestedPriceField
            End Get
            Set
                ' For example, setting SuggestedPrice to 12.50 stores 12.50 and then notifies.
                ' Leaving it unset sends 0, not an empty element.
                Me.suggestedPriceField = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302968642))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ListPrice() As Decimal
            Get
                Return Me.listPriceField
            End Get
            Set
                Me.listPriceField = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302968667))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property SalePrice() As Decimal
            Get
                Return Me.salePriceField
            End Get
            Set
                ' SalePrice has no link in code to SaleStart or SaleEnd; any price and any pair of
                ' dates are stored and sent as given.
                Me.salePriceField = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302968683))
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning Nothing stores an empty Nullable. It is still serialized, as a nil element,
        ''' because IsNullable is true.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=4)>  _
        Public Property SaleStart() As System.Nullable(Of Date)
            Get
                Return Me.saleStartField
            End Get
            Set
                Me.saleStartField = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302968699))
            End Set
        End Property
        
        ''' <summary>
        ''' SaleEnd is not compared against SaleStart, so an end earlier than the start is accepted
        ''' and sent unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=5)>  _
        Public Property SaleEnd() As System.Nullable(Of Date)
            Get
                Return Me.saleEndField
            End Get
            Set
                Me.saleEndField = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302968971))
            End Set
        End Property
        
        ''' <summary>
        ''' The lower-case names go to the wire as written, because the element name is taken
        ''' straight from the property name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property customprice1() As String
            Get
                Return Me.customprice1Field
            End Get
            Set
                Me.customprice1Field = value
                ' Each of the six custom slots has its own key for the notification name. A new
                ' slot needs its own key and the next Order value, 12, to keep the sequence
                ' unique.
                Me.RaisePropertyChanged(StringTable.ewh(-1302969111))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property customprice2() As String
            Get
                Return Me.customprice2Field
            End Get
            Set
                Me.customprice2Field = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302969126))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property customprice3() As String
            Get
                Return Me.customprice3Field
            End Get
            Set
                Me.customprice3Field = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302969137))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property customprice4() As String
            Get
                Return Me.customprice4Field
            End Get
            Set
                Me.customprice4Field = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302969168))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property customprice5() As String
            Get
                Return Me.customprice5Field
            End Get
            Set
                Me.customprice5Field = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302969179))
            End Set
        End Property
        
        ''' <summary>
        ''' customprice6 carries the highest Order, 11, so it is always the last child element of a
        ''' serialized PriceItem.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property customprice6() As String
            Get
                Return Me.customprice6Field
            End Get
            Set
                Me.customprice6Field = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302969194))
            End Set
        End Property
        
        ''' <summary>
        ''' The event has no subscribers by default. In that case VB's RaiseEvent does nothing, so
        ''' setters work without any handler attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so a subclass can raise notifications under the same event. The sender is
        ''' always this instance, and the arguments carry only the property name, not the old or new
        ''' value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One name/value attribute for an item, sent in arrays by UpdateProductAttributes. It follows
    ''' the same pattern as PriceItem: ordered XML elements, with a notification raised after each
    ''' assignment. Both name and value are free strings with no check on content or duplicates.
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
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ItemIntegrationId() As String
            Get
                Return Me.itemIntegrationIdField
            End Get
            Set
                Me.itemIntegrationIdField = value
                ' The key here is the same one PriceItem's ItemIntegrationId uses, so both types
                ' report the same name for this property.
                Me.RaisePropertyChanged(StringTable.ewh(-1302968771))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property AttributeName() As String
            Get
                Return Me.attributeNameField
            End Get
            Set
                Me.attributeNameField = value
                ' AttributeName and AttributeValue use separate keys, so handlers can tell which
                ' half of the pair changed.
                Me.RaisePropertyChanged(StringTable.ewh(-1302963471))
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property AttributeValue() As String
            Get
                Return Me.attributeValueField
            End Get
            Set
                Me.attributeValueField = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302963483))
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' WCF proxy for the product tasks contract. ClientBase creates and owns the channel, and every
    ''' call in the end passes through MyBase.Channel. The class keeps no state of its own, so
    ''' lifetime, opening and closing are handled entirely by ClientBase.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ProductTasksSoapClient
        Inherits System.ServiceModel.ClientBase(Of BelviLio.ProductTasks.ProductTasksSoap)
        Implements BelviLio.ProductTasks.ProductTasksSoap
        
        ''' <summary>
        ''' Takes the endpoint for this contract from the application configuration; no address or
        ''' binding is given in code.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks a named endpoint element from configuration, which is useful when several
        ''' endpoints serve the same contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the named configuration but replaces its address with the given string. ClientBase
        ''' turns that string into an endpoint address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code from a binding and an address, with no configuration
        ''' file needed.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Implements the interface's HelloWorld under a different public name and is hidden from
        ''' normal IntelliSense. The request object, header included, passes to the channel
        ''' unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ProductTasks_ProductTasksSoap_HelloWorld(ByVal request As BelviLio.ProductTasks.HelloWorldRequest) As BelviLio.ProductTasks.HelloWorldResponse Implements BelviLio.ProductTasks.ProductTasksSoap.HelloWorld
            Return MyBase.Channel.HelloWorld(request)
        End Function
        
        ''' <summary>
        ''' Wraps the header in a new HelloWorldRequest and calls through the interface cast. That
        ''' is the only way to reach the method above, because the name HelloWorld on the class
        ''' refers to this overload. It returns just the result string from the response.
        ''' </summary>
        Public Function HelloWorld(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader) As String
            Dim inValue As BelviLio.ProductTasks.HelloWorldRequest = New BelviLio.ProductTasks.HelloWorldRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Dim retVal As BelviLio.ProductTasks.HelloWorldResponse = CType(Me,BelviLio.ProductTasks.ProductTasksSoap).HelloWorld(inValue)
            Return retVal.HelloWorldResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ProductTasks_ProductTasksSoap_HelloWorldAsync(ByVal request As BelviLio.ProductTasks.HelloWorldRequest) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.HelloWorldResponse) Implements BelviLio.ProductTasks.ProductTasksSoap.HelloWorldAsync
            Return MyBase.Channel.HelloWorldAsync(request)
        End Function
        
        ''' <summary>
        ''' Packs the request the same way as the sync form but returns the Task of the full
        ''' response, so the caller must await it and read HelloWorldResult.
        ''' </summary>
        Public Function HelloWorldAsync(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.HelloWorldResponse)
            Dim inValue As BelviLio.ProductTasks.HelloWorldRequest = New BelviLio.ProductTasks.HelloWorldRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Return CType(Me,BelviLio.ProductTasks.ProductTasksSoap).HelloWorldAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Same-name overload that takes the request contract and forwards it to the channel. The
        ''' convenience overload below reaches it only through the interface cast, which avoids
        ''' overload resolution picking the wrong method.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdatePOSProducts(ByVal request As BelviLio.ProductTasks.UpdatePOSProductsRequest) As BelviLio.ProductTasks.UpdatePOSProductsResponse Implements BelviLio.ProductTasks.ProductTasksSoap.UpdatePOSProducts
            Return MyBase.Channel.UpdatePOSProducts(request)
        End Function
        
        ''' <summary>
        ''' The array is placed into the request as given, so Nothing or an empty array reaches the
        ''' service without a local check. The string array comes from UpdatePOSProductsResult; its
        ''' meaning is defined by the service.
        ''' </summary>
        Public Function UpdatePOSProducts(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal posProducts() As BelviLio.ProductTasks.POSProduct) As String()
            Dim inValue As BelviLio.ProductTasks.UpdatePOSProductsRequest = New BelviLio.ProductTasks.UpdatePOSProductsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.posProducts = posProducts
            Dim retVal As BelviLio.ProductTasks.UpdatePOSProductsResponse = CType(Me,BelviLio.ProductTasks.ProductTasksSoap).UpdatePOSProducts(inValue)
            Return retVal.UpdatePOSProductsResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdatePOSProductsAsync(ByVal request As BelviLio.ProductTasks.UpdatePOSProductsRequest) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.UpdatePOSProductsResponse) Implements BelviLio.ProductTasks.ProductTasksSoap.UpdatePOSProductsAsync
            Return MyBase.Channel.UpdatePOSProductsAsync(request)
        End Function
        
        ''' <summary>
        ''' Async counterpart. The returned Task yields the whole UpdatePOSProductsResponse, and the
        ''' string array is in UpdatePOSProductsResult.
        ''' </summary>
        Public Function UpdatePOSProductsAsync(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal posProducts() As BelviLio.ProductTasks.POSProduct) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.UpdatePOSProductsResponse)
            Dim inValue As BelviLio.ProductTasks.UpdatePOSProductsRequest = New BelviLio.ProductTasks.UpdatePOSProductsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.posProducts = posProducts
            Return CType(Me,BelviLio.ProductTasks.ProductTasksSoap).UpdatePOSProductsAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards a prebuilt UpdateInventoryRequest, including its header field, straight to the
        ''' channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateInventory(ByVal request As BelviLio.ProductTasks.UpdateInventoryRequest) As BelviLio.ProductTasks.UpdateInventoryResponse Implements BelviLio.ProductTasks.ProductTasksSoap.UpdateInventory
            Return MyBase.Channel.UpdateInventory(request)
        End Function
        
        ''' <summary>
        ''' Flow: new request, then header, then items, then the call through the interface, then
        ''' return UpdateInventoryResult. All inventoryItems go in one message, so the array size
        ''' directly sets the message size.
        ''' </summary>
        Public Function UpdateInventory(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal inventoryItems() As BelviLio.ProductTasks.InventoryItem) As String()
            Dim inValue As BelviLio.ProductTasks.UpdateInventoryRequest = New BelviLio.ProductTasks.UpdateInventoryRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.inventoryItems = inventoryItems
            Dim retVal As BelviLio.ProductTasks.UpdateInventoryResponse = CType(Me,BelviLio.ProductTasks.ProductTasksSoap).UpdateInventory(inValue)
            Return retVal.UpdateInventoryResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateInventoryAsync(ByVal request As BelviLio.ProductTasks.UpdateInventoryRequest) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.UpdateInventoryResponse) Implements BelviLio.ProductTasks.ProductTasksSoap.UpdateInventoryAsync
            Return MyBase.Channel.UpdateInventoryAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the same request as the sync overload; the caller reads UpdateInventoryResult
        ''' from the completed Task.
        ''' </summary>
        Public Function UpdateInventoryAsync(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal inventoryItems() As BelviLio.ProductTasks.InventoryItem) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.UpdateInventoryResponse)
            Dim inValue As BelviLio.ProductTasks.UpdateInventoryRequest = New BelviLio.ProductTasks.UpdateInventoryRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.inventoryItems = inventoryItems
            Return CType(Me,BelviLio.ProductTasks.ProductTasksSoap).UpdateInventoryAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Request-contract form for pricing. Each PriceItem in the request is written with the
        ''' element sequence its Order values define.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdatePricing(ByVal request As BelviLio.ProductTasks.UpdatePricingRequest) As BelviLio.ProductTasks.UpdatePricingResponse Implements BelviLio.ProductTasks.ProductTasksSoap.UpdatePricing
            Return MyBase.Channel.UpdatePricing(request)
        End Function
        
        ''' <summary>
        ''' The PriceItem array is passed through without copying. Changing an item between building
        ''' the request and sending it changes what is sent, because only the reference is stored.
        ''' It returns the string array from UpdatePricingResult.
        ''' </summary>
        Public Function UpdatePricing(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal priceItem() As BelviLio.ProductTasks.PriceItem) As String()
            Dim inValue As BelviLio.ProductTasks.UpdatePricingRequest = New BelviLio.ProductTasks.UpdatePricingRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.priceItem = priceItem
            Dim retVal As BelviLio.ProductTasks.UpdatePricingResponse = CType(Me,BelviLio.ProductTasks.ProductTasksSoap).UpdatePricing(inValue)
            Return retVal.UpdatePricingResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdatePricingAsync(ByVal request As BelviLio.ProductTasks.UpdatePricingRequest) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.UpdatePricingResponse) Implements BelviLio.ProductTasks.ProductTasksSoap.UpdatePricingAsync
            Return MyBase.Channel.UpdatePricingAsync(request)
        End Function
        
        ''' <summary>
        ''' Async pricing call; unlike the sync overload, the result array is not unwrapped.
        ''' </summary>
        Public Function UpdatePricingAsync(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal priceItem() As BelviLio.ProductTasks.PriceItem) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.UpdatePricingResponse)
            Dim inValue As BelviLio.ProductTasks.UpdatePricingRequest = New BelviLio.ProductTasks.UpdatePricingRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.priceItem = priceItem
            Return CType(Me,BelviLio.ProductTasks.ProductTasksSoap).UpdatePricingAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Bin location operation in request-contract form. Its result is raw XML, not a typed
        ''' array.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateProdBinLoc(ByVal request As BelviLio.ProductTasks.UpdateProdBinLocRequest) As BelviLio.ProductTasks.UpdateProdBinLocResponse Implements BelviLio.ProductTasks.ProductTasksSoap.UpdateProdBinLoc
            Return MyBase.Channel.UpdateProdBinLoc(request)
        End Function
        
        ''' <summary>
        ''' Returns UpdateProdBinLocResult as an XmlNode, so the caller must walk the XML itself; no
        ''' typed deserialization happens here.
        ''' </summary>
        Public Function UpdateProdBinLoc(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal binlocs() As BelviLio.ProductTasks.InventoryBinLocations) As System.Xml.XmlNode
            Dim inValue As BelviLio.ProductTasks.UpdateProdBinLocRequest = New BelviLio.ProductTasks.UpdateProdBinLocRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.binlocs = binlocs
            Dim retVal As BelviLio.ProductTasks.UpdateProdBinLocResponse = CType(Me,BelviLio.ProductTasks.ProductTasksSoap).UpdateProdBinLoc(inValue)
            Return retVal.UpdateProdBinLocResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateProdBinLocAsync(ByVal request As BelviLio.ProductTasks.UpdateProdBinLocRequest) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.UpdateProdBinLocResponse) Implements BelviLio.ProductTasks.ProductTasksSoap.UpdateProdBinLocAsync
            Return MyBase.Channel.UpdateProdBinLocAsync(request)
        End Function
        
        ''' <summary>
        ''' The Task yields UpdateProdBinLocResponse, whose XmlNode result still needs the caller's
        ''' own parsing.
        ''' </summary>
        Public Function UpdateProdBinLocAsync(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal binlocs() As BelviLio.ProductTasks.InventoryBinLocations) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.UpdateProdBinLocResponse)
            Dim inValue As BelviLio.ProductTasks.UpdateProdBinLocRequest = New BelviLio.ProductTasks.UpdateProdBinLocRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.binlocs = binlocs
            Return CType(Me,BelviLio.ProductTasks.ProductTasksSoap).UpdateProdBinLocAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards an UpdateInventoryByLocRequest unchanged to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateInventoryByLoc(ByVal request As BelviLio.ProductTasks.UpdateInventoryByLocRequest) As BelviLio.ProductTasks.UpdateInventoryByLocResponse Implements BelviLio.ProductTasks.ProductTasksSoap.UpdateInventoryByLoc
            Return MyBase.Channel.UpdateInventoryByLoc(request)
        End Function
        
        ''' <summary>
        ''' Sends the InventoryByLocation array with the header and returns the XmlNode result;
        ''' apart from the result type, it is the same pattern as UpdateInventory.
        ''' </summary>
        Public Function UpdateInventoryByLoc(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal invlocs() As BelviLio.ProductTasks.InventoryByLocation) As System.Xml.XmlNode
            Dim inValue As BelviLio.ProductTasks.UpdateInventoryByLocRequest = New BelviLio.ProductTasks.UpdateInventoryByLocRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.invlocs = invlocs
            Dim retVal As BelviLio.ProductTasks.UpdateInventoryByLocResponse = CType(Me,BelviLio.ProductTasks.ProductTasksSoap).UpdateInventoryByLoc(inValue)
            Return retVal.UpdateInventoryByLocResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateInventoryByLocAsync(ByVal request As BelviLio.ProductTasks.UpdateInventoryByLocRequest) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.UpdateInventoryByLocResponse) Implements BelviLio.ProductTasks.ProductTasksSoap.UpdateInventoryByLocAsync
            Return MyBase.Channel.UpdateInventoryByLocAsync(request)
        End Function
        
        ''' <summary>
        ''' Async by-location update; await it and read UpdateInventoryByLocResult for the XML.
        ''' </summary>
        Public Function UpdateInventoryByLocAsync(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal invlocs() As BelviLio.ProductTasks.InventoryByLocation) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.UpdateInventoryByLocResponse)
            Dim inValue As BelviLio.ProductTasks.UpdateInventoryByLocRequest = New BelviLio.ProductTasks.UpdateInventoryByLocRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.invlocs = invlocs
            Return CType(Me,BelviLio.ProductTasks.ProductTasksSoap).UpdateInventoryByLocAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Product attribute operation in request-contract form, forwarded to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateProductAttributes(ByVal request As BelviLio.ProductTasks.UpdateProductAttributesRequest) As BelviLio.ProductTasks.UpdateProductAttributesResponse Implements BelviLio.ProductTasks.ProductTasksSoap.UpdateProductAttributes
            Return MyBase.Channel.UpdateProductAttributes(request)
        End Function
        
        ''' <summary>
        ''' Sends the ProductAttribute array, where each element is one name/value pair for an item,
        ''' and returns the XmlNode result unparsed.
        ''' </summary>
        Public Function UpdateProductAttributes(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal attributes() As BelviLio.ProductTasks.ProductAttribute) As System.Xml.XmlNode
            Dim inValue As BelviLio.ProductTasks.UpdateProductAttributesRequest = New BelviLio.ProductTasks.UpdateProductAttributesRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.attributes = attributes
            Dim retVal As BelviLio.ProductTasks.UpdateProductAttributesResponse = CType(Me,BelviLio.ProductTasks.ProductTasksSoap).UpdateProductAttributes(inValue)
            Return retVal.UpdateProductAttributesResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UpdateProductAttributesAsync(ByVal request As BelviLio.ProductTasks.UpdateProductAttributesRequest) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.UpdateProductAttributesResponse) Implements BelviLio.ProductTasks.ProductTasksSoap.UpdateProductAttributesAsync
            Return MyBase.Channel.UpdateProductAttributesAsync(request)
        End Function
        
        ''' <summary>
        ''' Last async convenience method; it mirrors the others, building the request and returning
        ''' the Task of the full response.
        ''' </summary>
        Public Function UpdateProductAttributesAsync(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal attributes() As BelviLio.ProductTasks.ProductAttribute) As System.Threading.Tasks.Task(Of BelviLio.ProductTasks.UpdateProductAttributesResponse)
            Dim inValue As BelviLio.ProductTasks.UpdateProductAttributesRequest = New BelviLio.ProductTasks.UpdateProductAttributesRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.attributes = attributes
            Return CType(Me,BelviLio.ProductTasks.ProductTasksSoap).UpdateProductAttributesAsync(inValue)
        End Function
    End Class
    
    ''' <summary>
    ''' Message contract for UpdateInventoryByLoc. Because IsWrapped is true, the body members are
    ''' nested inside one element named by WrapperName in the service namespace, which the service
    ''' matches against its operation.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventoryByLoc", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>  _
    Public Class UpdateInventoryByLocRequest
        
        ''' <summary>
        ''' Marked as a message header, so the authentication data travels in the SOAP header and
        ''' not in the wrapped body. Every request class in this namespace declares it the same way.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader
        
        ''' <summary>
        ''' The only body member, at Order 0, so the array is the first and only child of the
        ''' wrapper element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public invlocs() As BelviLio.ProductTasks.InventoryByLocation
        
        ''' <summary>
        ''' The parameterless constructor lets the client methods and WCF create an empty instance
        ''' and fill in the fields afterwards.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets both fields in one step, with the same effect as the field-by-field assignments in
        ''' the client methods.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal invlocs() As BelviLio.ProductTasks.InventoryByLocation)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.invlocs = invlocs
        End Sub
    End Class
    
    ''' <summary>
    ''' Response wrapper for the by-location update. Its single body member is read back as an
    ''' XmlNode, so no schema-based typing is applied to the result.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventoryByLocResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>  _
    Public Class UpdateInventoryByLocResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public UpdateInventoryByLocResult As System.Xml.XmlNode
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal UpdateInventoryByLocResult As System.Xml.XmlNode)
            MyBase.New
            Me.UpdateInventoryByLocResult = UpdateInventoryByLocResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Message contract for UpdateInventory: header plus InventoryItem array, wrapped in an element
    ''' of the same name.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventory", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>  _
    Public Class UpdateInventoryRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader
        
        ''' <summary>
        ''' Order 0 places the item array first inside the wrapper; the field name is also the
        ''' element name the service reads.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public inventoryItems() As BelviLio.ProductTasks.InventoryItem
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal inventoryItems() As BelviLio.ProductTasks.InventoryItem)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.inventoryItems = inventoryItems
        End Sub
    End Class
    
    ''' <summary>
    ''' Response for UpdateInventory, holding a string array that the sync client method returns
    ''' directly.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventoryResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>  _
    Public Class UpdateInventoryResponse
        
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
    ''' Message contract for UpdatePOSProducts, carrying the POSProduct array in the body and the
    ''' header outside it.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdatePOSProducts", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>  _
    Public Class UpdatePOSProductsRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader
        
        ''' <summary>
        ''' The lower-case field name is used as the body element name, so renaming it changes the
        ''' message.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public posProducts() As BelviLio.ProductTasks.POSProduct
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal posProducts() As BelviLio.ProductTasks.POSProduct)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.posProducts = posProducts
        End Sub
    End Class
    
    ''' <summary>
    ''' Response for UpdatePOSProducts; UpdatePOSProductsResult holds the strings the service sends
    ''' back.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdatePOSProductsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>  _
    Public Class UpdatePOSProductsResponse
        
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
    ''' Message contract for UpdatePricing; the body holds PriceItem objects serialized through
    ''' their ordered XML elements.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdatePricing", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>  _
    Public Class UpdatePricingRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader
        
        ''' <summary>
        ''' The field is named priceItem even though it holds an array, and that name is the element
        ''' name on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public priceItem() As BelviLio.ProductTasks.PriceItem
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal priceItem() As BelviLio.ProductTasks.PriceItem)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.priceItem = priceItem
        End Sub
    End Class
    
    ''' <summary>
    ''' Response for UpdatePricing, holding a string array returned by the sync client method.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdatePricingResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>  _
    Public Class UpdatePricingResponse
        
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
    ''' Message contract for UpdateProdBinLoc: header plus an InventoryBinLocations array as the
    ''' single body member.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateProdBinLoc", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>  _
    Public Class UpdateProdBinLocRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public binlocs() As BelviLio.ProductTasks.InventoryBinLocations
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal binlocs() As BelviLio.ProductTasks.InventoryBinLocations)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.binlocs = binlocs
        End Sub
    End Class
    
    ''' <summary>
    ''' Response for UpdateProdBinLoc. The result stays as an XmlNode, matching the client method's
    ''' return type.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateProdBinLocResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>  _
    Public Class UpdateProdBinLocResponse
        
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
    ''' Message contract for UpdateProductAttributes, sending the ProductAttribute array in the
    ''' wrapped body.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateProductAttributes", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>  _
    Public Class UpdateProductAttributesRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader
        
        ''' <summary>
        ''' Each array element serializes with ItemIntegrationId, AttributeName and AttributeValue
        ''' in that order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public attributes() As BelviLio.ProductTasks.ProductAttribute
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AuthenticationHeader As BelviLio.ProductTasks.AuthenticationHeader, ByVal attributes() As BelviLio.ProductTasks.ProductAttribute)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.attributes = attributes
        End Sub
    End Class
    
    ''' <summary>
    ''' Response for UpdateProductAttributes; the client returns its XmlNode result without
    ''' interpreting it.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateProductAttributesResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>  _
    Public Class UpdateProductAttributesResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public UpdateProductAttributesResult As System.Xml.XmlNode
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the result field directly; WCF can also fill it from the wrapped body element of
        ''' the same name.
        ''' </summary>
        Public Sub New(ByVal UpdateProductAttributesResult As System.Xml.XmlNode)
            MyBase.New
            Me.UpdateProductAttributesResult = UpdateProductAttributesResult
        End Sub
    End Class
    
End Namespace
