' Reads a capped batch of enabled ERP customer rows of one category, builds a customer payload for
' each row and passes it to CustomerSync2.PostCustomer, then writes a marker back to the ERP table
' depending on the response. Start guards a run with a lock file at DataAccess2.ScriptFilePath,
' runs SyncCustomersLegacy before SyncCustomers, and removes the lock after a short pause. Both
' sync routines decide per row from three lookups: CustomerSync2.CountPendingEntries by email, and
' CountCustomerRecords and GetCustomerVersion by con_num, the latter two over the alternate
' connection string. Each database helper catches any exception, logs it, and returns a fallback
' value instead of rethrowing.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading

Module CustomerSync

    ''' <summary>
    ''' Main pass over the ERP rows: a row is posted when exactly one pending entry matches its
    ''' email, or when its sys_num_int_2 value differs from the Long_1 value that GetCustomerVersion
    ''' returns for it; if neither holds, the row is skipped without a log entry.
    ''' </summary>
    Public Sub SyncCustomers()
        'This is the main function of the integration
        Dim cntrsct As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim commsct As New SqlCommand
        Dim readersct As SqlDataReader
        commsct.Connection = cntrsct
        ' TOP caps how many rows one run handles, and rows past the cap wait for a later run. The
        ' table, the enabled value and the category column name are joined into the text from
        ' configuration, and only the category value goes in as a parameter.
        commsct.CommandText = "SELECT TOP " & DataAccess2.Config.syncRows() & " * " &
                " FROM " & DataAccess2.Config.erpTable() & "" &
                " WHERE is_enabled =" & DataAccess2.Config.erpEnabled & " AND " & DataAccess2.Config.erpCategory & " = @category"
        commsct.Parameters.AddWithValue("@category", DataAccess2.Config.customerCategory())
        Dim loggroup As New Logger()
        ' A single LogEntry is created here and then changed and logged again for every row and
        ' for any failure, so every entry written by this run carries the title "Start Sync
        ' Customers".
        Dim evt As New Logger.LogEntry()
        evt.setDate(Now())
        evt.setTitle("Start Sync Customers")
        Dim solCustomer As CustomerModels.Customer2
        Dim addr As CustomerModels.Address
        Dim att As CustomerModels.CustomerAttributes
        Dim id_ref As String
        Dim result As ApiResponse
        Dim api_id As Long
        Dim cust_email As String
        Dim api_stt As Integer
        Dim cust_count As Integer
        Dim errec As Long
        Try
            cntrsct.Open()
            readersct = commsct.ExecuteReader()
            Dim read = readersct
            ' The reader stays open on cntrsct for the whole loop, while each lookup and each
            ' write-back opens its own connection, so those calls never share this one.
            While read.Read()
                solCustomer = New CustomerModels.Customer2()
                addr = New CustomerModels.Address()
                att = New CustomerModels.CustomerAttributes()
                id_ref = readersct.Item("con_num").ToString
                ' CLng throws on a DBNull sys_num_int_2, and that exception ends the whole loop
                ' through the outer Catch, not just this row.
                api_id = CLng(readersct.Item("sys_num_int_2"))
                cust_email = readersct.Item("email").ToString
                api_stt = CustomerSync2.CountPendingEntries(cust_email)
                cust_count = CountCustomerRecords(id_ref)
                ' GetCustomerVersion returns 0 when no JN_CONCAT row matches or its lookup fails,
                ' so any row whose sys_num_int_2 is not 0 counts as changed. For example, api_id
                ' 42 with no linked row gives errec 0, and the row is posted.
                errec = GetCustomerVersion(id_ref)
                readersct.Item("categ_cod").ToString()
                ' Or evaluates both sides, and the lookups above have already run for every row
                ' whatever the outcome. A pending count of 0 with equal versions falls through
                ' both branches.
                If (api_stt = 1 Or api_id <> errec) Then
                    solCustomer.Id = id_ref
                    solCustomer.email = readersct.Item("email").ToString
                    solCustomer.first_name = readersct.Item("first_name").ToString
                    solCustomer.last_name = readersct.Item("last_name").ToString
                    addr.first_name = solCustomer.first_name
                    addr.last_name = solCustomer.last_name
                    addr.email = solCustomer.email
                    addr.country = readersct.Item("country_code").ToString
                    addr.state = readersct.Item("codicep_1").ToString
                    addr.City = readersct.Item("city").ToString
                    addr.postcode = readersct.Item("zip").ToString
                    addr.telephone = readersct.Item("tel_1").ToString
                    addr.company = String.Empty
                    ' New String(2) {} makes three slots (indexes 0 to 2), one for each of addr1,
                    ' addr2 and addr3.
                    addr.street = New String(2) {}
                    addr.street(0) = readersct.Item("addr1").ToString
                    addr.street(1) = readersct.Item("addr2").ToString
                    addr.street(2) = readersct.Item("addr3").ToString
                    addr.street = addr.street
                    ' The payload always carries exactly one address, built from the same row.
                    solCustomer.addresses = New CustomerModels.Address(0) {}
                    solCustomer.addresses(0) = addr

                    'ATTRIBUTES
                    If readersct.Item("type").ToString() = "R" Then
                        If readersct.Item("codfid").ToString() = "CR" Then
                            att.credit_limit = "99999.9999"
                        Else
                            att.credit_limit = readersct.Item("credit_line").ToString
                        End If
                    ElseIf readersct.Item("type").ToString() = "O" Then
                        att.credit_limit = "1"
                    End If

                    att.is_enabled = readersct.Item("is_enabled").ToString
                    att.balance = readersct.Item("balance").ToString
                    ' Val reads the leading numeric part of each string. For example, with
                    ' credit_limit "1" and balance "250.5" the result is 1 - 250.5 = -249.5, which
                    ' is stored back as text.
                    att.credit_avaliable = (Val(att.credit_limit) - Val(att.balance)).ToString()
                    att.prof_cod_1 = readersct.Item("prof_cod_1").ToString
                    att.prof_cod_2 = readersct.Item("prof_cod_2").ToString
                    att.prof_cod_3 = readersct.Item("prof_cod_3").ToString
                    att.prof_cod_4 = readersct.Item("prof_cod_4").ToString
                    att.prof_cod_5 = readersct.Item("prof_cod_5").ToString
                    att.Name = readersct.Item("rag_soc_1").ToString
                    att.terms_cod = readersct.Item("term_cod").ToString
                    att.SalesRep = readersct.Item("ref_cust").ToString
                    att.categ_cod = readersct.Item("categ_cod").ToString
                    ' The prof_dat and prof_no fields are set only when the column text is
                    ' non-empty, so empty or null columns keep whatever defaults
                    ' CustomerAttributes gives them.
                    If Len(readersct.Item("prof_dat_1").ToString()) > 0 Then
                        att.prof_dat_1 = readersct.Item("prof_dat_1").ToString()
                    End If
                    If Len(readersct.Item("prof_dat_2").ToString()) > 0 Then
                        att.prof_dat_2 = readersct.Item("prof_dat_2").ToString()
                    End If
                    If Len(readersct.Item("prof_dat_3").ToString()) > 0 Then
                        att.prof_dat_3 = readersct.Item("prof_dat_3").ToString()
                    End If
                    If Len(readersct.Item("prof_dat_4").ToString()) > 0 Then
                        att.prof_dat_4 = readersct.Item("prof_dat_4").ToString()
                    End If
                    If Len(readersct.Item("prof_dat_5").ToString()) > 0 Then
                        att.prof_dat_5 = readersct.Item("prof_dat_5").ToString()
                    End If
                    If Len(readersct.Item("prof_no_1").ToString()) > 0 Then
                        att.prof_no_1 = readersct.Item("prof_no_1").ToString()
                    End If
                    If Len(readersct.Item("prof_no_2").ToString()) > 0 Then
                        att.prof_no_2 = readersct.Item("prof_no_2").ToString()
                    End If
                    If Len(readersct.Item("prof_no_3").ToString()) > 0 Then
                        att.prof_no_3 = readersct.Item("prof_no_3").ToString()
                    End If
                    If Len(readersct.Item("prof_no_4").ToString()) > 0 Then
                        att.prof_no_4 = readersct.Item("prof_no_4").ToString()
                    End If
                    If Len(readersct.Item("prof_no_5").ToString()) > 0 Then
                        att.prof_no_5 = readersct.Item("prof_no_5").ToString()
                    End If
                    ' addr3 is sent twice: as the third street line and, when non-empty, as the
                    ' store attribute.
                    If Len(readersct.Item("addr3").ToString()) > 0 Then
                        att.store = readersct.Item("addr3").ToString()
                    End If
                    solCustomer.attributes = att
                    ' The account flag follows the createAccount setting for every row in this
                    ' run.
                    If DataAccess2.Config.createAccount() Then
                        solCustomer.account = True
                    Else
                        solCustomer.account = False
                    End If
                    ' One outbound call per qualifying row, made while the ERP reader is still
                    ' open. The response status and message are logged at EVENTS level whatever
                    ' the outcome.
                    result = CustomerSync2.PostCustomer(solCustomer)
                    evt.setDate(Now())
                    evt.setError(LogLevel.EVENTS)
                    evt.setMessage("Customer ID:" + solCustomer.Id + " - call status: " + result.status + " - code: " + result.message)
                    loggroup.Log(evt)
                    ' Write-back happens only when the status equals the configured success value.
                    ' Any other status leaves the row unchanged, so the row is evaluated again on
                    ' the next run.
                    If (result.status = DataAccess2.Config.callSuccess) Then
                        ' With no con_num row found over the alternate connection, sys_num_int_2
                        ' is set to the api_id read above.
                        If cust_count = 0 Then
                            UpdateCustomerVersion(id_ref, api_id)
                        Else
                            ' With a matching row, an enabled customer has sys_num_int_2 reset to
                            ' 0 through RemoveCustomer, and any other state gets the api_id
                            ' written through UpdateCustomerVersionLegacy.
                            If att.is_enabled = DataAccess2.Config.erpEnabled Then
                                RemoveCustomer(id_ref)
                            Else
                                UpdateCustomerVersionLegacy(id_ref, api_id)
                            End If
                        End If
                    End If
                ElseIf api_stt > 1 Then
                    ' More than one pending entry for the email is logged at ERRORS level, and
                    ' nothing is posted for that row.
                    evt.setDate(Now())
                    evt.setError(LogLevel.ERRORS)
                    evt.setMessage("Customer ID:" + id_ref + " EXISTS MULTIPLE TIMES: " + cust_email + "code: ")
                    loggroup.Log(evt)
                End If
            End While
            ' Closing the connection also closes the open reader.
            read = Nothing
            cntrsct.Close()
        Catch ex As Exception
            ' Any failure, including a missing column or a bad cast on one row, stops the
            ' remaining rows. The exception message is logged at CRITICAL level on the shared
            ' entry.
            cntrsct.Close()
            evt.setDate(Now())
            evt.setError(LogLevel.CRITICAL)
            evt.setMessage(ex.Message)
            loggroup.Log(evt)
        End Try

    End Sub
    ''' <summary>
    ''' Variant of SyncCustomers that runs first from Start. It skips rows whose con_num appears in
    ''' any JN_CONCAT of the table, and it posts only when exactly one pending entry matches the
    ''' email, without the version comparison.
    ''' </summary>
    Public Sub SyncCustomersLegacy()
        'This is the main function of the integration
        Dim cntrsct As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim commsct As New SqlCommand
        Dim readersct As SqlDataReader
        commsct.Connection = cntrsct
        ' The NOT IN subquery leaves out every customer already linked through JN_CONCAT, so those
        ' rows are left to SyncCustomers' version check.
        commsct.CommandText = "SELECT TOP " & DataAccess2.Config.syncRows() & " *" _
                & " FROM " & DataAccess2.Config.erpTable() & "" &
                " WHERE is_enabled =" & DataAccess2.Config.erpEnabled & " AND " & DataAccess2.Config.erpCategory & " = @category AND con_num NOT IN (SELECT JN_CONCAT FROM " & DataAccess2.Config.erpTable() & ")"
        commsct.Parameters.AddWithValue("@category", DataAccess2.Config.customerCategory())
        Dim loggroup As New Logger()
        Dim evt As New Logger.LogEntry()
        evt.setDate(Now())
        evt.setTitle("Start sync Prospected")
        Dim solCustomer As CustomerModels.Customer2
        Dim addr As CustomerModels.Address
        Dim att As CustomerModels.CustomerAttributes
        Dim id_ref As String
        Dim result As ApiResponse
        Dim api_id As Long
        Dim cust_email As String
        Dim api_stt As Integer
        Dim cust_count As Integer
        Try
            cntrsct.Open()
            readersct = commsct.ExecuteReader()
            Dim read = readersct
            While read.Read()
                solCustomer = New CustomerModels.Customer2()
                addr = New CustomerModels.Address()
                att = New CustomerModels.CustomerAttributes()
                id_ref = readersct.Item("con_num").ToString
                api_id = CLng(readersct.Item("sys_num_int_2"))
                cust_email = readersct.Item("email").ToString
                api_stt = CustomerSync2.CountPendingEntries(cust_email)
                readersct.Item("categ_cod").ToString()
                cust_count = CountCustomerRecords(id_ref)
                GetCustomerVersion(id_ref)
                ' Only the pending-entry count decides here, so an unchanged customer with one
                ' pending entry is posted on every run.
                If (api_stt = 1) Then
                    solCustomer.Id = id_ref
                    solCustomer.email = readersct.Item("email").ToString
                    solCustomer.first_name = readersct.Item("first_name").ToString
                    solCustomer.last_name = readersct.Item("last_name").ToString
                    addr.first_name = solCustomer.first_name
                    addr.last_name = solCustomer.last_name
                    addr.email = solCustomer.email
                    addr.country = readersct.Item("country_code").ToString
                    addr.state = readersct.Item("codicep_1").ToString
                    addr.City = readersct.Item("city").ToString
                    addr.postcode = readersct.Item("zip").ToString
                    addr.telephone = readersct.Item("tel_1").ToString
                    addr.company = String.Empty
                    addr.street = New String(2) {}
                    addr.street(0) = readersct.Item("addr1").ToString
                    addr.street(1) = readersct.Item("addr2").ToString
                    addr.street(2) = readersct.Item("addr3").ToString
                    addr.street = addr.street
                    solCustomer.addresses = New CustomerModels.Address(0) {}
                    solCustomer.addresses(0) = addr

                    'ATTRIBUTES
                    If readersct.Item("type").ToString() = "R" Then
                        If readersct.Item("codfid").ToString() = "CR" Then
                            att.credit_limit = "99999.9999"
                        Else
                            att.credit_limit = readersct.Item("credit_line").ToString
                        End If
                    ElseIf readersct.Item("type").ToString() = "O" Then
                        att.credit_limit = "1"
                    End If

                    att.is_enabled = readersct.Item("is_enabled").ToString
                    att.balance = readersct.Item("balance").ToString
                    att.credit_avaliable = (Val(att.credit_limit) - Val(att.balance)).ToString()
                    att.prof_cod_1 = readersct.Item("prof_cod_1").ToString
                    att.prof_cod_2 = readersct.Item("prof_cod_2").ToString
                    att.prof_cod_3 = readersct.Item("prof_cod_3").ToString
                    att.prof_cod_4 = readersct.Item("prof_cod_4").ToString
                    att.prof_cod_5 = readersct.Item("prof_cod_5").ToString
                    att.Name = readersct.Item("rag_soc_1").ToString
                    att.terms_cod = readersct.Item("term_cod").ToString
                    att.SalesRep = readersct.Item("ref_cust").ToString
                    att.categ_cod = readersct.Item("categ_cod").ToString
                    If Len(readersct.Item("prof_dat_1").ToString()) > 0 Then
                        att.prof_dat_1 = readersct.Item("prof_dat_1").ToString()
                    End If
                    If Len(readersct.Item("prof_dat_2").ToString()) > 0 Then
                        att.prof_dat_2 = readersct.Item("prof_dat_2").ToString()
                    End If
                    If Len(readersct.Item("prof_dat_3").ToString()) > 0 Then
                        att.prof_dat_3 = readersct.Item("prof_dat_3").ToString()
                    End If
                    If Len(readersct.Item("prof_dat_4").ToString()) > 0 Then
                        att.prof_dat_4 = readersct.Item("prof_dat_4").ToString()
                    End If
                    If Len(readersct.Item("prof_dat_5").ToString()) > 0 Then
                        att.prof_dat_5 = readersct.Item("prof_dat_5").ToString()
                    End If
                    If Len(readersct.Item("prof_no_1").ToString()) > 0 Then
                        att.prof_no_1 = readersct.Item("prof_no_1").ToString()
                    End If
                    If Len(readersct.Item("prof_no_2").ToString()) > 0 Then
                        att.prof_no_2 = readersct.Item("prof_no_2").ToString()
                    End If
                    If Len(readersct.Item("prof_no_3").ToString()) > 0 Then
                        att.prof_no_3 = readersct.Item("prof_no_3").ToString()
                    End If
                    If Len(readersct.Item("prof_no_4").ToString()) > 0 Then
                        att.prof_no_4 = readersct.Item("prof_no_4").ToString()
                    End If
                    If Len(readersct.Item("prof_no_5").ToString()) > 0 Then
                        att.prof_no_5 = readersct.Item("prof_no_5").ToString()
                    End If
                    If Len(readersct.Item("addr3").ToString()) > 0 Then
                        att.store = readersct.Item("addr3").ToString()
                    End If
                    solCustomer.attributes = att
                    If DataAccess2.Config.createAccount() Then
                        solCustomer.account = True
                    Else
                        solCustomer.account = False
                    End If
                    ' The response handling matches SyncCustomers: log the call, then write back
                    ' only on the configured success status.
                    result = CustomerSync2.PostCustomer(solCustomer)
                    evt.setDate(Now())
                    evt.setError(LogLevel.EVENTS)
                    evt.setMessage("Customer ID:" + solCustomer.Id + " - call status: " + result.status + " - code: " + result.message)
                    loggroup.Log(evt)
                    If (result.status = DataAccess2.Config.callSuccess) Then
                        ' Same write-back rules as SyncCustomers: no con_num match writes api_id,
                        ' an enabled match resets the value to 0, and any other match writes
                        ' api_id through the legacy update.
                        If cust_count = 0 Then
                            UpdateCustomerVersion(id_ref, api_id)
                        Else
                            If att.is_enabled = DataAccess2.Config.erpEnabled Then
                                RemoveCustomer(id_ref)
                            Else
                                UpdateCustomerVersionLegacy(id_ref, api_id)
                            End If
                        End If
                    End If
                ElseIf api_stt > 1 Then
                    evt.setDate(Now())
                    ' Unlike SyncCustomers, a duplicated email is logged here at INFORMATIONAL
                    ' level.
                    evt.setError(LogLevel.INFORMATIONAL)
                    evt.setMessage("Customer ID:" + id_ref + " EXISTS MULTIPLE TIMES: " + cust_email + "code: ")
                    loggroup.Log(evt)
                End If
            End While
            read = Nothing
            cntrsct.Close()
        Catch ex As Exception
            ' The first exception ends this pass and is logged at CRITICAL level. Start still goes
            ' on to SyncCustomers because the exception is not rethrown.
            cntrsct.Close()
            evt.setDate(Now())
            evt.setError(LogLevel.CRITICAL)
            evt.setMessage(ex.Message)
            loggroup.Log(evt)
        End Try

    End Sub
    ''' <summary>
    ''' Runs only when customer sync is enabled. The lock file keeps a second call from starting
    ''' while one run is in progress.
    ''' </summary>
    Public Sub Start()
        If DataAccess2.Config.customerSyncEnabled() Then
            ' The check and the create are separate steps, so two callers that check at the same
            ' moment can both pass.
            If Not File.Exists(DataAccess2.ScriptFilePath) Then
                ' Dispose releases the handle from File.Create at once, so DeleteLockFile can
                ' later delete the file.
                File.Create(DataAccess2.ScriptFilePath).Dispose()
                SyncCustomersLegacy()
                SyncCustomers()
                ' Waits 5 seconds after both passes before the lock is removed.
                Thread.Sleep(5000)
                DeleteLockFile()
            Else
                ' An existing lock file is logged at CRITICAL level and nothing is synced. The
                ' lock is left in place, so later calls keep skipping until the file is removed.
                Dim group As New Logger
                Dim log As New Logger.LogEntry
                log.setDate(Now())
                log.setTitle("Sync: Customers and Prospected - file already exists")
                log.setError(LogLevel.CRITICAL)
                log.setMessage("")
                group.Log(log)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Tries up to 20 deletions and stops at the first one that succeeds. After each of the first
    ''' 19 failures it waits 10 seconds, so it can block for about 190 seconds. Only the 20th
    ''' failure is logged, and a missing file does nothing.
    ''' </summary>
    Public Sub DeleteLockFile()
        If (File.Exists(DataAccess2.ScriptFilePath)) Then
            For i As Integer = 1 To 20
                Try
                    File.Delete(DataAccess2.ScriptFilePath)
                    Exit For
                Catch ex As Exception
                    If i = 20 Then
                        Dim delayGrp As New Logger
                        Dim dl As New Logger.LogEntry
                        dl.setDate(Now())
                        dl.setTitle("Sync Prospected - Error removing file!")
                        dl.setError(LogLevel.CRITICAL)
                        dl.setMessage("Error trying to remove file " & DataAccess2.ScriptFilePath & " " + ex.Message)
                        delayGrp.Log(dl)
                    Else
                        Threading.Thread.Sleep(10000)
                    End If
                End Try

            Next

        End If
    End Sub
    ''' <summary>
    ''' Returns True when the count query on the ERP table runs without error. The count itself is
    ''' ignored, so an empty table still gives True.
    ''' </summary>
    Public Function TestConnection() As Boolean
        Dim log_error_entry As Logger.LogEntry
        Dim sql As String = "SELECT COUNT(*) FROM " & DataAccess2.Config.erpTable() & ""
        Dim cntrct As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim comm As New SqlCommand
        Dim exist As Boolean
        comm.Connection = cntrct
        Try
            cntrct.Open()
            comm.CommandText = sql
            comm.ExecuteScalar()
            cntrct.Close()
            exist = True
        Catch ex As Exception
            cntrct.Close()
            exist = False
            Dim error_group = New Logger()
            log_error_entry = New Logger.LogEntry()
            log_error_entry.setDate(Now())
            log_error_entry.setTitle("Check connection - Mage2")
            log_error_entry.setError(LogLevel.CRITICAL)
            log_error_entry.setMessage(ex.Message)
            error_group.Log(log_error_entry)
        End Try

        Return exist

    End Function
    ''' <summary>
    ''' Returns True only when the ERP table count is exactly 1. For example, 0 rows, 2 rows or a
    ''' failed query (which sets results to 0) all give False.
    ''' </summary>
    Public Function HasPendingRecord() As Boolean
        Dim log_error_entry As Logger.LogEntry
        Dim sql As String = "SELECT COUNT(*) FROM " & DataAccess2.Config.erpTable() & ""
        Dim cntrsct As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim commsct As New SqlCommand
        Dim exist As Boolean
        Dim results As Integer
        commsct.Connection = cntrsct
        Try
            cntrsct.Open()
            commsct.CommandText = sql
            ' CInt of the COUNT(*) scalar, which always returns one row.
            results = CInt(commsct.ExecuteScalar())
            cntrsct.Close()
        Catch ex As Exception
            cntrsct.Close()
            results = 0
            Dim error_group = New Logger()
            log_error_entry = New Logger.LogEntry()
            log_error_entry.setDate(Now())
            log_error_entry.setTitle("Check connection - ERP")
            log_error_entry.setError(LogLevel.CRITICAL)
            log_error_entry.setMessage(ex.Message)
            error_group.Log(log_error_entry)
        End Try

        If results = 1 Then
            exist = True
        Else
            exist = False
        End If
        Return exist
    End Function
    ''' <summary>
    ''' Runs a fixed query over the alternate connection and discards the result. Only a failure
    ''' leaves a trace, logged at ERRORS level.
    ''' </summary>
    Public Sub PingDatabase()
        Dim cntrct As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim comm As New SqlCommand
        comm.Connection = cntrct
        comm.CommandText = "SELECT sales_cod_01 FROM albcod WHERE tab ='X1'"
        Try
            cntrct.Open()
            comm.ExecuteScalar()
            cntrct.Close()
        Catch ex As Exception
            cntrct.Close()
            Dim grape = New Logger()
            Dim logev = New Logger.LogEntry()
            logev.setDate(Now())
            logev.setTitle("Check mage only")
            logev.setError(LogLevel.ERRORS)
            logev.setMessage(ex.Message)
            grape.Log(logev)
        End Try
    End Sub
    ''' <summary>
    ''' Writes secd_number into sys_num_int_2 for every row whose con_num equals no_ref, using
    ''' explicitly typed VarChar and BigInt parameters.
    ''' </summary>
    Public Sub UpdateCustomerVersion(no_ref As String, secd_number As Long)
        Dim cntrct As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim comm As New SqlCommand
        comm.Parameters.Add("@id", SqlDbType.VarChar).Value = no_ref
        comm.Parameters.Add("@slr_num_int_2", SqlDbType.BigInt).Value = secd_number
        comm.Connection = cntrct
        comm.CommandText = "UPDATE " & DataAccess2.Config.erpTable() & "" _
                & " SET sys_num_int_2 = @slr_num_int_2 " _
                & " WHERE con_num = @id;"
        Try
            cntrct.Open()
            ' ExecuteScalar runs the UPDATE, and the affected-row count is not read, so an UPDATE
            ' that matches no row completes silently.
            comm.ExecuteScalar()
            cntrct.Close()
        Catch ex As Exception
            cntrct.Close()
            Dim grape As New Logger
            Dim logev As New Logger.LogEntry
            logev.setDate(Now())
            logev.setTitle("Sync costumers")
            logev.setError(LogLevel.ERRORS)
            logev.setMessage(ex.Message)
            grape.Log(logev)
        End Try

    End Sub
    ''' <summary>
    ''' Same write as UpdateCustomerVersion, except that AddWithValue infers the parameter types
    ''' from the .NET values and failures are logged at CRITICAL level rather than ERRORS.
    ''' </summary>
    Public Sub UpdateCustomerVersionLegacy(no_ref As String, secd_number As Long)
        Dim cntrct As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim comm As New SqlCommand
        comm.Parameters.AddWithValue("@id", no_ref)
        comm.Parameters.AddWithValue("@slr_num_int_2", secd_number)
        comm.Connection = cntrct
        comm.CommandText = "UPDATE " & DataAccess2.Config.erpTable() & "" & _
                " SET sys_num_int_2 = @slr_num_int_2 " & _
                " WHERE CON_NUM = @id;"
        Try
            cntrct.Open()
            comm.ExecuteScalar()
            cntrct.Close()
        Catch ex As Exception
            cntrct.Close()
            Dim group As New Logger()
            Dim ev As New Logger.LogEntry()
            ev.setDate(Now())
            ev.setTitle("Update error Customer")
            ev.setError(LogLevel.CRITICAL)
            ev.setMessage(ex.Message)
            group.Log(ev)
        End Try
    End Sub
    ''' <summary>
    ''' Sets sys_num_int_2 to 0 for the matching con_num. On the next SyncCustomers run, api_id then
    ''' reads 0, so that row is posted again only if its Long_1 value is non-zero or it has exactly
    ''' one pending entry.
    ''' </summary>
    Public Sub RemoveCustomer(no_ref As String)
        Dim cntrsql As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cmdsql As New SqlCommand
        cmdsql.Parameters.AddWithValue("@id", no_ref)
        cmdsql.Connection = cntrsql
        cmdsql.CommandText = "UPDATE " & DataAccess2.Config.erpTable() & "" & _
                " SET sys_num_int_2 = 0 " & _
                " WHERE CON_NUM = @id;"
        Try
            cntrsql.Open()
            cmdsql.ExecuteScalar()
            cntrsql.Close()
        Catch ex As Exception
            cntrsql.Close()
            Dim group As New Logger()
            Dim ev As New Logger.LogEntry()
            ev.setDate(Now())
            ev.setTitle("Update error for Sales")
            ev.setError(LogLevel.CRITICAL)
            ev.setMessage(ex.Message)
            group.Log(ev)
        End Try
    End Sub
    'DATA interface
    Public Function CountCustomerRecords(num_cust As String) As Integer
        Dim log_entry_error As Logger.LogEntry
        Dim res As Integer = 0
        Dim cntsql As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cmdsql As New SqlCommand
        cmdsql.Parameters.AddWithValue("@id", num_cust)
        cmdsql.Connection = cntsql
        cmdsql.CommandText = "SELECT COUNT(con_num) FROM " & DataAccess2.Config.erpTable() & "" & _
            " where CON_NUM =@id"
        Try
            cntsql.Open()
            res = CInt(cmdsql.ExecuteScalar())
            cntsql.Close()
        Catch ex As Exception
            cntsql.Close()
            Dim error_group = New Logger()
            log_entry_error = New Logger.LogEntry()
            log_entry_error.setDate(Now())
            log_entry_error.setTitle(" ErpTable check api key error.")
            log_entry_error.setError(LogLevel.CRITICAL)
            log_entry_error.setMessage(ex.Message)
            error_group.Log(log_entry_error)
            res = 0
        End Try

        Return res
    End Function
    ''' <summary>
    ''' Reads Long_1 from the row whose JN_CONCAT equals no_ref, over the alternate connection. If
    ''' several rows match, ExecuteScalar takes the first value returned.
    ''' </summary>
    Public Function GetCustomerVersion(no_ref As String) As Long
        Dim log_error_entry As Logger.LogEntry
        Dim result As Long = 0
        Dim cntre As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim combkn As New SqlCommand
        combkn.Parameters.AddWithValue("@id", no_ref)
        combkn.Connection = cntre
        combkn.CommandText = "SELECT Long_1 FROM " & DataAccess2.Config.erpTable() & "" & _
            " where JN_CONCAT = @id"
        Try
            cntre.Open()
            ' When no row matches, ExecuteScalar returns Nothing and CLng turns that into 0. A
            ' DBNull Long_1 makes CLng throw, which is logged, and 0 is returned.
            result = CLng(combkn.ExecuteScalar())
            cntre.Close()
        Catch ex As Exception
            cntre.Close()
            Dim error_group = New Logger()
            log_error_entry = New Logger.LogEntry()
            log_error_entry.setDate(Now())
            log_error_entry.setTitle(" check_cust_jn_row.")
            log_error_entry.setError(LogLevel.ERRORS)
            log_error_entry.setMessage(ex.Message)
            error_group.Log(log_error_entry)
            result = 0
        End Try
        Return result
    End Function
End Module
