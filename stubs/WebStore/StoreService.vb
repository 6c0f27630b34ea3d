' Stand-in (stubs/WebStore), not the real web store: answers the OrderTasks and ProductTasks
' operations from the XML data file named on the command line (see sample-store.xml). The file is
' read for each request and written back after each change, so records put into it while the
' stand-in runs are served too.
'   GetNewOrders / GetNewTransactions / GetNewCaptures return the records of Orders / Transactions /
'   Captures not yet confirmed; ConfirmOrders / ConfirmTransactions / ConfirmCaptures mark the
'   records whose transactionID they are sent; ConfirmCustomers marks the customers (by email) in
'   Customers; SaveShipments and the Update* operations store what they are sent.
'   Every operation checks the AuthenticationHeader against Credentials and faults otherwise.
Public Class StoreService

    Private ReadOnly dataFile As String

    Public Sub New(ByVal dataFile As String)
        Me.dataFile = dataFile
    End Sub

    Public Function Handle(ByVal path As String, ByVal request As XElement, ByVal header As XElement) As XElement
        Dim operation As String = request.Name.LocalName
        Dim service As String = IO.Path.GetFileNameWithoutExtension(path)
        Dim data As XDocument = XDocument.Load(dataFile)
        CheckCredentials(data, header)
        ' The items sent: the operation element holds one array element holding the records.
        Dim items As List(Of XElement) = request.Elements().Elements().ToList()
        Dim result As Object
        Select Case service & "/" & operation
            Case "OrderTasks/HelloWorld", "ProductTasks/HelloWorld"
                Return Reply(operation, "Hello World")
            Case "OrderTasks/GetNewOrders"
                Return Reply(operation, NotConfirmed(data, "Orders"))
            Case "OrderTasks/GetNewTransactions"
                Return Reply(operation, NotConfirmed(data, "Transactions"))
            Case "OrderTasks/GetNewCaptures"
                Return Reply(operation, NotConfirmed(data, "Captures"))
            Case "OrderTasks/ConfirmOrders"
                result = Strings(Confirm(data, "Orders", items))
            Case "OrderTasks/ConfirmTransactions"
                result = Strings(Confirm(data, "Transactions", items))
            Case "OrderTasks/ConfirmCaptures"
                result = Strings(Confirm(data, "Captures", items))
            Case "OrderTasks/ConfirmCustomers"
                result = Strings(ConfirmCustomers(data, items))
            Case "OrderTasks/SaveShipments"
                result = Strings(Save(data, "Shipments", items, "shipmentID"))
            Case "ProductTasks/UpdatePOSProducts"
                result = Strings(Save(data, "POSProducts", items, "ItemIntegrationId"))
            Case "ProductTasks/UpdateInventory"
                result = Strings(Save(data, "Inventory", items, "ItemIntegrationId"))
            Case "ProductTasks/UpdatePricing"
                result = Strings(Save(data, "Pricing", items, "ItemIntegrationId"))
            Case "ProductTasks/UpdateInventoryByLoc"
                result = Results(Save(data, "InventoryByLoc", items, "ItemIntegrationId", "LocationID"))
            Case "ProductTasks/UpdateProdBinLoc"
                result = Results(Save(data, "BinLocations", items, "ItemIntegrationId"))
            Case "ProductTasks/UpdateProductAttributes"
                result = Results(Save(data, "ProductAttributes", items, "ItemIntegrationId", "AttributeName"))
            Case Else
                Throw New Soap.ClientFault("unknown operation " & operation & " at " & path)
        End Select
        data.Save(dataFile)
        Return Reply(operation, result)
    End Function

    Private Shared Sub CheckCredentials(ByVal data As XDocument, ByVal header As XElement)
        Dim expected As XElement = data.Root.Element("Credentials")
        Dim sent As XElement = Nothing
        If header IsNot Nothing Then sent = header.Elements().FirstOrDefault(Function(e) e.Name.LocalName = "AuthenticationHeader")
        If expected Is Nothing OrElse sent Is Nothing Then Throw New Soap.ClientFault("Authentication failed")
        For Each name In {"WebServiceKey", "StoreLogin", "StorePassword"}
            If HeaderValue(sent, name) <> Field(expected, name) Then Throw New Soap.ClientFault("Authentication failed")
        Next
    End Sub

    ' Mono's WCF writes a [Serializable] header class with the DataContractSerializer, as its fields
    ' (webServiceKeyField, _WebServiceKey), not as the XmlSerializer's WebServiceKey: all are read.
    Private Shared Function HeaderValue(ByVal header As XElement, ByVal name As String) As String
        Dim value As XElement = header.Elements().FirstOrDefault(Function(e) {name, name & "Field", "_" & name}.Contains(e.Name.LocalName, StringComparer.OrdinalIgnoreCase))
        Return If(value Is Nothing, Nothing, value.Value)
    End Function

    Private Shared Function Section(ByVal data As XDocument, ByVal name As String) As XElement
        Dim found As XElement = data.Root.Element(name)
        If found Is Nothing Then
            found = New XElement(name)
            data.Root.Add(found)
        End If
        Return found
    End Function

    Private Shared Function NotConfirmed(ByVal data As XDocument, ByVal name As String) As IEnumerable(Of XElement)
        Return Section(data, name).Elements().Where(Function(r) CStr(r.Attribute("confirmed")) <> "true").Select(Function(r) Renamed(r, Tempuri)).ToList()
    End Function

    ' Each ConfirmOrder names a record by transactionID; the record is marked with the POSorderID and
    ' IntegrationID sent. The answer, one a confirmation: "<POSorderID> confirmed" or "<transactionID> not found".
    Private Shared Function Confirm(ByVal data As XDocument, ByVal name As String, ByVal items As List(Of XElement)) As List(Of String)
        Dim answers As New List(Of String)
        For Each item In items
            Dim id As String = Field(item, "transactionID")
            Dim record As XElement = Section(data, name).Elements().FirstOrDefault(Function(r) Field(r, "transactionID") = id)
            If record Is Nothing Then
                answers.Add(id & " not found")
            Else
                Mark(record, item)
                answers.Add(Field(item, "POSorderID") & " confirmed")
            End If
        Next
        Return answers
    End Function

    ' Each ConfirmCustomer names a customer by email; a customer not yet in Customers is added.
    Private Shared Function ConfirmCustomers(ByVal data As XDocument, ByVal items As List(Of XElement)) As List(Of String)
        Dim answers As New List(Of String)
        For Each item In items
            Dim email As String = Field(item, "email")
            Dim record As XElement = Section(data, "Customers").Elements().FirstOrDefault(Function(r) Field(r, "email") = email)
            If record Is Nothing Then
                record = New XElement("Customer", New XElement("email", email))
                Section(data, "Customers").Add(record)
            End If
            Mark(record, item)
            answers.Add(email & " confirmed")
        Next
        Return answers
    End Function

    Private Shared Sub Mark(ByVal record As XElement, ByVal confirmation As XElement)
        record.SetAttributeValue("confirmed", "true")
        record.SetAttributeValue("confirmedAt", DateTime.UtcNow.ToString("o"))
        For Each value In confirmation.Elements().Where(Function(e) e.Name.LocalName <> "transactionID" AndAlso e.Name.LocalName <> "email")
            record.SetAttributeValue(value.Name.LocalName, value.Value)
        Next
    End Sub

    ' Stores each record sent, replacing the stored one with the same key. The answer, one a record:
    ' "<key> stored".
    Private Shared Function Save(ByVal data As XDocument, ByVal name As String, ByVal items As List(Of XElement), ParamArray keys As String()) As List(Of String)
        Dim answers As New List(Of String)
        Dim keyOf = Function(r As XElement) String.Join("/", keys.Select(Function(k) Field(r, k)))
        For Each item In items
            Dim record As XElement = Renamed(item, XNamespace.None)
            Dim key As String = keyOf(record)
            Dim old As XElement = Section(data, name).Elements().FirstOrDefault(Function(r) keyOf(r) = key)
            If old IsNot Nothing Then old.Remove()
            record.SetAttributeValue("storedAt", DateTime.UtcNow.ToString("o"))
            Section(data, name).Add(record)
            answers.Add(key & " stored")
        Next
        Return answers
    End Function

    ' The operations typed XmlNode get one <Results> node holding a <Result> element an answer.
    Private Shared Function Results(ByVal answers As List(Of String)) As XElement
        Return New XElement(Tempuri + "Results", answers.Select(Function(a) New XElement(Tempuri + "Result", a)))
    End Function

End Class
