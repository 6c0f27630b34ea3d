' Reads product rows from SQL Server, either for one SKU or for a whole run, turns each row into a
' ProductTasks.POSProduct and sends those products through SqlDataAccess.UpdatePosProducts. Most
' column reads have their own fallback, so a bad field gives an empty or zero value and a
' RecordReadError call instead of ending the run. In anytime mode products are sent in batches of
' Config.SQLProcessRecords while rows are still being read; onDemand products, and any anytime
' remainder, are sent after the reader ends. Each item whose result string reports an insert gets
' follow-up bin, attribute, category, inventory and audit calls, while other results and whole-run
' failures go to DataAccess2.GetCountByKey2. The products and productSkus arrays and productCount
' are shared by the read loop and both send blocks, and they must stay index-aligned with the
' returned results array.
Imports System.Data.SqlClient

Module ProductSyncModule

    'PRODUCT PROCESSING ITEMS QUERY
    Public Sub SyncProducts(ByVal itemSKU As String, ByVal retrieval As DataAccess2.RunMode, ByVal specificItems As Boolean)

        Dim logWriter As New Logger
        ' A single LogEntry is reused for every message in this call, so Logtime, Loglvl and Msg
        ' are overwritten before each Log call, and Section keeps its last assigned value.
        Dim logEntry As New Logger.LogEntry
        logEntry.Logtime = Now
        logEntry.Section = StringTable.GetString(-1303050504)

        ' products and productSkus are parallel arrays: slot i of productSkus holds the raw SKU of
        ' the product in slot i, which the category sync relies on after a send.
        Dim products() As ProductTasks.POSProduct
        Dim productSkus() As String
        Dim itemIndex As Integer
        Dim resultIndex As Integer
        Dim rdr As SqlDataReader
        Dim importedSku As String
        Dim description2 As String
        Dim description3 As String
        Dim price As Decimal
        Dim quantity As Decimal
        Dim integrationId As String
        Dim productType As String
        Dim column7Value As String
        Dim column8Amount As Decimal
        Dim column10Value As String
        Dim salePrice As Decimal
        Dim column17Value As String
        Dim vendorTitle As String
        Dim resultText As String
        Dim results() As String

        Dim queryText As String = Nothing
        ' One connection serves the whole reader loop; the lookups inside the loop go through
        ' DataAccess2 and SqlDataAccess rather than through this connection.
        Dim Sqlcon As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim Sqlcmd As New SqlCommand

        ' Without specificItems the command is a text query built by concatenating configured
        ' database, view, schema and location names between fixed table strings; with it, the
        ' command calls the configured stored procedure and passes those names as parameters.
        If specificItems = False Then

            ' The anytime query also includes Config.LocationCode, and the onDemand query does
            ' not; both variants bind the same two parameters below.
            If retrieval = DataAccess2.RunMode.anytime Then
                queryText = StringTable.GetString(-1303050523) & DataAccess2.Config.SQLDBName & StringTable.GetString(-1303050901) _
                    & DataAccess2.Config.SQLDBView & StringTable.GetString(-1302886208) _
                    & DataAccess2.Config.SQLDBView & StringTable.GetString(-1303100126) _
                    & DataAccess2.SchemaName & StringTable.GetString(-1303099968) _
                    & DataAccess2.Config.SQLDBView & StringTable.GetString(-1303099980) _
                    & DataAccess2.SchemaName & StringTable.GetString(-1303092329) _
                    & DataAccess2.Config.LocationCode & StringTable.GetString(-1303092639)
            ElseIf retrieval = DataAccess2.RunMode.onDemand Then
                queryText = StringTable.GetString(-1303050846) & DataAccess2.Config.SQLDBName & StringTable.GetString(-1303050901) _
                    & DataAccess2.Config.SQLDBView & StringTable.GetString(-1302886208) _
                    & DataAccess2.Config.SQLDBView & StringTable.GetString(-1303100126) _
                    & DataAccess2.SchemaName & StringTable.GetString(-1303099968) _
                    & DataAccess2.Config.SQLDBView & StringTable.GetString(-1303051215)
            End If

            ' queryText stays as the full SQL text here, so the "No Record Found" log further down
            ' shows the whole query in this branch and only the procedure name in the other.
            Sqlcmd.Connection = Sqlcon
            Sqlcmd.CommandText = queryText
            ' itemSKU is bound even when no specific items are requested, so the query text
            ' decides whether the parameter is used.
            Sqlcmd.Parameters.AddWithValue(StringTable.GetString(-1302884414), itemSKU)
            Sqlcmd.Parameters.AddWithValue(StringTable.GetString(-1303030414), DataAccess2.BackupFolder)

        Else

            ' The procedure name is wrapped between two fixed table strings, and
            ' CommandType.StoredProcedure makes SqlClient send that name as a procedure call
            ' rather than as SQL text.
            Sqlcmd = New SqlCommand(StringTable.GetString(-1303101383) & DataAccess2.Config.ProcedureName & StringTable.GetString(-1303101385), Sqlcon)
            Sqlcmd.CommandType = CommandType.StoredProcedure
            Sqlcmd.Parameters.AddWithValue(StringTable.GetString(-1303101393), itemSKU)
            Sqlcmd.Parameters.AddWithValue(StringTable.GetString(-1303101424), DataAccess2.Config.LocationCode)
            Sqlcmd.Parameters.AddWithValue(StringTable.GetString(-1303101436), DataAccess2.BackupFolder)
            Sqlcmd.Parameters.AddWithValue(StringTable.GetString(-1303101198), DataAccess2.Config.SQLDBName)
            Sqlcmd.Parameters.AddWithValue(StringTable.GetString(-1303101223), DataAccess2.Config.SQLDBView)

            ' The same parameter name is bound in both modes; only its value, one of two fixed
            ' table strings, tells the procedure which mode it is running in.
            If retrieval = DataAccess2.RunMode.anytime Then
                Sqlcmd.Parameters.AddWithValue(StringTable.GetString(-1303101237), StringTable.GetString(-1302975834))
            ElseIf retrieval = DataAccess2.RunMode.onDemand Then
                Sqlcmd.Parameters.AddWithValue(StringTable.GetString(-1303101237), StringTable.GetString(-1302965345))
            End If

            ' queryText is set to the procedure name only so that the empty-result log has
            ' something to show.
            queryText = DataAccess2.Config.ProcedureName

        End If

        ' The row variables are declared outside the loop, so a value is carried into the next row
        ' unless it is reassigned or cleared at the end of the row.
        Dim sku As String = String.Empty
        Dim attrValue1 As String = String.Empty
        Dim attrValue2 As String = String.Empty
        Dim attrValue3 As String = String.Empty

        Dim rate As Decimal = 0
        ' These defaults are replaced on every row by the values returned from CalculateRate,
        ' before any product is built.
        Dim effectiveDate As Date = Date.Now.AddDays(-1)
        Dim expiryDate As Date = Date.Now.AddDays(-1)

        Dim planData As New PlanPromoDataSet
        Dim attrMatchB As String = String.Empty
        Dim attrMatchA As String = String.Empty
        Dim attrType1 As String = String.Empty
        Dim attrType2 As String = String.Empty
        Dim attrType3 As String = String.Empty
        Dim headerCode As String = String.Empty
        Dim rowCode As String = String.Empty
        Dim colourCode As String = String.Empty
        Dim binValue1 As String = String.Empty
        Dim binValue2 As String = String.Empty
        Dim binValue3 As String = String.Empty
        Dim binValue4 As String = String.Empty
        Dim headerValue As String = String.Empty
        Dim headerDesc As String = String.Empty
        Dim rowValue As String = String.Empty
        Dim rowDesc As String = String.Empty
        Dim colourValue As String = String.Empty
        Dim colourDesc As String = String.Empty
        Dim rowCount As Integer = 0
        Dim column19Amount As Decimal = 0
        ' fieldKey, constantA and constantB are fixed for the whole call and are passed unchanged
        ' to every product built below.
        Dim fieldKey As String = StringTable.GetString(-1303066855)
        Dim fieldValue As String = Nothing
        Dim constantA As String = StringTable.GetString(-1303030386)
        Dim amountText As String = Nothing
        Dim constantB As String = StringTable.GetString(-1303050377)
        Dim column7Copy As String = Nothing

        ' ReDim with 0 gives arrays of length one while productCount is zero, and the first
        ' Array.Resize to 1 keeps that length, so the first product goes into slot 0.
        Dim productCount As Integer = 0
        ReDim products(productCount)
        ReDim productSkus(productCount)

        ' Before any reading, a full anytime run calls LogRecordTotal and a specific anytime run
        ' calls ExecuteUpdateProc for itemSKU; onDemand runs make neither call.
        If retrieval = DataAccess2.RunMode.anytime And specificItems = False Then
            DataAccess2.LogRecordTotal()

        ElseIf retrieval = DataAccess2.RunMode.anytime And specificItems = True Then

            DataAccess2.ExecuteUpdateProc(itemSKU)

        End If

        Try

            ' A failure to open the connection or run the command goes straight to the outer
            ' Catch, which logs the failure and calls GetCountByKey2 with the still-empty sku.
            Sqlcon.Open()
            rdr = Sqlcmd.ExecuteReader

            ' Only onDemand runs record an empty result, through a log and a GetCountByKey2 call
            ' for the requested itemSKU; an empty anytime result just skips the loop.
            If rdr.HasRows = False And retrieval = DataAccess2.RunMode.onDemand Then

                logEntry.Logtime = Now
                logEntry.Loglvl = LogLevel.INFORMATIONAL
                logEntry.Msg = "No Record Found: " & queryText

                logWriter.Log(logEntry)

                DataAccess2.GetCountByKey2(itemSKU)

            End If
            ' Expected column layout: 0 to 2 are attribute values, 3 quantity, 4 SKU, 5 and 6
            ' descriptions, 7 to 19 further fields, plus three columns read by name.
            While rdr.Read

                Try
                    ' A SKU that cannot be read becomes empty rather than stopping the loop, and
                    ' every lookup below is then called with an empty SKU.
                    sku = rdr.GetString(4)
                Catch
                    sku = String.Empty
                    DataAccess2.Config.RecordReadError()
                End Try

                Try
                    ' On a failed read the attribute value is not reassigned, but it is cleared at
                    ' the end of every row, so it stays empty rather than holding the previous
                    ' row's value.
                    attrValue1 = rdr.GetString(0)
                Catch
                    DataAccess2.Config.RecordReadError()
                End Try

                Try
                    attrValue2 = rdr.GetString(1)
                Catch
                    DataAccess2.Config.RecordReadError()
                End Try

                Try
                    attrValue3 = rdr.GetString(2)
                Catch
                    DataAccess2.Config.RecordReadError()
                End Try

                Try
                    ' GetDecimal throws on a NULL or non-decimal column, so quantity falls to 0 in
                    ' that case unless VerifyQuantity or BOM handling replaces it later.
                    quantity = rdr.GetDecimal(3)
                Catch
                    quantity = 0
                    DataAccess2.Config.RecordReadError()
                End Try

                Try
                    description2 = rdr.GetString(5)
                Catch
                    description2 = String.Empty
                    DataAccess2.Config.RecordReadError()
                End Try

                Try
                    ' Trim of Nothing gives an empty string in Visual Basic, so both a
                    ' NULL-sourced empty and a blank description lead to the LookupDescription
                    ' fallback.
                    If Len(Trim(description2)) = 0 Then
                        description2 = DataAccess2.LookupDescription(sku)

                        logEntry.Logtime = Now
                        logEntry.Loglvl = LogLevel.DEBUGGING
                        logEntry.Msg = "DESCRIPTION2 SUPPLEMENTAL.."

                        logWriter.Log(logEntry)
                    End If
                Catch ex As Exception
                    ' Any exception from the fallback lookup leaves the description empty and is
                    ' logged only at debug level.
                    description2 = String.Empty

                    logEntry.Logtime = Now
                    logEntry.Loglvl = LogLevel.DEBUGGING
                    logEntry.Msg = ex.Message

                    logWriter.Log(logEntry)
                End Try

                ' UseAlternateDescription decides where description3 comes from: column 6, or
                ' FetchEncodedValue for the SKU; the blank check below then applies to either
                ' source.
                If DataAccess2.Config.UseAlternateDescription = False Then
                    Try
                        description3 = rdr.GetString(6)
                    Catch
                        description3 = String.Empty
                        DataAccess2.Config.RecordReadError()
                    End Try
                Else
                    Try
                        description3 = DataAccess2.FetchEncodedValue(sku)
                    Catch
                        description3 = String.Empty
                        DataAccess2.Config.RecordReadError()
                    End Try
                End If

                Try
                    ' A blank description3 is filled from LookupCode, and on an exception it ends
                    ' up empty, in the same pattern as description2.
                    If Len(Trim(description3)) = 0 Then
                        description3 = DataAccess2.LookupCode(sku)

                        logEntry.Logtime = Now
                        logEntry.Loglvl = LogLevel.DEBUGGING
                        logEntry.Msg = "DESCRIPTION3 SUPPLEMENTAL.."

                        logWriter.Log(logEntry)
                    End If
                Catch ex As Exception
                    description3 = String.Empty

                    logEntry.Logtime = Now
                    logEntry.Loglvl = LogLevel.DEBUGGING
                    logEntry.Msg = ex.Message

                    logWriter.Log(logEntry)
                End Try

                ' LoadDataSet runs once per row; only the first two columns of the first row of
                ' the table named "Table" are used.
                Dim extraData As DataSet = DataAccess2.LoadDataSet(sku)

                Dim extra1 As String = Nothing
                Dim extra2 As String = Nothing

                Try
                    ' A missing table, an empty table or a Nothing DataSet all throw here, and
                    ' each case leaves extra1 and extra2 as Nothing without counting a read error.
                    extra1 = extraData.Tables("Table").Rows(0)(0).ToString
                Catch
                    extra1 = Nothing
                End Try

                Try
                    extra2 = extraData.Tables("Table").Rows(0)(1).ToString
                Catch
                    extra2 = Nothing
                End Try

                ' Cleaning runs after all fallbacks, so values from the lookups are cleaned the
                ' same way as values from the reader.
                description2 = DataAccess2.StripUnsafeChars(description2)
                description3 = DataAccess2.StripUnsafeChars(description3)
                extra1 = DataAccess2.StripUnsafeChars(extra1)
                extra2 = DataAccess2.StripUnsafeChars(extra2)

                logEntry.Logtime = Now
                logEntry.Loglvl = LogLevel.DEBUGGING
                logEntry.Section = StringTable.GetString(-1303050504)
                logEntry.Msg = StringTable.GetString(-1303092042) & sku & StringTable.GetString(-1303050495) & description3

                logWriter.Log(logEntry)

                Try
                    ' Column 7 falls back to "--" and column 10 to empty without a RecordReadError
                    ' call, unlike the other typed columns.
                    column7Value = rdr.GetString(7)
                Catch
                    column7Value = "--"
                End Try

                Try
                    column8Amount = rdr.GetDecimal(8)
                Catch
                    column8Amount = 0
                    DataAccess2.Config.RecordReadError()
                End Try

                Try
                    ' The price comes from GetPriceByCodes first. A result of zero, or an
                    ' exception from it, falls back to column 9.
                    price = DataAccess2.GetPriceByCodes(sku, DataAccess2.BackupFolder, attrValue1, attrValue2, attrValue3, DataAccess2.Config.WarehouseCode)

                    If price = 0 Then

                        price = rdr.GetDecimal(9)

                    End If

                Catch
                    ' This inner Try is reached when GetPriceByCodes throws, or when column 9
                    ' fails after a zero price; only a second failure on column 9 gives a price of
                    ' 0.
                    Try
                        price = rdr.GetDecimal(9)
                    Catch
                        price = 0
                        DataAccess2.Config.RecordReadError()
                    End Try
                End Try
                ' Math.Round on a Decimal rounds half to even, so 2.345 becomes 2.34 and 2.355
                ' becomes 2.36; this rounded value feeds CalculateRate, the salePrice fallback and
                ' the product.
                price = Math.Round(price, 2)

                Try
                    column10Value = rdr.GetString(10)
                Catch
                    column10Value = String.Empty
                End Try

                Try
                    productType = rdr.GetString(11)
                Catch
                    productType = String.Empty
                    DataAccess2.Config.RecordReadError()
                End Try

                Try
                    rdr.GetString(12)
                Catch
                    productType = String.Empty
                    DataAccess2.Config.RecordReadError()
                End Try

                Try
                    ' Types are upper-cased so that the comparisons with the two table strings
                    ' below do not depend on the case the database returns; those comparisons are
                    ' still exact string matches.
                    attrType1 = rdr.GetString(13)
                    attrType1 = attrType1.ToUpper
                Catch
                    attrType1 = String.Empty
                    DataAccess2.Config.RecordReadError()
                End Try
                Try
                    attrType2 = rdr.GetString(14)
                    attrType2 = attrType2.ToUpper
                Catch
                    attrType2 = String.Empty
                    DataAccess2.Config.RecordReadError()
                End Try
                Try
                    attrType3 = rdr.GetString(15)
                    attrType3 = attrType3.ToUpper
                Catch
                    attrType3 = String.Empty
                    DataAccess2.Config.RecordReadError()
                End Try

                Try
                    ' These three columns are read by name; a missing column or any other failure
                    ' gives an empty code, and then no row or colour description is attached
                    ' further down.
                    headerCode = rdr(StringTable.GetString(-1303045303)).ToString
                Catch
                    headerCode = String.Empty
                End Try
                Try
                    rowCode = rdr(StringTable.GetString(-1303045316)).ToString
                Catch
                    rowCode = String.Empty
                End Try
                Try
                    colourCode = rdr(StringTable.GetString(-1303045341)).ToString
                Catch
                    colourCode = String.Empty
                End Try

                Try
                    ' When column 16 is NULL or cannot be read, the sale price equals the rounded
                    ' list price; for example, a price of 12.50 gives a sale price of 12.50.
                    salePrice = rdr.GetDecimal(16)
                Catch
                    salePrice = price
                    DataAccess2.Config.RecordReadError()
                End Try

                Try
                    column17Value = rdr.GetString(17)
                Catch
                    column17Value = String.Empty
                    DataAccess2.Config.RecordReadError()
                End Try

                Try
                    ' Column 18 is not used directly; it is passed to LookupTitle, and either
                    ' failing gives an empty vendor title.
                    vendorTitle = DataAccess2.LookupTitle(rdr.GetString(18))
                Catch
                    vendorTitle = String.Empty
                    DataAccess2.Config.RecordReadError()
                End Try

                ' Only the business types "Retail" and "Distribution" take this amount from
                ' QueryDecimal; every other type reads column 19 and uses 0 if that fails.
                If DataAccess2.Config.BusinessType = "Retail" Or DataAccess2.Config.BusinessType = "Distribution" Then

                    column19Amount = SqlDataAccess.QueryDecimal(sku, DataAccess2.BackupFolder)
                Else
                    Try
                        column19Amount = rdr.GetDecimal(19)
                    Catch
                        column19Amount = 0
                    End Try

                End If

                Dim amounts As New AmountHolder
                ' LoadAmounts supplies the six amounts passed as Amount02 to Amount07 into
                ' BuildPosProduct.
                amounts = DataAccess2.LoadAmounts(sku, DataAccess2.BackupFolder, attrValue1, attrValue2, attrValue3)

                Dim rateState As New LoyaltyRateState
                ' CalculateRate gets the rounded price and the column 7 value, and the rate and
                ' its effective and expiry dates are taken from the state it returns.
                rateState = PriceCalculator.CalculateRate(sku, price, column7Value, DataAccess2.Config.BinLocationCode, attrValue1, attrValue2, attrValue3, StringTable.GetString(-1302975834))

                rate = rateState.GetRate()
                effectiveDate = rateState.GetEffectiveDate()
                expiryDate = rateState.GetExpiryDate()

                If DataAccess2.Config.SplitItem = False Then
                    ' The integration ID joins the SKU and attribute values with DefaultName
                    ' between them. With SKU A1, attrValue1 RED and attrValue2 NA, SplitItem False
                    ' keeps NA in the ID, while SplitItem True drops it, leaving only A1 and RED.
                    integrationId = sku & DataAccess2.DefaultName & attrValue1 & DataAccess2.DefaultName & attrValue2

                Else
                    integrationId = sku & DataAccess2.DefaultName & attrValue1
                    If attrValue2 <> "NA" Then integrationId = integrationId & DataAccess2.DefaultName & attrValue2

                End If

                ' attrValue3 is appended whenever it is not "NA", regardless of SplitItem; the
                ' comparison is exact, so "na" or "NA " would still be appended.
                If attrValue3 <> "NA" Then integrationId = integrationId & DataAccess2.DefaultName & attrValue3
                ' attrMatchA takes the value of the first attribute, checked in the order 1, 2, 3,
                ' whose type equals this table string; if none match, it keeps the empty value set
                ' at the end of the previous row.
                If attrType1 = StringTable.GetString(-1303045354) Then
                    attrMatchA = attrValue1
                ElseIf attrType2 = StringTable.GetString(-1303045354) Then
                    attrMatchA = attrValue2
                ElseIf attrType3 = StringTable.GetString(-1303045354) Then
                    attrMatchA = attrValue3
                End If

                ' attrMatchB uses the same first-match rule in the order 1, 2, 3, against a
                ' different table string.
                If attrType1 = StringTable.GetString(-1303045374) Then
                    attrMatchB = attrValue1
                ElseIf attrType2 = StringTable.GetString(-1303045374) Then
                    attrMatchB = attrValue2
                ElseIf attrType3 = StringTable.GetString(-1303045374) Then
                    attrMatchB = attrValue3
                End If

                Dim descriptions As New ServiceCredentials
                ' Only three fields of the returned object are used, as the header, row and colour
                ' descriptions.
                descriptions = DataAccess2.LoadDescriptions(sku, attrValue1, attrValue2, attrValue3)

                headerValue = headerCode
                headerDesc = descriptions.StorePassword
                rowValue = rowCode
                ' The header description is always taken, while the row and colour descriptions
                ' are taken only when their codes are non-blank, so a blank code never carries a
                ' description.
                If Len(Trim(rowCode)) > 0 Then
                    rowDesc = descriptions.WebServiceKey
                Else
                    rowDesc = String.Empty
                End If
                colourValue = colourCode
                If Len(Trim(colourCode)) > 0 Then
                    colourDesc = descriptions.ServiceUrl
                Else
                    colourDesc = String.Empty
                End If

                ' With VerifyQuantity, the quantity read from column 3 is replaced by a fresh
                ' count, either for the configured bin location or for the SKU and attribute
                ' codes.
                If DataAccess2.Config.VerifyQuantity = True Then

                    logEntry.Logtime = Now
                    logEntry.Loglvl = LogLevel.DEBUGGING
                    logEntry.Msg = StringTable.GetString(-1303087882) & sku & StringTable.GetString(-1303050275)

                    logWriter.Log(logEntry)

                    If DataAccess2.Config.UseBinLocation = True Then

                        quantity = DataAccess2.GetQuantityByLocation(sku, attrValue1, attrValue2, attrValue3, DataAccess2.Config.BinLocation)

                    Else

                        quantity = DataAccess2.GetQuantityByCodes(sku, attrValue1, attrValue2, attrValue3)

                    End If
                    ' 987654321 is the value these quantity calls return for an untranslatable
                    ' SKU; any other value, including 0, continues with the row.
                    If quantity <> 987654321 Then

                    Else

                        logEntry.Logtime = Now
                        logEntry.Loglvl = LogLevel.CRITICAL
                        logEntry.Msg = "!!! SKU COULD NOT BE TRANSLATED !!! " & sku

                        logWriter.Log(logEntry)

                        ' The stopped row counts as read, so an onDemand item is not marked
                        ' synced without it.
                        rowCount = rowCount + 1
                        ' Leaving the loop skips the export, the key reset and the batch check for
                        ' this row, and no later rows are read; products already collected are
                        ' still sent by the block after the loop.
                        Exit While
                    End If

                Else

                    logEntry.Logtime = Now
                    logEntry.Loglvl = LogLevel.DEBUGGING
                    logEntry.Msg = StringTable.GetString(-1303087882) & sku & StringTable.GetString(-1303045190)

                    logWriter.Log(logEntry)

                End If

                ' For an existing BOM item, the quantity becomes the CountRows result for
                ' Config.BOMKey and replaces any verified or column quantity.
                If DataAccess2.Config.BOMFunctionality = True Then

                    If DataAccess2.ExistsByName(sku) = True Then

                        quantity = DataAccess2.CountRows(sku, DataAccess2.Config.BOMKey)

                    End If

                End If

                ' From here on, productType holds the InsertLogEntry result, and that is the value
                ' passed to BuildPosProduct.
                productType = DataAccess2.InsertLogEntry(sku, attrValue1, attrValue2, attrValue3, StringTable.GetString(-1302975834))
                ' These three values are looked up for every row, including rows that end up not
                ' being exported.
                fieldValue = DataAccess2.GetFieldValue(sku, fieldKey)
                amountText = SqlDataAccess.GetAmount(sku).ToString
                column7Copy = column7Value

                ' Visual Basic And does not short-circuit, so LogInvalidPrefix runs for every row
                ' that reaches this line, even when ExportProducts is False or the quantity is the
                ' 987654321 marker.
                If DataAccess2.Config.ExportProducts = True And quantity <> 987654321 And DataAccess2.LogInvalidPrefix(sku) = False Then
                    productCount = productCount + 1
                    ' The arrays grow by one slot per exported row, so their length always equals
                    ' productCount after this step.
                    Array.Resize(products, productCount)
                    Array.Resize(productSkus, productCount)
                    productSkus(productCount - 1) = sku
                    products(productCount - 1) = New ProductTasks.POSProduct

                    ' Arguments are positional and must follow BuildPosProduct's parameter order
                    ' exactly; the SKU is passed three times. Math.Floor drops the fraction toward
                    ' negative infinity, so 4.7 becomes 4 and -0.5 becomes -1.
                    products(productCount - 1) = SqlDataAccess.BuildPosProduct(sku, _
                                                   Math.Floor(quantity), _
                                                   sku, _
                                                   integrationId, _
                                                   description2, _
                                                   description3, _
                                                   sku, _
                                                   column8Amount, _
                                                   column10Value, _
                                                   productType, _
                                                   rate, _
                                                   effectiveDate, _
                                                   expiryDate, _
                                                   attrMatchB, _
                                                   attrMatchA, _
                                                   headerValue, _
                                                   headerDesc, _
                                                   rowValue, _
                                                   rowDesc, _
                                                   colourValue, _
                                                   colourDesc, _
                                                   salePrice, _
                                                   column17Value, _
                                                   vendorTitle, _
                                                   column19Amount, _
                                                   amounts.GetAmount02(), _
                                                   amounts.GetAmount03(), _
                                                   amounts.GetAmount04(), _
                                                   amounts.GetAmount05(), _
                                                   amounts.GetAmount06(), _
                                                   amounts.GetAmount07(), _
                                                   extra1, extra2, _
                                                   fieldKey, _
                                                   fieldValue, _
                                                   price, _
                                                   StringTable.GetString(-1303050367), _
                                                   StringTable.GetString(-1302975834), _
                                                   StringTable.GetString(-1303045213), _
                                                   attrValue1, _
                                                   StringTable.GetString(-1303045220), _
                                                   attrValue2, _
                                                   StringTable.GetString(-1303045239), _
                                                   attrValue3, _
                                                   constantA, _
                                                   amountText, _
                                                   constantB, _
                                                   column7Copy)

                End If

                ' rowCount counts every row that finished processing, exported or not; it is
                ' compared with productCount after the loop in onDemand mode.
                rowCount = rowCount + 1

                'reset key variables so gibberish is not imported
                attrType1 = String.Empty
                attrType2 = String.Empty
                attrType3 = String.Empty
                ' Clearing the attribute values is what makes a failed read of columns 0 to 2 on
                ' the next row produce an empty value rather than this row's value.
                attrValue1 = String.Empty
                attrValue2 = String.Empty
                attrValue3 = String.Empty
                attrMatchA = String.Empty
                attrMatchB = String.Empty

                ' A batch is sent as soon as productCount reaches SQLProcessRecords. With
                ' SQLProcessRecords 50, adding the 50th product makes productCount 50, which is
                ' greater than 49, so the whole 50-slot array is sent. onDemand runs never send
                ' here.
                If retrieval = DataAccess2.RunMode.anytime And productCount > (DataAccess2.Config.SQLProcessRecords - 1) Then

                    Try
                        ' UpdatePosProducts receives the full products array, whose length equals
                        ' productCount at this point.
                        results = SqlDataAccess.UpdatePosProducts(products)
                    Catch ex As Exception
                        ' A failed send sets results to Nothing. The batch is then skipped without
                        ' per-item handling, and reading goes on.

                        logEntry.Logtime = Now
                        logEntry.Loglvl = LogLevel.ERRORS
                        logEntry.Msg = ex.Message

                        logWriter.Log(logEntry)
                        results = Nothing

                    End Try

                    If results Is Nothing Then
                        ' The unsent products get no GetCountByKey2 or SaveOrUpdateRecord call,
                        ' and the next exported row shrinks the arrays back to one slot,
                        ' overwriting them.
                        productCount = 0
                    Else

                        resultText = Nothing

                        ' results is read in parallel with products: result i is treated as the
                        ' outcome for products(i) and productSkus(i).
                        For itemIndex = 0 To results.Count - 1 Step 1

                            resultText = results(itemIndex)

                            importedSku = products(itemIndex).ItemIntegrationId

                            ' Success is recognised only by an exact match with the integration ID
                            ' followed by " >> Inserted.. ", including the trailing space; any
                            ' other text is handled as a failure.
                            If resultText = products(itemIndex).ItemIntegrationId & " >> Inserted.. " Then

                                'Log products & prices being sent
                                logEntry.Logtime = Now
                                logEntry.Loglvl = LogLevel.EVENTS
                                logEntry.Msg = products(itemIndex).ItemIntegrationId & " >> Inserted into Pending >> SKU:" & DataAccess2.BackupFolder & " inventory: " & _
                                    Math.Floor(products(itemIndex).QuantityOnHand).ToString & _
                                    ", dis: " & DataAccess2.Config.WarehouseCode & ", Price(original): " & products(itemIndex).ListPrice & _
                                    ", Price(sale): " & products(itemIndex).SalePrice & ", SaleStart:" & products(itemIndex).SaleStart.ToString & _
                                    ", SaleEnd:" & products(itemIndex).SaleEnd.ToString & ".."

                                logWriter.Log(logEntry)

                                ' The four bin values are fetched by CustomSKU and written in one
                                ' UpdateProductBinLocation call; a failure there is logged and the
                                ' remaining follow-up steps still run.
                                binValue1 = SqlDataAccess.FetchValue(products(itemIndex).CustomSKU, DataAccess2.BackupFolder)
                                binValue2 = SqlDataAccess.FetchLabel(products(itemIndex).CustomSKU, DataAccess2.BackupFolder)
                                binValue3 = SqlDataAccess.FetchCaption(products(itemIndex).CustomSKU, DataAccess2.BackupFolder)
                                binValue4 = SqlDataAccess.FetchDescription(products(itemIndex).CustomSKU, DataAccess2.BackupFolder)
                                Try
                                    SqlDataAccess.UpdateProductBinLocation(products(itemIndex).ItemIntegrationId, binValue1, binValue2, binValue3, binValue4)
                                Catch ex As Exception

                                    logEntry.Logtime = Now
                                    logEntry.Loglvl = LogLevel.ERRORS
                                    logEntry.Msg = ex.Message

                                    logWriter.Log(logEntry)
                                End Try

                                If DataAccess2.Config.IsNetSuite = True Then
                                    ProductAttributeSync.SyncProductAttributes(products(itemIndex).ItemIntegrationId, products(itemIndex).CustomSKU)
                                    ProductAttributeSync.PushSingleAttribute(products(itemIndex).ItemIntegrationId, products(itemIndex).CustomSKU)

                                End If

                                ' Category sync uses the raw SKU from productSkus at the same
                                ' index. Because And does not short-circuit, CategoryTable.Rows is
                                ' read even when SyncCategories is False.
                                If DataAccess2.Config.SyncCategories = True And DataAccess2.ApiData.CategoryTable.Rows.Count > 0 Then
                                    ProductQueries.SyncProductAttributes(productSkus(itemIndex), products(itemIndex).ItemIntegrationId)
                                End If

                                ' Inventory sync uses the per-store call with Config.BinLocation
                                ' when bin locations are enabled, and the date-range call
                                ' otherwise; both get the product's custom07 to custom09 values.
                                If DataAccess2.Config.SyncInventory = True Then
                                    If DataAccess2.Config.UseBinLocation = True Then

                                        InventorySyncService.SyncInventoryByDateAndStore(products(itemIndex).ItemIntegrationId, products(itemIndex).CustomSKU, products(itemIndex).custom07value, products(itemIndex).custom08value, products(itemIndex).custom09value, DataAccess2.Config.BinLocation)

                                    Else
                                        InventorySyncService.SyncInventoryByDateRange(products(itemIndex).ItemIntegrationId, products(itemIndex).CustomSKU, products(itemIndex).custom07value, products(itemIndex).custom08value, products(itemIndex).custom09value)

                                    End If

                                End If

                                ' Each successful item gets an audit entry, then
                                ' SaveOrUpdateRecord with its CustomSKU passed as both arguments.
                                DataAccess2.InsertAuditEntry(products(itemIndex).CustomSKU)
                                DataAccess2.SaveOrUpdateRecord(products(itemIndex).CustomSKU, products(itemIndex).CustomSKU)
                                productCount = 0

                            Else

                                ' A non-matching result gets the same GetCountByKey2 call used for
                                ' the other failure paths, and the result text is logged as
                                ' critical.
                                DataAccess2.GetCountByKey2(products(itemIndex).CustomSKU)

                                logEntry.Logtime = Now
                                logEntry.Loglvl = LogLevel.CRITICAL
                                logEntry.Msg = resultText

                                logWriter.Log(logEntry)
                            End If
                        Next

                        productCount = 0
                    End If

                End If

            End While
            rdr = Nothing

            Sqlcon.Close()

            ' After the reader ends, this block sends everything collected in onDemand mode and
            ' any anytime remainder smaller than SQLProcessRecords.
            If productCount > 0 Then

                Try
                    results = SqlDataAccess.UpdatePosProducts(products)

                Catch ex As Exception
                    Sqlcon.Close()

                    logEntry.Logtime = Now
                    logEntry.Loglvl = LogLevel.ERRORS
                    logEntry.Msg = ex.Message

                    logWriter.Log(logEntry)
                    results = Nothing

                End Try

                ' When the final send fails, the collected products get no per-item handling; the
                ' error has already been logged above.
                If results Is Nothing Then

                Else

                    resultText = Nothing

                    ' The per-item handling repeats the batch path, except for how the last
                    ' onDemand item is recorded below.
                    For resultIndex = 0 To results.Count - 1 Step 1

                        resultText = results(resultIndex)

                        importedSku = products(resultIndex).ItemIntegrationId

                        If resultText = products(resultIndex).ItemIntegrationId & " >> Inserted.. " Then

                            'Log products & prices being sent
                            logEntry.Logtime = Now
                            logEntry.Loglvl = LogLevel.EVENTS
                            logEntry.Msg = products(resultIndex).ItemIntegrationId & " >> Inserted into Pending >> SKU:" & DataAccess2.BackupFolder & " inventory: " & _
                                    Math.Floor(products(resultIndex).QuantityOnHand).ToString & _
                                    ", dis: " & DataAccess2.Config.WarehouseCode & ", Price(original): " & products(resultIndex).ListPrice & _
                                    ", Price(sale): " & products(resultIndex).SalePrice & ", SaleStart:" & products(resultIndex).SaleStart.ToString & _
                                    ", SaleEnd:" & products(resultIndex).SaleEnd.ToString & ".."

                            logWriter.Log(logEntry)

                            binValue1 = SqlDataAccess.FetchValue(products(resultIndex).CustomSKU, DataAccess2.BackupFolder)
                            binValue2 = SqlDataAccess.FetchLabel(products(resultIndex).CustomSKU, DataAccess2.BackupFolder)
                            binValue3 = SqlDataAccess.FetchCaption(products(resultIndex).CustomSKU, DataAccess2.BackupFolder)
                            binValue4 = SqlDataAccess.FetchDescription(products(resultIndex).CustomSKU, DataAccess2.BackupFolder)
                            Try
                                SqlDataAccess.UpdateProductBinLocation(products(resultIndex).ItemIntegrationId, binValue1, binValue2, binValue3, binValue4)
                            Catch ex As Exception

                                logEntry.Logtime = Now
                                logEntry.Loglvl = LogLevel.ERRORS
                                logEntry.Msg = ex.Message

                                logWriter.Log(logEntry)
                            End Try

                            If DataAccess2.Config.IsNetSuite = True Then
                                ProductAttributeSync.SyncProductAttributes(products(resultIndex).ItemIntegrationId, products(resultIndex).CustomSKU)
                                ProductAttributeSync.PushSingleAttribute(products(resultIndex).ItemIntegrationId, products(resultIndex).CustomSKU)

                            End If

                            If DataAccess2.Config.SyncCategories = True And DataAccess2.ApiData.CategoryTable.Rows.Count > 0 Then
                                ProductQueries.SyncProductAttributes(productSkus(resultIndex), products(resultIndex).ItemIntegrationId)
                            End If

                            If DataAccess2.Config.SyncInventory = True Then
                                If DataAccess2.Config.UseBinLocation = True Then

                                    InventorySyncService.SyncInventoryByDateAndStore(products(resultIndex).ItemIntegrationId, products(resultIndex).CustomSKU, products(resultIndex).custom07value, products(resultIndex).custom08value, products(resultIndex).custom09value, DataAccess2.Config.BinLocation)

                                Else

                                    InventorySyncService.SyncInventoryByDateRange(products(resultIndex).ItemIntegrationId, products(resultIndex).CustomSKU, products(resultIndex).custom07value, products(resultIndex).custom08value, products(resultIndex).custom09value)

                                End If

                            End If

                            DataAccess2.InsertAuditEntry(products(resultIndex).CustomSKU)

                            ' For onDemand, the last item is recorded as saved only when every row
                            ' read was exported. For example, with 3 rows read and 2 exported,
                            ' productCount 2 differs from rowCount 3, so the last item goes to
                            ' GetCountByKey2 instead of SaveOrUpdateRecord; rowCount also counts a
                            ' row stopped by an untranslatable SKU.
                            If retrieval = DataAccess2.RunMode.onDemand And resultIndex = results.Count - 1 And Not (productCount = rowCount) Then

                                DataAccess2.GetCountByKey2(products(resultIndex).CustomSKU)

                            Else

                                DataAccess2.SaveOrUpdateRecord(products(resultIndex).CustomSKU, products(resultIndex).CustomSKU)

                            End If

                        Else

                            ' A rejected item in the final send is handled as in a batch:
                            ' GetCountByKey2 for its CustomSKU and a critical log of the result
                            ' text.
                            DataAccess2.GetCountByKey2(products(resultIndex).CustomSKU)

                            logEntry.Logtime = Now
                            logEntry.Loglvl = LogLevel.CRITICAL
                            logEntry.Msg = resultText

                            logWriter.Log(logEntry)
                        End If

                    Next

                    productCount = 0

                End If

            End If

        Catch ex As Exception
            ' Any exception not handled inside the loop or the send blocks lands here, and
            ' GetCountByKey2 gets the SKU of the last row read, which is empty if no row was read;
            ' products collected but not yet sent are not sent.
            Sqlcon.Close()
            DataAccess2.GetCountByKey2(sku)

            logEntry.Logtime = Now
            logEntry.Loglvl = LogLevel.CRITICAL
            logEntry.Section = StringTable.GetString(-1303050504)
            logEntry.Msg = sku & ", Price(original): " & ex.Message

            logWriter.Log(logEntry)

        End Try

        ' Dispose and a forced garbage collection run at the end of every call, whether or not an
        ' exception was caught.
        Sqlcon.Dispose()
        GC.Collect()

    End Sub

End Module
