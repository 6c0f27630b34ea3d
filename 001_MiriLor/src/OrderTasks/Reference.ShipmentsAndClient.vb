' Describes the SOAP messages for saving shipments, the shipment data they carry, and the client
' proxy for the OrderTasks service. Each operation on OrderTasksSoapClient has two forms. The
' convenient form takes an AuthenticationHeader plus arguments and packs them into a request
' message object. It then calls the interface form through a cast on Me, which hands the message
' to the ClientBase Channel. Synchronous forms return only the result field of the response, while
' Async forms return a task of the whole response. Shipment and ShippedItem are XML-serialized
' data classes that raise PropertyChanged from every property setter so they can be data-bound.
Option Strict On
Option Explicit On

Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml.Serialization


Namespace OrderTasks
    
    ''' <summary>
    ''' Wrapped message contract: the body is a single SaveShipments wrapper element that holds the
    ''' body members, and the header member travels outside the body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SaveShipments", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SaveShipmentsRequest
        
        ''' <summary>
        ''' Marked as a message header, so credentials reach the service separately from the
        ''' shipments payload in the body.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' Order 0 places the shipments array first, and only, inside the SaveShipments wrapper
        ''' element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public shipments() As Shipment
        
        ''' <summary>
        ''' Leaves both fields Nothing; the client's SaveShipments overloads assign them after
        ''' construction.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the references as given, so the array is shared with the caller and not copied;
        ''' changes made to it before the call is sent are included.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal shipments() As Shipment)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.shipments = shipments
        End Sub
    End Class
    
    ''' <summary>
    ''' Wrapped response contract whose body holds a single SaveShipmentsResponse wrapper element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SaveShipmentsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SaveShipmentsResponse
        
        ''' <summary>
        ''' The strings returned by the service; the client's SaveShipments overload returns this
        ''' array to its caller unchanged.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public SaveShipmentsResult() As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal SaveShipmentsResult() As String)
            MyBase.New
            Me.SaveShipmentsResult = SaveShipmentsResult
        End Sub
    End Class
    
    ''' <summary>
    ''' One shipment record, serialized by XmlSerializer; the Order values 0 to 9 on the properties
    ''' fix the element sequence written and expected.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Shipment
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields; only the property setters raise PropertyChanged, so writing these fields
        ''' directly changes state without notifying bound listeners.
        ''' </summary>
        Private shipmentIDField As String
        
        Private orderIDField As String
        
        ''' <summary>
        ''' Date is a value type with no Nothing state, so an unassigned shipDate holds the Date
        ''' default rather than being absent.
        ''' </summary>
        Private shipDateField As Date
        
        Private trackingNumberField As String
        
        Private shipMethodField As String
        
        ''' <summary>
        ''' The four Decimal amounts start at 0 and are set independently; nothing here derives
        ''' totalAmount from tax, shipping and discount, so callers must keep them consistent.
        ''' </summary>
        Private taxAmountField As Decimal
        
        Private shippingAmountField As Decimal
        
        Private discountAmountField As Decimal
        
        Private totalAmountField As Decimal
        
        Private shippedItemsField() As ShippedItem
        
        ''' <summary>
        ''' Changing an Order value reorders the XML elements, which the receiving schema sequence
        ''' may then reject.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property shipmentID() As String
            Get
                Return Me.shipmentIDField
            End Get
            Set
                Me.shipmentIDField = value
                ' Raised after the store so handlers that read the property see the new value; it
                ' fires even when the assigned value equals the old one.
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
        ''' XmlArray writes one shippedItems element wrapping a child element per ShippedItem;
        ''' replacing the array raises the event, but editing an element inside it does not.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=9)>  _
        Public Property shippedItems() As ShippedItem()
            Get
                Return Me.shippedItemsField
            End Get
            Set
                Me.shippedItemsField = value
                Me.RaisePropertyChanged("shippedItems")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared to satisfy INotifyPropertyChanged; binding frameworks attach handlers here.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Passes the exact property name string, which must match the property for bound listeners
        ''' to refresh it; with no handlers attached, RaiseEvent does nothing.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One line of a shipment; a Shipment's shippedItems array holds these, serialized in Order 0
    ''' to 6.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ShippedItem
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' shipmentID and orderID are repeated on each item, and nothing here checks that they
        ''' match the parent Shipment.
        ''' </summary>
        Private shipmentIDField As String
        
        Private orderIDField As String
        
        Private integrationIDField As String
        
        Private skuField As String
        
        ''' <summary>
        ''' Short limits qty to -32768 through 32767; under Option Strict an Integer must be
        ''' converted explicitly, and CShort(40000) throws OverflowException before the value is
        ''' stored.
        ''' </summary>
        Private qtyField As Short
        
        ''' <summary>
        ''' Only the unit price is stored; a line total such as qty 3 times priceEach 4.50 giving
        ''' 13.50 is left to the caller.
        ''' </summary>
        Private priceEachField As Decimal
        
        Private itemstatusField As String
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property IntegrationID() As String
            Get
                Return Me.integrationIDField
            End Get
            Set
                Me.integrationIDField = value
                ' The notification name and the XML element name both follow the property name
                ' IntegrationID, not the lowercase field name.
                Me.RaisePropertyChanged("IntegrationID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
                Me.RaisePropertyChanged("sku")
            End Set
        End Property
        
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
        ''' Same notification pattern as Shipment, kept separately per class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' ClientBase supplies channel creation and lifetime; this class adds the contract's methods
    ''' and the convenient overloads that build request messages.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class OrderTasksSoapClient
        Inherits System.ServiceModel.ClientBase(Of OrderTasksSoap)
        Implements OrderTasksSoap
        
        ''' <summary>
        ''' Reads the endpoint from configuration; ClientBase requires exactly one endpoint for this
        ''' contract there and throws otherwise.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint element from configuration when several exist.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the configured binding but replaces the configured address with the given string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file, because binding and address come entirely from code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Interface implementation, hidden from IntelliSense; it forwards the request message
        ''' unchanged to the Channel and returns the response message.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OrderTasks_OrderTasksSoap_HelloWorld(ByVal request As HelloWorldRequest) As HelloWorldResponse Implements OrderTasksSoap.HelloWorld
            Return MyBase.Channel.HelloWorld(request)
        End Function
        
        ''' <summary>
        ''' Builds a request holding only the header, then calls through the OrderTasksSoap cast,
        ''' which reaches OrderTasks_OrderTasksSoap_HelloWorld because the interface member has that
        ''' implementation name.
        ''' </summary>
        Public Function HelloWorld(ByVal AuthenticationHeader As AuthenticationHeader) As String
            Dim inValue As HelloWorldRequest = New HelloWorldRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            ' Nothing here catches exceptions, so communication errors and service faults from the
            ' channel reach the caller unchanged.
            Dim retVal As HelloWorldResponse = CType(Me,OrderTasksSoap).HelloWorld(inValue)
            Return retVal.HelloWorldResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OrderTasks_OrderTasksSoap_HelloWorldAsync(ByVal request As HelloWorldRequest) As System.Threading.Tasks.Task(Of HelloWorldResponse) Implements OrderTasksSoap.HelloWorldAsync
            Return MyBase.Channel.HelloWorldAsync(request)
        End Function
        
        ''' <summary>
        ''' The header is set before the call starts; the caller reads HelloWorldResult from the
        ''' response once the task completes.
        ''' </summary>
        Public Function HelloWorldAsync(ByVal AuthenticationHeader As AuthenticationHeader) As System.Threading.Tasks.Task(Of HelloWorldResponse)
            Dim inValue As HelloWorldRequest = New HelloWorldRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Return CType(Me,OrderTasksSoap).HelloWorldAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OrderTasks_OrderTasksSoap_GetNewOrders(ByVal request As GetNewOrdersRequest) As GetNewOrdersResponse Implements OrderTasksSoap.GetNewOrders
            Return MyBase.Channel.GetNewOrders(request)
        End Function
        
        ''' <summary>
        ''' Same pattern as HelloWorld: the caller gets the Order array from the response rather
        ''' than the message object.
        ''' </summary>
        Public Function GetNewOrders(ByVal AuthenticationHeader As AuthenticationHeader) As Order()
            Dim inValue As GetNewOrdersRequest = New GetNewOrdersRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Dim retVal As GetNewOrdersResponse = CType(Me,OrderTasksSoap).GetNewOrders(inValue)
            Return retVal.GetNewOrdersResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OrderTasks_OrderTasksSoap_GetNewOrdersAsync(ByVal request As GetNewOrdersRequest) As System.Threading.Tasks.Task(Of GetNewOrdersResponse) Implements OrderTasksSoap.GetNewOrdersAsync
            Return MyBase.Channel.GetNewOrdersAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the whole response task; the caller unwraps GetNewOrdersResult after awaiting.
        ''' </summary>
        Public Function GetNewOrdersAsync(ByVal AuthenticationHeader As AuthenticationHeader) As System.Threading.Tasks.Task(Of GetNewOrdersResponse)
            Dim inValue As GetNewOrdersRequest = New GetNewOrdersRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Return CType(Me,OrderTasksSoap).GetNewOrdersAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OrderTasks_OrderTasksSoap_GetNewTransactions(ByVal request As GetNewTransactionsRequest) As GetNewTransactionsResponse Implements OrderTasksSoap.GetNewTransactions
            Return MyBase.Channel.GetNewTransactions(request)
        End Function
        
        ''' <summary>
        ''' Returns Order items, the same element type that GetNewOrders returns, taken from
        ''' GetNewTransactionsResult.
        ''' </summary>
        Public Function GetNewTransactions(ByVal AuthenticationHeader As AuthenticationHeader) As Order()
            Dim inValue As GetNewTransactionsRequest = New GetNewTransactionsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Dim retVal As GetNewTransactionsResponse = CType(Me,OrderTasksSoap).GetNewTransactions(inValue)
            Return retVal.GetNewTransactionsResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OrderTasks_OrderTasksSoap_GetNewTransactionsAsync(ByVal request As GetNewTransactionsRequest) As System.Threading.Tasks.Task(Of GetNewTransactionsResponse) Implements OrderTasksSoap.GetNewTransactionsAsync
            Return MyBase.Channel.GetNewTransactionsAsync(request)
        End Function
        
        ''' <summary>
        ''' The caller unwraps GetNewTransactionsResult from the completed task.
        ''' </summary>
        Public Function GetNewTransactionsAsync(ByVal AuthenticationHeader As AuthenticationHeader) As System.Threading.Tasks.Task(Of GetNewTransactionsResponse)
            Dim inValue As GetNewTransactionsRequest = New GetNewTransactionsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Return CType(Me,OrderTasksSoap).GetNewTransactionsAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Unlike the operations above, this implementation keeps the name SaveShipments; VB tells
        ''' it apart from the overload below by parameter types.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SaveShipments(ByVal request As SaveShipmentsRequest) As SaveShipmentsResponse Implements OrderTasksSoap.SaveShipments
            Return MyBase.Channel.SaveShipments(request)
        End Function
        
        ''' <summary>
        ''' Packs header and shipments into one SaveShipmentsRequest, sends it, and returns the
        ''' response's string array.
        ''' </summary>
        Public Function SaveShipments(ByVal AuthenticationHeader As AuthenticationHeader, ByVal shipments() As Shipment) As String()
            Dim inValue As SaveShipmentsRequest = New SaveShipmentsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.shipments = shipments
            Dim retVal As SaveShipmentsResponse = CType(Me,OrderTasksSoap).SaveShipments(inValue)
            Return retVal.SaveShipmentsResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SaveShipmentsAsync(ByVal request As SaveShipmentsRequest) As System.Threading.Tasks.Task(Of SaveShipmentsResponse) Implements OrderTasksSoap.SaveShipmentsAsync
            Return MyBase.Channel.SaveShipmentsAsync(request)
        End Function
        
        ''' <summary>
        ''' Both values are placed on the request before the call starts; the task yields the full
        ''' SaveShipmentsResponse.
        ''' </summary>
        Public Function SaveShipmentsAsync(ByVal AuthenticationHeader As AuthenticationHeader, ByVal shipments() As Shipment) As System.Threading.Tasks.Task(Of SaveShipmentsResponse)
            Dim inValue As SaveShipmentsRequest = New SaveShipmentsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.shipments = shipments
            Return CType(Me,OrderTasksSoap).SaveShipmentsAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Forwards the ConfirmOrdersRequest message unchanged to the Channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConfirmOrders(ByVal request As ConfirmOrdersRequest) As ConfirmOrdersResponse Implements OrderTasksSoap.ConfirmOrders
            Return MyBase.Channel.ConfirmOrders(request)
        End Function
        
        ''' <summary>
        ''' The parameter is ConfirmOrders1 because, inside a VB Function, the function's own name,
        ''' ConfirmOrders, already names the implicit return variable.
        ''' </summary>
        Public Function ConfirmOrders(ByVal AuthenticationHeader As AuthenticationHeader, ByVal ConfirmOrders1() As ConfirmOrder) As String()
            Dim inValue As ConfirmOrdersRequest = New ConfirmOrdersRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmOrders = ConfirmOrders1
            Dim retVal As ConfirmOrdersResponse = CType(Me,OrderTasksSoap).ConfirmOrders(inValue)
            Return retVal.ConfirmOrdersResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConfirmOrdersAsync(ByVal request As ConfirmOrdersRequest) As System.Threading.Tasks.Task(Of ConfirmOrdersResponse) Implements OrderTasksSoap.ConfirmOrdersAsync
            Return MyBase.Channel.ConfirmOrdersAsync(request)
        End Function
        
        ''' <summary>
        ''' Here the parameter can be named ConfirmOrders, because the enclosing function is
        ''' ConfirmOrdersAsync.
        ''' </summary>
        Public Function ConfirmOrdersAsync(ByVal AuthenticationHeader As AuthenticationHeader, ByVal ConfirmOrders() As ConfirmOrder) As System.Threading.Tasks.Task(Of ConfirmOrdersResponse)
            Dim inValue As ConfirmOrdersRequest = New ConfirmOrdersRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmOrders = ConfirmOrders
            Return CType(Me,OrderTasksSoap).ConfirmOrdersAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConfirmTransactions(ByVal request As ConfirmTransactionsRequest) As ConfirmTransactionsResponse Implements OrderTasksSoap.ConfirmTransactions
            Return MyBase.Channel.ConfirmTransactions(request)
        End Function
        
        ''' <summary>
        ''' Sends ConfirmOrder items, the same payload type as ConfirmOrders, inside a
        ''' ConfirmTransactionsRequest whose field is also named ConfirmOrders.
        ''' </summary>
        Public Function ConfirmTransactions(ByVal AuthenticationHeader As AuthenticationHeader, ByVal ConfirmOrders() As ConfirmOrder) As String()
            Dim inValue As ConfirmTransactionsRequest = New ConfirmTransactionsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmOrders = ConfirmOrders
            Dim retVal As ConfirmTransactionsResponse = CType(Me,OrderTasksSoap).ConfirmTransactions(inValue)
            Return retVal.ConfirmTransactionsResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConfirmTransactionsAsync(ByVal request As ConfirmTransactionsRequest) As System.Threading.Tasks.Task(Of ConfirmTransactionsResponse) Implements OrderTasksSoap.ConfirmTransactionsAsync
            Return MyBase.Channel.ConfirmTransactionsAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields the full ConfirmTransactionsResponse; its result array is read after
        ''' awaiting.
        ''' </summary>
        Public Function ConfirmTransactionsAsync(ByVal AuthenticationHeader As AuthenticationHeader, ByVal ConfirmOrders() As ConfirmOrder) As System.Threading.Tasks.Task(Of ConfirmTransactionsResponse)
            Dim inValue As ConfirmTransactionsRequest = New ConfirmTransactionsRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmOrders = ConfirmOrders
            Return CType(Me,OrderTasksSoap).ConfirmTransactionsAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConfirmCustomers(ByVal request As ConfirmCustomersRequest) As ConfirmCustomersResponse Implements OrderTasksSoap.ConfirmCustomers
            Return MyBase.Channel.ConfirmCustomers(request)
        End Function
        
        ''' <summary>
        ''' ConfirmCustomers1 avoids the same clash with the function name that ConfirmOrders1
        ''' avoids.
        ''' </summary>
        Public Function ConfirmCustomers(ByVal AuthenticationHeader As AuthenticationHeader, ByVal ConfirmCustomers1() As ConfirmCustomer) As String()
            Dim inValue As ConfirmCustomersRequest = New ConfirmCustomersRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmCustomers = ConfirmCustomers1
            Dim retVal As ConfirmCustomersResponse = CType(Me,OrderTasksSoap).ConfirmCustomers(inValue)
            Return retVal.ConfirmCustomersResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConfirmCustomersAsync(ByVal request As ConfirmCustomersRequest) As System.Threading.Tasks.Task(Of ConfirmCustomersResponse) Implements OrderTasksSoap.ConfirmCustomersAsync
            Return MyBase.Channel.ConfirmCustomersAsync(request)
        End Function
        
        ''' <summary>
        ''' Same packing as the synchronous form, with the customer array placed on the request.
        ''' </summary>
        Public Function ConfirmCustomersAsync(ByVal AuthenticationHeader As AuthenticationHeader, ByVal ConfirmCustomers() As ConfirmCustomer) As System.Threading.Tasks.Task(Of ConfirmCustomersResponse)
            Dim inValue As ConfirmCustomersRequest = New ConfirmCustomersRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmCustomers = ConfirmCustomers
            Return CType(Me,OrderTasksSoap).ConfirmCustomersAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConfirmCaptures(ByVal request As ConfirmCapturesRequest) As ConfirmCapturesResponse Implements OrderTasksSoap.ConfirmCaptures
            Return MyBase.Channel.ConfirmCaptures(request)
        End Function
        
        ''' <summary>
        ''' Also takes ConfirmOrder items, here carried by a ConfirmCapturesRequest.
        ''' </summary>
        Public Function ConfirmCaptures(ByVal AuthenticationHeader As AuthenticationHeader, ByVal ConfirmOrders() As ConfirmOrder) As String()
            Dim inValue As ConfirmCapturesRequest = New ConfirmCapturesRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmOrders = ConfirmOrders
            Dim retVal As ConfirmCapturesResponse = CType(Me,OrderTasksSoap).ConfirmCaptures(inValue)
            Return retVal.ConfirmCapturesResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConfirmCapturesAsync(ByVal request As ConfirmCapturesRequest) As System.Threading.Tasks.Task(Of ConfirmCapturesResponse) Implements OrderTasksSoap.ConfirmCapturesAsync
            Return MyBase.Channel.ConfirmCapturesAsync(request)
        End Function
        
        ''' <summary>
        ''' The caller reads ConfirmCapturesResult from the completed task.
        ''' </summary>
        Public Function ConfirmCapturesAsync(ByVal AuthenticationHeader As AuthenticationHeader, ByVal ConfirmOrders() As ConfirmOrder) As System.Threading.Tasks.Task(Of ConfirmCapturesResponse)
            Dim inValue As ConfirmCapturesRequest = New ConfirmCapturesRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.ConfirmOrders = ConfirmOrders
            Return CType(Me,OrderTasksSoap).ConfirmCapturesAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Interface implementation with a prefixed name, so the plain GetNewCaptures name stays
        ''' free for the convenient overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OrderTasks_OrderTasksSoap_GetNewCaptures(ByVal request As GetNewCapturesRequest) As GetNewCapturesResponse Implements OrderTasksSoap.GetNewCaptures
            Return MyBase.Channel.GetNewCaptures(request)
        End Function
        
        ''' <summary>
        ''' Returns Capture items from GetNewCapturesResult, unlike the Get operations above, which
        ''' return Order items.
        ''' </summary>
        Public Function GetNewCaptures(ByVal AuthenticationHeader As AuthenticationHeader) As Capture()
            Dim inValue As GetNewCapturesRequest = New GetNewCapturesRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Dim retVal As GetNewCapturesResponse = CType(Me,OrderTasksSoap).GetNewCaptures(inValue)
            Return retVal.GetNewCapturesResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OrderTasks_OrderTasksSoap_GetNewCapturesAsync(ByVal request As GetNewCapturesRequest) As System.Threading.Tasks.Task(Of GetNewCapturesResponse) Implements OrderTasksSoap.GetNewCapturesAsync
            Return MyBase.Channel.GetNewCapturesAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds a request holding only the header and returns the response task without
        ''' unwrapping it.
        ''' </summary>
        Public Function GetNewCapturesAsync(ByVal AuthenticationHeader As AuthenticationHeader) As System.Threading.Tasks.Task(Of GetNewCapturesResponse)
            Dim inValue As GetNewCapturesRequest = New GetNewCapturesRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            Return CType(Me,OrderTasksSoap).GetNewCapturesAsync(inValue)
        End Function
    End Class
End Namespace
