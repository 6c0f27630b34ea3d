' Moves order data between two SQL Server databases and a remote order API. ImportRecords reads
' rows from a query that names both the configured source and target databases, and writes each
' row through InsertRecord on the alternate connection. ProcessOrders reads rows on the alternate
' connection and keeps those with no case but with an RMA. For each one it reads the RMA type,
' fetches the order from the API by reference and submits either a shipment or a credit memo, then
' records the status with InsertStatusRecord when the API reports success. SQL fragments, URL
' pieces, header names and status strings come from StringTable.GetString, and most failures are
' logged and absorbed rather than rethrown.
Imports System.Data.SqlClient
Imports Newtonsoft.Json

Module OrderSyncModule

    ''' <summary>
    ''' Copies each row of the import query into the target through InsertRecord, one row at a time.
    ''' A single ImportRecord object is created before the loop and refilled for every row. Any
    ''' exception while opening, reading or converting a row stops all remaining rows, closes the
    ''' reader and connection, and logs the message; nothing is returned or rethrown.
    ''' </summary>
    Sub ImportRecords()

        Dim sdr As SqlDataReader

        Dim rtd As SyncModels.ImportRecord

        Dim rvdata As Logger.LogEntry

        Dim rvds As Logger
        rvds = New Logger
        rvdata = New Logger.LogEntry

        ' The entry is stamped with the time and a fixed detail string up front, and the same
        ' entry is reused if the Catch logs an error.
        rvdata.SetDetail(Now)
        rvdata.SetDetail(StringTable.GetString(-1303037223))

        Dim cn As SqlConnection
        cn = New SqlConnection(DataAccess2.BuildConnectionString)

        Dim cmd As SqlCommand
        cmd = New SqlCommand

        rtd = New SyncModels.ImportRecord

        cmd.Connection = cn
        ' The command text is a StringTable prefix, the source database name, a middle fragment,
        ' the target database name and a suffix, so both configured names are spliced into the SQL
        ' text itself.
        cmd.CommandText = StringTable.GetString(-1303037243) & DataAccess2.Config.SourceDatabase & StringTable.GetString(-1303037622) & DataAccess2.Config.TargetDatabase & StringTable.GetString(-1303037527)
        Try
            cn.Open()
            sdr = cmd.ExecuteReader()

            ' An empty result skips the loop and goes straight to closing the reader and
            ' connection.
            If sdr.HasRows Then
                While sdr.Read()
                    ' Each column here goes through CLng, CStr, CInt or CDate, so a DBNull or
                    ' mismatched value throws, jumps to the Catch and abandons every later row.
                    rtd.Id(CLng(sdr(StringTable.GetString(-1302900627))))
                    rtd.Id(CStr(sdr(StringTable.GetString(-1302958474))))
                    rtd.Code(CStr(sdr(StringTable.GetString(-1302963992))))
                    rtd.Number(CStr(sdr(StringTable.GetString(-1302900663))))
                    rtd.Source(CStr(sdr(StringTable.GetString(-1303035578))))
                    rtd.Id(CInt(sdr(StringTable.GetString(-1302898732))))
                    rtd.Code(CInt(sdr(StringTable.GetString(-1303037566))))
                    ' This column alone uses ToString, so a DBNull value becomes an empty string
                    ' instead of throwing.
                    rtd.Reference(sdr(StringTable.GetString(-1302899350)).ToString)
                    rtd.Id(CDate(sdr(StringTable.GetString(-1302958587))))

                    ' InsertRecord logs a failure and returns False without throwing, so this
                    ' loop carries on with the next row.
                    InsertRecord(rtd)

                End While
            End If

            sdr.Close()
            cn.Close()
        Catch ex As Exception

            ' sdr is still Nothing if Open or ExecuteReader failed, which is why it is checked
            ' before closing.
            If sdr IsNot Nothing Then sdr.Close()
            cn.Close()

            rvdata.SetDetail(Now)
            rvdata.SetDetail(LogLevel.ERRORS)
            rvdata.SetMessage(ex.Message)
            rvds.Log(rvdata)

        End Try

        Return

    End Sub

    ''' <summary>
    ''' Inserts one imported row through the alternate connection. Returns True when the command
    ''' ran, and False on any exception, which is logged but not rethrown. Dispose runs on both
    ''' paths because it sits after the Try.
    ''' </summary>
    Public Function InsertRecord(rtd As SyncModels.ImportRecord) As Boolean

        Dim cn As SqlConnection
        cn = New SqlConnection(DataAccess2.BuildAlternateConnectionString)

        Dim cmd As SqlCommand
        cmd = New SqlCommand

        ' The four values come from the rtd that ImportRecords refills for each row, so they
        ' reflect only the current row.
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302979497), rtd.Id)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303095223), rtd.Number)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302881776), rtd.Detail)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303112384), rtd.Reference)

        cmd.Connection = cn
        ' Only the target database name is spliced into this text; the row values travel as the
        ' parameters bound above.
        cmd.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.TargetDatabase & StringTable.GetString(-1303037837)
        Try
            cn.Open()
            ' ExecuteScalar is used only to run the statement, and its returned value is
            ' discarded.
            cmd.ExecuteScalar()
            cn.Close()

            InsertRecord = True
        Catch ex As Exception
            cn.Close()
            InsertRecord = False
            Dim rvds As Logger = New Logger
            Dim rvdata As Logger.LogEntry = New Logger.LogEntry
            rvdata.SetDetail(Now)
            rvdata.SetDetail(LogLevel.ERRORS)
            rvdata.SetMessage(ex.Message)
            rvds.Log(rvdata)
        End Try

        cmd.Dispose()
        cn.Dispose()

    End Function

    ''' <summary>
    ''' Records a status for one order row on the alternate connection. It returns True if the
    ''' command ran, and False after logging any exception. The first two parameter names use the
    ''' same StringTable keys as InsertRecord and take ts.Id and ts.Number. The third binds the
    ''' status passed in. ProcessOrders calls it only after the API reports success and ignores the
    ''' result.
    ''' </summary>
    Public Function InsertStatusRecord(ts As SyncModels.OrderRecord, status As String) As Boolean

        'Input: case ID, status
        'Output: Updates the Case Status in the Database

        Dim cn As SqlConnection
        cn = New SqlConnection(DataAccess2.BuildAlternateConnectionString)

        Dim cmd As SqlCommand
        cmd = New SqlCommand

        cmd.Parameters.AddWithValue(StringTable.GetString(-1302979497), ts.Id)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303095223), ts.Number)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303067717), status)

        cmd.Connection = cn
        ' The whole command text is a single StringTable entry, with no database name spliced in,
        ' unlike every other command in this module.
        cmd.CommandText = StringTable.GetString(-1303037924)
        Try
            cn.Open()
            cmd.ExecuteScalar()
            cn.Close()

            InsertStatusRecord = True
        Catch ex As Exception
            cn.Close()
            InsertStatusRecord = False
            Dim rvds As Logger = New Logger
            Dim rvdata As Logger.LogEntry = New Logger.LogEntry
            rvdata.SetDetail(Now)
            rvdata.SetDetail(LogLevel.ERRORS)
            rvdata.SetMessage(ex.Message)
            rvds.Log(rvdata)
        End Try

        cmd.Dispose()
        cn.Dispose()

    End Function

    ''' <summary>
    ''' Walks the rows of a query on the alternate connection. For each order that has no case but
    ''' has an RMA of one of two recognised types, it pushes a shipment or a credit memo to the
    ''' order API. While this reader stays open, CaseExists, RmaExists and GetRmaType each open
    ''' their own connection per row, and FetchOrder makes one HTTP call. One OrderRecord and one
    ''' log entry are reused for every row. Any exception not absorbed lower down ends the loop for
    ''' all remaining rows and is logged once.
    ''' </summary>
    Public Sub ProcessOrders()

        ' merging the Case update with Refund - RMA Update

        Dim rvds As Logger
        rvds = New Logger()
        Dim rvdata As Logger.LogEntry
        rvdata = New Logger.LogEntry()
        rvdata.SetDetail(Now)
        rvdata.SetDetail(StringTable.GetString(-1303037765))

        Dim cn As SqlConnection
        cn = New SqlConnection(DataAccess2.BuildAlternateConnectionString)
        Dim cmd As SqlCommand
        cmd = New SqlCommand
        Dim ts As SyncModels.OrderRecord
        ' Created once and overwritten for each row, so InsertStatusRecord always sees the values
        ' of the row being handled.
        ts = New SyncModels.OrderRecord
        Dim sdr As SqlDataReader

        Dim orderList As OrderApiModels.OrderListResponse
        Dim createCaseResponse As String
        Dim shipment As SyncModels.ShipmentRequest
        Dim dat As SyncModels.ShipmentItem
        Dim creditMemo As OrderModels4.CreditMemo
        Dim odat As OrderModels4.OrderItem2
        Dim itemIndex As Integer
        Dim memoIndex As Integer
        Dim shipmentResult As SyncModels.ApiModels.ApiResponse
        Dim memoResult As OrderModels4.OrderResponse

        cmd.Connection = cn

        ' The target database name is spliced between two StringTable fragments.
        cmd.CommandText = StringTable.GetString(-1303037790) & DataAccess2.Config.TargetDatabase & StringTable.GetString(-1303036044)

        Try
            cn.Open()
            sdr = cmd.ExecuteReader()

            If sdr.HasRows Then
                While sdr.Read()

                    ' CLng, CStr and CDate throw on DBNull, which ends the whole loop through the
                    ' outer Catch.
                    ts.Id(CLng(sdr(StringTable.GetString(-1302900627))))
                    ts.Id(CStr(sdr(StringTable.GetString(-1302900663))))
                    ts.Id(CDate(sdr(StringTable.GetString(-1303036110))))
                    ts.Reference(CStr(sdr(StringTable.GetString(-1302899350))))


                    ' Both checks return False when their query fails. A failed case check
                    ' therefore lets the row through to the RMA check, while a failed RMA check
                    ' skips the row.
                    If Not CaseExists(ts.Id) Then
                        If RmaExists(ts.Id) Then

                            ' createCaseResponse first holds the RMA type (Nothing if the lookup
                            ' failed) and is then replaced by the status that selects the shipment
                            ' or credit memo branch.
                            createCaseResponse = GetRmaType(ts.Id)

                            ' Only the two recognised RMA types continue; Nothing or any other
                            ' value skips the row silently.
                            If createCaseResponse IsNot Nothing And (createCaseResponse = StringTable.GetString(-1303036116) Or createCaseResponse = StringTable.GetString(-1302964704)) Then

                                ' Each recognised type maps to one status value: the first type to
                                ' the shipment status, the second to the credit memo status.
                                If createCaseResponse = StringTable.GetString(-1303036116) Then

                                    createCaseResponse = StringTable.GetString(-1303036124)
                                ElseIf createCaseResponse = StringTable.GetString(-1302964704) Then

                                    createCaseResponse = StringTable.GetString(-1303036140)

                                End If

                                ' Page 1 with page size 1 asks for one order matching
                                ' ts.Reference. Only orders(0) is read below, so an empty orders
                                ' list throws and ends the loop through the outer Catch.
                                orderList = FetchOrder(1, 1, ts.Reference)

                                ' The order is used only when its status equals the same success
                                ' string later checked on the shipment and memo responses, and its
                                ' message differs from one specific StringTable value.
                                If orderList.status = StringTable.GetString(-1302980951) And orderList.message <> StringTable.GetString(-1303036155) Then

                                    If createCaseResponse = StringTable.GetString(-1303036124) Then

                                        shipment = New SyncModels.ShipmentRequest
                                        ' The order row's number fills both the shipment id and
                                        ' the shipment number.
                                        shipment.id = ts.Number
                                        shipment.shipment_number = ts.Number
                                        shipment.shipping_method = StringTable.GetString(-1302926049)
                                        shipment.created_date = Now.ToString
                                        ' The shipment carries the mapped status, the same value
                                        ' later stored by InsertStatusRecord.
                                        shipment.status = createCaseResponse

                                        ' ReDim with Count - 1 gives exactly one slot per order
                                        ' item. Three items give indices 0 to 2, and zero items
                                        ' give an empty array, so the loop below never runs.
                                        ReDim shipment.items(orderList.orders(0).items.Count - 1)

                                        For itemIndex = 0 To shipment.items.Count - 1

                                            dat = New SyncModels.ShipmentItem

                                            ' Each shipment item copies the order item's id into
                                            ' both id and order_item_id, along with its quantity.
                                            dat.id = orderList.orders(0).items(itemIndex).id
                                            dat.qty = orderList.orders(0).items(itemIndex).qty
                                            dat.order_item_id = orderList.orders(0).items(itemIndex).id

                                            shipment.items(itemIndex) = dat

                                        Next


                                        shipmentResult = New SyncModels.ApiModels.ApiResponse

                                        ' SubmitShipment returns Nothing after a WebException that
                                        ' is not a protocol error, and a response with the error
                                        ' status string after other caught exceptions. Only the
                                        ' success status leads to InsertStatusRecord.
                                        shipmentResult = SubmitShipment(shipment, orderList.orders(0).id)

                                        ' A Nothing result is neither recorded nor logged, so the
                                        ' row is simply passed over.
                                        If shipmentResult IsNot Nothing Then

                                            If shipmentResult.status = StringTable.GetString(-1302980951) Then

                                                ' The Boolean from InsertStatusRecord is not
                                                ' checked, so the success message below is logged
                                                ' even if storing the status failed.
                                                InsertStatusRecord(ts, createCaseResponse)

                                                rvdata.SetDetail(Now)
                                                rvdata.SetDetail(LogLevel.INFORMATIONAL)
                                                rvdata.SetMessage(StringTable.GetString(-1303035926) & ts.Number & StringTable.GetString(-1303035942))

                                                rvds.Log(rvdata)

                                            Else

                                                ' On a non-success response only the status string
                                                ' is logged; the response message is not.
                                                rvdata.SetDetail(Now)
                                                rvdata.SetDetail(LogLevel.ERRORS)
                                                rvdata.SetMessage(shipmentResult.status)

                                                rvds.Log(rvdata)

                                            End If

                                        End If

                                    ElseIf createCaseResponse = StringTable.GetString(-1303036140) Then

                                        creditMemo = New OrderModels4.CreditMemo

                                        creditMemo.Id = ts.Number
                                        creditMemo.creditmemo_number = ts.Number
                                        ' The shipment date uses the full Now.ToString, while the
                                        ' memo date is the short date only.
                                        creditMemo.created_date = Now.ToShortDateString
                                        ' The memo's own status is a fixed StringTable value,
                                        ' while InsertStatusRecord below still receives the mapped
                                        ' createCaseResponse.
                                        creditMemo.status = StringTable.GetString(-1303035955)
                                        ' Shipping, tax, subtotal and grand total are copied from
                                        ' the fetched order as they stand.
                                        creditMemo.shipping = orderList.orders(0).shipping_cost
                                        creditMemo.Tax = orderList.orders(0).tax
                                        creditMemo.subtotal = orderList.orders(0).subtotal
                                        creditMemo.grandtotal = orderList.orders(0).grandtotal

                                        ' Sized the same way as the shipment items, with one slot
                                        ' per order item and an empty array for none.
                                        ReDim creditMemo.items(orderList.orders(0).items.Count - 1)

                                        For memoIndex = 0 To creditMemo.items.Count - 1

                                            odat = New OrderModels4.OrderItem2

                                            odat.Id = orderList.orders(0).items(memoIndex).id
                                            odat.Qty = orderList.orders(0).items(memoIndex).qty
                                            odat.order_item_id = orderList.orders(0).items(memoIndex).id

                                            creditMemo.items(memoIndex) = odat

                                        Next


                                        memoResult = New OrderModels4.OrderResponse

                                        ' SubmitCreditMemo has the same result rules as
                                        ' SubmitShipment: Nothing after a non-protocol
                                        ' WebException, and the error status after other caught
                                        ' exceptions.
                                        memoResult = SubmitCreditMemo(creditMemo, orderList.orders(0).id)

                                        If memoResult IsNot Nothing Then

                                            If memoResult.status = StringTable.GetString(-1302980951) Then

                                                InsertStatusRecord(ts, createCaseResponse)

                                                rvdata.SetDetail(Now)
                                                rvdata.SetDetail(LogLevel.INFORMATIONAL)
                                                rvdata.SetMessage(StringTable.GetString(-1303035973) & ts.Number & StringTable.GetString(-1303035942))

                                                rvds.Log(rvdata)

                                            Else

                                                rvdata.SetDetail(Now)
                                                rvdata.SetDetail(LogLevel.ERRORS)
                                                rvdata.SetMessage(memoResult.status)
                                                rvds.Log(rvdata)

                                            End If

                                        End If

                                    End If

                                End If

                            End If


                        End If

                    End If

                End While

            End If

            sdr.Close()
            cn.Close()

        Catch ex As Exception

            ' sdr is Nothing if opening or executing failed, so it is closed only when assigned.
            If sdr IsNot Nothing Then sdr.Close()
            cn.Close()

            ' The reused entry is overwritten with the error level and message, so one log call
            ' covers whatever failed.
            rvdata.SetDetail(Now)
            rvdata.SetDetail(LogLevel.ERRORS)
            rvdata.SetMessage(ex.Message)
            rvds.Log(rvdata)

        End Try

    End Sub

    ''' <summary>
    ''' Reads a single value for the order id from the source database and returns it as a string,
    ''' or Nothing after logging any exception. If the query returns no row, ExecuteScalar gives
    ''' Nothing and ToString throws, so that case also ends as a logged error with a Nothing result.
    ''' A DBNull value becomes an empty string. ProcessOrders skips both outcomes like any
    ''' unrecognised type.
    ''' </summary>
    Private Function GetRmaType(orderId As Long) As String

        Dim logEntry As Logger.LogEntry

        Dim conn As SqlConnection

        Dim command As SqlCommand

        Dim result As String

        Dim rvds As Logger
        rvds = New Logger()

        logEntry = New Logger.LogEntry()

        ' As in the other lookups, the entry starts with the time and a fixed detail string, but
        ' here it is logged only from the Catch.
        logEntry.SetDetail(Now)
        logEntry.SetDetail(StringTable.GetString(-1303035988))

        conn = New SqlConnection(DataAccess2.BuildConnectionString)
        command = New SqlCommand

        result = Nothing

        command.Connection = conn

        command.Parameters.AddWithValue(StringTable.GetString(-1302979497), orderId)

        ' The order id is a parameter; only the source database name is spliced into the text.
        command.CommandText = StringTable.GetString(-1303036021) & DataAccess2.Config.SourceDatabase & StringTable.GetString(-1303036312)

        Try
            conn.Open()
            result = command.ExecuteScalar.ToString
            conn.Close()
        Catch ex As Exception
            conn.Close()
            result = Nothing
            logEntry.SetDetail(Now)
            logEntry.SetDetail(LogLevel.ERRORS)
            logEntry.SetMessage(ex.Message)
            rvds.Log(logEntry)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Runs a scalar query for the order id on the source database. It returns True when the value
    ''' converts to a non-zero integer and False otherwise. It shares its command prefix with
    ''' CaseExists and differs only in the suffix.
    ''' </summary>
    Private Function RmaExists(orderId As Long) As Boolean

        Dim logEntry As Logger.LogEntry

        Dim conn As SqlConnection

        Dim command As SqlCommand

        Dim exists As Boolean

        Dim rvds As Logger
        rvds = New Logger()

        logEntry = New Logger.LogEntry()

        logEntry.SetDetail(Now)
        logEntry.SetDetail(StringTable.GetString(-1303036364))

        conn = New SqlConnection(DataAccess2.BuildConnectionString)
        command = New SqlCommand

        Dim count As Integer
        count = 0

        command.Connection = conn

        command.Parameters.AddWithValue(StringTable.GetString(-1302979497), orderId)

        command.CommandText = StringTable.GetString(-1302960786) & DataAccess2.Config.SourceDatabase & StringTable.GetString(-1303036397)

        Try
            conn.Open()
            ' CInt of a Nothing scalar (no row) gives 0. A DBNull value throws and is caught,
            ' leaving count at 0.
            count = CInt(command.ExecuteScalar)
            conn.Close()
        Catch ex As Exception
            conn.Close()
            logEntry.SetDetail(Now)
            logEntry.SetDetail(LogLevel.ERRORS)
            logEntry.SetMessage(ex.Message)
            rvds.Log(logEntry)
        End Try

        ' Nothing for an Integer is 0, so this tests count = 0. A result of 0, no row, or any
        ' failure above gives False; any other number, negative included, gives True.
        If count = Nothing Then
            exists = False
        Else
            exists = True
        End If
        Return exists

    End Function

    ''' <summary>
    ''' Same shape as RmaExists with a different query suffix. It returns True when the scalar for
    ''' the order id converts to a non-zero integer, and False for zero, no row, or any logged
    ''' failure. ProcessOrders skips a row outright when this is True.
    ''' </summary>
    Private Function CaseExists(orderId As Long) As Boolean

        Dim logEntry As Logger.LogEntry

        Dim conn As SqlConnection

        Dim command As SqlCommand

        Dim exists As Boolean

        Dim rvds As Logger
        rvds = New Logger()

        logEntry = New Logger.LogEntry()

        logEntry.SetDetail(Now)
        logEntry.SetDetail(StringTable.GetString(-1303036188))

        conn = New SqlConnection(DataAccess2.BuildConnectionString)
        command = New SqlCommand

        Dim count As Integer
        count = 0

        command.Connection = conn

        command.Parameters.AddWithValue(StringTable.GetString(-1302979497), orderId)

        command.CommandText = StringTable.GetString(-1302960786) & DataAccess2.Config.SourceDatabase & StringTable.GetString(-1303036224)

        Try
            conn.Open()
            count = CInt(command.ExecuteScalar)
            conn.Close()
        Catch ex As Exception
            conn.Close()
            logEntry.SetDetail(Now)
            logEntry.SetDetail(LogLevel.ERRORS)
            logEntry.SetMessage(ex.Message)
            rvds.Log(logEntry)
        End Try

        ' As in RmaExists, comparing to Nothing compares to 0.
        If count = Nothing Then
            exists = False
        Else
            exists = True
        End If
        Return exists

    End Function

    ''' <summary>
    ''' Builds the order search URL from the trimmed API host, page, page size and reference, reads
    ''' it through ReadJsonResponse, and logs the response status at debug level before returning
    ''' it. An exception rethrown by ReadJsonResponse passes straight through to the caller.
    ''' </summary>
    Function FetchOrder(page As Integer, pageSize As Integer, reference As String) As OrderApiModels.OrderListResponse

        Dim values As New Dictionary(Of String, Object)
        Dim settings As New JsonSerializerSettings
        Dim url As String
        url = StringTable.GetString(-1302867964) & Trim(DataAccess2.Config.ApiHost) & StringTable.GetString(-1303036270) & page.ToString & StringTable.GetString(-1303065912) & pageSize.ToString & StringTable.GetString(-1303036545) & reference & StringTable.GetString(-1303036577)
        Dim response As OrderApiModels.OrderListResponse
        ' The content type key is the same one SubmitShipment and SubmitCreditMemo use; the method
        ' comes from a different key.
        response = ReadJsonResponse(New Uri(url), StringTable.GetString(-1302867784), StringTable.GetString(-1303065925))

        Dim rvdse As Logger = New Logger
        Dim rvdata As Logger.LogEntry = New Logger.LogEntry()
        rvdata.SetDetail(Now)
        rvdata.SetDetail(LogLevel.DEBUGGING)
        rvdata.SetDetail(StringTable.GetString(-1303036586))
        rvdata.SetMessage(response.status)
        rvdse.Log(rvdata)

        Return response

    End Function

    ''' <summary>
    ''' Sends the request with the API key and token headers and deserializes the body into an
    ''' OrderListResponse. A protocol error still yields a result when its error body parses, and
    ''' rethrows the original WebException when it does not. Any other WebException leaves the
    ''' freshly constructed default result in place. A non-web exception is logged and the result is
    ''' marked with the error status string and message.
    ''' </summary>
    Public Function ReadJsonResponse(uri As Uri, contentType As String, method As String) As OrderApiModels.OrderListResponse

        Dim result As OrderApiModels.OrderListResponse = New OrderApiModels.OrderListResponse

        Dim request As Net.WebRequest
        request = Net.WebRequest.Create(uri)
        request.Headers.Add(StringTable.GetString(-1302867813), DataAccess2.Config.ApiKey)
        request.Headers.Add(StringTable.GetString(-1302867831), DataAccess2.Config.ApiToken)
        request.ContentType = contentType
        request.Method = method

        Dim body As String
        Dim webEx As Net.WebException

        Dim rvds As Logger
        rvds = New Logger()

        Dim rvdata As Logger.LogEntry
        rvdata = New Logger.LogEntry
        rvdata.SetDetail(Now)
        rvdata.SetDetail(StringTable.GetString(-1303036614))

        Dim settings As JsonSerializerSettings
        settings = New JsonSerializerSettings
        settings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        settings.Formatting = Formatting.None
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        Try
            ' GetResponse throws WebException for HTTP error statuses, which is why the error
            ' reply is read from ex.Response below.
            Dim stream As IO.Stream = request.GetResponse.GetResponseStream
            Dim reader As IO.StreamReader = New IO.StreamReader(stream)
            body = reader.ReadToEnd
            reader.Close()
            stream.Close()

            result = JsonConvert.DeserializeObject(Of OrderApiModels.OrderListResponse)(body)

        Catch ex As Net.WebException

            webEx = ex

            ' ProtocolError means the server answered with an error status. ex.Response then holds
            ' that reply, whose body is parsed like a normal response.
            If webEx.Status = Net.WebExceptionStatus.ProtocolError Then

                Try
                    Dim errorReader As IO.StreamReader = New IO.StreamReader(webEx.Response.GetResponseStream)
                    result = JsonConvert.DeserializeObject(Of OrderApiModels.OrderListResponse)(errorReader.ReadToEnd)
                    errorReader.Close()
                Catch
                    ' Throwing inside this Catch leaves the method, because the sibling Catch ex
                    ' As Exception does not handle exceptions raised in another Catch.
                    Throw webEx
                End Try

            End If

        Catch ex As Exception
            ' The same entry is logged twice, first with ex.Message and then with body, which
            ' holds the same text.
            body = ex.Message

            rvdata.SetDetail(Now)
            rvdata.SetDetail(LogLevel.ERRORS)
            rvdata.SetMessage(ex.Message)
            rvds.Log(rvdata)

            rvdata.SetMessage(body)
            rvds.Log(rvdata)

            ' result is still the instance created at the top, so only status and message change
            ' and its other fields keep their defaults.
            result.status = StringTable.GetString(-1302925916)
            result.message = ex.Message

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Serializes the shipment to compact JSON and builds the per-order URL from the trimmed host
    ''' and orderId. It then hands the UTF-8 bytes to SendShipmentRequest with the shared content
    ''' type and method keys.
    ''' </summary>
    Public Function SubmitShipment(shipment As SyncModels.ShipmentRequest, orderId As String) As SyncModels.ApiModels.ApiResponse

        Dim values = New Dictionary(Of String, Object)
        Dim json As String
        Dim settings As JsonSerializerSettings
        settings = New JsonSerializerSettings
        settings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        settings.Formatting = Formatting.None
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        json = JsonConvert.SerializeObject(shipment, settings)

        ' SubmitCreditMemo uses the same prefix and path key and differs only in the suffix after
        ' orderId.
        Dim uri As Uri = New Uri(StringTable.GetString(-1302867964) & Trim(DataAccess2.Config.ApiHost) & StringTable.GetString(-1303063314) & orderId & StringTable.GetString(-1303036638))

        Dim data() As Byte = Text.Encoding.UTF8.GetBytes(json)

        Return SendShipmentRequest(uri, data, StringTable.GetString(-1302867784), StringTable.GetString(-1302874590))

    End Function

    ''' <summary>
    ''' Writes data as the request body and deserializes the reply into an ApiResponse. result
    ''' starts as Nothing, so a WebException other than a protocol error returns Nothing. A protocol
    ''' error returns its parsed error body, or rethrows the original exception if that body cannot
    ''' be parsed. Any other exception returns a response with the error status string and the
    ''' message. The log entry is prepared here but never logged.
    ''' </summary>
    Public Function SendShipmentRequest(uri As Uri, data As Byte(), contentType As String, method As String) As SyncModels.ApiModels.ApiResponse

        Dim logger As New Logger
        Dim logEntry As Logger.LogEntry
        logEntry = New Logger.LogEntry
        logEntry.SetDetail(Now)
        logEntry.SetDetail(StringTable.GetString(-1303036654))

        Dim request As Net.WebRequest
        request = Net.WebRequest.Create(uri)
        request.Headers.Add(StringTable.GetString(-1302867813), DataAccess2.Config.ApiKey)
        request.Headers.Add(StringTable.GetString(-1302867831), DataAccess2.Config.ApiToken)
        request.ContentType = contentType
        request.Method = method
        ' ContentLength must match the bytes written next, so it is taken from the byte array
        ' rather than the JSON string.
        request.ContentLength = data.Length

        ' The request stream is opened and written before the Try, so a failure to connect or send
        ' throws straight to the caller. In ProcessOrders, that ends the loop through its outer
        ' Catch.
        Dim requestStream As IO.Stream = request.GetRequestStream()
        requestStream.Write(data, 0, data.Length)
        requestStream.Close()

        Dim result As SyncModels.ApiModels.ApiResponse = Nothing

        Dim webEx As Net.WebException

        Try
            Dim stream As IO.Stream = request.GetResponse.GetResponseStream
            Dim reader As IO.StreamReader = New IO.StreamReader(stream)
            Dim body As String
            body = reader.ReadToEnd
            reader.Close()
            stream.Close()
            result = JsonConvert.DeserializeObject(Of SyncModels.ApiModels.ApiResponse)(body)

        Catch ex As Net.WebException

            webEx = ex

            If webEx.Status = Net.WebExceptionStatus.ProtocolError Then

                Try

                    Dim errorReader As IO.StreamReader = New IO.StreamReader(webEx.Response.GetResponseStream)
                    Dim errorBody As String
                    errorBody = errorReader.ReadToEnd
                    errorReader.Close()

                    result = JsonConvert.DeserializeObject(Of SyncModels.ApiModels.ApiResponse)(errorBody)

                Catch
                    ' This rethrow escapes the method, since the later Catch ex As Exception does
                    ' not cover code inside this Catch.
                    Throw webEx
                End Try

            End If

        Catch ex As Exception

            ' Non-web exceptions, such as a success body that fails to parse, get a fresh response
            ' carrying the error status string and the message.
            If result Is Nothing Then result = New SyncModels.ApiModels.ApiResponse
            result.status = StringTable.GetString(-1302925916)
            result.message = ex.Message

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Opens the primary connection and runs a scalar query built around the target database name.
    ''' It returns True if the query ran, and False after logging a critical entry with the
    ''' exception message.
    ''' </summary>
    Public Function CheckDatabaseConnection() As Boolean

        Dim logEntry As Logger.LogEntry

        Dim conn As SqlConnection

        Dim command As SqlCommand

        Dim result As Boolean

        Dim query As String = StringTable.GetString(-1302982533) & DataAccess2.Config.TargetDatabase & StringTable.GetString(-1303036418)

        conn = New SqlConnection(DataAccess2.BuildConnectionString)
        command = New SqlCommand

        command.Connection = conn

        Try
            conn.Open()
            ' CommandText is set after Open but inside the same Try, so failures from opening or
            ' running both land in the one Catch.
            command.CommandText = query
            command.ExecuteScalar()
            conn.Close()

            result = True
        Catch ex As Exception

            conn.Close()

            result = False

            Dim logger As Logger
            logger = New Logger
            logEntry = New Logger.LogEntry
            logEntry.SetDetail(Now)
            logEntry.SetDetail(LogLevel.CRITICAL)
            logEntry.SetDetail(StringTable.GetString(-1303036790))
            logEntry.SetMessage(ex.Message)
            logger.Log(logEntry)

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Follows the same steps as SubmitShipment for a credit memo: compact ASCII-escaped JSON, a
    ''' URL with a different suffix after orderId, and SendCreditMemoRequest for the call.
    ''' </summary>
    Public Function SubmitCreditMemo(creditMemo As OrderModels4.CreditMemo, orderId As String) As OrderModels4.OrderResponse

        Dim values = New Dictionary(Of String, Object)
        Dim json As String
        Dim settings As JsonSerializerSettings
        settings = New JsonSerializerSettings
        settings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        settings.Formatting = Formatting.None
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        json = JsonConvert.SerializeObject(creditMemo, settings)

        Dim uri As Uri = New Uri(StringTable.GetString(-1302867964) & Trim(DataAccess2.Config.ApiHost) & StringTable.GetString(-1303063314) & orderId & StringTable.GetString(-1303039114))

        Dim data() As Byte = Text.Encoding.UTF8.GetBytes(json)

        Return SendCreditMemoRequest(uri, data, StringTable.GetString(-1302867784), StringTable.GetString(-1302874590))

    End Function

    ''' <summary>
    ''' Mirrors SendShipmentRequest but deserializes into OrderResponse. The outcomes match: the
    ''' parsed body, the parsed error body on a protocol error, Nothing for other WebExceptions, a
    ''' rethrow when an error body cannot be parsed, and the error status string for other
    ''' exceptions.
    ''' </summary>
    Public Function SendCreditMemoRequest(uri As Uri, data As Byte(), contentType As String, method As String) As OrderModels4.OrderResponse

        Dim logger As New Logger
        Dim logEntry As Logger.LogEntry
        logEntry = New Logger.LogEntry
        logEntry.SetDetail(Now)
        logEntry.SetDetail(StringTable.GetString(-1303039144))

        Dim request As Net.WebRequest
        request = Net.WebRequest.Create(uri)
        request.Headers.Add(StringTable.GetString(-1302867813), DataAccess2.Config.ApiKey)
        request.Headers.Add(StringTable.GetString(-1302867831), DataAccess2.Config.ApiToken)
        request.ContentType = contentType
        request.Method = method
        request.ContentLength = data.Length

        ' As in SendShipmentRequest, the body is sent before the Try, so send failures reach the
        ' caller.
        Dim requestStream As IO.Stream = request.GetRequestStream()
        requestStream.Write(data, 0, data.Length)
        requestStream.Close()

        Dim result As OrderModels4.OrderResponse = Nothing

        Dim webEx As Net.WebException

        Try
            Dim stream As IO.Stream = request.GetResponse.GetResponseStream
            Dim reader As IO.StreamReader = New IO.StreamReader(stream)
            Dim body As String
            body = reader.ReadToEnd
            reader.Close()
            stream.Close()
            result = JsonConvert.DeserializeObject(Of OrderModels4.OrderResponse)(body)

        Catch ex As Net.WebException

            webEx = ex

            If webEx.Status = Net.WebExceptionStatus.ProtocolError Then

                Try

                    Dim errorReader As IO.StreamReader = New IO.StreamReader(webEx.Response.GetResponseStream)
                    Dim errorBody As String
                    errorBody = errorReader.ReadToEnd
                    errorReader.Close()

                    result = JsonConvert.DeserializeObject(Of OrderModels4.OrderResponse)(errorBody)

                Catch
                    ' Throwing here leaves the method, since the outer Catch ex As Exception does
                    ' not handle exceptions raised inside this Catch.
                    Throw webEx
                End Try

            End If

        Catch ex As Exception

            ' result is created only if still Nothing, then given the error status string and the
            ' exception message.
            If result Is Nothing Then result = New OrderModels4.OrderResponse
            result.status = StringTable.GetString(-1302925916)
            result.message = ex.Message

        End Try

        Return result

    End Function

End Module
