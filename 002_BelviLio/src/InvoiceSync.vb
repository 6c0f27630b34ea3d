' Pulls unsynced invoice rows from SQL Server and posts each one as JSON to a web API.
' RunStartupCheck is the entry point: it guards the run with a lock file, calls SyncInvoices and
' then PurgeOldRecords, and deletes the lock file. For each candidate row whose order_id returns
' no match from CountInvoiceRows, SyncInvoices builds an Invoice with billing address, shipping
' address and line items from typed table adapters. It sends the invoice through PostInvoice and
' SendRequest, then flags the row with MarkInvoiceSynced. Each database helper opens its own
' connection per call and logs failures through Logger instead of throwing.
Imports System.Reflection
Imports System.Net
Imports System.IO
Imports Newtonsoft.Json

Module InvoiceSync

    ''' <summary>
    ''' Makes two passes over one query: the first only counts rows for the log, and the second
    ''' builds and posts invoices. A failure on one row is logged and the loop moves on. A failure
    ''' in the query itself ends the whole run.
    ''' </summary>
    Sub SyncInvoices()

        Dim logger As New Logger

        ' One LogEntry is reused for the whole run, so a timestamp and level are added again
        ' before every Log call.
        Dim msg As New Logger.LogEntry
        msg.Add("Starting CP order processing")
        msg.Add(Date.Now)
        msg.Add(LogLevel.INFORMATIONAL)
        msg.AddMessage("***************** Start looking for invoices to process for CP ******************* ")
        logger.Log(msg)

        Dim sql As String
        Dim dr As System.Data.DataRow
        Dim cpOrderId As String
        Dim cpTicketNumber As String
        Dim adrD As OrderModels3.Invoice
        Dim item As OrderModels3.ShippingAddress

        Dim itemCount As Integer
        Dim dr1 As System.Data.SqlClient.SqlDataReader

        Dim recCount As Integer
        ' The setting is applied as a number of months through DateInterval.Month. A value of -3
        ' gives the date three months before today. A positive value would give a future date and
        ' select only invoices dated after it.
        Dim lookBackDate As DateTime = DateAdd(DateInterval.Month, DataAccess2.ApiSettings.CPDaysBackward(), Date.Today)

        ' nav holds the KEYNavLocation and KEYNav tables. navAct fills the address table and
        ' navLoc fills the line table, and both are refilled for every invoice in the loop below.
        Dim nav As New Bootstrapper
        Dim navLoc As New RecordTableAdapter3
        Dim navAct As New DataSetTableAdapter

        ' The adapters need their connection strings set before any Fill call further down.
        navLoc.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        navAct.Connection.ConnectionString = DataAccess2.BuildConnectionString()

        Dim cn1 As New System.Data.SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim command1 As New System.Data.SqlClient.SqlCommand
        recCount = 0

        ' Rows are kept when the six characters before the first dash, read as a number, reach the
        ' start setting. For example, "AB123456-01" has its dash at position 9; LEFT 8 gives
        ' "AB123456", RIGHT 6 gives 123456. The cut length for the start value comes from the dash
        ' position in the prefix setting. A number with no dash gives LEFT a negative length, SQL
        ' Server raises an error, and the outer Catch ends the run.
        sql = "select o.order_id, o.invoice_no, account, document_date, totaldebit, settled, location_code, ship_to_code from cscart_orders as o inner join ocorder as b on o.invoice_no = b.invoice_no where cast(right(left( o.invoice_no, charindex('-', o.invoice_no)-1),6) as int)  >= cast(right(left( @invoicestart,charindex('-',@invoiceprefix)-1),6) as int) and invoice_date >= @navdate and cp_order_status_id = 0"

        command1.Connection = cn1
        command1.CommandText = sql
        command1.Parameters.AddWithValue("@navdate", lookBackDate)
        command1.Parameters.AddWithValue("@invoicestart", DataAccess2.ApiSettings.CPInvoiceStart())
        command1.Parameters.AddWithValue("@invoiceprefix", DataAccess2.ApiSettings.CPInvoicePrefix())

        Try

            ' This first reader is only used to count rows, and it keeps the connection busy until
            ' the connection is closed.
            cn1.Open()
            dr1 = command1.ExecuteReader

            While dr1.Read

                recCount = recCount + 1

            End While

            ' Closing the connection also closes the counting reader, which lets the same command
            ' run again for the processing pass.
            cn1.Close()
            cn1.Open()
            dr1 = command1.ExecuteReader

            msg.Add(Date.Now)
            msg.Add(LogLevel.INFORMATIONAL)
            msg.AddMessage("***************** " + recCount.ToString)
            logger.Log(msg)

            While dr1.Read

                cpOrderId = dr1("order_id").ToString
                cpTicketNumber = dr1("invoice_no").ToString
                ' This holds the order_id that was found, not a count. ExecuteScalar gives Nothing
                ' when no row matches, and CInt(Nothing) is 0; lookup errors give -1. The
                ' invoice is built and posted only when this is 0.
                Dim IntID As Integer = CountInvoiceRows(CLng(cpOrderId))
                msg.Add(Date.Now)
                msg.Add(LogLevel.INFORMATIONAL)

                If IntID = 0 Then

                    msg.AddMessage("Start processing invoice: " + cpOrderId + " " + cpTicketNumber + " cpOrderId not found in cs-cart orders")

                Else
                    msg.AddMessage("Start processing invoice: " + cpOrderId + " " + cpTicketNumber + " cpOrderId found in cs-cart orders")

                End If

                logger.Log(msg)

                ' An exception anywhere in this block is logged and the loop goes on to the next
                ' row. Because MarkInvoiceSynced is the last step, a failed row is left unflagged.
                Try

                    If IntID = 0 Then

                        ' All three dates come from document_date through CStr, so they use the
                        ' current culture's date format. Amounts travel as the string form of the
                        ' database values.
                        adrD = New OrderModels3.Invoice
                        adrD.account = dr1("account").ToString
                        adrD.Id = dr1("order_id").ToString
                        adrD.number = cpTicketNumber
                        adrD.created_date = CStr(dr1("document_date"))
                        adrD.due_date = CStr(dr1("document_date"))
                        adrD.total_amount = dr1("totaldebit").ToString
                        adrD.status = "pending"
                        adrD.paid_amount = dr1("settled").ToString
                        adrD.paid_date = CStr(dr1("document_date"))

                        Dim cust As New OrderModels3.BillingAddress
                        Dim location_code As String = dr1("location_code").ToString

                        ' ToString turns a DBNull into an empty string, so both tests reject null
                        ' and empty codes. CType to Byte needs a numeric code from 0 to 255. For
                        ' example, "12" gives 12, while "300" throws, and the inner Catch then
                        ' skips the whole invoice.
                        If dr1("location_code").ToString <> Nothing And Len(dr1("location_code").ToString) <> 0 Then

                            navAct.FillByLocation(nav.KEYNavLocation, CType(cpOrderId, Long), CType(location_code, Byte))

                            ' When several rows come back, every field is overwritten each time,
                            ' so the last row wins. When no rows come back, cust keeps its default
                            ' values and street stays Nothing.
                            For Each row As System.Data.DataRow In nav.KEYNavLocation.Rows
                                cust.City = row("City").ToString
                                cust.company = String.Empty
                                ' The "AU" fallback is used only when reading the column throws. A
                                ' DBNull value in the column gives an empty string, not "AU".
                                Try
                                    cust.country = row("Country_Region_Code").ToString
                                Catch ex As Exception
                                    cust.country = "AU"
                                End Try

                                cust.email = row("E_Mail").ToString
                                cust.first_name = row("First_Name").ToString
                                cust.last_name = row("Last_Name").ToString
                                ' When a split name is empty, the full Name column is used, so
                                ' first and last name can both hold the same full name. Len of
                                ' Nothing is 0, so the non-short-circuit Or cannot fail here.
                                If cust.first_name Is Nothing Or Len(cust.first_name) = 0 Then
                                    cust.first_name = row("Name").ToString
                                End If
                                If cust.last_name Is Nothing Or Len(cust.last_name) = 0 Then
                                    cust.last_name = row("Name").ToString
                                End If
                                cust.postcode = row("Post_Code").ToString
                                cust.state = row("County").ToString
                                ' An upper bound of 2 gives three elements, one for each address
                                ' line.
                                cust.street = New String(2) {}
                                cust.street(0) = row("Address").ToString
                                cust.street(1) = row("Address_2").ToString
                                cust.street(2) = row("Address_3").ToString
                                cust.telephone = row("Phone_No").ToString

                            Next

                        End If

                        item = New OrderModels3.ShippingAddress

                        Dim shipping_location_code As String = dr1("ship_to_code").ToString

                        itemCount = 0

                        ' This fill is wrapped so that a bad ship-to code does not drop the
                        ' invoice. An empty code makes the Byte conversion throw, itemCount stays
                        ' 0, and the billing address is copied instead.
                        Try
                            navAct.FillByLocation(nav.KEYNavLocation, CType(cpOrderId, Long), CType(shipping_location_code, Byte))
                            itemCount = nav.KEYNavLocation.Count
                        Catch ex As Exception
                            itemCount = 0
                        End Try


                        If itemCount > 0 Then

                            ' dr is the DataRow variable declared at the top of the method and is
                            ' reused here.
                            For Each dr In nav.KEYNavLocation.Rows

                                item.City = dr("City").ToString
                                item.company = String.Empty
                                Try
                                    item.country = dr("Country_Region_Code").ToString
                                Catch ex As Exception
                                    item.country = "AU"
                                End Try

                                item.email = dr("E_Mail").ToString
                                item.first_name = dr("First_Name").ToString
                                item.last_name = dr("Last_Name").ToString
                                If item.first_name Is Nothing Or Len(item.first_name) = 0 Then
                                    item.first_name = dr("Name").ToString
                                End If
                                If item.last_name Is Nothing Or Len(item.last_name) = 0 Then
                                    item.last_name = dr("Name").ToString
                                End If
                                item.postcode = dr("Post_Code").ToString
                                item.state = dr("County").ToString
                                item.street = New String(2) {}
                                item.street(0) = dr("Address").ToString
                                item.street(1) = dr("Address_2").ToString
                                item.street(2) = dr("Address_3").ToString
                                item.telephone = dr("Phone_No").ToString

                            Next

                        Else
                            item.City = cust.City
                            item.company = String.Empty
                            item.country = cust.country
                            item.email = cust.email
                            item.first_name = cust.first_name
                            item.last_name = cust.last_name
                            item.postcode = cust.postcode
                            item.state = cust.state
                            item.street = New String(2) {}
                            ' cust.street is Nothing when no billing row was read. The guard
                            ' avoids indexing it and leaves the three shipping lines as Nothing.
                            If cust.street IsNot Nothing Then
                                item.street(0) = cust.street(0)
                                item.street(1) = cust.street(1)
                                item.street(2) = cust.street(2)
                            End If
                            item.telephone = cust.telephone

                        End If

                        DataAccess2.LoadDataSet2(dr1("account").ToString)

                        adrD.billing_address = cust
                        adrD.shipping_address = item
                        Dim it As New OrderModels3.LineItem
                        navLoc.FillById(nav.KEYNav, CType(cpOrderId, Long))
                        Dim col As Integer = nav.KEYNav.Count
                        ' The upper bound is count minus one, so the array length equals the row
                        ' count. Three lines give indices 0 to 2, and zero lines give an empty
                        ' array from bound -1.
                        adrD.items = New OrderModels3.LineItem(col - 1) {}
                        Dim i As Integer = 0

                        For Each dr In nav.KEYNav.Rows

                            Dim cpline As New OrderModels3.LineItem
                            cpline.Id = dr("No").ToString
                            cpline.price = dr("Unit_Price").ToString
                            ' Fix truncates toward zero before CInt, so quantities go out as whole
                            ' numbers. For example, 2.7 becomes "2" and -1.5 becomes "-1".
                            cpline.Qty = CInt(Fix(dr("Quantity"))).ToString
                            cpline.Sku = dr("No").ToString
                            cpline.Name = dr("Description").ToString
                            cpline.total = dr("Amount").ToString
                            adrD.items(i) = cpline
                            i = i + 1

                        Next

                        ' WebExceptions that SendRequest rethrows land in the inner Catch here. In
                        ' that case the row is logged as an error and is not flagged.
                        Dim rs As OrderModels3.ApiResult = PostInvoice(adrD)

                        msg.Add(Date.Now)
                        msg.Add(LogLevel.EVENTS)
                        msg.AddMessage("ocOrderId " + cpOrderId + " " + cpTicketNumber + " posting status " + rs.status + " retMessage " + rs.message)
                        logger.Log(msg)

                        ' The row is flagged whatever status the API returned. Only an exception
                        ' before this line keeps it from being flagged.
                        MarkInvoiceSynced(CType(cpOrderId, Long), Date.Now)

                    End If

                Catch ex As Exception

                    msg.Add(Date.Now)
                    msg.Add(LogLevel.ERRORS)
                    msg.AddMessage(ex.Message)
                    logger.Log(msg)

                End Try

            End While

            cn1.Close()

        Catch ex As Exception


            ' Errors from opening the connection or running the query end the whole run here,
            ' after the connection is closed and the message is logged.
            cn1.Close()

            msg.Add(Date.Now)
            msg.Add(LogLevel.ERRORS)
            msg.AddMessage(ex.Message)
            logger.Log(msg)

        End Try


    End Sub

    Function PostInvoice(ByVal data As OrderModels3.Invoice) As OrderModels3.ApiResult

        Dim dict As System.Collections.Generic.Dictionary(Of String, Object) = New System.Collections.Generic.Dictionary(Of String, Object)

        Dim settings As Newtonsoft.Json.JsonSerializerSettings = New Newtonsoft.Json.JsonSerializerSettings()
        settings.ReferenceLoopHandling = Newtonsoft.Json.ReferenceLoopHandling.Serialize
        settings.Formatting = Newtonsoft.Json.Formatting.None
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        Dim strJSON As String = JsonConvert.SerializeObject(data, settings)
        Dim uri As New Uri(StringTable.GetString(-1302867964) + Trim(DataAccess2.ApiSettings.ComApiKey()) + StringTable.GetString(-1303048865))
        Dim postDataBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(strJSON)

        Dim result As OrderModels3.ApiResult = SendRequest(uri, postDataBytes, "application/json", "post")

        Dim logger As New Logger

        Dim msg As New Logger.LogEntry
        msg.Add(Date.Now)
        msg.Add(StringTable.GetString(-1303048903))
        msg.Add(LogLevel.INFORMATIONAL)
        msg.AddMessage("uri------" + StringTable.GetString(-1302867964) + "***" + StringTable.GetString(-1303048865) + " posting status " + strJSON)
        logger.Log(msg)

        Return result

    End Function

    ''' <summary>
    ''' Posts an Order2 to a URL that contains the API key and the order's Id, and returns whatever
    ''' HttpClientHelper.PostData returns. It uses the same serializer settings as PostInvoice.
    ''' </summary>
    Function SubmitInvoice(ByVal data As OrderModels.Order2) As OperationResult

        Dim dict As System.Collections.Generic.Dictionary(Of String, Object) = New System.Collections.Generic.Dictionary(Of String, Object)
        Dim settings As Newtonsoft.Json.JsonSerializerSettings = New Newtonsoft.Json.JsonSerializerSettings()
        Dim TicketNumber As String = data.Id
        Dim url As String = StringTable.GetString(-1302867964) + Trim(DataAccess2.ApiSettings.ComApiKey()) + StringTable.GetString(-1303063314) + TicketNumber + StringTable.GetString(-1303063364)
        settings.ReferenceLoopHandling = Newtonsoft.Json.ReferenceLoopHandling.Serialize
        settings.Formatting = Newtonsoft.Json.Formatting.None
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        Dim strJSON As String = JsonConvert.SerializeObject(data, settings)
        Dim uri As New Uri(url)
        Dim postDataBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(strJSON)

        Return HttpClientHelper.PostData(uri, postDataBytes, "application/json", "post")


    End Function
    ''' <summary>
    ''' Writes the body with the configured user and password in two request headers and reads the
    ''' reply as an ApiResult. Errors while opening or writing the request stream happen before the
    ''' Try and reach the caller. An error status from the server is parsed from its body when
    ''' possible. Any other failure after the request is sent is logged and turned into an ApiResult
    ''' carrying a fixed status and the exception text.
    ''' </summary>
    Function SendRequest(ByVal uri As System.Uri, ByVal postDataBytes As Byte(), ByVal contentType As String, ByVal method As String) As OrderModels3.ApiResult

        Dim logger As New Logger

        Dim msg As New Logger.LogEntry

        msg.Add(Date.Now)
        msg.Add("AX flag status")

        Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(uri)
        req.Headers.Add(StringTable.GetString(-1302867813), DataAccess2.ApiSettings.ApiUser())
        req.Headers.Add(StringTable.GetString(-1302867831), DataAccess2.ApiSettings.ApiPassword())

        req.ContentType = contentType
        req.Method = method

        ' ContentLength has to be set before GetRequestStream is called, and it must match the
        ' number of bytes written.
        req.ContentLength = postDataBytes.Length
        Dim rs As System.IO.Stream = req.GetRequestStream()
        rs.Write(postDataBytes, 0, postDataBytes.Length)
        rs.Close()

        Dim response As OrderModels3.ApiResult = Nothing

        Try

            Dim objStream As System.IO.Stream = req.GetResponse().GetResponseStream()

            Dim objReader As New System.IO.StreamReader(objStream)
            Dim strJsonResponse As String = objReader.ReadToEnd()
            objReader.Close()
            objStream.Close()

            response = JsonConvert.DeserializeObject(Of OrderModels3.ApiResult)(strJsonResponse)

        Catch wex As WebException

            ' A protocol error (an HTTP error status) still carries a body, and that body is read
            ' as an ApiResult. If the body cannot be parsed, the original WebException is
            ' rethrown. Any other WebException status is rethrown as well.
            If wex.Status = WebExceptionStatus.ProtocolError Then
                Try
                    Using errReader As New System.IO.StreamReader(wex.Response.GetResponseStream())
                        response = JsonConvert.DeserializeObject(Of OrderModels3.ApiResult)(errReader.ReadToEnd())
                    End Using
                Catch ex2 As Exception
                    ' An exception thrown inside a Catch block is not handled by the later Catch
                    ' clause of the same Try. This rethrow and the one below therefore leave the
                    ' method and reach the caller.
                    Throw wex
                End Try
            Else
                Throw
            End If
        Catch ex As Exception
            msg.Add(Date.Now)
            msg.Add(LogLevel.CRITICAL)
            msg.AddMessage(ex.Message)
            logger.Log(msg)
            If response Is Nothing Then response = New OrderModels3.ApiResult
            response.status = StringTable.GetString(-1302925916)
            response.message = ex.Message

        End Try

        Return response

    End Function


    ''' <summary>
    ''' Returns at once when the settings are inactive. The lock file keeps two runs from
    ''' overlapping: when the file already exists, nothing is processed and only a critical message
    ''' is logged. There is no Finally block, so if anything here throws, the lock file remains and
    ''' later calls take the Else branch until it is removed.
    ''' </summary>
    Sub RunStartupCheck()

        If Not DataAccess2.ApiSettings.IsActive() Then Exit Sub

        If Not System.IO.File.Exists(DataAccess2.LockFilePath) Then

            If DataAccess2.ExportFolder = StringTable.GetString(-1303099616) Then

                Dim logger As New Logger

                Dim msg As New Logger.LogEntry

                msg.Add(Date.Now)
                msg.Add("tests")
                msg.Add(LogLevel.EVENTS)

                msg.AddMessage("Not Active - no file processing")
                logger.Log(msg)

            Else

                Dim fs As System.IO.FileStream
                ' The stream is disposed at once so the file is not held open. Only the file's
                ' existence matters as the lock.
                fs = System.IO.File.Create(DataAccess2.LockFilePath)
                fs.Dispose()

                SyncInvoices()

                PurgeOldRecords()

                ' The five-second pause comes between the purge and the lock removal, so the lock
                ' is held a little longer after the work ends.
                System.Threading.Thread.Sleep(5000)

                DeleteLockFile()

            End If

        Else

            Dim logger As New Logger

            Dim msg As New Logger.LogEntry

            msg.Add(Date.Now)
            msg.Add("tests")
            msg.Add(LogLevel.CRITICAL)
            msg.AddMessage("integrations are not configured")
            logger.Log(msg)

        End If

    End Sub


    ''' <summary>
    ''' Sets the synced flag and the creation time for one order through the alternate connection.
    ''' Errors are logged and not thrown, so the caller cannot tell whether the update happened.
    ''' </summary>
    Sub MarkInvoiceSynced(ByVal CPOrderID As Long, ByVal dt As DateTime)

        Dim cn As New System.Data.SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim command As New System.Data.SqlClient.SqlCommand

        command.Parameters.AddWithValue("@cporderid", CPOrderID)
        command.Parameters.AddWithValue("@diacreate", dt)

        command.Connection = cn
        command.CommandText = "update cscart_orders set cp_order_flag = 1, cp_order_create_date = @diacreate where order_id = @cporderid "

        Try
            cn.Open()
            command.ExecuteScalar()
            cn.Close()

        Catch ex As Exception

            cn.Close()

            Dim logger As New Logger

            Dim msg As New Logger.LogEntry

            msg.Add(Date.Now)
            msg.Add("tests")
            msg.Add(LogLevel.CRITICAL)
            msg.AddMessage(ex.Message)
            logger.Log(msg)

        End Try

    End Sub

    ''' <summary>
    ''' Sets cp_order_invoice_action to 1 for one order. Like the other helpers, it logs failures
    ''' instead of throwing them.
    ''' </summary>
    Sub ClearPendingInvoice(ByVal CPOrderID As Long)

        Dim cn As New System.Data.SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim command As New System.Data.SqlClient.SqlCommand

        command.Parameters.AddWithValue("@cporderid", CPOrderID)

        command.Connection = cn
        command.CommandText = "update cscart_orders set cp_order_invoice_action = 1 where order_id = @cporderid "

        Try
            cn.Open()
            command.ExecuteScalar()
            cn.Close()

        Catch ex As Exception

            cn.Close()

            Dim logger As New Logger

            Dim msg As New Logger.LogEntry

            msg.Add(Date.Now)
            msg.Add("tests")
            msg.Add(LogLevel.CRITICAL)
            msg.AddMessage(ex.Message)
            logger.Log(msg)

        End Try

    End Sub

    ''' <summary>
    ''' The function returns the order_id found, 0 when there is no row, or -1 when the query fails.
    ''' </summary>
    Function CountInvoiceRows(ByVal OrderID As Long) As Integer

        CountInvoiceRows = 0

        Dim cn As New System.Data.SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim command As New System.Data.SqlClient.SqlCommand

        command.Parameters.AddWithValue("@cporderid", OrderID)

        command.Connection = cn
        command.CommandText = "select order_id from cscart_orders where order_id = @cporderid"

        Try

            cn.Open()
            ' An order_id outside the Integer range makes CInt overflow. The Catch then returns
            ' -1, so that invoice is skipped.
            CountInvoiceRows = CInt(command.ExecuteScalar)
            cn.Close()

        Catch ex As Exception

            cn.Close()

            Dim logger As New Logger

            Dim msg As New Logger.LogEntry

            msg.Add(Date.Now)
            msg.Add("stx")
            msg.Add(LogLevel.CRITICAL)
            msg.AddMessage(ex.Message)
            logger.Log(msg)

            CountInvoiceRows = -1

        End Try

    End Function

    ''' <summary>
    ''' Moves every row with status -3 to status -1 in a single update. Failures are logged under
    ''' the "sync" tag.
    ''' </summary>
    Sub VerifyDatabase()

        Dim cn As New System.Data.SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim command3 As New System.Data.SqlClient.SqlCommand

        command3.Connection = cn
        command3.CommandText = "update cscart_orders set cp_order_status_id = -1 where cp_order_status_id = -3 "

        Try
            cn.Open()
            command3.ExecuteScalar()
            cn.Close()


        Catch ex As Exception

            cn.Close()

            Dim logger As New Logger

            Dim msg As New Logger.LogEntry

            msg.Add(Date.Now)
            msg.Add("sync")
            msg.Add(LogLevel.CRITICAL)
            msg.AddMessage(ex.Message)
            logger.Log(msg)

        End Try

    End Sub

    ''' <summary>
    ''' Looks back one month further than SyncInvoices. A setting of -3 gives a window starting four
    ''' months ago. Within that window, null cp_order_id values are replaced by an empty string.
    ''' </summary>
    Sub PurgeOldRecords()

        Dim lookBackDate As DateTime = DateAdd(DateInterval.Month, DataAccess2.ApiSettings.CPDaysBackward() + -1, Date.Today)
        Dim cn As New System.Data.SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim command As New System.Data.SqlClient.SqlCommand

        command.Connection = cn
        command.CommandText = "update cscart_orders set cp_order_id = '' where cp_order_id is null and invoice_date >= @diacreate"
        command.Parameters.AddWithValue("@diacreate", lookBackDate)

        Try
            cn.Open()
            command.ExecuteScalar()
            cn.Close()

        Catch ex As Exception

            cn.Close()

            Dim logger As New Logger

            Dim msg As New Logger.LogEntry

            msg.Add(Date.Now)
            msg.Add("sync")
            msg.Add(LogLevel.CRITICAL)
            msg.AddMessage(ex.Message)
            logger.Log(msg)

        End Try

    End Sub

    ''' <summary>
    ''' Tries the delete up to 20 times and waits ten seconds after each of the first 19 failures,
    ''' so the worst case is about 190 seconds of waiting. After the 20th failure it logs once and
    ''' stops trying.
    ''' </summary>
    Sub DeleteLockFile()

        If System.IO.File.Exists(DataAccess2.LockFilePath) Then

            Dim counter As Integer = 1

            Do
                Try
                    System.IO.File.Delete(DataAccess2.LockFilePath)
                    ' Exit Sub leaves right after the first successful delete, which skips the
                    ' counter and the loop test.
                    Exit Sub
                Catch ex As Exception

                    If (counter = 20) Then

                        Dim logger As New Logger

                        Dim msg As New Logger.LogEntry

                        msg.Add(Date.Now)
                        msg.Add("tests")
                        msg.Add(LogLevel.CRITICAL)
                        msg.AddMessage("Failed to delete " + DataAccess2.LockFilePath + " after 20 attempts  " + ex.Message)
                        logger.Log(msg)

                    Else
                        System.Threading.Thread.Sleep(10000)
                    End If
                End Try

                counter = counter + 1

            Loop While (counter <= 20)

        End If

    End Sub

    ''' <summary>
    ''' Runs a query built from two table strings around the invoice prefix setting. It returns True
    ''' when the query runs without an exception and False otherwise, and the result of the query is
    ''' ignored.
    ''' </summary>
    Function TestConnection() As Boolean

        Dim sql As String = StringTable.GetString(-1302982533) + DataAccess2.ApiSettings.CPInvoicePrefix() + StringTable.GetString(-1303051445)
        Dim cn As New System.Data.SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New System.Data.SqlClient.SqlCommand

        cmd.Connection = cn
        Try
            cn.Open()
            cmd.CommandText = sql
            cmd.ExecuteScalar()
            cn.Close()
            TestConnection = True

        Catch exc As Exception
            cn.Close()

            TestConnection = False
            Dim logger As New Logger

            Dim msg As New Logger.LogEntry

            msg.Add(Date.Now)
            msg.Add("cpo check")
            msg.Add(LogLevel.CRITICAL)
            msg.AddMessage(exc.Message)
            logger.Log(msg)

        End Try

    End Function

End Module
