' Runs single-statement inserts and lookups against SQL Server, each built the same way: a
' connection from DataAccess2's primary or alternate connection string, statement text joined from
' StringTable entries around the configured database name, typed parameters, then Open,
' ExecuteScalar and Close. No database exception leaves these methods. The catch blocks close the
' connection, log a CRITICAL entry carrying the exception message, and fall back to a default
' result: nothing, an empty string, 0 or 1. All but InsertEventReturningId also set the shared
' DataAccess2.ErrorOccurred flag, which nothing here resets, so for the Sub methods that flag and
' the log are the only signs of failure. ClassifyInput uses no database and only scans a string
' for two markers.
Imports System.Data.SqlClient

Partial Module SqlDataAccess

    ''' <summary>
    ''' Inserts one row whose content depends on the kind. A seller row gets a fixed StringTable
    ''' text and a decimal 0, whatever status holds. Any other kind gets a different fixed text and
    ''' Val(status). Val reads only the leading number, so "12abc" gives 12 and "" or "abc" gives 0.
    ''' Every other column is sent as DBNull.
    ''' </summary>
    Public Sub InsertRecordByKind(tranNum As String, status As String, sellercustomer As RecordKind)
        Dim conn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = conn

        ' The same prefix entry and DatabaseName() call appear in most statements in this module,
        ' so the target database is chosen by configuration at run time. The suffix entry alone
        ' decides which statement runs.
        cmd.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.DatabaseName() & StringTable.GetString(-1303052547)

        If sellercustomer = RecordKind.seller Then
            cmd.Parameters.Add(StringTable.GetString(-1303052885), Data.SqlDbType.VarChar).Value = StringTable.GetString(-1303107263)
            cmd.Parameters.Add(StringTable.GetString(-1303052898), Data.SqlDbType.Decimal).Value = 0
        Else
            cmd.Parameters.Add(StringTable.GetString(-1303052885), Data.SqlDbType.VarChar).Value = StringTable.GetString(-1302981981)
            cmd.Parameters.Add(StringTable.GetString(-1303052898), Data.SqlDbType.Decimal).Value = Val(status)
        End If

        ' tranNum stays a string here. It is converted to BigInt only when the command runs, so a
        ' non-numeric value fails inside the Try below and is logged instead of thrown.
        cmd.Parameters.Add(StringTable.GetString(-1302979497), Data.SqlDbType.BigInt).Value = tranNum
        ' From here on, every parameter is bound to DBNull, so the new row starts with all of
        ' these date and text pairs empty. Their names and types must still match what the
        ' statement declares, or execution fails.
        cmd.Parameters.Add(StringTable.GetString(-1303052922), Data.SqlDbType.DateTime).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303053201), Data.SqlDbType.VarChar).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303053240), Data.SqlDbType.DateTime).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303053250), Data.SqlDbType.VarChar).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303053288), Data.SqlDbType.DateTime).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303053311), Data.SqlDbType.VarChar).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303053078), Data.SqlDbType.DateTime).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303053104), Data.SqlDbType.VarChar).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303053126), Data.SqlDbType.DateTime).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303053149), Data.SqlDbType.VarChar).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303053169), Data.SqlDbType.DateTime).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303055511), Data.SqlDbType.VarChar).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303055529), Data.SqlDbType.DateTime).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303055565), Data.SqlDbType.VarChar).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303055597), Data.SqlDbType.VarChar).Value = DBNull.Value


        ' Close runs on both paths. If Open itself threw, closing a connection that never opened
        ' has no effect. The connection and command are not disposed in this Sub.
        Try

            conn.Open()
            ' The scalar result is discarded. ExecuteScalar is used only to run the statement.
            cmd.ExecuteScalar()
            conn.Close()

        Catch ex As Exception
            ' This only ever sets the flag to True. A later successful call does not clear it, so
            ' the flag means at least one failure happened since someone else last reset it.
            DataAccess2.ErrorOccurred = True
            conn.Close()

            ' Each log entry holds, in order, the time, the CRITICAL level, a fixed StringTable
            ' text chosen per method, and then the exception message.
            Dim log As New Logger
            Dim logitem As New Logger.LogEntry
            logitem.Add(Now)
            logitem.Add(LogLevel.CRITICAL)
            logitem.Add(StringTable.GetString(-1303055367))
            logitem.SetMessage(ex.Message)
            log.Log(logitem)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one detail row for a transaction and line. tranNum, linenumber and status arrive as
    ''' strings and are converted when the command runs (status through Val first). The three money
    ''' amounts are passed through unchanged as decimals.
    ''' </summary>
    Public Sub InsertDetailRecord(tranNum As String, linenumber As String, memo As String, status As String, tranMachineID As String, ypn As String, refund As Decimal, refundTax As Decimal, upgradeCredit As Decimal)

        Dim conn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = conn

        cmd.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.DatabaseName() & StringTable.GetString(-1303055388)

        cmd.Parameters.Add(StringTable.GetString(-1302979497), Data.SqlDbType.BigInt).Value = tranNum
        cmd.Parameters.Add(StringTable.GetString(-1303055853), Data.SqlDbType.Int).Value = linenumber

        ' In VB a String compared with = treats Nothing as equal to String.Empty, so both a null
        ' and an empty memo become DBNull. Anything else goes through Val, so "7" gives 7 and "x"
        ' gives 0 rather than NULL.
        If memo = String.Empty Then
            cmd.Parameters.Add(StringTable.GetString(-1302979515), Data.SqlDbType.Int).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979515), Data.SqlDbType.Int).Value = Val(memo)
        End If

        ' Val turns an empty or non-numeric status into 0, so this column is never NULL.
        cmd.Parameters.Add(StringTable.GetString(-1303055868), Data.SqlDbType.BigInt).Value = Val(status)
        cmd.Parameters.Add(StringTable.GetString(-1303055628), Data.SqlDbType.VarChar).Value = tranMachineID
        cmd.Parameters.Add(StringTable.GetString(-1303055644), Data.SqlDbType.VarChar).Value = ypn
        cmd.Parameters.Add(StringTable.GetString(-1303055660), Data.SqlDbType.Decimal).Value = refund
        cmd.Parameters.Add(StringTable.GetString(-1302946028), Data.SqlDbType.Decimal).Value = refundTax
        cmd.Parameters.Add(StringTable.GetString(-1303055676), Data.SqlDbType.Decimal).Value = upgradeCredit

        Try
            conn.Open()
            cmd.ExecuteScalar()
            conn.Close()

        Catch ex As Exception
            DataAccess2.ErrorOccurred = True
            conn.Close()

            Dim log As New Logger
            Dim logitem As New Logger.LogEntry
            logitem.Add(Now)
            logitem.Add(LogLevel.CRITICAL)
            logitem.Add(StringTable.GetString(-1303055700))
            logitem.SetMessage(ex.Message)
            log.Log(logitem)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one summary row. amount and taxAmount pass through Val, so "12.50" gives 12.5 and ""
    ''' gives 0. linenumber and status are sent as text, while tranNum and sequenceNumber are
    ''' converted to BigInt when the command runs.
    ''' </summary>
    Public Sub InsertSummaryRecord(tranNum As String, linenumber As String, status As String, itemCode As String, amount As String, taxAmount As String, sequenceNumber As String)

        Dim conn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = conn

        cmd.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.DatabaseName() & StringTable.GetString(-1303055733)

        cmd.Parameters.Add(StringTable.GetString(-1302979497), Data.SqlDbType.BigInt).Value = tranNum
        ' The same StringTable text is bound here and to the last parameter, so both columns
        ' always receive the same fixed value.
        cmd.Parameters.Add(StringTable.GetString(-1303056311), Data.SqlDbType.VarChar).Value = StringTable.GetString(-1303096217)
        cmd.Parameters.Add(StringTable.GetString(-1302887848), Data.SqlDbType.VarChar).Value = linenumber
        cmd.Parameters.Add(StringTable.GetString(-1302887859), Data.SqlDbType.VarChar).Value = status
        cmd.Parameters.Add(StringTable.GetString(-1303056323), Data.SqlDbType.VarChar).Value = itemCode
        cmd.Parameters.Add(StringTable.GetString(-1303056338), Data.SqlDbType.Decimal).Value = Val(amount)
        cmd.Parameters.Add(StringTable.GetString(-1303056354), Data.SqlDbType.Decimal).Value = Val(taxAmount)
        ' This and the five decimal parameters after sequenceNumber are always 0, so the caller
        ' cannot set those columns through this method.
        cmd.Parameters.Add(StringTable.GetString(-1303056378), Data.SqlDbType.Decimal).Value = 0
        cmd.Parameters.Add(StringTable.GetString(-1302887765), Data.SqlDbType.BigInt).Value = sequenceNumber
        cmd.Parameters.Add(StringTable.GetString(-1303056150), Data.SqlDbType.Decimal).Value = 0
        cmd.Parameters.Add(StringTable.GetString(-1303056173), Data.SqlDbType.Decimal).Value = 0
        cmd.Parameters.Add(StringTable.GetString(-1303056200), Data.SqlDbType.Decimal).Value = 0
        cmd.Parameters.Add(StringTable.GetString(-1303056224), Data.SqlDbType.Decimal).Value = 0
        cmd.Parameters.Add(StringTable.GetString(-1303056234), Data.SqlDbType.Decimal).Value = 0
        ' Date.Now is the local clock of the machine running this code, taken when the parameter
        ' is built, just before execution.
        cmd.Parameters.Add(StringTable.GetString(-1303054467), Data.SqlDbType.DateTime).Value = Date.Now
        cmd.Parameters.Add(StringTable.GetString(-1303054486), Data.SqlDbType.VarChar).Value = StringTable.GetString(-1303096217)

        Try
            conn.Open()
            cmd.ExecuteScalar()
            conn.Close()

        Catch ex As Exception
            DataAccess2.ErrorOccurred = True
            conn.Close()

            Dim log As New Logger
            Dim logitem As New Logger.LogEntry
            logitem.Add(Now)
            logitem.Add(LogLevel.CRITICAL)
            logitem.Add(StringTable.GetString(-1303054499))
            logitem.SetMessage(ex.Message)
            log.Log(logitem)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the current stored number for ProductID over the primary connection and returns the
    ''' next one. ProductID is converted to BigInt when the command runs, so a non-numeric ID fails
    ''' inside the Try and also yields 1.
    ''' </summary>
    Public Function GetNextNumber(ByVal ProductID As String) As Integer

        Dim Conn As SqlClient.SqlConnection
        Dim Cmd As SqlClient.SqlCommand
        Dim Strseq As Integer = 0

        conn = New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        cmd = New SqlClient.SqlCommand

        cmd.Parameters.Add(StringTable.GetString(-1302979497), Data.SqlDbType.BigInt).Value = ProductID

        cmd.Connection = conn
        ' The statement uses a different StringTable prefix from the insert statements, but the
        ' same parameter name for the ID.
        cmd.CommandText = StringTable.GetString(-1303054544) & DataAccess2.Config.DatabaseName() & StringTable.GetString(-1303054584)

        Try
            conn.Open()
            ' A missing row gives Nothing, which becomes 0. A DBNull result (an empty sequence)
            ' is skipped and leaves 0 as well.
            Dim scalar As Object = cmd.ExecuteScalar
            ' The assignment converts the scalar to Integer implicitly. A value above Integer's
            ' range throws inside the Try, so it is logged and also ends with a result of 1.
            If Not IsDBNull(scalar) Then Strseq = scalar
            conn.Close()
        Catch ex As Exception
            conn.Close()
            Strseq = 0
            DataAccess2.ErrorOccurred = True
            Dim log As New Logger
            Dim logitem As New Logger.LogEntry
            logitem.Add(Now)
            logitem.Add(LogLevel.CRITICAL)
            ' Unlike the other methods in this module, this entry carries no fixed StringTable
            ' text, only the time, level and exception message.
            logitem.SetMessage(ex.Message)
            log.Log(logitem)

        End Try

        ' Every failure leaves Strseq at 0, so the result is 1, the same as for an empty sequence.
        ' A failure is logged and sets ErrorOccurred. Example: a stored value of 41 returns
        ' 42.
        Return Strseq + 1

    End Function

    ''' <summary>
    ''' Inserts a transaction over the alternate connection and returns the statement's scalar
    ''' result as a string. Null-like inputs become DBNull: a string that is Nothing or empty, a
    ''' decimal equal to 0, and a date equal to Date.MinValue. So a real zero price or tier is
    ''' stored as NULL, not 0. The result is String.Empty both when the insert fails and when the
    ''' statement returns no value.
    ''' </summary>
    Public Function InsertTransactionReturningCode(ByVal ProductID As Long, ByVal CustomerName As String, ByVal CustomerPhone As String, ByVal TicketNumber As String, ByVal Comments As String, ByVal Agent As String, ByVal FinalPrice As Decimal, ByVal OrigPrice As Decimal, ByVal YTDsales As Decimal, ByVal LifetimeSales As Decimal, ByVal TierLevel As Decimal, ByVal Loginprofile As String, ByVal ReceiptItem As String, ByVal FinalIMEI As String, ByVal ReceiptBarcode As String, ByVal MSRPPrice As String, ByVal TransactionDate As DateTime, ByVal ActivationDate As DateTime, ByVal ExpirationDate As DateTime, ByVal RenewalDate As DateTime, ByVal DisableDate As DateTime) As String

        Dim conn As SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        conn = New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        cmd = New SqlClient.SqlCommand

        Dim Strseq As String = String.Empty


        cmd.Parameters.Add(StringTable.GetString(-1302979497), Data.SqlDbType.BigInt).Value = ProductID

        ' Comparing a String to Nothing with = in VB is also true for "", so an empty CustomerName
        ' is sent as NULL, and the same holds for every string check below.
        If CustomerName = Nothing Then
            cmd.Parameters.Add(StringTable.GetString(-1302979649), Data.SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979649), Data.SqlDbType.VarChar).Value = CustomerName
        End If

        If CustomerPhone = Nothing Then
            cmd.Parameters.Add(StringTable.GetString(-1302979679), Data.SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979679), Data.SqlDbType.VarChar).Value = CustomerPhone
        End If

        If TicketNumber = Nothing Then
            cmd.Parameters.Add(StringTable.GetString(-1302979693), Data.SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979693), Data.SqlDbType.VarChar).Value = TicketNumber
        End If

        If Comments = Nothing Then
            cmd.Parameters.Add(StringTable.GetString(-1302979707), Data.SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979707), Data.SqlDbType.VarChar).Value = Comments
        End If

        If Agent = Nothing Then
            cmd.Parameters.Add(StringTable.GetString(-1302979977), Data.SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979977), Data.SqlDbType.VarChar).Value = Agent
        End If

        ' The zero test also decides FinalPrice, OrigPrice, YTDsales, LifetimeSales and TierLevel.
        ' For example, FinalPrice 0 sends NULL, while 0.01 is sent as that amount.
        If FinalPrice = 0 Then
            cmd.Parameters.Add(StringTable.GetString(-1302980079), Data.SqlDbType.Money).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302980079), Data.SqlDbType.Money).Value = FinalPrice
        End If

        If OrigPrice = 0 Then
            cmd.Parameters.Add(StringTable.GetString(-1302980096), Data.SqlDbType.Money).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302980096), Data.SqlDbType.Money).Value = OrigPrice
        End If


        'YTDsales
        If YTDsales = 0 Then
            cmd.Parameters.Add(StringTable.GetString(-1302979853), Data.SqlDbType.Money).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979853), Data.SqlDbType.Money).Value = YTDsales
        End If

        'LifetimeSales
        If LifetimeSales = 0 Then
            cmd.Parameters.Add(StringTable.GetString(-1302979870), Data.SqlDbType.Money).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979870), Data.SqlDbType.Money).Value = LifetimeSales
        End If


        ' TierLevel is bound with the Money type like the prices, so it is sent as a currency
        ' value.
        If TierLevel = 0 Then
            cmd.Parameters.Add(StringTable.GetString(-1302979883), Data.SqlDbType.Money).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979883), Data.SqlDbType.Money).Value = TierLevel
        End If

        If Loginprofile = Nothing Then
            cmd.Parameters.Add(StringTable.GetString(-1302979813), Data.SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979813), Data.SqlDbType.VarChar).Value = Loginprofile
        End If

        If ReceiptItem = Nothing Then
            cmd.Parameters.Add(StringTable.GetString(-1302979825), Data.SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979825), Data.SqlDbType.VarChar).Value = ReceiptItem
        End If

        If FinalIMEI = Nothing Then
            cmd.Parameters.Add(StringTable.GetString(-1302979597), Data.SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979597), Data.SqlDbType.VarChar).Value = FinalIMEI
        End If

        If ReceiptBarcode = Nothing Then
            cmd.Parameters.Add(StringTable.GetString(-1302979609), Data.SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979609), Data.SqlDbType.VarChar).Value = ReceiptBarcode
        End If

        If MSRPPrice = Nothing Then
            cmd.Parameters.Add(StringTable.GetString(-1302979637), Data.SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302979637), Data.SqlDbType.VarChar).Value = MSRPPrice
        End If

        ' Date.MinValue is the default of an unassigned Date. Mapping it to DBNull also keeps the
        ' year-1 value away from a SQL DateTime parameter, whose range starts in 1753 and would
        ' otherwise fail at execution.
        If TransactionDate = Date.MinValue Then
            cmd.Parameters.Add(StringTable.GetString(-1302980007), Data.SqlDbType.DateTime).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302980007), Data.SqlDbType.DateTime).Value = TransactionDate
        End If

        If ActivationDate = Date.MinValue Then
            cmd.Parameters.Add(StringTable.GetString(-1302980021), Data.SqlDbType.DateTime).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302980021), Data.SqlDbType.DateTime).Value = ActivationDate
        End If

        If ExpirationDate = Date.MinValue Then
            cmd.Parameters.Add(StringTable.GetString(-1302980035), Data.SqlDbType.DateTime).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302980035), Data.SqlDbType.DateTime).Value = ExpirationDate
        End If

        If RenewalDate = Date.MinValue Then
            cmd.Parameters.Add(StringTable.GetString(-1302933638), Data.SqlDbType.DateTime).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302933638), Data.SqlDbType.DateTime).Value = RenewalDate
        End If

        If DisableDate = Date.MinValue Then
            cmd.Parameters.Add(StringTable.GetString(-1302980049), Data.SqlDbType.DateTime).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302980049), Data.SqlDbType.DateTime).Value = DisableDate
        End If


        ' Parameters were added before the connection and text were set. That order is allowed
        ' because nothing is sent until ExecuteScalar.
        cmd.Connection = conn

        cmd.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.DatabaseName() & StringTable.GetString(-1303054371)

        Try
            conn.Open()
            ' If the statement produces no row, ExecuteScalar returns Nothing and Strseq becomes
            ' Nothing, which the check below turns into String.Empty.
            Strseq = cmd.ExecuteScalar
            conn.Close()

        Catch ex As Exception

            conn.Close()
            Strseq = String.Empty

            DataAccess2.ErrorOccurred = True
            Dim log As New Logger
            Dim logitem As New Logger.LogEntry
            logitem.Add(Now)
            logitem.Add(LogLevel.CRITICAL)
            logitem.Add(StringTable.GetString(-1303054650))
            logitem.SetMessage(ex.Message)
            log.Log(logitem)
        End Try


        ' Both a failed call (already set to String.Empty) and a missing result end here as
        ' String.Empty, so callers cannot tell the two apart from the return value.
        If Strseq = Nothing Then
            InsertTransactionReturningCode = String.Empty
        Else
            InsertTransactionReturningCode = Strseq
        End If

        ' Disposal runs after the Try on both the success and the failure path, because the catch
        ' does not rethrow.
        cmd.Dispose()
        conn.Dispose()

    End Function

    ''' <summary>
    ''' Looks up one string for a transaction and a bulk number over the alternate connection. The
    ''' statement text splices in both DatabaseName() and SecondaryName() between StringTable
    ''' pieces. A failure or a missing value returns String.Empty.
    ''' </summary>
    Public Function GetStringFromQuery(ByVal Transaltionseq As String, ByVal Bulknumber As String) As String

        Dim conn As SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        conn = New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        cmd = New SqlClient.SqlCommand
        Dim strmarkedForCron As String = String.Empty
        ' Transaltionseq is converted to BigInt only at execution, so a non-numeric value fails
        ' inside the Try and returns String.Empty.
        cmd.Parameters.Add(StringTable.GetString(-1302979497), Data.SqlDbType.BigInt).Value = Transaltionseq
        cmd.Parameters.Add(StringTable.GetString(-1303054684), Data.SqlDbType.VarChar).Value = Bulknumber

        cmd.Connection = conn
        cmd.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.DatabaseName() & StringTable.GetString(-1303054697) & DataAccess2.Config.SecondaryName() & StringTable.GetString(-1303055005)

        Try
            conn.Open()
            strmarkedForCron = cmd.ExecuteScalar
            conn.Close()

        Catch ex As Exception
            conn.Close()
            strmarkedForCron = String.Empty
            DataAccess2.ErrorOccurred = True
            Dim log As New Logger
            Dim logitem As New Logger.LogEntry
            logitem.Add(Now)
            logitem.Add(LogLevel.CRITICAL)
            ' This uses the same fixed log text as InsertTransactionReturningCode and
            ' GetStringValue, so entries from these three methods look alike apart from the
            ' exception message.
            logitem.Add(StringTable.GetString(-1303054650))
            logitem.SetMessage(ex.Message)
            log.Log(logitem)
        End Try


        If strmarkedForCron = Nothing Then
            GetStringFromQuery = String.Empty
        Else
            GetStringFromQuery = strmarkedForCron

        End If

        cmd.Dispose()
        conn.Dispose()

    End Function

    ''' <summary>
    ''' Returns the single string the statement yields for ProductID over the alternate connection.
    ''' It returns String.Empty when there is no row and when the call fails. In the failure case it
    ''' also logs the error and sets ErrorOccurred.
    ''' </summary>
    Public Function GetStringValue(ByVal ProductID As String) As String

        Dim Conn As SqlClient.SqlConnection
        Dim Cmd As SqlClient.SqlCommand
        conn = New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        cmd = New SqlClient.SqlCommand

        Dim Strreturn As String = String.Empty

        cmd.Parameters.Add(StringTable.GetString(-1302979497), Data.SqlDbType.BigInt).Value = ProductID
        cmd.Connection = conn
        cmd.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.DatabaseName() & StringTable.GetString(-1303055034)

        Try

            conn.Open()
            Strreturn = cmd.ExecuteScalar
            conn.Close()

        Catch ex As Exception

            conn.Close()
            Strreturn = String.Empty

            DataAccess2.ErrorOccurred = True
            Dim log As New Logger
            Dim logitem As New Logger.LogEntry
            logitem.Add(Now)
            logitem.Add(LogLevel.CRITICAL)
            logitem.Add(StringTable.GetString(-1303054650))
            logitem.SetMessage(ex.Message)
            log.Log(logitem)

        End Try


        If Strreturn = Nothing Then
            GetStringValue = String.Empty
        Else
            GetStringValue = Strreturn
        End If

        cmd.Dispose()
        conn.Dispose()

    End Function

    ''' <summary>
    ''' Inserts an event row over the alternate connection and returns the Integer the statement
    ''' yields. A failure or missing value returns 0. Unlike the other methods here, a failure is
    ''' only logged: DataAccess2.ErrorOccurred is left untouched, so a 0 result is the caller's only
    ''' sign of failure.
    ''' </summary>
    Public Function InsertEventReturningId(ByVal ProductID As Long, ByVal TransactionID As String, ByVal LineNum As Integer, ByVal TransactionDateTime As Date, ByVal GCRMessageType As String, ByVal ErrorMessage As String, ByVal MachineID As String) As Integer

        Dim conn As SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        conn = New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        cmd = New SqlClient.SqlCommand
        Dim strreturn As Integer = 0

        cmd.Parameters.Add(StringTable.GetString(-1302979497), Data.SqlDbType.BigInt).Value = ProductID
        cmd.Parameters.Add(StringTable.GetString(-1303055102), Data.SqlDbType.VarChar).Value = TransactionID
        cmd.Parameters.Add(StringTable.GetString(-1303054861), Data.SqlDbType.Int).Value = LineNum
        ' TransactionDateTime gets no Date.MinValue check, unlike the dates in
        ' InsertTransactionReturningCode. An unassigned date falls outside SQL DateTime's range,
        ' fails at execution and makes the method return 0.
        cmd.Parameters.Add(StringTable.GetString(-1303054876), Data.SqlDbType.DateTime).Value = TransactionDateTime
        cmd.Parameters.Add(StringTable.GetString(-1302963825), Data.SqlDbType.VarChar).Value = GCRMessageType
        cmd.Parameters.Add(StringTable.GetString(-1303054892), Data.SqlDbType.VarChar).Value = ErrorMessage
        cmd.Parameters.Add(StringTable.GetString(-1303054912), Data.SqlDbType.VarChar).Value = MachineID


        cmd.Connection = conn
        cmd.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.DatabaseName() & StringTable.GetString(-1303054928)

        Try

            conn.Open()
            ' The scalar is converted to Integer implicitly. Nothing becomes 0, while a value that
            ' cannot convert or is above Integer's range throws inside the Try and also gives 0.
            strreturn = cmd.ExecuteScalar()
            conn.Close()

        Catch ex As Exception

            conn.Close()
            strreturn = 0
            conn.Close()
            Dim log As New Logger
            Dim logitem As New Logger.LogEntry
            logitem.Add(Now)
            logitem.Add(LogLevel.CRITICAL)
            logitem.Add(StringTable.GetString(-1303055345))
            logitem.SetMessage(ex.Message)
            log.Log(logitem)

        End Try

        ' For an Integer, = Nothing compares against 0. So this branch chooses only between
        ' returning 0 and returning the value read.
        If strreturn = Nothing Then
            InsertEventReturningId = 0
        Else
            InsertEventReturningId = strreturn
        End If

        cmd.Dispose()
        conn.Dispose()

    End Function

    ''' <summary>
    ''' Same contract as GetNextNumber, except it uses the alternate connection. Failures are
    ''' logged and set ErrorOccurred, and a failure yields 1.
    ''' </summary>
    Public Function GetNextCode(ByVal ProductID As String) As Integer

        Dim Conn As SqlClient.SqlConnection
        Dim Cmd As SqlClient.SqlCommand
        Dim Strseq As Integer = 0

        conn = New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        cmd = New SqlClient.SqlCommand

        cmd.Parameters.Add(StringTable.GetString(-1302979497), Data.SqlDbType.BigInt).Value = ProductID

        cmd.Connection = conn
        ' This statement starts with a different StringTable prefix from the others in this
        ' module, with the same database name spliced in after it.
        cmd.CommandText = StringTable.GetString(-1302925690) & DataAccess2.Config.DatabaseName() & StringTable.GetString(-1303055127)

        Try
            conn.Open()
            Dim scalar As Object = cmd.ExecuteScalar
            ' Skipping DBNull leaves Strseq at 0. A non-null value above Integer's range throws
            ' here and is caught, so it also ends as 0.
            If Not IsDBNull(scalar) Then Strseq = scalar
            conn.Close()
        Catch ex As Exception
            conn.Close()
            Strseq = 0
            DataAccess2.ErrorOccurred = True

            Dim log As New Logger
            Dim logitem As New Logger.LogEntry
            logitem.Add(Now)
            logitem.Add(LogLevel.CRITICAL)
            logitem.Add(StringTable.GetString(-1303055174))
            logitem.SetMessage(ex.Message)
            log.Log(logitem)

        End Try

        If Strseq = Nothing Then Strseq = 0

        cmd.Dispose()
        conn.Dispose()

        ' The stored value plus one. For example, 7 in the database returns 8, and an empty result
        ' returns 1.
        Return Strseq + 1

    End Function

    ''' <summary>
    ''' Classifies a string by which markers it contains. The StringTable marker wins over
    ''' DataAccess2.DefaultName, so a value holding both is ASU, one holding only DefaultName is
    ''' GRIDDED, and anything else is NORMAL. An empty or Nothing value has length 0, so neither
    ''' loop runs and the result is NORMAL.
    ''' </summary>
    Public Function ClassifyInput(ByVal value As String) As InputKind

        Dim length As Integer = Len(value)
        Dim i As Integer = 0
        Dim count As Integer
        Dim hasDefaultName As Boolean = False
        Dim hasMarker As Boolean = False

        count = 0
        For i = 1 To length
            ' Mid takes one character at a time, so this can only match when DefaultName is a
            ' single character. A longer DefaultName never counts, and hasDefaultName stays False.
            If Mid(value, i, 1) = DataAccess2.DefaultName Then
                count = count + 1
            End If
        Next
        ' Only whether the count exceeds zero matters. The exact number of occurrences is
        ' discarded.
        If count > 0 Then hasDefaultName = True

        ' The counter is reset before the second scan, so the first scan's count cannot leak into
        ' hasMarker.
        count = 0
        For i = 1 To length
            If Mid(value, i, 1) = StringTable.GetString(-1302866152) Then
                count = count + 1
            End If
        Next
        If count > 0 Then hasMarker = True

        If hasMarker Then
            ClassifyInput = InputKind.ASU
        ElseIf hasDefaultName Then
            ClassifyInput = InputKind.GRIDDED
        Else
            ClassifyInput = InputKind.NORMAL
        End If

    End Function

End Module
