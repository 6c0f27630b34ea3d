' Stand-in (stubs/WebStore), not the real services: reads a SOAP 1.1 request, hands the body's
' operation element to the service and writes the reply or a SOAP fault.
Imports System.Net
Imports System.Text

Public Module Soap

    Public ReadOnly Tempuri As XNamespace = "http://tempuri.org/"
    Public ReadOnly Envelope As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"

    ''' <summary>Gets the request path, the operation element of the body and the SOAP header (or
    ''' Nothing); returns the operation's response element.</summary>
    Public Delegate Function OperationHandler(ByVal path As String, ByVal request As XElement, ByVal header As XElement) As XElement

    ''' <summary>A fault the client caused (bad credentials, unknown operation).</summary>
    Public Class ClientFault
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Sub Answer(ByVal context As HttpListenerContext, ByVal handler As OperationHandler)
        Dim status As Integer = 200
        Dim content As XElement
        Try
            Dim text As String
            Using reader As New StreamReader(context.Request.InputStream, Encoding.UTF8)
                text = reader.ReadToEnd()
            End Using
            If context.Request.HttpMethod <> "POST" OrElse text.Length = 0 Then Throw New ClientFault("POST a SOAP 1.1 envelope")
            Dim request As XElement = XDocument.Parse(text).Root
            Dim body As XElement = request.Element(Envelope + "Body")
            If body Is Nothing OrElse Not body.HasElements Then Throw New ClientFault("no SOAP body")
            content = handler(context.Request.Url.AbsolutePath, body.Elements().First(), request.Element(Envelope + "Header"))
        Catch ex As Exception
            status = 500
            content = New XElement(Envelope + "Fault",
                                   New XElement("faultcode", If(TypeOf ex Is ClientFault, "s:Client", "s:Server")),
                                   New XElement("faultstring", ex.Message))
        End Try
        Dim reply As New XElement(Envelope + "Envelope", New XAttribute(XNamespace.Xmlns + "s", Envelope.NamespaceName),
                                  New XElement(Envelope + "Body", content))
        Dim bytes As Byte() = New UTF8Encoding(False).GetBytes(reply.ToString(SaveOptions.DisableFormatting))
        context.Response.StatusCode = status
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.OutputStream.Close()
    End Sub

    ''' <summary>The wrapped response of an operation: &lt;opResponse&gt;&lt;opResult&gt;value&lt;/opResult&gt;&lt;/opResponse&gt;.</summary>
    Public Function Reply(ByVal operation As String, ByVal result As Object) As XElement
        Return New XElement(Tempuri + (operation & "Response"), New XElement(Tempuri + (operation & "Result"), result))
    End Function

    ''' <summary>A string array as the XmlSerializer writes it.</summary>
    Public Function Strings(ByVal values As IEnumerable(Of String)) As IEnumerable(Of XElement)
        Return values.Select(Function(v) New XElement(Tempuri + "string", v)).ToList()
    End Function

    ''' <summary>The text of the child element with that local name, or Nothing.</summary>
    Public Function Field(ByVal record As XElement, ByVal name As String) As String
        Dim child As XElement = record.Elements().FirstOrDefault(Function(e) e.Name.LocalName = name)
        Return If(child Is Nothing, Nothing, child.Value)
    End Function

    ''' <summary>A copy of an element tree with every name put in the given namespace (none for the
    ''' data file, tempuri for the wire) and the attributes left behind.</summary>
    Public Function Renamed(ByVal source As XElement, ByVal ns As XNamespace) As XElement
        If source.HasElements Then
            Return New XElement(ns + source.Name.LocalName, source.Elements().Select(Function(e) Renamed(e, ns)))
        End If
        Return New XElement(ns + source.Name.LocalName, source.Value)
    End Function

End Module
