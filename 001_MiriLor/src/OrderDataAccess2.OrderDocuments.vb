' Provides module-level routines that each open their own SqlConnection, run one command and close
' it, plus one string classifier that touches no database. The command text is always built by
' putting looked-up strings around the configured database name, and one routine also inserts the
' alternate database name. The three Sub routines turn caller values into typed parameters,
' mapping blank or default inputs to DBNull, and throw away the result. The functions return the
' first column of the first row, falling back to an empty string, 0 or 1. No state is kept between
' calls except the shared DatabaseHelper.HadError flag; most failures set it and write a critical
' ActivityLogger entry instead of throwing, and this code only ever sets it to True.
Imports System.Data.SqlClient

Partial Friend Module OrderDataAccess2

    ''' <summary>
    ''' Sends the account numbers plus fifteen typed DBNull parameters, so the only values that
    ''' change between calls are the flag-chosen text, the decimal and the BigInt account number.
    ''' </summary>
    Public Sub SaveStandardRecord(ByVal iSTATAccountNumber As String, ByVal sAccountNumber As String, ByVal iFlag As InsertMode)
        ' Uses the primary connection string; the functions from InsertOrderDetail onward build
        ' theirs with BuildAlternateConnectionString.
        Dim iConn As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim icmd As New SqlClient.SqlCommand

        icmd.Connection = iConn
        ' The first looked-up piece is also the prefix for most other commands in this module, so
        ' changing it affects all of them.
        icmd.CommandText = StringLookup.GetString(1624755913) + DatabaseHelper.Config.GetDatabaseName() + StringLookup.GetString(1624661865)

        ' InsertMode.ASU sends a fixed looked-up text and a decimal of 0 and ignores
        ' sAccountNumber; every other mode sends a different fixed text and the numeric value of
        ' sAccountNumber.
        If iFlag = InsertMode.ASU Then
            icmd.Parameters.Add(StringLookup.GetString(1624661531), SqlDbType.VarChar).Value = StringLookup.GetString(1624699749)
            icmd.Parameters.Add(StringLookup.GetString(1624661516), SqlDbType.Decimal).Value = 0
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624661531), SqlDbType.VarChar).Value = StringLookup.GetString(1624753834)
            ' Val reads leading digits and skips spaces, so " 12 34x" becomes 1234, while "" or
            ' "abc" becomes 0 rather than raising an error.
            icmd.Parameters.Add(StringLookup.GetString(1624661516), SqlDbType.Decimal).Value = Val(sAccountNumber)
        End If


        ' The string is stored unconverted in a BigInt parameter, and SqlClient converts it only
        ' at execution; a non-numeric value therefore fails inside the Try below and is logged
        ' rather than thrown.
        icmd.Parameters.Add(StringLookup.GetString(1624754270), SqlDbType.BigInt).Value = iSTATAccountNumber

        ' These fifteen parameters (seven DateTime, eight VarChar) are always sent as DBNull
        ' whatever the flag is, so the command always receives every parameter it expects.
        icmd.Parameters.Add(StringLookup.GetString(1624661748), SqlDbType.DateTime).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661727), SqlDbType.VarChar).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661690), SqlDbType.DateTime).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661676), SqlDbType.VarChar).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661642), SqlDbType.DateTime).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661373), SqlDbType.VarChar).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661336), SqlDbType.DateTime).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661314), SqlDbType.VarChar).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661288), SqlDbType.DateTime).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661267), SqlDbType.VarChar).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661503), SqlDbType.DateTime).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661477), SqlDbType.VarChar).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661447), SqlDbType.DateTime).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661411), SqlDbType.VarChar).Value = DBNull.Value
        icmd.Parameters.Add(StringLookup.GetString(1624661379), SqlDbType.VarChar).Value = DBNull.Value

        Try

            iConn.Open()
            ' ExecuteScalar is used only to run the command; its single return value is discarded.
            icmd.ExecuteScalar()
            iConn.Close()

        Catch ex As Exception
            ' A failure is reported only through this shared flag and the log entry below, so the
            ' caller returns normally and has to check HadError to tell that nothing was saved.
            DatabaseHelper.HadError = True
            ' Close is allowed on a connection that never opened, so this also works when Open
            ' itself was what failed.
            iConn.Close()
            Dim iLog As New ActivityLogger
            Dim File As New ActivityLogger.LogEntry
            File.Add_LOG_INFO(Now) 'Time of Error
            File.Add_LOG_INFO(LogLevel.CRITICAL) 'Error Level
            ' The third info field is a fixed looked-up string that tells this routine's log
            ' entries apart from the others.
            File.Add_LOG_INFO(StringLookup.GetString(1624661109))
            File.Add_LOG_MESSAGE(ex.Message) 'Error Message
            iLog.WriteEntry(File)

        End Try

    End Sub

    ''' <summary>
    ''' Unlike InsertOrderLine, the charge values arrive already typed as Decimal and are bound
    ''' directly, with no Val conversion.
    ''' </summary>
    Public Sub InsertPriceRecord(ByVal iSTATAccountNumber As String, ByVal sAccountNumber As String, ByVal sNewAccountNumber As String, ByVal sTestID As String, ByVal BINDERID As String, ByVal TESTCODE As String, ByVal CHARGECODE As Decimal, ByVal CHARGEAMOUNT As Decimal, ByVal SUBMITCHGAMT As Decimal)
        Dim iConn As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim icmd As New SqlClient.SqlCommand

        icmd.Connection = iConn
        icmd.CommandText = StringLookup.GetString(1624755913) + DatabaseHelper.Config.GetDatabaseName() + StringLookup.GetString(1624661078)

        icmd.Parameters.Add(StringLookup.GetString(1624754270), SqlDbType.BigInt).Value = iSTATAccountNumber
        ' sAccountNumber goes unconverted into an Int parameter, so a non-numeric or out-of-range
        ' string fails at execution inside the Try.
        icmd.Parameters.Add(StringLookup.GetString(1624661123), SqlDbType.Int).Value = sAccountNumber
        ' VB string equality treats Nothing as equal to String.Empty, so both Nothing and "" send
        ' DBNull here.
        If sNewAccountNumber = String.Empty Then
            icmd.Parameters.Add(StringLookup.GetString(1624754248), SqlDbType.Int).Value = DBNull.Value
        Else
            ' Any other text is passed through Val, so "abc" becomes 0 instead of DBNull; only an
            ' empty or Nothing input produces a null.
            icmd.Parameters.Add(StringLookup.GetString(1624754248), SqlDbType.Int).Value = Val(sNewAccountNumber)
        End If
        ' Val returns a Double that the BigInt parameter then converts, so "00123" becomes 123 and
        ' an unparsable string becomes 0.
        icmd.Parameters.Add(StringLookup.GetString(1624660854), SqlDbType.BigInt).Value = Val(sTestID)
        icmd.Parameters.Add(StringLookup.GetString(1624660838), SqlDbType.VarChar).Value = BINDERID
        icmd.Parameters.Add(StringLookup.GetString(1624660822), SqlDbType.VarChar).Value = TESTCODE
        icmd.Parameters.Add(StringLookup.GetString(1624660806), SqlDbType.Decimal).Value = CHARGECODE
        icmd.Parameters.Add(StringLookup.GetString(1624660790), SqlDbType.Decimal).Value = CHARGEAMOUNT
        icmd.Parameters.Add(StringLookup.GetString(1624660774), SqlDbType.Decimal).Value = SUBMITCHGAMT

        Try

            iConn.Open()
            icmd.ExecuteScalar()
            iConn.Close()

        Catch ex As Exception
            DatabaseHelper.HadError = True
            iConn.Close()
            Dim iLog As New ActivityLogger
            Dim File As New ActivityLogger.LogEntry
            File.Add_LOG_INFO(Now) 'Time of Error
            File.Add_LOG_INFO(LogLevel.CRITICAL) 'Error Level
            File.Add_LOG_INFO(StringLookup.GetString(1624660750))
            File.Add_LOG_MESSAGE(ex.Message) 'Error Message
            iLog.WriteEntry(File)

        End Try

    End Sub

    ''' <summary>
    ''' Every value, amounts included, arrives as a String; the amounts are converted with Val and
    ''' the rest are bound as they are.
    ''' </summary>
    Public Sub InsertOrderLine(ByVal iSTATAccountNumber As String, ByVal BINDERID As String, ByVal TESTCODE As String, ByVal CHARGECODE As String, ByVal CHARGEAMOUNT As String, ByVal SUBMITCHGAMT As String, ByVal sTestID As String)
        Dim iConn As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim icmd As New SqlClient.SqlCommand

        icmd.Connection = iConn
        icmd.CommandText = StringLookup.GetString(1624755913) + DatabaseHelper.Config.GetDatabaseName() + StringLookup.GetString(1624660971)

        icmd.Parameters.Add(StringLookup.GetString(1624754270), SqlDbType.BigInt).Value = iSTATAccountNumber
        ' The same looked-up string is sent here and in the last parameter, so the two columns
        ' always get the same fixed text.
        icmd.Parameters.Add(StringLookup.GetString(1624660661), SqlDbType.VarChar).Value = StringLookup.GetString(1624700813)
        icmd.Parameters.Add(StringLookup.GetString(1624673927), SqlDbType.VarChar).Value = BINDERID
        icmd.Parameters.Add(StringLookup.GetString(1624673642), SqlDbType.VarChar).Value = TESTCODE
        icmd.Parameters.Add(StringLookup.GetString(1624660633), SqlDbType.VarChar).Value = CHARGECODE
        ' Val turns "12.50" into 12.5 and a blank or non-numeric amount into 0, so a bad amount is
        ' saved as zero rather than rejected.
        icmd.Parameters.Add(StringLookup.GetString(1624660620), SqlDbType.Decimal).Value = Val(CHARGEAMOUNT)
        icmd.Parameters.Add(StringLookup.GetString(1624660348), SqlDbType.Decimal).Value = Val(SUBMITCHGAMT)
        ' This parameter and the five decimals after sTestID are always sent as 0, whatever the
        ' caller passes.
        icmd.Parameters.Add(StringLookup.GetString(1624660324), SqlDbType.Decimal).Value = 0
        ' Unlike InsertPriceRecord, sTestID is not passed through Val here, so a non-numeric value
        ' fails at execution and is logged.
        icmd.Parameters.Add(StringLookup.GetString(1624673748), SqlDbType.BigInt).Value = sTestID
        icmd.Parameters.Add(StringLookup.GetString(1624660296), SqlDbType.Decimal).Value = 0
        icmd.Parameters.Add(StringLookup.GetString(1624660275), SqlDbType.Decimal).Value = 0
        icmd.Parameters.Add(StringLookup.GetString(1624660250), SqlDbType.Decimal).Value = 0
        icmd.Parameters.Add(StringLookup.GetString(1624660226), SqlDbType.Decimal).Value = 0
        icmd.Parameters.Add(StringLookup.GetString(1624660468), SqlDbType.Decimal).Value = 0
        ' Uses the local clock at the moment of the call, not a value the caller supplies.
        icmd.Parameters.Add(StringLookup.GetString(1624660441), SqlDbType.DateTime).Value = DateTime.Now
        icmd.Parameters.Add(StringLookup.GetString(1624660424), SqlDbType.VarChar).Value = StringLookup.GetString(1624700813)

        Try

            iConn.Open()
            icmd.ExecuteScalar()
            iConn.Close()

        Catch ex As Exception
            DatabaseHelper.HadError = True
            iConn.Close()
            Dim iLog As New ActivityLogger
            Dim File As New ActivityLogger.LogEntry
            File.Add_LOG_INFO(Now) 'Time of Error
            File.Add_LOG_INFO(LogLevel.CRITICAL) 'Error Level
            File.Add_LOG_INFO(StringLookup.GetString(1624660409))
            File.Add_LOG_MESSAGE(ex.Message) 'Error Message
            iLog.WriteEntry(File)

        End Try

    End Sub

    ''' <summary>
    ''' Returns one more than the query's value, so 4 gives 5. No row or any failure gives 1; a
    ''' failure is logged and sets HadError.
    ''' </summary>
    Public Function GetNextSequenceNumber(ByVal iSTATAccountNumber As String) As Integer

        ' Uses the primary connection string, while the similar GetNextOrderNumber uses the
        ' alternate one.
        Dim iConn As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim iCmd As New SqlClient.SqlCommand
        iCmd.Parameters.Add(StringLookup.GetString(1624754270), SqlDbType.BigInt).Value = iSTATAccountNumber

        iCmd.Connection = iConn
        iCmd.CommandText = StringLookup.GetString(1624660370) + DatabaseHelper.Config.GetDatabaseName() + StringLookup.GetString(1624660074)
        Dim AttemptNo As Integer

        Try
            iConn.Open()
            ' Nothing converts to 0 here. A DBNull value (an empty sequence) is skipped, so it
            ' also yields 1.
            Dim scalar As Object = iCmd.ExecuteScalar
            ' A non-null scalar is converted to Integer by assignment, so a value of 4 gives
            ' AttemptNo 4 and then a return of 5.
            If Not IsDBNull(scalar) Then AttemptNo = scalar
            iConn.Close()

        Catch ex As Exception
            iConn.Close()
            ' Resetting to 0 here makes a failure return 1, the same as an empty result.
            AttemptNo = 0
            DatabaseHelper.HadError = True
            Dim iLog As New ActivityLogger
            Dim File As New ActivityLogger.LogEntry
            File.Add_LOG_INFO(Now) 'Time of Error
            File.Add_LOG_INFO(LogLevel.CRITICAL) 'Error Level
            File.Add_LOG_MESSAGE(ex.Message) 'Error Message
            iLog.WriteEntry(File)
        End Try

        Return AttemptNo + 1

    End Function


    ''' <summary>
    ''' Every nullable column is bound the same way: a default-valued argument goes out as DBNull
    ''' and anything else is sent as it is. The scalar result comes back as a String.
    ''' </summary>
    Public Function InsertOrderDetail(ByVal iSTATAccountNumber As Long, ByVal LOCALFACILITYID As String, ByVal LOCALORDERCODE As String, ByVal LOCALPTNID As String, _
                          ByVal ACCESSIONNUM As String, ByVal ATTEMPT As String, _
                          ByVal UNITPRICE As Decimal, ByVal EXTENDEDPRICE As Decimal, ByVal EXTENDED_KIT_PRICE As Decimal, _
                          ByVal PAR_UNITPRICE As Decimal, ByVal PAR_EXTENDEDPRICE As Decimal, _
                          ByVal TESTS_USED_RECID As String, ByVal RqOutstock_RECID As String, ByVal RqBackOrder_RECID As String, _
                          ByVal Return_RECID As String, ByVal BILLED_RECID As String, _
                          ByVal TESTS_USED_TIMESTAMP As DateTime, ByVal RqOutstock_TIMESTAMP As DateTime, _
                          ByVal RqBackOrder_TIMESTAMP As DateTime, ByVal Return_TIMESTAMP As DateTime, _
                          ByVal BILLED_TIMESTAMP As DateTime _
                          ) As String

        ' Connects with the alternate connection string, but the command text below still uses the
        ' primary database name.
        Dim iConn As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim icmd As New SqlClient.SqlCommand
        Dim iFile As String = String.Empty

        icmd.Parameters.Add(StringLookup.GetString(1624754270), SqlDbType.BigInt).Value = iSTATAccountNumber

        ' For String arguments, = Nothing is True for both Nothing and "", so an empty string is
        ' sent as DBNull as well.
        If LOCALFACILITYID = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624756166), SqlDbType.VarChar).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624756166), SqlDbType.VarChar).Value = LOCALFACILITYID
        End If

        If LOCALORDERCODE = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624756148), SqlDbType.VarChar).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624756148), SqlDbType.VarChar).Value = LOCALORDERCODE
        End If

        If LOCALPTNID = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624756122), SqlDbType.VarChar).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624756122), SqlDbType.VarChar).Value = LOCALPTNID
        End If

        If ACCESSIONNUM = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624756104), SqlDbType.VarChar).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624756104), SqlDbType.VarChar).Value = ACCESSIONNUM
        End If

        If ATTEMPT = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624755838), SqlDbType.VarChar).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624755838), SqlDbType.VarChar).Value = ATTEMPT
        End If

        ' For a Decimal, Nothing means 0, so a real price of 0 is also sent as DBNull and cannot
        ' be told apart from an omitted price.
        If UNITPRICE = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624755748), SqlDbType.Money).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624755748), SqlDbType.Money).Value = UNITPRICE
        End If

        If EXTENDEDPRICE = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624755733), SqlDbType.Money).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624755733), SqlDbType.Money).Value = EXTENDEDPRICE
        End If

        If EXTENDED_KIT_PRICE = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624755962), SqlDbType.Money).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624755962), SqlDbType.Money).Value = EXTENDED_KIT_PRICE
        End If

        If PAR_UNITPRICE = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624755947), SqlDbType.Money).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624755947), SqlDbType.Money).Value = PAR_UNITPRICE
        End If

        If PAR_EXTENDEDPRICE = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624755928), SqlDbType.Money).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624755928), SqlDbType.Money).Value = PAR_EXTENDEDPRICE
        End If

        If TESTS_USED_RECID = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624756002), SqlDbType.VarChar).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624756002), SqlDbType.VarChar).Value = TESTS_USED_RECID
        End If

        If RqOutstock_RECID = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624755990), SqlDbType.VarChar).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624755990), SqlDbType.VarChar).Value = RqOutstock_RECID
        End If

        If RqBackOrder_RECID = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624756218), SqlDbType.VarChar).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624756218), SqlDbType.VarChar).Value = RqBackOrder_RECID
        End If

        If Return_RECID = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624756206), SqlDbType.VarChar).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624756206), SqlDbType.VarChar).Value = Return_RECID
        End If

        If BILLED_RECID = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624756178), SqlDbType.VarChar).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624756178), SqlDbType.VarChar).Value = BILLED_RECID
        End If

        ' For a DateTime, Nothing means DateTime.MinValue (midnight on 1 January of year 1), which
        ' SQL Server datetime cannot store, so that value is sent as DBNull instead.
        If TESTS_USED_TIMESTAMP = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624755820), SqlDbType.DateTime).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624755820), SqlDbType.DateTime).Value = TESTS_USED_TIMESTAMP
        End If

        If RqOutstock_TIMESTAMP = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624755794), SqlDbType.DateTime).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624755794), SqlDbType.DateTime).Value = RqOutstock_TIMESTAMP
        End If

        If RqBackOrder_TIMESTAMP = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624755776), SqlDbType.DateTime).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624755776), SqlDbType.DateTime).Value = RqBackOrder_TIMESTAMP
        End If

        If Return_TIMESTAMP = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624710566), SqlDbType.DateTime).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624710566), SqlDbType.DateTime).Value = Return_TIMESTAMP
        End If

        If BILLED_TIMESTAMP = Nothing Then
            icmd.Parameters.Add(StringLookup.GetString(1624755766), SqlDbType.DateTime).Value = DBNull.Value
        Else
            icmd.Parameters.Add(StringLookup.GetString(1624755766), SqlDbType.DateTime).Value = BILLED_TIMESTAMP
        End If

        icmd.Connection = iConn
        icmd.CommandText = StringLookup.GetString(1624755913) + DatabaseHelper.Config.GetDatabaseName() + StringLookup.GetString(1624660025)

        Try
            iConn.Open()
            ' A DBNull result cannot be assigned to a String, so it raises a cast error here that
            ' the Catch logs and turns into "".
            iFile = icmd.ExecuteScalar
            iConn.Close()

        Catch ex As Exception
            iConn.Close()
            iFile = String.Empty
            DatabaseHelper.HadError = True
            Dim iLog As New ActivityLogger
            Dim File As New ActivityLogger.LogEntry
            File.Add_LOG_INFO(Now) 'Time of Error
            File.Add_LOG_INFO(LogLevel.CRITICAL) 'Error Level
            File.Add_LOG_INFO(StringLookup.GetString(1624659748))
            File.Add_LOG_MESSAGE(ex.Message) 'Error Message
            iLog.WriteEntry(File)
        End Try

        ' ExecuteScalar returns Nothing when no row comes back; this maps it to "", so every path
        ' returns a non-null string.
        If iFile = Nothing Then
            iFile = String.Empty
        End If

        ' Disposal runs only after the Try has finished, whichever way it ended.
        icmd.Dispose()
        iConn.Dispose()

        Return iFile

    End Function

    ''' <summary>
    ''' Sends the account number and the caller's status text as parameters and returns the first
    ''' column of the first row as a string, with "" when there is no row or the call fails.
    ''' </summary>
    Public Function LookupOrderField(ByVal iSTATAccountNumber As String, ByVal sCurrentStatus As String) As String

        Dim iConn As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim iCmd As New SqlClient.SqlCommand
        Dim iFile As String = String.Empty

        iCmd.Parameters.Add(StringLookup.GetString(1624754270), SqlDbType.BigInt).Value = iSTATAccountNumber
        iCmd.Parameters.Add(StringLookup.GetString(1624659718), SqlDbType.VarChar).Value = sCurrentStatus

        iCmd.Connection = iConn
        ' This command text alone places both the primary and the alternate database name between
        ' looked-up pieces, so both configured names must resolve on the same server connection.
        iCmd.CommandText = StringLookup.GetString(1624755913) + DatabaseHelper.Config.GetDatabaseName() + StringLookup.GetString(1624659959) + DatabaseHelper.Config.GetAlternateDatabaseName() + StringLookup.GetString(1624659907)

        Try

            iConn.Open()
            ' As in InsertOrderDetail, a DBNull scalar fails the String assignment and ends in the
            ' Catch with "" returned.
            iFile = iCmd.ExecuteScalar
            iConn.Close()

        Catch ex As Exception
            iConn.Close()
            iFile = String.Empty
            DatabaseHelper.HadError = True
            Dim iLog As New ActivityLogger
            Dim File As New ActivityLogger.LogEntry
            File.Add_LOG_INFO(Now) 'Time of Error
            File.Add_LOG_INFO(LogLevel.CRITICAL) 'Error Level
            ' It logs the same fixed context string as InsertOrderDetail and GetOrderStatus, so
            ' these three routines cannot be told apart in the log by that field.
            File.Add_LOG_INFO(StringLookup.GetString(1624659748))
            File.Add_LOG_MESSAGE(ex.Message) 'Error Message
            iLog.WriteEntry(File)

        End Try

        ' Turns the Nothing that comes back when there is no row into "", so the caller never
        ' receives Nothing.
        If iFile = Nothing Then
            iFile = String.Empty
        End If

        iCmd.Dispose()
        iConn.Dispose()

        Return iFile

    End Function

    ''' <summary>
    ''' Takes only the account number and returns the scalar as a string; the empty-result, DBNull
    ''' and failure paths all give "", following the same rules as LookupOrderField.
    ''' </summary>
    Public Function GetOrderStatus(ByVal iSTATAccountNumber As String) As String

        Dim iConn As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim icmd As New SqlClient.SqlCommand
        Dim iFile As String = String.Empty

        icmd.Parameters.Add(StringLookup.GetString(1624754270), SqlDbType.BigInt).Value = iSTATAccountNumber

        icmd.Connection = iConn
        icmd.CommandText = StringLookup.GetString(1624755913) + DatabaseHelper.Config.GetDatabaseName() + StringLookup.GetString(1624659876)

        Try

            iConn.Open()
            ' The BigInt conversion of the string account number also happens here, so a
            ' non-numeric value ends in the Catch.
            iFile = icmd.ExecuteScalar
            iConn.Close()

        Catch ex As Exception
            iConn.Close()
            iFile = String.Empty
            DatabaseHelper.HadError = True
            Dim iLog As New ActivityLogger
            Dim File As New ActivityLogger.LogEntry
            File.Add_LOG_INFO(Now) 'Time of Error
            File.Add_LOG_INFO(LogLevel.CRITICAL) 'Error Level
            File.Add_LOG_INFO(StringLookup.GetString(1624659748))
            File.Add_LOG_MESSAGE(ex.Message) 'Error Message
            iLog.WriteEntry(File)

        End Try

        If iFile = Nothing Then
            iFile = String.Empty
        End If

        icmd.Dispose()
        iConn.Dispose()

        Return iFile

    End Function

    ''' <summary>
    ''' Returns the integer scalar the command produces; no row gives 0 through the implicit
    ''' Nothing-to-Integer conversion, and so does a failure.
    ''' </summary>
    Public Function InsertOrderHeader(ByVal iSTATAccountNumber As Long, ByVal iACCESSIONNUM As String, ByVal iAttempt As Integer, ByVal iTimeStamp As DateTime, ByVal iORDERCODETYPE As String, ByVal iRecID As String, ByVal iUserID As String) As Integer

        Dim iConn As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim iCmd As New SqlClient.SqlCommand
        iCmd.Parameters.Add(StringLookup.GetString(1624754270), SqlDbType.BigInt).Value = iSTATAccountNumber
        iCmd.Parameters.Add(StringLookup.GetString(1624659552), SqlDbType.VarChar).Value = iACCESSIONNUM
        ' iAttempt is sent as a typed Int here, while InsertOrderDetail takes its attempt as a
        ' string.
        iCmd.Parameters.Add(StringLookup.GetString(1624659539), SqlDbType.Int).Value = iAttempt
        iCmd.Parameters.Add(StringLookup.GetString(1624659526), SqlDbType.DateTime).Value = iTimeStamp
        iCmd.Parameters.Add(StringLookup.GetString(1624688962), SqlDbType.VarChar).Value = iORDERCODETYPE
        iCmd.Parameters.Add(StringLookup.GetString(1624659510), SqlDbType.VarChar).Value = iRecID
        iCmd.Parameters.Add(StringLookup.GetString(1624659490), SqlDbType.VarChar).Value = iUserID

        iCmd.Connection = iConn
        iCmd.CommandText = StringLookup.GetString(1624755913) + DatabaseHelper.Config.GetDatabaseName() + StringLookup.GetString(1624659474)

        Dim iFile As Integer

        Try
            iConn.Open()
            ' A DBNull result cannot convert to Integer, so it raises an error that is caught and
            ' turned into 0.
            iFile = iCmd.ExecuteScalar
            iConn.Close()
        Catch ex As Exception
            iConn.Close()
            ' On failure a caller receives 0, the same value an empty result gives.
            iFile = 0
            iConn.Close()
            Dim iLog As New ActivityLogger
            Dim File As New ActivityLogger.LogEntry
            File.Add_LOG_INFO(Now) 'Time of Error
            File.Add_LOG_INFO(LogLevel.CRITICAL) 'Error Level
            File.Add_LOG_INFO(StringLookup.GetString(1624659311))
            File.Add_LOG_MESSAGE(ex.Message) 'Error Message
            iLog.WriteEntry(File)
        End Try

        iCmd.Dispose()
        iConn.Dispose()

        Return iFile

    End Function

    ''' <summary>
    ''' Works like GetNextSequenceNumber: the query value plus one, or 1 when there is no row or the
    ''' call fails. Failures are logged and set HadError.
    ''' </summary>
    Public Function GetNextOrderNumber(ByVal sSTATAccountNumber As String) As Integer

        ' Works on the alternate connection, and the command text starts with a different
        ' looked-up prefix from the other commands here.
        Dim iConn As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim icmd As New SqlClient.SqlCommand
        icmd.Parameters.Add(StringLookup.GetString(1624754270), SqlDbType.BigInt).Value = sSTATAccountNumber

        icmd.Connection = iConn
        ' The prefix string differs from the one the other commands share, so changing the shared
        ' prefix does not affect this query.
        icmd.CommandText = StringLookup.GetString(1624766840) + DatabaseHelper.Config.GetDatabaseName() + StringLookup.GetString(1624659285)

        Dim iAccession As Integer

        Try

            iConn.Open()
            Dim scalar As Object = icmd.ExecuteScalar()
            ' With no row the scalar is Nothing, which IsDBNull does not catch; the assignment
            ' turns it into 0, so the function returns 1.
            If Not IsDBNull(scalar) Then iAccession = scalar
            iConn.Close()

        Catch ex As Exception
            iConn.Close()
            ' Forcing 0 on failure makes the fallback result 1, the same as an empty table.
            iAccession = 0
            DatabaseHelper.HadError = True
            Dim iLog As New ActivityLogger
            Dim File As New ActivityLogger.LogEntry
            File.Add_LOG_INFO(Now) 'Time of Error
            File.Add_LOG_INFO(LogLevel.CRITICAL) 'Error Level
            File.Add_LOG_INFO(StringLookup.GetString(1624659224))
            File.Add_LOG_MESSAGE(ex.Message) 'Error Message
            iLog.WriteEntry(File)
        End Try

        icmd.Dispose()
        iConn.Dispose()

        ' Example: a scalar of 41 returns 42; DBNull, no row or an exception all return 1.
        Return iAccession + 1

    End Function

    ''' <summary>
    ''' Classifies a line by which marker characters it contains, without touching the database. The
    ''' looked-up character takes priority over the comma.
    ''' </summary>
    Public Function ClassifyOrderType(ByVal line As String) As OrderType

        ' Len of Nothing is 0, so a Nothing or empty line skips both loops and is classified as
        ' NORMAL.
        Dim iSum As Integer = Len(line)
        Dim i As Integer = 0
        Dim j As Integer
        Dim bComma As Boolean = False
        Dim bGrid As Boolean = False

        j = 0
        ' Mid uses 1-based positions, so the loop runs from 1 to Len inclusive; only whether the
        ' count ends above zero matters.
        For i = 1 To iSum
            If Mid(line, i, 1) = DatabaseHelper.gsComma Then
                j = j + 1
            End If
        Next

        If j > 0 Then
            bComma = True
        End If

        j = 0
        ' The count is reset and reused for the second marker, so the two tests do not affect each
        ' other.
        For i = 1 To iSum
            If Mid(line, i, 1) = StringLookup.GetString(1624734633) Then
                j = j + 1
            End If
        Next

        If j > 0 Then
            bGrid = True
        End If

        ' The looked-up marker is checked first, so a line holding both that character and a comma
        ' is ASU, one with only commas is GRIDDED, and one with neither is NORMAL.
        If bGrid Then
            Return OrderType.ASU
        Else
            If bComma Then
                Return OrderType.GRIDDED
            Else
                Return OrderType.NORMAL
            End If
        End If

    End Function

End Module
