' Declares the client-side WCF service contract for an order SOAP service: one interface whose
' members map to SOAP operations identified by their Action strings. Each operation appears twice,
' as a blocking method and as a Task-returning method with the same Action, so callers can pick
' either style while the message on the wire stays the same. Every method takes a single request
' object and returns a single response object, so all parameters and results travel wrapped in
' those types. The interface holds no state and imposes no call order, so any sequencing between
' fetching and confirming calls is left to the caller.
Option Strict On
Option Explicit On


Namespace OrderTasks
    
    ''' <summary>
    ''' ConfigurationName is the contract name that client endpoint entries in the application
    ''' configuration must use to bind to this interface; renaming the interface while keeping this
    ''' string leaves existing configuration working, but changing the string breaks those entries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="OrderTasks.OrderTasksSoap")>  _
    Public Interface OrderTasksSoap
        
        ''' <summary>
        ''' The Action string is the SOAP action header the service dispatches on, and a ReplyAction
        ''' of asterisk means no particular action is required on the reply. XmlSerializerFormat
        ''' with SupportFaults makes messages, including fault details, use XmlSerializer instead of
        ''' the default DataContractSerializer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/HelloWorld", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function HelloWorld(ByVal request As EvraNex.OrderTasks.HelloWorldRequest) As EvraNex.OrderTasks.HelloWorldResponse
        
        ''' <summary>
        ''' Shares its Action with HelloWorld, so WCF treats the pair as one operation and this
        ''' Task-returning form only changes how the caller waits for the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/HelloWorld", ReplyAction:="*")>  _
        Function HelloWorldAsync(ByVal request As EvraNex.OrderTasks.HelloWorldRequest) As System.Threading.Tasks.Task(Of EvraNex.OrderTasks.HelloWorldResponse)
        
        ''' <summary>
        ''' Results come back inside GetNewOrdersResponse; with XmlSerializer formatting, the
        ''' response type's XML shape must match what the service sends, because unmatched elements
        ''' are skipped and the matching members keep their default values.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewOrders", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetNewOrders(ByVal request As EvraNex.OrderTasks.GetNewOrdersRequest) As EvraNex.OrderTasks.GetNewOrdersResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewOrders", ReplyAction:="*")>  _
        Function GetNewOrdersAsync(ByVal request As EvraNex.OrderTasks.GetNewOrdersRequest) As System.Threading.Tasks.Task(Of EvraNex.OrderTasks.GetNewOrdersResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewTransactions", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetNewTransactions(ByVal request As EvraNex.OrderTasks.GetNewTransactionsRequest) As EvraNex.OrderTasks.GetNewTransactionsResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewTransactions", ReplyAction:="*")>  _
        Function GetNewTransactionsAsync(ByVal request As EvraNex.OrderTasks.GetNewTransactionsRequest) As System.Threading.Tasks.Task(Of EvraNex.OrderTasks.GetNewTransactionsResponse)
        
        ''' <summary>
        ''' Like every operation in this contract, it is request-reply rather than one-way, so the
        ''' caller blocks or awaits until the service answers or faults.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SaveShipments", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SaveShipments(ByVal request As EvraNex.OrderTasks.SaveShipmentsRequest) As EvraNex.OrderTasks.SaveShipmentsResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SaveShipments", ReplyAction:="*")>  _
        Function SaveShipmentsAsync(ByVal request As EvraNex.OrderTasks.SaveShipmentsRequest) As System.Threading.Tasks.Task(Of EvraNex.OrderTasks.SaveShipmentsResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmOrders", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ConfirmOrders(ByVal request As EvraNex.OrderTasks.ConfirmOrdersRequest) As EvraNex.OrderTasks.ConfirmOrdersResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmOrders", ReplyAction:="*")>  _
        Function ConfirmOrdersAsync(ByVal request As EvraNex.OrderTasks.ConfirmOrdersRequest) As System.Threading.Tasks.Task(Of EvraNex.OrderTasks.ConfirmOrdersResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmTransactions", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ConfirmTransactions(ByVal request As EvraNex.OrderTasks.ConfirmTransactionsRequest) As EvraNex.OrderTasks.ConfirmTransactionsResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmTransactions", ReplyAction:="*")>  _
        Function ConfirmTransactionsAsync(ByVal request As EvraNex.OrderTasks.ConfirmTransactionsRequest) As System.Threading.Tasks.Task(Of EvraNex.OrderTasks.ConfirmTransactionsResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmCustomers", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ConfirmCustomers(ByVal request As EvraNex.OrderTasks.ConfirmCustomersRequest) As EvraNex.OrderTasks.ConfirmCustomersResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmCustomers", ReplyAction:="*")>  _
        Function ConfirmCustomersAsync(ByVal request As EvraNex.OrderTasks.ConfirmCustomersRequest) As System.Threading.Tasks.Task(Of EvraNex.OrderTasks.ConfirmCustomersResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmCaptures", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ConfirmCaptures(ByVal request As EvraNex.OrderTasks.ConfirmCapturesRequest) As EvraNex.OrderTasks.ConfirmCapturesResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmCaptures", ReplyAction:="*")>  _
        Function ConfirmCapturesAsync(ByVal request As EvraNex.OrderTasks.ConfirmCapturesRequest) As System.Threading.Tasks.Task(Of EvraNex.OrderTasks.ConfirmCapturesResponse)
        
        ''' <summary>
        ''' GetNewCaptures and its async twin close the contract; any added operation should follow
        ''' the same shape, with both forms sharing one Action so the pairing stays consistent.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewCaptures", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetNewCaptures(ByVal request As EvraNex.OrderTasks.GetNewCapturesRequest) As EvraNex.OrderTasks.GetNewCapturesResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewCaptures", ReplyAction:="*")>  _
        Function GetNewCapturesAsync(ByVal request As EvraNex.OrderTasks.GetNewCapturesRequest) As System.Threading.Tasks.Task(Of EvraNex.OrderTasks.GetNewCapturesResponse)
        
    End Interface
    
End Namespace
