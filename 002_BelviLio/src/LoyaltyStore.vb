' Records loyalty data for sales. It writes sale lines and per-receipt point totals to SQL Server
' through parameterised commands, looks up a program's id, description and type by program code,
' and keeps a program dataset in an XML file next to the assembly. Each database method opens its
' own connection from DataAccess2.BuildConnectionString, runs one scalar command and closes it, so
' no connection state is shared between calls. BuildTransactionTotals and BuildAdjustedTotals
' query the program lookups, then fold a SaleBatch's line amounts into a TransactionTotals that
' SaveTransactionTotals can write. Nested classes carry sale lines, balances, totals and
' JSON-mapped rate API shapes.
Imports System.Data.SqlClient
Imports Newtonsoft.Json

Public NotInheritable Class LoyaltyStore

    ''' <summary>
    ''' Built once per instance from the assembly directory plus a StringTable suffix. LoadDataSet
    ''' and SaveDataSet read and write this path, and UpdateProgramRow uses the path of a fresh
    ''' instance, so a value changed here does not reach UpdateProgramRow.
    ''' </summary>
    Public DataSetPath As String = DataAccess2.AssemblyDirectory & StringTable.ewh(-1302978942)

    ''' <summary>
    ''' Binds all nine values as named parameters and runs the command with ExecuteScalar,
    ''' discarding its result. On success it returns True. Any exception is logged at ERRORS level
    ''' and rethrown as a plain Exception that carries only the message, so a caller never receives
    ''' False from this method.
    ''' </summary>
    Public Function SaveLoyaltyRecord(ByVal receiptId As Long, ByVal itemCode As Integer, ByVal amount As Decimal, ByVal description As String, ByVal discount As Decimal, ByVal tag As String, ByVal units As Integer, ByVal category As String, ByVal rank As Integer) As Boolean
        Dim command As SqlCommand
        Dim entry As Logger.LogEntry
        Dim connection As SqlConnection
        Dim logger As New Logger()
        entry = New Logger.LogEntry()
        entry.SetValue(Now)
        entry.SetValue(StringTable.ewh(-1302979220))
        connection = New SqlConnection(DataAccess2.BuildConnectionString())
        command = New SqlCommand()
        command.Connection = connection
        command.CommandText = StringTable.ewh(-1302979253)
        ' SqlClient does not send a parameter whose value is Nothing, so a null category or tag is
        ' replaced with a fixed StringTable value before binding. The description parameter gets
        ' no such replacement.
        If category Is Nothing Then
            category = StringTable.ewh(-1302963051)
        End If
        If tag Is Nothing Then
            tag = StringTable.ewh(-1302963051)
        End If
        command.Parameters.AddWithValue(StringTable.ewh(-1302979497), receiptId)
        command.Parameters.AddWithValue(StringTable.ewh(-1302979515), itemCode)
        command.Parameters.AddWithValue(StringTable.ewh(-1302979529), amount)
        command.Parameters.AddWithValue(StringTable.ewh(-1302979554), description)
        command.Parameters.AddWithValue(StringTable.ewh(-1302979578), discount)
        command.Parameters.AddWithValue(StringTable.ewh(-1302979353), tag)
        command.Parameters.AddWithValue(StringTable.ewh(-1302979390), units)
        command.Parameters.AddWithValue(StringTable.ewh(-1302979424), category)
        command.Parameters.AddWithValue(StringTable.ewh(-1302979444), rank)
        Dim result As Boolean
        Try
            connection.Open()
            command.ExecuteScalar()
            connection.Close()
            result = True
        Catch ex As Exception
            connection.Close()
            entry.SetValue(Now)
            entry.SetValue(BelviLio.LogLevel.ERRORS)
            entry.SetMessage(ex.Message)
            logger.Log(entry)
            Throw New Exception(ex.Message)
        End Try
        command.Dispose()
        connection.Dispose()
        Return result
    End Function

    ''' <summary>
    ''' Writes one receipt's totals with the same open, execute and close pattern as
    ''' SaveLoyaltyRecord, but it does not rethrow. A failure is logged at CRITICAL level, sets the
    ''' shared DataAccess2.ErrorOccurred flag and returns False. The flag is only ever set here,
    ''' never cleared, so a caller that checks it also sees earlier failures.
    ''' </summary>
    Public Function SaveTransactionTotals(ByVal totals As TransactionTotals) As Boolean
        Dim command As SqlCommand
        Dim entry As Logger.LogEntry
        Dim connection As SqlConnection
        Dim result As Boolean
        Dim logger As New Logger()
        entry = New Logger.LogEntry()
        entry.SetValue(Now)
        entry.SetValue(StringTable.ewh(-1302981781))
        connection = New SqlConnection(DataAccess2.BuildConnectionString())
        command = New SqlCommand()
        command.Parameters.AddWithValue(StringTable.ewh(-1302979497), totals.ReceiptId)
        command.Parameters.AddWithValue(StringTable.ewh(-1302979529), totals.Amount)
        command.Parameters.AddWithValue(StringTable.ewh(-1302981814), totals.Units)
        command.Parameters.AddWithValue(StringTable.ewh(-1302981833), totals.Adjustment)
        command.Parameters.AddWithValue(StringTable.ewh(-1302981872), totals.DiscountPoints)
        command.Parameters.AddWithValue(StringTable.ewh(-1302981647), totals.BonusPoints)
        command.Parameters.AddWithValue(StringTable.ewh(-1302981679), totals.RedeemablePoints)
        command.Parameters.AddWithValue(StringTable.ewh(-1302981704), totals.PointsUsed)
        command.Parameters.AddWithValue(StringTable.ewh(-1302981715), totals.TotalPoints)
        ' Parameters may be added before Connection and CommandText are assigned, because all
        ' three only have to be in place by the time ExecuteScalar runs.
        command.Connection = connection
        command.CommandText = StringTable.ewh(-1302981730)
        Try
            connection.Open()
            command.ExecuteScalar()
            connection.Close()
            result = True
        Catch ex As Exception
            connection.Close()
            entry.SetValue(Now)
            entry.SetValue(BelviLio.LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.Log(entry)
            DataAccess2.ErrorOccurred = True
            result = False
        End Try
        command.Dispose()
        connection.Dispose()
        Return result
    End Function

    ''' <summary>
    ''' Sums line amounts exactly into Amount, and also into three Integer counters. CInt rounds the
    ''' running sum at each step, using banker's rounding. earnCount starts from the program id,
    ''' which is 0 when the lookup fails. Example: lines of 1.0 and 0.5 give unitCount CInt(1.0)=1,
    ''' then CInt(1.5)=2, while Amount is 1.5.
    ''' </summary>
    Public Function BuildTransactionTotals(ByVal batch As SaleBatch, ByVal programCode As String, ByVal points As Integer) As TransactionTotals
        Dim totals As New TransactionTotals()
        Dim i, unitCount, redeemCount, earnCount As Integer
        Dim totalAmount As Decimal
        totalAmount = 0
        unitCount = 0
        redeemCount = 0
        earnCount = GetProgramId(programCode)
        Dim description As String = GetProgramDescription(programCode)
        GetProgramType(description)
        i = 0
        For i = 0 To batch.Lines.Count() - 1
            ' Lines that are Nothing are skipped, so they add nothing to any sum.
            If batch.Lines(i) IsNot Nothing Then
                totalAmount = totalAmount + batch.Lines(i).Amount
                unitCount = CInt(unitCount + batch.Lines(i).Amount)
                redeemCount = CInt(redeemCount + batch.Lines(i).Amount)
                earnCount = CInt(earnCount + batch.Lines(i).Amount)
            End If
        Next
        ' The batch must have at least one line, and Lines(0) must not be Nothing, or this line
        ' throws. The receipt id comes from the first line alone.
        totals.ReceiptId = batch.Lines(0).ReceiptId
        totals.Amount = totalAmount
        totals.DiscountPoints = 0
        totals.BonusPoints = 0
        ' Adjustment is always 0 in this method, so TotalPoints equals earnCount and
        ' RedeemablePoints equals redeemCount.
        totals.Adjustment = 0
        totals.TotalPoints = earnCount + totals.Adjustment
        totals.Units = unitCount
        totals.RedeemablePoints = redeemCount - totals.Adjustment
        ' PointsUsed is stored as given and does not affect any other total built here.
        totals.PointsUsed = points
        Return totals
    End Function

    ''' <summary>
    ''' Follows BuildTransactionTotals but rounds each amount before adding it, so the counters can
    ''' differ. Example: lines of 1.0 and 0.5 give 1 + CInt(0.5) = 1 here, where
    ''' BuildTransactionTotals gives 2. Adjustment is then chosen from the program type and the
    ''' points argument.
    ''' </summary>
    Public Function BuildAdjustedTotals(ByVal batch As SaleBatch, ByVal programCode As String, ByVal points As Integer) As TransactionTotals
        Dim totals As New TransactionTotals()
        Dim i, unitCount, redeemCount, earnCount As Integer
        Dim totalAmount As Decimal
        totalAmount = 0
        unitCount = 0
        redeemCount = 0
        earnCount = GetProgramId(programCode)
        Dim programType As String
        Dim description As String = GetProgramDescription(programCode)
        ' GetProgramType falls back to the first of the two compared type values when its query
        ' fails, so a failed lookup with points above 0 takes the first branch below.
        programType = GetProgramType(description)
        i = 0
        For i = 0 To batch.Lines.Count() - 1
            If batch.Lines(i) IsNot Nothing Then
                totalAmount = totalAmount + batch.Lines(i).Amount
                unitCount = unitCount + CInt(batch.Lines(i).Amount)
                redeemCount = redeemCount + CInt(batch.Lines(i).Amount)
                earnCount = earnCount + CInt(batch.Lines(i).Amount)
            End If
        Next
        totals.ReceiptId = batch.Lines(0).ReceiptId
        totals.Amount = totalAmount
        totals.DiscountPoints = 0
        totals.BonusPoints = 0
        ' The adjustment applies only when points is above 0. Example: with unitCount 5 and the
        ' first type, Adjustment is -5, TotalPoints is earnCount - 5 and RedeemablePoints is
        ' redeemCount + 5. With the second type the signs flip. Any other type, or points of 0 or
        ' less, leaves Adjustment at 0.
        If programType = StringTable.ewh(-1302986592) And points > 0 Then
            totals.Adjustment = unitCount * -1
        ElseIf programType = StringTable.ewh(-1302981981) And points > 0 Then
            totals.Adjustment = unitCount
        Else
            totals.Adjustment = 0
        End If
        totals.TotalPoints = earnCount + totals.Adjustment
        totals.Units = unitCount
        totals.RedeemablePoints = redeemCount - totals.Adjustment
        totals.PointsUsed = points
        Return totals
    End Function

    ''' <summary>
    ''' The query text is assembled from two StringTable pieces around DataAccess2.Config.bwo(), and
    ''' the program code is bound as a parameter. When no row is found, ExecuteScalar returns
    ''' Nothing and CInt(Nothing) is 0. Any exception also yields 0, so callers cannot tell a
    ''' missing program from a failure.
    ''' </summary>
    Public Function GetProgramId(ByVal programCode As String) As Integer
        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim command As New SqlCommand()
        Dim programId As Integer = 0
        command.Connection = connection
        command.CommandText = StringTable.ewh(-1302981989) & DataAccess2.Config.bwo() & StringTable.ewh(-1302982275)
        command.Parameters.AddWithValue(StringTable.ewh(-1302985439), programCode)
        Try
            connection.Open()
            programId = CInt(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            programId = 0
            connection.Close()
        End Try
        Return programId
    End Function

    ''' <summary>
    ''' Returns String.Empty when an exception occurs, but Nothing when no row matches, because
    ''' CStr(Nothing) is Nothing. Callers must handle both results.
    ''' </summary>
    Public Function GetProgramDescription(ByVal programCode As String) As String
        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim command As New SqlCommand()
        Dim description As String = Nothing
        command.Connection = connection
        command.CommandText = StringTable.ewh(-1302982324) & DataAccess2.Config.bwo() & StringTable.ewh(-1302982275)
        command.Parameters.AddWithValue(StringTable.ewh(-1302985439), programCode)
        Try
            connection.Open()
            description = CStr(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            description = String.Empty
            connection.Close()
        End Try
        Return description
    End Function

    ''' <summary>
    ''' Reads the XML file at DataSetPath into a typed LoyaltyProgramDataSet and ignores any inline
    ''' schema. A read failure is logged at CRITICAL level and the dataset is still returned, so the
    ''' log is the only sign that the read failed.
    ''' </summary>
    Public Function LoadDataSet() As DataSet
        Dim logger As New Logger()
        Dim entry As New Logger.LogEntry()
        entry.SetValue(StringTable.ewh(-1302982354))
        Dim dataSet As New LoyaltyProgramDataSet()
        Try
            dataSet.ReadXml(DataSetPath, XmlReadMode.IgnoreSchema)
        Catch ex As Exception
            entry.SetValue(Now)
            entry.SetValue(BelviLio.LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.Log(entry)
        End Try
        Return dataSet
    End Function

    ''' <summary>
    ''' WriteXml with only a path writes data without a schema, which matches the IgnoreSchema read
    ''' in LoadDataSet. Write errors are not caught here.
    ''' </summary>
    Public Sub SaveDataSet(ByVal dataSet As LoyaltyProgramDataSet)
        dataSet.WriteXml(DataSetPath)
    End Sub

    ''' <summary>
    ''' Edits the row in the shared DataAccess2.Manager dataset, not one returned by LoadDataSet,
    ''' and then writes the whole Manager dataset to the default path. A typed FindBy returns
    ''' Nothing for an unknown key, so the program code must already exist or the first assignment
    ''' throws.
    ''' </summary>
    Public Sub UpdateProgramRow(ByVal programCode As String, ByVal description As String, ByVal enabled As String, ByVal redeemValue As Decimal, ByVal rowTimestamp As Integer)
        Dim store As New LoyaltyStore()
        Dim row As LoyaltyProgramDataSet.AR_LOY_PGMRow = DataAccess2.Manager.LoyaltyProgram.FindByLOY_PGM_COD(programCode)
        row.DESCR = description
        row.ENABLED = enabled
        row.LOY_PT_RDM_VAL = redeemValue
        row.ROW_TS = rowTimestamp
        DataAccess2.Manager.WriteXml(store.DataSetPath)
    End Sub

    ''' <summary>
    ''' Starts from a fixed StringTable value and also returns it on any query error.
    ''' BuildAdjustedTotals passes a program description as lookupValue, not a program code.
    ''' </summary>
    Public Function GetProgramType(ByVal lookupValue As String) As String
        Dim programType As String = StringTable.ewh(-1302986592)
        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim command As New SqlCommand()
        command.Connection = connection
        command.CommandText = StringTable.ewh(-1302982388) & DataAccess2.Config.bwo() & StringTable.ewh(-1302982184)
        command.Parameters.AddWithValue(StringTable.ewh(-1302985708), lookupValue)
        Try
            connection.Open()
            programType = CStr(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            programType = StringTable.ewh(-1302986592)
            connection.Close()
        End Try
        Return programType
    End Function

    ''' <summary>
    ''' The balance is a reference type, so Key and UnitValue are changed on the caller's own
    ''' object, and the same object is also returned.
    ''' </summary>
    Public Function LoadPointsBalance(ByVal balance As PointsBalance) As PointsBalance
        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim command As New SqlCommand()
        command.Connection = connection
        command.CommandText = StringTable.ewh(-1302982236) & DataAccess2.Config.bwo() & StringTable.ewh(-1302982184)
        command.Parameters.AddWithValue(StringTable.ewh(-1302985708), balance.Key)
        Try
            connection.Open()
            ' The value read from Key is used as the lookup, then overwritten with the query
            ' result, so a second call looks up by that result. No row or an error leaves 0.
            balance.Key = CDec(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            balance.Key = 0D
            connection.Close()
        End Try
        ' This guards the division. With Total 50 and Rate 4, UnitValue becomes 12.5. When Rate is 0, UnitValue
        ' keeps its earlier value.
        If balance.Rate <> 0 Then
            balance.UnitValue = balance.Total / balance.Rate
        End If
        Return balance
    End Function

    ''' <summary>
    ''' Runs the same Key lookup and overwrite as LoadPointsBalance, then works in the opposite
    ''' direction: it sets Total from points times Rate instead of deriving UnitValue from Total.
    ''' </summary>
    Public Function UpdatePointsBalance(ByVal balance As PointsBalance, ByVal points As Decimal) As PointsBalance
        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim command As New SqlCommand()
        command.Connection = connection
        command.CommandText = StringTable.ewh(-1302982236) & DataAccess2.Config.bwo() & StringTable.ewh(-1302982184)
        command.Parameters.AddWithValue(StringTable.ewh(-1302985708), balance.Key)
        Try
            connection.Open()
            balance.Key = CDec(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            balance.Key = 0D
            connection.Close()
        End Try
        ' With points 10 and Rate 2.5, Total becomes 25. When Rate is 0, Total is left as it was.
        If balance.Rate <> 0 Then
            balance.Total = points * balance.Rate
        End If
        Return balance
    End Function

    ''' <summary>
    ''' Holds the sale lines that the Build methods walk in index order. Entries may be Nothing,
    ''' except the first.
    ''' </summary>
    Public NotInheritable Class SaleBatch
        Private _lines() As LoyaltyStore.SaleLine
    End Class

    ''' <summary>
    ''' One sale line. Its nine fields follow, in the same order, the nine values that
    ''' SaveLoyaltyRecord binds.
    ''' </summary>
    Public NotInheritable Class SaleLine
        Private _receiptId As Long
        Private _itemCode As Integer
        Private _amount As Decimal
        Private _description As String
        Private _discount As Decimal
        Private _tag As String
        Private _units As Integer
        Private _category As String
        Private _rank As Integer

        Public Property ReceiptId() As Long
            Get
                Return _receiptId
            End Get
            Set(ByVal value As Long)
                _receiptId = value
            End Set
        End Property
        Public Property ItemCode() As Integer
            Get
                Return _itemCode
            End Get
            Set(ByVal value As Integer)
                _itemCode = value
            End Set
        End Property
        Public Property Amount() As Decimal
            Get
                Return _amount
            End Get
            Set(ByVal value As Decimal)
                _amount = value
            End Set
        End Property
        Public Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property
        Public Property Discount() As Decimal
            Get
                Return _discount
            End Get
            Set(ByVal value As Decimal)
                _discount = value
            End Set
        End Property
        Public Property Tag() As String
            Get
                Return _tag
            End Get
            Set(ByVal value As String)
                _tag = value
            End Set
        End Property
        Public Property Units() As Integer
            Get
                Return _units
            End Get
            Set(ByVal value As Integer)
                _units = value
            End Set
        End Property
        Public Property Category() As String
            Get
                Return _category
            End Get
            Set(ByVal value As String)
                _category = value
            End Set
        End Property
        Public Property Rank() As Integer
            Get
                Return _rank
            End Get
            Set(ByVal value As Integer)
                _rank = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Working state for the two balance methods. The lookup key is replaced by each query, and
    ''' UnitValue and Total are linked through Rate, as in UnitValue = Total / Rate and Total =
    ''' points * Rate.
    ''' </summary>
    Public NotInheritable Class PointsBalance
        Private _key As String
        Private _rate As Decimal
        Private _unitValue As Decimal
        Private _total As Decimal
    End Class

#Region " Custom Rate API "
    ''' <summary>
    ''' Newtonsoft maps the JSON "id" member to Key. The value property keeps its own name, since no
    ''' attribute renames it.
    ''' </summary>
    Public NotInheritable Class CodeValue
        Private _key As String
        Private _value As Decimal
        <JsonProperty("id")>
        Public Property Key() As String
            Get
                Return _key
            End Get
            Set(ByVal value As String)
                _key = value
            End Set
        End Property
        Public Property value() As Decimal
            Get
                Return _value
            End Get
            Set(ByVal value As Decimal)
                _value = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Wraps a rate API reply: a status, a message and one LoyaltyProgram. Its lower-case property
    ''' names serve directly as the JSON member names.
    ''' </summary>
    Public NotInheritable Class ProgramResponse
        Private _status As String
        Private _message As String
        Private _program As LoyaltyProgram
        Public Property status() As String
            Get
                Return _status
            End Get
            Set(ByVal value As String)
                _status = value
            End Set
        End Property
        Public Property message() As String
            Get
                Return _message
            End Get
            Set(ByVal value As String)
                _message = value
            End Set
        End Property
        Public Property program() As LoyaltyProgram
            Get
                Return _program
            End Get
            Set(ByVal value As LoyaltyProgram)
                _program = value
            End Set
        End Property
    End Class
    Public NotInheritable Class LoyaltyProgram
        Private _programId As String
        Private _programName As String
        Private _rate As Decimal
        Private _description As String
        ''' <summary>
        ''' JSON "id" and "name" map to ProgramId and ProgramName. Rate and description keep their
        ''' own names.
        ''' </summary>
        <JsonProperty("id")>
        Public Property ProgramId() As String
            Get
                Return _programId
            End Get
            Set(ByVal value As String)
                _programId = value
            End Set
        End Property
        <JsonProperty("name")>
        Public Property ProgramName() As String
            Get
                Return _programName
            End Get
            Set(ByVal value As String)
                _programName = value
            End Set
        End Property
        Public Property Rate() As Decimal
            Get
                Return _rate
            End Get
            Set(ByVal value As Decimal)
                _rate = value
            End Set
        End Property
        Public Property description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property
    End Class
    Public NotInheritable Class NameValue
        Private _itemName As String
        Private _itemValue As String
    End Class
#End Region

    ''' <summary>
    ''' Produced by the Build methods and written by SaveTransactionTotals. TotalPoints equals the
    ''' earn count plus Adjustment, and RedeemablePoints equals the redeem count minus Adjustment.
    ''' </summary>
    Public NotInheritable Class TransactionTotals
        Private _receiptId As Long
        Private _amount As Decimal
        Private _units As Integer

        ''' <summary>
        ''' Signed. It holds the negated unit count, the unit count, or 0, depending on the program
        ''' type.
        ''' </summary>
        Private _adjustment As Integer
        ''' <summary>
        ''' Both Build methods set this and BonusPoints to 0.
        ''' </summary>
        Private _discountPoints As Integer
        Private _bonusPoints As Integer
        Private _redeemablePoints As Integer

        Private _pointsUsed As Integer
        Private _totalPoints As Integer
    End Class

End Class
