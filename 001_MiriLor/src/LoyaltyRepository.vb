' Records loyalty point sales in the SALE table and builds per-order point summaries from
' transaction batches, reading order values from the table named by DatabaseHelper.Config.bac and
' keeping a program cache persisted as XML. The summary builders query an order's CHTO and type
' code, fold the batch amounts into integer and decimal totals, and return a Summary whose fields
' match the columns InsertSummary writes. Each database method opens its own SqlConnection from
' DatabaseHelper.BuildConnectionString, so calls share no connection or transaction. On failure
' InsertRecord logs and rethrows, InsertSummary logs and sets the shared DatabaseHelper.HadError
' flag, and the lookup methods fall back to default values without logging. The nested classes are
' plain get/set holders for batches, accounts, summaries and service replies.
Imports System.Data.SqlClient

Public NotInheritable Class LoyaltyRepository

    ''' <summary>
    ''' Plain string concatenation, so DatabaseHelper.AssemblyDirectory must already end with a path
    ''' separator for this to point inside that folder; LoadDataSet and SaveDataSet both use this
    ''' field.
    ''' </summary>
    Public XmlPath As String = DatabaseHelper.AssemblyDirectory & "Sale.xml"

#Region "Insert"
    ''' <summary>
    ''' Writes one detail row and returns True on success; it never returns False, because any
    ''' failure is rethrown.
    ''' </summary>
    Public Function InsertRecord(ByVal orderId As Long, ByVal storeId As Integer, ByVal transactionId As Decimal, ByVal cardId As String, ByVal pointValue As Decimal, ByVal description As String, ByVal redeemValue As Integer, ByVal extraInfo As String, ByVal rowStatus As Integer) As Boolean
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        Dim succeeded As Boolean
        entry.SetValue(Now)
        entry.SetValue("Insert sale")

        Dim con As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim cmd As New SqlCommand
        cmd.Connection = con
        cmd.CommandText = "INSERT INTO SALE (order_id, store_id, transaction_id, rdm_card_id, loy_pt_rdm_val, descr, rdm_val, extra_info, row_st) VALUES (@order_id, @store_id, @transaction_id, @rdm_card_id, @loy_pt_rdm_val, @descr, @rdm_val, @extra_info, @row_st); SELECT CAST(scope_identity() AS int)"
        ' Null extraInfo and description are stored as "N.A", but cardId gets no such default and
        ' is passed through as given.
        If extraInfo Is Nothing Then
            extraInfo = "N.A"
        End If
        If description Is Nothing Then
            description = "N.A"
        End If
        cmd.Parameters.AddWithValue("order_id", orderId)
        cmd.Parameters.AddWithValue("store_id", storeId)
        cmd.Parameters.AddWithValue("transaction_id", transactionId)
        cmd.Parameters.AddWithValue("rdm_card_id", cardId)
        cmd.Parameters.AddWithValue("loy_pt_rdm_val", pointValue)
        cmd.Parameters.AddWithValue("descr", description)
        cmd.Parameters.AddWithValue("rdm_val", redeemValue)
        cmd.Parameters.AddWithValue("extra_info", extraInfo)
        cmd.Parameters.AddWithValue("row_st", rowStatus)
        Try
            con.Open()
            cmd.ExecuteScalar()
            con.Close()
            succeeded = True
        Catch ex As Exception
            con.Close()
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
            Throw New Exception(ex.Message)
        End Try
        cmd.Dispose()
        con.Dispose()
        Return succeeded
    End Function
    ''' <summary>
    ''' Writes the order-level summary row; unlike InsertRecord it swallows errors, logs them as
    ''' CRITICAL and reports failure only through the False result and DatabaseHelper.HadError.
    ''' </summary>
    Public Function InsertSummary(ByVal record As Summary) As Boolean
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        Dim succeeded As Boolean
        entry.SetValue(Now)
        entry.SetValue("Insert sale CRM")
        Dim con As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim cmd As New SqlCommand
        ' Parameter names differ from the columns they fill: @transaction_id carries the total
        ' point value into total_loy_pt_rdm_val, @rdm_val goes to total_rdm_val, @point_add_val to
        ' total_add_point and @pay_amount to cash_amount.
        cmd.Parameters.AddWithValue("order_id", record.GetOrderId)
        cmd.Parameters.AddWithValue("transaction_id", record.GetTotalPointValue)
        cmd.Parameters.AddWithValue("rdm_val", record.GetTotalRedeemValue)
        cmd.Parameters.AddWithValue("point_add_val", record.GetPointAddValue)
        cmd.Parameters.AddWithValue("order_amount", record.GetOrderAmount)
        cmd.Parameters.AddWithValue("chto", record.GetChto)
        cmd.Parameters.AddWithValue("pay_amount", record.GetPayAmount)
        cmd.Parameters.AddWithValue("cents", record.GetCents)
        cmd.Parameters.AddWithValue("trx_type", record.GetTrxType)
        cmd.Connection = con
        cmd.CommandText = "INSERT INTO SALE (order_id, total_loy_pt_rdm_val, total_rdm_val, total_add_point, order_amount, chto, cash_amount, cents, trx_type) VALUES (@order_id, @transaction_id, @rdm_val, @point_add_val, @order_amount, @chto, @pay_amount, @cents, @trx_type); SELECT CAST(scope_identity() AS int)"
        Try
            con.Open()
            cmd.ExecuteScalar()
            con.Close()
            succeeded = True
        Catch ex As Exception
            con.Close()
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
            ' Shared flag that stays set after this call, so other code reading HadError sees that
            ' a summary insert failed.
            DatabaseHelper.HadError = True
            succeeded = False
        End Try
        cmd.Dispose()
        con.Dispose()
        Return succeeded
    End Function
#End Region
#Region "Summary"
    ''' <summary>
    ''' Sums every non-null transaction amount into four totals and fills a Summary with fixed zeros
    ''' for order amount, CHTO and point add value. Example: amounts 10.4 and 5 with CHTO 3 give
    ''' total point value 15.4, redeem value 15, pay amount 15 and trx type 18.
    ''' </summary>
    Public Function BuildSummary(ByVal batch As TransactionBatch, ByVal orderId As String, ByVal cents As Integer) As Summary
        Dim result As New Summary
        Dim totalValue As Decimal = 0
        Dim totalPoints As Integer = 0
        Dim totalPay As Integer = 0
        ' The running total starts from the order's CHTO value, which is 0 when the lookup finds
        ' no row or fails.
        Dim totalAmount As Integer = GetPointCount(orderId)
        Dim trxType = GetProgramName(orderId)
        LookupValue(trxType)
        Dim index As Integer = 0
        ' Integer totals take each decimal amount through implicit conversion with banker's
        ' rounding, so 10.4 adds 10 and 2.5 adds 2; the decimal total keeps the exact sum. A total
        ' beyond the Integer range throws OverflowException, which is not caught here.
        For index = 0 To batch.GetTransactions.Count - 1
            If batch.GetTransactions(index) IsNot Nothing Then
                totalValue += batch.GetTransactions(index).GetAmount
                totalPoints += batch.GetTransactions(index).GetAmount
                totalPay += batch.GetTransactions(index).GetAmount
                totalAmount += batch.GetTransactions(index).GetAmount
            End If
        Next
        With result
            ' Requires a batch whose first element is not Nothing: the order id is taken from
            ' element 0 even though the loop skips null entries, and an empty array fails here
            ' after the loop runs zero times.
            .SetOrderId(batch.GetTransactions(0).GetAccountId)
            .SetTotalPointValue(totalValue)
            .SetOrderAmount(0)
            .SetChto(0)
            .SetPointAddValue(0)
            ' Trx type is the CHTO-based total plus the point add value, which is always 0 in this
            ' builder, so the two setters must run after SetPointAddValue.
            .SetTrxType(totalAmount + .GetPointAddValue)
            .SetTotalRedeemValue(totalPoints)
            .SetPayAmount(totalPay - .GetPointAddValue)
            .SetCents(cents)
        End With
        Return result
    End Function
    ''' <summary>
    ''' Same totals as BuildSummary, but the point add value depends on the order's type code (4 or
    ''' 5) and on cents being positive, which then shifts trx type and pay amount.
    ''' </summary>
    Public Function BuildAdjustedSummary(ByVal batch As TransactionBatch, ByVal orderId As String, ByVal cents As Integer) As Summary
        Dim result As New Summary
        Dim totalValue As Decimal = 0
        Dim totalPoints As Integer = 0
        Dim totalPay As Integer = 0
        Dim typeCode As String
        Dim totalAmount As Integer = GetPointCount(orderId)
        Dim trxType = GetProgramName(orderId)
        ' A Nothing result from LookupValue compares equal to "" in Visual Basic, so an order with
        ' no type 4 or 5 row takes the Else branch below.
        typeCode = LookupValue(orderId)
        Dim index As Integer = 0
        For index = 0 To batch.GetTransactions.Count - 1
            If batch.GetTransactions(index) IsNot Nothing Then
                totalValue += batch.GetTransactions(index).GetAmount
                ' CInt uses banker's rounding, so 2.5 becomes 2 and 3.5 becomes 4 before being
                ' added.
                totalPoints += CInt(batch.GetTransactions(index).GetAmount)
                totalPay += CInt(batch.GetTransactions(index).GetAmount)
                totalAmount += CInt(batch.GetTransactions(index).GetAmount)
            End If
        Next
        With result
            .SetOrderId(batch.GetTransactions(0).GetAccountId)
            .SetTotalPointValue(totalValue)
            .SetOrderAmount(0)
            .SetChto(0)

            ' With totals of 15 points, 15 pay and 18 amount and cents above zero, type "4" gives
            ' add value -15, trx type 3 and pay 30, while type "5" gives add value 15, trx type 33
            ' and pay 0.
            If typeCode = "4" And cents > 0 Then
                .SetPointAddValue(totalPoints * -1)
            ElseIf typeCode = "5" And cents > 0 Then
                .SetPointAddValue(totalPoints)
            Else
                .SetPointAddValue(0)
            End If

            ' Reads back the add value set just above, so this order of setters must be kept.
            .SetTrxType(totalAmount + .GetPointAddValue)
            .SetTotalRedeemValue(totalPoints)
            .SetPayAmount(totalPay - .GetPointAddValue)
            .SetCents(cents)
        End With
        Return result
    End Function
#End Region

    ''' <summary>
    ''' Returns the CHTO of one matching row as an Integer; no row yields Nothing, which converts to
    ''' 0, and any error, including a NULL value that cannot convert, also yields 0.
    ''' </summary>
    Public Function GetPointCount(ByVal orderId As String) As Integer
        Dim con As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim cmd As New SqlCommand
        Dim count As Integer = 0
        cmd.Connection = con
        cmd.CommandText = "SELECT TOP 1 CHTO FROM " & DatabaseHelper.Config.bac & " WHERE ORDER_ID = @order_id"
        cmd.Parameters.AddWithValue("order_id", orderId)
        Try
            con.Open()
            count = cmd.ExecuteScalar()
            con.Close()
        Catch
            count = 0
            con.Close()
        End Try
        Return count
    End Function
    ''' <summary>
    ''' Returns TRX_TYPE of one matching row as text; no row gives Nothing while an error gives
    ''' String.Empty, so callers see two different empty results.
    ''' </summary>
    Public Function GetProgramName(ByVal orderId As String) As String
        Dim con As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim cmd As New SqlCommand
        Dim trxType As String = Nothing
        cmd.Connection = con
        cmd.CommandText = "SELECT TOP 1 TRX_TYPE FROM " & DatabaseHelper.Config.bac & " WHERE ORDER_ID = @order_id"
        cmd.Parameters.AddWithValue("order_id", orderId)
        Try
            con.Open()
            trxType = cmd.ExecuteScalar()
            con.Close()
        Catch
            trxType = String.Empty
            con.Close()
        End Try
        Return trxType
    End Function
    ''' <summary>
    ''' Loads the XML cache into a new CacheItem, ignoring any inline schema; a missing or
    ''' unreadable file is logged as CRITICAL and the returned set is whatever was read, possibly
    ''' empty.
    ''' </summary>
    Public Function LoadDataSet() As DataSet
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        entry.SetValue("read xml file io.ry")
        Dim data As New CacheItem
        Try
            data.ReadXml(XmlPath, XmlReadMode.IgnoreSchema)
        Catch ex As Exception
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return data
    End Function
    ''' <summary>
    ''' Writes the whole set to XmlPath, replacing the file contents; errors are not caught here.
    ''' </summary>
    Public Sub SaveDataSet(ByVal data As CacheItem)
        data.WriteXml(XmlPath)
    End Sub
    ''' <summary>
    ''' Updates one program row in the shared DatabaseHelper.ItemCache and persists the whole cache
    ''' to XML; no database table is changed.
    ''' </summary>
    Public Sub UpdateProgramRow(ByVal programId As String, ByVal description As String, ByVal enabled As String, ByVal pointValue As Decimal, ByVal rowStamp As Integer)
        Dim repository As New LoyaltyRepository
        ' Requires programId to exist in the cache: a missing code gives Nothing and the With
        ' block then throws NullReferenceException.
        Dim row = DatabaseHelper.ItemCache.AR_LOY_PGM.FindByLOY_PGM_COD(programId)
        With row
            .DESCR = description
            .ENABLED = enabled
            .LOY_PT_RDM_VAL = pointValue
            .ROW_TS = rowStamp
        End With
        ' Uses the default path from a fresh repository, not this instance's XmlPath field, so
        ' changing XmlPath on this object does not move this save.
        DatabaseHelper.ItemCache.WriteXml(repository.XmlPath)
    End Sub
    ''' <summary>
    ''' Returns the order's type code when it is 4 or 5; a query error gives "4", but no matching
    ''' row gives Nothing, because ExecuteScalar's Nothing overwrites the initial "4".
    ''' </summary>
    Public Function LookupValue(ByVal orderId As String) As String
        Dim value As String = "4"
        Dim con As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim cmd As New SqlCommand
        cmd.Connection = con
        cmd.CommandText = "SELECT TOP 1 TRX_TYPE FROM " & DatabaseHelper.Config.bac & " WHERE ORDER_ID = @order_id AND TRX_TYPE IN (4,5)"
        cmd.Parameters.AddWithValue("order_id", orderId)
        Try
            con.Open()
            value = cmd.ExecuteScalar()
            con.Close()
        Catch
            value = "4"
            con.Close()
        End Try
        Return value
    End Function
    ''' <summary>
    ''' Stores TOTAL_ADD_POINT of the order's type 4 or 5 row through SetRedeemTotal. No row gives 0, and a
    ''' NULL value or any error also gives 0.
    ''' </summary>
    Public Function LoadAccountRate(ByVal account As PointAccount) As PointAccount
        Dim con As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim cmd As New SqlCommand
        cmd.Connection = con
        cmd.CommandText = "SELECT TOP 1 TOTAL_ADD_POINT FROM " & DatabaseHelper.Config.bac & " WHERE ORDER_ID = @order_id AND TRX_TYPE IN (4,5)"
        cmd.Parameters.AddWithValue("order_id", account.GetOrderNumber)
        Try
            con.Open()
            account.SetRedeemTotal(CDec(cmd.ExecuteScalar()))
            con.Close()
        Catch
            account.SetRedeemTotal(0D)
            con.Close()
        End Try
        ' Net total is grand total divided by the redeem total, for example 200 / 4 = 50; when the
        ' redeem total is 0 the division is skipped and the old net total stays.
        If account.GetRedeemTotal <> 0 Then
            account.SetNetTotal(account.GetGrandTotal / account.GetRedeemTotal)
        End If
        Return account
    End Function
    ''' <summary>
    ''' Reads the same TOTAL_ADD_POINT value as LoadAccountRate, with the same 0 fallback on no row,
    ''' NULL or error, and uses it to scale the given value into the grand total.
    ''' </summary>
    Public Function UpdateAccountAmount(ByVal account As PointAccount, ByVal value As Decimal) As PointAccount
        Dim con As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim cmd As New SqlCommand
        cmd.Connection = con
        cmd.CommandText = "SELECT TOP 1 TOTAL_ADD_POINT FROM " & DatabaseHelper.Config.bac & " WHERE ORDER_ID = @order_id AND TRX_TYPE IN (4,5)"
        cmd.Parameters.AddWithValue("order_id", account.GetOrderNumber)
        Try
            con.Open()
            account.SetRedeemTotal(CDec(cmd.ExecuteScalar()))
            con.Close()
        Catch
            account.SetRedeemTotal(0D)
            con.Close()
        End Try
        If account.GetRedeemTotal <> 0 Then
            ' Inverse of the LoadAccountRate division: value 50 with redeem total 4 sets grand
            ' total 200; a zero redeem total leaves the grand total unchanged.
            account.SetGrandTotal(value * account.GetRedeemTotal)
        End If
        Return account
    End Function
    ''' <summary>
    ''' Holds the transaction array by reference, so changes to the array after SetTransactions are
    ''' seen by the summary builders.
    ''' </summary>
    Public NotInheritable Class TransactionBatch
        Private transactions As Transaction()
        Public Function GetTransactions() As Transaction()
            Return transactions
        End Function
        Public Sub SetTransactions(ByVal value As Transaction())
            transactions = value
        End Sub
    End Class
    ''' <summary>
    ''' Plain data holder; of its fields, the summary builders here read only the amount and the
    ''' account id.
    ''' </summary>
    Public NotInheritable Class Transaction
        Private accountId As Long
        Private sequence As Integer
        Private amount As Decimal
        Private code As String
        Private balance As Decimal
        Private description As String
        Private year As Integer
        Private status As String
        Private rank As Integer

        Public Function GetAccountId() As Long
            Return accountId
        End Function
        Public Sub SetAccountId(ByVal value As Long)
            accountId = value
        End Sub
        Public Function GetSequence() As Integer
            Return sequence
        End Function
        Public Sub SetSequence(ByVal value As Integer)
            sequence = value
        End Sub
        Public Function GetAmount() As Decimal
            Return amount
        End Function
        Public Sub SetAmount(ByVal value As Decimal)
            amount = value
        End Sub
        Public Function GetCode() As String
            Return code
        End Function
        Public Sub SetCode(ByVal value As String)
            code = value
        End Sub
        Public Function GetBalance() As Decimal
            Return balance
        End Function
        Public Sub SetBalance(ByVal value As Decimal)
            balance = value
        End Sub
        Public Function GetDescription() As String
            Return description
        End Function
        Public Sub SetDescription(ByVal value As String)
            description = value
        End Sub
        Public Function GetYear() As Integer
            Return year
        End Function
        Public Sub SetYear(ByVal value As Integer)
            year = value
        End Sub
        Public Function GetStatus() As String
            Return status
        End Function
        Public Sub SetStatus(ByVal value As String)
            status = value
        End Sub
        Public Function GetRank() As Integer
            Return rank
        End Function
        Public Sub SetRank(ByVal value As Integer)
            rank = value
        End Sub
    End Class
    ''' <summary>
    ''' Account totals filled by LoadAccountRate and UpdateAccountAmount, which keep net total equal
    ''' to grand total divided by redeem total when the redeem total is not zero.
    ''' </summary>
    Public NotInheritable Class PointAccount
        Private orderNumber As String
        ' order number
        Private grandTotal As Decimal
        ' actually grand total before redeem
        Private redeemTotal As Decimal
        ' total redeem value
        Private netTotal As Decimal
        ' grand total after redeem
        Public Function GetOrderNumber() As String
            Return orderNumber
        End Function
        Public Sub SetOrderNumber(ByVal value As String)
            orderNumber = value
        End Sub
        Public Function GetGrandTotal() As Decimal
            Return grandTotal
        End Function
        Public Sub SetGrandTotal(ByVal value As Decimal)
            grandTotal = value
        End Sub
        Public Function GetRedeemTotal() As Decimal
            Return redeemTotal
        End Function
        Public Sub SetRedeemTotal(ByVal value As Decimal)
            redeemTotal = value
        End Sub
        Public Function GetNetTotal() As Decimal
            Return netTotal
        End Function
        Public Sub SetNetTotal(ByVal value As Decimal)
            netTotal = value
        End Sub
    End Class
    ''' <summary>
    ''' Code and decimal value pair with no validation in either setter.
    ''' </summary>
    Public NotInheritable Class RewardOption
        Private optionCode As String
        Private optionValue As Decimal
        Public Property Code As String
            Get
                Return optionCode
            End Get
            Set(value As String)
                optionCode = value
            End Set
        End Property
        Public Property value As Decimal
            Get
                Return optionValue
            End Get
            Set(value As Decimal)
                optionValue = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply holder pairing a status and message with a Program object, which is stored by
    ''' reference.
    ''' </summary>
    Public NotInheritable Class ServiceResponse
        Private responseStatus As String
        ' status
        Private responseMessage As String
        ' message
        Private responseProgram As Program
        ' program
        Public Property status As String
            Get
                Return responseStatus
            End Get
            Set(value As String)
                responseStatus = value
            End Set
        End Property
        Public Property message As String
            Get
                Return responseMessage
            End Get
            Set(value As String)
                responseMessage = value
            End Set
        End Property
        Public Property program As Program
            Get
                Return responseProgram
            End Get
            Set(value As Program)
                responseProgram = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Program id, name, rate and description, stored as given with no checks.
    ''' </summary>
    Public NotInheritable Class Program
        Private programId As String
        ' id
        Private programName As String
        ' name
        Private programRate As Decimal
        ' rate
        Private programDescription As String
        ' description
        Public Property Id As String
            Get
                Return programId
            End Get
            Set(value As String)
                programId = value
            End Set
        End Property
        Public Property Name As String
            Get
                Return programName
            End Get
            Set(value As String)
                programName = value
            End Set
        End Property
        Public Property Rate As Decimal
            Get
                Return programRate
            End Get
            Set(value As Decimal)
                programRate = value
            End Set
        End Property
        Public Property description As String
            Get
                Return programDescription
            End Get
            Set(value As String)
                programDescription = value
            End Set
        End Property
    End Class

    Public NotInheritable Class ErrorInfo
        Private errorStatus As String
        ' status
        Private errorMessage As String
        ' message
    End Class
    ''' <summary>
    ''' Each field maps to one SALE column in InsertSummary; the builders store the CHTO-based total
    ''' plus point add value in trxType and use order amount and CHTO as fixed zeros.
    ''' </summary>
    Public NotInheritable Class Summary
        Private orderId As Long
        ' order id
        Private totalPointValue As Decimal
        ' total loy pt add value
        Private totalRedeemValue As Integer
        ' total redeem value
        Private orderAmount As Integer
        ''order_amount
        Private chto As Integer
        ''chto
        Private pointAddValue As Integer
        ''point_add_value
        Private payAmount As Integer
        ''pay_amount
        Private cents As Integer
        ''cents
        Private trxType As Integer
        '' trx_type
        Public Function GetOrderId() As Long
            Return orderId
        End Function
        Public Sub SetOrderId(ByVal value As Long)
            orderId = value
        End Sub
        Public Function GetTotalPointValue() As Decimal
            Return totalPointValue
        End Function
        Public Sub SetTotalPointValue(ByVal value As Decimal)
            totalPointValue = value
        End Sub
        Public Function GetTotalRedeemValue() As Integer
            Return totalRedeemValue
        End Function
        Public Sub SetTotalRedeemValue(ByVal value As Integer)
            totalRedeemValue = value
        End Sub
        Public Function GetPointAddValue() As Integer
            Return pointAddValue
        End Function
        Public Sub SetPointAddValue(ByVal value As Integer)
            pointAddValue = value
        End Sub
        Public Function GetOrderAmount() As Integer
            Return orderAmount
        End Function
        Public Sub SetOrderAmount(ByVal value As Integer)
            orderAmount = value
        End Sub
        Public Function GetChto() As Integer
            Return chto
        End Function
        Public Sub SetChto(ByVal value As Integer)
            chto = value
        End Sub
        Public Function GetPayAmount() As Integer
            Return payAmount
        End Function
        Public Sub SetPayAmount(ByVal value As Integer)
            payAmount = value
        End Sub
        Public Function GetCents() As Integer
            Return cents
        End Function
        Public Sub SetCents(ByVal value As Integer)
            cents = value
        End Sub
        Public Function GetTrxType() As Integer
            Return trxType
        End Function
        Public Sub SetTrxType(ByVal value As Integer)
            trxType = value
        End Sub
    End Class
End Class

''' <summary>
''' Four text settings with get/set pairs that store values as given, including Nothing.
''' </summary>
Public NotInheritable Class ReportSettings
    Private label As String
    Private caption As String
    Private header As String
    Private footer As String

    Public Function GetLabel() As String
        Return label
    End Function
    Public Sub SetLabel(ByVal value As String)
        label = value
    End Sub
    Public Function GetCaption() As String
        Return caption
    End Function
    Public Sub SetCaption(ByVal value As String)
        caption = value
    End Sub
    Public Function GetHeader() As String
        Return header
    End Function
    Public Sub SetHeader(ByVal value As String)
        header = value
    End Sub
    Public Function GetFooter() As String
        Return footer
    End Function
    Public Sub SetFooter(ByVal value As String)
        footer = value
    End Sub
End Class
