''' <summary>
''' Copies subscriber data between two SQL databases, named by Config.CpDatabase and
''' Config.MrDatabase, and a remote API reached through ApiClient2. SyncSubscribers pushes source
''' rows to the API and records each accepted one with InsertSubscriber. SyncAllPages pulls the API
''' list page by page and hands each page to SyncPage, which either creates a customer and an MR row
''' or applies a newer status, depending on SubscriberExists and ContactExists.
''' RefreshSubscriberStatuses compares each MR row with IsStatusActive and sends any difference to
''' both the table and the API. Each query method opens its own connection, closes it on both paths,
''' logs any exception through Logger and returns a fallback value (False, Nothing or 0) instead of
''' throwing.
''' </summary>
Public NotInheritable Class SubscriberSyncService

    ''' <summary>
    ''' Runs one query against the MrDatabase and reports only whether it ran without an exception.
    ''' The scalar result is discarded. A failure is logged as CRITICAL and returns False.
    ''' </summary>
    Public Function CheckConnection() As Boolean

        Dim log As Logger.LogEntry
        Dim sqlCmd As String = StringTable.GetString(-1302982533) & DataAccess2.Config.MrDatabase & StringTable.GetString(-1302982537)

        Dim sqlConn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim sqlCmdObj As New SqlClient.SqlCommand
        sqlCmdObj.Connection = sqlConn
        Try
            sqlConn.Open()
            sqlCmdObj.CommandText = sqlCmd
            sqlCmdObj.ExecuteScalar()
            ' There is no Using block, so Close is called on both the success and the Catch paths
            ' to release the connection. Closing a connection that never opened does not throw, so
            ' the Catch path is fine even when Open fails.
            sqlConn.Close()
            CheckConnection = True

        Catch ex As Exception
            sqlConn.Close()
            CheckConnection = False
            Dim logs As New Logger
            log = New Logger.LogEntry
            log.LogDateTime = Now
            log.LogLevel = BelviLio.LogLevel.CRITICAL
            log.LogSource = StringTable.GetString(-1302980626)
            log.LogDescription = ex.Message
            logs.Log(log)
        End Try

    End Function

    'SL-1684 - push to mr subscriber tables
    Public Sub SyncSubscribers()

        ' Walks the rows returned by a query that joins the CpDatabase and MrDatabase names. For
        ' each key it posts the source record to the API and, when the reply status matches,
        ' stores the reply's timestamps through InsertSubscriber.
        Dim svw As SubscriberData.SubscriptionRecord
        Dim mrs As SubscriberSyncService.SubscriberRecord
        Dim log As Logger.LogEntry
        Dim cpMr As SubscriberData.Subscriber
        Dim addRes As SubscriberSyncService.SubscriberPage

        Dim sqlConn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())

        Dim sqlCmd As String = StringTable.GetString(-1302980659) & DataAccess2.Config.CpDatabase & StringTable.GetString(-1302980711) & DataAccess2.Config.MrDatabase & StringTable.GetString(-1302981111)
        Dim sqlCmdObj As New SqlClient.SqlCommand
        sqlCmdObj.Connection = sqlConn
        sqlCmdObj.CommandText = sqlCmd

        Dim logs As New Logger
        ' A single LogEntry is reused for the whole run. LogDateTime is set once here, so every
        ' entry logged in this run carries the start time. Only level and description are
        ' overwritten per record.
        log = New Logger.LogEntry
        log.LogDateTime = Now
        log.LogSource = StringTable.GetString(-1302980904)

        Try
            sqlConn.Open()
            ' The reader keeps this connection busy for the whole loop. The nested
            ' FetchSourceSubscriber and InsertSubscriber calls therefore open their own
            ' connections instead of sharing this one.
            Dim dtrCP As SqlClient.SqlDataReader = sqlCmdObj.ExecuteReader()
            While dtrCP.Read
                Dim custNo As String = dtrCP.Item(StringTable.GetString(-1302980924)).ToString()

                svw = New SubscriberData.SubscriptionRecord
                ' FetchSourceSubscriber returns Nothing only when its query throws. If no row
                ' matches, it returns an empty record, which is not skipped and goes on to the
                ' pattern check.
                svw = FetchSourceSubscriber(custNo)
                If svw Is Nothing Then Continue While
                cpMr = New SubscriberData.Subscriber
                cpMr.email = svw.Email
                cpMr.first_name = svw.FirstName
                cpMr.last_name = svw.LastName
                cpMr.status = svw.Status
                cpMr.subscriber_source = svw.SubscriberSource

                mrs = New SubscriberSyncService.SubscriberRecord
                ' Records whose email fails DataAccess2.MatchesPattern are skipped silently, with
                ' no log entry and no insert.
                If DataAccess2.MatchesPattern(svw.Email) Then
                    addRes = ApiClient2.PostObject(cpMr)

                    ' The API reply status is compared with a fixed StringTable value. Any other
                    ' status is logged as CRITICAL and nothing is stored.
                    If addRes.status = StringTable.GetString(-1302980951) Then
                        'add log
                        log.LogLevel = BelviLio.LogLevel.INFORMATIONAL
                        log.LogDescription = StringTable.GetString(-1302980953) & svw.Email & StringTable.GetString(-1302980983)
                        logs.Log(log)

                        mrs.email = svw.Email
                        mrs.customer_id = svw.CustomerId
                        mrs.first_name = svw.FirstName
                        mrs.last_name = svw.LastName
                        mrs.status = svw.Status
                        mrs.subscriber_source = svw.SubscriberSource
                        mrs.row_ts = svw.RowTimestamp
                        ' The reply is expected to carry the created subscriber as its first
                        ' element. An empty array throws here, and the outer Catch then ends the
                        ' whole run.
                        mrs.created_at = addRes.subscribers(0).created_at
                        ' CDate parses the reply's text and ToString re-renders it in the current
                        ' culture's format. The stored strings therefore follow the machine's
                        ' locale, the same way FetchSubscriber formats them on read.
                        mrs.created_at = CDate(addRes.subscribers(0).created_at).ToString
                        mrs.updated_at = CDate(addRes.subscribers(0).updated_at).ToString
                        mrs.source_updated_at = CDate(addRes.subscribers(0).source_updated_at).ToString
                        ' The pushed time is stamped as current UTC. The other three timestamps
                        ' come from the API reply.
                        mrs.source_pushed_at = Now.ToUniversalTime.ToString
                        ' The Boolean result is ignored. A failed insert is logged by
                        ' InsertSubscriber itself, and the loop continues.
                        InsertSubscriber(mrs)

                    Else
                        'log
                        log.LogLevel = BelviLio.LogLevel.CRITICAL
                        log.LogDescription = StringTable.GetString(-1302980953) & svw.Email & StringTable.GetString(-1302981271)
                        logs.Log(log)
                    End If

                End If
            End While

            sqlConn.Close()
        Catch ex As Exception
            ' Any exception, from the reader or from a single record, lands here. It stops the
            ' loop, so the remaining rows are not processed in this run.
            sqlConn.Close()
            log.LogLevel = BelviLio.LogLevel.CRITICAL
            log.LogDescription = ex.Message
            logs.Log(log)
        End Try

    End Sub


    ''' <summary>
    ''' Fetches page 1 at 25 per page, syncs it, then uses the reply's total to work out how many
    ''' more pages to request.
    ''' </summary>
    Public Sub SyncAllPages()

        'get mr count !=25, get cp records add count where not exists count/25/total count
        Dim listResp As New SubscriberSyncService.SubscriberPage
        Dim pageNum As Integer = 1
        Dim perPage As Integer = 25
        listResp = ApiClient2.GetResourceByIds(pageNum, perPage)

        'page one is result from above
        SyncPage(listResp)

        ' "/" on two Integers gives a Double. For example, total 60 gives 2.4, Ceiling makes 3,
        ' and pages 2 and 3 are fetched. A total of 25 gives exactly 1, so only page 1 is synced.
        ' A total of 26 gives 1.04, which fetches page 2.
        Dim cnt As Double = listResp.total / perPage
        Dim hasRem As Integer = 0
        If cnt > 1 Then
            ' Math.Ceiling returns a Double, which is implicitly narrowed into the Integer page
            ' count.
            hasRem = Math.Ceiling(cnt)
        Else
            hasRem = 0
        End If

        If cnt > 1 Then
            For i As Integer = 2 To hasRem
                ' The loop starts at 2, so this test always holds, and each pass fetches page i
                ' before syncing it.
                If i > 1 Then
                    listResp = ApiClient2.GetResourceByIds(i, perPage)
                End If
                SyncPage(listResp)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Processes one API page, and only while both the subscriber-sync and customer-import config
    ''' flags are on. Emails absent from both databases become a new customer plus an MR row. Emails
    ''' already in MR get a newer status applied.
    ''' </summary>
    Private Sub SyncPage(ByVal listResp As SubscriberSyncService.SubscriberPage)

        'insert into mr sub table where not exists email
        For i As Integer = 0 To listResp.subscribers.Count - 1

            ' SubscriberRecord is a class, so resp becomes a reference to the page's own element.
            ' The later assignments to customer_id, row_ts and source_pushed_at therefore change
            ' the record inside listResp.
            Dim resp As New SubscriberSyncService.SubscriberRecord
            resp = listResp.subscribers(i)

            'SL-100236
            If DataAccess2.Config.SubscriberSyncEnabled And DataAccess2.Config.CustomerImportEnabled Then

                ' The email is bound as the lookup parameter. SubscriberExists also returns False
                ' when its query fails, so a database error sends the record down the add path.
                If SubscriberExists(resp.email) = False Then ' not in MR

                    ' ContactExists likewise returns False on error, so an error here can lead to
                    ' a new customer being created.
                    If ContactExists(resp.email) = False Then    'not in CP add
                        ' When the current sequence comes back as Nothing, or the default of its
                        ' type, no customer is added. An error was already recorded elsewhere.
                        If SqlDataAccess.GetCurrentSequence() = Nothing Then
                            'do not add to CP, already an error
                        Else
                            ' A new customer number is drawn from the sequence before the template
                            ' is filled, so every added customer gets its own number.
                            Dim custNo As String = SqlDataAccess.NextSequenceNumber()
                            Dim add As New CustomerDataAccess
                            Dim addResp As CustomerDataAccess.CustomerRecord
                            ' LoadCustomer supplies a default customer record. Only the name and
                            ' email fields are overwritten from the API record.
                            addResp = add.LoadCustomer()
                            addResp.CUST_NO = custNo
                            ' The full name is first name, a StringTable separator, then last
                            ' name. Concatenation turns a Nothing part into an empty string, so
                            ' the ToUpper on the next line cannot hit Nothing.
                            addResp.Name = resp.first_name & StringTable.GetString(-1302981299) & resp.last_name
                            addResp.NameUpper = addResp.Name.ToUpper
                            addResp.FirstName = resp.first_name
                            ' If(x, String.Empty) guards the individual name parts before ToUpper,
                            ' because either may be Nothing in the API record.
                            addResp.FirstNameUpper = If(resp.first_name, String.Empty).ToUpper
                            addResp.LastName = resp.last_name
                            addResp.LastNameUpper = If(resp.last_name, String.Empty).ToUpper
                            addResp.EMAIL_ADRS_1 = resp.email
                            SqlDataAccess.SaveCustomer(addResp)
                            ' In VB a String compared "= Nothing" is true for both Nothing and "".
                            ' An empty id is therefore also looked up by email through
                            ' FetchStringValue.
                            If resp.customer_id = Nothing Then
                                resp.customer_id = DataAccess2.FetchStringValue(resp.email)
                            End If
                            ' Len of Nothing is 0, so the stored version is read only when an id
                            ' was found. Otherwise row_ts keeps the value received from the API.
                            If Len(resp.customer_id) > 0 Then
                                resp.row_ts = CustomerSync2.GetStoredVersion(resp.customer_id)
                            End If
                            ' When the API gave no pushed time, the source update time is reused,
                            ' so the inserted row never lacks that column.
                            If resp.source_pushed_at = Nothing Then
                                resp.source_pushed_at = resp.source_updated_at
                            End If
                            InsertSubscriber(resp)
                        End If
                    End If
                Else    'in MR

                        Dim cp As New SubscriberData.SubscriptionRecord
                        cp = FetchSourceSubscriber(resp.email)
                        Dim mrs As New SubscriberSyncService.SubscriberRecord

                        ' FetchSubscriber returns the stored MR row for this email. Its timestamps
                        ' are what the API's source_updated_at is compared against.
                        mrs = FetchSubscriber(resp.email)

                        ' FetchSourceSubscriber stamps this same StringTable value on every record
                        ' it builds. Records carrying it are skipped, so only changes that
                        ' originated on the API side are applied back.
                        If resp.subscriber_source <> StringTable.GetString(-1302981307) Then
                            ' Both strings are parsed with CDate in the current culture. The
                            ' update runs only when the API's time is strictly later, so equal
                            ' timestamps leave the row untouched.
                            If CDate(resp.source_updated_at) > CDate(mrs.source_updated_at) Then
                                ' Status goes first to CpDatabase through UpdateSubscriberStatus,
                                ' which maps it to its stored marker. The MR row then takes the
                                ' API's status and timestamps.
                                UpdateSubscriberStatus(resp.customer_id, resp.status)
                                UpdateSubscriber(resp)
                            End If
                        End If

                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Counts matching MR rows over the alternate connection string and returns True when the count
    ''' is above zero. No rows yields Nothing from ExecuteScalar, which converts to 0 and gives
    ''' False. Errors are logged and also give False.
    ''' </summary>
    Public Function SubscriberExists(ByVal customerId As String) As Boolean

        Dim log As New Logger
        Dim logInfo As New Logger.LogEntry
        logInfo.LogSource = StringTable.GetString(-1302981322)

        Dim sqlConn As New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim sqlCmd As String
        Dim sqlCmdObj As New SqlClient.SqlCommand
        sqlCmdObj.Connection = sqlConn
        Dim param As New SqlClient.SqlParameter(StringTable.GetString(-1302981353), customerId)
        sqlCmdObj.Parameters.Add(param)

        ' This suffix is shared with FetchSubscriber, so both methods filter on the same bound
        ' parameter name.
        sqlCmd = StringTable.GetString(-1302960786) & DataAccess2.Config.MrDatabase & StringTable.GetString(-1302981374)
        sqlCmdObj.CommandText = sqlCmd
        Try
            sqlConn.Open()
            Dim resp As Integer = sqlCmdObj.ExecuteScalar()
            sqlConn.Close()
            If resp > 0 Then
                SubscriberExists = True
            Else
                SubscriberExists = False
            End If

        Catch ex As Exception
            sqlConn.Close()
            logInfo.LogDateTime = Now
            logInfo.LogLevel = BelviLio.LogLevel.ERRORS
            logInfo.LogDescription = ex.Message
            log.Log(logInfo)
            SubscriberExists = False
        End Try

    End Function

    ''' <summary>
    ''' Same count check as SubscriberExists, but against CpDatabase over the main connection
    ''' string. Errors are logged and return False.
    ''' </summary>
    Public Function ContactExists(ByVal customerId As String) As Boolean

        Dim log As New Logger
        Dim logInfo As New Logger.LogEntry
        logInfo.LogSource = StringTable.GetString(-1302981165)

        Dim sqlConn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim sqlCmd As String
        Dim sqlCmdObj As New SqlClient.SqlCommand
        sqlCmdObj.Connection = sqlConn
        Dim param As New SqlClient.SqlParameter(StringTable.GetString(-1302981353), customerId)
        sqlCmdObj.Parameters.Add(param)

        sqlCmd = StringTable.GetString(-1302960786) & DataAccess2.Config.CpDatabase & StringTable.GetString(-1302981197)
        sqlCmdObj.CommandText = sqlCmd
        Try
            sqlConn.Open()
            Dim resp As Integer = sqlCmdObj.ExecuteScalar()
            sqlConn.Close()
            If resp > 0 Then
                ContactExists = True
            Else
                ContactExists = False
            End If

        Catch ex As Exception
            sqlConn.Close()
            logInfo.LogDateTime = Now
            logInfo.LogLevel = BelviLio.LogLevel.ERRORS
            logInfo.LogDescription = ex.Message
            log.Log(logInfo)
            ContactExists = False
        End Try

    End Function

    'SL-1610 get status
    Public Function IsStatusActive(ByVal custNo As String) As Boolean

        ' Returns True only when the scalar text equals one StringTable value. If no row is found,
        ' ExecuteScalar returns Nothing and ToString throws, which the Catch turns into a logged
        ' error and False.
        Dim log As New Logger
        Dim logInfo As New Logger.LogEntry
        logInfo.LogSource = StringTable.GetString(-1302981241)

        Dim sqlConn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim sqlCmd As String
        Dim sqlCmdObj As New SqlClient.SqlCommand
        sqlCmdObj.Connection = sqlConn
        Dim param As New SqlClient.SqlParameter(StringTable.GetString(-1302985439), custNo)
        sqlCmdObj.Parameters.Add(param)

        sqlCmd = StringTable.GetString(-1302981542) & DataAccess2.Config.CpDatabase & StringTable.GetString(-1302981588)
        sqlCmdObj.CommandText = sqlCmd
        Try
            sqlConn.Open()
            Dim resp As String = sqlCmdObj.ExecuteScalar().ToString
            sqlConn.Close()

            ' This marker is the same value UpdateSubscriberStatus writes for a matching incoming
            ' status. Writing and reading therefore agree on what counts as True here.
            If resp = StringTable.GetString(-1302981981) Then IsStatusActive = True Else IsStatusActive = False

        Catch ex As Exception
            sqlConn.Close()
            logInfo.LogDateTime = Now
            logInfo.LogLevel = BelviLio.LogLevel.ERRORS
            logInfo.LogDescription = ex.Message
            log.Log(logInfo)
            IsStatusActive = False
        End Try

    End Function

    ''' <summary>
    ''' Builds the command text by concatenation rather than parameters. Each text value goes
    ''' through EscapeSql, which doubles single quotes. row_ts is written as a bare number, and the
    ''' timestamps are inserted as the strings they already hold.
    ''' </summary>
    Public Function InsertSubscriber(ByVal subInfo As SubscriberSyncService.SubscriberRecord) As Boolean

        Dim log As New Logger
        Dim logInfo As New Logger.LogEntry
        logInfo.LogSource = StringTable.GetString(-1302981377)

        ' The result stays False unless the command executes without throwing. Callers in this
        ' class ignore it and rely on the log entry instead.
        InsertSubscriber = False

        Dim sqlConn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim sqlCmdObj As New SqlClient.SqlCommand
        sqlCmdObj.Connection = sqlConn

        Dim sqlCmd As String
        Try
            sqlCmd = StringTable.GetString(-1302982533) & DataAccess2.Config.MrDatabase & StringTable.GetString(-1302981402) _
            & EscapeSql(subInfo.email) & StringTable.GetString(-1302926546) & EscapeSql(subInfo.first_name) & StringTable.GetString(-1302926546) & EscapeSql(subInfo.last_name) _
            & StringTable.GetString(-1302926568) & EscapeSql(subInfo.status) & StringTable.GetString(-1302926573) & EscapeSql(subInfo.customer_id) & StringTable.GetString(-1302926568) _
            & subInfo.row_ts.ToString & StringTable.GetString(-1302926573) & EscapeSql(subInfo.subscriber_source) & StringTable.GetString(-1302926582) _
            & EscapeSql(subInfo.created_at.ToString) & StringTable.GetString(-1302926546) & EscapeSql(subInfo.updated_at.ToString) _
            & StringTable.GetString(-1302926546) & EscapeSql(subInfo.source_updated_at.ToString) _
            & StringTable.GetString(-1302926546) & EscapeSql(subInfo.source_pushed_at.ToString) _
            & StringTable.GetString(-1302926585)
            sqlCmdObj.CommandText = sqlCmd

            sqlConn.Open()
            ' ExecuteScalar is used only to run the command. Its return value is not read.
            sqlCmdObj.ExecuteScalar()
            sqlConn.Close()
            InsertSubscriber = True

        Catch ex As Exception
            sqlConn.Close()
            InsertSubscriber = False
            logInfo.LogDateTime = Now
            logInfo.LogLevel = BelviLio.LogLevel.ERRORS
            logInfo.LogDescription = ex.Message
            log.Log(logInfo)
        End Try

    End Function

    ''' <summary>
    ''' Loads a source row from CpDatabase for the given key. Each Read overwrites the same object,
    ''' so with several matches the last row wins. With none, an empty record comes back. Only an
    ''' exception returns Nothing.
    ''' </summary>
    Public Function FetchSourceSubscriber(ByVal custNo As String) As SubscriberData.SubscriptionRecord

        Dim sqlConn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())


        ' The key is embedded in a quoted literal after doubling its single quotes, rather than
        ' bound as a parameter.
        Dim sqlCmd As String = StringTable.GetString(-1302926338) & DataAccess2.Config.CpDatabase & StringTable.GetString(-1302926805) & EscapeSql(custNo) & StringTable.GetString(-1302926600)
        Dim sqlCmdObj As New SqlClient.SqlCommand
        sqlCmdObj.Connection = sqlConn
        sqlCmdObj.CommandText = sqlCmd

        Dim svwResp As New SubscriberData.SubscriptionRecord

        Dim log As New Logger
        Dim logInfo As New Logger.LogEntry
        ' The log time is taken before the query runs, so a logged failure shows when the fetch
        ' started.
        logInfo.LogDateTime = Now
        logInfo.LogSource = StringTable.GetString(-1302926647)

        Dim dtrCP As SqlClient.SqlDataReader

        Try
            sqlConn.Open()
            dtrCP = sqlCmdObj.ExecuteReader()
            While dtrCP.Read
                svwResp.Email = Trim(dtrCP.Item(StringTable.GetString(-1302980924)).ToString())
                svwResp.Status = dtrCP.Item(StringTable.GetString(-1302984937)).ToString()
                svwResp.FirstName = Trim(dtrCP.Item(StringTable.GetString(-1302926671)).ToString())
                svwResp.LastName = Trim(dtrCP.Item(StringTable.GetString(-1302926673)).ToString())
                ' Marks the record as originating from this side. SyncPage compares against this
                ' value to avoid echoing the record back.
                svwResp.SubscriberSource = StringTable.GetString(-1302981307)
                svwResp.RowTimestamp = dtrCP.Item(StringTable.GetString(-1302958386))
                svwResp.CustomerId = dtrCP.Item(StringTable.GetString(-1302926691)).ToString()
            End While
            sqlConn.Close()
        Catch ex As Exception

            sqlConn.Close()
            logInfo.LogLevel = BelviLio.LogLevel.CRITICAL
            logInfo.LogDescription = ex.Message
            log.Log(logInfo)
            svwResp = Nothing
        End Try

        Return svwResp

    End Function

    ''' <summary>
    ''' Reads the MR row for an email over the alternate connection string, with the same
    ''' last-row-wins and empty-record-when-missing behaviour as FetchSourceSubscriber.
    ''' </summary>
    Public Function FetchSubscriber(ByVal email As String) As SubscriberSyncService.SubscriberRecord

        Dim log As New Logger
        Dim logInfo As New Logger.LogEntry
        logInfo.LogSource = StringTable.GetString(-1302926709)

        Dim sqlConn As New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim sqlCmdObj As New SqlClient.SqlCommand
        sqlCmdObj.Connection = sqlConn
        Dim param As New SqlClient.SqlParameter(StringTable.GetString(-1302981353), email)
        sqlCmdObj.Parameters.Add(param)
        Dim sqlCmd As String = StringTable.GetString(-1302926986) & DataAccess2.Config.MrDatabase & StringTable.GetString(-1302981374)
        sqlCmdObj.CommandText = sqlCmd

        Dim dtrMr As SqlClient.SqlDataReader
        Dim respMr As New SubscriberSyncService.SubscriberRecord

        Try
            sqlConn.Open()
            dtrMr = sqlCmdObj.ExecuteReader()
            While dtrMr.Read
                respMr.email = Trim(dtrMr.Item(StringTable.GetString(-1302966561)).ToString())
                respMr.status = dtrMr.Item(StringTable.GetString(-1302926893)).ToString()
                respMr.first_name = Trim(dtrMr.Item(StringTable.GetString(-1302926898)).ToString())
                respMr.last_name = Trim(dtrMr.Item(StringTable.GetString(-1302926927)).ToString())
                respMr.subscriber_source = dtrMr.Item(StringTable.GetString(-1302957061)).ToString()
                respMr.row_ts = dtrMr.Item(StringTable.GetString(-1302926943))
                respMr.customer_id = dtrMr.Item(StringTable.GetString(-1302926948)).ToString()
                ' CDate on a NULL column throws. One missing timestamp therefore makes the whole
                ' fetch log CRITICAL and return Nothing.
                respMr.created_at = CDate(dtrMr.Item(StringTable.GetString(-1302926966))).ToString()
                respMr.updated_at = CDate(dtrMr.Item(StringTable.GetString(-1302927235))).ToString()
                respMr.source_updated_at = CDate(dtrMr.Item(StringTable.GetString(-1302927252))).ToString()
                respMr.source_pushed_at = CDate(dtrMr.Item(StringTable.GetString(-1302927276))).ToString()
            End While
            sqlConn.Close()

        Catch ex As Exception
            sqlConn.Close()
            logInfo.LogLevel = BelviLio.LogLevel.CRITICAL
            logInfo.LogDescription = ex.Message
            log.Log(logInfo)
            respMr = Nothing
        End Try

        Return respMr

    End Function

    ''' <summary>
    ''' Maps the incoming status to one of two stored values: one StringTable value becomes the
    ''' marker IsStatusActive reads as True, and any other input, including Nothing, becomes the
    ''' second value. The result is then written to CpDatabase.
    ''' </summary>
    Public Function UpdateSubscriberStatus(ByVal customerId As String, ByVal status As String) As Boolean
        Dim log As New Logger
        Dim logInfo As New Logger.LogEntry
        logInfo.LogSource = StringTable.GetString(-1302927299)

        If status = StringTable.GetString(-1302965345) Then
            status = StringTable.GetString(-1302981981)
        Else
            status = StringTable.GetString(-1302986592)
        End If

        Dim sqlConn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim sqlCmd As String
        Dim sqlCmdObj As New SqlClient.SqlCommand
        sqlCmdObj.Connection = sqlConn

        Dim param As New SqlClient.SqlParameter(StringTable.GetString(-1302985439), customerId)
        sqlCmdObj.Parameters.Add(param)
        Dim param1 As New SqlClient.SqlParameter(StringTable.GetString(-1302985592), status)
        sqlCmdObj.Parameters.Add(param1)

        'SL-1612 - just updates to data tables - do not update source updated or pushed
        sqlCmd = StringTable.GetString(-1302927332) & DataAccess2.Config.CpDatabase & StringTable.GetString(-1302927347)
        sqlCmdObj.CommandText = sqlCmd

        Try
            sqlConn.Open()
            ' The result is True only if the first returned value is above zero. A command that
            ' returns no rows yields Nothing, which converts to 0 and gives False even when it
            ' ran.
            Dim resp As Integer = sqlCmdObj.ExecuteScalar()
            sqlConn.Close()

            If resp > 0 Then
                UpdateSubscriberStatus = True
            Else
                UpdateSubscriberStatus = False
            End If

        Catch ex As Exception
            sqlConn.Close()
            logInfo.LogDateTime = Now
            logInfo.LogLevel = BelviLio.LogLevel.ERRORS
            logInfo.LogDescription = ex.Message
            log.Log(logInfo)
            UpdateSubscriberStatus = False
        End Try

    End Function

    ''' <summary>
    ''' Writes status and the three timestamp strings for one customer_id to the MR table. Names,
    ''' email and created_at are not bound, so they are never changed here. The result is True
    ''' whenever the command runs without throwing, whatever row count it touched.
    ''' </summary>
    Public Function UpdateSubscriber(ByVal subInfo As SubscriberSyncService.SubscriberRecord) As Boolean

        Dim log As New Logger
        Dim logInfo As New Logger.LogEntry
        logInfo.LogSource = StringTable.GetString(-1302927215)

        'don't test ts on mr since they could be exact for sync ones
        UpdateSubscriber = False

        Dim sqlConn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim sqlCmdObj As New SqlClient.SqlCommand
        sqlCmdObj.Connection = sqlConn
        Dim param As New SqlClient.SqlParameter(StringTable.GetString(-1302925442), subInfo.customer_id)
        sqlCmdObj.Parameters.Add(param)
        Dim param1 As New SqlClient.SqlParameter(StringTable.GetString(-1302925457), subInfo.status)
        sqlCmdObj.Parameters.Add(param1)
        Dim param2 As New SqlClient.SqlParameter(StringTable.GetString(-1302925475), subInfo.updated_at)
        sqlCmdObj.Parameters.Add(param2)
        Dim param3 As New SqlClient.SqlParameter(StringTable.GetString(-1302925489), subInfo.source_updated_at)
        sqlCmdObj.Parameters.Add(param3)
        Dim param4 As New SqlClient.SqlParameter(StringTable.GetString(-1302925514), subInfo.source_pushed_at)
        sqlCmdObj.Parameters.Add(param4)


        'SL-1612 - only update status - customer.Cardinfo contains too many errors to update row WebTS
        Try
            ' Shares its prefix with InsertSubscriber and CheckConnection; only the suffix
            ' differs.
            Dim sqlCmd As String = StringTable.GetString(-1302982533) & DataAccess2.Config.MrDatabase & StringTable.GetString(-1302925538)
            sqlCmdObj.CommandText = sqlCmd

            sqlConn.Open()
            sqlCmdObj.ExecuteScalar()
            sqlConn.Close()
            UpdateSubscriber = True

        Catch ex As Exception
            sqlConn.Close()
            UpdateSubscriber = False
            logInfo.LogDateTime = Now
            logInfo.LogLevel = BelviLio.LogLevel.ERRORS
            logInfo.LogDescription = ex.Message
            log.Log(logInfo)
        End Try

    End Function

    ''' <summary>
    ''' Walks every row of an MR query and asks CpDatabase, through IsStatusActive, for each
    ''' customer's status. Where the two differ, CpDatabase wins: the MR row is updated and the
    ''' record is posted to the API.
    ''' </summary>
    Public Function RefreshSubscriberStatuses() As Boolean

        Dim log As New Logger
        Dim logInfo As New Logger.LogEntry
        logInfo.LogSource = StringTable.GetString(-1302925734)

        RefreshSubscriberStatuses = False

        Dim sqlConn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim sqlCmdObj As New SqlClient.SqlCommand
        sqlCmdObj.Connection = sqlConn
        Try

            Dim sqlCmd As String = StringTable.GetString(-1302926986) & DataAccess2.Config.MrDatabase & StringTable.GetString(-1302925754)
            sqlCmdObj.CommandText = sqlCmd

            sqlConn.Open()
            ' The reader holds this connection open while the helpers called inside the loop open
            ' their own.
            Dim dtrMr As SqlClient.SqlDataReader = sqlCmdObj.ExecuteReader()

            While dtrMr.Read
                Dim respMr As New SubscriberSyncService.SubscriberRecord
                respMr.email = dtrMr.Item(StringTable.GetString(-1302966561)).ToString()
                respMr.first_name = dtrMr.Item(StringTable.GetString(-1302926898)).ToString()
                respMr.last_name = dtrMr.Item(StringTable.GetString(-1302926927)).ToString()
                respMr.status = dtrMr.Item(StringTable.GetString(-1302926893)).ToString()
                respMr.customer_id = dtrMr.Item(StringTable.GetString(-1302926948)).ToString()
                respMr.row_ts = dtrMr.Item(StringTable.GetString(-1302926943))
                respMr.subscriber_source = dtrMr.Item(StringTable.GetString(-1302957061)).ToString()
                respMr.created_at = CDate(dtrMr.Item(StringTable.GetString(-1302926966))).ToString()
                respMr.updated_at = CDate(dtrMr.Item(StringTable.GetString(-1302927235))).ToString()
                respMr.source_updated_at = CDate(dtrMr.Item(StringTable.GetString(-1302927252))).ToString()
                respMr.source_pushed_at = CDate(dtrMr.Item(StringTable.GetString(-1302927276))).ToString()

                'check cp for status
                Dim getCp As String = IsStatusActive(respMr.customer_id).ToString
                Dim cpStatus As String
                ' getCp holds Boolean.ToString output. The comparison turns IsStatusActive's
                ' result back into the status value that UpdateSubscriberStatus maps to the True
                ' marker, closing the round trip.
                If getCp = StringTable.GetString(-1302960720) Then
                    cpStatus = StringTable.GetString(-1302965345)
                Else
                    cpStatus = StringTable.GetString(-1302975834)
                End If
                ' IsStatusActive returns False on any lookup error, so a failed check maps to the
                ' second status and can trigger an update here.
                If respMr.status <> cpStatus Then
                    'get status from cp and compare to mr - if different update mr and mr status overrides

                    respMr.status = cpStatus

                    ' GetRowTimestamp returns 0 when its query fails, so row_ts may be 0 after a
                    ' logged error.
                    respMr.row_ts = GetRowTimestamp(respMr.customer_id)

                    ' These timestamps use local time from Now.ToString, while SyncSubscribers
                    ' stamps its pushed time in UTC.
                    respMr.updated_at = Now.ToString
                    respMr.source_updated_at = Now.ToString
                    respMr.source_pushed_at = Now.ToString

                    UpdateSubscriber(respMr)

                    'update mr
                    Dim sub2cp As New SubscriberData.Subscriber
                    sub2cp.email = respMr.email
                    sub2cp.first_name = respMr.first_name
                    sub2cp.last_name = respMr.last_name
                    sub2cp.status = respMr.status
                    sub2cp.subscriber_source = respMr.subscriber_source
                    ' PostObject's reply is not inspected, and the post runs even if
                    ' UpdateSubscriber just failed.
                    ApiClient2.PostObject(sub2cp)
                End If

            End While

            sqlConn.Close()
            ' True only when the whole loop finishes. The helpers catch their own errors, so only
            ' exceptions raised in this method, such as CDate on a NULL column, stop the loop and
            ' return False.
            RefreshSubscriberStatuses = True

        Catch ex As Exception
            sqlConn.Close()
            RefreshSubscriberStatuses = False
            logInfo.LogDateTime = Now
            logInfo.LogLevel = BelviLio.LogLevel.ERRORS
            logInfo.LogDescription = ex.Message
            log.Log(logInfo)
        End Try

    End Function

    ''' <summary>
    ''' Reads one value from CpDatabase for the customer, with the id escaped into the text. An
    ''' exception yields 0, since Nothing assigned to a Long is 0. A missing row also converts to 0.
    ''' </summary>
    Public Function GetRowTimestamp(ByVal customerId As String) As Long

        Dim sqlConn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim sqlCmdObj As New SqlClient.SqlCommand
        sqlCmdObj.Connection = sqlConn
        'SL-1612
        'SL-100236
        sqlCmdObj.CommandText = StringTable.GetString(-1302925792) & DataAccess2.Config.CpDatabase & StringTable.GetString(-1302925590) & EscapeSql(customerId) & StringTable.GetString(-1302925628)

        Dim log As New Logger
        Dim logInfo As New Logger.LogEntry
        logInfo.LogDateTime = Now
        logInfo.LogSource = StringTable.GetString(-1302925636)

        Try
            sqlConn.Open()
            GetRowTimestamp = sqlCmdObj.ExecuteScalar()
            sqlConn.Close()
        Catch ex As Exception
            sqlConn.Close()
            logInfo.LogLevel = BelviLio.LogLevel.CRITICAL
            logInfo.LogDescription = ex.Message
            log.Log(logInfo)
            GetRowTimestamp = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the scalar of an MR query that shares its suffix with RefreshSubscriberStatuses, so
    ''' both work over the same set of rows. On error the initial 0 is returned.
    ''' </summary>
    Public Function GetSubscriberCount() As Integer

        Dim log As New Logger
        Dim logInfo As New Logger.LogEntry
        logInfo.LogSource = StringTable.GetString(-1302925667)

        Dim sqlConn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim sqlCmdObj As New SqlClient.SqlCommand
        sqlCmdObj.Connection = sqlConn
        GetSubscriberCount = 0

        Try

            Dim sqlCmd As String = StringTable.GetString(-1302925690) & DataAccess2.Config.MrDatabase & StringTable.GetString(-1302925754)
            sqlCmdObj.CommandText = sqlCmd

            sqlConn.Open()
            GetSubscriberCount = sqlCmdObj.ExecuteScalar()
            sqlConn.Close()

        Catch ex As Exception
            sqlConn.Close()
            logInfo.LogDateTime = Now
            logInfo.LogLevel = BelviLio.LogLevel.ERRORS
            logInfo.LogDescription = ex.Message
            log.Log(logInfo)
        End Try

    End Function

    ''' <summary>
    ''' Doubles every single quote so the value stays inside its quoted literal. For example, it's
    ''' becomes it''s.
    ''' </summary>
    Private Shared Function EscapeSql(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Carries one subscriber between the API and the MR table. All timestamps are kept as strings,
    ''' formatted by CDate(...).ToString wherever this class reads them, and row_ts is the numeric
    ''' version read from CpDatabase.
    ''' </summary>
    Public NotInheritable Class SubscriberRecord

        Public Property customer_id As String

        Public Property email As String

        Public Property status As String

        Public Property subscriber_source As String

        Public Property first_name As String

        Public Property last_name As String

        Public Property created_at As String

        Public Property updated_at As String

        Public Property source_updated_at As String

        Public Property source_pushed_at As String

        Public Property row_ts As Long

    End Class

    Public NotInheritable Class SubscriberListPage
        Private pageId As String
        Private pageType As String
        Private count As Integer
        Private position As Integer
        Private limit As Integer
        Private result As SubscriberSyncService.SubscriberRecord()
    End Class

    ''' <summary>
    ''' Shape of an API reply. SyncSubscribers checks status, SyncAllPages derives the page count
    ''' from total, and SyncPage iterates subscribers.
    ''' </summary>
    Public NotInheritable Class SubscriberPage
        Public Property status As String
        Public Property message As String
        Public Property total As Integer
        Public Property Page As Integer
        Public Property per_page As Integer
        Public Property subscribers As SubscriberSyncService.SubscriberRecord()
    End Class

End Class
