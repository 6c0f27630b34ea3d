' Defines the message shapes for a SOAP operation named HelloWorld. The request has no body
' content and carries an AuthenticationHeader as a SOAP header, while the response wraps a single
' string result. AuthenticationHeader holds three credential strings, serialized as ordered XML
' elements, plus an array that collects extra XML attributes. Each of its property setters stores
' the value and then raises PropertyChanged with that property's name.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace ProductTasks
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/"),  _
     System.Serializable()>  _
    Public Class AuthenticationHeader
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private webServiceKeyField As String
        
        Private storeLoginField As String
        
        Private storePasswordField As String
        
        Private anyAttrField() As System.Xml.XmlAttribute
        
        ''' <summary>
        ''' The Order values 0, 1 and 2 fix the element sequence as WebServiceKey, StoreLogin and
        ''' StorePassword when the header is serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property WebServiceKey() As String
            Get
                Return Me.webServiceKeyField
            End Get
            Set
                Me.webServiceKeyField = value
                ' The event fires after the field is assigned, so a handler that reads the
                ' property gets the new value; no comparison with the old value is made, so
                ' assigning the same value still notifies.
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
        ''' Collects any XML attributes on the header element that match no declared member, so they
        ''' are kept when the header is read and written again.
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
            ' RaiseEvent does nothing when no handler is attached, so the setters work without
            ' subscribers.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="HelloWorld", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class HelloWorldRequest
        
        ''' <summary>
        ''' Marked as a message header, so the credentials travel in the SOAP header of the
        ''' HelloWorld wrapper rather than in its body.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Lets a caller build the request with its header in one step; the parameterless
        ''' constructor leaves the field Nothing until it is set.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="HelloWorldResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class HelloWorldResponse
        
        ''' <summary>
        ''' The only body member, read from inside the HelloWorldResponse wrapper element; Order 0
        ''' makes it the first child.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public HelloWorldResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Lets the response be built with its result string in one step.
        ''' </summary>
        Public Sub New(ByVal HelloWorldResult As String)
            MyBase.New
            Me.HelloWorldResult = HelloWorldResult
        End Sub
    End Class
End Namespace
