' Defines the WCF service contract a client uses to send product data to a remote SOAP service:
' point-of-sale products, inventory (whole and by location), pricing, bin locations and
' attributes. Each operation pairs a blocking method with a Task-returning method under one SOAP
' action, and exchanges a request wrapper for a response wrapper from MiriLor.ProductTasks. Apart
' from HelloWorld, every operation is an Update, so data flows mainly from client to service.
Option Strict On
Option Explicit On


Namespace ProductTasks
    
    ''' <summary>
    ''' Its ConfigurationName differs from the order contract's, so configuration can bind the two
    ''' contracts to separate endpoints even though both declare a HelloWorld operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ProductTasks.ProductTasksSoap")>  _
    Public Interface ProductTasksSoap
        
        ''' <summary>
        ''' The HelloWorld Action value is the same one the order contract uses, so the two are told
        ''' apart only by the endpoint address they are sent to; the wrappers come from this
        ''' namespace, not the order one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/HelloWorld", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function HelloWorld(ByVal request As MiriLor.ProductTasks.HelloWorldRequest) As MiriLor.ProductTasks.HelloWorldResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/HelloWorld", ReplyAction:="*")>  _
        Function HelloWorldAsync(ByVal request As MiriLor.ProductTasks.HelloWorldRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.HelloWorldResponse)
        
        ''' <summary>
        ''' As with every operation here, only the blocking method carries XmlSerializerFormat with
        ''' SupportFaults, while its Task twin repeats just the Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdatePOSProducts", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdatePOSProducts(ByVal request As MiriLor.ProductTasks.UpdatePOSProductsRequest) As MiriLor.ProductTasks.UpdatePOSProductsResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdatePOSProducts", ReplyAction:="*")>  _
        Function UpdatePOSProductsAsync(ByVal request As MiriLor.ProductTasks.UpdatePOSProductsRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdatePOSProductsResponse)
        
        ''' <summary>
        ''' UpdateInventory and UpdateInventoryByLoc are separate operations with separate wrappers,
        ''' so a caller must choose the one whose request shape fits its data.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateInventory", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateInventory(ByVal request As MiriLor.ProductTasks.UpdateInventoryRequest) As MiriLor.ProductTasks.UpdateInventoryResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateInventory", ReplyAction:="*")>  _
        Function UpdateInventoryAsync(ByVal request As MiriLor.ProductTasks.UpdateInventoryRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdateInventoryResponse)
        
        ''' <summary>
        ''' Pricing goes in its own request, apart from the product and inventory updates.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdatePricing", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdatePricing(ByVal request As MiriLor.ProductTasks.UpdatePricingRequest) As MiriLor.ProductTasks.UpdatePricingResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdatePricing", ReplyAction:="*")>  _
        Function UpdatePricingAsync(ByVal request As MiriLor.ProductTasks.UpdatePricingRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdatePricingResponse)
        
        ''' <summary>
        ''' ReplyAction "*" here, as elsewhere, lets the client accept the reply whatever action
        ''' header the service puts on it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateProdBinLoc", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateProdBinLoc(ByVal request As MiriLor.ProductTasks.UpdateProdBinLocRequest) As MiriLor.ProductTasks.UpdateProdBinLocResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateProdBinLoc", ReplyAction:="*")>  _
        Function UpdateProdBinLocAsync(ByVal request As MiriLor.ProductTasks.UpdateProdBinLocRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdateProdBinLocResponse)
        
        ''' <summary>
        ''' Inventory per location gets its own Action value, so the service dispatches it
        ''' separately from UpdateInventory.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateInventoryByLoc", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateInventoryByLoc(ByVal request As MiriLor.ProductTasks.UpdateInventoryByLocRequest) As MiriLor.ProductTasks.UpdateInventoryByLocResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateInventoryByLoc", ReplyAction:="*")>  _
        Function UpdateInventoryByLocAsync(ByVal request As MiriLor.ProductTasks.UpdateInventoryByLocRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdateInventoryByLocResponse)
        
        ''' <summary>
        ''' The async twin lets callers await a possibly large attribute upload without blocking the
        ''' calling thread.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateProductAttributes", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateProductAttributes(ByVal request As MiriLor.ProductTasks.UpdateProductAttributesRequest) As MiriLor.ProductTasks.UpdateProductAttributesResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateProductAttributes", ReplyAction:="*")>  _
        Function UpdateProductAttributesAsync(ByVal request As MiriLor.ProductTasks.UpdateProductAttributesRequest) As System.Threading.Tasks.Task(Of MiriLor.ProductTasks.UpdateProductAttributesResponse)
    End Interface
End Namespace
