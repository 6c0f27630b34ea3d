' Holds database lookups against the WIZARD_USER settings table (rows of Setting and Value), an
' update that stamps an export date on order tasks, scalar queries with and without retry,
' retrying file deletion, directory clearing, a discount calculation and format checks. Every
' database method builds its own SqlConnection from BuildConnectionString, adds
' Config.GetFilterClause() to its WHERE text, and closes the connection on both the success and
' the failure path, so calls share no connection state. Most failures are not raised to the
' caller: they are logged through an ActivityLogger.LogEntry filled by SetDetail and SetMessage,
' or they become Nothing, an empty string or False. The module-level path fields and
' ServiceAvailable are shared state that must be set or refreshed before the matching Remove sub
' or reader uses them.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading

Partial Module DatabaseHelper
    ' Returns true when username and password passed in are correct credentials, else false
    Public Function VerifyUserAccess(as_username As String, by_password As String) As Boolean
        ' One connection and one command object serve both the username query and the password
        ' query below.
        Dim do_sqlconnection As New SqlConnection(BuildConnectionString())
        Dim id_sqlcommand As New SqlCommand

        ' The username and password rows are checked by two separate queries, and each query
        ' matches only its own Setting name.
        id_sqlcommand.CommandText = "SELECT [Value] FROM [WIZARD_USER] WHERE [Setting] = 'Username' AND " & Config.GetFilterClause() & " AND [Value] = @Username"
        id_sqlcommand.Connection = do_sqlconnection
        id_sqlcommand.Parameters.AddWithValue("@Username", as_username)
        Dim if_logevent As ActivityLogger.LogEntry
        Dim in_logevent As ActivityLogger.LogEntry
        Dim is_return As Boolean
        Dim ls_uservalue As String
        Dim ls_passvalue As String
        Try
            do_sqlconnection.Open()
            ' ExecuteScalar gives the first column of the first row, or Nothing when no row
            ' matches; Nothing stored in the string counts as empty in the test below.
            ls_uservalue = id_sqlcommand.ExecuteScalar
            do_sqlconnection.Close()
        Catch add_exception As Exception
            ' On any failure the username is treated as not found, and the error text is logged as
            ' CRITICAL with the "General" detail.
            do_sqlconnection.Close()
            ls_uservalue = ""
            Dim user_divlogger As New ActivityLogger
            if_logevent = New ActivityLogger.LogEntry
            if_logevent.SetDetail(Now)
            if_logevent.SetDetail("General")
            if_logevent.SetDetail(LogLevel.CRITICAL)
            if_logevent.SetMessage(add_exception.Message)
            user_divlogger.WriteEntry(if_logevent)
        End Try
        ' Only CommandText is replaced; @Username stays in the parameter collection next to
        ' @Password, but the new text does not refer to it.
        id_sqlcommand.CommandText = "SELECT [Value] FROM [WIZARD_USER] WHERE [Setting] = 'Password' AND " & Config.GetFilterClause() & " AND" & " [Value] = @Password"
        id_sqlcommand.Connection = do_sqlconnection
        id_sqlcommand.Parameters.AddWithValue("@Password", by_password)
        Try
            do_sqlconnection.Open()
            ls_passvalue = id_sqlcommand.ExecuteScalar
            do_sqlconnection.Close()
        Catch pass_exception As Exception
            do_sqlconnection.Close()
            ls_passvalue = String.Empty
            Dim pass_divlogger As New ActivityLogger
            in_logevent = New ActivityLogger.LogEntry
            in_logevent.SetDetail(Now)
            in_logevent.SetDetail("General")
            in_logevent.SetDetail(LogLevel.CRITICAL)
            in_logevent.SetMessage(pass_exception.Message)
            pass_divlogger.WriteEntry(in_logevent)
        End Try

        ' Access is granted when both lookups returned a non-empty value, for example when one row
        ' matches "ann" and another matches "x". The second branch also grants it when the
        ' username matched and the password query returned the literal "0".
        If Not String.IsNullOrEmpty(ls_uservalue) And Not String.IsNullOrEmpty(ls_passvalue) Then
            is_return = True
        ElseIf Not String.IsNullOrEmpty(ls_uservalue) And ls_passvalue = "0" Then
            is_return = True
        Else
            is_return = False
        End If
        Return is_return
    End Function

    ''' <summary>
    ''' Passes Config.GetLimit through unchanged.
    ''' </summary>
    Public Function FetchConfiguredLimit() As Integer
        Return Config.GetLimit()
    End Function

    ''' <summary>
    ''' Returns the Value of a 'password' row equal to the argument, which is the argument itself
    ''' when such a row exists. It returns Nothing when no row matches or the query fails.
    ''' </summary>
    Public Function LookupRecordValue(as_username As String) As String
        Dim do_sqlconnection As New SqlConnection(BuildConnectionString())
        Dim by_sqlcommand As New SqlCommand
        Dim by_password As String = Nothing
        by_sqlcommand.Connection = do_sqlconnection
        by_sqlcommand.CommandText = "SELECT [Value] FROM [WIZARD_USER] WHERE " & "[Setting] = 'password' AND [Value] = @Username AND " & Config.GetFilterClause() & ""
        by_sqlcommand.Parameters.AddWithValue("@Username", as_username)

        Try
            do_sqlconnection.Open()
            by_password = by_sqlcommand.ExecuteScalar
            do_sqlconnection.Close()
        Catch if_exception As Exception
            ' The error is not logged here, so the caller gets the same Nothing as for a missing
            ' row.
            by_password = Nothing
            do_sqlconnection.Close()
        End Try

        Return by_password
    End Function

    ''' <summary>
    ''' Same shape as LookupRecordValue, but it matches rows whose Setting is 'username'.
    ''' </summary>
    Public Function LookupAlternateValue(as_username As String) As String
        Dim do_sqlconnection As New SqlConnection(BuildConnectionString())
        Dim by_sqlcommand As New SqlCommand
        Dim by_password As String = Nothing
        by_sqlcommand.Connection = do_sqlconnection
        by_sqlcommand.CommandText = "SELECT [Value] FROM [WIZARD_USER] WHERE " & "[Setting] = 'username' AND [Value] = @Username AND " & Config.GetFilterClause() & ""
        by_sqlcommand.Parameters.AddWithValue("@Username", as_username)

        Try
            do_sqlconnection.Open()
            by_password = by_sqlcommand.ExecuteScalar
            do_sqlconnection.Close()
        Catch if_exception As Exception
            by_password = Nothing
            do_sqlconnection.Close()
        End Try

        Return by_password
    End Function

    ''' <summary>
    ''' Keeps the last result of OrderArchive.IsServiceAvailable. It is False until
    ''' RefreshServiceStatus runs and changes only when that sub is called again.
    ''' </summary>
    Public ServiceAvailable As Boolean
    Public Sub RefreshServiceStatus()
        ServiceAvailable = OrderArchive.IsServiceAvailable()
    End Sub

    ''' <summary>
    ''' Must be set before RemoveDataFile runs. File.Exists returns False for a null or empty path,
    ''' so an unset field makes the sub do nothing.
    ''' </summary>
    Public DataFilePath As String
    Public Sub RemoveDataFile()
        If File.Exists(DataFilePath) Then
            ' Makes up to 20 attempts with a 10-second sleep after each of the first 19 failures,
            ' so a locked file can block the caller for about 190 seconds. Only the last failure
            ' is logged. Continue For moves to the next attempt, and reaching Exit For means the
            ' delete succeeded.
            For as_try = 1 To 20
                Try
                    File.Delete(DataFilePath)
                Catch ex As Exception
                    If as_try = 20 Then
                        Dim pL As New ActivityLogger()
                        Dim pLE As New ActivityLogger.LogEntry()
                        pLE.SetDetail(Now)
                        pLE.SetDetail(LogLevel.CRITICAL)
                        pLE.SetDetail("")
                        pLE.SetMessage("ModuleSQXMLExport.Sub_DeleteSQXMLFile()-" & vbNewLine & "Could not delete file, '" & DataFilePath & ", Error Message = " & ex.Message)
                        pL.WriteEntry(pLE)
                    Else
                        Thread.Sleep(10000)
                    End If
                    Continue For
                End Try
                Exit For
            Next
        End If
    End Sub

    ''' <summary>
    ''' Must be set before RemoveExportFile runs; its final failure is logged with the
    ''' "JobExportedLog" detail.
    ''' </summary>
    Public ExportFilePath As String
    Public Sub RemoveExportFile()
        If File.Exists(ExportFilePath) Then
            ' Uses the same 20-attempt, 10-second retry pattern as RemoveDataFile.
            For as_try = 1 To 20
                Try
                    File.Delete(ExportFilePath)
                Catch ex As Exception
                    If as_try = 20 Then
                        Dim pL As New ActivityLogger()
                        Dim pLE As New ActivityLogger.LogEntry()
                        pLE.SetDetail(Now)
                        pLE.SetDetail(LogLevel.CRITICAL)
                        pLE.SetDetail("JobExportedLog")
                        pLE.SetMessage("ModuleSQXMLExport.Sub_DeleteSQXMLFile()-" & vbNewLine & "Could not delete file, '" & ExportFilePath & ", Error Message = " & ex.Message)
                        pL.WriteEntry(pLE)
                    Else
                        Thread.Sleep(10000)
                    End If
                    Continue For
                End Try
                Exit For
            Next
        End If
    End Sub

    ''' <summary>
    ''' Must be set before RemoveStagingFile runs, which uses the same retry and logging pattern as
    ''' RemoveDataFile.
    ''' </summary>
    Public StagingFilePath As String
    Public Sub RemoveStagingFile()
        If File.Exists(StagingFilePath) Then
            For as_try = 1 To 20
                Try
                    File.Delete(StagingFilePath)
                Catch ex As Exception
                    If as_try = 20 Then
                        Dim pL As New ActivityLogger()
                        Dim pLE As New ActivityLogger.LogEntry()
                        pLE.SetDetail(Now)
                        pLE.SetDetail(LogLevel.CRITICAL)
                        pLE.SetDetail("")
                        pLE.SetMessage("ModuleSQXMLExport.Sub_DeleteSQXMLFile()-" & vbNewLine & "Could not delete file, '" & StagingFilePath & ", Error Message = " & ex.Message)
                        pL.WriteEntry(pLE)
                    Else
                        Thread.Sleep(10000)
                    End If
                    Continue For
                End Try
                Exit For
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets LastExportDate to the local current time on the matching order task. It returns True
    ''' whenever the statement ran without error, even if no row matched, because the affected-row
    ''' count is never read.
    ''' </summary>
    Public Function MarkRecordProcessed(as_ordertaskid As String) As Boolean
        Dim do_sqlconnection As New SqlConnection(BuildConnectionString())
        Dim if_sqlcommand As New SqlCommand
        Dim in_boolean As Boolean = False

        if_sqlcommand.Connection = do_sqlconnection
        if_sqlcommand.CommandText = "UPDATE [JOB_ORDERTASK] SET [LastExportDate]" & " = @LastExportDate WHERE " & Config.GetFilterClause() & "" & " AND [OrderTaskID] = @OrderTaskID"
        if_sqlcommand.Parameters.AddWithValue("@OrderTaskID", as_ordertaskid)
        if_sqlcommand.Parameters.AddWithValue("@LastExportDate", Now)
        Try
            do_sqlconnection.Open()
            ' ExecuteScalar still runs the UPDATE; the value it returns is discarded.
            if_sqlcommand.ExecuteScalar()
            do_sqlconnection.Close()
            in_boolean = True
        Catch is_exception As Exception
            do_sqlconnection.Close()
            in_boolean = False
        End Try

        Return in_boolean
    End Function

    Public Function ExecuteQueryWithRetry(as_sqlcommand As String) As String
        Dim do_divlogger As New ActivityLogger()
        Dim or_logevent As ActivityLogger.LogEntry
        or_logevent = New ActivityLogger.LogEntry
        or_logevent.SetDetail("ModuleGeneralDataExport.Fun_ExecuteAndGetScalarValueFromDB_Return_String()")
        Dim on_sqlconnection As New SqlConnection(BuildConnectionString())
        Dim bo_sqlcommand As New SqlCommand
        Dim do_boolean As Boolean = False
        Dim in_string As String = Nothing

        bo_sqlcommand.Connection = on_sqlconnection
        bo_sqlcommand.CommandText = "SELECT DISTINCT " & " WHERE " & Config.GetFilterClause() & ""
        bo_sqlcommand.Parameters.AddWithValue("@ExportedFilename", as_sqlcommand)
        Dim int_retryAttempts As Integer = 3

        ' Connection, timeout and deadlock errors are retried up to three times, 500ms apart.

        While int_retryAttempts > 0 And do_boolean = False
            Try
                on_sqlconnection.Open()
                ' A Nothing result makes ToString throw. That exception goes to the general
                ' handler, which logs it at ERRORS and ends the loop, so an empty result set
                ' returns Nothing.
                in_string = bo_sqlcommand.ExecuteScalar.ToString()
                on_sqlconnection.Close()
                do_boolean = True
            Catch bp_sqlexception As SqlException
                on_sqlconnection.Close()
                ' Only SQL error numbers -1, -2 and 1205 are retried. For example, two -2 errors
                ' followed by a success move the counter from 3 to 2 to 1, and the third attempt
                ' sets do_boolean. Any other number sets the counter to zero without logging and
                ' ends the loop.
                If bp_sqlexception.Number = -1 Or bp_sqlexception.Number = -2 Or bp_sqlexception.Number = 1205 Then
                    Dim if_logevent_message As String = "ExcuteAndGetScalarValue exception no: " & bp_sqlexception.Number.ToString & " Error message: " & bp_sqlexception.Message
                    ' The same LogEntry is reused on every attempt, with SetDetail called again
                    ' each time.
                    or_logevent.SetDetail(LogLevel.DEBUGGING)
                    or_logevent.SetDetail(Now)
                    or_logevent.SetMessage(if_logevent_message)
                    do_divlogger.WriteEntry(or_logevent)
                    Threading.Thread.Sleep(500)
                    int_retryAttempts -= 1
                Else
                    int_retryAttempts = 0
                End If
            Catch in_exception As Exception
                on_sqlconnection.Close()
                or_logevent.SetDetail(LogLevel.ERRORS)
                or_logevent.SetDetail(Now)
                or_logevent.SetMessage(in_exception.Message)
                do_divlogger.WriteEntry(or_logevent)
                int_retryAttempts = 0
            End Try
        End While

        If do_boolean Then
            Return in_string
        Else
            Return Nothing
        End If

    End Function

    ' --- The filepath passed in is DELETED from the folder it is in ---
    Public Sub DeleteFileWithRetry(as_filepath As String)
        ' IN:			Fully-qualified filepath of the file to delete
        ' OUT:		'The file is deleted, or not deleted if unsuccessful as long as no exceptions occur

        If File.Exists(as_filepath) Then
            ' Makes up to 20 attempts with a 10-second sleep between failures. Only the final
            ' failure is logged, as CRITICAL, and the caller never sees an exception.
            For by_try = 1 To 20 ' Try to delete any existing file
                Try
                    File.Delete(as_filepath)
                Catch no_exception As Exception
                    If by_try = 20 Then
                        Dim bn_divlogger As New ActivityLogger()
                        Dim bn_logeventsecond As New ActivityLogger.LogEntry
                        bn_logeventsecond.SetDetail(Now)
                        bn_logeventsecond.SetDetail("ModuleGeneralDataExport.Sub_DeleteFile()")
                        bn_logeventsecond.SetDetail(LogLevel.CRITICAL)
                        bn_logeventsecond.SetMessage("Could not delete file, " & as_filepath & ", Error Message = " & no_exception.Message)
                        bn_divlogger.WriteEntry(bn_logeventsecond)
                    Else
                        Thread.Sleep(10000)
                    End If
                    Continue For
                End Try
                Exit For
            Next
        End If

    End Sub

    ' --- The files and empty sub-directories of the directory passed in are DELETED ---
    Public Sub ClearDirectoryContents(as_directory As String)
        ' IN:			Directory on the Server to clear
        ' OUT:		'The files and empty subdirectories are deleted from the directory,
        '			'or not deleted if unsuccessful as long as no exceptions occur

        If Directory.Exists(as_directory) Then
            ' The whole clear runs inside one Try. The first file or folder that fails stops the
            ' rest, and its error is discarded.
            Try
                Dim by_files As String() = Directory.GetFiles(as_directory)
                Dim do_dir As String
                ' Delete all files in the directory
                For Each do_dir In by_files
                    File.Delete(do_dir)
                Next

                ' Delete the subdirectories of the directory
                Dim id_subdirs As String() = Directory.GetDirectories(as_directory)
                For Each if_dir As String In id_subdirs
                    ' Directory.Delete without the recursive flag removes only empty
                    ' subdirectories. A non-empty one throws, which ends the pass.
                    Directory.Delete(if_dir)
                Next
            Catch edc As Exception
            End Try
        End If

    End Sub

    ' Returns true if the string starts with an apostrophe, else false if does not start with character
    Public Function LogIfPrefixMatches(as_string As String) As Boolean
        Dim return_boolean As Boolean

        ' When the first character is an apostrophe, the value is logged as CRITICAL with the
        ' "XMLExportFunctions" detail and True is returned; otherwise nothing is logged.
        If Left(as_string, 1) = "'" Then
            Dim pL As New ActivityLogger()
            Dim pLE As New ActivityLogger.LogEntry()
            pLE.SetDetail(Now)
            pLE.SetDetail("XMLExportFunctions")
            pLE.SetDetail(LogLevel.CRITICAL)
            pLE.SetMessage("Invalid SQL Value found - starts with an apostrophe, """ & as_string & """, this is flagged and should be reported.")
            pL.WriteEntry(pLE)
            return_boolean = True
        Else
            return_boolean = False
        End If

        Return return_boolean
    End Function

    ' Finds out what is actual cost using the data passed in, and returns the final invoice amount
    Public Function ApplyPercentageDiscount(de_targetcertificatecost As Decimal, de_actualcertificatecost As Decimal, de_targetinvoiceamount As Decimal) As Decimal
        ' The sign of the actual cost is dropped first. Worked example: target cost 200 and actual
        ' cost -50 give 50, so the reduction is 25 percent, and an invoice of 80 becomes 80 - 20 =
        ' 60.00. A target cost of zero throws a DivideByZeroException.
        de_actualcertificatecost = Math.Abs(de_actualcertificatecost)
        Dim de_reduction As Decimal = (de_actualcertificatecost * 100) / de_targetcertificatecost
        ' The result is rounded to two places with halves moving away from zero, so 12.345 becomes
        ' 12.35.
        Return Math.Round(de_targetinvoiceamount - (((de_reduction * de_targetinvoiceamount) / 100)), 2, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>
    ''' A single-attempt version of ExecuteQueryWithRetry that logs nothing. An error, a Nothing
    ''' result or an empty string all return Nothing, because Len of Nothing is 0.
    ''' </summary>
    Public Function LookupOptionalValue(as_sqlcommand As String) As String
        ' Execute SQLCommand string

        Dim do_sqlconnection As New SqlConnection(BuildConnectionString())
        Dim bn_sqlcommand As New SqlCommand
        Dim if_result As String = Nothing

        bn_sqlcommand.Connection = do_sqlconnection
        bn_sqlcommand.CommandText = "SELECT DISTINCT " & " WHERE " & Config.GetFilterClause() & ""
        bn_sqlcommand.Parameters.AddWithValue("@ExportedFilename", as_sqlcommand)

        Try
            do_sqlconnection.Open()
            if_result = bn_sqlcommand.ExecuteScalar.ToString()
            do_sqlconnection.Close()
        Catch ex As Exception
            do_sqlconnection.Close()
        End Try

        If Len(if_result) > 0 Then
            Return (if_result)
        Else
            Return Nothing
        End If
    End Function

    ' Returns true when the value has the correct format, else returns false
    Public Function IsValidCode(as_emailaddress As String) As Boolean
        ' IN:			Value to be validated
        ' OUT:		'True = Value is valid format
        '			'False = Value is invalid format

        If System.Text.RegularExpressions.Regex.Match(as_emailaddress, "^[A-Za-z0-9_\-\.]+@[A-Za-z0-9_\-\.]+\.[A-Za-z]{2,4}$").Success Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the file and deserializes it as ArrayOfOrder. Any open or parse error is logged at
    ''' ERRORS with the "ModuleGeneralDataImport.Fun_ReadApi()" detail.
    ''' </summary>
    Public Function LoadTransactionsFile(as_filefullpath As String) As MiriLor.OrderTasks.GetNewTransactionsResponse
        Dim by_ll_info As ActivityLogger.LogEntry
        Dim do_divlogger As New ActivityLogger()
        by_ll_info = New ActivityLogger.LogEntry
        by_ll_info.SetDetail("ModuleGeneralDataImport.Fun_ReadApi()")
        Dim by_xs As New System.Xml.Serialization.XmlSerializer(GetType(ArrayOfOrder))
        Dim as_result As New MiriLor.OrderTasks.GetNewTransactionsResponse()

        Try
            ' The Using block disposes the reader even when Deserialize throws.
            Using ii_stringreader As New StreamReader(as_filefullpath)
                Dim in_arrayoforders As ArrayOfOrder = CType(by_xs.Deserialize(ii_stringreader), ArrayOfOrder)
                ii_stringreader.Close()
            End Using
        Catch ex As Exception
            by_ll_info.SetDetail(LogLevel.ERRORS)
            by_ll_info.SetDetail(Now)
            by_ll_info.SetMessage(ex.Message)
            do_divlogger.WriteEntry(by_ll_info)
        End Try

        Return Nothing
    End Function

    Public Function IsValidEmail(as_emailaddress As String) As Boolean
        ' IN:			EmailAddress to be validated
        ' OUT:		'True = EmailAddress is valid format
        '			'False = EmailAddress is invalid format

        Try
            ' The MailAddress constructor throws FormatException for malformed text and
            ' ArgumentException for an empty string. Nothing raises ArgumentNullException, which
            ' derives from ArgumentException, so it also returns False.
            Dim no_mailaddress As New Net.Mail.MailAddress(as_emailaddress)
            Return True
        Catch fe As FormatException
            Return False
        Catch ae As ArgumentException
            Return False
        End Try
    End Function

End Module
