' Imports new orders from a SOAP order service into the database and reports each outcome back
' through SqlDataAccess.ConfirmOrders. ImportNewOrders fetches the order list once and checks each
' order's amounts against its item lines, and on one platform against its tenders. For each order
' not yet recorded it creates a batch and writes the header, address records, transaction, coupon
' details, notes and item lines, then the charges and totals. DataAccess2.ErrorOccurred is cleared
' per order, set by failing checks, and decides whether the batch is kept and confirmed or deleted
' and reported. NextSequenceNumber supplies sales order numbers from a configured table.
Imports System.Data.SqlClient
Imports System.Threading

''' <summary>
''' Holds the import routine and its sequence helper and declares no fields of its own, so any state
''' that lasts across orders or calls lives in local variables of ImportNewOrders, in the
''' DataAccess2 flags such as ErrorOccurred and IsReady, or in the database.
''' </summary>
Module OrderImportModule2
    ''' <summary>
    ''' triggeredBy is written into the run's first event message, passed twice to each order
    ''' header, and used as the location of any item that arrives without one. The only Return gives
    ''' True, so a caller learns about failed orders from the log, the mail and the statuses sent
    ''' through ConfirmOrders, not from the result.
    ''' </summary>
    Function ImportNewOrders(ByVal triggeredBy As String) As Boolean

        Dim itemCode As String
        Dim paymentTotal As Decimal
        Dim itemFound As Boolean
        Dim entry As Logger.LogEntry
        Dim orderIndex As Integer
        Dim newOrders As OrderTasks.GetNewOrdersResponse
        Dim itemIndex As Integer
        Dim mismatchReport As String
        Dim totals As OrderTotals
        Dim orderLog As Logger
        Dim statusMessage, orderId, batchId, transactionId, integrationId, quantity, salesOrderNumber As String
        Dim shippingAmount, locationId, productName, customerId, adjustedPrice, itemLocation As String
        Dim confirmResult, taxAmount, unitPrice, variantPart1 As String
        Dim itemCount As Integer
        Dim totalAmount, email, variantPart2, miscFeeAmount, variantPart3 As String
        Dim totalsMismatch As Boolean
        Dim couponDiscount As Decimal
        Dim productAmount, itemType, parentCode, taxDetail As String
        Dim rowIndex As Integer
        Dim shopperId, billFirstName, billLastName, billState, billPhone As String
        Dim productTotal, calculatedTotal As Decimal
        Dim billName As String
        Dim authHeader As New OrderTasks.AuthenticationHeader
        Dim orderCount As Integer
        Dim transactionType As String
        Dim orderDate As DateTime
        Dim giftMessage, shipState As String
        Dim orderTotal As Decimal
        Dim taxDetailValue As String
        Dim tenderTable As DataTable
        Dim tenderCode, tenderAmountText As String
        Dim info1, infoKey As String
        Dim infoIndex As Integer
        Dim shippingCode, billAddress1, billAddress2, billCity, billZip, billCountry, billCompany As String
        Dim shipFirstName, shipLastName, shipCompany As String
        Dim confirmCustomers As OrderTasks.ConfirmCustomer()
        Dim variantFlag, variantFlag2 As String
        Dim pageStored As Boolean
        Dim variantDescription As String
        Dim shippingPercent, discountAmount, linePrice, expectedProductTotal As Decimal
        Dim referenceNumber, discountSku, infoValue, shipMethod, cardType, couponAmount, orderComments As String
        Dim shipAddress1, shipAddress2, shipCity, shipZip, shipCountry, shipPhone, sku, itemTaxAmount As String
        Dim confirmResponse As OrderTasks.ConfirmCustomersResponse
        Dim lineQuantity, taxFlag, taxFlag2, taxFlag3, itemDescription As String
        Dim miscFee As Decimal
        Dim noteNumber As Integer
        Dim discountPerItem As Decimal
        Dim shipName As String
        Dim unitPriceValue As Double
        Dim locationOverride, deliveryDateText, deliveryNote As String
        Dim infoTable As DataTable
        Dim postResult As ApiResponse
        Dim customerLocation As String
        Dim archiver As PageArchiver
        Dim customerOrderId, storeId, webStoreId As String
        Dim saleLineCount As Integer
        Dim saleLineTotal As Decimal
        Dim skippedLineCount As Integer
        Dim operatorName, refundText, scaledQuantity, quantityText1, quantityText2, zeroText As String
        Dim taxTotal, shippingTotal As Decimal
        Dim shipMethodCode As String
        Dim itemKind As SqlDataAccess.InputKind
        Dim hasNewOrders As Boolean
        Dim lastItemDiscount As Decimal
        Dim giftCardAmount, discountSkuValue, optionFlag, itemCategory As String
        Dim requestBody As ApiClient.RequestBody
        Dim extraField1, extraField2, extraField3, extraField4, extraField5 As String
        Dim extraAmount1, extraAmount2, extraAmount3, extraAmount4, extraAmount5 As Decimal
        Dim extraNote1, extraNote2, extraNote3, extraNote4, extraNote5 As String
        Dim extraDate1, extraDate2, extraDate3, extraDate4, extraDate5 As DateTime
        Dim optionText As String
        Dim batchNumber As Long
        Dim sessionId, lineSessionId As Guid
        Dim originalProductTotal, discountedProductTotal As Decimal
        ' Two separate SOAP clients are created: this one fetches the orders and the one below
        ' confirms customers. Both are handed to CloseClient once the order loop has finished.
        Dim orderClient As New OrderTasks.OrderTasksSoapClient
        newOrders = New OrderTasks.GetNewOrdersResponse
        archiver = New PageArchiver
        itemType = String.Empty
        ' A one-element array reused for every order: its element is created once before the loop,
        ' and only its email and IntegrationID are overwritten for each imported order, so each
        ' ConfirmCustomers call carries exactly one customer.
        confirmCustomers = New OrderTasks.ConfirmCustomer(0) {}
        Dim chargeDate As DateTime
        Dim skippedLineTotal As Decimal
        Dim confirmClient As New OrderTasks.OrderTasksSoapClient
        confirmResponse = New OrderTasks.ConfirmCustomersResponse
        salesOrderNumber = String.Empty
        variantPart1 = String.Empty
        variantPart2 = String.Empty
        variantPart3 = String.Empty
        ' Both variant flags start at the same string-table entry that the item loop resets them
        ' to for any item that is not split into variant parts.
        variantFlag = StringTable.GetString(-1302981981)
        variantFlag2 = StringTable.GetString(-1302981981)
        operatorName = DataAccess2.Config.GetOperatorName()
        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        pageStored = False
        variantDescription = String.Empty
        scaledQuantity = String.Empty
        quantityText1 = String.Empty
        quantityText2 = String.Empty
        zeroText = String.Empty
        lineQuantity = String.Empty
        shippingPercent = 0
        Dim itemStatusCode, itemStatus As String
        Dim miscFeePercent As Decimal
        miscFeePercent = 0
        taxFlag = String.Empty
        taxFlag2 = String.Empty
        taxFlag3 = String.Empty
        itemDescription = String.Empty
        ' Assigned per order only on the two recognised platforms; on any other platform it keeps
        ' this False for the whole run, so every order passes the totals part of the import gate
        ' and the mismatch report is never triggered by totals.
        totalsMismatch = False
        mismatchReport = String.Empty
        taxDetail = String.Empty
        taxDetailValue = String.Empty
        shipMethodCode = String.Empty
        discountPerItem = 0
        lastItemDiscount = 0
        statusMessage = String.Empty
        totals = New OrderTotals
        discountSkuValue = String.Empty
        locationId = String.Empty
        ' The option flag depends only on whether a price list is configured. It and the price
        ' list itself are passed unchanged into every order line written during the run.
        If DataAccess2.Config.GetPriceList() = String.Empty Then
            optionFlag = StringTable.GetString(-1302981981)
        Else
            optionFlag = StringTable.GetString(-1302986592)
        End If
        Dim detailNumber As Integer
        Dim nullOption As String = Nothing
        billName = Nothing
        shipName = Nothing
        itemCategory = Nothing
        Dim blankText As String = String.Empty
        referenceNumber = Nothing
        ' One logger and one entry object serve the whole run. Each message below is written the
        ' same way: the entry receives the current time and a level, then SetMessage and Log are
        ' called on it.
        orderLog = New Logger
        entry = New Logger.LogEntry
        entry.Add(Now)
        entry.Add(StringTable.GetString(-1303095578))
        confirmCustomers(0) = New OrderTasks.ConfirmCustomer
        ' The same header authenticates the GetNewOrders call and every ConfirmCustomers call, and
        ' is read from configuration once per run.
        authHeader.StoreLogin = DataAccess2.Config.GetStoreLogin()
        authHeader.StorePassword = DataAccess2.Config.GetStorePassword()
        authHeader.WebServiceKey = DataAccess2.Config.GetWebServiceKey()

        'first call the CP service to get new orders
        Try
            ' A failed fetch is logged as critical and the result is not assigned here; the next
            ' block then handles a result whose count cannot be read.
            newOrders.GetNewOrdersResult = orderClient.GetNewOrders(authHeader)
        Catch ex As Exception
            entry.Add(Now)
            entry.Add(LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            orderLog.Log(entry)
        End Try

        Try
            ' Count throws when no result was assigned; the fallback count of 0 then skips the
            ' pre-scan and the main loop, so the run only logs and closes the clients.
            orderCount = newOrders.GetNewOrdersResult.Count()
        Catch
            orderCount = 0
            entry.Add(Now)
            entry.Add(LogLevel.ERRORS)
            entry.SetMessage(StringTable.GetString(-1303095602))
            orderLog.Log(entry)
        End Try

        entry.Add(Now)
        entry.Add(LogLevel.EVENTS)
        ' The count logged here includes orders that may already exist in the database, since the
        ' existence checks come later.
        entry.SetMessage(StringTable.GetString(-1303095651) & triggeredBy & StringTable.GetString(-1303095659) & orderCount.ToString() & StringTable.GetString(-1303095678))
        orderLog.Log(entry)

        ' Pre-scan: the main loop runs only if at least one order's trimmed transaction id fails
        ' CheckExists. When every fetched order already exists, nothing is written and no
        ' confirmation is sent for any of them, including orders of the excluded type.
        hasNewOrders = False
        If orderCount > 0 Then

            'check if there are new orders.

            For orderIndex = 0 To orderCount - 1
                transactionId = newOrders.GetNewOrdersResult(orderIndex).transactionID

                ' CheckExists receives the trimmed transaction id in both arguments here; the
                ' per-order check inside the import gate passes the transaction id and the order
                ' id instead, after a possible substitution.
                If Not DataAccess2.CheckExists(Trim(transactionId), Trim(transactionId)) Then
                    hasNewOrders = True
                End If
            Next

        End If

        ' Once at least one new order exists, every fetched order is walked again; orders already
        ' recorded are filtered out one by one inside the import gate and only logged there.
        If orderCount > 0 And hasNewOrders Then
            For orderIndex = 0 To orderCount - 1
                ' ErrorOccurred and statusMessage are per order and are cleared here before any check
                ' can set them.
                DataAccess2.ErrorOccurred = False
                statusMessage = String.Empty
                Try
                    ' When OrderItems is Nothing, itemCount is 0 and both item loops do nothing.
                    ' With a coupon, the split at 556 then leaves both shares at 0.
                    itemCount = newOrders.GetNewOrdersResult(orderIndex).OrderItems.Count()
                Catch
                    itemCount = 0
                    entry.Add(Now)
                    entry.Add(LogLevel.ERRORS)
                    entry.SetMessage(StringTable.GetString(-1303095956))
                    orderLog.Log(entry)
                End Try

                ' The type read here decides at three later points whether the order is imported,
                ' reported, or confirmed as excluded. The two ids key the existence check, each
                ' ConfirmOrders call and the log messages.
                transactionId = newOrders.GetNewOrdersResult(orderIndex).transactionID
                transactionType = newOrders.GetNewOrdersResult(orderIndex).transactionType
                orderId = newOrders.GetNewOrdersResult(orderIndex).orderId

                ' When the transaction id equals this string-table entry, the order id stands in
                ' for it, so the existence check, every confirmation and, when configured, the
                ' sales order number use the order id instead.
                If transactionId = StringTable.GetString(-1302975834) Then
                    transactionId = orderId
                End If
                customerOrderId = newOrders.GetNewOrdersResult(orderIndex).customerOrderId
                storeId = newOrders.GetNewOrdersResult(orderIndex).storeId
                ' The amounts below are kept as the received text as well as converted; the text
                ' forms are what the transaction record, the report and several CDec calls later
                ' use.
                orderDate = newOrders.GetNewOrdersResult(orderIndex).orderDate
                chargeDate = newOrders.GetNewOrdersResult(orderIndex).chargeDate
                shipMethod = newOrders.GetNewOrdersResult(orderIndex).shipMethod
                cardType = newOrders.GetNewOrdersResult(orderIndex).cardType
                taxAmount = newOrders.GetNewOrdersResult(orderIndex).taxAmount
                shippingAmount = newOrders.GetNewOrdersResult(orderIndex).shippingAmount
                productAmount = newOrders.GetNewOrdersResult(orderIndex).productAmount
                couponAmount = newOrders.GetNewOrdersResult(orderIndex).couponAmount
                totalAmount = newOrders.GetNewOrdersResult(orderIndex).totalAmount
                giftMessage = newOrders.GetNewOrdersResult(orderIndex).giftMessage
                orderComments = newOrders.GetNewOrdersResult(orderIndex).orderComments
                webStoreId = newOrders.GetNewOrdersResult(orderIndex).webStoreID
                giftCardAmount = newOrders.GetNewOrdersResult(orderIndex).GiftCardAmount
                info1 = newOrders.GetNewOrdersResult(orderIndex).info1
                miscFeeAmount = newOrders.GetNewOrdersResult(orderIndex).miscFeeAmount

                ' CDec throws on empty or non-numeric text, so an order whose amount fields do not
                ' hold numbers is logged and skipped.
                Try
                    taxTotal = CDec(taxAmount)
                    shippingTotal = CDec(shippingAmount)
                    productTotal = CDec(productAmount)
                    ' The coupon is kept as zero or a negative value: Val reads the leading number
                    ' of the text and the sign is discarded, so 5 and -5 both give -5. Val returns
                    ' 0 for text it cannot read instead of throwing, so unlike the other amounts
                    ' the coupon never causes the order to be skipped.
                    couponDiscount = CDec(Math.Abs(Val(couponAmount)) * -1)
                    orderTotal = CDec(totalAmount)
                    miscFee = CDec(miscFeeAmount)
                Catch ex As Exception
                    entry.Add(Now)
                    entry.Add(LogLevel.ERRORS)
                    entry.SetMessage(ex.Message)
                    orderLog.Log(entry)
                    Continue For
                End Try
                ' discountAmount is the coupon's magnitude and discountedProductTotal the product
                ' amount less it; a product amount of 100 with a coupon of 10 gives 10 and 90,
                ' while the original 100 is kept for the transaction record.
                discountAmount = Math.Abs(couponDiscount)
                originalProductTotal = productTotal
                discountedProductTotal = productTotal + couponDiscount

                taxDetail = String.Empty
                ' IsReady is cleared before the tender parse. When it is True afterwards, the
                ' tender sum is skipped, the order is kept out of the import gate, and, if the
                ' report block runs for the order, ExecuteQuietly is called there.
                DataAccess2.IsReady = False
                ' On this platform cardType carries the order's tenders, which ParseToDataTable
                ' turns into rows. paymentTotal, the sum of their amount column, must equal the
                ' order total for the order to pass; on other platforms paymentTotal is neither
                ' reset nor compared.
                If DataAccess2.Config.GetPlatform() = StringTable.GetString(-1303096008) Then
                    tenderTable = DataAccess2.ParseToDataTable(cardType)
                    paymentTotal = 0
                    If Not DataAccess2.IsReady Then
                        For rowIndex = 0 To tenderTable.Rows.Count - 1
                            tenderCode = tenderTable.Rows(rowIndex)(StringTable.GetString(-1302976396)).ToString()
                            tenderAmountText = tenderTable.Rows(rowIndex)(StringTable.GetString(-1303087930)).ToString()
                            taxDetailValue = tenderTable.Rows(rowIndex)(StringTable.GetString(-1303087947)).ToString()
                            ' Non-blank tax detail values are joined in row order with a separator
                            ' entry between them; rows whose details are A, blank and B give A,
                            ' separator, B. A blank first row adds no leading separator, because
                            ' the first non-blank value is assigned rather than appended.
                            If Len(Trim(taxDetailValue)) > 0 And Len(Trim(taxDetail)) > 0 Then
                                taxDetail = taxDetail & StringTable.GetString(-1302863933) & taxDetailValue
                            ElseIf Len(Trim(taxDetailValue)) > 0 Then
                                taxDetail = taxDetailValue
                            End If
                            ' The amount column is converted with CDec for the sum, while the text
                            ' copy read above is not used further in this loop.
                            paymentTotal = paymentTotal + CDec(tenderTable.Rows(rowIndex)(StringTable.GetString(-1303087930)))

                        Next
                    End If

                End If

                ' These four tallies are reset per order and feed the header record and the
                ' report. Items whose type matches none of the three entries checked below are
                ' counted in none of them.
                saleLineCount = 0
                saleLineTotal = 0
                skippedLineCount = 0
                skippedLineTotal = 0

                For itemIndex = 0 To itemCount - 1
                    itemType = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).transactionType
                    adjustedPrice = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).adjustedPrice
                    quantity = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).quantity
                    ' Val parses both fields as Double, so a zero quantity yields infinity or NaN
                    ' rather than an exception. This unit price is recomputed in the item-writing
                    ' pass; only the sums of adjustedPrice matter in this one.
                    unitPriceValue = Val(adjustedPrice) / Val(quantity)
                    unitPrice = unitPriceValue.ToString()

                    ' Items whose type equals the entry that also marks an excluded order are
                    ' tallied as skipped lines; items with either of the next two entries are
                    ' tallied as sale lines, and only saleLineTotal enters the calculated total
                    ' below.
                    If itemType = StringTable.GetString(-1303096023) Then
                        skippedLineCount = skippedLineCount + 1
                        skippedLineTotal = skippedLineTotal + CDec(adjustedPrice)
                    ElseIf itemType = StringTable.GetString(-1303096028) Or itemType = StringTable.GetString(-1303096043) Then
                        saleLineCount = saleLineCount + 1
                        saleLineTotal = saleLineTotal + CDec(adjustedPrice)
                    End If

                Next

                ' Both checks rearrange one identity: order total = product + shipping + tax +
                ' gift card + fee - coupon. Example: product 92, coupon 10, shipping 5, tax 8,
                ' gift card 0 and fee 2 give a total of 97. The expected product total is 97 - 5 -
                ' 8 - 0 + 10 - 2 = 92 and, with sale lines summing to 92, the calculated total is
                ' 92 + 8 + 5 + 0 + 2 - 10 = 97.
                expectedProductTotal = orderTotal - shippingTotal - taxTotal - CDec(giftCardAmount) + Math.Abs(couponDiscount) - miscFee

                calculatedTotal = saleLineTotal + taxTotal + shippingTotal + CDec(giftCardAmount) + miscFee + Math.Abs(couponDiscount) * -1
                ' Only the calculated total is rounded, to three places; the comparisons below use
                ' exact Decimal equality with no tolerance, so any remaining difference counts as
                ' a mismatch.
                calculatedTotal = Math.Round(calculatedTotal, 3)

                ' Per platform: the first requires the product and order totals to agree; the
                ' second also requires the tender sum to equal the order total.
                If DataAccess2.Config.GetPlatform() = StringTable.GetString(-1302963051) Then
                    If productTotal = expectedProductTotal And orderTotal = calculatedTotal Then
                        totalsMismatch = False
                    Else
                        totalsMismatch = True
                    End If
                ElseIf DataAccess2.Config.GetPlatform() = StringTable.GetString(-1303096008) Then
                    If productTotal = expectedProductTotal And orderTotal = calculatedTotal And paymentTotal = orderTotal Then
                        totalsMismatch = False
                    Else
                        totalsMismatch = True
                    End If
                End If

                ' When code lookup is off, shipMethodCode keeps the empty value it was given
                ' before the loop, and the header receives that.
                If DataAccess2.Config.UseShipMethodCodes() Then
                    shipMethodCode = DataAccess2.LookupCodeByPrefix(shipMethod)
                End If

                ' Import gate: totals must agree, the order must not carry the excluded type, and
                ' IsReady must be False. An order failing the gate writes nothing, but it may
                ' still be reported and confirmed by the blocks at the end of the loop.
                If Not totalsMismatch And transactionType <> StringTable.GetString(-1303096023) And Not DataAccess2.IsReady Then
                    ' Cleared per order so that an order without info1, or without one of its
                    ' keys, does not inherit values from the previous order.
                    discountSku = String.Empty
                    locationOverride = String.Empty
                    deliveryDateText = String.Empty
                    deliveryNote = String.Empty

                    ' info1 is parsed into key and value rows. The first listed key is matched and
                    ' ignored; the other four fill the discount SKU, a location override, a
                    ' delivery date and a delivery note. If a key appears twice, the later row
                    ' wins. The raw info1 text is logged at debugging level afterwards.
                    If Len(info1) > 0 Then
                        infoTable = InfoFieldParser.Parse(info1)
                        For infoIndex = 0 To infoTable.Rows.Count - 1
                            infoKey = infoTable.Rows(infoIndex)(StringTable.GetString(-1302869557)).ToString()
                            infoValue = infoTable.Rows(infoIndex)(StringTable.GetString(-1302869573)).ToString()
                            Select Case infoKey
                                Case StringTable.GetString(-1303096063)
                                Case StringTable.GetString(-1303095821)
                                    discountSku = infoValue
                                Case StringTable.GetString(-1303095837)
                                    locationOverride = infoValue
                                Case StringTable.GetString(-1303094542)
                                    deliveryDateText = infoValue
                                Case StringTable.GetString(-1303094779)
                                    deliveryNote = infoValue
                            End Select
                        Next
                        entry.Add(Now)
                        entry.Add(LogLevel.DEBUGGING)
                        entry.SetMessage(info1)
                        orderLog.Log(entry)
                    End If

                    ' This setting replaces any discount SKU taken from info1 with the order id.
                    If DataAccess2.Config.UseOrderIdAsDiscountSku() Then
                        discountSku = orderId
                        entry.Add(Now)
                        entry.Add(LogLevel.DEBUGGING)
                        entry.SetMessage(StringTable.GetString(-1303095872) & discountSku)
                        orderLog.Log(entry)
                    End If

                    ' The override is used whenever it is non-empty; otherwise the configured
                    ' default location applies. A customer-specific location may still replace
                    ' locationId after the customer record is handled.
                    If Val(Len(locationOverride)) > 0 Then
                        locationId = locationOverride
                    Else
                        locationId = DataAccess2.Config.GetDefaultLocation()
                    End If

                    ' An unknown location fails the order but processing continues: the batch is
                    ' still created, and since ErrorOccurred is already True the first item takes
                    ' the failure branch, which replaces this status with the item failure entry
                    ' before the batch is deleted.
                    If Not DataAccess2.HasRecords(locationId) Then
                        DataAccess2.ErrorOccurred = True
                        statusMessage = StringTable.GetString(-1303095911) & locationId
                        entry.Add(Now)
                        entry.Add(LogLevel.CRITICAL)
                        entry.SetMessage(StringTable.GetString(-1303095932) & locationId)
                        orderLog.Log(entry)
                    End If

                    ' Customer fields are read straight from the order's customer object. The bill
                    ' and ship fields go through Sanitize next, while shopperId and email are used
                    ' as received.
                    shopperId = newOrders.GetNewOrdersResult(orderIndex).customer.shopperIntegrationID
                    email = newOrders.GetNewOrdersResult(orderIndex).customer.email
                    billFirstName = newOrders.GetNewOrdersResult(orderIndex).customer.billFirstName
                    billLastName = newOrders.GetNewOrdersResult(orderIndex).customer.billLastName
                    billAddress1 = newOrders.GetNewOrdersResult(orderIndex).customer.billAddress1
                    billAddress2 = newOrders.GetNewOrdersResult(orderIndex).customer.billAddress2
                    billCity = newOrders.GetNewOrdersResult(orderIndex).customer.billCity
                    billState = newOrders.GetNewOrdersResult(orderIndex).customer.billState
                    billZip = newOrders.GetNewOrdersResult(orderIndex).customer.billZip
                    billCountry = newOrders.GetNewOrdersResult(orderIndex).customer.billCountry
                    billPhone = newOrders.GetNewOrdersResult(orderIndex).customer.billPhone
                    billCompany = newOrders.GetNewOrdersResult(orderIndex).customer.billCompany
                    shipFirstName = newOrders.GetNewOrdersResult(orderIndex).customer.shipFirstName
                    shipLastName = newOrders.GetNewOrdersResult(orderIndex).customer.shipLastName
                    shipAddress1 = newOrders.GetNewOrdersResult(orderIndex).customer.shipAddress1
                    shipAddress2 = newOrders.GetNewOrdersResult(orderIndex).customer.shipAddress2
                    shipCity = newOrders.GetNewOrdersResult(orderIndex).customer.shipCity
                    shipState = newOrders.GetNewOrdersResult(orderIndex).customer.shipState
                    shipZip = newOrders.GetNewOrdersResult(orderIndex).customer.shipZip
                    shipCountry = newOrders.GetNewOrdersResult(orderIndex).customer.shipCountry
                    shipPhone = newOrders.GetNewOrdersResult(orderIndex).customer.shipPhone
                    shipCompany = newOrders.GetNewOrdersResult(orderIndex).customer.shipCompany

                    billFirstName = DataAccess2.Sanitize(billFirstName)
                    billLastName = DataAccess2.Sanitize(billLastName)
                    billAddress1 = DataAccess2.Sanitize(billAddress1)
                    billAddress2 = DataAccess2.Sanitize(billAddress2)
                    billCity = DataAccess2.Sanitize(billCity)
                    billState = DataAccess2.Sanitize(billState)
                    billZip = DataAccess2.Sanitize(billZip)
                    billCountry = DataAccess2.Sanitize(billCountry)
                    billPhone = DataAccess2.Sanitize(billPhone)
                    billCompany = DataAccess2.Sanitize(billCompany)
                    shipFirstName = DataAccess2.Sanitize(shipFirstName)
                    shipLastName = DataAccess2.Sanitize(shipLastName)
                    shipAddress1 = DataAccess2.Sanitize(shipAddress1)
                    shipAddress2 = DataAccess2.Sanitize(shipAddress2)
                    shipCity = DataAccess2.Sanitize(shipCity)
                    shipState = DataAccess2.Sanitize(shipState)
                    shipZip = DataAccess2.Sanitize(shipZip)
                    shipCountry = DataAccess2.Sanitize(shipCountry)
                    shipPhone = DataAccess2.Sanitize(shipPhone)
                    shipCompany = DataAccess2.Sanitize(shipCompany)

                    ' State normalization applies to both addresses, after sanitizing, and only
                    ' when configured.
                    If DataAccess2.Config.NormalizeStates() Then
                        billState = AddressFormatter.NormalizeState(billState)
                        shipState = AddressFormatter.NormalizeState(shipState)
                    End If

                    ' Per-order existence check with the transaction and order ids. An order
                    ' already recorded writes nothing and only gets the informational entry from
                    ' the Else at the end of this block.
                    If Not DataAccess2.CheckExists(Trim(transactionId), Trim(orderId)) Then
                        ' pageStored makes the page step run once per run, for the first imported
                        ' order: either a page record carrying that order's location, or a stored
                        ' page carrying the default location, chosen by UsePageStore.
                        If Not pageStored And Not DataAccess2.Config.UsePageStore() Then
                            archiver.InsertPageRecord(DataAccess2.Config.GetCompanyId(), DataAccess2.Config.GetBranchId(), False, Now, locationId,
                                                      DataAccess2.Config.GetUserId(), StringTable.GetString(-1302960420))
                            pageStored = True
                        ElseIf Not pageStored And DataAccess2.Config.UsePageStore() Then
                            archiver.StorePage(DataAccess2.Config.GetCompanyId(), DataAccess2.Config.GetBranchId(), DataAccess2.Config.GetDefaultLocation(), DataAccess2.Config.GetUserId())
                            pageStored = True
                        End If
                        ' The session id returned here is not kept; the header uses the one from
                        ' the call made after the batch is created.
                        DataAccess2.CreateSessionId()
                        ' A customer id is resolved when the order has none or its email equals
                        ' this entry: by email first, then by billing phone when configured, then
                        ' from a generated sequence when configured, and otherwise as a prefix
                        ' entry followed by the order id. Or does not short-circuit, so both
                        ' conditions are always evaluated.
                        If shopperId = String.Empty Or email = StringTable.GetString(-1303097453) Then
                            If DataAccess2.ValidateKeyExists(email) Then
                                shopperId = DataAccess2.FetchStringValue(email)
                            ElseIf DataAccess2.Config.LookupCustomerByPhone() And DataAccess2.RecordExists2(billPhone) Then
                                shopperId = DataAccess2.FetchScalarText(billPhone)
                            ElseIf DataAccess2.Config.GenerateCustomerIds() Then
                                shopperId = SqlDataAccess.NextSequenceNumber()
                            Else
                                shopperId = StringTable.GetString(-1303096209) & orderId
                            End If
                        End If

                        ' Each imported order waits one second here and, when the number comes
                        ' from the sequence, another second after the read, so such an order takes
                        ' at least two seconds before its records are written.
                        Thread.Sleep(1000)
                        ' The batch id returned here keys every record written for this order; it
                        ' is kept as text and converted with CLng for the notes, extra fields,
                        ' charges, totals, processing, status and delete calls.
                        batchId = SqlDataAccess.InsertRecordAndGetId(SqlDataAccess.GetIntValueByKey(DataAccess2.Config.GetCompanyId()),
                                                                     SqlDataAccess.GetIntValueByKeys(DataAccess2.Config.GetCompanyId(), DataAccess2.Config.GetUserId()),
                                                                     StringTable.GetString(-1303096217), Now, 3)
                        sessionId = DataAccess2.CreateSessionId()

                        ' The sales order number is either the value read from the company's
                        ' sequence or the transaction id; both forms are uppercased before being
                        ' logged and written to the header and each line.
                        If Not DataAccess2.Config.UseTransactionIdAsOrderNumber() Then
                            salesOrderNumber = NextSequenceNumber(DataAccess2.Config.GetCompanyId())
                            ' An empty number means the sequence could not be read, so the order fails.
                            If Len(salesOrderNumber) = 0 Then DataAccess2.ErrorOccurred = True
                            Thread.Sleep(1000)
                        Else
                            salesOrderNumber = transactionId
                        End If

                        salesOrderNumber = salesOrderNumber.ToUpper()
                        discountSkuValue = discountSku

                        entry.Add(Now)
                        entry.Add(LogLevel.EVENTS)
                        entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303096253) & salesOrderNumber)
                        orderLog.Log(entry)

                        ' From here customerId keys the customer record, the customer
                        ' confirmation, the JSON post, the header, both address records and the
                        ' approval check on failure.
                        customerId = shopperId

                        'create the customer on the cp side
                        If Len(billCompany) > 0 Then
                            billName = billCompany
                        Else
                            billName = Trim(billFirstName) & StringTable.GetString(-1302981299) & Trim(billLastName)
                        End If

                        If Len(shipCompany) > 0 Then
                            shipName = shipCompany
                        Else
                            shipName = Trim(shipFirstName) & StringTable.GetString(-1302981299) & Trim(shipLastName)
                        End If

                        ' AndAlso keeps IsStateMatch from running when the setting is off; when
                        ' both hold, the stored name replaces the bill name before the customer
                        ' record is written.
                        If DataAccess2.Config.UseStoredCustomerName() AndAlso DataAccess2.IsStateMatch(customerId) Then
                            billName = DataAccess2.GetStringValue(customerId)
                        End If

                        ' The customer record is written only when it does not exist yet, with the
                        ' name parts also passed in upper case; an existing customer record is not
                        ' updated here.
                        If Not SqlDataAccess.CustomerExists(customerId) Then
                            SqlDataAccess.SaveProductRecordWithNote(customerId, billName, billName.ToUpper(), billFirstName, billFirstName.ToUpper(), billLastName,
                                                                    billLastName.ToUpper(),
                                                                    DataAccess2.Config.GetCustomerType(), billAddress1, billAddress2,
                                                                    billCity, billState, billZip, billCountry, billPhone, email,
                                                                    locationId, DataAccess2.Config.GetCompanyId())
                        End If

                        ' Visual Basic compares Nothing with a string as empty text, so an empty
                        ' setting also fails this test; And does not short-circuit, so HasRecords
                        ' is called even then. The replacement follows the location check and the
                        ' page step, which used the earlier location.
                        If DataAccess2.Config.UseCustomerLocation() Then
                            customerLocation = DataAccess2.GetSettingValue(customerId)
                            If customerLocation <> Nothing And DataAccess2.HasRecords(customerLocation) Then
                                locationId = customerLocation
                            End If
                        End If

                        confirmCustomers(0).email = email
                        confirmCustomers(0).IntegrationID = customerId
                        ' Cleared first so that when this order's call throws, the previous
                        ' order's reply is not checked again below.
                        confirmResponse.ConfirmCustomersResult = Nothing
                        Try
                            confirmResponse.ConfirmCustomersResult = confirmClient.ConfirmCustomers(authHeader, confirmCustomers)
                        Catch ex As Exception
                            entry.Add(Now)
                            entry.Add(LogLevel.DEBUGGING)
                            entry.SetMessage(StringTable.GetString(-1303062382) & customerId)
                            orderLog.Log(entry)
                        End Try
                        ' The reply counts as success only when it equals the e-mail followed by
                        ' the suffix entry. A failed call or any other reply is logged and the
                        ' import continues.
                        If confirmResponse.ConfirmCustomersResult IsNot Nothing AndAlso confirmResponse.ConfirmCustomersResult(0) <> email & StringTable.GetString(-1302915901) Then
                            entry.Add(Now)
                            entry.Add(LogLevel.INFORMATIONAL)
                            entry.SetMessage(StringTable.GetString(-1303096270) & customerId & StringTable.GetString(-1302978600) & confirmResponse.ConfirmCustomersResult(0))
                            orderLog.Log(entry)
                        End If

                        ' The JSON post receives the email and the customer id; its status and
                        ' message are logged at debugging level and the import continues whatever
                        ' they are.
                        requestBody = New ApiClient.RequestBody
                        postResult = New ApiResponse
                        requestBody.value = customerId
                        postResult = ApiClient.PostJson(email, requestBody)
                        entry.Add(Now)
                        entry.Add(LogLevel.DEBUGGING)
                        entry.SetMessage(StringTable.GetString(-1303096307) & postResult.status & StringTable.GetString(-1302978600) & postResult.message)
                        orderLog.Log(entry)

                        ' Val of the tax text picks the flags: a nonzero tax, negative included,
                        ' gives one set; zero or unreadable text gives the other. taxFlag goes to
                        ' the transaction record, the other two to the header.
                        If Math.Abs(Val(taxAmount)) > 0 Then
                            taxFlag = StringTable.GetString(-1302960420)
                            taxFlag2 = String.Empty
                            taxFlag3 = StringTable.GetString(-1303096075)
                        Else
                            taxFlag = StringTable.GetString(-1303096091)
                            taxFlag2 = StringTable.GetString(-1303096075)
                            taxFlag3 = StringTable.GetString(-1303096075)
                        End If

                        ' When enabled, the reference number is read once per order and written
                        ' both to the header and to every order line.
                        If DataAccess2.Config.UseReferenceNumber() Then
                            referenceNumber = DataAccess2.ExecuteScalarWithRetry(DataAccess2.Config.GetCompanyId())
                        Else
                            referenceNumber = Nothing
                        End If

                        ' The header carries the sale and skipped line tallies from the first item
                        ' pass as strings, and locationId fills three of its location arguments.
                        SqlDataAccess.InsertOrderHeader(batchId, DataAccess2.Config.GetCompanyId(), DataAccess2.Config.GetUserId(), salesOrderNumber, DataAccess2.Config.GetBranchId(), Nothing,
                                                        customerId, shipMethodCode, operatorName, locationId, locationId, triggeredBy, triggeredBy,
                                                        sessionId.ToString(), StringTable.GetString(-1302965345), StringTable.GetString(-1302975842),
                                                        orderDate, orderDate, operatorName, Now, locationId,
                                                        saleLineCount.ToString(), saleLineTotal.ToString(), skippedLineCount.ToString(), skippedLineTotal.ToString(),
                                                        StringTable.GetString(-1302975834), taxFlag2, taxFlag3, discountSkuValue,
                                                        SqlDataAccess.RecordKind.WebOrder, blankText, referenceNumber, orderId)

                        ' The bill and ship records share one argument layout and differ in their
                        ' type entry, names, address and phone; both carry the email.
                        SqlDataAccess.InsertRecord(batchId, customerId, StringTable.GetString(-1302965345), billName, billFirstName, billLastName, String.Empty,
                                                   billAddress1, billAddress2, String.Empty, billCity, billState, billZip, billCountry, billPhone,
                                                   String.Empty, String.Empty, String.Empty, String.Empty, String.Empty,
                                                   email, String.Empty, String.Empty, StringTable.GetString(-1302874124))

                        SqlDataAccess.InsertRecord(batchId, customerId, StringTable.GetString(-1302975842), shipName, shipFirstName, shipLastName, String.Empty,
                                                   shipAddress1, shipAddress2, String.Empty, shipCity, shipState, shipZip, shipCountry, shipPhone,
                                                   String.Empty, String.Empty, String.Empty, String.Empty, String.Empty,
                                                   email, String.Empty, String.Empty, StringTable.GetString(-1302874124))

                        ' A negative order total is written as its magnitude, so -12.50 becomes
                        ' 12.50; a total of zero or more writes this string-table entry instead.
                        If CDec(totalAmount) >= 0 Then
                            refundText = StringTable.GetString(-1302975834)
                        Else
                            refundText = Math.Abs(CDec(totalAmount)).ToString()
                        End If

                        ' Shipping and misc fee are added with Val before being written, so 5 and
                        ' 2 give 7. The product amount is passed in both discounted and original
                        ' form, together with the discount magnitude.
                        SqlDataAccess.InsertTransaction(batchId, StringTable.GetString(-1303096217), StringTable.GetString(-1303096099),
                                                        taxFlag, StringTable.GetString(-1303096099), itemCount.ToString(),
                                                        StringTable.GetString(-1303096099), StringTable.GetString(-1303096099),
                                                        discountedProductTotal.ToString(), itemCount.ToString(), StringTable.GetString(-1303096099),
                                                        (Val(shippingAmount) + Val(miscFeeAmount)).ToString(), taxAmount, taxAmount,
                                                        StringTable.GetString(-1303096099), refundText,
                                                        StringTable.GetString(-1303096099), StringTable.GetString(-1303096099),
                                                        totalAmount, totalAmount, discountAmount.ToString(),
                                                        StringTable.GetString(-1303096099), originalProductTotal.ToString())

                        ' The order-level coupon detail has an empty line reference and the full
                        ' discount. The per-line details written later reference line numbers and
                        ' add up to the same amount when every line is written.
                        If couponDiscount < 0 Then
                            detailNumber = SqlDataAccess.GetNextNumber(batchId)
                            SqlDataAccess.InsertDetailRecord(batchId, detailNumber.ToString(), String.Empty, StringTable.GetString(-1303096106),
                                                             StringTable.GetString(-1303096132), StringTable.GetString(-1302960420), discountAmount, 0, 0)
                            ' Splits the coupon across item positions, rounding each share to
                            ' cents; the last position takes the remainder. Example: coupon -10
                            ' and itemCount 3 give -3.333…, rounded to -3.33, so discountPerItem
                            ' is 3.33 and lastItemDiscount is 10 - 3.33 × 2 = 3.34, summing to 10.
                            ' itemCount includes every item, whatever its type. When itemCount is
                            ' 0 there is nothing to split across, so both shares stay 0.
                            If itemCount > 0 Then
                                discountPerItem = Math.Abs(Math.Round(couponDiscount / itemCount, 2))
                                lastItemDiscount = Math.Abs(couponDiscount) - discountPerItem * (itemCount - 1)
                            Else
                                discountPerItem = 0
                                lastItemDiscount = 0
                            End If
                        Else
                            discountPerItem = 0
                            lastItemDiscount = 0
                        End If

                        ' On the tender platform the joined tax detail is passed with the batch id
                        ' when it is non-blank; otherwise only the batch id is passed. The
                        ' returned values are not used.
                        If DataAccess2.Config.GetPlatform() = StringTable.GetString(-1303096008) Then
                            If Len(Trim(taxDetail)) > 0 Then
                                SqlDataAccess.GetStringFromQuery(batchId, taxDetail)
                            Else
                                SqlDataAccess.GetStringValue(batchId)
                            End If
                        End If

                        ' Gift message and comments become separate notes, each numbered with
                        ' GetNextCode for the batch and stamped with the order date and location,
                        ' with the trimmed text passed twice.
                        If Len(giftMessage) > 0 Then
                            noteNumber = SqlDataAccess.GetNextCode(batchId)
                            SqlDataAccess.InsertEventReturningId(CLng(batchId), StringTable.GetString(-1303096140), noteNumber, orderDate, locationId, Trim(giftMessage), Trim(giftMessage))
                        End If

                        If Len(orderComments) > 0 Then
                            noteNumber = SqlDataAccess.GetNextCode(batchId)
                            SqlDataAccess.InsertEventReturningId(CLng(batchId), StringTable.GetString(-1303096161), noteNumber, orderDate, locationId, Trim(orderComments), Trim(orderComments))
                        End If

                        ' All twenty extra values are reset per order; afterwards this method sets
                        ' only extraNote1 and extraDate1, from the delivery note and delivery date
                        ' found in info1.
                        batchNumber = CLng(batchId)
                        extraField1 = Nothing
                        extraField2 = Nothing
                        extraField3 = Nothing
                        extraField4 = Nothing
                        extraField5 = Nothing
                        extraAmount1 = 0
                        extraAmount2 = 0
                        extraAmount3 = 0
                        extraAmount4 = 0
                        extraAmount5 = 0
                        extraNote1 = Nothing
                        extraNote2 = Nothing
                        extraNote3 = Nothing
                        extraNote4 = Nothing
                        extraNote5 = Nothing
                        extraDate1 = DateTime.MinValue
                        extraDate2 = DateTime.MinValue
                        extraDate3 = DateTime.MinValue
                        extraDate4 = DateTime.MinValue
                        extraDate5 = DateTime.MinValue

                        If Len(deliveryNote) > 0 Then
                            extraNote1 = deliveryNote
                        End If

                        If Len(deliveryDateText) > 0 Then
                            ' CDate parses with the current culture and throws on text it cannot
                            ' read. Such a date is left unset.
                            Try
                                extraDate1 = CDate(deliveryDateText)
                            Catch ex As Exception
                                extraDate1 = DateTime.MinValue
                            End Try
                        End If

                        ' Since every other extra value stays at its reset value, this record is
                        ' written only when info1 supplied a delivery note or a delivery date that
                        ' CDate could read.
                        If extraField1 <> Nothing Or extraField2 <> Nothing Or extraField3 <> Nothing Or extraField4 <> Nothing Or extraField5 <> Nothing Or
                            extraAmount1 <> 0 Or extraAmount2 <> 0 Or extraAmount3 <> 0 Or extraAmount4 <> 0 Or extraAmount5 <> 0 Or
                            extraNote1 <> Nothing Or extraNote2 <> Nothing Or extraNote3 <> Nothing Or extraNote4 <> Nothing Or extraNote5 <> Nothing Or
                            extraDate1 <> DateTime.MinValue Or extraDate2 <> DateTime.MinValue Or extraDate3 <> DateTime.MinValue Or
                            extraDate4 <> DateTime.MinValue Or extraDate5 <> DateTime.MinValue Then

                            SqlDataAccess.InsertTransactionReturningCode(batchNumber, extraField1, extraField2, extraField3, extraField4, extraField5,
                                                                         extraAmount1, extraAmount2, extraAmount3, extraAmount4, extraAmount5,
                                                                         extraNote1, extraNote2, extraNote3, extraNote4, extraNote5,
                                                                         extraDate1, extraDate2, extraDate3, extraDate4, extraDate5)
                        End If

                        ' Second item pass, writing one line per item. Items are not filtered by
                        ' type here, so line numbers and coupon shares follow positions across the
                        ' whole item list.
                        For itemIndex = 0 To itemCount - 1
                            itemType = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).transactionType
                            integrationId = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).IntegrationID
                            sku = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).sku
                            productName = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).productName
                            ' A missing or empty product name falls back to the SKU before
                            ' sanitizing.
                            If productName = Nothing Or Len(productName) = 0 Then
                                productName = sku
                            End If

                            productName = DataAccess2.Sanitize(productName)
                            quantity = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).quantity
                            adjustedPrice = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).adjustedPrice
                            unitPriceValue = Val(adjustedPrice) / Val(quantity)
                            unitPrice = unitPriceValue.ToString()
                            ' A quantity that is not a number cannot be written, so the order fails.
                            If Not IsNumeric(quantity) Then DataAccess2.ErrorOccurred = True
                            itemTaxAmount = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).taxAmount
                            itemLocation = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).LocationID

                            ' An item without a location uses triggeredBy; a given location that
                            ' fails HasAnyMatch fails the order with its own status and a critical
                            ' log entry, and the item is still resolved below.
                            If Len(Trim(itemLocation)) = 0 Then
                                itemLocation = triggeredBy
                            ElseIf Not DataAccess2.HasAnyMatch(itemLocation) Then
                                DataAccess2.ErrorOccurred = True
                                statusMessage = StringTable.GetString(-1303106695) & itemLocation

                                entry.Add(Now)
                                entry.Add(LogLevel.CRITICAL)
                                entry.SetMessage(StringTable.GetString(-1303106725) & itemLocation)
                                orderLog.Log(entry)
                            End If

                            optionText = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).optionText
                            DataAccess2.Sanitize(optionText)

                            ' This block only logs: none of its outcomes sets ErrorOccurred. Ids
                            ' of 1 to 20 characters classified NORMAL reach InventoryChecker only
                            ' when ExecuteWithDeadlockRetry is False, since AndAlso skips
                            ' CheckItem otherwise; any other id is logged when
                            ' ExecuteWithDeadlockRetry is False.
                            If DataAccess2.Config.CheckInventory() And IsNumeric(quantity) Then
                                If DataAccess2.Config.CheckInventory() And Len(integrationId) > 0 And Len(integrationId) < 21 And
                                    SqlDataAccess.ClassifyInput(integrationId) = SqlDataAccess.InputKind.NORMAL Then
                                    If Not DataAccess2.ExecuteWithDeadlockRetry(integrationId) And DataAccess2.Config.CheckInventory() AndAlso
                                        Not InventoryChecker.CheckItem(integrationId, productName, Decimal.Parse(unitPrice)) Then

                                        entry.Add(Now)
                                        entry.Add(LogLevel.EVENTS)
                                        entry.SetMessage(StringTable.GetString(-1303106759) & integrationId)
                                        orderLog.Log(entry)

                                    End If
                                ElseIf Not DataAccess2.ExecuteWithDeadlockRetry(integrationId) Then

                                    entry.Add(Now)
                                    entry.Add(LogLevel.EVENTS)
                                    entry.SetMessage(StringTable.GetString(-1303106780) & integrationId & StringTable.GetString(-1303106814))
                                    orderLog.Log(entry)

                                End If
                            End If

                            ' An item without an integration id fails the order. itemFound is not
                            ' updated on this path, but ErrorOccurred is now True, so the check
                            ' after this block takes the failure branch either way.
                            If Len(integrationId) = 0 Then

                                DataAccess2.ErrorOccurred = True
                                statusMessage = StringTable.GetString(-1303106637)

                                entry.Add(Now)
                                entry.Add(LogLevel.ERRORS)
                                entry.SetMessage(StringTable.GetString(-1303106671) & orderId)
                                orderLog.Log(entry)

                            Else
                                ' Two classification checks fail the order: a NORMAL id for which
                                ' ExecuteWithRetryAudit is True, and a GRIDDED id whose extracted
                                ' token fails ExecuteWithRetryAudit. Each sets its own status
                                ' entry and logs the kind.
                                itemKind = SqlDataAccess.ClassifyInput(integrationId)

                                If itemKind = SqlDataAccess.InputKind.NORMAL And DataAccess2.ExecuteWithRetryAudit(integrationId) Then
                                    DataAccess2.ErrorOccurred = True
                                    entry.Add(Now)
                                    entry.Add(LogLevel.ERRORS)
                                    entry.SetMessage(StringTable.GetString(-1303106961) & integrationId & StringTable.GetString(-1303107012) & itemKind.ToString())
                                    orderLog.Log(entry)
                                    statusMessage = StringTable.GetString(-1303107048)
                                End If

                                If itemKind = SqlDataAccess.InputKind.GRIDDED And Not DataAccess2.ExecuteWithRetryAudit(SqlDataAccess.ExtractToken(integrationId)) Then
                                    DataAccess2.ErrorOccurred = True
                                    entry.Add(Now)
                                    entry.Add(LogLevel.ERRORS)
                                    entry.SetMessage(StringTable.GetString(-1303106820) & integrationId & StringTable.GetString(-1303107012) & itemKind.ToString())
                                    orderLog.Log(entry)
                                    statusMessage = StringTable.GetString(-1303106867)
                                End If

                                ' Resolves the item code. An id that passes
                                ' ExecuteWithDeadlockRetry is used as is, with variant fields at
                                ' their defaults. Otherwise the token extracted from it is tried
                                ' as a parent; a parent passing both checks yields three variant
                                ' parts, joined with separator entries into the description and
                                ' recorded with TryInsertRecord.
                                If DataAccess2.ExecuteWithDeadlockRetry(integrationId) Then
                                    itemCode = integrationId
                                    variantFlag = StringTable.GetString(-1302981981)
                                    variantFlag2 = StringTable.GetString(-1302981981)
                                    variantPart1 = String.Empty
                                    variantPart2 = String.Empty
                                    variantPart3 = String.Empty
                                    variantDescription = String.Empty
                                Else
                                    parentCode = SqlDataAccess.ExtractToken(integrationId)
                                    If DataAccess2.ExecuteWithDeadlockRetry(parentCode) Then
                                        If Not DataAccess2.ExecuteWithRetryAudit(parentCode) Then
                                            itemCode = integrationId
                                            variantFlag = StringTable.GetString(-1302981981)
                                            variantFlag2 = StringTable.GetString(-1302981981)
                                            variantPart1 = String.Empty
                                            variantPart2 = String.Empty
                                            variantPart3 = String.Empty
                                            variantDescription = String.Empty
                                        Else
                                            ' Each extraction takes the parts found before it, so
                                            ' the second part depends on the first and the third
                                            ' on both; the item location is passed only to the
                                            ' first.
                                            variantPart1 = SqlDataAccess.ExtractSegment(parentCode, integrationId, itemLocation)
                                            variantPart2 = SqlDataAccess.ExtractValue(parentCode, integrationId, variantPart1)
                                            variantPart3 = SqlDataAccess.ExtractTail(parentCode, integrationId, variantPart1, variantPart2)
                                            itemCode = parentCode
                                            variantFlag = StringTable.GetString(-1302986592)
                                            variantFlag2 = StringTable.GetString(-1303100975)
                                            variantDescription = variantPart1 & StringTable.GetString(-1303106911) & variantPart2 & StringTable.GetString(-1303106911) & variantPart3
                                            If Not DataAccess2.TryInsertRecord(itemLocation, itemCode, variantPart1, variantPart2, variantPart3) Then
                                                DataAccess2.ErrorOccurred = True
                                                entry.Add(Now)
                                                entry.Add(LogLevel.ERRORS)
                                                entry.SetMessage(StringTable.GetString(-1303106919) & integrationId)
                                                orderLog.Log(entry)
                                                statusMessage = StringTable.GetString(-1303107221)
                                            End If
                                        End If
                                    End If
                                    ' On this path itemCode ends as the parent code whichever
                                    ' inner branch ran, and the found check below tests that code.
                                    itemCode = parentCode
                                End If
                                itemFound = DataAccess2.ExecuteWithDeadlockRetry(itemCode)
                            End If

                            ' A line is written only when the item code was found and no error has
                            ' been raised anywhere in the order so far. Otherwise the index is set
                            ' to the last position so that Next ends the loop after this item, and
                            ' the order is failed and later deleted.
                            If itemFound And Not DataAccess2.ErrorOccurred Then
                                itemStatus = SqlDataAccess.QueryStatus(itemCode)
                                itemStatusCode = SqlDataAccess.QueryCodeWithRetry(itemCode)
                                ' Only the first of these two session ids is kept; it is written
                                ' with the line.
                                lineSessionId = DataAccess2.CreateSessionId()
                                DataAccess2.CreateSessionId()
                                ' The scaled quantity is GetScaledAmount for the item and location
                                ' times the quantity, so 12 and a quantity of 2 give 24; the plain
                                ' quantity text is also kept in three fields for the line.
                                scaledQuantity = (SqlDataAccess.GetScaledAmount(itemCode, itemLocation, 1) * CDec(quantity)).ToString()
                                quantityText1 = quantity
                                quantityText2 = quantity
                                lineQuantity = quantity
                                linePrice = CDec(adjustedPrice)
                                ' The coupon share comes off this line's price. With a coupon of 1
                                ' over three items the shares are 0.33, 0.33 and 0.34, so three
                                ' lines priced 4.00 become 3.67, 3.67 and 3.66. The unit price
                                ' stays derived from the undiscounted price.
                                If couponDiscount < 0 Then
                                    If itemIndex < itemCount - 1 Then
                                        linePrice = linePrice - discountPerItem
                                    Else
                                        linePrice = linePrice - lastItemDiscount
                                    End If
                                End If
                                zeroText = StringTable.GetString(-1302975834)
                                itemDescription = SqlDataAccess.LookupDescription(itemCode)
                                itemCategory = SqlDataAccess.LookupCategory(itemCode)

                                ' Each line is numbered itemIndex + 1 and gets the absolute unit
                                ' price in several positions, while linePrice keeps its sign; the
                                ' adjusted price, quantity and item tax are passed as received
                                ' text.
                                SqlDataAccess.InsertOrderLine(batchId, (itemIndex + 1).ToString(), DataAccess2.Config.GetCompanyId(), DataAccess2.Config.GetUserId(),
                                                              salesOrderNumber, StringTable.GetString(-1303096217), variantDescription,
                                                              Math.Abs(CDec(unitPrice)).ToString(), itemCode, Math.Abs(CDec(unitPrice)).ToString(), String.Empty,
                                                              Math.Abs(CDec(unitPrice)).ToString(), scaledQuantity, itemLocation,
                                                              Math.Abs(CDec(unitPrice)).ToString(), itemLocation, productName,
                                                              SqlDataAccess.QueryLabel(itemCode), SqlDataAccess.QueryDescription(itemCode), SqlDataAccess.QueryValueQuiet(itemCode),
                                                              quantityText1, StringTable.GetString(-1302965345), StringTable.GetString(-1302965345),
                                                              SqlDataAccess.QueryTextWithRetry(itemCode), StringTable.GetString(-1302975834), String.Empty,
                                                              linePrice.ToString(), SqlDataAccess.QueryNameWithRetry(itemCode), referenceNumber, locationId,
                                                              String.Empty, itemCategory, Math.Abs(CDec(unitPrice)).ToString(),
                                                              StringTable.GetString(-1302975834), StringTable.GetString(-1302975842), String.Empty,
                                                              variantFlag, String.Empty, String.Empty, itemDescription, itemDescription,
                                                              StringTable.GetString(-1302986592), String.Empty, variantFlag2, String.Empty,
                                                              quantityText2, zeroText, itemStatusCode, String.Empty, String.Empty,
                                                              StringTable.GetString(-1303096099), StringTable.GetString(-1303096099),
                                                              lineSessionId.ToString(), String.Empty, variantPart1, variantPart2, variantPart3,
                                                              SqlDataAccess.GetScaledAmount(itemCode, itemLocation, 1).ToString(), String.Empty,
                                                              StringTable.GetString(-1302975834), StringTable.GetString(-1302981981), String.Empty,
                                                              adjustedPrice, linePrice.ToString(), String.Empty, StringTable.GetString(-1302981981),
                                                              optionFlag, DataAccess2.Config.GetPriceList(), nullOption,
                                                              SqlDataAccess.GetScaledAmount(itemCode, itemLocation, 1).ToString(),
                                                              StringTable.GetString(-1302975834), String.Empty, StringTable.GetString(-1303096099),
                                                              StringTable.GetString(-1303107263), StringTable.GetString(-1302981981),
                                                              adjustedPrice, itemStatus, adjustedPrice, lineQuantity,
                                                              StringTable.GetString(-1302975834), StringTable.GetString(-1302975834),
                                                              StringTable.GetString(-1302975834), StringTable.GetString(-1302975834),
                                                              StringTable.GetString(-1302975834), lineQuantity, String.Empty,
                                                              itemTaxAmount, itemTaxAmount)

                                ' A second record per line, keyed by the batch and the same line
                                ' number, carries quantity, unit price and the variant parts.
                                SqlDataAccess.SaveRecord(batchId, (itemIndex + 1).ToString(), StringTable.GetString(-1302962915), String.Empty, String.Empty, String.Empty,
                                                         StringTable.GetString(-1303107263), StringTable.GetString(-1303107271), StringTable.GetString(-1303107280),
                                                         StringTable.GetString(-1302965345), quantity, unitPrice, variantPart1, variantPart2, variantPart3)

                                ' The extended record is added only when ExecuteWithRetryAudit is
                                ' True for the resolved item code, with the quantity repeated in
                                ' several fields.
                                If DataAccess2.ExecuteWithRetryAudit(itemCode) Then
                                    SqlDataAccess.SaveRecordExtended(batchId, (itemIndex + 1).ToString(), variantPart1, variantPart2, variantPart3, quantity, quantity,
                                                                     StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), quantity,
                                                                     StringTable.GetString(-1302975834), StringTable.GetString(-1302975834),
                                                                     StringTable.GetString(-1302975834), StringTable.GetString(-1302975834),
                                                                     quantity, StringTable.GetString(-1302975834))
                                End If

                                ' Each line's discount detail uses the same share that was
                                ' subtracted from its price, so a coupon of 1 over three items
                                ' gives details of 0.33, 0.33 and 0.34.
                                If couponDiscount < 0 Then
                                    detailNumber = SqlDataAccess.GetNextNumber(batchId)
                                    If itemIndex < itemCount - 1 Then
                                        SqlDataAccess.InsertDetailRecord(batchId, detailNumber.ToString(), (itemIndex + 1).ToString(), StringTable.GetString(-1303096106),
                                                                         StringTable.GetString(-1303096132), StringTable.GetString(-1302960420), discountPerItem, 0, 0)
                                    Else
                                        SqlDataAccess.InsertDetailRecord(batchId, detailNumber.ToString(), (itemIndex + 1).ToString(), StringTable.GetString(-1303096106),
                                                                         StringTable.GetString(-1303096132), StringTable.GetString(-1302960420), lastItemDiscount, 0, 0)
                                    End If
                                End If
                            Else
                                itemIndex = itemCount - 1
                                DataAccess2.ErrorOccurred = True
                                entry.Add(Now)
                                entry.Add(LogLevel.ERRORS)
                                entry.SetMessage(StringTable.GetString(-1303107288) & itemCode & StringTable.GetString(-1303107300) & orderId & StringTable.GetString(-1303107321))
                                orderLog.Log(entry)
                                statusMessage = StringTable.GetString(-1303107081)
                            End If
                            ' Runs for every item position, including one that took the failure
                            ' branch.
                            DataAccess2.GetCountByKey2(itemCode)
                        Next

                        ' Charges and totals are written only while the order is still free of
                        ' errors; any exception in this block fails the order.
                        If Not DataAccess2.ErrorOccurred Then
                            Try
                                Try
                                    ' Percent of the product amount: shipping 5 on a product
                                    ' amount of 100 gives 5. A zero product amount makes Decimal
                                    ' division throw and unreadable text makes CDec throw; both
                                    ' are caught and leave 0.
                                    shippingPercent = CDec(shippingAmount) * 100 / CDec(productAmount)
                                Catch
                                    shippingPercent = 0
                                End Try

                                ' When shipping and misc fee share a charge code, one combined
                                ' charge is written: 5 + 2 on 100 gives 7 at 7 percent. Otherwise
                                ' shipping is written and the fee only when above zero. CInt on
                                ' the code runs inside the outer Try, so an unreadable code fails
                                ' the order.
                                If DataAccess2.Config.GetShippingChargeCode() = DataAccess2.Config.GetMiscFeeChargeCode() Then
                                    Try
                                        shippingPercent = (CDec(shippingAmount) + CDec(miscFeeAmount)) * 100 / CDec(productAmount)
                                    Catch
                                        shippingPercent = 0
                                    End Try
                                    SqlDataAccess.InsertTransaction(CLng(batchId), StringTable.GetString(-1303096217), CInt(DataAccess2.Config.GetShippingChargeCode()),
                                                                    StringTable.GetString(-1303107106), CDec(shippingAmount) + CDec(miscFeeAmount), shippingPercent, 0)
                                Else
                                    Try
                                        shippingPercent = CDec(shippingAmount) * 100 / CDec(productAmount)
                                    Catch
                                        shippingPercent = 0
                                    End Try
                                    Try
                                        miscFeePercent = CDec(miscFeeAmount) * 100 / CDec(productAmount)
                                    Catch
                                        miscFeePercent = 0
                                    End Try
                                    SqlDataAccess.InsertTransaction(CLng(batchId), StringTable.GetString(-1303096217), CInt(DataAccess2.Config.GetShippingChargeCode()),
                                                                    StringTable.GetString(-1303107106), CDec(shippingAmount), shippingPercent, 0)
                                    If miscFee > 0 Then
                                        SqlDataAccess.InsertTransaction(CLng(batchId), StringTable.GetString(-1303096217), CInt(DataAccess2.Config.GetMiscFeeChargeCode()),
                                                                        StringTable.GetString(-1303107106), CDec(miscFeeAmount), miscFeePercent, 0)
                                    End If
                                End If

                                ' The fee and percent values are reset after the charges, and the
                                ' five shipping slots are zeroed before any of them can be filled
                                ' for this order.
                                miscFeeAmount = StringTable.GetString(-1302975834)
                                miscFee = 0
                                shippingPercent = 0
                                miscFeePercent = 0
                                totals.ShippingTotal1(0)
                                totals.ShippingTotal2(0)
                                totals.ShippingTotal3(0)
                                totals.ShippingTotal4(0)
                                totals.ShippingTotal5(0)

                                ' With split totals, the shipping amount goes into the one slot
                                ' whose entry matches the shipping charge code; a code matching
                                ' none of the five leaves every slot at 0.
                                If DataAccess2.Config.SplitShippingTotals() Then
                                    totals.LoadOrder(newOrders, orderIndex)
                                    shippingCode = DataAccess2.Config.GetShippingChargeCode()
                                    Select Case shippingCode
                                        Case StringTable.GetString(-1302965345)
                                            totals.ShippingTotal1(CDec(shippingAmount))
                                        Case StringTable.GetString(-1302975842)
                                            totals.ShippingTotal2(CDec(shippingAmount))
                                        Case StringTable.GetString(-1302965827)
                                            totals.ShippingTotal3(CDec(shippingAmount))
                                        Case StringTable.GetString(-1302975850)
                                            totals.ShippingTotal4(CDec(shippingAmount))
                                        Case StringTable.GetString(-1302975858)
                                            totals.ShippingTotal5(CDec(shippingAmount))
                                    End Select
                                End If

                                ' The totals object is reused across orders and reset piece by
                                ' piece; it is loaded with the batch id and with the product total
                                ' taken from the fetched order before the discount step.
                                totals.LoadOrder(CLng(batchId))
                                totals.ShippingTotal1(StringTable.GetString(-1303096217))
                                totals.LoadOrder(totals.ProductTotal(newOrders, orderIndex))
                                totals.ProductTotal(totals.ProductTotal(newOrders, orderIndex))
                                ' itemType holds the type of the last item read in the item pass.
                                ' When it matches this entry, a positive discount below the
                                ' product total is subtracted: 100 with a discount of 10 becomes
                                ' 90, while a discount of 150 leaves 100.
                                If itemType = StringTable.GetString(-1303096028) And Math.Abs(discountAmount) > 0 And Math.Abs(discountAmount) < totals.GetProductTotal() Then
                                    totals.ProductTotal(totals.GetProductTotal() - Math.Abs(discountAmount))
                                End If
                                totals.Adjustment1(0)
                                totals.Adjustment2(0)
                                totals.Adjustment3(0)
                                totals.Discount(totals.ShippingTotal1(newOrders, orderIndex))
                                totals.TaxTotal1(CDec(taxAmount))
                                totals.TaxTotal2(CDec(taxAmount))
                                totals.TaxTotal3(CDec(taxAmount))
                                totals.TaxTotal4(CDec(taxAmount))
                                ' The grand total is the product total plus the five shipping
                                ' slots and three adjustments, which were set to 0 just above; the
                                ' tax and discount values set on the object do not enter this sum.
                                totals.GrandTotal = (totals.GetProductTotal() + totals.GetShippingTotal1() + totals.ShippingTotal2() + totals.ShippingTotal3() +
                                                  totals.ShippingTotal4() + totals.ShippingTotal5() + totals.Adjustment1() + totals.Adjustment2() + totals.Adjustment3())
                                SqlDataAccess.LoadRecord(DataAccess2.Config.GetOperatorName(), totals)

                            Catch ex As Exception
                                ' Setting the flag here sends the order down the delete-and-report
                                ' path in the next block.
                                DataAccess2.ErrorOccurred = True
                                entry.Add(Now)
                                entry.Add(LogLevel.CRITICAL)
                                entry.SetMessage(ex.Message)
                                orderLog.Log(entry)
                            End Try
                        End If

                        If Not DataAccess2.ErrorOccurred Then
                            ' On success the status sent back is the sales order number.
                            statusMessage = salesOrderNumber
                            ' With confirming enabled, the batch is kept only when ConfirmOrders
                            ' replies with the status followed by the suffix entry; any other
                            ' reply deletes the batch. With confirming disabled, the batch is kept
                            ' without any confirmation call.
                            If DataAccess2.Config.ConfirmOrdersEnabled() Then
                                confirmResult = SqlDataAccess.ConfirmOrders(transactionId, statusMessage, transactionId)

                                If confirmResult = statusMessage & StringTable.GetString(-1302915901) Then
                                    entry.Add(Now)
                                    entry.Add(LogLevel.EVENTS)
                                    entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303107114) & statusMessage)
                                    orderLog.Log(entry)

                                    If DataAccess2.Config.MailEnabled() And DataAccess2.Config.MailOnSuccess() Then
                                        DataAccess2.SendMail(DataAccess2.Config.GetMailSender(), DataAccess2.Config.GetMailRecipient(),
                                                             StringTable.GetString(-1303107141) & orderId & StringTable.GetString(-1303107168),
                                                             StringTable.GetString(-1303107141) & orderId & StringTable.GetString(-1303107182) & salesOrderNumber)
                                    End If

                                    ' The misc fee is read from the fetched order rather than
                                    ' miscFeeAmount, because that variable was reset after the
                                    ' charges were written; the coupon is passed with the sign Val
                                    ' read, not negated.
                                    AppState.RecordOrder(transactionId, transactionType, orderId, customerOrderId, storeId, orderDate, chargeDate, shipMethod, cardType,
                                                         CDec(taxAmount), CDec(shippingAmount), CDec(productAmount), CDec(Val(couponAmount)), CDec(totalAmount),
                                                         giftMessage, webStoreId, statusMessage, info1, CDec(newOrders.GetNewOrdersResult(orderIndex).miscFeeAmount))

                                    entry.Add(Now)
                                    entry.Add(LogLevel.EVENTS)
                                    entry.SetMessage(StringTable.GetString(-1303107486) & transactionId & StringTable.GetString(-1303107516) & statusMessage &
                                                     StringTable.GetString(-1303107543) & transactionId & StringTable.GetString(-1303107553) & confirmResult)
                                    orderLog.Log(entry)

                                    ' Optional processing runs before the status update and
                                    ' optional secondary processing after it, each keyed by the
                                    ' numeric batch id.
                                    If DataAccess2.Config.ProcessAfterImport() Then
                                        SqlDataAccess.ProcessRecord(CLng(batchId))
                                    End If

                                    SqlDataAccess.UpdateRecordStatus(CLng(batchId), StringTable.GetString(-1302981981), False)

                                    If DataAccess2.Config.ProcessSecondaryAfterImport() Then
                                        SqlDataAccess.ProcessRecordSecondary(CLng(batchId))
                                    End If
                                Else
                                    entry.Add(Now)
                                    entry.Add(LogLevel.EVENTS)
                                    entry.SetMessage(confirmResult)
                                    orderLog.Log(entry)

                                    SqlDataAccess.DeleteRecord(CLng(batchId))

                                    entry.Add(Now)
                                    entry.Add(LogLevel.EVENTS)
                                    entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303107333))
                                    orderLog.Log(entry)
                                End If
                            Else
                                If DataAccess2.Config.MailEnabled() And DataAccess2.Config.MailOnSuccess() Then
                                    DataAccess2.SendMail(DataAccess2.Config.GetMailSender(), DataAccess2.Config.GetMailRecipient(),
                                                         StringTable.GetString(-1303107141) & orderId & StringTable.GetString(-1303107168),
                                                         StringTable.GetString(-1303107141) & orderId & StringTable.GetString(-1303107345))
                                End If

                                entry.Add(Now)
                                entry.Add(LogLevel.EVENTS)
                                entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303107387))
                                orderLog.Log(entry)
                            End If
                        Else
                            ' Failure path: the batch is deleted, a status is chosen, failure mail
                            ' is sent when configured, and ConfirmOrders is called whether or not
                            ' confirming is enabled.
                            SqlDataAccess.DeleteRecord(CLng(batchId))

                            entry.Add(Now)
                            entry.Add(LogLevel.EVENTS)
                            entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303107333))
                            orderLog.Log(entry)

                            ' An approval failure sets the status when no error status was set
                            ' earlier for this order.
                            If Len(statusMessage) = 0 AndAlso DataAccess2.IsEnabled2(DataAccess2.Config.GetApprovalKey()) And Not DataAccess2.IsApproved(customerId) Then
                                statusMessage = StringTable.GetString(-1303107432)
                            End If

                            If Len(statusMessage) = 0 Then
                                ' A failure with no more specific status gets this default entry.
                                statusMessage = StringTable.GetString(-1303107454)
                            End If

                            If DataAccess2.Config.MailEnabled() And DataAccess2.Config.MailOnFailure() Then
                                DataAccess2.SendMail(DataAccess2.Config.GetMailSender(), DataAccess2.Config.GetMailRecipient(),
                                                     StringTable.GetString(-1303107141) & orderId & StringTable.GetString(-1303105676),
                                                     StringTable.GetString(-1303107141) & orderId & StringTable.GetString(-1303105694) & statusMessage)
                            End If

                            ' Both reply outcomes are only logged; the batch has already been
                            ' deleted either way.
                            confirmResult = SqlDataAccess.ConfirmOrders(transactionId, statusMessage, transactionId)

                            If confirmResult = statusMessage & StringTable.GetString(-1302915901) Then
                                entry.Add(Now)
                                entry.Add(LogLevel.INFORMATIONAL)
                                entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105716) & salesOrderNumber)
                                orderLog.Log(entry)

                                entry.Add(Now)
                                entry.Add(LogLevel.EVENTS)
                                entry.SetMessage(StringTable.GetString(-1303107486) & transactionId & StringTable.GetString(-1303107516) & statusMessage &
                                                 StringTable.GetString(-1303107543) & transactionId & StringTable.GetString(-1303107553) & confirmResult)
                                orderLog.Log(entry)
                            Else
                                entry.Add(Now)
                                entry.Add(LogLevel.INFORMATIONAL)
                                entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105750) & salesOrderNumber)
                                orderLog.Log(entry)

                                entry.Add(Now)
                                entry.Add(LogLevel.EVENTS)
                                entry.SetMessage(StringTable.GetString(-1303107486) & transactionId & StringTable.GetString(-1303107516) & statusMessage &
                                                 StringTable.GetString(-1303107543) & transactionId & StringTable.GetString(-1303107553) & confirmResult)
                                orderLog.Log(entry)
                            End If

                            ' Cleared so that the report and excluded-type blocks below start from
                            ' an empty status for this order.
                            DataAccess2.ErrorOccurred = False
                            statusMessage = String.Empty
                        End If
                    Else
                        ' An order already recorded is only logged; it is neither rewritten nor
                        ' confirmed again.
                        entry.Add(Now)
                        entry.Add(LogLevel.INFORMATIONAL)
                        entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105780))
                        orderLog.Log(entry)
                    End If
                End If

                ' Report block: runs on a totals mismatch, or for every order when ReportAllOrders
                ' is set, except orders of the excluded type. On a mismatch it also sends a
                ' notification, optional mail and a failure confirmation.
                If (totalsMismatch Or DataAccess2.Config.ReportAllOrders()) And transactionType <> StringTable.GetString(-1303096023) Then
                    mismatchReport = String.Empty
                    If totalsMismatch Then
                        entry.Add(Now)
                        entry.Add(LogLevel.EVENTS)
                        entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105556))
                        orderLog.Log(entry)
                    End If

                    ' The checks run in order and each failing one overwrites both the report
                    ' heading and the status, so the last failing check wins: on the tender
                    ' platform an order failing the product and payment checks is reported with
                    ' the payment entries.
                    If DataAccess2.Config.GetPlatform() = StringTable.GetString(-1302963051) Then
                        If productTotal <> expectedProductTotal Then
                            mismatchReport = StringTable.GetString(-1303105588)
                            statusMessage = StringTable.GetString(-1303105622)
                        End If
                        If CDec(totalAmount) <> calculatedTotal Then
                            mismatchReport = StringTable.GetString(-1303105642)
                            statusMessage = StringTable.GetString(-1303105622)
                        End If
                    ElseIf DataAccess2.Config.GetPlatform() = StringTable.GetString(-1303096008) Then
                        If productTotal <> expectedProductTotal Then
                            mismatchReport = StringTable.GetString(-1303105588)
                            statusMessage = StringTable.GetString(-1303105622)
                        End If
                        If CDec(totalAmount) <> calculatedTotal Then
                            mismatchReport = StringTable.GetString(-1303105642)
                            statusMessage = StringTable.GetString(-1303105622)
                        End If
                        If paymentTotal <> orderTotal Then
                            mismatchReport = StringTable.GetString(-1303105931)
                            statusMessage = StringTable.GetString(-1303105966)
                        End If
                    End If

                    ' Without a failed check, for example when every order is reported, the
                    ' default status entry is used.
                    If Len(statusMessage) = 0 Then
                        statusMessage = StringTable.GetString(-1303107454)
                    End If

                    ' Each report field is a label entry, the value and a closing entry. Amounts
                    ' are the received text, dates are short date strings, and the misc fee is
                    ' read from the fetched order since miscFeeAmount may have been reset.
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105995) & transactionId & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106024) & transactionType & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106047) & orderId & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105794) & customerOrderId & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105817) & storeId & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105836) & orderDate.ToShortDateString() & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105849) & chargeDate.ToShortDateString() & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105879) & shipMethod & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105893) & cardType & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105909) & taxAmount & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106182) & shippingAmount & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106208) & productAmount & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106217) & couponAmount & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106245) & newOrders.GetNewOrdersResult(orderIndex).miscFeeAmount & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106258) & totalAmount & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106285) & giftMessage & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106300) & webStoreId & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106058) & info1 & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106075) & itemCount.ToString() & StringTable.GetString(-1302925885)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106092) & saleLineTotal.ToString() & StringTable.GetString(-1302925885)

                    ' One report row per item with its id, quantity, a unit price derived as in
                    ' the import, and the adjusted price; nothing here checks these values.
                    For itemIndex = 0 To itemCount - 1
                        itemType = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).transactionType
                        integrationId = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).IntegrationID
                        sku = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).sku
                        productName = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).productName
                        If productName = Nothing Or Len(productName) = 0 Then
                            productName = sku
                        End If
                        productName = DataAccess2.Sanitize(productName)
                        quantity = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).quantity
                        adjustedPrice = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).adjustedPrice
                        unitPriceValue = Val(adjustedPrice) / Val(quantity)
                        unitPrice = unitPriceValue.ToString()
                        itemTaxAmount = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).taxAmount
                        mismatchReport = mismatchReport & StringTable.GetString(-1303106134) & integrationId & StringTable.GetString(-1303106153) & quantity &
                            StringTable.GetString(-1303106436) & unitPrice & StringTable.GetString(-1303106460) & adjustedPrice & StringTable.GetString(-1302925885)
                    Next

                    ' A mismatched order gets a notification, optional failure mail carrying the
                    ' report and status, and a ConfirmOrders call with the status; the reply is
                    ' only logged.
                    If totalsMismatch Then
                        ErrorNotifier.Notify(StringTable.GetString(-1303106496), mismatchReport & StringTable.GetString(-1302925885))
                        If DataAccess2.Config.MailEnabled() And DataAccess2.Config.MailOnFailure() Then
                            DataAccess2.SendMail(DataAccess2.Config.GetMailSender(), DataAccess2.Config.GetMailRecipient(), StringTable.GetString(-1303106519),
                                                 mismatchReport & StringTable.GetString(-1303106550) & statusMessage)
                        End If
                        confirmResult = SqlDataAccess.ConfirmOrders(transactionId, statusMessage, transactionId)
                        If confirmResult = statusMessage & StringTable.GetString(-1302915901) Then
                            entry.Add(Now)
                            entry.Add(LogLevel.EVENTS)
                            entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105716) & salesOrderNumber)
                            orderLog.Log(entry)
                        Else
                            entry.Add(Now)
                            entry.Add(LogLevel.EVENTS)
                            entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105750) & salesOrderNumber)
                            orderLog.Log(entry)
                        End If
                    End If

                    DataAccess2.Config.ReportAllOrders()

                    ' Runs only inside the report block, so an order with IsReady True that is
                    ' neither mismatched nor covered by ReportAllOrders does not reach
                    ' ExecuteQuietly.
                    If DataAccess2.IsReady Then
                        DataAccess2.ExecuteQuietly(transactionId, orderId)
                        entry.Add(Now)
                        entry.Add(LogLevel.EVENTS)
                        entry.SetMessage(StringTable.GetString(-1303106553) & orderId & StringTable.GetString(-1303106324))
                        orderLog.Log(entry)
                    End If
                End If

                ' Orders of the excluded type are never imported; they are confirmed with this
                ' status entry, the reply is logged, and the flag and status are cleared for the
                ' next order.
                If transactionType = StringTable.GetString(-1303096023) Then
                    entry.Add(Now)
                    entry.Add(LogLevel.EVENTS)
                    entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303106358))
                    orderLog.Log(entry)

                    statusMessage = StringTable.GetString(-1303106421)
                    confirmResult = SqlDataAccess.ConfirmOrders(transactionId, statusMessage, transactionId)
                    If confirmResult = statusMessage & StringTable.GetString(-1302915901) Then
                        entry.Add(Now)
                        entry.Add(LogLevel.EVENTS)
                        entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105716) & salesOrderNumber)
                        orderLog.Log(entry)
                    Else
                        entry.Add(Now)
                        entry.Add(LogLevel.EVENTS)
                        entry.SetMessage(StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105750) & salesOrderNumber)
                        orderLog.Log(entry)
                    End If
                    DataAccess2.ErrorOccurred = False
                    statusMessage = String.Empty
                End If

            Next

        End If
        ' Both SOAP clients are closed once, after the order loop.
        CloseClient(orderClient)
        CloseClient(confirmClient)
        Return True
    End Function

    ''' <summary>
    ''' Reads the value stored for sequenceKey in the configured table, increments its trailing run
    ''' of matching characters while keeping the run's width where it can, and writes the result
    ''' back. Each of the two database steps opens and closes the connection itself and logs its
    ''' exception as critical.
    ''' </summary>
    Function NextSequenceNumber(ByVal sequenceKey As String) As String

        Dim digits, character As String
        Dim entry As Logger.LogEntry
        Dim position As Integer
        Dim connection As SqlConnection
        Dim command As SqlCommand
        Dim currentValue As String
        Dim digitCount As Integer
        Dim nextNumber As String
        Dim valueLength As Integer
        Dim sequenceLog As New Logger
        entry = New Logger.LogEntry
        entry.Add(Now)
        entry.Add(StringTable.GetString(-1303108759))

        connection = New SqlConnection(DataAccess2.BuildConnectionString())
        command = New SqlCommand
        currentValue = String.Empty
        Dim newValue As String = String.Empty
        Dim prefix As String = String.Empty
        digits = String.Empty

        command.Connection = connection
        ' Single quotes in the key are doubled before it is placed between the command text
        ' entries; the update below does the same for the key and the new value.
        command.CommandText = StringTable.GetString(-1303108781) & DataAccess2.Config.GetSequenceTable() & StringTable.GetString(-1303108813) &
            Replace(sequenceKey, "'", "''") & StringTable.GetString(-1302925628)

        Dim nextLength As Integer
        Try
            connection.Open()
            ' When there is no row, the result has no characters and Len reports 0. Any exception
            ' here is logged, and the method returns the empty value without writing back.
            currentValue = CStr(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            connection.Close()
            entry.Add(Now)
            entry.Add(LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            sequenceLog.Log(entry)
            Return currentValue
        End Try

        ' The walk reads currentValue from its last character backwards: Mid takes position
        ' valueLength + 1 - position, so position 1 reads the last character. With no stored row
        ' the walk does nothing, the update below is still sent with the value 1, and the caller
        ' receives empty text.
        valueLength = Len(currentValue)

        For position = 1 To valueLength
            character = Mid(currentValue, valueLength + 1 - position, 1)
            ' The walk stops at the first character matching none of the ten entries, and digits
            ' collects the matched run in its original order by prepending each character.
            If Not (character = StringTable.GetString(-1302975834) Or character = StringTable.GetString(-1302965345) Or
                    character = StringTable.GetString(-1302975842) Or character = StringTable.GetString(-1302965827) Or
                    character = StringTable.GetString(-1302975850) Or character = StringTable.GetString(-1302975858) Or
                    character = StringTable.GetString(-1303108864) Or character = StringTable.GetString(-1303108616) Or
                    character = StringTable.GetString(-1303108624) Or character = StringTable.GetString(-1303108632)) Then
                Exit For
            End If

            digits = character & digits
        Next

        digitCount = Len(digits)
        ' The prefix is everything before the run: a 7-character value whose last 5 characters
        ' match gives a 2-character prefix. A value without a matching tail has an empty run; Val
        ' of empty text is 0, so the whole old value is followed by 1.
        prefix = Left(currentValue, valueLength - digitCount)
        nextNumber = (Val(digits) + 1).ToString()
        nextLength = Len(nextNumber)

        Dim padCount As Integer
        ' A shorter result is left-padded with the pad entry back to the run's width: a
        ' 5-character run whose Val is 99 gives 100, three characters, so two pad entries come
        ' first. A result at least as long as the run is used unpadded, so the value grows by a
        ' character once the width is exceeded.
        If nextLength < digitCount Then
            digits = String.Empty
            padCount = digitCount - nextLength
            For position = 1 To padCount
                digits &= StringTable.GetString(-1302975834)
            Next
            digits &= nextNumber
        Else
            digits = nextNumber
        End If

        newValue = prefix & digits
        ' The update is sent with ExecuteScalar and its result is ignored; a failure is logged as
        ' critical and the method still returns the value it read.
        command.CommandText = StringTable.GetString(-1302927332) & DataAccess2.Config.GetSequenceTable() & StringTable.GetString(-1303108640) &
            Replace(newValue, "'", "''") & StringTable.GetString(-1303108681) & Replace(sequenceKey, "'", "''") & StringTable.GetString(-1302925628)

        Try
            connection.Open()
            command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            entry.Add(Now)
            entry.Add(LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            sequenceLog.Log(entry)
        End Try

        ' Returns the value read before the update, not newValue. The table now holds the
        ' incremented value, which the next caller receives. If the read failed, the empty value
        ' is returned earlier and no update is made.
        Return currentValue
    End Function

End Module
