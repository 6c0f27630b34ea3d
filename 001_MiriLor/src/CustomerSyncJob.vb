' Runs one pass of a customer export. Under a lock file, it reads customer rows from the main
' database, posts each one that qualifies through CustomerSync.PostCustomer, and records the
' outcome in a second database reached through the alternate connection string. RunSyncOnce is the
' entry point: it calls ProcessCustomerUpdates, then ProcessPendingCustomers, then removes the
' lock with DeleteLockFileWithRetry. Both processing routines decide what to send by combining
' CountPendingOrders with the stored status and version from GetStoredStatus and GetStoredVersion,
' and after a successful post they pick one of three write-back routines. Each database helper
' opens its own connection per call and logs exceptions through ActivityLogger instead of
' throwing, returning 0 or False where a value is expected.
Imports System.Data.SqlClient

Module CustomerSyncJob
    Public Sub RunSyncOnce()

        ' Only the skip branch below builds this entry; the export routines create their own.
        Dim logItemStore As ActivityLogger.LogEntry
        'Check if we should be running this command
        If DatabaseHelper.Config.CustomerExportEnabled() Then
            'Check if required file exists in directory, if not, create it and GO!
            If Not IO.File.Exists(DatabaseHelper.customersExportWait) Then
                ' File.Create returns an open FileStream; disposing it at once releases the
                ' handle, so the file exists only as a marker and can be deleted at the end of the
                ' run.
                IO.File.Create(DatabaseHelper.customersExportWait).Dispose()
                'Update customers
                ProcessCustomerUpdates()

                'New customers
                ProcessPendingCustomers()
                ' Wait for in case the orders export is busy exporting, then we give time for the file 
                ' to be disposed before we delete it from the directory 
                Threading.Thread.Sleep(5000)

                ' If every delete attempt fails, the lock stays in place and the next run is
                ' skipped and logged as CRITICAL.
                DeleteLockFileWithRetry()
            Else
                'This operation cannot start while another export is running, write this to the monitoring systems so that we are aware of overlaps
                Dim log As ActivityLogger = New ActivityLogger()
                ' Entries are filled in the same order throughout this module: timestamp, source
                ' name, level, then message.
                logItemStore = New ActivityLogger.LogEntry()

                logItemStore.Add(Now)
                logItemStore.Add("CustomersToSheets")
                logItemStore.Add(LogLevel.CRITICAL)
                logItemStore.AddMessage("Unfinished customer export to seets process found and skipped")

                log.WriteEntry(logItemStore)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tries up to 20 times to delete the lock file and stops at the first success. Each failure
    ''' except the last waits 10 seconds, so the worst case is 19 waits, about 190 seconds, before
    ''' it gives up. The final failure is logged as CRITICAL with the last exception message, and
    ''' the method returns normally either way.
    ''' </summary>
    Public Sub DeleteLockFileWithRetry()

        ' If the file is already gone, nothing is attempted and no log line is written.
        If IO.File.Exists(DatabaseHelper.customersExportWait) Then
            For i As Integer = 1 To 20
                Try
                    IO.File.Delete(DatabaseHelper.customersExportWait)
                    Exit For
                Catch ex As Exception
                    If i = 20 Then
                        Dim Log As ActivityLogger = New ActivityLogger()
                        Dim logItemStore As ActivityLogger.LogEntry = New ActivityLogger.LogEntry()

                        logItemStore.Add(Now)
                        logItemStore.Add("DeleteExportLock")
                        logItemStore.Add(LogLevel.CRITICAL)
                        logItemStore.AddMessage("Unable to delete file: " + DatabaseHelper.customersExportWait + ", Error: " + ex.Message)

                        Log.WriteEntry(logItemStore)
                    Else
                        ' Sleeps only between attempts, never after the twentieth.
                        Threading.Thread.Sleep(10000)
                    End If
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reports whether the main database accepts a query by running one SELECT against the
    ''' SuspenseLocations table picked by the configured suffix. The returned scalar is ignored;
    ''' only whether opening and executing succeed decides the result. Any exception is logged as
    ''' CRITICAL and becomes False.
    ''' </summary>
    Public Function IsDatabaseReachable() As Boolean

        Dim logItemStore As ActivityLogger.LogEntry
        ' The table name is built by concatenation, so a suffix of "_A" queries
        ' SuspenseLocations_A; the rest of the statement comes from the string lookup.
        Dim allOrdersExportedCheck As String = "SELECT IsOnline from SuspenseLocations" + DatabaseHelper.Config.TableSuffix() + StringLookup.GetString(1624729147)

        Dim connection As SqlConnection = New SqlConnection(DatabaseHelper.BuildConnectionString())

        Dim command As SqlCommand = New SqlCommand()
        command.Connection = connection

        Try
            connection.Open()

            command.CommandText = allOrdersExportedCheck
            command.ExecuteScalar()
            connection.Close()

            Return True
        Catch ex As Exception

            ' Calling Close on a connection that never opened does not raise, so this line is
            ' reached cleanly even when Open itself failed.
            connection.Close()
            Dim log As ActivityLogger = New ActivityLogger()
            logItemStore = New ActivityLogger.LogEntry()

            logItemStore.Add(Now)
            logItemStore.Add("Suspense Online Check")
            logItemStore.Add(LogLevel.CRITICAL)
            logItemStore.AddMessage(ex.Message)
            log.WriteEntry(logItemStore)

            Return False

        End Try

    End Function


    ''' <summary>
    ''' Reads the same IsOnline column as IsDatabaseReachable, but with a different trailing clause,
    ''' and returns True only when the value converts to exactly 1. When no row matches,
    ''' ExecuteScalar returns Nothing, which CInt turns into 0 and so False. A NULL value makes CInt
    ''' throw, and the catch turns that into a CRITICAL log and False. A connection failure
    ''' therefore looks the same to the caller as a flag of 0.
    ''' </summary>
    Public Function IsSyncFlagSet() As Boolean

        Dim logItemStore As ActivityLogger.LogEntry
        Dim allOrdersExportedCheck As String = "SELECT IsOnline from SuspenseLocations" + DatabaseHelper.Config.TableSuffix() + StringLookup.GetString(1624729057)

        Dim connection As SqlConnection = New SqlConnection(DatabaseHelper.BuildConnectionString())

        Dim command As SqlCommand = New SqlCommand()
        command.Connection = connection

        Try
            connection.Open()

            command.CommandText = allOrdersExportedCheck
            Dim exportedStatus As Integer = CInt(command.ExecuteScalar())
            connection.Close()
            If exportedStatus = 1 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception

            connection.Close()
            Dim log As ActivityLogger = New ActivityLogger()
            logItemStore = New ActivityLogger.LogEntry()

            logItemStore.Add(Now)
            logItemStore.Add("CheckAllOrdersExported")
            logItemStore.Add(LogLevel.CRITICAL)
            logItemStore.AddMessage(ex.Message)
            log.WriteEntry(logItemStore)

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Runs one looked-up command against the alternate database, the one the stored-status helpers
    ''' use, and discards its result; only whether it runs without error matters. Failure is logged
    ''' at ERRORS rather than CRITICAL, and nothing is returned or thrown.
    ''' </summary>
    Public Sub VerifyDatabaseConnection()

        Dim connection As SqlConnection = New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())

        Dim command As SqlCommand = New SqlCommand()
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624728672)

        Try
            connection.Open()

            command.ExecuteScalar()

            connection.Close()

        Catch ex As Exception
            connection.Close()
            Dim Log As ActivityLogger = New ActivityLogger()
            Dim logItemStore As ActivityLogger.LogEntry = New ActivityLogger.LogEntry()

            logItemStore.Add(Now)
            logItemStore.Add(StringLookup.GetString(1624728632))
            logItemStore.Add(LogLevel.ERRORS)
            logItemStore.AddMessage(ex.Message)

            Log.WriteEntry(logItemStore)
        End Try
    End Sub


#Region "Migration and Update Custoemrs"

    ''' <summary>
    ''' Sends customers from the main database whose pending-order count is 1, or whose ModifiedTime
    ''' differs from the version stored in the alternate database. Rows come from one reader. For
    ''' each row, three lookups run, the customer is rebuilt into the API model and posted, and on
    ''' success the stored record is updated by one of the ApplyCustomerUpdate routines. An
    ''' exception in any row lands in the single outer catch, which ends the loop, so the remaining
    ''' rows wait for the next run.
    ''' </summary>
    Sub ProcessPendingCustomers()

        Dim logItemStore As ActivityLogger.LogEntry
        Dim customer As CustomerModels.Customer2
        Dim ecommAddress As CustomerModels.CustomerAddress
        Dim ecommAttributes As CustomerModels.CustomerAttributes

        Dim dataReader As SqlDataReader
        Dim webID As String
        Dim lastUpdated As Long
        Dim email As String
        Dim result As ApiResult
        Dim exportMode As Integer
        Dim isNew As Integer
        Dim isUpdated As Long

        Dim selectCommand As SqlCommand

        Dim connection As SqlConnection = New SqlConnection(DatabaseHelper.BuildConnectionString())

        selectCommand = New SqlCommand()
        selectCommand.Connection = connection
        ' QueryLimit and TableSuffix are concatenated into the SQL text, while the export mode
        ' goes in as a parameter. Because export must both equal @ExportMode and differ from 5, a
        ' configured mode of 5 selects no rows at all.
        selectCommand.CommandText = StringLookup.GetString(1624731073) + DatabaseHelper.Config.QueryLimit() + StringLookup.GetString(1624730409) + DatabaseHelper.Config.TableSuffix() + " " +
                                    "WHERE (Business in (0,1) And Export = @ExportMode And export <> 5);"

        selectCommand.Parameters.AddWithValue("@ExportMode", DatabaseHelper.Config.ExportMode())

        Dim log As ActivityLogger = New ActivityLogger()
        ' One entry is created per call, tagged with the routine name, and reused for every row's
        ' write and for the catch block.
        logItemStore = New ActivityLogger.LogEntry()

        logItemStore.Add(Now)
        logItemStore.Add("MigrateCustomers")

        Try
            connection.Open()

            dataReader = selectCommand.ExecuteReader

            Dim cmd As SqlDataReader = dataReader

            While cmd.Read

                customer = New CustomerModels.Customer2
                ecommAddress = New CustomerModels.CustomerAddress
                ecommAttributes = New CustomerModels.CustomerAttributes

                webID = dataReader.Item("EmailUserID").ToString

                ' CType to Long throws on a NULL ModifiedTime, which aborts the whole loop through
                ' the outer catch.
                lastUpdated = CType(dataReader.Item("ModifiedTime"), Long)

                email = dataReader.Item("Email").ToString

                ' GetStoredStatus and GetStoredVersion each open their own connection and return 0
                ' when their lookup fails, so a failed lookup reads the same as a stored value of
                ' 0.
                isNew = CustomerSync.CountPendingOrders(email)
                exportMode = GetStoredStatus(webID)
                isUpdated = GetStoredVersion(webID)

                dataReader.Item("CategCod").ToString()

                ' Or evaluates both sides. For example, ModifiedTime 1700 against a stored 1650,
                ' or against 0, posts the customer. The same 1700 against a stored 1700 with a
                ' count of 0 is skipped without any log line.
                If isNew = 1 Or lastUpdated <> isUpdated Then

                    customer.id = webID
                    customer.email = dataReader.Item("Email").ToString
                    customer.first_name = dataReader.Item("Firstname").ToString
                    customer.last_name = dataReader.Item("Lastname").ToString

                    ecommAddress.first_name = customer.first_name
                    ecommAddress.last_name = customer.last_name
                    ecommAddress.email = customer.email

                    ecommAddress.country = dataReader.Item("InvCountry").ToString
                    ecommAddress.state = dataReader.Item("InvState").ToString
                    ecommAddress.city = dataReader.Item("InvCity").ToString
                    ecommAddress.postcode = dataReader.Item("InvPostcode").ToString
                    ecommAddress.telephone = dataReader.Item("InvPhone").ToString
                    ecommAddress.company = String.Empty
                    ' New String(2) {} allocates three slots, indexes 0 to 2, one for each invoice
                    ' street column.
                    ecommAddress.street = New String(2) {}
                    ecommAddress.street(0) = dataReader.Item("InvStreet1").ToString
                    ecommAddress.street(1) = dataReader.Item("InvStreet2").ToString
                    ecommAddress.street(2) = dataReader.Item("InvStreet3").ToString
                    ecommAddress.street = ecommAddress.street

                    ' The customer always carries exactly one address, built from the invoice
                    ' columns.
                    customer.addresses = New CustomerModels.CustomerAddress(0) {}
                    customer.addresses(0) = ecommAddress

                    ' Credit limit by customer type: business rows get 50000 when MemberStatus
                    ' matches the looked-up value, and their own CreditLimit column otherwise.
                    ' Non-business rows get a fixed 1000. A Business value whose text is neither
                    ' "1" nor "0" leaves credit_limit unassigned.
                    If dataReader.Item("Business").ToString = "1" Then
                        If dataReader.Item("MemberStatus").ToString = StringLookup.GetString(1624757429) Then
                            ecommAttributes.credit_limit = "50000"
                        Else
                            ecommAttributes.credit_limit = dataReader.Item("CreditLimit").ToString
                        End If
                    ElseIf dataReader.Item("Business").ToString = "0" Then
                        ecommAttributes.credit_limit = "1000"
                    End If

                    ecommAttributes.is_enabled = dataReader.Item("IsEnabled").ToString
                    ecommAttributes.balance = dataReader.Item("Balance").ToString
                    ' Val reads the leading number of each string and gives 0 for text that does
                    ' not start with one. A limit of "1000" and a balance of "250.5" give "749.5",
                    ' and an empty balance leaves the full limit available.
                    ecommAttributes.credit_avaliable = (Val(ecommAttributes.credit_limit) - Val(ecommAttributes.balance)).ToString()
                    ecommAttributes.prof_cod_1 = dataReader.Item("ProfCode1").ToString
                    ecommAttributes.prof_cod_2 = dataReader.Item("ProfCode2").ToString
                    ecommAttributes.prof_cod_3 = dataReader.Item("ProfCode3").ToString
                    ecommAttributes.prof_cod_4 = dataReader.Item("ProfCode4").ToString
                    ecommAttributes.prof_cod_5 = dataReader.Item("ProfCode5").ToString
                    ecommAttributes.name = dataReader.Item("CompanyName").ToString
                    ecommAttributes.terms_cod = dataReader.Item("Terms").ToString
                    ecommAttributes.sls_rep = dataReader.Item("SlsRep").ToString
                    ecommAttributes.categ_cod = dataReader.Item("CategCod").ToString

                    ' ToString on a NULL column gives an empty string, so these checks leave each
                    ' optional attribute unassigned when its column is NULL or empty, instead of
                    ' setting it to an empty string.
                    If Len(dataReader.Item("ProfDate1").ToString) > 0 Then
                        ecommAttributes.prof_dat_1 = dataReader.Item("ProfDate1").ToString
                    End If

                    If Len(dataReader.Item("ProfDate2").ToString) > 0 Then
                        ecommAttributes.prof_dat_2 = dataReader.Item("ProfDate2").ToString
                    End If

                    If Len(dataReader.Item("ProfDate3").ToString) > 0 Then
                        ecommAttributes.prof_dat_3 = dataReader.Item("ProfDate3").ToString
                    End If

                    If Len(dataReader.Item("ProfDate4").ToString) > 0 Then
                        ecommAttributes.prof_dat_4 = dataReader.Item("ProfDate4").ToString
                    End If

                    If Len(dataReader.Item("ProfDate5").ToString) > 0 Then
                        ecommAttributes.prof_dat_5 = dataReader.Item("ProfDate5").ToString
                    End If

                    If Len(dataReader.Item("ProfNo1").ToString) > 0 Then
                        ecommAttributes.prof_no_1 = dataReader.Item("ProfNo1").ToString
                    End If

                    If Len(dataReader.Item("ProfNo2").ToString) > 0 Then
                        ecommAttributes.prof_no_2 = dataReader.Item("ProfNo2").ToString
                    End If

                    If Len(dataReader.Item("ProfNo3").ToString) > 0 Then
                        ecommAttributes.prof_no_3 = dataReader.Item("ProfNo3").ToString
                    End If

                    If Len(dataReader.Item("ProfNo4").ToString) > 0 Then
                        ecommAttributes.prof_no_4 = dataReader.Item("ProfNo4").ToString
                    End If

                    If Len(dataReader.Item("ProfNo5").ToString) > 0 Then
                        ecommAttributes.prof_no_5 = dataReader.Item("ProfNo5").ToString
                    End If

                    If Len(dataReader.Item("Store").ToString) > 0 Then
                        ecommAttributes.store = dataReader.Item("Store").ToString
                    End If

                    customer.attributes = ecommAttributes

                    ' The account flag follows the AccountLookupEnabled setting and is the same
                    ' for every customer in the run.
                    If DatabaseHelper.Config.AccountLookupEnabled() Then
                        customer.account = True
                    Else
                        customer.account = False
                    End If

                    result = CustomerSync.PostCustomer(customer)

                    ' Every post is logged at EVENTS level with the API status and message,
                    ' whether or not it succeeded.
                    logItemStore.Add(Now)
                    logItemStore.Add(LogLevel.EVENTS)
                    logItemStore.AddMessage(StringLookup.GetString(1624730326) + customer.id + ", JSON Return: " + result.status + ", Error: " + result.message)

                    log.WriteEntry(logItemStore)

                    ' Only the exact status "success" writes anything back. Any other status
                    ' leaves the stored status and version untouched by this pass.
                    If result.status = "success" Then
                        ' A stored status of 0, which is also what a failed status lookup returns,
                        ' takes the two-argument ApplyCustomerUpdate with the row's ModifiedTime.
                        ' Otherwise, an enabled flag matching the looked-up value takes the
                        ' id-only overload, and anything else goes to ApplyCustomerUpdate2 with
                        ' the ModifiedTime.
                        If exportMode = 0 Then
                            ApplyCustomerUpdate(webID, lastUpdated)
                        ElseIf ecommAttributes.is_enabled = StringLookup.GetString(1624753834) Then
                            ApplyCustomerUpdate(webID)
                        Else
                            ApplyCustomerUpdate2(webID, lastUpdated)
                        End If

                    End If

                ElseIf isNew > 1 Then

                    logItemStore.Add(Now)
                    logItemStore.Add(LogLevel.ERRORS)
                    logItemStore.AddMessage(StringLookup.GetString(1624730326) + webID + ", Count: " + isNew.ToString() + StringLookup.GetString(1624730283))

                    log.WriteEntry(logItemStore)

                End If

            End While

            cmd = Nothing
            connection.Close()

        Catch ex As Exception
            ' This catch covers the connection, the reader and every row, so one failing row stops
            ' the rest of this pass.
            connection.Close()

            logItemStore.Add(Now)
            logItemStore.Add(LogLevel.CRITICAL)
            logItemStore.AddMessage(ex.Message)

            log.WriteEntry(logItemStore)
        End Try

    End Sub


    ''' <summary>
    ''' Resends customers whose SuspenseUsers.ModifiedTime differs from the Export column named by
    ''' the table suffix, posting only when CountPendingOrders returns exactly 1. Rows with a count
    ''' above 1 are logged at INFORMATIONAL rather than ERRORS, and rows with any other count are
    ''' skipped silently. Otherwise it builds and posts the payload and chooses the write-back
    ''' routine the same way ProcessPendingCustomers does.
    ''' </summary>
    Public Sub ProcessCustomerUpdates()

        Dim logItemStore As ActivityLogger.LogEntry
        Dim customer As CustomerModels.Customer2
        Dim ecommAddress As CustomerModels.CustomerAddress
        Dim ecommAttributes As CustomerModels.CustomerAttributes

        Dim dataReader As SqlDataReader
        Dim webID As String
        Dim lastUpdated As Long
        Dim email As String
        Dim result As ApiResult
        Dim exportMode As Integer
        Dim isNew As Integer

        Dim selectCommand As SqlCommand
        Dim connection As SqlConnection = New SqlConnection(DatabaseHelper.BuildConnectionString())

        selectCommand = New SqlCommand()
        selectCommand.Connection = connection
        ' The WHERE clause adds export <> 0, so a configured export mode of 0 or 5 returns no
        ' rows. The ModifiedTime comparison happens here in SQL rather than in code. The compared
        ' column is named Export plus the configured suffix, built by concatenation like the table
        ' name.
        selectCommand.CommandText = StringLookup.GetString(1624730258) + DatabaseHelper.Config.QueryLimit() + StringLookup.GetString(1624729850) + DatabaseHelper.Config.TableSuffix() + " " +
                                              "JOIN SuspenseUsers ON EmailUsers.SuspenseUserID = SuspenseUsers.SuspenseUserID " +
                                              "WHERE(Business in (0, 1) And Export = @ExportMode And export <> 5 AND export <> 0 AND SuspenseUsers.ModifiedTime <> Export" + DatabaseHelper.Config.TableSuffix() + ");"

        selectCommand.Parameters.AddWithValue("@ExportMode", DatabaseHelper.Config.ExportMode())

        Dim log As ActivityLogger = New ActivityLogger()
        logItemStore = New ActivityLogger.LogEntry()

        logItemStore.Add(Now)
        logItemStore.Add(StringLookup.GetString(1624729518))

        Try
            connection.Open()

            dataReader = selectCommand.ExecuteReader

            Dim cmd As SqlDataReader = dataReader

        While cmd.Read

            customer = New CustomerModels.Customer2
            ecommAddress = New CustomerModels.CustomerAddress
            ecommAttributes = New CustomerModels.CustomerAttributes

                webID = dataReader.Item("EmailUserID").ToString

                lastUpdated = CType(dataReader.Item("ModifiedTime"), Long)

                email = dataReader.Item("Email").ToString

                ' In this routine only a count of exactly 1 leads to a post; there is no version
                ' test in code.
                isNew = CustomerSync.CountPendingOrders(email)

                dataReader.Item("CategCod").ToString()

                ' The stored status still selects the write-back routine after a successful post.
                exportMode = GetStoredStatus(webID)
                GetStoredVersion(webID)

                If isNew = 1 Then

                    customer.id = webID
                    customer.email = dataReader.Item("Email").ToString
                    customer.first_name = dataReader.Item("Firstname").ToString
                    customer.last_name = dataReader.Item("Lastname").ToString

                    ecommAddress.first_name = customer.first_name
                    ecommAddress.last_name = customer.last_name
                    ecommAddress.email = customer.email

                    ecommAddress.country = dataReader.Item("InvCountry").ToString
                    ecommAddress.state = dataReader.Item("InvState").ToString
                    ecommAddress.city = dataReader.Item("InvCity").ToString
                    ecommAddress.postcode = dataReader.Item("InvPostcode").ToString
                    ecommAddress.telephone = dataReader.Item("InvPhone").ToString
                    ecommAddress.company = String.Empty
                    ecommAddress.street = New String(2) {}
                    ecommAddress.street(0) = dataReader.Item("InvStreet1").ToString
                    ecommAddress.street(1) = dataReader.Item("InvStreet2").ToString
                    ecommAddress.street(2) = dataReader.Item("InvStreet3").ToString
                    ecommAddress.street = ecommAddress.street

                    customer.addresses = New CustomerModels.CustomerAddress(0) {}
                    customer.addresses(0) = ecommAddress

                    If dataReader.Item("Business").ToString = "1" Then
                        If dataReader.Item("MemberStatus").ToString = StringLookup.GetString(1624757429) Then
                            ecommAttributes.credit_limit = "50000"
                        Else
                            ecommAttributes.credit_limit = dataReader.Item("CreditLimit").ToString
                        End If
                    ElseIf dataReader.Item("Business").ToString = "0" Then
                        ecommAttributes.credit_limit = "1000"
                    End If

                    ecommAttributes.is_enabled = dataReader.Item("IsEnabled").ToString
                    ecommAttributes.balance = dataReader.Item("Balance").ToString
                    ecommAttributes.credit_avaliable = (Val(ecommAttributes.credit_limit) - Val(ecommAttributes.balance)).ToString()
                    ecommAttributes.prof_cod_1 = dataReader.Item("ProfCode1").ToString
                    ecommAttributes.prof_cod_2 = dataReader.Item("ProfCode2").ToString
                    ecommAttributes.prof_cod_3 = dataReader.Item("ProfCode3").ToString
                    ecommAttributes.prof_cod_4 = dataReader.Item("ProfCode4").ToString
                    ecommAttributes.prof_cod_5 = dataReader.Item("ProfCode5").ToString
                    ecommAttributes.name = dataReader.Item("CompanyName").ToString
                    ecommAttributes.terms_cod = dataReader.Item("Terms").ToString
                    ecommAttributes.sls_rep = dataReader.Item("SlsRep").ToString
                    ecommAttributes.categ_cod = dataReader.Item("CategCod").ToString

                    If Len(dataReader.Item("ProfDate1").ToString) > 0 Then
                        ecommAttributes.prof_dat_1 = dataReader.Item("ProfDate1").ToString
                    End If

                    If Len(dataReader.Item("ProfDate2").ToString) > 0 Then
                        ecommAttributes.prof_dat_2 = dataReader.Item("ProfDate2").ToString
                    End If

                    If Len(dataReader.Item("ProfDate3").ToString) > 0 Then
                        ecommAttributes.prof_dat_3 = dataReader.Item("ProfDate3").ToString
                    End If

                    If Len(dataReader.Item("ProfDate4").ToString) > 0 Then
                        ecommAttributes.prof_dat_4 = dataReader.Item("ProfDate4").ToString
                    End If

                    If Len(dataReader.Item("ProfDate5").ToString) > 0 Then
                        ecommAttributes.prof_dat_5 = dataReader.Item("ProfDate5").ToString
                    End If

                    If Len(dataReader.Item("ProfNo1").ToString) > 0 Then
                        ecommAttributes.prof_no_1 = dataReader.Item("ProfNo1").ToString
                    End If

                    If Len(dataReader.Item("ProfNo2").ToString) > 0 Then
                        ecommAttributes.prof_no_2 = dataReader.Item("ProfNo2").ToString
                    End If

                    If Len(dataReader.Item("ProfNo3").ToString) > 0 Then
                        ecommAttributes.prof_no_3 = dataReader.Item("ProfNo3").ToString
                    End If

                    If Len(dataReader.Item("ProfNo4").ToString) > 0 Then
                        ecommAttributes.prof_no_4 = dataReader.Item("ProfNo4").ToString
                    End If

                    If Len(dataReader.Item("ProfNo5").ToString) > 0 Then
                        ecommAttributes.prof_no_5 = dataReader.Item("ProfNo5").ToString
                    End If

                    If Len(dataReader.Item("Store").ToString) > 0 Then
                        ecommAttributes.store = dataReader.Item("Store").ToString
                    End If

                    customer.attributes = ecommAttributes

                    If DatabaseHelper.Config.AccountLookupEnabled() Then
                        customer.account = True
                    Else
                        customer.account = False
                    End If

                    result = CustomerSync.PostCustomer(customer)

                    logItemStore.Add(Now)
                    logItemStore.Add(LogLevel.EVENTS)
                    logItemStore.AddMessage(StringLookup.GetString(1624730326) + customer.id + ", JSON Return: " + result.status + ", Error: " + result.message)

                    log.WriteEntry(logItemStore)

                    ' Same write-back rule as the pending pass: status 0, or a failed lookup,
                    ' records the ModifiedTime through the two-argument overload. A matching
                    ' enabled flag uses the id-only overload, and anything else uses
                    ' ApplyCustomerUpdate2.
                    If result.status = "success" Then
                        If exportMode = 0 Then
                            ApplyCustomerUpdate(webID, lastUpdated)
                        ElseIf ecommAttributes.is_enabled = StringLookup.GetString(1624753834) Then
                            ApplyCustomerUpdate(webID)
                        Else
                            ApplyCustomerUpdate2(webID, lastUpdated)
                        End If

                    End If

                ElseIf isNew > 1 Then

                    logItemStore.Add(Now)
                    logItemStore.Add(LogLevel.INFORMATIONAL)
                    logItemStore.AddMessage(StringLookup.GetString(1624730326) + webID + ", Count: " + isNew.ToString() + StringLookup.GetString(1624730283))

                    log.WriteEntry(logItemStore)

                End If

        End While

            cmd = Nothing
            connection.Close()

        Catch ex As Exception
            ' As in the pending pass, any exception ends the loop for the remaining rows.
            connection.Close()

            logItemStore.Add(Now)
            logItemStore.Add(LogLevel.CRITICAL)
            logItemStore.AddMessage(ex.Message)

            log.WriteEntry(logItemStore)
        End Try

    End Sub




#End Region

#Region "Helpers"

    ''' <summary>
    ''' Reads one integer for a user from the alternate database, using a looked-up statement and
    ''' parameter name. When no row matches, ExecuteScalar returns Nothing and CInt turns that into
    ''' 0. A NULL value or any database error is caught, logged as CRITICAL and also returns 0, so
    ''' callers cannot tell a missing record from a stored 0.
    ''' </summary>
    Public Function GetStoredStatus(ByVal suspenseUserID As String) As Integer

        Dim logItemStore As ActivityLogger.LogEntry

        Dim connection As SqlConnection = New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())

        Dim command As SqlCommand = New SqlCommand()
        command.Parameters.AddWithValue(StringLookup.GetString(1624756532), suspenseUserID)
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624728522)

        Try
            connection.Open()

            Dim newCustomerCount As Integer = CInt(command.ExecuteScalar())
            connection.Close()

            Return newCustomerCount

        Catch ex As Exception
            connection.Close()
            Dim log As ActivityLogger = New ActivityLogger()
            logItemStore = New ActivityLogger.LogEntry()

            logItemStore.Add(Now)
            logItemStore.Add("CheckNewcustomer")
            logItemStore.Add(LogLevel.CRITICAL)
            logItemStore.AddMessage(ex.Message)
            log.WriteEntry(logItemStore)
            Return 0

        End Try

    End Function


    ''' <summary>
    ''' Reads the stored version for one user as a Long from the alternate database. No row gives 0
    ''' through CLng(Nothing). A NULL value or a database error is logged at ERRORS and also yields
    ''' 0, so ProcessPendingCustomers treats every such user as changed unless its ModifiedTime is
    ''' itself 0.
    ''' </summary>
    Public Function GetStoredVersion(ByVal suspenseUserID As String) As Long
        Dim logItemStore As ActivityLogger.LogEntry
        Dim updatedCustomerCheck As Long = 0

        Dim selectCommand As SqlCommand

        Dim connection As SqlConnection = New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())

        selectCommand = New SqlCommand()
        selectCommand.Parameters.AddWithValue(StringLookup.GetString(1624756532), suspenseUserID)
        selectCommand.Connection = connection
        selectCommand.CommandText = StringLookup.GetString(1624728175)

        Try
            connection.Open()

            updatedCustomerCheck = CLng(selectCommand.ExecuteScalar())
            connection.Close()

        Catch ex As Exception
            connection.Close()
            Dim log As ActivityLogger = New ActivityLogger()
            logItemStore = New ActivityLogger.LogEntry()

            logItemStore.Add(Now)
            logItemStore.Add("CheckUpdatedCustomer")
            logItemStore.Add(LogLevel.ERRORS)
            logItemStore.AddMessage(ex.Message)
            log.WriteEntry(logItemStore)
            updatedCustomerCheck = 0
        End Try

        Return updatedCustomerCheck

    End Function

    ''' <summary>
    ''' Writes back to the alternate database after a successful post, passing the id and the
    ''' ModifiedTime that was sent. Both parameters are declared explicitly as VarChar and BigInt
    ''' rather than inferred. ExecuteScalar runs the statement and its result is discarded. Errors
    ''' are logged at ERRORS and not rethrown.
    ''' </summary>
    Sub ApplyCustomerUpdate(ByVal eComID As String, ByVal exportTime As Long)

        Dim logItemStore As ActivityLogger.LogEntry

        Dim connection As SqlConnection = New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())

        Dim command As SqlCommand = New SqlCommand()
        command.Parameters.Add(StringLookup.GetString(1624756532), SqlDbType.VarChar).Value = eComID
        command.Parameters.Add(StringLookup.GetString(1624728600), SqlDbType.BigInt).Value = exportTime

        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624728586)

        Try
            connection.Open()

            command.ExecuteScalar()

            connection.Close()

        Catch ex As Exception
            connection.Close()
            Dim log As ActivityLogger = New ActivityLogger()
            logItemStore = New ActivityLogger.LogEntry()

            logItemStore.Add(Now)
            logItemStore.Add("UpdateExport")
            logItemStore.Add(LogLevel.ERRORS)
            logItemStore.AddMessage(ex.Message)

            log.WriteEntry(logItemStore)
        End Try

    End Sub

    ''' <summary>
    ''' Overload used for a customer with a nonzero stored status whose enabled flag matches the
    ''' looked-up value. It passes only the id, so no export time is recorded. Failures are logged
    ''' at CRITICAL and not rethrown.
    ''' </summary>
    Sub ApplyCustomerUpdate(ByVal eComID As String)

        Dim logItemStore As ActivityLogger.LogEntry

        Dim connection As SqlConnection = New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())

        Dim command As SqlCommand = New SqlCommand()
        ' AddWithValue infers the SQL type from the .NET value, so the String id goes as NVarChar
        ' here, unlike the VarChar declared in the two-argument overload.
        command.Parameters.AddWithValue(StringLookup.GetString(1624756532), eComID)

        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624728363)

        Try
            connection.Open()

            command.ExecuteScalar()

            connection.Close()

        Catch ex As Exception
            connection.Close()
            Dim log As ActivityLogger = New ActivityLogger()
            logItemStore = New ActivityLogger.LogEntry()

            logItemStore.Add(Now)
            logItemStore.Add("UpdateWebCustomerExportTime")
            logItemStore.Add(LogLevel.CRITICAL)
            logItemStore.AddMessage(ex.Message)

            log.WriteEntry(logItemStore)
        End Try

    End Sub

    ''' <summary>
    ''' Third write-back path, taken for a nonzero stored status when the enabled flag does not
    ''' match. It passes the same two values as the two-argument ApplyCustomerUpdate but runs a
    ''' different looked-up statement. Both parameters use AddWithValue, so the Long goes as BigInt
    ''' and the id as NVarChar. Errors are logged at CRITICAL under a looked-up source name and not
    ''' rethrown.
    ''' </summary>
    Sub ApplyCustomerUpdate2(ByVal eComID As String, ByVal exportTime As Long)

        Dim logItemStore As ActivityLogger.LogEntry

        Dim connection As SqlConnection = New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())

        Dim command As SqlCommand = New SqlCommand()
        command.Parameters.AddWithValue(StringLookup.GetString(1624756532), eComID)
        command.Parameters.AddWithValue(StringLookup.GetString(1624728600), exportTime)

        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624728730)

        Try
            connection.Open()

            command.ExecuteScalar()

            connection.Close()

        Catch ex As Exception
            connection.Close()
            Dim log As ActivityLogger = New ActivityLogger()
            logItemStore = New ActivityLogger.LogEntry()

            logItemStore.Add(Now)
            logItemStore.Add(StringLookup.GetString(1624728399))
            logItemStore.Add(LogLevel.CRITICAL)
            logItemStore.AddMessage(ex.Message)

            log.WriteEntry(logItemStore)
        End Try

    End Sub

#End Region

End Module
