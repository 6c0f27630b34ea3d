' Reads recent point-of-sale receipts from SQL Server, turns each one into a payment, posts it as
' JSON to a REST cash-journal endpoint and records the accepted ones through a second connection
' string. SyncPayments drives the flow. For each receipt row it calls PostPaymentRecord, which
' serializes the payment and hands it to SendRequest for the HTTP exchange, and it calls
' SavePaymentStatus when the reply status is "1". RunStartupCheck runs one sync in offline mode
' and uses the history file as a marker that skips the run while the file exists.
' DeleteFileWithRetry then removes that marker. The database routines log their own errors instead
' of rethrowing them.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net
Imports System.IO
Imports System.Text
Imports System.ServiceModel

Module PaymentSync

    Public Sub SyncPayments() 'exporta dinero recibido desde el punto de venta

        Dim myCashPayment As PaymentModels.Payment
        Dim myAttributes As PaymentModels.PaymentTerms
        Dim myResponse As PaymentModels.PaymentResponse
        Dim payment_type As String

        ' The cutoff is pullHistory() months added to today, so a value of -2 gives the date two
        ' months back; only receipts with a sale date strictly after it are read.
        Dim myDate As Date = DateAdd(DateInterval.Month, DataAccess2.Config.pullHistory(), Today)
        Dim myReader As SqlDataReader
        Dim mySqlConection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim myCommand As New SqlCommand

        myCommand.Connection = mySqlConection
        myCommand.Parameters.AddWithValue("@date", myDate)
        ' Both branches filter on the fixed id_receta value and the company. Journal mode also
        ' requires wsmemberid to match journalId(). The database name is concatenated into the
        ' text, while the filter values go in as parameters.
        If Not DataAccess2.Config.useJournal() Then
            myCommand.CommandText = "SELECT * FROM " + DataAccess2.Config.databaseName() + ".dbo.bt_receipts AS bt_receipts WHERE bt_receipts.id_receta = 31 AND bt_receipts.sale_date>@date AND bt_receipts.company_id=@company_id"
            myCommand.Parameters.AddWithValue("@company_id", DataAccess2.Config.companyId())
        ElseIf DataAccess2.Config.useJournal() Then
            myCommand.Parameters.AddWithValue("@journal_id", DataAccess2.Config.journalId())
            myCommand.CommandText = "SELECT * FROM " + DataAccess2.Config.databaseName() + ".dbo.bt_receipts AS bt_receipts WHERE bt_receipts.id_receta = 31 AND bt_receipts.sale_date>@date AND bt_receipts.wsmemberid=@journal_id AND bt_receipts.company_id=@company_id"
            myCommand.Parameters.AddWithValue("@company_id", DataAccess2.Config.companyId())
        End If

        Dim myLog As New Logger
        Dim myLogRow As New Logger.LogEntry

        myLogRow.append(DateAndTime.Now)
        myLogRow.append("###Starting custom transaction export to lsRetail ### ")

        Try
            mySqlConection.Open()
            myReader = myCommand.ExecuteReader()

            With myReader

                ' Rows are read one at a time while this connection stays open, and
                ' SavePaymentStatus opens its own connection for each insert.
                Do While .Read

                    myCashPayment = New PaymentModels.Payment
                    myAttributes = New PaymentModels.PaymentTerms

                    ' The receipt's name column serves both as the journal id in the API path and
                    ' as the store id of the saved status row.
                    Dim my_journal_id As String = myReader.Item("name").ToString

                    payment_type = String.Empty

                    ' The concept column fills id, payment number and description alike. Every
                    ' field is sent as a string, and sale_date and total are formatted by ToString
                    ' under the current culture.
                    myCashPayment.id = myReader.Item("concept").ToString
                    myCashPayment.payment_number = myReader.Item("concept").ToString
                    myCashPayment.description = myReader.Item("concept").ToString
                    myCashPayment.payment_date = myReader.Item("sale_date").ToString
                    myCashPayment.amount = myReader.Item("total").ToString

                    payment_type = myReader.Item("id_forma_pago").ToString

                    ' Codes 7 and 9 both map to "Debt". Any other code leaves payment_type at the
                    ' Payment default, while the raw code still goes to SavePaymentStatus as tipo.
                    Select Case payment_type

                        Case "5"
                            myCashPayment.payment_type = "Cash"
                        Case "6"
                            myCashPayment.payment_type = "Credit"
                        Case "7"
                            myCashPayment.payment_type = "Debt"
                        Case "9"
                            myCashPayment.payment_type = "Debt"

                    End Select

                    myLogRow.append(DateAndTime.Now)
                    myLogRow.append(BelviLio.LogLevel.DEBUGGING)
                    myLogRow.appendMessage("Payment: " + myCashPayment.id + " is " + myCashPayment.payment_type)
                    myLog.Log(myLogRow)

                    ' fecha_envio travels in the terms object nested under attributes in the
                    ' posted JSON.
                    myAttributes.terms_cod = myReader.Item("fecha_envio").ToString
                    myCashPayment.attributes = myAttributes


                    myResponse = PostPaymentRecord(my_journal_id, myCashPayment)

                    myLogRow.append(DateAndTime.Now)
                    myLogRow.append(BelviLio.LogLevel.DEBUGGING)
                    myLogRow.appendMessage("Payment: " + myCashPayment.id + " status is " + myResponse.status + "   " + myResponse.message)
                    myLog.Log(myLogRow)

                    ' Only the status "1" counts as accepted, and any other reply leaves no
                    ' allProcedureRun row. CDate turns the payment_date string, produced by
                    ' sale_date.ToString, back into a Date under the current culture.
                    If myResponse.status = "1" Then
                        SavePaymentStatus(my_journal_id, CDate(myCashPayment.payment_date), myCashPayment.id, payment_type)
                    End If

                Loop

            End With

            myReader.Close()
            mySqlConection.Close()

        Catch ex As Exception

            ' Any exception, whether from the query or from one payment, stops processing of all
            ' remaining rows. Closing the connection here also releases the open reader.
            mySqlConection.Close()
            myLogRow.append(DateAndTime.Now)
            myLogRow.append(BelviLio.LogLevel.CRITICAL)
            myLogRow.appendMessage(ex.Message)
            myLog.Log(myLogRow)

        End Try

    End Sub

    Public Sub RunStartupCheck()

        ' Only offline mode syncs here; otherwise the routine does nothing.
        If DataAccess2.Config.isOffline Then ' Is Offline?

            ' The history file works as a marker. When it is absent, this run creates it, syncs
            ' and removes it. When it is present, the run is skipped and a critical entry is
            ' logged.
            If Not IO.File.Exists(DataAccess2.HistoryFilePath) Then
                ' Dispose releases the handle returned by Create at once, so this process does not
                ' block the later delete.
                IO.File.Create(DataAccess2.HistoryFilePath).Dispose()
                SyncPayments()
                Threading.Thread.Sleep(5000)
                DeleteFileWithRetry()

            Else
                Dim myLog As New Logger
                Dim myLogRow As New Logger.LogEntry

                myLogRow.append(DateAndTime.Now)
                myLogRow.append("RunStartupCheck")
                myLogRow.append(BelviLio.LogLevel.CRITICAL)
                myLogRow.appendMessage("cwIntegrator Failed, Datawedge working on database")
                myLog.Log(myLogRow)
            End If
        End If

    End Sub

    Public Sub DeleteFileWithRetry()

        ' A missing file skips everything. Otherwise there are up to 20 delete attempts with a
        ' 10-second sleep after each of the first 19 failures, so a locked file gets about 190
        ' seconds before one critical entry is logged.
        If IO.File.Exists(DataAccess2.HistoryFilePath) Then

            For delete_file As Integer = 1 To 20
                Try
                    IO.File.Delete(DataAccess2.HistoryFilePath)
                    Exit For
                Catch ex As Exception

                    If delete_file = 20 Then
                        Dim mylog As New Logger
                        Dim myLogRow As New Logger.LogEntry

                        myLogRow.append(DateAndTime.Now)
                        myLogRow.append("DeleteFileWithRetry")
                        myLogRow.append(BelviLio.LogLevel.CRITICAL)
                        myLogRow.appendMessage("Job Resync: cwIntegrator can't delete sync file " + DataAccess2.HistoryFilePath + ". MESSAGE: " + ex.Message)
                        mylog.Log(myLogRow)
                    Else
                        Threading.Thread.Sleep(10000)
                    End If

                End Try

            Next

        End If

    End Sub

    ''' <summary>
    ''' This Function Send Cash Payment Data 
    ''' </summary>
    ''' <param name="journal_id"> Cash Journal Id used for which check grant acces API</param>
    ''' <param name="myCashPayment">Payment data class that contain CashPayment</param>
    Public Function PostPaymentRecord(ByVal journal_id As String, ByVal myCashPayment As PaymentModels.Payment) As PaymentModels.PaymentResponse

        Dim myReqConten = New Dictionary(Of String, Object)
        Dim jsonString As String

        Dim json_Serializer_Settings = New JsonSerializerSettings
        ' The path carries the trimmed REST API key and then the journal id. For example, key
        ' "abc" and journal "J1" give .../cash_journals/abc/J1/payments.
        Dim apiUrl As String = "https://api.example/api/v1/cash_journals/" + Trim(DataAccess2.Config.restApiKey()) + "/" + journal_id + "/payments"

        json_Serializer_Settings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize 'Ignore or Serialize
        json_Serializer_Settings.Formatting = Formatting.None ' None or Indent
        json_Serializer_Settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii  ' Default , EscapeNonAscii or EscapeHtml


        jsonString = JsonConvert.SerializeObject(myCashPayment, json_Serializer_Settings)

        Dim apiUri As New Uri(apiUrl)
        ' SendRequest takes ContentLength from this array's length, so the count matches the bytes
        ' written.
        Dim caesardata As Byte() = Encoding.UTF8.GetBytes(jsonString)

        Return SendRequest(apiUri, caesardata, "application/json", "POST")

    End Function

    ''' <summary>
    ''' This proccess check and send data to API and Request response
    ''' </summary>
    ''' <param name="fullUrl">Url of Wich API is listening</param>
    ''' <param name="postData">Post Data</param>
    ''' <remarks>PaymentResponse result as status and message</remarks>
    Public Function SendRequest(ByVal fullUrl As Uri, ByVal postData As Byte(), ByVal contentType As String, ByVal method As String) As PaymentModels.PaymentResponse

        Dim request As WebRequest

        request = WebRequest.Create(fullUrl)
        ' Credentials travel as the x-user-email and x-user-token headers rather than in the body.
        request.Headers.Add("x-user-email", DataAccess2.Config.restApiUserName())
        request.Headers.Add("x-user-token", DataAccess2.Config.restApiPassword())
        request.ContentType = contentType
        request.Method = method
        request.ContentLength = postData.Length

        Dim ResponseTxt As String
        Dim myCashReportResponse As PaymentModels.PaymentResponse

        Dim myLogResponse As New Logger
        Dim myLogRowResponse As New Logger.LogEntry

        myLogRowResponse.append(DateAndTime.Now)
        myLogRowResponse.append("Try alert on Response")

        ' The response object exists before the Try, so the Catch blocks can set status and
        ' message even when no reply was parsed.
        myCashReportResponse = New PaymentModels.PaymentResponse

        ' The body is written before the Try. An exception while connecting or writing therefore
        ' propagates to the caller, where SyncPayments' Catch ends the loop.
        Dim Requeststream As Stream = request.GetRequestStream()
        Requeststream.Write(postData, 0, postData.Length)
        Requeststream.Close()

        Try

            Dim ResponseStream As Stream = request.GetResponse.GetResponseStream
            Dim ResponseReader As New StreamReader(ResponseStream)
            ResponseTxt = ResponseReader.ReadToEnd
            ResponseReader.Close()
            ResponseStream.Close()

            ' A body of null deserializes to Nothing, which the check after the Try replaces with
            ' an empty response.
            myCashReportResponse = JsonConvert.DeserializeObject(Of PaymentModels.PaymentResponse)(ResponseTxt)

        Catch webex As WebException When webex.Status = WebExceptionStatus.ProtocolError

            ' Only a protocol error carries a response body. Other statuses go to the Catch
            ' below, which logs them and returns the status "error".
            Try
                ' A 4xx or 5xx reply with a JSON body is parsed the same way as a success, so the
                ' API's own status and message reach the caller.
                Dim ResponseStream As Stream = webex.Response.GetResponseStream()
                Dim ResponseReader As New StreamReader(ResponseStream)
                Dim responseLine As String = ResponseReader.ReadToEnd
                ResponseReader.Close()

                myCashReportResponse = JsonConvert.DeserializeObject(Of PaymentModels.PaymentResponse)(responseLine)

            Catch

                ' A body that is not JSON gives the status "error" too, so the caller goes on
                ' with the next receipt.
                myCashReportResponse.status = "error"
                myCashReportResponse.message = webex.Message

            End Try

        Catch ex As Exception

            'Here to log Exeption
            myLogRowResponse.append(DateAndTime.Now)
            ' Only this branch writes a log entry here. Replies from protocol errors are logged by
            ' SyncPayments from the returned status and message.
            myLogRowResponse.append(BelviLio.LogLevel.ERRORS)
            myLogRowResponse.appendMessage(ex.Message)
            myLogResponse.Log(myLogRowResponse)

            myCashReportResponse.status = "error"
            myCashReportResponse.message = ex.Message


        End Try

        ' Whenever this function returns, the caller gets an object rather than Nothing, so
        ' SyncPayments can read status without a null check.
        If myCashReportResponse Is Nothing Then myCashReportResponse = New PaymentModels.PaymentResponse
        Return myCashReportResponse

    End Function

    ''' <summary>
    ''' Runs a count over the company's receipts on the main connection and discards the count. True
    ''' means both the open and the query succeeded; False means an error that was logged as
    ''' critical. The table name is unqualified, so it resolves in the connection's default
    ''' database.
    ''' </summary>
    Public Function TestDatabaseConnection() As Boolean

        Dim myLogRow As Logger.LogEntry
        Dim result As Boolean

        Dim query As String = "SELECT COUNT(*) FROM bt_receipts WHERE bt_receipts.company_id=@company_id"
        Dim mySqlConnection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim myCommand As New SqlCommand

        myCommand.Connection = mySqlConnection
        myCommand.Parameters.AddWithValue("@company_id", DataAccess2.Config.companyId())

        Try

            mySqlConnection.Open()
            myCommand.CommandText = query
            myCommand.ExecuteScalar()
            mySqlConnection.Close()
            result = True

        Catch ex As Exception

            mySqlConnection.Close()
            result = False

            Dim mylog As New Logger
            myLogRow = New Logger.LogEntry
            myLogRow.append(DateAndTime.Now)
            myLogRow.append("TestDatabaseConnection")
            myLogRow.append(BelviLio.LogLevel.CRITICAL)
            myLogRow.appendMessage(ex.Message)
            mylog.Log(myLogRow)

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Probes the alternate connection by asking the server for its physical node name when
    ''' clustered and its machine name otherwise. The value is discarded, and a failure shows only
    ''' in the log.
    ''' </summary>
    Public Sub TestAltConnection()

        Dim mySqlConnection As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim myCommand As New SqlCommand

        myCommand.Connection = mySqlConnection
        myCommand.CommandText = "SELECT CASE WHEN SERVERPROPERTY('IsClustered') = 1 THEN CAST(SERVERPROPERTY('ComputerNamePhysicalNetBIOS') AS VARCHAR(256)) ELSE CAST(SERVERPROPERTY('MachineName') AS VARCHAR(256)) END"

        Try

            mySqlConnection.Open()
            myCommand.ExecuteScalar()
            mySqlConnection.Close()

        Catch ex As Exception

            mySqlConnection.Close()

            Dim mylog As New Logger
            Dim myLogRow As New Logger.LogEntry
            myLogRow.append(DateAndTime.Now)
            myLogRow.append("TestAltConnection")
            myLogRow.append(BelviLio.LogLevel.ERRORS)
            myLogRow.appendMessage(ex.Message)
            mylog.Log(myLogRow)

        End Try

    End Sub

    ''' <summary>
    ''' Records an accepted payment in allProcedureRun on the alternate connection. A failed insert
    ''' is logged and swallowed, so the sync continues but that payment has no record. ExecuteScalar
    ''' runs the INSERT, and its result is ignored.
    ''' </summary>
    Public Sub SavePaymentStatus(ByVal myStoreId As String, ByVal myImportDate As Date, ByVal myPayment_ID As String, ByVal tipo As String)

        Dim mySqlConnection As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim myCommand As New SqlCommand
        myCommand.Parameters.AddWithValue("@my_store_id", myStoreId)
        myCommand.Parameters.AddWithValue("@date", myImportDate)
        myCommand.Parameters.AddWithValue("@my_payment_id", myPayment_ID)
        myCommand.Parameters.AddWithValue("@my_tipo", tipo)
        myCommand.Connection = mySqlConnection
        myCommand.CommandText = "INSERT INTO allProcedureRun(store_id, import_date, pos_payment_id,tipo) VALUES (@my_store_id, @date, @my_payment_id, @my_tipo)"

        Try

            mySqlConnection.Open()
            myCommand.ExecuteScalar()
            mySqlConnection.Close()

        Catch ex As Exception

            mySqlConnection.Close()

            Dim mylog As New Logger
            Dim myLogRow As New Logger.LogEntry
            myLogRow.append(DateAndTime.Now)
            myLogRow.append("SavePaymentStatus")
            myLogRow.append(BelviLio.LogLevel.ERRORS)
            myLogRow.appendMessage(ex.Message)
            mylog.Log(myLogRow)

        End Try

    End Sub

    ''' <summary>
    ''' Same parameters and insert shape as SavePaymentStatus, but into paymentFailures, with errors
    ''' logged at critical level.
    ''' </summary>
    Public Sub SavePaymentFailure(ByVal myStoreId As String, ByVal myImportDate As Date, ByVal myPayment_ID As String, ByVal tipo As String)

        Dim mySqlConnection As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim myCommand As New SqlCommand
        myCommand.Parameters.AddWithValue("@my_store_id", myStoreId)
        myCommand.Parameters.AddWithValue("@date", myImportDate)
        myCommand.Parameters.AddWithValue("@my_payment_id", myPayment_ID)
        myCommand.Parameters.AddWithValue("@my_tipo", tipo)
        myCommand.Connection = mySqlConnection
        myCommand.CommandText = "INSERT INTO paymentFailures(store_id, import_date, pos_payment_id,tipo) VALUES (@my_store_id, @date, @my_payment_id, @my_tipo)"

        Try

            mySqlConnection.Open()
            myCommand.ExecuteScalar()
            mySqlConnection.Close()

        Catch ex As Exception

            mySqlConnection.Close()

            Dim mylog As New Logger
            Dim myLogRow As New Logger.LogEntry
            myLogRow.append(DateAndTime.Now)
            myLogRow.append("SavePaymentFailure")
            myLogRow.append(BelviLio.LogLevel.CRITICAL)
            myLogRow.appendMessage(ex.Message)
            mylog.Log(myLogRow)

        End Try

    End Sub


End Module
