''' <summary>
''' Keeps item offer prices in step with the pricing engine and builds price records through stored
''' procedures. Most database errors here are caught and end the current loop rather than reaching
''' the caller.
''' </summary>
Module PriceSync
#Region "PROFILE PRICING"

    ''' <summary>
    ''' Stages price rows for a plain item code, reads the built record and removes the staged rows.
    ''' The returned Description is always itemCode.
    ''' </summary>
    Public Function CreatePriceRecord(ByVal accountCode As String, ByVal branchCode As String, ByVal itemCode As String, ByVal price As Decimal, ByVal unitCode As String, ByVal storeCode As String, ByVal priceDate As Date, ByVal operatorCode As String) As SalesLine
        ' Each call makes a fresh batch and session pair. The rows that LoadPriceRows stages, the
        ' procedure LoadPriceRecord runs and the cleanup in DeletePriceEntry are all keyed to this
        ' pair, so concurrent calls do not read each other's rows.
        Dim batchId As Guid = Guid.NewGuid
        ' The session GUID is made separately from the batch GUID. Both pass unchanged through
        ' LoadPriceRows, SavePriceRow, LoadPriceRecord and DeletePriceEntry. Any new step that
        ' stages, reads or removes rows for this record must receive both values, because passing
        ' only one would address a different set of rows.
        Dim sessionId As Guid = Guid.NewGuid
        Dim emptyRecord As New SalesLine
        ' LoadPriceRows must finish before LoadPriceRecord runs. The procedure reads the rows it
        ' staged under the same batch and session pair; a row that failed to save is absent from
        ' the result, and ErrorOccurred is set.
        LoadPriceRows(batchId, sessionId, accountCode, branchCode, itemCode, price.ToString, unitCode, storeCode, priceDate, operatorCode)
        ' LoadPriceRecord calls DeletePriceEntry before it returns, so by the time record is
        ' assigned here the staged rows for this pair have already been sent for removal. The
        ' returned record is the only lasting result of this call, and the pair cannot be reused
        ' to read the same rows again.
        Dim record As SalesLine = LoadPriceRecord(batchId, sessionId, False)
        ' LoadPriceRecord never sets Description, so this is its only source on this path. It also
        ' runs when the procedure call failed and record came back with default fields, so a
        ' caller cannot tell success from failure by looking at Description.
        record.Description = itemCode
        ' Database failures in the staging and read steps do not throw out of this function. They
        ' reach the caller only through DataAccess2.ErrorOccurred, which FlagPriceFailure sets to
        ' True. Nothing in this module sets it back to False, so a caller that checks it also sees
        ' failures left over from earlier calls.
        Return record
    End Function
    ''' <summary>
    ''' Same as CreatePriceRecord, but the rows are filtered by segment, value and tail codes and
    ''' staged through ProcessPriceRows.
    ''' </summary>
    Public Function CreatePriceRecordWithCodes(ByVal accountCode As String, ByVal branchCode As String, ByVal itemCode As String, ByVal price As Decimal, ByVal unitCode As String, ByVal storeCode As String, ByVal priceDate As Date, ByVal segmentCode As String, ByVal valueCode As String, ByVal tailCode As String, ByVal operatorCode As String) As SalesLine
        ' A new pair is made for each call, exactly as in CreatePriceRecord. This keeps the staged
        ' rows of this record apart from the rows of every other call, including concurrent calls
        ' for the same token.
        Dim batchId As Guid = Guid.NewGuid
        Dim sessionId As Guid = Guid.NewGuid
        Dim emptyRecord As New SalesLine
        ' price.ToString keeps the scale of the Decimal. For example, 12.50 travels as the text
        ' 12.50 and SavePriceRow turns it back into 12.50 with Convert.ToDecimal. The segment,
        ' value and tail codes act only as query filters in ProcessPriceRows. The codes saved with
        ' each row are read from that row's own columns.
        ProcessPriceRows(batchId, sessionId, accountCode, branchCode, itemCode, price.ToString, unitCode, storeCode, priceDate, segmentCode, valueCode, tailCode, operatorCode)
        ' True selects nothing different inside LoadPriceRecord. The same outputs are read and the
        ' same cleanup runs for both builders.
        Dim record As SalesLine = LoadPriceRecord(batchId, sessionId, True)
        ' In this function itemCode is the value BuildPriceRecord passed, which is the extracted
        ' token rather than the full code. BuildPriceRecord overwrites this Description with the
        ' full code afterwards.
        record.Description = itemCode
        Return record
    End Function
    ''' <summary>
    ''' Runs the record procedure for one batch and session pair and copies its outputs into a
    ''' SalesLine. If the call fails, it is logged and sets ErrorOccurred, so the caller fails the order.
    ''' </summary>
    Public Function LoadPriceRecord(ByVal batchId As Guid, ByVal sessionId As Guid, ByVal withCodes As Boolean) As SalesLine
        ' The record is created before anything runs, so every exit returns an object. Fields are
        ' filled one at a time inside the Try. After a failure, the fields already assigned keep
        ' their values and the rest stay at their defaults. For example, if the Quantity output is
        ' DBNull, then Amount, Tax, Discount, Total and Reference are filled and every field after
        ' them stays at its default.
        Dim record As New SalesLine
        ' Each database step in this module builds its own connection from
        ' DataAccess2.BuildConnectionString, opens it inside its Try and closes it on both paths.
        ' No connection is shared between the methods.
        Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        ' The procedure name comes from StringTable and the connection is bound in the
        ' constructor. Every parameter name added below must match a parameter the procedure
        ' declares.
        Dim command As New SqlClient.SqlCommand(StringTable.GetString(-1303034502), connection)
        ' Only this command runs as a stored procedure. The others keep CommandType Text, so their
        ' StringTable text runs as a batch.
        command.CommandType = CommandType.StoredProcedure
        ' AddWithValue would infer the type from the Guid. The type is also set explicitly, so the
        ' parameter stays UniqueIdentifier even if the value's type changes.
        Dim batchParameter As SqlClient.SqlParameter = command.Parameters.AddWithValue(StringTable.GetString(-1303034541), batchId)
        batchParameter.Direction = ParameterDirection.Input
        batchParameter.SqlDbType = SqlDbType.UniqueIdentifier
        ' The session GUID goes as its own UniqueIdentifier input and pairs with the batch GUID to
        ' select the rows LoadPriceRows or ProcessPriceRows staged.
        Dim sessionParameter As SqlClient.SqlParameter = command.Parameters.AddWithValue(StringTable.GetString(-1303034558), sessionId)
        sessionParameter.Direction = ParameterDirection.Input
        sessionParameter.SqlDbType = SqlDbType.UniqueIdentifier
        ' The flag is always sent as 1, whichever method called this.
        Dim flagParameter As SqlClient.SqlParameter = command.Parameters.AddWithValue(StringTable.GetString(-1303034583), 1)
        flagParameter.Direction = ParameterDirection.Input
        ' AddWithValue inferred Int from the Integer 1. Setting Bit afterwards makes the procedure
        ' receive 1 as a bit value.
        flagParameter.SqlDbType = SqlDbType.Bit
        ' SmallMoney holds about -214,748.3648 to 214,748.3647 with four decimals, so the money
        ' outputs are limited to that range.
        command.Parameters.Add(StringTable.GetString(-1303034608), SqlDbType.SmallMoney)
        ' Each output is looked up by the same StringTable name it was added with. Every output
        ' must be declared before ExecuteNonQuery, because the procedure's results are written
        ' into these parameter objects when the call returns.
        command.Parameters(StringTable.GetString(-1303034608)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034621), SqlDbType.SmallMoney)
        command.Parameters(StringTable.GetString(-1303034621)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034381), SqlDbType.SmallMoney)
        command.Parameters(StringTable.GetString(-1303034381)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034407), SqlDbType.SmallMoney)
        command.Parameters(StringTable.GetString(-1303034407)).Direction = ParameterDirection.Output
        ' For VarChar outputs, Size caps how much text comes back. It must cover what the
        ' procedure returns for each field.
        command.Parameters.Add(StringTable.GetString(-1303034424), SqlDbType.VarChar, 8000)
        command.Parameters(StringTable.GetString(-1303034424)).Direction = ParameterDirection.Output
        ' Int outputs come back as Integer values and are converted with CInt inside the Try. Each
        ' output is found by name, so the order of declaration here does not decide which field
        ' gets which value.
        command.Parameters.Add(StringTable.GetString(-1303034433), SqlDbType.Int)
        command.Parameters(StringTable.GetString(-1303034433)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034462), SqlDbType.Int)
        command.Parameters(StringTable.GetString(-1303034462)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034474), SqlDbType.SmallMoney)
        command.Parameters(StringTable.GetString(-1303034474)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034758), SqlDbType.SmallMoney)
        command.Parameters(StringTable.GetString(-1303034758)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034781), SqlDbType.SmallMoney)
        command.Parameters(StringTable.GetString(-1303034781)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034799), SqlDbType.SmallMoney)
        command.Parameters(StringTable.GetString(-1303034799)).Direction = ParameterDirection.Output
        ' These sizes limit Sku to 10 characters, Barcode and Category to 30 and Comment to 30. A
        ' longer value from the procedure does not come back in full.
        command.Parameters.Add(StringTable.GetString(-1303034818), SqlDbType.VarChar, 10)
        command.Parameters(StringTable.GetString(-1303034818)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034848), SqlDbType.VarChar, 30)
        command.Parameters(StringTable.GetString(-1303034848)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034871), SqlDbType.Int)
        command.Parameters(StringTable.GetString(-1303034871)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034639), SqlDbType.VarChar, 30)
        command.Parameters(StringTable.GetString(-1303034639)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034663), SqlDbType.Int)
        command.Parameters(StringTable.GetString(-1303034663)).Direction = ParameterDirection.Output
        ' Notes has the widest text output after Reference, at 100 characters, and it is the only
        ' output whose read has its own Try.
        command.Parameters.Add(StringTable.GetString(-1303034686), SqlDbType.VarChar, 100)
        command.Parameters(StringTable.GetString(-1303034686)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034709), SqlDbType.SmallMoney)
        command.Parameters(StringTable.GetString(-1303034709)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303034733), SqlDbType.SmallMoney)
        command.Parameters(StringTable.GetString(-1303034733)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303028865), SqlDbType.VarChar, 1)
        command.Parameters(StringTable.GetString(-1303028865)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303028903), SqlDbType.VarChar, 1)
        command.Parameters(StringTable.GetString(-1303028903)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303028927), SqlDbType.VarChar, 1)
        command.Parameters(StringTable.GetString(-1303028927)).Direction = ParameterDirection.Output
        ' Count and Index are the last two Int outputs. Both must come back non-NULL for the read
        ' to reach its end and close the connection in the Try.
        command.Parameters.Add(StringTable.GetString(-1303028952), SqlDbType.Int)
        command.Parameters(StringTable.GetString(-1303028952)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303028974), SqlDbType.VarChar, 30)
        command.Parameters(StringTable.GetString(-1303028974)).Direction = ParameterDirection.Output
        command.Parameters.Add(StringTable.GetString(-1303028740), SqlDbType.Int)
        command.Parameters(StringTable.GetString(-1303028740)).Direction = ParameterDirection.Output
        Try
            ' Opening inside the Try keeps a connection failure in the Catch. An unreachable
            ' server is then logged through FlagPriceFailure, and the staged rows are still handed
            ' to DeletePriceEntry afterwards.
            connection.Open()
            ' The output parameters hold the procedure's values only after ExecuteNonQuery
            ' returns. Reading them any earlier would give values the procedure never set.
            command.ExecuteNonQuery()
            ' CDec and CInt throw on a DBNull output. The first one that does jumps to the Catch,
            ' which logs it and sets ErrorOccurred.
            record.Amount = CDec(command.Parameters(StringTable.GetString(-1303034608)).Value)
            record.Tax = CDec(command.Parameters(StringTable.GetString(-1303034621)).Value)
            record.Discount = CDec(command.Parameters(StringTable.GetString(-1303034381)).Value)
            record.Total = CDec(command.Parameters(StringTable.GetString(-1303034407)).Value)
            ' Text outputs use ToString, and DBNull.ToString gives String.Empty. A NULL text
            ' output therefore never throws. Only the CDec and CInt conversions can stop the read.
            record.Reference = command.Parameters(StringTable.GetString(-1303034424)).Value.ToString
            record.Quantity = CInt(command.Parameters(StringTable.GetString(-1303034433)).Value)
            record.LineNumber = CInt(command.Parameters(StringTable.GetString(-1303034462)).Value)
            record.UnitPrice = CDec(command.Parameters(StringTable.GetString(-1303034474)).Value)
            record.ExtendedPrice = CDec(command.Parameters(StringTable.GetString(-1303034758)).Value)
            record.Cost = CDec(command.Parameters(StringTable.GetString(-1303034781)).Value)
            record.Margin = CDec(command.Parameters(StringTable.GetString(-1303034799)).Value)
            ' Sku, Barcode and Category are text reads that cannot stop on NULL. Department, read
            ' between them, is an Int and can.
            record.Sku = command.Parameters(StringTable.GetString(-1303034818)).Value.ToString
            record.Barcode = command.Parameters(StringTable.GetString(-1303034848)).Value.ToString
            record.Department = CInt(command.Parameters(StringTable.GetString(-1303034871)).Value)
            record.Category = command.Parameters(StringTable.GetString(-1303034639)).Value.ToString
            ' Sequence is the last conversion before the separate Notes block. A DBNull here
            ' leaves Notes, Weight, Rate and every later field unset.
            record.Sequence = CInt(command.Parameters(StringTable.GetString(-1303034663)).Value)
            ' Notes has its own Try, so a failure on this one output leaves Notes as Nothing
            ' without abandoning the fields that follow.
            Try
                record.Notes = command.Parameters(StringTable.GetString(-1303034686)).Value.ToString
            Catch
                ' The bare Catch sets Nothing rather than String.Empty. Notes is therefore the one
                ' text field set explicitly to Nothing when its read fails.
                record.Notes = Nothing
            End Try
            ' Weight and Rate come after Notes, so they are read even when Notes fails. A DBNull
            ' in either one still ends the read through the outer Catch.
            record.Weight = CDec(command.Parameters(StringTable.GetString(-1303034709)).Value)
            record.Rate = CDec(command.Parameters(StringTable.GetString(-1303034733)).Value)
            ' Code, Label and Status each come from a one-character VarChar output and go through
            ' ToString, so NULL gives String.Empty.
            record.Code = command.Parameters(StringTable.GetString(-1303028865)).Value.ToString
            record.Label = command.Parameters(StringTable.GetString(-1303028903)).Value.ToString
            record.Status = command.Parameters(StringTable.GetString(-1303028927)).Value.ToString
            ' Count sits between text fields but is an integer read, so it throws on DBNull like
            ' Quantity and the other CInt conversions.
            record.Count = CInt(command.Parameters(StringTable.GetString(-1303028952)).Value)
            record.Comment = command.Parameters(StringTable.GetString(-1303028974)).Value.ToString
            ' In VB, = Nothing on a String is also true for an empty string, so this only ever
            ' stores String.Empty in place of an empty or missing value.
            If record.Comment = Nothing Then record.Comment = String.Empty
            ' Index is the last output read. Once it converts, every field of record listed here
            ' has been assigned from this call.
            record.Index = CInt(command.Parameters(StringTable.GetString(-1303028740)).Value)
            ' Close appears in both the Try and the Catch rather than in a Finally. Any new exit
            ' path added between Open and here must close the connection itself.
            connection.Close()
        Catch ex As Exception
            connection.Close()
            ' Logging happens after the connection is closed, so time spent writing the log entry
            ' does not hold the connection open.
            FlagPriceFailure(ex)
        End Try
        ' This runs whether or not the read above succeeded. The rows staged for this batch and
        ' session pair are removed either way, so a later call with new GUIDs never sees them.
        DeletePriceEntry(batchId, sessionId)
        ' The record is returned whether or not the read succeeded. The caller's only signal of
        ' failure is DataAccess2.ErrorOccurred.
        Return record
    End Function
    ''' <summary>
    ''' Reads the price rows for an item and store, then saves each one under the batch and session
    ''' pair.
    ''' </summary>
    Public Sub LoadPriceRows(ByVal batchId As Guid, ByVal sessionId As Guid, ByVal accountCode As String, ByVal branchCode As String, ByVal itemCode As String, ByVal priceText As String, ByVal unitCode As String, ByVal storeCode As String, ByVal priceDate As Date, ByVal operatorCode As String)
        ' This connection serves only the reader below. It is closed on both paths of the Try,
        ' which also ends the reader.
        Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        ' The item code and the store code are the only values that filter this query. The
        ' parameter names must match the names used in the StringTable query text.
        command.Parameters.Add(StringTable.GetString(-1303028773), SqlDbType.VarChar).Value = itemCode
        command.Parameters.Add(StringTable.GetString(-1303028791), SqlDbType.VarChar).Value = storeCode
        command.Connection = connection
        command.CommandText = StringTable.GetString(-1303028796)
        Try
            connection.Open()
            ' The reader keeps this connection busy while SavePriceRow opens its own connection
            ' for each row, so the loop never runs two commands on one connection.
            Dim reader As SqlClient.SqlDataReader = command.ExecuteReader
            ' With no matching rows, the loop body never runs and no rows are staged.
            ' LoadPriceRecord then runs its procedure against an empty batch and session pair.
            Do While reader.Read
                ' Column 0 is read without its own Try. A NULL there throws, the outer Catch ends
                ' the loop, and rows already passed to SavePriceRow stay saved.
                Dim rowCode As String = reader.GetString(0)
                ' VB keeps the value of a loop-local variable between iterations when its Dim has
                ' no initializer. Each variable here is assigned on both the Try path and the
                ' Catch path, so no value carries over from the previous row.
                Dim text1 As String
                Try
                    ' Every column from 1 onward is read inside its own Try. A NULL or a value of
                    ' another type turns into String.Empty, 0 or the StringTable default instead
                    ' of stopping the row. Ordinals 0 to 34 must match the column order of the
                    ' query text.
                    text1 = reader.GetString(1)
                Catch
                    text1 = String.Empty
                End Try
                Dim text2 As String
                Try
                    text2 = reader.GetString(2)
                Catch
                    text2 = String.Empty
                End Try
                Dim text3 As String
                Try
                    text3 = reader.GetString(3)
                Catch
                    text3 = String.Empty
                End Try
                Dim text4 As String
                Try
                    text4 = reader.GetString(4)
                Catch
                    text4 = String.Empty
                End Try
                Dim text5 As String
                Try
                    text5 = reader.GetString(5)
                Catch
                    text5 = String.Empty
                End Try
                Dim text6 As String
                Try
                    text6 = reader.GetString(6)
                Catch
                    text6 = String.Empty
                End Try
                Dim text7 As String
                Try
                    text7 = reader.GetString(7)
                Catch
                    text7 = String.Empty
                End Try
                Dim text8 As String
                Try
                    text8 = reader.GetString(8)
                Catch
                    text8 = String.Empty
                End Try
                Dim text9 As String
                Try
                    text9 = reader.GetString(9)
                Catch
                    text9 = String.Empty
                End Try
                Dim text10 As String
                Try
                    text10 = reader.GetString(10)
                Catch
                    text10 = String.Empty
                End Try
                ' GetDecimal does not convert. A column of type float or int, or a number held as
                ' text, throws InvalidCastException and is saved as 0 here, exactly like a NULL.
                ' Changing the type of one of these columns in the query text therefore turns it
                ' into 0 without any error being raised.
                Dim amount1 As Decimal
                Try
                    amount1 = reader.GetDecimal(11)
                Catch
                    amount1 = 0
                End Try
                Dim amount2 As Decimal
                Try
                    amount2 = reader.GetDecimal(12)
                Catch
                    amount2 = 0
                End Try
                Dim amount3 As Decimal
                Try
                    amount3 = reader.GetDecimal(13)
                Catch
                    amount3 = 0
                End Try
                Dim amount4 As Decimal
                Try
                    amount4 = reader.GetDecimal(14)
                Catch
                    amount4 = 0
                End Try
                Dim amount5 As Decimal
                Try
                    amount5 = reader.GetDecimal(15)
                Catch
                    amount5 = 0
                End Try
                ' Column 16 is text in the middle of the decimal columns. The ordinals here assume
                ' that exact layout, so inserting a column anywhere in the query shifts every read
                ' after it.
                Dim groupText As String
                Try
                    groupText = reader.GetString(16)
                Catch
                    groupText = String.Empty
                End Try
                Dim amount6 As Decimal
                Try
                    amount6 = reader.GetDecimal(17)
                Catch
                    amount6 = 0
                End Try
                Dim amount7 As Decimal
                Try
                    amount7 = reader.GetDecimal(18)
                Catch
                    amount7 = 0
                End Try
                Dim amount8 As Decimal
                Try
                    amount8 = reader.GetDecimal(19)
                Catch
                    amount8 = 0
                End Try
                Dim amount9 As Decimal
                Try
                    amount9 = reader.GetDecimal(20)
                Catch
                    amount9 = 0
                End Try
                ' The fallback for a NULL code is the same StringTable entry that ImportPrices
                ' passes to GetItemPrice and CalculatePrice in the three attribute slots. A
                ' missing code is therefore stored as that value rather than as String.Empty.
                Dim code1 As String
                Try
                    code1 = reader.GetString(21)
                Catch
                    code1 = StringTable.GetString(-1302914103)
                End Try
                Dim code2 As String
                Try
                    code2 = reader.GetString(22)
                Catch
                    code2 = StringTable.GetString(-1302914103)
                End Try
                Dim code3 As String
                Try
                    code3 = reader.GetString(23)
                Catch
                    code3 = StringTable.GetString(-1302914103)
                End Try
                Dim code4 As String
                Try
                    code4 = reader.GetString(24)
                Catch
                    code4 = StringTable.GetString(-1302914103)
                End Try
                Dim rate1 As Decimal
                Try
                    rate1 = reader.GetDecimal(25)
                Catch
                    rate1 = 0
                End Try
                Dim rate2 As Decimal
                Try
                    rate2 = reader.GetDecimal(26)
                Catch
                    rate2 = 0
                End Try
                Dim rate3 As Decimal
                Try
                    rate3 = reader.GetDecimal(27)
                Catch
                    rate3 = 0
                End Try
                Dim rate4 As Decimal
                Try
                    rate4 = reader.GetDecimal(28)
                Catch
                    rate4 = 0
                End Try
                Dim rate5 As Decimal
                Try
                    rate5 = reader.GetDecimal(29)
                Catch
                    rate5 = 0
                End Try
                Dim rate6 As Decimal
                Try
                    rate6 = reader.GetDecimal(30)
                Catch
                    rate6 = 0
                End Try
                ' noteText becomes String.Empty on failure. SavePriceRow sends empty or blank text
                ' as DBNull, so a NULL note column here is saved as NULL again.
                Dim noteText As String
                Try
                    noteText = reader.GetString(31)
                Catch
                    noteText = String.Empty
                End Try
                Dim extra1 As Decimal
                Try
                    extra1 = reader.GetDecimal(32)
                Catch
                    extra1 = 0
                End Try
                Dim extra2 As Decimal
                Try
                    extra2 = reader.GetDecimal(33)
                Catch
                    extra2 = 0
                End Try
                ' The fallback is the same StringTable entry that the base-item CalculatePrice
                ' calls pass as their last argument.
                Dim lineKey As String
                Try
                    lineKey = reader.GetString(34)
                Catch
                    lineKey = StringTable.GetString(-1302975834)
                End Try
                ' The arguments are positional and SavePriceRow takes 42 of them, many of the same
                ' type. Swapping two neighbouring Decimals or Strings compiles without error and
                ' saves them into the wrong parameters. SavePriceRow catches its own database
                ' errors, so a failed save skips only that row and the loop goes on.
                SavePriceRow(batchId, sessionId, accountCode, branchCode, priceText, priceDate, rowCode, text1, text2, text3, text4, text5, text6, text7, text8, text9, text10, amount1, amount2, amount3, amount4, amount5, groupText, amount6, amount7, amount8, amount9, code1, code2, code3, code4, rate1, rate2, rate3, rate4, rate5, rate6, noteText, extra1, extra2, lineKey, operatorCode)
            Loop
            reader = Nothing
            connection.Close()
        Catch ex As Exception
            ' The Catch is reached on an open failure, on a NULL in column 0, or on a
            ' Convert.ToDecimal failure thrown out of SavePriceRow. In each case the remaining
            ' rows are skipped, and the rows saved so far stay staged until the cleanup in
            ' LoadPriceRecord.
            connection.Close()
            FlagPriceFailure(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Like LoadPriceRows, but filtered by the three codes, with unitCode used as the row code.
    ''' </summary>
    Public Sub ProcessPriceRows(ByVal batchId As Guid, ByVal sessionId As Guid, ByVal accountCode As String, ByVal branchCode As String, ByVal itemCode As String, ByVal priceText As String, ByVal unitCode As String, ByVal storeCode As String, ByVal priceDate As Date, ByVal segmentCode As String, ByVal valueCode As String, ByVal tailCode As String, ByVal operatorCode As String)
        ' The structure matches LoadPriceRows, with its own connection. The two differ in the
        ' query text, the extra filters, the source of the store filter and what fills the row
        ' code.
        Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        ' On this path itemCode is the token that BuildPriceRecord extracted, not the full grid
        ' code.
        command.Parameters.Add(StringTable.GetString(-1303028773), SqlDbType.VarChar).Value = itemCode
        ' The store filter comes from DataAccess2.Config.StoreCode, not from the storeCode
        ' argument.
        command.Parameters.Add(StringTable.GetString(-1303028791), SqlDbType.VarChar).Value = DataAccess2.Config.StoreCode
        ' These three filter parameters use the same StringTable names that SavePriceRow gives to
        ' code1, code2 and code3.
        command.Parameters.Add(StringTable.GetString(-1303091821), SqlDbType.VarChar).Value = segmentCode
        command.Parameters.Add(StringTable.GetString(-1303091838), SqlDbType.VarChar).Value = valueCode
        command.Parameters.Add(StringTable.GetString(-1303092107), SqlDbType.VarChar).Value = tailCode
        command.Connection = connection
        ' The query text differs from LoadPriceRows, but its column layout must match. The reads
        ' below use ordinals 0 to 34 with the same types and in the same order.
        command.CommandText = StringTable.GetString(-1303029452)
        Try
            connection.Open()
            Dim reader As SqlClient.SqlDataReader = command.ExecuteReader
            ' If no rows match, nothing is staged, and LoadPriceRecord then runs against an empty
            ' pair, as on the plain path.
            Do While reader.Read
                ' The value of column 0 is read and then thrown away, but a NULL here still throws
                ' and ends the loop through the outer Catch.
                reader.GetString(0)
                Dim text1 As String
                Try
                    text1 = reader.GetString(1)
                Catch
                    text1 = String.Empty
                End Try
                Dim text2 As String
                Try
                    text2 = reader.GetString(2)
                Catch
                    text2 = String.Empty
                End Try
                Dim text3 As String
                Try
                    text3 = reader.GetString(3)
                Catch
                    text3 = String.Empty
                End Try
                Dim text4 As String
                Try
                    text4 = reader.GetString(4)
                Catch
                    text4 = String.Empty
                End Try
                Dim text5 As String
                Try
                    text5 = reader.GetString(5)
                Catch
                    text5 = String.Empty
                End Try
                Dim text6 As String
                Try
                    text6 = reader.GetString(6)
                Catch
                    text6 = String.Empty
                End Try
                Dim text7 As String
                Try
                    text7 = reader.GetString(7)
                Catch
                    text7 = String.Empty
                End Try
                Dim text8 As String
                Try
                    text8 = reader.GetString(8)
                Catch
                    text8 = String.Empty
                End Try
                Dim text9 As String
                Try
                    text9 = reader.GetString(9)
                Catch
                    text9 = String.Empty
                End Try
                Dim text10 As String
                Try
                    text10 = reader.GetString(10)
                Catch
                    text10 = String.Empty
                End Try
                ' These seven strings are declared together with no initial values. Each one is
                ' assigned on both the Try and the Catch path below before SavePriceRow reads it.
                Dim groupText, code1, code2, code3, code4, noteText, lineKey As String
                Dim amount1 As Decimal
                Try
                    amount1 = reader.GetDecimal(11)
                Catch
                    amount1 = 0
                End Try
                Dim amount2 As Decimal
                Try
                    amount2 = reader.GetDecimal(12)
                Catch
                    amount2 = 0
                End Try
                Dim amount3 As Decimal
                Try
                    amount3 = reader.GetDecimal(13)
                Catch
                    amount3 = 0
                End Try
                Dim amount4 As Decimal
                Try
                    amount4 = reader.GetDecimal(14)
                Catch
                    amount4 = 0
                End Try
                Dim amount5 As Decimal
                Try
                    amount5 = reader.GetDecimal(15)
                Catch
                    amount5 = 0
                End Try
                Try
                    groupText = reader.GetString(16)
                Catch
                    groupText = String.Empty
                End Try
                Dim amount6 As Decimal
                Try
                    amount6 = reader.GetDecimal(17)
                Catch
                    amount6 = 0
                End Try
                Dim amount7 As Decimal
                Try
                    amount7 = reader.GetDecimal(18)
                Catch
                    amount7 = 0
                End Try
                Dim amount8 As Decimal
                Try
                    amount8 = reader.GetDecimal(19)
                Catch
                    amount8 = 0
                End Try
                Dim amount9 As Decimal
                Try
                    amount9 = reader.GetDecimal(20)
                Catch
                    amount9 = 0
                End Try
                Try
                    code1 = reader.GetString(21)
                Catch
                    code1 = StringTable.GetString(-1302914103)
                End Try
                Try
                    code2 = reader.GetString(22)
                Catch
                    code2 = StringTable.GetString(-1302914103)
                End Try
                Try
                    code3 = reader.GetString(23)
                Catch
                    code3 = StringTable.GetString(-1302914103)
                End Try
                Try
                    code4 = reader.GetString(24)
                Catch
                    code4 = StringTable.GetString(-1302914103)
                End Try
                Dim rate1 As Decimal
                Try
                    rate1 = reader.GetDecimal(25)
                Catch
                    rate1 = 0
                End Try
                Dim rate2 As Decimal
                Try
                    rate2 = reader.GetDecimal(26)
                Catch
                    rate2 = 0
                End Try
                Dim rate3 As Decimal
                Try
                    rate3 = reader.GetDecimal(27)
                Catch
                    rate3 = 0
                End Try
                Dim rate4 As Decimal
                Try
                    rate4 = reader.GetDecimal(28)
                Catch
                    rate4 = 0
                End Try
                Dim rate5 As Decimal
                Try
                    rate5 = reader.GetDecimal(29)
                Catch
                    rate5 = 0
                End Try
                Dim rate6 As Decimal
                Try
                    rate6 = reader.GetDecimal(30)
                Catch
                    rate6 = 0
                End Try
                Try
                    noteText = reader.GetString(31)
                Catch
                    noteText = String.Empty
                End Try
                Dim extra1 As Decimal
                Try
                    extra1 = reader.GetDecimal(32)
                Catch
                    extra1 = 0
                End Try
                Dim extra2 As Decimal
                Try
                    extra2 = reader.GetDecimal(33)
                Catch
                    extra2 = 0
                End Try
                Try
                    lineKey = reader.GetString(34)
                Catch
                    lineKey = StringTable.GetString(-1302975834)
                End Try
                ' unitCode fills the row-code slot that column 0 fills in LoadPriceRows. Every row
                ' saved from this query therefore carries the same row code.
                SavePriceRow(batchId, sessionId, accountCode, branchCode, priceText, priceDate, unitCode, text1, text2, text3, text4, text5, text6, text7, text8, text9, text10, amount1, amount2, amount3, amount4, amount5, groupText, amount6, amount7, amount8, amount9, code1, code2, code3, code4, rate1, rate2, rate3, rate4, rate5, rate6, noteText, extra1, extra2, lineKey, operatorCode)
            Loop
            reader = Nothing
            connection.Close()
        Catch ex As Exception
            ' Failures are handled as in LoadPriceRows. The loop ends, and rows already saved
            ' remain staged until LoadPriceRecord removes them.
            connection.Close()
            FlagPriceFailure(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Saves one staged price row. A failed save is logged and sets ErrorOccurred, as a failed read
    ''' of the staged rows does.
    ''' </summary>
    Public Sub SavePriceRow(ByVal batchId As Guid, ByVal sessionId As Guid, ByVal accountCode As String, ByVal branchCode As String, ByVal priceText As String, ByVal priceDate As Date, ByVal rowCode As String, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal text4 As String, ByVal text5 As String, ByVal text6 As String, ByVal text7 As String, ByVal text8 As String, ByVal text9 As String, ByVal text10 As String, ByVal amount1 As Decimal, ByVal amount2 As Decimal, ByVal amount3 As Decimal, ByVal amount4 As Decimal, ByVal amount5 As Decimal, ByVal groupText As String, ByVal amount6 As Decimal, ByVal amount7 As Decimal, ByVal amount8 As Decimal, ByVal amount9 As Decimal, ByVal code1 As String, ByVal code2 As String, ByVal code3 As String, ByVal code4 As String, ByVal rate1 As Decimal, ByVal rate2 As Decimal, ByVal rate3 As Decimal, ByVal rate4 As Decimal, ByVal rate5 As Decimal, ByVal rate6 As Decimal, ByVal noteText As String, ByVal extra1 As Decimal, ByVal extra2 As Decimal, ByVal lineKey As String, ByVal operatorCode As String)
        ' The connection is opened only after every parameter is built. A date query or a
        ' conversion that fails while the parameters are built therefore never leaves this
        ' connection open.
        Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        ' The batch and session parameter names are the same StringTable entries that
        ' DeletePriceEntry uses. That is how the cleanup finds exactly the rows saved here.
        command.Parameters.Add(StringTable.GetString(-1303029627), SqlDbType.UniqueIdentifier).Value = batchId
        command.Parameters.Add(StringTable.GetString(-1303027854), SqlDbType.UniqueIdentifier).Value = sessionId
        ' lineKey feeds two parameters, so a change to it moves both.
        command.Parameters.Add(StringTable.GetString(-1303114029), SqlDbType.VarChar).Value = lineKey
        command.Parameters.Add(StringTable.GetString(-1303098703), SqlDbType.VarChar).Value = lineKey
        ' accountCode and branchCode arrive side by side, but they go to parameters far apart.
        ' branchCode is added further down, among the codes.
        command.Parameters.Add(StringTable.GetString(-1302958472), SqlDbType.VarChar).Value = accountCode
        ' This parameter always gets String.Empty, whatever the caller passes.
        command.Parameters.Add(StringTable.GetString(-1302960676), SqlDbType.VarChar).Value = String.Empty
        ' Each of these three parameters costs its own connection and scalar query through
        ' QueryDateValue or QueryAlternateDateValue, so one saved row makes four round trips in
        ' all.
        command.Parameters.Add(StringTable.GetString(-1303027865), SqlDbType.DateTime).Value = QueryDateValue(priceDate)
        command.Parameters.Add(StringTable.GetString(-1303027883), SqlDbType.DateTime).Value = QueryDateValue(priceDate)
        command.Parameters.Add(StringTable.GetString(-1303027902), SqlDbType.DateTime).Value = QueryAlternateDateValue(priceDate)
        ' DayOfWeek counts Sunday as 0, so the value sent runs 1 to 7. For example, Sunday gives
        ' "1", Wednesday gives "4" and Saturday gives "7".
        command.Parameters.Add(StringTable.GetString(-1303027917), SqlDbType.VarChar).Value = (CInt(priceDate.DayOfWeek) + 1).ToString
        ' priceText comes from Decimal.ToString in the callers and is parsed back here with
        ' Convert.ToDecimal. Both use the current culture, so they must agree; a different decimal
        ' separator on one side changes the value or throws. This conversion sits outside the Try,
        ' so a FormatException escapes to the caller's loop and ends it.
        command.Parameters.Add(StringTable.GetString(-1303112634), SqlDbType.Decimal).Value = Convert.ToDecimal(priceText)
        ' operatorCode passes unchanged from the builder call to every row staged for it.
        command.Parameters.Add(StringTable.GetString(-1303027944), SqlDbType.VarChar).Value = operatorCode
        ' rowCode is column 0 of the query on the plain path and the caller's unitCode on the
        ' coded path.
        command.Parameters.Add(StringTable.GetString(-1303027960), SqlDbType.VarChar).Value = rowCode
        ' The ten text values go to ten consecutive parameters in ordinal order. An empty value
        ' from the reader is sent as String.Empty, not as DBNull.
        command.Parameters.Add(StringTable.GetString(-1302979813), SqlDbType.VarChar).Value = text1
        command.Parameters.Add(StringTable.GetString(-1302979825), SqlDbType.VarChar).Value = text2
        command.Parameters.Add(StringTable.GetString(-1302979597), SqlDbType.VarChar).Value = text3
        command.Parameters.Add(StringTable.GetString(-1302979609), SqlDbType.VarChar).Value = text4
        command.Parameters.Add(StringTable.GetString(-1302979637), SqlDbType.VarChar).Value = text5
        command.Parameters.Add(StringTable.GetString(-1302979649), SqlDbType.VarChar).Value = text6
        command.Parameters.Add(StringTable.GetString(-1302979679), SqlDbType.VarChar).Value = text7
        command.Parameters.Add(StringTable.GetString(-1302979693), SqlDbType.VarChar).Value = text8
        command.Parameters.Add(StringTable.GetString(-1302979707), SqlDbType.VarChar).Value = text9
        command.Parameters.Add(StringTable.GetString(-1302979977), SqlDbType.VarChar).Value = text10
        ' These five date parameters always go as DBNull, and the five decimals at the end always
        ' go as 0. Only the values passed in vary per row.
        command.Parameters.Add(StringTable.GetString(-1302980007), SqlDbType.DateTime).Value = DBNull.Value
        command.Parameters.Add(StringTable.GetString(-1302980021), SqlDbType.DateTime).Value = DBNull.Value
        command.Parameters.Add(StringTable.GetString(-1302980035), SqlDbType.DateTime).Value = DBNull.Value
        command.Parameters.Add(StringTable.GetString(-1302933638), SqlDbType.DateTime).Value = DBNull.Value
        command.Parameters.Add(StringTable.GetString(-1302980049), SqlDbType.DateTime).Value = DBNull.Value
        ' A NULL or non-decimal amount arrives here as 0, so the statement cannot tell a missing
        ' amount from a real zero.
        command.Parameters.Add(StringTable.GetString(-1302980079), SqlDbType.Decimal).Value = amount1
        command.Parameters.Add(StringTable.GetString(-1302980096), SqlDbType.Decimal).Value = amount2
        command.Parameters.Add(StringTable.GetString(-1302979853), SqlDbType.Decimal).Value = amount3
        command.Parameters.Add(StringTable.GetString(-1302979870), SqlDbType.Decimal).Value = amount4
        command.Parameters.Add(StringTable.GetString(-1302979883), SqlDbType.Decimal).Value = amount5
        ' groupText goes as String.Empty when its column was NULL. Unlike noteText, it is never
        ' turned into DBNull.
        command.Parameters.Add(StringTable.GetString(-1303112200), SqlDbType.VarChar).Value = groupText
        ' amount6 feeds two parameters, and amount7 to amount9 follow it in order.
        command.Parameters.Add(StringTable.GetString(-1303027720), SqlDbType.Decimal).Value = amount6
        command.Parameters.Add(StringTable.GetString(-1303061538), SqlDbType.Decimal).Value = amount6
        command.Parameters.Add(StringTable.GetString(-1303061566), SqlDbType.Decimal).Value = amount7
        command.Parameters.Add(StringTable.GetString(-1303061582), SqlDbType.Decimal).Value = amount8
        command.Parameters.Add(StringTable.GetString(-1303111942), SqlDbType.Decimal).Value = amount9
        ' code1 to code3 use the same parameter names as the three filters in ProcessPriceRows.
        ' code4 has a name of its own.
        command.Parameters.Add(StringTable.GetString(-1303091821), SqlDbType.VarChar).Value = code1
        command.Parameters.Add(StringTable.GetString(-1303091838), SqlDbType.VarChar).Value = code2
        command.Parameters.Add(StringTable.GetString(-1303092107), SqlDbType.VarChar).Value = code3
        command.Parameters.Add(StringTable.GetString(-1302890860), SqlDbType.VarChar).Value = code4
        ' branchCode is the only caller value among these codes. The segment, value and tail
        ' inputs of the coded path do not reach this command directly.
        command.Parameters.Add(StringTable.GetString(-1302985439), SqlDbType.VarChar).Value = branchCode
        ' rate1 to rate6 are sent in order under six names, and rate1 is sent again further down.
        command.Parameters.Add(StringTable.GetString(-1303112403), SqlDbType.Decimal).Value = rate1
        command.Parameters.Add(StringTable.GetString(-1303027736), SqlDbType.Decimal).Value = rate2
        command.Parameters.Add(StringTable.GetString(-1303027737), SqlDbType.Decimal).Value = rate3
        command.Parameters.Add(StringTable.GetString(-1303027758), SqlDbType.Decimal).Value = rate4
        command.Parameters.Add(StringTable.GetString(-1303027775), SqlDbType.Decimal).Value = rate5
        command.Parameters.Add(StringTable.GetString(-1303027780), SqlDbType.Decimal).Value = rate6
        ' rate1 is sent a second time here, so the procedure gets it under two names.
        command.Parameters.Add(StringTable.GetString(-1303112114), SqlDbType.Decimal).Value = rate1
        ' This parameter gets the same StringTable value for every row, whatever the arguments
        ' are.
        command.Parameters.Add(StringTable.GetString(-1303027797), SqlDbType.VarChar).Value = StringTable.GetString(-1303107280)
        ' Len(Trim(...)) is 0 for Nothing as well as for blank text, so both send DBNull rather
        ' than an empty string.
        If Len(Trim(noteText)) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303057525), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303057525), SqlDbType.VarChar).Value = noteText
        End If
        ' extra1 and extra2 carry columns 32 and 33. They are the last values that vary per row.
        command.Parameters.Add(StringTable.GetString(-1303027814), SqlDbType.Decimal).Value = extra1
        command.Parameters.Add(StringTable.GetString(-1303027828), SqlDbType.Decimal).Value = extra2
        command.Parameters.Add(StringTable.GetString(-1303028100), SqlDbType.Decimal).Value = 0
        command.Parameters.Add(StringTable.GetString(-1303028134), SqlDbType.Decimal).Value = 0
        command.Parameters.Add(StringTable.GetString(-1303028155), SqlDbType.Decimal).Value = 0
        command.Parameters.Add(StringTable.GetString(-1303028195), SqlDbType.Decimal).Value = 0
        command.Parameters.Add(StringTable.GetString(-1303027970), SqlDbType.Decimal).Value = 0
        command.Connection = connection
        ' The parameters are bound by name, so the order in which they were added does not matter
        ' to the statement text. Every name the text refers to must still have been added.
        command.CommandText = StringTable.GetString(-1303028016)
        Try
            connection.Open()
            ' The count of affected rows is not checked. A statement that touches no row returns
            ' normally and sets no error.
            command.ExecuteNonQuery()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            ' FlagPriceFailure logs only the exception message. No batch, session or row details
            ' go with it.
            FlagPriceFailure(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Removes every row staged under the batch and session pair. Failures are ignored.
    ''' </summary>
    Public Sub DeletePriceEntry(ByVal batchId As Guid, ByVal sessionId As Guid)
        ' This method uses its own connection, so it still runs after a connection failure in
        ' LoadPriceRecord.
        Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        command.Parameters.Add(StringTable.GetString(-1303029627), SqlDbType.UniqueIdentifier).Value = batchId
        command.Parameters.Add(StringTable.GetString(-1303027854), SqlDbType.UniqueIdentifier).Value = sessionId
        command.Connection = connection
        ' The delete is keyed on both GUIDs. It is the only place in this module that removes
        ' staged rows.
        command.CommandText = StringTable.GetString(-1303030851)
        Try
            connection.Open()
            command.ExecuteNonQuery()
            connection.Close()
        Catch
            ' Unlike the other database steps, this Catch does not call FlagPriceFailure. A failed
            ' cleanup leaves ErrorOccurred unchanged, and the rows under this pair stay stored.
            connection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Asks the server to convert a date through a scalar query. The year-1 default is returned
    ''' when the query fails.
    ''' </summary>
    Public Function QueryDateValue(ByVal value As Date) As Date
        ' Each call opens a connection. SavePriceRow calls this method twice and
        ' QueryAlternateDateValue once for every row it saves.
        Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        command.Connection = connection
        ' The date is concatenated into the command text in the current culture's format, so the
        ' server has to parse that format. Any failure leaves result at Date's default of year 1.
        command.CommandText = StringTable.GetString(-1303031208) + value.ToString + StringTable.GetString(-1302926585)
        ' result stays at Date's default unless ExecuteScalar returns a value that CDate accepts.
        ' A NULL or empty result also ends with that default.
        Dim result As Date
        Try
            connection.Open()
            ' If this fails, the Date default returned is below the lowest value
            ' SqlDbType.DateTime accepts. The save in SavePriceRow that uses it would then fail
            ' inside its own Catch.
            result = CDate(command.ExecuteScalar)
            connection.Close()
        Catch
            connection.Close()
        End Try
        ' The caller gets no sign of failure except the default value itself.
        Return result
    End Function
    ''' <summary>
    ''' Same as QueryDateValue, using a different query text.
    ''' </summary>
    Public Function QueryAlternateDateValue(ByVal value As Date) As Date
        Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        command.Connection = connection
        ' Only the prefix differs from QueryDateValue. The suffix is the same StringTable entry,
        ' so both query texts end the same way.
        command.CommandText = StringTable.GetString(-1303031235) + value.ToString + StringTable.GetString(-1302926585)
        Dim result As Date
        Try
            connection.Open()
            ' The conversion and the year-1 fallback are the same as in QueryDateValue.
            result = CDate(command.ExecuteScalar)
            connection.Close()
        Catch
            connection.Close()
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Chooses how to build a price record from the kind of item code. A code that fails every
    ''' check still returns a SalesLine with its Description set.
    ''' </summary>
    Public Function BuildPriceRecord(ByVal accountCode As String, ByVal storeCode As String, ByVal branchCode As String, ByVal itemCode As String, ByVal priceText As String, ByVal unitCode As String, ByVal priceDate As Date, ByVal operatorCode As String) As SalesLine
        ' token and the extracted codes are filled only on the branch that needs them. record
        ' starts as an empty SalesLine, so every branch returns one.
        Dim record As SalesLine
        Dim token As String
        Dim segmentCode As String
        Dim valueCode As String
        ' The kind is computed once and compared against NORMAL and GRIDDED. Any other kind falls
        ' through to the last branch.
        Dim kind As SqlDataAccess.InputKind = SqlDataAccess.ClassifyInput(itemCode)
        record = New SalesLine
        Dim tailCode As String
        ' Both lookups run for every input kind, before the kind is checked.
        Dim isKnown As Boolean = DataAccess2.ExecuteWithDeadlockRetry(itemCode)
        Dim isAudited As Boolean = DataAccess2.ExecuteWithRetryAudit(itemCode)
        ' A NORMAL code is priced only when it is known and not audited. An audited code falls
        ' through to the ElseIf or to the last branch.
        If kind = SqlDataAccess.InputKind.NORMAL And Not isAudited And isKnown Then
            ' CDec(priceText) sits outside any Try, so non-numeric text throws out of
            ' BuildPriceRecord.
            record = CreatePriceRecord(accountCode, branchCode, itemCode, CDec(priceText), unitCode, storeCode, priceDate, operatorCode)
            ' CreatePriceRecord already sets Description to this same itemCode, so the value does
            ' not change here.
            record.Description = itemCode
        ElseIf kind = SqlDataAccess.InputKind.GRIDDED And DataAccess2.ExecuteWithRetryAudit(SqlDataAccess.ExtractToken(itemCode)) And DataAccess2.ExecuteWithDeadlockRetry(SqlDataAccess.ExtractToken(itemCode)) Then
            ' The order matters here. The segment is taken from the token, the value from the
            ' token and segment, and the tail from all three.
            token = SqlDataAccess.ExtractToken(itemCode)
            ' ExtractSegment receives the caller's storeCode. ProcessPriceRows later filters by
            ' DataAccess2.Config.StoreCode instead.
            segmentCode = SqlDataAccess.ExtractSegment(token, itemCode, storeCode)
            valueCode = SqlDataAccess.ExtractValue(token, itemCode, segmentCode)
            tailCode = SqlDataAccess.ExtractTail(token, itemCode, segmentCode, valueCode)
            ' Pricing with codes runs only when TryInsertRecord succeeds. Otherwise the caller
            ' gets an empty SalesLine carrying only the description.
            If DataAccess2.TryInsertRecord(storeCode, token, segmentCode, valueCode, tailCode) Then
                ' The token, not the full item code, is priced here. Description is then set back
                ' to the full code the caller passed.
                record = CreatePriceRecordWithCodes(accountCode, branchCode, token, CDec(priceText), unitCode, storeCode, priceDate, segmentCode, valueCode, tailCode, operatorCode)
                ' This restores the full code the caller passed, in place of the token that
                ' CreatePriceRecordWithCodes set.
                record.Description = itemCode
            Else
                ' When TryInsertRecord returns False, no rows are staged and no procedure runs.
                ' Nothing in this module sets ErrorOccurred on this branch.
                record.Description = itemCode
            End If
        Else
            ' Any other input kind returns an empty SalesLine with only Description filled.
            record.Description = itemCode
        End If
        ' Assigning to the function name is VB's way of setting the return value. Here it acts the
        ' same as Return record.
        BuildPriceRecord = record
    End Function
    ''' <summary>
    ''' Stores an offer record for the item and, when variant pricing is on, for each captioned
    ''' variant whose rate is below its price.
    ''' </summary>
    Public Sub ImportPrices(ByVal itemCode As String)
        ' price is reused for the base item and then for each variant slot, so after the variant
        ' block it holds the last slot's price. The next row reassigns it before using it.
        Dim price As Decimal
        Dim targetColumn As String
        Dim sourceColumn As String
        Dim currentItem As String
        Dim rate As Decimal
        ' When variant pricing is on, the sheet is replaced by DataAccess2.LoadSalesRecords for
        ' each row.
        Dim sheet As AmountSheet
        Dim entry As Logger.LogEntry
        ' changed records whether any base or variant record was inserted for the current row.
        Dim changed As Boolean = False
        Dim connection As SqlClient.SqlConnection
        Dim command As SqlClient.SqlCommand
        Dim reader As SqlClient.SqlDataReader
        Dim query As String
        Dim logWriter As New Logger
        entry = New Logger.LogEntry
        ' One entry object is reused for every log call. Each use overwrites EntryDate, Level and
        ' Message, while Source keeps the value set next.
        entry.EntryDate = Now
        ' Source is set once, so every entry this call logs carries the same source.
        entry.Source = StringTable.GetString(-1303031266)
        query = Nothing
        connection = New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        command = New SqlClient.SqlCommand
        ' Only the database name is spliced into the text. The item code goes in as a parameter.
        query = StringTable.GetString(-1303031047) + DataAccess2.Config.DatabaseName + StringTable.GetString(-1303031124)
        command.CommandText = query
        command.Connection = connection
        ' The item code is bound as a parameter. The second parameter gets a fixed StringTable
        ' value, the same entry passed as the last argument of the first-slot CalculatePrice call.
        command.Parameters.AddWithValue(StringTable.GetString(-1303101393), itemCode)
        command.Parameters.AddWithValue(StringTable.GetString(-1303101237), StringTable.GetString(-1302965345))
        currentItem = Nothing
        rate = 0
        Dim startDate As Date = Date.Now().AddDays(-1)
        Dim endDate As Date = Date.Now().AddDays(-1)
        Dim promoData As New PlanPromoDataSet
        Dim priceCode As String
        Dim firstKey As String = Nothing
        Dim secondKey As String = Nothing
        Dim thirdKey As String = Nothing
        Dim fourthKey As String = Nothing
        Dim fifthKey As String = Nothing
        targetColumn = Nothing
        sourceColumn = Nothing
        Dim rows As SqlClient.SqlDataReader
        Try
            connection.Open()
            ' The reader keeps this connection busy for the whole loop. No call inside the loop is
            ' given this connection.
            reader = command.ExecuteReader
            ' An empty result is logged with the full query text, and the loop below then runs
            ' zero times.
            If reader.HasRows = False Then
                ' EntryDate is refreshed before logging because the entry object was created at
                ' the start of the call.
                entry.EntryDate = Now
                entry.Level = LogLevel.INFORMATIONAL
                ' The message joins a StringTable text with the full query text, which includes
                ' the configured database name.
                entry.Message = StringTable.GetString(-1303031450) + query
                logWriter.Log(entry)
            End If
            ' rows and reader refer to the same reader object. rows.Read therefore advances the
            ' row that reader.Item reads.
            rows = reader
            Do While rows.Read
                changed = False
                Try
                    ' ToString turns a NULL item code into String.Empty, and the Catch covers a
                    ' missing column. In both cases the row goes on with an empty item code, and
                    ' GetItemPrice, CalculatePrice and InsertRecord all receive it.
                    currentItem = reader.Item(StringTable.GetString(-1302970236)).ToString
                Catch
                    currentItem = String.Empty
                End Try
                Try
                    ' The fallback code is used only when the column is missing. A NULL column
                    ' gives String.Empty instead.
                    priceCode = reader.Item(StringTable.GetString(-1303068034)).ToString
                Catch
                    priceCode = StringTable.GetString(-1303031476)
                End Try
                ' A failing price lookup yields 0. With a rate of 0 that leaves rate equal to
                ' price, so nothing is stored for the row.
                Try
                    ' The three attribute slots get the StringTable entry used throughout for an
                    ' absent attribute, so the base item is priced without variants.
                    price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), DataAccess2.Config.SourcePriceLevel)
                Catch
                    price = 0
                End Try
                ' Math.Round on a Decimal rounds a midpoint to even. For example, 12.345 becomes
                ' 12.34, 12.355 becomes 12.36 and 12.3451 becomes 12.35. The variant prices below
                ' are not rounded.
                price = Math.Round(price, 2)
                ' The state created by New is replaced at once by the object CalculatePrice
                ' returns. Only that returned state is read.
                Dim rateState As New LoyaltyRateState
                ' The base item passes priceCode as the third argument and the configured
                ' TargetPriceLevel as the fourth. The variant slots pass the caption and a mapped
                ' column in those positions instead.
                rateState = PriceCalculator.CalculatePrice(currentItem, price, priceCode, DataAccess2.Config.TargetPriceLevel, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302975834))
                rate = rateState.GetRate()
                ' The effective and expiry dates are fetched but not kept. Only the result of
                ' GetRate decides whether a record is stored.
                rateState.GetEffectiveDate()
                rateState.GetExpiryDate()
                ' A rate of 0 means no rate was found. It is set equal to the price so the strict
                ' test below cannot store it.
                If rate = 0 Then
                    rate = price
                End If
                ' Only a strictly lower rate is stored. For example, price 10.00 and rate 8.50
                ' inserts a record, while rate 10.00 or rate 0 inserts nothing. ImportPrices only
                ' inserts and never removes a record.
                If rate < price Then
                    changed = True
                    ' The base record's key is the bare item code, while variant keys add a
                    ' separator and the caption. SyncPriceRows removes this base record with
                    ' RemoveRecord by item code.
                    DatabaseHelper.InsertRecord(currentItem, currentItem, price, rate)
                End If
                ' When variant pricing is off, only the base record can be stored for a row.
                If DataAccess2.Config.UseVariantPricing Then
                    sheet = New AmountSheet
                    ' The sheet supplies the five captions and the fallback amount for each slot
                    ' of this item.
                    sheet = DataAccess2.LoadSalesRecords(currentItem)
                    ' Comparing a String with <> Nothing is false for an empty string too, so an
                    ' empty caption skips its slot the same way a missing one does.
                    If sheet.FirstCaption <> Nothing Or sheet.SecondCaption <> Nothing Or sheet.ThirdCaption <> Nothing Or sheet.FourthCaption <> Nothing Or sheet.FifthCaption <> Nothing Then
                        If sheet.FirstCaption <> Nothing Then
                            ' A variant record key is the item code, a separator and the caption.
                            ' SyncPriceRows builds the same keys, so both must stay in step to
                            ' update or delete the records stored here.
                            firstKey = currentItem + StringTable.GetString(-1302866152) + sheet.FirstCaption
                            ' If SourcePriceLevel matches no Case, sourceColumn keeps its previous
                            ' value. That is the column from the previous slot or row, or Nothing
                            ' on the first use. The same holds for targetColumn below.
                            Select Case DataAccess2.Config.SourcePriceLevel
                                Case StringTable.GetString(-1302906208)
                                    sourceColumn = StringTable.GetString(-1303031495)
                                Case StringTable.GetString(-1302906169)
                                    sourceColumn = StringTable.GetString(-1303031507)
                                Case StringTable.GetString(-1302871539)
                                    sourceColumn = StringTable.GetString(-1303031521)
                                Case StringTable.GetString(-1302871303)
                                    sourceColumn = StringTable.GetString(-1303031551)
                                Case StringTable.GetString(-1302871307)
                                    sourceColumn = StringTable.GetString(-1303031309)
                                Case StringTable.GetString(-1302871327)
                                    sourceColumn = StringTable.GetString(-1303031323)
                                Case StringTable.GetString(-1302871331)
                                    sourceColumn = StringTable.GetString(-1303031337)
                            End Select
                            ' Unlike the base lookup, this GetItemPrice call has no Try of its
                            ' own. An exception here goes to the outer Catch and stops all
                            ' remaining rows, not just this slot.
                            price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), sourceColumn)
                            ' A price of 0 from the source column falls back to the amount held on
                            ' the sheet for this slot.
                            If price = 0 Then
                                ' For example, if the source column gives 0 and FirstAmountE is
                                ' 15.00, price becomes 15.00. If both are 0, a rate of 0 is set
                                ' equal to 0 and the strict test stores nothing.
                                price = sheet.FirstAmountE
                            End If
                            ' Within one slot, the source and target selects list the same seven
                            ' cases and map them to the same column entries. Equal
                            ' SourcePriceLevel and TargetPriceLevel settings therefore resolve to
                            ' the same column.
                            Select Case DataAccess2.Config.TargetPriceLevel
                                Case StringTable.GetString(-1302906208)
                                    targetColumn = StringTable.GetString(-1303031495)
                                Case StringTable.GetString(-1302906169)
                                    targetColumn = StringTable.GetString(-1303031507)
                                Case StringTable.GetString(-1302871539)
                                    targetColumn = StringTable.GetString(-1303031521)
                                Case StringTable.GetString(-1302871303)
                                    targetColumn = StringTable.GetString(-1303031551)
                                Case StringTable.GetString(-1302871307)
                                    targetColumn = StringTable.GetString(-1303031309)
                                Case StringTable.GetString(-1302871327)
                                    targetColumn = StringTable.GetString(-1303031323)
                                Case StringTable.GetString(-1302871331)
                                    targetColumn = StringTable.GetString(-1303031337)
                            End Select
                            ' The last argument differs for each of the five slots, and the base
                            ' item uses yet another value. Keep each slot paired with its own
                            ' value when the slots are changed.
                            Dim firstRate As LoyaltyRateState = PriceCalculator.CalculatePrice(currentItem, price, sheet.FirstCaption, targetColumn, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302965345))
                            ' rate is overwritten for each slot, so the decision for a slot
                            ' depends only on that slot's own price and rate.
                            rate = firstRate.GetRate()
                            firstRate.GetEffectiveDate()
                            firstRate.GetExpiryDate()
                            If rate = 0 Then
                                rate = price
                            End If
                            If rate < price Then
                                changed = True
                                ' Each variant insert passes its caption key together with the
                                ' plain item code, so the stored record carries both.
                                DatabaseHelper.InsertRecord(firstKey, currentItem, price, rate)
                            End If
                        End If
                        If sheet.SecondCaption <> Nothing Then
                            ' The second slot repeats the first with its own column entries, its
                            ' own fallback amount and its own last CalculatePrice argument. A
                            ' change to the slot logic must be made in all five slots here and in
                            ' SyncPriceRows.
                            secondKey = currentItem + StringTable.GetString(-1302866152) + sheet.SecondCaption
                            Select Case DataAccess2.Config.SourcePriceLevel
                                Case StringTable.GetString(-1302906208)
                                    sourceColumn = StringTable.GetString(-1303031367)
                                Case StringTable.GetString(-1302906169)
                                    sourceColumn = StringTable.GetString(-1303031379)
                                Case StringTable.GetString(-1302871539)
                                    sourceColumn = StringTable.GetString(-1303031393)
                                Case StringTable.GetString(-1302871303)
                                    sourceColumn = StringTable.GetString(-1303031423)
                                Case StringTable.GetString(-1302871307)
                                    sourceColumn = StringTable.GetString(-1303031693)
                                Case StringTable.GetString(-1302871327)
                                    sourceColumn = StringTable.GetString(-1303031707)
                                Case StringTable.GetString(-1302871331)
                                    sourceColumn = StringTable.GetString(-1303031721)
                            End Select
                            ' This lookup also sits outside any inner Try, as in the first slot,
                            ' so its failure ends the whole loop.
                            price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), sourceColumn)
                            If price = 0 Then
                                price = sheet.SecondAmountE
                            End If
                            Select Case DataAccess2.Config.TargetPriceLevel
                                Case StringTable.GetString(-1302906208)
                                    targetColumn = StringTable.GetString(-1303031367)
                                Case StringTable.GetString(-1302906169)
                                    targetColumn = StringTable.GetString(-1303031379)
                                Case StringTable.GetString(-1302871539)
                                    targetColumn = StringTable.GetString(-1303031393)
                                Case StringTable.GetString(-1302871303)
                                    targetColumn = StringTable.GetString(-1303031423)
                                Case StringTable.GetString(-1302871307)
                                    targetColumn = StringTable.GetString(-1303031693)
                                Case StringTable.GetString(-1302871327)
                                    targetColumn = StringTable.GetString(-1303031707)
                                Case StringTable.GetString(-1302871331)
                                    targetColumn = StringTable.GetString(-1303031721)
                            End Select
                            Dim secondRate As LoyaltyRateState = PriceCalculator.CalculatePrice(currentItem, price, sheet.SecondCaption, targetColumn, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302975842))
                            rate = secondRate.GetRate()
                            secondRate.GetEffectiveDate()
                            secondRate.GetExpiryDate()
                            If rate = 0 Then
                                rate = price
                            End If
                            If rate < price Then
                                changed = True
                                DatabaseHelper.InsertRecord(secondKey, currentItem, price, rate)
                            End If
                        End If
                        If sheet.ThirdCaption <> Nothing Then
                            ' Each slot is tested on its own, not as a chain. For a sheet whose
                            ' second caption is empty but whose third is set, only the first and
                            ' third slots run.
                            thirdKey = currentItem + StringTable.GetString(-1302866152) + sheet.ThirdCaption
                            Select Case DataAccess2.Config.SourcePriceLevel
                                Case StringTable.GetString(-1302906208)
                                    sourceColumn = StringTable.GetString(-1303031751)
                                Case StringTable.GetString(-1302906169)
                                    sourceColumn = StringTable.GetString(-1303031763)
                                Case StringTable.GetString(-1302871539)
                                    sourceColumn = StringTable.GetString(-1303031777)
                                Case StringTable.GetString(-1302871303)
                                    sourceColumn = StringTable.GetString(-1303031807)
                                Case StringTable.GetString(-1302871307)
                                    sourceColumn = StringTable.GetString(-1303031565)
                                Case StringTable.GetString(-1302871327)
                                    sourceColumn = StringTable.GetString(-1303031579)
                                Case StringTable.GetString(-1302871331)
                                    sourceColumn = StringTable.GetString(-1303031593)
                            End Select
                            price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), sourceColumn)
                            If price = 0 Then
                                price = sheet.ThirdAmountE
                            End If
                            Select Case DataAccess2.Config.TargetPriceLevel
                                Case StringTable.GetString(-1302906208)
                                    targetColumn = StringTable.GetString(-1303031751)
                                Case StringTable.GetString(-1302906169)
                                    targetColumn = StringTable.GetString(-1303031763)
                                Case StringTable.GetString(-1302871539)
                                    targetColumn = StringTable.GetString(-1303031777)
                                Case StringTable.GetString(-1302871303)
                                    targetColumn = StringTable.GetString(-1303031807)
                                Case StringTable.GetString(-1302871307)
                                    targetColumn = StringTable.GetString(-1303031565)
                                Case StringTable.GetString(-1302871327)
                                    targetColumn = StringTable.GetString(-1303031579)
                                Case StringTable.GetString(-1302871331)
                                    targetColumn = StringTable.GetString(-1303031593)
                            End Select
                            Dim thirdRate As LoyaltyRateState = PriceCalculator.CalculatePrice(currentItem, price, sheet.ThirdCaption, targetColumn, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302965827))
                            rate = thirdRate.GetRate()
                            thirdRate.GetEffectiveDate()
                            thirdRate.GetExpiryDate()
                            If rate = 0 Then
                                rate = price
                            End If
                            If rate < price Then
                                changed = True
                                DatabaseHelper.InsertRecord(thirdKey, currentItem, price, rate)
                            End If
                        End If
                        If sheet.FourthCaption <> Nothing Then
                            ' fourthKey keeps its previous value when this caption is empty, but
                            ' it is read only inside this block, after being rebuilt.
                            fourthKey = currentItem + StringTable.GetString(-1302866152) + sheet.FourthCaption
                            Select Case DataAccess2.Config.SourcePriceLevel
                                Case StringTable.GetString(-1302906208)
                                    sourceColumn = StringTable.GetString(-1303031623)
                                Case StringTable.GetString(-1302906169)
                                    sourceColumn = StringTable.GetString(-1303031635)
                                Case StringTable.GetString(-1302871539)
                                    sourceColumn = StringTable.GetString(-1303031649)
                                Case StringTable.GetString(-1302871303)
                                    sourceColumn = StringTable.GetString(-1303031679)
                                Case StringTable.GetString(-1302871307)
                                    sourceColumn = StringTable.GetString(-1303029901)
                                Case StringTable.GetString(-1302871327)
                                    sourceColumn = StringTable.GetString(-1303029915)
                                Case StringTable.GetString(-1302871331)
                                    sourceColumn = StringTable.GetString(-1303029929)
                            End Select
                            price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), sourceColumn)
                            If price = 0 Then
                                price = sheet.FourthAmountE
                            End If
                            Select Case DataAccess2.Config.TargetPriceLevel
                                Case StringTable.GetString(-1302906208)
                                    targetColumn = StringTable.GetString(-1303031623)
                                Case StringTable.GetString(-1302906169)
                                    targetColumn = StringTable.GetString(-1303031635)
                                Case StringTable.GetString(-1302871539)
                                    targetColumn = StringTable.GetString(-1303031649)
                                Case StringTable.GetString(-1302871303)
                                    targetColumn = StringTable.GetString(-1303031679)
                                Case StringTable.GetString(-1302871307)
                                    targetColumn = StringTable.GetString(-1303029901)
                                Case StringTable.GetString(-1302871327)
                                    targetColumn = StringTable.GetString(-1303029915)
                                Case StringTable.GetString(-1302871331)
                                    targetColumn = StringTable.GetString(-1303029929)
                            End Select
                            Dim fourthRate As LoyaltyRateState = PriceCalculator.CalculatePrice(currentItem, price, sheet.FourthCaption, targetColumn, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302975850))
                            rate = fourthRate.GetRate()
                            fourthRate.GetEffectiveDate()
                            fourthRate.GetExpiryDate()
                            If rate = 0 Then
                                rate = price
                            End If
                            If rate < price Then
                                changed = True
                                DatabaseHelper.InsertRecord(fourthKey, currentItem, price, rate)
                            End If
                        End If
                        If sheet.FifthCaption <> Nothing Then
                            ' This is the last slot. After it, price and rate hold this slot's
                            ' values until the next row reassigns them.
                            fifthKey = currentItem + StringTable.GetString(-1302866152) + sheet.FifthCaption
                            Select Case DataAccess2.Config.SourcePriceLevel
                                Case StringTable.GetString(-1302906208)
                                    sourceColumn = StringTable.GetString(-1303029959)
                                Case StringTable.GetString(-1302906169)
                                    sourceColumn = StringTable.GetString(-1303029971)
                                Case StringTable.GetString(-1302871539)
                                    sourceColumn = StringTable.GetString(-1303029985)
                                Case StringTable.GetString(-1302871303)
                                    sourceColumn = StringTable.GetString(-1303030015)
                                Case StringTable.GetString(-1302871307)
                                    sourceColumn = StringTable.GetString(-1303029773)
                                Case StringTable.GetString(-1302871327)
                                    sourceColumn = StringTable.GetString(-1303029787)
                                Case StringTable.GetString(-1302871331)
                                    sourceColumn = StringTable.GetString(-1303029801)
                            End Select
                            price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), sourceColumn)
                            If price = 0 Then
                                price = sheet.FifthAmountE
                            End If
                            Select Case DataAccess2.Config.TargetPriceLevel
                                Case StringTable.GetString(-1302906208)
                                    targetColumn = StringTable.GetString(-1303029959)
                                Case StringTable.GetString(-1302906169)
                                    targetColumn = StringTable.GetString(-1303029971)
                                Case StringTable.GetString(-1302871539)
                                    targetColumn = StringTable.GetString(-1303029985)
                                Case StringTable.GetString(-1302871303)
                                    targetColumn = StringTable.GetString(-1303030015)
                                Case StringTable.GetString(-1302871307)
                                    targetColumn = StringTable.GetString(-1303029773)
                                Case StringTable.GetString(-1302871327)
                                    targetColumn = StringTable.GetString(-1303029787)
                                Case StringTable.GetString(-1302871331)
                                    targetColumn = StringTable.GetString(-1303029801)
                            End Select
                            Dim fifthRate As LoyaltyRateState = PriceCalculator.CalculatePrice(currentItem, price, sheet.FifthCaption, targetColumn, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302975858))
                            rate = fifthRate.GetRate()
                            fifthRate.GetEffectiveDate()
                            fifthRate.GetExpiryDate()
                            If rate = 0 Then
                                rate = price
                            End If
                            If rate < price Then
                                changed = True
                                DatabaseHelper.InsertRecord(fifthKey, currentItem, price, rate)
                            End If
                        End If
                    End If
                End If
                ' changed is reset at the top of each row, so GetCountByKey2 runs once for each
                ' item whose base or variant rate was stored.
                If changed = True Then
                    DataAccess2.GetCountByKey2(currentItem)
                End If
            Loop
            rows = Nothing
            connection.Close()
        Catch ex As Exception
            ' No further rows are read after an exception, and closing the connection ends the
            ' query.
            connection.Close()
            entry.EntryDate = Now
            entry.Level = LogLevel.CRITICAL
            ' currentItem is Nothing if the failure came before the first row. VB's + on strings
            ' treats Nothing as empty, so the message then starts with the StringTable text that
            ' follows it.
            entry.Message = currentItem + StringTable.GetString(-1302978600) + ex.Message
            logWriter.Log(entry)
            ' GetCountByKey2 runs here whether or not anything changed. If no row was read, it
            ' receives Nothing as the item code.
            DataAccess2.GetCountByKey2(currentItem)
        End Try
        ' Dispose follows the Close already done on both paths.
        connection.Dispose()
        ' This forces a full garbage collection on every call. ImportAllPrices makes one call per
        ' item.
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Stores offer records for each attribute variant of an item, keyed by the item and its
    ''' attributes.
    ''' </summary>
    Public Sub ImportPricesFromSource(ByVal itemCode As String)
        Dim currentItem As String
        Dim reader As SqlClient.SqlDataReader
        Dim entry As Logger.LogEntry
        Dim price As Decimal
        Dim attribute2, recordKey As String
        Dim connection As SqlClient.SqlConnection
        Dim command As SqlClient.SqlCommand
        Dim attribute1, attribute3 As String
        Dim rate As Decimal
        Dim changed As Boolean
        Dim query, priceCode As String
        Dim rows As SqlClient.SqlDataReader
        Dim currentPrice As Decimal
        Dim logWriter As New Logger
        entry = New Logger.LogEntry
        entry.EntryDate = Now
        ' The Source differs from ImportPrices and matches SyncAlternatePriceRows, so log entries
        ' from the attribute path can be told apart from those of the caption-sheet path.
        entry.Source = StringTable.GetString(-1303029831)
        query = Nothing
        connection = New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        command = New SqlClient.SqlCommand
        ' The database name appears three times and the schema name once in this text.
        ' SyncAlternatePriceRows builds the identical text, and the two must stay equal for the
        ' sync to walk the same rows.
        query = StringTable.GetString(-1303029851) + DataAccess2.Config.DatabaseName + StringTable.GetString(-1302886208) + DataAccess2.Config.DatabaseName + StringTable.GetString(-1303100126) + DataAccess2.SchemaName + StringTable.GetString(-1303099968) + DataAccess2.Config.DatabaseName + StringTable.GetString(-1303030238)
        command.Connection = connection
        command.CommandText = query
        ' The item code and DataAccess2.BackupFolder are bound as parameters. Only the database
        ' and schema names are spliced into the text.
        command.Parameters.AddWithValue(StringTable.GetString(-1302884414), itemCode)
        command.Parameters.AddWithValue(StringTable.GetString(-1303030414), DataAccess2.BackupFolder)
        ' Because the values start as String.Empty, the Catch and the GetCountByKey2 call after
        ' the loop get an empty item code if no row is read.
        currentItem = String.Empty
        attribute1 = String.Empty
        attribute2 = String.Empty
        attribute3 = String.Empty
        rate = 0
        Dim startDate As Date = Date.Now().AddDays(-1)
        Dim endDate As Date = Date.Now().AddDays(-1)
        Dim promoData As New PlanPromoDataSet
        changed = False
        Try
            connection.Open()
            ' Unlike ImportPrices, an empty result is not logged here. The loop simply runs zero
            ' times and changed stays False, so GetCountByKey2 does not run.
            reader = command.ExecuteReader
            rows = reader
            ' changed is never reset per row. One stored record among the rows is enough to
            ' trigger the single GetCountByKey2 after the loop, and that call uses currentItem
            ' from the last row read.
            changed = False
            Do While rows.Read
                Try
                    currentItem = reader.Item(StringTable.GetString(-1302970236)).ToString
                Catch
                    currentItem = String.Empty
                End Try
                ' If an attribute column is missing, ReportMissingField runs and the variable
                ' keeps its value from the previous row, or String.Empty on the first row, since
                ' nothing resets it.
                Try
                    attribute1 = reader.Item(StringTable.GetString(-1302906611)).ToString
                Catch
                    DataAccess2.Config.ReportMissingField()
                End Try
                Try
                    ' ToString turns a NULL value into String.Empty without throwing.
                    ' ReportMissingField therefore fires only for a missing column, and a NULL
                    ' attribute goes into the lookup, the rate and the key as String.Empty.
                    attribute2 = reader.Item(StringTable.GetString(-1302906371)).ToString
                Catch
                    DataAccess2.Config.ReportMissingField()
                End Try
                Try
                    attribute3 = reader.Item(StringTable.GetString(-1302906387)).ToString
                Catch
                    DataAccess2.Config.ReportMissingField()
                End Try
                Try
                    priceCode = reader.Item(StringTable.GetString(-1303068034)).ToString
                Catch
                    priceCode = StringTable.GetString(-1303031476)
                End Try
                Try
                    ' Attributes are passed to the price lookup, so each row is priced as its own
                    ' variant, unlike ImportPrices.
                    price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, attribute1, attribute2, attribute3, DataAccess2.Config.SourcePriceLevel)
                Catch
                    price = 0
                End Try
                ' Only each row's base price is rounded, and a midpoint rounds to even. For
                ' example, 7.125 becomes 7.12 and 7.135 becomes 7.14.
                price = Math.Round(price, 2)
                Try
                    ' CDec throws on DBNull as well as on a missing column, so a NULL in this
                    ' column is also reported through ReportMissingField.
                    currentPrice = CDec(reader.Item(StringTable.GetString(-1302906208)))
                Catch
                    DataAccess2.Config.ReportMissingField()
                End Try
                Dim rateState As New LoyaltyRateState
                ' Here the three attributes also go to CalculatePrice, and the last argument is
                ' the same StringTable entry that the base item uses in ImportPrices.
                rateState = PriceCalculator.CalculatePrice(currentItem, price, priceCode, DataAccess2.Config.TargetPriceLevel, attribute1, attribute2, attribute3, StringTable.GetString(-1302975834))
                rate = rateState.GetRate()
                rateState.GetEffectiveDate()
                rateState.GetExpiryDate()
                ' With UseShortVariantKey False, the key always holds the item and the first two
                ' attributes. Otherwise the second attribute is added only when it differs from
                ' the string that ImportPrices passes for an absent attribute. For example, with
                ' separator S, the result is item S a1 S a2 or item S a1, and S a3 is added in
                ' either mode when the third attribute is present.
                If DataAccess2.Config.UseShortVariantKey = False Then
                    ' In this mode the second attribute is appended even when it holds the
                    ' StringTable entry for an absent attribute, so such a key contains that entry
                    ' as text.
                    recordKey = currentItem + DataAccess2.DefaultName + attribute1 + DataAccess2.DefaultName + attribute2
                Else
                    recordKey = currentItem + DataAccess2.DefaultName + attribute1
                    ' The row's text is compared exactly with that entry. A key drops the second
                    ' attribute only when the row holds exactly that text.
                    If attribute2 <> StringTable.GetString(-1302914103) Then
                        recordKey = recordKey + DataAccess2.DefaultName + attribute2
                    End If
                End If
                If attribute3 <> StringTable.GetString(-1302914103) Then
                    recordKey = recordKey + DataAccess2.DefaultName + attribute3
                End If
                If (rate = 0) Then
                    rate = price
                End If
                If (rate < price) Then
                    changed = True
                    ' The key goes in as the record key and currentItem as the item.
                    ' SyncAlternatePriceRows must rebuild the same key to update or delete this
                    ' record.
                    DatabaseHelper.InsertRecord(recordKey, currentItem, price, rate)
                End If
            Loop
            If changed = True Then
                DataAccess2.GetCountByKey2(currentItem)
            End If
            rows = Nothing
            connection.Close()
        Catch ex As Exception
            connection.Close()
            ' GetCountByKey2 runs before logging here. currentItem is String.Empty if nothing was
            ' read.
            DataAccess2.GetCountByKey2(currentItem)
            entry.EntryDate = Now
            entry.Level = LogLevel.CRITICAL
            entry.Message = currentItem + StringTable.GetString(-1302978600) + ex.Message
            logWriter.Log(entry)
        End Try
        connection.Dispose()
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Prices every logged item, choosing the path per item. Nothing runs unless
    ''' DataAccess2.IsEnabled.
    ''' </summary>
    Public Sub ImportAllPrices()
        Dim itemCode As String
        ' The empty LocalItemDataSet is replaced by the result of LogStore.FetchLogData when the
        ' module is enabled. When it is not, the set is never read.
        Dim items As DataSet = New LocalItemDataSet
        If DataAccess2.IsEnabled Then
            items = LogStore.FetchLogData
            Dim index As Integer
            ' The table is looked up by name on each pass, and an empty table runs the loop zero
            ' times. The For bound is read once at the start, so rows added during the loop are
            ' not visited.
            For index = 0 To items.Tables(StringTable.GetString(-1302867109)).Rows.Count - 1
                ' CStr throws on a DBNull item code, which ends the loop and escapes
                ' ImportAllPrices.
                itemCode = CStr(items.Tables(StringTable.GetString(-1302867109)).Rows(index).Item(StringTable.GetString(-1302960972)))
                ' The same audit test picks the path in BuildPriceRecord. False sends the item
                ' through the caption-sheet path and True through the attribute path.
                If DataAccess2.ExecuteWithRetryAudit(itemCode) = False Then
                    ' ImportPrices and ImportPricesFromSource catch exceptions raised inside their
                    ' read loops. One failing item is logged there, and the next item still runs.
                    ImportPrices(itemCode)
                Else
                    ImportPricesFromSource(itemCode)
                End If
            Next index
            ' Clear empties the fetched tables once every item has been handled. An item code that
            ' throws skips this step.
            items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Re-syncs every item in the sync list, choosing the same path as ImportAllPrices per item.
    ''' Nothing runs unless DataAccess2.IsEnabled.
    ''' </summary>
    Public Sub ImportAllRows()
        ' This fetch runs even when the module is disabled.
        Dim syncItems As SalesDataSet.SalesDataTable = LogStore.FetchSyncItems
        If DataAccess2.IsEnabled Then
            ' rowCount comes from the first fetch. The loop below walks the table from a second
            ' fetch.
            Dim rowCount As Integer = syncItems.Rows.Count
            syncItems = LogStore.FetchSyncItems
            ' Each row carries its own store code, item code and two prices, and the rows are
            ' handled one at a time.
            For Each row As DataRow In syncItems.Rows
                Dim itemCode As String
                ' Store and item codes are trimmed before they are used, so padded values from the
                ' sync table still match.
                Dim storeCode As String = Trim(row.Item(StringTable.GetString(-1302960966)).ToString)
                itemCode = Trim(row.Item(StringTable.GetString(-1302960972)).ToString)
                ' CDec throws on a DBNull price, which stops this and every later row and escapes
                ' ImportAllRows.
                Dim listPrice As Decimal = CDec(row.Item(StringTable.GetString(-1302960990)))
                Dim offerPrice As Decimal = CDec(row.Item(StringTable.GetString(-1302960994)))
                ' The audit test runs per row, as in ImportAllPrices. An item takes the same path
                ' in both loops as long as the lookup gives the same answer.
                If DataAccess2.ExecuteWithRetryAudit(itemCode) = False Then
                    SyncPriceRows(storeCode, itemCode, listPrice, offerPrice)
                Else
                    SyncAlternatePriceRows(storeCode, itemCode, listPrice, offerPrice)
                End If
            Next
            ' Clear runs only after every row has been handled. A row that throws leaves the table
            ' as fetched.
            syncItems.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Sync counterpart of ImportPrices: updates, inserts or deletes records so they match the
    ''' current rates.
    ''' </summary>
    Public Sub SyncPriceRows(ByVal storeCode As String, ByVal itemCode As String, ByVal listPrice As Decimal, ByVal offerPrice As Decimal)
        Dim price As Decimal
        Dim targetColumn, sourceColumn As String
        Dim rate As Decimal
        Dim currentItem As String
        Dim sheet As AmountSheet
        ' isLower is recomputed for the base item and for each slot, and each decision reads only
        ' the value just computed.
        Dim isLower As Boolean
        Dim changed As Boolean = False
        Dim entry As Logger.LogEntry
        Dim connection As SqlClient.SqlConnection
        Dim command As SqlClient.SqlCommand
        Dim reader As SqlClient.SqlDataReader
        Dim firstKey, secondKey, thirdKey, fourthKey, fifthKey, query As String
        Dim logWriter As New Logger
        entry = New Logger.LogEntry
        entry.EntryDate = Now
        ' The Source is the same as in ImportPrices, so import and sync entries for the
        ' caption-sheet path share one source.
        entry.Source = StringTable.GetString(-1303031266)
        query = Nothing
        connection = New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        command = New SqlClient.SqlCommand
        ' The query text and parameters match ImportPrices, so sync and import walk the same rows
        ' for an item.
        query = StringTable.GetString(-1303031047) + DataAccess2.Config.DatabaseName + StringTable.GetString(-1303031124)
        command.CommandText = query
        command.Connection = connection
        command.Parameters.AddWithValue(StringTable.GetString(-1303101393), itemCode)
        command.Parameters.AddWithValue(StringTable.GetString(-1303101237), StringTable.GetString(-1302965345))
        currentItem = Nothing
        rate = 0
        Dim startDate As Date = Date.Now().AddDays(-1)
        Dim endDate As Date = Date.Now().AddDays(-1)
        Dim promoData As New PlanPromoDataSet
        firstKey = Nothing
        secondKey = Nothing
        thirdKey = Nothing
        fourthKey = Nothing
        fifthKey = Nothing
        targetColumn = Nothing
        sourceColumn = Nothing
        isLower = False
        Dim priceCode As String
        Dim rows As SqlClient.SqlDataReader
        Try
            connection.Open()
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                entry.EntryDate = Now
                entry.Level = LogLevel.INFORMATIONAL
                entry.Message = StringTable.GetString(-1303031450) + query
                logWriter.Log(entry)
            End If
            rows = reader
            Do While rows.Read
                changed = False
                isLower = False
                Try
                    currentItem = reader.Item(StringTable.GetString(-1302970236)).ToString
                Catch
                    currentItem = String.Empty
                End Try
                Try
                    priceCode = reader.Item(StringTable.GetString(-1303068034)).ToString
                Catch
                    priceCode = StringTable.GetString(-1303031476)
                End Try
                ' As in ImportPrices, a failed lookup gives price 0. In this method that removes
                ' any stored record rather than leaving it.
                Try
                    price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), DataAccess2.Config.SourcePriceLevel)
                Catch
                    price = 0
                End Try
                price = Math.Round(price, 2)
                Dim rateState As New LoyaltyRateState
                ' The arguments match the base call in ImportPrices exactly, so a rate the import
                ' stored is recalculated the same way here.
                rateState = PriceCalculator.CalculatePrice(currentItem, price, priceCode, DataAccess2.Config.TargetPriceLevel, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302975834))
                rate = rateState.GetRate()
                rateState.GetEffectiveDate()
                rateState.GetExpiryDate()
                If (rate = 0) Then
                    rate = price
                End If
                If (rate < price) Then
                    isLower = True
                Else
                    isLower = False
                End If
                ' This keeps the stored table in step rather than only adding to it. A rate that
                ' is not lower removes the record. A lower rate is written only when it differs
                ' from the stored value. For example, with price 10.00 and rate 8.50, a stored
                ' 8.50 causes no write, a stored 9.00 is updated and rate 0 removes the record.
                If isLower = False Then
                    ' The base item uses RemoveRecord by item code, while the variants and
                    ' SyncAlternatePriceRows use DeleteRecord by key.
                    DatabaseHelper.RemoveRecord(currentItem)
                    ' changed is set on every removal, even when no record existed. GetCountByKey2
                    ' therefore runs for every row whose rate is not lower.
                    changed = True
                ElseIf rate <> DatabaseHelper.QueryDecimal(currentItem) Then
                    ' This branch is reached only when isLower is True and QueryDecimal returned a
                    ' different value, so the removal branch never queries. UpdateRecord gets the
                    ' item code as both key and item, the same pair that ImportPrices inserts.
                    DatabaseHelper.UpdateRecord(currentItem, currentItem, price, rate)
                    changed = True
                End If
                If DataAccess2.Config.UseVariantPricing Then
                    sheet = New AmountSheet
                    sheet = DataAccess2.LoadSalesRecords(currentItem)
                    If sheet.FirstCaption <> Nothing Or sheet.SecondCaption <> Nothing Or sheet.ThirdCaption <> Nothing Or sheet.FourthCaption <> Nothing Or sheet.FifthCaption <> Nothing Then
                        If sheet.FirstCaption <> Nothing Then
                            ' These keys must be built the same way as in ImportPrices, or the
                            ' update and delete calls miss the records stored there.
                            firstKey = currentItem + StringTable.GetString(-1302866152) + sheet.FirstCaption
                            Select Case DataAccess2.Config.SourcePriceLevel
                                Case StringTable.GetString(-1302906208)
                                    sourceColumn = StringTable.GetString(-1303031495)
                                Case StringTable.GetString(-1302906169)
                                    sourceColumn = StringTable.GetString(-1303031507)
                                Case StringTable.GetString(-1302871539)
                                    sourceColumn = StringTable.GetString(-1303031521)
                                Case StringTable.GetString(-1302871303)
                                    sourceColumn = StringTable.GetString(-1303031551)
                                Case StringTable.GetString(-1302871307)
                                    sourceColumn = StringTable.GetString(-1303031309)
                                Case StringTable.GetString(-1302871327)
                                    sourceColumn = StringTable.GetString(-1303031323)
                                Case StringTable.GetString(-1302871331)
                                    sourceColumn = StringTable.GetString(-1303031337)
                            End Select
                            ' This lookup also sits outside any inner Try. An exception stops all
                            ' remaining rows after the base record of the current row has already
                            ' been changed.
                            price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), sourceColumn)
                            If price = 0 Then
                                price = sheet.FirstAmountE
                            End If
                            Select Case DataAccess2.Config.TargetPriceLevel
                                Case StringTable.GetString(-1302906208)
                                    targetColumn = StringTable.GetString(-1303031495)
                                Case StringTable.GetString(-1302906169)
                                    targetColumn = StringTable.GetString(-1303031507)
                                Case StringTable.GetString(-1302871539)
                                    targetColumn = StringTable.GetString(-1303031521)
                                Case StringTable.GetString(-1302871303)
                                    targetColumn = StringTable.GetString(-1303031551)
                                Case StringTable.GetString(-1302871307)
                                    targetColumn = StringTable.GetString(-1303031309)
                                Case StringTable.GetString(-1302871327)
                                    targetColumn = StringTable.GetString(-1303031323)
                                Case StringTable.GetString(-1302871331)
                                    targetColumn = StringTable.GetString(-1303031337)
                            End Select
                            Dim firstRate As LoyaltyRateState = PriceCalculator.CalculatePrice(currentItem, price, sheet.FirstCaption, targetColumn, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302965345))
                            rate = firstRate.GetRate()
                            firstRate.GetEffectiveDate()
                            firstRate.GetExpiryDate()
                            If (rate = 0) Then
                                rate = price
                            End If
                            If (rate < price) Then
                                isLower = True
                            Else
                                isLower = False
                            End If
                            If isLower = False Then
                                ' DeleteRecord runs by key even when no record was stored, and
                                ' changed is set either way.
                                DatabaseHelper.DeleteRecord(firstKey)
                                changed = True
                            ElseIf rate <> DatabaseHelper.QueryDecimal(firstKey) Then
                                DatabaseHelper.UpdateRecord(firstKey, currentItem, price, rate)
                                changed = True
                            End If
                        End If
                        If sheet.SecondCaption <> Nothing Then
                            secondKey = currentItem + StringTable.GetString(-1302866152) + sheet.SecondCaption
                            Select Case DataAccess2.Config.SourcePriceLevel
                                Case StringTable.GetString(-1302906208)
                                    sourceColumn = StringTable.GetString(-1303031367)
                                Case StringTable.GetString(-1302906169)
                                    sourceColumn = StringTable.GetString(-1303031379)
                                Case StringTable.GetString(-1302871539)
                                    sourceColumn = StringTable.GetString(-1303031393)
                                Case StringTable.GetString(-1302871303)
                                    sourceColumn = StringTable.GetString(-1303031423)
                                Case StringTable.GetString(-1302871307)
                                    sourceColumn = StringTable.GetString(-1303031693)
                                Case StringTable.GetString(-1302871327)
                                    sourceColumn = StringTable.GetString(-1303031707)
                                Case StringTable.GetString(-1302871331)
                                    sourceColumn = StringTable.GetString(-1303031721)
                            End Select
                            price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), sourceColumn)
                            If price = 0 Then
                                price = sheet.SecondAmountE
                            End If
                            Select Case DataAccess2.Config.TargetPriceLevel
                                Case StringTable.GetString(-1302906208)
                                    targetColumn = StringTable.GetString(-1303031367)
                                Case StringTable.GetString(-1302906169)
                                    targetColumn = StringTable.GetString(-1303031379)
                                Case StringTable.GetString(-1302871539)
                                    targetColumn = StringTable.GetString(-1303031393)
                                Case StringTable.GetString(-1302871303)
                                    targetColumn = StringTable.GetString(-1303031423)
                                Case StringTable.GetString(-1302871307)
                                    targetColumn = StringTable.GetString(-1303031693)
                                Case StringTable.GetString(-1302871327)
                                    targetColumn = StringTable.GetString(-1303031707)
                                Case StringTable.GetString(-1302871331)
                                    targetColumn = StringTable.GetString(-1303031721)
                            End Select
                            Dim secondRate As LoyaltyRateState = PriceCalculator.CalculatePrice(currentItem, price, sheet.SecondCaption, targetColumn, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302975842))
                            rate = secondRate.GetRate()
                            secondRate.GetEffectiveDate()
                            secondRate.GetExpiryDate()
                            If (rate = 0) Then
                                rate = price
                            End If
                            If (rate < price) Then
                                isLower = True
                            Else
                                isLower = False
                            End If
                            If isLower = False Then
                                DatabaseHelper.DeleteRecord(secondKey)
                                changed = True
                            ElseIf rate <> DatabaseHelper.QueryDecimal(secondKey) Then
                                DatabaseHelper.UpdateRecord(secondKey, currentItem, price, rate)
                                changed = True
                            End If
                        End If
                        If sheet.ThirdCaption <> Nothing Then
                            thirdKey = currentItem + StringTable.GetString(-1302866152) + sheet.ThirdCaption
                            Select Case DataAccess2.Config.SourcePriceLevel
                                Case StringTable.GetString(-1302906208)
                                    sourceColumn = StringTable.GetString(-1303031751)
                                Case StringTable.GetString(-1302906169)
                                    sourceColumn = StringTable.GetString(-1303031763)
                                Case StringTable.GetString(-1302871539)
                                    sourceColumn = StringTable.GetString(-1303031777)
                                Case StringTable.GetString(-1302871303)
                                    sourceColumn = StringTable.GetString(-1303031807)
                                Case StringTable.GetString(-1302871307)
                                    sourceColumn = StringTable.GetString(-1303031565)
                                Case StringTable.GetString(-1302871327)
                                    sourceColumn = StringTable.GetString(-1303031579)
                                Case StringTable.GetString(-1302871331)
                                    sourceColumn = StringTable.GetString(-1303031593)
                            End Select
                            price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), sourceColumn)
                            If price = 0 Then
                                price = sheet.ThirdAmountE
                            End If
                            Select Case DataAccess2.Config.TargetPriceLevel
                                Case StringTable.GetString(-1302906208)
                                    targetColumn = StringTable.GetString(-1303031751)
                                Case StringTable.GetString(-1302906169)
                                    targetColumn = StringTable.GetString(-1303031763)
                                Case StringTable.GetString(-1302871539)
                                    targetColumn = StringTable.GetString(-1303031777)
                                Case StringTable.GetString(-1302871303)
                                    targetColumn = StringTable.GetString(-1303031807)
                                Case StringTable.GetString(-1302871307)
                                    targetColumn = StringTable.GetString(-1303031565)
                                Case StringTable.GetString(-1302871327)
                                    targetColumn = StringTable.GetString(-1303031579)
                                Case StringTable.GetString(-1302871331)
                                    targetColumn = StringTable.GetString(-1303031593)
                            End Select
                            Dim thirdRate As LoyaltyRateState = PriceCalculator.CalculatePrice(currentItem, price, sheet.ThirdCaption, targetColumn, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302965827))
                            rate = thirdRate.GetRate()
                            thirdRate.GetEffectiveDate()
                            thirdRate.GetExpiryDate()
                            If (rate = 0) Then
                                rate = price
                            End If
                            If (rate < price) Then
                                isLower = True
                            Else
                                isLower = False
                            End If
                            If isLower = False Then
                                DatabaseHelper.DeleteRecord(thirdKey)
                                changed = True
                            ElseIf rate <> DatabaseHelper.QueryDecimal(thirdKey) Then
                                DatabaseHelper.UpdateRecord(thirdKey, currentItem, price, rate)
                                changed = True
                            End If
                        End If
                        If sheet.FourthCaption <> Nothing Then
                            fourthKey = currentItem + StringTable.GetString(-1302866152) + sheet.FourthCaption
                            Select Case DataAccess2.Config.SourcePriceLevel
                                Case StringTable.GetString(-1302906208)
                                    sourceColumn = StringTable.GetString(-1303031623)
                                Case StringTable.GetString(-1302906169)
                                    sourceColumn = StringTable.GetString(-1303031635)
                                Case StringTable.GetString(-1302871539)
                                    sourceColumn = StringTable.GetString(-1303031649)
                                Case StringTable.GetString(-1302871303)
                                    sourceColumn = StringTable.GetString(-1303031679)
                                Case StringTable.GetString(-1302871307)
                                    sourceColumn = StringTable.GetString(-1303029901)
                                Case StringTable.GetString(-1302871327)
                                    sourceColumn = StringTable.GetString(-1303029915)
                                Case StringTable.GetString(-1302871331)
                                    sourceColumn = StringTable.GetString(-1303029929)
                            End Select
                            price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), sourceColumn)
                            If price = 0 Then
                                price = sheet.FourthAmountE
                            End If
                            Select Case DataAccess2.Config.TargetPriceLevel
                                Case StringTable.GetString(-1302906208)
                                    targetColumn = StringTable.GetString(-1303031623)
                                Case StringTable.GetString(-1302906169)
                                    targetColumn = StringTable.GetString(-1303031635)
                                Case StringTable.GetString(-1302871539)
                                    targetColumn = StringTable.GetString(-1303031649)
                                Case StringTable.GetString(-1302871303)
                                    targetColumn = StringTable.GetString(-1303031679)
                                Case StringTable.GetString(-1302871307)
                                    targetColumn = StringTable.GetString(-1303029901)
                                Case StringTable.GetString(-1302871327)
                                    targetColumn = StringTable.GetString(-1303029915)
                                Case StringTable.GetString(-1302871331)
                                    targetColumn = StringTable.GetString(-1303029929)
                            End Select
                            Dim fourthRate As LoyaltyRateState = PriceCalculator.CalculatePrice(currentItem, price, sheet.FourthCaption, targetColumn, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302975850))
                            rate = fourthRate.GetRate()
                            fourthRate.GetEffectiveDate()
                            fourthRate.GetExpiryDate()
                            If (rate = 0) Then
                                rate = price
                            End If
                            If (rate < price) Then
                                isLower = True
                            Else
                                isLower = False
                            End If
                            If isLower = False Then
                                DatabaseHelper.DeleteRecord(fourthKey)
                                changed = True
                            ElseIf rate <> DatabaseHelper.QueryDecimal(fourthKey) Then
                                DatabaseHelper.UpdateRecord(fourthKey, currentItem, price, rate)
                                changed = True
                            End If
                        End If
                        If sheet.FifthCaption <> Nothing Then
                            fifthKey = currentItem + StringTable.GetString(-1302866152) + sheet.FifthCaption
                            Select Case DataAccess2.Config.SourcePriceLevel
                                Case StringTable.GetString(-1302906208)
                                    sourceColumn = StringTable.GetString(-1303029959)
                                Case StringTable.GetString(-1302906169)
                                    sourceColumn = StringTable.GetString(-1303029971)
                                Case StringTable.GetString(-1302871539)
                                    sourceColumn = StringTable.GetString(-1303029985)
                                Case StringTable.GetString(-1302871303)
                                    sourceColumn = StringTable.GetString(-1303030015)
                                Case StringTable.GetString(-1302871307)
                                    sourceColumn = StringTable.GetString(-1303029773)
                                Case StringTable.GetString(-1302871327)
                                    sourceColumn = StringTable.GetString(-1303029787)
                                Case StringTable.GetString(-1302871331)
                                    sourceColumn = StringTable.GetString(-1303029801)
                            End Select
                            price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), sourceColumn)
                            If price = 0 Then
                                price = sheet.FifthAmountE
                            End If
                            Select Case DataAccess2.Config.TargetPriceLevel
                                Case StringTable.GetString(-1302906208)
                                    targetColumn = StringTable.GetString(-1303029959)
                                Case StringTable.GetString(-1302906169)
                                    targetColumn = StringTable.GetString(-1303029971)
                                Case StringTable.GetString(-1302871539)
                                    targetColumn = StringTable.GetString(-1303029985)
                                Case StringTable.GetString(-1302871303)
                                    targetColumn = StringTable.GetString(-1303030015)
                                Case StringTable.GetString(-1302871307)
                                    targetColumn = StringTable.GetString(-1303029773)
                                Case StringTable.GetString(-1302871327)
                                    targetColumn = StringTable.GetString(-1303029787)
                                Case StringTable.GetString(-1302871331)
                                    targetColumn = StringTable.GetString(-1303029801)
                            End Select
                            Dim fifthRate As LoyaltyRateState = PriceCalculator.CalculatePrice(currentItem, price, sheet.FifthCaption, targetColumn, StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302914103), StringTable.GetString(-1302975858))
                            rate = fifthRate.GetRate()
                            fifthRate.GetEffectiveDate()
                            fifthRate.GetExpiryDate()
                            If (rate = 0) Then
                                rate = price
                            End If
                            If (rate < price) Then
                                isLower = True
                            Else
                                isLower = False
                            End If
                            If isLower = False Then
                                DatabaseHelper.DeleteRecord(fifthKey)
                                changed = True
                            ElseIf rate <> DatabaseHelper.QueryDecimal(fifthKey) Then
                                DatabaseHelper.UpdateRecord(fifthKey, currentItem, price, rate)
                                changed = True
                            End If
                        End If
                    End If
                End If
                If changed = True Then
                    ' GetCountByKey2 runs once for each row that had a removal, an update or a
                    ' variant change.
                    DataAccess2.GetCountByKey2(currentItem)
                End If
            Loop
            rows = Nothing
            connection.Close()
        Catch ex As Exception
            connection.Close()
            entry.EntryDate = Now
            entry.Level = LogLevel.CRITICAL
            entry.Message = currentItem + StringTable.GetString(-1302978600) + ex.Message
            logWriter.Log(entry)
            ' Unlike the Catch in ImportPricesFromSource, this one logs first and then calls
            ' GetCountByKey2.
            DataAccess2.GetCountByKey2(currentItem)
        End Try
        connection.Dispose()
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Sync counterpart of ImportPricesFromSource: updates or deletes the record for each attribute
    ''' variant.
    ''' </summary>
    Public Sub SyncAlternatePriceRows(ByVal storeCode As String, ByVal itemCode As String, ByVal listPrice As Decimal, ByVal offerPrice As Decimal)
        Dim currentItem, recordKey As String
        Dim reader As SqlClient.SqlDataReader
        Dim entry As Logger.LogEntry
        Dim price As Decimal
        Dim attribute2 As String
        Dim connection As SqlClient.SqlConnection
        Dim command As SqlClient.SqlCommand
        Dim attribute1, attribute3 As String
        Dim rate As Decimal
        Dim changed, isLower As Boolean
        Dim query, priceCode As String
        Dim rows As SqlClient.SqlDataReader
        Dim currentPrice As Decimal
        Dim logWriter As New Logger
        entry = New Logger.LogEntry
        entry.EntryDate = Now
        ' The Source is the same as in ImportPricesFromSource, so import and sync entries for the
        ' attribute path share one source.
        entry.Source = StringTable.GetString(-1303029831)
        query = Nothing
        connection = New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
        command = New SqlClient.SqlCommand
        ' The query text is identical to ImportPricesFromSource, and changing one requires
        ' changing the other.
        query = StringTable.GetString(-1303029851) + DataAccess2.Config.DatabaseName + StringTable.GetString(-1302886208) + DataAccess2.Config.DatabaseName + StringTable.GetString(-1303100126) + DataAccess2.SchemaName + StringTable.GetString(-1303099968) + DataAccess2.Config.DatabaseName + StringTable.GetString(-1303030238)
        command.Connection = connection
        command.CommandText = query
        command.Parameters.AddWithValue(StringTable.GetString(-1302884414), itemCode)
        command.Parameters.AddWithValue(StringTable.GetString(-1303030414), DataAccess2.BackupFolder)
        currentItem = String.Empty
        attribute1 = String.Empty
        attribute2 = String.Empty
        attribute3 = String.Empty
        rate = 0
        Dim startDate As Date = Date.Now().AddDays(-1)
        Dim endDate As Date = Date.Now().AddDays(-1)
        Dim promoData As New PlanPromoDataSet
        changed = False
        isLower = False
        Try
            connection.Open()
            reader = command.ExecuteReader
            rows = reader
            changed = False
            Do While rows.Read
                isLower = False
                Try
                    currentItem = reader.Item(StringTable.GetString(-1302970236)).ToString
                Catch
                    currentItem = String.Empty
                End Try
                Try
                    attribute1 = reader.Item(StringTable.GetString(-1302906611)).ToString
                Catch
                    DataAccess2.Config.ReportMissingField()
                End Try
                Try
                    attribute2 = reader.Item(StringTable.GetString(-1302906371)).ToString
                Catch
                    DataAccess2.Config.ReportMissingField()
                End Try
                Try
                    attribute3 = reader.Item(StringTable.GetString(-1302906387)).ToString
                Catch
                    DataAccess2.Config.ReportMissingField()
                End Try
                Try
                    priceCode = reader.Item(StringTable.GetString(-1303068034)).ToString
                Catch
                    priceCode = StringTable.GetString(-1303031476)
                End Try
                Try
                    ' This is the same attribute-aware lookup as in ImportPricesFromSource, so
                    ' both compute the same price for a row.
                    price = DataAccess2.GetItemPrice(currentItem, DataAccess2.BackupFolder, attribute1, attribute2, attribute3, DataAccess2.Config.SourcePriceLevel)
                Catch
                    price = 0
                End Try
                price = Math.Round(price, 2)
                Try
                    currentPrice = CDec(reader.Item(StringTable.GetString(-1302906208)))
                Catch
                    DataAccess2.Config.ReportMissingField()
                End Try
                Dim rateState As New LoyaltyRateState
                rateState = PriceCalculator.CalculatePrice(currentItem, price, priceCode, DataAccess2.Config.TargetPriceLevel, attribute1, attribute2, attribute3, StringTable.GetString(-1302975834))
                rate = rateState.GetRate()
                rateState.GetEffectiveDate()
                rateState.GetExpiryDate()
                If DataAccess2.Config.UseShortVariantKey = False Then
                    recordKey = currentItem + DataAccess2.DefaultName + attribute1 + DataAccess2.DefaultName + attribute2
                Else
                    recordKey = currentItem + DataAccess2.DefaultName + attribute1
                    If attribute2 <> StringTable.GetString(-1302914103) Then
                        recordKey = recordKey + DataAccess2.DefaultName + attribute2
                    End If
                End If
                ' The third attribute is added under the same rule in both key modes.
                If attribute3 <> StringTable.GetString(-1302914103) Then
                    recordKey = recordKey + DataAccess2.DefaultName + attribute3
                End If
                If (rate = 0) Then
                    rate = price
                End If
                If (rate < price) Then
                    isLower = True
                Else
                    isLower = False
                End If
                ' A rate that is not lower deletes by recordKey. The key must therefore be built
                ' exactly as in ImportPricesFromSource for the delete to find the record.
                If isLower = False Then
                    DatabaseHelper.DeleteRecord(recordKey)
                    changed = True
                ElseIf rate <> DatabaseHelper.QueryDecimal(recordKey) Then
                    ' UpdateRecord receives the key and the item, the pair ImportPricesFromSource
                    ' inserts. It runs only when QueryDecimal differs from the new rate.
                    DatabaseHelper.UpdateRecord(recordKey, currentItem, price, rate)
                    changed = True
                End If
            Loop
            ' As in ImportPricesFromSource, changed is not reset per row. GetCountByKey2 runs once
            ' after the loop, with the last currentItem read.
            If changed = True Then
                DataAccess2.GetCountByKey2(currentItem)
            End If
            rows = Nothing
            connection.Close()
        Catch ex As Exception
            connection.Close()
            ' On any exception, the remaining rows are skipped and GetCountByKey2 still runs for
            ' the item being handled.
            DataAccess2.GetCountByKey2(currentItem)
            entry.EntryDate = Now
            entry.Level = LogLevel.CRITICAL
            entry.Message = currentItem + StringTable.GetString(-1302978600) + ex.Message
            logWriter.Log(entry)
        End Try
        connection.Dispose()
        GC.Collect()
    End Sub
#End Region


    ''' <summary>
    ''' A price step that failed: sets ErrorOccurred, so the order fails, and logs the error.
    ''' </summary>
    Private Sub FlagPriceFailure(ByVal ex As Exception)
        ' ErrorOccurred is set before logging, so it is already True even if the logger throws.
        DataAccess2.ErrorOccurred = True
        ' Each failure gets a new Logger and a new entry, so failures never share an entry object.
        Dim logWriter As New Logger
        Dim entry As New Logger.LogEntry
        entry.EntryDate = Now
        entry.Level = LogLevel.CRITICAL
        ' Only the message text is logged and no Source is assigned. No batch, session or item
        ' code is recorded, so the entry does not show which record failed.
        entry.Message = ex.Message
        logWriter.Log(entry)
    End Sub
End Module
