' These procedures run parameterized SQL commands on short-lived connections, catching failures
' inside each call so they are logged or swallowed rather than thrown. GetPeriodMetrics reads up
' to 42 decimal columns into an AmountHolder. The existence checks, quiet executions and record
' procedures use the alternate connection string. Two retry wrappers repeat a scalar query up to
' three times on specific SQL error numbers. SaveOrUpdateRecord calls FindIdByKey first and uses
' its result to choose an insert or an update. The retry wrappers set the shared ErrorOccurred
' flag on non-retryable failures, and nothing here resets it.
Partial Module DataAccess2

#Region "Extraction"


    ''' <summary>
    ''' The three code arguments and the period text are upper-cased before binding, so callers may
    ''' pass any casing. A Nothing value in any of those three would throw before the Try is
    ''' reached, so it would escape the logging below. The two keys are bound as given.
    ''' </summary>
    Public Function GetPeriodMetrics(ByVal firstKey As String, ByVal secondKey As String, ByVal thirdCode As String, ByVal fourthCode As String, ByVal periodText As String) As AmountHolder

        Dim reader As SqlClient.SqlDataReader
        ' Unlike the existence and record procedures, this uses BuildConnectionString rather than
        ' the alternate one.
        Dim connection As SqlClient.SqlConnection = New SqlClient.SqlConnection(BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        Dim logWriter As Logger
        Dim entry As Logger.LogEntry
        Dim result As New AmountHolder

        command.Connection = connection
        command.Parameters.AddWithValue(ow.ewh(-1302890860), firstKey)
        command.Parameters.AddWithValue(ow.ewh(-1302890677), secondKey)
        command.Parameters.AddWithValue(ow.ewh(-1303091821), thirdCode.ToUpper)
        command.Parameters.AddWithValue(ow.ewh(-1303091838), fourthCode.ToUpper)
        command.Parameters.AddWithValue(ow.ewh(-1303092107), periodText.ToUpper)
        ' The command text is assembled on each call from three parts, with Config.bwo() evaluated
        ' in the middle every time.
        command.CommandText = ow.ewh(-1303086266) _
                         & Config.bwo() & ow.ewh(-1303092160)
        Try
            connection.Open()
            reader = command.ExecuteReader
            ' Each row read overwrites all 42 amounts, so a multi-row result leaves the holder
            ' with the last row's values. With no rows, the holder keeps the values it had when it
            ' was constructed.
            While reader.Read
                Try
                    ' Each column is read in its own Try so that one bad column doesn't stop the
                    ' rest. GetDecimal throws on a NULL, a non-decimal type or a missing ordinal,
                    ' and that single amount then becomes 0. Ordinal i fills amount i+1. For
                    ' example, if column 4 is NULL, Amount05 is 0 while Amount06 still reads
                    ' column 5.
                    result.SetAmount01(reader.GetDecimal(0))
                Catch
                    result.SetAmount01(0)
                End Try
                Try
                    result.SetAmount02(reader.GetDecimal(1))
                Catch
                    result.SetAmount02(0)
                End Try
                Try
                    result.SetAmount03(reader.GetDecimal(2))
                Catch
                    result.SetAmount03(0)
                End Try
                Try
                    result.SetAmount04(reader.GetDecimal(3))
                Catch
                    result.SetAmount04(0)
                End Try
                Try
                    result.SetAmount05(reader.GetDecimal(4))
                Catch
                    result.SetAmount05(0)
                End Try
                Try
                    result.SetAmount06(reader.GetDecimal(5))
                Catch
                    result.SetAmount06(0)
                End Try
                Try
                    result.SetAmount07(reader.GetDecimal(6))
                Catch
                    result.SetAmount07(0)
                End Try
                Try
                    result.SetAmount08(reader.GetDecimal(7))
                Catch
                    result.SetAmount08(0)
                End Try
                Try
                    result.SetAmount09(reader.GetDecimal(8))
                Catch
                    result.SetAmount09(0)
                End Try
                Try
                    result.SetAmount10(reader.GetDecimal(9))
                Catch
                    result.SetAmount10(0)
                End Try
                Try
                    result.SetAmount11(reader.GetDecimal(10))
                Catch
                    result.SetAmount11(0)
                End Try
                Try
                    result.SetAmount12(reader.GetDecimal(11))
                Catch
                    result.SetAmount12(0)
                End Try
                Try
                    result.SetAmount13(reader.GetDecimal(12))
                Catch
                    result.SetAmount13(0)
                End Try
                Try
                    result.SetAmount14(reader.GetDecimal(13))
                Catch
                    result.SetAmount14(0)
                End Try
                Try
                    result.SetAmount15(reader.GetDecimal(14))
                Catch
                    result.SetAmount15(0)
                End Try
                Try
                    result.SetAmount16(reader.GetDecimal(15))
                Catch
                    result.SetAmount16(0)
                End Try
                Try
                    result.SetAmount17(reader.GetDecimal(16))
                Catch
                    result.SetAmount17(0)
                End Try
                Try
                    result.SetAmount18(reader.GetDecimal(17))
                Catch
                    result.SetAmount18(0)
                End Try
                Try
                    result.SetAmount19(reader.GetDecimal(18))
                Catch
                    result.SetAmount19(0)
                End Try
                Try
                    result.SetAmount20(reader.GetDecimal(19))
                Catch
                    result.SetAmount20(0)
                End Try
                Try
                    result.SetAmount21(reader.GetDecimal(20))
                Catch
                    result.SetAmount21(0)
                End Try
                Try
                    result.SetAmount22(reader.GetDecimal(21))
                Catch
                    result.SetAmount22(0)
                End Try
                Try
                    result.SetAmount23(reader.GetDecimal(22))
                Catch
                    result.SetAmount23(0)
                End Try
                Try
                    result.SetAmount24(reader.GetDecimal(23))
                Catch
                    result.SetAmount24(0)
                End Try
                Try
                    result.SetAmount25(reader.GetDecimal(24))
                Catch
                    result.SetAmount25(0)
                End Try
                Try
                    result.SetAmount26(reader.GetDecimal(25))
                Catch
                    result.SetAmount26(0)
                End Try
                Try
                    result.SetAmount27(reader.GetDecimal(26))
                Catch
                    result.SetAmount27(0)
                End Try
                Try
                    result.SetAmount28(reader.GetDecimal(27))
                Catch
                    result.SetAmount28(0)
                End Try
                Try
                    result.SetAmount29(reader.GetDecimal(28))
                Catch
                    result.SetAmount29(0)
                End Try
                Try
                    result.SetAmount30(reader.GetDecimal(29))
                Catch
                    result.SetAmount30(0)
                End Try
                Try
                    result.SetAmount31(reader.GetDecimal(30))
                Catch
                    result.SetAmount31(0)
                End Try
                Try
                    result.SetAmount32(reader.GetDecimal(31))
                Catch
                    result.SetAmount32(0)
                End Try
                Try
                    result.SetAmount33(reader.GetDecimal(32))
                Catch
                    result.SetAmount33(0)
                End Try
                Try
                    result.SetAmount34(reader.GetDecimal(33))
                Catch
                    result.SetAmount34(0)
                End Try
                Try
                    result.SetAmount35(reader.GetDecimal(34))
                Catch
                    result.SetAmount35(0)
                End Try
                Try
                    result.SetAmount36(reader.GetDecimal(35))
                Catch
                    result.SetAmount36(0)
                End Try
                Try
                    result.SetAmount37(reader.GetDecimal(36))
                Catch
                    result.SetAmount37(0)
                End Try
                Try
                    result.SetAmount38(reader.GetDecimal(37))
                Catch
                    result.SetAmount38(0)
                End Try
                Try
                    result.SetAmount39(reader.GetDecimal(38))
                Catch
                    result.SetAmount39(0)
                End Try
                Try
                    result.SetAmount40(reader.GetDecimal(39))
                Catch
                    result.SetAmount40(0)
                End Try
                Try
                    result.SetAmount41(reader.GetDecimal(40))
                Catch
                    result.SetAmount41(0)
                End Try
                Try
                    result.SetAmount42(reader.GetDecimal(41))
                Catch
                    result.SetAmount42(0)
                End Try
            End While
            reader = Nothing
            connection.Close()
        Catch ex As Exception
            ' Any failure in opening, executing or reading lands here. The function does not
            ' return early: it goes on to the debug log and returns whatever amounts were set
            ' before the failure.
            connection.Close()
            logWriter = New Logger
            entry = New Logger.LogEntry
            With entry
                .SetValue(Now)
                .SetValue(LogLevel.CRITICAL)
                .SetValue(ow.ewh(-1303086536))
                .SetMessage(ex.Message)
            End With
            logWriter.Log(entry)
        End Try
        ' This debug entry is written on both success and failure. It records the inputs in their
        ' original casing, not the upper-cased values that were bound, and only amounts 02 through
        ' 07; Amount01 and amounts 08 to 42 are not logged.
        logWriter = New Logger
        entry = New Logger.LogEntry
        With entry
            .SetValue(Now)
            .SetValue(LogLevel.DEBUGGING)
            .SetValue(ow.ewh(-1303086536))
            .SetMessage(firstKey & ow.ewh(-1303086558) & secondKey & ow.ewh(-1303086574) & thirdCode & ow.ewh(-1303086592) & fourthCode & ow.ewh(-1303086338) & periodText & ow.ewh(-1303086356) & result.GetAmount02.ToString & ow.ewh(-1303086374) _
                 & result.GetAmount03.ToString & ow.ewh(-1303086392) & result.GetAmount04.ToString & ow.ewh(-1303086394) & result.GetAmount05.ToString & ow.ewh(-1303086412) & result.GetAmount06.ToString & ow.ewh(-1303086430) & result.GetAmount07.ToString)
        End With
        logWriter.Log(entry)
        ' Callers get no error signal. A failed query still returns a holder, and only the
        ' CRITICAL log entry shows that the query failed.
        Return result

    End Function

    ''' <summary>
    ''' Runs the command for its side effect and discards the scalar it returns. Any exception,
    ''' including a failure to open the connection, is swallowed without logging.
    ''' </summary>
    Public Sub ExecuteQuietly(ByVal firstKey As String, ByVal secondKey As String)

        Dim connection As New SqlClient.SqlConnection(BuildAlternateConnectionString)
        Dim command As New SqlClient.SqlCommand

        command.Parameters.AddWithValue(ow.ewh(-1303086448), firstKey)
        command.Parameters.AddWithValue(ow.ewh(-1303086457), secondKey)
        command.Connection = connection

        command.CommandText = ow.ewh(-1303086732)
        Try
            connection.Open()
            command.ExecuteScalar()
            connection.Close()
        Catch
            ' Nothing is logged and no flag is set here, so the caller has no way to tell that the
            ' command failed.
            connection.Close()
        End Try
        ' The Catch never rethrows, so disposal is reached on both the success and the failure
        ' path.
        command.Dispose()
        connection.Dispose()

    End Sub

    ''' <summary>
    ''' Works like ExecuteQuietly but with one parameter, bound under the same name as
    ''' ExecuteQuietly's first parameter, and with different command text. Failures are swallowed in
    ''' the same way.
    ''' </summary>
    Public Sub ExecuteQuietlyByKey(ByVal key As String)

        Dim connection As New SqlClient.SqlConnection(BuildAlternateConnectionString)
        Dim command As New SqlClient.SqlCommand

        command.Parameters.AddWithValue(ow.ewh(-1303086448), key)
        command.Connection = connection

        command.CommandText = ow.ewh(-1303086822)
        Try
            connection.Open()
            command.ExecuteScalar()
            connection.Close()
        Catch
            connection.Close()
        End Try
        command.Dispose()
        connection.Dispose()

    End Sub

    ''' <summary>
    ''' Returns True only when the scalar count is greater than zero.
    ''' </summary>
    Public Function CheckExists(ByVal firstKey As String, ByVal secondKey As String) As Boolean

        Dim connection As New SqlClient.SqlConnection(BuildAlternateConnectionString)
        Dim command As New SqlClient.SqlCommand
        Dim count As Integer
        Dim exists As Boolean

        command.Parameters.AddWithValue(ow.ewh(-1303086448), firstKey)
        command.Parameters.AddWithValue(ow.ewh(-1303086457), secondKey)
        command.Connection = connection

        command.CommandText = ow.ewh(-1303086630)
        Try
            connection.Open()
            ' The Object returned by ExecuteScalar is converted implicitly. An empty result
            ' (Nothing) becomes 0, while a DBNull or non-numeric value throws
            ' InvalidCastException, which the Catch handles.
            count = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logWriter As Logger
            Dim entry As Logger.LogEntry
            logWriter = New Logger()
            entry = New Logger.LogEntry()

            With entry
                .SetValue(Now)
                .SetValue(LogLevel.CRITICAL)
                .SetValue(ow.ewh(-1303086984))
                .SetMessage(ex.Message)
            End With

            logWriter.Log(entry)
        End Try

        ' After a failure, count is still 0, so an error is reported as "does not exist". Only the
        ' CRITICAL log entry separates the two cases.
        If count > 0 Then
            exists = True
        Else
            exists = False
        End If

        command.Dispose()
        connection.Dispose()

        Return exists

    End Function

    ''' <summary>
    ''' Does not touch the database. Each call returns a new random GUID.
    ''' </summary>
    Public Function CreateSessionId() As Guid
        Return Guid.NewGuid
    End Function

#End Region

#Region "STAGING"

    ''' <summary>
    ''' Makes up to three attempts at a scalar query and returns True only when the final scalar is
    ''' greater than zero. Failures never throw to the caller; they appear as False, a log entry and
    ''' sometimes ErrorOccurred.
    ''' </summary>
    Public Function ExecuteWithDeadlockRetry(ByVal key As String) As Boolean
        Dim entry As Logger.LogEntry
        Dim logWriter As Logger
        Dim message As String
        Dim sqlError As SqlClient.SqlException
        Dim connection As SqlClient.SqlConnection
        Dim command As SqlClient.SqlCommand
        Dim retriesLeft As Integer
        Dim result As Integer
        Dim succeeded As Boolean

        logWriter = New Logger
        entry = New Logger.LogEntry
        ' One entry is created per call and reused for every log write. Each write replaces the
        ' level, time and message, while the value set here stays on every write.
        entry.SetValue(ow.ewh(-1303086996))

        connection = New SqlClient.SqlConnection(BuildConnectionString)
        command = New SqlClient.SqlCommand
        succeeded = False
        result = 0

        command.Connection = connection
        command.Parameters.AddWithValue(ow.ewh(-1302956007), key)
        command.CommandText = ow.ewh(-1302960786) _
                          & Config.bwo() & ow.ewh(-1303087024)
        ' The counter allows three attempts in total, not three retries after a first attempt, and
        ' only retryable errors decrement it. Trace: three deadlocks in a row take it 3→2→1→0, the
        ' loop exits with result still 0, and the function returns False after about 1.5 seconds
        ' of sleeping.
        retriesLeft = 3
        While retriesLeft > 0 And Not succeeded
            Try
                connection.Open()
                ' A scalar that cannot be converted to Integer throws InvalidCastException, which
                ' goes to the general Catch, not the SqlException one. An empty result converts to
                ' 0.
                result = command.ExecuteScalar()
                connection.Close()
                ' Success is recorded even when the scalar is 0 or negative. The loop ends either
                ' way, and only the check after the loop turns that value into True or False.
                succeeded = True
            Catch sqlError
                connection.Close()
                ' 1205 is SQL Server's deadlock-victim error and -2 is the SqlClient timeout
                ' number; these and -1 are the only errors retried. Retried failures do not set
                ' ErrorOccurred, even when all three attempts fail.
                If sqlError.Number = -1 Or sqlError.Number = -2 Or sqlError.Number = 1205 Then
                    message = ow.ewh(-1302978572) & sqlError.Number.ToString & ow.ewh(-1302978600) & sqlError.Message
                    entry.SetValue(LogLevel.DEBUGGING)
                    entry.SetValue(Now)
                    entry.SetMessage(message)
                    logWriter.Log(entry)
                    ' This half-second pause blocks the calling thread before the next attempt.
                    System.Threading.Thread.Sleep(500)
                    retriesLeft = retriesLeft - 1
                Else
                    ' Any other SQL error is treated as final: the shared flag is raised and the
                    ' counter is zeroed so the loop stops, leaving result at 0.
                    ErrorOccurred = True
                    entry.SetValue(LogLevel.ERRORS)
                    entry.SetValue(Now)
                    entry.SetMessage(sqlError.Message)
                    logWriter.Log(entry)
                    retriesLeft = 0
                End If
            Catch generalError As Exception
                ' Non-SQL failures, such as conversion errors or an invalid connection string, are
                ' never retried. result is forced to 0 so the function returns False.
                connection.Close()
                result = 0
                ErrorOccurred = True
                entry.SetValue(LogLevel.ERRORS)
                entry.SetValue(Now)
                entry.SetMessage(generalError.Message)
                logWriter.Log(entry)
                retriesLeft = 0
            End Try
        End While

        If result > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Uses the same retry logic as ExecuteWithDeadlockRetry and differs only in the entry's fixed
    ''' value and the last part of the command text. A change to the retry rules needs to be made in
    ''' both functions.
    ''' </summary>
    Public Function ExecuteWithRetryAudit(ByVal key As String) As Boolean
        Dim entry As Logger.LogEntry
        Dim logWriter As Logger
        Dim message As String
        Dim sqlError As SqlClient.SqlException
        Dim connection As SqlClient.SqlConnection
        Dim command As SqlClient.SqlCommand
        Dim retriesLeft As Integer
        Dim result As Integer
        Dim succeeded As Boolean

        logWriter = New Logger
        entry = New Logger.LogEntry
        entry.SetValue(ow.ewh(-1303087069))

        connection = New SqlClient.SqlConnection(BuildConnectionString)
        command = New SqlClient.SqlCommand
        succeeded = False
        result = 0

        command.Connection = connection
        command.Parameters.AddWithValue(ow.ewh(-1302956007), key)
        command.CommandText = ow.ewh(-1302960786) _
                          & Config.bwo() & ow.ewh(-1303087084)
        retriesLeft = 3
        While retriesLeft > 0 And Not succeeded
            Try
                connection.Open()
                result = command.ExecuteScalar()
                connection.Close()
                succeeded = True
            Catch sqlError
                connection.Close()
                If sqlError.Number = -1 Or sqlError.Number = -2 Or sqlError.Number = 1205 Then
                    message = ow.ewh(-1302978572) & sqlError.Number.ToString & ow.ewh(-1302978600) & sqlError.Message
                    entry.SetValue(LogLevel.DEBUGGING)
                    entry.SetValue(Now)
                    entry.SetMessage(message)
                    logWriter.Log(entry)
                    System.Threading.Thread.Sleep(500)
                    retriesLeft = retriesLeft - 1
                Else
                    ErrorOccurred = True
                    entry.SetValue(LogLevel.ERRORS)
                    entry.SetValue(Now)
                    entry.SetMessage(sqlError.Message)
                    logWriter.Log(entry)
                    retriesLeft = 0
                End If
            Catch generalError As Exception
                connection.Close()
                result = 0
                ErrorOccurred = True
                entry.SetValue(LogLevel.ERRORS)
                entry.SetValue(Now)
                entry.SetMessage(generalError.Message)
                logWriter.Log(entry)
                retriesLeft = 0
            End Try
        End While

        If result > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the scalar from the insert or update command. The value 100 signals failure, whether
    ''' from the lookup or from the command itself.
    ''' </summary>
    Public Function SaveOrUpdateRecord(ByVal key As String, ByVal value As String) As Integer
        Dim connection As New SqlClient.SqlConnection(BuildAlternateConnectionString)
        Dim command As New SqlClient.SqlCommand
        Dim result As Integer
        Dim logWriter As Logger
        Dim entry As Logger.LogEntry
        ' FindIdByKey returns 0 when the key is absent and -1 when its query fails, so a lookup
        ' error returns the failure value without inserting or updating.
        Dim existingId As Integer = FindIdByKey(key)
        ' The timestamp is captured once, before any branch, so the value bound for the insert or
        ' update does not depend on how long the lookup took.
        Dim timestamp As DateTime = Now

        ' A successful command whose scalar happens to be 100 would look the same to callers as
        ' this failure code.
        If existingId < 0 Then
            Return 100
        End If

        command.Connection = connection

        'Dentro de Staging NO esta
        If existingId = 0 Then
            ' The insert path binds the key, the value and the timestamp.
            command.Parameters.AddWithValue(ow.ewh(-1302956007), key)
            command.Parameters.AddWithValue(ow.ewh(-1303086890), value)
            command.Parameters.AddWithValue(ow.ewh(-1303086920), timestamp)
            command.CommandText = ow.ewh(-1303086936)
            Try
                connection.Open()
                ' An empty scalar converts to 0. A DBNull or non-numeric scalar throws and is
                ' reported as 100 through the Catch.
                result = command.ExecuteScalar()
                connection.Close()
            Catch ex As Exception
                connection.Close()
                result = 100
                logWriter = New Logger
                entry = New Logger.LogEntry
                With entry
                    .SetValue(Now)
                    .SetValue(LogLevel.ERRORS)
                    .SetValue(ow.ewh(-1303085238))
                    .SetMessage(ex.Message)
                End With
                logWriter.Log(entry)
            End Try
            'Se encuentra dentro de la tabla de Staging
        Else
            ' The update path binds only the key and the timestamp, so the value argument is not
            ' sent to the database when the key already exists.
            command.Parameters.AddWithValue(ow.ewh(-1302956007), key)
            command.Parameters.AddWithValue(ow.ewh(-1303086920), timestamp)
            command.CommandText = ow.ewh(-1303085254)
            Try
                connection.Open()
                result = command.ExecuteScalar()
                connection.Close()
            Catch ex As Exception
                connection.Close()
                result = 100
                logWriter = New Logger
                entry = New Logger.LogEntry
                With entry
                    .SetValue(Now)
                    .SetValue(LogLevel.ERRORS)
                    .SetValue(ow.ewh(-1303085238))
                    .SetMessage(ex.Message)
                End With
                logWriter.Log(entry)
            End Try
        End If

        Return result

    End Function

    ''' <summary>
    ''' Returns the scalar converted to Integer, or 100 after any failure, which is logged at ERRORS
    ''' level. An empty result gives 0.
    ''' </summary>
    Public Function GetCountByKey2(ByVal key As String) As Integer
        Dim connection As New SqlClient.SqlConnection(BuildAlternateConnectionString)
        Dim entry As Logger.LogEntry
        Dim command As New SqlClient.SqlCommand
        Dim timestamp As DateTime = Now
        Dim logWriter As Logger
        Dim result As Integer

        command.Parameters.AddWithValue(ow.ewh(-1302956007), key)
        command.Connection = connection
        command.CommandText = ow.ewh(-1303085072)
        Try
            connection.Open()
            result = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            result = 100
            logWriter = New Logger
            entry = New Logger.LogEntry
            With entry
                .SetValue(Now)
                .SetValue(LogLevel.ERRORS)
                .SetValue(ow.ewh(-1303085120))
                .SetMessage(ex.Message)
            End With
            logWriter.Log(entry)
        End Try
        connection.Dispose()

        Return result
    End Function

    ''' <summary>
    ''' An empty scalar result converts to 0, which is how a missing key comes out as 0. A DBNull or
    ''' non-numeric scalar throws and is reported as -1.
    ''' </summary>
    Public Function FindIdByKey(ByVal key As String) As Integer
        Dim entry As Logger.LogEntry
        Dim connection As New SqlClient.SqlConnection(BuildAlternateConnectionString)
        Dim command As New SqlClient.SqlCommand
        Dim result As Integer
        Dim logWriter As Logger

        command.Parameters.AddWithValue(ow.ewh(-1302956007), key)
        command.Connection = connection
        command.CommandText = ow.ewh(-1303085130)
        Try
            connection.Open()
            result = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            ' 0 means "not found" and -1 means "query failed". SaveOrUpdateRecord relies on 0 to
            ' choose the insert path.
            result = -1
            logWriter = New Logger
            entry = New Logger.LogEntry
            With entry
                .SetValue(Now)
                .SetValue(LogLevel.ERRORS)
                .SetValue(ow.ewh(-1303085455))
                .SetMessage(ex.Message)
            End With
            logWriter.Log(entry)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Runs a non-query with a cutoff date parameter and ignores the affected-row count. Failures
    ''' are logged with the same fixed entry value that FindIdByKey uses, so the log does not
    ''' distinguish the two procedures.
    ''' </summary>
    Public Sub PurgeOldRecords()
        Dim connection As New SqlClient.SqlConnection(BuildAlternateConnectionString)
        Dim command As New SqlClient.SqlCommand
        Dim cutoffDate As DateTime
        Dim logWriter As Logger
        Dim entry As Logger.LogEntry

        ' Today carries no time part, so the cutoff is midnight at the start of the previous day.
        ' For example, any call made during day D binds D-1 at 00:00.
        cutoffDate = DateAdd(DateInterval.Day, -1, Today)

        command.Parameters.AddWithValue(ow.ewh(-1302956113), cutoffDate)
        command.Connection = connection
        command.CommandText = ow.ewh(-1303085479)
        Try
            connection.Open()
            command.ExecuteNonQuery()
            connection.Close()
        Catch ex As Exception
            connection.Close()

            logWriter = New Logger
            entry = New Logger.LogEntry
            With entry
                .SetValue(Now)
                .SetValue(LogLevel.ERRORS)
                .SetValue(ow.ewh(-1303085455))
                .SetMessage(ex.Message)
            End With
            logWriter.Log(entry)

        End Try

    End Sub


#End Region

End Module
