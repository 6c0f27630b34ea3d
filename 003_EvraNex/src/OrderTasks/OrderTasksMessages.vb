' The request and response messages that OrderTasksSoap names: wrapped SOAP messages in the
' tempuri.org namespace, one pair per operation. EvraNex calls none of the operations, so the
' messages carry only their wrapper.
Namespace OrderTasks

    <System.ServiceModel.MessageContractAttribute(WrapperName:="HelloWorld", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class HelloWorldRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="HelloWorldResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class HelloWorldResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewOrders", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class GetNewOrdersRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewOrdersResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class GetNewOrdersResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewTransactions", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class GetNewTransactionsRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewTransactionsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class GetNewTransactionsResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="SaveShipments", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class SaveShipmentsRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="SaveShipmentsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class SaveShipmentsResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmOrders", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class ConfirmOrdersRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmOrdersResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class ConfirmOrdersResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmTransactions", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class ConfirmTransactionsRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmTransactionsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class ConfirmTransactionsResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmCustomers", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class ConfirmCustomersRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmCustomersResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class ConfirmCustomersResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewCaptures", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class GetNewCapturesRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewCapturesResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class GetNewCapturesResponse
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmCaptures", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class ConfirmCapturesRequest
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmCapturesResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class ConfirmCapturesResponse
    End Class

End Namespace
