' The request and response messages that ProductTasksSoap names: wrapped SOAP messages in the
' tempuri.org namespace, one pair per operation. EvraNex calls none of the operations, so the
' messages carry only their wrapper.
Namespace ProductTasks

    <System.ServiceModel.MessageContractAttribute(WrapperName:="HelloWorld", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class HelloWorldRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="HelloWorldResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class HelloWorldResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdatePOSProducts", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class UpdatePOSProductsRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdatePOSProductsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class UpdatePOSProductsResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventory", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class UpdateInventoryRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventoryResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class UpdateInventoryResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdatePricing", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class UpdatePricingRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdatePricingResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class UpdatePricingResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateProdBinLoc", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class UpdateProdBinLocRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateProdBinLocResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class UpdateProdBinLocResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventoryByLoc", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class UpdateInventoryByLocRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateInventoryByLocResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class UpdateInventoryByLocResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateProductAttributes", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class UpdateProductAttributesRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateProductAttributesResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class UpdateProductAttributesResponse
    End Class

End Namespace
