' Defines the data and message shapes for calls to an order-handling SOAP service. Two
' XML-serializable data classes, ConfirmOrder and Customer, keep their values in private fields
' and raise PropertyChanged on every assignment. The rest are request and response message
' contracts, one pair per operation. Every request class carries an AuthenticationHeader as a SOAP
' header, and the two confirm requests also send a ConfirmOrder array in the body. Every response
' class holds a single body member named after its operation plus "Result", read from inside the
' wrapper element that the contract's WrapperName names.
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace OrderTasks
    
    ''' <summary>
    ''' Holds three string identifiers for a confirm call and serializes them as child elements in
    ''' the service namespace. The Order values 0, 1 and 2 fix the element sequence as
    ''' transactionID, POSorderID, IntegrationID. Renumbering them, or adding a property without an
    ''' Order, changes the XML the service receives; XmlSerializer also rejects a type where only
    ''' some elements carry an Order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class ConfirmOrder
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The backing fields hold no defaults, so each identifier stays Nothing until it is
        ''' assigned or read from XML. In that case XmlSerializer omits the element, because these
        ''' properties are not marked nullable.
        ''' </summary>
        Private transactionIDField As String
        
        Private pOSorderIDField As String
        
        Private integrationIDField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property transactionID() As String
            Get
                ' Returns the stored reference unchanged. The getter does no trimming or
                ' validation, so an empty string and Nothing stay distinct.
                Return Me.transactionIDField
            End Get
            Set
                ' Stores the value before raising the event, so a handler that reads transactionID
                ' sees the new value.
                Me.transactionIDField = value
                ' The setter does not compare the new value with the old one. Assigning the same
                ' string again still raises PropertyChanged.
                Me.RaisePropertyChanged("transactionID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property POSorderID() As String
            Get
                ' The field name starts with a lowercase "p", while the public and XML name is
                ' POSorderID; only the property name reaches the wire.
                Return Me.pOSorderIDField
            End Get
            Set
                ' Any string is accepted, including Nothing and empty. The service sees whatever
                ' is stored here.
                Me.pOSorderIDField = value
                ' The literal must match the property name exactly, including case. A binding
                ' listening for "POSorderID" ignores any other spelling, and the compiler does not
                ' check this string.
                Me.RaisePropertyChanged("POSorderID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property IntegrationID() As String
            Get
                ' Read by XmlSerializer when it builds the third element of a ConfirmOrder.
                Return Me.integrationIDField
            End Get
            Set
                ' Also set by XmlSerializer on deserialization, so reading a ConfirmOrder from XML
                ' raises one PropertyChanged per element present.
                Me.integrationIDField = value
                ' The notified name uses an uppercase "I", matching the property rather than the
                ' camel-case field.
                Me.RaisePropertyChanged("IntegrationID")
            End Set
        End Property
        
        ''' <summary>
        ''' Without subscribers the delegate is Nothing. The VB RaiseEvent statement checks for
        ''' that, so setters work with no listeners attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so subclasses can raise notifications for their own members. Handlers run
        ''' synchronously on the thread that called the setter, before that setter returns.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' A new PropertyChangedEventArgs is built on every call, and the sender passed is
            ' always this instance.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request contract for the ConfirmOrders operation. With IsWrapped set, the body members are
    ''' nested inside one ConfirmOrders element in the service namespace, and the header travels
    ''' separately in the SOAP header block.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmOrders", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ConfirmOrdersRequest
        
        ''' <summary>
        ''' Sent as a SOAP header rather than in the body. If it is left Nothing, no header element
        ''' is written for it.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' Order 0 makes this the first, and only, child of the wrapper. The element name comes
        ''' from the field name, so renaming the field changes the XML.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public ConfirmOrders() As ConfirmOrder
        
        ''' <summary>
        ''' An empty request whose public fields can be assigned one by one afterwards.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores both arguments as given. The array is kept by reference, so changes the caller
        ''' makes to it after construction show up in the request.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal ConfirmOrders() As ConfirmOrder)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.ConfirmOrders = ConfirmOrders
        End Sub
    End Class
    
    ''' <summary>
    ''' Response contract for ConfirmOrders. The result array is read from inside the
    ''' ConfirmOrdersResponse wrapper element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmOrdersResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ConfirmOrdersResponse
        
        ''' <summary>
        ''' A string array whose contents are decided by the service. It is Nothing until a reply is
        ''' read into it or a value is assigned.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public ConfirmOrdersResult() As String
        
        ''' <summary>
        ''' Allows an empty response to exist before its result field is filled, as happens when a
        ''' reply is read into it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps an existing result array without copying it.
        ''' </summary>
        Public Sub New(ByVal ConfirmOrdersResult() As String)
            MyBase.New
            Me.ConfirmOrdersResult = ConfirmOrdersResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request contract for ConfirmTransactions. Its body has the same shape as
    ''' ConfirmOrdersRequest; only the wrapper element name differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmTransactions", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ConfirmTransactionsRequest
        
        ''' <summary>
        ''' Like every request here, the credentials ride in the SOAP header, not the body.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' This member is also named ConfirmOrders, so its body element is ConfirmOrders even
        ''' inside the ConfirmTransactions wrapper. Renaming it to match the operation would change
        ''' the element the service expects.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public ConfirmOrders() As ConfirmOrder
        
        ''' <summary>
        ''' Empty instance for callers or the framework to populate member by member.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps both references as passed, with the same aliasing as the ConfirmOrdersRequest
        ''' constructor.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal ConfirmOrders() As ConfirmOrder)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.ConfirmOrders = ConfirmOrders
        End Sub
    End Class
    
    ''' <summary>
    ''' Response contract for ConfirmTransactions, read from the ConfirmTransactionsResponse
    ''' wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmTransactionsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ConfirmTransactionsResponse
        
        ''' <summary>
        ''' String array result, the same element type as the ConfirmOrders reply, under its own
        ''' element name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public ConfirmTransactionsResult() As String
        
        ''' <summary>
        ''' Parameterless form, leaving ConfirmTransactionsResult as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the supplied array reference directly.
        ''' </summary>
        Public Sub New(ByVal ConfirmTransactionsResult() As String)
            MyBase.New
            Me.ConfirmTransactionsResult = ConfirmTransactionsResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Customer record of 23 strings, serialized in the fixed sequence given by Order 0 to 22. That
    ''' sequence is shopperIntegrationID, email, ten billing fields, then the same ten for shipping,
    ''' plus shipEmail last. Inserting a property means renumbering everything after it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class Customer
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each of the 23 backing fields starts as Nothing. Unset fields produce no element when
        ''' serialized.
        ''' </summary>
        Private shopperIntegrationIDField As String
        
        ''' <summary>
        ''' The customer-level email; the shipping side has its own shipEmail field, with no copying
        ''' between them.
        ''' </summary>
        Private emailField As String
        
        ''' <summary>
        ''' The billing fields run from first name to phone and mirror the shipping fields in the
        ''' same order.
        ''' </summary>
        Private billFirstNameField As String
        
        Private billLastNameField As String
        
        Private billAddress1Field As String
        
        Private billAddress2Field As String
        
        Private billCityField As String
        
        Private billStateField As String
        
        Private billZipField As String
        
        Private billCountryField As String
        
        Private billCompanyField As String
        
        Private billPhoneField As String
        
        ''' <summary>
        ''' The shipping block starts at Order 12, right after billPhone at 11.
        ''' </summary>
        Private shipFirstNameField As String
        
        Private shipLastNameField As String
        
        Private shipAddress1Field As String
        
        Private shipAddress2Field As String
        
        Private shipCityField As String
        
        Private shipStateField As String
        
        Private shipZipField As String
        
        Private shipCountryField As String
        
        Private shipCompanyField As String
        
        Private shipPhoneField As String
        
        ''' <summary>
        ''' Only the shipping side has an extra email field, which is why the shipping block has one
        ''' more member than the billing block.
        ''' </summary>
        Private shipEmailField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property shopperIntegrationID() As String
            Get
                ' A plain read of the field with no fallback; it returns Nothing if the value was
                ' never set.
                Return Me.shopperIntegrationIDField
            End Get
            Set
                ' Assigns and then notifies, the same pattern every Customer setter follows.
                Me.shopperIntegrationIDField = value
                ' Notified with the lowercase name exactly as declared. Listeners must use the
                ' same casing.
                Me.RaisePropertyChanged("shopperIntegrationID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set
                ' No format check is done on the address string; any value, including empty, is
                ' stored and sent.
                Me.emailField = value
                Me.RaisePropertyChanged("email")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property billFirstName() As String
            Get
                Return Me.billFirstNameField
            End Get
            Set
                ' The billing name fields are independent of the shipping ones, so setting one
                ' does not fill the other.
                Me.billFirstNameField = value
                Me.RaisePropertyChanged("billFirstName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property billLastName() As String
            Get
                Return Me.billLastNameField
            End Get
            Set
                Me.billLastNameField = value
                Me.RaisePropertyChanged("billLastName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property billAddress1() As String
            Get
                Return Me.billAddress1Field
            End Get
            Set
                Me.billAddress1Field = value
                Me.RaisePropertyChanged("billAddress1")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property billAddress2() As String
            Get
                Return Me.billAddress2Field
            End Get
            Set
                Me.billAddress2Field = value
                Me.RaisePropertyChanged("billAddress2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property billCity() As String
            Get
                Return Me.billCityField
            End Get
            Set
                Me.billCityField = value
                Me.RaisePropertyChanged("billCity")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property billState() As String
            Get
                Return Me.billStateField
            End Get
            Set
                Me.billStateField = value
                Me.RaisePropertyChanged("billState")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property billZip() As String
            Get
                Return Me.billZipField
            End Get
            Set
                ' Zip is held as a string, so leading zeros and non-numeric postal codes keep
                ' their exact text.
                Me.billZipField = value
                Me.RaisePropertyChanged("billZip")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property billCountry() As String
            Get
                Return Me.billCountryField
            End Get
            Set
                Me.billCountryField = value
                Me.RaisePropertyChanged("billCountry")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property billCompany() As String
            Get
                Return Me.billCompanyField
            End Get
            Set
                Me.billCompanyField = value
                Me.RaisePropertyChanged("billCompany")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property billPhone() As String
            Get
                Return Me.billPhoneField
            End Get
            Set
                Me.billPhoneField = value
                Me.RaisePropertyChanged("billPhone")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property shipFirstName() As String
            Get
                Return Me.shipFirstNameField
            End Get
            Set
                ' The shipping setters raise their own property names. Changing a billing field
                ' never notifies a shipping listener.
                Me.shipFirstNameField = value
                Me.RaisePropertyChanged("shipFirstName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property shipLastName() As String
            Get
                Return Me.shipLastNameField
            End Get
            Set
                Me.shipLastNameField = value
                Me.RaisePropertyChanged("shipLastName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property shipAddress1() As String
            Get
                Return Me.shipAddress1Field
            End Get
            Set
                Me.shipAddress1Field = value
                Me.RaisePropertyChanged("shipAddress1")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property shipAddress2() As String
            Get
                Return Me.shipAddress2Field
            End Get
            Set
                Me.shipAddress2Field = value
                Me.RaisePropertyChanged("shipAddress2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property shipCity() As String
            Get
                Return Me.shipCityField
            End Get
            Set
                Me.shipCityField = value
                Me.RaisePropertyChanged("shipCity")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property shipState() As String
            Get
                Return Me.shipStateField
            End Get
            Set
                Me.shipStateField = value
                Me.RaisePropertyChanged("shipState")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property shipZip() As String
            Get
                Return Me.shipZipField
            End Get
            Set
                ' Stored as text like billZip, with no cross-check against the billing value.
                Me.shipZipField = value
                Me.RaisePropertyChanged("shipZip")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property shipCountry() As String
            Get
                Return Me.shipCountryField
            End Get
            Set
                Me.shipCountryField = value
                Me.RaisePropertyChanged("shipCountry")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property shipCompany() As String
            Get
                Return Me.shipCompanyField
            End Get
            Set
                Me.shipCompanyField = value
                Me.RaisePropertyChanged("shipCompany")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property shipPhone() As String
            Get
                Return Me.shipPhoneField
            End Get
            Set
                Me.shipPhoneField = value
                Me.RaisePropertyChanged("shipPhone")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property shipEmail() As String
            Get
                Return Me.shipEmailField
            End Get
            Set
                ' The last element, at Order 22. A new property added after it would take Order
                ' 23.
                Me.shipEmailField = value
                Me.RaisePropertyChanged("shipEmail")
            End Set
        End Property
        
        ''' <summary>
        ''' Same event pattern as ConfirmOrder, raised by every one of the 23 setters.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raises synchronously. A handler that throws stops the setter after the field has already
        ''' been changed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The argument names only the property; handlers read the new value back from the
            ' sender.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request contract for GetNewCaptures. It has a header but no body members, so the
    ''' GetNewCaptures wrapper element is sent empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewCaptures", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetNewCapturesRequest
        
        ''' <summary>
        ''' The only data this request carries.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' Gives a request with a Nothing header; set it before sending.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Single-argument form for the usual case of supplying the credentials up front.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
        End Sub
    End Class
    
    ''' <summary>
    ''' Response contract for GetNewCaptures, read from the GetNewCapturesResponse wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewCapturesResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetNewCapturesResponse
        
        ''' <summary>
        ''' An array of Capture items, returned as received without filtering or sorting.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public GetNewCapturesResult() As Capture
        
        ''' <summary>
        ''' Empty form whose result field stays Nothing until a value is assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given Capture array by reference.
        ''' </summary>
        Public Sub New(ByVal GetNewCapturesResult() As Capture)
            MyBase.New
            Me.GetNewCapturesResult = GetNewCapturesResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request contract for GetNewOrders, with the same header-only shape as GetNewCapturesRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewOrders", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetNewOrdersRequest
        
        ''' <summary>
        ''' Written to the SOAP header, the same as in every other request contract.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' Leaves AuthenticationHeader unset.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Takes the header object and keeps that same reference.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
        End Sub
    End Class
    
    ''' <summary>
    ''' Response contract for GetNewOrders, read from the GetNewOrdersResponse wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewOrdersResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetNewOrdersResponse
        
        ''' <summary>
        ''' An array of Order items taken from the reply body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public GetNewOrdersResult() As Order
        
        ''' <summary>
        ''' Parameterless form.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps an existing Order array.
        ''' </summary>
        Public Sub New(ByVal GetNewOrdersResult() As Order)
            MyBase.New
            Me.GetNewOrdersResult = GetNewOrdersResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request contract for GetNewTransactions, another header-only request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewTransactions", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetNewTransactionsRequest
        
        ''' <summary>
        ''' The authentication header is the only member.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' Empty request.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the header from the argument.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
        End Sub
    End Class
    
    ''' <summary>
    ''' Response contract for GetNewTransactions. Its result element type is Order, the same as the
    ''' GetNewOrders reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewTransactionsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetNewTransactionsResponse
        
        ''' <summary>
        ''' Typed as Order rather than a separate transaction class, so code handling GetNewOrders
        ''' results can process these too.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public GetNewTransactionsResult() As Order
        
        ''' <summary>
        ''' Parameterless form.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the Order array reference.
        ''' </summary>
        Public Sub New(ByVal GetNewTransactionsResult() As Order)
            MyBase.New
            Me.GetNewTransactionsResult = GetNewTransactionsResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request contract for HelloWorld, which sends only the authentication header.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="HelloWorld", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class HelloWorldRequest
        
        ''' <summary>
        ''' Header member, as in every request.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' Empty request.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the header.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
        End Sub
    End Class
    
    ''' <summary>
    ''' Response contract for HelloWorld. It is the only reply here that carries a single value
    ''' rather than an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="HelloWorldResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class HelloWorldResponse
        
        ''' <summary>
        ''' A single string, not an array, unlike every other result in these contracts.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public HelloWorldResult As String
        
        ''' <summary>
        ''' Parameterless form.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the reply text as given.
        ''' </summary>
        Public Sub New(ByVal HelloWorldResult As String)
            MyBase.New
            Me.HelloWorldResult = HelloWorldResult
        End Sub
    End Class
    
End Namespace
