' Moves locally stored orders to a remote order API over HTTP and records which ones were
' delivered in a processed-orders table. EnsureSingleInstance is the entry point. It guards a run
' with a lock file, calls SyncOrders and then ProcessPendingOrders, and finally removes the lock.
' SyncOrders builds each unsent order with addresses and line items, posts it through PostOrder
' and SendJsonRequest, and inserts a processed row on success. ProcessPendingOrders posts order
' headers loaded by LoadOrder and sets that row's status with MarkOrderProcessed. Table names are
' built from DataAccess2.Config.Environment and DatabaseName, and all three HTTP helpers send the
' configured integrator id and password headers.
Imports System.IO
Imports System.Text
Imports System.Net
Imports Newtonsoft.Json

''' <summary>
''' Holds no module-level state: each method opens its own connection and creates its own Logger, so
''' the helpers can be called on their own.
''' </summary>
Module OrderSyncJob

    'Delivered Order HTTP Web Request Methods
#Region "Orders"

    'Post each new order to the API, update local order history table
    Sub SyncOrders()

        ' The outer reader stays open on CONN for the whole order loop, which is why the line-item
        ' and count queries below run on separate connections.
        Dim reader As SqlClient.SqlDataReader
        Dim log As New Logger
        ' One LogEntry is reused for every entry this run writes, so its origin stays
        ' "ProcessOrders" while the level, time and text are overwritten before each Log call.
        Dim logmsg As New Logger.LogEntry
        logmsg.ori = "ProcessOrders"
        Dim order_id As String = Nothing
        Dim created_date As DateTime = DateAndTime.Now.ToUniversalTime
        Dim lid As New Bootstrapper
        Dim CONN As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        ' This selects orders with no row in the processed table. Orders with a null
        ' account_id are skipped. The left join keeps orders that have no shipping row, and those
        ' arrive with null contact ids.
        CMD.CommandText = "select " &
                          " o.id as 'id', " &
                          " o.number as 'number', " &
                          " o.created_date as 'created_date', " &
                          " o.grand_total as 'grand_total', " &
                          " o.shipping as 'shipping', " &
                          " o.subtotal as 'subtotal', " &
                          " o.tax as 'tax', " &
                          " o.account_id as 'account_id', " &
                          " os.billing_contact_id as 'billing_contact_id', " &
                          " os.shipping_contact_id as 'shipping_contact_id' " &
                          " from	" & DataAccess2.Config.Environment & "_orders o " &
                          " left join " & DataAccess2.Config.Environment & "_orders_shipping os on o.id = os.order_id " &
                          " where	o.id not in " &
                          " ( " &
                          " select	order_id " &
                          " from	" & DataAccess2.Config.DatabaseName & ".dbo.integrator_orders_processed" &
                          " ) " &
                          " and o.account_id is not null "

        ' Any exception not caught inside the loop ends the run for all remaining orders and is
        ' logged once as ERRORS below. This includes a rethrow from SendJsonRequest and a failed
        ' column read.
        Try
            CONN.Open()
            reader = CMD.ExecuteReader()

            With reader
                While .Read()
                    ' order_id is kept as a string and passed to Long parameters of
                    ' CountOrderLines and SetOrderSyncDate through VB's implicit conversion.
                    order_id = reader("id").ToString
                    Dim order As New OrderModels3.OrderSummary
                    Dim number As String = reader("number").ToString

                    order.account = reader("account_id").ToString
                    order.Id = reader("id").ToString
                    order.number = number
                    ' CStr, unlike the ToString calls on the other columns, throws on a null
                    ' created_date, which sends control to the outer Catch and stops the run.
                    order.created_date = CStr(reader("created_date"))
                    order.grand_total = reader("grand_total").ToString
                    order.shipping = reader("shipping").ToString
                    ' The status sent is always "processing", whatever the local order holds.
                    order.status = "processing"
                    order.subtotal = reader("subtotal").ToString
                    order.Tax = reader("tax").ToString

                    'Populate Billing Address
                    Dim billing_address As New OrderModels3.BillingAddress
                    Dim a As String = reader("billing_contact_id").ToString
                    ' A null contact id becomes an empty string through ToString, and VB compares
                    ' an empty string as equal to Nothing. Both tests therefore reject the same
                    ' case, and billing_address keeps its default fields.
                    If (reader("billing_contact_id").ToString <> Nothing And Len(reader("billing_contact_id").ToString) <> 0) Then
                        billing_address.City = reader("billing_contact_city").ToString
                        billing_address.company = String.Empty ' Not in contact data
                        billing_address.country = reader("billing_contact_country").ToString
                        billing_address.email = reader("billing_contact_email").ToString
                        billing_address.first_name = reader("billing_contact_first_name").ToString
                        billing_address.last_name = reader("billing_contact_last_name").ToString
                        ' ToString never yields Nothing, so in practice only the length test picks
                        ' the company name as the fallback for a blank first or last name.
                        If billing_address.first_name Is Nothing Or Len(billing_address.first_name) = 0 Then
                            billing_address.first_name = reader("billing_contact_company").ToString
                        End If
                        If billing_address.last_name Is Nothing Or Len(billing_address.last_name) = 0 Then
                            billing_address.last_name = reader("billing_contact_company").ToString
                        End If
                        billing_address.postcode = reader("billing_contact_postal_code").ToString
                        billing_address.state = reader("billing_contact_state").ToString
                        billing_address.street = New String(2) {}
                        billing_address.street(0) = reader("billing_contact_street1").ToString
                        billing_address.street(1) = reader("billing_contact_street2").ToString
                        billing_address.street(2) = reader("billing_contact_street3").ToString
                        billing_address.telephone = reader("billing_contact_phone").ToString
                    End If

                    'Populate Shipping Address
                    Dim shipping_address As New OrderModels3.ShippingAddress
                    Dim s As String = reader("shipping_contact_id").ToString
                    ' Uses only the length test, which accepts and rejects the same ids as the
                    ' two-part billing test above.
                    If Len(reader("shipping_contact_id").ToString) <> 0 Then
                        shipping_address.City = reader("shipping_contact_city").ToString
                        shipping_address.company = String.Empty ' Not in contact data
                        shipping_address.country = reader("shipping_contact_country").ToString
                        shipping_address.email = reader("shipping_contact_email").ToString
                        shipping_address.first_name = reader("shipping_contact_first_name").ToString
                        shipping_address.last_name = reader("shipping_contact_last_name").ToString
                        If shipping_address.first_name Is Nothing Or Len(shipping_address.first_name) = 0 Then
                            shipping_address.first_name = reader("shipping_contact_company").ToString
                        End If
                        If shipping_address.last_name Is Nothing Or Len(shipping_address.last_name) = 0 Then
                            shipping_address.last_name = reader("shipping_contact_company").ToString
                        End If
                        shipping_address.postcode = reader("shipping_contact_postal_code").ToString
                        shipping_address.state = reader("shipping_contact_state").ToString
                        shipping_address.street = New String(2) {}
                        shipping_address.street(0) = reader("shipping_contact_street1").ToString
                        shipping_address.street(1) = reader("shipping_contact_street2").ToString
                        shipping_address.street(2) = reader("shipping_contact_street3").ToString
                        shipping_address.telephone = reader("shipping_contact_phone").ToString
                    End If

                    ' Both address objects are attached even when their contact id was empty, so
                    ' the posted order carries them with whatever defaults the model types give.
                    order.billing_address = billing_address
                    order.shipping_address = shipping_address

                    '**********************'
                    '** Populate Line Items '
                    '**********************'

                    Dim CONN3 As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
                    ' A separate connection is used because CONN is still held by the open outer
                    ' reader.
                    Dim CMD3 As New SqlClient.SqlCommand
                    CMD3.Connection = CONN3
                    ' The inner join to products means an item whose product row is missing is not
                    ' returned here, although CountOrderLines still counts it.
                    CMD3.CommandText = "select " &
                                      " a.product_id as 'id', " &
                                      " a.product_unit_price as 'price', " &
                                      " a.qty_ordered as 'quantity', " &
                                      " b.sku as 'sku', " &
                                      " b.name as 'name', " &
                                      " a.row_total as 'total' " &
                                          " from  " & DataAccess2.Config.Environment & "_orders_item a " &
                                          " inner join " & DataAccess2.Config.Environment & "_products b on a.product_id = b.id " &
                                          " where a.order_id = @order_id "

                    CMD3.Parameters.AddWithValue("@order_id", order_id)

                    ' The array is sized from a separate count query. For example, 3 item rows
                    ' give ReDim items(2), with slots 0 to 2. A count of 0, including the 0 that
                    ' CountOrderLines returns on error, gives items(-1), an empty array.
                    Dim line_items_length As Integer = CountOrderLines(order_id)

                    ReDim order.items(line_items_length - 1)
                    Dim x As Integer = 0

                    'Get Item Lines From the Orders_Item Table
                    Try
                        CONN3.Open()
                        Dim reader3 As SqlClient.SqlDataReader = CMD3.ExecuteReader()
                        With reader3
                            While .Read()
                                Dim item_line As New OrderModels3.LineItem
                                ' The item Id sent to the API is the SKU; the product id selected
                                ' as 'id' is not read.
                                item_line.Id = reader3("sku").ToString
                                item_line.price = reader3("price").ToString
                                ' CInt rounds a fractional quantity with banker's rounding before
                                ' it is turned into text, so 2.5 becomes "2" and 3.5 becomes "4".
                                item_line.Qty = CInt(reader3("quantity")).ToString
                                item_line.Sku = reader3("sku").ToString
                                item_line.Name = reader3("name").ToString
                                item_line.total = reader3("total").ToString
                                ' If more rows arrive than were counted, this assignment throws,
                                ' and the inner Catch keeps the slots already filled.
                                order.items(x) = item_line
                                x = x + 1
                            End While
                        End With
                        reader3.Close()
                        CONN3.Close()
                    Catch ex As Exception

                        ' The inner Catch logs and carries on, so the order is still posted with
                        ' whatever items were filled before the failure.
                        CONN3.Close()

                        logmsg.loglevel = LogLevel.ERRORS
                        logmsg.ts = DateAndTime.Now
                        logmsg.msg = ex.Message
                        log.Log(logmsg)

                    End Try

                    ' PostOrder returns Nothing when SendJsonRequest hit a non-HTTP WebException
                    ' such as a timeout. The order is then neither logged nor recorded, so the
                    ' next run's query selects it again.
                    Dim order_response As OrderModels3.ApiResult = PostOrder(order)
                    If order_response Is Nothing Then Continue While

                    'Log order creation event: Success or Failure
                    logmsg.ts = DateAndTime.Now
                    logmsg.loglevel = LogLevel.EVENTS
                    ' The integrator status and message come from the ApiResult, which may have
                    ' been parsed from an HTTP error body or built from a local exception.
                    logmsg.msg = "Order " & order_id & " (" & number & ") creation attempt. Integrator status: " & order_response.status & ", message: " & order_response.message
                    log.Log(logmsg)

                    ' The order is recorded only when the API answers "success", as in
                    ' ProcessPendingOrders, so a failed post is retried by this query. The value recorded is
                    ' the current local time, not the order's creation date.
                    If order_response.status = "success" Then SetOrderSyncDate(order_id, DateAndTime.Now)
                End While
            End With
            reader.Close()
            CONN.Close()

        Catch ex As Exception

            CONN.Close()

            logmsg.loglevel = LogLevel.ERRORS
            logmsg.ts = DateAndTime.Now
            logmsg.msg = ex.Message
            log.Log(logmsg)

        End Try

    End Sub

    'Execute Create Order HTTP Web Request
    Function PostOrder(ByVal order As OrderModels3.OrderSummary) As OrderModels3.ApiResult

        Dim headers As New Dictionary(Of String, Object)

        '****************** JSON Serialization of Order Object ***************

        Dim settings As New JsonSerializerSettings
        settings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        settings.Formatting = Formatting.None
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        Dim JsonString As String = JsonConvert.SerializeObject(order, settings)
        ' The account id is trimmed because it is spliced straight into the path; the URI ends
        ' with a slash after "orders".
        Dim uri As New Uri("https://api.shopservice.example/v1/accounts/" & Trim(DataAccess2.Config.AccountId) & "/orders/")
        ' Because of EscapeNonAscii, every character encodes to one UTF-8 byte, so the byte count
        ' equals the JSON string length.
        Dim requestBody() As Byte = System.Text.Encoding.UTF8.GetBytes(JsonString)
        Dim response As OrderModels3.ApiResult = SendJsonRequest(uri, requestBody, "application/json", "POST")

        Dim log As New Logger
        Dim logmsg As New Logger.LogEntry

        ' The JSON is logged at DEBUGGING level only after the request returns. Nothing is logged
        ' when SendJsonRequest throws.
        logmsg.ts = DateAndTime.Now
        logmsg.ori = "ProcessOrders"
        logmsg.loglevel = LogLevel.DEBUGGING
        logmsg.msg = "JSON POST to CP API: " & JsonString
        log.Log(logmsg)

        ' May be Nothing; SyncOrders checks for this, while ProcessPendingOrders reads
        ' result.status inside its own Try.
        Return response

    End Function

    ''' <summary>
    ''' Writes the body, then reads and deserializes the reply into an ApiResult. A success reply
    ''' and an HTTP error reply with JSON are both parsed. Other WebExceptions return Nothing, and
    ''' other exceptions return a result with status "failure". GetRequestStream runs outside the
    ''' Try, so connection failures while sending propagate to the caller.
    ''' </summary>
    Function SendJsonRequest(ByVal uri As Uri, ByVal requestBody() As Byte, ByVal contentType As String, ByVal method As String) As OrderModels3.ApiResult

        Dim request As WebRequest = WebRequest.Create(uri)

        ' Credentials travel as custom headers from configuration on every call.
        request.Headers.Add("Integrator_id", DataAccess2.Config.IntegratorId)
        request.Headers.Add("Integrator_password", DataAccess2.Config.IntegratorPassword)

        request.ContentType = contentType
        request.Method = method
        ' ContentLength must equal the number of bytes written below, or the request fails when
        ' the stream is closed.
        request.ContentLength = requestBody.Length

        Dim response As OrderModels3.ApiResult
        Dim log As New Logger
        Dim logmsg As New Logger.LogEntry

        logmsg.ts = DateAndTime.Now

        ' Opening the request stream starts the connection; errors here are not handled in this
        ' function.
        Dim requestStream As Stream = request.GetRequestStream()
        requestStream.Write(requestBody, 0, requestBody.Length)
        requestStream.Close()

        'Send all available CP response messages back to origination call
        response = Nothing
        Try
            ' WebRequest raises WebException for non-success HTTP status codes, so a normal read
            ' here means a success status.
            Dim responseStream As Stream = request.GetResponse().GetResponseStream
            Dim sr As New StreamReader(responseStream)
            Dim strsr As String = sr.ReadToEnd()
            sr.Close()
            responseStream.Close()

            response = JsonConvert.DeserializeObject(Of OrderModels3.ApiResult)(strsr)

        Catch ex As WebException

            ' Only ProtocolError carries a server response, so only then is there an error body to
            ' parse into the result.
            Select Case ex.Status
                Case WebExceptionStatus.ProtocolError
                    Try
                        Using sr As New StreamReader(ex.Response.GetResponseStream())
                            Dim content As String = sr.ReadToEnd()
                            response = JsonConvert.DeserializeObject(Of OrderModels3.ApiResult)(content)
                        End Using
                    Catch
                        ' When the error body cannot be read or parsed, the original WebException
                        ' is rethrown. The sibling Catch below does not catch it, so it leaves
                        ' this function.
                        Throw ex
                    End Try
                ' Every other WebException status leaves response as Nothing, which callers must
                ' handle.
                Case Else
            End Select

        Catch ex As Exception

            Dim s As String = ex.Message

            'Log order creation event: Success or Failure
            logmsg.ts = DateAndTime.Now
            ' Reached, for example, when a success reply is not valid JSON; the origin is
            ' overwritten with a fixed prefix.
            logmsg.loglevel = LogLevel.ERRORS
            logmsg.ori = "Web Request Error: "
            logmsg.msg = ex.Message
            log.Log(logmsg)

            ' response is normally still Nothing here because the failing step never assigned it,
            ' so a fresh ApiResult is created before it is marked as a failure.
            If response Is Nothing Then
                response = New OrderModels3.ApiResult
            End If
            response.status = "failure"
            response.message = ex.Message

        End Try
        Return response

    End Function

    ''' <summary>
    ''' Runs only when ProcessorEnabled is set. The file at IndexFilePath serves as a run marker:
    ''' while it exists, a later call logs CRITICAL and does nothing.
    ''' </summary>
    Sub EnsureSingleInstance()

        If DataAccess2.Config.ProcessorEnabled = True Then

            If Not System.IO.File.Exists(DataAccess2.IndexFilePath) Then

                ' An ExportFolder of "Demo" blocks processing, logs an event, and creates no lock
                ' file.
                If DataAccess2.ExportFolder = "Demo" Then

                    Dim log As New Logger
                    Dim logmsg As New Logger.LogEntry

                    logmsg.ts = DateAndTime.Now
                    logmsg.ori = "Scheduler"
                    logmsg.loglevel = LogLevel.EVENTS
                    logmsg.msg = "The processor cannot be started in the Demo Mode"

                    log.Log(logmsg)

                Else
                    ' Dispose releases the handle at once, so DeleteLockFile can later remove the
                    ' file.
                    System.IO.File.Create(DataAccess2.IndexFilePath).Dispose()
                    ' SyncOrders runs before ProcessPendingOrders, and both catch their own
                    ' exceptions, so the lock is still removed after either one fails.
                    SyncOrders()

                    ProcessPendingOrders()
                    ' Waits five seconds before removing the lock file.
                    System.Threading.Thread.Sleep(5000)

                    'Delete the run file to ensure the Integrator can restart properly.
                    DeleteLockFile()

                End If
            Else
                ' Also reached when an earlier run ended without deleting the file; the file has
                ' to go before processing can resume.
                Dim log As New Logger

                Dim logmsg As New Logger.LogEntry
                logmsg.ts = DateAndTime.Now
                logmsg.loglevel = LogLevel.CRITICAL
                logmsg.ori = "Scheduler"
                logmsg.msg = "The processor is already running, the processor process can not be started."

                log.Log(logmsg)

            End If
        End If
    End Sub

    ' Record an order as processed with its date
    Sub SetOrderSyncDate(ByVal order_id As Long, ByVal created_date As DateTime)

        ' Uses the alternate connection string, and the table name is unqualified here. It
        ' therefore resolves in that connection's default database, while SyncOrders' query names
        ' DatabaseName explicitly.
        Dim CONN As New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim CMD As New SqlClient.SqlCommand
        CMD.Parameters.AddWithValue("@order_id", order_id)
        CMD.Parameters.AddWithValue("@created_date", created_date)
        CMD.Connection = CONN

        ' The status column is not set by this insert; MarkOrderProcessed later sets it to 1 for
        ' the same order_id.
        CMD.CommandText() = "insert into integrator_orders_processed (order_id, created_date) values (@order_id, @created_date)"

        Try
            CONN.Open()
            ' ExecuteScalar is used only to run the insert; its return value is ignored.
            CMD.ExecuteScalar()
            CONN.Close()
        Catch ex As Exception
            ' The failure is logged and not rethrown, so SyncOrders cannot tell. With no processed
            ' row, the order is posted again on the next run.
            CONN.Close()
            Dim log As New Logger
            Dim logmsg As New Logger.LogEntry

            logmsg.ts = DateAndTime.Now
            logmsg.loglevel = LogLevel.CRITICAL
            logmsg.ori = "ProcessOrders"
            logmsg.msg = ex.Message
            log.Log(logmsg)
        End Try

    End Sub

    ''' <summary>
    ''' Sets status 1 on the processed rows for this order. If SetOrderSyncDate never inserted a
    ''' row, the update touches nothing and gives no sign of it.
    ''' </summary>
    Sub MarkOrderProcessed(ByVal order_id As Long)

        Dim CONN As New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim CMD As New SqlClient.SqlCommand
        CMD.Parameters.AddWithValue("@order_id", order_id)
        CMD.Connection = CONN
        'Successful order creation updates status to "success"

        CMD.CommandText() = "update integrator_orders_processed set status = 1 where order_id = @order_id"

        Try
            CONN.Open()
            CMD.ExecuteScalar()
            CONN.Close()
        Catch ex As Exception
            CONN.Close()
            Dim log As New Logger
            Dim logmsg As New Logger.LogEntry

            logmsg.ts = DateAndTime.Now
            logmsg.loglevel = LogLevel.CRITICAL
            logmsg.ori = "ProcessOrders"
            logmsg.msg = ex.Message
            log.Log(logmsg)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the number of processed rows for an order. It also returns 0 when the query fails,
    ''' so an error looks the same as an unrecorded order.
    ''' </summary>
    Function CountRowsForOrder(ByVal order_id As Long) As Integer

        Dim logmsg As Logger.LogEntry
        Dim CONN As SqlClient.SqlConnection
        Dim CMD As SqlClient.SqlCommand
        Dim count As Integer = 0
        CONN = New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        CMD = New SqlClient.SqlCommand
        CMD.Parameters.AddWithValue("@order_id", order_id)
        CMD.Connection = CONN
        CMD.CommandText = "select Count(*) from integrator_orders_processed where order_id = @order_id"

        Try
            CONN.Open()
            count = CInt(CMD.ExecuteScalar())
            CONN.Close()
        Catch ex As Exception
            CONN.Close()
            Dim log As New Logger
            logmsg = New Logger.LogEntry

            logmsg.ts = DateAndTime.Now
            logmsg.loglevel = LogLevel.CRITICAL
            logmsg.ori = "ProcessOrders"
            logmsg.msg = ex.Message
            log.Log(logmsg)

            count = 0
        End Try

        Return count

    End Function

    ''' <summary>
    ''' Used by SyncOrders to size the items array before the item rows are read. The query counts
    ''' rows in the orders_item table without the product join.
    ''' </summary>
    Function CountOrderLines(ByVal order_id As Long) As Integer

        Dim length As Integer = 0
        Dim CONN As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        CMD.Parameters.AddWithValue("@order_id", order_id)
        CMD.CommandText = "select Count(*) from " & DataAccess2.Config.Environment & "_orders_item where order_id = @order_id"

        Try
            CONN.Open()
            'Count item lines in the Orders_Item Table
            length = CInt(CMD.ExecuteScalar())
            CONN.Close()

        Catch ex As Exception

            CONN.Close()

            ' A failed count gives 0, which SyncOrders turns into an empty array. Every item row
            ' it then reads overflows into its inner Catch.
            length = 0

            Dim log As New Logger
            Dim logmsg As New Logger.LogEntry

            logmsg.ts = DateAndTime.Now
            logmsg.loglevel = LogLevel.CRITICAL
            logmsg.ori = "ProcessOrders"
            logmsg.msg = ex.Message
            log.Log(logmsg)

        End Try

        Return length

    End Function

    Sub PurgeStagingData()

        Dim CONN As New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        ' Drops the whole table rather than its rows. Until it is recreated, the inserts and
        ' updates above fail and log, and SyncOrders' query fails at its subquery.
        CMD.CommandText = "Drop table integrator_orders_processed"

        Try
            CONN.Open()
            CMD.ExecuteScalar()
            CONN.Close()
        Catch ex As Exception
            CONN.Close()
            Dim log As New Logger
            Dim logmsg As New Logger.LogEntry

            logmsg.ts = DateAndTime.Now
            logmsg.loglevel = LogLevel.CRITICAL
            logmsg.ori = "ProcessOrders"
            logmsg.msg = ex.Message
            log.Log(logmsg)
        End Try

    End Sub

    ''' <summary>
    ''' Retries the delete to allow for another process briefly holding the file.
    ''' </summary>
    Sub DeleteLockFile()
        If System.IO.File.Exists(DataAccess2.IndexFilePath) Then
            Dim attempt As Integer = 1
            ' At most 20 attempts with a 10-second sleep after each of the first 19 failures, so
            ' it gives up after about 190 seconds and logs CRITICAL.
            While attempt <= 20
                Try
                    System.IO.File.Delete(DataAccess2.IndexFilePath)
                    ' Leaves the loop on the first successful delete.
                    Exit While
                Catch ex As Exception
                    'Send a critical log entry of the failure to delete the file with the exception message
                    If attempt = 20 Then
                        ' Only the last failure is logged; earlier failures just wait and retry.
                        Dim log As New Logger
                        Dim logmsg As New Logger.LogEntry

                        logmsg.ts = DateAndTime.Now
                        logmsg.loglevel = LogLevel.CRITICAL
                        logmsg.ori = "Scheduler"
                        logmsg.msg = "Failed to Delete Stop log located at " & DataAccess2.IndexFilePath & ", inspect file path, contact Fabrikam support for assistance if issue persists:" & ex.Message
                        log.Log(logmsg)
                    Else
                        System.Threading.Thread.Sleep(10000)
                    End If
                End Try
                ' Counts attempts so the CRITICAL entry is written exactly once, on attempt 20.
                attempt = attempt + 1
            End While
        End If

    End Sub

    ''' <summary>
    ''' Returns True when a count over DatabaseName.sys.tables succeeds on the main connection
    ''' string. Any exception returns False after a CRITICAL log.
    ''' </summary>
    Function TestDatabaseConnection() As Boolean

        Dim logmsg2 As Logger.LogEntry
        Dim CONN As SqlClient.SqlConnection
        Dim CMD As SqlClient.SqlCommand

        Dim sql As String = "select Count(*) from " & DataAccess2.Config.DatabaseName & ".sys.tables"

        CONN = New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        CMD = New SqlClient.SqlCommand
        CMD.Connection = CONN
        Try
            CONN.Open()
            CMD.CommandText = sql
            CMD.ExecuteScalar()
            CONN.Close()
            ' The result is set by assigning to the function name, VB's implicit return value.
            TestDatabaseConnection = True
        Catch ex As Exception
            CONN.Close()
            TestDatabaseConnection = False

            Dim log2 As New Logger
            logmsg2 = New Logger.LogEntry

            logmsg2.ts = DateAndTime.Now
            logmsg2.loglevel = LogLevel.CRITICAL
            logmsg2.ori = "Scheduler failed to connect Primary DB due to the below message: "
            logmsg2.msg = ex.Message
            log2.Log(logmsg2)
        End Try

    End Function

    'Post pending orders to the API and mark each one processed.
    Sub ProcessPendingOrders()

        ' One LogEntry with origin "Scheduler" is reused for every message in this run.
        Dim logmsg As Logger.LogEntry
        Dim log As New Logger
        logmsg = New Logger.LogEntry
        logmsg.ts = DateAndTime.Now
        logmsg.ori = "Scheduler"

        Dim CONN As New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim order_id As String
        Dim CMD As New SqlClient.SqlCommand
        CMD.Connection = CONN
        ' The query has no filter against the processed table, so each run posts every order in
        ' the table, including the ones SyncOrders has just sent.
        CMD.CommandText = "select id from " & DataAccess2.Config.DatabaseName & ".dbo." & DataAccess2.Config.Environment & "_orders"

        Try
            CONN.Open()
            Dim result As OrderModels3.ApiResult
            Dim reader As SqlClient.SqlDataReader = CMD.ExecuteReader()

            With reader
                While .Read()
                    order_id = reader("id").ToString
                    Try
                        Dim order As New OrderModels3.OrderSummary
                        ' LoadOrder returns only header fields, with no items or addresses. If
                        ' PostOrder returns Nothing, reading result.status throws and the inner
                        ' Catch logs it before moving to the next order.
                        result = PostOrder(LoadOrder(order_id))
                        If result.status = "success" Then
                            logmsg.ts = DateAndTime.Now
                            logmsg.loglevel = LogLevel.EVENTS
                            logmsg.msg = "Order " & order_id & " delivered."
                            log.Log(logmsg)
                            ' Only a delivered order is marked; a failure or an exception leaves it
                            ' for the next run.
                            MarkOrderProcessed(CLng(order_id))
                        Else
                            logmsg.ts = DateAndTime.Now
                            logmsg.loglevel = LogLevel.EVENTS
                            logmsg.msg = "Order " & order_id & " - " & result.status & " - " & result.message
                            log.Log(logmsg)
                        End If
                    Catch ex As Exception
                        ' An error for one order is logged as ERRORS, and the loop continues with
                        ' the next id.
                        logmsg.ts = DateAndTime.Now
                        logmsg.loglevel = LogLevel.ERRORS
                        logmsg.msg = ex.Message
                        log.Log(logmsg)
                    End Try
                End While
            End With
            CONN.Close()

        Catch ex As Exception
            ' An error opening the connection or running the id query is logged as CRITICAL, and
            ' no orders are posted.
            CONN.Close()
            logmsg.ts = DateAndTime.Now
            logmsg.loglevel = LogLevel.CRITICAL
            logmsg.msg = ex.Message
            log.Log(logmsg)
        End Try

    End Sub

    ''' <summary>
    ''' Always returns an OrderSummary. When no row matches or the query fails, the object keeps its
    ''' defaults, and the error is not logged.
    ''' </summary>
    Function LoadOrder(ByVal order_id As String) As OrderModels3.OrderSummary

        Dim status As New OrderModels3.OrderSummary
        Dim CONN As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = CONN

        cmd.CommandText = "select " &
                            " id as 'id', " &
                            " account_id as 'account_id', " &
                            " number as 'number', " &
                            " created_date as 'created_date', " &
                            " grand_total as 'grand_total', " &
                            " shipping as 'shipping', " &
                            " status as 'status', " &
                            " subtotal as 'subtotal', " &
                            " tax as 'tax' " &
                            " from " & DataAccess2.Config.Environment & "_orders where id = @order_id"
        cmd.Parameters.AddWithValue("@order_id", order_id)

        Try
            CONN.Open()
            'Get Order From the Order table

            Dim reader As SqlClient.SqlDataReader = cmd.ExecuteReader()

            With reader
                ' Fields are assigned per row, so if several rows matched, the last one would win.
                While .Read()

                    status.account = reader("account_id").ToString
                    status.Id = reader("id").ToString
                    status.number = reader("number").ToString
                    ' The selected status column is ignored; the posted status is always
                    ' "processing".
                    status.status = "processing"
                    status.created_date = reader("created_date").ToString()
                    status.subtotal = reader("subtotal").ToString()
                    status.Tax = reader("tax").ToString()
                    status.grand_total = reader("grand_total").ToString()
                    status.shipping = reader("shipping").ToString()

                End While
            End With

            CONN.Close()
        Catch ex As Exception
            ' The exception is swallowed, so a caller cannot tell a failed read from a missing
            ' order.
            CONN.Close()
        End Try

        Return status

    End Function

    ''' <summary>
    ''' Sends a GET for one order, with order_id appended to the path as given.
    ''' </summary>
    Function FetchOrder(ByVal order_id As String) As OrderModels2.Order2

        Dim headers As New Dictionary(Of String, Object)

        Return RequestOrderRecord(New Uri("https://api.shopservice.example/v1/accounts/" & Trim(DataAccess2.Config.AccountId) & "/orders/" & order_id), "application/json", "GET")

    End Function

    ''' <summary>
    ''' Sends a GET for a single item of an order, with both ids appended to the path as given.
    ''' </summary>
    Function FetchLookup(ByVal order_id As String, ByVal item_id As String) As OrderModels2.ApiResult

        Return RequestLookupRecord(New Uri("https://api.shopservice.example/v1/accounts/" & Trim(DataAccess2.Config.AccountId) & "/orders/" & order_id & "/items/" & item_id), "application/json", "GET")

    End Function

    ''' <summary>
    ''' Fetches an order and unwraps it from the OrderResponse envelope, returning Nothing when the
    ''' request or the parse fails.
    ''' </summary>
    Function RequestOrderRecord(ByVal uri As Uri, ByVal contentType As String, ByVal method As String) As OrderModels2.Order2

        Dim content As String

        Dim request As WebRequest = WebRequest.Create(uri)

        request.Headers.Add("Integrator_id", DataAccess2.Config.IntegratorId)
        request.Headers.Add("Integrator_password", DataAccess2.Config.IntegratorPassword)

        ' ContentType is set even though a GET sends no body.
        request.ContentType = contentType
        request.Method = method

        Dim log As New Logger
        Dim logmsg As New Logger.LogEntry

        logmsg.ts = DateAndTime.Now

        Dim order_info As OrderModels2.OrderResponse

        Try
            Dim responseStream As Stream = request.GetResponse().GetResponseStream
            Dim sr As New StreamReader(responseStream)
            content = sr.ReadToEnd()
            sr.Close()
            responseStream.Close()
        Catch ex As Exception
            ' On a request failure, the exception message goes to the deserializer in place of a
            ' body; when it does not parse, the second Catch logs again and order_info becomes
            ' Nothing.
            content = ex.Message
            logmsg.ts = DateAndTime.Now
            logmsg.loglevel = LogLevel.ERRORS
            logmsg.ori = "Request: "
            logmsg.msg = ex.Message()
            log.Log(logmsg)
        End Try

        Try
            order_info = JsonConvert.DeserializeObject(Of OrderModels2.OrderResponse)(content)
        Catch ex As Exception
            logmsg.ts = DateAndTime.Now
            logmsg.loglevel = LogLevel.ERRORS
            logmsg.ori = "Request: "
            logmsg.msg = ex.Message()
            log.Log(logmsg)
            order_info = Nothing
        End Try

        If order_info Is Nothing Then
            Return Nothing
        End If

        ' Returns the envelope's order property, which is Nothing if the reply has no order.
        Return order_info.order

    End Function

    ''' <summary>
    ''' Works like RequestOrderRecord, but deserializes the reply directly into an ApiResult with no
    ''' envelope.
    ''' </summary>
    Function RequestLookupRecord(ByVal uri As Uri, ByVal contentType As String, ByVal method As String) As OrderModels2.ApiResult

        Dim content As String

        Dim request As WebRequest = WebRequest.Create(uri)

        request.Headers.Add("Integrator_id", DataAccess2.Config.IntegratorId)
        request.Headers.Add("Integrator_password", DataAccess2.Config.IntegratorPassword)

        request.ContentType = contentType
        request.Method = method

        Dim log As New Logger
        Dim logmsg As New Logger.LogEntry

        logmsg.ts = DateAndTime.Now

        ' The URL is logged only when the configured logging level is DEBUGGING.
        If DataAccess2.Config.LoggingLevel = LogLevel.DEBUGGING Then
            logmsg.loglevel = LogLevel.DEBUGGING
            logmsg.ori = "Request: "
            logmsg.msg = uri.ToString
            log.Log(logmsg)
        End If

        Dim result As OrderModels2.ApiResult

        Try
            Dim responseStream As Stream = request.GetResponse().GetResponseStream
            Dim sr As New StreamReader(responseStream)
            content = sr.ReadToEnd()
            sr.Close()
            responseStream.Close()
        Catch ex As Exception
            content = ex.Message
            logmsg.ts = DateAndTime.Now
            logmsg.loglevel = LogLevel.ERRORS
            logmsg.ori = "Request: "
            logmsg.msg = ex.Message()
            log.Log(logmsg)
            ' The same entry is logged a second time with the URL in place of the message, keeping
            ' the same level and origin.
            logmsg.msg = uri.ToString
            log.Log(logmsg)
        End Try

        Try
            result = JsonConvert.DeserializeObject(Of OrderModels2.ApiResult)(content)
        Catch ex As Exception
            logmsg.ts = DateAndTime.Now
            logmsg.loglevel = LogLevel.ERRORS
            logmsg.ori = "Request: "
            logmsg.msg = ex.Message()
            log.Log(logmsg)
            logmsg.msg = uri.ToString
            log.Log(logmsg)
            result = Nothing
        End Try

        ' Nothing when the request failed and its message did not parse, or when the body was not
        ' a valid ApiResult.
        Return result

    End Function

#End Region

End Module
