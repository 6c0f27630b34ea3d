' Wraps single-value SQL Server lookups, checks and stored procedure calls, and adds three string
' helpers. Each database method opens its own SqlConnection from BuildConnectionString. It builds
' command text from StringTable entries around Config.DatabasePrefix(), and in places SchemaName
' or other Config values, then runs ExecuteScalar and closes the connection before turning the
' scalar into a Boolean, String or Integer. On an exception the method closes the connection and
' substitutes a fallback such as 0, False, Nothing or String.Empty; most methods also write a
' Logger.LogEntry with the time, a level, a label and the exception message. HasAnyMatch and
' IsStateMatch also raise the shared ErrorOccurred flag, and the four procedure wrappers send one
' common parameter set built from Config and BackupFolder.
Imports System.Data.SqlClient

Partial Module DataAccess2

    ''' <summary>
    ''' Reports whether the lookup's scalar is nonzero, after binding value passed through
    ''' DataAccess.ExtractDigits. The scalar is converted implicitly to Integer. No row gives
    ''' Nothing, which converts to 0. A DBNull scalar throws during that conversion inside the Try
    ''' and so ends up in the catch.
    ''' </summary>
    Public Function RecordExists2(ByVal value As String) As Boolean
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        command.Connection = connection
        ' Uses the same parameter name and the same trailing text as FetchScalarText; the two
        ' commands differ only in their leading text, so a change to the parameter has to be made
        ' in both.
        command.Parameters.AddWithValue(StringTable.GetString(-1303097682), DataAccess.ExtractDigits(value))
        command.CommandText = StringTable.GetString(-1303097352) + Config.DatabasePrefix() + StringTable.GetString(-1303097699)

        Dim count As Integer
        Try
            connection.Open()
            count = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            ' Close is repeated here because a failure after Open, for example in ExecuteScalar,
            ' skips the Close inside the Try; without this call the connection would stay open
            ' until it is collected.
            connection.Close()
            count = 0
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue(StringTable.GetString(-1303098279))
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try

        ' No row, a scalar of 0 and a failed query all become False, so False alone does not show
        ' that the query ran.
        If count = 0 Then
            RecordExists2 = False
        Else
            RecordExists2 = True
        End If
    End Function

    ''' <summary>
    ''' Returns the scalar as text for value after DataAccess.ExtractDigits. No row gives Nothing,
    ''' and a failure also gives Nothing. The failure is logged at DEBUGGING level, not the ERRORS
    ''' level that RecordExists2 uses for the same kind of query.
    ''' </summary>
    Public Function FetchScalarText(ByVal value As String) As String
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        command.Connection = connection
        command.Parameters.AddWithValue(StringTable.GetString(-1303097682), DataAccess.ExtractDigits(value))
        command.CommandText = StringTable.GetString(-1303098304) + Config.DatabasePrefix() + StringTable.GetString(-1303097699)

        Try
            connection.Open()
            FetchScalarText = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            FetchScalarText = Nothing
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.DEBUGGING)
            entry.SetValue(StringTable.GetString(-1303098334))
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try
    End Function

    ''' <summary>
    ''' Binds value unchanged, without ExtractDigits, together with recordDate. The command text
    ''' embeds Config.DatabasePrefix() twice. The method returns True when the scalar converts to a
    ''' nonzero Integer. Success and failure are logged under the same label, INFORMATIONAL and
    ''' ERRORS respectively, so only the level tells them apart.
    ''' </summary>
    Public Function TryInsertRecord(ByVal value As String, ByVal recordDate As Date) As Boolean
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        command.Connection = connection
        command.Parameters.AddWithValue(StringTable.GetString(-1302890860), value)
        command.Parameters.AddWithValue(StringTable.GetString(-1302961831), recordDate)
        command.CommandText = StringTable.GetString(-1303098353) + Config.DatabasePrefix() + StringTable.GetString(-1303098131) + Config.DatabasePrefix() + StringTable.GetString(-1303098207)

        Dim count As Integer
        Try
            connection.Open()
            count = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            count = 0
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue(StringTable.GetString(-1303100440))
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try

        ' A scalar of 0, or no row, returns False with no log entry of its own; a failed query
        ' also arrives here as 0, after its ERRORS entry has been written.
        If count = 0 Then
            TryInsertRecord = False
        Else
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.INFORMATIONAL)
            entry.SetValue(StringTable.GetString(-1303100440))
            ' The message puts value between two table strings, so the logged text contains the
            ' caller's input exactly as it was bound.
            entry.SetMessage(StringTable.GetString(-1303100459) + value + StringTable.GetString(-1302881942))
            logWriter.Log(entry)
            TryInsertRecord = True
        End If
    End Function

    ''' <summary>
    ''' Tests reachability by opening a connection and closing it at once; the result is True only
    ''' when Open succeeds. Calling Close on a SqlConnection that never opened does not throw, so a
    ''' failure still reaches the CRITICAL entry and returns False.
    ''' </summary>
    Public Function CanConnect() As Boolean
        Dim connection As New SqlConnection(BuildConnectionString())

        Try
            connection.Open()
            connection.Close()
            CanConnect = True
        Catch ex As Exception

            connection.Close()

            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetValue(StringTable.GetString(-1303100480))
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
            CanConnect = False
        End Try
    End Function

    ''' <summary>
    ''' Places value between two fixed table strings; the contents of value are not altered.
    ''' </summary>
    Public Function WrapValue(ByVal value As String) _
           As String
        Return StringTable.GetString(-1303100502) + value + StringTable.GetString(-1303100518)
    End Function

    ''' <summary>
    ''' Applies four Replace calls in sequence, and each call sees the output of the one before it.
    ''' Text inserted by an earlier replacement can be matched and changed again by a later search,
    ''' so reordering the calls can change the result. A Nothing argument raises
    ''' NullReferenceException at the first Replace.
    ''' </summary>
    Public Function EscapeSpecialChars(ByVal value As String) As String

        Return value.Replace(StringTable.GetString(-1303100524), StringTable.GetString(-1303100544)) _
            .Replace(StringTable.GetString(-1303100808), StringTable.GetString(-1303100811)) _
            .Replace(StringTable.GetString(-1303100819), StringTable.GetString(-1302960388)) _
            .Replace(StringTable.GetString(-1303100840), StringTable.GetString(-1302925628))
    End Function

    ''' <summary>
    ''' Returns the scalar for value as text, and no row gives Nothing. It shares its trailing
    ''' command text and its parameter name with LookupCode, which differs only in the leading text.
    ''' </summary>
    Public Function LookupDescription(ByVal value As String) As String
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        command.Connection = connection
        command.CommandText = StringTable.GetString(-1303100841) + Config.DatabasePrefix() + StringTable.GetString(-1303100878)

        command.Parameters.AddWithValue(StringTable.GetString(-1302890860), value)

        Try
            connection.Open()
            LookupDescription = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            ' No row and a failed query both return Nothing here, so callers cannot tell the two
            ' apart; only the failure is logged. LookupCode returns and logs the same way.
            LookupDescription = Nothing
            connection.Close()
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue("LookupDescription")
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try
    End Function

    Public Function LookupCode(ByVal value As String) As String
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        command.Connection = connection
        command.CommandText = StringTable.GetString(-1303100926) + Config.DatabasePrefix() + StringTable.GetString(
                             -1303100878)

        command.Parameters.AddWithValue(StringTable.GetString(-1302890860), value)

        Try
            connection.Open()
            LookupCode = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            LookupCode = Nothing
            connection.Close()
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue("LookupCode")
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try
    End Function

    ''' <summary>
    ''' Unlike the neighbouring lookups, a failure here returns String.Empty and writes no log
    ''' entry. A missing row still returns Nothing, so the two outcomes produce different values,
    ''' and a check against Nothing catches only the missing row.
    ''' </summary>
    Public Function LookupTitle(ByVal value As String) As String
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        command.Connection = connection
        command.CommandText = StringTable.GetString(-1303100700) + Config.DatabasePrefix() + StringTable.GetString(-1303100735)

        command.Parameters.AddWithValue(StringTable.GetString(-1303100784), value)

        Try
            connection.Open()
            LookupTitle = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            LookupTitle = String.Empty
            connection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Keeps characters whose Asc code is 33 to 95, 97 to 123, 32 (space) or 10 (line feed). Every
    ''' other character leaves its slot as Nothing, which Join treats as empty. Example: a, |, b,
    ''' carriage return, line feed have codes 97, 124, 98, 13, 10, so the result is a, b, line feed.
    ''' Empty or Nothing input has length 0, so the array is empty and the result is an empty
    ''' string.
    ''' </summary>
    Public Function StripUnsafeChars(ByVal value As String) _
           As String

        Dim position, charCode As Integer

        ' Holds one slot per character, indexed from 0 while Mid counts from 1, which is why
        ' position - 1 appears below. A length of 0 gives an upper bound of -1, which declares an
        ' empty array.
        Dim parts(Len(value) - 1) As String

        Dim character As String
        For position = 1 To Len(value)
            character = Mid(value, position, 1)

            charCode = Asc(character)
            If charCode >= 33 And charCode <= 95 Then
                parts(position - 1) = character
            ElseIf charCode >= 97 And charCode <= 123 Then
                parts(position - 1) = character
            ElseIf charCode = 32 Or charCode = 10 Then
                parts(position - 1) = character
            End If
        Next position

        StripUnsafeChars = Join(parts, String.Empty)
    End Function

    ''' <summary>
    ''' Splices value into the command text instead of binding a parameter, doubling each single
    ''' quote first, so O'Neil becomes O''Neil. A failure returns String.Empty and is logged at
    ''' CRITICAL level; no row returns Nothing.
    ''' </summary>
    Public Function FetchStatus(ByVal value As String) As String
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        command.Connection = connection

        command.CommandText = StringTable.GetString(-1303100799) + Replace(value, "'", "''") + StringTable.GetString(
                             -1303101099)

        Try
            connection.Open()
            FetchStatus = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            FetchStatus = String.Empty
            connection.Close()
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetValue(StringTable.GetString(-1303101125))
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try
    End Function

    Public Function IsActive2(ByVal value As String) As Boolean
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        command.Connection = connection
        command.CommandText = StringTable.GetString(-1303101138) + Config.DatabasePrefix() + StringTable.GetString(-1303101171)

        command.Parameters.AddWithValue(StringTable.GetString(-1302955008), value)

        ' The scalar is converted implicitly to String; a DBNull scalar throws in that conversion
        ' and takes the catch path.
        Dim result As String
        Try
            connection.Open()
            result = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            result = String.Empty
            connection.Close()
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue("IsActive2")
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try


        ' IsActive2 and IsEnabled2 send the same query and differ only in the text the result is
        ' compared with. Both log a failed query.
        If result = StringTable.GetString(-1303100975) Then
            IsActive2 = True
        Else
            IsActive2 = False
        End If
    End Function

    ''' <summary>
    ''' Sends the same command and parameter as IsActive2; its comparison text is instead the one
    ''' IsApproved uses.
    ''' </summary>
    Public Function IsEnabled2(ByVal value As String) As Boolean
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        command.Connection = connection
        command.CommandText = StringTable.GetString(-1303101138) + Config.DatabasePrefix() + StringTable.GetString(-1303101171)

        command.Parameters.AddWithValue(StringTable.GetString(-1302955008), value)

        Dim result As String
        Try
            connection.Open()
            result = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            result = String.Empty
            connection.Close()
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue("IsEnabled2")
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try

        If result = StringTable.GetString(-1302960420) Then
            IsEnabled2 = True
        Else
            IsEnabled2 = False
        End If
    End Function

    ''' <summary>
    ''' Runs its own command with a different parameter name and compares against the same text as
    ''' IsEnabled2. Failures are swallowed without a log entry, so a failed query cannot be told
    ''' apart from a result that does not match.
    ''' </summary>
    Public Function IsApproved(ByVal value As String) As Boolean
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        command.Connection = connection
        command.CommandText = StringTable.GetString(-1303100983) + Config.DatabasePrefix() + StringTable.GetString(-1302982275)

        command.Parameters.AddWithValue(StringTable.GetString(-1302985439), value)

        Dim result As String
        Try
            connection.Open()
            result = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            result = String.Empty
            connection.Close()
        End Try

        If result = StringTable.GetString(-1302960420) Then
            IsApproved = True
        Else
            IsApproved = False
        End If
    End Function

    ''' <summary>
    ''' Logs GetCountByKey(BackupFolder) at DEBUGGING level. Str adds a leading space to
    ''' non-negative numbers, so a count of 5 is appended as " 5" while -1 stays "-1". The message
    ''' prefix is the same table string that ExecuteInsertProc uses.
    ''' </summary>
    Public Sub LogRecordCount()
        Dim count As Integer = GetCountByKey(BackupFolder)
        Dim logWriter As New Logger
        Dim entry As New Logger.LogEntry
        entry.SetValue(Now)
        entry.SetValue(LogLevel.DEBUGGING)
        entry.SetValue(StringTable.GetString(-1303101002))
        entry.SetMessage(StringTable.GetString(-1303101036) + Str(count))
        logWriter.Log(entry)
    End Sub

    ''' <summary>
    ''' Follows the same pattern with GetTotalByKey; its message prefix is shared with
    ''' ExecuteUpdateProc.
    ''' </summary>
    Public Sub LogRecordTotal()
        Dim count As Integer = GetTotalByKey(BackupFolder)
        Dim logWriter As New Logger
        Dim entry As New Logger.LogEntry
        entry.SetValue(Now)
        entry.SetValue(LogLevel.DEBUGGING)
        entry.SetValue(StringTable.GetString(-1303101316))
        entry.SetMessage(StringTable.GetString(-1303101346) + Str(count))
        logWriter.Log(entry)
    End Sub


    ''' <summary>
    ''' Runs the stored procedure named by Config.PrimaryProcedure() framed by two table strings. It
    ''' passes value plus Config.SourceCode(), BackupFolder, Config.SourceName(),
    ''' Config.DatabasePrefix() and a fixed table string. The result goes only to a DEBUGGING entry.
    ''' A failure is not logged separately and shows up as 0, the same as a procedure that returns
    ''' 0.
    ''' </summary>
    Public Sub ExecuteInsertProc(ByVal value As String)
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim result As Integer

        command = New SqlCommand(StringTable.GetString(-1303101383) + Config.PrimaryProcedure() + StringTable.GetString(-1303101385), connection)
        command.CommandType = CommandType.StoredProcedure

        command.Parameters.AddWithValue(StringTable.GetString(-1303101393), value)
        command.Parameters.AddWithValue(StringTable.GetString(-1303101424), Config.SourceCode())
        command.Parameters.AddWithValue(StringTable.GetString(-1303101436), BackupFolder)
        command.Parameters.AddWithValue(StringTable.GetString(-1303101198), Config.SourceName())
        command.Parameters.AddWithValue(StringTable.GetString(-1303101223), Config.DatabasePrefix())
        ' The same six parameter names and values appear in ExecuteCountProc, ExecuteUpdateProc
        ' and ExecuteDeleteProc, so a change to the procedures' parameters has to be made in all
        ' four.
        command.Parameters.AddWithValue(StringTable.GetString(-1303101237), StringTable.GetString(-1302975842))

        Try
            connection.Open()
            ' The scalar is converted implicitly to Integer; a DBNull or non-numeric result throws
            ' here and is then treated as a failure.
            result = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            result = 0
            connection.Close()
        End Try

        Dim logWriter As New Logger
        Dim entry As New Logger.LogEntry
        entry.SetValue(Now)
        entry.SetValue(LogLevel.DEBUGGING)
        entry.SetValue(StringTable.GetString(-1303101251))
        entry.SetMessage(StringTable.GetString(-1303101036) + Str(result))
        logWriter.Log(entry)
    End Sub

    ''' <summary>
    ''' Calls the same procedure with the same parameters as ExecuteInsertProc but hands the Integer
    ''' result back to the caller; a failure is logged at ERRORS level and returns 0.
    ''' </summary>
    Public Function ExecuteCountProc(ByVal value As String) As Integer
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        command = New SqlCommand(StringTable.GetString(-1303101383) + Config.PrimaryProcedure() + StringTable.GetString(-1303101385), connection)
        command.CommandType = CommandType.StoredProcedure

        command.Parameters.AddWithValue(StringTable.GetString(-1303101393), value)
        command.Parameters.AddWithValue(StringTable.GetString(-1303101424), Config.SourceCode())
        command.Parameters.AddWithValue(StringTable.GetString(-1303101436), BackupFolder)
        command.Parameters.AddWithValue(StringTable.GetString(-1303101198), Config.SourceName())
        command.Parameters.AddWithValue(StringTable.GetString(-1303101223), Config.DatabasePrefix())
        command.Parameters.AddWithValue(StringTable.GetString(-1303101237), StringTable.GetString(-1302975842))

        Dim result As Integer
        Try
            connection.Open()
            result = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            result = 0
            connection.Close()
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue("ExecuteCountProc")
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try
        ExecuteCountProc = result
    End Function

    ''' <summary>
    ''' Counterpart of ExecuteInsertProc for Config.SecondaryProcedure(), with the same parameters.
    ''' The result is written only to a DEBUGGING entry, and a failure produces no entry of its own
    ''' and is reported as 0.
    ''' </summary>
    Public Sub ExecuteUpdateProc(ByVal value As String)
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim result As Integer

        command = New SqlCommand(StringTable.GetString(-1303101383) + Config.SecondaryProcedure() + StringTable.GetString(-1303101385), connection)
        command.CommandType = CommandType.StoredProcedure

        command.Parameters.AddWithValue(StringTable.GetString(-1303101393), value)
        command.Parameters.AddWithValue(StringTable.GetString(-1303101424), Config.SourceCode())
        command.Parameters.AddWithValue(StringTable.GetString(-1303101436), BackupFolder)
        command.Parameters.AddWithValue(StringTable.GetString(-1303101198), Config.SourceName())
        command.Parameters.AddWithValue(StringTable.GetString(-1303101223), Config.DatabasePrefix())
        command.Parameters.AddWithValue(StringTable.GetString(-1303101237), StringTable.GetString(-1302975842))

        Try
            connection.Open()
            result = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            result = 0
            connection.Close()
        End Try

        Dim logWriter As New Logger
        Dim entry As New Logger.LogEntry
        entry.SetValue(Now)
        entry.SetValue(LogLevel.DEBUGGING)
        entry.SetValue(StringTable.GetString(-1303101286))
        entry.SetMessage(StringTable.GetString(-1303101346) + Str(result))
        logWriter.Log(entry)
    End Sub

    ''' <summary>
    ''' Counterpart of ExecuteCountProc for Config.SecondaryProcedure(); it returns the Integer
    ''' result, or 0 after logging a failure.
    ''' </summary>
    Public Function ExecuteDeleteProc(ByVal value As String) As Integer
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        command = New SqlCommand(StringTable.GetString(-1303101383) + Config.SecondaryProcedure() + StringTable.GetString(-1303101385), connection)
        command.CommandType = CommandType.StoredProcedure

        command.Parameters.AddWithValue(StringTable.GetString(-1303101393), value)
        command.Parameters.AddWithValue(StringTable.GetString(-1303101424), Config.SourceCode())
        command.Parameters.AddWithValue(StringTable.GetString(-1303101436), BackupFolder)
        command.Parameters.AddWithValue(StringTable.GetString(-1303101198), Config.SourceName())
        command.Parameters.AddWithValue(StringTable.GetString(-1303101223), Config.DatabasePrefix())
        command.Parameters.AddWithValue(StringTable.GetString(-1303101237), StringTable.GetString(-1302975842))

        Dim result As Integer
        Try
            connection.Open()
            result = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            result = 0
            connection.Close()
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue("ExecuteDeleteProc")
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try
        ExecuteDeleteProc = result
    End Function

    ''' <summary>
    ''' Chooses between two table strings from the leading characters of the scalar. Val reads the
    ''' first two characters as a number: "31.0" gives 31 and the first string, while "9.0" gives
    ''' "9." and then 9, which selects the second. A failure leaves String.Empty, Val gives 0, and
    ''' the second string is returned.
    ''' </summary>
    Public Function SelectEdition() As String
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        command.Connection = connection
        command.CommandText = StringTable.GetString(-1303099536) + Config.DatabasePrefix() + StringTable.GetString(-1303099553)

        Dim version As String
        Try
            connection.Open()
            version = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            version = String.Empty
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.DEBUGGING)
            entry.SetValue(StringTable.GetString(-1303099580))
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try

        ' Only the first two characters are compared with 29, so a three-digit leading number such
        ' as 100 reads as 10 and selects the second string.
        If Val(Mid(version, 1, 2)) >= 29 Then
            Return StringTable.GetString(-1303099594)
        Else
            Return StringTable.GetString(-1303099616)
        End If
    End Function

    ''' <summary>
    ''' Uses the same trailing command text as SelectEdition with a different leading text and
    ''' returns the scalar unchanged: Nothing when there is no row, String.Empty after a logged
    ''' failure.
    ''' </summary>
    Public Function GetLastStatus() As String
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        command.Connection = connection
        command.CommandText = StringTable.GetString(-1303099622) + Config.DatabasePrefix() + StringTable.GetString(-1303099553)

        Dim result As String
        Try
            connection.Open()
            result = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            result = String.Empty
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.DEBUGGING)
            entry.SetValue(StringTable.GetString(-1303099399))
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Unlike RecordExists2, which tests for zero, this method requires a positive count, so a
    ''' negative scalar also reads as False.
    ''' </summary>
    Public Function HasRecords(ByVal value As String) As Boolean
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        Dim count As Integer = 0

        command.Connection = connection
        command.CommandText = StringTable.GetString(-1302925690) + Config.DatabasePrefix() + StringTable.GetString(-1303099413)

        command.Parameters.AddWithValue(StringTable.GetString(-1302963825), value)

        Try
            connection.Open()
            count = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            count = 0
            connection.Close()
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue("HasRecords")
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try

        ' Any positive count means True. A failure is logged and reads as False.
        If count > 0 Then
            HasRecords = True
        Else
            HasRecords = False
        End If
    End Function

    ''' <summary>
    ''' Applies the same count-to-Boolean rule as HasRecords, but a failure is logged at CRITICAL
    ''' level and also raises the shared ErrorOccurred flag.
    ''' </summary>
    Public Function HasAnyMatch(ByVal value As String) As Boolean
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim count As Integer

        command.Connection = connection
        command.Parameters.AddWithValue(StringTable.GetString(-1303091859), value)
        command.CommandText = StringTable.GetString(-1302960786) + Config.DatabasePrefix() + StringTable.GetString(-1303099476)

        Try
            connection.Open()
            count = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            count = 0
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetValue(StringTable.GetString(-1303099782))
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
            ' Within this module ErrorOccurred is only ever set to True and never cleared, so a
            ' later successful call here leaves the flag set.
            ErrorOccurred = True
        End Try
        If count > 0 Then
            HasAnyMatch = True
        Else
            HasAnyMatch = False
        End If
    End Function

    ''' <summary>
    ''' Returns the Integer scalar for value, which is bound as a parameter. Config.DatabasePrefix()
    ''' appears twice, SchemaName twice and Config.SourceCode() once as literal pieces of the
    ''' command text. A failure returns 0 after a CRITICAL entry and leaves ErrorOccurred untouched.
    ''' </summary>
    Public Function CountMatching(ByVal value As String) As Integer
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim count As Integer

        command.Connection = connection
        command.Parameters.AddWithValue(StringTable.GetString(-1302884414), value)
        ' The leading text is shared with HasAnyMatch and CountLinked, and the closing pieces
        ' after the last SchemaName are shared with CountLinked, so an edit to those table strings
        ' changes every command that uses them.
        command.CommandText = StringTable.GetString(-1302960786) + Config.DatabasePrefix() + StringTable.GetString(-1303099794) + Config.DatabasePrefix() + StringTable.GetString(-1303099863) + SchemaName _
            + StringTable.GetString(-1303099696) + SchemaName + StringTable.GetString(-1303092329) _
           + Config.SourceCode() + StringTable.GetString(-1303092639)

        Try
            connection.Open()
            count = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            count = 0
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetValue(StringTable.GetString(-1303100100))
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try
        CountMatching = count
    End Function

    ''' <summary>
    ''' Built like CountMatching but with a longer command: Config.DatabasePrefix() three times,
    ''' SchemaName twice and Config.SourceCode() spliced in, with value bound under the same
    ''' parameter name. A failure returns 0 after a CRITICAL entry.
    ''' </summary>
    Public Function CountLinked(ByVal value As String) As Integer
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim count As Integer

        command.Connection = connection
        command.Parameters.AddWithValue(StringTable.GetString(-1302884414), value)
        command.CommandText = StringTable.GetString(-1302960786) + Config.DatabasePrefix() + StringTable.GetString(-1302886208) _
            + Config.DatabasePrefix() + StringTable.GetString(-1303100126) _
            + SchemaName + StringTable.GetString(-1303099968) _
           + Config.DatabasePrefix() + StringTable.GetString(-1303099980) _
           + SchemaName + StringTable.GetString(-1303092329) _
          + Config.SourceCode() + StringTable.GetString(-1303092639)

        Try
            connection.Open()
            count = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            count = 0
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetValue(StringTable.GetString(-1303100204))
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try

        CountLinked = count
    End Function

    ''' <summary>
    ''' Returns True when the scalar, as text, equals one table string. A failure is logged at
    ''' ERRORS level, sets ErrorOccurred and replaces the result with String.Empty before the
    ''' comparison runs.
    ''' </summary>
    Public Function IsStateMatch(ByVal value As String) As Boolean
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim result As String = Nothing

        command.Connection = connection
        command.Parameters.AddWithValue(StringTable.GetString(-1302925442), value)
        command.CommandText = StringTable.GetString(-1303100237) + Config.DatabasePrefix() + StringTable.GetString(-1303100268)

        Try
            connection.Open()
            ' The scalar is converted implicitly to String; a DBNull scalar throws here and is
            ' handled as a failure.
            result = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            result = String.Empty
            Dim logWriter As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue(StringTable.GetString(-1303094425))
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
            ErrorOccurred = True
        End Try
        If result = StringTable.GetString(-1302874124) Then
            IsStateMatch = True
        Else
            IsStateMatch = False
        End If
    End Function
End Module
