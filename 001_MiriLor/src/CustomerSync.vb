' Keeps customers in the sales database in step with a remote service portal, and holds the SQL
' and HTTP helpers that this needs. SyncCustomers reads changed rows over the main connection
' string. It compares each row's timestamp with values kept in tracking tables, which it reaches
' through the alternate connection string. It posts changed customers as JSON through PostCustomer
' and SendRequest, and on a "success" status writes the new timestamp back. CheckSyncFile wraps
' one full sync in a marker file. The lookups and checks log any exception through ActivityLogger
' and return a fallback such as 0 or False, or just end, rather than throw.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports Newtonsoft.Json
#End Region

Module CustomerSync

#Region "Get Customers"

    ''' <summary>
    ''' Reads the changed customer rows from the sales database and posts each row that is new or
    ''' whose timestamp changed. It then records an accepted post in the tracking tables. A failure on
    ''' one row is logged, and the loop goes on with the next row.
    ''' </summary>
    Sub SyncCustomers()
        ' The query reads from the main sales database, while every status and timestamp lookup
        ' below goes through the alternate connection string, so two databases take part in one
        ' sync.
        Dim CONN As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim CMD As SqlCommand = New SqlCommand()
        CMD.Connection = CONN

        ' Both branches share the same leading and trailing fragments and differ only in the
        ' middle fragment. The filtered branch also binds the configured store to @Store, so that
        ' parameter exists only when the store filter is on.
        If DatabaseHelper.Config.FilterCustomers() = False Then
            CMD.CommandText = Resources.sCustomer0 & DatabaseHelper.Config.DatabaseName() & Resources.sCustomer1 & DatabaseHelper.Config.DatabaseName() & Resources.sCustomer2 & DatabaseHelper.Config.DatabaseSchema() & Resources.sCustomer3
        Else
            If DatabaseHelper.Config.FilterCustomers() = True Then
                CMD.Parameters.AddWithValue("@Store", DatabaseHelper.Config.FilterCustomerStore())
                CMD.CommandText = Resources.sCustomer0 & DatabaseHelper.Config.DatabaseName() & Resources.sCustomer1 & DatabaseHelper.Config.DatabaseName() & Resources.sCustomer5 & DatabaseHelper.Config.DatabaseSchema() & Resources.sCustomer3
            End If
        End If

        ' The same LogEntry instance is reused for every write in this method, including the
        ' per-row and failure messages.
        Dim LG As New ActivityLogger
        Dim LE As New ActivityLogger.LogEntry
        LE.AddEntry(Now)
        LE.AddEntry(Resources.M4)
        Dim DR As SqlDataReader
        Try
            CONN.Open()
            DR = CMD.ExecuteReader
            With DR
                While .Read
                    Try
                        'Build customer object
                        Dim MC As New CustomerModels.Customer2
                        Dim MA As New CustomerModels.CustomerAddress
                        Dim CA As New CustomerModels.CustomerAttributes
                        Dim sKey As String = DR("CUST_NO").ToString
                        ' A NULL timestamp makes CLng throw. The row catch below then logs it and
                        ' skips the row, and nothing is posted or tracked for it.
                        Dim CurrentChangeTracking As Int64 = CLng(DR("BERA_TSTAMP"))
                        Dim CMDLEven As String = DR("CMD").ToString
                        Dim custname As String = DR("NAME").ToString

                        LE.AddEntry(Now)
                        LE.AddEntry(LogLevel.DEBUGGING)
                        LE.AddMessage(Resources.M11 & sKey)
                        LG.WriteEntry(LE)

                        ' Both lookups fall back to 0 when no row exists or the query fails. That
                        ' makes an unknown customer and a failed lookup look the same, and both
                        ' lead to a post.
                        Dim LastChangeTracking As Integer = GetCustomerStatus(sKey)
                        Dim StoredChangeTracking As Int64 = GetCustomerTimestamp(sKey)

                        ' Example: a stored status of 1 with a stored timestamp of 500 and a
                        ' current timestamp of 512 posts, because the timestamps differ. A stored
                        ' status of 1 with both timestamps at 512 is skipped with no post and no
                        ' tracking write.
                        If LastChangeTracking = 0 Or (CurrentChangeTracking <> StoredChangeTracking) Then
                            MC.id = sKey
                            MC.email = DR("Email_address").ToString
                            MC.first_name = DR("Cust_First").ToString
                            MC.last_name = DR("Cust_Last").ToString

                            MA.first_name = MC.first_name
                            MA.last_name = MC.last_name

                            'There is no first/last name coming from a store credit command so the following handles this
                            If DatabaseHelper.Config.WebService() And CMDLEven = Resources.sCommand3 Then
                                MC.first_name = DR("NAME").ToString
                                MC.last_name = String.Empty

                                MA.first_name = DR("NAME").ToString
                                MA.last_name = String.Empty

                            End If

                            MA.email = MC.email
                            MA.country = DR("COUNTRY").ToString
                            MA.state = DR("STATE").ToString
                            MA.city = DR("CITY").ToString
                            MA.postcode = DR("ZIP").ToString
                            MA.telephone = DR("PHONE").ToString
                            MA.company = String.Empty
                            ' ReDim (2) gives three slots, indexes 0 to 2, one for each address
                            ' line column.
                            ReDim MA.street(2)
                            MA.street(0) = DR("ADDR1").ToString
                            MA.street(1) = DR("ADDR2").ToString
                            MA.street(2) = DR("ADDR3").ToString
                            MA.street = MA.street

                            MC.addresses = New CustomerModels.CustomerAddress() {MA}

                            ' A NULL UP_LIMIT reads as an empty string through ToString, so
                            ' wholesale customers with no limit also get "2000". Types other than
                            ' "W" and "R" leave credit_limit unassigned.
                            If DR("CUST_TYPE").ToString = "W" Then
                                If DR("UP_LIMIT").ToString = String.Empty Then
                                    CA.credit_limit = "2000"
                                Else
                                    CA.credit_limit = DR("UP_LIMIT").ToString
                                End If
                            Else
                                If DR("CUST_TYPE").ToString = "R" Then
                                    CA.credit_limit = "0"
                                End If
                            End If
                            CA.is_enabled = DR("STATUS").ToString
                            CA.balance = DR("BALANCE").ToString
                            ' Val parses the leading numeric part of each string. Example: limit
                            ' "1500" and balance "200.50" give 1299.5, sent as "1299.5".
                            CA.credit_avaliable = (Val(CA.credit_limit) - Val(CA.balance)).ToString
                            ' NULL columns turn into empty strings, so this length test leaves the
                            ' attribute unset both for NULL and for empty values.
                            If Len(DR("PROF_ALPHA_1").ToString) > 0 Then CA.prof_alpha_1 = DR("PROF_ALPHA_1").ToString
                            If Len(DR("PROF_ALPHA_2").ToString) > 0 Then CA.prof_alpha_2 = DR("PROF_ALPHA_2").ToString
                            If Len(DR("PROF_ALPHA_3").ToString) > 0 Then CA.prof_alpha_3 = DR("PROF_ALPHA_3").ToString
                            If Len(DR("PROF_ALPHA_4").ToString) > 0 Then CA.prof_alpha_4 = DR("PROF_ALPHA_4").ToString
                            If Len(DR("PROF_ALPHA_5").ToString) > 0 Then CA.prof_alpha_5 = DR("PROF_ALPHA_5").ToString
                            If Len(DR("PROF_COD_1").ToString) > 0 Then CA.prof_cod_1 = DR("PROF_COD_1").ToString
                            If Len(DR("PROF_COD_2").ToString) > 0 Then CA.prof_cod_2 = DR("PROF_COD_2").ToString
                            If Len(DR("PROF_COD_3").ToString) > 0 Then CA.prof_cod_3 = DR("PROF_COD_3").ToString
                            If Len(DR("PROF_COD_4").ToString) > 0 Then CA.prof_cod_4 = DR("PROF_COD_4").ToString
                            If Len(DR("PROF_COD_5").ToString) > 0 Then CA.prof_cod_5 = DR("PROF_COD_5").ToString
                            If Len(DR("PROF_DATE_1").ToString) > 0 Then CA.prof_dat_1 = DR("PROF_DATE_1").ToString
                            If Len(DR("PROF_DATE_2").ToString) > 0 Then CA.prof_dat_2 = DR("PROF_DATE_2").ToString
                            If Len(DR("PROF_DATE_3").ToString) > 0 Then CA.prof_dat_3 = DR("PROF_DATE_3").ToString
                            If Len(DR("PROF_DATE_4").ToString) > 0 Then CA.prof_dat_4 = DR("PROF_DATE_4").ToString
                            If Len(DR("PROF_DATE_5").ToString) > 0 Then CA.prof_dat_5 = DR("PROF_DATE_5").ToString
                            If Len(DR("PROF_NO_1").ToString) > 0 Then CA.prof_no_1 = DR("PROF_NO_1").ToString
                            If Len(DR("PROF_NO_2").ToString) > 0 Then CA.prof_no_2 = DR("PROF_NO_2").ToString
                            If Len(DR("PROF_NO_3").ToString) > 0 Then CA.prof_no_3 = DR("PROF_NO_3").ToString
                            If Len(DR("PROF_NO_4").ToString) > 0 Then CA.prof_no_4 = DR("PROF_NO_4").ToString
                            If Len(DR("PROF_NO_5").ToString) > 0 Then CA.prof_no_5 = DR("PROF_NO_5").ToString
                            If Len(DR("NAME").ToString) > 0 Then CA.name = DR("NAME").ToString
                            If Len(DR("TERMS_COD").ToString) > 0 Then CA.terms_cod = DR("TERMS_COD").ToString
                            If Len(DR("SLS_REP").ToString) > 0 Then CA.sls_rep = DR("SLS_REP").ToString
                            If Len(DR("CATEG_COD").ToString) > 0 Then CA.categ_cod = DR("CATEG_COD").ToString
                            If Len(DR("CATEG_COD_DESCR").ToString) > 0 Then CA.categ_cod_descr = DR("CATEG_COD_DESCR").ToString
                            If Len(DR("CUST_TYPE").ToString) > 0 Then CA.cust_type = DR("CUST_TYPE").ToString
                            If Len(DR("STORE").ToString) > 0 Then CA.store = DR("STORE").ToString

                            'Store customer attributes on customer object
                            MC.attributes = CA

                            ' The account flag follows the same WebService setting that controls
                            ' the name handling above and the start-up sync in CheckSyncFile.
                            If DatabaseHelper.Config.WebService() Then
                                MC.account = True
                            Else
                                MC.account = False
                            End If

                            ' The tracking tables below are updated only when the portal answers
                            ' "success", as in CustomerSyncJob. Any other status or an exception
                            ' raised in this row skips the update.
                            Dim CICResults As ApiResult = PostCustomer(MC)
                            LE.AddEntry(Now)
                            LE.AddEntry(LogLevel.EVENTS)
                            LE.AddMessage(Resources.M8 & MC.id & Resources.M9 & CMDLEven & Resources.M10 & MC.first_name & Resources.M12 & MC.last_name & Resources.M13 & MC.email & Resources.MCIC10 & CICResults.status & Resources.MCIC11 & CICResults.message)
                            LG.WriteEntry(LE)
                            If CICResults.status <> "success" Then Continue While

                            'Logic check to determine if the record is actually an insert versus an update
                            If LastChangeTracking = 0 Then
                                SaveSyncResult(sKey, CurrentChangeTracking)
                            Else
                                ' A STATUS of "D" on an existing customer calls
                                ' RemoveCustomerRecord instead of storing the new timestamp. The
                                ' same status on a first post still goes through SaveSyncResult
                                ' above.
                                If CA.is_enabled = "D" Then
                                    RemoveCustomerRecord(sKey)
                                Else
                                    RecordSyncResult(sKey, CurrentChangeTracking)
                                End If
                            End If

                        End If
                    Catch ex As Exception
                        ' The reader is still on the failing row here, so CUST_NO can be read
                        ' again. Errors from the post, such as a WebException rethrown by
                        ' SendRequest, also end up here and leave the tracking tables untouched.
                        LE.AddEntry(Now)
                        LE.AddEntry(LogLevel.DEBUGGING)
                        LE.AddMessage(Resources.M15 & DR("CUST_NO").ToString)
                        LG.WriteEntry(LE)

                    End Try
                End While
            End With
            CONN.Close()
        Catch ex As Exception
            ' Reaching this outer handler means opening the connection, running the query or
            ' reading the next row failed. The remaining rows are not processed in this call.
            CONN.Close()
            LE.AddEntry(Now)
            LE.AddEntry(LogLevel.CRITICAL)
            LE.AddMessage(ex.Message)
            LG.WriteEntry(LE)
        End Try
    End Sub

#End Region

#Region "Start Up"

    ''' <summary>
    ''' Runs one full customer sync at start-up, and only when the WebService setting is on. The
    ''' marker file exists for as long as the sync runs. If a marker file is already present, the
    ''' sync is refused and a critical entry is logged, so a marker left behind by a run that never
    ''' reached DeleteSyncFile blocks later calls until it is removed.
    ''' </summary>
    Sub CheckSyncFile()
        If DatabaseHelper.Config.WebService() = False Then
            Exit Sub
        End If
        If File.Exists(DatabaseHelper.LocationOfEngineStartupLog) = False Then
            ' File.Create returns an open stream. Disposing it right away releases the handle so
            ' that DeleteSyncFile can remove the file later.
            File.Create(DatabaseHelper.LocationOfEngineStartupLog).Dispose()
            SyncCustomers()
            ' Waits five seconds after the sync returns, before the marker is removed.
            Thread.Sleep(5000)
            DeleteSyncFile()
        Else
            Dim LG As New ActivityLogger
            Dim LE As New ActivityLogger.LogEntry
            LE.AddEntry(Now)
            LE.AddEntry(Resources.M27)
            LE.AddEntry(LogLevel.CRITICAL)
            LE.AddMessage(Resources.M33)
            LG.WriteEntry(LE)
        End If
    End Sub

    ''' <summary>
    ''' Tries to remove the marker file up to 20 times, sleeping 10 seconds after each failed
    ''' attempt except the last. That can take about 190 seconds in the worst case. Only the
    ''' twentieth failure is logged, with the path and the last exception message.
    ''' </summary>
    Sub DeleteSyncFile()
        If File.Exists(DatabaseHelper.LocationOfEngineStartupLog) = False Then
            Exit Sub
        End If
        For count As Integer = 1 To 20
            Try
                File.Delete(DatabaseHelper.LocationOfEngineStartupLog)
                Exit For
            Catch ex As Exception
                If count = 20 Then
                    Dim LG As New ActivityLogger
                    Dim LE As New ActivityLogger.LogEntry
                    LE.AddEntry(Now)
                    LE.AddEntry(Resources.M28)
                    LE.AddEntry(LogLevel.CRITICAL)
                    LE.AddMessage(Resources.M34 & DatabaseHelper.LocationOfEngineStartupLog & Resources.M35 & ex.Message)
                    LG.WriteEntry(LE)
                Else
                    Thread.Sleep(10000)
                End If
            End Try
        Next
    End Sub

#End Region

#Region "Send Data to NORRIFEN"

    ''' <summary>
    ''' Serializes one customer to JSON, posts it to the portal's customer bulkUpsert endpoint and
    ''' returns the parsed result. The payload is logged only after SendRequest returns, so an
    ''' exception thrown by SendRequest skips this log and reaches the caller.
    ''' </summary>
    Function PostCustomer(ByVal Customer As CustomerModels.Customer2) As ApiResult
        Dim cDICT As New Dictionary(Of String, Object)
        Dim jss As New JsonSerializerSettings
        Dim ContentJSON As String

        ' The host comes from configuration, trimmed of surrounding spaces. The scheme is always
        ' https.
        Dim sURL As String = "https://" & Trim(DatabaseHelper.Config.ServicePortalHost()) & "/api/customers/bulkUpsert"

        jss.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        jss.Formatting = Formatting.None
        ' Escaping every non-ASCII character keeps the JSON pure ASCII, so the UTF-8 byte count
        ' below equals the character count.
        jss.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        ContentJSON = JsonConvert.SerializeObject(Customer, jss)

        Dim URL As New Uri(sURL)
        Dim Content As Byte() = Encoding.UTF8.GetBytes(ContentJSON)

        Dim Results As ApiResult
        ' Content type and method are passed as literals here, while PostCustomerLogged takes them
        ' from resources.
        Results = SendRequest(URL, Content, "application/json", "POST")

        Dim LG As New ActivityLogger
        Dim LE As New ActivityLogger.LogEntry
        LE.AddEntry(Now)
        LE.AddEntry(LogLevel.INFORMATIONAL)
        LE.AddEntry(Resources.MCIC0)
        LE.AddMessage(ContentJSON)
        LG.WriteEntry(LE)

        Return Results

    End Function

    ''' <summary>
    ''' Same request as PostCustomer, but takes the content type and method from resources and
    ''' writes the target URL into the log entry together with the payload.
    ''' </summary>
    Function PostCustomerLogged(ByVal Customer As CustomerModels.Customer2) As ApiResult
        Dim cDICT As New Dictionary(Of String, Object)
        Dim jss As New JsonSerializerSettings
        Dim ContentJSON As String

        Dim sURL As String = "https://" & Trim(DatabaseHelper.Config.ServicePortalHost()) & "/api/customers/bulkUpsert"

        jss.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        jss.Formatting = Formatting.None
        jss.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        ContentJSON = JsonConvert.SerializeObject(Customer, jss)

        Dim URL As New Uri(sURL)
        Dim Content As Byte() = Encoding.UTF8.GetBytes(ContentJSON)

        Dim Results As ApiResult
        Results = SendRequest(URL, Content, Resources.sJSONContentType, Resources.sPost)

        Dim LG As New ActivityLogger
        Dim LE As New ActivityLogger.LogEntry
        LE.AddEntry(Now)
        LE.AddEntry(LogLevel.INFORMATIONAL)
        LE.AddEntry(Resources.MCIC0)
        LE.AddMessage(sURL & Resources.M13A & ContentJSON)
        LG.WriteEntry(LE)

        Return Results

    End Function

    ''' <summary>
    ''' SendRequest posts Content with the credential headers and returns the parsed ApiResult. An
    ''' HTTP error status (ProtocolError) has its body parsed as ApiResult, and if that parse fails
    ''' the WebException is thrown to the caller. Any other WebException status, such as a timeout
    ''' or a name lookup failure, is also thrown to the caller.
    ''' Every other exception sets status to MCIC4 and copies the message.
    ''' </summary>
    Function SendRequest(ByVal URL As Uri, ByVal Content As Byte(), ByVal ContentType As String, ByVal Method As String) As ApiResult
        Dim Response As New ApiResult
        Dim request As WebRequest = WebRequest.Create(URL) 'Creates a WebRequest object based on the passed URL
        ' Credentials travel as two custom headers whose names come from resources, and their
        ' values come from configuration on every call.
        request.Headers.Add(Resources.sUserHeader, DatabaseHelper.Config.ServicePortalUsername()) 'Add Username header to request
        request.Headers.Add(Resources.sPasswordHeader, DatabaseHelper.Config.ServicePortalPassword()) 'Add Password header to request
        request.ContentType = ContentType 'Sets the content type of the call (i.e. application/json, application/xml, etc...)
        request.Method = Method 'Set the HTTP method (POST, PUT, DELETE)
        ' ContentLength must match the bytes written to the request stream below.
        request.ContentLength = Content.Length
        Dim exp As WebException 'Creates an empty variable to store error info if an error occurs during the request
        Dim ex As Exception
        Dim response_stream As Stream 'Creates an empty variable to store the response stream
        Dim reader As StreamReader 'Creates an empty variable to store stream reader object
        Dim LG As New ActivityLogger
        Dim LE As New ActivityLogger.LogEntry
        LE.AddEntry(Now)
        LE.AddEntry(Resources.sTryWebRequest)
        Try
            Dim dataStream As Stream = request.GetRequestStream() 'Gets the request stream
            dataStream.Write(Content, 0, Content.Length) 'Writes the content to the request stream
            dataStream.Close()
            response_stream = request.GetResponse().GetResponseStream()
            reader = New StreamReader(response_stream)

            Dim responseString As String = reader.ReadToEnd()
            reader.Close()
            response_stream.Close()

            Response = JsonConvert.DeserializeObject(Of ApiResult)(responseString)


        Catch exp
            ' ProtocolError means the server answered with an HTTP error status. Its body is
            ' expected to be JSON in ApiResult form, so the caller still gets a status and a
            ' message.
            If exp.Status = WebExceptionStatus.ProtocolError Then
                Try
                    Using errorReader As New StreamReader(exp.Response.GetResponseStream())
                        Response = JsonConvert.DeserializeObject(Of ApiResult)(errorReader.ReadToEnd())
                    End Using
                Catch
                    ' Throw exp rethrows the original WebException rather than the parse error.
                    ' Exceptions raised inside this Catch block skip the general Catch below and
                    ' reach the caller.
                    Throw exp
                End Try
            Else
                Throw
            End If
        Catch ex
            LE.AddEntry(Now)
            LE.AddEntry(LogLevel.ERRORS)
            LE.AddMessage(ex.Message)
            LG.WriteEntry(LE)
            ' Only non-web exceptions reach this point, for example a JSON parse failure on a
            ' successful response. They come back as a normal ApiResult with status MCIC4 instead
            ' of an exception.
            Response.status = Resources.MCIC4
            Response.message = ex.Message
        End Try

        Return Response

    End Function


    ''' <summary>
    ''' Follows the same request and HTTP error paths as SendRequest, but parses the response as
    ''' LoyaltyRepository.ServiceResponse.
    ''' </summary>
    Function SendApiRequest(ByVal URL As Uri, ByVal Content As Byte(), ByVal ContentType As String, ByVal Method As String) As LoyaltyRepository.ServiceResponse
        Dim Response As New LoyaltyRepository.ServiceResponse
        Dim request As WebRequest = WebRequest.Create(URL) 'Creates a WebRequest object based on the passed URL
        request.Headers.Add(Resources.sUserHeader, DatabaseHelper.Config.ServicePortalUsername()) 'Add Username header to request
        request.Headers.Add(Resources.sPasswordHeader, DatabaseHelper.Config.ServicePortalPassword()) 'Add Password header to request
        request.ContentType = ContentType 'Sets the content type of the call (i.e. application/json, application/xml, etc...)
        request.Method = Method 'Set the HTTP method (POST, PUT, DELETE)
        request.ContentLength = Content.Length
        Dim exp As WebException 'Creates an empty variable to store error info if an error occurs during the request
        Dim ex As Exception
        Dim response_stream As Stream 'Creates an empty variable to store the response stream
        Dim reader As StreamReader 'Creates an empty variable to store stream reader object
        Dim LG As New ActivityLogger
        Dim LE As New ActivityLogger.LogEntry
        LE.AddEntry(Now)
        LE.AddEntry(Resources.sTryWebRequest)
        Try
            Dim dataStream As Stream = request.GetRequestStream() 'Gets the request stream
            dataStream.Write(Content, 0, Content.Length) 'Writes the content to the request stream
            dataStream.Close()
            response_stream = request.GetResponse().GetResponseStream()
            reader = New StreamReader(response_stream)

            Dim responseString As String = reader.ReadToEnd()
            reader.Close()
            response_stream.Close()

            Response = JsonConvert.DeserializeObject(Of LoyaltyRepository.ServiceResponse)(responseString)


        Catch exp
            ' Unlike SendRequest, a WebException with any other status has no Else branch. It is
            ' swallowed, and the method returns the empty ServiceResponse created at the top
            ' without logging anything.
            If exp.Status = WebExceptionStatus.ProtocolError Then
                Try
                    Using errorReader As New StreamReader(exp.Response.GetResponseStream())
                        Response = JsonConvert.DeserializeObject(Of LoyaltyRepository.ServiceResponse)(errorReader.ReadToEnd())
                    End Using
                Catch
                    Throw exp
                End Try
            End If
        Catch ex
            LE.AddEntry(Now)
            LE.AddEntry(LogLevel.ERRORS)
            LE.AddMessage(ex.Message)
            LG.WriteEntry(LE)
            ' Callers can tell this failure apart from a portal answer only by the MCIC4 status
            ' value.
            Response.status = Resources.MCIC4
            Response.message = ex.Message

        End Try

        Return Response

    End Function

#End Region

#Region "Check Connection String"

    ''' <summary>
    ''' Returns True when a scalar query built from the configured schema runs without error on the
    ''' main connection. The query result is discarded. Any exception is logged as critical and
    ''' gives False.
    ''' </summary>
    Function CanConnectToDatabase() As Boolean
        Dim DBLE As ActivityLogger.LogEntry
        Dim CMD As SqlCommand
        Dim CON As SqlConnection
        Dim CMDTEXT As String

        CMDTEXT = Resources.sdb1 & DatabaseHelper.Config.DatabaseSchema() & Resources.sdb2
        CON = New SqlConnection(DatabaseHelper.BuildConnectionString())
        CMD = New SqlCommand
        CMD.Connection = CON


        Try
            CON.Open()
            CMD.CommandText = CMDTEXT
            CMD.ExecuteScalar()
            CON.Close()
            Return True
        Catch ex As Exception
            CON.Close()
            Dim LG As New ActivityLogger
            DBLE = New ActivityLogger.LogEntry
            DBLE.AddEntry(Now)
            DBLE.AddEntry(Resources.M21)
            DBLE.AddEntry(LogLevel.CRITICAL)
            DBLE.AddMessage(ex.Message)
            LG.WriteEntry(DBLE)
            Return False
        End Try

    End Function

#End Region

#Region "Check for Table"

    ''' <summary>
    ''' Runs the table check query against the alternate connection. Failures are only logged, since
    ''' this Sub returns nothing, so a caller cannot tell whether the check passed.
    ''' </summary>
    Sub PingDatabase()
        Dim CON As SqlConnection
        Dim CMD As SqlCommand

        CON = New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        CMD = New SqlCommand
        CMD.Connection = CON

        CMD.CommandText = Resources.sTableCheck
        Try
            CON.Open()
            CMD.ExecuteScalar()
            CON.Close()
        Catch ex As Exception
            CON.Close()
            Dim LG As New ActivityLogger
            Dim LE As New ActivityLogger.LogEntry
            LE.AddEntry(Now)
            LE.AddEntry(Resources.sCreateBConnectTable)
            LE.AddEntry(LogLevel.ERRORS)
            LE.AddMessage(ex.Message)
            LG.WriteEntry(LE)
        End Try
    End Sub

#End Region

#Region "Update Change Tracking"

    ''' <summary>
    ''' Stores the first tracking entry for a customer after its first successful post. It runs the
    ''' change tracking command with a VarChar customer number and a BigInt timestamp.
    ''' </summary>
    Sub SaveSyncResult(ByVal CodeKey As String, ByVal ChangeTracking As Int64)
        Dim CON As SqlConnection
        Dim CMD As SqlCommand

        CON = New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        CMD = New SqlCommand

        CMD.Parameters.Add(Resources.sCustNumParm, SqlDbType.VarChar).Value = CodeKey
        CMD.Parameters.Add(Resources.UpdateChageTrackingTimeStamp, SqlDbType.BigInt).Value = ChangeTracking

        CMD.Connection = CON
        CMD.CommandText = Resources.sUpdateChangeTracking

        Try
            CON.Open()
            CMD.ExecuteScalar()
            CON.Close()
        Catch ex As Exception
            CON.Close()
            Dim LG As New ActivityLogger
            Dim LE As New ActivityLogger.LogEntry
            LE.AddEntry(Now)
            LE.AddEntry(Resources.sChangeTrackingError)
            LE.AddEntry(LogLevel.ERRORS)
            LE.AddMessage(ex.Message)
            LG.WriteEntry(LE)

        End Try
    End Sub

    ''' <summary>
    ''' Updates the stored timestamp for a customer that was already tracked. AddWithValue infers
    ''' the parameter types, so the String key goes as NVarChar and the Long as BigInt. Failures are
    ''' logged as critical and not rethrown, so the next sync sees the old timestamp and posts the
    ''' customer again.
    ''' </summary>
    Sub RecordSyncResult(ByVal CodeKey As String, ByVal ChangeTracking As Long)
        Dim CON As SqlConnection
        Dim CMD As SqlCommand

        CON = New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        CMD = New SqlCommand

        CMD.Parameters.AddWithValue(Resources.sCustNumParm, CodeKey)
        CMD.Parameters.AddWithValue(Resources.UpdateChageTrackingTimeStamp, ChangeTracking)

        CMD.Connection = CON
        CMD.CommandText = Resources.sUpdateCustomerOrder

        Try
            CON.Open()
            CMD.ExecuteScalar()
            CON.Close()
        Catch ex As Exception
            CON.Close()
            Dim LG As New ActivityLogger
            Dim LE As New ActivityLogger.LogEntry
            LE.AddEntry(Now)
            LE.AddEntry(Resources.sUpdateCustError)
            LE.AddEntry(LogLevel.CRITICAL)
            LE.AddMessage(ex.Message)
            LG.WriteEntry(LE)
        End Try

    End Sub

    ''' <summary>
    ''' Supplies only the customer number parameter, and runs the same command text that
    ''' SaveSyncResult runs. Errors are logged as critical and not rethrown.
    ''' </summary>
    Sub RemoveCustomerRecord(ByVal CodeKey As String)
        Dim CON As SqlConnection
        Dim CMD As SqlCommand


        CON = New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        CMD = New SqlCommand

        CMD.Parameters.AddWithValue(Resources.sCustNumParm, CodeKey)

        CMD.Connection = CON
        CMD.CommandText = Resources.sUpdateChangeTracking

        Try
            CON.Open()
            CMD.ExecuteScalar()
            CON.Close()
        Catch ex As Exception
            CON.Close()
            Dim LG As New ActivityLogger
            Dim LE As New ActivityLogger.LogEntry
            LE.AddEntry(Now)
            LE.AddEntry(Resources.sChangeTrackingError)
            LE.AddEntry(LogLevel.CRITICAL)
            LE.AddMessage(ex.Message)
            LG.WriteEntry(LE)
        End Try
    End Sub

#End Region

#Region "Get Last Change Tracking"

    ''' <summary>
    ''' Returns the stored tracking value for a customer, or 0. CInt of Nothing is 0 when no row
    ''' matches, and a DBNull result throws into the handler, which also returns 0.
    ''' </summary>
    Function GetCustomerStatus(ByVal CustCode As String) As Integer
        Dim TempCUSTNo As Integer = 0
        Dim CON As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim CMD As SqlCommand = New SqlCommand
        CMD.Parameters.AddWithValue(Resources.sCustNumParm, CustCode)
        CMD.Connection = CON
        CMD.CommandText = Resources.sGetChangeTracking
        Try
            CON.Open()
            TempCUSTNo = CInt(CMD.ExecuteScalar)
            CON.Close()
        Catch ex As Exception
            CON.Close()
            Dim LG As New ActivityLogger
            Dim LE As New ActivityLogger.LogEntry
            LE.AddEntry(Now)
            LE.AddEntry(Resources.sGetCustomerError)
            LE.AddEntry(LogLevel.CRITICAL)
            LE.AddMessage(ex.Message)
            LG.WriteEntry(LE)
            TempCUSTNo = 0
        End Try
        Return TempCUSTNo
    End Function

#End Region

#Region "Get Tickets to Process"

    ''' <summary>
    ''' Counts reverse tickets for a customer that have a nonzero invoice amount and que_status '2'.
    ''' The customer number is bound as a parameter, while the database name is concatenated from
    ''' configuration. A failure returns 0, which looks the same as having no tickets.
    ''' </summary>
    Function CountPendingOrders(ByVal CustCode As String) As Integer
        Dim Temp As Integer = 0
        Dim CON As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim CMD As SqlCommand = New SqlCommand
        CMD.Parameters.AddWithValue("@CUST_NO", CustCode)
        CMD.Connection = CON
        CMD.CommandText = "Select count(*) from " & DatabaseHelper.Config.DatabaseName() & ".dbo.dbf_CS_REVERSE_TICKET where INVOICE_AMT <> 0 and CZ_CUST_NO = @CUST_NO and que_status = '2'"
        Try
            CON.Open()
            Temp = CInt(CMD.ExecuteScalar)
            CON.Close()
        Catch ex As Exception
            CON.Close()
            Dim LG As New ActivityLogger
            Dim LE As New ActivityLogger.LogEntry
            LE.AddEntry(Now)
            LE.AddEntry(Resources.sGetTicketError)
            LE.AddEntry(LogLevel.ERRORS)
            LE.AddMessage(ex.Message)
            LG.WriteEntry(LE)
            Temp = 0
        End Try
        Return Temp
    End Function

#End Region

#Region "Get Master Balance"

    ''' <summary>
    ''' Reads a single balance for the customer from the main database. A missing row gives 0
    ''' through CDec(Nothing), and a failure also gives 0 but is logged only at DEBUGGING level.
    ''' </summary>
    Function GetCustomerBalance(ByVal CustCode As String) As Decimal
        Dim TempBalance As Decimal
        Dim CON As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim CMD As SqlCommand = New SqlCommand
        CMD.Parameters.AddWithValue(Resources.sCustNumParm, CustCode)
        CMD.Connection = CON
        CMD.CommandText = Resources.sDatabaseName1 & DatabaseHelper.Config.DatabaseName() & Resources.sMasterBalances
        Try
            CON.Open()
            TempBalance = CDec(CMD.ExecuteScalar)
            CON.Close()
        Catch ex As Exception
            CON.Close()
            Dim LG As New ActivityLogger
            Dim LE As New ActivityLogger.LogEntry
            LE.AddEntry(Now)
            LE.AddEntry(Resources.sMasterBalanceError)
            LE.AddEntry(LogLevel.DEBUGGING)
            LE.AddMessage(ex.Message)
            LG.WriteEntry(LE)
            TempBalance = 0
        End Try
        Return TempBalance
    End Function

#End Region

#Region "Get Change Tracking Number"

    ''' <summary>
    ''' Returns the stored timestamp that SyncCustomers compares with the current row. A missing row
    ''' gives 0 through CLng(Nothing), so a current timestamp of 0 would match and skip the post.
    ''' Query errors also give 0 after an error entry is logged.
    ''' </summary>
    Function GetCustomerTimestamp(ByVal CustCode As String) As Int64
        Dim TempCUSTNo As Int64 = 0
        Dim CON As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim CMD As SqlCommand = New SqlCommand
        CMD.Parameters.AddWithValue(Resources.sCustNumParm, CustCode)
        CMD.Connection = CON
        CMD.CommandText = Resources.sSelectBConnectChangeTracking
        Try
            CON.Open()
            TempCUSTNo = CLng(CMD.ExecuteScalar)
            CON.Close()
        Catch ex As Exception
            CON.Close()
            Dim LG As New ActivityLogger
            Dim LE As New ActivityLogger.LogEntry
            LE.AddEntry(Now)
            LE.AddEntry(Resources.sCustomerCodeError)
            LE.AddEntry(LogLevel.ERRORS)
            LE.AddMessage(ex.Message)
            LG.WriteEntry(LE)
            TempCUSTNo = 0
        End Try
        Return TempCUSTNo
    End Function

#End Region

#Region "Send Data to NORRIFEN - Items"

    ''' <summary>
    ''' Sends a reward option with PUT to the item bulkUpsert endpoint, with the trimmed ItemId
    ''' appended to the path. Any exception from SendApiRequest is swallowed and gives Nothing, so
    ''' callers must check for Nothing before reading the status. The payload and URL are logged in
    ''' every case.
    ''' </summary>
    Function SendCustomerUpdate(ByVal Item As LoyaltyRepository.RewardOption, ByVal ItemId As String) As LoyaltyRepository.ServiceResponse

        Dim cDICT As New Dictionary(Of String, Object)
        Dim jss As New JsonSerializerSettings
        Dim ContentJSON As String

        Dim sURL As String = "https://" & Trim(DatabaseHelper.Config.ServicePortalHost()) & "/api/items/bulkUpsert/" & Trim(ItemId)

        jss.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        jss.Formatting = Formatting.None
        jss.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        ContentJSON = JsonConvert.SerializeObject(Item, jss)

        Dim Results As LoyaltyRepository.ServiceResponse
        Dim URL As New Uri(sURL)
        Dim Content As Byte() = Encoding.UTF8.GetBytes(ContentJSON)

        Try
            Results = SendApiRequest(URL, Content, Resources.sJSONContentType, Resources.sPut)

        Catch
            Results = Nothing
        End Try

        Dim LG As New ActivityLogger
        Dim LE As New ActivityLogger.LogEntry
        LE.AddEntry(Now)
        LE.AddEntry(LogLevel.INFORMATIONAL)
        LE.AddEntry(Resources.M13)
        LE.AddMessage(sURL & Resources.M13A & ContentJSON)
        LG.WriteEntry(LE)

        Return Results

    End Function

#End Region


End Module
