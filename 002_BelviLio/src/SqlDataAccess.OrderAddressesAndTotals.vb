' Writes several kinds of records to SQL Server and reads back a date; each method builds its own
' SqlConnection from DataAccess2.BuildConnectionString, runs one command and closes the
' connection. Command text and parameter names come from StringTable entries. For the three write
' methods the text is split around DataAccess2.Config.GetDatabaseName, so the database name is
' spliced in at run time. Errors raised inside each Try are caught, the connection is closed and a
' CRITICAL entry is written through a new Logger. The three writers also set the shared
' DataAccess2.ErrorOccurred flag, which nothing here clears, so callers can inspect it after a
' batch.
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports System.IO.Compression
Imports System.Threading.Thread
Imports System.Math
Imports System.Runtime.Serialization.Formatters.Binary
Imports Newtonsoft

Partial Module SqlDataAccess

    ''' <summary>
    ''' Runs one scalar query with the given time bound as a DateTime parameter and returns the
    ''' value it yields. On a caught exception nothing is returned explicitly, so the caller
    ''' receives the default DateTime. Unlike the writers below, this method leaves ErrorOccurred
    ''' unchanged.
    ''' </summary>
    Public Function FetchLastDate(myTimeLastSync As DateTime) As DateTime
        Dim myConnection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim sqlCmd As New SqlCommand()
        sqlCmd.Connection = myConnection
        sqlCmd.Parameters.Add(StringTable.GetString(-1302881776), SqlDbType.DateTime).Value = myTimeLastSync
        sqlCmd.CommandText = StringTable.GetString(-1303117772)
        Try
            myConnection.Open()
            ' CDate converts the scalar result. A result it cannot convert, such as a DBNull,
            ' throws and is handled by the catch just like a connection error.
            Dim lastSyncTime As DateTime = CDate(sqlCmd.ExecuteScalar())
            myConnection.Close()
            Return lastSyncTime
        Catch ex As Exception
            ' Closing here as well as in the Try keeps the connection from staying open when Open
            ' or the query fails.
            myConnection.Close()
            Dim logC As New Logger
            Dim logT As New Logger.LogEntry
            logT.SetValue(Now)
            logT.SetValue(BelviLio.LogLevel.CRITICAL)
            logT.SetValue(StringTable.GetString(-1303117811))
            logT.SetMessage(ex.Message)
            logC.Log(logT)
        End Try

    End Function

    ''' <summary>
    ''' Inserts one record built from 24 string arguments. Eleven of them are cut to fixed maximum
    ''' lengths first; the rest, including CardExpdate and the two dates, are passed through
    ''' unchanged, with types inferred by AddWithValue.
    ''' </summary>
    Public Sub InsertRecord(ByVal trHeader As String, ByVal ChangeType As String, ByVal CollectorNo As String, ByVal DocumentNumber As String, ByVal EnteredTerminalNo As String, ByVal CardNumber As String, ByVal CardExpdate As String, ByVal OriginalPayProcRef As String, ByVal OriginalPayAuthNumber As String, ByVal ChangeReason As String, ByVal OriginalTrHeader As String, ByVal TransStatus As String, ByVal SettlementInfo As String, ByVal TranAmount As String, ByVal AmountChangedByCollectorNo As String, ByVal CardHolderSignatureObtained As String, ByVal ISOPreviouslyApproved As String, ByVal paymtype As String, ByVal TrDate As String, ByVal OriginalTransDate As String, ByVal TransactionReference As String, ByVal DiscAmount As String, ByVal AdditionalInfo As String, ByVal AdditionalReference As String)
        Dim myConnection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim sqlCmd As New SqlCommand()

        ' Each truncation keeps the first N characters, since Mid is 1-based; for example, a
        ' 30-character CardNumber becomes its first 25. Values at or under the limit are left
        ' unchanged, and a Nothing argument has Len 0, so it passes through untouched.
        If Len(DocumentNumber) > 40 Then DocumentNumber = Mid(DocumentNumber, 1, 40)
        If Len(EnteredTerminalNo) > 15 Then EnteredTerminalNo = Mid(EnteredTerminalNo, 1, 15)
        If Len(CardNumber) > 25 Then CardNumber = Mid(CardNumber, 1, 25)
        If Len(OriginalPayProcRef) > 40 Then OriginalPayProcRef = Mid(OriginalPayProcRef, 1, 40)
        If Len(OriginalPayAuthNumber) > 40 Then OriginalPayAuthNumber = Mid(OriginalPayAuthNumber, 1, 40)
        If Len(OriginalTrHeader) > 20 Then OriginalTrHeader = Mid(OriginalTrHeader, 1, 20)
        If Len(TransStatus) > 10 Then TransStatus = Mid(TransStatus, 1, 10)
        If Len(SettlementInfo) > 15 Then SettlementInfo = Mid(SettlementInfo, 1, 15)
        If Len(TranAmount) > 20 Then TranAmount = Mid(TranAmount, 1, 20)
        If Len(AmountChangedByCollectorNo) > 25 Then AmountChangedByCollectorNo = Mid(AmountChangedByCollectorNo, 1, 25)
        If Len(TransactionReference) > 50 Then TransactionReference = Mid(TransactionReference, 1, 50)

        ' Every value is bound by name through AddWithValue, so what matters is the StringTable
        ' name each value is paired with, not the order of these lines.
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302979497), trHeader)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302985439), ChangeType)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302918038), CollectorNo)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302985442), DocumentNumber)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302985224), EnteredTerminalNo)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302985254), CardNumber)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302952295), CardExpdate)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302985300), OriginalPayProcRef)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302985318), OriginalPayAuthNumber)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302985479), ChangeReason)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302985336), OriginalTrHeader)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302985340), TransStatus)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302985613), SettlementInfo)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302985632), TranAmount)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302985633), AmountChangedByCollectorNo)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302952309), CardHolderSignatureObtained)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1303117584), AdditionalInfo)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1303117599), AdditionalReference)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302985652), TransactionReference)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302952638), DiscAmount)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302952606), TrDate)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302952622), OriginalTransDate)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302952584), ISOPreviouslyApproved)
        sqlCmd.Parameters.AddWithValue(StringTable.GetString(-1302952585), paymtype)

        sqlCmd.Connection = myConnection
        ' The command text is two StringTable fragments with the configured database name placed
        ' between them.
        sqlCmd.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.GetDatabaseName() & StringTable.GetString(-1303117602)

        Try
            myConnection.Open()
            ' ExecuteScalar is used only to run the statement; its return value is discarded.
            sqlCmd.ExecuteScalar()
            myConnection.Close()
        Catch ex As Exception
            ' The exception itself is swallowed, so this shared flag is how callers learn that at
            ' least one write in a run failed.
            DataAccess2.ErrorOccurred = True
            myConnection.Close()
            Dim logC As New Logger
            Dim logT As New Logger.LogEntry
            logT.SetValue(Now)
            logT.SetValue(BelviLio.LogLevel.CRITICAL)
            logT.SetValue(StringTable.GetString(-1303115890))
            logT.SetMessage(ex.Message)
            logC.Log(logT)

        End Try
    End Sub

    ''' <summary>
    ''' Inserts one transaction line. Amounts arrive as strings, and most are parsed with Val, which
    ''' reads a leading number using a period as the decimal separator regardless of culture. Val
    ''' yields 0 for text that does not start with a number, so blank amounts are stored as zero.
    ''' </summary>
    Public Sub InsertTransaction(ByVal TransactionId As String, ByVal LineType As String, ByVal Quantity As String, ByVal ItemCode As String, ByVal UnitPrice As String, _
       ByVal LineNumber As String, ByVal GrossAmount As String, ByVal NetAmount As String, ByVal TaxAmount As String, ByVal DiscountFlag As String, _
       ByVal Balance As String, ByVal DiscountAmount As String, ByVal PromotionAmount As String, ByVal MarkdownAmount As String, ByVal CostAmount As String, _
       ByVal SurchargeAmount As String, ByVal DepositAmount As String, ByVal FeeAmount As String, ByVal ReturnTaxAmount As String, ByVal ReturnAmount As String, _
       ByVal ExtraAmount1 As String, ByVal ExtraAmount2 As String, ByVal ExtraAmount3 As String)

        Dim myConnection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim sqlCmd As New SqlCommand()

        sqlCmd.Connection = myConnection
        sqlCmd.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.GetDatabaseName() & StringTable.GetString(-1303116179)

        ' Four LineType values, each taken from StringTable, set DiscountFlag to one fixed
        ' StringTable value when PromotionAmount parses above zero. Any other line type keeps the
        ' caller's DiscountFlag.
        If LineType = StringTable.GetString(-1303096217) Then
            If Val(PromotionAmount) > 0 Then
                DiscountFlag = StringTable.GetString(-1302975834)
            End If
        ElseIf LineType = StringTable.GetString(-1303116340) Then
            If Val(PromotionAmount) > 0 Then
                DiscountFlag = StringTable.GetString(-1302975834)
            End If
            ReturnAmount = ((Val(DiscountAmount) + Val(PromotionAmount)) * -1).ToString(Globalization.CultureInfo.InvariantCulture)
            ' The three reset fields take the same StringTable value that the DiscountFlag
            ' branches assign.
            DiscountAmount = StringTable.GetString(-1302975834)
            PromotionAmount = StringTable.GetString(-1302975834)
            MarkdownAmount = StringTable.GetString(-1302975834)
            ' ReturnTaxAmount copies the raw TaxAmount string, so the tax and return-tax
            ' parameters end up with the same parsed value.
            ReturnTaxAmount = TaxAmount
        ElseIf LineType = StringTable.GetString(-1303116348) Then
            If Val(PromotionAmount) > 0 Then
                DiscountFlag = StringTable.GetString(-1302975834)
            End If
        ElseIf LineType = StringTable.GetString(-1303097311) Then
            If Val(PromotionAmount) > 0 Then
                DiscountFlag = StringTable.GetString(-1302975834)
            End If
        End If

        ' TransactionId, UnitPrice, LineNumber and DiscountFlag are assigned as strings to BigInt,
        ' Decimal and Int parameters without Val, so SqlClient converts them when the command
        ' runs. Text it cannot convert fails inside the Try and is logged.
        sqlCmd.Parameters.Add(StringTable.GetString(-1302979497), SqlDbType.BigInt).Value = TransactionId
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116356), SqlDbType.VarChar).Value = LineType
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116371), SqlDbType.Decimal).Value = Val(Quantity)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116398), SqlDbType.VarChar).Value = ItemCode
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116410), SqlDbType.Decimal).Value = UnitPrice
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116689), SqlDbType.Int).Value = LineNumber
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116709), SqlDbType.Decimal).Value = Val(GrossAmount)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116724), SqlDbType.Decimal).Value = Val(NetAmount)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116751), SqlDbType.Decimal).Value = Val(TaxAmount)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116754), SqlDbType.Int).Value = DiscountFlag
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116779), SqlDbType.Decimal).Value = Val(Balance)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116551), SqlDbType.Decimal).Value = Val(DiscountAmount)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116567), SqlDbType.Decimal).Value = Val(PromotionAmount)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116570), SqlDbType.Decimal).Value = Val(MarkdownAmount)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116598), SqlDbType.Decimal).Value = Val(CostAmount)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116613), SqlDbType.Decimal).Value = Val(SurchargeAmount)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116629), SqlDbType.Decimal).Value = Val(DepositAmount)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116643), SqlDbType.Decimal).Value = Val(FeeAmount)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116659), SqlDbType.Decimal).Value = Val(ReturnTaxAmount)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116666), SqlDbType.Decimal).Value = Val(ReturnAmount)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303110793), SqlDbType.Decimal).Value = Val(ExtraAmount2)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303110821), SqlDbType.Decimal).Value = Val(ExtraAmount3)
        sqlCmd.Parameters.Add(StringTable.GetString(-1303110841), SqlDbType.Decimal).Value = Val(ExtraAmount1)

        Try
            myConnection.Open()
            sqlCmd.ExecuteScalar()
            myConnection.Close()
        Catch ex As Exception
            DataAccess2.ErrorOccurred = True
            myConnection.Close()
            Dim logC As New Logger
            Dim logT As New Logger.LogEntry
            logT.SetValue(Now)
            logT.SetValue(BelviLio.LogLevel.CRITICAL)
            logT.SetValue(StringTable.GetString(-1303110869))
            logT.SetMessage(ex.Message)
            logC.Log(logT)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the balance for one id. The id is bound as BigInt, and the balance uses the same
    ''' StringTable parameter name that InsertTransaction uses for Balance. The Decimal argument
    ''' needs no Val parsing, unlike the string amounts above.
    ''' </summary>
    Public Sub UpdateBalance(ByVal id As String, ByVal balance As Decimal)

        Dim myConnection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim sqlCmd As New SqlCommand()

        sqlCmd.Connection = myConnection
        ' The leading fragment here differs from the one the insert methods use, while the
        ' database name is spliced in the same way.
        sqlCmd.CommandText = StringTable.GetString(-1302927332) & DataAccess2.Config.GetDatabaseName() & StringTable.GetString(-1303110890)
        sqlCmd.Parameters.Add(StringTable.GetString(-1302979497), SqlDbType.BigInt).Value = id
        sqlCmd.Parameters.Add(StringTable.GetString(-1303116779), SqlDbType.Decimal).Value = balance

        Try
            myConnection.Open()
            sqlCmd.ExecuteScalar()
            myConnection.Close()
        Catch ex As Exception
            ' A failed update raises the same shared flag as a failed insert, so the flag alone
            ' does not show which write failed.
            DataAccess2.ErrorOccurred = True
            myConnection.Close()
            Dim logC As New Logger
            Dim logT As New Logger.LogEntry
            logT.SetValue(Now)
            logT.SetValue(BelviLio.LogLevel.CRITICAL)
            logT.SetValue(StringTable.GetString(-1303111047))
            logT.SetMessage(ex.Message)
            logC.Log(logT)
        End Try

    End Sub

End Module
