Namespace OrderTasks

    ''' <summary>
    ''' Credentials sent as a SOAP header with each OrderTasks call, in the same shape as the
    ''' ProductTasks header: service key, store login and store password.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class AuthenticationHeader

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property WebServiceKey() As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property StoreLogin() As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property StorePassword() As String

        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
    End Class

    ''' <summary>
    ''' One capture returned by GetNewCaptures. The program reads none of its fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Capture
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmCaptures", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ConfirmCapturesRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public ConfirmOrders() As ConfirmOrder
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmCapturesResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ConfirmCapturesResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public ConfirmCapturesResult() As String
    End Class
End Namespace
