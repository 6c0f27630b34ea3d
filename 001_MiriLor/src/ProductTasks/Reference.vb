' Defines the credential header and the HelloWorld request and response messages for the
' ProductTasks service. AuthenticationHeader carries a key, a login and a password as ordered XML
' elements, and also keeps any extra attributes. The request sends that header as a SOAP header
' with an empty body wrapper, and the response returns one string in its body.
Option Strict On
Option Explicit On

Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml.Serialization


Namespace ProductTasks
    
    ''' <summary>
    ''' Every property setter stores its value and then raises PropertyChanged with the property's
    ''' own name.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class AuthenticationHeader
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private webServiceKeyField As String
        
        Private storeLoginField As String
        
        Private storePasswordField As String
        
        ''' <summary>
        ''' Holds the XML attributes on the header element that match no other member, so they are
        ''' kept when a header is read and written out again.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property WebServiceKey() As String
            Get
                Return Me.webServiceKeyField
            End Get
            Set
                Me.webServiceKeyField = value
                Me.RaisePropertyChanged("WebServiceKey")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property StoreLogin() As String
            Get
                Return Me.storeLoginField
            End Get
            Set
                Me.storeLoginField = value
                Me.RaisePropertyChanged("StoreLogin")
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as the third element, after StoreLogin, following the Order values.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property StorePassword() As String
            Get
                Return Me.storePasswordField
            End Get
            Set
                Me.storePasswordField = value
                Me.RaisePropertyChanged("StorePassword")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAnyAttribute gathers every unmatched attribute into this array, and it is Nothing
        ''' when there are none.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
                Me.RaisePropertyChanged("AnyAttr")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Wrapped message with no body members, so the body is an empty HelloWorld wrapper and the
    ''' header carries the credentials.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="HelloWorld", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class HelloWorldRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps the caller's header instance by reference; later changes to it before sending are
        ''' included.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="HelloWorldResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class HelloWorldResponse
        
        ''' <summary>
        ''' The single body member, read out as the string result of the call.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public HelloWorldResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal HelloWorldResult As String)
            MyBase.New
            Me.HelloWorldResult = HelloWorldResult
        End Sub
    End Class
End Namespace
