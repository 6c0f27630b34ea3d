Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace OrderTasks
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="OrderTasks.OrderTasksSoap")>  _
    Public Interface OrderTasksSoap
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/HelloWorld", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function HelloWorld(ByVal request As HelloWorldRequest) As HelloWorldResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/HelloWorld", ReplyAction:="*")>  _
        Function HelloWorldAsync(ByVal request As HelloWorldRequest) As System.Threading.Tasks.Task(Of HelloWorldResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewOrders", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetNewOrders(ByVal request As GetNewOrdersRequest) As GetNewOrdersResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewOrders", ReplyAction:="*")>  _
        Function GetNewOrdersAsync(ByVal request As GetNewOrdersRequest) As System.Threading.Tasks.Task(Of GetNewOrdersResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewTransactions", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetNewTransactions(ByVal request As GetNewTransactionsRequest) As GetNewTransactionsResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewTransactions", ReplyAction:="*")>  _
        Function GetNewTransactionsAsync(ByVal request As GetNewTransactionsRequest) As System.Threading.Tasks.Task(Of GetNewTransactionsResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SaveShipments", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SaveShipments(ByVal request As SaveShipmentsRequest) As SaveShipmentsResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SaveShipments", ReplyAction:="*")>  _
        Function SaveShipmentsAsync(ByVal request As SaveShipmentsRequest) As System.Threading.Tasks.Task(Of SaveShipmentsResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmOrders", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ConfirmOrders(ByVal request As ConfirmOrdersRequest) As ConfirmOrdersResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmOrders", ReplyAction:="*")>  _
        Function ConfirmOrdersAsync(ByVal request As ConfirmOrdersRequest) As System.Threading.Tasks.Task(Of ConfirmOrdersResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmTransactions", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ConfirmTransactions(ByVal request As ConfirmTransactionsRequest) As ConfirmTransactionsResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmTransactions", ReplyAction:="*")>  _
        Function ConfirmTransactionsAsync(ByVal request As ConfirmTransactionsRequest) As System.Threading.Tasks.Task(Of ConfirmTransactionsResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmCustomers", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ConfirmCustomers(ByVal request As ConfirmCustomersRequest) As ConfirmCustomersResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmCustomers", ReplyAction:="*")>  _
        Function ConfirmCustomersAsync(ByVal request As ConfirmCustomersRequest) As System.Threading.Tasks.Task(Of ConfirmCustomersResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmCaptures", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ConfirmCaptures(ByVal request As ConfirmCapturesRequest) As ConfirmCapturesResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmCaptures", ReplyAction:="*")>  _
        Function ConfirmCapturesAsync(ByVal request As ConfirmCapturesRequest) As System.Threading.Tasks.Task(Of ConfirmCapturesResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewCaptures", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetNewCaptures(ByVal request As GetNewCapturesRequest) As GetNewCapturesResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNewCaptures", ReplyAction:="*")>  _
        Function GetNewCapturesAsync(ByVal request As GetNewCapturesRequest) As System.Threading.Tasks.Task(Of GetNewCapturesResponse)
    End Interface
End Namespace
