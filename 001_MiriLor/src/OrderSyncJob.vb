' Reads candidate orders from a source SQL Server database, builds an order object for each row
' with its totals, billing and shipping addresses and line items, and posts it as JSON to a remote
' API, then posts a matching invoice that carries a shipment. SyncOrders drives a run.
' GetOrderCount decides whether a row is sent, PostOrder and PostInvoice serialize the payloads
' and pass them to SendRequest, and MarkOrderSynced records the order once both responses carry
' the accepted status. StartSyncIfEnabled wraps a run in a lock file on disk, and DeleteLockFile
' removes that file with retries. Connection strings, schema and database names, the API host and
' the credentials come from DatabaseHelper, while SQL text, URL pieces, header names and column
' names come from StringLookup.
Imports Newtonsoft.Json
Imports System.Net
Imports System.Threading

Module OrderSyncJob
    ''' <summary>
    ''' Walks every row of the source query through one open reader. Each row is handled inside its
    ''' own Try, so a failure in one order is logged at CRITICAL and the loop moves on to the next
    ''' row. Only the outer Catch ends the run early.
    ''' </summary>
    Sub SyncOrders()
        ' One LogEntry is reused for every message in the run. Each write first sets a fresh
        ' timestamp and level, then the message, so a message never carries an older timestamp.
        Dim logger As New ActivityLogger()
        Dim entry As New LogEntry
        entry.SetValue(Now)
        entry.SetValue(StringLookup.GetString(1624668544))
        Dim apiResult As ApiResponse = Nothing
        ' The bootstrapper's AddressTable and OrderItemTable are shared by all orders in the run
        ' and are refilled by FillByOrderAddress and FillById before each use.
        Dim bootstrapper As New Bootstrapper()
        Dim recordAdapter As New RecordTableAdapter
        Dim addressDb As New AddressDatabase
        recordAdapter.Connection.ConnectionString = DatabaseHelper.BuildConnectionString()
        addressDb.Connection.ConnectionString = DatabaseHelper.BuildConnectionString()

        ' This connection stays open for the whole loop while the reader holds it. GetOrderCount
        ' and MarkOrderSynced open their own connections from BuildAlternateConnectionString, so
        ' they do not use this connection during the loop.
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim sqlCmd As New SqlClient.SqlCommand()
        Dim reader As SqlClient.SqlDataReader
        sqlCmd.Connection = connection
        ' Schema and database names from the configuration are spliced into the query text, each
        ' one twice, between lookup fragments. Changing either setting changes which tables are
        ' read.
        sqlCmd.CommandText = StringLookup.GetString(1624668264) & DatabaseHelper.Config.GetSourceSchema() & StringLookup.GetString(1624667750) & DatabaseHelper.Config.GetSourceSchema() & StringLookup.GetString(1624667684) & DatabaseHelper.Config.GetSourceDatabase() & StringLookup.GetString(1624667843) & DatabaseHelper.Config.GetSourceDatabase() & StringLookup.GetString(1624667776)
        Try
            connection.Open()
            reader = sqlCmd.ExecuteReader()

            With reader
                While .Read
                    Try
                    ' The id is kept as a string and converted with CLng at each use. A
                    ' non-numeric value throws, and the per-order Catch skips the row.
                    Dim orderId As String = reader(StringLookup.GetString(1624716269)).ToString
                    ' Only orders with a count of 0 are built and posted. GetOrderCount
                    ' returns -1 when its own query fails, so a failed lookup skips the order.
                    If GetOrderCount(CLng(orderId)) = 0 Then
                        Dim order As New Order2
                        Dim invoiceNumber As String = reader(StringLookup.GetString(1624716218)).ToString

                        ' order.id reads the same column as orderId, so the posted id and the id
                        ' used for the database lookups match.
                        order.id = reader(StringLookup.GetString(1624716269)).ToString
                        order.real_number = invoiceNumber
                        ' CDate throws on a DBNull or unparsable value, which ends this order in
                        ' the Catch before anything is posted.
                        order.created_date = CDate(reader(StringLookup.GetString(1624716275)))
                        ' Money values are sent as strings through ToString. A DBNull column
                        ' becomes an empty string and does not throw.
                        order.discount = reader(StringLookup.GetString(1624715425)).ToString
                        order.grandtotal = reader(StringLookup.GetString(1624715477)).ToString
                        order.shipping_cost = reader(StringLookup.GetString(1624715288)).ToString
                        ' The status is a fixed lookup string, not a column. The invoice and
                        ' shipment copy it later.
                        order.status = StringLookup.GetString(1624667502)
                        order.subtotal = reader(StringLookup.GetString(1624715655)).ToString
                        order.tax = reader(StringLookup.GetString(1624715518)).ToString
                        ' Subtotal, tax and shipping are read from the same columns as the order
                        ' fields above. Each value is held both on the order and inside the totals
                        ' object.
                        Dim orderSubtotal As New Subtotal
                        orderSubtotal.value = reader(StringLookup.GetString(1624715655)).ToString
                        Dim orderTax As New Tax
                        orderTax.value = reader(StringLookup.GetString(1624715518)).ToString
                        Dim orderGiftCard As New GiftCard
                        orderGiftCard.value = reader(StringLookup.GetString(1624715332)).ToString
                        ' The gift card number and all coupon fields are sent empty. Only the gift
                        ' card value comes from the row.
                        orderGiftCard.giftcardnumber = String.Empty
                        Dim orderCoupon As New Coupon
                        orderCoupon.couponcode = String.Empty
                        orderCoupon.description = String.Empty
                        orderCoupon.value = String.Empty
                        Dim orderShipping As New Shipping
                        orderShipping.value = reader(StringLookup.GetString(1624715288)).ToString
                        ' totals is wrapped later in a one-element array on the order, and its
                        ' coupon is copied into the invoice.
                        Dim totals As New OrderTotals
                        totals.coupon = orderCoupon
                        totals.giftcard = orderGiftCard
                        totals.shipping = orderShipping
                        totals.subtotal = orderSubtotal
                        totals.tax = orderTax
                        'Billing Address
                        Dim billTo As New BillingAddress
                        Dim billingAddressId As String = reader(StringLookup.GetString(1624715839)).ToString
                        ' Comparing a String with Nothing in VB treats Nothing as an empty string,
                        ' so both tests reject an empty id. With no id, billTo stays a new
                        ' BillingAddress whose fields are never set.
                        If reader(StringLookup.GetString(1624715839)).ToString <> Nothing And Len(reader(StringLookup.GetString(1624715839)).ToString) <> 0 Then
                            ' CByte accepts only address ids 0 to 255. A larger or non-numeric id
                            ' throws, and the Catch in the loop then logs it and skips this
                            ' order.
                            addressDb.FillByOrderAddress(bootstrapper.AddressTable, CLng(orderId), CByte(billingAddressId))
                            ' Every returned row overwrites the same billTo fields, so when
                            ' several rows come back the last one wins. When no rows come back,
                            ' billTo is left unset.
                            For Each addressRow As DataRow In bootstrapper.AddressTable.Rows
                                billTo.city = addressRow(StringLookup.GetString(1624712200)).ToString
                                billTo.company = String.Empty
                                billTo.country = addressRow(StringLookup.GetString(1624712429)).ToString
                                billTo.email = addressRow(StringLookup.GetString(1624752841)).ToString
                                billTo.first_name = addressRow(StringLookup.GetString(1624768196)).ToString
                                billTo.last_name = addressRow(StringLookup.GetString(1624768182)).ToString
                                billTo.postcode = addressRow(StringLookup.GetString(1624712435)).ToString
                                billTo.state = addressRow(StringLookup.GetString(1624712199)).ToString
                                ' New String(2) {} makes three slots, indices 0 to 2, one for each
                                ' street-line column.
                                billTo.street = New String(2) {}
                                billTo.street(0) = addressRow(StringLookup.GetString(1624712241)).ToString
                                billTo.street(1) = addressRow(StringLookup.GetString(1624712226)).ToString
                                billTo.street(2) = addressRow(StringLookup.GetString(1624712223)).ToString
                                billTo.telephone = addressRow(StringLookup.GetString(1624712409)).ToString
                            Next
                        End If

                        'Shipping Address
                        Dim shipTo As New ShippingAddress
                        Dim shippingAddressId As String = reader(StringLookup.GetString(1624715812)).ToString
                        ' Only the length is tested here. DBNull.ToString gives an empty string,
                        ' so a null shipping address id also skips the lookup.
                        If Len(reader(StringLookup.GetString(1624715812)).ToString) <> 0 Then
                            ' The same 0 to 255 CByte range applies as for the billing id. An id
                            ' out of range throws and skips the order.
                            addressDb.FillByOrderAddress(bootstrapper.AddressTable, CLng(orderId), CByte(shippingAddressId))
                            For Each addressRow As DataRow In bootstrapper.AddressTable.Rows
                                shipTo.city = addressRow(StringLookup.GetString(1624712200)).ToString
                                shipTo.company = String.Empty
                                shipTo.country = addressRow(StringLookup.GetString(1624712429)).ToString
                                shipTo.email = addressRow(StringLookup.GetString(1624752841)).ToString
                                shipTo.first_name = addressRow(StringLookup.GetString(1624768196)).ToString
                                shipTo.last_name = addressRow(StringLookup.GetString(1624768182)).ToString
                                shipTo.postcode = addressRow(StringLookup.GetString(1624712435)).ToString
                                shipTo.state = addressRow(StringLookup.GetString(1624712199)).ToString
                                shipTo.street = New String(2) {}
                                shipTo.street(0) = addressRow(StringLookup.GetString(1624712241)).ToString
                                shipTo.street(1) = addressRow(StringLookup.GetString(1624712226)).ToString
                                shipTo.street(2) = addressRow(StringLookup.GetString(1624712223)).ToString
                                shipTo.telephone = addressRow(StringLookup.GetString(1624712409)).ToString
                            Next
                        End If
                        ' The customer's email and names come from the shipping address, not the
                        ' billing address. An order with no shipping address id therefore gets an
                        ' empty email and is stopped by the check below.
                        Dim customer As New Customer2
                        customer.email = shipTo.email
                        customer.billing_address = billTo
                        customer.shipping_address = shipTo
                        customer.first_name = shipTo.first_name
                        customer.last_name = shipTo.last_name
                        ' is_guest is a fixed lookup string, while the customer id is read from
                        ' its own column.
                        customer.is_guest = StringLookup.GetString(1624750895)
                        customer.id = reader(StringLookup.GetString(1624768157)).ToString
                        ' Orders without a customer email are neither posted nor marked, so they
                        ' are considered again on the next run.
                        If Not (Len(customer.email) = 0 Or customer.email Is Nothing) Then
                            'Get the items for the order
                            recordAdapter.FillById(bootstrapper.OrderItemTable, CLng(orderId))
                            Dim itemCount As Integer = bootstrapper.OrderItemTable.Count
                            ' The array upper bound is count minus one. For 3 items, New
                            ' OrderItem2(2) gives indices 0 to 2. For 0 items, New OrderItem2(-1)
                            ' is an empty array, and the order is still posted with no items.
                            order.items = New OrderItem2(itemCount - 1) {}
                            Dim itemIndex As Integer = 0
                            For Each itemRow As DataRow In bootstrapper.OrderItemTable.Rows
                                Dim orderItem As New OrderItem2
                                ' The item discount is a fixed lookup string. The id and sku both
                                ' read the same column, so they are always equal.
                                orderItem.discount = StringLookup.GetString(1624700657)
                                orderItem.id = itemRow(StringLookup.GetString(1624739144)).ToString
                                orderItem.image = String.Empty
                                orderItem.price = itemRow(StringLookup.GetString(1624726320)).ToString
                                ' Fix truncates toward zero before CInt, so 2.7 becomes "2" and
                                ' -2.7 becomes "-2". A DBNull quantity throws and skips the order.
                                orderItem.qty = CInt(Fix(itemRow(StringLookup.GetString(1624726704)))).ToString
                                orderItem.sku = itemRow(StringLookup.GetString(1624739144)).ToString
                                orderItem.tax = itemRow(StringLookup.GetString(1624726540)).ToString
                                orderItem.total = itemRow(StringLookup.GetString(1624725997)).ToString
                                ' Every item gets the same fixed type string.
                                orderItem.type = StringLookup.GetString(1624667485)
                                order.items(itemIndex) = orderItem
                                itemIndex += 1
                            Next
                            ' The API receives the totals as an array holding exactly one
                            ' OrderTotals.
                            order.totals = New OrderTotals(0) {}
                            order.totals(0) = totals
                            order.customer = customer

                            ' SendRequest can return Nothing after a WebException that is not a
                            ' protocol error. The order is then left unmarked for a later run.
                            apiResult = PostOrder(order)
                            If apiResult Is Nothing Then Continue While

                            entry.SetValue(Now)
                            entry.SetValue(MiriLor.LogLevel.EVENTS)
                            ' The log message joins the order id, the invoice number, and the
                            ' response's status and message, each separated by a lookup fragment.
                            entry.SetMessage(StringLookup.GetString(1624667471) & orderId & StringLookup.GetString(1624667440) & invoiceNumber & StringLookup.GetString(1624752464) & apiResult.status & StringLookup.GetString(1624755181) & apiResult.message)
                            logger.WriteEntry(entry)

                            ' The invoice is posted whatever status the order post returned; the
                            ' order is marked synced only when both posts were accepted.
                            Dim orderAccepted As Boolean = apiResult.status = StringLookup.GetString(1624752828)
                            ' The invoice and its shipment are built only from values already
                            ' placed on the order and its parts. None of them is read again from
                            ' the reader, except the shipment's shipping cost.
                            Dim invoice As New InvoicePayload
                            Dim invSubtotal As New InvoiceSubtotal
                            Dim invTax As New InvoiceTax
                            Dim invGiftCard As New InvoiceGiftCard
                            Dim invCoupon As New InvoiceCoupon
                            Dim invShipping As New InvoiceShipping
                            Dim invTotals As New ShipmentTotals
                            Dim invBillTo As New InvoiceBillingAddress
                            Dim invShipTo As New InvoiceShippingAddress
                            Dim shipment As New Shipment2
                            Dim invoiceItem As ShipmentItem
                            Dim shipmentLine As ShipmentItem

                            ' Fields are copied one by one. street copies the reference to the
                            ' same array, so invBillTo and billTo share one street array.
                            invBillTo.city = billTo.city
                            invBillTo.company = billTo.company
                            invBillTo.country = billTo.country
                            invBillTo.email = billTo.email
                            invBillTo.first_name = billTo.first_name
                            invBillTo.last_name = billTo.last_name
                            invBillTo.postcode = billTo.postcode
                            invBillTo.state = billTo.state
                            invBillTo.street = billTo.street
                            invBillTo.telephone = billTo.telephone

                            invoice.billing_address = invBillTo
                            invoice.created_date = order.created_date
                            invoice.discount = order.discount
                            invoice.grandtotal = order.grandtotal
                            invoice.id = order.id
                            ' invoice_number takes the invoice column read earlier, while
                            ' invoice.id takes the order id that PostInvoice places in its URL.
                            invoice.invoice_number = invoiceNumber
                            invShipTo.city = shipTo.city
                            invShipTo.company = shipTo.company
                            invShipTo.country = shipTo.country
                            invShipTo.email = shipTo.email
                            invShipTo.first_name = shipTo.first_name
                            invShipTo.last_name = shipTo.last_name
                            invShipTo.postcode = shipTo.postcode
                            invShipTo.state = shipTo.state
                            invShipTo.street = shipTo.street
                            invShipTo.telephone = shipTo.telephone
                            invoice.shipping_address = invShipTo
                            invoice.shipping_cost = order.shipping_cost
                            invoice.status = order.status
                            invoice.subtotal = order.subtotal
                            ' invTax only carries the value over to invoice.tax and shipment.tax.
                            ' invTotals is given gift card, subtotal, coupon and shipping, and no
                            ' tax.
                            invTax.value = order.tax
                            invoice.tax = invTax.value
                            invCoupon.couponcode = totals.coupon.couponcode
                            invCoupon.description = totals.coupon.description
                            invCoupon.value = totals.coupon.value
                            invGiftCard.giftcardnumber = orderGiftCard.giftcardnumber
                            invGiftCard.value = orderGiftCard.value
                            invTotals.giftcard = invGiftCard
                            invShipping.value = orderShipping.value
                            invSubtotal.value = orderSubtotal.value
                            invTotals.subtotal = invSubtotal
                            invTotals.coupon = invCoupon
                            invTotals.shipping = invShipping
                            invoice.totals = New ShipmentTotals(0) {}
                            invoice.totals(0) = invTotals
                            ' Sized the same way as order.items. Zero items give an empty invoice
                            ' item array.
                            invoice.items = New ShipmentItem(order.items.Count - 1) {}
                            Dim lastInvoiceItem As Integer = order.items.Count - 1
                            ' Each invoice line copies one order item. order_item_id repeats the
                            ' item id, which is also the sku.
                            For i As Integer = 0 To lastInvoiceItem
                                invoiceItem = New ShipmentItem
                                invoiceItem.discount = order.items(i).discount
                                invoiceItem.id = order.items(i).id
                                invoiceItem.order_item_id = order.items(i).id
                                invoiceItem.price = order.items(i).price
                                invoiceItem.qty = order.items(i).qty
                                invoiceItem.sku = order.items(i).sku
                                invoiceItem.tax = order.items(i).tax
                                invoiceItem.total = order.items(i).total
                                invoice.items(i) = invoiceItem
                            Next

                            ' The shipment id and shipment number both take the order id.
                            shipment.id = invoice.id
                            shipment.shipment_number = invoice.id
                            ' The shipment's shipping cost comes from a different column than
                            ' order.shipping_cost, so the two can differ.
                            shipment.shipping_cost = reader(StringLookup.GetString(1624715377)).ToString
                            shipment.status = order.status
                            shipment.subtotal = invSubtotal.value
                            shipment.tax = invTax.value
                            shipment.discount = invoice.discount
                            shipment.grandtotal = invoice.grandtotal
                            shipment.totals = New ShipmentTotals(0) {}
                            ' The shipment and the invoice share the same ShipmentTotals object
                            ' rather than separate copies.
                            shipment.totals(0) = invoice.totals(0)
                            ' A second array of new ShipmentItem objects with the same content as
                            ' the invoice items. The two arrays share no item instances.
                            shipment.items = New ShipmentItem(order.items.Count - 1) {}

                            Dim lastShipmentItem As Integer = order.items.Count - 1
                            For i As Integer = 0 To lastShipmentItem
                                shipmentLine = New ShipmentItem
                                shipmentLine.discount = order.items(i).discount
                                shipmentLine.id = order.items(i).id
                                shipmentLine.order_item_id = order.items(i).id
                                shipmentLine.price = order.items(i).price
                                shipmentLine.qty = order.items(i).qty
                                shipmentLine.sku = order.items(i).sku
                                shipmentLine.tax = order.items(i).tax
                                shipmentLine.total = order.items(i).total
                                shipment.items(i) = shipmentLine
                            Next

                            ' The shipment is nested inside the invoice, so one request carries
                            ' both.
                            invoice.Shipment = shipment
                            apiResult = PostInvoice(invoice)

                            entry.SetValue(Now)
                            entry.SetValue(MiriLor.LogLevel.EVENTS)
                            ' When PostInvoice returns Nothing, reading apiResult.status here
                            ' throws. The per-order Catch logs it, and the order is not marked.
                            entry.SetMessage(StringLookup.GetString(1624667424) & orderId & StringLookup.GetString(1624667440) & invoiceNumber & StringLookup.GetString(1624752464) & apiResult.status & StringLookup.GetString(1624755181) & apiResult.message)
                            logger.WriteEntry(entry)

                            ' The order is marked only when both posts answer the status that
                            ' PaymentProcessor also takes for an accepted post. Any other status
                            ' or an exception before this point leaves it for a later run.
                            If orderAccepted And apiResult.status = StringLookup.GetString(1624752828) Then
                                ' The sync time passed in is the current local time, taken at the
                                ' moment of marking.
                                MarkOrderSynced(CLng(orderId), Now)
                            End If
                        End If
                    End If
                    Catch orderEx As Exception
                        ' Only the exception message is logged, not the order id. The next row is
                        ' then read.
                        entry.SetValue(Now)
                        entry.SetValue(MiriLor.LogLevel.CRITICAL)
                        entry.SetMessage(orderEx.Message)
                        logger.WriteEntry(entry)
                    End Try
                End While
            End With
            ' The reader is closed before its connection. On the error path only the connection is
            ' closed.
            reader.Close()
            connection.Close()
        Catch ex As Exception
            ' An exception outside the per-order Catch, such as a failed read, ends the whole run. The orders after the failing
            ' row are left until a later run. On this path the connection is closed here.
            connection.Close()
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
    End Sub


    ''' <summary>
    ''' Serializes the order and posts it to a URL built from a lookup prefix, the trimmed
    ''' configured host and a lookup path. The HTTP method and content type are lookup strings
    ''' passed to SendRequest.
    ''' </summary>
    Function PostOrder(ByVal order As Order2) As ApiResponse
        Dim json As String
        Dim settings As New JsonSerializerSettings
        settings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        settings.Formatting = Formatting.None
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        json = JsonConvert.SerializeObject(order, settings)
        ' Trim removes spaces around the configured host. A host that still forms an invalid URI
        ' makes the Uri constructor throw to the caller.
        Dim theUrl As New Uri(StringLookup.GetString(1624734869) & Trim(DatabaseHelper.Config.GetApiHost()) & StringLookup.GetString(1624667403))
        Dim buff As Byte() = System.Text.Encoding.UTF8.GetBytes(json)
        Return SendRequest(theUrl, buff, StringLookup.GetString(1624734537), StringLookup.GetString(1624676706))
    End Function


    ''' <summary>
    ''' Same serializer settings as PostOrder. The only difference is that the invoice id is placed
    ''' inside the URL path, between two lookup fragments.
    ''' </summary>
    Function PostInvoice(ByVal invoice As InvoicePayload) As ApiResponse
        Dim json As String
        Dim id As String = invoice.id

        Dim settings As New JsonSerializerSettings
        Dim theUrl As New Uri(StringLookup.GetString(1624734869) & Trim(DatabaseHelper.Config.GetApiHost()) & StringLookup.GetString(1624667644) & id & StringLookup.GetString(1624667621))
        settings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        settings.Formatting = Formatting.None
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        json = JsonConvert.SerializeObject(invoice, settings)
        Dim buff As Byte() = System.Text.Encoding.UTF8.GetBytes(json)
        Return SendRequest(theUrl, buff, StringLookup.GetString(1624734537), StringLookup.GetString(1624676706))
    End Function

    ''' <summary>
    ''' Writes the body, reads the reply, and parses it as ApiResponse. There are four outcomes: a
    ''' parsed reply, a parsed error reply, a synthesized failure response, or Nothing for a
    ''' WebException that is not a protocol error. A failure to build the request or write the body
    ''' is raised to the caller.
    ''' </summary>
    Function SendRequest(ByVal url As System.Uri, ByVal body() As Byte, ByVal contentType As String, ByVal method As String) As ApiResponse
        Dim logger As New ActivityLogger()
        Dim entry As New LogEntry
        entry.SetValue(Now)
        entry.SetValue(StringLookup.GetString(1624667604))

        Dim request As WebRequest = WebRequest.Create(url)
        ' The API key and token from the configuration are sent as two request headers named by
        ' lookup strings.
        request.Headers.Add(StringLookup.GetString(1624734510), DatabaseHelper.Config.GetApiKey())
        request.Headers.Add(StringLookup.GetString(1624734488), DatabaseHelper.Config.GetApiToken())
        request.ContentType = contentType
        request.Method = method
        ' ContentLength is the byte count, not the character count. This matches only because the
        ' JSON is ASCII-escaped.
        request.ContentLength = body.Length

        ' Opening and writing the request stream sit outside the Try, so a connection failure here
        ' is raised to the caller. In SyncOrders, the per-order Catch then logs it.
        Dim requestStream As IO.Stream = request.GetRequestStream()
        requestStream.Write(body, 0, body.Length)
        requestStream.Close()
        Dim apiResult As ApiResponse = Nothing
        Try
            Dim responseStream As IO.Stream = request.GetResponse().GetResponseStream()
            Dim responseReader As IO.StreamReader = New IO.StreamReader(responseStream)
            Dim json As String = responseReader.ReadToEnd()
            responseReader.Close()
            responseStream.Close()
            ' If the parse yields Nothing, the status read on the next line throws
            ' NullReferenceException. The general Catch then turns it into a response with the
            ' fixed failure status.
            apiResult = JsonConvert.DeserializeObject(Of ApiResponse)(json)
            Dim responseStatus As String = apiResult.status
        Catch ex As WebException
            Dim webError As WebException = ex
            ' ProtocolError means the server answered with a non-success HTTP status. Its body is
            ' parsed the same way, so a rejected post still returns the server's status and
            ' message.
            If webError.Status = WebExceptionStatus.ProtocolError Then
                Try
                    Using errorReader As New IO.StreamReader(webError.Response.GetResponseStream())
                        Dim errorJson As String = errorReader.ReadToEnd()
                        apiResult = JsonConvert.DeserializeObject(Of ApiResponse)(errorJson)
                    End Using
                Catch
                    ' If the error body cannot be read or parsed, the original WebException is
                    ' raised out of SendRequest. A throw inside a Catch is not handled by the
                    ' sibling Catch below.
                    Throw webError
                End Try
            End If
        Catch ex As Exception
            ' A new ApiResponse is made only when none was parsed. Otherwise the parsed object
            ' keeps its other fields and gets the fixed status and the exception message.
            If apiResult Is Nothing Then apiResult = New ApiResponse
            apiResult.status = StringLookup.GetString(1624766874)
            apiResult.message = ex.Message
        End Try
        Return apiResult
    End Function

    ''' <summary>
    ''' Runs a sync only when the configuration enables it and the lock file is absent. Otherwise it
    ''' logs at CRITICAL and returns without syncing.
    ''' </summary>
    Sub StartSyncIfEnabled()
        If DatabaseHelper.Config.IsSyncEnabled() = True Then
            If Not IO.File.Exists(DatabaseHelper.LockFilePath) Then
                ' Dispose releases the handle that File.Create opens, so DeleteLockFile can remove
                ' the file later.
                IO.File.Create(DatabaseHelper.LockFilePath).Dispose()
                SyncOrders()
                ' The lock is held five seconds after the run ends, so a start within that window
                ' still finds the file and is refused.
                Thread.Sleep(5000)
                DeleteLockFile()
            Else
                Dim logger As New ActivityLogger()
                Dim entry As New LogEntry
                entry.SetValue(Now)
                entry.SetValue(StringLookup.GetString(1624667575))
                entry.SetValue(MiriLor.LogLevel.CRITICAL)
                entry.SetMessage(StringLookup.GetString(1624667551))
                logger.WriteEntry(entry)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs a lookup command on the alternate connection with the order id and the sync time as
    ''' parameters. The scalar result is ignored, and a failure is logged, not raised, so SyncOrders
    ''' carries on with the next row.
    ''' </summary>
    Sub MarkOrderSynced(ByVal orderId As Long, ByVal syncedAt As Date)
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString)
        Dim command As New SqlClient.SqlCommand()

        command.Parameters.AddWithValue(StringLookup.GetString(1624754270), orderId)
        command.Parameters.AddWithValue(StringLookup.GetString(1624671551), syncedAt)

        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624667258)
        Try
            connection.Open()
            command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger()
            Dim entry As New LogEntry
            entry.SetValue(Now)
            entry.SetValue(StringLookup.GetString(1624667184))
            entry.SetValue(MiriLor.LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as MarkOrderSynced, with only the order id as a parameter. Failures are logged
    ''' and not raised.
    ''' </summary>
    Sub MarkOrderPending(ByVal orderId As Long)
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString)
        Dim command As New SqlClient.SqlCommand()

        command.Parameters.AddWithValue(StringLookup.GetString(1624754270), orderId)
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624667163)
        Try
            connection.Open()
            command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger()
            Dim entry As New LogEntry
            entry.SetValue(Now)
            entry.SetValue(StringLookup.GetString(1624667361))
            entry.SetValue(MiriLor.LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
    End Sub

    ''' <summary>
    ''' SyncOrders builds and posts an order only when this returns 0. The value is the first column
    ''' of the first row of the lookup query, converted with CInt.
    ''' </summary>
    Function GetOrderCount(ByVal orderId As Long) As Integer
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString)
        Dim command As New SqlClient.SqlCommand()
        Dim count As Integer = 0

        command.Parameters.AddWithValue(StringLookup.GetString(1624754270), orderId)
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624667336)
        Try
            connection.Open()
            ' VB converts Nothing (no rows) to 0. DBNull throws instead and ends in the Catch,
            ' which yields -1.
            count = CInt(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger()
            Dim entry As New LogEntry
            entry.SetValue(Now)
            entry.SetValue(StringLookup.GetString(1624667279))
            entry.SetValue(MiriLor.LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
            ' A failed lookup reports -1, distinct from "not yet synced".
            count = -1
        End Try
        Return count
    End Function

    ''' <summary>
    ''' Runs one fixed query on the alternate connection and discards the result. A failure is only
    ''' logged, so the caller gets no signal either way.
    ''' </summary>
    Sub ProbeDatabase()
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString)
        Dim command As New SqlClient.SqlCommand()

        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624666993)
        Try
            connection.Open()

            command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger()
            Dim entry As New LogEntry
            entry.SetValue(Now)
            entry.SetValue(StringLookup.GetString(1624666964))
            entry.SetValue(MiriLor.LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
    End Sub

    ''' <summary>
    ''' Tries to delete the lock file up to 20 times and stops at the first success. Between
    ''' failures it sleeps 10 seconds, so there are at most 19 waits, about 190 seconds, before
    ''' giving up.
    ''' </summary>
    Sub DeleteLockFile()
        If IO.File.Exists(DatabaseHelper.LockFilePath) Then
            For i = 1 To 20
                Try
                    IO.File.Delete(DatabaseHelper.LockFilePath)
                    Exit For
                Catch ex2 As Exception
                    ' Only the twentieth failure is logged, with the lock file path and the last
                    ' error. The file then stays, and StartSyncIfEnabled refuses later runs while
                    ' it exists.
                    If i = 20 Then
                        Dim logger As New ActivityLogger()
                        Dim entry As New LogEntry
                        entry.SetValue(Now)
                        entry.SetValue(StringLookup.GetString(1624666931))
                        entry.SetValue(MiriLor.LogLevel.CRITICAL)
                        entry.SetMessage(StringLookup.GetString(1624743741) & DatabaseHelper.LockFilePath & StringLookup.GetString(1624743710) & ex2.Message)
                        logger.WriteEntry(entry)
                    Else
                        Thread.Sleep(10000)
                    End If
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns True when a query built around the configured source database name runs on the
    ''' primary connection. Any failure is logged and returns False.
    ''' </summary>
    Function CanConnectToDatabase() As Boolean

        Dim query As String = StringLookup.GetString(1624753538) & DatabaseHelper.Config.GetSourceDatabase() & StringLookup.GetString(1624666910)
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand()
        Dim entry As LogEntry
        command.Connection = connection
        Try
            connection.Open()
            ' The command text is set only after the connection opens, so a failed Open reaches
            ' the Catch before any query is run.
            command.CommandText = query
            command.ExecuteScalar()
            connection.Close()
            Return True
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger()
            entry = New LogEntry
            entry.SetValue(Now)
            entry.SetValue(StringLookup.GetString(1624666871))
            entry.SetValue(MiriLor.LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
            Return False
        End Try

    End Function
End Module
