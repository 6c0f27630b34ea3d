Option Strict On
Option Explicit On

Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace OrderTasks

    ''' <summary>
    ''' Credentials sent as the SOAP header of every OrderTasks call: WebServiceKey, StoreLogin,
    ''' StorePassword, in that order (the ProductTasks header has the same shape).
    ''' </summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
    Public Class AuthenticationHeader
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property WebServiceKey As String
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property StoreLogin As String
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property StorePassword As String
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>
        Public Property AnyAttr As System.Xml.XmlAttribute()
    End Class

    ''' <summary>
    ''' One entry of a ConfirmCustomers batch: the web customer's email and the number the
    ''' integration gave that customer.
    ''' </summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
    Public Class ConfirmCustomer
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property email As String
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property IntegrationID As String
    End Class

    ''' <summary>
    ''' A captured payment as GetNewCaptures returns it; the program reads no field of it.
    ''' </summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
    Public Class Capture
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmCustomers", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class ConfirmCustomersRequest
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>
        Public AuthenticationHeader As AuthenticationHeader

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>
        Public ConfirmCustomers() As ConfirmCustomer
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmCustomersResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class ConfirmCustomersResponse
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>
        Public ConfirmCustomersResult() As String
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmCaptures", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class ConfirmCapturesRequest
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>
        Public AuthenticationHeader As AuthenticationHeader

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>
        Public ConfirmOrders() As ConfirmOrder
    End Class

    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmCapturesResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class ConfirmCapturesResponse
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>
        Public ConfirmCapturesResult() As String
    End Class
End Namespace
