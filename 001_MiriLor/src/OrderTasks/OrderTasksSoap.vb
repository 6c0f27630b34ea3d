' Defines the WCF service contract a client uses to reach a remote SOAP service for order work:
' fetching new orders, transactions and captures, saving shipments, and confirming orders,
' transactions, customers and captures. Each operation takes one request wrapper and returns one
' response wrapper from MiriLor.OrderTasks. Each operation is declared twice, once as a blocking
' call and once as a Task-returning call bound to the same SOAP action. Nothing in the contract
' ties the Get and Confirm operations together, so any call order lives in the code that uses it.
Option Strict On
Option Explicit On


Namespace OrderTasks
    
    ''' <summary>
    ''' ConfigurationName is the key that client endpoint entries in configuration use to find this
    ''' contract, so renaming it without updating those entries leaves the client without a binding
    ''' or address.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="OrderTasks.OrderTasksSoap")>  _
    Public Interface OrderTasksSoap
        
        ''' <summary>
        ''' Action must equal the SOAPAction header the service dispatches on, while ReplyAction "*"
        ''' accepts a reply with any action. XmlSerializerFormat makes the wrappers and declared
        ''' faults go through XmlSerializer rather than DataContractSerializer, and SupportFaults
        ''' lets faults be described that way too.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/HelloWorld", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function HelloWorld(ByVal request As MiriLor.OrderTasks.HelloWorldRequest) As MiriLor.OrderTasks.HelloWorldResponse
        
        ''' <summary>
        ''' Sharing its Action with HelloWorld makes WCF treat the two methods as one operation, so
        ''' the caller can await instead of blocking a thread; only the blocking twin carries the
        ''' serializer attribute.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/HelloWorld", ReplyAction:="*")>  _
        Function HelloWorldAsync(ByVal request As MiriLor.OrderTasks.HelloWorldRequest) As System.Threading.Tasks.Task(Of MiriLor.OrderTasks.HelloWorldResponse)
        
        ''' <summary>
        ''' The sync/async pairing shown for HelloWorld repeats for every later operation, each pair
        ''' bound to one Action value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewOrders", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetNewOrders(ByVal request As MiriLor.OrderTasks.GetNewOrdersRequest) As MiriLor.OrderTasks.GetNewOrdersResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewOrders", ReplyAction:="*")>  _
        Function GetNewOrdersAsync(ByVal request As MiriLor.OrderTasks.GetNewOrdersRequest) As System.Threading.Tasks.Task(Of MiriLor.OrderTasks.GetNewOrdersResponse)
        
        ''' <summary>
        ''' Transactions arrive in their own response wrapper, separate from orders, so a change to
        ''' one wrapper leaves the other operation's message shape untouched.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewTransactions", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetNewTransactions(ByVal request As MiriLor.OrderTasks.GetNewTransactionsRequest) As MiriLor.OrderTasks.GetNewTransactionsResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewTransactions", ReplyAction:="*")>  _
        Function GetNewTransactionsAsync(ByVal request As MiriLor.OrderTasks.GetNewTransactionsRequest) As System.Threading.Tasks.Task(Of MiriLor.OrderTasks.GetNewTransactionsResponse)
        
        ''' <summary>
        ''' SaveShipments sends data to the service, unlike the Get operations, which only receive
        ''' it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SaveShipments", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SaveShipments(ByVal request As MiriLor.OrderTasks.SaveShipmentsRequest) As MiriLor.OrderTasks.SaveShipmentsResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SaveShipments", ReplyAction:="*")>  _
        Function SaveShipmentsAsync(ByVal request As MiriLor.OrderTasks.SaveShipmentsRequest) As System.Threading.Tasks.Task(Of MiriLor.OrderTasks.SaveShipmentsResponse)
        
        ''' <summary>
        ''' Nothing here enforces calling GetNewOrders before ConfirmOrders, and the contract itself
        ''' keeps no state between calls.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmOrders", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ConfirmOrders(ByVal request As MiriLor.OrderTasks.ConfirmOrdersRequest) As MiriLor.OrderTasks.ConfirmOrdersResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmOrders", ReplyAction:="*")>  _
        Function ConfirmOrdersAsync(ByVal request As MiriLor.OrderTasks.ConfirmOrdersRequest) As System.Threading.Tasks.Task(Of MiriLor.OrderTasks.ConfirmOrdersResponse)
        
        ''' <summary>
        ''' Transactions have their own confirmation operation, separate from order confirmation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmTransactions", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ConfirmTransactions(ByVal request As MiriLor.OrderTasks.ConfirmTransactionsRequest) As MiriLor.OrderTasks.ConfirmTransactionsResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmTransactions", ReplyAction:="*")>  _
        Function ConfirmTransactionsAsync(ByVal request As MiriLor.OrderTasks.ConfirmTransactionsRequest) As System.Threading.Tasks.Task(Of MiriLor.OrderTasks.ConfirmTransactionsResponse)
        
        ''' <summary>
        ''' ConfirmCustomers has no matching Get operation in this contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmCustomers", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ConfirmCustomers(ByVal request As MiriLor.OrderTasks.ConfirmCustomersRequest) As MiriLor.OrderTasks.ConfirmCustomersResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmCustomers", ReplyAction:="*")>  _
        Function ConfirmCustomersAsync(ByVal request As MiriLor.OrderTasks.ConfirmCustomersRequest) As System.Threading.Tasks.Task(Of MiriLor.OrderTasks.ConfirmCustomersResponse)
        
        ''' <summary>
        ''' Captures follow the same fetch-then-confirm naming as orders and transactions;
        ''' GetNewCaptures comes last in the interface, but declaration order has no effect on
        ''' dispatch.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmCaptures", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ConfirmCaptures(ByVal request As MiriLor.OrderTasks.ConfirmCapturesRequest) As MiriLor.OrderTasks.ConfirmCapturesResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmCaptures", ReplyAction:="*")>  _
        Function ConfirmCapturesAsync(ByVal request As MiriLor.OrderTasks.ConfirmCapturesRequest) As System.Threading.Tasks.Task(Of MiriLor.OrderTasks.ConfirmCapturesResponse)
        
        ''' <summary>
        ''' Changing a method's Action here without matching the service's action makes the server
        ''' reject or misroute the call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewCaptures", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetNewCaptures(ByVal request As MiriLor.OrderTasks.GetNewCapturesRequest) As MiriLor.OrderTasks.GetNewCapturesResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewCaptures", ReplyAction:="*")>  _
        Function GetNewCapturesAsync(ByVal request As MiriLor.OrderTasks.GetNewCapturesRequest) As System.Threading.Tasks.Task(Of MiriLor.OrderTasks.GetNewCapturesResponse)
    End Interface
    
End Namespace
