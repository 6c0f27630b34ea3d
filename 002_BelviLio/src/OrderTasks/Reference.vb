' Declares the XML data types and SOAP message contracts for an order service under one namespace.
' The item types ConfirmCustomer, ConfirmOrder and Customer are written by XmlSerializer as child
' elements in a fixed order. Each request class places an AuthenticationHeader in the SOAP header
' and, where it has a payload, an array of items in the body, inside a wrapper element named after
' the operation. Each response class receives a single result field from inside its wrapper. The
' Get and HelloWorld requests carry only the header, while the three confirm requests send
' ConfirmCustomer or ConfirmOrder arrays and receive string arrays back. The item types raise
' PropertyChanged on every assignment, so any subscriber hears about each change.
Namespace OrderTasks

    ''' <summary>
    ''' These attributes make the debugger step over the members and put the type in the same XML
    ''' namespace the message contracts use, so its elements are named the way the service reads
    ''' them. ConfirmCustomer identifies one customer by email and IntegrationID, written as
    ''' elements in that order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ConfirmCustomer
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing store for email. The field is private, so XmlSerializer reads and writes it only
        ''' through the public property, and the setter's change notification fires during
        ''' deserialization too.
        ''' </summary>
        Private emailField As String

        ''' <summary>
        ''' Backing store for IntegrationID. While it holds Nothing, XmlSerializer leaves the
        ''' element out of the XML instead of sending an empty one.
        ''' </summary>
        Private integrationIDField As String

        ''' <summary>
        ''' Order:=0 places email first inside ConfirmCustomer. Once any member carries an Order,
        ''' XmlSerializer requires every serialized member to carry one, so a new property here
        ''' needs Order:=2.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set
                ' The value is stored before the event is raised, so a handler that reads the
                ' property sees the new value. The event fires even when the new value equals the
                ' old one.
                Me.emailField = value
                ' This literal must match the property name exactly. A rename that misses it
                ' leaves listeners filtering on the old name.
                Me.RaisePropertyChanged("email")
            End Set
        End Property

        ''' <summary>
        ''' The element name comes from the property name, so the casing is part of the wire format:
        ''' lowercase "email" but capitalised "IntegrationID".
        ''' </summary>
        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property IntegrationID() As String
            Get
                Return Me.integrationIDField
            End Get
            Set
                Me.integrationIDField = value
                ' Like every setter in these item types, it raises the event after the assignment.
                ' There is no equality check, so assigning the same value twice notifies twice.
                Me.RaisePropertyChanged("IntegrationID")
            End Set
        End Property

        ''' <summary>
        ''' This event satisfies INotifyPropertyChanged. Handlers run synchronously on whichever
        ''' thread assigns the property.
        ''' </summary>
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so a derived type can raise notifications for its own properties through the
        ''' same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' In Visual Basic, RaiseEvent with no subscribed handlers does nothing, so setters
            ' cost little when nobody listens.
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Wrapped message contract: WCF writes the body members inside a ConfirmCustomers element. The
    ''' wrapper name and namespace must match the operation on the service side for the message to
    ''' be recognised.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmCustomers", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ConfirmCustomersRequest

        ''' <summary>
        ''' MessageHeaderAttribute sends this object in the SOAP header rather than the body. Every
        ''' request class in this namespace carries the same header field.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader

        ''' <summary>
        ''' Each ConfirmCustomer in the array becomes a child element inside the wrapper, and
        ''' Order:=0 fixes the array's position among body members.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public ConfirmCustomers() As ConfirmCustomer

        ''' <summary>
        ''' Leaves both fields Nothing. The caller fills AuthenticationHeader and ConfirmCustomers
        ''' before the request is sent.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Convenience constructor that sets the header and body together.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal ConfirmCustomers() As ConfirmCustomer)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            ' Arrays are reference types, so this stores the caller's array, not a copy. Changes
            ' the caller makes to it before the send show up in the outgoing message.
            Me.ConfirmCustomers = ConfirmCustomers
        End Sub
    End Class

    ''' <summary>
    ''' WCF reads the ConfirmCustomersResponse wrapper element from the reply and fills the single
    ''' body member below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmCustomersResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ConfirmCustomersResponse

        ''' <summary>
        ''' Strings returned by the confirm call. Nothing in this class ties them by index or count
        ''' to the ConfirmCustomer items that were sent.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public ConfirmCustomersResult() As String

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Lets the result array be set in one step. As with the request, the array reference is
        ''' stored as is.
        ''' </summary>
        Public Sub New(ByVal ConfirmCustomersResult() As String)
            MyBase.New
            Me.ConfirmCustomersResult = ConfirmCustomersResult
        End Sub
    End Class

    ''' <summary>
    ''' ConfirmOrder carries three identifiers, transactionID, POSorderID and IntegrationID, in
    ''' element order 0 to 2. Both ConfirmOrdersRequest and ConfirmTransactionsRequest send arrays
    ''' of it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ConfirmOrder
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing store for transactionID, written first inside the ConfirmOrder element.
        ''' </summary>
        Private transactionIDField As String

        ''' <summary>
        ''' The field name starts with a lowercase p while the property and element are POSorderID.
        ''' Only the property name reaches the XML.
        ''' </summary>
        Private pOSorderIDField As String

        ''' <summary>
        ''' Backing store for IntegrationID. The element is omitted when the value is Nothing, as
        ''' with the other string fields.
        ''' </summary>
        Private integrationIDField As String

        ''' <summary>
        ''' Order:=0. The three Order values 0, 1 and 2 fix the element sequence, so a new member
        ''' needs Order:=3.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property transactionID() As String
            Get
                Return Me.transactionIDField
            End Get
            Set
                Me.transactionIDField = value
                Me.RaisePropertyChanged("transactionID")
            End Set
        End Property

        ''' <summary>
        ''' The mixed casing of POSorderID is the exact element name on the wire and must stay as
        ''' written.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property POSorderID() As String
            Get
                Return Me.pOSorderIDField
            End Get
            Set
                Me.pOSorderIDField = value
                ' The notification name matches the property, POSorderID, not the field name.
                Me.RaisePropertyChanged("POSorderID")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property IntegrationID() As String
            Get
                Return Me.integrationIDField
            End Get
            Set
                Me.integrationIDField = value
                Me.RaisePropertyChanged("IntegrationID")
            End Set
        End Property

        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Wrapped contract for the ConfirmOrders operation. Its body holds one ConfirmOrder array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmOrders", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ConfirmOrdersRequest

        ''' <summary>
        ''' SOAP header member, identical in shape to the other requests' header.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader

        ''' <summary>
        ''' Serialized as the ConfirmOrders element inside the wrapper, one child per ConfirmOrder.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public ConfirmOrders() As ConfirmOrder

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Both arguments are stored by reference, with no null check on either.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal ConfirmOrders() As ConfirmOrder)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.ConfirmOrders = ConfirmOrders
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmOrdersResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ConfirmOrdersResponse

        ''' <summary>
        ''' String results of ConfirmOrders. This class defines no mapping between these and the
        ''' sent orders.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public ConfirmOrdersResult() As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal ConfirmOrdersResult() As String)
            MyBase.New
            Me.ConfirmOrdersResult = ConfirmOrdersResult
        End Sub
    End Class

    ''' <summary>
    ''' Wrapped contract for ConfirmTransactions. Its body member has the same name and type as in
    ''' ConfirmOrdersRequest, so on the wire the two requests differ only in the wrapper element's
    ''' name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmTransactions", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ConfirmTransactionsRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader

        ''' <summary>
        ''' Uses the ConfirmOrder type and the ConfirmOrders element name, even inside the
        ''' ConfirmTransactions wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public ConfirmOrders() As ConfirmOrder

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Same shape as the ConfirmOrdersRequest constructor: it stores the header and the array
        ''' reference unchanged.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal ConfirmOrders() As ConfirmOrder)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.ConfirmOrders = ConfirmOrders
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConfirmTransactionsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ConfirmTransactionsResponse

        ''' <summary>
        ''' String array read from inside the ConfirmTransactionsResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public ConfirmTransactionsResult() As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal ConfirmTransactionsResult() As String)
            MyBase.New
            Me.ConfirmTransactionsResult = ConfirmTransactionsResult
        End Sub
    End Class

    ''' <summary>
    ''' Customer holds 23 string properties, one element each at Order 0 to 22. First come
    ''' shopperIntegrationID and email, then a billing block, then a shipping block.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Customer
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing store for shopperIntegrationID, the first element of a Customer.
        ''' </summary>
        Private shopperIntegrationIDField As String

        Private emailField As String

        ''' <summary>
        ''' The bill fields run from billFirstNameField to billPhoneField and serialize at Order 2
        ''' to 11.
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
        ''' The ship fields mirror the bill fields at Order 12 to 21.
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
        ''' Backing store for shipEmail, the only ship field without a bill counterpart. It
        ''' serializes last, at Order 22.
        ''' </summary>
        Private shipEmailField As String

        ''' <summary>
        ''' Order:=0 makes shopperIntegrationID the first child element. Reordering any Order value
        ''' changes the XML the service receives.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property shopperIntegrationID() As String
            Get
                Return Me.shopperIntegrationIDField
            End Get
            Set
                Me.shopperIntegrationIDField = value
                Me.RaisePropertyChanged("shopperIntegrationID")
            End Set
        End Property

        ''' <summary>
        ''' Order:=1: the top-level email, distinct from shipEmail at Order 22.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
                Me.RaisePropertyChanged("email")
            End Set
        End Property

        ''' <summary>
        ''' Start of the billing block. Its ten properties take consecutive Order values 2 to 11,
        ''' with no gaps.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property billFirstName() As String
            Get
                Return Me.billFirstNameField
            End Get
            Set
                Me.billFirstNameField = value
                Me.RaisePropertyChanged("billFirstName")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property billLastName() As String
            Get
                Return Me.billLastNameField
            End Get
            Set
                Me.billLastNameField = value
                Me.RaisePropertyChanged("billLastName")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property billAddress1() As String
            Get
                Return Me.billAddress1Field
            End Get
            Set
                Me.billAddress1Field = value
                Me.RaisePropertyChanged("billAddress1")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property billAddress2() As String
            Get
                Return Me.billAddress2Field
            End Get
            Set
                Me.billAddress2Field = value
                Me.RaisePropertyChanged("billAddress2")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property billCity() As String
            Get
                Return Me.billCityField
            End Get
            Set
                Me.billCityField = value
                Me.RaisePropertyChanged("billCity")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property billState() As String
            Get
                Return Me.billStateField
            End Get
            Set
                Me.billStateField = value
                Me.RaisePropertyChanged("billState")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property billZip() As String
            Get
                Return Me.billZipField
            End Get
            Set
                Me.billZipField = value
                Me.RaisePropertyChanged("billZip")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property billCountry() As String
            Get
                Return Me.billCountryField
            End Get
            Set
                Me.billCountryField = value
                Me.RaisePropertyChanged("billCountry")
            End Set
        End Property

        ''' <summary>
        ''' billCompany sits at Order 10, after billCountry. The element order does not follow the
        ''' field declarations alone, so the Order values decide it.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property billCompany() As String
            Get
                Return Me.billCompanyField
            End Get
            Set
                Me.billCompanyField = value
                Me.RaisePropertyChanged("billCompany")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property billPhone() As String
            Get
                Return Me.billPhoneField
            End Get
            Set
                Me.billPhoneField = value
                Me.RaisePropertyChanged("billPhone")
            End Set
        End Property

        ''' <summary>
        ''' Start of the shipping block at Order 12. It repeats the billing layout with the ship
        ''' prefix.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property shipFirstName() As String
            Get
                Return Me.shipFirstNameField
            End Get
            Set
                Me.shipFirstNameField = value
                Me.RaisePropertyChanged("shipFirstName")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property shipLastName() As String
            Get
                Return Me.shipLastNameField
            End Get
            Set
                Me.shipLastNameField = value
                Me.RaisePropertyChanged("shipLastName")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property shipAddress1() As String
            Get
                Return Me.shipAddress1Field
            End Get
            Set
                Me.shipAddress1Field = value
                Me.RaisePropertyChanged("shipAddress1")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property shipAddress2() As String
            Get
                Return Me.shipAddress2Field
            End Get
            Set
                Me.shipAddress2Field = value
                Me.RaisePropertyChanged("shipAddress2")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property shipCity() As String
            Get
                Return Me.shipCityField
            End Get
            Set
                Me.shipCityField = value
                Me.RaisePropertyChanged("shipCity")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property shipState() As String
            Get
                Return Me.shipStateField
            End Get
            Set
                Me.shipStateField = value
                Me.RaisePropertyChanged("shipState")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property shipZip() As String
            Get
                Return Me.shipZipField
            End Get
            Set
                Me.shipZipField = value
                Me.RaisePropertyChanged("shipZip")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property shipCountry() As String
            Get
                Return Me.shipCountryField
            End Get
            Set
                Me.shipCountryField = value
                Me.RaisePropertyChanged("shipCountry")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property shipCompany() As String
            Get
                Return Me.shipCompanyField
            End Get
            Set
                Me.shipCompanyField = value
                Me.RaisePropertyChanged("shipCompany")
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property shipPhone() As String
            Get
                Return Me.shipPhoneField
            End Get
            Set
                Me.shipPhoneField = value
                Me.RaisePropertyChanged("shipPhone")
            End Set
        End Property

        ''' <summary>
        ''' Highest Order in Customer (22). A property added after it needs Order:=23 to keep the
        ''' sequence valid for XmlSerializer.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property shipEmail() As String
            Get
                Return Me.shipEmailField
            End Get
            Set
                Me.shipEmailField = value
                ' Like the other setters, it notifies with the literal property name, so a rename
                ' must update this string as well.
                Me.RaisePropertyChanged("shipEmail")
            End Set
        End Property

        ''' <summary>
        ''' Same INotifyPropertyChanged event as in the other item types. It is raised once for each
        ''' of the 23 setters on every assignment.
        ''' </summary>
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' A new PropertyChangedEventArgs is allocated on every call, even when no handler is
            ' attached and RaiseEvent does nothing.
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Wrapped contract for GetNewCaptures with no body members, so the body holds only an empty
    ''' GetNewCaptures wrapper and the header does all the work.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewCaptures", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetNewCapturesRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader

        ''' <summary>
        ''' Parameterless form: AuthenticationHeader stays Nothing until the caller assigns it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewCapturesResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetNewCapturesResponse

        ''' <summary>
        ''' Array of Capture items read from inside the GetNewCapturesResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetNewCapturesResult() As Capture

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetNewCapturesResult() As Capture)
            MyBase.New
            Me.GetNewCapturesResult = GetNewCapturesResult
        End Sub
    End Class

    ''' <summary>
    ''' Wrapped contract for GetNewOrders. Like GetNewCapturesRequest, it carries only the
    ''' authentication header.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewOrders", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetNewOrdersRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader)
            MyBase.New
            ' The only state this request has is the header reference stored here.
            Me.AuthenticationHeader = AuthenticationHeader
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewOrdersResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetNewOrdersResponse

        ''' <summary>
        ''' Array of Order items returned by GetNewOrders.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetNewOrdersResult() As Order

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetNewOrdersResult() As Order)
            MyBase.New
            Me.GetNewOrdersResult = GetNewOrdersResult
        End Sub
    End Class

    ''' <summary>
    ''' Wrapped contract for GetNewTransactions, again header only.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewTransactions", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetNewTransactionsRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetNewTransactionsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetNewTransactionsResponse

        ''' <summary>
        ''' Declared as an array of Order, the same element type GetNewOrdersResponse uses, so
        ''' callers handle both results with one type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetNewTransactionsResult() As Order

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetNewTransactionsResult() As Order)
            MyBase.New
            Me.GetNewTransactionsResult = GetNewTransactionsResult
        End Sub
    End Class

    ''' <summary>
    ''' Wrapped contract for HelloWorld. Like the Get requests, it sends the header with an empty
    ''' body wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="HelloWorld", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class HelloWorldRequest

        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://tempuri.org/")>  _
        Public AuthenticationHeader As AuthenticationHeader

        Public Sub New()
            MyBase.New
        End Sub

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
        ''' Unlike the other responses, HelloWorld returns a single string, not an array.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public HelloWorldResult As String

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Stores the single string result.
        ''' </summary>
        Public Sub New(ByVal HelloWorldResult As String)
            MyBase.New
            Me.HelloWorldResult = HelloWorldResult
        End Sub
    End Class
End Namespace
