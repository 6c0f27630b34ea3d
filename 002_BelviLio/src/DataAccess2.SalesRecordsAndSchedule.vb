' Reads and writes SQL Server tables for prices, order history and stock. Each database method
' builds its own connection from BuildConnectionString and runs one parameterised command. On an
' exception it writes a Logger entry instead of rethrowing, so callers get a default result (the
' sheet as filled so far, Nothing, False or an empty DataSet). Table names other than EventLog and
' F9205_OrderLog are formed by prefixing Config.bwo() to a suffix. The two stored-procedure
' runners and the two record checks are linked through the "Can Add Stock " and "Can Update Stock
' " message prefixes. Small helpers cut strings and test the current time against a daily window
' read from Config.
Imports System.Data.SqlClient
Imports System.IO

Partial Module DataAccess2

    ''' <summary>
    ''' Looks up rows in the prefixed _Prices table whose pScannedBarcode equals barcode and copies
    ''' their columns into a new AmountSheet by ordinal position. If no row matches or the query
    ''' fails, the sheet is returned as constructed or as far as it was filled, never Nothing.
    ''' </summary>
    Public Function LoadSalesRecords(barcode As String) As AmountSheet
        Dim conn As New SqlConnection(BuildConnectionString())
        Dim Cmd As New SqlCommand
        Dim entry As Logger.LogEntry
        Dim reader As SqlDataReader
        Dim records As AmountSheet
        records = New AmountSheet()
        Cmd.Connection = conn
        ' The barcode goes in as a parameter, while the table name has to be concatenated because
        ' SQL parameters cannot name a table.
        Cmd.Parameters.AddWithValue("@val", barcode)
        Cmd.CommandText = "Select pScannedBarcode, pQty, pCostMoney, pCostNon, pRRPMoney, pRRPNon, pSupplierUnitDesc, pQtyInCase, CaseCostMoney, CaseCostNon, pVatRate, Family, Aisle, Shelf, Peg, Location " & _
          "from [" & Config.bwo() & "_Prices] Where pScannedBarcode=@val"

        Try
            conn.Open()
            reader = Cmd.ExecuteReader
            ' If a barcode is duplicated, the loop runs once per matching row and calls the same
            ' setters again, so what the sheet holds afterwards depends on how AmountSheet treats
            ' repeated calls.
            Do While reader.Read
                ' Each field is read in its own Try. A NULL (SqlNullValueException) or a column
                ' type that GetString or GetDecimal cannot read (InvalidCastException) then falls
                ' back to Nothing or 0 for that field only, and the rest of the row is still
                ' copied.
                Try
                    records.FirstCaption(reader.GetString(0))
                Catch
                    records.FirstCaption(Nothing)
                End Try
                Try
                    records.FirstAmountA(reader.GetDecimal(1))
                Catch
                    records.FirstAmountA(0)
                End Try
                Try
                    records.FirstAmountB(reader.GetDecimal(2))
                Catch
                    records.FirstAmountB(0)
                End Try
                Try
                    records.FirstAmountC(reader.GetDecimal(3))
                Catch
                    records.FirstAmountC(0)
                End Try
                Try
                    records.FirstAmountD(reader.GetDecimal(4))
                Catch
                    records.FirstAmountD(0)
                End Try
                Try
                    records.FirstAmountE(reader.GetDecimal(5))
                Catch
                    records.FirstAmountE(0)
                End Try
                Try
                    records.SecondCaption(reader.GetString(6))
                Catch
                    records.SecondCaption(Nothing)
                End Try
                Try
                    records.SecondAmountA(reader.GetDecimal(7))
                Catch
                    records.SecondAmountA(0)
                End Try
                Try
                    records.SecondAmountB(reader.GetDecimal(8))
                Catch
                    records.SecondAmountB(0)
                End Try
                Try
                    records.SecondAmountC(reader.GetDecimal(9))
                Catch
                    records.SecondAmountC(0)
                End Try
                Try
                    records.SecondAmountD(reader.GetDecimal(10))
                Catch
                    records.SecondAmountD(0)
                End Try
                Try
                    records.SecondAmountE(reader.GetDecimal(11))
                Catch
                    records.SecondAmountE(0)
                End Try
                Try
                    records.ThirdCaption(reader.GetString(12))
                Catch
                    records.ThirdCaption(Nothing)
                End Try
                Try
                    records.ThirdAmountA(reader.GetDecimal(13))
                Catch
                    records.ThirdAmountA(0)
                End Try
                Try
                    records.ThirdAmountB(reader.GetDecimal(14))
                Catch
                    records.ThirdAmountB(0)
                End Try
                Try
                    records.ThirdAmountC(reader.GetDecimal(15))
                Catch
                    records.ThirdAmountC(0)
                End Try
                Try
                    records.ThirdAmountD(reader.GetDecimal(16))
                Catch
                    records.ThirdAmountD(0)
                End Try
                Try
                    records.ThirdAmountE(reader.GetDecimal(17))
                Catch
                    records.ThirdAmountE(0)
                End Try
                Try
                    records.FourthCaption(reader.GetString(18))
                Catch
                    records.FourthCaption(Nothing)
                End Try
                Try
                    records.FourthAmountA(reader.GetDecimal(19))
                Catch
                    records.FourthAmountA(0)
                End Try
                Try
                    records.FourthAmountB(reader.GetDecimal(20))
                Catch
                    records.FourthAmountB(0)
                End Try
                Try
                    records.FourthAmountC(reader.GetDecimal(21))
                Catch
                    records.FourthAmountC(0)
                End Try
                Try
                    records.FourthAmountD(reader.GetDecimal(22))
                Catch
                    records.FourthAmountD(0)
                End Try
                Try
                    records.FourthAmountE(reader.GetDecimal(23))
                Catch
                    records.FourthAmountE(0)
                End Try
                Try
                    records.FifthCaption(reader.GetString(24))
                Catch
                    records.FifthCaption(Nothing)
                End Try
                Try
                    records.FifthAmountA(reader.GetDecimal(25))
                Catch
                    records.FifthAmountA(0)
                End Try
                Try
                    records.FifthAmountB(reader.GetDecimal(26))
                Catch
                    records.FifthAmountB(0)
                End Try
                Try
                    records.FifthAmountC(reader.GetDecimal(27))
                Catch
                    records.FifthAmountC(0)
                End Try
                Try
                    records.FifthAmountD(reader.GetDecimal(28))
                Catch
                    records.FifthAmountD(0)
                End Try
                Try
                    records.FifthAmountE(reader.GetDecimal(29))
                Catch
                    records.FifthAmountE(0)
                End Try
            Loop
            reader = Nothing
            conn.Close()
        Catch myerror As Exception
            conn.Close()
            Dim log As New Logger
            entry = New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetValue("Prices Lookup")
            entry.SetMessage(myerror.Message)
            log.Log(entry)
        End Try

        Return records
    End Function
    ''' <summary>
    ''' Counts how many of the three strings hold something other than empty or the exact text "0".
    ''' Len(Nothing) is 0, so Nothing counts as empty, while "00" or " " counts as filled. For
    ''' example, ("5", "0", "") gives 1.
    ''' </summary>
    Public Function CountFilledValues(first As String, second As String, third As String) As Integer
        CountFilledValues = 0
        If Len(first) > 0 And first <> "0" Then
            CountFilledValues = CountFilledValues + 1
        End If
        If Len(second) > 0 And second <> "0" Then
            CountFilledValues = CountFilledValues + 1
        End If
        If Len(third) > 0 And third <> "0" Then
            CountFilledValues = CountFilledValues + 1
        End If
    End Function
    ''' <summary>
    ''' Inserts one row into the prefixed _OrderHist table and returns the new identity value as
    ''' text, or Nothing on failure.
    ''' </summary>
    Public Function InsertRecordAndGetKey(qty As Long, orderType As Integer, action As String, appId As Guid, orderDate As DateTime, salesOrder As String, purchaseOrder As String, bay As String, barcode As String, supplierProductCode As String, verifyMethod As String, epos As String, status As String, comment As String) As String
        Dim conn As New SqlConnection(BuildConnectionString())
        Dim Cmd As New SqlCommand
        Dim entry As Logger.LogEntry
        Dim res As String = Nothing
        Cmd.Connection = conn
        ' SELECT SCOPE_IDENTITY() runs in the same batch, so ExecuteScalar returns the identity
        ' created by this insert rather than one from another session or a trigger. CStr turns
        ' that decimal into a string such as "1042".
        Cmd.CommandText = "Insert into " & Config.bwo() & "_OrderHist (hQty, hOrderType, hAction, hAppId, hOrderDate, hSO, hPO, hBay, hBarcode, hSupplierProductCode, hVerifyMethod, hEpos, hStatus, hComment)" & _
                " Values(@hQty, @hOrderType, @hAction, @hAppId, @hOrderDate, @hSO, @hPO, @hBay, @hBarcode, @hSupplierProductCode, @hVerifyMethod, @hEpos, @hStatus, @hComment)" & _
                " Select SCOPE_IDENTITY()"
        Cmd.Parameters.AddWithValue("@hQty", qty)
        Cmd.Parameters.AddWithValue("@hOrderType", orderType)
        Cmd.Parameters.AddWithValue("@hAction", action)
        Cmd.Parameters.AddWithValue("@hAppId", appId)
        Cmd.Parameters.AddWithValue("@hOrderDate", orderDate)
        Cmd.Parameters.AddWithValue("@hSO", salesOrder)
        Cmd.Parameters.AddWithValue("@hPO", purchaseOrder)
        Cmd.Parameters.AddWithValue("@hBay", bay)
        Cmd.Parameters.AddWithValue("@hBarcode", barcode)
        Cmd.Parameters.AddWithValue("@hSupplierProductCode", supplierProductCode)
        Cmd.Parameters.AddWithValue("@hVerifyMethod", verifyMethod)
        Cmd.Parameters.AddWithValue("@hEpos", epos)
        Cmd.Parameters.AddWithValue("@hStatus", status)
        Cmd.Parameters.AddWithValue("@hComment", comment)

        Try
            conn.Open()
            res = CStr(Cmd.ExecuteScalar())
            conn.Close()
        Catch myerror As Exception
            res = Nothing
            conn.Close()
            Dim log As New Logger
            entry = New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue("SOH Update")
            entry.SetMessage(myerror.Message)
            log.Log(entry)
        End Try
        Return res
    End Function
    ''' <summary>
    ''' Returns the characters before the first ".", or the whole string when there is no dot. For
    ''' example, "12.50" gives "12", ".5" gives "", and Nothing gives "" because Len(Nothing) is 0.
    ''' </summary>
    Public Function ReadUntilSeparator(value As String) As String
        Dim length As Integer = Len(value)
        Dim output As String = String.Empty
        Dim character As String = String.Empty
        Dim index As Integer = 0

        ' Mid is 1-based, so the loop runs from 1 up to and including the length.
        For index = 1 To length
            character = Mid(value, index, 1)
            If character = "." Then
                Exit For
            End If
            output = output & character
        Next
        Return output
    End Function
    ''' <summary>
    ''' Stamps every row of the prefixed _PriceONOFF table that matches barcode, putting the current
    ''' time in pSynchCP and the fixed text "99" in pCCField. If no row matches, nothing changes and
    ''' nothing is logged. Failures are logged at EVENTS under "Prices Update" and are not reported
    ''' to the caller.
    ''' </summary>
    Public Sub InsertAuditEntry(barcode As String)
        Dim conn As New SqlConnection(BuildConnectionString())
        Dim Cmd As New SqlCommand
        Cmd.Connection = conn
        Cmd.Parameters.AddWithValue("@val", barcode)
        Cmd.Parameters.AddWithValue("@syncdate", Now)
        Cmd.Parameters.AddWithValue("@ccfield", "99")
        Cmd.CommandText = "Update [" & Config.bwo() & "_PriceONOFF] set pSynchCP=@syncdate, pCCField=@ccfield Where pScannedBarcode=@val"
        Try
            conn.Open()
            Cmd.ExecuteNonQuery()
            conn.Close()
        Catch myerror As Exception
            conn.Close()
            Dim log As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.EVENTS)
            entry.SetValue("Prices Update")
            entry.SetMessage(myerror.Message)
            log.Log(entry)
        End Try
    End Sub
    ''' <summary>
    ''' Marks the F9205_OrderLog row whose LineReference equals lineNo as synched, stamping the
    ''' current time. This table name is fixed rather than prefixed with Config.bwo(). If no row
    ''' matches, nothing is updated and no error is raised.
    ''' </summary>
    Public Sub LogEvent(value As String, lineNo As String)
        Dim conn As New SqlConnection(BuildConnectionString())
        Dim Cmd As New SqlCommand
        Cmd.Connection = conn
        Cmd.Parameters.AddWithValue("@val", value)
        Cmd.Parameters.AddWithValue("@LineNo", lineNo)
        Cmd.Parameters.AddWithValue("@syncdate", Now)
        Cmd.CommandText = "Update [F9205_OrderLog] set LastUpdated=@syncdate, Synched=1 where LineReference=@LineNo"
        Try
            conn.Open()
            Cmd.ExecuteNonQuery()
            conn.Close()
        Catch myerror As Exception
            conn.Close()
            Dim log As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.EVENTS)
            entry.SetValue("Order Status Update")
            entry.SetMessage(myerror.Message)
            log.Log(entry)
        End Try
    End Sub

    'Execute Stored Procedure
    Public Sub ExecuteProcedureLogged(procedureName As String, quantity As Long, sold As String, flag As Boolean)
        ' Runs the named stored procedure with three typed inputs: @item as BigInt from quantity,
        ' @sold as VarChar and @cc_flag as Bit. The SqlDbType is set after AddWithValue so the
        ' types sent do not depend on inference from the .NET values. The procedure must declare
        ' parameters with these exact names.
        Dim log As New Logger
        Dim entry As New Logger.LogEntry
        Dim conn As New SqlConnection(BuildConnectionString())
        Dim Cmd As New SqlCommand(procedureName, conn)
        Cmd.CommandType = CommandType.StoredProcedure
        Dim RetIDParam As SqlParameter = Cmd.Parameters.AddWithValue("@item", quantity)
        RetIDParam.Direction = ParameterDirection.Input
        RetIDParam.SqlDbType = SqlDbType.BigInt

        Dim RetToParam As SqlParameter = Cmd.Parameters.AddWithValue("@sold", sold)
        RetToParam.Direction = ParameterDirection.Input
        RetToParam.SqlDbType = SqlDbType.VarChar

        Dim RetToParam1 As SqlParameter = Cmd.Parameters.AddWithValue("@cc_flag", flag)
        RetToParam1.Direction = ParameterDirection.Input
        RetToParam1.SqlDbType = SqlDbType.Bit
        Try
            conn.Open()
            Cmd.ExecuteNonQuery()
            conn.Close()
            ' On success this logs "Can Add Stock <procedureName> with <quantity> units". It uses
            ' the same prefix that HasActiveRecord puts before its value when it searches
            ' EventLog.Result.
            entry.SetValue(Now)
            entry.SetValue(LogLevel.INFORMATIONAL)
            entry.SetValue("Stock Adjustment")
            entry.SetMessage("Can Add Stock " & procedureName & " with " & quantity.ToString & " units")
            log.Log(entry)
        Catch myerror As Exception
            ' ErrorOccurred is a module-level flag that this method and ExecuteProcedureAudited
            ' set to True on failure. Neither method clears it, so whoever reads it has to reset
            ' it.
            ErrorOccurred = True
            conn.Close()
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetValue("Stock Adjustment")
            entry.SetMessage(myerror.Message)
            log.Log(entry)
        End Try
    End Sub
    ''' <summary>
    ''' Returns whether EventLog has a row whose Result equals "Can Add Stock " followed by value.
    ''' The answer comes from the Successful column of the first such row.
    ''' </summary>
    Public Function HasActiveRecord(value As String) As Boolean
        Dim log As New Logger
        Dim entry As New Logger.LogEntry
        Dim conn As New SqlConnection(BuildConnectionString())
        Dim Cmd As New SqlCommand
        Dim result As Integer
        Dim val As String = "Can Add Stock " & value
        Cmd.Connection = conn
        Cmd.Parameters.AddWithValue("@val", val)
        Cmd.CommandText = "Select Successful from EventLog where Result=@val"

        Try
            conn.Open()
            ' ExecuteScalar gives Nothing when no row matches, and CInt(Nothing) is 0, so a
            ' missing row yields False. A DBNull makes CInt throw, and the Catch turns that into 0
            ' and False. Any nonzero Successful value gives True.
            result = CInt(Cmd.ExecuteScalar())
            conn.Close()
            ' This informational entry is written whenever the query ran, whether or not a row was
            ' found.
            entry.SetValue(Now)
            entry.SetValue(LogLevel.INFORMATIONAL)
            entry.SetValue("Read from DB")
            entry.SetMessage("Can Add Stock " & value & " Has been Successfully Checked")
            log.Log(entry)
        Catch myerror As Exception
            conn.Close()
            result = 0
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue("Read from DB")
            entry.SetMessage(myerror.Message)
            log.Log(entry)
        End Try
        If result = 0 Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Same check as HasActiveRecord but with the "Can Update Stock " prefix, which matches the
    ''' success message written by ExecuteProcedureAudited.
    ''' </summary>
    Public Function HasPendingRecord(value As String) As Boolean
        Dim log As New Logger
        Dim entry As New Logger.LogEntry
        Dim conn As New SqlConnection(BuildConnectionString())
        Dim Cmd As New SqlCommand
        Dim result As Integer
        Dim val As String = "Can Update Stock " & value
        Cmd.Connection = conn
        Cmd.Parameters.AddWithValue("@val", val)
        Cmd.CommandText = "Select Successful from EventLog where Result=@val"

        Try
            conn.Open()
            result = CInt(Cmd.ExecuteScalar())
            conn.Close()
            entry.SetValue(Now)
            entry.SetValue(LogLevel.INFORMATIONAL)
            entry.SetValue("Read from DB")
            entry.SetMessage("Can Update Stock " & value & " Has been Successfully Checked")
            log.Log(entry)
        Catch myerror As Exception
            conn.Close()
            result = 0
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue("Read from DB")
            entry.SetMessage(myerror.Message)
            log.Log(entry)
        End Try
        If result = 0 Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Uses the same parameters and error handling as ExecuteProcedureLogged. It differs only in
    ''' the "Stock Movement" category and in its "Can Update Stock " success message, which
    ''' HasPendingRecord searches for.
    ''' </summary>
    Public Sub ExecuteProcedureAudited(procedureName As String, quantity As Long, sold As String, flag As Boolean)
        Dim log As New Logger
        Dim entry As New Logger.LogEntry
        Dim conn As New SqlConnection(BuildConnectionString())
        Dim Cmd As New SqlCommand(procedureName, conn)
        Cmd.CommandType = CommandType.StoredProcedure
        Dim RetIDParam As SqlParameter = Cmd.Parameters.AddWithValue("@item", quantity)
        RetIDParam.Direction = ParameterDirection.Input
        RetIDParam.SqlDbType = SqlDbType.BigInt

        Dim RetToParam As SqlParameter = Cmd.Parameters.AddWithValue("@sold", sold)
        RetToParam.Direction = ParameterDirection.Input
        RetToParam.SqlDbType = SqlDbType.VarChar

        Dim RetToParam1 As SqlParameter = Cmd.Parameters.AddWithValue("@cc_flag", flag)
        RetToParam1.Direction = ParameterDirection.Input
        RetToParam1.SqlDbType = SqlDbType.Bit
        Try
            conn.Open()
            Cmd.ExecuteNonQuery()
            conn.Close()
            entry.SetValue(Now)
            entry.SetValue(LogLevel.INFORMATIONAL)
            entry.SetValue("Stock Movement")
            entry.SetMessage("Can Update Stock " & procedureName & " with " & quantity.ToString & " units")
            log.Log(entry)
        Catch myerror As Exception
            ErrorOccurred = True
            conn.Close()
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetValue("Stock Movement")
            entry.SetMessage(myerror.Message)
            log.Log(entry)
        End Try
    End Sub
    ''' <summary>
    ''' Reports whether the file at a new LoyaltyStore's DataSetPath exists. File.Exists returns
    ''' False instead of throwing for a null, empty or invalid path, or for one the process cannot
    ''' access.
    ''' </summary>
    Public Function ConfigFileExists() As Boolean
        Dim store As New LoyaltyStore()
        If File.Exists(store.DataSetPath) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Fills a DataSet with the rows of the prefixed _CPList table whose pHoldingAppID equals
    ''' value. SqlDataAdapter.Fill opens and closes the connection itself, so no Open or Close
    ''' appears here. On error, the DataSet is logged under "CP Data" and returned empty or partly
    ''' filled.
    ''' </summary>
    Public Function LoadDataSet2(value As String) As DataSet
        Dim Sqq As String
        Sqq = "Select cpFirstName, cpLastName, pHoldingAppID, pCPno from [" & Config.bwo() & "_CPList] where pHoldingAppID=@val"
        Dim conn As New SqlConnection(BuildConnectionString())
        Dim adapter As New SqlDataAdapter(Sqq, conn)
        Dim data As New DataSet
        adapter.SelectCommand.Parameters.AddWithValue("@val", value)
        Try
            adapter.Fill(data)
        Catch myerror As Exception
            Dim log As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue("CP Data")
            entry.SetMessage(myerror.Message)
            log.Log(entry)
        End Try

        Return data
    End Function
    ''' <summary>
    ''' Returns True for the whole hour from 00:00 to 00:59 local time, not only at exactly
    ''' midnight.
    ''' </summary>
    Public Function IsMidnight() As Boolean
        If DateTime.Now.Hour = 0 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Left returns the whole string when it has fewer than two characters, and "" for Nothing. A
    ''' three-character time such as "930" gives "93" here and "30" from RightTwo.
    ''' </summary>
    Public Function LeftTwo(value As String) As String
        Return Left(value, 2)
    End Function
    Public Function RightTwo(value As String) As String
        Return Right(value, 2)
    End Function
    ''' <summary>
    ''' Config.TimeWindowStart() and Config.TimeWindowEnd() are read as four-digit HHMM, so "0930" gives 9 and 30. A
    ''' shorter or non-numeric value makes CInt throw, and this method does not catch it.
    ''' </summary>
    Public Function IsWithinDailyWindow() As Boolean
        ' Config.TimeWindowStart() and Config.TimeWindowEnd() are each read twice, once for the
        ' hour half and once for the minute half.
        Dim startHour As Integer = CInt(LeftTwo(Config.TimeWindowStart()))
        Dim startMinute As Integer = CInt(RightTwo(Config.TimeWindowStart()))
        Dim endHour As Integer = CInt(LeftTwo(Config.TimeWindowEnd()))
        Dim endMinute As Integer = CInt(RightTwo(Config.TimeWindowEnd()))
        ' Today and Now are local time. The window is built on today's date and then shifted by a
        ' day when it crosses midnight.
        Dim startTime As New DateTime(Today.Year, Today.Month, Today.Day, startHour, startMinute, 0)
        Dim endTime As DateTime
        ' Only the hours decide whether the window crosses midnight. For example, start 2200 and
        ' end 0600 run from 22:00 on one day to 06:00 on the next.
        If endHour < startHour Then
            endTime = New DateTime(Today.Year, Today.Month, Today.Day, endHour, endMinute, 0)
            ' Before today's end time, Now lies in the part after midnight, so the start moves
            ' back to yesterday; otherwise the end moves forward to tomorrow. With 2200 to 0600:
            ' at 03:00 the window is yesterday 22:00 to today 06:00, which is True. At 12:00 it is
            ' today 22:00 to tomorrow 06:00, which is False. At 23:00 it is True.
            If Now < endTime Then
                startTime = DateAdd(DateInterval.Day, -1, startTime)
            Else
                endTime = DateAdd(DateInterval.Day, 1, endTime)
            End If
        Else
            ' When the end hour is equal to or later than the start hour, the window stays on one
            ' day, so 0930 to 0945 means today 09:30 to 09:45.
            endTime = New DateTime(Today.Year, Today.Month, Today.Day, endHour, endMinute, 0)
        End If
        ' Both comparisons are strict, so the exact start or end instant returns False, and a
        ' start equal to the end never returns True.
        If startTime < Now And endTime > Now Then
            Return True
        End If
        Return False
    End Function
End Module
