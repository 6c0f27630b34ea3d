' Reads recent orders from SQL Server, turns each eligible one into an invoice with billing and
' shipping addresses and line items, posts it as JSON to an HTTP API and stamps a sync time when
' the API accepts it. RunStartupCheck drives a cycle: it guards with a lock file, calls
' ImportOrders and then ArchivePreviousMonth, and finally removes the lock through
' DeleteFileWithRetry. ImportOrders calls CountOrderLines to decide whether to post, PostInvoice
' to serialize and SendHttpRequest to send, and UpdateSyncTimestamp to record success. The module
' keeps no fields; configuration comes from DatabaseHelper, and each database helper opens its own
' connection and logs failures through ActivityLogger instead of throwing.
Imports System.Data.SqlClient
Imports System.Threading
Imports Newtonsoft.Json
Imports System.IO
Imports System.Text
Imports System.Net

Module OrderSyncService

    ''' <summary>
    ''' This reads orders dated on or after the offset date. It posts each one for which
    ''' CountOrderLines returns 0 and stamps its sync time once the API accepts it; orders with a
    ''' non-zero count are only logged.
    ''' </summary>
    Public Sub ImportOrders()

        ' One logger and one log entry serve the whole run; later writes set only the time, level
        ' and description again on this entry, so the string value set just below is never set
        ' again in this method.
        Dim logger As New ActivityLogger

        Dim logRecord As New ActivityLogger.LogEntry

        logRecord.SetValue(StringLookup.GetString(1624576559))

        logRecord.SetValue(Now)

        logRecord.SetValue(LogLevel.INFORMATIONAL)

        logRecord.SetDescription(StringLookup.GetString(1624576523))

        logger.WriteEntry(logRecord)


        Dim reader As SqlDataReader

        ' The cutoff is the configured month offset added to today; DateAdd clamps the day, so an
        ' offset of -1 on the 31st of a month that follows a 30-day month yields the 30th of that
        ' earlier month.
        Dim order_date As Date = DateAdd(DateInterval.Month, DatabaseHelper.SyncSettings.GetMonthOffset(), Today)

        Dim orderData As New Bootstrapper

        Dim recordAdapter As New RecordTableAdapter

        Dim addressAdapter As New AddressDatabase

        ' Both table adapters and the reader's connection use the primary connection string, while
        ' the single-command helpers further down use BuildAlternateConnectionString.
        recordAdapter.Connection.ConnectionString = DatabaseHelper.BuildConnectionString()

        addressAdapter.Connection.ConnectionString = DatabaseHelper.BuildConnectionString()

        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString())

        Dim command As New SqlCommand

        Dim ln As Integer = 0

        ' Database names cannot be SQL parameters, so the order and sync database names from
        ' settings are spliced into the text; only the cutoff date is bound as a parameter.
        Dim query As String = StringLookup.GetString(1624576519) & DatabaseHelper.SyncSettings.GetOrderDatabase() & StringLookup.GetString(1624576162) & DatabaseHelper.SyncSettings.GetSyncDatabase() & StringLookup.GetString(1624575610)

        command.Connection = connection

        command.CommandText = query

        command.Parameters.AddWithValue(StringLookup.GetString(1624721158), order_date)

        Dim number As String

        Dim account As String

        Try

            connection.Open()

            ' This first pass only counts rows for the log; a SqlDataReader reads forward only, so
            ' the connection is reopened and the same command run again below to walk the orders.
            reader = command.ExecuteReader

            While reader.Read

                ln = ln + 1

            End While

            reader.Close()

            connection.Close()

            ' Rows inserted or changed between the two executions can make the logged count differ
            ' from the number of rows processed below.
            connection.Open()

            reader = command.ExecuteReader

            logRecord.SetValue(Now)

            logRecord.SetValue(LogLevel.INFORMATIONAL)

            logRecord.SetDescription(StringLookup.GetString(1624575577) & ln.ToString)

            logger.WriteEntry(logRecord)

            While reader.Read

                ' The account value doubles as the order id: it is used for counting lines, as the
                ' invoice id, for filling items and for the sync stamp.
                account = reader(StringLookup.GetString(1624716269)).ToString
                number = reader(StringLookup.GetString(1624716218)).ToString()

                ' This call sits outside the per-order Try, so a value that CLng cannot convert
                ' raises into the outer Catch, which closes the connection and ends the whole run
                ' instead of skipping one order.
                Dim orders = CountOrderLines(CLng(account))

                logRecord.SetValue(Now)

                logRecord.SetValue(LogLevel.INFORMATIONAL)

                ' Any non-zero count, including the -1 that CountOrderLines returns on failure,
                ' takes the second message and the order is not posted below.
                If orders = 0 Then

                    logRecord.SetDescription(StringLookup.GetString(1624575545) & account & StringLookup.GetString(1624575523) & number & StringLookup.GetString(1624575504))

                Else

                    logRecord.SetDescription(StringLookup.GetString(1624575545) & account & StringLookup.GetString(1624575523) & number & StringLookup.GetString(1624575728))

                End If

                logger.WriteEntry(logRecord)

                ' Failures while building or posting one order are logged at error level by this
                ' Try and the loop moves on to the next row, so one bad order does not stop the
                ' run.
                Try

                    If orders = 0 Then

                        Dim invoice As New bk.Invoice

                        invoice.account = reader(StringLookup.GetString(1624768157)).ToString()
                        invoice.id = reader(StringLookup.GetString(1624716269)).ToString()
                        invoice.number = number
                        ' The created, due and paid dates all come from the same column, so the
                        ' invoice carries one date in three fields; status is the same fixed text
                        ' for every posted order.
                        invoice.created_date = reader(StringLookup.GetString(1624716275))
                        invoice.due_date = reader(StringLookup.GetString(1624716275))
                        invoice.total_amount = reader(StringLookup.GetString(1624715477)).ToString()
                        invoice.status = StringLookup.GetString(1624624876)
                        invoice.paid_amount = reader(StringLookup.GetString(1624715496)).ToString()
                        invoice.paid_date = reader(StringLookup.GetString(1624716275))

                        Dim billing_address As New bk.Address

                        Dim billing_address_type As String = reader(StringLookup.GetString(1624715839)).ToString()

                        ' ToString turns a database NULL into an empty string, so a missing
                        ' billing address type skips the lookup and leaves billing_address with
                        ' its default field values; otherwise CByte requires the text to be a
                        ' whole number from 0 to 255.
                        If reader(StringLookup.GetString(1624715839)).ToString() <> Nothing And Len(reader(StringLookup.GetString(1624715839)).ToString) <> 0 Then

                            addressAdapter.GetInvoiceAddress(orderData.AddressTable, CLng(account), CByte(billing_address_type))

                            ' Each row overwrites the same fields, so when the lookup returns
                            ' several rows the last one wins.
                            For Each row As DataRow In orderData.AddressTable.Rows

                                billing_address.city = row(StringLookup.GetString(1624712200)).ToString()

                                billing_address.company = String.Empty

                                ' Reading a column that the filled table does not contain throws,
                                ' and this Catch substitutes a fixed country text instead of
                                ' failing the order.
                                Try
                                    billing_address.country = row(StringLookup.GetString(1624712429)).ToString()
                                Catch
                                    billing_address.country = StringLookup.GetString(1624575708)
                                End Try

                                billing_address.email = row(StringLookup.GetString(1624752841)).ToString()
                                billing_address.first_name = row(StringLookup.GetString(1624768196)).ToString()
                                billing_address.last_name = row(StringLookup.GetString(1624768182)).ToString()

                                ' When the first or last name is empty, both fall back to the same
                                ' alternative column, so an address with no person names gets that
                                ' value in both fields.
                                If billing_address.first_name Is Nothing Or Len(billing_address.first_name) = 0 Then
                                    billing_address.first_name = row(StringLookup.GetString(1624709453)).ToString()
                                End If

                                If billing_address.last_name Is Nothing Or Len(billing_address.last_name) = 0 Then
                                    billing_address.last_name = row(StringLookup.GetString(1624709453)).ToString()
                                End If

                                billing_address.postcode = row(StringLookup.GetString(1624712435)).ToString()
                                billing_address.state = row(StringLookup.GetString(1624712199)).ToString()

                                ' The street array always holds three slots, filled from three
                                ' separate address columns, even when some of them are empty.
                                billing_address.street = New String(2) {}

                                billing_address.street(0) = row(StringLookup.GetString(1624712241)).ToString()
                                billing_address.street(1) = row(StringLookup.GetString(1624712226)).ToString()
                                billing_address.street(2) = row(StringLookup.GetString(1624712223)).ToString()

                                billing_address.telephone = row(StringLookup.GetString(1624712409)).ToString()

                            Next

                        End If

                        Dim delivery_address As New bk.ShippingAddress

                        Dim delivery_address_type As String = reader(StringLookup.GetString(1624715812)).ToString()

                        Dim rowcount = 0

                        ' Unlike the billing lookup this one is guarded: an empty delivery type
                        ' makes CByte throw, rowcount stays 0 and the shipping address is copied
                        ' from billing instead.
                        Try
                            addressAdapter.GetInvoiceAddress(orderData.AddressTable, CLng(account), CByte(delivery_address_type))
                            rowcount = orderData.AddressTable.Count
                        Catch
                            rowcount = 0
                        End Try

                        If rowcount > 0 Then

                            For Each row As DataRow In orderData.AddressTable.Rows

                                delivery_address.city = row(StringLookup.GetString(1624712200)).ToString()
                                delivery_address.company = String.Empty

                                Try
                                    delivery_address.country = row(StringLookup.GetString(1624712429)).ToString()
                                Catch
                                    delivery_address.country = StringLookup.GetString(1624575708)
                                End Try

                                delivery_address.email = row(StringLookup.GetString(1624752841)).ToString()
                                delivery_address.first_name = row(StringLookup.GetString(1624768196)).ToString()
                                delivery_address.last_name = row(StringLookup.GetString(1624768182)).ToString()

                                If delivery_address.first_name Is Nothing Or Len(delivery_address.first_name) = 0 Then
                                    delivery_address.first_name = row(StringLookup.GetString(1624709453)).ToString()
                                End If

                                If delivery_address.last_name Is Nothing Or Len(delivery_address.last_name) = 0 Then
                                    delivery_address.last_name = row(StringLookup.GetString(1624709453)).ToString()
                                End If

                                delivery_address.postcode = row(StringLookup.GetString(1624712435)).ToString()
                                delivery_address.state = row(StringLookup.GetString(1624712199)).ToString()

                                delivery_address.street = New String(2) {}

                                delivery_address.street(0) = row(StringLookup.GetString(1624712241)).ToString()
                                delivery_address.street(1) = row(StringLookup.GetString(1624712226)).ToString()
                                delivery_address.street(2) = row(StringLookup.GetString(1624712223)).ToString()

                                delivery_address.telephone = row(StringLookup.GetString(1624712409)).ToString()

                            Next

                        Else

                            ' The fallback copies billing field by field and allocates its own
                            ' street array, so the two addresses do not share one array.
                            delivery_address.city = billing_address.city
                            delivery_address.company = String.Empty
                            delivery_address.country = billing_address.country
                            delivery_address.email = billing_address.email
                            delivery_address.first_name = billing_address.first_name
                            delivery_address.last_name = billing_address.last_name
                            delivery_address.postcode = billing_address.postcode
                            delivery_address.state = billing_address.state

                            delivery_address.street = New String(2) {}
                            delivery_address.street(0) = billing_address.street(0)
                            delivery_address.street(1) = billing_address.street(1)
                            delivery_address.street(2) = billing_address.street(2)

                            delivery_address.telephone = billing_address.telephone

                        End If

                        Dim result = DatabaseHelper.LoadDataSet(reader(StringLookup.GetString(1624768157)).ToString())

                        invoice.billing_address = billing_address
                        invoice.shipping_address = delivery_address

                        Dim items As New bk.InvoiceItem()

                        ' Items are filled by the same id as the account value, and their count
                        ' sets the array size below.
                        recordAdapter.FillById(orderData.ItemTable, CLng(account))

                        Dim row_cnt = orderData.ItemTable.Count

                        ' The upper bound is row_cnt - 1, so three rows give indexes 0 to 2 and
                        ' zero rows give an empty array.
                        invoice.items = New bk.InvoiceItem(row_cnt - 1) {}

                        Dim i = 0

                        For Each row As DataRow In orderData.ItemTable.Rows

                            Dim item As New bk.InvoiceItem

                            item.id = row(StringLookup.GetString(1624739144)).ToString

                            item.price = row(StringLookup.GetString(1624726320)).ToString

                            ' Fix truncates toward zero before CInt, so a quantity of 2.7 is sent
                            ' as "2" rather than rounded to "3".
                            item.qty = CInt(Fix(row(StringLookup.GetString(1624726704)))).ToString
                            ' The same column feeds both id and sku.
                            item.sku = row(StringLookup.GetString(1624739144)).ToString
                            item.name = row(StringLookup.GetString(1624736944)).ToString
                            item.total = row(StringLookup.GetString(1624725997)).ToString

                            invoice.items(i) = item
                            i = i + 1

                        Next

                        ' If PostInvoice throws, or returns Nothing so that reading status below
                        ' throws, the per-order Catch logs it and the order stays unstamped.
                        Dim apires = PostInvoice(invoice)

                        logRecord.SetValue(Now)

                        logRecord.SetValue(LogLevel.EVENTS)

                        logRecord.SetDescription(StringLookup.GetString(1624667471) & account & StringLookup.GetString(1624575523) & number & StringLookup.GetString(1624752464) & apires.status & StringLookup.GetString(1624755181) & apires.message)

                        logger.WriteEntry(logRecord)

                        ' Only the status that PaymentProcessor also takes for an accepted post
                        ' stamps the order; any other leaves it for the next run.
                        If apires.status = StringLookup.GetString(1624752828) Then
                            UpdateSyncTimestamp(CLng(account), Now)
                        End If

                    End If

                Catch ex As Exception

                    logRecord.SetValue(Now)

                    logRecord.SetValue(LogLevel.ERRORS)

                    logRecord.SetDescription(ex.Message)

                    logger.WriteEntry(logRecord)

                End Try

            End While

            reader.Close()

            connection.Close()

        Catch ex As Exception

            ' Reached on connection, query or conversion failures outside the per-order Try; after
            ' logging, no further orders are processed in this run.
            connection.Close()

            logRecord.SetValue(Now)

            logRecord.SetValue(LogLevel.ERRORS)

            logRecord.SetDescription(ex.Message)

            logger.WriteEntry(logRecord)

        End Try

    End Sub

    ''' <summary>
    ''' Serializes the invoice compactly, posts it through SendHttpRequest to a URL built from the
    ''' configured API host, and logs the target URL together with the full JSON body after the call
    ''' returns.
    ''' </summary>
    Public Function PostInvoice(ByVal met_invoice As bk.Invoice) As bk.ApiResponse

        Dim d As New Dictionary(Of String, Object)

        Dim jss = New JsonSerializerSettings()

        jss.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        jss.Formatting = Formatting.None
        jss.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        Dim json As String = JsonConvert.SerializeObject(met_invoice, jss)

        ' Trim strips spaces around the configured host before it is placed between the fixed
        ' prefix and path texts.
        Dim api_postback_address As New Uri(StringLookup.GetString(1624734869) & Trim(DatabaseHelper.SyncSettings.GetApiHost()) & StringLookup.GetString(1624575701))

        Dim data() As Byte = Encoding.UTF8.GetBytes(json)

        Dim contentType As String = StringLookup.GetString(1624734537)

        ' The log entry below is written only after this call returns; if SendHttpRequest throws,
        ' nothing is logged here and the exception reaches ImportOrders.
        Dim apires = SendHttpRequest(api_postback_address, data, contentType, StringLookup.GetString(1624676706))

        Dim logger As New ActivityLogger

        Dim logRecord As New ActivityLogger.LogEntry

        logRecord.SetValue(Now)

        logRecord.SetValue(StringLookup.GetString(1624575667))

        logRecord.SetValue(LogLevel.INFORMATIONAL)

        logRecord.SetDescription(StringLookup.GetString(1624575644) & api_postback_address.ToString & StringLookup.GetString(1624752464) & json)

        logger.WriteEntry(logRecord)

        Return apires

    End Function

    ''' <summary>
    ''' Uses the same serialization settings as PostInvoice, but places the payload id in the URL
    ''' path and sends through OrderSyncJob.SendRequest, which returns its own ApiResponse type;
    ''' nothing is logged here.
    ''' </summary>
    Public Function PostInvoiceRequest(ByVal payload As fz.InvoicePayload) As ApiResponse

        Dim d As New Dictionary(Of String, Object)

        Dim jss = New JsonSerializerSettings()

        Dim oid As String = payload.id

        Dim api_postback_address As New Uri(StringLookup.GetString(1624734869) & Trim(DatabaseHelper.SyncSettings.GetApiHost()) & StringLookup.GetString(1624667403) & oid & StringLookup.GetString(1624667621))

        jss.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        jss.Formatting = Formatting.None
        jss.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        Dim json As String = JsonConvert.SerializeObject(payload, jss)

        Dim data() As Byte = Encoding.UTF8.GetBytes(json)

        Dim contentType As String = StringLookup.GetString(1624734537)

        Return OrderSyncJob.SendRequest(api_postback_address, data, contentType, StringLookup.GetString(1624676706))

    End Function

    ''' <summary>
    ''' Sends the bytes with the given method and content type, adds the two credential headers from
    ''' settings, and turns the JSON reply into a bk.ApiResponse, including replies that arrive with
    ''' an HTTP error status.
    ''' </summary>
    Public Function SendHttpRequest(ByVal api_address As Uri, ByVal data() As Byte, ByVal contentType As String, ByVal method As String) As bk.ApiResponse

        Dim logger As New ActivityLogger

        Dim logRecord As New ActivityLogger.LogEntry

        logRecord.SetValue(Now)

        logRecord.SetValue(StringLookup.GetString(1624667604))

        Dim request As WebRequest = WebRequest.Create(api_address)

        request.Headers.Add(StringLookup.GetString(1624734510), DatabaseHelper.SyncSettings.GetApiKey())
        request.Headers.Add(StringLookup.GetString(1624734488), DatabaseHelper.SyncSettings.GetApiSecret())

        request.ContentType = contentType
        request.Method = method
        ' ContentLength must match the byte count written below and has to be set before
        ' GetRequestStream, since headers cannot change once the body stream is open.
        request.ContentLength = data.Length()

        ' Opening and writing the request stream happen outside the Try, so connection failures at
        ' this point propagate to the caller instead of becoming a failed response.
        Dim dataStream As Stream = request.GetRequestStream()

        dataStream.Write(data, 0, data.Length)
        dataStream.Close()

        Dim httpResponse As bk.ApiResponse = Nothing

        Try

            Dim response As WebResponse = request.GetResponse()

            Dim responseStream As Stream = response.GetResponseStream()

            Dim reader As StreamReader = New StreamReader(responseStream)

            Dim responseText As String = reader.ReadToEnd

            reader.Close()
            responseStream.Close()

            httpResponse = JsonConvert.DeserializeObject(Of bk.ApiResponse)(responseText)

        Catch ex As WebException

            Dim exception = ex

            ' ProtocolError means the server answered with an error status and a body, which is
            ' parsed as an ApiResponse so the API's own status and message reach the caller; other
            ' WebException statuses leave httpResponse as Nothing, and that is what the method
            ' returns.
            If exception.Status = WebExceptionStatus.ProtocolError Then

                Try
                    httpResponse = JsonConvert.DeserializeObject(Of bk.ApiResponse)(New StreamReader(exception.Response.GetResponseStream()).ReadToEnd)
                Catch
                    ' An exception thrown inside a Catch is not handled by the sibling Catch
                    ' below, so an unreadable error body rethrows the original WebException to the
                    ' caller; Finally still closes the error response first.
                    Throw exception
                Finally
                    exception.Response.Close()
                End Try

            End If

        Catch ex As Exception

            ' This branch handles non-web failures such as a success body that is not valid JSON,
            ' logs them as critical and returns a response whose status is the fixed failure text
            ' and whose message is the exception text.
            logRecord.SetValue(Now)

            logRecord.SetValue(LogLevel.CRITICAL)

            logRecord.SetDescription(ex.Message)

            logger.WriteEntry(logRecord)

            ' Some other error. Let's create a failed response object
            If httpResponse Is Nothing Then
                httpResponse = New bk.ApiResponse
            End If
            httpResponse.status = StringLookup.GetString(1624766874)
            httpResponse.message = ex.Message

        End Try

        Return httpResponse

    End Function

    ''' <summary>
    ''' Runs one sync cycle only when syncing is enabled and no lock file exists; the lock file
    ''' marks a cycle in progress, so a call while it exists logs a critical entry and does nothing
    ''' else.
    ''' </summary>
    Public Sub RunStartupCheck()

        If DatabaseHelper.SyncSettings.IsEnabled() Then

            Dim logRecord As ActivityLogger.LogEntry

            If Not File.Exists(DatabaseHelper.LockFilePath) Then

                ' In the run mode matched here the cycle is skipped: an event is logged and the
                ' method returns before any lock file is created.
                If DatabaseHelper.RunMode = StringLookup.GetString(1624689350) Then

                    Dim log As New ActivityLogger

                    logRecord = New ActivityLogger.LogEntry

                    logRecord.SetValue(Now)

                    logRecord.SetValue(StringLookup.GetString(1624575624))

                    logRecord.SetValue(LogLevel.EVENTS)

                    logRecord.SetDescription(StringLookup.GetString(1624625724))

                    log.WriteEntry(logRecord)

                    Return

                End If

                ' Dispose closes the handle at once, since only the file's existence serves as the
                ' lock.
                File.Create(DatabaseHelper.LockFilePath).Dispose()

                ' The order matters: import first, then archive with a cutoff one month earlier,
                ' then release the lock; an exception escaping either step skips the deletion, and
                ' later calls will find the file and only log.
                ImportOrders()

                ArchivePreviousMonth()

                Thread.Sleep(5000)

                ' DeleteFileWithRetry keeps trying for up to about three minutes if the file is
                ' still held.
                DeleteFileWithRetry()

            Else

                Dim log As New ActivityLogger

                logRecord = New ActivityLogger.LogEntry

                logRecord.SetValue(Now)

                logRecord.SetValue(StringLookup.GetString(1624575624))

                logRecord.SetValue(LogLevel.CRITICAL)

                logRecord.SetDescription(StringLookup.GetString(1624575349))

                log.WriteEntry(logRecord)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs the stored command text with the order id and sync time as parameters on the alternate
    ''' connection; the scalar result is discarded, and a failure is logged as critical and
    ''' swallowed, so ImportOrders cannot tell whether the stamp was written.
    ''' </summary>
    Public Sub UpdateSyncTimestamp(ByVal orderId As Long, ByVal syncDate As Date)

        Dim connection As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())

        Dim command As New SqlCommand

        ' The id parameter name comes from the same lookup as in ClearOrderFlag and
        ' CountOrderLines, and the date parameter name from the same lookup as in
        ' ArchivePreviousMonth.
        command.Parameters.AddWithValue(StringLookup.GetString(1624754270), orderId)
        command.Parameters.AddWithValue(StringLookup.GetString(1624671551), syncDate)

        command.Connection = connection

        command.CommandText = StringLookup.GetString(1624575316)

        Try

            connection.Open()

            command.ExecuteScalar()

            connection.Close()

        Catch ex As Exception

            connection.Close()

            Dim logger As New ActivityLogger

            Dim logRecord As New ActivityLogger.LogEntry

            logRecord.SetValue(Now)

            logRecord.SetValue(StringLookup.GetString(1624575245))

            logRecord.SetValue(LogLevel.CRITICAL)

            logRecord.SetDescription(ex.Message)

            logger.WriteEntry(logRecord)

        End Try

    End Sub

    ''' <summary>
    ''' Follows the UpdateSyncTimestamp pattern with only the id parameter: the command runs on the
    ''' alternate connection, its result is ignored, and errors are logged rather than thrown.
    ''' </summary>
    Public Sub ClearOrderFlag(ByVal orderId As Long)

        Dim connection As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())

        Dim command As New SqlCommand

        command.Parameters.AddWithValue(StringLookup.GetString(1624754270), orderId)

        command.Connection = connection

        command.CommandText = StringLookup.GetString(1624575479)

        Try

            connection.Open()

            command.ExecuteScalar()

            connection.Close()

        Catch ex As Exception

            connection.Close()

            Dim logger As New ActivityLogger

            Dim logRecord As New ActivityLogger.LogEntry

            logRecord.SetValue(Now)

            logRecord.SetValue(StringLookup.GetString(1624575420))

            logRecord.SetValue(LogLevel.CRITICAL)

            logRecord.SetDescription(ex.Message)

            logger.WriteEntry(logRecord)

        End Try

    End Sub

    ''' <summary>
    ''' On any failure this returns -1, so ImportOrders only logs the order and does not post it.
    ''' ExecuteScalar returning Nothing gives 0 through CInt, while a DBNull result throws and is
    ''' caught here, which gives -1.
    ''' </summary>
    Public Function CountOrderLines(ByVal accountID As Long) As Integer

        ' result starts at 0 and changes only on success or to -1 in the Catch.
        Dim result = 0

        Dim connection As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())

        Dim command As New SqlCommand

        command.Parameters.AddWithValue(StringLookup.GetString(1624754270), accountID)

        command.Connection = connection

        command.CommandText = StringLookup.GetString(1624575398)

        Try

            connection.Open()

            ' CInt also throws when the scalar is numeric but outside Integer range, for example a
            ' count above 2147483647, so such a value also ends as -1.
            result = CInt(command.ExecuteScalar())

            connection.Close()

        Catch ex As Exception

            connection.Close()

            Dim logger As New ActivityLogger

            Dim logRecord As New ActivityLogger.LogEntry

            logRecord.SetValue(Now)

            logRecord.SetValue(StringLookup.GetString(1624575076))

            logRecord.SetValue(LogLevel.CRITICAL)

            logRecord.SetDescription(ex.Message)

            logger.WriteEntry(logRecord)

            result = -1

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Runs one command on the alternate connection as a connectivity probe; it returns nothing, so
    ''' success is silent and a failure shows only as a critical log entry.
    ''' </summary>
    Public Sub TestDatabaseConnection()

        Dim connection As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())

        Dim command As New SqlCommand

        command.Connection = connection

        command.CommandText = StringLookup.GetString(1624575049)

        Try

            connection.Open()

            command.ExecuteScalar()

            connection.Close()

        Catch ex As Exception

            connection.Close()

            Dim logger As New ActivityLogger

            Dim logRecord As New ActivityLogger.LogEntry

            logRecord.SetValue(Now)

            logRecord.SetValue(StringLookup.GetString(1624575023))

            logRecord.SetValue(LogLevel.CRITICAL)

            logRecord.SetDescription(ex.Message)

            logger.WriteEntry(logRecord)

        End Try

    End Sub

    ''' <summary>
    ''' Runs the archive command with a cutoff one month before the import cutoff: with an offset of
    ''' -2 the date passed is today minus three months.
    ''' </summary>
    Public Sub ArchivePreviousMonth()

        Dim sd As DateTime = DateAdd(DateInterval.Month, DatabaseHelper.SyncSettings.GetMonthOffset() - 1, Today)

        Dim connection As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())

        Dim command As New SqlCommand

        command.Connection = connection

        command.CommandText = StringLookup.GetString(1624574997)

        command.Parameters.AddWithValue(StringLookup.GetString(1624671551), sd)

        Try

            connection.Open()

            command.ExecuteScalar()

            connection.Close()

        Catch ex As Exception

            connection.Close()

            Dim logger As New ActivityLogger

            Dim logRecord As New ActivityLogger.LogEntry

            logRecord.SetValue(Now)

            logRecord.SetValue(StringLookup.GetString(1624575192))

            logRecord.SetValue(LogLevel.CRITICAL)

            logRecord.SetDescription(ex.Message)

            logger.WriteEntry(logRecord)

        End Try

    End Sub

    ''' <summary>
    ''' Tries to delete the lock file up to 20 times, stopping at the first success; each of the
    ''' first 19 failures waits 10 seconds, so a file that stays held costs 190 seconds before the
    ''' 20th failure is logged with the path and error.
    ''' </summary>
    Public Sub DeleteFileWithRetry()

        If File.Exists(DatabaseHelper.LockFilePath) Then

            For i As Integer = 1 To 20 Step 1

                Try

                    File.Delete(DatabaseHelper.LockFilePath)

                    Exit For

                Catch ex As Exception

                    If i = 20 Then

                        Dim logger As New ActivityLogger

                        Dim logRecord As New ActivityLogger.LogEntry

                        logRecord.SetValue(Now)

                        logRecord.SetValue(StringLookup.GetString(1624575169))

                        logRecord.SetValue(LogLevel.CRITICAL)

                        logRecord.SetDescription(StringLookup.GetString(1624743741) & DatabaseHelper.LockFilePath & StringLookup.GetString(1624743710) & ex.Message)

                        logger.WriteEntry(logRecord)

                    Else

                        Thread.Sleep(10000)

                    End If

                End Try

            Next

        End If

    End Sub

    ''' <summary>
    ''' Unlike the other probes this one uses the primary connection string and splices the sync
    ''' database name into the query, so it checks access to that database; it returns True only
    ''' when the command runs, and otherwise logs and returns False.
    ''' </summary>
    Public Function CheckDatabaseAccess() As Boolean

        Dim logRecord As ActivityLogger.LogEntry

        Dim myquery = StringLookup.GetString(1624753538) & DatabaseHelper.SyncSettings.GetSyncDatabase() & StringLookup.GetString(1624575151)

        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString())

        Dim command As New SqlCommand

        command.Connection = connection

        Try

            connection.Open()

            command.CommandText = myquery

            command.ExecuteScalar()

            connection.Close()

            Return True

        Catch ex As Exception

            connection.Close()

            Dim logger As New ActivityLogger

            logRecord = New ActivityLogger.LogEntry

            logRecord.SetValue(Now)

            logRecord.SetValue(StringLookup.GetString(1624574853))

            logRecord.SetValue(LogLevel.CRITICAL)

            logRecord.SetDescription(ex.Message)

            logger.WriteEntry(logRecord)

            Return False

        End Try

    End Function

End Module
