' Copies order rows from one SQL database into a sync table, then turns pending sync rows into
' shipment or credit memo posts to a web API and records the outcome back in SQL. SyncOrders reads
' orders and hands each row to InsertOrderRecord. ProcessPendingFulfillments reads sync rows and
' filters each one through IsAlreadyProcessed, IsReadyToProcess and GetOrderStatus. It then
' fetches the remote order with FetchOrder and GetJson, posts through PostShipment or
' PostCreditMemo and their Send methods, and calls UpdateOrderStatus after an "ok" reply. Each
' database helper opens its own connection, so the lookups run while the outer reader still holds
' a separate one, and every failure is written through ActivityLogger.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports Newtonsoft.Json

Module OrderSyncJob2

    ''' <summary>
    ''' Reads every order row on a connection from BuildConnectionString and inserts each one
    ''' through InsertOrderRecord, which uses the alternate connection string, so the reader and the
    ''' inserts never share a connection.
    ''' </summary>
    Public Sub SyncOrders()
        Dim orderReader As SqlDataReader = Nothing
        Dim orderRecord As OrderRecord
        Dim logMessage As ActivityLogger.LogEntry
        Dim SQLConn As SqlConnection
        Dim sqlcmdGetOrders As SqlCommand
        Dim logService As New ActivityLogger

        logMessage = New ActivityLogger.LogEntry
        logMessage.TimeStamp = Now
        ' LogMessage is set only here, so the error entry written in the Catch carries this text
        ' with the exception message as its detail.
        logMessage.LogMessage = StringLookup.GetString(1624629870)

        SQLConn = New SqlConnection(DatabaseHelper.BuildConnectionString())
        sqlcmdGetOrders = New SqlCommand
        orderRecord = New OrderRecord
        sqlcmdGetOrders.Connection = SQLConn
        ' The query text is built from lookup fragments joined around the two configured database
        ' names, with no parameters, so those configuration values become part of the SQL itself.
        sqlcmdGetOrders.CommandText = StringLookup.GetString(1624629834) & DatabaseHelper.Config.OrderDatabase & StringLookup.GetString(1624629981) & DatabaseHelper.Config.SyncDatabase & StringLookup.GetString(1624629566)

        Try
            SQLConn.Open()
            orderReader = sqlcmdGetOrders.ExecuteReader()

            ' An empty result skips the loop and goes straight to closing the reader and
            ' connection.
            If orderReader.HasRows Then
                While orderReader.Read()
                    ' CLng, CStr, CInt and CDate throw on a DBNull column, which jumps to the
                    ' Catch and ends the whole run; rows inserted before that point stay inserted.
                    orderRecord.OrderId = CLng(orderReader.Item(StringLookup.GetString(1624716269)))
                    orderRecord.CustomerName = CStr(orderReader.Item(StringLookup.GetString(1624739130)))
                    orderRecord.CustomerEmail = CStr(orderReader.Item(StringLookup.GetString(1624716233)))
                    orderRecord.OrderNumber = CStr(orderReader.Item(StringLookup.GetString(1624716218)))
                    orderRecord.OrderStatus = CStr(orderReader.Item(StringLookup.GetString(1624623662)))
                    orderRecord.StoreId = CInt(orderReader.Item(StringLookup.GetString(1624715537)))
                    orderRecord.ItemCount = CInt(orderReader.Item(StringLookup.GetString(1624629525)))
                    ' ToString is used here instead of CStr, so a DBNull in this column becomes an
                    ' empty string instead of ending the run.
                    orderRecord.ChannelOrderId = orderReader.Item(StringLookup.GetString(1624715435)).ToString()
                    orderRecord.OrderDate = CDate(orderReader.Item(StringLookup.GetString(1624706175)))

                    ' The same orderRecord is overwritten for every row, so InsertOrderRecord must
                    ' finish with it before the next Read. A failed insert is logged and returns
                    ' False, which is ignored here, and the loop moves on.
                    InsertOrderRecord(orderRecord)
                End While
            End If

            ' The reader is closed before its connection; the Catch below repeats both closes
            ' because an exception skips these lines.
            orderReader.Close()
            SQLConn.Close()

        Catch ex As Exception
            ' The reader is still Nothing if Open or ExecuteReader failed, so it is closed only
            ' when it was created.
            If orderReader IsNot Nothing Then
                orderReader.Close()
            End If
            SQLConn.Close()
            logMessage.TimeStamp = Now
            logMessage.LogLevel = MiriLor.LogLevel.ERRORS
            logMessage.LogMessageDetail = ex.Message
            logService.WriteEntry(logMessage)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False on any failure, and the failure is logged as an error.
    ''' </summary>
    Public Function InsertOrderRecord(order As OrderRecord) As Boolean
        ' Opens a new connection for each call. Of the nine fields SyncOrders fills in, only
        ' OrderId, OrderNumber, OrderStatus and ChannelOrderId are sent as parameters.
        Dim SQLConn As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim sqlcmdInsertOrder As New SqlCommand

        ' The first two parameter names come from the same lookup keys used by UpdateOrderStatus,
        ' so both commands bind the order id and order number under the same names.
        sqlcmdInsertOrder.Parameters.AddWithValue(StringLookup.GetString(1624754270), order.OrderId)
        sqlcmdInsertOrder.Parameters.AddWithValue(StringLookup.GetString(1624687579), order.OrderNumber)
        sqlcmdInsertOrder.Parameters.AddWithValue(StringLookup.GetString(1624671551), order.OrderStatus)
        sqlcmdInsertOrder.Parameters.AddWithValue(StringLookup.GetString(1624651724), order.ChannelOrderId)

        sqlcmdInsertOrder.Connection = SQLConn
        ' Only the sync database name is joined into this text, while the values arrive as
        ' parameters.
        sqlcmdInsertOrder.CommandText = StringLookup.GetString(1624755913) & DatabaseHelper.Config.SyncDatabase & StringLookup.GetString(1624629508)

        Dim result As Boolean
        Try
            SQLConn.Open()
            ' The scalar result is discarded; success means only that no exception was raised.
            sqlcmdInsertOrder.ExecuteScalar()
            SQLConn.Close()
            result = True
        Catch ex As Exception
            SQLConn.Close()
            result = False
            Dim logService As New ActivityLogger
            Dim logMessage As New ActivityLogger.LogEntry
            logMessage.TimeStamp = Now
            logMessage.LogLevel = MiriLor.LogLevel.ERRORS
            logMessage.LogMessageDetail = ex.Message
            logService.WriteEntry(logMessage)
        End Try

        ' Reached on both paths, because the Catch handles the exception instead of rethrowing it,
        ' so the command and connection are disposed after every call.
        sqlcmdInsertOrder.Dispose()
        SQLConn.Dispose()
        Return result
    End Function

    ''' <summary>
    ''' One parameterised call, False on any failure, and the failure is logged as an error.
    ''' </summary>
    Public Function UpdateOrderStatus(fulfillment As FulfillmentRecord, status As String) As Boolean
        ' Called by ProcessPendingFulfillments only after the API answers "ok", with the mapped
        ' status value. Unlike the other commands, its text is a single lookup with no configured
        ' database name joined in.
        Dim SQLConn As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim sqlcmdUpdateStatus As New SqlCommand

        sqlcmdUpdateStatus.Parameters.AddWithValue(StringLookup.GetString(1624754270), fulfillment.OrderId)
        sqlcmdUpdateStatus.Parameters.AddWithValue(StringLookup.GetString(1624687579), fulfillment.OrderNumber)
        sqlcmdUpdateStatus.Parameters.AddWithValue(StringLookup.GetString(1624656923), status)

        sqlcmdUpdateStatus.Connection = SQLConn
        sqlcmdUpdateStatus.CommandText = StringLookup.GetString(1624629667)

        Dim result As Boolean
        Try
            SQLConn.Open()
            sqlcmdUpdateStatus.ExecuteScalar()
            SQLConn.Close()
            result = True
        Catch ex As Exception
            SQLConn.Close()
            result = False
            Dim logService As New ActivityLogger
            Dim logMessage As New ActivityLogger.LogEntry
            logMessage.TimeStamp = Now
            logMessage.LogLevel = MiriLor.LogLevel.ERRORS
            ' Unlike the other helpers, this entry uses a literal message, so a failed update can
            ' be picked out in the log by its text.
            logMessage.LogMessage = "Order status update failed"
            logMessage.LogMessageDetail = ex.Message
            logService.WriteEntry(logMessage)
        End Try

        sqlcmdUpdateStatus.Dispose()
        SQLConn.Dispose()
        Return result
    End Function

    ''' <summary>
    ''' Reads sync rows on an alternate-string connection. Each row passes through several
    ''' independent checks, and only an order that is not yet processed, is ready, and has one of
    ''' two accepted statuses leads to an API post. Any exception that reaches the outer Catch stops
    ''' the remaining rows.
    ''' </summary>
    Public Sub ProcessPendingFulfillments()
        Dim logMessage As ActivityLogger.LogEntry
        Dim fulfillment As FulfillmentRecord
        Dim orderData As OrderResponse
        Dim fulfillmentStatus As String
        Dim creditMemo As CreditMemoRequest
        Dim shipment As ShipmentRequest
        Dim fulfillmentReader As SqlDataReader = Nothing
        Dim itemIndex, memoIndex As Integer
        Dim logService As New ActivityLogger

        logMessage = New ActivityLogger.LogEntry
        logMessage.TimeStamp = Now
        ' One log entry is reused for the whole run: each write changes only TimeStamp, LogLevel
        ' and LogMessageDetail, so every entry repeats this LogMessage.
        logMessage.LogMessage = StringLookup.GetString(1624629324)

        Dim SQLConn As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim shipResult As ShipmentMessages.ShipmentResponse
        Dim shipItem As ShipmentItem
        Dim memoResult As CreditMemoResponse
        Dim memoItem As CreditMemoItem
        Dim sqlcmdGetFulfillments As New SqlCommand

        fulfillment = New FulfillmentRecord
        sqlcmdGetFulfillments.Connection = SQLConn
        ' The configured sync database name is joined between two lookup fragments to form the
        ' query.
        sqlcmdGetFulfillments.CommandText = StringLookup.GetString(1624629301) & DatabaseHelper.Config.SyncDatabase & StringLookup.GetString(1624629499)

        Try
            SQLConn.Open()
            fulfillmentReader = sqlcmdGetFulfillments.ExecuteReader()

            If fulfillmentReader.HasRows Then
                While fulfillmentReader.Read()
                    ' One FulfillmentRecord is overwritten for each row, and a DBNull in any of
                    ' these four columns throws, which ends the loop through the outer Catch.
                    fulfillment.OrderId = CLng(fulfillmentReader.Item(StringLookup.GetString(1624716269)))
                    fulfillment.OrderNumber = CStr(fulfillmentReader.Item(StringLookup.GetString(1624716218)))
                    fulfillment.StatusDate = CDate(fulfillmentReader.Item(StringLookup.GetString(1624629445)))
                    fulfillment.ChannelOrderId = CStr(fulfillmentReader.Item(StringLookup.GetString(1624715435)))

                    ' AndAlso means IsReadyToProcess is queried only for orders IsAlreadyProcessed
                    ' reports as not done. Each check opens its own connection, so two extra round
                    ' trips can occur per row.
                    If Not IsAlreadyProcessed(fulfillment.OrderId) AndAlso IsReadyToProcess(fulfillment.OrderId) Then
                        ' GetOrderStatus returns Nothing when its query fails or finds no row, and
                        ' a Nothing status matches neither accepted value below, so the row is
                        ' skipped.
                        fulfillmentStatus = GetOrderStatus(fulfillment.OrderId)

                        If fulfillmentStatus IsNot Nothing And (fulfillmentStatus = StringLookup.GetString(1624629427) Or fulfillmentStatus = StringLookup.GetString(1624735925)) Then
                            If fulfillmentStatus = StringLookup.GetString(1624629427) Then
                                ' The two accepted source statuses are translated into the values
                                ' used for the branch choice and sent to the API: the first leads
                                ' to a shipment, the second to a credit memo.
                                fulfillmentStatus = StringLookup.GetString(1624629419)
                            ElseIf fulfillmentStatus = StringLookup.GetString(1624735925) Then
                                fulfillmentStatus = StringLookup.GetString(1624629403)
                            End If

                            ' Asks for page 1 with page size 1, filtered by the channel order id,
                            ' and only orders(0) of the reply is used afterwards.
                            orderData = FetchOrder(1, 1, fulfillment.ChannelOrderId)

                            ' The reply must have status "ok" and a message other than the lookup
                            ' value; any other reply skips the row without logging.
                            If orderData.status = "ok" And orderData.message <> StringLookup.GetString(1624629386) Then
                                If fulfillmentStatus = StringLookup.GetString(1624629419) Then
                                    ' The local order number serves as both the shipment id and
                                    ' its number, and created_date uses the current culture's
                                    ' default date format.
                                    shipment = New ShipmentRequest
                                    shipment.id = fulfillment.OrderNumber
                                    shipment.shipment_number = fulfillment.OrderNumber
                                    shipment.shipping_method = StringLookup.GetString(1624766739)
                                    shipment.created_date = Now.ToString()
                                    shipment.status = fulfillmentStatus
                                    ' The array length matches the remote order's line items: with
                                    ' 3 items Count - 1 is 2, giving slots 0 to 2. With no items
                                    ' the bound is -1, an empty array, and the loop below runs
                                    ' zero times.
                                    ReDim shipment.items(orderData.orders(0).items.Count - 1)

                                    itemIndex = 0
                                    For itemIndex = 0 To shipment.items.Count - 1
                                        shipItem = New ShipmentItem
                                        shipItem.id = orderData.orders(0).items(itemIndex).id
                                        shipItem.qty = orderData.orders(0).items(itemIndex).qty
                                        ' Both id and order_item_id take the remote line item id,
                                        ' and qty is copied unchanged.
                                        shipItem.order_item_id = orderData.orders(0).items(itemIndex).id
                                        shipment.items(itemIndex) = shipItem
                                    Next

                                    shipResult = New ShipmentMessages.ShipmentResponse
                                    ' The URL uses the remote order id from the API reply, not the
                                    ' local OrderId.
                                    shipResult = PostShipment(shipment, orderData.orders(0).id)

                                    ' SendShipmentPayload returns Nothing after a WebException
                                    ' that is not a protocol error, and in that case nothing is
                                    ' logged and the status is left as it was.
                                    If shipResult IsNot Nothing Then
                                        If shipResult.status = "ok" Then
                                            ' The update's Boolean result is not checked. A failed
                                            ' update logs its own error, yet the informational
                                            ' entry below is still written.
                                            UpdateOrderStatus(fulfillment, fulfillmentStatus)
                                            logMessage.TimeStamp = Now
                                            logMessage.LogLevel = MiriLor.LogLevel.INFORMATIONAL
                                            ' The detail is the order number placed between two
                                            ' lookup fragments, for example the fragments around
                                            ' "SO1001".
                                            logMessage.LogMessageDetail = StringLookup.GetString(1624579965) & fulfillment.OrderNumber & StringLookup.GetString(1624579949)
                                            logService.WriteEntry(logMessage)
                                        Else
                                            logMessage.TimeStamp = Now
                                            logMessage.LogLevel = MiriLor.LogLevel.ERRORS
                                            ' The API's own status text becomes the error detail,
                                            ' for example "error" when SendShipmentPayload's
                                            ' general Catch ran.
                                            logMessage.LogMessageDetail = shipResult.status
                                            logService.WriteEntry(logMessage)
                                        End If
                                    End If

                                ElseIf fulfillmentStatus = StringLookup.GetString(1624629403) Then
                                    ' Mirrors the shipment branch, but also copies the remote
                                    ' order's shipping, tax, subtotal and grand total into the
                                    ' memo.
                                    creditMemo = New CreditMemoRequest
                                    creditMemo.id = fulfillment.OrderNumber
                                    creditMemo.creditmemo_number = fulfillment.OrderNumber
                                    ' Uses the short date form, unlike the full date and time
                                    ' string sent with a shipment.
                                    creditMemo.created_date = Now.ToShortDateString()
                                    creditMemo.status = StringLookup.GetString(1624579922)
                                    creditMemo.shipping = orderData.orders(0).shipping_cost
                                    creditMemo.tax = orderData.orders(0).tax
                                    creditMemo.subtotal = orderData.orders(0).subtotal
                                    creditMemo.grandtotal = orderData.orders(0).grandtotal
                                    ' Sized the same way as the shipment items, so an order with
                                    ' no line items sends an empty items array.
                                    ReDim creditMemo.items(orderData.orders(0).items.Count - 1)

                                    memoIndex = 0
                                    For memoIndex = 0 To creditMemo.items.Count - 1
                                        memoItem = New CreditMemoItem
                                        memoItem.id = orderData.orders(0).items(memoIndex).id
                                        memoItem.qty = orderData.orders(0).items(memoIndex).qty
                                        memoItem.order_item_id = orderData.orders(0).items(memoIndex).id
                                        creditMemo.items(memoIndex) = memoItem
                                    Next

                                    memoResult = New CreditMemoResponse
                                    ' Posted against the remote order id from the fetched order.
                                    memoResult = PostCreditMemo(creditMemo, orderData.orders(0).id)

                                    If memoResult IsNot Nothing Then
                                        If memoResult.status = "ok" Then
                                            ' As with shipments, the local status changes only
                                            ' after an "ok" reply, and the return value is
                                            ' ignored.
                                            UpdateOrderStatus(fulfillment, fulfillmentStatus)
                                            logMessage.TimeStamp = Now
                                            logMessage.LogLevel = MiriLor.LogLevel.INFORMATIONAL
                                            logMessage.LogMessageDetail = StringLookup.GetString(1624579916) & fulfillment.OrderNumber & StringLookup.GetString(1624579949)
                                            logService.WriteEntry(logMessage)
                                        Else
                                            logMessage.TimeStamp = Now
                                            logMessage.LogLevel = MiriLor.LogLevel.ERRORS
                                            logMessage.LogMessageDetail = memoResult.status
                                            logService.WriteEntry(logMessage)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End While
            End If

            ' Closing the reader first releases the connection it holds before the connection
            ' itself is closed.
            fulfillmentReader.Close()
            SQLConn.Close()

        Catch ex As Exception
            ' The reader is Nothing if the failure came from Open or ExecuteReader.
            If fulfillmentReader IsNot Nothing Then
                fulfillmentReader.Close()
            End If
            SQLConn.Close()
            logMessage.TimeStamp = Now
            logMessage.LogLevel = MiriLor.LogLevel.ERRORS
            logMessage.LogMessageDetail = ex.Message
            logService.WriteEntry(logMessage)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first column of the first row for the given order id as a string, or Nothing on
    ''' any failure.
    ''' </summary>
    Private Function GetOrderStatus(orderId As Long) As String
        Dim logMessage As ActivityLogger.LogEntry
        Dim SQLConn As SqlConnection
        Dim sqlcmdGetStatus As SqlCommand
        Dim fldStatus As String
        Dim logService As New ActivityLogger

        logMessage = New ActivityLogger.LogEntry
        logMessage.TimeStamp = Now
        ' This text appears in the log only if the query fails.
        logMessage.LogMessage = StringLookup.GetString(1624579891)

        SQLConn = New SqlConnection(DatabaseHelper.BuildConnectionString())
        sqlcmdGetStatus = New SqlCommand
        fldStatus = Nothing
        sqlcmdGetStatus.Connection = SQLConn

        ' The order id is passed as a parameter, while the configured order database name is
        ' joined into the text.
        sqlcmdGetStatus.Parameters.AddWithValue(StringLookup.GetString(1624754270), orderId)

        sqlcmdGetStatus.CommandText = StringLookup.GetString(1624579868) & DatabaseHelper.Config.OrderDatabase & StringLookup.GetString(1624580095)

        Try
            SQLConn.Open()
            ' When no row matches, ExecuteScalar gives Nothing, so ToString throws and the Catch
            ' returns Nothing. A DBNull value instead becomes an empty string, which matches no
            ' accepted status.
            fldStatus = sqlcmdGetStatus.ExecuteScalar().ToString()
            SQLConn.Close()
        Catch ex As Exception
            SQLConn.Close()
            fldStatus = Nothing
            logMessage.TimeStamp = Now
            logMessage.LogLevel = MiriLor.LogLevel.ERRORS
            logMessage.LogMessageDetail = ex.Message
            logService.WriteEntry(logMessage)
        End Try

        Return fldStatus

    End Function

    ''' <summary>
    ''' Returns True when the scalar query yields any nonzero integer for the order id, and False
    ''' otherwise.
    ''' </summary>
    Private Function IsReadyToProcess(orderId As Long) As Boolean
        Dim logMessage As ActivityLogger.LogEntry
        Dim SQLConn As SqlConnection
        Dim sqlcmdCheck As SqlCommand
        Dim result As Boolean
        Dim checkResult As Integer
        Dim logService As New ActivityLogger

        logMessage = New ActivityLogger.LogEntry
        logMessage.TimeStamp = Now
        logMessage.LogMessage = StringLookup.GetString(1624580027)

        SQLConn = New SqlConnection(DatabaseHelper.BuildConnectionString())
        sqlcmdCheck = New SqlCommand
        checkResult = 0
        sqlcmdCheck.Connection = SQLConn

        sqlcmdCheck.Parameters.AddWithValue(StringLookup.GetString(1624754270), orderId)

        sqlcmdCheck.CommandText = StringLookup.GetString(1624743446) & DatabaseHelper.Config.OrderDatabase & StringLookup.GetString(1624580004)

        Try
            SQLConn.Open()
            ' CInt(Nothing) is 0, so a missing row reads as not ready. A DBNull or non-numeric
            ' value throws, is logged, and leaves checkResult at 0.
            checkResult = CInt(sqlcmdCheck.ExecuteScalar())
            SQLConn.Close()
        Catch ex As Exception
            SQLConn.Close()
            logMessage.TimeStamp = Now
            logMessage.LogLevel = MiriLor.LogLevel.ERRORS
            logMessage.LogMessageDetail = ex.Message
            logService.WriteEntry(logMessage)
        End Try

        ' Worked values: a result of 0 gives False, while 1 or 5 give True, as does a negative
        ' value.
        If checkResult = 0 Then
            result = False
        Else
            result = True
        End If

        Return result
    End Function

    ''' <summary>
    ''' Built like IsReadyToProcess, with the same first lookup fragment and a different closing
    ''' fragment, so only the tail of the query differs.
    ''' </summary>
    Private Function IsAlreadyProcessed(orderId As Long) As Boolean
        Dim logMessage As ActivityLogger.LogEntry
        Dim SQLConn As SqlConnection
        Dim sqlcmdCheck As SqlCommand
        Dim result As Boolean
        Dim checkResult As Integer
        Dim logService As New ActivityLogger

        logMessage = New ActivityLogger.LogEntry
        logMessage.TimeStamp = Now
        logMessage.LogMessage = StringLookup.GetString(1624579691)

        SQLConn = New SqlConnection(DatabaseHelper.BuildConnectionString())
        sqlcmdCheck = New SqlCommand
        checkResult = 0
        sqlcmdCheck.Connection = SQLConn

        sqlcmdCheck.Parameters.AddWithValue(StringLookup.GetString(1624754270), orderId)

        sqlcmdCheck.CommandText = StringLookup.GetString(1624743446) & DatabaseHelper.Config.OrderDatabase & StringLookup.GetString(1624579671)

        Try
            SQLConn.Open()
            checkResult = CInt(sqlcmdCheck.ExecuteScalar())
            SQLConn.Close()
        Catch ex As Exception
            SQLConn.Close()
            logMessage.TimeStamp = Now
            logMessage.LogLevel = MiriLor.LogLevel.ERRORS
            logMessage.LogMessageDetail = ex.Message
            logService.WriteEntry(logMessage)
        End Try

        ' A failed query also returns False, which means ProcessPendingFulfillments treats an
        ' order as not yet processed when this check errors.
        If checkResult = 0 Then
            result = False
        Else
            result = True
        End If

        Return result
    End Function

    ''' <summary>
    ''' Builds the order lookup URL from the configured account id, page, page size and order id,
    ''' then sends it through GetJson. The parms dictionary and serializer settings here play no
    ''' part in the request.
    ''' </summary>
    Public Function FetchOrder(page As Integer, pageSize As Integer, orderId As String) As OrderResponse

        Dim parms As Dictionary(Of String, Object)
        parms = New Dictionary(Of String, Object)

        Dim jsonSerialiserSettings As New JsonSerializerSettings()

        Dim urlStr As String
        ' Trim removes spaces around the configured account id, while orderId is joined in without
        ' any encoding.
        urlStr = StringLookup.GetString(1624734869) & Trim(DatabaseHelper.Config.AccountId) & StringLookup.GetString(1624579621) & page.ToString() & StringLookup.GetString(1624658730) & pageSize.ToString() & StringLookup.GetString(1624579584) & orderId & StringLookup.GetString(1624579808)

        Dim success As OrderResponse
        ' The request goes out as a PUT with no body, and GetJson deserializes the reply as an
        ' OrderResponse.
        success = GetJson(New Uri(urlStr), "application/json", "PUT")

        Dim logService As New ActivityLogger

        Dim logMessage As New ActivityLogger.LogEntry

        logMessage.TimeStamp = Now
        logMessage.LogLevel = MiriLor.LogLevel.DEBUGGING
        logMessage.LogMessage = "Here is the return"
        ' If GetJson rethrows a protocol-error WebException, this line is never reached and the
        ' exception goes to the caller.
        logMessage.LogMessageDetail = success.status
        logService.WriteEntry(logMessage)

        Return success

    End Function

    ''' <summary>
    ''' Sends the request with API key and secret headers and deserializes the reply as an
    ''' OrderResponse. On a protocol error it reads the error body instead, and for other exceptions
    ''' it returns a result with status "error".
    ''' </summary>
    Public Function GetJson(uriObj As Uri, contentType As String, methodType As String) As OrderResponse
        Dim logMessage As ActivityLogger.LogEntry
        Dim orderResult As OrderResponse
        orderResult = New OrderResponse

        Dim httpRequest As WebRequest
        httpRequest = WebRequest.Create(uriObj)

        ' Both credentials are read from configuration on each call and sent as plain request
        ' headers.
        httpRequest.Headers.Add("x-api-key", DatabaseHelper.Config.ApiKey)
        httpRequest.Headers.Add("x-api-secret", DatabaseHelper.Config.ApiSecret)
        httpRequest.ContentType = contentType
        httpRequest.Method = methodType

        Dim responseData As String

        Dim logService As New ActivityLogger
        logMessage = New ActivityLogger.LogEntry

        logMessage.TimeStamp = Now
        logMessage.LogMessage = StringLookup.GetString(1624579789)

        Dim jsonSerialiserSettings As New JsonSerializerSettings()
        jsonSerialiserSettings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        jsonSerialiserSettings.Formatting = Formatting.None
        jsonSerialiserSettings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        Try
            Dim respStream As System.IO.Stream
            ' GetResponse raises a WebException for non-success HTTP codes, which sends control to
            ' the first Catch.
            respStream = httpRequest.GetResponse().GetResponseStream()
            Dim respReader As StreamReader
            respReader = New StreamReader(respStream)

            responseData = respReader.ReadToEnd()

            respReader.Close()
            respStream.Close()

            ' The result is replaced by whatever the JSON yields, which is Nothing for a literal
            ' null body.
            orderResult = JsonConvert.DeserializeObject(Of OrderResponse)(responseData)

        Catch ex As WebException
            ' A WebException without ProtocolError, such as a timeout or DNS failure, is not
            ' logged, and the fresh OrderResponse created at the top is returned unchanged.
            If ex.Status = WebExceptionStatus.ProtocolError Then
                '  if it's a Protocol error, there may be a JSON body here!
                Try
                    '  so try to get it
                    Using errReader As New StreamReader(ex.Response.GetResponseStream())
                        orderResult = JsonConvert.DeserializeObject(Of OrderResponse)(errReader.ReadToEnd())
                    End Using
                Catch
                    ' Rethrowing inside this nested Catch bypasses the sibling Catch ex As
                    ' Exception below, so the WebException reaches FetchOrder's caller.
                    Throw ex

                End Try
            End If
        Catch ex As Exception
            ' The same message is written twice, once as the exception detail and once as the
            ' response data.
            responseData = ex.Message
            logMessage.TimeStamp = Now
            logMessage.LogLevel = MiriLor.LogLevel.ERRORS
            logMessage.LogMessageDetail = ex.Message
            logService.WriteEntry(logMessage)

            logMessage.LogMessageDetail = responseData
            logService.WriteEntry(logMessage)

            ' Callers test status against "ok", so this value makes ProcessPendingFulfillments
            ' skip the row.
            orderResult.status = "error"
            orderResult.message = ex.Message
        End Try

        Return orderResult

    End Function

    ''' <summary>
    ''' Serializes the shipment without indentation and with non-ASCII characters escaped, then
    ''' POSTs the UTF-8 bytes to an order-specific URL through SendShipmentPayload.
    ''' </summary>
    Public Function PostShipment(shipment As ShipmentRequest, orderId As String) As ShipmentMessages.ShipmentResponse
        Dim parms As Dictionary(Of String, Object)
        parms = New Dictionary(Of String, Object)

        Dim jsonBody As String

        Dim jsonSerialiserSettings As New JsonSerializerSettings()
        jsonSerialiserSettings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        jsonSerialiserSettings.Formatting = Formatting.None
        jsonSerialiserSettings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        jsonBody = JsonConvert.SerializeObject(shipment,
                                                   jsonSerialiserSettings)

        ' The URL has the same base and account id as FetchOrder, then the remote order id and a
        ' shipment-specific closing fragment.
        Dim uriObj As New Uri(StringLookup.GetString(1624734869) & Trim(DatabaseHelper.Config.AccountId) & StringLookup.GetString(1624667403) & orderId & StringLookup.GetString(1624579765))

        Dim bytesToSend As Byte()
        ' Encoding to bytes first means ContentLength in SendShipmentPayload counts bytes, not
        ' characters, for non-ASCII text.
        bytesToSend = System.Text.Encoding.UTF8.GetBytes(jsonBody)
        Return SendShipmentPayload(uriObj, bytesToSend, "application/json", "POST")
    End Function

    ''' <summary>
    ''' Writes the body, then reads and deserializes the reply. It returns Nothing only when a
    ''' WebException other than a protocol error occurs.
    ''' </summary>
    Public Function SendShipmentPayload(uriObj As Uri, content As Byte(), contentType As String, methodType As String) As ShipmentMessages.ShipmentResponse
        Dim logService As New ActivityLogger
        Dim logMessage As New ActivityLogger.LogEntry

        logMessage.TimeStamp = Now
        logMessage.LogMessage = StringLookup.GetString(1624579749)

        Dim httpDataRequest As WebRequest
        httpDataRequest = WebRequest.Create(uriObj)
        httpDataRequest.Headers.Add("x-api-key", DatabaseHelper.Config.ApiKey)
        httpDataRequest.Headers.Add("x-api-secret", DatabaseHelper.Config.ApiSecret)
        httpDataRequest.ContentType = contentType
        httpDataRequest.Method = methodType

        httpDataRequest.ContentLength = content.Length
        Dim httpReqData As System.IO.Stream
        ' Opening and writing the request stream happens before the Try, so a connection failure
        ' here propagates to ProcessPendingFulfillments and ends its run.
        httpReqData = httpDataRequest.GetRequestStream()
        httpReqData.Write(content, 0, content.Length)
        httpReqData.Close()

        Dim sendResult As ShipmentMessages.ShipmentResponse = Nothing
        Try
            Dim respStream As System.IO.Stream
            respStream = httpDataRequest.GetResponse().GetResponseStream()
            Dim respReader As StreamReader
            respReader = New StreamReader(respStream)

            Dim responseData As String
            responseData = respReader.ReadToEnd()

            respReader.Close()
            respStream.Close()

            sendResult = JsonConvert.DeserializeObject(Of ShipmentMessages.ShipmentResponse)(responseData)
            Dim testResp As String
            ' Reading status throws when the body deserialized to Nothing, which sends control to
            ' the general Catch and yields a fresh response with status "error".
            testResp = sendResult.status

        Catch ex As WebException
            ' As in GetJson, a protocol error body becomes the result, and a failure to read it
            ' rethrows the original WebException to the caller.
            If ex.Status = WebExceptionStatus.ProtocolError Then
                '  if it's a Protocol error, there may be a JSON body here!
                Try
                    '  so try to get it
                    Using errReader As New StreamReader(ex.Response.GetResponseStream())
                        sendResult = JsonConvert.DeserializeObject(Of ShipmentMessages.ShipmentResponse)(errReader.ReadToEnd())
                    End Using
                Catch
                    Throw ex

                End Try
            End If
        Catch ex As Exception
            ' sendResult may already hold a deserialized object when the failure came after
            ' deserialization, so it is reused rather than replaced.
            If sendResult Is Nothing Then
                sendResult = New ShipmentMessages.ShipmentResponse
            End If
            sendResult.status = "error"
            sendResult.message = ex.Message
        End Try

        Return sendResult

    End Function

    ''' <summary>
    ''' Runs one scalar query against the configured sync database and reports whether it completed
    ''' without an exception.
    ''' </summary>
    Public Function TestConnection() As Boolean
        Dim logMessage As ActivityLogger.LogEntry
        Dim SQLConn As SqlConnection
        Dim sqlcmdTestConnection As SqlCommand
        Dim result As Boolean

        ' The configured sync database name is joined between two lookup fragments to form the
        ' test query.
        Dim testQuery As String = StringLookup.GetString(1624753538) & DatabaseHelper.Config.SyncDatabase & StringLookup.GetString(1624579713)

        SQLConn = New SqlConnection(DatabaseHelper.BuildConnectionString())
        sqlcmdTestConnection = New SqlCommand
        sqlcmdTestConnection.Connection = SQLConn

        Try

            SQLConn.Open()
            sqlcmdTestConnection.CommandText = testQuery
            sqlcmdTestConnection.ExecuteScalar()
            SQLConn.Close()
            result = True

        Catch ex As Exception
            SQLConn.Close()
            result = False
            Dim dbLogger As New ActivityLogger

            logMessage = New ActivityLogger.LogEntry

            logMessage.TimeStamp = Now
            ' A failed connection test is logged at CRITICAL, the highest level used in this
            ' module.
            logMessage.LogLevel = MiriLor.LogLevel.CRITICAL
            logMessage.LogMessage = StringLookup.GetString(1624579101)
            logMessage.LogMessageDetail = ex.Message
            dbLogger.WriteEntry(logMessage)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Built the same way as PostShipment; the URL differs only in its closing fragment, and the
    ''' reply is read as a CreditMemoResponse.
    ''' </summary>
    Public Function PostCreditMemo(creditMemo As CreditMemoRequest, orderId As String) As CreditMemoResponse
        Dim parms As Dictionary(Of String, Object)
        parms = New Dictionary(Of String, Object)

        Dim jsonBody As String

        Dim jsonSerialiserSettings As New JsonSerializerSettings()
        jsonSerialiserSettings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        jsonSerialiserSettings.Formatting = Formatting.None
        jsonSerialiserSettings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        jsonBody = JsonConvert.SerializeObject(creditMemo,
                                                   jsonSerialiserSettings)

        Dim uriObj As New Uri(StringLookup.GetString(1624734869) & Trim(DatabaseHelper.Config.AccountId) & StringLookup.GetString(1624667403) & orderId & StringLookup.GetString(1624579321))

        Dim bytesToSend As Byte()
        bytesToSend = System.Text.Encoding.UTF8.GetBytes(jsonBody)
        Return SendCreditMemoPayload(uriObj, bytesToSend, "application/json", "POST")
    End Function

    ''' <summary>
    ''' Same request, error and fallback flow as SendShipmentPayload, but typed to
    ''' CreditMemoResponse.
    ''' </summary>
    Public Function SendCreditMemoPayload(uriObj As Uri, content As Byte(), contentType As String, methodType As String) As CreditMemoResponse
        Dim logService As New ActivityLogger
        Dim logMessage As New ActivityLogger.LogEntry

        logMessage.TimeStamp = Now
        logMessage.LogMessage = StringLookup.GetString(1624579311)

        Dim httpDataRequest As WebRequest
        httpDataRequest = WebRequest.Create(uriObj)
        httpDataRequest.Headers.Add("x-api-key", DatabaseHelper.Config.ApiKey)
        httpDataRequest.Headers.Add("x-api-secret", DatabaseHelper.Config.ApiSecret)
        httpDataRequest.ContentType = contentType
        httpDataRequest.Method = methodType

        httpDataRequest.ContentLength = content.Length
        Dim httpReqData As System.IO.Stream
        httpReqData = httpDataRequest.GetRequestStream()
        httpReqData.Write(content, 0, content.Length)
        httpReqData.Close()

        Dim memoResult As CreditMemoResponse = Nothing
        Try
            Dim respStream As System.IO.Stream
            respStream = httpDataRequest.GetResponse().GetResponseStream()
            Dim respReader As StreamReader
            respReader = New StreamReader(respStream)

            Dim responseData As String
            responseData = respReader.ReadToEnd()

            respReader.Close()
            respStream.Close()

            memoResult = JsonConvert.DeserializeObject(Of CreditMemoResponse)(responseData)
            Dim testResp As String
            ' Touching status forces a NullReferenceException for a null body, so the caller
            ' receives status "error" instead of Nothing.
            testResp = memoResult.status

        Catch ex As WebException
            If ex.Status = WebExceptionStatus.ProtocolError Then
                '  if it's a Protocol error, there may be a JSON body here!
                Try
                    '  so try to get it
                    Using errReader As New StreamReader(ex.Response.GetResponseStream())
                        memoResult = JsonConvert.DeserializeObject(Of CreditMemoResponse)(errReader.ReadToEnd())
                    End Using
                Catch
                    Throw ex

                End Try
            End If
        Catch ex As Exception
            ' A memo result already deserialized before the failure keeps its other fields, and
            ' only status and message are overwritten.
            If memoResult Is Nothing Then
                memoResult = New CreditMemoResponse
            End If
            memoResult.status = "error"
            memoResult.message = ex.Message
        End Try

        Return memoResult

    End Function

End Module
