Imports System.Data.SqlClient
Imports System.IO
Imports Newtonsoft.Json
Imports System.Net.Mail

Partial Module DataAccess2

    Public Sub RunStartup()
        Dim vnLogEngine As New Logger
        Dim vmLog As New Logger.LogEntry

        Try

            If File.Exists(LockPath) = False Then

                If Config.PoolingEnabled = True Then

                    File.Create(LockPath).Dispose()

                    If Config.TimeZoneMode = "UTC" Then
                        OrderImportModule.ImportStoreOrders(Config.CompanyId)
                    ElseIf Config.TimeZoneMode = "CST" Then
                        OrderImporter.ImportNewOrders(Config.CompanyId)
                    ElseIf Config.TimeZoneMode = "PST" Then
                        OrderImportModule2.ImportNewOrders(Config.CompanyId)
                    ElseIf Config.TimeZoneMode = "CSTandPST" Then
                        OrderImportModule.ImportStoreOrders(Config.CompanyId)
                        OrderImporter.ImportNewOrders(Config.CompanyId)
                    ElseIf Config.TimeZoneMode = "ESTandPST" Then
                        OrderImportModule.ImportStoreOrders(Config.CompanyId)
                        OrderImportModule2.ImportNewOrders(Config.CompanyId)
                    End If

                    Threading.Thread.Sleep(5000)
                    DeleteLockFile2()

                Else

                    vmLog.SetValue(Now)
                    vmLog.SetValue(LogLevel.INFORMATIONAL)
                    vmLog.SetValue("File")
                    vmLog.SetMessage("Order Pooling is disabled.")
                    vnLogEngine.Log(vmLog)

                End If

            Else

                vmLog.SetValue(Now)
                vmLog.SetValue(LogLevel.INFORMATIONAL)
                vmLog.SetValue("File")
                vmLog.SetMessage("Can not start job. Pooling file already being used by another process.")
                vnLogEngine.Log(vmLog)

            End If

        Catch vnException As Exception

            vmLog.SetValue(Now)
            vmLog.SetValue(LogLevel.CRITICAL)
            vmLog.SetValue("File")
            vmLog.SetMessage(vnException.Message)
            vnLogEngine.Log(vmLog)

            'On an file access error, delete the pooling file
            DeleteLockFile2()

        End Try


    End Sub
    ''' <summary>
    ''' Removes the pooling file
    ''' </summary>
    ''' <remarks>
    ''' try to delete the file up to twenty times in case there is an issue 
    ''' during a pool run that prevents the file from being deleted.
    ''' </remarks>
    Public Sub DeleteLockFile2()

        'Remove Pooling File
        If File.Exists(LockPath) = True Then
            For vnI = 1 To 20
                Try

                    File.Delete(LockPath)
                    Exit For

                Catch vnException As Exception

                    If vnI = 20 Then
                        'If the last attempt fails, log as a critical exception
                        Dim vnLogEngine As New Logger
                        Dim vmLog As New Logger.LogEntry

                        vmLog.SetValue(Now)
                        vmLog.SetValue(LogLevel.CRITICAL)
                        vmLog.SetValue("Pooling File")
                        vmLog.SetMessage("Failed to delete pooling file for 10 minutes: " & LockPath & ". Error: " & vnException.Message)
                        vnLogEngine.Log(vmLog)
                    Else
                        Threading.Thread.Sleep(10000)
                    End If

                End Try
            Next
        End If


    End Sub
    ''' <summary>
    ''' Locks the pooling file
    ''' </summary>
    ''' <remarks>
    ''' This operation is performed to prevent the same pool from being initiated multiple times
    ''' </remarks>
    Public Sub CreateMarkerFile()

        Dim vnLogEngine As New Logger
        Dim vmLog As New Logger.LogEntry

        Try
            If File.Exists(MarkerPath) = False Then

                File.Create(MarkerPath).Dispose()

                vmLog.SetValue(Now)
                vmLog.SetValue(LogLevel.INFORMATIONAL)
                vmLog.SetValue("File")
                vmLog.SetMessage("Shipment Pooling file successfully locked.")
                vnLogEngine.Log(vmLog)

            Else

                vmLog.SetValue(Now)
                vmLog.SetValue(LogLevel.INFORMATIONAL)
                vmLog.SetValue("File")
                vmLog.SetMessage("Shipment pooling file is already in use.")
                vnLogEngine.Log(vmLog)

            End If

        Catch vnException As Exception

            vmLog.SetValue(Now)
            vmLog.SetValue(LogLevel.CRITICAL)
            vmLog.SetValue("File")
            vmLog.SetMessage(vnException.Message)
            vnLogEngine.Log(vmLog)

            'Errors on file unlocking are not to be treated as exceptions. Exceptions might cause file to remain and
            ' malfunction the program
            DeleteMarkerFile()

        End Try

    End Sub
    ''' <summary>
    ''' Unlocks the pooling file
    ''' </summary>
    ''' <remarks>
    ''' try to delete the file up to twenty times in case there is an issue 
    ''' during a pool run that prevents the file from being deleted.
    ''' </remarks>
    Public Sub DeleteMarkerFile()

        'Remove Pooling File
        If File.Exists(MarkerPath) = True Then
            For vnI = 1 To 20
                Try

                    File.Delete(MarkerPath)
                    Exit For

                Catch vnException As Exception

                    If vnI = 20 Then
                        'If the last attempt fails, log as a critical exception
                        Dim vnLogEngine As New Logger
                        Dim vmLog As New Logger.LogEntry

                        vmLog.SetValue(Now)
                        vmLog.SetValue(LogLevel.CRITICAL)
                        vmLog.SetValue("Pooling File")
                        vmLog.SetMessage("Failed to delete pooling file for 10 minutes: " & MarkerPath & ". Error: " & vnException.Message)
                        vnLogEngine.Log(vmLog)
                    Else
                        Threading.Thread.Sleep(10000)
                    End If

                End Try
            Next
        End If


    End Sub

    Public Function InsertLogEntry(ByVal order As String, ByVal poNumber As String, ByVal orderType As String, ByVal orderReferenceNumber As String, ByVal entity As String) As String

        'Create Database Connection
        Dim connection As New System.Data.SqlClient.SqlConnection(BuildAlternateConnectionString)
        Dim command As New SqlCommand
        Dim result As String = String.Empty

        Dim vmLogEngine As New Logger
        Dim logEntry As New Logger.LogEntry

        logEntry.SetValue("CreateOrderInCloud")
        logEntry.SetValue(Now)

        command.Parameters.AddWithValue("@order", order)
        command.Parameters.AddWithValue("@login", Config.Login)
        command.Parameters.AddWithValue("@POnumber", poNumber)
        command.Parameters.AddWithValue("@orderType", orderType)
        command.Parameters.AddWithValue("@OrderReferenceNumber", orderReferenceNumber)
        command.Parameters.AddWithValue("@entity", entity)


        'Create SQL Statement
        command.Connection = connection
        command.CommandText = "SELECT " & Config.DatabaseName & ".dbo.eiLSCPCreateOrderInCloud(@order,@login,@POnumber,@orderType, @OrderReferenceNumber,@entity)"

        Try
            'Execute SQL Statement
            connection.Open()
            result = CStr(command.ExecuteScalar)
            connection.Close()

            logEntry.SetValue(LogLevel.INFORMATIONAL)
            logEntry.SetMessage("Order: " & order & " created with Order Number " & result)
            vmLogEngine.Log(logEntry)

        Catch vnException As Exception

            'Catch any error with the SQL Server Transaction
            connection.Close()
            result = String.Empty

            logEntry.SetValue(LogLevel.ERRORS)
            logEntry.SetMessage(vnException.Message)
            vmLogEngine.Log(logEntry)

        End Try

        If result = Nothing Then
            result = String.Empty
        End If

        command.Dispose()
        connection.Dispose()

        Return result

    End Function

    Public Function EscapeQuotes(ByVal text As String) As String

        'Variable for character position
        Dim position As Integer = 0

        'Variable for Length
        Dim length As Integer = Len(text)

        'Variable to store the quote character
        Dim quote As String = "'"

        'Variable to Store Character
        Dim character As String = String.Empty

        'Variable for newly escaped text
        Dim result As String = String.Empty

        'Loop characters and double the quotes
        For position = 1 To length

            'Get single character
            character = Mid(text, position, 1)

            Select Case character
                Case quote

                    'Add character and quote
                    result = result & character & quote

                Case Else

                    'Add character
                    result = result & character

            End Select

        Next

        Return result

    End Function

    Public Function ParseToDataTable(ByVal text As String) As DataTable

        Dim dimensions As New DataTable("Dimensions")
        Dim entries As String() = Split(text, "|")
        Dim row As DataRow
        Dim values As String()
        Dim index As Integer

        dimensions.Columns.Add("Depth")
        dimensions.Columns.Add("Height")
        dimensions.Columns.Add("Width")

        Try
            For index = 0 To entries.Length - 1
                row = dimensions.NewRow
                values = Split(entries(index), ";")
                row("Depth") = values(0)
                row("Height") = values(1)
                row("Width") = values(2)
                dimensions.Rows.Add(row)
            Next
        Catch vnException As Exception
            Dim vmLogEngine As New Logger
            Dim logEntry As New Logger.LogEntry

            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.ERRORS)
            logEntry.SetValue("Create Order Transaction")
            logEntry.SetMessage(vnException.Message)
            vmLogEngine.Log(logEntry)

            IsReady = True
        End Try

        Return dimensions

    End Function

    Public Function RecordExists(ByVal orderNumber As String) As Boolean

        Dim connection As New System.Data.SqlClient.SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand
        Dim count As Integer
        Dim logEntry As Logger.LogEntry

        'Create SQL Statement
        command.Connection = connection
        command.Parameters.AddWithValue("@order", orderNumber)
        command.CommandText = "SELECT COUNT(ID) FROM " & Config.DatabaseName & ".dbo.eiLSCPItemData WHERE order_number=@order"

        Try
            'Execute SQL Statement
            connection.Open()
            count = CInt(command.ExecuteScalar)
            connection.Close()
        Catch vnException As Exception

            'Catch any error with the SQL Server Transaction
            connection.Close()
            count = 0

            Dim vmLogEngine As New Logger
            logEntry = New Logger.LogEntry

            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.CRITICAL)
            logEntry.SetValue("Verify Order Exist")
            logEntry.SetMessage(vnException.Message)
            vmLogEngine.Log(logEntry)

        End Try

        'Create return value
        If count > 0 Then
            RecordExists = True
        Else
            RecordExists = False
        End If

    End Function

    Public Function GetNextSequence(ByVal salesId As String) As Integer

        Dim connection As New System.Data.SqlClient.SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand

        'Create SQL Statement
        command.Connection = connection
        command.Parameters.AddWithValue("@SalesID", salesId)
        command.CommandText = "SELECT MAX(CAST(SUBSTRING([LineNumber], LEN(@SalesID) + 1, 5) AS INT)) AS NumberOfLines FROM " & Config.DatabaseName & ".[SALESLINE] WHERE SALESID=@SalesID"

        Try
            'Execute SQL Statement
            connection.Open()
            Dim scalar As Object = command.ExecuteScalar
            If Not IsDBNull(scalar) Then GetNextSequence = CInt(scalar)
            connection.Close()
        Catch vnException As Exception
            GetNextSequence = 0
            connection.Close()

            Dim vmLogEngine As New Logger
            Dim logEntry As New Logger.LogEntry

            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.ERRORS)
            logEntry.SetValue("Get Next Sequence")
            logEntry.SetMessage(vnException.Message)
            vmLogEngine.Log(logEntry)
            Throw
        End Try

        Return GetNextSequence + 1

    End Function

    Public Function GetNextIndex(ByVal salesId As String) As Integer

        Dim connection As New System.Data.SqlClient.SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand

        'Create SQL Statement
        command.Connection = connection
        command.Parameters.AddWithValue("@SalesID", salesId)
        command.CommandText = "SELECT MAX(CAST(SUBSTRING([LineNumber], LEN(@SalesID) + 1, 10) AS INT)) AS NumberOfLines FROM " & Config.DatabaseName & ".[SALESLINE] WHERE SALESID=@SalesID"

        Try
            'Execute SQL Statement
            connection.Open()
            Dim scalar As Object = command.ExecuteScalar
            If Not IsDBNull(scalar) Then GetNextIndex = CInt(scalar)
            connection.Close()
        Catch vnException As Exception
            GetNextIndex = 0
            connection.Close()

            Dim vmLogEngine As New Logger
            Dim logEntry As New Logger.LogEntry

            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.ERRORS)
            logEntry.SetValue("Get Next Index")
            logEntry.SetMessage(vnException.Message)
            vmLogEngine.Log(logEntry)
            Throw
        End Try

        Return GetNextIndex + 1

    End Function

    Public Sub DownloadInstaller()

        Try
            My.Computer.Network.DownloadFile(DownloadUrl, DataFilePath)
        Catch vnException As Exception
            Dim vmLogEngine As New Logger
            Dim logEntry As New Logger.LogEntry

            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.ERRORS)
            logEntry.SetValue("Download Update")
            logEntry.SetMessage(vnException.Message)
            vmLogEngine.Log(logEntry)
        End Try

    End Sub

    Public Function GetInstalledVersion() As String

        If File.Exists(DataFilePath) Then
            GetInstalledVersion = FileVersionInfo.GetVersionInfo(DataFilePath).ProductVersion
        Else
            GetInstalledVersion = "0.0.0.0"
        End If

        Return Trim(GetInstalledVersion)

    End Function

    Public Function IsNewerThan(ByVal serverVersion As String) As Boolean

        Dim localVersion As New Version(GetInstalledVersion)
        Dim remoteVersion As New Version(serverVersion)

        If localVersion.CompareTo(remoteVersion) > 0 Then
            'Local version is greater than server version
            IsNewerThan = True
        Else
            'Local version is equal or less than server version
            IsNewerThan = False
        End If

    End Function

    Public Sub PromptAndLaunchInstaller()

        Dim vnResponse As MsgBoxResult
        vnResponse = MsgBox("A new version of the BelviLio is ready for you. Would you like to update? This service will be restarted shortly.", MsgBoxStyle.YesNo, "Update Available!")

        If vnResponse = MsgBoxResult.Yes Then
            Process.Start(DataFilePath, "/norestart")
        End If

    End Sub

    Public Sub CheckForUpdate()

        If File.Exists(DataFilePath) Then

            If IsNewerThan(LatestVersion) And Not AppState.CheckVersion(GetInstalledVersion()) Then
                'Installer still present and version is allowed to be reinstalled. Prompt user to update again
                PromptAndLaunchInstaller()
            Else
                'Installer still present and version not allowed. Delete Installer
                Threading.Thread.Sleep(1000)
                File.Delete(DataFilePath)
            End If

        Else
            If AppState.CheckVersion(LatestVersion) Then
                'Installer not present
                DownloadInstaller()
            End If
        End If

    End Sub

    Public Sub ApplyUpdate()

        Dim vnLogEngine As New Logger
        Dim vmLog As New Logger.LogEntry

        vmLog.SetValue(Now)
        vmLog.SetValue(LogLevel.INFORMATIONAL)
        vmLog.SetValue("Update")

        If File.Exists(DataFilePath) Then
            'Update File is present
            If IsNewerThan(LatestVersion) And AppState.CheckVersion(GetInstalledVersion()) Then
                File.Delete(DataFilePath)
            End If

            vmLog.SetValue(Now)
            vmLog.SetMessage("Previous update file was deleted after success update.")
            vnLogEngine.Log(vmLog)

        Else
            'Update File not present
            If AppState.CheckVersion(LatestVersion) Then
                DownloadInstaller()
                vmLog.SetValue(Now)
                vmLog.SetMessage("Update file Downloaded from server.")
                vnLogEngine.Log(vmLog)
            End If

        End If

    End Sub

    Public Sub ProcessPendingIds()

        Dim connection As New System.Data.SqlClient.SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand

        'Create SQL Statement
        command.Connection = connection

        command.Parameters.AddWithValue("@InternalOrderStatus", Config.InternalOrderStatus)
        command.Parameters.AddWithValue("@TimeZone", Config.TimeZoneMode)
        command.Parameters.AddWithValue("@APISite", Config.ApiSite)
        command.Parameters.AddWithValue("@JobExecutionInterval", Config.JobExecutionInterval)
        command.Parameters.AddWithValue("@OrderStatus", Config.OrderStatus)
        command.Parameters.AddWithValue("@PickStatus", Config.PickStatus)
        command.Parameters.AddWithValue("@CompanyID", Config.CompanyId)

        'Create SQL Statement
        command.CommandText = "SELECT * FROM " & Config.DatabaseName & ".dbo.eiLSCPOrderHeaderData WHERE (RequestedPickDateTime IS NULL OR CONVERT(date, RequestedPickDateTime) > dbo.eiLSCPLookupPickDate(@InternalOrderStatus,@TimeZone)) AND APISite=@APISite"

        Try
            'Execute SQL Statement
            connection.Open()

            'Create instance of SQLReader Object to hold transaction
            Dim reader As System.Data.SqlClient.SqlDataReader = command.ExecuteReader

            With reader
                While .Read
                    SqlDataAccess.DeleteRecord(CLng(Val(CLng(reader.GetSqlInt64(0)))))
                End While
            End With

            connection.Close()

        Catch vnException As Exception

            'Catch any error with the SQL Server Transaction
            connection.Close()

            Dim vmLogEngine As New Logger
            Dim logEntry As New Logger.LogEntry

            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.ERRORS)
            logEntry.SetValue("Process Pending Ids")
            logEntry.SetMessage(vnException.Message)
            vmLogEngine.Log(logEntry)

        End Try

    End Sub

    Public Sub Delay(ByVal multiplier As Integer)

        Dim index As Integer = 0
        Dim limit As Integer = multiplier * 100000

        For index = 1 To limit
        Next
    End Sub

    Public Function VerifyLogDatabase() As Boolean

        'Verify Connection
        Dim connection As New System.Data.SqlClient.SqlConnection(BuildAlternateConnectionString)
        Dim command As New SqlCommand

        'Create SQL Statement
        command.Connection = connection
        command.CommandText = "SELECT 1"

        Try
            'Execute SQL Statement
            connection.Open()
            command.ExecuteNonQuery()
            connection.Close()
            VerifyLogDatabase = True
        Catch vnException As Exception
            connection.Close()
            VerifyLogDatabase = False
        End Try

        'Dispose of the SQLCommand and connection
        command.Dispose()
        connection.Dispose()

        Return VerifyLogDatabase
    End Function

    Public Function VerifyDatabase() As Boolean

        'Create Database Connection
        Dim connection As New System.Data.SqlClient.SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand

        'Create SQL Statement
        command.Connection = connection
        command.CommandText = "SELECT 1"

        Try
            'Execute SQL Statement
            connection.Open()
            command.ExecuteNonQuery()
            connection.Close()
            VerifyDatabase = True
        Catch vnException As Exception
            connection.Close()
            VerifyDatabase = False
        End Try

        'Dispose of the SQLCommand and connection
        command.Dispose()
        connection.Dispose()

        Return VerifyDatabase

    End Function

    Public Function LookupCodeByPrefix(ByVal apiValue As String) As String

        Dim code As String = String.Empty
        Dim apiString As String
        Dim lastIndex = ApiData.Item.Rows.Count - 1
        For index = 0 To lastIndex

            'IF ApiCo=Dynamics Code THEN display corresponding BC/CRM Code
            apiString = ApiData.Item(index).apistring
            Dim length As Integer = Len(apiString)

            If apiString = apiValue Or apiString = Left(apiValue, length) Then
                code = ApiData.Item(index).code
            End If

        Next

        Return code

    End Function

    Public Function LookupCodeExact(ByVal apiValue As String) As String

        Dim code As String = String.Empty
        Dim index As Integer

        Dim lastIndex As Integer = ApiData.Config.Rows.Count - 1
        For index = 0 To lastIndex
            'IF SourceCo=Visibility Code THEN display corresponding BC/CRM Code
            If (ApiData.Config(index).apistring = apiValue) Then
                code = ApiData.Config(index).code
            End If

        Next

        'Debug Log
        Dim vmLogEngine As New Logger
        Dim logEntry As New Logger.LogEntry

        logEntry.SetValue(Now)
        logEntry.SetValue(LogLevel.DEBUGGING)
        logEntry.SetValue("2. LookupSourceCO")
        logEntry.SetMessage("Look Up DataKey" + code)
        vmLogEngine.Log(logEntry)

        Return code

    End Function

    Public Function BuildIdList(ByVal fieldName As String) As String

        Dim rowCount As Integer = ApiData.PayCode.Rows.Count
        Dim index As Integer = 0
        Dim conditions As String = String.Empty
        Dim lastIndex As Integer = rowCount - 1

        For index = 0 To lastIndex
            'If its the first line of the condition
            If index = 0 Then
                'Initialize the Variable
                conditions = fieldName & " = '" & ApiData.PayCode(index).id & "'"
            Else
                'Add new line to the conditions
                conditions = conditions & " or " & fieldName & " = '" & ApiData.PayCode(index).id & "'"
            End If
        Next

        'Debug Log
        Dim vmLogEngine As New Logger
        Dim logEntry As New Logger.LogEntry

        logEntry.SetValue(Now)
        logEntry.SetValue(LogLevel.DEBUGGING)
        logEntry.SetValue("1. LookupDimensions")
        logEntry.SetMessage("Shipping Dimensions" + conditions)
        vmLogEngine.Log(logEntry)

        Return conditions

    End Function

    Public Function FetchEncodedValue(ByVal order As String) As String

        'Create Database Connection
        Dim connection As New System.Data.SqlClient.SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand

        Dim vnLogEngine As New Logger
        Dim vmLog As New Logger.LogEntry

        'Create SQL Statement
        command.Connection = connection
        command.Parameters.AddWithValue("@order", order)
        command.CommandText = "SELECT " & Config.DatabaseName & ".dbo.eiLSCPLookUpAPIPONumberFromCRM(@order)"

        Try
            'Execute SQL Statement
            connection.Open()
            FetchEncodedValue = CStr(command.ExecuteScalar)
            connection.Close()

        Catch vnException As Exception

            'Catch any error with the SQL Server Transaction
            connection.Close()
            FetchEncodedValue = String.Empty

            vmLog.SetValue(Now)
            vmLog.SetValue(LogLevel.ERRORS)
            vmLog.SetValue("Lookup CorrespondingPO")
            vmLog.SetMessage(vnException.Message)
            vnLogEngine.Log(vmLog)

        End Try

        vmLog.SetValue(Now)
        vmLog.SetValue(LogLevel.DEBUGGING)
        vmLog.SetValue("Lookup CorrespondingPO")
        vmLog.SetMessage("Corresponding PO Number for order " + order + " Raw : " + FetchEncodedValue)
        vnLogEngine.Log(vmLog)

        FetchEncodedValue = Net.WebUtility.HtmlEncode(FetchEncodedValue)

        vmLog.SetValue(Now)
        vmLog.SetValue(LogLevel.DEBUGGING)
        vmLog.SetValue("Lookup CorrespondingPO")
        vmLog.SetMessage("Corresponding PO Number for order " + order + " Encoded : " + FetchEncodedValue)
        vnLogEngine.Log(vmLog)

        Return FetchEncodedValue

    End Function

    Public Function TryInsertRecord(ByVal salesId As String, ByVal order As String, ByVal poNumber As String, ByVal orderType As String, ByVal orderReferenceNumber As String) As Boolean

        'Create Database Connection
        Dim connection As New System.Data.SqlClient.SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand
        Dim result As Integer

        command.Connection = connection
        command.Parameters.AddWithValue("@SalesID", salesId)
        command.Parameters.AddWithValue("@order", order)
        command.Parameters.AddWithValue("@POnumber", poNumber)
        command.Parameters.AddWithValue("@orderType", orderType)
        command.Parameters.AddWithValue("@OrderReferenceNumber", orderReferenceNumber)

        'Create SQL Statement
        command.CommandText = "EXEC " & Config.DatabaseName & ".dbo.eiLSCPCreateOrderSync @SalesID,@order,@POnumber,@orderType,@OrderReferenceNumber"

        Try
            'Execute SQL Statement
            connection.Open()
            result = CInt(command.ExecuteScalar)
            connection.Close()
        Catch vnException As Exception

            'Catch any error with the SQL Server Transaction
            connection.Close()
            result = 0

            Dim vmLogEngine As New Logger
            Dim logEntry As New Logger.LogEntry

            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.ERRORS)
            logEntry.SetValue("Create Order In Sales Order")
            logEntry.SetMessage(vnException.Message)
            vmLogEngine.Log(logEntry)

        End Try

        If result = Nothing Then
            TryInsertRecord = False
        Else
            TryInsertRecord = True
        End If

    End Function

    Public Function SendMail(ByVal toAddress As String, ByVal fromAddress As String, ByVal subject As String, ByVal body As String) As String
        'Declared Variables
        Dim sender As New System.Net.Mail.MailAddress(Trim(fromAddress))
        Dim recipient As New System.Net.Mail.MailAddress(Trim(toAddress))
        Dim message As New System.Net.Mail.MailMessage(sender, recipient)
        Dim client As New System.Net.Mail.SmtpClient(Config.SmtpServer(), CInt(Config.SmtpPort()))
        Dim logEngine As New Logger
        Dim logEntry As New Logger.LogEntry

        'Create Email Object
        message.Priority = System.Net.Mail.MailPriority.High
        message.Subject = Trim(subject)
        message.Body = body

        'Try to send the email and log any errors
        Try
            client.Send(message)

            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.DEBUGGING)
            logEntry.SetValue("Send Email")
            logEntry.SetMessage("Success")
            logEngine.Log(logEntry)

            SendMail = "Success"
        Catch vnException As System.Exception

            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.ERRORS)
            logEntry.SetValue("Send Email")
            logEntry.SetMessage(vnException.Message)
            logEngine.Log(logEntry)

            SendMail = vnException.Message
        End Try

        message.Dispose()
        client.Dispose()

    End Function

    Public Function ValidateKeyExists(ByVal orderString As String) As Boolean

        Dim vmLogEngine As New Logger
        Dim logEntry As New Logger.LogEntry

        'Create Database Connection
        Dim connection As New SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand

        'Create SQL Statement
        command.Connection = connection
        command.Parameters.AddWithValue("@orderstring", orderString)
        command.CommandText = "SELECT COUNT(*) FROM " & Config.DatabaseName & ".[ei3PLLookup-CustomerAPI] WHERE CustomerAPI = @orderstring"

        Dim keyCount As Integer
        Try
            'Execute SQL Statement
            connection.Open()
            keyCount = CInt(command.ExecuteScalar)
            connection.Close()
        Catch vnException As Exception
            connection.Close()
            keyCount = 0

            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.ERRORS)
            logEntry.SetValue("Account Number Empty")
            logEntry.SetMessage(vnException.Message)
            vmLogEngine.Log(logEntry)
        End Try

        If Trim(orderString) = ("SKIPVERIFY") Then
            'Force Value of keyCount for Order is not Returned
            keyCount = 0
        End If

        If keyCount = 0 Then
            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.DEBUGGING)
            logEntry.SetValue("Account Number Empty")
            logEntry.SetMessage("Account Number is Empty. Inbound API JSON Order Request is Empty for Dynamics Order: " + orderString)
            vmLogEngine.Log(logEntry)

            ValidateKeyExists = False

        Else
            'Return value greater 0, return true to continue creating order
            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.DEBUGGING)
            logEntry.SetValue("Account Number Empty")
            logEntry.SetMessage("Account Number is not empty for For Dynamics Order: " + orderString)
            vmLogEngine.Log(logEntry)

            ValidateKeyExists = True
        End If

    End Function

    Public Function FetchStringValue(ByVal orderString As String) As String

        'Create Database Connection
        Dim connection As New System.Data.SqlClient.SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand

        'Created SQL Statement
        command.Connection = connection
        command.Parameters.AddWithValue("@orderstring", orderString)
        command.CommandText = "SELECT rev FROM " & Config.DatabaseName & ".[ei3PLLookup-CustomerAPI] WHERE CustomerAPI = @orderstring"

        'Create String to perform lookup
        Try
            'Execute SQL Statement
            connection.Open()
            FetchStringValue = CStr(command.ExecuteScalar)
            connection.Close()
        Catch vnException As Exception
            'Catch any error with the SQL Server Transaction
            connection.Close()
            FetchStringValue = "SourceCompany"

            Dim vnLogEngine As New Logger
            Dim vmLog As New Logger.LogEntry

            vmLog.SetValue(Now)
            vmLog.SetValue(LogLevel.ERRORS)
            vmLog.SetValue("Lookup SourceCompany")
            vmLog.SetMessage(vnException.Message)
            vnLogEngine.Log(vmLog)
        End Try

    End Function

End Module
