' Declares the message shapes for two file-upload service operations and a log entry. Each upload
' request carries two key strings, the file bytes and a file name in a fixed order, and its
' matching response carries a single result string. When used as a WCF message, the request is
' wrapped in an element named after the operation, and the reply is read back into the response
' object. Log holds a level, a date, a source and a message, serializes them in that order, and
' notifies listeners after each property is set.
Imports System.ServiceModel
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace MRCPAPIV2


    ''' <summary>
    ''' IsWrapped:=True puts all body members inside one ExportFileUpload element in the service
    ''' namespace. The Order values fix the sequence webkey, regkey, f, fileName, and that sequence
    ''' is the one sent on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     DebuggerStepThroughAttribute(), _
     EditorBrowsableAttribute(EditorBrowsableState.Advanced), _
     MessageContractAttribute(WrapperName:="ExportFileUpload", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)> _
    Public Class ExportFileUploadRequest

        <MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)> _
        Public webkey As String

        <MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)> _
        Public regkey As String

        ''' <summary>
        ''' This member goes on the wire as the element f, holding the bytes as base64 text.
        ''' Renaming the FileData field leaves the message unchanged, but changing f breaks it.
        ''' </summary>
        <XmlElementAttribute(ElementName:="f", DataType:="base64Binary"), _
         MessageBodyMemberAttribute(Name:="f", Namespace:="http://tempuri.org/", Order:=2)> _
        Public FileData() As Byte

        <MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)> _
        Public fileName As String

        ''' <summary>
        ''' The empty constructor lets the serializer create the object before it fills the members.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The parameter f is stored in FileData, matching the element name the bytes are sent
        ''' under.
        ''' </summary>
        Public Sub New(ByVal webkey As String, ByVal regkey As String, ByVal f() As Byte, ByVal fileName As String)
            MyBase.New()
            Me.webkey = webkey
            Me.regkey = regkey
            Me.FileData = f
            Me.fileName = fileName
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     DebuggerStepThroughAttribute(), _
     EditorBrowsableAttribute(EditorBrowsableState.Advanced), _
     MessageContractAttribute(WrapperName:="ExportFileUploadResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)> _
    Public Class ExportFileUploadResponse

        ''' <summary>
        ''' The whole reply body is this one string, which callers read from this field after the
        ''' call returns.
        ''' </summary>
        <MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)> _
        Public ExportFileUploadResult As String

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal ExportFileUploadResult As String)
            MyBase.New()
            Me.ExportFileUploadResult = ExportFileUploadResult
        End Sub
    End Class

    ''' <summary>
    ''' Uses the same members and order as ExportFileUploadRequest but is wrapped in a
    ''' CustContactExportFileUpload element, so it reaches a different operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     DebuggerStepThroughAttribute(), _
     EditorBrowsableAttribute(EditorBrowsableState.Advanced), _
     MessageContractAttribute(WrapperName:="CustContactExportFileUpload", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)> _
    Public Class CustContactExportFileUploadRequest

        <MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)> _
        Public webkey As String

        <MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)> _
        Public regkey As String

        <XmlElementAttribute(ElementName:="f", DataType:="base64Binary"), _
         MessageBodyMemberAttribute(Name:="f", Namespace:="http://tempuri.org/", Order:=2)> _
        Public FileData() As Byte

        <MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)> _
        Public fileName As String

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal webkey As String, ByVal regkey As String, ByVal f() As Byte, ByVal fileName As String)
            MyBase.New()
            Me.webkey = webkey
            Me.regkey = regkey
            Me.FileData = f
            Me.fileName = fileName
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     DebuggerStepThroughAttribute(), _
     EditorBrowsableAttribute(EditorBrowsableState.Advanced), _
     MessageContractAttribute(WrapperName:="CustContactExportFileUploadResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)> _
    Public Class CustContactExportFileUploadResponse

        ''' <summary>
        ''' The result string of that operation, read the same way as ExportFileUploadResult.
        ''' </summary>
        <MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)> _
        Public CustContactExportFileUploadResult As String

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal CustContactExportFileUploadResult As String)
            MyBase.New()
            Me.CustContactExportFileUploadResult = CustContactExportFileUploadResult
        End Sub
    End Class


    ''' <summary>
    ''' Unlike the upload types, Log is a named XML type in the service namespace.
    ''' DebuggerStepThrough makes the debugger step over its members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
    Public Class Log
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private levelField As LogLevel

        Private datField As Date

        Private sourceField As String

        Private messageField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property level() As LogLevel
            Get
                Return Me.levelField
            End Get
            Set(ByVal value As LogLevel)
                Me.levelField = value
                ' Every set raises PropertyChanged, even when the new value equals the old one.
                ' The name passed to listeners comes from StringTable.ewh with the key shown.
                Me.RaisePropertyChanged(StringTable.ewh(-1302957291))
            End Set
        End Property

        ''' <summary>
        ''' Date is a keyword, so the property name is bracketed. The XmlElement attribute sends it
        ''' as the element dat, second in order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="dat", Order:=1)>
        Public Property [Date]() As Date
            Get
                Return Me.datField
            End Get
            Set(ByVal value As Date)
                Me.datField = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302957311))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property source() As String
            Get
                Return Me.sourceField
            End Get
            Set(ByVal value As String)
                Me.sourceField = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302957061))
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set(ByVal value As String)
                Me.messageField = value
                Me.RaisePropertyChanged(StringTable.ewh(-1302957066))
            End Set
        End Property

        ''' <summary>
        ''' Listeners subscribe here, and their handlers run synchronously on the thread that
        ''' assigned the property.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so the setters can call this every
        ''' time. It is Protected so derived classes can raise the event for their own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

End Namespace
