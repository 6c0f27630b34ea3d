' Runs maintenance and lookup queries against SQL Server, controls three named Windows services,
' pings a SOAP web service, and wraps string encryption and tiered code lookups. The count methods
' each open their own connection, splice values from Config, CompanyCode and a BuildIdFilterList
' fragment into the SQL text, bind the remaining values as parameters, and on failure log through
' ActivityLogger and return 987654321 instead of a count. The module-level fields are shared state
' read by these methods. Config, CachedTables, CompanyCode, DefaultCode and EncryptionKey must be
' assigned before the methods that read them are called, because reading a member of a field that
' is Nothing throws.
Imports System.Data.SqlClient
Imports System.ServiceProcess

Partial Module DatabaseHelper

    ''' <summary>
    ''' Read by every count method except GetRecordCount through PayCodeTable.Rows.Count. That read
    ''' sits outside the Try, so if this field is Nothing the exception reaches the caller instead
    ''' of producing the 987654321 result.
    ''' </summary>
    Public CachedTables As SetupDataSet
    ''' <summary>
    ''' First-tier group code tried by FindDecimalValue, FindPriceQuote and FindDecimalFallback
    ''' before they fall back to "-".
    ''' </summary>
    Public DefaultCode As String
    ''' <summary>
    ''' Concatenated unquoted into GetRecordCount's WHERE clause, so it must already be valid SQL
    ''' literal text.
    ''' </summary>
    Public CompanyCode As String
    ''' <summary>
    ''' Passed to a new StringCipher on every EncryptValue and DecryptValue call, so a value only
    ''' decrypts while this key is unchanged from when it was encrypted.
    ''' </summary>
    Public EncryptionKey As String
    ''' <summary>
    ''' Supplies the price item number, order filter and web service credentials. Every query method
    ''' reads it, so it must be set first.
    ''' </summary>
    Public Config As AppConfig

    ''' <summary>
    ''' Deletes every row of EvdeRiaServiceTransactionOrders through the alternate connection
    ''' string. A failure is logged at ERRORS under DeleteQueues and swallowed, so the caller gets
    ''' no signal either way.
    ''' </summary>
    Public Sub RunMaintenanceUpdate()
        Dim connection As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection
        command.CommandText = "DELETE FROM EvdeRiaServiceTransactionOrders"
        Try
            connection.Open()
            command.ExecuteNonQuery()
            ' The connection is closed explicitly on both the success and error paths because it
            ' is not wrapped in Using or Finally.
            connection.Close()
        Catch ex As Exception
            connection.Close()

            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.LogDate = Now
            entry.LogLevel = MiriLor.LogLevel.ERRORS
            entry.LogKey = "DeleteQueues"
            entry.LogValue = ex.Message
            logger.WriteEntry(entry)

        End Try
    End Sub

    ''' <summary>
    ''' Counts NewOrders rows whose OrderNum equals the bound order number and that pass the price
    ''' item, company and configured order filter conditions. Returns 0 when nothing matches and
    ''' 987654321 when the query throws.
    ''' </summary>
    Public Function GetRecordCount(orderNumber As String) As Integer
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection
        command.Parameters.AddWithValue("@NewOrderNum", orderNumber)
        ' Only the order number is a parameter. The price item number and CompanyCode are inserted
        ' as raw text, and Config.GetOrderFilter() is appended after the last AND, so it must be a
        ' complete boolean SQL expression.
        command.CommandText = "SELECT COUNT(*) FROM NewOrders WHERE OrderNum = @NewOrderNum AND OrderPolicyNum = " & Config.GetPriceItemNumber() & " AND OrderPolicyNum = " & Config.GetPriceItemNumber() & " AND OrderPriceItemNum = " & CompanyCode & " AND OrderPriceItemNum = " & CompanyCode & " AND " & Config.GetOrderFilter() & " "
        Dim count As Integer
        Try
            connection.Open()
            ' COUNT(*) yields a single integer scalar, which CInt converts directly.
            count = CInt(command.ExecuteScalar)
            connection.Close()

        Catch ex As Exception
            connection.Close()
            ' A failed query returns 987654321, not 0, so it cannot be read as "no matching order".
            count = 987654321

            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.LogDate = Now
            entry.LogLevel = MiriLor.LogLevel.CRITICAL
            entry.LogKey = "CheckDatabaseRecord"
            entry.LogValue = ex.Message
            logger.WriteEntry(entry)

        End Try
        Return count
    End Function
    ''' <summary>
    ''' Counts NewOrders rows for the configured price item number that also satisfy the filter
    ''' text, and returns the count as a Decimal. On failure it returns 987654321 and logs at
    ''' CRITICAL.
    ''' </summary>
    Public Function QueryDecimalValue(policyNumber As String) As Decimal
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        Dim result As Decimal = 0
        Dim rowCount As Integer = CachedTables.PayCodeTable.Rows.Count
        Dim filter As String = String.Empty
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        ' Everything in this string goes after the final AND of the WHERE clause. It is also
        ' logged on both paths, so the log shows exactly the fragment the query received.
        filter = "We no need use bulk insert for first version initial to SQL" & " SQL Text File Row Counts: " & BuildIdFilterList("NewOrders") & " "
        command.Connection = connection
        command.Parameters.AddWithValue("@PolicyNumber", policyNumber)
        ' The price item number is concatenated as text, so Config.GetPriceItemNumber() must
        ' return something SQL accepts as a literal.
        command.CommandText = "Select COUNT(*) FROM NewOrders WHERE OrderPolicyNum = " & Config.GetPriceItemNumber() & " AND " & filter
        Try
            connection.Open()
            ' CDec widens the integer COUNT(*) result, so the value is always whole.
            result = CDec(command.ExecuteScalar)
            connection.Close()
            ' On success, one entry object is written twice under CheckPolicyNumber: first with
            ' the filter text, then with the full command text.
            entry.LogDate = Now
            entry.LogLevel = MiriLor.LogLevel.DEBUGGING
            entry.LogKey = "CheckPolicyNumber"
            entry.LogValue = filter
            logger.WriteEntry(entry)
            entry.LogValue = command.CommandText
            logger.WriteEntry(entry)
        Catch ex As Exception
            connection.Close()
            ' Same out-of-range failure value the other count methods use, so callers can test for
            ' it in one way.
            result = 987654321
            entry.LogDate = Now
            entry.LogLevel = MiriLor.LogLevel.CRITICAL
            ' The filter is folded into the log key so the failing fragment is recorded beside the
            ' error message.
            entry.LogKey = "Check File Items Policy " & filter
            entry.LogValue = ex.Message
            logger.WriteEntry(entry)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Same count as QueryDecimalValue, narrowed by a LIKE pattern built from code.
    ''' </summary>
    Public Function QueryDecimalByCode(policyNumber As String, code As String) As Decimal
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        Dim result As Decimal = 0
        Dim rowCount As Integer = CachedTables.PayCodeTable.Rows.Count
        Dim filter As String = String.Empty
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        filter = "We no need use bulk insert for first version initial to SQL" & " SQL Text File Row Counts: " & BuildIdFilterList("NewOrders") & " "
        command.Connection = connection
        command.Parameters.AddWithValue("@PolicyNumber", policyNumber)
        ' The pattern is code, then a wildcard, then code again. For example, code "AB" gives
        ' "AB%AB", which matches "AB123AB" and "ABAB" but not "AB". An empty code gives "%", which
        ' matches any non-null value.
        command.Parameters.AddWithValue("@PolicyPattern", code & "%" & code)
        command.CommandText = "Select COUNT(*) FROM NewOrders WHERE OrderPolicyNum LIKE @PolicyPattern AND OrderPolicyNum = " & Config.GetPriceItemNumber() & " AND " & filter
        Try
            connection.Open()
            result = CDec(command.ExecuteScalar)
            connection.Close()
            entry.LogDate = Now
            entry.LogLevel = MiriLor.LogLevel.DEBUGGING
            entry.LogKey = "CheckPolicyNumber"
            entry.LogValue = filter
            logger.WriteEntry(entry)
            entry.LogValue = command.CommandText
            logger.WriteEntry(entry)
        Catch ex As Exception
            connection.Close()
            result = 987654321
            entry.LogDate = Now
            entry.LogLevel = MiriLor.LogLevel.CRITICAL
            ' The whole command text goes into the log key, so the logged failure shows the exact
            ' SQL that ran.
            entry.LogKey = "Check File Items Policy " & command.CommandText
            entry.LogValue = ex.Message
            logger.WriteEntry(entry)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Runs only a SELECT COUNT(*) and inserts nothing. It counts NewOrders rows for the configured
    ''' price item whose owner last name, first name and name prefix equal the arguments, plus the
    ''' filter text. It returns 987654321 on failure.
    ''' </summary>
    Public Function InsertRecordCount(policyNumber As String, lastName As String, firstName As String, namePrefix As String) As Integer
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        Dim rowCount As Integer = CachedTables.PayCodeTable.Rows.Count
        Dim filter As String = Nothing
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        filter = "We no need use bulk insert for first version initial to SQL" & " SQL Text File Row Counts: " & BuildIdFilterList("NewOrders") & " "
        command.Connection = connection
        command.Parameters.AddWithValue("@PolicyNumber", policyNumber)
        ' The three name values are bound as parameters, so apostrophes or other quote characters
        ' in a name do not change the SQL text.
        command.Parameters.AddWithValue("@OrderOwnerLastName", lastName)
        command.Parameters.AddWithValue("@OrderOwnerFirstName", firstName)
        command.Parameters.AddWithValue("@OrderOwnerNamePrefix", namePrefix)
        command.CommandText = "Select COUNT(*) FROM NewOrders WHERE OrderPolicyNum = " & Config.GetPriceItemNumber() & " AND OrderOwnerLastName = @OrderOwnerLastName AND OrderOwnerFirstName = @OrderOwnerFirstName AND OrderOwnerNamePrefix = @OrderOwnerNamePrefix AND " & filter
        Dim count As Integer
        Try
            connection.Open()
            count = CInt(command.ExecuteScalar)
            connection.Close()
            entry.LogDate = Now
            entry.LogLevel = MiriLor.LogLevel.DEBUGGING
            entry.LogKey = "CheckPolicyNumber"
            entry.LogValue = filter
            logger.WriteEntry(entry)
            entry.LogValue = command.CommandText
            logger.WriteEntry(entry)
        Catch ex As Exception
            connection.Close()
            ' Failure value matches the other count methods.
            count = 987654321
            entry.LogDate = Now
            entry.LogLevel = MiriLor.LogLevel.CRITICAL
            entry.LogKey = "Check File Items Policy " & command.CommandText
            entry.LogValue = ex.Message
            logger.WriteEntry(entry)
        End Try
        Return count
    End Function
    ''' <summary>
    ''' Like InsertRecordCount, except the firstName value is compared against a column the caller
    ''' names instead of OrderOwnerFirstName.
    ''' </summary>
    Public Function InsertRecordCountWithKey(policyNumber As String, lastName As String, firstName As String, namePrefix As String, columnName As String) As Integer
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        Dim rowCount As Integer = CachedTables.PayCodeTable.Rows.Count
        Dim filter As String = Nothing
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        filter = "We no need use bulk insert for first version initial to SQL" & " SQL Text File Row Counts: " & BuildIdFilterList("NewOrders") & " "
        command.Connection = connection
        command.Parameters.AddWithValue("@PolicyNumber", policyNumber)
        command.Parameters.AddWithValue("@OrderOwnerLastName", lastName)
        command.Parameters.AddWithValue("@OrderOwnerFirstName", firstName)
        command.Parameters.AddWithValue("@OrderOwnerNamePrefix", namePrefix)
        Dim quotedColumnName As String
        ' QuoteIdentifier wraps the name in square brackets and doubles any closing bracket. For
        ' example, "OrderOwnerFirstName" becomes "[OrderOwnerFirstName]" and "a]b" becomes
        ' "[a]]b]", so the argument is always treated as one column name.
        Using builder As New SqlCommandBuilder
            quotedColumnName = builder.QuoteIdentifier(columnName)
        End Using
        ' The quoted column is compared with @OrderOwnerFirstName, so the firstName argument
        ' supplies the value for whichever column was named.
        command.CommandText = "Select COUNT(*) FROM NewOrders WHERE OrderOwnerLastName = @OrderOwnerLastName AND " & quotedColumnName & " = @OrderOwnerFirstName AND OrderOwnerNamePrefix = @OrderOwnerNamePrefix AND OrderPolicyNum = " & Config.GetPriceItemNumber() & " AND " & filter
        Dim count As Integer
        Try
            connection.Open()
            count = CInt(command.ExecuteScalar)
            connection.Close()
            entry.LogDate = Now
            entry.LogLevel = MiriLor.LogLevel.DEBUGGING
            entry.LogKey = "CheckPolicyNumber"
            entry.LogValue = filter
            logger.WriteEntry(entry)
            entry.LogValue = command.CommandText
            logger.WriteEntry(entry)
        Catch ex As Exception
            connection.Close()
            count = 987654321
            entry.LogDate = Now
            entry.LogLevel = MiriLor.LogLevel.CRITICAL
            entry.LogKey = "Check File Items Policy " & command.CommandText
            entry.LogValue = ex.Message
            logger.WriteEntry(entry)
        End Try
        Return count
    End Function

    ''' <summary>
    ''' Reads PolicyType, PolicyShellNum and productnumber for a policy matching the number and
    ''' owner names under the configured price item, using the alternate connection string. The
    ''' results go into a ReportSettings object.
    ''' </summary>
    Public Function LoadLookupResults(policyNumber As String, lastName As String, firstName As String, namePrefix As String) As ReportSettings
        Dim settings As New ReportSettings
        Dim connection As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString)
        Dim command As New SqlCommand
        Dim reader As SqlDataReader = Nothing
        command.Parameters.AddWithValue("@policynum", policyNumber)
        command.Parameters.AddWithValue("@policyownerlastname", lastName)
        command.Parameters.AddWithValue("@policyownerfirstname", firstName)
        command.Parameters.AddWithValue("@policyownernameprefix", namePrefix)
        command.Connection = connection
        ' The owner-name condition uses the column name PlocyOwnerLastName as written. Any rename
        ' of that column must keep this text in step.
        command.CommandText = "SELECT PolicyType,PolicyShellNum,productnumber FROM Policy WHERE PolicyNum = @policynum AND PlocyOwnerLastName = @policyownerlastname AND PolicyOwnerFirstName = @policyownerfirstname AND PolicyOwnerNamePrefix = @policyownernameprefix AND PolicyPriceItemnum =" & Config.GetPriceItemNumber() & " "
        Try
            connection.Open()
            reader = command.ExecuteReader
            With reader
                ' Each row overwrites the same four settings, so with several rows the last one
                ' read wins. With no rows, the settings come back exactly as constructed.
                Do While .Read
                    ' The label comes from the argument rather than from a column, so it is set
                    ' only when at least one row is read.
                    settings.SetLabel(policyNumber)
                    settings.SetCaption(reader("PolicyShellNum").ToString)
                    settings.SetHeader(reader("PolicyType").ToString)
                    settings.SetFooter(reader("productnumber").ToString)
                Loop
            End With
            connection.Close()
        Catch ex As Exception
            ' Errors are logged under GetCustInfo and swallowed. The caller receives whatever
            ' settings were filled before the failure.
            connection.Close()
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.LogDate = Now
            entry.LogLevel = MiriLor.LogLevel.ERRORS
            entry.LogKey = "GetCustInfo"
            entry.LogValue = ex.Message
            logger.WriteEntry(entry)
        End Try
        Return settings
    End Function

    ''' <summary>
    ''' Walks the installed services and restarts any named BGBService, BGCService or HRMService. A
    ''' Stopped service is started. A Running service is stopped, awaited for up to one minute, then
    ''' started. Any other state is left alone but still reports success. Only showMessages = 1
    ''' shows message boxes. Failures are logged at EVENTS.
    ''' </summary>
    Public Sub RestartServices(showMessages As Integer)
        ' Matching names from the installed list means an absent service is skipped rather than
        ' making the ServiceController calls throw.
        Dim services As ServiceController() = ServiceController.GetServices
        Dim service As ServiceController
        For Each service In services
            If service.ServiceName = "BGBService" Then
                Dim controller As New ServiceController("BGBService")
                Try
                    If (controller.Status.Equals(ServiceControllerStatus.Stopped)) Then
                        controller.Start()
                    ElseIf (controller.Status.Equals(ServiceControllerStatus.Running)) Then
                        controller.Stop()
                        ' Waiting matters because starting a service that is still stopping
                        ' throws. If it has not stopped within a minute, WaitForStatus throws,
                        ' control goes to the Catch, and the service is left stopped or stopping.
                        controller.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromMinutes(1))
                        ' Start returns without waiting for Running, so the success message only
                        ' means the start request was accepted.
                        controller.Start()
                    End If
                    ' Reached after either branch, and also when the status was neither Stopped
                    ' nor Running.
                    If showMessages = 1 Then
                        MsgBox("BGBService Start Success")
                    End If
                Catch ex As Exception
                    If showMessages = 1 Then
                        MsgBox("BGBService Start Fail")
                    End If

                    Dim logger As New ActivityLogger
                    Dim entry As New ActivityLogger.LogEntry
                    entry.LogDate = Now
                    entry.LogLevel = MiriLor.LogLevel.EVENTS
                    entry.LogKey = "BGBService Start Fail"
                    ' Written after any message box, so the log entry is delayed until the user
                    ' dismisses it.
                    entry.LogValue = ex.Message
                    logger.WriteEntry(entry)
                End Try
            ElseIf service.ServiceName = "BGCService" Then
                Dim controller As New ServiceController("BGCService")
                Try
                    If (controller.Status.Equals(ServiceControllerStatus.Stopped)) Then
                        controller.Start()
                    ElseIf (controller.Status.Equals(ServiceControllerStatus.Running)) Then
                        controller.Stop()
                        controller.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromMinutes(1))
                        controller.Start()
                    End If
                    If showMessages = 1 Then
                        MsgBox("BGCService Start Success")
                    End If
                Catch ex As Exception
                    If showMessages = 1 Then
                        MsgBox("BGCService Start Fail")
                    End If
                    Dim logger As New ActivityLogger
                    Dim entry As New ActivityLogger.LogEntry
                    entry.LogDate = Now
                    entry.LogLevel = MiriLor.LogLevel.EVENTS
                    ' The log key text is the same for all three services; only ex.Message
                    ' differs.
                    entry.LogKey = "BGBService Start Fail"
                    entry.LogValue = ex.Message
                    logger.WriteEntry(entry)
                End Try
            ElseIf service.ServiceName = "HRMService" Then
                Dim controller As New ServiceController("HRMService")
                Try
                    If (controller.Status.Equals(ServiceControllerStatus.Stopped)) Then
                        controller.Start()
                    ElseIf (controller.Status.Equals(ServiceControllerStatus.Running)) Then
                        controller.Stop()
                        controller.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromMinutes(1))
                        controller.Start()
                    End If
                    If showMessages = 1 Then
                        MsgBox("HRMService Start Success")
                    End If
                Catch ex As Exception
                    If showMessages = 1 Then
                        MsgBox("HRMService Start Fail")
                    End If
                    Dim logger As New ActivityLogger
                    Dim entry As New ActivityLogger.LogEntry
                    entry.LogDate = Now
                    entry.LogLevel = MiriLor.LogLevel.EVENTS
                    entry.LogKey = "BGBService Start Fail"
                    entry.LogValue = ex.Message
                    logger.WriteEntry(entry)
                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' Stops whichever of the three named services are Running, waiting up to one minute for each
    ''' in turn, so the call can block for about three minutes. Failures only appear as message
    ''' boxes when showMessages is 1; nothing is logged.
    ''' </summary>
    Public Sub StopServices(showMessages As Integer)
        Dim services As ServiceController() = ServiceController.GetServices
        Dim service As ServiceController
        For Each service In services
            If service.ServiceName = "BGBService" Then
                Dim controller As New ServiceController("BGBService")
                Try
                    If (controller.Status.Equals(ServiceControllerStatus.Running)) Then
                        controller.Stop()
                        ' A timeout here throws into the Catch, so the failure message is shown
                        ' even though the stop request was sent.
                        controller.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromMinutes(1))
                    End If
                    If showMessages = 1 Then
                        MsgBox("BGBService Stop Success")
                    End If
                Catch ex As Exception
                    If showMessages = 1 Then
                        MsgBox("BGBService Stop Fail")
                    End If
                End Try
            ElseIf service.ServiceName = "BGCService" Then
                Dim controller As New ServiceController("BGCService")
                Try
                    If (controller.Status.Equals(ServiceControllerStatus.Running)) Then
                        controller.Stop()
                        controller.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromMinutes(1))
                    End If
                    If showMessages = 1 Then
                        MsgBox("BGCService Stop Success")
                    End If
                Catch ex As Exception
                    If showMessages = 1 Then
                        MsgBox("BGCService Stop Fail")
                    End If
                End Try
            ElseIf service.ServiceName = "HRMService" Then
                Dim controller As New ServiceController("HRMService")
                Try
                    If (controller.Status.Equals(ServiceControllerStatus.Running)) Then
                        controller.Stop()
                        controller.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromMinutes(1))
                    End If
                    If showMessages = 1 Then
                        MsgBox("HRMService Stop Success")
                    End If
                Catch ex As Exception
                    If showMessages = 1 Then
                        MsgBox("HRMService Stop Fail")
                    End If
                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' Starts whichever of the three named services are Stopped and waits up to one minute for each
    ''' to reach Running. Services in any other state are untouched but still report success.
    ''' </summary>
    Public Sub StartServices(showMessages As Integer)
        Dim services As ServiceController() = ServiceController.GetServices
        Dim service As ServiceController
        For Each service In services
            If service.ServiceName = "BGBService" Then
                Dim controller As New ServiceController("BGBService")
                Try
                    If (controller.Status.Equals(ServiceControllerStatus.Stopped)) Then
                        controller.Start()
                        ' Waiting here means "Start Success" reflects a service that actually
                        ' reached Running, unlike RestartServices.
                        controller.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromMinutes(1))
                    End If
                    If showMessages = 1 Then
                        MsgBox("BGBService Start Success")
                    End If
                Catch ex As Exception
                    If showMessages = 1 Then
                        MsgBox("BGBService Start Fail")
                    End If
                End Try
            ElseIf service.ServiceName = "BGCService" Then
                Dim controller As New ServiceController("BGCService")
                Try
                    If (controller.Status.Equals(ServiceControllerStatus.Stopped)) Then
                        controller.Start()
                        controller.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromMinutes(1))
                    End If
                    If showMessages = 1 Then
                        MsgBox("BGCService Start Success")
                    End If
                Catch ex As Exception
                    If showMessages = 1 Then
                        MsgBox("BGCService Start Fail")
                    End If
                End Try
            ElseIf service.ServiceName = "HRMService" Then
                Dim controller As New ServiceController("HRMService")
                Try
                    If (controller.Status.Equals(ServiceControllerStatus.Stopped)) Then
                        controller.Start()
                        controller.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromMinutes(1))
                    End If
                    If showMessages = 1 Then
                        MsgBox("HRMService Start Success")
                    End If
                Catch ex As Exception
                    If showMessages = 1 Then
                        MsgBox("HRMService Start Fail")
                    End If
                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds an authentication header from Config and calls HelloWorld on the ProductTasks SOAP
    ''' client. It returns True only when the reply is exactly "Hello World".
    ''' </summary>
    Public Function CheckWebServiceConnection() As Boolean
        Dim header As New MiriLor.ProductTasks.AuthenticationHeader
        header.StoreLogin = Config.GetStoreLogin()
        header.StorePassword = Config.GetStorePassword()
        header.WebServiceKey = Config.GetWebServiceKey()
        Dim client As New MiriLor.ProductTasks.ProductTasksSoapClient
        Try
            Dim reply As String = client.HelloWorld(header)
            ' Close runs before the reply is checked, so an unexpected reply still releases the
            ' client and returns False without logging.
            client.Close()
            If reply = "Hello World" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Abort is used on the error path because closing a faulted WCF channel throws.
            client.Abort()
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.LogDate = Now
            entry.LogLevel = MiriLor.LogLevel.ERRORS
            entry.LogKey = "ProductTasksWebServicePing"
            entry.LogValue = ex.Message
            logger.WriteEntry(entry)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Builds a copy of value without any ".", "-" or "," characters. For example, "1.234-56,7"
    ''' gives "1234567". Len returns 0 for Nothing, so Nothing yields an empty string.
    ''' </summary>
    Public Function RemoveSeparators(value As String) As String
        Dim length As Integer = Len(value)
        Dim result As String = String.Empty
        Dim character As String = String.Empty
        Dim index As Integer = 0
        For index = 1 To length
            ' Mid is 1-based, which is why the loop runs from 1 to the length.
            character = Mid(value, index, 1)
            If character <> "." AndAlso character <> "-" AndAlso character <> "," Then
                result = result + character
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' A fresh cipher is built from the module key on each call, so changing EncryptionKey affects
    ''' the next call immediately.
    ''' </summary>
    Public Function EncryptValue(value As String) As String
        Dim key As String = DatabaseHelper.EncryptionKey
        Dim cipher As New StringCipher(key)
        Return cipher.Encrypt(value)
    End Function

    ''' <summary>
    ''' A CryptographicException, such as from a wrong key or corrupt input, comes back as the
    ''' literal "Bad", so callers must compare against that text. Other exception types propagate.
    ''' </summary>
    Public Function DecryptValue(value As String) As String
        Dim key As String = DatabaseHelper.EncryptionKey
        Dim cipher As New StringCipher(key)
        Try
            Return cipher.Decrypt(value)
        Catch e As System.Security.Cryptography.CryptographicException
            Return "Bad"
        End Try
    End Function
    ''' <summary>
    ''' Tries four code combinations in order and reads fieldName from the first one LookupIdByCodes
    ''' finds. The order is: DefaultCode with the three codes; DefaultCode with "-" for each code;
    ''' "-" group with the three codes; then all "-". With DefaultCode "X" and codes A, B, C, if
    ''' only the row ("-", A, B, C) exists, the third tier supplies the amount. If no tier matches,
    ''' the result stays 0.
    ''' </summary>
    Public Function FindDecimalValue(itemCode As String, groupCode As String, firstCode As String, secondCode As String, thirdCode As String, fieldName As String) As Decimal
        Dim result As New Decimal
        ' Each tier queries twice when it matches (lookup, then read), and each failed tier adds
        ' one lookup.
        If DatabaseHelper.LookupIdByCodes(itemCode, DatabaseHelper.DefaultCode, firstCode, secondCode, thirdCode) > 0 Then
            result = DatabaseHelper.GetAmountByCodes(itemCode, DatabaseHelper.DefaultCode, firstCode, secondCode, thirdCode, fieldName)
        ElseIf DatabaseHelper.LookupIdByCodes(itemCode, DatabaseHelper.DefaultCode, "-", "-", "-") > 0 Then
            result = DatabaseHelper.GetAmountByCodes(itemCode, DatabaseHelper.DefaultCode, "-", "-", "-", fieldName)
        ElseIf DatabaseHelper.LookupIdByCodes(itemCode, "-", firstCode, secondCode, thirdCode) > 0 Then
            result = DatabaseHelper.GetAmountByCodes(itemCode, "-", firstCode, secondCode, thirdCode, fieldName)
        ElseIf DatabaseHelper.LookupIdByCodes(itemCode, "-", "-", "-", "-") > 0 Then
            result = DatabaseHelper.GetAmountByCodes(itemCode, "-", "-", "-", "-", fieldName)
        End If
        Return result
    End Function
    ''' <summary>
    ''' Uses the same four-tier order as FindDecimalValue but returns the QueryMetricRows result.
    ''' When no tier matches, it returns a newly constructed AmountRecord.
    ''' </summary>
    Public Function FindPriceQuote(itemCode As String, groupCode As String, firstCode As String, secondCode As String, thirdCode As String) As AmountRecord
        Dim quote As New AmountRecord
        If DatabaseHelper.LookupIdByCodes(itemCode, DatabaseHelper.DefaultCode, firstCode, secondCode, thirdCode) > 0 Then
            quote = DatabaseHelper.QueryMetricRows(itemCode, DatabaseHelper.DefaultCode, firstCode, secondCode, thirdCode)
        ElseIf DatabaseHelper.LookupIdByCodes(itemCode, DatabaseHelper.DefaultCode, "-", "-", "-") > 0 Then
            quote = DatabaseHelper.QueryMetricRows(itemCode, DatabaseHelper.DefaultCode, "-", "-", "-")
        ElseIf DatabaseHelper.LookupIdByCodes(itemCode, "-", firstCode, secondCode, thirdCode) > 0 Then
            quote = DatabaseHelper.QueryMetricRows(itemCode, "-", firstCode, secondCode, thirdCode)
        ElseIf DatabaseHelper.LookupIdByCodes(itemCode, "-", "-", "-", "-") > 0 Then
            quote = DatabaseHelper.QueryMetricRows(itemCode, "-", "-", "-", "-")
        End If
        Return quote
    End Function
    ''' <summary>
    ''' Same tier order and zero-when-unmatched result as FindDecimalValue, returning the fieldName
    ''' amount from the first tier that LookupIdByCodes finds.
    ''' </summary>
    Public Function FindDecimalFallback(itemCode As String, groupCode As String, firstCode As String, secondCode As String, thirdCode As String, fieldName As String) As Decimal
        Dim result As New Decimal
        If DatabaseHelper.LookupIdByCodes(itemCode, DatabaseHelper.DefaultCode, firstCode, secondCode, thirdCode) > 0 Then
            result = DatabaseHelper.GetAmountByCodes(itemCode, DatabaseHelper.DefaultCode, firstCode, secondCode, thirdCode, fieldName)
        ElseIf DatabaseHelper.LookupIdByCodes(itemCode, DatabaseHelper.DefaultCode, "-", "-", "-") > 0 Then
            result = DatabaseHelper.GetAmountByCodes(itemCode, DatabaseHelper.DefaultCode, "-", "-", "-", fieldName)
        ElseIf DatabaseHelper.LookupIdByCodes(itemCode, "-", firstCode, secondCode, thirdCode) > 0 Then
            result = DatabaseHelper.GetAmountByCodes(itemCode, "-", firstCode, secondCode, thirdCode, fieldName)
        ElseIf DatabaseHelper.LookupIdByCodes(itemCode, "-", "-", "-", "-") > 0 Then
            result = DatabaseHelper.GetAmountByCodes(itemCode, "-", "-", "-", "-", fieldName)
        End If
        Return result

    End Function

End Module
