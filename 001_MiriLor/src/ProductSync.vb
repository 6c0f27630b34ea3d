' Reads item rows from SQL Server, turns each into point-of-sale product records and uploads them
' through OrderDataAccess2, then records every upload result back through DatabaseHelper.
' SyncProducts uses either concatenated SQL text or a configured stored procedure, fills missing
' row values through DatabaseHelper lookups, and queues one base record per item. When
' unit-of-measure records exist, it also queues a base-SKU record, a type-SKU record and one
' record per defined unit. Full mode uploads whenever the queue reaches Config.BatchSize and once
' more at the end, while Changed mode uploads everything once after the reader ends. Upload
' results are matched to queued records by position.
Imports System.Data.SqlClient

Module ProductSync
    ''' <summary>
    ''' instanceOnly is bound as a query or procedure parameter, and it is the key passed to
    ''' ExecutePrimaryProcedure and to ReadIntegerValue when a Changed run returns no rows.
    ''' nonRecursive selects Full or Changed behaviour: the SQL text or procedure argument, the
    ''' pre-run step, and whether uploads happen in batches or only once at the end. controlSKUonly
    ''' switches from the built SQL text to the stored procedure named by
    ''' Config.ControlSkuProcedure. Nothing is returned; outcomes go to the activity log and to
    ''' DatabaseHelper calls.
    ''' </summary>
    Public Sub SyncProducts(ByVal instanceOnly As String, ByVal nonRecursive As DatabaseHelper.SyncMode, ByVal controlSKUonly As Boolean)
        Dim iar As New ActivityLogger
        ' One LogEntry object is reused for every message in this method. Each write therefore
        ' sets LogDateTime, Level and Message first, and any field left unset keeps its value from
        ' the previous write. Source is set here and set again before the per-item debug message.
        Dim TestLog As New ActivityLogger.LogEntry
        TestLog.LogDateTime = Now
        TestLog.Source = StringLookup.GetString(1624574560)

        Dim strSQL As String = Nothing
        ' The connection is created here but opened only inside the Try, after the Full-mode
        ' pre-step has run. It is closed after the read loop and disposed at the end of the
        ' method, including after the outer Catch.
        Dim cnnDefault As SqlConnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim sp As SqlCommand = New SqlCommand
        Dim query As String = Nothing
        ' Three configured database types share one query fragment, and every other type gets the
        ' second fragment. The chosen fragment is spliced into the SQL text below as text, not
        ' bound as a parameter.
        If DatabaseHelper.Config.DatabaseType = StringLookup.GetString(1624736371) Or DatabaseHelper.Config.DatabaseType = StringLookup.GetString(1624693162) Or DatabaseHelper.Config.DatabaseType = StringLookup.GetString(1624693158) Then
            query = StringLookup.GetString(1624574539)
        Else
            query = StringLookup.GetString(1624574718)
        End If
        ' On the query path, the command text is assembled from lookup strings and configuration
        ' values: source database, database name, company code and, in Full mode, location code.
        ' Only Full and Changed assign the text, and the two modes differ in their opening and
        ' closing fragments.
        If Not controlSKUonly Then

            If nonRecursive = DatabaseHelper.SyncMode.Full Then
                ' Beyond the middle part shared with Changed mode, Full mode appends CompanyCode a
                ' second time and Config.LocationCode before its closing fragment.
                strSQL = StringLookup.GetString(1624574663) & DatabaseHelper.Config.SourceDatabase & StringLookup.GetString(1624574596) & DatabaseHelper.Config.DatabaseName & StringLookup.GetString(1624689138) & DatabaseHelper.Config.DatabaseName & StringLookup.GetString(1624689083) & DatabaseHelper.CompanyCode & StringLookup.GetString(1624574439) & query & StringLookup.GetString(1624574417) & DatabaseHelper.CompanyCode & StringLookup.GetString(1624682160) & DatabaseHelper.Config.LocationCode & StringLookup.GetString(1624682126)
            ElseIf nonRecursive = DatabaseHelper.SyncMode.Changed Then
                strSQL = StringLookup.GetString(1624574068) & DatabaseHelper.Config.SourceDatabase & StringLookup.GetString(1624574596) & DatabaseHelper.Config.DatabaseName & StringLookup.GetString(1624689138) & DatabaseHelper.Config.DatabaseName & StringLookup.GetString(1624689083) & DatabaseHelper.CompanyCode & StringLookup.GetString(1624574439) & query & StringLookup.GetString(1624574013)
            End If
            sp.Connection = cnnDefault
            sp.CommandText = strSQL
            ' instanceOnly and DefaultCode are bound as named parameters rather than concatenated,
            ' unlike the configuration values in the text above.
            sp.Parameters.AddWithValue(StringLookup.GetString(1624675061), instanceOnly)
            sp.Parameters.AddWithValue(StringLookup.GetString(1624634892), DatabaseHelper.DefaultCode)

        Else

            ' A new SqlCommand replaces the one created at declaration. The procedure name is
            ' Config.ControlSkuProcedure wrapped between two lookup strings, and
            ' CommandType.StoredProcedure makes SqlClient treat the command text as a procedure
            ' name.
            sp = New SqlCommand(StringLookup.GetString(1624689625) & DatabaseHelper.Config.ControlSkuProcedure & StringLookup.GetString(1624689611), cnnDefault)
            sp.CommandType = CommandType.StoredProcedure
            ' Six parameters go to the procedure: instanceOnly, location code, DefaultCode, source
            ' database, database name, and a mode value that differs between Full and Changed.
            ' Unlike on the query path, the database names travel as parameter values, not as part
            ' of the text.
            sp.Parameters.AddWithValue(StringLookup.GetString(1624689603), instanceOnly)
            sp.Parameters.AddWithValue(StringLookup.GetString(1624689590), DatabaseHelper.Config.LocationCode)
            sp.Parameters.AddWithValue(StringLookup.GetString(1624689562), DatabaseHelper.DefaultCode)
            sp.Parameters.AddWithValue(StringLookup.GetString(1624689556), DatabaseHelper.Config.SourceDatabase)
            sp.Parameters.AddWithValue(StringLookup.GetString(1624689273), DatabaseHelper.Config.DatabaseName)
            If nonRecursive = DatabaseHelper.SyncMode.Full Then
                sp.Parameters.AddWithValue(StringLookup.GetString(1624689263), StringLookup.GetString(1624750895))
            ElseIf nonRecursive = DatabaseHelper.SyncMode.Changed Then
                sp.Parameters.AddWithValue(StringLookup.GetString(1624689263), StringLookup.GetString(1624736810))
            End If
            ' strSQL holds only the procedure name on this path. The no-rows log message for
            ' Changed mode therefore shows that name rather than SQL text.
            strSQL = DatabaseHelper.Config.ControlSkuProcedure

        End If

        Dim dataReaderIAR As SqlDataReader
        Dim ItemIntegrationID As String = Nothing
        Dim QuantityOnHand As Decimal
        Dim ItemDesc As String
        Dim Department As String
        Dim ListPrice As Decimal
        Dim UnitCost As Decimal
        Dim SalePrice As Decimal = 0
        Dim SaleStart As Date = Date.Now.AddDays(-1)
        Dim SaleEnd As Date = Date.Now.AddDays(-1)
        Dim aryRecordTags() As String
        Dim Weight As Decimal
        Dim strBin1 As String = String.Empty
        Dim strBin2 As String = String.Empty
        Dim strBin3 As String = String.Empty
        Dim strBin4 As String = String.Empty
        Dim objLegacy As New LegacyHelper
        Dim x As Integer = 0
        Dim strCategory As String = String.Empty
        Dim strLevel2 As String = String.Empty
        Dim strKeyAttrib1 As String = String.Empty
        Dim strKeyAttrib2 As String = String.Empty
        Dim strKeyAttrib3 As String = String.Empty
        Dim strKeyAttrib4 As String = String.Empty
        Dim strItemType As String
        Dim DateAdded As String
        Dim strImageName As String
        Dim strManufacturerOverride As String
        Dim strManSku As String
        Dim WarrantyItemID As Decimal = 0
        ' strTagName, strWebsiteSKU and strStorageType stay fixed for the whole run and are passed
        ' unchanged into every product record. strTagName is also the key for the per-item
        ' GetScalarString lookup.
        Dim strTagName As String = StringLookup.GetString(1624655936)
        Dim strTagValue As String = Nothing
        Dim strWebsiteSKU As String = StringLookup.GetString(1624634648)
        Dim strInJsonFormat As String = Nothing
        Dim strStorageType As String = StringLookup.GetString(1624574155)
        Dim strUnitCode As String = Nothing
        Dim strUnitSku1 As String = Nothing
        Dim strUnitSku2 As String = Nothing
        Dim strUnitSku3 As String = Nothing
        Dim strUnitSku4 As String = Nothing
        Dim strUnitSku5 As String = Nothing
        Dim decUnitQty1 As Decimal = 0
        Dim decUnitQty2 As Decimal = 0
        Dim decUnitQty3 As Decimal = 0
        Dim decUnitQty4 As Decimal = 0
        Dim decUnitQty5 As Decimal = 0
        Dim strPriceType As String = Nothing
        Dim strTagSearch As String = Nothing

        ' index counts the records queued in prodRecord. ReDim with index 0 creates a one-element
        ' array, and the first add's ReDim Preserve to index - 1 = 0 keeps that length. After each
        ' add, the array length therefore equals index.
        Dim index As Integer = 0
        Dim prodRecord As ProductTasks.POSProduct()

        ReDim prodRecord(index)

        ' Full mode runs one pre-step before the connection opens: LogPendingCount on the query
        ' path, or ExecutePrimaryProcedure with instanceOnly on the procedure path. Changed mode
        ' runs neither.
        If nonRecursive = DatabaseHelper.SyncMode.Full And Not controlSKUonly Then
            DatabaseHelper.LogPendingCount()
        ElseIf nonRecursive = DatabaseHelper.SyncMode.Full And controlSKUonly Then
            DatabaseHelper.ExecutePrimaryProcedure(instanceOnly)
        End If

        Try
            ' From here on, any exception not caught by an inner Try lands in the outer Catch.
            ' That Catch logs the last ItemIntegrationID read and drops any records still queued.
            cnnDefault.Open()

            dataReaderIAR = sp.ExecuteReader
            ' When a Changed run finds no rows, the command text (or procedure name) is logged as
            ' informational and ReadIntegerValue is called with instanceOnly. The loop then does
            ' nothing, and the final upload is skipped because index stays 0. An empty Full run is
            ' not logged here.
            If Not dataReaderIAR.HasRows And nonRecursive = DatabaseHelper.SyncMode.Changed Then
                TestLog.LogDateTime = Now
                TestLog.Level = LogLevel.INFORMATIONAL
                TestLog.Message = StringLookup.GetString(1624635956) & strSQL
                iar.WriteEntry(TestLog)
                DatabaseHelper.ReadIntegerValue(instanceOnly)
            End If

            ' Each row is read by column ordinal. Column 0 goes to QuantityOnHand, 1 to
            ' ItemIntegrationID, 2 to ItemDesc, 3 to Department, 4 to strItemType, 5 to ListPrice,
            ' 6 to UnitCost, 7 and 8 to the manufacturer fields, 9 to Weight, 10 to DateAdded, 11
            ' to the image code and 12 to WarrantyItemID. Column 1 is read before column 0, which
            ' the reader's default non-sequential access allows.
            Do While dataReaderIAR.Read

                ' Every column read sits in its own Try, so a NULL or a value of the wrong type
                ' yields the fallback instead of ending the run. GetString and GetDecimal throw on
                ' DBNull.
                Try
                    ItemIntegrationID = dataReaderIAR.GetString(1)
                Catch
                    ItemIntegrationID = String.Empty
                End Try

                Try
                    QuantityOnHand = dataReaderIAR.GetDecimal(0)
                Catch
                    QuantityOnHand = 0
                End Try

                Try
                    ItemDesc = dataReaderIAR.GetString(2)
                Catch
                    ItemDesc = Nothing
                End Try

                Try
                    ' Len(Trim(...)) is 0 for Nothing as well as for empty or blank text. A NULL
                    ' description from the Catch above therefore also triggers the GetNameByCode
                    ' fallback. If that lookup fails, the error is logged and ItemDesc is left as
                    ' Nothing.
                    If Len(Trim(ItemDesc)) = 0 Then
                        ItemDesc = DatabaseHelper.GetNameByCode(ItemIntegrationID)
                        TestLog.LogDateTime = Now
                        TestLog.Level = LogLevel.DEBUGGING
                        TestLog.Message = StringLookup.GetString(1624574150)
                        iar.WriteEntry(TestLog)
                    End If
                Catch ex As Exception
                    ItemDesc = Nothing

                    TestLog.LogDateTime = Now
                    TestLog.Level = LogLevel.ERRORS
                    TestLog.Message = ex.Message
                    iar.WriteEntry(TestLog)
                End Try

                ' With UseCategoryLookup set, column 3 is ignored and FetchAndEncodeValue supplies
                ' the department. In either case, a blank result falls through to GetTitleByCode
                ' below.
                If Not DatabaseHelper.Config.UseCategoryLookup Then
                    Try
                        Department = dataReaderIAR.GetString(3)
                    Catch
                        Department = Nothing
                    End Try
                Else
                    Try
                        Department = DatabaseHelper.FetchAndEncodeValue(ItemIntegrationID)
                    Catch
                        Department = Nothing
                    End Try
                End If

                Try
                    ' A blank department, including Nothing from a failed read, falls back to
                    ' GetTitleByCode. If the title lookup fails, the error is logged and
                    ' Department is left as Nothing.
                    If Len(Trim(Department)) = 0 Then
                        Department = DatabaseHelper.GetTitleByCode(ItemIntegrationID)
                        TestLog.LogDateTime = Now
                        TestLog.Level = LogLevel.DEBUGGING
                        TestLog.Message = StringLookup.GetString(1624574108)
                        iar.WriteEntry(TestLog)
                    End If
                Catch ex As Exception
                    Department = Nothing

                    TestLog.LogDateTime = Now
                    TestLog.Level = LogLevel.ERRORS
                    TestLog.Message = ex.Message
                    iar.WriteEntry(TestLog)
                End Try

                ' GetDataSet is called once per item, and row 0 of the named table supplies
                ' BinLocation from column 0 and Level2 from column 1. A missing table, an empty
                ' table or a Nothing data set each end in the Catch and leave the value Nothing.
                ' The GetDataSet call itself is outside any inner Try.
                Dim dsControlSKU As DataSet = DatabaseHelper.GetDataSet(ItemIntegrationID)
                Dim BinLocation As String = Nothing
                Dim Level2 As String = Nothing
                Try
                    BinLocation = dsControlSKU.Tables(StringLookup.GetString(1624687122)).Rows(0)(0).ToString
                Catch
                    BinLocation = Nothing
                End Try

                Try
                    Level2 = dsControlSKU.Tables(StringLookup.GetString(1624687122)).Rows(0)(1).ToString
                Catch
                    Level2 = Nothing
                End Try

                ' In VB, comparing a String with Nothing treats Nothing as the empty string, so
                ' each test is true for any non-empty value, including whitespace only. Such
                ' values go through FilterPrintableChars, while empty or Nothing values are set to
                ' Nothing. The same rule is applied to all four text fields.
                If ItemDesc <> Nothing Or Len(Trim(ItemDesc)) <> 0 Then
                    ItemDesc = DatabaseHelper.FilterPrintableChars(ItemDesc)
                Else
                    ItemDesc = Nothing
                End If
                If Department <> Nothing Or Len(Trim(Department)) <> 0 Then
                    Department = DatabaseHelper.FilterPrintableChars(Department)
                Else
                    Department = Nothing
                End If
                If BinLocation <> Nothing Or Len(Trim(BinLocation)) <> 0 Then
                    BinLocation = DatabaseHelper.FilterPrintableChars(BinLocation)
                Else
                    BinLocation = Nothing
                End If
                If Level2 <> Nothing Or Len(Trim(Level2)) <> 0 Then
                    Level2 = DatabaseHelper.FilterPrintableChars(Level2)
                Else
                    Level2 = Nothing
                End If

                TestLog.LogDateTime = Now
                TestLog.Level = LogLevel.DEBUGGING
                TestLog.Source = StringLookup.GetString(1624574560)
                TestLog.Message = StringLookup.GetString(1624680370) & ItemIntegrationID & StringLookup.GetString(1624573793) & Department
                iar.WriteEntry(TestLog)

                ' A missing item type falls back to a fixed lookup string. The item type later
                ' becomes the type-SKU suffix and the unit code of the base record.
                Try
                    strItemType = dataReaderIAR.GetString(4)
                Catch
                    strItemType = StringLookup.GetString(1624635934)
                End Try

                Try
                    ListPrice = dataReaderIAR.GetDecimal(5)
                Catch
                    ListPrice = 0
                End Try

                Try
                    ' A cost of zero from the price-level lookup, or an exception from it,
                    ' falls back to column 6.
                    UnitCost = DatabaseHelper.FindDecimalValue(ItemIntegrationID, DatabaseHelper.DefaultCode, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), DatabaseHelper.Config.PriceLevel)
                    If UnitCost = 0 Then UnitCost = dataReaderIAR.GetDecimal(6)
                Catch
                    ' Cost ends at 0 only when column 6 cannot be read after the lookup failed or
                    ' returned 0. The column read on the line above sits inside the outer Try, so
                    ' its failure also lands in this Catch and is retried here once.
                    Try
                        UnitCost = dataReaderIAR.GetDecimal(6)
                    Catch
                        UnitCost = 0
                    End Try
                End Try

                ' Math.Round on a Decimal rounds halves to the nearest even digit by default, so
                ' 2.345 becomes 2.34 and 2.355 becomes 2.36. Only this base cost is rounded; the
                ' per-unit costs computed later are not.
                UnitCost = Math.Round(UnitCost, 2)

                Try
                    strManufacturerOverride = dataReaderIAR.GetString(7)
                Catch
                    strManufacturerOverride = String.Empty
                End Try

                Try
                    strManSku = dataReaderIAR.GetString(8)
                Catch
                    strManSku = String.Empty
                End Try

                Try
                    Weight = dataReaderIAR.GetDecimal(9)
                Catch
                    Weight = UnitCost
                End Try

                Try
                    DateAdded = dataReaderIAR.GetString(10)
                Catch
                    DateAdded = String.Empty
                End Try

                Try
                    ' Column 11 holds a code that GetAliasByCode translates. A NULL column and a
                    ' failing lookup both give an empty image name.
                    strImageName = DatabaseHelper.GetAliasByCode(dataReaderIAR.GetString(11))
                Catch
                    strImageName = String.Empty
                End Try

                ' When ItemIdSource matches either of two lookup values, the id comes from
                ' OrderDataAccess2. An exception there is not caught locally, so it reaches the
                ' outer Catch and ends the run. Otherwise column 12 is read, with a fallback of 0.
                If DatabaseHelper.Config.ItemIdSource = StringLookup.GetString(1624573762) Or DatabaseHelper.Config.ItemIdSource = StringLookup.GetString(1624725871) Then
                    WarrantyItemID = OrderDataAccess2.LookupDecimalValue(ItemIntegrationID, DatabaseHelper.DefaultCode)
                Else
                    Try
                        WarrantyItemID = dataReaderIAR.GetDecimal(12)
                    Catch
                        WarrantyItemID = 0
                    End Try
                End If

                ' Quantity is resolved in layers. Column 0 comes first, and it is replaced by a
                ' lookup when UseQuantityLookup is on, per LocationFilter if UseLocationFilter is
                ' set. It is replaced again by CountByColumn below when UseCatalogQuantity is on
                ' and the item has a record there. The debug message is the same whether or not
                ' the lookup runs.
                If DatabaseHelper.Config.UseQuantityLookup Then
                    TestLog.LogDateTime = Now
                    TestLog.Level = LogLevel.DEBUGGING
                    TestLog.Message = StringLookup.GetString(1624692651) & ItemIntegrationID & StringLookup.GetString(1624573757)
                    iar.WriteEntry(TestLog)

                    If DatabaseHelper.Config.UseLocationFilter Then
                        QuantityOnHand = DatabaseHelper.QueryDecimalByCode(ItemIntegrationID, DatabaseHelper.Config.LocationFilter)
                    Else
                        QuantityOnHand = DatabaseHelper.QueryDecimalValue(ItemIntegrationID)
                    End If

                    ' A looked-up quantity of exactly 987654321 stops the whole read. It is logged
                    ' as critical and the loop exits, so later rows are skipped, but records
                    ' already queued still go to the final upload after the loop.
                    If QuantityOnHand = 987654321 Then
                        TestLog.LogDateTime = Now
                        TestLog.Level = LogLevel.CRITICAL
                        TestLog.Message = StringLookup.GetString(1624573735) & ItemIntegrationID
                        iar.WriteEntry(TestLog)
                        ' The stopped row counts as read, so a Changed-mode item is not marked
                        ' synced without it.
                        x = x + 1
                        Exit Do
                    End If

                Else

                    TestLog.LogDateTime = Now
                    TestLog.Level = LogLevel.DEBUGGING
                    TestLog.Message = StringLookup.GetString(1624692651) & ItemIntegrationID & StringLookup.GetString(1624573757)
                    iar.WriteEntry(TestLog)
                End If

                ' AndAlso keeps HasRecord from running unless UseCatalogQuantity is on.
                If DatabaseHelper.Config.UseCatalogQuantity AndAlso DatabaseHelper.HasRecord(ItemIntegrationID) Then
                    QuantityOnHand = DatabaseHelper.CountByColumn(ItemIntegrationID, DatabaseHelper.Config.QuantityColumn)
                End If

                ' Price tiers are fetched once per item and shared by all of its records. The base
                ' and type-SKU records take getters 02 to 07, and unit n takes the six getters
                ' starting at 02 plus 7 times n, so unit 1 takes 09 to 14 and unit 5 takes 37 to
                ' 42.
                Dim objPriceTiers As New AmountRecord
                objPriceTiers = DatabaseHelper.FindPriceQuote(ItemIntegrationID, DatabaseHelper.DefaultCode, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020))

                Dim priceInfo As New PriceResult
                ' The base cost and the item type feed GetCreditLimit. Its SalePrice, SaleStart
                ' and SaleEnd overwrite the starting values for every item, so the initial dates
                ' set at declaration never reach a record.
                priceInfo = CreditLimits.GetCreditLimit(ItemIntegrationID, UnitCost, strItemType, DatabaseHelper.Config.PriceType, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624750895))
                SalePrice = priceInfo.SalePrice
                SaleStart = priceInfo.SaleStart
                SaleEnd = priceInfo.SaleEnd
                ' This return value replaces the column 8 value in strManSku before any record is
                ' built. Each unit block replaces it again with its own call.
                strManSku = DatabaseHelper.InsertRecordReturnId(ItemIntegrationID, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624750895))
                strTagValue = DatabaseHelper.GetScalarString(ItemIntegrationID, strTagName)
                strInJsonFormat = OrderDataAccess2.GetItemValue(ItemIntegrationID).ToString()
                ' strUnitCode, strCategory and strLevel2 are reset for each item because the unit
                ' blocks overwrite them. Without the reset, an item's base record would carry the
                ' previous item's unit category and code.
                strUnitCode = strItemType
                strCategory = String.Empty
                strLevel2 = String.Empty

                ' A row is queued only when SyncEnabled is on, the quantity is not the stop value,
                ' and LogIfPrefixMatches returns False. VB's And evaluates every operand, so
                ' LogIfPrefixMatches runs for each row that reaches this test. Rows skipped here
                ' neither count toward x nor trigger an upload.
                If DatabaseHelper.Config.SyncEnabled And QuantityOnHand <> 987654321 And Not DatabaseHelper.LogIfPrefixMatches(ItemIntegrationID) Then

                    ' Growing the array by one per record keeps its length equal to index. The New
                    ' instance is replaced immediately by the BuildPosProduct result.
                    index = index + 1
                    ReDim Preserve prodRecord(index - 1)
                    prodRecord(index - 1) = New ProductTasks.POSProduct

                    ' Math.Floor rounds toward negative infinity, so 12.7 is sent as 12 and -0.5
                    ' as -1. The base record passes ItemIntegrationID in every id and SKU
                    ' position.
                    prodRecord(index - 1) = OrderDataAccess2.BuildPosProduct(ItemIntegrationID, Math.Floor(QuantityOnHand), ItemIntegrationID, ItemIntegrationID, ItemDesc, Department, ItemIntegrationID, ListPrice, strManufacturerOverride, strManSku, SalePrice, SaleStart, SaleEnd, String.Empty, String.Empty, strCategory, strLevel2, strKeyAttrib1, strKeyAttrib2, strKeyAttrib3, strKeyAttrib4, Weight, DateAdded, strImageName, WarrantyItemID, objPriceTiers.GetAmount02(), objPriceTiers.GetAmount03(), objPriceTiers.GetAmount04(), objPriceTiers.GetAmount05(), objPriceTiers.GetAmount06(), objPriceTiers.GetAmount07(), BinLocation, Level2, strTagName, strTagValue, UnitCost, StringLookup.GetString(1624573921), StringLookup.GetString(1624750895), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, strWebsiteSKU, strInJsonFormat, strStorageType, strUnitCode)

                    ' Attribute submission, change notification and inventory loading run as each
                    ' record is queued, before the upload. They therefore happen even if the later
                    ' upload of that record fails. Change notification also requires
                    ' CachedTables.ChangeTable to hold at least one row.
                    If DatabaseHelper.Config.SendAttributes Then
                        ProductAttributeSender.SubmitProductAttributesWithPrices(ItemIntegrationID, ItemIntegrationID, ListPrice, OrderDataAccess2.GetItemValue(ItemIntegrationID))
                        ProductAttributeSender.SendSingleAttribute(ItemIntegrationID, ItemIntegrationID)
                    End If

                    If DatabaseHelper.Config.NotifyChanges And DatabaseHelper.CachedTables.ChangeTable.Rows.Count > 0 Then
                        ChangeNotifier.PushProductAttributes(ItemIntegrationID, ItemIntegrationID)
                    End If

                    ' UseLocationFilter selects the filtered stock load, using the same
                    ' LocationFilter as the quantity lookup.
                    If DatabaseHelper.Config.UpdateInventory Then
                        If DatabaseHelper.Config.UseLocationFilter Then
                            InventoryUpdater.LoadLocationStockFiltered(ItemIntegrationID, ItemIntegrationID, DatabaseHelper.Config.LocationFilter)
                        Else
                            InventoryUpdater.LoadLocationStock(ItemIntegrationID, ItemIntegrationID)
                        End If
                    End If

                    ' When any of the five unit codes is non-empty, the item also yields a
                    ' base-SKU record (the id plus a fixed suffix) and a type-SKU record (the id,
                    ' a separator and the item type). It also yields one record per non-empty unit
                    ' code. An item with three unit codes therefore queues 1 + 2 + 3 = 6 records.
                    If DatabaseHelper.Config.SyncUnitsOfMeasure Then
                        Dim objUnits As New DataRecord
                        objUnits = DatabaseHelper.LoadRecordsByKey(ItemIntegrationID)
                        If objUnits.Unit1Code <> Nothing Or objUnits.Unit2Code <> Nothing Or objUnits.Unit3Code <> Nothing Or objUnits.Unit4Code <> Nothing Or objUnits.Unit5Code <> Nothing Then
                            ' strBaseSku and strTypeSku are built once per item. Every unit record
                            ' that follows reuses them as its first SKU arguments.
                            Dim strBaseSku As String = ItemIntegrationID & StringLookup.GetString(1624734625)
                            Dim strTypeSku As String = ItemIntegrationID & StringLookup.GetString(1624734633) & strItemType
                            strCategory = DatabaseHelper.Config.UnitCategory
                            strLevel2 = strItemType
                            strUnitCode = strItemType
                            index = index + 1
                            ReDim Preserve prodRecord(index - 1)
                            prodRecord(index - 1) = New ProductTasks.POSProduct
                            ' The type-SKU record carries UnitCategory as its category and the
                            ' item type as its second level. It keeps the same quantity, prices
                            ' and tiers as the base record.
                            prodRecord(index - 1) = OrderDataAccess2.BuildPosProduct(ItemIntegrationID, Math.Floor(QuantityOnHand), strBaseSku, strTypeSku, ItemDesc, Department, strBaseSku, ListPrice, strManufacturerOverride, strManSku, SalePrice, SaleStart, SaleEnd, String.Empty, String.Empty, strCategory, strLevel2, strKeyAttrib1, strKeyAttrib2, strKeyAttrib3, strKeyAttrib4, Weight, DateAdded, strImageName, WarrantyItemID, objPriceTiers.GetAmount02(), objPriceTiers.GetAmount03(), objPriceTiers.GetAmount04(), objPriceTiers.GetAmount05(), objPriceTiers.GetAmount06(), objPriceTiers.GetAmount07(), BinLocation, Level2, strTagName, strTagValue, UnitCost, StringLookup.GetString(1624573921), StringLookup.GetString(1624750895), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, strWebsiteSKU, strInJsonFormat, strStorageType, strUnitCode)

                            ' Attributes go out for both the base SKU and the type SKU. Change
                            ' notification and inventory loading run only for the type SKU, with
                            ' unit index 0.
                            If DatabaseHelper.Config.SendAttributes Then
                                ProductAttributeSender.SubmitProductAttributesWithPrices(strBaseSku, ItemIntegrationID, ListPrice, OrderDataAccess2.GetItemValue(ItemIntegrationID))
                                ProductAttributeSender.SendSingleAttribute(strBaseSku, ItemIntegrationID)
                            End If
                            If DatabaseHelper.Config.SendAttributes Then
                                ProductAttributeSender.SubmitProductAttributesWithPrices(strTypeSku, ItemIntegrationID, ListPrice, OrderDataAccess2.GetItemValue(ItemIntegrationID))
                                ProductAttributeSender.SendSingleAttribute(strTypeSku, ItemIntegrationID)
                            End If

                            If DatabaseHelper.Config.NotifyChanges And DatabaseHelper.CachedTables.ChangeTable.Rows.Count > 0 Then
                                ChangeNotifier.PushProductAttributes(ItemIntegrationID, strTypeSku)
                            End If

                            If DatabaseHelper.Config.UpdateInventory Then
                                If DatabaseHelper.Config.UseLocationFilter Then
                                    InventoryUpdater.LoadScaledStockFiltered(strTypeSku, ItemIntegrationID, objUnits, 0, DatabaseHelper.Config.LocationFilter)
                                Else
                                    InventoryUpdater.LoadScaledStock(strTypeSku, ItemIntegrationID, objUnits, 0)
                                End If
                            End If

                            ' Each unit block follows the same steps with its own number. It
                            ' builds the unit SKU, maps PriceLevel to a unit-specific tag, takes
                            ' the cost from that tag or from the unit's price, and maps PriceType
                            ' the same way. It then prices the unit, scales the quantity, and
                            ' queues and publishes the record. If PriceLevel or PriceType matches
                            ' none of the seven cases, the tag keeps the value it last held.
                            If objUnits.Unit1Code <> Nothing Then
                                strUnitSku1 = ItemIntegrationID & StringLookup.GetString(1624734633) & objUnits.Unit1Code
                                Select Case DatabaseHelper.Config.PriceLevel
                                    Case StringLookup.GetString(1624726303)
                                        strTagSearch = StringLookup.GetString(1624636113)
                                    Case StringLookup.GetString(1624726320)
                                        strTagSearch = StringLookup.GetString(1624636101)
                                    Case StringLookup.GetString(1624635925)
                                        strTagSearch = StringLookup.GetString(1624636075)
                                    Case StringLookup.GetString(1624635905)
                                        strTagSearch = StringLookup.GetString(1624636057)
                                    Case StringLookup.GetString(1624636157)
                                        strTagSearch = StringLookup.GetString(1624636047)
                                    Case StringLookup.GetString(1624636137)
                                        strTagSearch = StringLookup.GetString(1624635773)
                                    Case StringLookup.GetString(1624636133)
                                        strTagSearch = StringLookup.GetString(1624635747)
                                End Select
                                ' A cost of 0 from the tag lookup falls back to Unit1Price. This
                                ' lookup has no local Try, so an exception ends the run through
                                ' the outer Catch.
                                UnitCost = DatabaseHelper.FindDecimalValue(ItemIntegrationID, DatabaseHelper.DefaultCode, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), strTagSearch)
                                If UnitCost = 0 Then UnitCost = objUnits.Unit1Price
                                ' PriceType is mapped through the same table as PriceLevel. Both
                                ' therefore select the same unit-specific tag whenever their
                                ' configured values are equal.
                                Select Case DatabaseHelper.Config.PriceType
                                    Case StringLookup.GetString(1624726303)
                                        strPriceType = StringLookup.GetString(1624636113)
                                    Case StringLookup.GetString(1624726320)
                                        strPriceType = StringLookup.GetString(1624636101)
                                    Case StringLookup.GetString(1624635925)
                                        strPriceType = StringLookup.GetString(1624636075)
                                    Case StringLookup.GetString(1624635905)
                                        strPriceType = StringLookup.GetString(1624636057)
                                    Case StringLookup.GetString(1624636157)
                                        strPriceType = StringLookup.GetString(1624636047)
                                    Case StringLookup.GetString(1624636137)
                                        strPriceType = StringLookup.GetString(1624635773)
                                    Case StringLookup.GetString(1624636133)
                                        strPriceType = StringLookup.GetString(1624635747)
                                End Select
                                ' Each unit block passes one lookup value of its own to
                                ' GetCreditLimit, InsertRecordReturnId and BuildPosProduct, and
                                ' the base record uses another. Keep these values matched within a
                                ' block when editing it.
                                Dim unitPrice1 As PriceResult = CreditLimits.GetCreditLimit(ItemIntegrationID, UnitCost, objUnits.Unit1Code, strPriceType, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624736810))
                                SalePrice = unitPrice1.SalePrice
                                SaleStart = unitPrice1.SaleStart
                                SaleEnd = unitPrice1.SaleEnd
                                strCategory = DatabaseHelper.Config.UnitCategory
                                strLevel2 = objUnits.Unit1Code
                                strUnitCode = objUnits.Unit1Code
                                ' Stock is converted to this unit as QuantityOnHand / (Size /
                                ' Factor) and floored when queued. For example, 25 on hand with
                                ' Size 12 and Factor 1 gives 2.083, sent as 2; with Factor 2 it
                                ' gives 25 / 6 = 4.17, sent as 4. A zero or negative quantity,
                                ' factor or size yields 0, which also avoids dividing by zero.
                                If QuantityOnHand > 0 And objUnits.Unit1Factor > 0 And objUnits.Unit1Size > 0 Then
                                    decUnitQty1 = QuantityOnHand / (objUnits.Unit1Size / objUnits.Unit1Factor)
                                Else
                                    decUnitQty1 = 0
                                End If
                                strManSku = DatabaseHelper.InsertRecordReturnId(ItemIntegrationID, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624736810))
                                index = index + 1
                                ReDim Preserve prodRecord(index - 1)
                                prodRecord(index - 1) = New ProductTasks.POSProduct
                                ' Unit records pass Unit1Quantity in the eighth argument, where
                                ' the base record passes ListPrice. They pass Unit1Value as text
                                ' where the base record passes the GetItemValue result.
                                prodRecord(index - 1) = OrderDataAccess2.BuildPosProduct(ItemIntegrationID, Math.Floor(decUnitQty1), strBaseSku, strUnitSku1, ItemDesc, Department, strBaseSku, objUnits.Unit1Quantity, strManufacturerOverride, strManSku, SalePrice, SaleStart, SaleEnd, String.Empty, String.Empty, strCategory, strLevel2, strKeyAttrib1, strKeyAttrib2, strKeyAttrib3, strKeyAttrib4, Weight, DateAdded, strImageName, WarrantyItemID, objPriceTiers.GetAmount09(), objPriceTiers.GetAmount10(), objPriceTiers.GetAmount11(), objPriceTiers.GetAmount12(), objPriceTiers.GetAmount13(), objPriceTiers.GetAmount14(), BinLocation, Level2, strTagName, strTagValue, UnitCost, StringLookup.GetString(1624573921), StringLookup.GetString(1624736810), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, strWebsiteSKU, objUnits.Unit1Value.ToString(), strStorageType, strUnitCode)
                                If DatabaseHelper.Config.SendAttributes Then
                                    ProductAttributeSender.SubmitProductAttributesWithPrices(strUnitSku1, ItemIntegrationID, objUnits.Unit1Quantity, objUnits.Unit1Value)
                                    ProductAttributeSender.SendSingleAttribute(strUnitSku1, ItemIntegrationID)
                                End If
                                If DatabaseHelper.Config.NotifyChanges And DatabaseHelper.CachedTables.ChangeTable.Rows.Count > 0 Then
                                    ChangeNotifier.PushProductAttributes(ItemIntegrationID, strUnitSku1)
                                End If
                                ' Inventory for a unit record is loaded through the scaled variant
                                ' with the unit number: 1 here, up to 5 in the last block.
                                If DatabaseHelper.Config.UpdateInventory Then
                                    If DatabaseHelper.Config.UseLocationFilter Then
                                        InventoryUpdater.LoadScaledStockFiltered(strUnitSku1, ItemIntegrationID, objUnits, 1, DatabaseHelper.Config.LocationFilter)
                                    Else
                                        InventoryUpdater.LoadScaledStock(strUnitSku1, ItemIntegrationID, objUnits, 1)
                                    End If
                                End If
                            End If

                            ' The second unit follows the same steps as the first, with its own
                            ' tag mapping, price tiers 16 to 21, cost fallback Unit2Price and
                            ' scaled-stock unit number 2.
                            If objUnits.Unit2Code <> Nothing Then
                                strUnitSku2 = ItemIntegrationID & StringLookup.GetString(1624734633) & objUnits.Unit2Code
                                Select Case DatabaseHelper.Config.PriceLevel
                                    Case StringLookup.GetString(1624726303)
                                        strTagSearch = StringLookup.GetString(1624635729)
                                    Case StringLookup.GetString(1624726320)
                                        strTagSearch = StringLookup.GetString(1624635717)
                                    Case StringLookup.GetString(1624635925)
                                        strTagSearch = StringLookup.GetString(1624635691)
                                    Case StringLookup.GetString(1624635905)
                                        strTagSearch = StringLookup.GetString(1624635673)
                                    Case StringLookup.GetString(1624636157)
                                        strTagSearch = StringLookup.GetString(1624635663)
                                    Case StringLookup.GetString(1624636137)
                                        strTagSearch = StringLookup.GetString(1624635901)
                                    Case StringLookup.GetString(1624636133)
                                        strTagSearch = StringLookup.GetString(1624635875)
                                End Select
                                UnitCost = DatabaseHelper.FindDecimalValue(ItemIntegrationID, DatabaseHelper.DefaultCode, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), strTagSearch)
                                If UnitCost = 0 Then UnitCost = objUnits.Unit2Price
                                Select Case DatabaseHelper.Config.PriceType
                                    Case StringLookup.GetString(1624726303)
                                        strPriceType = StringLookup.GetString(1624635729)
                                    Case StringLookup.GetString(1624726320)
                                        strPriceType = StringLookup.GetString(1624635717)
                                    Case StringLookup.GetString(1624635925)
                                        strPriceType = StringLookup.GetString(1624635691)
                                    Case StringLookup.GetString(1624635905)
                                        strPriceType = StringLookup.GetString(1624635673)
                                    Case StringLookup.GetString(1624636157)
                                        strPriceType = StringLookup.GetString(1624635663)
                                    Case StringLookup.GetString(1624636137)
                                        strPriceType = StringLookup.GetString(1624635901)
                                    Case StringLookup.GetString(1624636133)
                                        strPriceType = StringLookup.GetString(1624635875)
                                End Select
                                Dim unitPrice2 As PriceResult = CreditLimits.GetCreditLimit(ItemIntegrationID, UnitCost, objUnits.Unit2Code, strPriceType, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624750887))
                                SalePrice = unitPrice2.SalePrice
                                SaleStart = unitPrice2.SaleStart
                                SaleEnd = unitPrice2.SaleEnd
                                strCategory = DatabaseHelper.Config.UnitCategory
                                strLevel2 = objUnits.Unit2Code
                                strUnitCode = objUnits.Unit2Code
                                If QuantityOnHand > 0 And objUnits.Unit2Factor > 0 And objUnits.Unit2Size > 0 Then
                                    decUnitQty2 = QuantityOnHand / (objUnits.Unit2Size / objUnits.Unit2Factor)
                                Else
                                    decUnitQty2 = 0
                                End If
                                strManSku = DatabaseHelper.InsertRecordReturnId(ItemIntegrationID, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624750887))
                                index = index + 1
                                ReDim Preserve prodRecord(index - 1)
                                prodRecord(index - 1) = New ProductTasks.POSProduct
                                prodRecord(index - 1) = OrderDataAccess2.BuildPosProduct(ItemIntegrationID, Math.Floor(decUnitQty2), strBaseSku, strUnitSku2, ItemDesc, Department, strBaseSku, objUnits.Unit2Quantity, strManufacturerOverride, strManSku, SalePrice, SaleStart, SaleEnd, String.Empty, String.Empty, strCategory, strLevel2, strKeyAttrib1, strKeyAttrib2, strKeyAttrib3, strKeyAttrib4, Weight, DateAdded, strImageName, WarrantyItemID, objPriceTiers.GetAmount16(), objPriceTiers.GetAmount17(), objPriceTiers.GetAmount18(), objPriceTiers.GetAmount19(), objPriceTiers.GetAmount20(), objPriceTiers.GetAmount21(), BinLocation, Level2, strTagName, strTagValue, UnitCost, StringLookup.GetString(1624573921), StringLookup.GetString(1624750887), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, strWebsiteSKU, objUnits.Unit2Value.ToString(), strStorageType, strUnitCode)
                                If DatabaseHelper.Config.SendAttributes Then
                                    ProductAttributeSender.SubmitProductAttributesWithPrices(strUnitSku2, ItemIntegrationID, objUnits.Unit2Quantity, objUnits.Unit2Value)
                                    ProductAttributeSender.SendSingleAttribute(strUnitSku2, ItemIntegrationID)
                                End If
                                If DatabaseHelper.Config.NotifyChanges And DatabaseHelper.CachedTables.ChangeTable.Rows.Count > 0 Then
                                    ChangeNotifier.PushProductAttributes(ItemIntegrationID, strUnitSku2)
                                End If
                                If DatabaseHelper.Config.UpdateInventory Then
                                    If DatabaseHelper.Config.UseLocationFilter Then
                                        InventoryUpdater.LoadScaledStockFiltered(strUnitSku2, ItemIntegrationID, objUnits, 2, DatabaseHelper.Config.LocationFilter)
                                    Else
                                        InventoryUpdater.LoadScaledStock(strUnitSku2, ItemIntegrationID, objUnits, 2)
                                    End If
                                End If
                            End If

                            ' The third unit uses price tiers 23 to 28, cost fallback Unit3Price
                            ' and scaled-stock unit number 3.
                            If objUnits.Unit3Code <> Nothing Then
                                strUnitSku3 = ItemIntegrationID & StringLookup.GetString(1624734633) & objUnits.Unit3Code
                                Select Case DatabaseHelper.Config.PriceLevel
                                    Case StringLookup.GetString(1624726303)
                                        strTagSearch = StringLookup.GetString(1624635857)
                                    Case StringLookup.GetString(1624726320)
                                        strTagSearch = StringLookup.GetString(1624635845)
                                    Case StringLookup.GetString(1624635925)
                                        strTagSearch = StringLookup.GetString(1624635819)
                                    Case StringLookup.GetString(1624635905)
                                        strTagSearch = StringLookup.GetString(1624635801)
                                    Case StringLookup.GetString(1624636157)
                                        strTagSearch = StringLookup.GetString(1624635791)
                                    Case StringLookup.GetString(1624636137)
                                        strTagSearch = StringLookup.GetString(1624635517)
                                    Case StringLookup.GetString(1624636133)
                                        strTagSearch = StringLookup.GetString(1624635491)
                                End Select
                                UnitCost = DatabaseHelper.FindDecimalValue(ItemIntegrationID, DatabaseHelper.DefaultCode, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), strTagSearch)
                                If UnitCost = 0 Then UnitCost = objUnits.Unit3Price
                                Select Case DatabaseHelper.Config.PriceType
                                    Case StringLookup.GetString(1624726303)
                                        strPriceType = StringLookup.GetString(1624635857)
                                    Case StringLookup.GetString(1624726320)
                                        strPriceType = StringLookup.GetString(1624635845)
                                    Case StringLookup.GetString(1624635925)
                                        strPriceType = StringLookup.GetString(1624635819)
                                    Case StringLookup.GetString(1624635905)
                                        strPriceType = StringLookup.GetString(1624635801)
                                    Case StringLookup.GetString(1624636157)
                                        strPriceType = StringLookup.GetString(1624635791)
                                    Case StringLookup.GetString(1624636137)
                                        strPriceType = StringLookup.GetString(1624635517)
                                    Case StringLookup.GetString(1624636133)
                                        strPriceType = StringLookup.GetString(1624635491)
                                End Select
                                Dim unitPrice3 As PriceResult = CreditLimits.GetCreditLimit(ItemIntegrationID, UnitCost, objUnits.Unit3Code, strPriceType, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624736320))
                                SalePrice = unitPrice3.SalePrice
                                SaleStart = unitPrice3.SaleStart
                                SaleEnd = unitPrice3.SaleEnd
                                strCategory = DatabaseHelper.Config.UnitCategory
                                strLevel2 = objUnits.Unit3Code
                                strUnitCode = objUnits.Unit3Code
                                If QuantityOnHand > 0 And objUnits.Unit3Factor > 0 And objUnits.Unit3Size > 0 Then
                                    decUnitQty3 = QuantityOnHand / (objUnits.Unit3Size / objUnits.Unit3Factor)
                                Else
                                    decUnitQty3 = 0
                                End If
                                strManSku = DatabaseHelper.InsertRecordReturnId(ItemIntegrationID, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624736320))
                                index = index + 1
                                ReDim Preserve prodRecord(index - 1)
                                prodRecord(index - 1) = New ProductTasks.POSProduct
                                prodRecord(index - 1) = OrderDataAccess2.BuildPosProduct(ItemIntegrationID, Math.Floor(decUnitQty3), strBaseSku, strUnitSku3, ItemDesc, Department, strBaseSku, objUnits.Unit3Quantity, strManufacturerOverride, strManSku, SalePrice, SaleStart, SaleEnd, String.Empty, String.Empty, strCategory, strLevel2, strKeyAttrib1, strKeyAttrib2, strKeyAttrib3, strKeyAttrib4, Weight, DateAdded, strImageName, WarrantyItemID, objPriceTiers.GetAmount23(), objPriceTiers.GetAmount24(), objPriceTiers.GetAmount25(), objPriceTiers.GetAmount26(), objPriceTiers.GetAmount27(), objPriceTiers.GetAmount28(), BinLocation, Level2, strTagName, strTagValue, UnitCost, StringLookup.GetString(1624573921), StringLookup.GetString(1624736320), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, strWebsiteSKU, objUnits.Unit3Value.ToString(), strStorageType, strUnitCode)
                                If DatabaseHelper.Config.SendAttributes Then
                                    ProductAttributeSender.SubmitProductAttributesWithPrices(strUnitSku3, ItemIntegrationID, objUnits.Unit3Quantity, objUnits.Unit3Value)
                                    ProductAttributeSender.SendSingleAttribute(strUnitSku3, ItemIntegrationID)
                                End If
                                If DatabaseHelper.Config.NotifyChanges And DatabaseHelper.CachedTables.ChangeTable.Rows.Count > 0 Then
                                    ChangeNotifier.PushProductAttributes(ItemIntegrationID, strUnitSku3)
                                End If
                                If DatabaseHelper.Config.UpdateInventory Then
                                    If DatabaseHelper.Config.UseLocationFilter Then
                                        InventoryUpdater.LoadScaledStockFiltered(strUnitSku3, ItemIntegrationID, objUnits, 3, DatabaseHelper.Config.LocationFilter)
                                    Else
                                        InventoryUpdater.LoadScaledStock(strUnitSku3, ItemIntegrationID, objUnits, 3)
                                    End If
                                End If
                            End If

                            ' The fourth unit uses price tiers 30 to 35, cost fallback Unit4Price
                            ' and scaled-stock unit number 4.
                            If objUnits.Unit4Code <> Nothing Then
                                strUnitSku4 = ItemIntegrationID & StringLookup.GetString(1624734633) & objUnits.Unit4Code
                                Select Case DatabaseHelper.Config.PriceLevel
                                    Case StringLookup.GetString(1624726303)
                                        strTagSearch = StringLookup.GetString(1624635473)
                                    Case StringLookup.GetString(1624726320)
                                        strTagSearch = StringLookup.GetString(1624635461)
                                    Case StringLookup.GetString(1624635925)
                                        strTagSearch = StringLookup.GetString(1624635435)
                                    Case StringLookup.GetString(1624635905)
                                        strTagSearch = StringLookup.GetString(1624635417)
                                    Case StringLookup.GetString(1624636157)
                                        strTagSearch = StringLookup.GetString(1624635407)
                                    Case StringLookup.GetString(1624636137)
                                        strTagSearch = StringLookup.GetString(1624635645)
                                    Case StringLookup.GetString(1624636133)
                                        strTagSearch = StringLookup.GetString(1624635619)
                                End Select
                                UnitCost = DatabaseHelper.FindDecimalValue(ItemIntegrationID, DatabaseHelper.DefaultCode, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), strTagSearch)
                                If UnitCost = 0 Then UnitCost = objUnits.Unit4Price
                                Select Case DatabaseHelper.Config.PriceType
                                    Case StringLookup.GetString(1624726303)
                                        strPriceType = StringLookup.GetString(1624635473)
                                    Case StringLookup.GetString(1624726320)
                                        strPriceType = StringLookup.GetString(1624635461)
                                    Case StringLookup.GetString(1624635925)
                                        strPriceType = StringLookup.GetString(1624635435)
                                    Case StringLookup.GetString(1624635905)
                                        strPriceType = StringLookup.GetString(1624635417)
                                    Case StringLookup.GetString(1624636157)
                                        strPriceType = StringLookup.GetString(1624635407)
                                    Case StringLookup.GetString(1624636137)
                                        strPriceType = StringLookup.GetString(1624635645)
                                    Case StringLookup.GetString(1624636133)
                                        strPriceType = StringLookup.GetString(1624635619)
                                End Select
                                Dim unitPrice4 As PriceResult = CreditLimits.GetCreditLimit(ItemIntegrationID, UnitCost, objUnits.Unit4Code, strPriceType, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624750879))
                                SalePrice = unitPrice4.SalePrice
                                SaleStart = unitPrice4.SaleStart
                                SaleEnd = unitPrice4.SaleEnd
                                strCategory = DatabaseHelper.Config.UnitCategory
                                strLevel2 = objUnits.Unit4Code
                                strUnitCode = objUnits.Unit4Code
                                If QuantityOnHand > 0 And objUnits.Unit4Factor > 0 And objUnits.Unit4Size > 0 Then
                                    decUnitQty4 = QuantityOnHand / (objUnits.Unit4Size / objUnits.Unit4Factor)
                                Else
                                    decUnitQty4 = 0
                                End If
                                strManSku = DatabaseHelper.InsertRecordReturnId(ItemIntegrationID, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624750879))
                                index = index + 1
                                ReDim Preserve prodRecord(index - 1)
                                prodRecord(index - 1) = New ProductTasks.POSProduct
                                prodRecord(index - 1) = OrderDataAccess2.BuildPosProduct(ItemIntegrationID, Math.Floor(decUnitQty4), strBaseSku, strUnitSku4, ItemDesc, Department, strBaseSku, objUnits.Unit4Quantity, strManufacturerOverride, strManSku, SalePrice, SaleStart, SaleEnd, String.Empty, String.Empty, strCategory, strLevel2, strKeyAttrib1, strKeyAttrib2, strKeyAttrib3, strKeyAttrib4, Weight, DateAdded, strImageName, WarrantyItemID, objPriceTiers.GetAmount30(), objPriceTiers.GetAmount31(), objPriceTiers.GetAmount32(), objPriceTiers.GetAmount33(), objPriceTiers.GetAmount34(), objPriceTiers.GetAmount35(), BinLocation, Level2, strTagName, strTagValue, UnitCost, StringLookup.GetString(1624573921), StringLookup.GetString(1624750879), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, strWebsiteSKU, objUnits.Unit4Value.ToString(), strStorageType, strUnitCode)
                                If DatabaseHelper.Config.SendAttributes Then
                                    ProductAttributeSender.SubmitProductAttributesWithPrices(strUnitSku4, ItemIntegrationID, objUnits.Unit4Quantity, objUnits.Unit4Value)
                                    ProductAttributeSender.SendSingleAttribute(strUnitSku4, ItemIntegrationID)
                                End If
                                If DatabaseHelper.Config.NotifyChanges And DatabaseHelper.CachedTables.ChangeTable.Rows.Count > 0 Then
                                    ChangeNotifier.PushProductAttributes(ItemIntegrationID, strUnitSku4)
                                End If
                                If DatabaseHelper.Config.UpdateInventory Then
                                    If DatabaseHelper.Config.UseLocationFilter Then
                                        InventoryUpdater.LoadScaledStockFiltered(strUnitSku4, ItemIntegrationID, objUnits, 4, DatabaseHelper.Config.LocationFilter)
                                    Else
                                        InventoryUpdater.LoadScaledStock(strUnitSku4, ItemIntegrationID, objUnits, 4)
                                    End If
                                End If
                            End If

                            ' The fifth unit uses price tiers 37 to 42, cost fallback Unit5Price
                            ' and scaled-stock unit number 5. UnitCost, SalePrice and the sale
                            ' dates keep this block's values afterwards, but the next item
                            ' recomputes all of them before using them.
                            If objUnits.Unit5Code <> Nothing Then
                                strUnitSku5 = ItemIntegrationID & StringLookup.GetString(1624734633) & objUnits.Unit5Code
                                Select Case DatabaseHelper.Config.PriceLevel
                                    Case StringLookup.GetString(1624726303)
                                        strTagSearch = StringLookup.GetString(1624635601)
                                    Case StringLookup.GetString(1624726320)
                                        strTagSearch = StringLookup.GetString(1624635589)
                                    Case StringLookup.GetString(1624635925)
                                        strTagSearch = StringLookup.GetString(1624635563)
                                    Case StringLookup.GetString(1624635905)
                                        strTagSearch = StringLookup.GetString(1624635545)
                                    Case StringLookup.GetString(1624636157)
                                        strTagSearch = StringLookup.GetString(1624635535)
                                    Case StringLookup.GetString(1624636137)
                                        strTagSearch = StringLookup.GetString(1624635261)
                                    Case StringLookup.GetString(1624636133)
                                        strTagSearch = StringLookup.GetString(1624635235)
                                End Select
                                UnitCost = DatabaseHelper.FindDecimalValue(ItemIntegrationID, DatabaseHelper.DefaultCode, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), strTagSearch)
                                If UnitCost = 0 Then UnitCost = objUnits.Unit5Price
                                Select Case DatabaseHelper.Config.PriceType
                                    Case StringLookup.GetString(1624726303)
                                        strPriceType = StringLookup.GetString(1624635601)
                                    Case StringLookup.GetString(1624726320)
                                        strPriceType = StringLookup.GetString(1624635589)
                                    Case StringLookup.GetString(1624635925)
                                        strPriceType = StringLookup.GetString(1624635563)
                                    Case StringLookup.GetString(1624635905)
                                        strPriceType = StringLookup.GetString(1624635545)
                                    Case StringLookup.GetString(1624636157)
                                        strPriceType = StringLookup.GetString(1624635535)
                                    Case StringLookup.GetString(1624636137)
                                        strPriceType = StringLookup.GetString(1624635261)
                                    Case StringLookup.GetString(1624636133)
                                        strPriceType = StringLookup.GetString(1624635235)
                                End Select
                                Dim unitPrice5 As PriceResult = CreditLimits.GetCreditLimit(ItemIntegrationID, UnitCost, objUnits.Unit5Code, strPriceType, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624750871))
                                SalePrice = unitPrice5.SalePrice
                                SaleStart = unitPrice5.SaleStart
                                SaleEnd = unitPrice5.SaleEnd
                                strCategory = DatabaseHelper.Config.UnitCategory
                                strLevel2 = objUnits.Unit5Code
                                strUnitCode = objUnits.Unit5Code
                                If QuantityOnHand > 0 And objUnits.Unit5Factor > 0 And objUnits.Unit5Size > 0 Then
                                    decUnitQty5 = QuantityOnHand / (objUnits.Unit5Size / objUnits.Unit5Factor)
                                Else
                                    decUnitQty5 = 0
                                End If
                                strManSku = DatabaseHelper.InsertRecordReturnId(ItemIntegrationID, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624750871))
                                index = index + 1
                                ReDim Preserve prodRecord(index - 1)
                                prodRecord(index - 1) = New ProductTasks.POSProduct
                                prodRecord(index - 1) = OrderDataAccess2.BuildPosProduct(ItemIntegrationID, Math.Floor(decUnitQty5), strBaseSku, strUnitSku5, ItemDesc, Department, strBaseSku, objUnits.Unit5Quantity, strManufacturerOverride, strManSku, SalePrice, SaleStart, SaleEnd, String.Empty, String.Empty, strCategory, strLevel2, strKeyAttrib1, strKeyAttrib2, strKeyAttrib3, strKeyAttrib4, Weight, DateAdded, strImageName, WarrantyItemID, objPriceTiers.GetAmount37(), objPriceTiers.GetAmount38(), objPriceTiers.GetAmount39(), objPriceTiers.GetAmount40(), objPriceTiers.GetAmount41(), objPriceTiers.GetAmount42(), BinLocation, Level2, strTagName, strTagValue, UnitCost, StringLookup.GetString(1624573921), StringLookup.GetString(1624750871), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, strWebsiteSKU, objUnits.Unit5Value.ToString(), strStorageType, strUnitCode)
                                If DatabaseHelper.Config.SendAttributes Then
                                    ProductAttributeSender.SubmitProductAttributesWithPrices(strUnitSku5, ItemIntegrationID, objUnits.Unit5Quantity, objUnits.Unit5Value)
                                    ProductAttributeSender.SendSingleAttribute(strUnitSku5, ItemIntegrationID)
                                End If
                                If DatabaseHelper.Config.NotifyChanges And DatabaseHelper.CachedTables.ChangeTable.Rows.Count > 0 Then
                                    ChangeNotifier.PushProductAttributes(ItemIntegrationID, strUnitSku5)
                                End If
                                If DatabaseHelper.Config.UpdateInventory Then
                                    If DatabaseHelper.Config.UseLocationFilter Then
                                        InventoryUpdater.LoadScaledStockFiltered(strUnitSku5, ItemIntegrationID, objUnits, 5, DatabaseHelper.Config.LocationFilter)
                                    Else
                                        InventoryUpdater.LoadScaledStock(strUnitSku5, ItemIntegrationID, objUnits, 5)
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' x counts queued rows, plus a row stopped by the quantity check, while index
                    ' counts queued records. With unit expansion, index grows faster than x.
                    x = x + 1
                    ' Batches flush only in Full mode, once index reaches BatchSize. With
                    ' BatchSize 50, a flush happens at the first add that brings the queue to 50
                    ' or more. One item can add up to seven records, so a batch can hold up to 56.
                    ' Changed mode never flushes here.
                    If nonRecursive = DatabaseHelper.SyncMode.Full And index > DatabaseHelper.Config.BatchSize - 1 Then

                        Try
                            aryRecordTags = Nothing
                            ' UpdatePosProducts receives the whole array. aryRecordTags is cleared
                            ' first, so a failed call leaves it Nothing and the result loop is
                            ' skipped.
                            aryRecordTags = OrderDataAccess2.UpdatePosProducts(prodRecord)
                        Catch ex As Exception
                            TestLog.LogDateTime = Now
                            TestLog.Level = LogLevel.ERRORS
                            TestLog.Message = ItemIntegrationID & StringLookup.GetString(1624755181) & ex.Message
                            iar.WriteEntry(TestLog)
                            aryRecordTags = Nothing
                        End Try
                        If Not aryRecordTags Is Nothing Then
                            Dim productIntegrationIDLast As String = Nothing
                            ' Results are matched to queued records by position, so result ix must
                            ' describe prodRecord(ix).
                            For ix = 0 To aryRecordTags.Count - 1
                                productIntegrationIDLast = aryRecordTags(ix)

                                Dim invTagCheck As String = prodRecord(ix).ItemIntegrationId
                                ' A result counts as a success only when it equals the record's
                                ' ItemIntegrationId followed by a fixed suffix. Any other result
                                ' is treated as a failure: the id goes to ReadIntegerValue and the
                                ' returned text is logged as critical.
                                If productIntegrationIDLast = prodRecord(ix).ItemIntegrationId & StringLookup.GetString(1624573904) Then
                                    TestLog.LogDateTime = Now
                                    TestLog.Level = LogLevel.EVENTS
                                    TestLog.Message = prodRecord(ix).ItemIntegrationId & StringLookup.GetString(1624573888) & DatabaseHelper.DefaultCode & StringLookup.GetString(1624573881) & Math.Floor(prodRecord(ix).QuantityOnHand).ToString & StringLookup.GetString(1624573869) & DatabaseHelper.Config.PriceLevel & StringLookup.GetString(1624755181) & prodRecord(ix).ListPrice & StringLookup.GetString(1624573851) & prodRecord(ix).SalePrice & StringLookup.GetString(1624573838) & prodRecord(ix).SaleStart.ToString & StringLookup.GetString(1624573559) & prodRecord(ix).SaleEnd.ToString & StringLookup.GetString(1624672402)

                                    iar.WriteEntry(TestLog)

                                    ' The four bin values are looked up by CustomSKU before
                                    ' UpdateBinLocation runs. A failing update is logged and the
                                    ' remaining results still proceed, but the lookups themselves
                                    ' have no local Try.
                                    strBin1 = OrderDataAccess2.LookupValue(prodRecord(ix).CustomSKU, DatabaseHelper.DefaultCode)
                                    strBin2 = OrderDataAccess2.LookupText(prodRecord(ix).CustomSKU, DatabaseHelper.DefaultCode)
                                    strBin3 = OrderDataAccess2.LookupCode(prodRecord(ix).CustomSKU, DatabaseHelper.DefaultCode)
                                    strBin4 = OrderDataAccess2.LookupName(prodRecord(ix).CustomSKU, DatabaseHelper.DefaultCode)
                                    Try
                                        OrderDataAccess2.UpdateBinLocation(prodRecord(ix).ItemIntegrationId, strBin1, strBin2, strBin3, strBin4)
                                    Catch ex As Exception
                                        TestLog.LogDateTime = Now
                                        TestLog.Level = LogLevel.ERRORS
                                        TestLog.Message = ex.Message
                                        iar.WriteEntry(TestLog)
                                    End Try
                                    DatabaseHelper.LogTimestampedEvent(prodRecord(ix).CustomSKU)
                                    ' In Changed mode, for the last result, ReadIntegerValue runs
                                    ' instead of UpsertRecord unless index equals x.
                                    If nonRecursive = DatabaseHelper.SyncMode.Changed And ix = aryRecordTags.Count - 1 And Not (index = x) Then
                                        DatabaseHelper.ReadIntegerValue(prodRecord(ix).CustomSKU)
                                    Else
                                        DatabaseHelper.UpsertRecord(prodRecord(ix).CustomSKU, prodRecord(ix).CustomSKU)
                                    End If
                                Else
                                    DatabaseHelper.ReadIntegerValue(prodRecord(ix).ItemIntegrationId)
                                    TestLog.LogDateTime = Now
                                    TestLog.Level = LogLevel.CRITICAL
                                    TestLog.Message = productIntegrationIDLast
                                    iar.WriteEntry(TestLog)
                                End If
                            Next

                        End If
                        ' After a reset, the next ReDim Preserve shrinks the array to one
                        ' element and refills from slot 0. Each later add grows it by one, so
                        ' the array length always equals the pending count when it is sent. A
                        ' failed send drops the batch; otherwise every later row would send it
                        ' again.
                        index = 0

                    End If
                End If

            Loop

            ' The reader is not closed on its own; closing the connection on the next line closes
            ' it. Everything after this point goes through the helper modules, not cnnDefault.
            dataReaderIAR = Nothing

            cnnDefault.Close()
            ' The final upload sends what is left: every queued record in Changed mode, and in
            ' Full mode only the records added since the last batch. When index is 0, the stale
            ' array contents from the last batch are not sent again.
            If index > 0 Then

                Try
                    aryRecordTags = Nothing
                    ' A failure here is logged and the records are dropped; nothing retries them.
                    aryRecordTags = OrderDataAccess2.UpdatePosProducts(prodRecord)
                Catch ex As Exception
                    cnnDefault.Close()

                    TestLog.LogDateTime = Now
                    TestLog.Level = LogLevel.ERRORS
                    TestLog.Message = ex.Message
                    iar.WriteEntry(TestLog)
                    aryRecordTags = Nothing
                End Try
                If Not aryRecordTags Is Nothing Then
                    Dim productIntegrationIDLast As String = Nothing
                    For ix = 0 To aryRecordTags.Count - 1
                        productIntegrationIDLast = aryRecordTags(ix)

                        Dim invTagCheck As String = prodRecord(ix).ItemIntegrationId
                        ' The success test matches the batch path: the returned text must equal
                        ' the record's ItemIntegrationId plus the same fixed suffix.
                        If productIntegrationIDLast = prodRecord(ix).ItemIntegrationId & StringLookup.GetString(1624573904) Then
                            TestLog.LogDateTime = Now
                            TestLog.Level = LogLevel.EVENTS
                            TestLog.Message = prodRecord(ix).ItemIntegrationId & StringLookup.GetString(1624573888) & DatabaseHelper.DefaultCode & StringLookup.GetString(1624573881) & Math.Floor(prodRecord(ix).QuantityOnHand).ToString & StringLookup.GetString(1624573869) & DatabaseHelper.Config.PriceLevel & StringLookup.GetString(1624755181) & prodRecord(ix).ListPrice & StringLookup.GetString(1624573851) & prodRecord(ix).SalePrice & StringLookup.GetString(1624573838) & prodRecord(ix).SaleStart.ToString & StringLookup.GetString(1624573559) & prodRecord(ix).SaleEnd.ToString & StringLookup.GetString(1624672402)
                            iar.WriteEntry(TestLog)
                            ' In the final upload, bin update, timestamp and upsert run for every
                            ' successful result, as in the batch upload.
                                strBin1 = OrderDataAccess2.LookupValue(prodRecord(ix).CustomSKU, DatabaseHelper.DefaultCode)
                                strBin2 = OrderDataAccess2.LookupText(prodRecord(ix).CustomSKU, DatabaseHelper.DefaultCode)
                                strBin3 = OrderDataAccess2.LookupCode(prodRecord(ix).CustomSKU, DatabaseHelper.DefaultCode)
                                strBin4 = OrderDataAccess2.LookupName(prodRecord(ix).CustomSKU, DatabaseHelper.DefaultCode)

                                Try
                                    OrderDataAccess2.UpdateBinLocation(prodRecord(ix).ItemIntegrationId, strBin1, strBin2, strBin3, strBin4)
                                Catch ex As Exception
                                    TestLog.LogDateTime = Now
                                    TestLog.Level = LogLevel.ERRORS
                                    TestLog.Message = ex.Message
                                    iar.WriteEntry(TestLog)
                                End Try
                                DatabaseHelper.LogTimestampedEvent(prodRecord(ix).CustomSKU)
                                ' Take a Changed run with three queued rows and no unit records:
                                ' index and x are both 3, so the last successful result is
                                ' upserted. If one of those rows has one unit code, it adds four
                                ' records, so index is 6 and x is 3. The last successful result
                                ' then goes to ReadIntegerValue, while every earlier one is
                                ' upserted.
                                If nonRecursive = DatabaseHelper.SyncMode.Changed And ix = aryRecordTags.Count - 1 And Not (index = x) Then
                                    DatabaseHelper.ReadIntegerValue(prodRecord(ix).CustomSKU)
                                Else
                                    DatabaseHelper.UpsertRecord(prodRecord(ix).CustomSKU, prodRecord(ix).CustomSKU)
                                End If
                        Else
                            ' A failed result passes the record's ItemIntegrationId to
                            ' ReadIntegerValue and logs the returned text as critical, the same as
                            ' in the batch path.
                            DatabaseHelper.ReadIntegerValue(prodRecord(ix).ItemIntegrationId)
                            TestLog.LogDateTime = Now
                            TestLog.Level = LogLevel.CRITICAL
                            TestLog.Message = productIntegrationIDLast
                            iar.WriteEntry(TestLog)
                        End If

                    Next

                    index = 0
                End If

            End If

        Catch ex As Exception
            ' Any uncaught failure lands here. The connection is closed, the last
            ' ItemIntegrationID read (Nothing if no row was read) is logged as critical with the
            ' message, and that id goes to ReadIntegerValue. Records still queued are not
            ' uploaded.
            cnnDefault.Close()

            TestLog.LogDateTime = Now
            TestLog.Level = LogLevel.CRITICAL
            TestLog.Message = ItemIntegrationID & StringLookup.GetString(1624755181) & ex.Message
            iar.WriteEntry(TestLog)

            DatabaseHelper.ReadIntegerValue(ItemIntegrationID)
        End Try

        ' Dispose runs on both the normal path and after the outer Catch. GC.Collect then forces a
        ' full garbage collection before the method returns.
        cnnDefault.Dispose()
        GC.Collect()

    End Sub

End Module
