' Writes orders, order items and raw order rows to SQL Server, and runs the stored procedures that
' move an order on. Each method opens its own connection from DatabaseHelper.BuildConnectionString
' and closes it before returning. Table names are built by putting
' DatabaseHelper.Config.GetTablePrefix in front, and the raw orders and rx ready flag procedure
' names come from Config as well. No catch block rethrows: most set DatabaseHelper.HadError and
' write an ActivityLogger entry with a DB code, so callers learn of failure through that shared
' flag. LoadOrderInto links the read side to the write side by reading a raw order's id, fetching
' its field string through QueryStringByKey and handing the filled OrderTotals to SaveOrder.
Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq

Partial Module OrderDataAccess2

    ''' <summary>
    ''' Procedure to write a processed order entry to the database
    ''' </summary>
    Sub InsertOrderDetailed(ByVal chengid As String, ByVal bagno As String, ByVal orderguid As String, _
                            ByVal tracenumber As String, ByVal eordertotal As String, ByVal receivingserver As String, _
                            ByVal senderserver As String, ByVal processname As String, ByVal messagetype As String, _
                            ByVal processid As String, ByVal pharid As String, ByVal nhsrxno As String, _
                            ByVal fileloaddatetime As String, ByVal orderdatetime As String, ByVal patientname As String, _
                            ByVal rxstart As String, ByVal rxend As String, ByVal pharnameaddresstext As String, _
                            ByVal validfromtext As String, ByVal validtotext As String, ByVal patid As String, _
                            ByVal patusualagency As String, ByVal patfhsaid As String, ByVal exemptioncategory As String, _
                            ByVal exempteddiagnosed As String, ByVal ndisclass As String, ByVal ndisnumber As String, _
                            ByVal previousshortrx As String, ByVal pharmacyid As String)

        ' Builds one parameterised insert into the prefixed tbl_eorders table from string
        ' arguments, converting each one for its column. Numeric columns go through Val, which
        ' reads leading digits and gives 0 for empty or non-numeric text, so "1,234" is stored as
        ' 1 and "" as 0. Only the columns tested with Len become NULL when empty, and Len treats
        ' Nothing as length 0, so Nothing and "" both become DBNull there.
        Dim sqlConnection1 As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Parameters.Add("@cheng_id", SqlDbType.BigInt).Value = Val(chengid)
        cmd.Parameters.Add("@bag_no", SqlDbType.Int).Value = Val(bagno)
        If Len(orderguid) = 0 Then
            cmd.Parameters.Add("@order_guid", SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add("@order_guid", SqlDbType.VarChar).Value = orderguid
        End If
        ' Plain text fields such as this one are sent as given, so an empty string is stored as an
        ' empty string, not NULL.
        cmd.Parameters.Add("@trace_number", SqlDbType.VarChar).Value = tracenumber
        cmd.Parameters.Add("@eorder_tot", SqlDbType.Decimal).Value = Val(eordertotal)
        cmd.Parameters.Add("@receivingserver", SqlDbType.VarChar).Value = receivingserver
        cmd.Parameters.Add("@senderserver", SqlDbType.VarChar).Value = senderserver
        cmd.Parameters.Add("@processname", SqlDbType.VarChar).Value = processname
        cmd.Parameters.Add("@messagetype", SqlDbType.VarChar).Value = messagetype
        cmd.Parameters.Add("@processid", SqlDbType.VarChar).Value = processid
        cmd.Parameters.Add("@pharid", SqlDbType.VarChar).Value = pharid
        cmd.Parameters.Add("@nhsrxno", SqlDbType.VarChar).Value = nhsrxno
        cmd.Parameters.Add("@fileloaddatetime", SqlDbType.VarChar).Value = fileloaddatetime
        ' The date text goes to a DateTime parameter without conversion here; it is parsed only
        ' when the command runs, so text that cannot be parsed surfaces as an exception from
        ' ExecuteScalar and lands in the catch below.
        cmd.Parameters.Add("@orderdatetime", SqlDbType.DateTime).Value = orderdatetime
        cmd.Parameters.Add("@patientname", SqlDbType.VarChar).Value = patientname
        cmd.Parameters.Add("@rxstart", SqlDbType.Decimal).Value = Val(rxstart)
        cmd.Parameters.Add("@rxend", SqlDbType.Decimal).Value = Val(rxend)
        ' Both image columns are always written as NULL; only the text form of the pharmacy name
        ' and address is stored.
        cmd.Parameters.Add("@pharnameaddress", SqlDbType.Image).Value = DBNull.Value
        cmd.Parameters.Add("@pharnameaddresstext", SqlDbType.VarChar).Value = pharnameaddresstext
        cmd.Parameters.Add("@certificate", SqlDbType.Image).Value = DBNull.Value
        If Len(validfromtext) = 0 Then
            cmd.Parameters.Add("@validfromtext", SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add("@validfromtext", SqlDbType.VarChar).Value = validfromtext
        End If
        cmd.Parameters.Add("@validtotext", SqlDbType.VarChar).Value = validtotext
        cmd.Parameters.Add("@patid", SqlDbType.VarChar).Value = patid
        cmd.Parameters.Add("@patusualagency", SqlDbType.VarChar).Value = patusualagency
        ' An empty patfhsaid becomes NULL, while the two exemption values below become 0 when
        ' empty: patfhsaid "" gives NULL but exemptioncategory "" gives 0.
        If Len(patfhsaid) = 0 Then
            cmd.Parameters.Add("@patfhsaid", SqlDbType.Decimal).Value = DBNull.Value
        Else
            cmd.Parameters.Add("@patfhsaid", SqlDbType.Decimal).Value = Val(patfhsaid)
        End If
        cmd.Parameters.Add("@exemptioncategory", SqlDbType.Decimal).Value = Val(exemptioncategory)
        cmd.Parameters.Add("@exempteddiagnosed", SqlDbType.Decimal).Value = Val(exempteddiagnosed)
        If Len(ndisclass) = 0 Then
            cmd.Parameters.Add("@ndisclass", SqlDbType.Int).Value = DBNull.Value
        Else
            cmd.Parameters.Add("@ndisclass", SqlDbType.Int).Value = Val(ndisclass)
        End If
        If Len(ndisnumber) = 0 Then
            cmd.Parameters.Add("@ndisnumber", SqlDbType.Decimal).Value = DBNull.Value
        Else
            cmd.Parameters.Add("@ndisnumber", SqlDbType.Decimal).Value = Val(ndisnumber)
        End If
        If Len(previousshortrx) = 0 Then
            cmd.Parameters.Add("@previousshortrx", SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add("@previousshortrx", SqlDbType.VarChar).Value = previousshortrx
        End If
        If Len(pharmacyid) = 0 Then
            cmd.Parameters.Add("@pharmacyid", SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add("@pharmacyid", SqlDbType.VarChar).Value = pharmacyid
        End If
        cmd.Connection = sqlConnection1
        ' The column list and the value list must stay in the same order, and every @name here
        ' needs a matching parameter added above, or execution fails.
        cmd.CommandText = "insert into " + DatabaseHelper.Config.GetTablePrefix() + "tbl_eorders(cheng_id,bag_no,order_guid,trace_number,eorder_tot,receivingserver,senderserver,processname,messagetype,processid,pharid,nhsrxno,fileloaddatetime,orderdatetime,patientname,rxstart,rxend,pharnameaddress,pharnameaddresstext,certificate,validfromtext,validtotext,patid,patusualagency,patfhsaid,exemptioncategory,exempteddiagnosed,ndisclass,ndisnumber,previousshortrx,pharmacyid) values (@cheng_id,@bag_no,@order_guid,@trace_number,@eorder_tot,@receivingserver,@senderserver,@processname,@messagetype,@processid,@pharid,@nhsrxno,@fileloaddatetime,@orderdatetime,@patientname,@rxstart,@rxend,@pharnameaddress,@pharnameaddresstext,@certificate,@validfromtext,@validtotext,@patid,@patusualagency,@patfhsaid,@exemptioncategory,@exempteddiagnosed,@ndisclass,@ndisnumber,@previousshortrx,@pharmacyid)"
        Try
            sqlConnection1.Open()
            Dim returnValue As String = CStr(cmd.ExecuteScalar())
            sqlConnection1.Close()
        Catch ex As Exception
            ' The failure is not rethrown: HadError is the only signal callers get, and the entry
            ' is logged as CRITICAL under DB0010.
            DatabaseHelper.HadError = True
            sqlConnection1.Close()
            Dim logrecord As New ActivityLogger
            Dim logentry As New ActivityLogger.LogEntry
            logentry.Add(Now)
            logentry.Add(LogLevel.CRITICAL)
            logentry.Add("DB0010")
            logentry.AddMessage(ex.Message)
            logrecord.WriteEntry(logentry)
        End Try
    End Sub
    ''' <summary>
    ''' Procedure to write a processed order entry to the database
    ''' </summary>
    Sub InsertOrder(ByVal chengid As String, ByVal bagno As String, ByVal receiptid As String, ByVal eordertotal As String, ByVal rxstart As String, ByVal rxend As String)

        ' Writes a short tbl_eorders row with only the id, bag number, receipt id, total and rx
        ' range; every other column is left out of the insert, so the table supplies it. Numeric
        ' strings go through Val as in InsertOrderDetailed, so empty text becomes 0 rather than
        ' NULL.
        Dim csc As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Parameters.Add("@cheng_id", SqlDbType.BigInt).Value = Val(chengid)
        cmd.Parameters.Add("@bag_no", SqlDbType.Int).Value = Val(bagno)
        cmd.Parameters.Add("@Receipt_Id", SqlDbType.VarChar).Value = receiptid
        cmd.Parameters.Add("@eorder_tot", SqlDbType.Decimal).Value = Val(eordertotal)
        cmd.Parameters.Add("@rxstart", SqlDbType.Decimal).Value = Val(rxstart)
        cmd.Parameters.Add("@rxend", SqlDbType.Decimal).Value = Val(rxend)

        cmd.Connection = csc
        ' This insert writes Receipt_ID, a column that InsertOrderDetailed does not write, and it
        ' writes none of the message, patient or pharmacy columns.
        cmd.CommandText = "insert into " + DatabaseHelper.Config.GetTablePrefix() + "tbl_eorders(cheng_id,bag_no,Receipt_ID,eorder_tot,rxstart,rxend) values (@cheng_id" + _
                    ",@bag_no,@Receipt_Id,@eorder_tot,@rxstart,@rxend)"

        Try
            csc.Open()
            Dim returnValue As String = CStr(cmd.ExecuteScalar())
            csc.Close()
        Catch ex As Exception
            ' Failure handling matches InsertOrderDetailed, but the entry is logged under DB0008.
            DatabaseHelper.HadError = True
            csc.Close()
            Dim logrecord As New ActivityLogger
            Dim logentry As New ActivityLogger.LogEntry
            logentry.Add(Now)
            logentry.Add(LogLevel.CRITICAL)
            logentry.Add("DB0008")
            logentry.AddMessage(ex.Message)
            logrecord.WriteEntry(logentry)
        End Try
    End Sub
    Sub DeleteByKey(ByVal chengid As Long)

        ' Runs the stored procedure Update_NonRPOImport_CSV for the given id; unlike the other
        ' procedure calls, its name is fixed in code rather than built from Config.
        Dim cir As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand("Update_NonRPOImport_CSV", cir)
        cmd.CommandType = CommandType.StoredProcedure

        ' AddWithValue infers a type from the Long, and setting SqlDbType afterwards pins it to
        ' BigInt whatever the inference gave.
        Dim parameter As SqlParameter = cmd.Parameters.AddWithValue("@CHENG_ID", chengid)
        parameter.Direction = ParameterDirection.Input
        parameter.SqlDbType = SqlDbType.BigInt

        Try
            cir.Open()
            cmd.ExecuteNonQuery()
            cir.Close()

        Catch ex As Exception
            ' This catch logs CRITICAL under DB0009 without setting DatabaseHelper.HadError, so a
            ' failure here shows only in the log.
            cir.Close()
            Dim logrecord As New ActivityLogger
            Dim logentry As New ActivityLogger.LogEntry
            logentry.Add(Now)
            logentry.Add(LogLevel.CRITICAL)
            logentry.Add("DB0009")
            logentry.AddMessage(ex.Message)
            logrecord.WriteEntry(logentry)
        End Try

    End Sub
    ''' <summary>
    ''' Procedure to run the raw orders update procedure for an order
    ''' </summary>
    ''' <param name="MyKey">Long variable containing the CHENG_ID to allow the foreign key to be targetted</param>
    Sub ExecuteProcedureWithLog(ByVal MyKey As Long)
        ' The log entry is created before the call so that one entry serves whichever branch runs;
        ' each branch adds its time, level, DB0006 code and message once.
        Dim logrecord As New ActivityLogger
        Dim logentry As New ActivityLogger.LogEntry

        Dim csc As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        ' The procedure name is put together from Config, so a raw orders name of X calls
        ' Update_X_SP; that procedure must accept a single @CHENG_ID bigint.
        Dim cmd As New SqlCommand("Update_" + DatabaseHelper.Config.GetRawOrdersName() + "_SP", csc)
        cmd.CommandType = CommandType.StoredProcedure

        Dim parameter As SqlParameter = cmd.Parameters.AddWithValue("@CHENG_ID", MyKey)
        parameter.Direction = ParameterDirection.Input
        parameter.SqlDbType = SqlDbType.BigInt

        Try
            csc.Open()
            cmd.ExecuteNonQuery()
            csc.Close()
            ' The success entry is written at DEBUGGING level only after the procedure and Close
            ' have both completed.
            logentry.Add(Now)
            logentry.Add(LogLevel.DEBUGGING)
            logentry.Add("DB0006")
            logentry.AddMessage("DB updates in " + DatabaseHelper.Config.GetRawOrdersName() + " for cheng_id " + MyKey.ToString + " successful")
            logrecord.WriteEntry(logentry)
        Catch ex As Exception
            ' Failures use the same DB0006 code as success but are logged at ERRORS level, so the
            ' level tells the two apart.
            DatabaseHelper.HadError = True
            csc.Close()
            logentry.Add(Now)
            logentry.Add(LogLevel.ERRORS)
            logentry.Add("DB0006")
            logentry.AddMessage(ex.Message)
            logrecord.WriteEntry(logentry)
        End Try
    End Sub
    ''' <summary>
    ''' Procedure to update the rx_ready_flag to indicate that an order is ready to be forwarded
    ''' </summary>
    ''' <param name="chengid">Long variable containing the CHENG_ID of the order to be forwarded</param>
    Sub ExecuteAltProcedureWithLog(ByVal chengid As Long)
        ' Follows the same pattern as ExecuteProcedureWithLog, but the procedure name comes from
        ' GetRxReadyFlagName and both outcomes are logged under DB0004.
        Dim logrecord As New ActivityLogger
        Dim logentry As New ActivityLogger.LogEntry
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlCommand("Update_" + DatabaseHelper.Config.GetRxReadyFlagName() + "_SP", connection)
        cmd.CommandType = CommandType.StoredProcedure
        Dim parameter As SqlParameter = cmd.Parameters.AddWithValue("@CHENG_ID", chengid)
        parameter.Direction = ParameterDirection.Input
        parameter.SqlDbType = SqlDbType.BigInt

        Try
            connection.Open()
            cmd.ExecuteNonQuery()
            connection.Close()
            logentry.Add(Now)
            logentry.Add(LogLevel.DEBUGGING)
            logentry.Add("DB0004")
            logentry.AddMessage("Rx Ready Flag updated in " + DatabaseHelper.Config.GetRxReadyFlagName() + " for cheng_id " + chengid.ToString + " via SP")
            logrecord.WriteEntry(logentry)

        Catch ex As Exception
            DatabaseHelper.HadError = True
            connection.Close()
            logentry.Add(Now)
            logentry.Add(LogLevel.ERRORS)
            logentry.Add("DB0004")
            logentry.AddMessage(ex.Message)
            logrecord.WriteEntry(logentry)
        End Try
    End Sub

    ''' <summary>
    ''' Procedure to update the corresponding database proc. and send the short_rx update
    ''' </summary>
    Sub SaveWithRetry(ByVal chengid As Long, ByVal shortrx As String, ByVal sendupdate As Boolean)
        ' Runs Placeholder_SPROC2 with the id, the shortrx text and the sendupdate bit, trying a
        ' second time if the first attempt fails.
        Dim logrecord As New ActivityLogger
        Dim logentry As New ActivityLogger.LogEntry
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())

        Dim cmd As New SqlClient.SqlCommand("Placeholder_SPROC2", connection)
        cmd.CommandType = CommandType.StoredProcedure

        Dim keyParameter As SqlParameter = cmd.Parameters.AddWithValue("@CHENG_ID", chengid)
        keyParameter.Direction = ParameterDirection.Input
        keyParameter.SqlDbType = SqlDbType.BigInt

        ' Stored procedure parameters are bound by name, not by position, so @param1 and @param2
        ' must match the names the procedure declares.
        Dim shortRxParameter As SqlParameter = cmd.Parameters.AddWithValue("@param1", shortrx)
        shortRxParameter.Direction = ParameterDirection.Input
        shortRxParameter.SqlDbType = SqlDbType.VarChar

        Dim flagParameter As SqlParameter = cmd.Parameters.AddWithValue("@param2", sendupdate)
        flagParameter.Direction = ParameterDirection.Input
        flagParameter.SqlDbType = SqlDbType.Bit

        Try
            connection.Open()
            cmd.ExecuteNonQuery()
            connection.Close()
            logentry.Add(Now)
            logentry.Add(LogLevel.DEBUGGING)
            logentry.Add("DB0003_Simulation")
            logentry.AddMessage("Placeholder_SPROC2 executed with cheng_id = " + chengid.ToString + " successful")
            logrecord.WriteEntry(logentry)
        Catch ex As Exception
            ' On the first failure the exception is dropped and the connection closed. After a
            ' fixed 3000 ms pause, which blocks the calling thread, the same command runs once
            ' more with the same parameters. A successful retry writes no log entry; only a second
            ' failure sets HadError and logs ex2 at ERRORS level, so the first error message is
            ' not recorded.
            Try
                connection.Close()
                Threading.Thread.Sleep(3000)
                connection.Open()
                cmd.ExecuteNonQuery()
                connection.Close()
            Catch ex2 As Exception
                DatabaseHelper.HadError = True
                connection.Close()
                logentry.Add(Now)
                logentry.Add(LogLevel.ERRORS)
                logentry.Add("DB0003_Simulation")
                logentry.AddMessage(ex2.Message)
                logrecord.WriteEntry(logentry)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Procedure to write an individual order entry to the DB's record of processed orders
    ''' </summary>
    Sub InsertItem(ByVal chengid As Long, ByVal eorderno As String, ByVal itemno As Integer, ByVal originalpc As String, ByVal itemqty As Decimal, ByVal itemcost As Decimal, ByVal itemcp As Decimal)

        ' Inserts one line item into the prefixed tbl_eorder_items table, keyed by the same id as
        ' its order. Each AddWithValue infers a type, and the SqlDbType set after it overrides
        ' that type.
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Parameters.AddWithValue("@cheng_id", chengid).SqlDbType = SqlDbType.BigInt
        cmd.Parameters.AddWithValue("@eorder_no", eorderno).SqlDbType = SqlDbType.VarChar
        Dim parameter = cmd.Parameters.AddWithValue("@item_no", itemno)
        parameter.SqlDbType = SqlDbType.Int
        parameter = cmd.Parameters.AddWithValue("@original_pc", originalpc)
        parameter.SqlDbType = SqlDbType.VarChar
        cmd.Parameters.AddWithValue("@eitem_qty", itemqty).SqlDbType = SqlDbType.Decimal
        ' Only the cost is rounded, to 2 places, using Math.Round's default midpoint-to-even rule
        ' for Decimal: 2.345 becomes 2.34 and 2.355 becomes 2.36. The quantity and itemcp are
        ' stored as passed.
        cmd.Parameters.AddWithValue("@eitem_cost", Math.Round(itemcost, 2)).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@eitem_cp", itemcp).SqlDbType = SqlDbType.Decimal

        cmd.Connection = connection
        cmd.CommandText = "insert into " + DatabaseHelper.Config.GetTablePrefix() + "tbl_eorder_items(cheng_id,eorder_no,item_no,original_pc,eitem_qty" + _
                ",eitem_cost,eitem_cp) values(@cheng_id,@eorder_no,@item_no,@original_pc,@eitem_qty,@eitem_cost,@eitem_cp)"

        Try
            connection.Open()
            cmd.ExecuteScalar()
            connection.Close()

        Catch ex As Exception
            ' Logged as CRITICAL under DB0002, with HadError set for the caller.
            DatabaseHelper.HadError = True
            connection.Close()
            Dim logrecord As New ActivityLogger
            Dim logentry As New ActivityLogger.LogEntry
            logentry.Add(Now)
            logentry.Add(LogLevel.CRITICAL)
            logentry.Add("DB0002")
            logentry.AddMessage(ex.Message)
            logrecord.WriteEntry(logentry)
        End Try
    End Sub
    ''' <summary>
    ''' Procedure to read the raw order for an original Rx number into an order and write it to the database
    ''' </summary>
    ''' <param name="originalrxno">String containing the original Rx number of the raw order</param>
    ''' <param name="order">Object of type OrderTotals to fill and record in the DB</param>
    Sub LoadOrderInto(ByVal originalrxno As String, ByVal order As OrderTotals)
        ' Looks up the raw order that has not yet been transferred (TFR_OUT_UPDATED still NULL)
        ' for the original Rx number, then records a new raw order row through SaveOrder.
        Dim rxfields As String = String.Empty
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Parameters.AddWithValue("@original_rx_no_org", originalrxno).SqlDbType = SqlDbType.VarChar
        cmd.Connection = connection
        cmd.CommandText = "select CHENG_ID,ORIGINAL_RX_NO_F7_F10 from " + DatabaseHelper.Config.GetTablePrefix() + _
            "tbl_Raw_Orders WHERE TFR_OUT_UPDATED  IS NULL AND ORIGINAL_Rx_NO_ORG = @original_rx_no_org"

        Dim reader As SqlDataReader
        Dim chengid As Long
        Try
            connection.Open()
            reader = cmd.ExecuteReader()
            ' When several rows match, each read overwrites the values before it, so the last row
            ' returned wins; with no ORDER BY, which row that is is not fixed. When no row
            ' matches, chengid keeps its default 0 and the order is referenced as "0". A NULL
            ' ORIGINAL_RX_NO_F7_F10 makes GetString throw, which skips the save and logs DB0001.
            While reader.Read()
                chengid = reader.GetInt64(0)
                rxfields = reader.GetString(1)
            End While
            order.OrderReference(chengid.ToString())
            ' The field string set on the order comes from QueryStringByKey, a second query that
            ' matches on the original Rx number without the TFR_OUT_UPDATED filter.
            order.OriginalRxFields(QueryStringByKey(originalrxno))
            ' QueryStringByKey and SaveOrder open their own connections while this reader is still
            ' open on this one. Each handles its own failures, so a failed save is logged under
            ' its own code and does not reach this catch.
            SaveOrder(order)
            reader = Nothing
            connection.Close()
        Catch ex As Exception
            ' Logged as CRITICAL under DB0001; any failure before SaveOrder means no row is
            ' written.
            DatabaseHelper.HadError = True
            connection.Close()
            Dim logrecord As New ActivityLogger
            Dim logentry As New ActivityLogger.LogEntry
            logentry.Add(Now)
            logentry.Add(LogLevel.CRITICAL)
            logentry.Add("DB0001")
            logentry.AddMessage(ex.Message)
            logrecord.WriteEntry(logentry)
        End Try
    End Sub
    Sub SaveOrder(ByVal order As OrderTotals)
        ' Copies the values of the OrderTotals into a new prefixed tbl_Raw_Orders row.
        ' OrderReference is sent as bigint, so it must hold digits: the "0" from LoadOrderInto's
        ' no-match case is stored as 0, while non-numeric text makes execution throw into the
        ' catch.
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Parameters.AddWithValue("@cheng_id", order.OrderReference()).SqlDbType = SqlDbType.BigInt
        cmd.Parameters.AddWithValue("@original_rx_no_org", order.OriginalRxNo()).SqlDbType = SqlDbType.VarChar
        cmd.Parameters.AddWithValue("@original_rx_no_f7_f10", order.OriginalRxFields()).SqlDbType = SqlDbType.VarChar
        ' RxCounts is written to eorder_tot as text, while the amount and category values below
        ' are sent as decimals.
        cmd.Parameters.AddWithValue("@eorder_tot", order.RxCounts()).SqlDbType = SqlDbType.VarChar
        cmd.Parameters.AddWithValue("@tbl_amount", order.Amount0To500()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_amount_501_1250_Value", order.Amount501To1250()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_amount_1250_", order.AmountOver1250()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_generic_substitution_code", order.GenericSubstitutionCode()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_entitlement_category_type", order.EntitlementCategoryType()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_concessional", order.Concessional()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_pbs_safety_net_category_type", order.PbsSafetyNetCategory()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_pbs_safety_net_concessional", order.PbsSafetyNetConcessional()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_true_safety_net", order.TrueSafetyNet()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_repeats_flag", order.RepeatsFlag()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_repeats_authorised", order.RepeatsAuthorised()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_eatem_acs", order.EAtemAcs()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_premium_amount", order.PremiumAmount()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_special_amount", order.SpecialAmount()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_patient_amount", order.PatientAmount()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue("@tbl_total_amount", order.TotalAmount()).SqlDbType = SqlDbType.Decimal
        cmd.Connection = connection
        ' The column list and the value list must stay in matching order; each @name needs one of
        ' the parameters added above.
        cmd.CommandText = "insert into " + DatabaseHelper.Config.GetTablePrefix() + "tbl_Raw_Orders(cheng_id,original_rx_no_org,original_rx_no_f7_f10,eorder_tot,tbl_amount,tbl_amount_501_1250_Value,tbl_amount_1250_,tbl_generic_substitution_code,tbl_entitlement_category_type,tbl_concessional,tbl_pbs_safety_net_category_type,tbl_pbs_safety_net_concessional,tbl_true_safety_net,tbl_repeats_flag,tbl_repeats_authorised,tbl_eatem_acs,tbl_premium_amount,tbl_special_amount,tbl_patient_amount,tbl_total_amount) values (@cheng_id,@original_rx_no_org" + _
        ",@original_rx_no_f7_f10,@eorder_tot,@tbl_amount,@tbl_amount_501_1250_Value,@tbl_amount_1250_,@tbl_generic_substitution_code,@tbl_entitlement_category_type,@tbl_concessional,@tbl_pbs_safety_net_category_type,@tbl_pbs_safety_net_concessional,@tbl_true_safety_net,@tbl_repeats_flag,@tbl_repeats_authorised,@tbl_eatem_acs,@tbl_premium_amount,@tbl_special_amount,@tbl_patient_amount,@tbl_total_amount)"
        Try
            connection.Open()
            cmd.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            ' Logged as CRITICAL under DB0006, the same code ExecuteProcedureWithLog uses for its
            ' outcome.
            DatabaseHelper.HadError = True
            connection.Close()
            Dim logrecord As New ActivityLogger
            Dim logentry As New ActivityLogger.LogEntry
            logentry.Add(Now)
            logentry.Add(LogLevel.CRITICAL)
            logentry.Add("DB0006")
            logentry.AddMessage(ex.Message)
            logrecord.WriteEntry(logentry)
        End Try
    End Sub
    ''Accessors for the raw orders tables, where only 1 field is supplied
    Public Function QueryStringByKey(ByVal originalrxno As String) As String
        ' Returns ORIGINAL_RX_NO_F7_F10 for an original Rx number. ExecuteScalar gives the first
        ' column of the first row, so when several rows match only one value comes back.
        Dim logentry As ActivityLogger.LogEntry
        Dim csc As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Parameters.AddWithValue("@original_rx_no_org", originalrxno).SqlDbType = SqlDbType.VarChar
        cmd.Connection = csc
        cmd.CommandText = "select ORIGINAL_RX_NO_F7_F10 from " + DatabaseHelper.Config.GetTablePrefix() + _
                "tbl_Raw_Orders WHERE original_rx_no_org=@original_rx_no_org"
        Dim f7Value As String

        Try
            csc.Open()
            ' With no matching row ExecuteScalar returns Nothing and CStr passes it through, so
            ' the result is Nothing, not an empty string. A NULL column arrives as DBNull, which
            ' CStr cannot convert, so that case ends in the catch and returns String.Empty.
            f7Value = CStr(cmd.ExecuteScalar())
            csc.Close()
        Catch ex As Exception
            ' A failure sets HadError and logs CRITICAL under DB0005 but still returns a value, so
            ' LoadOrderInto carries on with an empty field string.
            DatabaseHelper.HadError = True
            csc.Close()
            f7Value = String.Empty
            Dim logrecord As New ActivityLogger
            logentry = New ActivityLogger.LogEntry
            logentry.Add(Now)
            logentry.Add(LogLevel.CRITICAL)
            logentry.Add("DB0005")
            logentry.AddMessage(ex.Message)
            logrecord.WriteEntry(logentry)
        End Try
        Return f7Value
    End Function
    Public Function LookupValue(ByVal originalrxno As String, ByVal previous_rx_1 As String) As String
        ' Returns the RX_ID of the raw order matching both the original Rx number and
        ' PREVIOUS_SHORT_RX_1, converted to text by CStr. As in QueryStringByKey, no match gives
        ' Nothing, and a NULL RX_ID or any database error gives String.Empty.
        Dim csc As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Parameters.Add("@original_rx_no", SqlDbType.VarChar).Value = originalrxno
        cmd.Parameters.Add("@PREVIOUS_SHORT_RX_1", SqlDbType.VarChar).Value = previous_rx_1
        cmd.Connection = csc
        cmd.CommandText = "select RX_ID from " + DatabaseHelper.Config.GetTablePrefix() + _
                "tbl_Raw_Orders WHERE ORIGINAL_RX_NO_ORG = @original_rx_no AND PREVIOUS_SHORT_RX_1 = @PREVIOUS_SHORT_RX_1"
        Dim f7Value As String

        Try
            csc.Open()
            f7Value = CStr(cmd.ExecuteScalar())
            csc.Close()
        Catch
            ' This catch neither logs nor sets HadError, so a failed lookup cannot be told apart
            ' from a NULL RX_ID.
            csc.Close()
            f7Value = String.Empty

        End Try

        Return f7Value
    End Function

    Public Function LookupText(ByVal originalrxno As String, ByVal previous_rx_1 As String) As String
        ' Runs the same query, parameters and conversion as LookupValue, so for the same arguments
        ' both return the same RX_ID.
        Dim csc As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Parameters.Add("@original_rx_no", SqlDbType.VarChar).Value = originalrxno
        cmd.Parameters.Add("@PREVIOUS_SHORT_RX_1", SqlDbType.VarChar).Value = previous_rx_1
        cmd.Connection = csc
        cmd.CommandText = "select RX_ID from " + DatabaseHelper.Config.GetTablePrefix() + _
                "tbl_Raw_Orders WHERE ORIGINAL_RX_NO_ORG = @original_rx_no AND PREVIOUS_SHORT_RX_1 = @PREVIOUS_SHORT_RX_1"
        Dim f7Value As String

        Try
            csc.Open()
            f7Value = CStr(cmd.ExecuteScalar())
            csc.Close()
        Catch
            csc.Close()
            f7Value = String.Empty

        End Try

        Return f7Value
    End Function
    Public Function LookupCode(ByVal originalrxno As String, ByVal previous_rx_1 As String) As String
        ' Runs the same query, parameters and conversion as LookupValue, so for the same arguments
        ' it returns the same RX_ID, and errors are swallowed into String.Empty in the same way.
        Dim csc As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Parameters.Add("@original_rx_no", SqlDbType.VarChar).Value = originalrxno
        cmd.Parameters.Add("@PREVIOUS_SHORT_RX_1", SqlDbType.VarChar).Value = previous_rx_1
        cmd.Connection = csc
        cmd.CommandText = "select RX_ID from " + DatabaseHelper.Config.GetTablePrefix() + _
                "tbl_Raw_Orders WHERE ORIGINAL_RX_NO_ORG = @original_rx_no AND PREVIOUS_SHORT_RX_1 = @PREVIOUS_SHORT_RX_1"
        Dim f7Value As String

        Try
            csc.Open()
            f7Value = CStr(cmd.ExecuteScalar())
            csc.Close()
        Catch
            csc.Close()
            f7Value = String.Empty

        End Try

        Return f7Value
    End Function
    Public Function LookupName(ByVal originalrxno As String, ByVal previous_rx_1 As String) As String
        ' Runs the same query, parameters and conversion as LookupValue, so for the same arguments
        ' it returns the same RX_ID; no match gives Nothing and errors give String.Empty.
        Dim csc As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        cmd.Parameters.Add("@original_rx_no", SqlDbType.VarChar).Value = originalrxno
        cmd.Parameters.Add("@PREVIOUS_SHORT_RX_1", SqlDbType.VarChar).Value = previous_rx_1
        cmd.Connection = csc
        cmd.CommandText = "select RX_ID from " + DatabaseHelper.Config.GetTablePrefix() + _
                "tbl_Raw_Orders WHERE ORIGINAL_RX_NO_ORG = @original_rx_no AND PREVIOUS_SHORT_RX_1 = @PREVIOUS_SHORT_RX_1"
        Dim f7Value As String

        Try
            csc.Open()
            f7Value = CStr(cmd.ExecuteScalar())
            csc.Close()
        Catch
            csc.Close()
            f7Value = String.Empty

        End Try

        Return f7Value
    End Function
End Module
