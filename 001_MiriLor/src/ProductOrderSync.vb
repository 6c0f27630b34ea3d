' Reads product rows from SQL Server through either a built query text or a stored procedure, and
' turns each row into a POSProduct. Each product carries descriptions, prices, sale data, variant
' data and lookup values gathered from DatabaseHelper, OrderDataAccess2 and CreditLimits. In
' FullCatalog mode, products gather in an array that is sent through
' OrderDataAccess2.UpdatePosProducts each time batchCount reaches the configured batch size.
' Whatever remains after the reader is drained is sent once the connection is closed. Each
' accepted product then runs follow-up steps ending in UpsertRecord, while a rejected one goes to
' ReadIntegerValue and a critical log entry.
Imports MiriLor.ProductTasks

Module ProductOrderSync

    ''' <summary>
    ''' itemKey is bound as a command parameter, passed to ExecuteSecondaryProcedure in FullCatalog
    ''' procedure mode, and passed to ReadIntegerValue when a SingleItem query returns nothing.
    ''' useProcedure chooses how the command is built. Only FullCatalog and SingleItem are tested,
    ''' so any other mode builds no query text and adds no mode parameter.
    ''' </summary>
    Public Sub SyncProducts(ByVal itemKey As String, ByVal mode As DatabaseHelper.SyncMode, ByVal useProcedure As Boolean)

        Dim logger As New ActivityLogger
        ' One LogEntry instance serves every log write below. Each write refreshes it through
        ' SetValue and SetMessage before calling WriteEntry.
        Dim entry As New ActivityLogger.LogEntry
        entry.SetValue(Now)
        entry.SetValue(StringLookup.GetString(1624573534))

        ' Holds the SQL text in text mode and the bare procedure name in procedure mode. Its only
        ' later use is the no-rows log message.
        Dim query As String = Nothing

        ' Opened only inside the Try below, closed on several paths, and disposed at the end
        ' whatever the outcome.
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand

        If useProcedure = False Then

            If mode = DatabaseHelper.SyncMode.FullCatalog Then
                ' Config database and schema names, CompanyCode and the store code are
                ' concatenated straight into the SQL text, while itemKey and DefaultCode travel as
                ' parameters.
                query = StringLookup.GetString(1624573509) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624573647) & DatabaseHelper.Config.GetSchemaName() & StringLookup.GetString(1624675319) & DatabaseHelper.Config.GetSchemaName() & StringLookup.GetString(1624688822) & DatabaseHelper.CompanyCode & StringLookup.GetString(1624688464) & DatabaseHelper.Config.GetSchemaName() & StringLookup.GetString(1624688452) & DatabaseHelper.CompanyCode & StringLookup.GetString(1624682160) & DatabaseHelper.Config.GetStoreCode() & StringLookup.GetString(1624682126)
            Else
                If mode = DatabaseHelper.SyncMode.SingleItem Then
                    ' The SingleItem text shares the middle fragments with FullCatalog but has its
                    ' own opening and closing fragments and no store code.
                    query = StringLookup.GetString(1624573188) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624573647) & DatabaseHelper.Config.GetSchemaName() & StringLookup.GetString(1624675319) & DatabaseHelper.Config.GetSchemaName() & StringLookup.GetString(1624688822) & DatabaseHelper.CompanyCode & StringLookup.GetString(1624688464) & DatabaseHelper.Config.GetSchemaName() & StringLookup.GetString(1624573329)
                End If
            End If

            ' If mode matched neither branch, query is still Nothing here. ExecuteReader then
            ' throws inside the Try and the outer catch handles it.
            command.Connection = connection
            command.CommandText = query

            ' Both parameters are added in every text-mode case, whichever query was built.
            command.Parameters.AddWithValue(StringLookup.GetString(1624675061), itemKey)

            command.Parameters.AddWithValue(StringLookup.GetString(1624634892), DatabaseHelper.DefaultCode)
        Else
            Dim procedureName As String
            ' The configured procedure name is wrapped in a looked-up prefix and suffix.
            procedureName = StringLookup.GetString(1624689625) & DatabaseHelper.Config.GetProcedureName() & StringLookup.GetString(1624689611)
            ' Replaces the command created above with one bound to the same connection.
            ' StoredProcedure makes procedureName be read as a procedure name, not as SQL text.
            command = New SqlClient.SqlCommand(procedureName, connection)
            command.CommandType = CommandType.StoredProcedure
            command.Parameters.AddWithValue(StringLookup.GetString(1624689603), itemKey)
            command.Parameters.AddWithValue(StringLookup.GetString(1624689590), DatabaseHelper.Config.GetStoreCode)
            command.Parameters.AddWithValue(StringLookup.GetString(1624689562), DatabaseHelper.DefaultCode)
            command.Parameters.AddWithValue(StringLookup.GetString(1624689556), DatabaseHelper.Config.GetDatabaseName)
            command.Parameters.AddWithValue(StringLookup.GetString(1624689273), DatabaseHelper.Config.GetSchemaName)
            ' The last parameter tells the procedure which mode is running, with one looked-up
            ' value per mode. Other modes add no such parameter.
            If mode = DatabaseHelper.SyncMode.FullCatalog Then
                command.Parameters.AddWithValue(StringLookup.GetString(1624689263), StringLookup.GetString(1624750895))
            Else
                If mode = DatabaseHelper.SyncMode.SingleItem Then
                    command.Parameters.AddWithValue(StringLookup.GetString(1624689263), StringLookup.GetString(1624736810))
                End If
            End If
            query = DatabaseHelper.Config.GetProcedureName
        End If


        ' These row values are declared outside the loop so the outer catch can still report the
        ' last itemNo. The variant values are cleared at the end of each row, so a failed variant
        ' read leaves them empty instead of holding the previous row's value.
        Dim itemNo As String = String.Empty
        Dim variant1 As String = String.Empty
        Dim variant2 As String = String.Empty
        Dim variant3 As String = String.Empty

        Dim helper As New LegacyHelper

        Dim quantity As Decimal

        Dim skuText As String

        ' Counts every row processed, whether or not it became a product. The final SingleItem
        ' step compares it with batchCount.
        Dim rowCount As Integer = 0

        ' attributeName is used both as the column queried by GetScalarString and as a value
        ' handed to BuildPosProduct.
        Dim attributeName As String = StringLookup.GetString(1624655936)
        Dim customField1 As String = StringLookup.GetString(1624634648)
        Dim customField2 As String = StringLookup.GetString(1624574155)

        ' Number of products filled in the current batch. The arrays below are kept exactly this
        ' long by ReDim Preserve before each append.
        Dim batchCount As Integer = 0

        ' Both arrays start with a single empty slot. After a batch is sent and batchCount is
        ' reset to 0, the next append resizes them to one element, dropping the sent products.
        ' Example: with a batch size of 50, the arrays grow to 50, are sent, and then shrink back
        ' to one.
        Dim products(batchCount) As POSProduct
        Dim productItemNos(batchCount) As String

        Dim results As String()

        ' These pre-run steps apply only to FullCatalog and happen before the connection opens:
        ' the text path logs an active count, and the procedure path runs a secondary procedure
        ' with itemKey.
        If mode = DatabaseHelper.SyncMode.FullCatalog And useProcedure = False Then
            DatabaseHelper.LogActiveCount()
        Else
            If (mode = DatabaseHelper.SyncMode.FullCatalog) And (useProcedure = True) Then
                DatabaseHelper.ExecuteSecondaryProcedure(itemKey)
            End If
        End If


        Try

            ' The connection stays open through the whole read loop, including every per-row
            ' helper call and any in-loop batch send.
            connection.Open()
            Dim reader As SqlClient.SqlDataReader = command.ExecuteReader()

            ' An empty result in SingleItem mode logs the query or procedure name and passes
            ' itemKey to ReadIntegerValue. In FullCatalog nothing is logged and the loop simply
            ' does not run.
            If Not reader.HasRows = True Then
                If mode = DatabaseHelper.SyncMode.SingleItem Then
                    entry.SetValue(Now)
                    entry.SetValue(LogLevel.INFORMATIONAL)
                    entry.SetMessage(StringLookup.GetString(1624635956) & query)
                    logger.WriteEntry(entry)
                    DatabaseHelper.ReadIntegerValue(itemKey)
                End If
            End If

            ' Columns are read by ordinal: 0 to 2 are variants, 3 quantity, 4 item number, 5
            ' description, 6 long description, 7 group, 8 base cost, 9 price, 10 category, 11 and
            ' 12 record checks, 13 to 15 variant types, 16 regular price, 17 group name, 18 alias
            ' code and 19 cost. Each read has its own Try, so a DBNull or missing column gives a
            ' fallback instead of skipping the row. Most fallbacks also call RegisterReadError.
            With reader
                Do While .Read
                    Try
                        ' A failed item number becomes an empty string, and that empty value then
                        ' drives every per-item lookup below for this row.
                        itemNo = .GetString(4)
                    Catch
                        itemNo = String.Empty
                        DatabaseHelper.Config.RegisterReadError()
                    End Try
                    Try
                        variant1 = .GetString(0)
                    Catch
                        DatabaseHelper.Config.RegisterReadError()
                    End Try
                    Try
                        variant2 = .GetString(1)
                    Catch
                        DatabaseHelper.Config.RegisterReadError()
                    End Try
                    Try
                        variant3 = .GetString(2)
                    Catch
                        DatabaseHelper.Config.RegisterReadError()
                    End Try

                    Try
                        ' This column value may be replaced later by InsertRecordCount or
                        ' CountByColumn, depending on config.
                        quantity = .GetDecimal(3)
                    Catch
                        quantity = 0
                        DatabaseHelper.Config.RegisterReadError()
                    End Try

                    Dim description As String
                    Try

                        description = .GetString(5)
                    Catch
                        description = String.Empty
                        DatabaseHelper.Config.RegisterReadError()
                    End Try


                    Try
                        ' A blank or whitespace-only description is replaced by GetNameByCode. An
                        ' exception in that lookup leaves an empty description and is logged at
                        ' debug level.
                        If Len(Trim(description)) = 0 Then
                            description = DatabaseHelper.GetNameByCode(itemNo)
                            entry.SetValue(Now)
                            entry.SetValue(LogLevel.DEBUGGING)
                            entry.SetMessage(StringLookup.GetString(1624574150))
                            logger.WriteEntry(entry)
                        End If
                    Catch ex As Exception
                        description = String.Empty
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.DEBUGGING)
                        entry.SetMessage(ex.Message)
                        logger.WriteEntry(entry)
                    End Try


                    Dim longDescription As String
                    ' UseFetchedDescription chooses between column 6 and FetchAndEncodeValue.
                    ' Either way, the blank check below can still replace the result with
                    ' GetTitleByCode.
                    If DatabaseHelper.Config.UseFetchedDescription = False Then
                        Try
                            longDescription = .GetString(6)
                        Catch
                            longDescription = String.Empty
                            DatabaseHelper.Config.RegisterReadError()
                        End Try
                    Else
                        Try

                            longDescription = DatabaseHelper.FetchAndEncodeValue(itemNo)
                        Catch
                            longDescription = String.Empty
                            DatabaseHelper.Config.RegisterReadError()
                        End Try
                    End If

                    Try
                        If Len(Trim(longDescription)) = 0 Then
                            longDescription = DatabaseHelper.GetTitleByCode(itemNo)
                            entry.SetValue(Now)
                            entry.SetValue(LogLevel.DEBUGGING)
                            entry.SetMessage(StringLookup.GetString(1624574108))
                            logger.WriteEntry(entry)
                        End If
                    Catch ex As Exception
                        longDescription = String.Empty
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.DEBUGGING)
                        entry.SetMessage(ex.Message)
                        logger.WriteEntry(entry)
                    End Try


                    Dim itemData As DataSet
                    ' GetDataSet is called once per row. extraName and extraNote come from columns
                    ' 0 and 1 of the first row of a named table. A missing table, an empty table
                    ' or a null dataset lands in the catch and leaves Nothing.
                    itemData = DatabaseHelper.GetDataSet(itemNo)
                    Dim extraName As String = Nothing
                    Dim extraNote As String = Nothing
                    Try
                        extraName = itemData.Tables(StringLookup.GetString(1624687122)).Rows(0).Item(0).ToString()
                    Catch
                        extraName = Nothing
                    End Try
                    Try
                        extraNote = itemData.Tables(StringLookup.GetString(1624687122)).Rows(0).Item(1).ToString()
                    Catch
                        extraNote = Nothing
                    End Try
                    ' Filtering runs after every fallback, so text obtained from lookups is
                    ' cleaned too. All four values pass through, including ones still set to
                    ' Nothing.
                    description = DatabaseHelper.FilterPrintableChars(description)
                    longDescription = DatabaseHelper.FilterPrintableChars(longDescription)
                    extraName = DatabaseHelper.FilterPrintableChars(extraName)
                    extraNote = DatabaseHelper.FilterPrintableChars(extraNote)

                    entry.SetValue(Now)
                    entry.SetValue(LogLevel.DEBUGGING)
                    entry.SetValue(StringLookup.GetString(1624573534))
                    entry.SetMessage(StringLookup.GetString(1624680370) & itemNo & StringLookup.GetString(1624573793) & longDescription)
                    logger.WriteEntry(entry)

                    Dim groupCode As String
                    Try
                        groupCode = .GetString(7)
                    Catch
                        ' A failed group read falls back to a looked-up default code rather than
                        ' an empty string, and registers no read error.
                        groupCode = StringLookup.GetString(1624635934)
                    End Try

                    Dim baseCost As Decimal
                    Try
                        baseCost = .GetDecimal(8)
                    Catch
                        baseCost = 0
                        DatabaseHelper.Config.RegisterReadError()
                    End Try

                    Dim price As Decimal
                    Try
                        ' The looked-up price wins. A zero result, or an exception from the
                        ' lookup, falls back to column 9.
                        price = DatabaseHelper.FindDecimalValue(itemNo, DatabaseHelper.DefaultCode, variant1, variant2, variant3, DatabaseHelper.Config.GetChannelName())
                        If price = 0 Then
                            price = .GetDecimal(9)
                        End If
                    Catch
                        Try
                            price = .GetDecimal(9)
                        Catch
                            price = 0
                            DatabaseHelper.Config.RegisterReadError()
                        End Try
                    End Try
                    ' Math.Round defaults to rounding half to even, so 10.125 becomes 10.12 and
                    ' 10.135 becomes 10.14. The rounded price also feeds CreditLimits and the
                    ' regularPrice fallback.
                    price = Math.Round(price, 2)

                    Dim categoryCode As String
                    Try
                        ' A failed category read is silent: it gives an empty string and no read
                        ' error.
                        categoryCode = .GetString(10)
                    Catch
                        categoryCode = String.Empty
                    End Try

                    Dim recordId As String
                    Try
                        ' InsertRecordReturnId overwrites recordId further down, before it reaches
                        ' BuildPosProduct.
                        recordId = .GetString(11)
                    Catch
                        recordId = String.Empty
                        DatabaseHelper.Config.RegisterReadError()
                    End Try

                    Try
                        ' Column 12 is read only to test it. The value is discarded, and a failure
                        ' clears recordId and registers a read error.
                        .GetString(12)
                    Catch
                        recordId = String.Empty
                        DatabaseHelper.Config.RegisterReadError()
                    End Try

                    Dim variantType1 As String
                    Try
                        variantType1 = .GetString(13)
                        ' Upper-casing makes the type comparisons below match regardless of the
                        ' case stored in the row.
                        variantType1 = variantType1.ToUpper
                    Catch
                        variantType1 = String.Empty
                        DatabaseHelper.Config.RegisterReadError()
                    End Try
                    Dim variantType2 As String
                    Try
                        variantType2 = .GetString(14)
                        variantType2 = variantType2.ToUpper
                    Catch
                        variantType2 = String.Empty
                        DatabaseHelper.Config.RegisterReadError()
                    End Try
                    Dim variantType3 As String
                    Try
                        variantType3 = .GetString(15)
                        variantType3 = variantType3.ToUpper
                    Catch
                        variantType3 = String.Empty
                        DatabaseHelper.Config.RegisterReadError()
                    End Try

                    Dim captionKey As String
                    Try
                        ' Named-column access throws when the column is absent from the result
                        ' set, giving an empty key. A DBNull value turns into an empty string
                        ' through ToString. Neither case registers a read error.
                        captionKey = reader(StringLookup.GetString(1624573097)).ToString
                    Catch
                        captionKey = String.Empty
                    End Try
                    Dim headerKey As String
                    Try
                        headerKey = reader(StringLookup.GetString(1624573074)).ToString
                    Catch
                        headerKey = String.Empty
                    End Try
                    Dim footerKey As String
                    Try
                        footerKey = reader(StringLookup.GetString(1624573063)).ToString
                    Catch
                        footerKey = String.Empty
                    End Try


                    Dim regularPrice As Decimal
                    Try
                        ' When column 16 cannot be read, the regular price falls back to the
                        ' rounded price worked out above.
                        regularPrice = .GetDecimal(16)
                    Catch
                        regularPrice = price
                        DatabaseHelper.Config.RegisterReadError()
                    End Try

                    Dim groupName As String
                    Try
                        groupName = .GetString(17)
                    Catch
                        groupName = String.Empty
                        DatabaseHelper.Config.RegisterReadError()
                    End Try

                    Dim aliasName As String
                    Try
                        ' The alias comes from the column 18 code passed through GetAliasByCode. A
                        ' failed read and a failed lookup both land in the same catch.
                        aliasName = DatabaseHelper.GetAliasByCode(.GetString(18))
                    Catch
                        aliasName = String.Empty
                        DatabaseHelper.Config.RegisterReadError()
                    End Try

                    Dim costValue As Decimal
                    ' If the configured cost source matches either looked-up value, cost comes
                    ' from OrderDataAccess2 with no exception handling. Otherwise it comes from
                    ' column 19, falling back silently to 0.
                    If DatabaseHelper.Config.GetCostSource = StringLookup.GetString(1624573762) Or DatabaseHelper.Config.GetCostSource = StringLookup.GetString(1624725871) Then
                        costValue = OrderDataAccess2.LookupDecimalValue(itemNo, DatabaseHelper.DefaultCode)
                    Else
                        Try
                            costValue = .GetDecimal(19)
                        Catch
                            costValue = 0
                        End Try
                    End If


                    Dim amounts As New AmountRecord
                    ' The new AmountRecord is discarded at once and replaced by the returned
                    ' quote, whose amounts 02 to 07 go into the product.
                    amounts = DatabaseHelper.FindPriceQuote(itemNo, DatabaseHelper.DefaultCode, variant1, variant2, variant3)

                    Dim priceInfo As New PriceResult
                    ' Sale price, sale start and sale end all come from this result, which is
                    ' computed from the rounded price and the group code.
                    priceInfo = CreditLimits.GetCreditLimit(itemNo, price, groupCode, DatabaseHelper.Config.GetPriceLevel, variant1, variant2, variant3, StringLookup.GetString(1624750895))

                    Dim salePrice As Decimal = priceInfo.GetSalePrice
                    Dim saleStart As Date = priceInfo.GetSaleStart
                    Dim saleEnd As Date = priceInfo.GetSaleEnd

                    ' Example: itemNo "A1", variants "RED" and "L", and a Separator of "-". With
                    ' OmitEmptyVariants off, the SKU is "A1-RED-L", and variant2 is always
                    ' included. With it on, variant2 is added only when it differs from the
                    ' looked-up comparison value. variant3 follows that same test in both cases.
                    If DatabaseHelper.Config.OmitEmptyVariants = False Then
                        skuText = itemNo & DatabaseHelper.Separator & variant1 & DatabaseHelper.Separator & variant2
                    Else
                        skuText = itemNo & DatabaseHelper.Separator & variant1
                        If variant2 <> StringLookup.GetString(1624675020) Then
                            skuText = skuText & DatabaseHelper.Separator & variant2
                        End If
                    End If
                    If variant3 <> StringLookup.GetString(1624675020) Then
                        skuText = skuText & DatabaseHelper.Separator & variant3
                    End If

                    Dim primaryVariant As String = String.Empty
                    Dim secondaryVariant As String = String.Empty
                    ' Variant 1 takes precedence over 2, and 2 over 3: the first variant whose
                    ' type equals the looked-up code becomes primary. If none match,
                    ' primaryVariant stays empty. The secondary choice below follows the same
                    ' order with a different code.
                    If variantType1 = StringLookup.GetString(1624572776) Then
                        primaryVariant = variant1
                    Else
                        If variantType2 = StringLookup.GetString(1624572776) Then
                            primaryVariant = variant2
                        Else
                            If variantType3 = StringLookup.GetString(1624572776) Then
                                primaryVariant = variant3
                            End If
                        End If
                    End If

                    If variantType1 = StringLookup.GetString(1624572772) Then
                        secondaryVariant = variant1
                    Else
                        If variantType2 = StringLookup.GetString(1624572772) Then
                            secondaryVariant = variant2
                        Else
                            If variantType3 = StringLookup.GetString(1624572772) Then
                                secondaryVariant = variant3
                            End If
                        End If
                    End If
                    Dim settings As New ReportSettings
                    ' Caption text from the loaded settings is always used. Header and footer text
                    ' are used only when their key column is non-blank.
                    settings = DatabaseHelper.LoadLookupResults(itemNo, variant1, variant2, variant3)

                    Dim captionCode, captionText, headerCode, headerText, footerCode, footerText As String
                    captionCode = captionKey
                    captionText = settings.GetCaption
                    headerCode = headerKey
                    If Len(Trim(headerKey)) > 0 Then
                        headerText = settings.GetHeader
                    Else
                        headerText = String.Empty
                    End If
                    footerCode = footerKey
                    If Len(Trim(footerKey)) > 0 Then
                        footerText = settings.GetFooter
                    Else
                        footerText = String.Empty
                    End If

                    ' With record counting on, quantity from column 3 is replaced by the count
                    ' returned by InsertRecordCount or InsertRecordCountWithKey. A return value of
                    ' 987654321 stops the loop, leaving any later rows unread. Products already
                    ' batched are still sent after the loop.
                    If DatabaseHelper.Config.CountRecordsEnabled Then
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.DEBUGGING)
                        entry.SetMessage(StringLookup.GetString(1624692651) & itemNo & StringLookup.GetString(1624573757))
                        logger.WriteEntry(entry)

                        If DatabaseHelper.Config.UseLookupKey Then
                            quantity = DatabaseHelper.InsertRecordCountWithKey(itemNo, variant1, variant2, variant3, DatabaseHelper.Config.GetLookupKey)
                        Else
                            quantity = DatabaseHelper.InsertRecordCount(itemNo, variant1, variant2, variant3)
                        End If

                        If Not quantity = 987654321 Then
                        Else
                            entry.SetValue(Now)
                            entry.SetValue(LogLevel.CRITICAL)
                            entry.SetMessage(StringLookup.GetString(1624572755) & itemNo)
                            logger.WriteEntry(entry)
                            ' The stopped row counts as read, so a single item is not marked
                            ' synced without it.
                            rowCount = rowCount + 1
                            Exit Do
                        End If
                    Else
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.DEBUGGING)
                        entry.SetMessage(StringLookup.GetString(1624692651) & itemNo & StringLookup.GetString(1624572700))
                        logger.WriteEntry(entry)
                    End If

                    ' The override runs after the 987654321 check above but before the eligibility
                    ' test below, so the test sees the overridden quantity.
                    If DatabaseHelper.Config.OverrideQuantity = True Then
                        If DatabaseHelper.HasRecord(itemNo) Then
                            quantity = DatabaseHelper.CountByColumn(itemNo, DatabaseHelper.Config.GetCountColumn)
                        End If
                    End If

                    recordId = DatabaseHelper.InsertRecordReturnId(itemNo, variant1, variant2, variant3, StringLookup.GetString(1624750895))

                    Dim attributeValue As String = DatabaseHelper.GetScalarString(itemNo, attributeName)
                    Dim stockAmount As Decimal
                    ' The stock amount is passed on as text, formatted with the current culture's
                    ' number format.
                    stockAmount = OrderDataAccess2.GetStockAmount(itemNo)
                    Dim stockText As String
                    stockText = stockAmount.ToString
                    Dim groupCodeValue As String = groupCode
                    ' VB's And evaluates every operand. LogIfPrefixMatches is therefore called for
                    ' each row that reaches here, even when product sync is off or the quantity
                    ' check already failed.
                    If DatabaseHelper.Config.ProductSyncEnabled And quantity <> 987654321 And Not DatabaseHelper.LogIfPrefixMatches(itemNo) Then

                        batchCount = batchCount + 1
                        ' Each append grows both arrays by one and keeps their indexes aligned, so
                        ' productItemNos(i) always names the item behind products(i).
                        ReDim Preserve products(batchCount - 1)
                        ReDim Preserve productItemNos(batchCount - 1)
                        productItemNos(batchCount - 1) = itemNo
                        products(batchCount - 1) = New POSProduct
                        ' Math.Floor rounds quantity down, so 3.7 becomes 3 and -0.5 becomes -1.
                        ' itemNo fills three separate positions in the product.
                        products(batchCount - 1) = OrderDataAccess2.BuildPosProduct(itemNo, Math.Floor(quantity), itemNo, skuText, description, longDescription, itemNo, baseCost, categoryCode, recordId, salePrice, saleStart, saleEnd, secondaryVariant, primaryVariant, captionCode, captionText, headerCode, headerText, footerCode, footerText, regularPrice, groupName, aliasName, costValue, amounts.GetAmount02, amounts.GetAmount03, amounts.GetAmount04, amounts.GetAmount05, amounts.GetAmount06, amounts.GetAmount07, extraName, extraNote, attributeName, attributeValue, price, StringLookup.GetString(1624573921), StringLookup.GetString(1624750895), StringLookup.GetString(1624572679), variant1, StringLookup.GetString(1624572914), variant2, StringLookup.GetString(1624572905), variant3, customField1, stockText, customField2, groupCodeValue)

                    End If

                    ' Counted for every row reaching this point, including rows filtered out
                    ' above. This is what can make rowCount differ from batchCount.
                    rowCount = rowCount + 1

                    ' Clearing these values means a failed read in the next row yields an empty
                    ' value, not this row's value.
                    variantType1 = String.Empty
                    variantType2 = String.Empty
                    variantType3 = String.Empty
                    variant1 = String.Empty
                    variant2 = String.Empty
                    variant3 = String.Empty
                    primaryVariant = String.Empty
                    secondaryVariant = String.Empty

                    ' Only FullCatalog sends mid-loop, once batchCount reaches the batch size.
                    ' Example: with a size of 50, 50 is greater than 49, so the send happens when
                    ' the 50th product is appended. SingleItem keeps every product until after the
                    ' loop.
                    If mode = DatabaseHelper.SyncMode.FullCatalog And batchCount > (DatabaseHelper.Config.GetBatchSize - 1) Then
                        Try
                            ' A failed send is logged and skips all per-product follow-up for this
                            ' batch.
                            results = OrderDataAccess2.UpdatePosProducts(products)
                        Catch ex As Exception
                            entry.SetValue(Now)
                            entry.SetValue(LogLevel.ERRORS)
                            entry.SetMessage(ex.Message)
                            logger.WriteEntry(entry)
                            results = Nothing
                        End Try
                        If Not results Is Nothing Then
                            Dim result As String = Nothing
                            ' Results are matched to products by position. A product counts as
                            ' accepted only when its result equals its ItemIntegrationId followed
                            ' by a fixed looked-up suffix.
                            For index As Integer = 0 To (results.Count - 1)
                                result = results(index)
                                Dim integrationId As String = products(index).ItemIntegrationId
                                If result = products(index).ItemIntegrationId & StringLookup.GetString(1624573904) Then
                                    entry.SetValue(Now)
                                    entry.SetValue(LogLevel.EVENTS)
                                    entry.SetMessage(products(index).ItemIntegrationId & StringLookup.GetString(1624573888) & DatabaseHelper.DefaultCode & StringLookup.GetString(1624573881) & Math.Floor(products(index).QuantityOnHand).ToString & StringLookup.GetString(1624573869) & DatabaseHelper.Config.GetChannelName & StringLookup.GetString(1624755181) & products(index).ListPrice & StringLookup.GetString(1624573851) & products(index).SalePrice & StringLookup.GetString(1624573838) & products(index).SaleStart.ToString & StringLookup.GetString(1624573559) & products(index).SaleEnd.ToString & StringLookup.GetString(1624672402))
                                    logger.WriteEntry(entry)
                                    ' Four lookups keyed by CustomSKU and DefaultCode supply the
                                    ' bin location. A failed UpdateBinLocation is logged and the
                                    ' remaining steps still run.
                                    Dim lookupValue As String = OrderDataAccess2.LookupValue(products(index).CustomSKU, DatabaseHelper.DefaultCode)
                                    Dim lookupText As String = OrderDataAccess2.LookupText(products(index).CustomSKU, DatabaseHelper.DefaultCode)
                                    Dim lookupCode As String = OrderDataAccess2.LookupCode(products(index).CustomSKU, DatabaseHelper.DefaultCode)
                                    Dim lookupName As String = OrderDataAccess2.LookupName(products(index).CustomSKU, DatabaseHelper.DefaultCode)
                                    Try
                                        OrderDataAccess2.UpdateBinLocation(products(index).ItemIntegrationId, lookupValue, lookupText, lookupCode, lookupName)
                                    Catch ex As Exception
                                        entry.SetValue(Now)
                                        entry.SetValue(LogLevel.ERRORS)
                                        entry.SetMessage(ex.Message)
                                        logger.WriteEntry(entry)
                                    End Try

                                    If DatabaseHelper.Config.SendAttributesEnabled Then
                                        ProductAttributeSender.SubmitProductAttributes(products(index).ItemIntegrationId, products(index).CustomSKU)
                                        ProductAttributeSender.SendSingleAttribute(products(index).ItemIntegrationId, products(index).CustomSKU)
                                    End If

                                    ' Because And evaluates both sides, ChangeTable.Rows is read
                                    ' even when change notification is off.
                                    If DatabaseHelper.Config.NotifyChangesEnabled And DatabaseHelper.CachedTables.ChangeTable.Rows.Count > 0 Then
                                        ChangeNotifier.PushProductAttributes(productItemNos(index), products(index).ItemIntegrationId)
                                    End If

                                    ' The stock load uses the same lookup-key choice as the record
                                    ' count step, and passes the product's custom07 to custom09
                                    ' values.
                                    If DatabaseHelper.Config.UpdateStockEnabled Then
                                        If DatabaseHelper.Config.UseLookupKey Then
                                            InventoryUpdater.LoadLocationStockByKeys(products(index).ItemIntegrationId, products(index).CustomSKU, products(index).custom07value, products(index).custom08value, products(index).custom09value, DatabaseHelper.Config.GetLookupKey)
                                        Else
                                            InventoryUpdater.LoadLocationStockByParams(products(index).ItemIntegrationId, products(index).CustomSKU, products(index).custom07value, products(index).custom08value, products(index).custom09value)
                                        End If
                                    End If

                                    DatabaseHelper.LogTimestampedEvent(products(index).CustomSKU)

                                    ' An accepted product ends with UpsertRecord keyed by its
                                    ' CustomSKU. The else branch sends a rejected one to
                                    ' ReadIntegerValue and logs its result text as critical.
                                    DatabaseHelper.UpsertRecord(products(index).CustomSKU, products(index).CustomSKU)
                                    ' Resetting here does not shorten the For, which runs over
                                    ' results.Count.
                                    batchCount = 0
                                Else
                                    DatabaseHelper.ReadIntegerValue(products(index).CustomSKU)
                                    entry.SetValue(Now)
                                    entry.SetValue(LogLevel.CRITICAL)
                                    entry.SetMessage(result)
                                    logger.WriteEntry(entry)
                                End If
                            Next
                        End If
                        ' A failed send drops the batch; otherwise every later row would send it
                        ' again.
                        batchCount = 0
                    End If

                Loop

            End With

            ' The remaining batch is sent after the connection is closed. The send does not use
            ' this connection.
            connection.Close()

            ' Sends whatever is left over: every product in SingleItem mode, fewer than a full
            ' batch in FullCatalog, or the batch held when the loop stopped on 987654321.
            If batchCount > 0 Then
                Try
                    results = OrderDataAccess2.UpdatePosProducts(products)
                Catch ex As Exception
                    ' Closing again is harmless, since Close on an already closed SqlConnection
                    ' does nothing.
                    connection.Close()
                    entry.SetValue(Now)
                    entry.SetValue(LogLevel.ERRORS)
                    entry.SetMessage(ex.Message)
                    logger.WriteEntry(entry)
                    results = Nothing
                End Try
                If Not results Is Nothing Then
                    Dim result As String = Nothing
                    For index As Integer = 0 To (results.Count - 1)
                        result = results(index)
                        Dim integrationId As String = products(index).ItemIntegrationId
                        If result = products(index).ItemIntegrationId & StringLookup.GetString(1624573904) Then
                            entry.SetValue(Now)
                            entry.SetValue(LogLevel.EVENTS)
                            entry.SetMessage(products(index).ItemIntegrationId & StringLookup.GetString(1624573888) & DatabaseHelper.DefaultCode & StringLookup.GetString(1624573881) & Math.Floor(products(index).QuantityOnHand).ToString & StringLookup.GetString(1624573869) & DatabaseHelper.Config.GetChannelName & StringLookup.GetString(1624755181) & products(index).ListPrice & StringLookup.GetString(1624573851) & products(index).SalePrice & StringLookup.GetString(1624573838) & products(index).SaleStart.ToString & StringLookup.GetString(1624573559) & products(index).SaleEnd.ToString & StringLookup.GetString(1624672402))
                            logger.WriteEntry(entry)
                            Dim lookupValue As String = OrderDataAccess2.LookupValue(products(index).CustomSKU, DatabaseHelper.DefaultCode)
                            Dim lookupText As String = OrderDataAccess2.LookupText(products(index).CustomSKU, DatabaseHelper.DefaultCode)
                            Dim lookupCode As String = OrderDataAccess2.LookupCode(products(index).CustomSKU, DatabaseHelper.DefaultCode)
                            Dim lookupName As String = OrderDataAccess2.LookupName(products(index).CustomSKU, DatabaseHelper.DefaultCode)
                            Try
                                OrderDataAccess2.UpdateBinLocation(products(index).ItemIntegrationId, lookupValue, lookupText, lookupCode, lookupName)
                            Catch ex As Exception
                                entry.SetValue(Now)
                                entry.SetValue(LogLevel.ERRORS)
                                entry.SetMessage(ex.Message)
                                logger.WriteEntry(entry)
                            End Try

                            If DatabaseHelper.Config.SendAttributesEnabled Then
                                ProductAttributeSender.SubmitProductAttributes(products(index).ItemIntegrationId, products(index).CustomSKU)
                                ProductAttributeSender.SendSingleAttribute(products(index).ItemIntegrationId, products(index).CustomSKU)
                            End If

                            If DatabaseHelper.Config.NotifyChangesEnabled And DatabaseHelper.CachedTables.ChangeTable.Rows.Count > 0 Then
                                ChangeNotifier.PushProductAttributes(productItemNos(index), products(index).ItemIntegrationId)
                            End If

                            If DatabaseHelper.Config.UpdateStockEnabled Then
                                If DatabaseHelper.Config.UseLookupKey Then
                                    InventoryUpdater.LoadLocationStockByKeys(products(index).ItemIntegrationId, products(index).CustomSKU, products(index).custom07value, products(index).custom08value, products(index).custom09value, DatabaseHelper.Config.GetLookupKey)
                                Else
                                    InventoryUpdater.LoadLocationStockByParams(products(index).ItemIntegrationId, products(index).CustomSKU, products(index).custom07value, products(index).custom08value, products(index).custom09value)
                                End If
                            End If

                            DatabaseHelper.LogTimestampedEvent(products(index).CustomSKU)
                            ' For the last SingleItem product, a mismatch between products and
                            ' rows read leads to ReadIntegerValue instead of UpsertRecord.
                            ' Example: three rows read, one filtered out, gives batchCount 2 and
                            ' rowCount 3, so the item is not upserted.
                            If mode = DatabaseHelper.SyncMode.SingleItem And index = (results.Count - 1) And batchCount <> rowCount Then
                                DatabaseHelper.ReadIntegerValue(products(index).CustomSKU)
                            Else
                                DatabaseHelper.UpsertRecord(products(index).CustomSKU, products(index).CustomSKU)
                            End If
                        Else
                            DatabaseHelper.ReadIntegerValue(products(index).CustomSKU)
                            entry.SetValue(Now)
                            entry.SetValue(LogLevel.CRITICAL)
                            entry.SetMessage(result)
                            logger.WriteEntry(entry)
                        End If
                    Next
                    batchCount = 0
                End If
            End If

        Catch ex As Exception
            ' itemNo holds the last row's item, or an empty string if the failure came before any
            ' row was read, for example when the connection would not open. ReadIntegerValue
            ' receives that value.
            connection.Close()
            DatabaseHelper.ReadIntegerValue(itemNo)
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetValue(StringLookup.GetString(1624573534))
            entry.SetMessage(itemNo & StringLookup.GetString(1624755181) & ex.Message)
            logger.WriteEntry(entry)

        End Try
        ' Reached on every path, since the outer catch takes every exception type. GC.Collect then
        ' forces a full collection after each call.
        connection.Dispose()
        GC.Collect()
    End Sub

End Module
