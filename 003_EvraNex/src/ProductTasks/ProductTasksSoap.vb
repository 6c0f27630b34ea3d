' Declares the client-side WCF service contract for a product SOAP service, built the same way as
' the order contract. Each operation is a blocking method plus a Task-returning method that share
' one Action, with a request object as the only parameter and a response object as the result. Its
' HelloWorld operation uses the same Action string as the order contract's, which works because
' each contract is bound to its own endpoint, so the endpoint address rather than the action
' decides which service answers. The interface holds no state and requires no call order.
Option Strict On
Option Explicit On


Namespace ProductTasks
    
    ''' <summary>
    ''' Client endpoint configuration must name this ConfigurationName string, which differs from
    ''' the order contract's, so the two interfaces can be configured against different addresses.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ProductTasks.ProductTasksSoap")>  _
    Public Interface ProductTasksSoap
        
        ''' <summary>
        ''' The request and response types come from the ProductTasks namespace, distinct from the
        ''' OrderTasks types of the same name, so the two HelloWorld operations cannot share message
        ''' objects.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/HelloWorld", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function HelloWorld(ByVal request As EvraNex.ProductTasks.HelloWorldRequest) As EvraNex.ProductTasks.HelloWorldResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/HelloWorld", ReplyAction:="*")>  _
        Function HelloWorldAsync(ByVal request As EvraNex.ProductTasks.HelloWorldRequest) As System.Threading.Tasks.Task(Of EvraNex.ProductTasks.HelloWorldResponse)
        
        ''' <summary>
        ''' Each Update operation is request-reply, with XmlSerializer formatting on the blocking
        ''' form, so an update call returns only after the service replies or faults.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdatePOSProducts", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdatePOSProducts(ByVal request As EvraNex.ProductTasks.UpdatePOSProductsRequest) As EvraNex.ProductTasks.UpdatePOSProductsResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdatePOSProducts", ReplyAction:="*")>  _
        Function UpdatePOSProductsAsync(ByVal request As EvraNex.ProductTasks.UpdatePOSProductsRequest) As System.Threading.Tasks.Task(Of EvraNex.ProductTasks.UpdatePOSProductsResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateInventory", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateInventory(ByVal request As EvraNex.ProductTasks.UpdateInventoryRequest) As EvraNex.ProductTasks.UpdateInventoryResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateInventory", ReplyAction:="*")>  _
        Function UpdateInventoryAsync(ByVal request As EvraNex.ProductTasks.UpdateInventoryRequest) As System.Threading.Tasks.Task(Of EvraNex.ProductTasks.UpdateInventoryResponse)
        
        ''' <summary>
        ''' Only the blocking form carries XmlSerializerFormat; the Task form shares its Action and
        ''' is treated as the same operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdatePricing", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdatePricing(ByVal request As EvraNex.ProductTasks.UpdatePricingRequest) As EvraNex.ProductTasks.UpdatePricingResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdatePricing", ReplyAction:="*")>  _
        Function UpdatePricingAsync(ByVal request As EvraNex.ProductTasks.UpdatePricingRequest) As System.Threading.Tasks.Task(Of EvraNex.ProductTasks.UpdatePricingResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateProdBinLoc", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateProdBinLoc(ByVal request As EvraNex.ProductTasks.UpdateProdBinLocRequest) As EvraNex.ProductTasks.UpdateProdBinLocResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateProdBinLoc", ReplyAction:="*")>  _
        Function UpdateProdBinLocAsync(ByVal request As EvraNex.ProductTasks.UpdateProdBinLocRequest) As System.Threading.Tasks.Task(Of EvraNex.ProductTasks.UpdateProdBinLocResponse)
        
        ''' <summary>
        ''' UpdateInventoryByLoc has its own Action string, separate from UpdateInventory's, so the
        ''' two are independent operations with separate request and response types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateInventoryByLoc", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateInventoryByLoc(ByVal request As EvraNex.ProductTasks.UpdateInventoryByLocRequest) As EvraNex.ProductTasks.UpdateInventoryByLocResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateInventoryByLoc", ReplyAction:="*")>  _
        Function UpdateInventoryByLocAsync(ByVal request As EvraNex.ProductTasks.UpdateInventoryByLocRequest) As System.Threading.Tasks.Task(Of EvraNex.ProductTasks.UpdateInventoryByLocResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateProductAttributes", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateProductAttributes(ByVal request As EvraNex.ProductTasks.UpdateProductAttributesRequest) As EvraNex.ProductTasks.UpdateProductAttributesResponse
        
        ''' <summary>
        ''' The async form returns a Task that completes with the response; awaiting it rethrows any
        ''' communication or fault exception raised for the call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateProductAttributes", ReplyAction:="*")>  _
        Function UpdateProductAttributesAsync(ByVal request As EvraNex.ProductTasks.UpdateProductAttributesRequest) As System.Threading.Tasks.Task(Of EvraNex.ProductTasks.UpdateProductAttributesResponse)
        
    End Interface
    
End Namespace
