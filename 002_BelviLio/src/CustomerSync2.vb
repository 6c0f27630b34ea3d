''' <summary>
''' Reads customer rows from a configured SQL Server view, checks each row's revision against a sync
''' table reached through the alternate connection string, and posts new or changed customers as
''' JSON to a web API. SyncCustomers drives that loop: it calls CountSyncRecords and
''' GetStoredVersion first, then builds the model and calls PostCustomer, which goes through
''' SendRequest, and only after the API returns the configured success status does it insert, update
''' or delete the sync record. RecoverStateFile wraps a run in a marker file on disk that
''' DeleteStateFile removes afterwards, so a file left behind stops later runs. Every database
''' helper opens and closes its own connection and logs failures instead of throwing, returning 0
''' where it has a result.
''' </summary>
Module CustomerSync2
    ''' <summary>
    ''' Runs one full pass over the view. A failure inside one row is logged and the loop moves on
    ''' to the next row. A failure while opening the connection or executing the query ends the
    ''' whole pass at the outer Catch.
    ''' </summary>
    Public Sub SyncCustomers()
        Dim rdr As SqlClient.SqlDataReader
        Dim cmd As SqlClient.SqlCommand
        ' One Logger and one LogEntry serve the whole pass, and the same entry object is refilled
        ' before each Log call.
        Dim logs As Logger
        Dim log As Logger.LogEntry
        Dim customer As CustomerModels.Customer2
        Dim cust_address As CustomerModels.Address
        Dim attributes As CustomerModels.CustomerAttributes

        Dim cust_id As String
        Dim rev_pda As Long
        Dim modern_call As String

        Dim sqv_cus_nom As String
        Dim rev_crm As Long
        Dim sync_count As Integer
        Dim sync_address_result As ApiResponse

        ' The view is read through the primary connection string, while every sync-table helper
        ' called below builds its own connection from the alternate string, so the two kinds of
        ' access never share a connection or a transaction.
        Dim cnMsSql As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)

        cmd = New SqlClient.SqlCommand
        cmd.Connection = cnMsSql

        ' Both query variants share their first, second and last fragments. The variant used when
        ' UseCompleteCode is true has a different middle fragment and also binds a parameter to
        ' CompleteCode. The other variant adds no parameter at all.
        If DataAccess2.Config.UseCompleteCode() = False Then
            cmd.CommandText = StringTable.GetString(-1302875219) & DataAccess2.Config.DatabaseName() & StringTable.GetString(-1302875670) & DataAccess2.Config.DatabaseName() & StringTable.GetString(-1302875697) & DataAccess2.Config.ViewName() & StringTable.GetString(-1302876158)
        ElseIf DataAccess2.Config.UseCompleteCode() = True Then
            cmd.Parameters.AddWithValue(StringTable.GetString(-1302935413), DataAccess2.Config.CompleteCode())
            cmd.CommandText = StringTable.GetString(-1302875219) & DataAccess2.Config.DatabaseName() & StringTable.GetString(-1302875670) & DataAccess2.Config.DatabaseName() & StringTable.GetString(-1302875925) & DataAccess2.Config.ViewName() & StringTable.GetString(-1302876158)
        End If

        ' The entry is created before the Try so the outer Catch can still log to it when Open or
        ' ExecuteReader fails.
        logs = New Logger
        log = New Logger.LogEntry
        log.SetField(Now)
        log.SetField(StringTable.GetString(-1302874330))

        Try
            cnMsSql.Open()
            rdr = cmd.ExecuteReader
            Dim dtx As SqlClient.SqlDataReader

            ' dtx refers to the same reader object as rdr, so each Read on dtx moves the row that
            ' rdr indexes below.
            dtx = rdr

            While dtx.Read()
                ' Each row gets its own Try, so a conversion error or a thrown request failure
                ' skips only that customer.
                Try
                    ' Fresh objects are made for every row. This matters because most attribute
                    ' properties below are assigned only when their column has text, and a reused
                    ' object would carry values over from the previous customer.
                    customer = New CustomerModels.Customer2
                    cust_address = New CustomerModels.Address
                    attributes = New CustomerModels.CustomerAttributes

                    cust_id = rdr(StringTable.GetString(-1302926691)).ToString
                    ' The column value is converted implicitly to Long. A DBNull here throws, and
                    ' the row ends in the per-row Catch before anything is posted.
                    rev_pda = rdr(StringTable.GetString(-1302958386))
                    modern_call = rdr(StringTable.GetString(-1302984900)).ToString
                    sqv_cus_nom = rdr(StringTable.GetString(-1302934474)).ToString

                    log.SetField(Now)
                    log.SetField(LogLevel.DEBUGGING)
                    log.SetMessage(StringTable.GetString(-1302874353) & cust_id)
                    logs.Log(log)

                    ' Both helpers return 0 when their query fails. A sync-table error therefore
                    ' looks the same as a customer that was never synced, and the row is posted
                    ' and then inserted.
                    sync_count = CountSyncRecords(cust_id)
                    rev_crm = GetStoredVersion(cust_id)

                    ' Or evaluates both sides, and a row is sent when it has no sync record or
                    ' when its revision differs. With sync_count 1 and rev_pda 7: a stored 7 skips
                    ' the row, and a stored 6 or 8 posts it again.
                    If sync_count = 0 Or Not (rev_pda = rev_crm) Then
                        customer.Id = cust_id
                        customer.email = rdr(StringTable.GetString(-1302980924)).ToString

                        customer.first_name = rdr(StringTable.GetString(-1302926671)).ToString
                        customer.last_name = rdr(StringTable.GetString(-1302926673)).ToString

                        ' The address names are copied before the override below, so by default
                        ' the address carries the customer's own first and last name.
                        cust_address.first_name = customer.first_name
                        cust_address.last_name = customer.last_name

                        ' When customers are enabled and modern_call equals the fixed value, the
                        ' name from the column also read into sqv_cus_nom replaces the first name
                        ' on both customer and address, and both last names become empty. And
                        ' evaluates both conditions.
                        If DataAccess2.Config.CustomersEnabled() = True And modern_call = StringTable.GetString(-1302874124) Then
                            customer.first_name = rdr(StringTable.GetString(-1302934474)).ToString
                            customer.last_name = String.Empty
                            cust_address.first_name = rdr(StringTable.GetString(-1302934474)).ToString
                            cust_address.last_name = String.Empty
                        End If

                        cust_address.email = customer.email
                        cust_address.country = rdr(StringTable.GetString(-1302931258)).ToString
                        cust_address.state = rdr(StringTable.GetString(-1302931236)).ToString
                        cust_address.City = rdr(StringTable.GetString(-1302931229)).ToString
                        cust_address.postcode = rdr(StringTable.GetString(-1302931256)).ToString
                        cust_address.telephone = rdr(StringTable.GetString(-1302931278)).ToString
                        cust_address.company = String.Empty
                        ' The street is always an array of three entries, one per column. A DBNull
                        ' column becomes an empty string through ToString, so the array length
                        ' never changes.
                        cust_address.street = New String() {rdr(StringTable.GetString(-1302931446)).ToString, rdr(StringTable.GetString(-1302931207)).ToString, rdr(StringTable.GetString(-1302931212)).ToString}

                        cust_address.street = cust_address.street
                        customer.addresses = New CustomerModels.Address() {cust_address}
                        'cust_type
                        If rdr(StringTable.GetString(-1302986600)).ToString = StringTable.GetString(-1302960420) Then
                            ' cust_type decides credit_limit. For the first type, a second column
                            ' picks either a fixed value or the column value. The second type
                            ' always gets its own fixed value. Any other type leaves credit_limit
                            ' unassigned here.
                            If rdr(StringTable.GetString(-1302984884)).ToString = StringTable.GetString(-1302986592) Then
                                attributes.credit_limit = StringTable.GetString(-1302878313)
                            Else
                                attributes.credit_limit = rdr(StringTable.GetString(-1302929366)).ToString
                            End If
                        ElseIf rdr(StringTable.GetString(-1302986600)).ToString = StringTable.GetString(-1302964704) Then
                            attributes.credit_limit = StringTable.GetString(-1302975834)
                        End If

                        attributes.is_enabled = rdr(StringTable.GetString(-1302929322)).ToString
                        attributes.balance = rdr(StringTable.GetString(-1302929520)).ToString
                        ' Val reads the leading number of each string, and text with no leading
                        ' number counts as 0. For example, a limit of "5000" and a balance of
                        ' "1250.5" give 3749.5, while an empty limit with that balance gives
                        ' -1250.5. The result is formatted with the current culture's ToString.
                        attributes.credit_avaliable = (Val(attributes.credit_limit) - Val(attributes.balance)).ToString

                        ' The remaining attributes follow one rule: a column whose text is empty
                        ' or DBNull leaves its property unassigned rather than setting it to an
                        ' empty string.
                        If Len(rdr(StringTable.GetString(-1302984813)).ToString) > 0 Then
                            attributes.prof_alpha_1 = rdr(StringTable.GetString(-1302984813)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302965387)).ToString) > 0 Then
                            attributes.prof_alpha_2 = rdr(StringTable.GetString(-1302965387)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302984828)).ToString) > 0 Then
                            attributes.prof_alpha_3 = rdr(StringTable.GetString(-1302984828)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985111)).ToString) > 0 Then
                            attributes.prof_alpha_4 = rdr(StringTable.GetString(-1302985111)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985126)).ToString) > 0 Then
                            attributes.prof_alpha_5 = rdr(StringTable.GetString(-1302985126)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985137)).ToString) > 0 Then
                            attributes.prof_cod_1 = rdr(StringTable.GetString(-1302985137)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985154)).ToString) > 0 Then
                            attributes.prof_cod_2 = rdr(StringTable.GetString(-1302985154)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985183)).ToString) > 0 Then
                            attributes.prof_cod_3 = rdr(StringTable.GetString(-1302985183)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985200)).ToString) > 0 Then
                            attributes.prof_cod_4 = rdr(StringTable.GetString(-1302985200)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985213)).ToString) > 0 Then
                            attributes.prof_cod_5 = rdr(StringTable.GetString(-1302985213)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302984974)).ToString) > 0 Then
                            attributes.prof_dat_1 = rdr(StringTable.GetString(-1302984974)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302984987)).ToString) > 0 Then
                            attributes.prof_dat_2 = rdr(StringTable.GetString(-1302984987)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985004)).ToString) > 0 Then
                            attributes.prof_dat_3 = rdr(StringTable.GetString(-1302985004)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985017)).ToString) > 0 Then
                            attributes.prof_dat_4 = rdr(StringTable.GetString(-1302985017)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985034)).ToString) > 0 Then
                            attributes.prof_dat_5 = rdr(StringTable.GetString(-1302985034)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985063)).ToString) > 0 Then
                            attributes.prof_no_1 = rdr(StringTable.GetString(-1302985063)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985079)).ToString) > 0 Then
                            attributes.prof_no_2 = rdr(StringTable.GetString(-1302985079)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302966084)).ToString) > 0 Then
                            attributes.prof_no_3 = rdr(StringTable.GetString(-1302966084)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985351)).ToString) > 0 Then
                            attributes.prof_no_4 = rdr(StringTable.GetString(-1302985351)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302985367)).ToString) > 0 Then
                            attributes.prof_no_5 = rdr(StringTable.GetString(-1302985367)).ToString
                        End If

                        ' Name comes from the same column as sqv_cus_nom and the name override
                        ' above.
                        If Len(rdr(StringTable.GetString(-1302934474)).ToString) > 0 Then
                            attributes.Name = rdr(StringTable.GetString(-1302934474)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302984784)).ToString) > 0 Then
                            attributes.terms_cod = rdr(StringTable.GetString(-1302984784)).ToString
                        End If
                        If Len(rdr(StringTable.GetString(-1302986615)).ToString) > 0 Then
                            attributes.SalesRep = rdr(StringTable.GetString(-1302986615)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302984725)).ToString) > 0 Then
                            attributes.categ_cod = rdr(StringTable.GetString(-1302984725)).ToString
                        End If
                        If Len(rdr(StringTable.GetString(-1302958567)).ToString) > 0 Then
                            attributes.categ_cod_descr = rdr(StringTable.GetString(-1302958567)).ToString
                        End If
                        ' cust_type stores the same column that chose credit_limit above.
                        If Len(rdr(StringTable.GetString(-1302986600)).ToString) > 0 Then
                            attributes.cust_type = rdr(StringTable.GetString(-1302986600)).ToString
                        End If

                        If Len(rdr(StringTable.GetString(-1302958474)).ToString) > 0 Then
                            attributes.store = rdr(StringTable.GetString(-1302958474)).ToString
                        End If

                        ' The attributes are attached only after every field is filled, so the
                        ' serialized customer reflects all assignments above.
                        customer.attributes = attributes

                        ' account simply mirrors CustomersEnabled, the same switch that gates the
                        ' name override above.
                        If DataAccess2.Config.CustomersEnabled() = True Then
                            customer.account = True
                        Else
                            customer.account = False
                        End If

                        ' An exception that leaves PostCustomer, such as a non-HTTP WebException
                        ' rethrown by SendRequest, ends this row in the Catch below. In that case
                        ' no event line is logged and no sync record is written.
                        sync_address_result = PostCustomer(customer)

                        log.SetField(Now)
                        log.SetField(LogLevel.EVENTS)
                        ' The logged names are taken after the possible override, so they match
                        ' what was sent to the API.
                        log.SetMessage(String.Concat(StringTable.GetString(-1302874132), customer.Id, StringTable.GetString(-1302874147), modern_call, StringTable.GetString(-1302874168), customer.first_name, StringTable.GetString(-1302874182), customer.last_name, StringTable.GetString(-1302874195), customer.email, StringTable.GetString(-1302863933), sync_address_result.status, StringTable.GetString(-1302978600), sync_address_result.message))
                        logs.Log(log)

                        ' The sync record is written only when the API answers the configured
                        ' success status, as in CustomerSync. A new customer gets an insert;
                        ' otherwise is_enabled decides between a delete and an update.
                        If sync_address_result.status <> DataAccess2.Config.callSuccess Then Continue While
                        If sync_count = 0 Then
                            SaveSyncRecord(cust_id, rev_pda)
                        Else
                            ' A match deletes the sync record, so on the next pass
                            ' CountSyncRecords returns 0 and the customer is posted again and
                            ' inserted as new.
                            If attributes.is_enabled = StringTable.GetString(-1302981981) Then
                                DeleteSyncRecord(cust_id)
                            Else
                                ' This path runs for customers that already have a record, with
                                ' the view's current revision passed as the new value.
                                SaveSyncRecordUntyped(cust_id, rev_pda)
                            End If
                        End If
                    End If

                Catch ex As Exception
                    ' The handler reads the id column again from the current row. If that read
                    ' also throws, the exception escapes to the outer Catch and the rest of the
                    ' rows are not processed.
                    log.SetField(Now)
                    log.SetField(LogLevel.DEBUGGING)
                    log.SetMessage(StringTable.GetString(-1302874213) & rdr(StringTable.GetString(-1302926691)).ToString)
                    logs.Log(log)
                End Try
            End While

            dtx = Nothing

            cnMsSql.Close()
        Catch ex As Exception
            ' Reaching this handler means the query itself or a row-level log failed. The
            ' connection is closed and the message is logged as CRITICAL. Sync records already
            ' written for earlier rows stay in place.
            cnMsSql.Close()
            log.SetField(Now)
            log.SetField(LogLevel.CRITICAL)
            log.SetMessage(ex.Message)
            logs.Log(log)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a sync only when customers are enabled, using the status file as a run marker. A
    ''' missing file is created, the sync runs, and after a five-second pause the file is deleted. A
    ''' file already present is logged as CRITICAL and no sync runs. If SyncCustomers throws before
    ''' its own Try, the marker stays on disk and blocks later runs.
    ''' </summary>
    Public Sub RecoverStateFile()

        If DataAccess2.Config.CustomersEnabled() = True Then
            If IO.File.Exists(DataAccess2.StatusFilePath) = False Then
                ' Create returns an open FileStream, and Dispose releases that handle so
                ' DeleteStateFile can remove the file later.
                IO.File.Create(DataAccess2.StatusFilePath).Dispose()

                SyncCustomers()

                Threading.Thread.Sleep(5000)
                DeleteStateFile()
            Else
                Dim logs = New Logger
                Dim log = New Logger.LogEntry
                log.SetField(Now)
                log.SetField(StringTable.GetString(-1302874226))
                log.SetField(LogLevel.CRITICAL)
                log.SetMessage(StringTable.GetString(-1302874506))
                logs.Log(log)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tries to delete the status file up to 20 times, sleeping 10 seconds after each of the first
    ''' 19 failures, which adds up to at most 190 seconds of waiting. The first success exits the
    ''' loop. Only the twentieth failure is logged, together with the path and the last exception
    ''' message.
    ''' </summary>
    Public Sub DeleteStateFile()

        If IO.File.Exists(DataAccess2.StatusFilePath) Then
            For i = 1 To 20
                Try
                    IO.File.Delete(DataAccess2.StatusFilePath)
                    Exit For
                Catch ex As Exception
                    If i = 20 Then

                        Dim logs = New Logger
                        Dim log = New Logger.LogEntry
                        log.SetField(Now)
                        log.SetField(StringTable.GetString(-1302874541))
                        log.SetField(LogLevel.CRITICAL)
                        log.SetMessage(StringTable.GetString(-1302960245) & DataAccess2.StatusFilePath & StringTable.GetString(-1302960522) & ex.Message)
                        logs.Log(log)
                    Else
                        Threading.Thread.Sleep(10000)
                    End If
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Serializes the customer, encodes it as UTF-8 and sends it through SendRequest to the host's
    ''' path for customers. The full JSON is logged as INFORMATIONAL after the request returns,
    ''' whatever the status. An exception thrown by SendRequest passes straight to the caller, and
    ''' nothing is logged here in that case.
    ''' </summary>
    Public Function PostCustomer(ByVal scustomer As CustomerModels.Customer2) As ApiResponse

        Dim logs As Logger
        Dim log As Logger.LogEntry
        Dim dic As New Dictionary(Of String, Object)
        Dim jSetting As New Newtonsoft.Json.JsonSerializerSettings
        Dim sjson As String
        Dim baseAddr As String = StringTable.GetString(-1302867964) + Trim(DataAccess2.Config.ApiHost()) + StringTable.GetString(-1302874568)
        Dim postData As String

        jSetting.ReferenceLoopHandling = Newtonsoft.Json.ReferenceLoopHandling.Serialize
        jSetting.Formatting = Newtonsoft.Json.Formatting.None
        jSetting.StringEscapeHandling = Newtonsoft.Json.StringEscapeHandling.EscapeNonAscii

        sjson = Newtonsoft.Json.JsonConvert.SerializeObject(scustomer, jSetting)
        Dim requestUri As New Uri(baseAddr)
        ' The byte count, not the string length, becomes ContentLength in SendRequest. Because of
        ' the escaping above, the two are equal here.
        Dim localBytes As [Byte]() = System.Text.Encoding.UTF8.GetBytes(sjson)
        Dim webresp As ApiResponse = SendRequest(requestUri, localBytes, StringTable.GetString(-1302867784), StringTable.GetString(-1302874590))

        logs = New Logger
        log = New Logger.LogEntry
        log.SetField(Now)
        log.SetField(LogLevel.INFORMATIONAL)
        log.SetField(StringTable.GetString(-1302874593))
        log.SetMessage(sjson)

        logs.Log(log)

        Return webresp
    End Function

    ''' <summary>
    ''' Does the same exchange as PostCustomer against a different path fragment. The only other
    ''' difference is that the log line holds the full URL followed by a separator and the JSON.
    ''' </summary>
    Public Function PostCustomerLogged(ByVal scustomer As CustomerModels.Customer2) As ApiResponse

        Dim logs As Logger
        Dim log As Logger.LogEntry
        Dim dic As New Dictionary(Of String, Object)
        Dim jSetting As New Newtonsoft.Json.JsonSerializerSettings
        Dim sjson As String
        Dim baseAddr As String = StringTable.GetString(-1302867964) + Trim(DataAccess2.Config.ApiHost()) + StringTable.GetString(-1302874617)
        Dim postData As String

        jSetting.ReferenceLoopHandling = Newtonsoft.Json.ReferenceLoopHandling.Serialize
        jSetting.Formatting = Newtonsoft.Json.Formatting.None
        jSetting.StringEscapeHandling = Newtonsoft.Json.StringEscapeHandling.EscapeNonAscii

        sjson = Newtonsoft.Json.JsonConvert.SerializeObject(scustomer, jSetting)
        Dim requestUri As New Uri(baseAddr)
        Dim localBytes As [Byte]() = System.Text.Encoding.UTF8.GetBytes(sjson)
        Dim webresp As ApiResponse = SendRequest(requestUri, localBytes, StringTable.GetString(-1302867784), StringTable.GetString(-1302874590))

        logs = New Logger
        log = New Logger.LogEntry
        log.SetField(Now)
        log.SetField(LogLevel.INFORMATIONAL)
        log.SetField(StringTable.GetString(-1302874593))
        log.SetMessage(baseAddr + StringTable.GetString(-1302925885) + sjson)

        logs.Log(log)

        Return webresp
    End Function

    ''' <summary>
    ''' Posts the bytes with the API key and secret headers from configuration and deserializes the
    ''' JSON reply into ApiResponse. The caller chooses the content type and HTTP method.
    ''' </summary>
    Public Function SendRequest(ByVal picUri As Uri, ByVal localBytes As [Byte](), ByVal contentType As String, ByVal md As String) As ApiResponse
        Dim sr As IO.StreamReader
        Dim responseStream As IO.Stream
        Dim errResponse As String
        Dim ssold As String
        Dim res As ApiResponse
        Dim oreq As Net.WebRequest

        ' res is created up front so the generic Catch has an object to fill with the failure
        ' status.
        res = New ApiResponse

        oreq = Net.WebRequest.Create(picUri)
        oreq.Headers.Add(StringTable.GetString(-1302867813), DataAccess2.Config.ApiKey())
        oreq.Headers.Add(StringTable.GetString(-1302867831), DataAccess2.Config.ApiSecret())
        oreq.ContentType = contentType
        oreq.Method = md
        ' ContentLength must match the number of bytes written below, otherwise the request fails
        ' when the stream is closed or the response is requested.
        oreq.ContentLength = localBytes.Length()

        Dim logs = New Logger
        Dim log = New Logger.LogEntry
        log.SetField(Now)
        log.SetField(StringTable.GetString(-1302866056))

        Try
            Dim newStream As IO.Stream
            newStream = oreq.GetRequestStream()
            newStream.Write(localBytes, 0, localBytes.Length())
            newStream.Close()

            ' GetResponse throws a WebException for a non-success HTTP status, which is why an
            ' error body is read from the exception in the handler below rather than here.
            responseStream = oreq.GetResponse.GetResponseStream()

            sr = New IO.StreamReader(responseStream)

            ssold = sr.ReadToEnd()
            sr.Close()
            responseStream.Close()

            ' A reply that is not valid JSON for ApiResponse throws here and is handled by the
            ' generic Catch, not by the WebException one.
            res = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ApiResponse)(ssold)

        Catch ex As Net.WebException
            Dim eResponse As Net.WebException
            eResponse = ex

            ' An HTTP error status still carries a body, which is parsed as ApiResponse so the
            ' caller gets the server's status and message. If the body cannot be read or parsed,
            ' the WebException goes to the caller, because the generic handler below does not
            ' catch exceptions thrown inside this one. Other WebException statuses are also
            ' thrown to the caller.
            If eResponse.Status = System.Net.WebExceptionStatus.ProtocolError Then
                Try
                    Using errReader As New IO.StreamReader(eResponse.Response.GetResponseStream())
                        errResponse = errReader.ReadToEnd()
                    End Using

                    res = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ApiResponse)(errResponse)

                Catch generatedExceptionName As Exception
                    Throw eResponse
                End Try
            Else
                Throw
            End If

        Catch ex As Exception
            Dim reponse As String = ex.Message


            log.SetField(Now)
            log.SetField(LogLevel.ERRORS)
            log.SetMessage(ex.Message)
            logs.Log(log)
            res.status = StringTable.GetString(-1302925916)
            res.message = ex.Message
        End Try
        Return res
    End Function

    ''' <summary>
    ''' Does the same exchange as SendRequest but deserializes into ProgramResponse. A WebException
    ''' with a status other than ProtocolError is neither rethrown nor recorded, so the caller
    ''' receives the empty ProgramResponse created below.
    ''' </summary>
    Public Function SendRequestTyped(ByVal picUri As Uri, ByVal localBytes As [Byte](), ByVal contentType As String, ByVal md As String) As LoyaltyStore.ProgramResponse
        Dim sr As IO.StreamReader
        Dim responseStream As IO.Stream
        Dim errResponse As String
        Dim ssold As String
        Dim res As LoyaltyStore.ProgramResponse
        Dim oreq As Net.WebRequest

        res = New LoyaltyStore.ProgramResponse

        oreq = Net.WebRequest.Create(picUri)
        oreq.Headers.Add(StringTable.GetString(-1302867813), DataAccess2.Config.ApiKey())
        oreq.Headers.Add(StringTable.GetString(-1302867831), DataAccess2.Config.ApiSecret())
        oreq.ContentType = contentType
        oreq.Method = md
        oreq.ContentLength = localBytes.Length()

        Dim logs = New Logger
        Dim log = New Logger.LogEntry
        log.SetField(Now)
        log.SetField(StringTable.GetString(-1302874388))
        ' The message is cleared before the Try so an entry logged from the Catch holds only that
        ' error's text.
        log.SetMessage(String.Empty)
        Try
            Dim newStream As IO.Stream
            newStream = oreq.GetRequestStream()
            newStream.Write(localBytes, 0, localBytes.Length())
            newStream.Close()

            responseStream = oreq.GetResponse.GetResponseStream()

            sr = New IO.StreamReader(responseStream)
            ssold = sr.ReadToEnd()
            sr.Close()
            responseStream.Close()

            res = Newtonsoft.Json.JsonConvert.DeserializeObject(Of LoyaltyStore.ProgramResponse)(ssold)

        Catch ex As Net.WebException
            Dim eResponse As Net.WebException
            eResponse = ex

            If eResponse.Status = System.Net.WebExceptionStatus.ProtocolError Then
                Try
                    Using errReader As New IO.StreamReader(eResponse.Response.GetResponseStream())
                        errResponse = errReader.ReadToEnd()
                    End Using

                    res = Newtonsoft.Json.JsonConvert.DeserializeObject(Of LoyaltyStore.ProgramResponse)(errResponse)
                Catch generatedExceptionName As Exception
                    Throw eResponse
                End Try
            End If

        Catch ex As Exception
            Dim reponse As String = ex.Message

            log.SetField(Now)
            log.SetField(LogLevel.ERRORS)
            log.SetMessage(ex.Message)
            logs.Log(log)
            res.status = StringTable.GetString(-1302925916)
            res.message = ex.Message
        End Try
        Return res
    End Function

    ''' <summary>
    ''' Runs a fixed query against the configured view on the primary connection and discards the
    ''' result. It returns True only if both Open and the query succeed. Any failure is logged as
    ''' CRITICAL and returns False.
    ''' </summary>
    Public Function TestDatabaseConnection() As Boolean

        Dim log As Logger.LogEntry
        Dim sql_on As String = StringTable.GetString(-1302982533) + DataAccess2.Config.ViewName() + StringTable.GetString(-1302874423)
        Dim cnMsSql As SqlClient.SqlConnection = New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        Dim cmd As SqlClient.SqlCommand

        cmd = New SqlClient.SqlCommand
        cmd.Connection = cnMsSql

        Try

            cnMsSql.Open()
            cmd.CommandText = sql_on
            cmd.ExecuteScalar()
            cnMsSql.Close()

            Return True

        Catch ex As Exception
            cnMsSql.Close()
            Dim logs = New Logger
            log = New Logger.LogEntry
            log.SetField(Now)
            log.SetField(StringTable.GetString(-1302874714))
            log.SetField(LogLevel.CRITICAL)
            log.SetMessage(ex.Message)
            logs.Log(log)

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Runs a fixed query on the alternate connection and ignores the result. A failure is logged
    ''' as ERRORS, and the caller gets no signal because the method returns nothing.
    ''' </summary>
    Public Sub PingDatabase()
        Dim Log As Logger.LogEntry
        Dim sql_off As String = StringTable.GetString(-1302874738)
        Dim cnMsSql As SqlClient.SqlConnection = New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString)
        Dim cmd As SqlClient.SqlCommand
        cmd = New SqlClient.SqlCommand
        cmd.Connection = cnMsSql
        cmd.CommandText = sql_off
        Try
            cnMsSql.Open()
            cmd.ExecuteScalar()
            cnMsSql.Close()
        Catch ex As Exception
            cnMsSql.Close()
            Dim logs = New Logger
            Log = New Logger.LogEntry
            Log.SetField(Now)
            Log.SetField(StringTable.GetString(-1302914580))
            Log.SetField(LogLevel.ERRORS)
            Log.SetMessage(ex.Message)
            logs.Log(Log)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the sync record for a customer posted for the first time. The id is bound as VarChar
    ''' and the revision as BigInt. Errors are logged and swallowed, so the record may be missing
    ''' afterwards; the next pass then counts 0 and posts the customer again.
    ''' </summary>
    Public Sub SaveSyncRecord(ByVal Id As String, ByVal portal_rev As Long)
        Dim Log As Logger.LogEntry
        Dim sql_upd As String = StringTable.GetString(-1302875037)
        Dim cnMsSql As SqlClient.SqlConnection = New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString)
        Dim cmd As SqlClient.SqlCommand

        cmd = New SqlClient.SqlCommand
        cmd.Parameters.Add(StringTable.GetString(-1302985439), SqlDbType.VarChar).Value = Id
        cmd.Parameters.Add(StringTable.GetString(-1302873662), SqlDbType.BigInt).Value = portal_rev
        cmd.Connection = cnMsSql
        cmd.CommandText = sql_upd

        Try
            cnMsSql.Open()
            cmd.ExecuteScalar()
            cnMsSql.Close()
        Catch ex As Exception
            cnMsSql.Close()
            Dim logs = New Logger
            Log = New Logger.LogEntry
            Log.SetField(Now)
            Log.SetField(StringTable.GetString(-1302875120))
            Log.SetField(LogLevel.ERRORS)
            Log.SetMessage(ex.Message)
            logs.Log(Log)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a different fixed statement with the same two parameter names as SaveSyncRecord.
    ''' Because AddWithValue infers the types, the id goes as NVarChar and the revision as BigInt.
    ''' Failures are logged as CRITICAL.
    ''' </summary>
    Public Sub SaveSyncRecordUntyped(ByVal Id As String, ByVal portal_rev As Long)
        Dim Log As Logger.LogEntry
        Dim sql_upd As String = StringTable.GetString(-1302874887)
        Dim cnMsSql As SqlClient.SqlConnection = New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString)
        Dim cmd As SqlClient.SqlCommand

        cmd = New SqlClient.SqlCommand
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302985439), Id)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302873662), portal_rev)
        cmd.Connection = cnMsSql
        cmd.CommandText = sql_upd

        Try
            cnMsSql.Open()
            cmd.ExecuteScalar()
            cnMsSql.Close()
        Catch ex As Exception
            cnMsSql.Close()
            Dim logs = New Logger
            Log = New Logger.LogEntry
            Log.SetField(Now)
            Log.SetField(StringTable.GetString(-1302874967))
            Log.SetField(LogLevel.CRITICAL)
            Log.SetMessage(ex.Message)
            logs.Log(Log)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the sync record bound to the same id parameter name used by the save helpers.
    ''' Failures are logged and swallowed.
    ''' </summary>
    Public Sub DeleteSyncRecord(ByVal Id As String)
        Dim Log As Logger.LogEntry
        Dim sql_del As String = StringTable.GetString(-1302874978)
        Dim cnMsSql As SqlClient.SqlConnection = New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString)
        Dim cmd As SqlClient.SqlCommand

        cmd = New SqlClient.SqlCommand
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302985439), Id)
        cmd.Connection = cnMsSql
        cmd.CommandText = sql_del

        Try
            cnMsSql.Open()
            cmd.ExecuteScalar()
            cnMsSql.Close()
        Catch ex As Exception
            cnMsSql.Close()
            Dim logs = New Logger
            Log = New Logger.LogEntry
            Log.SetField(Now)
            Log.SetField(StringTable.GetString(-1302885540))
            Log.SetField(LogLevel.CRITICAL)
            Log.SetMessage(ex.Message)
            logs.Log(Log)
        End Try
    End Sub

    ''' <summary>
    ''' ExecuteScalar returns an Object that is converted to Integer. A query with no rows yields
    ''' Nothing, which converts to 0, while a DBNull or a failed query is logged and also returns 0.
    ''' For example, a count of 2 returns 2.
    ''' </summary>
    Public Function CountSyncRecords(ByVal cod_cli As String) As Integer
        Dim Log As Logger.LogEntry
        Dim sql As String = StringTable.GetString(-1302885563)
        Dim val As Integer = 0
        Dim cnMsSql As SqlClient.SqlConnection = New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString)
        Dim cmd As SqlClient.SqlCommand

        cmd = New SqlClient.SqlCommand
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302985439), cod_cli)
        cmd.Connection = cnMsSql
        cmd.CommandText = sql

        Try
            cnMsSql.Open()

            val = cmd.ExecuteScalar

            cnMsSql.Close()

            Return val
        Catch ex As Exception
            cnMsSql.Close()
            Dim logs = New Logger
            Log = New Logger.LogEntry
            Log.SetField(Now)
            Log.SetField(StringTable.GetString(-1302885384))
            Log.SetField(LogLevel.CRITICAL)
            Log.SetMessage(ex.Message)
            logs.Log(Log)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Counts rows on the primary connection, with the database name spliced into the SQL text and
    ''' the customer code bound to its own parameter name. A failure is logged as ERRORS and returns
    ''' 0.
    ''' </summary>
    Public Function CountPendingEntries(ByVal cod_cli As String) As Integer
        Dim Log As Logger.LogEntry
        Dim sql As String = StringTable.GetString(-1302960786) + DataAccess2.Config.DatabaseName() + StringTable.GetString(-1302885394)
        Dim val As Integer = 0
        Dim cnMsSql As SqlClient.SqlConnection = New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        Dim cmd As SqlClient.SqlCommand

        cmd = New SqlClient.SqlCommand
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302985652), cod_cli)
        cmd.Connection = cnMsSql
        cmd.CommandText = sql

        Try
            cnMsSql.Open()

            val = cmd.ExecuteScalar

            cnMsSql.Close()

            Return val
        Catch ex As Exception
            cnMsSql.Close()
            Dim logs = New Logger
            Log = New Logger.LogEntry
            Log.SetField(Now)
            Log.SetField(StringTable.GetString(-1302885461))
            Log.SetField(LogLevel.ERRORS)
            Log.SetMessage(ex.Message)
            logs.Log(Log)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Reads one Decimal on the primary connection, again with the database name spliced into the
    ''' text. A failure is logged only at DEBUGGING and returns 0, which looks the same as a real
    ''' zero balance.
    ''' </summary>
    Public Function GetBalance(ByVal cod_cli As String) As Decimal
        Dim Log As Logger.LogEntry
        Dim sql As String = StringTable.GetString(-1302982236) + DataAccess2.Config.DatabaseName() + StringTable.GetString(-1302982184)
        Dim val As Decimal = 0
        Dim cnMsSql As SqlClient.SqlConnection = New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        Dim cmd As SqlClient.SqlCommand

        cmd = New SqlClient.SqlCommand
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302985708), cod_cli)
        cmd.Connection = cnMsSql
        cmd.CommandText = sql

        Try
            cnMsSql.Open()

            val = cmd.ExecuteScalar

            cnMsSql.Close()

            Return val
        Catch ex As Exception
            cnMsSql.Close()
            Dim logs = New Logger
            Log = New Logger.LogEntry
            Log.SetField(Now)
            Log.SetField(StringTable.GetString(-1302885486))
            Log.SetField(LogLevel.DEBUGGING)
            Log.SetMessage(ex.Message)
            logs.Log(Log)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored revision used by SyncCustomers. No row gives 0, so for a customer whose
    ''' record exists a view revision of 12 against a stored 11 causes a re-post.
    ''' </summary>
    Public Function GetStoredVersion(ByVal cod_cli As String) As Long
        Dim Log As Logger.LogEntry
        Dim sql As String = StringTable.GetString(-1302885764)
        Dim val As Long = 0
        Dim cnMsSql As SqlClient.SqlConnection = New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString)
        Dim cmd As SqlClient.SqlCommand

        cmd = New SqlClient.SqlCommand
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302985439), cod_cli)
        cmd.Connection = cnMsSql
        cmd.CommandText = sql

        Try
            cnMsSql.Open()

            val = cmd.ExecuteScalar

            cnMsSql.Close()

            Return val
        Catch ex As Exception
            cnMsSql.Close()
            Dim logs = New Logger
            Log = New Logger.LogEntry
            Log.SetField(Now)
            Log.SetField(StringTable.GetString(-1302885839))
            Log.SetField(LogLevel.ERRORS)
            Log.SetMessage(ex.Message)
            logs.Log(Log)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Sends the serialized value to a path ending in the trimmed customer code, using a different
    ''' HTTP method string. Any exception from SendRequestTyped becomes a Nothing result, so callers
    ''' must check for Nothing. The URL and JSON are logged as INFORMATIONAL in every case.
    ''' </summary>
    Public Function SubmitPayload(ByVal scustomer As LoyaltyStore.CodeValue, ByVal cod_cli As String) As LoyaltyStore.ProgramResponse

        Dim logs As Logger
        Dim log As Logger.LogEntry
        Dim dic As New Dictionary(Of String, Object)
        Dim jSetting As New Newtonsoft.Json.JsonSerializerSettings
        Dim Json As String
        Dim baseAddr As String = StringTable.GetString(-1302867964) + Trim(DataAccess2.Config.ApiHost()) + StringTable.GetString(-1302885861) + Trim(cod_cli)
        Dim postData As String

        jSetting.ReferenceLoopHandling = Newtonsoft.Json.ReferenceLoopHandling.Serialize
        jSetting.Formatting = Newtonsoft.Json.Formatting.None
        jSetting.StringEscapeHandling = Newtonsoft.Json.StringEscapeHandling.EscapeNonAscii

        Json = Newtonsoft.Json.JsonConvert.SerializeObject(scustomer, jSetting)
        Dim requestUri As New Uri(baseAddr)
        Dim localBytes As [Byte]() = System.Text.Encoding.UTF8.GetBytes(Json)
        Dim webresp As LoyaltyStore.ProgramResponse

        Try
            webresp = SendRequestTyped(requestUri, localBytes, StringTable.GetString(-1302867784), StringTable.GetString(-1302867807))
        Catch
            webresp = Nothing
        End Try

        logs = New Logger
        log = New Logger.LogEntry
        log.SetField(Now)
        log.SetField(LogLevel.INFORMATIONAL)
        log.SetField(StringTable.GetString(-1302885637))
        log.SetMessage(baseAddr + StringTable.GetString(-1302925885) + Json)

        logs.Log(log)

        Return webresp
    End Function

End Module
