Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace OrderTasks
    
    ''' <summary>
    ''' Wrapped message: the body is a single SaveShipments element holding the shipments array, and
    ''' the credentials travel in the SOAP header. WrapperName and the namespaces must match the
    ''' service operation or the call is not recognised.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SaveShipments", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SaveShipmentsRequest
        
        ''' <summary>
        ''' The client copies in whatever header it is given and fills nothing in itself, so it must
        ''' be set before each call.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' Order:=0 puts the shipments array first and alone inside the SaveShipments wrapper. The
        ''' request keeps the array reference itself, so entries changed after assignment but before
        ''' the call are the ones sent.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public shipments() As Shipment
        
        ''' <summary>
        ''' Leaves both the header and the array as Nothing. The SaveShipments overloads in the
        ''' client build their request through this constructor and then assign each member
        ''' themselves.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores both arguments as given, with no Nothing checks. The array is shared with the
        ''' caller, not copied.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal shipments() As Shipment)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.shipments = shipments
        End Sub
    End Class
    
    ''' <summary>
    ''' The result array is read from inside the SaveShipmentsResponse wrapper. When the service
    ''' sends no result element, it is Nothing instead of an empty array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SaveShipmentsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SaveShipmentsResponse
        
        ''' <summary>
        ''' Order:=0 makes this the first and only element read from inside the wrapper. Its element
        ''' name comes from the member name SaveShipmentsResult, so renaming the member changes what
        ''' is matched in the reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public SaveShipmentsResult() As String
        
        ''' <summary>
        ''' A new instance starts with SaveShipmentsResult as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given array reference without copying or checking it.
        ''' </summary>
        Public Sub New(ByVal SaveShipmentsResult() As String)
            MyBase.New
            Me.SaveShipmentsResult = SaveShipmentsResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Every element member of this type carries an Order, and XmlSerializer then requires an Order
    ''' on each element member. A new property without one makes the serializer fail when it is
    ''' built. Reordering the values changes the element sequence the service reads.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/"),  _
     System.Serializable()>  _
    Public Class Shipment
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' In the code shown, each backing field is written only through its property setter, and
        ''' the setter is what raises PropertyChanged. Assigning a field directly inside the class
        ''' would skip the notification.
        ''' </summary>
        Private shipmentIDField As String
        
        Private orderIDField As String
        
        ''' <summary>
        ''' Stays at Date.MinValue, with Kind Unspecified, until shipDate is set.
        ''' </summary>
        Private shipDateField As Date
        
        Private trackingNumberField As String
        
        Private shipMethodField As String
        
        ''' <summary>
        ''' Decimal keeps exact base-ten values, so amounts such as 0.10 add without binary
        ''' rounding. Nothing here fixes a scale or rounds to cents.
        ''' </summary>
        Private taxAmountField As Decimal
        
        Private shippingAmountField As Decimal
        
        Private discountAmountField As Decimal
        
        Private totalAmountField As Decimal
        
        ''' <summary>
        ''' Holds the array reference handed to the setter. The shipment neither copies it nor keeps
        ''' a private list of its own.
        ''' </summary>
        Private shippedItemsField() As ShippedItem
        
        ''' <summary>
        ''' With Order:=0, shipmentID is the first element of each Shipment. Element names are taken
        ''' from the property names with their exact case, such as shipmentID and orderID.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property shipmentID() As String
            Get
                Return Me.shipmentIDField
            End Get
            Set
                Me.shipmentIDField = value
                ' The field is written before the event is raised, so a handler that reads
                ' shipmentID back sees the new value. Swapping these two lines would give handlers
                ' the old value.
                Me.RaisePropertyChanged("shipmentID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property orderID() As String
            Get
                Return Me.orderIDField
            End Get
            Set
                Me.orderIDField = value
                Me.RaisePropertyChanged("orderID")
            End Set
        End Property
        
        ''' <summary>
        ''' Date is a value type, so shipDate is always written. An unset ship date goes out as
        ''' Date.MinValue instead of being left out. Its Kind decides whether a time zone offset is
        ''' written with it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property shipDate() As Date
            Get
                Return Me.shipDateField
            End Get
            Set
                Me.shipDateField = value
                Me.RaisePropertyChanged("shipDate")
            End Set
        End Property
        
        ''' <summary>
        ''' A Nothing tracking number is left out of the XML, while an empty string is sent as an
        ''' empty element, so the two arrive differently.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property trackingNumber() As String
            Get
                Return Me.trackingNumberField
            End Get
            Set
                Me.trackingNumberField = value
                Me.RaisePropertyChanged("trackingNumber")
            End Set
        End Property
        
        ''' <summary>
        ''' Any string is accepted. No list of ship methods is checked here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property shipMethod() As String
            Get
                Return Me.shipMethodField
            End Get
            Set
                Me.shipMethodField = value
                Me.RaisePropertyChanged("shipMethod")
            End Set
        End Property
        
        ''' <summary>
        ''' The four amounts are value types and are always sent. An amount that was never set goes
        ''' out as 0, which the service cannot tell from a real zero.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property taxAmount() As Decimal
            Get
                Return Me.taxAmountField
            End Get
            Set
                Me.taxAmountField = value
                Me.RaisePropertyChanged("taxAmount")
            End Set
        End Property
        
        ''' <summary>
        ''' No amount is derived from another. Setting taxAmount to 5 and shippingAmount to 10
        ''' leaves totalAmount at whatever was last assigned, so the caller computes the total.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property shippingAmount() As Decimal
            Get
                Return Me.shippingAmountField
            End Get
            Set
                Me.shippingAmountField = value
                Me.RaisePropertyChanged("shippingAmount")
            End Set
        End Property
        
        ''' <summary>
        ''' discountAmount is stored as given with no sign rule. Whether a discount goes out as 3 or
        ''' -3 is for the caller and the service to agree on.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property discountAmount() As Decimal
            Get
                Return Me.discountAmountField
            End Get
            Set
                Me.discountAmountField = value
                Me.RaisePropertyChanged("discountAmount")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property totalAmount() As Decimal
            Get
                Return Me.totalAmountField
            End Get
            Set
                Me.totalAmountField = value
                Me.RaisePropertyChanged("totalAmount")
            End Set
        End Property
        
        ''' <summary>
        ''' Sent as a shippedItems wrapper element with one ShippedItem child per entry. If the
        ''' array is Nothing the wrapper is left out, while an empty array sends an empty wrapper,
        ''' so the two differ on the wire.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=9)>  _
        Public Property shippedItems() As ShippedItem()
            Get
                ' Returns the stored array itself. A caller that replaces an entry through it
                ' changes this shipment's items without raising PropertyChanged.
                Return Me.shippedItemsField
            End Get
            Set
                ' Only assigning a new array raises the event. Changing entries, or ShippedItem
                ' properties inside them, does not notify listeners on the Shipment.
                Me.shippedItemsField = value
                Me.RaisePropertyChanged("shippedItems")
            End Set
        End Property
        
        ''' <summary>
        ''' This instance holds the attached handlers for as long as they stay attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raised on every set, even when the value has not changed. With no handlers attached,
        ''' RaiseEvent does nothing.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The name passed in is the literal string from each setter, and listeners match it
            ' against property names. A renamed property needs its string changed too, or its
            ' notifications carry the wrong name.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One line of a shipment, sent as a ShippedItem element inside the shippedItems wrapper. As in
    ''' Shipment, every element member carries an Order, so a new property needs one as well.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/"),  _
     System.Serializable()>  _
    Public Class ShippedItem
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each item carries its own shipmentID and orderID next to those of its parent Shipment.
        ''' Nothing here keeps them equal, so the caller sets both.
        ''' </summary>
        Private shipmentIDField As String
        
        ''' <summary>
        ''' Starts as Nothing. Like shipmentIDField, it is not filled in from the parent Shipment.
        ''' </summary>
        Private orderIDField As String
        
        Private integrationIDField As String
        
        Private skuField As String
        
        ''' <summary>
        ''' Starts at 0, so an item added without setting qty is sent with a quantity of zero.
        ''' </summary>
        Private qtyField As Short
        
        ''' <summary>
        ''' No line total is stored. For qty 3 and priceEach 2.50, the line's 7.50 is left to
        ''' whoever needs it, and it is not checked against the Shipment amounts.
        ''' </summary>
        Private priceEachField As Decimal
        
        ''' <summary>
        ''' Free text, with no fixed set of values checked here. Its element name is the
        ''' all-lower-case itemstatus.
        ''' </summary>
        Private itemstatusField As String
        
        ''' <summary>
        ''' Order:=0 and Order:=1 put shipmentID and then orderID first in each item, the same as
        ''' the first two elements of Shipment.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property shipmentID() As String
            Get
                Return Me.shipmentIDField
            End Get
            Set
                Me.shipmentIDField = value
                Me.RaisePropertyChanged("shipmentID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property orderID() As String
            Get
                Return Me.orderIDField
            End Get
            Set
                Me.orderIDField = value
                Me.RaisePropertyChanged("orderID")
            End Set
        End Property
        
        ''' <summary>
        ''' The element name comes from the property name, so it is sent as IntegrationID with this
        ''' capitalisation. XML names are case sensitive, and renaming the property, even only its
        ''' case, renames the element the service must match.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property IntegrationID() As String
            Get
                Return Me.integrationIDField
            End Get
            Set
                Me.integrationIDField = value
                Me.RaisePropertyChanged("IntegrationID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property sku() As String
            Get
                ' sku is sent as given, with no trimming or change of case.
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
                Me.RaisePropertyChanged("sku")
            End Set
        End Property
        
        ''' <summary>
        ''' A Short holds -32768 to 32767. Converting a larger quantity into qty throws
        ''' OverflowException, and nothing here rejects zero or negative values.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property qty() As Short
            Get
                Return Me.qtyField
            End Get
            Set
                Me.qtyField = value
                Me.RaisePropertyChanged("qty")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property priceEach() As Decimal
            Get
                ' Sent as given, with no rounding. Decimal holds values such as 19.99 exactly.
                Return Me.priceEachField
            End Get
            Set
                Me.priceEachField = value
                Me.RaisePropertyChanged("priceEach")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property itemstatus() As String
            Get
                Return Me.itemstatusField
            End Get
            Set
                Me.itemstatusField = value
                Me.RaisePropertyChanged("itemstatus")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared separately from Shipment's event. Listeners on a Shipment hear nothing when one
        ''' of its items changes.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Works as in Shipment: raised after the field is set, and on every set, including one
            ' that repeats the same value.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
#Region "Clients"
    ''' <summary>
    ''' Each operation appears twice. An interface member takes the wrapped request message and
    ''' hands it to the channel, and a public overload builds that message from the header and
    ''' arguments and unwraps the result. After a call faults, the channel stays faulted and later
    ''' calls on the same instance throw, so a new client is needed.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class OrderTasksSoapClient
        Inherits System.ServiceModel.ClientBase(Of BelviLio.OrderTasks.OrderTasksSoap)
        Implements BelviLio.OrderTasks.OrderTasksSoap
        
        ''' <summary>
        ''' Uses the one endpoint configured for the OrderTasksSoap contract. It throws if the
        ''' configuration has none or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' endpointConfigurationName must match an endpoint name in the configuration file.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' remoteAddress replaces only the address of the named endpoint. Binding and behaviours
        ''' still come from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Works like the string form, but an EndpointAddress can also carry an identity and
        ''' address headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' Uses the given binding and address directly, so no endpoint is looked up in the
            ' configuration file.
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The Implements clause binds this to the contract's HelloWorld, so it is reached through
        ''' the OrderTasksSoap interface. Its different name keeps it apart from the public
        ''' HelloWorld below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function OrderTasks_OrderTasksSoap_HelloWorld(ByVal request As BelviLio.OrderTasks.HelloWorldRequest) As BelviLio.OrderTasks.HelloWorldResponse Implements BelviLio.OrderTasks.OrderTasksSoap.HelloWorld
            ' MyBase.Channel creates the channel on first use, and a client that has not yet been
            ' opened is opened by this first call.
            Return MyBase.Channel.HelloWorld(request)
        End Function
        
        ''' <summary>
        ''' Only the header goes into the request, because HelloWorld takes no other argument.
        ''' </summary>
        Public Function HelloWorld(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader) As String
            ' A fresh request is built on every call, so nothing from an earlier call is reused.
            Dim inValue As BelviLio.OrderTasks.HelloWorldRequest = New BelviLio.OrderTasks.HelloWorldRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            ' The cast sends the call through the interface member above, which puts the request
            ' on the channel.
            Dim retVal As BelviLio.OrderTasks.HelloWorldResponse = CType(Me,BelviLio.OrderTasks.OrderTasksSoap).HelloWorld(inValue)
            ' Returns only the string inside the response wrapper. The response object itself is
            ' dropped.
            Return retVal.HelloWorldResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function OrderTasks_OrderTasksSoap_HelloWorldAsync(ByVal request As BelviLio.OrderTasks.HelloWorldRequest) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.HelloWorldResponse) Implements BelviLio.OrderTasks.OrderTasksSoap.HelloWorldAsync
            ' The task is returned without being awaited, so the caller awaits the reply.
            Return MyBase.Channel.HelloWorldAsync(request)
        End Function
        
        ''' <summary>
        ''' The Async overloads return the whole response message, not the unwrapped result. Callers
        ''' read the Result member from the awaited value.
        ''' </summary>
        Public Function HelloWorldAsync(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.HelloWorldResponse)
            Dim inValue As BelviLio.OrderTasks.HelloWorldRequest = New BelviLio.OrderTasks.HelloWorldRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            ' The request is fully built before the task is returned, and the task is handed back
            ' unawaited.
            Return CType(Me,BelviLio.OrderTasks.OrderTasksSoap).HelloWorldAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function OrderTasks_OrderTasksSoap_GetNewOrders(ByVal request As BelviLio.OrderTasks.GetNewOrdersRequest) As BelviLio.OrderTasks.GetNewOrdersResponse Implements BelviLio.OrderTasks.OrderTasksSoap.GetNewOrders
            ' Passes the wrapped request to the channel unchanged.
            Return MyBase.Channel.GetNewOrders(request)
        End Function
        
        ''' <summary>
        ''' The request carries only the header, with no filter or paging argument, so what counts
        ''' as new is decided by the service.
        ''' </summary>
        Public Function GetNewOrders(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader) As BelviLio.OrderTasks.Order()
            Dim inValue As BelviLio.OrderTasks.GetNewOrdersRequest = New BelviLio.OrderTasks.GetNewOrdersRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Dim retVal As BelviLio.OrderTasks.GetNewOrdersResponse = CType(Me,BelviLio.OrderTasks.OrderTasksSoap).GetNewOrders(inValue)
            ' Can be Nothing when the response has no result element, so check it before
            ' iterating.
            Return retVal.GetNewOrdersResult
        End Function
        
        ''' <summary>
        ''' The contract's asynchronous form of GetNewOrders. Like the synchronous one, it is
        ''' reached through the interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function OrderTasks_OrderTasksSoap_GetNewOrdersAsync(ByVal request As BelviLio.OrderTasks.GetNewOrdersRequest) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.GetNewOrdersResponse) Implements BelviLio.OrderTasks.OrderTasksSoap.GetNewOrdersAsync
            Return MyBase.Channel.GetNewOrdersAsync(request)
        End Function
        
        ''' <summary>
        ''' After awaiting, callers read GetNewOrdersResult, which can be Nothing in the same way as
        ''' the synchronous return.
        ''' </summary>
        Public Function GetNewOrdersAsync(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.GetNewOrdersResponse)
            Dim inValue As BelviLio.OrderTasks.GetNewOrdersRequest = New BelviLio.OrderTasks.GetNewOrdersRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Return CType(Me,BelviLio.OrderTasks.OrderTasksSoap).GetNewOrdersAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function OrderTasks_OrderTasksSoap_GetNewTransactions(ByVal request As BelviLio.OrderTasks.GetNewTransactionsRequest) As BelviLio.OrderTasks.GetNewTransactionsResponse Implements BelviLio.OrderTasks.OrderTasksSoap.GetNewTransactions
            ' Same hand-off to the channel as GetNewOrders, with its own request and response
            ' types.
            Return MyBase.Channel.GetNewTransactions(request)
        End Function
        
        ''' <summary>
        ''' Transactions come back as the same Order type that GetNewOrders returns.
        ''' </summary>
        Public Function GetNewTransactions(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader) As BelviLio.OrderTasks.Order()
            Dim inValue As BelviLio.OrderTasks.GetNewTransactionsRequest = New BelviLio.OrderTasks.GetNewTransactionsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Dim retVal As BelviLio.OrderTasks.GetNewTransactionsResponse = CType(Me,BelviLio.OrderTasks.OrderTasksSoap).GetNewTransactions(inValue)
            ' Returns the array from inside the response without copying or checking it.
            Return retVal.GetNewTransactionsResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function OrderTasks_OrderTasksSoap_GetNewTransactionsAsync(ByVal request As BelviLio.OrderTasks.GetNewTransactionsRequest) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.GetNewTransactionsResponse) Implements BelviLio.OrderTasks.OrderTasksSoap.GetNewTransactionsAsync
            Return MyBase.Channel.GetNewTransactionsAsync(request)
        End Function
        
        Public Function GetNewTransactionsAsync(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.GetNewTransactionsResponse)
            Dim inValue As BelviLio.OrderTasks.GetNewTransactionsRequest = New BelviLio.OrderTasks.GetNewTransactionsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Return CType(Me,BelviLio.OrderTasks.OrderTasksSoap).GetNewTransactionsAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This interface member shares the name of the public overload below. The two are told
        ''' apart only by their parameters.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SaveShipments(ByVal request As BelviLio.OrderTasks.SaveShipmentsRequest) As BelviLio.OrderTasks.SaveShipmentsResponse Implements BelviLio.OrderTasks.OrderTasksSoap.SaveShipments
            ' Hands the prebuilt request to the channel. Callers that build their own
            ' SaveShipmentsRequest reach this through the OrderTasksSoap interface.
            Return MyBase.Channel.SaveShipments(request)
        End Function
        
        ''' <summary>
        ''' Neither argument is checked, so a Nothing header or a Nothing shipments array is placed
        ''' in the message as it is.
        ''' </summary>
        Public Function SaveShipments(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader, ByVal shipments() As BelviLio.OrderTasks.Shipment) As String()
            Dim inValue As BelviLio.OrderTasks.SaveShipmentsRequest = New BelviLio.OrderTasks.SaveShipmentsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            ' The caller's array goes into the request by reference, so the entries sent are the
            ' caller's Shipment objects as they stand when the message is written.
            inValue.shipments = shipments
            Dim retVal As BelviLio.OrderTasks.SaveShipmentsResponse = CType(Me,BelviLio.OrderTasks.OrderTasksSoap).SaveShipments(inValue)
            ' Unwraps the String array from the SaveShipmentsResponse. It is Nothing, not empty,
            ' in the case described on that type.
            Return retVal.SaveShipmentsResult
        End Function
        
        ''' <summary>
        ''' Shares its name with the public overload below and, like SaveShipments, is told apart
        ''' only by its parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SaveShipmentsAsync(ByVal request As BelviLio.OrderTasks.SaveShipmentsRequest) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.SaveShipmentsResponse) Implements BelviLio.OrderTasks.OrderTasksSoap.SaveShipmentsAsync
            Return MyBase.Channel.SaveShipmentsAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the same request as the synchronous SaveShipments, so the same array-sharing and
        ''' Nothing rules apply.
        ''' </summary>
        Public Function SaveShipmentsAsync(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader, ByVal shipments() As BelviLio.OrderTasks.Shipment) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.SaveShipmentsResponse)
            Dim inValue As BelviLio.OrderTasks.SaveShipmentsRequest = New BelviLio.OrderTasks.SaveShipmentsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.shipments = shipments
            Return CType(Me,BelviLio.OrderTasks.OrderTasksSoap).SaveShipmentsAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Interface member with the same name as the public ConfirmOrders below. Taking the
        ''' request message keeps the two overloads distinct.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ConfirmOrders(ByVal request As BelviLio.OrderTasks.ConfirmOrdersRequest) As BelviLio.OrderTasks.ConfirmOrdersResponse Implements BelviLio.OrderTasks.OrderTasksSoap.ConfirmOrders
            Return MyBase.Channel.ConfirmOrders(request)
        End Function
        
        ''' <summary>
        ''' The parameter is named ConfirmOrders1 because, inside a VB Function, the function's own
        ''' name stands for its return value, so a parameter cannot share it.
        ''' </summary>
        Public Function ConfirmOrders(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader, ByVal ConfirmOrders1() As BelviLio.OrderTasks.ConfirmOrder) As String()
            Dim inValue As BelviLio.OrderTasks.ConfirmOrdersRequest = New BelviLio.OrderTasks.ConfirmOrdersRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            ' inValue.ConfirmOrders is a member of the request. Qualifying it avoids the clash the
            ' bare name would have with this function's return value.
            inValue.ConfirmOrders = ConfirmOrders1
            Dim retVal As BelviLio.OrderTasks.ConfirmOrdersResponse = CType(Me,BelviLio.OrderTasks.OrderTasksSoap).ConfirmOrders(inValue)
            Return retVal.ConfirmOrdersResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ConfirmOrdersAsync(ByVal request As BelviLio.OrderTasks.ConfirmOrdersRequest) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.ConfirmOrdersResponse) Implements BelviLio.OrderTasks.OrderTasksSoap.ConfirmOrdersAsync
            Return MyBase.Channel.ConfirmOrdersAsync(request)
        End Function
        
        ''' <summary>
        ''' Here the parameter can be named ConfirmOrders, because this function is
        ''' ConfirmOrdersAsync and that name does not stand for its return value.
        ''' </summary>
        Public Function ConfirmOrdersAsync(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader, ByVal ConfirmOrders() As BelviLio.OrderTasks.ConfirmOrder) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.ConfirmOrdersResponse)
            Dim inValue As BelviLio.OrderTasks.ConfirmOrdersRequest = New BelviLio.OrderTasks.ConfirmOrdersRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmOrders = ConfirmOrders
            Return CType(Me,BelviLio.OrderTasks.OrderTasksSoap).ConfirmOrdersAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ConfirmTransactions(ByVal request As BelviLio.OrderTasks.ConfirmTransactionsRequest) As BelviLio.OrderTasks.ConfirmTransactionsResponse Implements BelviLio.OrderTasks.OrderTasksSoap.ConfirmTransactions
            ' Passes the wrapped request to the channel unchanged.
            Return MyBase.Channel.ConfirmTransactions(request)
        End Function
        
        ''' <summary>
        ''' ConfirmTransactions and ConfirmCaptures take the same ConfirmOrder items as
        ''' ConfirmOrders, and all three return a String array.
        ''' </summary>
        Public Function ConfirmTransactions(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader, ByVal ConfirmOrders() As BelviLio.OrderTasks.ConfirmOrder) As String()
            ' The parameter can keep the name ConfirmOrders here, because this function is
            ' ConfirmTransactions, not ConfirmOrders.
            Dim inValue As BelviLio.OrderTasks.ConfirmTransactionsRequest = New BelviLio.OrderTasks.ConfirmTransactionsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmOrders = ConfirmOrders
            Dim retVal As BelviLio.OrderTasks.ConfirmTransactionsResponse = CType(Me,BelviLio.OrderTasks.OrderTasksSoap).ConfirmTransactions(inValue)
            Return retVal.ConfirmTransactionsResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ConfirmTransactionsAsync(ByVal request As BelviLio.OrderTasks.ConfirmTransactionsRequest) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.ConfirmTransactionsResponse) Implements BelviLio.OrderTasks.OrderTasksSoap.ConfirmTransactionsAsync
            Return MyBase.Channel.ConfirmTransactionsAsync(request)
        End Function
        
        Public Function ConfirmTransactionsAsync(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader, ByVal ConfirmOrders() As BelviLio.OrderTasks.ConfirmOrder) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.ConfirmTransactionsResponse)
            Dim inValue As BelviLio.OrderTasks.ConfirmTransactionsRequest = New BelviLio.OrderTasks.ConfirmTransactionsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmOrders = ConfirmOrders
            Return CType(Me,BelviLio.OrderTasks.OrderTasksSoap).ConfirmTransactionsAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ConfirmCustomers(ByVal request As BelviLio.OrderTasks.ConfirmCustomersRequest) As BelviLio.OrderTasks.ConfirmCustomersResponse Implements BelviLio.OrderTasks.OrderTasksSoap.ConfirmCustomers
            ' Interface member that shares its name with the public ConfirmCustomers. It is told
            ' apart by taking the request message.
            Return MyBase.Channel.ConfirmCustomers(request)
        End Function
        
        ''' <summary>
        ''' Named ConfirmCustomers1 for the same reason: the function name is the return value
        ''' inside its own body.
        ''' </summary>
        Public Function ConfirmCustomers(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader, ByVal ConfirmCustomers1() As BelviLio.OrderTasks.ConfirmCustomer) As String()
            Dim inValue As BelviLio.OrderTasks.ConfirmCustomersRequest = New BelviLio.OrderTasks.ConfirmCustomersRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            ' Copies the ConfirmCustomers1 array reference into the request's ConfirmCustomers
            ' member, without copying the array.
            inValue.ConfirmCustomers = ConfirmCustomers1
            Dim retVal As BelviLio.OrderTasks.ConfirmCustomersResponse = CType(Me,BelviLio.OrderTasks.OrderTasksSoap).ConfirmCustomers(inValue)
            Return retVal.ConfirmCustomersResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ConfirmCustomersAsync(ByVal request As BelviLio.OrderTasks.ConfirmCustomersRequest) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.ConfirmCustomersResponse) Implements BelviLio.OrderTasks.OrderTasksSoap.ConfirmCustomersAsync
            Return MyBase.Channel.ConfirmCustomersAsync(request)
        End Function
        
        ''' <summary>
        ''' ConfirmCustomers is a legal parameter name here, because the function is
        ''' ConfirmCustomersAsync.
        ''' </summary>
        Public Function ConfirmCustomersAsync(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader, ByVal ConfirmCustomers() As BelviLio.OrderTasks.ConfirmCustomer) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.ConfirmCustomersResponse)
            Dim inValue As BelviLio.OrderTasks.ConfirmCustomersRequest = New BelviLio.OrderTasks.ConfirmCustomersRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmCustomers = ConfirmCustomers
            Return CType(Me,BelviLio.OrderTasks.OrderTasksSoap).ConfirmCustomersAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ConfirmCaptures(ByVal request As BelviLio.OrderTasks.ConfirmCapturesRequest) As BelviLio.OrderTasks.ConfirmCapturesResponse Implements BelviLio.OrderTasks.OrderTasksSoap.ConfirmCaptures
            Return MyBase.Channel.ConfirmCaptures(request)
        End Function
        
        ''' <summary>
        ''' Sends the same ConfirmOrder items as ConfirmOrders, but wrapped in a
        ''' ConfirmCapturesRequest, so they go to the ConfirmCaptures operation.
        ''' </summary>
        Public Function ConfirmCaptures(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader, ByVal ConfirmOrders() As BelviLio.OrderTasks.ConfirmOrder) As String()
            Dim inValue As BelviLio.OrderTasks.ConfirmCapturesRequest = New BelviLio.OrderTasks.ConfirmCapturesRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmOrders = ConfirmOrders
            Dim retVal As BelviLio.OrderTasks.ConfirmCapturesResponse = CType(Me,BelviLio.OrderTasks.OrderTasksSoap).ConfirmCaptures(inValue)
            ' Returns the result array from the response unchanged.
            Return retVal.ConfirmCapturesResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ConfirmCapturesAsync(ByVal request As BelviLio.OrderTasks.ConfirmCapturesRequest) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.ConfirmCapturesResponse) Implements BelviLio.OrderTasks.OrderTasksSoap.ConfirmCapturesAsync
            Return MyBase.Channel.ConfirmCapturesAsync(request)
        End Function
        
        Public Function ConfirmCapturesAsync(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader, ByVal ConfirmOrders() As BelviLio.OrderTasks.ConfirmOrder) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.ConfirmCapturesResponse)
            Dim inValue As BelviLio.OrderTasks.ConfirmCapturesRequest = New BelviLio.OrderTasks.ConfirmCapturesRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmOrders = ConfirmOrders
            Return CType(Me,BelviLio.OrderTasks.OrderTasksSoap).ConfirmCapturesAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function OrderTasks_OrderTasksSoap_GetNewCaptures(ByVal request As BelviLio.OrderTasks.GetNewCapturesRequest) As BelviLio.OrderTasks.GetNewCapturesResponse Implements BelviLio.OrderTasks.OrderTasksSoap.GetNewCaptures
            ' Passes the wrapped request to the channel unchanged.
            Return MyBase.Channel.GetNewCaptures(request)
        End Function
        
        ''' <summary>
        ''' Returns Capture items, a different type from the Order array that GetNewOrders and
        ''' GetNewTransactions return.
        ''' </summary>
        Public Function GetNewCaptures(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader) As BelviLio.OrderTasks.Capture()
            Dim inValue As BelviLio.OrderTasks.GetNewCapturesRequest = New BelviLio.OrderTasks.GetNewCapturesRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Dim retVal As BelviLio.OrderTasks.GetNewCapturesResponse = CType(Me,BelviLio.OrderTasks.OrderTasksSoap).GetNewCaptures(inValue)
            Return retVal.GetNewCapturesResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function OrderTasks_OrderTasksSoap_GetNewCapturesAsync(ByVal request As BelviLio.OrderTasks.GetNewCapturesRequest) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.GetNewCapturesResponse) Implements BelviLio.OrderTasks.OrderTasksSoap.GetNewCapturesAsync
            Return MyBase.Channel.GetNewCapturesAsync(request)
        End Function
        
        ''' <summary>
        ''' Only the header is set. As with the other Get methods, no argument narrows what the
        ''' service returns.
        ''' </summary>
        Public Function GetNewCapturesAsync(ByVal AuthenticationHeader As BelviLio.OrderTasks.AuthenticationHeader) As System.Threading.Tasks.Task(Of BelviLio.OrderTasks.GetNewCapturesResponse)
            Dim inValue As BelviLio.OrderTasks.GetNewCapturesRequest = New BelviLio.OrderTasks.GetNewCapturesRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Return CType(Me,BelviLio.OrderTasks.OrderTasksSoap).GetNewCapturesAsync(inValue)
        End Function
    End Class
#End Region
    
End Namespace
