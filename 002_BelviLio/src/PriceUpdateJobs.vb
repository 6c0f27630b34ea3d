Imports System.Data.SqlClient
Imports BelviLio.ProductTasks

''' <summary>
''' Module with one job. It reads item rows from the point-of-sale database, builds one product
''' record per item, plus optional records for the unit variants, sends them to the online store in
''' batches and records the result of each send.
''' </summary>
Module PriceUpdateJobs

    ''' <summary>
    ''' Runs one pass for the given update type. When isExpedited is True, rows come from a stored
    ''' procedure; otherwise they come from an inline query. In Initial mode records are sent
    ''' whenever the batch fills. In Update mode every record waits for the single send after the
    ''' read loop. Errors for a single column are absorbed and replaced with defaults. Any other
    ''' exception ends the pass in the outer handler.
    ''' </summary>
    Public Sub ProcessPriceUpdates(ByVal strPOSUpdateType As String, ByVal iUpdateMode As DataAccess2.RunMode, ByVal isExpedited As Boolean)

        Dim strItemIntegrationID As String
        Dim attrSheet As AmountSheet
        ' Records waiting to be sent. Every add resizes the array to the new iCountProduct, so at
        ' each send the array length equals the number of pending records and UpdatePosProducts
        ' receives exactly those. After a send resets the count to 0, the next add shrinks the
        ' array back to one slot and fills index 0 again.
        Dim arrProduct As POSProduct()
        ' Amount groups for the current item, loaded once per row. The base and modifier records
        ' take getters 02 to 07, and each variant record takes its own block of six getters
        ' further down, so one load serves every record the row produces.
        Dim clsAmounts As AmountHolder
        ' Number of records pending in arrProduct, not the number of rows read. One row can add
        ' none, one, or up to seven records, so this count and iCount drift apart as soon as a row
        ' is skipped or has variants.
        Dim iCountProduct As Integer
        ' This and the price-level text below are set only inside the variant Select Case blocks
        ' and are never reset per item. When a later Select Case matches no case, the value chosen
        ' for an earlier variant, or an earlier item, is what gets passed on.
        Dim strAttrCurrency As String
        Dim strAttrPriceLevel As String
        ' Starts each row as the base price. Each variant block then overwrites it with that
        ' variant's price. The base record has already been built by then, and the cost fallback
        ' reads it before any variant runs, so neither sees a variant price.
        Dim decPrice As Decimal
        Dim iCountLoop2 As Integer
        Dim iCountLoop As Integer
        ' Custom SKU for the item, taken from column 3 or from FetchEncodedValue, then from
        ' LookupCode when that gives a blank, and finally cleaned by StripUnsafeChars. The same
        ' value goes into the base, modifier and every variant record of the row.
        Dim strCustomSKU As String
        ' A single log entry object is reused for every message, so each call sets time, level and
        ' text again before logging.
        Dim rtLog As New Logger
        ' Created once and reused for the whole pass. The entry is given the current time and a
        ' level from the string table here, and every later log call resets both before it writes.
        Dim msg As New Logger.LogEntry
        msg.setTime(Now)
        msg.setMessageLogLevel(StringTable.GetText(-1303051762))

        ' Item quantity used for the base and modifier records and as the numerator of each
        ' variant quantity. It can come from column 0, a live lookup, or a row count. These are
        ' applied in that order, and a later source replaces an earlier one.
        Dim decQuantity As Decimal
        Dim UPCACode As String
        ' Opened inside the outer Try and read forward only. Each column is fetched by position
        ' with typed getters, so the inline query and the stored procedure must return the same
        ' columns in the same positions.
        Dim drDataReader As Data.SqlClient.SqlDataReader
        ' Starts as column 8 but is replaced for every record by InsertLogEntry. The last argument
        ' of that call matches the slot text of the record being built.
        Dim strTax As String
        Dim strAttribute1Name As String
        Dim strAttribute2Name As String
        ' Carries the cost allocation for the base and modifier records and the caption for each
        ' variant record. It is the last argument passed to BuildJsonProduct.
        Dim strAttributeCombination As String
        Dim strVendorName As String
        Dim strPrimaryVendorItem As String
        ' Parent identifier shared by the modifier record and every variant record of one item. It
        ' is rebuilt for each item that has at least one caption and is otherwise left as it was.
        Dim strUpcaCodeMods As String
        ' This and the end date below start at one day before the current time. They are then
        ' replaced by the rate state from BuildPOSProduct for each record, so the start-up values
        ' are never sent on their own.
        Dim dtStartDate As DateTime
        Dim dtEndDate As DateTime
        ' Reply from UpdatePosProducts, read as one string per record. Nothing means the send
        ' threw, and in that case no record of the batch is checked or logged individually.
        Dim strExportStore As String()
        ' Sale price taken from the rate state. It is replaced for every record, so the base
        ' record and each variant carry the rate computed for them.
        Dim decPriceSalePOS As Decimal
        Dim strItemDesc As String
        Dim decCost As Decimal
        Dim strItemGroupId As String
        Dim strItemSdb As String
        ' On-hand value, read once per row and copied unchanged into every record of that row,
        ' variant records included.
        Dim decOnHand As Decimal
        ' A fixed field name from the string table, assigned once at start-up. strFieldValue is
        ' then looked up per item under that name, and both travel together in every record.
        Dim strFieldName As String
        Dim strFieldValue As String
        Dim strAttribute3Name As String
        Dim strAttribute4Name As String
        Dim strAttribute5Name As String
        Dim strAttribute6Name As String
        ' This and the source code are fixed at start-up from the string table and are sent
        ' unchanged on every record, base or variant.
        Dim strStatusCode As String
        Dim strSourceCode As String
        ' This and the next four hold the variant SKUs, each built as item ID, separator and
        ' caption. Each is assigned only when its caption is set, so a value can remain from an
        ' earlier item, but it is only used inside the block that has just set it.
        Dim strAttrSku1 As String
        Dim strAttrSku2 As String
        Dim strAttrSku3 As String
        Dim strAttrSku4 As String
        Dim strAttrSku5 As String
        ' Column 4, or a fixed string-table text when the read fails. It feeds the base rate
        ' calculation, the modifier SKU, and the second attribute name of the modifier record.
        Dim strCostAllocation As String
        Dim strCustSkuMods As String
        ' In the inline branch this stays Nothing if the mode is neither Initial nor Update. The
        ' command then has no text, the reader cannot open, and the outer handler logs the error.
        ' In the expedited branch it is later set to the database name for logging only.
        Dim strSelectQuery As String = Nothing
        ' Opened just before the reader is created and closed after the read loop or in the outer
        ' handler. It is disposed at the end of the method once the Try has finished.
        Dim connMSSQL As New Data.SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmdSelect As New Data.SqlClient.SqlCommand
        ' Column 5. It is passed to the base and modifier records and to their coupon sync.
        ' Variant records and their coupon sync use the variant's AmountC instead.
        Dim decPrimaryVendorCost As Decimal
        Dim RMS_Conn_String As String = Nothing
        ' Three database-type values select one string-table text and any other value selects the
        ' second. The chosen text is spliced into the inline query only, and the stored procedure
        ' branch ignores it. With Or, RMSDBType is called three times even when the first
        ' comparison already matches.
        If DataAccess2.Config.RMSDBType() = StringTable.GetText(-1302965782) Or DataAccess2.Config.RMSDBType() = StringTable.GetText(-1302869216) Or DataAccess2.Config.RMSDBType() = StringTable.GetText(-1302869195) Then
            RMS_Conn_String = StringTable.GetText(-1303051529)
        Else
            RMS_Conn_String = StringTable.GetText(-1303051624)
        End If

        ' Decides how rows are fetched. The inline branch splices configuration values into the
        ' SQL text, while the expedited branch passes every one of them as a named procedure
        ' parameter.
        If Not isExpedited Then
            If iUpdateMode = DataAccess2.RunMode.Initial Then
                ' The Initial query also takes the configured price level; the Update query does
                ' not. Both build the batch size and database names into the text, while the
                ' update type and backup folder go in as parameters.
                strSelectQuery = StringTable.GetText(-1303051933) & DataAccess2.Config.iRecordsPerRequest() & StringTable.GetText(-1303051998) & DataAccess2.Config.sDatabaseName() & StringTable.GetText(-1303099794) & DataAccess2.Config.sDatabaseName() & StringTable.GetText(-1303099863) & DataAccess2.SchemaName & StringTable.GetText(-1303051901) & RMS_Conn_String & StringTable.GetText(-1303052175) & DataAccess2.SchemaName & StringTable.GetText(-1303092329) & DataAccess2.Config.iPriceLevel() & StringTable.GetText(-1303092639)
            ElseIf iUpdateMode = DataAccess2.RunMode.Update Then
                ' Shares its leading fragments with the Initial query. The batch size, the
                ' database name twice, the schema and the selected text therefore appear in the
                ' same order. Only the closing part differs, and no price level is spliced in.
                strSelectQuery = StringTable.GetText(-1303052270) & DataAccess2.Config.iRecordsPerRequest() & StringTable.GetText(-1303051998) & DataAccess2.Config.sDatabaseName() & StringTable.GetText(-1303099794) & DataAccess2.Config.sDatabaseName() & StringTable.GetText(-1303099863) & DataAccess2.SchemaName & StringTable.GetText(-1303051901) & RMS_Conn_String & StringTable.GetText(-1303052067)
            End If

            ' The two parameter names below must match placeholders in the query text.
            ' AddWithValue infers each parameter's SQL type from the .NET value it is given.
            cmdSelect.Connection = connMSSQL
            cmdSelect.CommandText = strSelectQuery
            cmdSelect.Parameters.AddWithValue(StringTable.GetText(-1302884414), strPOSUpdateType)
            cmdSelect.Parameters.AddWithValue(StringTable.GetText(-1303030414), DataAccess2.BackupFolder)
        Else

            ' The procedure name is the configured RMS database name wrapped in two string-table
            ' fragments. The CommandType set below makes SqlClient treat this text as a procedure
            ' name rather than a statement.
            cmdSelect = New Data.SqlClient.SqlCommand(StringTable.GetText(-1303101383) & DataAccess2.Config.RMSDBName() & StringTable.GetText(-1303101385),
                                                                 connMSSQL)

            cmdSelect.CommandType = CommandType.StoredProcedure
            cmdSelect.Parameters.AddWithValue(StringTable.GetText(-1303101393), strPOSUpdateType)
            ' Here the price level, batch size and database name go in as parameters in both
            ' modes. The inline query includes the price level only in Initial mode.
            cmdSelect.Parameters.AddWithValue(StringTable.GetText(-1303101424), DataAccess2.Config.iPriceLevel())
            cmdSelect.Parameters.AddWithValue(StringTable.GetText(-1303101436), DataAccess2.BackupFolder)
            cmdSelect.Parameters.AddWithValue(StringTable.GetText(-1303101198), DataAccess2.Config.iRecordsPerRequest())
            cmdSelect.Parameters.AddWithValue(StringTable.GetText(-1303101223), DataAccess2.Config.sDatabaseName())

            ' The mode parameter gets one string-table text for Initial and another for Update.
            ' The same two texts serve as the slot arguments of the base record and the first
            ' variant further down.
            If iUpdateMode = DataAccess2.RunMode.Initial Then
                ' If the mode is neither Initial nor Update, this parameter is left out of the
                ' procedure call.
                cmdSelect.Parameters.AddWithValue(StringTable.GetText(-1303101237), StringTable.GetText(-1302975834))
            ElseIf iUpdateMode = DataAccess2.RunMode.Update Then
                cmdSelect.Parameters.AddWithValue(StringTable.GetText(-1303101237), StringTable.GetText(-1302965345))
            End If

            ' In this branch the empty-result log below shows the database name, not query text.
            strSelectQuery = DataAccess2.Config.RMSDBName()
        End If
        ' These start-up values are replaced for every row before they reach a record. They matter
        ' only if an early failure sends control to the outer handler, which logs the item ID as
        ' it stands.
        strItemIntegrationID = Nothing
        decPriceSalePOS = Nothing
        dtStartDate = DateTime.Now.AddDays(-1)
        dtEndDate = DateTime.Now.AddDays(-1)

        ' Unit-of-measure values fetched for each successful reply entry and written back through
        ' UpdateProductBinLocation. They are reassigned for every entry, so nothing carries from
        ' one record to the next.
        Dim strUOM_SHORT_CODE As String = String.Empty
        Dim strUOM_CONV_FACTOR As String = String.Empty
        Dim strUOM_PRICING_BY As String = String.Empty
        Dim strUOM_PRICING_BY_DESC As String = String.Empty

        Dim planPromo As New PlanPromoDataSet
        ' Counts rows read, including rows that produce no record and the row that triggers the
        ' stop value. It is compared with iCountProduct on the last entry of an Update send.
        Dim iCount As Integer = 0

        strAttribute1Name = String.Empty
        strAttribute2Name = String.Empty
        strAttribute3Name = String.Empty
        strAttribute4Name = String.Empty
        strAttribute5Name = String.Empty
        strAttribute6Name = String.Empty
        decOnHand = Nothing
        ' Fixed field name passed to GetFieldValue for every item. It is sent in every record
        ' beside the value looked up under it.
        strFieldName = StringTable.GetText(-1303066855)
        strFieldValue = Nothing
        strStatusCode = StringTable.GetText(-1303030386)
        Dim strMaxAmount As String = Nothing
        strSourceCode = StringTable.GetText(-1303050377)
        strAttributeCombination = Nothing
        strAttrSku1 = Nothing
        strAttrSku2 = Nothing
        strAttrSku3 = Nothing
        strAttrSku4 = Nothing
        strAttrSku5 = Nothing
        Dim strAppFileName As String
        Dim strAppFileName2 As String
        Dim dtVendor As DataSet
        ' Despite the names, this and the next four hold each variant's computed quantity: item
        ' quantity divided by AmountA / AmountB, or 0 when any of the three values is not above
        ' zero.
        Dim decAttrPrice1 As Decimal = Nothing
        Dim decAttrPrice2 As Decimal = Nothing
        Dim decAttrPrice3 As Decimal = Nothing
        Dim decAttrPrice4 As Decimal = Nothing
        Dim decAttrPrice5 As Decimal = Nothing
        strAttrCurrency = Nothing
        strAttrPriceLevel = Nothing
        ' Starting at zero means the first added record resizes the array to length 1 and lands at
        ' index 0.
        iCountProduct = 0
        ' VB array bounds are upper bounds, so this creates one slot. The first resize keeps that
        ' length.
        arrProduct = New POSProduct(iCountProduct) {}

        ' In Initial mode the record count is logged before reading a normal run. An expedited run
        ' calls the insert procedure first, before the reader opens.
        If iUpdateMode = DataAccess2.RunMode.Initial And (Not isExpedited) Then
            ' Runs before the connection opens and outside the Try. An exception here leaves the
            ' method before any row is read.
            DataAccess2.LogRecordCount()
        ElseIf iUpdateMode = DataAccess2.RunMode.Initial And isExpedited Then
            ' ExecuteInsertProc receives the update type and also runs outside the Try, before the
            ' reader opens. Its work is therefore done before the procedure below selects rows.
            DataAccess2.ExecuteInsertProc(strPOSUpdateType)
        End If

        Try
            ' From here on, including the final send, any exception that is not caught locally
            ' goes to the outer handler. That handler logs the last item ID and passes it to
            ' GetCountByKey2.
            connMSSQL.Open()
            ' HasRows is read before the first Read. An empty result therefore runs the loop zero
            ' times and, with no records pending, skips the final send.
            drDataReader = cmdSelect.ExecuteReader()
            ' An empty result is logged only in Update mode. GetCountByKey2 is then called with
            ' the update type.
            If (Not drDataReader.HasRows) And iUpdateMode = DataAccess2.RunMode.Update Then
                msg.setTime(Now)
                msg.setMessageLogLevel(LogLevel.INFORMATIONAL)
                msg.setMessageText(StringTable.GetText(-1303031450) & strSelectQuery)
                rtLog.Log(msg)
                ' Receives the update type itself rather than an item ID. Elsewhere in this method
                ' the same call receives item IDs or custom SKUs.
                DataAccess2.GetCountByKey2(strPOSUpdateType)
            End If
            ' One pass per item row. Each pass recomputes the row's fields, adds zero or more
            ' records, and in Initial mode may send the batch.
            Do While drDataReader.Read
                Try
                    ' Each column is read in its own Try so that a null or mistyped value in one
                    ' column (GetString and GetDecimal throw on DBNull) only defaults that field
                    ' and does not drop the item. Both query forms must keep this column order: 0
                    ' quantity, 1 item ID, 2 code, 3 custom SKU, 4 cost allocation, 5 vendor cost,
                    ' 6 price, 7 description, 8 tax, 9 cost, 10 group, 11 the value passed to
                    ' LookupTitle, 12 on hand.
                    strItemIntegrationID = drDataReader.GetString(1)
                Catch
                    ' An unreadable ID becomes empty, and every lookup keyed on the ID then runs
                    ' with that empty string for this row.
                    strItemIntegrationID = String.Empty
                End Try

                Try
                    ' A null quantity becomes 0. That also makes every variant quantity 0, because
                    ' the ratio is applied only to positive quantities.
                    decQuantity = drDataReader.GetDecimal(0)
                Catch
                    decQuantity = Nothing
                End Try

                Try
                    ' Column 2. A blank or null value is replaced through LookupDescription below
                    ' before the cleaning step.
                    UPCACode = drDataReader.GetString(2)
                Catch
                    UPCACode = Nothing
                End Try

                Try
                    ' In VB, Len(Trim(Nothing)) is 0, so a null code as well as a blank one
                    ' triggers the lookup.
                    If Len(Trim(UPCACode)) = 0 Then
                        ' The lookup is keyed by item ID. If it throws, the catch sets the code to
                        ' Nothing and logs the exception text at error level, and the row goes on.
                        UPCACode = DataAccess2.LookupDescription(strItemIntegrationID)
                        msg.setTime(Now)
                        msg.setMessageLogLevel(LogLevel.DEBUGGING)
                        msg.setMessageText(StringTable.GetText(-1303050400))
                        rtLog.Log(msg)
                    End If
                Catch ex As Exception
                    UPCACode = Nothing

                    msg.setTime(Now)
                    msg.setMessageLogLevel(LogLevel.ERRORS)
                    msg.setMessageText(ex.Message)
                    rtLog.Log(msg)
                End Try

                ' When a custom SKU is required, column 3 is ignored and the value always comes
                ' from FetchEncodedValue.
                If Not DataAccess2.Config.IsCustomSKURequired() Then
                    Try
                        strCustomSKU = drDataReader.GetString(3)
                    Catch
                        strCustomSKU = Nothing
                    End Try
                Else
                    Try
                        ' FetchEncodedValue is keyed by item ID. A throw leaves the SKU Nothing,
                        ' which then sends it on to LookupCode in the next block.
                        strCustomSKU = DataAccess2.FetchEncodedValue(strItemIntegrationID)
                    Catch
                        strCustomSKU = Nothing
                    End Try
                End If

                Try
                    If Len(Trim(strCustomSKU)) = 0 Then
                        ' Fallback for an empty SKU from either source. A throw here leaves the
                        ' SKU Nothing and logs the message at error level.
                        strCustomSKU = DataAccess2.LookupCode(strItemIntegrationID)

                        msg.setTime(Now)
                        msg.setMessageLogLevel(LogLevel.DEBUGGING)
                        msg.setMessageText(StringTable.GetText(-1303050438))
                        rtLog.Log(msg)
                    End If
                Catch ex As Exception
                    strCustomSKU = Nothing

                    msg.setTime(Now)
                    msg.setMessageLogLevel(LogLevel.ERRORS)
                    msg.setMessageText(ex.Message)
                    rtLog.Log(msg)
                End Try

                ' This call is outside any Try. If it throws, the read loop ends and the outer
                ' handler runs.
                dtVendor = DataAccess2.LoadDataSet(strItemIntegrationID)

                ' Cleared first so that a failed read below cannot leave the previous item's
                ' vendor values in place.
                strVendorName = Nothing
                strPrimaryVendorItem = Nothing

                Try

                    ' Rows(0) throws when the vendor table is empty, which leaves the vendor name
                    ' as Nothing.
                    strVendorName = dtVendor.Tables(StringTable.GetText(-1303095154)).Rows(0)(0).ToString()

                Catch
                    strVendorName = Nothing
                End Try

                Try

                    ' Same first row, second column. It is read in its own Try so that a row
                    ' lacking this column still keeps the vendor name read above.
                    strPrimaryVendorItem = dtVendor.Tables(StringTable.GetText(-1303095154)).Rows(0)(1).ToString()

                Catch
                    strPrimaryVendorItem = Nothing
                End Try

                ' In VB a string compared with Nothing is compared with the empty string. So any
                ' non-empty value, including one made only of spaces, goes through
                ' StripUnsafeChars. Empty and null values end up as Nothing.
                If UPCACode <> Nothing Or Len(Trim(UPCACode)) <> 0 Then
                    ' The cleaned value replaces the raw one, so the record builder, the debug
                    ' line below and every variant record see only the cleaned form.
                    UPCACode = DataAccess2.StripUnsafeChars(UPCACode)
                Else
                    UPCACode = Nothing
                End If

                If strCustomSKU <> Nothing Or Len(Trim(strCustomSKU)) <> 0 Then
                    strCustomSKU = DataAccess2.StripUnsafeChars(strCustomSKU)
                Else
                    strCustomSKU = Nothing
                End If

                If strVendorName <> Nothing Or Len(Trim(strVendorName)) <> 0 Then
                    strVendorName = DataAccess2.StripUnsafeChars(strVendorName)
                Else
                    strVendorName = Nothing
                End If

                If strPrimaryVendorItem <> Nothing Or Len(Trim(strPrimaryVendorItem)) <> 0 Then
                    strPrimaryVendorItem = DataAccess2.StripUnsafeChars(strPrimaryVendorItem)
                Else
                    strPrimaryVendorItem = Nothing
                End If

                ' Logs the item ID and the cleaned custom SKU before any price lookup runs, so a
                ' failure in the price step follows this line in the log.
                msg.setTime(Now)
                msg.setMessageLogLevel(LogLevel.DEBUGGING)
                msg.setMessageLogLevel(StringTable.GetText(-1303051762))
                msg.setMessageText(StringTable.GetText(-1303092042) & strItemIntegrationID & StringTable.GetText(-1303050495) & strCustomSKU)
                rtLog.Log(msg)

                Try
                    ' Column 4. On failure, the fixed text used instead goes into the base rate
                    ' calculation and the modifier SKU just as a real value would.
                    strCostAllocation = drDataReader.GetString(4)
                Catch ex As Exception
                    strCostAllocation = StringTable.GetText(-1303031476)
                End Try

                Try
                    ' Column 5. A null gives 0 as the vendor cost on the base and modifier
                    ' records.
                    decPrimaryVendorCost = drDataReader.GetDecimal(5)
                Catch
                    decPrimaryVendorCost = Nothing
                End Try

                Try
                    ' The price from GetItemPrice wins. Column 6 is read only when that price is
                    ' exactly 0, or when GetItemPrice throws.
                    decPrice = DataAccess2.GetItemPrice(strItemIntegrationID, DataAccess2.BackupFolder, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), DataAccess2.Config.sRMSDbType())
                    ' Example: GetItemPrice returns 0 and column 6 holds 12.50, so 12.50 is used.
                    ' If it returns 9.99, column 6 is never read. A negative price from the lookup
                    ' is kept as it is.
                    If decPrice = 0 Then
                        decPrice = drDataReader.GetDecimal(6)
                    End If
                Catch
                    Try
                        ' Second fallback. If GetItemPrice threw, column 6 is tried, and if that
                        ' read also fails the price becomes 0.
                        decPrice = drDataReader.GetDecimal(6)
                    Catch
                        decPrice = Nothing
                    End Try
                End Try
                ' Math.Round with no mode uses round-half-to-even: 2.345 becomes 2.34 and 2.355
                ' becomes 2.36. Only this base price is rounded. The variant prices fetched
                ' further down are used as returned.
                decPrice = Math.Round(decPrice, 2)

                Try
                    ' Description, tax, group and the looked-up title fall back to an empty string
                    ' rather than Nothing on failure, so the record builder always receives a
                    ' non-null value for them.
                    strItemDesc = drDataReader.GetString(7)
                Catch
                    strItemDesc = String.Empty
                End Try

                Try
                    strTax = drDataReader.GetString(8)
                Catch
                    strTax = String.Empty
                End Try

                Try
                    ' Column 9 is the cost. A read failure makes the cost equal to the price, so a
                    ' rounded price of 4.99 gives a cost of 4.99.
                    decCost = drDataReader.GetDecimal(9)
                Catch
                    ' The cost falls back to the price, which by now is already rounded to two
                    ' places.
                    decCost = decPrice
                End Try

                Try
                    strItemGroupId = drDataReader.GetString(10)
                Catch
                    strItemGroupId = String.Empty
                End Try

                Try
                    ' Column 11 feeds LookupTitle. A failure in either the column read or the
                    ' lookup gives an empty string.
                    strItemSdb = DataAccess2.LookupTitle(drDataReader.GetString(11))
                Catch
                    strItemSdb = String.Empty
                End Try

                ' For these two source settings the on-hand value comes from a lookup; otherwise
                ' it comes from column 12.
                If DataAccess2.Config.sQuantitySource() = StringTable.GetText(-1303050260) Or DataAccess2.Config.sQuantitySource() = StringTable.GetText(-1302906640) Then
                    ' QueryDecimal is outside any Try. A throw here ends the read loop and passes
                    ' control to the outer handler.
                    decOnHand = SqlDataAccess.QueryDecimal(strItemIntegrationID, DataAccess2.BackupFolder)
                Else
                    Try
                        ' Column 12. A null gives 0 on hand.
                        decOnHand = drDataReader.GetDecimal(12)
                    Catch
                        decOnHand = Nothing
                    End Try
                End If

                ' With live quantity on, column 0 is discarded and the quantity comes from a
                ' lookup, filtered by store when the store filter is on.
                If DataAccess2.Config.bUseLiveQuantity() Then
                    ' The same debug text is written in both branches, so the log alone does not
                    ' show whether the live quantity was used.
                    msg.setTime(Now)
                    msg.setMessageLogLevel(LogLevel.DEBUGGING)
                    msg.setMessageText(StringTable.GetText(-1303087882) & strItemIntegrationID & StringTable.GetText(-1303050275))
                    rtLog.Log(msg)
                    If DataAccess2.Config.bUseStoreFilter() Then
                        ' Neither quantity lookup is wrapped in a Try. A throw here goes to the
                        ' outer handler and ends the pass.
                        decQuantity = DataAccess2.GetQuantityForStore(strItemIntegrationID, DataAccess2.Config.sStoreFilter())
                    Else
                        decQuantity = DataAccess2.GetQuantity(strItemIntegrationID)
                    End If
                    ' The code treats this exact quantity as a stop value. It logs the item as
                    ' critical and leaves the read loop. Rows not yet read are skipped, but
                    ' records already collected are still sent by the block after the loop.
                    If decQuantity = 987654321 Then
                        msg.setTime(Now)
                        msg.setMessageLogLevel(LogLevel.CRITICAL)
                        msg.setMessageText(StringTable.GetText(-1303050301) & strItemIntegrationID)
                        rtLog.Log(msg)
                        ' The stopped row counts as read, so an Update-mode item is not marked
                        ' synced without it.
                        iCount = iCount + 1
                        ' Leaves the read loop. The code after the loop closes the connection and
                        ' sends whatever is pending.
                        Exit Do
                    End If
                Else
                    ' Without live quantity, the column 0 value stays and only the debug line is
                    ' written.
                    msg.setTime(Now)
                    msg.setMessageLogLevel(LogLevel.DEBUGGING)
                    msg.setMessageText(StringTable.GetText(-1303087882) & strItemIntegrationID & StringTable.GetText(-1303050275))
                    rtLog.Log(msg)
                End If

                ' This runs after the live-quantity step, so when it applies the row count
                ' replaces both the column value and the live quantity.
                If DataAccess2.Config.bUseRowCountQuantity() AndAlso DataAccess2.ExistsByName(strItemIntegrationID) Then
                    ' ExistsByName runs only when the row-count setting is on, because AndAlso
                    ' short-circuits. The count goes through CDec, so 42 rows give a quantity of
                    ' 42.
                    decQuantity = CDec(DataAccess2.CountRows(strItemIntegrationID, DataAccess2.Config.sRowCountTable()))
                End If

                clsAmounts = New AmountHolder
                ' The holder created on the line above is replaced at once by the loaded one. The
                ' loaded holder supplies every amount group sent for this row.
                clsAmounts = DataAccess2.LoadAmountHolder(strItemIntegrationID, DataAccess2.BackupFolder, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103))

                ' Holds the rate, effective date and expiry date returned by each BuildPOSProduct
                ' call. It is reassigned for every record of the row.
                Dim rateState As New LoyaltyRateState
                ' The last argument selects the record slot. The same text must be passed to
                ' InsertLogEntry and as the second text argument of BuildJsonProduct for this
                ' record. Each variant block below uses its own matching text in all three calls.
                rateState = PriceCalculator.BuildPOSProduct(strItemIntegrationID, decPrice, strCostAllocation, DataAccess2.Config.sStoreCurrency(), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302975834))
                ' The rate becomes the sale price and its dates become the sale start and end.
                ' These hold for the base and modifier records until a variant block replaces
                ' them.
                decPriceSalePOS = rateState.GetRate()
                dtStartDate = rateState.GetEffectiveDate()
                dtEndDate = rateState.GetExpiryDate()

                ' This overwrites the tax value read from column 8, so the column value is never
                ' sent.
                strTax = DataAccess2.InsertLogEntry(strItemIntegrationID, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302975834))

                ' Looked up once per row. The same value goes into the base, modifier and every
                ' variant record.
                strFieldValue = DataAccess2.GetFieldValue(strItemIntegrationID, strFieldName)
                ' The records carry this string as the max amount for the base and modifier. Each
                ' coupon sync below calls GetAmount again instead of reusing it.
                strMaxAmount = SqlDataAccess.GetAmount(strItemIntegrationID).ToString()
                ' Starts as the cost allocation. Each variant block later replaces it with its own
                ' caption.
                strAttributeCombination = strCostAllocation

                ' These reset the names left over from the previous item's variant records, so the
                ' base record goes out without them. Names 3 to 6 are never assigned after
                ' start-up and stay empty on every record.
                strAttribute1Name = String.Empty
                strAttribute2Name = String.Empty

                ' And does not short-circuit, so LogInvalidPrefix is called for every item, even
                ' when the list flag is off.
                If DataAccess2.Config.bListIncludeAd() And decQuantity <> 987654321 And Not DataAccess2.LogInvalidPrefix(strItemIntegrationID) Then

                    ' Base record for the item, using the item ID in all identifier positions. A
                    ' row that fails this test still counts in iCount but adds no record, no
                    ' coupon or inventory sync, and no variants.
                    iCountProduct = iCountProduct + 1

                    Array.Resize(arrProduct, iCountProduct)

                    arrProduct(iCountProduct - 1) = New POSProduct()
                    ' Math.Floor rounds toward negative infinity, so a quantity of 7.9 is sent as
                    ' 7 and -0.5 as -1. The last string-table argument is the base slot text also
                    ' used in the rate and tax calls above.
                    arrProduct(iCountProduct - 1) = SqlDataAccess.BuildJsonProduct(strItemIntegrationID, Math.Floor(decQuantity),
                              strItemIntegrationID, strItemIntegrationID,
                              UPCACode, strCustomSKU, strItemIntegrationID, decPrimaryVendorCost,
                              strItemDesc, strTax,
                              decPriceSalePOS, dtStartDate, dtEndDate,
                              String.Empty, String.Empty, strAttribute1Name,
                              strAttribute2Name, strAttribute3Name, strAttribute4Name,
                              strAttribute5Name, strAttribute6Name,
                              decCost, strItemGroupId, strItemSdb, decOnHand,
                              clsAmounts.GetAmount02(), clsAmounts.GetAmount03(), clsAmounts.GetAmount04(),
                              clsAmounts.GetAmount05(), clsAmounts.GetAmount06(), clsAmounts.GetAmount07(),
                              strVendorName, strPrimaryVendorItem, strFieldName, strFieldValue, decPrice,
                              StringTable.GetText(-1303050367), StringTable.GetText(-1302975834),
                              String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty,
                              strStatusCode, strMaxAmount, strSourceCode, strAttributeCombination)

                    ' Coupon sync for the base record passes the vendor cost and a fresh GetAmount
                    ' result. PushSingleAttribute then follows for the same item.
                    If DataAccess2.Config.bCouponInc() Then
                        ProductAttributeSync.SyncProductAttributesWithPrices(strItemIntegrationID, strItemIntegrationID, decPrimaryVendorCost, SqlDataAccess.GetAmount(strItemIntegrationID))
                        ProductAttributeSync.PushSingleAttribute(strItemIntegrationID, strItemIntegrationID)
                    End If

                    ' And does not short-circuit, so both tests are evaluated. The modifier table
                    ' rows are read even when the modifier setting is off.
                    If DataAccess2.Config.bModifierInc() And DataAccess2.ApiData.dtModifiers.Rows.Count > 0 Then
                        ProductQueries.SyncProductAttributes(strItemIntegrationID, strItemIntegrationID)
                    End If

                    ' Inventory sync for the base item. It is filtered by the configured store
                    ' when the store filter is on.
                    If DataAccess2.Config.bUseFastAccessTable() Then
                        If DataAccess2.Config.bUseStoreFilter() Then
                            InventorySyncService.SyncInventoryByFilter(strItemIntegrationID, strItemIntegrationID, DataAccess2.Config.sStoreFilter())
                        Else
                            InventorySyncService.SyncInventoryByItem(strItemIntegrationID, strItemIntegrationID)
                        End If
                    End If

                    ' Variant records are built only inside the listing test above. An item that
                    ' fails that test gets no modifier or variant records either.
                    If DataAccess2.Config.bAddMods() Then

                        attrSheet = New AmountSheet
                        ' The empty sheet created on the line above is replaced by the loaded one,
                        ' which the caption checks below then read.
                        attrSheet = DataAccess2.LoadSalesRecords(strItemIntegrationID)

                        ' The variant block runs only when at least one caption is set. For a
                        ' string caption, an empty value counts as Nothing and skips that slot.
                        If attrSheet.FirstCaption() <> Nothing Or attrSheet.SecondCaption() <> Nothing Or attrSheet.ThirdCaption() <> Nothing Or
                        attrSheet.FourthCaption() <> Nothing Or attrSheet.FifthCaption() <> Nothing Then

                            ' The modifier parent record uses the item ID plus a fixed suffix.
                            ' Every variant record below passes this same value as its parent
                            ' identifier.
                            strUpcaCodeMods = strItemIntegrationID & StringTable.GetText(-1302866160)
                            ' SKUs here and in the variant blocks are built as item ID, separator
                            ' and caption. Two variants with the same caption, or a caption equal
                            ' to the cost allocation, produce the same SKU.
                            strCustSkuMods = strItemIntegrationID & StringTable.GetText(-1302866152) & strCostAllocation

                            ' The modifier record names the configured attribute label as its
                            ' first attribute and the cost allocation as its second.
                            strAttribute1Name = DataAccess2.Config.sAttributeLabel()
                            strAttribute2Name = strCostAllocation
                            strAttributeCombination = strCostAllocation

                            ' A row with captions adds this modifier record plus one record per
                            ' set caption, up to six records beyond the base record.
                            iCountProduct = iCountProduct + 1
                            Array.Resize(arrProduct, iCountProduct)
                            arrProduct(iCountProduct - 1) = New POSProduct()

                            ' This record reuses the item quantity and the same amount group 02 to
                            ' 07 as the base record, but carries the suffixed identifiers.
                            arrProduct(iCountProduct - 1) = SqlDataAccess.BuildJsonProduct(strItemIntegrationID, Math.Floor(decQuantity),
                                      strUpcaCodeMods, strCustSkuMods,
                                      UPCACode, strCustomSKU, strUpcaCodeMods, decPrimaryVendorCost,
                                      strItemDesc, strTax,
                                      decPriceSalePOS, dtStartDate, dtEndDate,
                                      String.Empty, String.Empty, strAttribute1Name,
                                      strAttribute2Name, strAttribute3Name, strAttribute4Name,
                                      strAttribute5Name, strAttribute6Name,
                                      decCost, strItemGroupId, strItemSdb, decOnHand,
                                      clsAmounts.GetAmount02(), clsAmounts.GetAmount03(), clsAmounts.GetAmount04(),
                                      clsAmounts.GetAmount05(), clsAmounts.GetAmount06(), clsAmounts.GetAmount07(),
                                      strVendorName, strPrimaryVendorItem, strFieldName, strFieldValue, decPrice,
                                      StringTable.GetText(-1303050367), StringTable.GetText(-1302975834),
                                      String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty,
                                      strStatusCode, strMaxAmount, strSourceCode, strAttributeCombination)

                            ' Coupon sync runs twice for this record: once under the parent
                            ' identifier and once under the modifier SKU.
                            If DataAccess2.Config.bCouponInc() Then
                                ProductAttributeSync.SyncProductAttributesWithPrices(strUpcaCodeMods, strItemIntegrationID, decPrimaryVendorCost, SqlDataAccess.GetAmount(strItemIntegrationID))
                                ProductAttributeSync.PushSingleAttribute(strUpcaCodeMods, strItemIntegrationID)
                            End If

                            If DataAccess2.Config.bCouponInc() Then
                                ' Both modifier syncs pass the base item's vendor cost and a fresh
                                ' GetAmount result. The variant blocks below pass the variant's
                                ' AmountC and AmountD instead.
                                ProductAttributeSync.SyncProductAttributesWithPrices(strCustSkuMods, strItemIntegrationID, decPrimaryVendorCost, SqlDataAccess.GetAmount(strItemIntegrationID))
                                ProductAttributeSync.PushSingleAttribute(strCustSkuMods, strItemIntegrationID)
                            End If

                            If DataAccess2.Config.bModifierInc() And DataAccess2.ApiData.dtModifiers.Rows.Count > 0 Then
                                ' Pairs the item ID with the modifier SKU. Each variant block
                                ' pairs the item ID with its own variant SKU.
                                ProductQueries.SyncProductAttributes(strItemIntegrationID, strCustSkuMods)
                            End If

                            If DataAccess2.Config.bUseFastAccessTable() Then
                                If DataAccess2.Config.bUseStoreFilter() Then
                                    ' Period index 0 marks the modifier record. The variant blocks
                                    ' pass 1 to 5 according to caption position.
                                    InventorySyncService.SyncInventoryByPeriodAndStore(strCustSkuMods, strItemIntegrationID, attrSheet, 0, DataAccess2.Config.sStoreFilter())
                                Else
                                    ' Without the store filter, the same period index 0 is passed
                                    ' with no store.
                                    InventorySyncService.SyncInventoryByPeriod(strCustSkuMods, strItemIntegrationID, attrSheet, 0)
                                End If
                            End If

                            If attrSheet.FirstCaption() <> Nothing Then
                                ' Uses the same separator text as the modifier SKU, so variant
                                ' SKUs and the modifier SKU share one form.
                                strAttrSku1 = strItemIntegrationID & StringTable.GetText(-1302866152) & attrSheet.FirstCaption()
                                ' If the database type matches no case, the price level keeps the
                                ' value from the previous variant or item, or Nothing on the first
                                ' use.
                                Select Case DataAccess2.Config.sRMSDbType()
                                    ' Each case compares the RMS database type with a string-table
                                    ' text. The first variant uses one set of seven result texts,
                                    ' and each later variant uses its own set under the same case
                                    ' labels.
                                    Case StringTable.GetText(-1302906208)
                                        strAttrPriceLevel = StringTable.GetText(-1303031495)
                                    Case StringTable.GetText(-1302906169)
                                        strAttrPriceLevel = StringTable.GetText(-1303031507)
                                    Case StringTable.GetText(-1302871539)
                                        strAttrPriceLevel = StringTable.GetText(-1303031521)
                                    Case StringTable.GetText(-1302871303)
                                        strAttrPriceLevel = StringTable.GetText(-1303031551)
                                    Case StringTable.GetText(-1302871307)
                                        strAttrPriceLevel = StringTable.GetText(-1303031309)
                                    Case StringTable.GetText(-1302871327)
                                        strAttrPriceLevel = StringTable.GetText(-1303031323)
                                    Case StringTable.GetText(-1302871331)
                                        strAttrPriceLevel = StringTable.GetText(-1303031337)
                                End Select
                                ' Not in a Try. A throw from this lookup ends the read loop for
                                ' the whole pass. The level passed is the one the switch above
                                ' chose, or the carried-over value.
                                decPrice = DataAccess2.GetItemPrice(strItemIntegrationID, DataAccess2.BackupFolder, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), strAttrPriceLevel)
                                If decPrice = 0 Then
                                    ' When no price is found for this level, the variant's own
                                    ' AmountE is used instead.
                                    decPrice = attrSheet.FirstAmountE()
                                End If
                                ' This uses the same case labels and results as the price-level
                                ' switch above, but keys on the store currency. An unmatched value
                                ' keeps the previous currency text.
                                Select Case DataAccess2.Config.sStoreCurrency()
                                    ' Keys on the store currency but yields the same texts as the
                                    ' price-level switch, so the two values agree whenever both
                                    ' settings hold the same case value.
                                    Case StringTable.GetText(-1302906208)
                                        strAttrCurrency = StringTable.GetText(-1303031495)
                                    Case StringTable.GetText(-1302906169)
                                        strAttrCurrency = StringTable.GetText(-1303031507)
                                    Case StringTable.GetText(-1302871539)
                                        strAttrCurrency = StringTable.GetText(-1303031521)
                                    Case StringTable.GetText(-1302871303)
                                        strAttrCurrency = StringTable.GetText(-1303031551)
                                    Case StringTable.GetText(-1302871307)
                                        strAttrCurrency = StringTable.GetText(-1303031309)
                                    Case StringTable.GetText(-1302871327)
                                        strAttrCurrency = StringTable.GetText(-1303031323)
                                    Case StringTable.GetText(-1302871331)
                                        strAttrCurrency = StringTable.GetText(-1303031337)
                                End Select
                                ' The caption and the mapped currency take the places of the cost
                                ' allocation and the store currency used in the base call.
                                rateState = PriceCalculator.BuildPOSProduct(strItemIntegrationID, decPrice, attrSheet.FirstCaption(), strAttrCurrency, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302965345))
                                ' This variant's rate and dates replace the earlier values. Later
                                ' variants replace them again.
                                decPriceSalePOS = rateState.GetRate()
                                dtStartDate = rateState.GetEffectiveDate()
                                dtEndDate = rateState.GetExpiryDate()
                                strAttribute1Name = DataAccess2.Config.sAttributeLabel()
                                strAttribute2Name = attrSheet.FirstCaption()
                                ' The caption also becomes the second attribute name and the
                                ' attribute combination. The variant record therefore differs from
                                ' the modifier record in these fields.
                                strAttributeCombination = attrSheet.FirstCaption()
                                ' The variant quantity is the item quantity divided by the ratio
                                ' AmountA / AmountB, then floored when the record is built.
                                ' Example: quantity 30, AmountA 12, AmountB 1 gives 30 / 12 = 2.5,
                                ' sent as 2. Quantity 30, AmountA 6, AmountB 2 gives 30 / 3 = 10.
                                ' Both amounts must be above zero, which also keeps the division
                                ' away from zero. The operator is And, not AndAlso, so all three
                                ' getters run every time.
                                If decQuantity > 0 And attrSheet.FirstAmountB() > 0 And attrSheet.FirstAmountA() > 0 Then
                                    ' AmountA / AmountB is divided first. With quantity 10,
                                    ' AmountA 3 and AmountB 1, the result is 10 / 3 = 3.333...,
                                    ' which is sent as 3.
                                    decAttrPrice1 = decQuantity / (attrSheet.FirstAmountA() / attrSheet.FirstAmountB())
                                Else
                                    ' Nothing for a Decimal is 0, so this variant is sent with
                                    ' quantity 0.
                                    decAttrPrice1 = Nothing
                                End If
                                ' Tax for this variant replaces the value used by the previous
                                ' record.
                                strTax = DataAccess2.InsertLogEntry(strItemIntegrationID, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302965345))
                                iCountProduct = iCountProduct + 1
                                Array.Resize(arrProduct, iCountProduct)
                                ' Each add grows the array by one before the new record is stored
                                ' at the last index.
                                arrProduct(iCountProduct - 1) = New POSProduct()
                                ' Variant 1 takes amount group 09 to 14. Variants 2 to 5 take 16
                                ' to 21, 23 to 28, 30 to 35 and 37 to 42. Cost and max amount come
                                ' from the variant's AmountC and AmountD, not from the vendor
                                ' cost.
                                arrProduct(iCountProduct - 1) = SqlDataAccess.BuildJsonProduct(strItemIntegrationID, Math.Floor(decAttrPrice1),
                                          strUpcaCodeMods, strAttrSku1,
                                          UPCACode, strCustomSKU, strUpcaCodeMods, attrSheet.FirstAmountC(),
                                          strItemDesc, strTax,
                                          decPriceSalePOS, dtStartDate, dtEndDate,
                                          String.Empty, String.Empty, strAttribute1Name,
                                          strAttribute2Name, strAttribute3Name, strAttribute4Name,
                                          strAttribute5Name, strAttribute6Name,
                                          decCost, strItemGroupId, strItemSdb, decOnHand,
                                          clsAmounts.GetAmount09(), clsAmounts.GetAmount10(), clsAmounts.GetAmount11(),
                                          clsAmounts.GetAmount12(), clsAmounts.GetAmount13(), clsAmounts.GetAmount14(),
                                          strVendorName, strPrimaryVendorItem, strFieldName, strFieldValue, decPrice,
                                          StringTable.GetText(-1303050367), StringTable.GetText(-1302965345),
                                          String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty,
                                          strStatusCode, attrSheet.FirstAmountD().ToString(), strSourceCode, strAttributeCombination)
                                ' The coupon sync runs only when coupon support is on, keyed by
                                ' this variant's SKU.
                                If DataAccess2.Config.bCouponInc() Then
                                    ' The variant's AmountC and AmountD go to the coupon sync in
                                    ' place of the vendor cost and the item amount.
                                    ProductAttributeSync.SyncProductAttributesWithPrices(strAttrSku1, strItemIntegrationID, attrSheet.FirstAmountC(), attrSheet.FirstAmountD())
                                    ProductAttributeSync.PushSingleAttribute(strAttrSku1, strItemIntegrationID)
                                End If
                                If DataAccess2.Config.bModifierInc() And DataAccess2.ApiData.dtModifiers.Rows.Count > 0 Then
                                    ' The modifier sync for this variant pairs the item ID with
                                    ' the first variant SKU.
                                    ProductQueries.SyncProductAttributes(strItemIntegrationID, strAttrSku1)
                                End If
                                If DataAccess2.Config.bUseFastAccessTable() Then
                                    If DataAccess2.Config.bUseStoreFilter() Then
                                        ' Period index 1 ties this inventory sync to the first
                                        ' caption of the same sheet.
                                        InventorySyncService.SyncInventoryByPeriodAndStore(strAttrSku1, strItemIntegrationID, attrSheet, 1, DataAccess2.Config.sStoreFilter())
                                    Else
                                        InventorySyncService.SyncInventoryByPeriod(strAttrSku1, strItemIntegrationID, attrSheet, 1)
                                    End If
                                End If
                            End If

                            ' The second variant follows the same steps as the first, with its own
                            ' price-level and currency texts, its own slot text, and period index
                            ' 2.
                            If attrSheet.SecondCaption() <> Nothing Then
                                strAttrSku2 = strItemIntegrationID & StringTable.GetText(-1302866152) & attrSheet.SecondCaption()
                                Select Case DataAccess2.Config.sRMSDbType()
                                    Case StringTable.GetText(-1302906208)
                                        strAttrPriceLevel = StringTable.GetText(-1303031367)
                                    Case StringTable.GetText(-1302906169)
                                        strAttrPriceLevel = StringTable.GetText(-1303031379)
                                    Case StringTable.GetText(-1302871539)
                                        strAttrPriceLevel = StringTable.GetText(-1303031393)
                                    Case StringTable.GetText(-1302871303)
                                        strAttrPriceLevel = StringTable.GetText(-1303031423)
                                    Case StringTable.GetText(-1302871307)
                                        strAttrPriceLevel = StringTable.GetText(-1303031693)
                                    Case StringTable.GetText(-1302871327)
                                        strAttrPriceLevel = StringTable.GetText(-1303031707)
                                    Case StringTable.GetText(-1302871331)
                                        strAttrPriceLevel = StringTable.GetText(-1303031721)
                                End Select
                                ' If no price is found for the second level, SecondAmountE is
                                ' used. The lookup itself is outside any Try.
                                decPrice = DataAccess2.GetItemPrice(strItemIntegrationID, DataAccess2.BackupFolder, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), strAttrPriceLevel)
                                If decPrice = 0 Then
                                    decPrice = attrSheet.SecondAmountE()
                                End If
                                Select Case DataAccess2.Config.sStoreCurrency()
                                    Case StringTable.GetText(-1302906208)
                                        strAttrCurrency = StringTable.GetText(-1303031367)
                                    Case StringTable.GetText(-1302906169)
                                        strAttrCurrency = StringTable.GetText(-1303031379)
                                    Case StringTable.GetText(-1302871539)
                                        strAttrCurrency = StringTable.GetText(-1303031393)
                                    Case StringTable.GetText(-1302871303)
                                        strAttrCurrency = StringTable.GetText(-1303031423)
                                    Case StringTable.GetText(-1302871307)
                                        strAttrCurrency = StringTable.GetText(-1303031693)
                                    Case StringTable.GetText(-1302871327)
                                        strAttrCurrency = StringTable.GetText(-1303031707)
                                    Case StringTable.GetText(-1302871331)
                                        strAttrCurrency = StringTable.GetText(-1303031721)
                                End Select
                                rateState = PriceCalculator.BuildPOSProduct(strItemIntegrationID, decPrice, attrSheet.SecondCaption(), strAttrCurrency, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302975842))
                                decPriceSalePOS = rateState.GetRate()
                                dtStartDate = rateState.GetEffectiveDate()
                                dtEndDate = rateState.GetExpiryDate()
                                strAttribute1Name = DataAccess2.Config.sAttributeLabel()
                                strAttribute2Name = attrSheet.SecondCaption()
                                strAttributeCombination = attrSheet.SecondCaption()
                                ' Example: quantity 24, SecondAmountA 4 and SecondAmountB 2 give
                                ' 24 / 2 = 12 units for this variant.
                                If decQuantity > 0 And attrSheet.SecondAmountB() > 0 And attrSheet.SecondAmountA() > 0 Then
                                    decAttrPrice2 = decQuantity / (attrSheet.SecondAmountA() / attrSheet.SecondAmountB())
                                Else
                                    decAttrPrice2 = Nothing
                                End If
                                ' Same tax call as the base record, with the second variant's slot
                                ' text as the last argument.
                                strTax = DataAccess2.InsertLogEntry(strItemIntegrationID, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302975842))
                                iCountProduct = iCountProduct + 1
                                Array.Resize(arrProduct, iCountProduct)
                                arrProduct(iCountProduct - 1) = New POSProduct()
                                ' Uses the modifier's parent identifier together with the second
                                ' variant SKU.
                                arrProduct(iCountProduct - 1) = SqlDataAccess.BuildJsonProduct(strItemIntegrationID, Math.Floor(decAttrPrice2),
                                          strUpcaCodeMods, strAttrSku2,
                                          UPCACode, strCustomSKU, strUpcaCodeMods, attrSheet.SecondAmountC(),
                                          strItemDesc, strTax,
                                          decPriceSalePOS, dtStartDate, dtEndDate,
                                          String.Empty, String.Empty, strAttribute1Name,
                                          strAttribute2Name, strAttribute3Name, strAttribute4Name,
                                          strAttribute5Name, strAttribute6Name,
                                          decCost, strItemGroupId, strItemSdb, decOnHand,
                                          clsAmounts.GetAmount16(), clsAmounts.GetAmount17(), clsAmounts.GetAmount18(),
                                          clsAmounts.GetAmount19(), clsAmounts.GetAmount20(), clsAmounts.GetAmount21(),
                                          strVendorName, strPrimaryVendorItem, strFieldName, strFieldValue, decPrice,
                                          StringTable.GetText(-1303050367), StringTable.GetText(-1302975842),
                                          String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty,
                                          strStatusCode, attrSheet.SecondAmountD().ToString(), strSourceCode, strAttributeCombination)
                                If DataAccess2.Config.bCouponInc() Then
                                    ' The coupon sync passes SecondAmountC and SecondAmountD.
                                    ProductAttributeSync.SyncProductAttributesWithPrices(strAttrSku2, strItemIntegrationID, attrSheet.SecondAmountC(), attrSheet.SecondAmountD())
                                    ProductAttributeSync.PushSingleAttribute(strAttrSku2, strItemIntegrationID)
                                End If
                                If DataAccess2.Config.bModifierInc() And DataAccess2.ApiData.dtModifiers.Rows.Count > 0 Then
                                    ProductQueries.SyncProductAttributes(strItemIntegrationID, strAttrSku2)
                                End If
                                If DataAccess2.Config.bUseFastAccessTable() Then
                                    If DataAccess2.Config.bUseStoreFilter() Then
                                        ' Period index 2 selects the second caption's data from
                                        ' the sheet.
                                        InventorySyncService.SyncInventoryByPeriodAndStore(strAttrSku2, strItemIntegrationID, attrSheet, 2, DataAccess2.Config.sStoreFilter())
                                    Else
                                        InventorySyncService.SyncInventoryByPeriod(strAttrSku2, strItemIntegrationID, attrSheet, 2)
                                    End If
                                End If
                            End If

                            ' The third variant repeats the pattern with its own texts, its slot
                            ' text, and period index 3.
                            If attrSheet.ThirdCaption() <> Nothing Then
                                strAttrSku3 = strItemIntegrationID & StringTable.GetText(-1302866152) & attrSheet.ThirdCaption()
                                Select Case DataAccess2.Config.sRMSDbType()
                                    Case StringTable.GetText(-1302906208)
                                        strAttrPriceLevel = StringTable.GetText(-1303031751)
                                    Case StringTable.GetText(-1302906169)
                                        strAttrPriceLevel = StringTable.GetText(-1303031763)
                                    Case StringTable.GetText(-1302871539)
                                        strAttrPriceLevel = StringTable.GetText(-1303031777)
                                    Case StringTable.GetText(-1302871303)
                                        strAttrPriceLevel = StringTable.GetText(-1303031807)
                                    Case StringTable.GetText(-1302871307)
                                        strAttrPriceLevel = StringTable.GetText(-1303031565)
                                    Case StringTable.GetText(-1302871327)
                                        strAttrPriceLevel = StringTable.GetText(-1303031579)
                                    Case StringTable.GetText(-1302871331)
                                        strAttrPriceLevel = StringTable.GetText(-1303031593)
                                End Select
                                ' A throw from this price lookup also ends the pass. A zero result
                                ' falls back to ThirdAmountE.
                                decPrice = DataAccess2.GetItemPrice(strItemIntegrationID, DataAccess2.BackupFolder, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), strAttrPriceLevel)
                                If decPrice = 0 Then
                                    decPrice = attrSheet.ThirdAmountE()
                                End If
                                Select Case DataAccess2.Config.sStoreCurrency()
                                    Case StringTable.GetText(-1302906208)
                                        strAttrCurrency = StringTable.GetText(-1303031751)
                                    Case StringTable.GetText(-1302906169)
                                        strAttrCurrency = StringTable.GetText(-1303031763)
                                    Case StringTable.GetText(-1302871539)
                                        strAttrCurrency = StringTable.GetText(-1303031777)
                                    Case StringTable.GetText(-1302871303)
                                        strAttrCurrency = StringTable.GetText(-1303031807)
                                    Case StringTable.GetText(-1302871307)
                                        strAttrCurrency = StringTable.GetText(-1303031565)
                                    Case StringTable.GetText(-1302871327)
                                        strAttrCurrency = StringTable.GetText(-1303031579)
                                    Case StringTable.GetText(-1302871331)
                                        strAttrCurrency = StringTable.GetText(-1303031593)
                                End Select
                                rateState = PriceCalculator.BuildPOSProduct(strItemIntegrationID, decPrice, attrSheet.ThirdCaption(), strAttrCurrency, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302965827))
                                decPriceSalePOS = rateState.GetRate()
                                dtStartDate = rateState.GetEffectiveDate()
                                dtEndDate = rateState.GetExpiryDate()
                                strAttribute1Name = DataAccess2.Config.sAttributeLabel()
                                strAttribute2Name = attrSheet.ThirdCaption()
                                strAttributeCombination = attrSheet.ThirdCaption()
                                ' Example: quantity 5, ThirdAmountA 10 and ThirdAmountB 1 give 5 /
                                ' 10 = 0.5, which is sent as 0.
                                If decQuantity > 0 And attrSheet.ThirdAmountB() > 0 And attrSheet.ThirdAmountA() > 0 Then
                                    decAttrPrice3 = decQuantity / (attrSheet.ThirdAmountA() / attrSheet.ThirdAmountB())
                                Else
                                    decAttrPrice3 = Nothing
                                End If
                                strTax = DataAccess2.InsertLogEntry(strItemIntegrationID, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302965827))
                                iCountProduct = iCountProduct + 1
                                Array.Resize(arrProduct, iCountProduct)
                                arrProduct(iCountProduct - 1) = New POSProduct()
                                ' The third variant record uses the parent identifier and the
                                ' third variant SKU.
                                arrProduct(iCountProduct - 1) = SqlDataAccess.BuildJsonProduct(strItemIntegrationID, Math.Floor(decAttrPrice3),
                                          strUpcaCodeMods, strAttrSku3,
                                          UPCACode, strCustomSKU, strUpcaCodeMods, attrSheet.ThirdAmountC(),
                                          strItemDesc, strTax,
                                          decPriceSalePOS, dtStartDate, dtEndDate,
                                          String.Empty, String.Empty, strAttribute1Name,
                                          strAttribute2Name, strAttribute3Name, strAttribute4Name,
                                          strAttribute5Name, strAttribute6Name,
                                          decCost, strItemGroupId, strItemSdb, decOnHand,
                                          clsAmounts.GetAmount23(), clsAmounts.GetAmount24(), clsAmounts.GetAmount25(),
                                          clsAmounts.GetAmount26(), clsAmounts.GetAmount27(), clsAmounts.GetAmount28(),
                                          strVendorName, strPrimaryVendorItem, strFieldName, strFieldValue, decPrice,
                                          StringTable.GetText(-1303050367), StringTable.GetText(-1302965827),
                                          String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty,
                                          strStatusCode, attrSheet.ThirdAmountD().ToString(), strSourceCode, strAttributeCombination)
                                If DataAccess2.Config.bCouponInc() Then
                                    ProductAttributeSync.SyncProductAttributesWithPrices(strAttrSku3, strItemIntegrationID, attrSheet.ThirdAmountC(), attrSheet.ThirdAmountD())
                                    ProductAttributeSync.PushSingleAttribute(strAttrSku3, strItemIntegrationID)
                                End If
                                If DataAccess2.Config.bModifierInc() And DataAccess2.ApiData.dtModifiers.Rows.Count > 0 Then
                                    ProductQueries.SyncProductAttributes(strItemIntegrationID, strAttrSku3)
                                End If
                                If DataAccess2.Config.bUseFastAccessTable() Then
                                    If DataAccess2.Config.bUseStoreFilter() Then
                                        ' Period index 3 selects the third caption.
                                        InventorySyncService.SyncInventoryByPeriodAndStore(strAttrSku3, strItemIntegrationID, attrSheet, 3, DataAccess2.Config.sStoreFilter())
                                    Else
                                        InventorySyncService.SyncInventoryByPeriod(strAttrSku3, strItemIntegrationID, attrSheet, 3)
                                    End If
                                End If
                            End If

                            ' The fourth variant repeats the pattern with its own texts, its slot
                            ' text, and period index 4.
                            If attrSheet.FourthCaption() <> Nothing Then
                                strAttrSku4 = strItemIntegrationID & StringTable.GetText(-1302866152) & attrSheet.FourthCaption()
                                Select Case DataAccess2.Config.sRMSDbType()
                                    Case StringTable.GetText(-1302906208)
                                        strAttrPriceLevel = StringTable.GetText(-1303031623)
                                    Case StringTable.GetText(-1302906169)
                                        strAttrPriceLevel = StringTable.GetText(-1303031635)
                                    Case StringTable.GetText(-1302871539)
                                        strAttrPriceLevel = StringTable.GetText(-1303031649)
                                    Case StringTable.GetText(-1302871303)
                                        strAttrPriceLevel = StringTable.GetText(-1303031679)
                                    Case StringTable.GetText(-1302871307)
                                        strAttrPriceLevel = StringTable.GetText(-1303029901)
                                    Case StringTable.GetText(-1302871327)
                                        strAttrPriceLevel = StringTable.GetText(-1303029915)
                                    Case StringTable.GetText(-1302871331)
                                        strAttrPriceLevel = StringTable.GetText(-1303029929)
                                End Select
                                ' Falls back to FourthAmountE when the lookup returns exactly 0.
                                decPrice = DataAccess2.GetItemPrice(strItemIntegrationID, DataAccess2.BackupFolder, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), strAttrPriceLevel)
                                If decPrice = 0 Then
                                    decPrice = attrSheet.FourthAmountE()
                                End If
                                Select Case DataAccess2.Config.sStoreCurrency()
                                    Case StringTable.GetText(-1302906208)
                                        strAttrCurrency = StringTable.GetText(-1303031623)
                                    Case StringTable.GetText(-1302906169)
                                        strAttrCurrency = StringTable.GetText(-1303031635)
                                    Case StringTable.GetText(-1302871539)
                                        strAttrCurrency = StringTable.GetText(-1303031649)
                                    Case StringTable.GetText(-1302871303)
                                        strAttrCurrency = StringTable.GetText(-1303031679)
                                    Case StringTable.GetText(-1302871307)
                                        strAttrCurrency = StringTable.GetText(-1303029901)
                                    Case StringTable.GetText(-1302871327)
                                        strAttrCurrency = StringTable.GetText(-1303029915)
                                    Case StringTable.GetText(-1302871331)
                                        strAttrCurrency = StringTable.GetText(-1303029929)
                                End Select
                                rateState = PriceCalculator.BuildPOSProduct(strItemIntegrationID, decPrice, attrSheet.FourthCaption(), strAttrCurrency, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302975850))
                                decPriceSalePOS = rateState.GetRate()
                                dtStartDate = rateState.GetEffectiveDate()
                                dtEndDate = rateState.GetExpiryDate()
                                strAttribute1Name = DataAccess2.Config.sAttributeLabel()
                                strAttribute2Name = attrSheet.FourthCaption()
                                strAttributeCombination = attrSheet.FourthCaption()
                                ' Example: a quantity of -3 fails the first test, so this
                                ' variant's quantity is 0, whatever its amounts are.
                                If decQuantity > 0 And attrSheet.FourthAmountB() > 0 And attrSheet.FourthAmountA() > 0 Then
                                    decAttrPrice4 = decQuantity / (attrSheet.FourthAmountA() / attrSheet.FourthAmountB())
                                Else
                                    decAttrPrice4 = Nothing
                                End If
                                strTax = DataAccess2.InsertLogEntry(strItemIntegrationID, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302975850))
                                iCountProduct = iCountProduct + 1
                                Array.Resize(arrProduct, iCountProduct)
                                arrProduct(iCountProduct - 1) = New POSProduct()
                                ' The fourth variant record uses the parent identifier and the
                                ' fourth variant SKU.
                                arrProduct(iCountProduct - 1) = SqlDataAccess.BuildJsonProduct(strItemIntegrationID, Math.Floor(decAttrPrice4),
                                          strUpcaCodeMods, strAttrSku4,
                                          UPCACode, strCustomSKU, strUpcaCodeMods, attrSheet.FourthAmountC(),
                                          strItemDesc, strTax,
                                          decPriceSalePOS, dtStartDate, dtEndDate,
                                          String.Empty, String.Empty, strAttribute1Name,
                                          strAttribute2Name, strAttribute3Name, strAttribute4Name,
                                          strAttribute5Name, strAttribute6Name,
                                          decCost, strItemGroupId, strItemSdb, decOnHand,
                                          clsAmounts.GetAmount30(), clsAmounts.GetAmount31(), clsAmounts.GetAmount32(),
                                          clsAmounts.GetAmount33(), clsAmounts.GetAmount34(), clsAmounts.GetAmount35(),
                                          strVendorName, strPrimaryVendorItem, strFieldName, strFieldValue, decPrice,
                                          StringTable.GetText(-1303050367), StringTable.GetText(-1302975850),
                                          String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty,
                                          strStatusCode, attrSheet.FourthAmountD().ToString(), strSourceCode, strAttributeCombination)
                                If DataAccess2.Config.bCouponInc() Then
                                    ProductAttributeSync.SyncProductAttributesWithPrices(strAttrSku4, strItemIntegrationID, attrSheet.FourthAmountC(), attrSheet.FourthAmountD())
                                    ProductAttributeSync.PushSingleAttribute(strAttrSku4, strItemIntegrationID)
                                End If
                                If DataAccess2.Config.bModifierInc() And DataAccess2.ApiData.dtModifiers.Rows.Count > 0 Then
                                    ProductQueries.SyncProductAttributes(strItemIntegrationID, strAttrSku4)
                                End If
                                If DataAccess2.Config.bUseFastAccessTable() Then
                                    If DataAccess2.Config.bUseStoreFilter() Then
                                        ' Period index 4 selects the fourth caption.
                                        InventorySyncService.SyncInventoryByPeriodAndStore(strAttrSku4, strItemIntegrationID, attrSheet, 4, DataAccess2.Config.sStoreFilter())
                                    Else
                                        InventorySyncService.SyncInventoryByPeriod(strAttrSku4, strItemIntegrationID, attrSheet, 4)
                                    End If
                                End If
                            End If

                            ' The fifth variant repeats the pattern with its own texts, its slot
                            ' text, and period index 5.
                            If attrSheet.FifthCaption() <> Nothing Then
                                strAttrSku5 = strItemIntegrationID & StringTable.GetText(-1302866152) & attrSheet.FifthCaption()
                                Select Case DataAccess2.Config.sRMSDbType()
                                    Case StringTable.GetText(-1302906208)
                                        strAttrPriceLevel = StringTable.GetText(-1303029959)
                                    Case StringTable.GetText(-1302906169)
                                        strAttrPriceLevel = StringTable.GetText(-1303029971)
                                    Case StringTable.GetText(-1302871539)
                                        strAttrPriceLevel = StringTable.GetText(-1303029985)
                                    Case StringTable.GetText(-1302871303)
                                        strAttrPriceLevel = StringTable.GetText(-1303030015)
                                    Case StringTable.GetText(-1302871307)
                                        strAttrPriceLevel = StringTable.GetText(-1303029773)
                                    Case StringTable.GetText(-1302871327)
                                        strAttrPriceLevel = StringTable.GetText(-1303029787)
                                    Case StringTable.GetText(-1302871331)
                                        strAttrPriceLevel = StringTable.GetText(-1303029801)
                                End Select
                                ' Falls back to FifthAmountE when the lookup returns exactly 0.
                                decPrice = DataAccess2.GetItemPrice(strItemIntegrationID, DataAccess2.BackupFolder, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), strAttrPriceLevel)
                                If decPrice = 0 Then
                                    decPrice = attrSheet.FifthAmountE()
                                End If
                                Select Case DataAccess2.Config.sStoreCurrency()
                                    Case StringTable.GetText(-1302906208)
                                        strAttrCurrency = StringTable.GetText(-1303029959)
                                    Case StringTable.GetText(-1302906169)
                                        strAttrCurrency = StringTable.GetText(-1303029971)
                                    Case StringTable.GetText(-1302871539)
                                        strAttrCurrency = StringTable.GetText(-1303029985)
                                    Case StringTable.GetText(-1302871303)
                                        strAttrCurrency = StringTable.GetText(-1303030015)
                                    Case StringTable.GetText(-1302871307)
                                        strAttrCurrency = StringTable.GetText(-1303029773)
                                    Case StringTable.GetText(-1302871327)
                                        strAttrCurrency = StringTable.GetText(-1303029787)
                                    Case StringTable.GetText(-1302871331)
                                        strAttrCurrency = StringTable.GetText(-1303029801)
                                End Select
                                rateState = PriceCalculator.BuildPOSProduct(strItemIntegrationID, decPrice, attrSheet.FifthCaption(), strAttrCurrency, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302975858))
                                decPriceSalePOS = rateState.GetRate()
                                dtStartDate = rateState.GetEffectiveDate()
                                dtEndDate = rateState.GetExpiryDate()
                                strAttribute1Name = DataAccess2.Config.sAttributeLabel()
                                strAttribute2Name = attrSheet.FifthCaption()
                                strAttributeCombination = attrSheet.FifthCaption()
                                If decQuantity > 0 And attrSheet.FifthAmountB() > 0 And attrSheet.FifthAmountA() > 0 Then
                                    ' Example: quantity 9, FifthAmountA 3 and FifthAmountB 2 give
                                    ' 9 / 1.5 = 6 units.
                                    decAttrPrice5 = decQuantity / (attrSheet.FifthAmountA() / attrSheet.FifthAmountB())
                                Else
                                    decAttrPrice5 = Nothing
                                End If
                                strTax = DataAccess2.InsertLogEntry(strItemIntegrationID, StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302914103), StringTable.GetText(-1302975858))
                                iCountProduct = iCountProduct + 1
                                Array.Resize(arrProduct, iCountProduct)
                                arrProduct(iCountProduct - 1) = New POSProduct()
                                ' The fifth variant record uses the parent identifier and the
                                ' fifth variant SKU.
                                arrProduct(iCountProduct - 1) = SqlDataAccess.BuildJsonProduct(strItemIntegrationID, Math.Floor(decAttrPrice5),
                                          strUpcaCodeMods, strAttrSku5,
                                          UPCACode, strCustomSKU, strUpcaCodeMods, attrSheet.FifthAmountC(),
                                          strItemDesc, strTax,
                                          decPriceSalePOS, dtStartDate, dtEndDate,
                                          String.Empty, String.Empty, strAttribute1Name,
                                          strAttribute2Name, strAttribute3Name, strAttribute4Name,
                                          strAttribute5Name, strAttribute6Name,
                                          decCost, strItemGroupId, strItemSdb, decOnHand,
                                          clsAmounts.GetAmount37(), clsAmounts.GetAmount38(), clsAmounts.GetAmount39(),
                                          clsAmounts.GetAmount40(), clsAmounts.GetAmount41(), clsAmounts.GetAmount42(),
                                          strVendorName, strPrimaryVendorItem, strFieldName, strFieldValue, decPrice,
                                          StringTable.GetText(-1303050367), StringTable.GetText(-1302975858),
                                          String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty,
                                          strStatusCode, attrSheet.FifthAmountD().ToString(), strSourceCode, strAttributeCombination)
                                If DataAccess2.Config.bCouponInc() Then
                                    ProductAttributeSync.SyncProductAttributesWithPrices(strAttrSku5, strItemIntegrationID, attrSheet.FifthAmountC(), attrSheet.FifthAmountD())
                                    ProductAttributeSync.PushSingleAttribute(strAttrSku5, strItemIntegrationID)
                                End If
                                If DataAccess2.Config.bModifierInc() And DataAccess2.ApiData.dtModifiers.Rows.Count > 0 Then
                                    ProductQueries.SyncProductAttributes(strItemIntegrationID, strAttrSku5)
                                End If
                                If DataAccess2.Config.bUseFastAccessTable() Then
                                    If DataAccess2.Config.bUseStoreFilter() Then
                                        ' Period index 5 selects the fifth caption.
                                        InventorySyncService.SyncInventoryByPeriodAndStore(strAttrSku5, strItemIntegrationID, attrSheet, 5, DataAccess2.Config.sStoreFilter())
                                    Else
                                        InventorySyncService.SyncInventoryByPeriod(strAttrSku5, strItemIntegrationID, attrSheet, 5)
                                    End If
                                End If
                            End If

                        End If
                    End If
                End If

                ' Counted after all record and variant work. A row that throws into the outer
                ' handler is therefore not counted.
                iCount = iCount + 1
                ' The batch is sent once it holds iBatchSize records or more. With iBatchSize 50,
                ' the send fires after the record that brings the count to 50. A variant block can
                ' add up to seven records for one row, so a batch can go past iBatchSize. This
                ' only happens in Initial mode; Update mode relies on the send after the loop.
                If iUpdateMode = DataAccess2.RunMode.Initial And iCountProduct > DataAccess2.Config.iBatchSize() - 1 Then
                    ' The send is wrapped on its own. A throw is logged with the ID of the row
                    ' that filled the batch, not with each record's ID.
                    Try
                        strExportStore = Nothing
                        strExportStore = SqlDataAccess.UpdatePosProducts(arrProduct)
                    Catch ex As Exception
                        msg.setTime(Now)
                        msg.setMessageLogLevel(LogLevel.ERRORS)
                        msg.setMessageText(strItemIntegrationID & StringTable.GetText(-1302978600) & ex.Message)
                        rtLog.Log(msg)
                        strExportStore = Nothing
                    End Try
                    If strExportStore IsNot Nothing Then
                        strAppFileName = Nothing
                        ' An empty reply runs no iterations, and the batch is then dropped below
                        ' without any record being checked.
                        For iCountLoop = 0 To strExportStore.Count() - 1
                            strAppFileName = strExportStore(iCountLoop)

                            ' Results are matched to records by position: entry i of the reply is
                            ' checked against record i. The send must therefore return exactly one
                            ' entry per record, in array order. A longer reply would index past
                            ' the array and fall to the outer handler.
                            If strAppFileName = arrProduct(iCountLoop).ItemIntegrationId & StringTable.GetText(-1303050626) Then
                                ' Success path. It logs an event line with the record's ID, the
                                ' backup folder, the floored quantity, the database type, the list
                                ' and sale prices, and the sale dates.
                                msg.setTime(Now)
                                msg.setMessageLogLevel(LogLevel.EVENTS)
                                msg.setMessageText(arrProduct(iCountLoop).ItemIntegrationId & StringTable.GetText(-1303050642) & DataAccess2.BackupFolder & StringTable.GetText(-1303050663) & Math.Floor(arrProduct(iCountLoop).QuantityOnHand).ToString() &
                                                   StringTable.GetText(-1303050675) & DataAccess2.Config.sRMSDbType() & StringTable.GetText(-1302978600) & arrProduct(iCountLoop).ListPrice & StringTable.GetText(-1303050681) & arrProduct(iCountLoop).SalePrice & StringTable.GetText(-1303050712) & arrProduct(iCountLoop).SaleStart.ToString() & StringTable.GetText(-1303050733) & arrProduct(iCountLoop).SaleEnd.ToString() & StringTable.GetText(-1302887307))
                                rtLog.Log(msg)

                                ' The unit-of-measure values are looked up by the record's custom
                                ' SKU and written back under its item ID.
                                strUOM_SHORT_CODE = SqlDataAccess.FetchValue(arrProduct(iCountLoop).CustomSKU, DataAccess2.BackupFolder)
                                ' These lookups are keyed by the record's custom SKU and the
                                ' backup folder, like the one just above.
                                strUOM_CONV_FACTOR = SqlDataAccess.FetchLabel(arrProduct(iCountLoop).CustomSKU, DataAccess2.BackupFolder)
                                strUOM_PRICING_BY = SqlDataAccess.FetchCaption(arrProduct(iCountLoop).CustomSKU, DataAccess2.BackupFolder)
                                strUOM_PRICING_BY_DESC = SqlDataAccess.FetchDescription(arrProduct(iCountLoop).CustomSKU, DataAccess2.BackupFolder)

                                Try
                                    ' A failure here is only logged; the audit entry and save
                                    ' below still run.
                                    SqlDataAccess.UpdateProductBinLocation(arrProduct(iCountLoop).ItemIntegrationId, strUOM_SHORT_CODE, strUOM_CONV_FACTOR, strUOM_PRICING_BY,
                                                           strUOM_PRICING_BY_DESC)
                                Catch ex As Exception
                                    msg.setTime(Now)
                                    msg.setMessageLogLevel(LogLevel.ERRORS)
                                    msg.setMessageText(ex.Message)
                                    rtLog.Log(msg)
                                End Try

                                ' Runs for every successful record, whether or not the
                                ' bin-location update threw.
                                DataAccess2.InsertAuditEntry(arrProduct(iCountLoop).CustomSKU)

                                ' iCount counts every row read, while iCountProduct counts records
                                ' in this batch. In Update mode, on the last reply entry, when the
                                ' two differ, GetCountByKey2 is called in place of SaveOrUpdateRecord.
                                If iUpdateMode = DataAccess2.RunMode.Update And iCountLoop = (strExportStore.Count() - 1) And Not (iCountProduct = iCount) Then
                                    DataAccess2.GetCountByKey2(arrProduct(iCountLoop).CustomSKU)
                                Else
                                    ' Passes the custom SKU as both arguments.
                                    DataAccess2.SaveOrUpdateRecord(arrProduct(iCountLoop).CustomSKU, arrProduct(iCountLoop).CustomSKU)
                                End If
                            Else
                                ' Any reply other than the expected success text is handled here.
                                ' The item ID goes to GetCountByKey2 and the reply text is logged
                                ' as critical.
                                DataAccess2.GetCountByKey2(arrProduct(iCountLoop).ItemIntegrationId)
                                ' The reply text is logged as it came back, so the log shows the
                                ' store's own message for that record.
                                msg.setTime(Now)
                                msg.setMessageLogLevel(LogLevel.CRITICAL)
                                msg.setMessageText(strAppFileName)
                                rtLog.Log(msg)
                            End If
                        Next
                    End If
                    ' A failed send drops the batch; otherwise every later row would send it
                    ' again. The array itself is never cleared, so only iCountProduct decides
                    ' what is still pending.
                    iCountProduct = 0
                End If
            Loop
            ' The reader variable is cleared and the connection closed before the final send. The
            ' send and its follow-up lookups therefore run with this method's connection already
            ' closed.
            drDataReader = Nothing
            connMSSQL.Close()

            ' This sends what is left after the loop. In Update mode it carries every record,
            ' since the in-loop flush is Initial only.
            If iCountProduct > 0 Then
                ' Final send. Unlike the in-loop send, its catch logs only the exception message,
                ' with no item ID.
                Try
                    strExportStore = Nothing
                    strExportStore = SqlDataAccess.UpdatePosProducts(arrProduct)
                Catch ex As Exception
                    ' Closing a SqlConnection that is already closed does nothing, so this has no
                    ' effect after the close above.
                    connMSSQL.Close()
                    msg.setTime(Now)
                    msg.setMessageLogLevel(LogLevel.ERRORS)
                    msg.setMessageText(ex.Message)
                    rtLog.Log(msg)
                    strExportStore = Nothing
                End Try
                If strExportStore IsNot Nothing Then
                    strAppFileName2 = Nothing
                    ' Uses the same positional matching as the in-loop send: reply entry i is
                    ' checked against record i.
                    For iCountLoop2 = 0 To strExportStore.Count() - 1
                        strAppFileName2 = strExportStore(iCountLoop2)

                        If strAppFileName2 = arrProduct(iCountLoop2).ItemIntegrationId & StringTable.GetText(-1303050626) Then
                            msg.setTime(Now)
                            msg.setMessageLogLevel(LogLevel.EVENTS)
                            msg.setMessageText(arrProduct(iCountLoop2).ItemIntegrationId & StringTable.GetText(-1303050642) & DataAccess2.BackupFolder & StringTable.GetText(-1303050663) & Math.Floor(arrProduct(iCountLoop2).QuantityOnHand).ToString() &
                                               StringTable.GetText(-1303050675) & DataAccess2.Config.sRMSDbType() & StringTable.GetText(-1302978600) & arrProduct(iCountLoop2).ListPrice & StringTable.GetText(-1303050681) & arrProduct(iCountLoop2).SalePrice & StringTable.GetText(-1303050712) & arrProduct(iCountLoop2).SaleStart.ToString() & StringTable.GetText(-1303050733) & arrProduct(iCountLoop2).SaleEnd.ToString() & StringTable.GetText(-1302887307))
                            rtLog.Log(msg)

                                ' Looked up by the record's custom SKU for each successful entry,
                                ' as in the in-loop send.
                                strUOM_SHORT_CODE = SqlDataAccess.FetchValue(arrProduct(iCountLoop2).CustomSKU, DataAccess2.BackupFolder)
                                strUOM_CONV_FACTOR = SqlDataAccess.FetchLabel(arrProduct(iCountLoop2).CustomSKU, DataAccess2.BackupFolder)
                                strUOM_PRICING_BY = SqlDataAccess.FetchCaption(arrProduct(iCountLoop2).CustomSKU, DataAccess2.BackupFolder)
                                strUOM_PRICING_BY_DESC = SqlDataAccess.FetchDescription(arrProduct(iCountLoop2).CustomSKU, DataAccess2.BackupFolder)

                                Try
                                    SqlDataAccess.UpdateProductBinLocation(arrProduct(iCountLoop2).ItemIntegrationId, strUOM_SHORT_CODE, strUOM_CONV_FACTOR, strUOM_PRICING_BY,
                                                           strUOM_PRICING_BY_DESC)
                                Catch ex As Exception
                                    msg.setTime(Now)
                                    msg.setMessageLogLevel(LogLevel.ERRORS)
                                    msg.setMessageText(ex.Message)
                                    rtLog.Log(msg)
                                End Try

                                ' Written for every successful record, even when the bin-location
                                ' update above threw.
                                DataAccess2.InsertAuditEntry(arrProduct(iCountLoop2).CustomSKU)

                                ' Example in Update mode: three rows read, one skipped by the
                                ' listing test, two records sent. iCount 3 and iCountProduct 2
                                ' differ, so the last entry goes to GetCountByKey2 and the first
                                ' to SaveOrUpdateRecord. With no skips and no variants both counts
                                ' are 3, and every entry is saved.
                                If iUpdateMode = DataAccess2.RunMode.Update And iCountLoop2 = (strExportStore.Count() - 1) And Not (iCountProduct = iCount) Then
                                    DataAccess2.GetCountByKey2(arrProduct(iCountLoop2).CustomSKU)
                                Else
                                    DataAccess2.SaveOrUpdateRecord(arrProduct(iCountLoop2).CustomSKU, arrProduct(iCountLoop2).CustomSKU)
                                End If
                        Else
                            ' The failure path matches the in-loop send: the item ID goes to
                            ' GetCountByKey2 and the reply is logged.
                            DataAccess2.GetCountByKey2(arrProduct(iCountLoop2).ItemIntegrationId)
                            msg.setTime(Now)
                            msg.setMessageLogLevel(LogLevel.CRITICAL)
                            msg.setMessageText(strAppFileName2)
                            rtLog.Log(msg)
                        End If
                    Next
                    ' Reset only when a reply came back. Nothing later in the method reads the
                    ' count.
                    iCountProduct = 0
                End If
            End If

        Catch ex As Exception
            ' Reached from any throw not caught locally: the reader, lookups outside the
            ' per-column Try blocks, or the sends' follow-up steps. The connection is closed
            ' before the log entry is written.
            connMSSQL.Close()
            msg.setTime(Now)
            msg.setMessageLogLevel(LogLevel.CRITICAL)
            ' The logged ID is the last one read, which is Nothing if the failure came before the
            ' first row.
            msg.setMessageText(strItemIntegrationID & StringTable.GetText(-1302978600) & ex.Message)
            rtLog.Log(msg)
            ' GetCountByKey2 receives the same last-read ID.
            DataAccess2.GetCountByKey2(strItemIntegrationID)
        End Try
        ' The connection is disposed on every path, after any earlier Close.
        connMSSQL.Dispose()

        ' Forces a full garbage collection before the method returns.
        GC.Collect()
    End Sub
End Module
