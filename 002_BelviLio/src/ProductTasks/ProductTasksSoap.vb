Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace ProductTasks
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ProductTasks.ProductTasksSoap")>  _
    Public Interface ProductTasksSoap
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/HelloWorld", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function HelloWorld(ByVal request As HelloWorldRequest) As HelloWorldResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/HelloWorld", ReplyAction:="*")>  _
        Function HelloWorldAsync(ByVal request As HelloWorldRequest) As System.Threading.Tasks.Task(Of HelloWorldResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdatePOSProducts", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdatePOSProducts(ByVal request As UpdatePOSProductsRequest) As UpdatePOSProductsResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdatePOSProducts", ReplyAction:="*")>  _
        Function UpdatePOSProductsAsync(ByVal request As UpdatePOSProductsRequest) As System.Threading.Tasks.Task(Of UpdatePOSProductsResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateInventory", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateInventory(ByVal request As UpdateInventoryRequest) As UpdateInventoryResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateInventory", ReplyAction:="*")>  _
        Function UpdateInventoryAsync(ByVal request As UpdateInventoryRequest) As System.Threading.Tasks.Task(Of UpdateInventoryResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdatePricing", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdatePricing(ByVal request As UpdatePricingRequest) As UpdatePricingResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdatePricing", ReplyAction:="*")>  _
        Function UpdatePricingAsync(ByVal request As UpdatePricingRequest) As System.Threading.Tasks.Task(Of UpdatePricingResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateProdBinLoc", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateProdBinLoc(ByVal request As UpdateProdBinLocRequest) As UpdateProdBinLocResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateProdBinLoc", ReplyAction:="*")>  _
        Function UpdateProdBinLocAsync(ByVal request As UpdateProdBinLocRequest) As System.Threading.Tasks.Task(Of UpdateProdBinLocResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateInventoryByLoc", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateInventoryByLoc(ByVal request As UpdateInventoryByLocRequest) As UpdateInventoryByLocResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateInventoryByLoc", ReplyAction:="*")>  _
        Function UpdateInventoryByLocAsync(ByVal request As UpdateInventoryByLocRequest) As System.Threading.Tasks.Task(Of UpdateInventoryByLocResponse)
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateProductAttributes", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateProductAttributes(ByVal request As UpdateProductAttributesRequest) As UpdateProductAttributesResponse
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UpdateProductAttributes", ReplyAction:="*")>  _
        Function UpdateProductAttributesAsync(ByVal request As UpdateProductAttributesRequest) As System.Threading.Tasks.Task(Of UpdateProductAttributesResponse)
    End Interface
End Namespace
