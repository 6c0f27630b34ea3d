Imports System.Data.SqlClient
Imports System.Threading

Partial Module DatabaseHelper

    Public CurrentVersion As String

    Public HasParseError As Boolean

    Public UpdateUrl As String

    Public UpdateFilePath As String

    Public StartupFlagPath As String

    Public SecondaryFlagPath As String

    Public Sub RunStartupTasks()
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        Try
            If System.IO.File.Exists(StartupFlagPath) = False Then
                If Config.IsValidClient = True Then
                    System.IO.File.Create(StartupFlagPath).Dispose()
                    If Config.IntegrationType = "MR-CPI-SOAP-01" Then
                        OrderSyncProcessor.ProcessNewTransactions(Config.CustomerHierarchy)
                    ElseIf Config.IntegrationType = "MR-CPI-SAGEX3-06" Then
                        OrderImporter2.ProcessNewOrders(Config.CustomerHierarchy)
                    ElseIf Config.IntegrationType = "MR-CPI-DELAR-01" Then
                        OrderImporter.ProcessNewOrders(Config.CustomerHierarchy)
                    ElseIf Config.IntegrationType = "MR-CPI-DELAR-01+MR-CPI-SOAP-01" Then
                        OrderSyncProcessor.ProcessNewTransactions(Config.CustomerHierarchy)
                        OrderImporter2.ProcessNewOrders(Config.CustomerHierarchy)
                    ElseIf Config.IntegrationType = "MR-CPI-DELAR-01+MR-CPI-SAGEX3-06" Then
                        OrderSyncProcessor.ProcessNewTransactions(Config.CustomerHierarchy)
                        OrderImporter.ProcessNewOrders(Config.CustomerHierarchy)
                    End If
                    Thread.Sleep(5000)
                    DeleteFlagFile()
                Else
                    entry.SetField(Now())
                    entry.SetField(LogLevel.INFORMATIONAL)
                    entry.SetField("Upgrade()")
                    entry.SetMessage("You must be a valid client to perform an upgrade.")
                    logger.WriteEntry(entry)
                End If
            Else
                entry.SetField(Now())
                entry.SetField(LogLevel.INFORMATIONAL)
                entry.SetField("Upgrade()")
                entry.SetMessage("Upgrading is turned off.")
                logger.WriteEntry(entry)
            End If
        Catch ex As Exception
            entry.SetField(Now())
            entry.SetField(LogLevel.CRITICAL)
            entry.SetField("Upgrade()")
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
            DeleteFlagFile()
        End Try
    End Sub

    Public Sub DeleteFlagFile()
        If System.IO.File.Exists(StartupFlagPath) = True Then
            For attempt As Integer = 1 To 20
                Try
                    System.IO.File.Delete(StartupFlagPath)
                    Exit For
                Catch ex As Exception
                    If attempt = 20 Then
                        Dim logger As New ActivityLogger
                        Dim entry As New ActivityLogger.LogEntry
                        entry.SetField(Now())
                        entry.SetField(LogLevel.CRITICAL)
                        entry.SetField("EndUpgrade()")
                        entry.SetMessage("Failed to delete " & StartupFlagPath & ". " & ex.Message)
                        logger.WriteEntry(entry)
                    Else
                        Thread.Sleep(10000)
                    End If
                End Try
            Next
        End If
    End Sub

    Public Sub EnsureSecondaryFlagFile()
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        Try
            If System.IO.File.Exists(SecondaryFlagPath) = False Then
                System.IO.File.Create(SecondaryFlagPath).Dispose()
                entry.SetField(Now())
                entry.SetField(LogLevel.INFORMATIONAL)
                entry.SetField("LockupProcess()")
                entry.SetMessage("Locked service at " & Now() & ".")
                logger.WriteEntry(entry)
            Else
                entry.SetField(Now())
                entry.SetField(LogLevel.INFORMATIONAL)
                entry.SetField("LockupProcess()")
                entry.SetMessage("Service is locked.")
                logger.WriteEntry(entry)
            End If
        Catch ex As Exception
            entry.SetField(Now())
            entry.SetField(LogLevel.CRITICAL)
            entry.SetField("LockupProcess()")
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
            DeleteSecondaryFlagFile()
        End Try
    End Sub

    Public Sub DeleteSecondaryFlagFile()
        If System.IO.File.Exists(SecondaryFlagPath) = True Then
            For attempt As Integer = 1 To 20
                Try
                    System.IO.File.Delete(SecondaryFlagPath)
                    Exit For
                Catch ex As Exception
                    If attempt = 20 Then
                        Dim logger As New ActivityLogger
                        Dim entry As New ActivityLogger.LogEntry
                        entry.SetField(Now())
                        entry.SetField(LogLevel.CRITICAL)
                        entry.SetField("ReleaseLockup()")
                        entry.SetMessage("Failed to delete " & SecondaryFlagPath & ". " & ex.Message)
                        logger.WriteEntry(entry)
                    Else
                        Thread.Sleep(10000)
                    End If
                End Try
            Next
        End If
    End Sub

    Public Function InsertRecordReturnId(ByVal webService As String, ByVal xmlMessage As String, ByVal easyvistaMessage As String, ByVal operation As String, ByVal purchaseOrder As String) As String
        Dim connection As New SqlConnection(BuildAlternateConnectionString)
        Dim command As New SqlCommand
        Dim insertedId As String = String.Empty
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        entry.SetField("InsertWebServiceTransactionRecord()")
        entry.SetField(Now())
        command.Parameters.AddWithValue("@VistaId", webService)
        command.Parameters.AddWithValue("@ErrorMessage", Config.ErrorMessage)
        command.Parameters.AddWithValue("@POId", xmlMessage)
        command.Parameters.AddWithValue("@Answer", easyvistaMessage)
        command.Parameters.AddWithValue("@Status", operation)
        command.Parameters.AddWithValue("@PurchaseOrder", purchaseOrder)
        command.Connection = connection
        command.CommandText = "Insert Into [" & Config.DatabaseName & "].[dbo].[WebServiceTransactionTable] ([WebService],[ErrorMessage],[XMLMessage],[EasyvistaMessage],[Operation],[PurchaseOrder]) Values (@VistaId,@ErrorMessage,@POId,@Answer,@Status,@PurchaseOrder); Select SCOPE_IDENTITY()"
        Try
            connection.Open()
            insertedId = CStr(command.ExecuteScalar)
            connection.Close()
            entry.SetField(LogLevel.INFORMATIONAL)
            entry.SetMessage("DB Operation: " & webService & ". ID of record inserted: " & insertedId)
            logger.WriteEntry(entry)
        Catch ex As Exception
            connection.Close()
            insertedId = String.Empty
            entry.SetField(LogLevel.ERRORS)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        If insertedId = Nothing Then
            insertedId = String.Empty
        End If
        command.Dispose()
        connection.Dispose()
        Return insertedId
    End Function

    Public Function EscapeQuotes(ByVal expression As String) As String
        Dim i As Integer = Nothing
        Dim length As Integer = Len(expression)
        Dim quote As String = ChrW(39)
        Dim character As String = String.Empty
        Dim result As String = String.Empty
        For i = 1 To length
            character = Mid(expression, i, 1)
            If character = quote Then
                result = result + character + quote
            Else
                result = result + character
            End If
        Next
        Return result
    End Function

    Public Function ParseToDataTable(ByVal parameterList As String) As DataTable
        Dim table As New DataTable("TableDB")
        table.Columns.Add("SystemParameter")
        table.Columns.Add("Type")
        table.Columns.Add("Value")
        Dim rows As String() = Split(parameterList, "|", -1)
        Dim fields As String()
        Try
            For i As Integer = 0 To rows.Length - 1
                Dim row As DataRow = table.NewRow
                fields = Split(rows(i), ",", -1)
                row("SystemParameter") = fields(0)
                row("Type") = fields(1)
                row("Value") = fields(2)
                table.Rows.Add(row)
            Next
        Catch ex As Exception
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.SetField(Now())
            entry.SetField(LogLevel.ERRORS)
            entry.SetField("GetSystemParamQueryByFieldFromServer()")
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
            HasParseError = True
        End Try
        Return table
    End Function

    Public Function RecordExists(ByVal purchaseOrderNumber As String) As Boolean
        Dim connection As New SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection
        command.Parameters.AddWithValue("@PurchaseOrderNumber", purchaseOrderNumber)
        command.CommandText = "Select Count(NORRIFENOrderNumber) From [" & Config.DatabaseName & "].[dbo].[NORRIFENPurchaseOrderTable] Where PurchaseOrderNumber=@PurchaseOrderNumber"
        Dim count As Integer
        Try
            connection.Open()
            count = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            connection.Close()
            count = 0
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.SetField(Now())
            entry.SetField(LogLevel.CRITICAL)
            entry.SetField("CheckIfPurchaseOrderExists()")
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        If count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function GetNextSequenceNumber(ByVal purchaseOrderNumber As String) As Integer
        Dim connection As New SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection
        command.Parameters.AddWithValue("@PurchaseOrderNumber", purchaseOrderNumber)
        command.CommandText = "Select Count(NORRIFENOrderNumber) From [" & Config.DatabaseName & "].[dbo].[NORRIFENPurchaseOrderTable] Where PurchaseOrderNumber=@PurchaseOrderNumber"
        Dim count As Integer
        Try
            connection.Open()
            count = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            count = 0
            connection.Close()
            WriteLogEntry(LogLevel.ERRORS, "GetNextSequenceNumber()", ex.Message)
            Throw
        End Try
        Return count + 1
    End Function

    Public Function GetNextCounterValue(ByVal purchaseOrderLineNumber As String) As Integer
        Dim connection As New SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection
        command.Parameters.AddWithValue("@PurchaseOrderLineNumber", purchaseOrderLineNumber)
        command.CommandText = "Select Count(NORRIFENOrderNumber) From [" & Config.DatabaseName & "].[dbo].[NORRIFENPurchaseOrderTable] Where PurchaseOrderLineNumber=@PurchaseOrderLineNumber"
        Dim count As Integer
        Try
            connection.Open()
            count = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            count = 0
            connection.Close()
            WriteLogEntry(LogLevel.ERRORS, "GetNextCounterValue()", ex.Message)
            Throw
        End Try
        Return count + 1
    End Function

    Public Sub DownloadUpdate()
        Try
            My.Computer.Network.DownloadFile(UpdateUrl, UpdateFilePath)
        Catch ex As Exception
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.SetField(Now())
            entry.SetField(LogLevel.ERRORS)
            entry.SetField("DownloadServer()")
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
    End Sub

    Public Function GetInstalledVersion() As String
        Dim version As String = Nothing
        If System.IO.File.Exists(UpdateFilePath) = True Then
            Dim versionInfo As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(UpdateFilePath)
            version = versionInfo.ProductVersion
        Else
            version = "Null"
        End If
        Return Trim(version)
    End Function

    Public Function IsNewerVersion(ByVal currentVersionText As String) As Boolean
        Dim installedVersion As New Version(GetInstalledVersion())
        Dim runningVersion As New Version(currentVersionText)
        If installedVersion.CompareTo(runningVersion) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub PromptToLaunchUpdate()
        If MsgBox("Do you want to upgrade your application now?", MsgBoxStyle.YesNo, "There is a new update available for MiriLor.exe application.") = MsgBoxResult.Yes Then
            System.Diagnostics.Process.Start(UpdateFilePath, "ByServerUpgrade")
        End If
    End Sub


    Public Sub ApplyPendingUpdate()
        If System.IO.File.Exists(UpdateFilePath) = True Then
            If IsNewerVersion(CurrentVersion) = True And Not OrderArchive.CheckValue(GetInstalledVersion()) Then
                PromptToLaunchUpdate()
            Else
                Thread.Sleep(1000)
                System.IO.File.Delete(UpdateFilePath)
            End If
        Else
            If OrderArchive.CheckValue(CurrentVersion) Then
                DownloadUpdate()
            End If
        End If
    End Sub

    Public Sub CheckForUpdate()
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        entry.SetField(Now())
        entry.SetField(LogLevel.INFORMATIONAL)
        entry.SetField("CheckForUpdates()")
        If System.IO.File.Exists(UpdateFilePath) = True Then
            If IsNewerVersion(CurrentVersion) = True And OrderArchive.CheckValue(GetInstalledVersion()) Then
                System.IO.File.Delete(UpdateFilePath)
            End If
            entry.SetField(Now())
            entry.SetMessage("Automatic upgrade has been initiated.")
            logger.WriteEntry(entry)
        Else
            If OrderArchive.CheckValue(CurrentVersion) Then
                DownloadUpdate()
                entry.SetField(Now())
                entry.SetMessage("Downloading new version of the application. Upgrade will be automatic on next schedule.")
                logger.WriteEntry(entry)
            End If
        End If
    End Sub

    Public Sub ProcessPendingRecords()
        Dim connection As New SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection
        command.Parameters.AddWithValue("@FolderPath", Config.FolderPath)
        command.Parameters.AddWithValue("@SMTPServer", Config.SmtpServer)
        command.Parameters.AddWithValue("@SMTPServerPort", Config.SmtpServerPort)
        command.Parameters.AddWithValue("@BodyMessage", Config.BodyMessage)
        command.Parameters.AddWithValue("@FilepathArchive", Config.FilepathArchive)
        command.Parameters.AddWithValue("@CustomerHierarchy", Config.CustomerHierarchy)
        command.CommandText = "Update [" & Config.DatabaseName & "].[dbo].[ApplicationProfile] Set FolderPath=@FolderPath,SMTPServer=@SMTPServer,SMTPServerPort=@SMTPServerPort,BodyMessage=@BodyMessage,FilepathArchive=@FilepathArchive Where CustomerHierarchy=@CustomerHierarchy"
        Try
            connection.Open()
            Dim reader As SqlDataReader = command.ExecuteReader
            While reader.Read
                OrderDataAccess2.DeleteByKey(CLng(Val(CLng(reader.GetSqlInt64(0)))))
            End While
            connection.Close()
        Catch ex As Exception
            connection.Close()
            WriteLogEntry(LogLevel.ERRORS, "ProcessPendingRecords()", ex.Message)
        End Try
    End Sub

    Public Sub SpinWait(ByVal iterations As Integer)
        Dim counter As Integer = Nothing
        Dim limit As Integer = iterations * 100000
        For counter = 1 To limit
        Next
    End Sub

    Public Function CanConnectToPrimaryDatabase() As Boolean
        Dim connection As New SqlConnection(BuildAlternateConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection
        command.CommandText = "Backup Database [SagemrEasyvistaIntegration] To Disk = 'DBSERVER-01.bak' With Format"
        Dim succeeded As Boolean
        Try
            connection.Open()
            command.ExecuteNonQuery()
            connection.Close()
            succeeded = True
        Catch
            connection.Close()
            succeeded = False
        End Try
        command.Dispose()
        connection.Dispose()
        Return succeeded
    End Function

    Public Function CanConnectToSecondaryDatabase() As Boolean
        Dim connection As New SqlConnection(BuildAlternateConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection
        command.CommandText = "Backup Database [SAGE_SERVICES] To Disk = 'DBSERVER-01.bak' With Format"
        Dim succeeded As Boolean
        Try
            connection.Open()
            command.ExecuteNonQuery()
            connection.Close()
            succeeded = True
        Catch
            connection.Close()
            succeeded = False
        End Try
        command.Dispose()
        connection.Dispose()
        Return succeeded
    End Function

    Public Function LookupCodeByApiString(ByVal apiText As String) As String
        Dim code As String = String.Empty
        Dim apiString As String
        For i As Integer = 0 To CachedTables.ReportTable.Rows.Count - 1
            apiString = CachedTables.ReportTable(i).apistring
            Dim apiLength As Integer = Len(apiString)
            If apiString = apiText Or apiString = Left(apiText, apiLength) Then
                code = CachedTables.ReportTable(i).code
            End If
        Next
        Return code
    End Function

    Public Function LookupApiCode(ByVal apiText As String) As String
        Dim code As String = String.Empty
        For i As Integer = 0 To CachedTables.ItemTable.Rows.Count - 1
            If CachedTables.ItemTable(i).apistring = apiText Then
                code = CachedTables.ItemTable(i).code
            End If
        Next
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        entry.SetField(Now())
        entry.SetField(LogLevel.DEBUGGING)
        entry.SetField("GetProjectRegionCode()")
        entry.SetMessage("Project Region Id is " & code)
        logger.WriteEntry(entry)
        Return code
    End Function

    Public Function BuildIdFilterList(ByVal fieldName As String) As String
        Dim rowCount As Integer = CachedTables.PayCodeTable.Rows.Count
        Dim index As Integer = Nothing
        Dim filter As String = String.Empty
        For index = 0 To rowCount - 1
            If index = 0 Then
                filter = fieldName + "='" + CachedTables.PayCodeTable(index).id + "'"
            Else
                filter = filter + " or " + fieldName + "='" + CachedTables.PayCodeTable(index).id + "'"
            End If
        Next
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        entry.SetField(Now())
        entry.SetField(LogLevel.DEBUGGING)
        entry.SetField("ConstructSQLQueryStatement()")
        entry.SetMessage("SQL Query Statement: " + filter)
        logger.WriteEntry(entry)
        Return filter
    End Function

    Public Function FetchAndEncodeValue(ByVal vistaId As String) As String
        Dim connection As New SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        command.Connection = connection
        command.Parameters.AddWithValue("@VistaId", vistaId)
        command.CommandText = "Select Title From [" & Config.DatabaseName & "].[dbo].[VistaTable] Where VistaId=@VistaId And Status='A'"
        Dim title As String
        Try
            connection.Open()
            title = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            connection.Close()
            title = String.Empty
            entry.SetField(Now())
            entry.SetField(LogLevel.ERRORS)
            entry.SetField("EvGetVistaRefIdByValue()")
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        entry.SetField(Now())
        entry.SetField(LogLevel.DEBUGGING)
        entry.SetField("EvGetVistaRefIdByValue()")
        entry.SetMessage("Vista Id: " & vistaId & ". Title: " & title & ".")
        logger.WriteEntry(entry)
        title = System.Net.WebUtility.HtmlEncode(title)
        entry.SetField(Now())
        entry.SetField(LogLevel.DEBUGGING)
        entry.SetField("EvGetVistaRefIdByValue()")
        entry.SetMessage("Vista Id: " & vistaId & ". HTML Encoded Title: " & title & ".")
        logger.WriteEntry(entry)
        Return title
    End Function

    Public Function TryInsertRecord(ByVal orderNumber As String, ByVal vistaId As String, ByVal poId As String, ByVal answer As String, ByVal status As String) As Boolean
        Dim connection As New SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection
        command.Parameters.AddWithValue("@OrderNumber", orderNumber)
        command.Parameters.AddWithValue("@VistaId", vistaId)
        command.Parameters.AddWithValue("@POId", poId)
        command.Parameters.AddWithValue("@Answer", answer)
        command.Parameters.AddWithValue("@Status", status)
        command.CommandText = "Update [" & Config.DatabaseName & "].[dbo].[BSITable] Set VistaId=@VistaId,POId=@POId,Answer=@Answer,Status=@Status Where OrderNumber=@OrderNumber"
        Dim result As Integer
        Try
            connection.Open()
            result = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            connection.Close()
            result = 0
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.SetField(Now())
            entry.SetField(LogLevel.ERRORS)
            entry.SetField("UpdateBsiTable()")
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        If result = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function SendEmail(ByVal toAddress As String, ByVal fromAddress As String, ByVal subject As String, ByVal body As String) As String
        Dim sender As New System.Net.Mail.MailAddress(Trim(fromAddress))
        Dim recipient As New System.Net.Mail.MailAddress(Trim(toAddress))
        Dim message As New System.Net.Mail.MailMessage(sender, recipient)
        Dim client As New System.Net.Mail.SmtpClient(Config.MailHost, CInt(Config.MailPort))
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        message.Priority = System.Net.Mail.MailPriority.High
        message.Subject = Trim(subject)
        message.Body = body
        Try
            client.Send(message)
            entry.SetField(Now())
            entry.SetField(LogLevel.DEBUGGING)
            entry.SetField("SendEmail()")
            entry.SetMessage("Email successfully sent.")
            logger.WriteEntry(entry)
            Return "Email successfully sent."
        Catch ex As Exception
            entry.SetField(Now())
            entry.SetField(LogLevel.ERRORS)
            entry.SetField("SendEmail()")
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
            Return ex.Message
        Finally
            message.Dispose()
            client.Dispose()
        End Try
    End Function

    Public Function ValueExists(ByVal password As String) As Boolean
        Dim entry As New ActivityLogger.LogEntry
        Dim logger As New ActivityLogger
        Dim connection As New SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection
        command.Parameters.AddWithValue("@SageServicesPassword", password)
        command.CommandText = "Select Count(*) From [" & Config.DatabaseName & "].[dbo].[integration_tbl] Where Password=@SageServicesPassword"
        Dim count As Integer
        Try
            connection.Open()
            count = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            connection.Close()
            count = 0
            entry.SetField(Now())
            entry.SetField(LogLevel.ERRORS)
            entry.SetField("CompareSageServicesPassword()")
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        If Trim(password) = "" Then count = 0
        If count = 0 Then
            entry.SetField(Now())
            entry.SetField(LogLevel.DEBUGGING)
            entry.SetField("CompareSageServicesPassword()")
            entry.SetMessage("Password doesn't match.")
            logger.WriteEntry(entry)
            Return False
        Else
            entry.SetField(Now())
            entry.SetField(LogLevel.DEBUGGING)
            entry.SetField("CompareSageServicesPassword()")
            entry.SetMessage("Password successfully matched.")
            logger.WriteEntry(entry)
            Return True
        End If
    End Function

    Public Function FetchStringByKey(ByVal password As String) As String
        Dim entry As ActivityLogger.LogEntry
        Dim connection As New SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection
        command.Parameters.AddWithValue("@SageServicesPassword", password)
        command.CommandText = "Select Name From [" & Config.DatabaseName & "].[dbo].[integration_tbl] Where Password=@SageServicesPassword"
        Dim customerName As String
        Try
            connection.Open()
            customerName = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            connection.Close()
            customerName = "Error"
            Dim logger As New ActivityLogger
            entry = New ActivityLogger.LogEntry
            entry.SetField(Now())
            entry.SetField(LogLevel.ERRORS)
            entry.SetField("GetCustomerHierarchyBySageServicesPassword()")
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return customerName
    End Function

    Public Function IsKeyRegistered(ByVal customerKey As String) As Boolean
        Dim entry As ActivityLogger.LogEntry
        Dim connection As New SqlConnection(BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection
        command.Parameters.AddWithValue("@CustomerHierarchy", PaymentStore.ExtractDigits(customerKey))
        command.CommandText = "Select Count(*) From [" & Config.DatabaseName & "].[dbo].[integration_tbl] Where Name=@CustomerHierarchy"
        Dim count As Integer
        Try
            connection.Open()
            count = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            connection.Close()
            count = 0
            Dim logger As New ActivityLogger
            entry = New ActivityLogger.LogEntry
            entry.SetField(Now())
            entry.SetField(LogLevel.ERRORS)
            entry.SetField("CheckIfCustomerHierarchyExistsInSageServices()")
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        If count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
End Module
