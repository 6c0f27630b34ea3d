' Opens SQL Server connections from Config values and runs single-purpose queries, each on its own
' short-lived connection that is opened, used and closed inside one method. Two builders assemble
' the connection text. Every method here except TestConnection uses the primary one, while several
' statements still name the alternate database inside their SQL. Failures are caught in place,
' logged through Logger as an entry of time, level, message and exception text, and turned into a
' fallback result (False, 0, empty string or an unfilled data set), so these methods do not pass
' database errors to callers. RunStartupChecks runs the check methods here in sequence with those
' of other sync components.
Partial Module DataAccess2

    ''' <summary>
    ''' Joins fixed StringTable pieces with the server, database and login names from Config, then
    ''' ConnectionSuffix. Config is queried on each call rather than cached here.
    ''' </summary>
    Public Function BuildConnectionString() As String
        Return StringTable.GetString(-1302882695) & Config.ServerName() & StringTable.GetString(-1302882710) & Config.DatabaseName() &
        StringTable.GetString(-1302882734) & Config.LoginName() & StringTable.GetString(-1302882750) & ConnectionSuffix
    End Function

    ''' <summary>
    ''' Identical to BuildConnectionString except for the database name. TestConnection is its only
    ''' caller in this module.
    ''' </summary>
    Public Function BuildAlternateConnectionString() As String
        Return StringTable.GetString(-1302882695) & Config.ServerName() & StringTable.GetString(-1302882710) & Config.AlternateDatabaseName() &
        StringTable.GetString(-1302882734) & Config.LoginName() & StringTable.GetString(-1302882750) & ConnectionSuffix
    End Function

    ''' <summary>
    ''' Turns the scalar from a count query into a minute value by multiplying it by 4 and dividing
    ''' by 60, with a floor of 5. Examples: 300 gives 20, 100 gives 7, and 45 gives 3, which is
    ''' raised to 5.
    ''' </summary>
    Public Function GetTimeoutMinutes() As Integer

        Dim Interval As Integer
        Dim CountSQL As String = StringTable.GetString(-1302925690) & Config.DatabaseName() & StringTable.GetString(-1302882763) & Config.DatabaseName() & StringTable.GetString(-1302882806) & SchemaName & StringTable.GetString(-1302882621)

        Dim Adapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Dim cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand
        cmd.Connection = Adapter
        cmd.CommandText = CountSQL
        Try
            Adapter.Open()
            ' When the query returns no row, ExecuteScalar gives Nothing and CInt turns it into 0.
            ' A DBNull result throws and lands in the Catch, which also leaves Interval at 0.
            Interval = CInt(cmd.ExecuteScalar)
            Adapter.Close()
        Catch
            Adapter.Close()
        End Try
        ' In VB, / is floating-point division, and CType to Integer rounds to the nearest whole
        ' number, with halves going to the even one. So 100 becomes 400 / 60 = 6.67, which is
        ' stored as 7.
        Interval = CType((Interval * 4) / 60, Integer)
        If Interval < 5 Then Interval = 5
        Return Interval
    End Function

    ''' <summary>
    ''' Follows GetTimeoutMinutes but ends its SQL with a different StringTable piece. It also
    ''' scales the count further by 6/60 and returns milliseconds.
    ''' </summary>
    Public Function ComputeDelayMilliseconds() As Integer

        Dim Interval As Integer
        Dim CountSQL As String = StringTable.GetString(-1302925690) & Config.DatabaseName() & StringTable.GetString(-1302882763) & Config.DatabaseName() & StringTable.GetString(-1302882806) & SchemaName & StringTable.GetString(-1302882684)

        Dim Adapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Dim cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand
        cmd.Connection = Adapter
        cmd.CommandText = CountSQL
        Try
            Adapter.Open()
            Interval = CInt(cmd.ExecuteScalar)
            Adapter.Close()
        Catch
            Adapter.Close()
        End Try
        ' Worked examples: 300 becomes 300*4/60 = 20, then 20*6/60 = 2, so 2000 ms is returned.
        ' 1000 becomes 66.67, then 6.67, which rounds to 7, giving 7000 ms.
        Interval = CType((Interval * 4) / 60 * 6 / 60, Integer)
        ' A zero count or a failed query yields 0 here. It is raised to 1, so the result is never
        ' below 1000 ms.
        If Interval < 1 Then Interval = 1

        Return Interval * 1000
    End Function

    ''' <summary>
    ''' Runs each check in a fixed order and discards every Boolean they return. The checks in this
    ''' module log their own failures, so the value of this sub lies in the log entries they leave.
    ''' Each check opens its own connection, so the sequence makes separate round trips one after
    ''' another.
    ''' </summary>
    Public Sub RunStartupChecks()
        VerifyDatabaseQuery()
        VerifyTwoDatabaseCommands()
        VerifyDatabaseCommand()
        InvoiceSync.TestConnection()
        HttpClientHelper.CheckConnection()
        CustomerSync2.TestDatabaseConnection()
        OrderSyncJob.TestDatabaseConnection()
        Dim LogCheck As New Logger
        LogCheck.VerifyDatabase()
        PaymentSync.TestDatabaseConnection()
        IntegrationSync.CanConnectToDatabase()
        CustomerSync.TestConnection()
        DatabaseHelper.CanConnect()
        Dim SubscriberCheck As New SubscriberSyncService
        SubscriberCheck.CheckConnection()
        OrderSyncModule.CheckDatabaseConnection()
    End Sub

    ''' <summary>
    ''' Connects with the primary connection string, while its SQL names the alternate database
    ''' twice plus SchemaName. The scalar result is discarded, so success only means the statement
    ''' ran without raising an error.
    ''' </summary>
    Private Function VerifyDatabaseQuery() As Boolean
        Dim Success As Boolean
        Dim sql As String = StringTable.GetString(-1302883002) & Config.AlternateDatabaseName() & StringTable.GetString(-1302883034) & Config.AlternateDatabaseName() & StringTable.GetString(-1302883058) & SchemaName & StringTable.GetString(-1302882818)
        Dim DatabaseTestAdapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Dim cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand
        cmd.Connection = DatabaseTestAdapter
        cmd.CommandText = sql
        Try
            DatabaseTestAdapter.Open()
            cmd.ExecuteScalar()
            DatabaseTestAdapter.Close()
            Success = True
        Catch ex As Exception
            DatabaseTestAdapter.Close()
            Success = False
            Dim log As New Logger

            Dim FaultDetails As New Logger.LogEntry
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.CRITICAL)
            FaultDetails.SetValue(StringTable.GetString(-1302882826))
            FaultDetails.SetException(ex.Message)

            log.Log(FaultDetails)
        End Try
        Return Success
    End Function

    ''' <summary>
    ''' A shorter variant whose SQL names only the alternate database. Unlike the private checks, it
    ''' is public and is not part of RunStartupChecks.
    ''' </summary>
    Public Function VerifyDatabaseQueryAlternate() As Boolean
        Dim Success As Boolean
        Dim DatabaseCheckSQL As String = StringTable.GetString(-1302883002) & Config.AlternateDatabaseName() & StringTable.GetString(-1302882862)
        Dim Adapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Dim cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand
        cmd.Connection = Adapter
        cmd.CommandText = DatabaseCheckSQL
        Try
            Adapter.Open()
            cmd.ExecuteScalar()
            Adapter.Close()
            Success = True
        Catch ex As Exception
            Adapter.Close()
            Success = False
            Dim log As New Logger

            Dim FaultDetails As New Logger.LogEntry
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.CRITICAL)
            FaultDetails.SetValue(StringTable.GetString(-1302882879))
            FaultDetails.SetException(ex.Message)

            log.Log(FaultDetails)
        End Try
        Return Success
    End Function

    ''' <summary>
    ''' Runs two statements on one open connection by swapping CommandText. If the first throws, the
    ''' second never runs, and one CRITICAL entry covers both.
    ''' </summary>
    Private Function VerifyTwoDatabaseCommands() As Boolean
        Dim Success As Boolean
        Dim FirstSQL As String = StringTable.GetString(-1302982533) & Config.AlternateDatabaseName() & StringTable.GetString(-1302882899)
        Dim SecondSQL As String = StringTable.GetString(-1302982533) & Config.AlternateDatabaseName() & StringTable.GetString(-1303090360)
        Dim Adapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Dim cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand
        cmd.Connection = Adapter
        Try
            Adapter.Open()
            cmd.CommandText = FirstSQL
            cmd.ExecuteScalar()
            cmd.CommandText = SecondSQL
            cmd.ExecuteScalar()
            Adapter.Close()
            Success = True
        Catch ex As Exception
            Adapter.Close()
            Success = False
            Dim log As New Logger

            Dim FaultDetails As New Logger.LogEntry
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.CRITICAL)
            FaultDetails.SetValue(StringTable.GetString(-1303090438))
            FaultDetails.SetException(ex.Message)

            log.Log(FaultDetails)
        End Try
        Return Success
    End Function

    ''' <summary>
    ''' A single-statement counterpart of VerifyTwoDatabaseCommands, using its own closing SQL piece
    ''' and log message.
    ''' </summary>
    Public Function VerifyDatabaseCommand() As Boolean
        Dim Success As Boolean
        Dim sql As String = StringTable.GetString(-1302982533) & Config.AlternateDatabaseName() & StringTable.GetString(-1303090460)
        Dim Adapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Dim cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand
        cmd.Connection = Adapter
        Try
            Adapter.Open()
            cmd.CommandText = sql
            cmd.ExecuteScalar()
            Adapter.Close()
            Success = True
        Catch ex As Exception
            Adapter.Close()
            Success = False
            Dim log As New Logger

            Dim FaultDetails As New Logger.LogEntry
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.CRITICAL)
            FaultDetails.SetValue(StringTable.GetString(-1303090762))
            FaultDetails.SetException(ex.Message)

            log.Log(FaultDetails)
        End Try
        Return Success
    End Function

    ''' <summary>
    ''' The only method here that uses the alternate connection string and runs no command, so
    ''' success means Open succeeded. Dispose runs after the Try on both paths.
    ''' </summary>
    Public Function TestConnection() As Boolean
        Dim Success As Boolean
        Dim ConnectAdapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildAlternateConnectionString())
        Try
            ConnectAdapter.Open()
            ConnectAdapter.Close()
            Success = True
        Catch ex As Exception
            ConnectAdapter.Close()
            Success = False
            Dim log As New Logger

            Dim FaultDetails As New Logger.LogEntry
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.CRITICAL)
            FaultDetails.SetValue(StringTable.GetString(-1303090785))
            FaultDetails.SetException(ex.Message)
            log.Log(FaultDetails)
        End Try
        ConnectAdapter.Dispose()
        Return Success
    End Function

    ''' <summary>
    ''' Times only Open: the stopwatch starts just before it and stops just after it, so building
    ''' the connection string and Close are not counted on success. On failure, the catch stops the
    ''' stopwatch after Close, so the measured time covers the failed attempt plus Close.
    ''' </summary>
    Public Function MeasureConnectionLatency() As Boolean
        Dim Success As Boolean
        Dim ServiceStopWatch As New Stopwatch
        Dim ConnectAdapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Try
            ServiceStopWatch.Start()
            ConnectAdapter.Open()
            ServiceStopWatch.Stop()
            ConnectAdapter.Close()
            Success = True
        Catch ex As Exception
            ConnectAdapter.Close()
            ServiceStopWatch.Stop()
            Success = False
            Dim log As New Logger

            Dim FaultDetails As New Logger.LogEntry
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.CRITICAL)

            FaultDetails.SetValue(StringTable.GetString(-1303090815))
            FaultDetails.SetException(ex.Message)
            log.Log(FaultDetails)
        End Try
        ' The elapsed time is read after the Try, so it is taken whether the open succeeded or
        ' not.
        Dim ServiceTS As TimeSpan = ServiceStopWatch.Elapsed

        ' This DEBUGGING entry is written on every call, success or failure. It reuses the failure
        ' message text and carries the elapsed milliseconds in the exception field.
        Dim logcon As New Logger
        Dim ConnectFaultDetails As New Logger.LogEntry
        ConnectFaultDetails.SetValue(Now())
        ConnectFaultDetails.SetValue(LogLevel.DEBUGGING)

        ConnectFaultDetails.SetValue(StringTable.GetString(-1303090815))
        ' TotalMilliseconds is the whole elapsed time in milliseconds, rounded to a whole number.
        ' An open that takes 1.25 s logs 1250.
        ConnectFaultDetails.SetException(StringTable.GetString(-1303091074) & CLng(ServiceTS.TotalMilliseconds).ToString)

        logcon.Log(ConnectFaultDetails)
        Return Success
    End Function

    ''' <summary>
    ''' Key is placed into the SQL text rather than bound as a parameter. Each single quote is
    ''' doubled, so O'Brien becomes O''Brien and stays inside the string literal.
    ''' </summary>
    Public Function LoadStringValue(ByVal Key As String) As String
        Dim ValueReturn As String
        Dim Adapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Dim cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand
        cmd.Connection = Adapter
        cmd.CommandText = StringTable.GetString(-1303091099) & Config.DatabaseName() & StringTable.GetString(-1303091136) & Replace(Key, "'", "''") & StringTable.GetString(-1302925628)
        Try
            Adapter.Open()
            ValueReturn = CStr(cmd.ExecuteScalar)
            Adapter.Close()

        Catch ex As Exception
            ValueReturn = String.Empty
            Adapter.Close()
            Dim log As New Logger

            Dim FaultDetails As New Logger.LogEntry
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.ERRORS)
            FaultDetails.SetValue(StringTable.GetString(-1303091172))
            FaultDetails.SetException(ex.Message)
            log.Log(FaultDetails)
        End Try

        Return ValueReturn
    End Function

    ''' <summary>
    ''' Binds both values once as named parameters, then runs fourteen statements in order on one
    ''' open connection. Parameters stay attached to the command when CommandText changes, so every
    ''' statement can reference them. The statements run outside any transaction, so a failure stops
    ''' at that statement: earlier ones stay applied, later ones are skipped, and the sub returns
    ''' normally after logging.
    ''' </summary>
    Public Sub SaveCounters(ByVal FirstValue As Long, ByVal SecondValue As Long)

        Dim Adapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Dim cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303091196), FirstValue)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303090958), SecondValue)
        cmd.Connection = Adapter
        Try
            Adapter.Open()
            cmd.CommandText = StringTable.GetString(-1303090976)
            cmd.ExecuteNonQuery()
            cmd.CommandText = StringTable.GetString(-1303091056)
            cmd.ExecuteNonQuery()
            cmd.CommandText = StringTable.GetString(-1303089350)
            cmd.ExecuteNonQuery()
            cmd.CommandText = StringTable.GetString(-1303089184)
            cmd.ExecuteNonQuery()
            cmd.CommandText = StringTable.GetString(-1303089270)
            cmd.ExecuteNonQuery()
            cmd.CommandText = StringTable.GetString(-1303089616)
            cmd.ExecuteNonQuery()
            cmd.CommandText = StringTable.GetString(-1303089440)
            cmd.ExecuteNonQuery()
            cmd.CommandText = StringTable.GetString(-1303089513)
            cmd.ExecuteNonQuery()
            cmd.CommandText = StringTable.GetString(-1303089859)
            cmd.ExecuteNonQuery()
            cmd.CommandText = StringTable.GetString(-1303089684)
            cmd.ExecuteNonQuery()
            cmd.CommandText = StringTable.GetString(-1303089763)
            cmd.ExecuteNonQuery()
            cmd.CommandText = StringTable.GetString(-1303090098)
            cmd.ExecuteNonQuery()
            cmd.CommandText = StringTable.GetString(-1303089933)
            cmd.ExecuteNonQuery()
            cmd.CommandText = StringTable.GetString(-1303090021)
            cmd.ExecuteNonQuery()

            Adapter.Close()

        Catch ex As Exception
            Adapter.Close()

            Dim log As New Logger
            Dim FaultDetails As New Logger.LogEntry
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.ERRORS)
            FaultDetails.SetValue(StringTable.GetString(-1303092405))
            FaultDetails.SetException(ex.Message)
            log.Log(FaultDetails)
        End Try

    End Sub

    ''' <summary>
    ''' Binds Key as a parameter. The SQL combines the primary database, the alternate database and
    ''' SchemaName. A failure returns 0, the same as a real zero count, so only the ERRORS log entry
    ''' tells the two apart.
    ''' </summary>
    Public Function GetCountByKey(ByVal Key As String) As Integer
        Dim AmountMatching As Integer
        Dim Adapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Dim cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand
        cmd.Connection = Adapter
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303092420), Key)
        cmd.CommandText = StringTable.GetString(-1302925690) & Config.DatabaseName() & StringTable.GetString(-1302882763) & Config.DatabaseName() & StringTable.GetString(-1302882806) & SchemaName & StringTable.GetString(-1303092436) & SchemaName & StringTable.GetString(-1303092329) & Config.AlternateDatabaseName() & StringTable.GetString(-1303092639)
        Try
            Adapter.Open()
            AmountMatching = CInt(cmd.ExecuteScalar)
            Adapter.Close()
        Catch ex As Exception
            Adapter.Close()
            AmountMatching = 0
            Dim log As New Logger
            Dim FaultDetails As New Logger.LogEntry
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.ERRORS)

            FaultDetails.SetValue(StringTable.GetString(-1303092649))

            FaultDetails.SetException(ex.Message)

            log.Log(FaultDetails)

        End Try

        Return AmountMatching

    End Function

    ''' <summary>
    ''' Binds Key and SinceDate as parameters. SinceDate keeps its time of day, unlike the date in
    ''' LoadMonthlyDataSet, which is cut to midnight.
    ''' </summary>
    Public Function GetCountSince(ByVal Key As String, ByVal SinceDate As Date) As Integer
        Dim AmountMatching As Integer
        Dim Adapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Dim cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand
        cmd.Connection = Adapter
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303092420), Key)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303092676), SinceDate)
        cmd.CommandText = StringTable.GetString(-1303092703) & Config.DatabaseName() & StringTable.GetString(-1303092490) & Config.DatabaseName() & StringTable.GetString(-1303092530) & Config.DatabaseName() & StringTable.GetString(-1303092592) & Config.DatabaseName() & StringTable.GetString(-1303092893) & SchemaName & StringTable.GetString(-1303092755) & SchemaName & StringTable.GetString(-1303092851) & SchemaName & StringTable.GetString(-1303093197) & Config.DatabaseName() & StringTable.GetString(-1302882806) & SchemaName & StringTable.GetString(-1303093210)
        Try
            Adapter.Open()
            AmountMatching = CInt(cmd.ExecuteScalar)
            Adapter.Close()
        Catch ex As Exception
            Adapter.Close()
            AmountMatching = 0
            Dim log As New Logger
            Dim FaultDetails As New Logger.LogEntry
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.ERRORS)

            FaultDetails.SetValue(StringTable.GetString(-1303091383))

            FaultDetails.SetException(ex.Message)

            log.Log(FaultDetails)

        End Try

        Return AmountMatching

    End Function

    ''' <summary>
    ''' Fills a new PlanPromoDataSet. FillSchema runs before Fill, so the named table takes the
    ''' source's column schema before the rows arrive. Both calls use the same table name, so the
    ''' rows land in that prepared table.
    ''' </summary>
    Public Function LoadMonthlyDataSet(ByVal Key As String, ByVal Code As String) As DataSet
        Dim Adapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Dim cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand
        Dim DataSetReturned As System.Data.DataSet
        Dim SQLDataSchema As SqlClient.SqlDataAdapter
        ' Keeps only the local date at midnight, so 14:30 on a given day becomes 00:00 that day
        ' before it is bound as a parameter.
        Dim Today As Date = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)

        DataSetReturned = New PlanPromoDataSet
        SQLDataSchema = New SqlClient.SqlDataAdapter()
        SQLDataSchema.SelectCommand = cmd
        cmd.Connection = Adapter
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302956007), Key)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303091416), Code)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303091432), Today)
        cmd.CommandText = StringTable.GetString(-1303091434) & SchemaName & StringTable.GetString(-1303091645)

        Try
            Adapter.Open()
            SQLDataSchema.FillSchema(DataSetReturned, SchemaType.Source, StringTable.GetString(-1302970176))
            SQLDataSchema.Fill(DataSetReturned, StringTable.GetString(-1302970176))
            Adapter.Close()
        Catch ex As Exception

            Adapter.Close()
            Dim log As New Logger

            Dim FaultDetails As New Logger.LogEntry
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.ERRORS)

            FaultDetails.SetValue(StringTable.GetString(-1303091582))
            FaultDetails.SetException(ex.Message)
            log.Log(FaultDetails)

        End Try

        Return DataSetReturned

    End Function

    ''' <summary>
    ''' Key, Code and the three codes are bound as parameters, with the three codes uppercased
    ''' first. ToUpper runs before the Try, so a Nothing code throws straight to the caller instead
    ''' of returning 0.
    ''' </summary>
    Public Function LookupIdByCodes(ByVal Key As String, ByVal Code As String, ByVal FirstCode As String, ByVal SecondCode As String, ByVal ThirdCode As String) As Integer
        Dim FoundID As Integer
        Dim Adapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Dim cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302956007), Key)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303091859), Code)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303091877), FirstCode.ToUpper())
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303091882), SecondCode.ToUpper())
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303091899), ThirdCode.ToUpper())
        FirstCode = EscapeQuotes(FirstCode)
        SecondCode = EscapeQuotes(SecondCode)
        ThirdCode = EscapeQuotes(ThirdCode)
        cmd.Connection = Adapter
        cmd.CommandText = StringTable.GetString(-1302925690) & Config.DatabaseName() & StringTable.GetString(-1303091920)
        Try
            Adapter.Open()
            ' A query that matches no row gives Nothing, which CInt turns into 0, the same value a
            ' failure returns.
            FoundID = CInt(cmd.ExecuteScalar)
            Adapter.Close()
        Catch ex As Exception
            Adapter.Close()
            FoundID = 0

            Dim log As New Logger

            Dim FaultDetails As New Logger.LogEntry
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.ERRORS)

            FaultDetails.SetValue(StringTable.GetString(-1303091785))

            FaultDetails.SetException(ex.Message)

            log.Log(FaultDetails)
        End Try
        Return FoundID
    End Function

    ''' <summary>
    ''' A column name cannot be a SQL parameter, so QuoteIdentifier wraps it in brackets and doubles
    ''' any closing bracket: Price becomes [Price] and a]b becomes [a]]b]. Key, Code and the
    ''' uppercased codes are bound as parameters.
    ''' </summary>
    Public Function GetAmountByCodes(ByVal Key As String, ByVal Code As String, ByVal FirstCode As String, ByVal SecondCode As String, ByVal ThirdCode As String, ByVal ColumnName As String) As Decimal
        Dim Adapter As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection(BuildConnectionString())
        Dim cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand
        cmd.Connection = Adapter
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302890860), Key)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302890677), Code)
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303091821), FirstCode.ToUpper())
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303091838), SecondCode.ToUpper())
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303092107), ThirdCode.ToUpper())
        Dim IdentifierBuilder As New System.Data.SqlClient.SqlCommandBuilder
        cmd.CommandText = StringTable.GetString(-1303092124) & IdentifierBuilder.QuoteIdentifier(ColumnName) & StringTable.GetString(-1303092142) & Config.DatabaseName() & StringTable.GetString(-1303092160)
        Dim Amount As Decimal
        Try
            Adapter.Open()
            ' No row gives Nothing, which CDec turns into 0. A DBNull result throws, reaches the
            ' Catch, and also returns 0.
            Amount = CDec(cmd.ExecuteScalar)
            Adapter.Close()
        Catch ex As Exception
            Adapter.Close()
            Amount = 0

            Dim log As New Logger
            Dim FaultDetails As New Logger.LogEntry
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.ERRORS)
            ' The ERRORS message embeds Key, Code and the uppercased codes so that the failing
            ' lookup can be traced in the log.
            FaultDetails.SetValue(StringTable.GetString(-1303092042) & Key & StringTable.GetString(-1303092057) & Code & StringTable.GetString(-1303092076) & FirstCode.ToUpper() & StringTable.GetString(-1303086216) & SecondCode.ToUpper() & StringTable.GetString(-1303086228) & ThirdCode.ToUpper())
            FaultDetails.SetException(ex.Message)
            log.Log(FaultDetails)

            ' The same entry object gets new values and is logged a second time, this time at
            ' DEBUGGING level.
            FaultDetails.SetValue(Now())
            FaultDetails.SetValue(LogLevel.DEBUGGING)
            FaultDetails.SetValue(StringTable.GetString(-1303086255))
            FaultDetails.SetException(ex.Message)
            log.Log(FaultDetails)
        End Try
        Return Amount
    End Function

End Module
