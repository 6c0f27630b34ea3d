' Keeps a subscriber table in step with a customer table and a remote subscription service reached
' through ApiClient. SyncSubscribers pushes flagged customers out to the service, records each
' accepted one with InsertSubscriber, and sets their sent flag. ProcessAllPages pulls the
' service's subscriber list page by page; ProcessPage then creates missing customers or updates
' subscriber rows that are older than the service's copy. ReconcileStatuses goes the other way,
' rewriting subscriber status from the customer table and posting each change back. The class
' holds no fields, so every helper opens and closes its own SqlConnection, and each one logs its
' own errors through ActivityLogger rather than throwing.
Imports System.Data.SqlClient

Public NotInheritable Class SubscriberSyncService
    ''' <summary>
    ''' Returns True whenever the query runs without an exception; the scalar it returns is
    ''' discarded, so only reachability of the subscriber table is tested.
    ''' </summary>
    Public Function TestConnection() As Boolean
        Dim li As ActivityLogger.LogEntry
        Dim Cn As SqlConnection
        Dim Cmd As SqlCommand
        Dim success As Boolean
        ' The text before and after the configured subscriber table name comes from StringLookup;
        ' only the table name is visible here.
        Dim SQLs As String = StringLookup.xm(1624753538) + DatabaseHelper.Config.SubscriberTable + StringLookup.xm(1624753278)
        Cn = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Cmd = New SqlCommand
        Cmd.Connection = Cn
        Try
            Cn.Open()
            Cmd.CommandText = SQLs
            Cmd.ExecuteScalar()
            Cn.Close()
            success = True
        Catch ex As Exception
            Cn.Close()
            success = False
            Dim log As New ActivityLogger
            li = New ActivityLogger.LogEntry
            li.Log_Timestamp = Now
            li.Log_Level = LogLevel.CRITICAL
            li.Log_CallingProcedure = StringLookup.xm(1624753143)
            li.Log_Message = ex.Message
            log.WriteEntry(li)
        End Try
        Return success
    End Function
    ''' <summary>
    ''' Pushes each flagged customer to the remote service. It reads customers through one open
    ''' reader, and for each email it loads a SubscriberInfo, posts it, stores the service's answer
    ''' in the subscriber table, and sets the customer's sent flag. Because everything sits in one
    ''' Try, an exception from any step, including MarkCustomerSent, ends the loop and the remaining
    ''' rows wait for the next run.
    ''' </summary>
    Public Sub SyncSubscribers()
        Dim Cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim Cmd As New SqlCommand()
        Dim MailChimp As SubscriberData.SubscriberInfo
        Dim EmailToSend As SubscriberData.OrderRequest
        Dim Response As SubscriberPage
        Cmd.Connection = Cn
        ' Selects only customers whose column named by Config.SubscriberTable is 'T' and whose
        ' [mailchimp] flag is still 'F', so a customer that MarkCustomerSent has already handled
        ' is not picked up again.
        Cmd.CommandText = "SELECT [changed],[mailchimp],[email] FROM [dbo].[" + DatabaseHelper.Config.CustomerTable + "] where [" + DatabaseHelper.Config.SubscriberTable + "] = 'T' and [mailchimp] = 'F'"

        Dim log As New ActivityLogger
        Dim li As New ActivityLogger.LogEntry

        ' A single LogEntry is reused for every message in the loop, so each entry carries this
        ' start time rather than the time of its own event.
        li.Log_Timestamp = Now
        li.Log_CallingProcedure = "Customer.addCustomerProfile"

        Try
            Cn.Open()
            Dim sdr As SqlDataReader = Cmd.ExecuteReader()
            Do While (sdr.Read() = True)
                Dim email As String = sdr("email").ToString

                MailChimp = New SubscriberData.SubscriberInfo
                ' GetSubscriberInfo returns Nothing only when its query fails; an email with no
                ' matching row yields an empty object, which still goes on to the IsValidCode
                ' check.
                MailChimp = GetSubscriberInfo(email)
                If MailChimp Is Nothing Then Continue Do

                EmailToSend = New SubscriberData.OrderRequest
                EmailToSend.email = MailChimp.Email
                EmailToSend.first_name = MailChimp.FirstName
                EmailToSend.last_name = MailChimp.LastName
                EmailToSend.status = MailChimp.Status
                EmailToSend.subscriber_source = MailChimp.SubscriberSource

                Dim MCSubRespones As New Subscriber
                ' Rows whose email fails DatabaseHelper.IsValidCode are skipped silently: nothing
                ' is posted, nothing is logged, and the sent flag stays 'F'.
                If DatabaseHelper.IsValidCode(MailChimp.Email) = True Then
                    Response = ApiClient.PostOrder(EmailToSend)
                    ' Only the literal status "subscribed" counts as success; any other status
                    ' logs a CRITICAL failure and leaves the customer unflagged, so it is retried
                    ' on the next run.
                    If Response.status = "subscribed" Then
                        li.Log_Level = LogLevel.INFORMATIONAL
                        li.Log_Message = "Successfully Subscribed " + MailChimp.Email + " to MailChimp"
                        log.WriteEntry(li)
                        ' Insert into Temp
                        MCSubRespones.email = MailChimp.Email
                        MCSubRespones.customer_id = MailChimp.CustomerId
                        MCSubRespones.first_name = MailChimp.FirstName
                        MCSubRespones.last_name = MailChimp.LastName
                        MCSubRespones.status = MailChimp.Status
                        MCSubRespones.subscriber_source = MailChimp.SubscriberSource
                        MCSubRespones.row_ts = MailChimp.RowTimestamp
                        ' The timestamps come from the first element of the response's subscribers
                        ' array, so a "subscribed" response is expected to carry at least one
                        ' entry. CDate(...).ToString stores them as strings in the current
                        ' culture's format.
                        MCSubRespones.created_at = Response.subscribers(0).created_at
                        MCSubRespones.created_at = CDate(Response.subscribers(0).created_at).ToString
                        MCSubRespones.updated_at = CDate(Response.subscribers(0).updated_at).ToString
                        MCSubRespones.source_updated_at = CDate(Response.subscribers(0).source_updated_at).ToString
                        ' The push time is recorded as the current UTC time, turned into a string.
                        MCSubRespones.source_pushed_at = Now.ToUniversalTime.ToString
                        Dim okay As Boolean = InsertSubscriber(MCSubRespones)
                        ' Sets the sent flag whatever InsertSubscriber returned, so a failed
                        ' insert is not retried by this loop.
                        MarkCustomerSent(email)

                    Else
                        li.Log_Level = LogLevel.CRITICAL
                        li.Log_Message = "Failed Subscribing " + MailChimp.Email + " to MailChimp"
                        log.WriteEntry(li)
                    End If
                End If
            Loop
            Cn.Close()
        Catch ex As Exception
            Cn.Close()
            li.Log_Level = LogLevel.CRITICAL
            li.Log_Message = ex.Message
            log.WriteEntry(li)
        End Try
    End Sub
    ''' <summary>
    ''' Sets [mailchimp] = 'T' for every customer row with this email, which takes them out of
    ''' SyncSubscribers' selection. It does not catch errors: Finally only closes the connection,
    ''' and any exception goes up to the caller.
    ''' </summary>
    Private Sub MarkCustomerSent(ByVal email As String)
        Dim Cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim Cmd As New SqlCommand
        Cmd.Connection = Cn
        ' A Nothing email is bound as an empty string, so the update matches rows with an empty
        ' email and does not fail on a null parameter.
        Cmd.Parameters.Add(New SqlParameter("@email", If(email, String.Empty)))
        Cmd.CommandText = "UPDATE [dbo].[" + DatabaseHelper.Config.CustomerTable + "] Set [mailchimp] = 'T' where [email] = @email"
        Try
            Cn.Open()
            Cmd.ExecuteNonQuery()
        Finally
            Cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Fetches page 1 with a page size of 25, processes it, and then uses the reported total to
    ''' fetch and process each later page in turn. Every page goes through ProcessPage straight
    ''' away, so nothing is gathered across pages.
    ''' </summary>
    Public Sub ProcessAllPages()
        Dim Sub_RespT As New SubscriberPage
        Dim page As Integer = 1
        Dim page_size As Integer = 25
        Sub_RespT = ApiClient.GetStatus(page, page_size)

        ' Insert into Temp
        ProcessPage(Sub_RespT)

        ' The "/" operator divides as Double. For example, a total of 60 gives 2.4, Ceiling makes
        ' Tp 3, and pages 2 and 3 are fetched. A total of 25 gives exactly 1, and a total of 0
        ' gives 0, so neither fetches a second page.
        Dim rat As Double = Sub_RespT.total / page_size
        Dim Tp As Integer = 0

        If rat > 1 Then
            Tp = System.Math.Ceiling(rat)
        Else
            Tp = 0
        End If
        If rat > 1 Then
            ' The loop starts at 2 because page 1 was already processed above; the inner i > 1
            ' test is therefore always true inside this loop.
            For i As Integer = 2 To Tp
                ' Get another page
                If i > 1 Then
                    Sub_RespT = ApiClient.GetStatus(i, page_size)
                End If
                ' Insert into Temp
                ProcessPage(Sub_RespT)
            Next
        End If


    End Sub

    ''' <summary>
    ''' Goes through one page of remote subscribers and does nothing unless both config switches are
    ''' on. An email absent from the subscriber table creates a customer and a subscriber row, but
    ''' only when the email is also absent from the customer table. An email already present updates
    ''' the customer's status and the subscriber row when the remote change is newer.
    ''' </summary>
    Private Sub ProcessPage(ByVal pageData As SubscriberPage)
        For i As Integer = 0 To pageData.subscribers.Count - 1
            Dim sub_record As New Subscriber
            sub_record = pageData.subscribers(i)

            ' "And" is not short-circuiting in VB, but both operands are plain config reads, so
            ' both being evaluated has no side effect.
            If (DatabaseHelper.Config.SubscriberSyncEnabled = True) And (DatabaseHelper.Config.CustomerCreateEnabled = True) Then
                ' Emails missing from the subscriber table reach the create branch. Emails already
                ' in it reach the update branch.
                If IsEmailInSubscribers(sub_record.email) = False Then
                    ' IsEmailInCustomers returns False on a query error as well as on a true miss.
                    ' A lookup failure here therefore leads into customer creation.
                    If IsEmailInCustomers(sub_record.email) = False Then
                        ' GetNextCustomerNumber acts only as a gate. The number actually stored is
                        ' the one that ReserveCustomerNumber returns.
                        Dim cust_no As String = OrderDataAccess2.GetNextCustomerNumber()
                        If cust_no <> Nothing Then
                            Dim tmp_cust As String = OrderDataAccess2.ReserveCustomerNumber()
                            Dim Customer As New CustomerRepository
                            ' Starts from the record that CustomerRepository.GetCustomer returns
                            ' and fills only the number, the name fields and the first email
                            ' address before saving.
                            Dim CRecord As CustomerRepository.CustomerRecord = Customer.GetCustomer()
                            CRecord.CUST_NO = tmp_cust
                            CRecord.NAM = sub_record.first_name + " " + sub_record.last_name
                            CRecord.NAM_UPR = CRecord.NAM.ToUpper
                            CRecord.FST_NAM = sub_record.first_name
                            ' The upper-case copies guard against a Nothing name with If(...,
                            ' String.Empty). NAM is built by concatenation, so a missing name part
                            ' simply becomes empty around the space.
                            CRecord.FST_NAM_UPR = If(sub_record.first_name, String.Empty).ToUpper
                            CRecord.LST_NAM = sub_record.last_name
                            CRecord.LST_NAM_UPR = If(sub_record.last_name, String.Empty).ToUpper()
                            CRecord.EMAIL_ADRS_1 = sub_record.email
                            OrderDataAccess2.SaveCustomer(CRecord)
                            ' When the remote record has no customer id, it is looked up by email
                            ' after the save, so the new customer row must be written before this
                            ' call.
                            If sub_record.customer_id = Nothing Then
                                sub_record.customer_id = DatabaseHelper.FetchStringByKey(sub_record.email)
                            End If
                            ' The row timestamp is only read when an id was found; otherwise
                            ' row_ts keeps whatever the page supplied.
                            If Len(sub_record.customer_id) > 0 Then
                                sub_record.row_ts = CustomerSync.GetCustomerTimestamp(sub_record.customer_id)
                            End If
                            ' A missing push time falls back to the remote update time, so the
                            ' insert gets a value for source_pushed_at.
                            If sub_record.source_pushed_at = Nothing Then sub_record.source_pushed_at = sub_record.source_updated_at
                            Dim success As Boolean = InsertSubscriber(sub_record)
                        End If
                    End If
                Else
                        ' Existing subscriber: the stored row from GetSubscriber is the one
                        ' compared against the incoming record.
                        Dim Cust_Old As New SubscriberData.SubscriberInfo
                        Cust_Old = GetSubscriberInfo(sub_record.email)
                        Dim Cust_New As New Subscriber
                        Cust_New = GetSubscriber(sub_record.email)
                        ' Update customer record

                        If sub_record.subscriber_source <> "importer" Then
                            ' Both sides are strings parsed with CDate. For example, an incoming 2
                            ' PM against a stored 1 PM on the same day updates the row, while
                            ' equal or older values leave it alone. Records whose source is
                            ' "importer" never reach this comparison.
                            If CDate(sub_record.source_updated_at) > CDate(Cust_New.source_updated_at) Then
                                ' UpdateStatus writes the customer table, mapping "subscribed" to
                                ' "Active" and any other status to "Agent", and then
                                ' UpdateSubscriber rewrites the subscriber row keyed by
                                ' customer_id.
                                Dim success As Boolean = UpdateStatus(sub_record.customer_id, sub_record.status)
                                UpdateSubscriber(sub_record)


                            End If
                        End If
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Counts subscriber rows with this email and returns True for one or more. A query error is
    ''' logged and reported as False, which callers cannot tell apart from "not found".
    ''' </summary>
    Public Function IsEmailInSubscribers(ByVal email As String) As Boolean
        Dim LogTable As New ActivityLogger
        Dim log As New ActivityLogger.LogEntry
        log.Log_CallingProcedure = "mcsub.BQ_Create_Temp"

        ' Uses the alternate connection string, as GetSubscriber does, while the insert and update
        ' methods use the main one; both must reach the same subscriber table for ProcessPage's
        ' branch choice to match what it writes.
        Dim Cn As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim Cmd As New SqlCommand
        Cmd.Connection = Cn

        Dim EmailParam As New SqlParameter("@email", email)
        Cmd.Parameters.Add(EmailParam)

        Cmd.CommandText = "SELECT count(*) FROM [dbo].[" + DatabaseHelper.Config.SubscriberTable + "] where [email] = @email"
        Try
            Cn.Open()
            Dim cnt As Integer = CType(Cmd.ExecuteScalar, Integer)
            Cn.Close()
            If cnt > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Cn.Close()
            log.Log_Timestamp = Now
            log.Log_Level = LogLevel.ERRORS
            log.Log_Message = ex.Message
            LogTable.WriteEntry(log)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks the customer table, but matches the email against the [email_bak] column rather than
    ''' [email]. A count above zero returns True; errors return False.
    ''' </summary>
    Public Function IsEmailInCustomers(ByVal email As String) As Boolean
        Dim LogTable As New ActivityLogger
        Dim log As New ActivityLogger.LogEntry
        log.Log_CallingProcedure = "mcsub.BQ_Create_Temp"

        Dim Cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim Cmd As New SqlCommand
        Cmd.Connection = Cn

        Dim EmailParam As New SqlParameter("@email", email)
        Cmd.Parameters.Add(EmailParam)

        Cmd.CommandText = "SELECT count(*) FROM [dbo].[" + DatabaseHelper.Config.CustomerTable + "] where [email_bak] = @email"
        Try
            Cn.Open()
            Dim cnt As Integer = CType(Cmd.ExecuteScalar, Integer)
            Cn.Close()
            If cnt > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Cn.Close()
            log.Log_Timestamp = Now
            log.Log_Level = LogLevel.ERRORS
            log.Log_Message = ex.Message
            LogTable.WriteEntry(log)
            Return False
        End Try
    End Function
    Public Function IsEmailActive(ByVal email As String) As Boolean
        Dim LogTable As New ActivityLogger
        Dim log As New ActivityLogger.LogEntry
        log.Log_CallingProcedure = "mcsub.BQ_Create_Temp"

        Dim Cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim Cmd As New SqlCommand
        Cmd.Connection = Cn

        Dim ID As New SqlParameter("@id", email)
        Cmd.Parameters.Add(ID)

        Cmd.CommandText = "SELECT [status] FROM [dbo].[" + DatabaseHelper.Config.CustomerTable + "] where [id] = @id"
        Try
            Cn.Open()
            ' ExecuteScalar gives Nothing when no row matches, and calling ToString on it throws.
            ' The Catch below then turns a missing customer into False.
            Dim status As String = Cmd.ExecuteScalar.ToString
            Cn.Close()
            If status = "Active" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Cn.Close()
            log.Log_Timestamp = Now
            log.Log_Level = LogLevel.ERRORS
            log.Log_Message = ex.Message
            LogTable.WriteEntry(log)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Inserts one subscriber row from the given record and returns True on success, or False after
    ''' logging the error.
    ''' </summary>
    Public Function InsertSubscriber(ByVal subscriberRecord As Subscriber) As Boolean
        Dim LogTable As New ActivityLogger
        Dim log As New ActivityLogger.LogEntry
        log.Log_CallingProcedure = "mcsub.BQ_Create_Temp"
        Dim success As Boolean = False
        Dim Cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim Cmd As New SqlCommand
        Cmd.Connection = Cn
        Dim SQLs As String
        Try
            SQLs = "INSERT INTO [dbo].[" + DatabaseHelper.Config.SubscriberTable + "] ([email], [first_name], [last_name], [status], [customer_id], [row_ts], [subscriber_source], [created_at], [updated_at], [source_updated_at], [source_pushed_at]) VALUES (@email, @first_name, @last_name, @status, @customer_id, @row_ts, @subscriber_source, @created_at, @updated_at, @source_updated_at, @source_pushed_at)"
            ' Text fields that are Nothing are bound as empty strings, so those columns never get
            ' a null parameter.
            Cmd.Parameters.Add(New SqlParameter("@email", If(subscriberRecord.email, String.Empty)))
            Cmd.Parameters.Add(New SqlParameter("@first_name", If(subscriberRecord.first_name, String.Empty)))
            Cmd.Parameters.Add(New SqlParameter("@last_name", If(subscriberRecord.last_name, String.Empty)))
            Cmd.Parameters.Add(New SqlParameter("@status", If(subscriberRecord.status, String.Empty)))
            Cmd.Parameters.Add(New SqlParameter("@customer_id", If(subscriberRecord.customer_id, String.Empty)))
            Cmd.Parameters.Add(New SqlParameter("@row_ts", subscriberRecord.row_ts.ToString))
            Cmd.Parameters.Add(New SqlParameter("@subscriber_source", If(subscriberRecord.subscriber_source, String.Empty)))
            ' The four timestamp strings are not guarded: a Nothing value throws on ToString, and
            ' the Catch turns that into a logged False with no row written.
            Cmd.Parameters.Add(New SqlParameter("@created_at", subscriberRecord.created_at.ToString))
            Cmd.Parameters.Add(New SqlParameter("@updated_at", subscriberRecord.updated_at.ToString))
            Cmd.Parameters.Add(New SqlParameter("@source_updated_at", subscriberRecord.source_updated_at.ToString))
            Cmd.Parameters.Add(New SqlParameter("@source_pushed_at", subscriberRecord.source_pushed_at.ToString))
            Cmd.CommandText = SQLs
            Cn.Open()
            Cmd.ExecuteScalar()
            Cn.Close()
            success = True
        Catch ex As Exception
            Cn.Close()
            success = False
            log.Log_Timestamp = Now
            log.Log_Level = LogLevel.ERRORS
            log.Log_Message = ex.Message
            LogTable.WriteEntry(log)
        End Try
        Return success
    End Function
    ''' <summary>
    ''' Builds a SubscriberInfo from the customer table by email. No match returns an empty object,
    ''' and a query error returns Nothing.
    ''' </summary>
    Public Function GetSubscriberInfo(ByVal email As String) As SubscriberData.SubscriberInfo
        Dim MC_Records As SqlDataReader
        Dim MailChimp As SubscriberData.SubscriberInfo
        Dim LogTable As New ActivityLogger
        Dim log As New ActivityLogger.LogEntry
        log.Log_Timestamp = Now

        Dim Cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim Cmd As New SqlCommand()
        Cmd.Connection = Cn
        Dim EmailParam As New SqlParameter("@email", If(email, String.Empty))
        Cmd.Parameters.Add(EmailParam)
        Cmd.CommandText = "SELECT * FROM [dbo].[" + DatabaseHelper.Config.CustomerTable + "] where [email] = @email"

        MailChimp = New SubscriberData.SubscriberInfo
        log.Log_CallingProcedure = "mcsub.BQ_Get_MailChimp"
        Try
            Cn.Open()
            MC_Records = Cmd.ExecuteReader
            ' Each matching row overwrites the fields, so when several customers share an email,
            ' the last row read wins.
            Do While MC_Records.Read = True
                MailChimp.Email = Trim(MC_Records("email").ToString)
                MailChimp.Status = MC_Records("status").ToString
                MailChimp.FirstName = Trim(MC_Records("first_name").ToString)
                MailChimp.LastName = Trim(MC_Records("last_name").ToString)
                ' The source is always set to "importer", whatever the row holds; ProcessPage
                ' skips updates for remote records carrying this source.
                MailChimp.SubscriberSource = "importer"
                ' CType to Long throws if row_ts is DBNull, which sends the method to the Catch
                ' and returns Nothing.
                MailChimp.RowTimestamp = CType(MC_Records("row_ts"), Long)
                MailChimp.CustomerId = MC_Records("customer_id").ToString
            Loop
            Cn.Close()
        Catch excp As Exception
            Cn.Close()
            log.Log_Level = LogLevel.CRITICAL
            log.Log_Message = excp.Message
            LogTable.WriteEntry(log)
            MailChimp = Nothing
        End Try
        Return MailChimp
    End Function
    ''' <summary>
    ''' Reads the stored subscriber row for an email through the alternate connection. No match
    ''' returns a Subscriber whose fields are all unset, and an error returns Nothing; the last
    ''' matching row wins.
    ''' </summary>
    Public Function GetSubscriber(ByVal email As String) As Subscriber
        Dim MC_Records As SqlDataReader
        Dim MailChimp As Subscriber
        Dim LogTable As New ActivityLogger
        Dim log As New ActivityLogger.LogEntry
        Dim Cn As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim Cmd As New SqlCommand
        Cmd.Connection = Cn
        Dim ID As New SqlParameter("@email", email)
        Cmd.Parameters.Add(ID)
        Cmd.CommandText = "SELECT * FROM [dbo].[" + DatabaseHelper.Config.SubscriberTable + "] where [email] = @email"

        MailChimp = New Subscriber
        log.Log_CallingProcedure = "mcsub.BQ_Get_MailChimp_Supra"
        Try
            Cn.Open()
            MC_Records = Cmd.ExecuteReader
            Do While MC_Records.Read = True
                MailChimp.email = Trim(MC_Records("email").ToString)
                MailChimp.status = MC_Records("status").ToString
                MailChimp.first_name = Trim(MC_Records("first_name").ToString)
                MailChimp.last_name = Trim(MC_Records("last_name").ToString)
                MailChimp.subscriber_source = MC_Records("subscriber_source").ToString
                MailChimp.row_ts = CType(MC_Records("row_ts"), Long)
                MailChimp.customer_id = MC_Records("customer_id").ToString
                ' The dates are turned into strings with CDate(...).ToString in the current
                ' culture's format, and ProcessPage parses them back with CDate before comparing.
                MailChimp.created_at = CDate(MC_Records("created_at")).ToString
                MailChimp.updated_at = CDate(MC_Records("updated_at")).ToString
                MailChimp.source_updated_at = CDate(MC_Records("source_updated_at")).ToString
                MailChimp.source_pushed_at = CDate(MC_Records("source_pushed_at")).ToString
            Loop
            Cn.Close()
        Catch excp As Exception
            Cn.Close()
            log.Log_Level = LogLevel.CRITICAL
            log.Log_Message = excp.Message
            LogTable.WriteEntry(log)
            MailChimp = Nothing
        End Try
        Return MailChimp
    End Function
    ''' <summary>
    ''' Sets the customer's [status] by id and returns True only when at least one row changed; a
    ''' missing id or an error gives False.
    ''' </summary>
    Public Function UpdateStatus(ByVal cust_id As String,
                     ByVal status As String) As Boolean
        Dim log As New ActivityLogger
        Dim li As New ActivityLogger.LogEntry

        li.Log_CallingProcedure = "mcsub.BQ_Set_MailChimp_Active"

        ' Any value other than "subscribed", including Nothing or "unsubscribed", is stored as
        ' "Agent". IsEmailActive only treats "Active" as subscribed.
        If status = "subscribed" Then status = "Active" Else status = "Agent"

        Dim Cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim Cmd As New SqlCommand
        Cmd.Connection = Cn

        Dim ID As New SqlParameter("@id", cust_id)
        Cmd.Parameters.Add(ID)
        Dim recieved As New SqlParameter("@recieved", status)
        Cmd.Parameters.Add(recieved)

        Cmd.CommandText = "UPDATE [dbo].[" + DatabaseHelper.Config.CustomerTable + "] Set [status] = @recieved  where [id] = @id"
        Try
            Cn.Open()
            Dim cnt As Integer = Cmd.ExecuteNonQuery

            Cn.Close()
            If cnt > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Cn.Close()
            li.Log_Timestamp = Now
            li.Log_Level = LogLevel.ERRORS
            li.Log_Message = ex.Message
            log.WriteEntry(li)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Rewrites status and the three time columns for every subscriber row with the record's
    ''' customer_id. It returns True whenever the statement runs, even when no row matched.
    ''' </summary>
    Public Function UpdateSubscriber(ByVal subscriberRecord As Subscriber) As Boolean
        Dim Cmd As SqlCommand
        Dim log As New ActivityLogger
        Dim li As New ActivityLogger.LogEntry

        li.Log_CallingProcedure = StringLookup.xm(1624767633)

        Dim success As Boolean = False
        Dim Cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Cmd = New SqlCommand
        Cmd.Connection = Cn
        Dim CustomerID As New SqlParameter("@CustomerID", subscriberRecord.customer_id)
        Cmd.Parameters.Add(CustomerID)
        Dim CustomerStatus As New SqlParameter("@CustomerStatus", subscriberRecord.status)
        Cmd.Parameters.Add(CustomerStatus)
        Dim updated_at As New SqlParameter("@updated_at", subscriberRecord.updated_at)
        Cmd.Parameters.Add(updated_at)
        Dim source_updated_at As New SqlParameter("@source_updated_at", subscriberRecord.source_updated_at)
        Cmd.Parameters.Add(source_updated_at)
        Dim source_pushed_at As New SqlParameter("@source_pushed_at", subscriberRecord.source_pushed_at)
        Cmd.Parameters.Add(source_pushed_at)
        Try
            Dim SQLs As String
            ' Names, email, row_ts and created_at are not in the SET list, so this method leaves
            ' them as they were.
            SQLs = "UPDATE [dbo].[" + DatabaseHelper.Config.SubscriberTable + "] Set [status] = @CustomerStatus, [updated_at] = @updated_at, [source_updated_at] = @source_updated_at, [source_pushed_at] = @source_pushed_at where [customer_id] = @CustomerID"
            Cmd.CommandText = SQLs
            Cn.Open()
            Cmd.ExecuteScalar()
            Cn.Close()
            success = True
        Catch ex As Exception
            Cn.Close()
            success = False
            li.Log_Timestamp = Now
            li.Log_Level = LogLevel.ERRORS
            li.Log_Message = ex.Message
            log.WriteEntry(li)
        End Try
        Return success
    End Function
    ''' <summary>
    ''' Makes each subscriber row's status agree with the customer table's Active flag. A row that
    ''' differs is updated locally and posted to the remote service. It returns True only if the
    ''' whole loop finishes; an error on any row stops the loop and returns False.
    ''' </summary>
    Public Function ReconcileStatuses() As Boolean
        Dim MC_Records As SqlDataReader
        Dim log As New ActivityLogger
        Dim li As New ActivityLogger.LogEntry
        li.Log_CallingProcedure = StringLookup.xm(1624767068)
        Dim success As Boolean = False
        Dim Cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim Cmd As New SqlCommand
        Cmd.Connection = Cn
        Dim SQLb As String
        Try
            ' Rows stored exactly as "Unsubscribed" are excluded. Lower-case "unsubscribed", which
            ' this method itself writes, still matches the filter, subject to the database
            ' collation.
            SQLb = "SELECT * FROM [dbo].[" + DatabaseHelper.Config.SubscriberTable + "] where [status] <> '" + "Unsubscribed" + "'"
            Cmd.CommandText = SQLb
            Cn.Open()
            MC_Records = Cmd.ExecuteReader
            Dim CustomerSub As Subscriber

            Do While MC_Records.Read = True
                CustomerSub = New Subscriber
                CustomerSub.email = MC_Records("email").ToString
                CustomerSub.first_name = MC_Records("first_name").ToString
                CustomerSub.last_name = MC_Records("last_name").ToString
                CustomerSub.status = MC_Records("status").ToString
                CustomerSub.customer_id = MC_Records("customer_id").ToString
                CustomerSub.row_ts = CType(MC_Records("row_ts"), Long)
                CustomerSub.subscriber_source = MC_Records("subscriber_source").ToString
                CustomerSub.created_at = CDate(MC_Records("created_at")).ToString
                CustomerSub.updated_at = CDate(MC_Records("updated_at")).ToString
                CustomerSub.source_updated_at = CDate(MC_Records("source_updated_at")).ToString
                CustomerSub.source_pushed_at = CDate(MC_Records("source_pushed_at")).ToString

                Dim CRM_status As String
                ' For example, a row stored as "subscribed" whose customer status is "Agent" gives
                ' "unsubscribed", which differs, so the row is rewritten and posted. A row already
                ' "subscribed" for an Active customer is left alone.
                CRM_status = If(IsEmailActive(CustomerSub.customer_id), "subscribed", "unsubscribed")
                If CustomerSub.status <> CRM_status Then
                    If CRM_status = "subscribed" Then
                        CustomerSub.status = "subscribed"
                    Else
                        CustomerSub.status = "unsubscribed"
                    End If
                    ' The refreshed row timestamp comes from the customer table by id.
                    ' GetRowTimestamp returns 0 when the lookup fails.
                    CustomerSub.row_ts = GetRowTimestamp(CustomerSub.customer_id)
                    ' All three time fields are set to the local time as a string.
                    ' SyncSubscribers, by contrast, stores the push time in UTC.
                    CustomerSub.updated_at = Now.ToString
                    CustomerSub.source_updated_at = Now.ToString
                    CustomerSub.source_pushed_at = Now.ToString
                    Dim Subres As Boolean = UpdateSubscriber(CustomerSub)
                    Dim CustomerOne As New SubscriberData.OrderRequest
                    CustomerOne.email = CustomerSub.email
                    CustomerOne.first_name = CustomerSub.first_name
                    CustomerOne.last_name = CustomerSub.last_name
                    CustomerOne.status = CustomerSub.status
                    CustomerOne.subscriber_source = CustomerSub.subscriber_source
                    ' The response is not inspected, so a rejected post is neither logged nor
                    ' retried. The local row has already been updated at this point.
                    Dim Response = ApiClient.PostOrder(CustomerOne)
                End If
            Loop


            Cn.Close()
            success = True
        Catch ex As Exception
            Cn.Close()
            success = False
            li.Log_Timestamp = Now
            li.Log_Level = LogLevel.ERRORS
            li.Log_Message = ex.Message
            log.WriteEntry(li)
        End Try
        Return success
    End Function
    ''' <summary>
    ''' Returns the customer row's [row_ts] by id. If no row exists, the Nothing scalar converts to
    ''' 0, and an error also returns 0, since Nothing for a Long is zero.
    ''' </summary>
    Public Function GetRowTimestamp(ByVal cust_no As String) As Long
        Dim Cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim Cmd As New SqlCommand
        Cmd.Connection = Cn
        Dim ID As New SqlParameter("@id", If(cust_no, String.Empty))
        Cmd.Parameters.Add(ID)
        ' Unlike the other queries, the table name here is not bracketed or prefixed with [dbo].
        Cmd.CommandText = "SELECT [row_ts] FROM " + DatabaseHelper.Config.CustomerTable + " WHERE [id] = @id"

        Dim log As New ActivityLogger
        Dim li As New ActivityLogger.LogEntry

        li.Log_Timestamp = Now
        li.Log_CallingProcedure = "inc.Item_UpdateQty"

        Try
            Cn.Open()
            GetRowTimestamp = CType(Cmd.ExecuteScalar, Long)
            Cn.Close()
        Catch ex As Exception
            Cn.Close()
            li.Log_Level = LogLevel.CRITICAL
            li.Log_Message = ex.Message
            log.WriteEntry(li)
            GetRowTimestamp = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Counts subscriber rows not marked 'Unsubscribed'. The result is preset to 0, so a failure
    ''' returns 0 after logging.
    ''' </summary>
    Public Function GetSubscriberCount() As Integer
        Dim log As New ActivityLogger
        Dim li As New ActivityLogger.LogEntry

        li.Log_CallingProcedure = StringLookup.xm(1624767133)
        Dim Cn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim Cmd As New SqlCommand
        Cmd.Connection = Cn

        GetSubscriberCount = 0

        Try
            ' The start of the statement, up to the table name, comes from StringLookup; the
            ' closing bracket and WHERE clause are supplied here.
            Dim SQLaa As String = StringLookup.xm(1624766840) + DatabaseHelper.Config.SubscriberTable + "] where [status] <> 'Unsubscribed'"
            Cmd.CommandText = SQLaa
            Cn.Open()
            GetSubscriberCount = CType(Cmd.ExecuteScalar(), Integer)
            Cn.Close()
        Catch ex As Exception
            Cn.Close()
            li.Log_Timestamp = Now
            li.Log_Level = LogLevel.ERRORS
            li.Log_Message = ex.Message
            log.WriteEntry(li)
        End Try
    End Function

    ''' <summary>
    ''' One subscriber as held locally and on the remote side. The four timestamps are strings that
    ''' callers parse with CDate, while row_ts is a Long copied from the customer table.
    ''' </summary>
    Public NotInheritable Class Subscriber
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

    ''' <summary>
    ''' Declares only private backing fields with no properties or methods, so nothing outside the
    ''' class can read or set them.
    ''' </summary>
    Public NotInheritable Class SubscriberPageDraft
        Private _status As String
        Private _message As String
        Private _total As Integer
        Private _page As Integer
        Private _perPage As Integer
        Private _subscribers As Subscriber()
    End Class

    ''' <summary>
    ''' One page of the remote subscriber list. ProcessAllPages reads total to work out how many
    ''' pages to fetch, ProcessPage walks subscribers, and SyncSubscribers reads status and the
    ''' first element of subscribers.
    ''' </summary>
    Public NotInheritable Class SubscriberPage
        Public Property status As String
        Public Property message As String
        Public Property total As Integer
        Public Property Page As Integer
        Public Property per_page As Integer
        Public Property subscribers As Subscriber()
    End Class
End Class
