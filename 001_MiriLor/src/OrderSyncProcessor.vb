''' <summary>
''' Fetches new web transactions through OrderTasks.OrderTasksSoapClient, checks each one against
''' its own totals, location, line and gift-card rules, and writes the accepted ones as documents
''' through OrderDataAccess2, DatabaseHelper, PaymentStore and LoyaltyRepository.
''' ProcessNewTransactions handles the transactions in order. A first pass sums each one's lines,
''' gate flags decide whether it is written, then customer, header, lines, tenders, charges and
''' totals are inserted, and the outcome is sent back through OrderDataAccess2.ConfirmTransactions.
''' DatabaseHelper.HadError is the shared failure flag: any step may set it, the main writes are
''' skipped while it is set, and it is cleared at the start of each transaction. Switches on
''' DatabaseHelper.Config pick most branches.
''' </summary>
Module OrderSyncProcessor
    ''' <summary>
    ''' storeCode is the location given to lines that have no location of their own, and it is
    ''' written into the header. A successful location validation replaces it with the applied
    ''' configuration's default location. Because it is a ByVal parameter, the new value stays for
    ''' the remaining transactions of this call and does not reach the caller. Every path that
    ''' reaches the end returns True; an exception thrown outside the inner Try blocks leaves the
    ''' function instead.
    ''' </summary>
    Public Function ProcessNewTransactions(storeCode As String) As Boolean
        Dim itemCode As String = Nothing
        Dim couponAmount As Decimal
        Dim unitFactor As Decimal
        Dim unitQuantity As Decimal
        ' itemFound is assigned only for lines that have an integration id. A line without one
        ' sets DatabaseHelper.HadError, so the write test that reads itemFound is false for that
        ' line, whatever value itemFound still holds from an earlier line.
        Dim itemFound As Boolean = False
        ' One entry object is reused for every log line. Each write normally sets the time, the
        ' level and the message first, so a step that sets only some of them reuses the rest from
        ' the previous write.
        Dim logEntry As ActivityLogger.LogEntry
        Dim tranIndex As Integer
        Dim response As OrderTasks.GetNewTransactionsResponse
        Dim logger As ActivityLogger
        Dim documentId As String
        Dim statusMessage As String
        Dim totals As OrderTotals
        Dim itemIndex As Integer
        Dim mismatchDetails As String
        Dim giftCardAmount As String
        Dim orderId, transactionId, orderNumber, itemTransactionType, itemIntegrationId, customerNumber As String
        Dim itemQuantity, itemUnitPrice, itemAdjustedPrice As String
        Dim totalAmount, shopperIntegrationId, itemLocation, confirmResult, giftCardNumber As String
        ' Created once per call. Its transaction array is replaced for a transaction whenever the
        ' loyalty condition before the line loop holds, which is always the case under
        ' TrackLoyalty, so the array read when loyalty rows are posted is the one sized for the
        ' current transaction.
        Dim loyaltyBatch As LoyaltyRepository.TransactionBatch
        Dim customerData As CustomerRepository.CustomerRecord
        Dim customerRepo As CustomerRepository
        Dim shippingAmount As String
        Dim productAmountValue As Decimal
        Dim itemRecord As DataRecord
        Dim loyaltyTransaction As LoyaltyRepository.Transaction
        Dim productName, locationCode As String
        Dim loyaltyAmount As Decimal
        Dim orderDate As DateTime
        Dim taxAmount, dimension1, unitName As String
        Dim loyaltyIndex As Integer
        Dim orderLocationId, miscFeeAmount, dimension2 As String
        Dim totalsMismatch As Boolean
        Dim paymentCode, unitNumber As String
        Dim itemBalance As BalanceInfo
        Dim transactionType, dimension3, productAmount As String
        Dim returnListTotal As Decimal
        Dim customerEmail, billFirstName, billLastName, billName As String
        Dim itemCount As Integer
        Dim itemDiscountPrice, lineQuantity As String
        Dim itemExtendedAmount, returnAdjustedTotal As Decimal
        Dim billState, billPhone, baseItemCode, itemCost As String
        Dim adjustedTotal, discountAmount, computedTotal As Decimal
        Dim orderInfo, itemInfo As String
        Dim locationError As Boolean
        Dim locationMessage As String = Nothing
        Dim couponAmountText, giftMessage, billAddress1, billAddress2, billCity, billZip, billCountry, itemTypeCode As String
        ' Filled once from configuration before the fetch, then sent both with GetNewTransactions
        ' and with each ConfirmCustomers call for the rest of the run.
        Dim authHeader As New OrderTasks.AuthenticationHeader()
        Dim transactionCount As Integer
        Dim shipMethod, cardType As String
        Dim saleAdjustedTotal As Decimal
        Dim shipState, gridFlag, gridCode As String
        Dim computedProductAmount As Decimal
        Dim paymentTypeCode As String
        Dim compareIndex As Integer
        Dim infoKey As String
        Dim infoRow As Integer
        Dim shippingBucket, storeId, billCompany, shipFirstName, shipLastName, shipCompany As String
        Dim confirmCustomers As OrderTasks.ConfirmCustomer()
        Dim archiveCreated As Boolean
        Dim miscFeeValue As Decimal
        Dim shipViaCode As String
        Dim giftCardSaleCount As Integer
        Dim loyaltyProgram As String
        Dim loyaltyItemCount As Integer
        Dim batchReference As String
        ' Both flags are cleared for each transaction before the first pass over its lines and can
        ' only be set during that pass. Each one keeps the transaction out of the write section
        ' and sends it to its own rejection block near the end of the loop.
        Dim hasZeroQuantity, hasDuplicateGiftCard As Boolean
        Dim customerLookupKey, externalOrderRef, infoValue, newGiftCardNumber, newGiftCardNumber2, archiveResult, customerOrderId As String
        Dim chargeDate As DateTime
        Dim orderComments, webStoreId As String
        Dim saleCount, returnCount As Integer
        Dim shipAddress1, shipAddress2, shipCity, shipZip, shipCountry, shipPhone, itemSku, itemTaxAmount As String
        Dim confirmResponse As OrderTasks.ConfirmCustomersResponse
        Dim lineType, lineQuantity2, lineQuantity3, lineQuantity4 As String
        Dim shippingPercent As Decimal
        Dim taxFlag, taxFlag2, itemCategory As String
        Dim taxValue, shippingValue As Decimal
        Dim noteSequence As Integer
        Dim shipName As String
        Dim giftCardSaleTotal As Decimal
        Dim loyaltyStore As LoyaltyRepository
        Dim loyaltyPoints As Integer
        Dim discountPercent As Decimal
        Dim returnMode As Integer
        Dim lookup As CustomerLookup
        Dim locationMatches As Integer
        Dim infoLocation, infoDate, infoReference As String
        Dim infoTable As DataTable
        Dim suffixIndex As Integer
        Dim postResult As ApiResult
        Dim customerLocation, customerShipVia, detailReference1 As String
        Dim detailDate1 As DateTime
        Dim giftCardDescription As String
        Dim giftCardTable2 As DataTable
        Dim giftCardDescription2 As String
        Dim archiver As DocumentArchiver
        Dim connectionName, debitAmount, creditAmount, lineQuantity5 As String
        Dim productNetAmount As Decimal
        Dim itemOrderType As OrderDataAccess2.OrderType
        Dim hasNewTransactions As Boolean
        Dim orderCostTotal As Decimal
        Dim externalReference, gridFlagDefault, itemClass As String
        Dim loyaltySummary As LoyaltyRepository.Summary
        Dim loyaltyProgramId As Integer
        Dim returnDiscountPercent As Decimal
        Dim payload As JsonRequestHelper.JsonPayload
        Dim detailText1, detailText2, detailText3, detailText4, detailText5 As String
        Dim detailReference2, detailReference3, detailReference4, detailReference5 As String
        Dim detailDate2, detailDate3, detailDate4, detailDate5 As DateTime
        Dim allocatedTotal, remainder As Decimal
        Dim itemTypeOverride As String
        Dim pointValue As Decimal
        ' ordersClient fetches the transactions and confirmClient confirms customers. Both are
        ' closed through BelviLio.AppState.CloseClient after the last transaction.
        Dim ordersClient As New OrderTasks.OrderTasksSoapClient()
        Dim loyaltyLookup As LoyaltyRepository
        Dim confirmClient As OrderTasks.OrderTasksSoapClient
        Dim trackingId As Guid
        Dim itemText, itemValue As String
        Dim miscFeePercent As Decimal
        Dim priceSequence As Integer
        Dim emptyReference As String
        Dim loyaltyAmountText As String
        Dim headerId As Long
        Dim detailAmount1, detailAmount2, detailAmount3, detailAmount4, detailAmount5 As Decimal
        Dim giftCardAccount, giftCardAccount2 As String
        Dim giftCardValue, giftCardValue2 As Decimal
        Dim lineTrackingId As Guid
        Dim productAmountForTotals As Decimal
        Dim giftCardTable As DataTable
        Dim giftCardRulesTable As DataTable

        response = New OrderTasks.GetNewTransactionsResponse()
        ' The archiver and the loyalty lookup are created once and reused for every transaction of
        ' the call.
        archiver = New DocumentArchiver()
        loyaltyLookup = New LoyaltyRepository()
        archiveResult = String.Empty
        customerNumber = Nothing
        itemTransactionType = Nothing
        ' A one-element array reused for every customer confirmation. Its single element is
        ' created a few steps below and receives the current email and customer number each time a
        ' customer is confirmed.
        confirmCustomers = New OrderTasks.ConfirmCustomer(0) {}
        confirmClient = New OrderTasks.OrderTasksSoapClient()
        confirmResponse = New OrderTasks.ConfirmCustomersResponse()
        orderNumber = Nothing
        dimension1 = String.Empty
        dimension2 = String.Empty
        dimension3 = String.Empty
        ' gridFlag and itemTypeCode start with the values used for a plain item. The
        ' item-resolution branches reassign them for each line, and a non-blank LookupItemUnit
        ' result can still replace itemTypeCode just before the line insert.
        gridFlag = StringLookup.xm(1624753834)
        itemTypeCode = StringLookup.xm(1624753834)
        ' connectionName holds the configured store code and is passed twice into InsertWebOrder
        ' for every written order.
        connectionName = DatabaseHelper.Config.GetStoreCode()
        confirmResult = Nothing
        archiveCreated = False
        lineType = String.Empty
        gridCode = String.Empty
        itemCost = String.Empty
        lineQuantity = String.Empty
        lineQuantity2 = String.Empty
        lineQuantity5 = String.Empty
        lineQuantity3 = String.Empty
        lineQuantity4 = String.Empty
        shippingPercent = 0
        miscFeePercent = 0
        taxFlag = String.Empty
        taxFlag2 = String.Empty
        itemCategory = String.Empty
        totalsMismatch = False
        mismatchDetails = String.Empty
        statusMessage = String.Empty
        ' totals is created again at the start of each transaction, so charges and amounts never
        ' carry over from one order to the next.
        totals = New OrderTotals()
        externalReference = Nothing
        paymentCode = Nothing
        shipViaCode = Nothing
        orderInfo = Nothing
        locationCode = Nothing
        ' Decided once per call from whether Config.GetPriceLevel() is blank and passed unchanged into every
        ' line insert. A later ApplyConfigRow does not recompute it.
        If Len(Trim(DatabaseHelper.Config.GetPriceLevel())) = 0 Then
            gridFlagDefault = StringLookup.xm(1624753834)
        Else
            gridFlagDefault = StringLookup.xm(1624757429)
        End If
        ' emptyReference is not assigned again after this, so each line insert receives Nothing in
        ' that position.
        emptyReference = Nothing
        billName = Nothing
        shipName = Nothing
        itemClass = Nothing
        giftCardSaleTotal = 0
        giftCardSaleCount = 0
        itemInfo = Nothing
        ' loyaltyStore, loyaltySummary and loyaltyBatch are shared by all transactions. The
        ' summary is rebuilt by BuildSummary each time loyalty rows are posted.
        loyaltyStore = New LoyaltyRepository()
        loyaltySummary = New LoyaltyRepository.Summary()
        loyaltyBatch = New LoyaltyRepository.TransactionBatch()
        loyaltyProgramId = 0
        loyaltyProgram = Nothing
        unitName = String.Empty
        unitNumber = Nothing
        loyaltyAmount = 0
        loyaltyPoints = 0
        loyaltyItemCount = 0
        locationError = False
        paymentTypeCode = Nothing
        batchReference = Nothing
        discountPercent = 0
        logger = New ActivityLogger()
        logEntry = New ActivityLogger.LogEntry()
        logEntry.SetValue(Now)
        logEntry.SetValue(StringLookup.xm(1624669524))
        confirmCustomers(0) = New OrderTasks.ConfirmCustomer()
        ' The store login, password and web service key come from configuration and are not
        ' changed afterwards, so the fetch and every customer confirmation of this run use the
        ' same header.
        authHeader.StoreLogin = DatabaseHelper.Config.GetStoreLogin()
        authHeader.StorePassword = DatabaseHelper.Config.GetStorePassword()
        authHeader.WebServiceKey = DatabaseHelper.Config.GetWebServiceKey()

        Try
            ' When the fetch throws, the failure is logged as critical and the result is not
            ' assigned. The count step below catches any failure to read the result and treats it
            ' as zero transactions.
            response.GetNewTransactionsResult = ordersClient.GetNewTransactions(authHeader)
        Catch ex As Exception
            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.CRITICAL)
            logEntry.SetMessage(ex.Message)
            logger.WriteEntry(logEntry)
        End Try

        Try
            ' Count() counts the returned transactions. Any exception here, such as a missing
            ' result, gives zero and an error entry, and both loops below are then skipped.
            transactionCount = response.GetNewTransactionsResult.Count()
        Catch ex As Exception
            transactionCount = 0
            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.ERRORS)
            logEntry.SetMessage(StringLookup.xm(1624700938))
            logger.WriteEntry(logEntry)
        End Try

        logEntry.SetValue(Now)
        logEntry.SetValue(LogLevel.EVENTS)
        ' Logs the store code and the number of transactions fetched, whether or not any of them
        ' is new.
        logEntry.SetMessage(StringLookup.xm(1624701159) & storeCode & StringLookup.xm(1624701151) & transactionCount.ToString() & StringLookup.xm(1624701134))
        logger.WriteEntry(logEntry)

        ' Pre-scan: the main loop runs only if HasMatchingRecord, given the trimmed transaction id
        ' as both arguments, fails to match at least one fetched transaction. If it matches every
        ' transaction, none is processed, rejected or confirmed in this call.
        hasNewTransactions = False
        If transactionCount > 0 Then
            For tranIndex = 0 To transactionCount - 1
                transactionId = response.GetNewTransactionsResult(tranIndex).transactionID
                If Not DatabaseHelper.HasMatchingRecord(Trim(transactionId), Trim(transactionId)) Then
                    hasNewTransactions = True
                End If
            Next
        End If

        ' When the loop runs, it visits every fetched transaction, including those the pre-scan
        ' matched. These are filtered again later by HasMatchingRecord, this time with the
        ' transaction id and the order id.
        If transactionCount > 0 And hasNewTransactions Then
            For tranIndex = 0 To transactionCount - 1
                ' Per-transaction reset: the error flag, the cost accumulator and the totals
                ' object start fresh, so an error left set by one transaction does not block the
                ' next.
                DatabaseHelper.HadError = False
                orderCostTotal = 0
                totals = New OrderTotals()
                Try
                    ' A transaction whose OrderItems cannot be counted is logged and treated as
                    ' having zero lines. It still goes through the totals checks, with every line
                    ' sum at zero.
                    itemCount = response.GetNewTransactionsResult(tranIndex).OrderItems.Count()
                Catch ex As Exception
                    itemCount = 0
                    logEntry.SetValue(Now)
                    logEntry.SetValue(LogLevel.ERRORS)
                    logEntry.SetMessage(StringLookup.xm(1624701108))
                    logger.WriteEntry(logEntry)
                End Try

                ' The header fields are copied as text. The amounts are parsed in the Try below,
                ' so a non-numeric amount skips the whole transaction.
                transactionId = response.GetNewTransactionsResult(tranIndex).transactionID
                transactionType = response.GetNewTransactionsResult(tranIndex).transactionType
                orderId = response.GetNewTransactionsResult(tranIndex).orderId
                customerOrderId = response.GetNewTransactionsResult(tranIndex).customerOrderId
                storeId = response.GetNewTransactionsResult(tranIndex).storeId
                orderDate = response.GetNewTransactionsResult(tranIndex).orderDate
                chargeDate = response.GetNewTransactionsResult(tranIndex).chargeDate
                shipMethod = response.GetNewTransactionsResult(tranIndex).shipMethod
                cardType = response.GetNewTransactionsResult(tranIndex).cardType
                taxAmount = response.GetNewTransactionsResult(tranIndex).taxAmount
                shippingAmount = response.GetNewTransactionsResult(tranIndex).shippingAmount
                productAmount = response.GetNewTransactionsResult(tranIndex).productAmount
                couponAmountText = response.GetNewTransactionsResult(tranIndex).couponAmount
                totalAmount = response.GetNewTransactionsResult(tranIndex).totalAmount
                giftMessage = response.GetNewTransactionsResult(tranIndex).giftMessage
                orderComments = response.GetNewTransactionsResult(tranIndex).orderComments
                webStoreId = response.GetNewTransactionsResult(tranIndex).webStoreID
                ' The order location may be replaced below by the shopper's pickup location, and
                ' then by the configured default when it is blank or equal to
                ' StringLookup.xm(1624654522).
                orderLocationId = response.GetNewTransactionsResult(tranIndex).LocationID
                giftCardAmount = response.GetNewTransactionsResult(tranIndex).GiftCardAmount
                Try
                    ' Kept as an absolute value, so the gift card always counts as a positive tender.
                    ' CDec throws on non-numeric text, so a transaction with a bad amount is logged
                    ' and skipped.
                    giftCardAmount = Math.Abs(CDec(giftCardAmount)).ToString()
                    giftCardNumber = response.GetNewTransactionsResult(tranIndex).GiftCardNumber
                    orderInfo = response.GetNewTransactionsResult(tranIndex).info1
                    miscFeeAmount = response.GetNewTransactionsResult(tranIndex).miscFeeAmount
                    loyaltyAmountText = response.GetNewTransactionsResult(tranIndex).LoyaltyAmount
                    ' These Decimal copies feed the totals check. The text versions are kept,
                    ' re-signed for return-count orders and written into the document later.
                    taxValue = CDec(taxAmount)
                    shippingValue = CDec(shippingAmount)
                    productAmountValue = CDec(productAmount)
                    miscFeeValue = CDec(miscFeeAmount)
                    ' The loyalty amount is kept positive whatever sign the source sends, in the
                    ' same way as the gift-card amount.
                    loyaltyAmount = Math.Abs(CDec(loyaltyAmountText))
                    ' For a return-count header the coupon is kept as a positive amount. For the
                    ' sale-count and gift-card-count headers it is stored as a negative amount.
                    ' Coupon text -5 therefore gives 5 for a return and -5 for a sale.
                    If transactionType = StringLookup.xm(1624700787) Then
                        couponAmount = Math.Abs(CDec(couponAmountText))
                        If couponAmount > 0 Then
                            totalsMismatch = True
                        Else
                            totalsMismatch = False
                        End If
                    ElseIf transactionType = StringLookup.xm(1624700780) Or transactionType = StringLookup.xm(1624654539) Then
                        couponAmount = Math.Abs(CDec(couponAmountText)) * -1
                    End If
                    ' Gross order value: the gift-card and loyalty amounts are added back to the
                    ' reported total. Total 80, gift card 15 and loyalty 5 give 100. From here on,
                    ' totalAmount holds this gross figure as text, and every later use of
                    ' totalAmount sees it.
                    adjustedTotal = CDec(totalAmount) + CDec(giftCardAmount) + loyaltyAmount
                    totalAmount = adjustedTotal.ToString()
                Catch ex As Exception
                    logEntry.SetValue(Now)
                    logEntry.SetValue(LogLevel.ERRORS)
                    logEntry.SetMessage(ex.Message)
                    logger.WriteEntry(logEntry)
                    ' Continue For skips straight to the next transaction. Nothing for this one is
                    ' written, reported or confirmed in this call, and the error entry is the only
                    ' trace.
                    Continue For
                End Try
                ' discountAmount is the coupon as a positive number. productNetAmount adds the
                ' signed coupon to the product amount: a sale with product 85 and coupon -5 gives
                ' 80, while a return keeps the coupon positive and gets 90.
                discountAmount = Math.Abs(couponAmount)
                productAmountForTotals = productAmountValue
                productNetAmount = productAmountValue + couponAmount
                ' All first-pass sums and flags start at zero for each transaction, since the
                ' first pass only adds to them.
                saleCount = 0
                saleAdjustedTotal = 0
                returnCount = 0
                returnAdjustedTotal = 0
                returnListTotal = 0
                giftCardSaleTotal = 0
                giftCardSaleCount = 0
                hasZeroQuantity = False
                hasDuplicateGiftCard = False

                ' First pass over the lines, which only sums and flags and writes nothing.
                ' Sale-count lines add to saleAdjustedTotal, return-count lines to
                ' returnAdjustedTotal and returnListTotal, and gift-card-count lines to
                ' giftCardSaleTotal. After the loop, itemTransactionType holds the last line's
                ' type, and the checks below use it as the type of the whole order.
                For itemIndex = 0 To itemCount - 1
                    itemTransactionType = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).transactionType
                    itemAdjustedPrice = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).adjustedPrice
                    itemQuantity = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).quantity
                    ' A quantity equal to StringLookup.xm(1624750895) flags the transaction.
                    ' Setting itemCount to 0 does not end this For, whose bound Visual Basic
                    ' evaluates once at entry. It does empty the duplicate scan below and every
                    ' later loop over the lines, so such a transaction's report lists no lines.
                    If itemQuantity = StringLookup.xm(1624750895) Then
                        hasZeroQuantity = True
                        itemCount = 0
                        logEntry.SetValue(Now)
                        logEntry.SetValue(LogLevel.CRITICAL)
                        logEntry.SetMessage(StringLookup.xm(1624654563))
                        logger.WriteEntry(logEntry)
                    End If
                    ' Return-count lines take the list price as their unit price. Other lines
                    ' divide the adjusted price by the quantity through Val, which yields a
                    ' Double: adjusted 30 over quantity 3 gives 10, and a zero quantity gives an
                    ' infinite or NaN text instead of throwing. In this pass only return-count
                    ' lines use the unit price.
                    If itemTransactionType = StringLookup.xm(1624700787) Then
                        itemUnitPrice = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).listPrice.ToString()
                    Else
                        itemUnitPrice = (Val(itemAdjustedPrice) / Val(itemQuantity)).ToString()
                    End If
                    If itemTransactionType = StringLookup.xm(1624700787) Then
                        ' returnCount counts return-count lines. Their adjusted prices are summed
                        ' with the sign they were received with, and the sum is forced negative
                        ' after the loop.
                        returnCount = returnCount + 1
                        returnAdjustedTotal = returnAdjustedTotal + CDec(itemAdjustedPrice)
                        ' List value of the returned units: list price 12.50 times quantity 2 adds
                        ' 25. A fractional quantity counts as it is; CDec throws on non-numeric
                        ' text.
                        returnListTotal = returnListTotal + CDec(itemUnitPrice) * CDec(itemQuantity)
                    ElseIf itemTransactionType = StringLookup.xm(1624700780) Then
                        ' Sale-count lines only add their adjusted price. Together with the
                        ' gift-card lines, this sum must later equal the product amount for the
                        ' order to pass.
                        saleCount = saleCount + 1
                        saleAdjustedTotal = saleAdjustedTotal + CDec(itemAdjustedPrice)
                    ElseIf itemTransactionType = StringLookup.xm(1624654539) Then
                        ' Gift-card-count lines add to their own total and count. Each one is
                        ' compared by product name with every other line of any type, and each
                        ' match logs a critical entry, so two gift-card lines with the same name
                        ' are reported from both sides.
                        giftCardSaleTotal = giftCardSaleTotal + CDec(itemAdjustedPrice)
                        giftCardSaleCount = giftCardSaleCount + 1
                        For compareIndex = 0 To itemCount - 1
                            If compareIndex <> itemIndex AndAlso response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).productName = response.GetNewTransactionsResult(tranIndex).OrderItems(compareIndex).productName Then
                                hasDuplicateGiftCard = True
                                logEntry.SetValue(Now)
                                logEntry.SetValue(LogLevel.CRITICAL)
                                logEntry.SetMessage(StringLookup.xm(1624669494))
                                logger.WriteEntry(logEntry)
                            End If
                        Next
                    End If
                Next

                ' The return total is stored as a negative number whatever signs the lines
                ' carried: 25 and 15 give -40. This test, like the ones below, uses the type of
                ' the last line read.
                If itemTransactionType = StringLookup.xm(1624700787) Then
                    returnAdjustedTotal = Math.Abs(returnAdjustedTotal) * -1
                End If
                ' Product amount rebuilt from the gross total by removing shipping, tax and misc
                ' fee. When the last line is not a return, the coupon is added back: gross 100,
                ' shipping 10, tax 5, coupon 5 and misc 0 give 90, matching a product amount of 90
                ' taken before the discount. For a return the coupon is subtracted instead.
                If itemTransactionType = StringLookup.xm(1624700787) Then
                    computedProductAmount = adjustedTotal - shippingValue - taxValue - Math.Abs(couponAmount) - miscFeeValue
                Else
                    computedProductAmount = adjustedTotal - shippingValue - taxValue + Math.Abs(couponAmount) - miscFeeValue
                End If
                ' For return-count orders the expected total is the gross total itself. For the
                ' other types it is rebuilt from the lines: sales 90, gift cards 0, tax 5,
                ' shipping 10, misc 0 and coupon 5 give 100.
                If itemTransactionType = StringLookup.xm(1624700787) Then
                    computedTotal = CDec(totalAmount)
                Else
                    computedTotal = giftCardSaleTotal + saleAdjustedTotal + taxValue + shippingValue + miscFeeValue + Math.Abs(couponAmount) * -1
                End If
                ' Only computedTotal is rounded, to three places; adjustedTotal is compared with
                ' it as it stands.
                computedTotal = Math.Round(computedTotal, 3)
                ' returnMode and returnDiscountPercent are cleared for each transaction and set
                ' only for return-count orders. The percent later lowers the unit price of each
                ' return line.
                returnMode = 0
                returnDiscountPercent = 0
                If itemTransactionType = StringLookup.xm(1624700787) Then
                    ' Mode 1 applies when the return lines' adjusted total equals the product
                    ' amount. The discount is what the adjusted total lacks against the list
                    ' value: list 50 and adjusted 40 give (50-40)*100/50 = 20 percent. A list
                    ' total that is not above the adjusted total gives 0.
                    If Math.Abs(returnAdjustedTotal) = Math.Abs(productAmountValue) Then
                        returnMode = 1
                        If Math.Abs(returnListTotal) > 0 And Math.Abs(returnListTotal) > Math.Abs(returnAdjustedTotal) Then
                            returnDiscountPercent = (Math.Abs(returnListTotal) - Math.Abs(returnAdjustedTotal)) * 100 / Math.Abs(returnListTotal)
                        Else
                            returnDiscountPercent = 0
                        End If
                    End If
                    ' Mode 2 applies when the return lines exceed the product amount, and the
                    ' discount is measured against the product amount instead: list 50 and product
                    ' 45 give 10 percent. When the lines fall short of the product amount, neither
                    ' test holds, and returnMode and the percent both stay 0.
                    If Math.Abs(returnAdjustedTotal) > Math.Abs(productAmountValue) Then
                        returnMode = 2
                        If Math.Abs(returnListTotal) > 0 And Math.Abs(returnListTotal) > Math.Abs(productAmountValue) Then
                            returnDiscountPercent = (Math.Abs(returnListTotal) - Math.Abs(productAmountValue)) * 100 / Math.Abs(returnListTotal)
                        Else
                            returnDiscountPercent = 0
                        End If
                    End If
                End If
                ' Final totals decision. A mode 1 return passes when the rebuilt product amount
                ' and the rebuilt total both match. Any other return also needs a list total above
                ' the product amount. A non-return passes only if product and total match, sale
                ' plus gift-card lines equal the product amount, and gift card plus loyalty do not
                ' exceed the gross total.
                If itemTransactionType = StringLookup.xm(1624700787) Then
                    If returnMode = 1 Then
                        If productAmountValue = computedProductAmount And adjustedTotal = computedTotal Then
                            totalsMismatch = False
                        Else
                            totalsMismatch = True
                        End If
                    ElseIf productAmountValue = computedProductAmount And adjustedTotal = computedTotal And Math.Abs(returnListTotal) > Math.Abs(productAmountValue) Then
                        totalsMismatch = False
                    Else
                        totalsMismatch = True
                    End If
                ElseIf productAmountValue = computedProductAmount And adjustedTotal = computedTotal And saleAdjustedTotal + giftCardSaleTotal = productAmountValue And Val(giftCardAmount) + loyaltyAmount <= adjustedTotal Then
                    totalsMismatch = False
                Else
                    totalsMismatch = True
                End If

                ' With UseShipMethodMapping the ship-via code comes from the ship method. Otherwise it stays empty
                ' unless the customer record supplies one later.
                If DatabaseHelper.Config.UseShipMethodMapping() Then
                    shipViaCode = DatabaseHelper.LookupCodeByApiString(shipMethod)
                Else
                    shipViaCode = String.Empty
                End If
                ' locationError is cleared for each transaction. Only the validation block below
                ' sets it, and it keeps the transaction out of the write section.
                locationError = False
                ' When UseShopperLocation is on and the ship method equals Config.GetPickupShipMethod(), the location is looked
                ' up from the shopper id rather than taken from the order.
                If DatabaseHelper.Config.UseShopperLocation() AndAlso shipMethod = DatabaseHelper.Config.GetPickupShipMethod() AndAlso Len(Trim(response.GetNewTransactionsResult(tranIndex).customer.shopperIntegrationID)) > 0 Then
                    ' The location that LookupOptionalValue returns then goes through the same
                    ' validation as an order location when ValidateLocations is on.
                    orderLocationId = DatabaseHelper.LookupOptionalValue(response.GetNewTransactionsResult(tranIndex).customer.shopperIntegrationID)
                End If
                Try
                    ' Runs only with ValidateLocations, and only when the last item is of neither the
                    ' return-count nor the gift-card-count type. A blank location, or one equal to
                    ' StringLookup.xm(1624654522), falls back to Config.GetDefaultLocation(). The count from
                    ' lookup.CountStores must be exactly 1; zero or several rejects the transaction.
                    If DatabaseHelper.Config.ValidateLocations() And itemTransactionType <> StringLookup.xm(1624700787) And itemTransactionType <> StringLookup.xm(1624654539) Then
                        If orderLocationId = StringLookup.xm(1624654522) Or Len(orderLocationId) = 0 Then
                            orderLocationId = DatabaseHelper.Config.GetDefaultLocation()
                        End If
                        lookup = New CustomerLookup()
                        customerLookupKey = Nothing
                        locationMatches = lookup.CountStores(Trim(orderLocationId))
                        If locationMatches = 0 Then
                            locationError = True
                            DatabaseHelper.HadError = True
                            ' The statusMessage built here is saved into locationMessage after the
                            ' write section and sent back later as the rejection text.
                            statusMessage = StringLookup.xm(1624654519) & orderLocationId & StringLookup.xm(1624654500)
                            logEntry.SetValue(Now)
                            logEntry.SetValue(LogLevel.CRITICAL)
                            logEntry.SetMessage(StringLookup.xm(1624669453) & orderLocationId)
                            logger.WriteEntry(logEntry)
                        ElseIf locationMatches > 1 Then
                            locationError = True
                            DatabaseHelper.HadError = True
                            statusMessage = StringLookup.xm(1624654519) & orderLocationId & StringLookup.xm(1624669662)
                            logEntry.SetValue(Now)
                            logEntry.SetValue(LogLevel.CRITICAL)
                            logEntry.SetMessage(StringLookup.xm(1624669653) & orderLocationId)
                            logger.WriteEntry(logEntry)
                        ElseIf locationMatches = 1 Then
                            ' With exactly one match, the store id is fetched and must also be
                            ' configured. A store that is not configured is rejected in the same
                            ' way as a missing one.
                            customerLookupKey = lookup.GetStoreId(orderLocationId)
                            If lookup.IsStoreConfigured(customerLookupKey) Then
                                ' ApplyConfigRow switches the configuration to that store's row,
                                ' and storeCode takes that row's default location. Nothing
                                ' restores either one, so later transactions of this call run
                                ' under the last applied row unless they apply another.
                                StoreConfigModule.ApplyConfigRow(customerLookupKey)
                                storeCode = DatabaseHelper.Config.GetDefaultLocation()
                            Else
                                locationError = True
                                DatabaseHelper.HadError = True
                                statusMessage = StringLookup.xm(1624669577) & orderLocationId & StringLookup.xm(1624654500)
                                logEntry.SetValue(Now)
                                logEntry.SetValue(LogLevel.CRITICAL)
                                logEntry.SetMessage(StringLookup.xm(1624669297) & orderLocationId & StringLookup.xm(1624700101) & customerLookupKey)
                                logger.WriteEntry(logEntry)
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' Any exception during validation counts as a location error. It gets a
                    ' generic status message, and the exception text goes into the log.
                    locationError = True
                    DatabaseHelper.HadError = True
                    statusMessage = StringLookup.xm(1624654187)
                    logEntry.SetValue(Now)
                    logEntry.SetValue(LogLevel.CRITICAL)
                    logEntry.SetMessage(StringLookup.xm(1624654173) & ex.Message)
                    logger.WriteEntry(logEntry)
                End Try

                ' Write section. A transaction enters it only if the totals matched, the location
                ' was validated, no line has the flagged quantity and no gift card is duplicated.
                ' Otherwise it skips straight to the reporting and rejection blocks below.
                If Not totalsMismatch And Not locationError And Not hasZeroQuantity And Not hasDuplicateGiftCard Then
                    externalOrderRef = String.Empty
                    infoLocation = String.Empty
                    infoDate = String.Empty
                    infoReference = String.Empty
                    If Len(orderInfo) > 0 Then
                        ' info1 is parsed into a table of key/value rows. Four keys fill values:
                        ' external reference, location, date and reference. The key
                        ' StringLookup.xm(1624700715) is matched and ignored, and any other key is
                        ' dropped. A repeated key keeps its last value.
                        infoTable = TableParser.ParseTable(orderInfo)
                        For infoRow = 0 To infoTable.Rows.Count - 1
                            infoKey = infoTable.Rows(infoRow)(StringLookup.xm(1624700747)).ToString()
                            infoValue = infoTable.Rows(infoRow)(StringLookup.xm(1624700731)).ToString()
                            Select Case infoKey
                                Case StringLookup.xm(1624700715)
                                Case StringLookup.xm(1624700697)
                                    externalOrderRef = infoValue
                                Case StringLookup.xm(1624700681)
                                    infoLocation = infoValue
                                Case StringLookup.xm(1624688006)
                                    infoDate = infoValue
                                Case StringLookup.xm(1624688023)
                                    infoReference = infoValue
                            End Select
                        Next
                        ' The raw info1 text is logged at debug level after parsing.
                        logEntry.SetValue(Now)
                        logEntry.SetValue(LogLevel.DEBUGGING)
                        logEntry.SetMessage(orderInfo)
                        logger.WriteEntry(logEntry)
                    End If
                    ' With UsePoNumberAsReference the web order id replaces any external reference taken from info1.
                    If DatabaseHelper.Config.UsePoNumberAsReference() Then
                        externalOrderRef = orderId
                        logEntry.SetValue(Now)
                        logEntry.SetValue(LogLevel.DEBUGGING)
                        logEntry.SetMessage(StringLookup.xm(1624700904) & externalOrderRef)
                        logger.WriteEntry(logEntry)
                    End If
                    ' A location named in info1 wins over the default Config.GetDefaultAccount().
                    If Val(Len(infoLocation)) > 0 Then
                        locationCode = infoLocation
                    Else
                        locationCode = DatabaseHelper.Config.GetDefaultAccount()
                    End If
                    ' The chosen location must have rows. If it has none, the error flag is set
                    ' and processing continues, so later checks can still add their own messages.
                    ' The order is then not written, and the document created for it is deleted
                    ' again at the end.
                    If Not DatabaseHelper.HasRowsForKey(locationCode) Then
                        DatabaseHelper.HadError = True
                        statusMessage = StringLookup.xm(1624700867) & locationCode
                        logEntry.SetValue(Now)
                        logEntry.SetValue(LogLevel.CRITICAL)
                        logEntry.SetMessage(StringLookup.xm(1624700844) & locationCode)
                        logger.WriteEntry(logEntry)
                    End If
                    ' The shopper id, the email and the twenty bill and ship fields come from the
                    ' transaction's customer block.
                    shopperIntegrationId = response.GetNewTransactionsResult(tranIndex).customer.shopperIntegrationID
                    customerEmail = response.GetNewTransactionsResult(tranIndex).customer.email
                    billFirstName = response.GetNewTransactionsResult(tranIndex).customer.billFirstName
                    billLastName = response.GetNewTransactionsResult(tranIndex).customer.billLastName
                    billAddress1 = response.GetNewTransactionsResult(tranIndex).customer.billAddress1
                    billAddress2 = response.GetNewTransactionsResult(tranIndex).customer.billAddress2
                    billCity = response.GetNewTransactionsResult(tranIndex).customer.billCity
                    billState = response.GetNewTransactionsResult(tranIndex).customer.billState
                    billZip = response.GetNewTransactionsResult(tranIndex).customer.billZip
                    billCountry = response.GetNewTransactionsResult(tranIndex).customer.billCountry
                    billPhone = response.GetNewTransactionsResult(tranIndex).customer.billPhone
                    billCompany = response.GetNewTransactionsResult(tranIndex).customer.billCompany
                    shipFirstName = response.GetNewTransactionsResult(tranIndex).customer.shipFirstName
                    shipLastName = response.GetNewTransactionsResult(tranIndex).customer.shipLastName
                    shipAddress1 = response.GetNewTransactionsResult(tranIndex).customer.shipAddress1
                    shipAddress2 = response.GetNewTransactionsResult(tranIndex).customer.shipAddress2
                    shipCity = response.GetNewTransactionsResult(tranIndex).customer.shipCity
                    shipState = response.GetNewTransactionsResult(tranIndex).customer.shipState
                    shipZip = response.GetNewTransactionsResult(tranIndex).customer.shipZip
                    shipCountry = response.GetNewTransactionsResult(tranIndex).customer.shipCountry
                    shipPhone = response.GetNewTransactionsResult(tranIndex).customer.shipPhone
                    shipCompany = response.GetNewTransactionsResult(tranIndex).customer.shipCompany
                    ' RemoveSeparators is applied to each of the twenty address fields, but not to
                    ' the email or the shopper id.
                    billFirstName = DatabaseHelper.RemoveSeparators(billFirstName)
                    billLastName = DatabaseHelper.RemoveSeparators(billLastName)
                    billAddress1 = DatabaseHelper.RemoveSeparators(billAddress1)
                    billAddress2 = DatabaseHelper.RemoveSeparators(billAddress2)
                    billCity = DatabaseHelper.RemoveSeparators(billCity)
                    billState = DatabaseHelper.RemoveSeparators(billState)
                    billZip = DatabaseHelper.RemoveSeparators(billZip)
                    billCountry = DatabaseHelper.RemoveSeparators(billCountry)
                    billPhone = DatabaseHelper.RemoveSeparators(billPhone)
                    billCompany = DatabaseHelper.RemoveSeparators(billCompany)
                    shipFirstName = DatabaseHelper.RemoveSeparators(shipFirstName)
                    shipLastName = DatabaseHelper.RemoveSeparators(shipLastName)
                    shipAddress1 = DatabaseHelper.RemoveSeparators(shipAddress1)
                    shipAddress2 = DatabaseHelper.RemoveSeparators(shipAddress2)
                    shipCity = DatabaseHelper.RemoveSeparators(shipCity)
                    shipState = DatabaseHelper.RemoveSeparators(shipState)
                    shipZip = DatabaseHelper.RemoveSeparators(shipZip)
                    shipCountry = DatabaseHelper.RemoveSeparators(shipCountry)
                    shipPhone = DatabaseHelper.RemoveSeparators(shipPhone)
                    shipCompany = DatabaseHelper.RemoveSeparators(shipCompany)
                    ' With NormalizeStates, both state fields are passed through
                    ' AddressNormalizer.NormalizeState after separator removal.
                    If DatabaseHelper.Config.NormalizeStates() Then
                        billState = AddressNormalizer.NormalizeState(billState)
                        shipState = AddressNormalizer.NormalizeState(shipState)
                    End If

                    ' Second check, now with the transaction id and the order id. When
                    ' HasMatchingRecord matches them, the transaction goes to the informational
                    ' log entry at the end of this section and is neither written nor confirmed.
                    If Not DatabaseHelper.HasMatchingRecord(Trim(transactionId), Trim(orderId)) Then
                        ' One archive entry per call: archiveCreated is never reset, so every
                        ' order of this call shares the same archiveResult. UseArchiveFolder selects
                        ' ArchiveFile over InsertArchiveRecord.
                        If Not archiveCreated And Not DatabaseHelper.Config.UseArchiveFolder() Then
                            ' InsertArchiveRecord receives the location chosen for the first order
                            ' that gets here, so later orders of the call share an entry that was
                            ' created with that location.
                            archiveResult = archiver.InsertArchiveRecord(DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetRegisterId(), False, Now, locationCode, DatabaseHelper.Config.GetStationId(), StringLookup.xm(1624743808))
                            archiveCreated = True
                        ElseIf Not archiveCreated And DatabaseHelper.Config.UseArchiveFolder() Then
                            ' ArchiveFile takes the configured default account in the place where
                            ' InsertArchiveRecord takes a location.
                            archiveResult = archiver.ArchiveFile(DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetRegisterId(), DatabaseHelper.Config.GetDefaultAccount(), DatabaseHelper.Config.GetStationId())
                            archiveCreated = True
                        End If
                        ' Thread.Sleep takes milliseconds, so FetchConfiguredLimit sets the pause
                        ' before the document is created. The same pause is taken before the
                        ' header insert and between transactions.
                        Threading.Thread.Sleep(DatabaseHelper.FetchConfiguredLimit())
                        ' The document is created before the customer, payment and line checks
                        ' run. Failures that set the error flag after this point reach DeleteByKey
                        ' through the error branch at the end, and a refused online confirmation
                        ' also deletes it.
                        documentId = OrderDataAccess2.InsertRecordReturningId(OrderDataAccess2.ReadIntValue(DatabaseHelper.Config.GetCompanyId()), OrderDataAccess2.ReadIntValueByPair(DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId()), StringLookup.xm(1624641634), Now, 3)
                        ' One tracking id serves both the header and the record made by
                        ' InsertRecordAndGetId; each line gets its own id.
                        trackingId = DatabaseHelper.CreateTrackingId()
                        ' The order number is the next sequence value, unless UseTransactionIdAsTicket is on. Then the
                        ' transaction id is used, prefixed with StringLookup.xm(1624669242) for
                        ' store StringLookup.xm(1624669263). It is upper-cased, and more than 15
                        ' characters rejects the order.
                        If Not DatabaseHelper.Config.UseTransactionIdAsTicket() Then
                            orderNumber = OrderDataAccess2.NextSequenceValue(DatabaseHelper.Config.GetCompanyId())
                        Else
                            orderNumber = transactionId
                            If storeId = StringLookup.xm(1624669263) Then
                                orderNumber = StringLookup.xm(1624669242) & orderNumber
                            End If
                        End If
                        orderNumber = orderNumber.ToUpper()
                        If Len(orderNumber) > 15 Then
                            logEntry.SetValue(Now)
                            logEntry.SetValue(LogLevel.CRITICAL)
                            logEntry.SetMessage(StringLookup.xm(1624669232) & orderNumber)
                            logger.WriteEntry(logEntry)
                            DatabaseHelper.HadError = True
                            statusMessage = StringLookup.xm(1624669207)
                        End If
                        ' externalReference carries the reference from info1, or the web order id,
                        ' into InsertWebOrder.
                        externalReference = externalOrderRef
                        ' Customer resolution: a shopper id is kept only if that customer exists.
                        ' Failing that, the e-mail lookup is tried, then the phone lookup with
                        ' LookupByPhone, then a new id.
                        If (Len(shopperIntegrationId) > 0 Or shopperIntegrationId IsNot Nothing) AndAlso Not OrderDataAccess2.CustomerExists(shopperIntegrationId) Then
                            shopperIntegrationId = Nothing
                        End If
                        ' Together, the two tests cover both the empty and the Nothing case. The
                        ' id is reset to Nothing so that the lookups below start from a known
                        ' value.
                        If Len(shopperIntegrationId) = 0 Or shopperIntegrationId Is Nothing Then
                            shopperIntegrationId = Nothing
                            If DatabaseHelper.ValueExists(customerEmail) Then
                                shopperIntegrationId = DatabaseHelper.FetchStringByKey(customerEmail)
                            ElseIf DatabaseHelper.Config.LookupByPhone() Then
                                shopperIntegrationId = DatabaseHelper.LookupStringValue(billPhone)
                            End If
                            If shopperIntegrationId Is Nothing Then
                                If DatabaseHelper.Config.AutoNumberCustomers() Then
                                    shopperIntegrationId = OrderDataAccess2.NewCustomerNumber()
                                Else
                                    ' Without AutoNumberCustomers, the id is
                                    ' StringLookup.xm(1624700821) followed by the order id. While
                                    ' that id is taken, the separator StringLookup.xm(1624720096)
                                    ' and a counter are appended to the current candidate, so
                                    ' suffixes accumulate: the second candidate ends with the
                                    ' separator and 1, and the third adds the separator and 2
                                    ' after that. After five appends the loop stops with the last
                                    ' candidate.
                                    shopperIntegrationId = StringLookup.xm(1624700821) & orderId
                                    suffixIndex = 1
                                    Do
                                        If Not OrderDataAccess2.CustomerExists(shopperIntegrationId) Then
                                            Exit Do
                                        End If
                                        shopperIntegrationId = shopperIntegrationId & StringLookup.xm(1624720096) & suffixIndex.ToString()
                                        suffixIndex = suffixIndex + 1
                                    Loop While suffixIndex <= 5
                                End If
                            End If
                        End If

                        ' An id that is still Nothing or empty sets the error flag with its own
                        ' message and skips the customer block. No customer is created or
                        ' confirmed for it.
                        If shopperIntegrationId Is Nothing Or Len(shopperIntegrationId) = 0 Or shopperIntegrationId = String.Empty Then
                            DatabaseHelper.HadError = True
                            statusMessage = StringLookup.xm(1624654147)
                        Else
                            logEntry.SetValue(Now)
                            logEntry.SetValue(LogLevel.EVENTS)
                            logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624700521) & orderNumber)
                            logger.WriteEntry(logEntry)
                            customerNumber = shopperIntegrationId
                            ' A company name, when present, is used as the bill name; otherwise
                            ' the first and last names are joined with
                            ' StringLookup.xm(1624752464). The ship name is built the same way.
                            If Len(billCompany) > 0 Then
                                billName = billCompany
                            Else
                                billName = Trim(billFirstName) & StringLookup.xm(1624752464) & Trim(billLastName)
                            End If
                            If Len(shipCompany) > 0 Then
                                shipName = shipCompany
                            Else
                                shipName = Trim(shipFirstName) & StringLookup.xm(1624752464) & Trim(shipLastName)
                            End If
                            ' With UseStatusTextAsName, a customer for whom CheckResultIsYes holds gets the bill
                            ' name from GetStatusText instead.
                            If DatabaseHelper.Config.UseStatusTextAsName() AndAlso DatabaseHelper.CheckResultIsYes(customerNumber) Then
                                billName = DatabaseHelper.GetStatusText(customerNumber)
                            End If
                            ' An unknown customer is created from the bill address. Without UseCustomerRepository it
                            ' is inserted directly. With UseCustomerRepository, the record from GetCustomer is
                            ' filled and saved, but only while customer Config.GetCustomerTemplate() exists; if it
                            ' does not, the order is rejected.
                            If Not OrderDataAccess2.CustomerExists(customerNumber) Then
                                If Not DatabaseHelper.Config.UseCustomerRepository() Then
                                    ' In Visual Basic a string compared with Nothing is compared
                                    ' with the empty string, so GetLoyaltyProgramCode() <> Nothing already means
                                    ' non-empty. The loyalty program code is attached only then,
                                    ' and only with UseLoyaltyProgram.
                                    If DatabaseHelper.Config.UseLoyaltyProgram() And DatabaseHelper.Config.GetLoyaltyProgramCode() <> Nothing And Len(DatabaseHelper.Config.GetLoyaltyProgramCode()) > 0 Then
                                        ' The two inserts differ only in the trailing loyalty
                                        ' program code. Both take the customer category and
                                        ' company id from configuration, and the location chosen
                                        ' for this order.
                                        OrderDataAccess2.InsertProductRecordWithDetail(customerNumber, billName, billName.ToUpper(), billFirstName, billFirstName.ToUpper(), billLastName, billLastName.ToUpper(), DatabaseHelper.Config.GetCustomerCategory(), billAddress1, billAddress2, billCity, billState, billZip, billCountry, billPhone, customerEmail, locationCode, DatabaseHelper.Config.GetCompanyId(), Trim(DatabaseHelper.Config.GetLoyaltyProgramCode()))
                                    Else
                                        OrderDataAccess2.InsertProductRecord(customerNumber, billName, billName.ToUpper(), billFirstName, billFirstName.ToUpper(), billLastName, billLastName.ToUpper(), DatabaseHelper.Config.GetCustomerCategory(), billAddress1, billAddress2, billCity, billState, billZip, billCountry, billPhone, customerEmail, locationCode, DatabaseHelper.Config.GetCompanyId())
                                    End If
                                ElseIf DatabaseHelper.Config.UseCustomerRepository() And OrderDataAccess2.CustomerExists(Trim(DatabaseHelper.Config.GetCustomerTemplate())) Then
                                    customerRepo = New CustomerRepository()
                                    ' Fields that are not assigned below keep what GetCustomer
                                    ' returned. Only the number, the names with their upper-case
                                    ' copies, the bill address, the phone and the email are
                                    ' overwritten.
                                    customerData = customerRepo.GetCustomer()
                                    customerData.CUST_NO = customerNumber
                                    customerData.NAM = billName
                                    customerData.NAM_UPR = billName.ToUpper()
                                    customerData.FST_NAM = billFirstName
                                    customerData.FST_NAM_UPR = billFirstName.ToUpper()
                                    customerData.LST_NAM = billLastName
                                    customerData.LST_NAM_UPR = billLastName.ToUpper()
                                    customerData.ADRS_1 = billAddress1
                                    customerData.ADRS_2 = billAddress2
                                    customerData.CITY = billCity
                                    customerData.STATE = billState
                                    customerData.ZIP_COD = billZip
                                    customerData.CNTRY = billCountry
                                    customerData.PHONE_1 = billPhone
                                    customerData.EMAIL_ADRS_1 = customerEmail
                                    If DatabaseHelper.Config.UseLoyaltyProgram() And DatabaseHelper.Config.GetLoyaltyProgramCode() <> Nothing And Len(DatabaseHelper.Config.GetLoyaltyProgramCode()) > 0 Then
                                        customerData.LOY_PGM_COD = Trim(DatabaseHelper.Config.GetLoyaltyProgramCode())
                                    End If
                                    OrderDataAccess2.SaveCustomer(customerData)
                                Else
                                    logEntry.SetValue(Now)
                                    logEntry.SetValue(LogLevel.ERRORS)
                                    logEntry.SetMessage(StringLookup.xm(1624654297))
                                    logger.WriteEntry(logEntry)
                                    DatabaseHelper.HadError = True
                                End If
                            End If
                            ' With RefreshCustomerDefaults, the customer's own location replaces locationCode when
                            ' that location has rows. When UseShipMethodMapping is off, the customer's ship-via
                            ' also replaces the empty code.
                            If DatabaseHelper.Config.RefreshCustomerDefaults() Then
                                customerLocation = DatabaseHelper.LookupRecordValue(customerNumber)
                                If customerLocation <> Nothing And DatabaseHelper.HasRowsForKey(customerLocation) Then
                                    locationCode = customerLocation
                                End If
                                If Not DatabaseHelper.Config.UseShipMethodMapping() Then
                                    customerShipVia = DatabaseHelper.LookupAlternateValue(customerNumber)
                                    If customerShipVia <> Nothing And Len(customerShipVia) > 0 Then
                                        shipViaCode = customerShipVia
                                    End If
                                End If
                            End If
                            ' The customer is reported through ConfirmCustomers with the email and
                            ' the resolved number. The result is cleared first, so a failed call,
                            ' logged at debug level, leaves Nothing and skips the reply check.
                            confirmCustomers(0).email = customerEmail
                            confirmCustomers(0).IntegrationID = customerNumber
                            confirmResponse.ConfirmCustomersResult = Nothing
                            Try
                                confirmResponse.ConfirmCustomersResult = confirmClient.ConfirmCustomers(authHeader, confirmCustomers)
                            Catch ex As Exception
                                logEntry.SetValue(Now)
                                logEntry.SetValue(LogLevel.DEBUGGING)
                                logEntry.SetMessage(StringLookup.xm(1624654271) & customerNumber)
                                logger.WriteEntry(logEntry)
                            End Try
                            ' The expected reply is the email followed by
                            ' StringLookup.xm(1624700510). Any other reply is only logged at debug
                            ' level, and the order goes on.
                            If confirmResponse.ConfirmCustomersResult IsNot Nothing AndAlso confirmResponse.ConfirmCustomersResult(0) <> customerEmail & StringLookup.xm(1624700510) Then
                                logEntry.SetValue(Now)
                                logEntry.SetValue(LogLevel.DEBUGGING)
                                logEntry.SetMessage(StringLookup.xm(1624700488) & customerNumber & StringLookup.xm(1624755181) & confirmResponse.ConfirmCustomersResult(0))
                                logger.WriteEntry(logEntry)
                            End If
                            ' PostJson receives the email and a payload whose value is the
                            ' customer number. An exception is swallowed and leaves postResult as
                            ' the freshly created ApiResult, whose status and message are then
                            ' logged as they stand.
                            payload = New JsonRequestHelper.JsonPayload()
                            postResult = New ApiResult()
                            payload.value = customerNumber
                            Try
                                postResult = JsonRequestHelper.PostJson(customerEmail, payload)
                            Catch ex As Exception
                            End Try
                            logEntry.SetValue(Now)
                            logEntry.SetValue(LogLevel.DEBUGGING)
                            logEntry.SetMessage(StringLookup.xm(1624700449) & postResult.status & StringLookup.xm(1624755181) & postResult.message)
                            logger.WriteEntry(logEntry)
                            ' The loyalty program name is read only with TrackLoyalty; otherwise it is
                            ' empty, and that empty value also goes into the header.
                            If DatabaseHelper.Config.TrackLoyalty() Then
                                ' GetProgramName reads the customer's program. The same value is
                                ' written into the header and later gives the point value when
                                ' loyalty rows are posted.
                                loyaltyProgram = loyaltyLookup.GetProgramName(customerNumber)
                            Else
                                loyaltyProgram = String.Empty
                            End If
                        End If

                        ' Without LookupPaymentCodes the payment code is always Config.GetDefaultPaymentCode(). With LookupPaymentCodes and a
                        ' non-zero gross total, it is the code mapped from the card type, falling
                        ' back to Config.GetDefaultPaymentCode() with a critical log entry. In both cases the
                        ' IsRecordApproved/IsRecordLocked pair rejects the order.
                        If Not DatabaseHelper.Config.LookupPaymentCodes() Then
                            paymentCode = DatabaseHelper.Config.GetDefaultPaymentCode()
                            If DatabaseHelper.IsRecordApproved(paymentCode) And Not DatabaseHelper.IsRecordLocked(customerNumber) Then
                                logEntry.SetValue(Now)
                                logEntry.SetValue(LogLevel.ERRORS)
                                logEntry.SetMessage(StringLookup.xm(1624654217))
                                logger.WriteEntry(logEntry)
                                DatabaseHelper.HadError = True
                            End If
                        ElseIf DatabaseHelper.Config.LookupPaymentCodes() And CDec(totalAmount) <> 0 Then
                            ' LookupApiCode maps the card type to a payment code. A blank result
                            ' falls back to the default code and is logged as critical.
                            paymentCode = DatabaseHelper.LookupApiCode(cardType)
                            If Len(Trim(paymentCode)) = 0 Then
                                logEntry.SetValue(Now)
                                logEntry.SetValue(LogLevel.CRITICAL)
                                logEntry.SetMessage(StringLookup.xm(1624653939) & cardType & StringLookup.xm(1624653905) & DatabaseHelper.Config.GetDefaultPaymentCode())
                                logger.WriteEntry(logEntry)
                                paymentCode = DatabaseHelper.Config.GetDefaultPaymentCode()
                            End If
                            If DatabaseHelper.IsRecordApproved(paymentCode) And Not DatabaseHelper.IsRecordLocked(customerNumber) Then
                                logEntry.SetValue(Now)
                                logEntry.SetValue(LogLevel.ERRORS)
                                logEntry.SetMessage(StringLookup.xm(1624654217))
                                logger.WriteEntry(logEntry)
                                statusMessage = StringLookup.xm(1624699570)
                                DatabaseHelper.HadError = True
                            End If
                        End If
                        ' Tax flags: any non-zero tax, read with Val and Abs, leaves both flags
                        ' empty. Zero or non-numeric tax sets both to StringLookup.xm(1624700425).
                        If Math.Abs(Val(taxAmount)) > 0 Then
                            taxFlag = String.Empty
                            taxFlag2 = String.Empty
                        Else
                            taxFlag = StringLookup.xm(1624700425)
                            taxFlag2 = StringLookup.xm(1624700425)
                        End If
                        ' DateTime.ToString never returns empty text, so the length test never
                        ' blocks the swap. The charge date replaces the order date for the
                        ' return-count type, or when Config.DateMode() equals
                        ' StringLookup.xm(1624669430).
                        If (itemTransactionType = StringLookup.xm(1624700787) Or DatabaseHelper.Config.DateMode() = StringLookup.xm(1624669430)) AndAlso Len(Trim(chargeDate.ToString())) > 0 Then
                            orderDate = chargeDate
                        End If
                        ' The coupon is rebuilt from its text. Return-count orders drop it and its
                        ' discount entirely; other types get it as a negative amount with a
                        ' positive discountAmount, so coupon text 5 gives -5 and 5. Because
                        ' couponAmount is 0 for returns, no price records are written for their
                        ' lines.
                        If itemTransactionType = StringLookup.xm(1624700787) Then
                            couponAmount = 0
                            discountAmount = 0
                        Else
                            couponAmount = Math.Abs(CDec(couponAmountText)) * -1
                            discountAmount = Math.Abs(couponAmount)
                        End If
                        ' For return-count orders every header amount is made negative: a total of
                        ' 50 becomes -50, and tax, shipping, misc fee and net product follow.
                        ' productAmountForTotals and discountAmount become 0. The header, tenders,
                        ' charges and totals below receive these text values.
                        If itemTransactionType = StringLookup.xm(1624700787) Then
                            productNetAmount = Math.Abs(productNetAmount) * -1
                            shippingAmount = (Math.Abs(Val(shippingAmount)) * -1).ToString()
                            miscFeeAmount = (Math.Abs(Val(miscFeeAmount)) * -1).ToString()
                            taxAmount = (Math.Abs(Val(taxAmount)) * -1).ToString()
                            totalAmount = (Math.Abs(Val(totalAmount)) * -1).ToString()
                            discountAmount = 0
                            productAmountForTotals = 0
                        End If
                        ' With CheckDuplicateTickets, an order number that is already registered rejects the order.
                        If DatabaseHelper.Config.CheckDuplicateTickets() AndAlso DatabaseHelper.IsRegistered(orderNumber) Then
                            DatabaseHelper.HadError = True
                            statusMessage = StringLookup.xm(1624653891) & orderNumber
                            logEntry.SetValue(Now)
                            logEntry.SetValue(LogLevel.CRITICAL)
                            logEntry.SetMessage(statusMessage)
                            logger.WriteEntry(logEntry)
                        End If
                        ' This test uses the header type, not the last line's type. A
                        ' gift-card-count header clears the sale and return figures so that the
                        ' header reports only its gift-card lines; any other header clears the
                        ' gift-card figures.
                        If transactionType = StringLookup.xm(1624654539) Then
                            returnCount = 0
                            returnAdjustedTotal = 0
                            saleCount = 0
                            saleAdjustedTotal = 0
                            productAmountForTotals = 0
                            discountAmount = 0
                            productNetAmount = 0
                        Else
                            giftCardSaleTotal = 0
                            giftCardSaleCount = 0
                        End If
                        ' With UseDrawerQuery the header and every line share the batch reference from
                        ' ExecuteQueryWithRetry; otherwise it is Nothing.
                        If DatabaseHelper.Config.UseDrawerQuery() Then
                            batchReference = DatabaseHelper.ExecuteQueryWithRetry(DatabaseHelper.Config.GetCompanyId())
                        Else
                            batchReference = Nothing
                        End If

                        ' Document content is written only while no error is set. The checks above
                        ' only set the flag, so the message each of them chose still reaches the
                        ' rejection.
                        If Not DatabaseHelper.HadError Then
                            Threading.Thread.Sleep(DatabaseHelper.FetchConfiguredLimit())
                            ' The header records counts and totals from the first pass: sales net
                            ' of discount (90 - 5 = 85), returns as their stored total, and the
                            ' gift-card count. The order's location is passed three times and the
                            ' store code twice.
                            OrderDataAccess2.InsertWebOrder(documentId, DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId(), orderNumber, DatabaseHelper.Config.GetRegisterId(), archiveResult, customerNumber, shipViaCode, connectionName, locationCode,
                                locationCode, storeCode, storeCode, trackingId.ToString(), StringLookup.xm(1624736810), StringLookup.xm(1624750887), chargeDate, orderDate, connectionName, Now,
                                locationCode, saleCount.ToString(), (saleAdjustedTotal - discountAmount).ToString(), returnCount.ToString(), returnAdjustedTotal.ToString(), giftCardSaleCount.ToString(), taxFlag, taxFlag2, externalReference, OrderDataAccess2.InsertMode.STANDARD,
                                loyaltyProgram, batchReference, orderId)
                            ' This record uses the header's tracking id, configured ids and the
                            ' machine name twice.
                            DatabaseHelper.InsertRecordAndGetId(CLng(documentId), 1, StringLookup.xm(1624700813), trackingId, Now, DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId(), DatabaseHelper.Config.GetRegisterId(), DatabaseHelper.Config.GetDefaultAccount(), Environment.MachineName, Environment.MachineName, DatabaseHelper.Config.bac(), StringLookup.xm(1624753834), StringLookup.xm(1624654039))
                            ' Bill and ship addresses are written as two rows. They differ in the
                            ' selector, StringLookup.xm(1624736810) or
                            ' StringLookup.xm(1624750887), in the name set and in the address
                            ' fields.
                            OrderDataAccess2.InsertRecord(documentId, customerNumber, StringLookup.xm(1624736810), billName, billFirstName, billLastName, String.Empty, billAddress1, billAddress2, String.Empty, billCity, billState, billZip, billCountry, billPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, customerEmail, String.Empty, String.Empty, StringLookup.xm(1624676912))
                            OrderDataAccess2.InsertRecord(documentId, customerNumber, StringLookup.xm(1624750887), shipName, shipFirstName, shipLastName, String.Empty, shipAddress1, shipAddress2, String.Empty, shipCity, shipState, shipZip, shipCountry, shipPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, customerEmail, String.Empty, String.Empty, StringLookup.xm(1624676912))
                            ' Debit and credit split of the gross total. A total of 0 or more is
                            ' the debit. A negative total, as on a return-count order with a
                            ' non-zero total after the sign change, becomes the credit as a
                            ' positive number: -50 gives credit 50.
                            If CDec(totalAmount) >= 0 Then
                                debitAmount = totalAmount
                                creditAmount = StringLookup.xm(1624750895)
                            Else
                                debitAmount = StringLookup.xm(1624750895)
                                creditAmount = Math.Abs(CDec(totalAmount)).ToString()
                            End If
                            ' Shipping and misc fee are combined into one argument, so 10 and 2
                            ' give 12. The tax text is passed twice, and the gross total once.
                            OrderDataAccess2.InsertAdjustedRecord(documentId, StringLookup.xm(1624701547), StringLookup.xm(1624700657), StringLookup.xm(1624699749), StringLookup.xm(1624700657), itemCount.ToString(), giftCardSaleTotal.ToString(), StringLookup.xm(1624700657), productNetAmount.ToString(), StringLookup.xm(1624750895),
                                StringLookup.xm(1624700657), (CDec(shippingAmount) + CDec(miscFeeAmount)).ToString(), taxAmount, taxAmount, debitAmount, creditAmount, StringLookup.xm(1624700657), StringLookup.xm(1624700657), totalAmount, StringLookup.xm(1624700657),
                                discountAmount.ToString(), StringLookup.xm(1624700657), productAmountForTotals.ToString())
                            ' Order-level discount percent: 5 off a product amount of 85 gives
                            ' about 5.88. A product amount of 0 records a 0 percent discount.
                            If couponAmount <> 0 Then
                                If productAmountValue <> 0 Then
                                    discountPercent = discountAmount * 100 / productAmountValue
                                Else
                                    discountPercent = 0
                                End If
                                ' The order-level price record gets the next price sequence of the
                                ' document and an empty line number, which keeps it apart from the
                                ' per-line records.
                                priceSequence = OrderDataAccess2.GetNextSequenceNumber(documentId)
                                OrderDataAccess2.InsertPriceRecord(documentId, priceSequence.ToString(), String.Empty, StringLookup.xm(1624700652), StringLookup.xm(1624700630), StringLookup.xm(1624743808), discountAmount, discountPercent, 0)
                            End If
                            ' The gift message and the comments each become a separate note. Each
                            ' note gets the next note number for the document, is trimmed and is
                            ' dated with the order date.
                            If Len(giftMessage) > 0 Then
                                noteSequence = OrderDataAccess2.GetNextOrderNumber(documentId)
                                OrderDataAccess2.InsertOrderHeader(CLng(documentId), StringLookup.xm(1624700622), noteSequence, orderDate, locationCode, Trim(giftMessage), Trim(giftMessage))
                            End If
                            If Len(orderComments) > 0 Then
                                noteSequence = OrderDataAccess2.GetNextOrderNumber(documentId)
                                OrderDataAccess2.InsertOrderHeader(CLng(documentId), StringLookup.xm(1624700599), noteSequence, orderDate, locationCode, Trim(orderComments), Trim(orderComments))
                            End If
                            ' The five detail slots start empty. Only the first reference and the
                            ' first date can be filled from info1, so the detail row is written
                            ' only when info1 supplied a reference or a readable date.
                            headerId = CLng(documentId)
                            detailText1 = Nothing
                            detailText2 = Nothing
                            detailText3 = Nothing
                            detailText4 = Nothing
                            detailText5 = Nothing
                            detailAmount1 = 0
                            detailAmount2 = 0
                            detailAmount3 = 0
                            detailAmount4 = 0
                            detailAmount5 = 0
                            detailReference1 = Nothing
                            detailReference2 = Nothing
                            detailReference3 = Nothing
                            detailReference4 = Nothing
                            detailReference5 = Nothing
                            detailDate1 = DateTime.MinValue
                            detailDate2 = DateTime.MinValue
                            detailDate3 = DateTime.MinValue
                            detailDate4 = DateTime.MinValue
                            detailDate5 = DateTime.MinValue
                            If Len(infoReference) > 0 Then
                                detailReference1 = infoReference
                            End If
                            If Len(infoDate) > 0 Then
                                ' CDate parses with the current culture. Unreadable text leaves
                                ' MinValue, which the test below treats as unset.
                                Try
                                    detailDate1 = CDate(infoDate)
                                Catch ex As Exception
                                    detailDate1 = Date.MinValue
                                End Try
                            End If
                            If detailText1 <> Nothing Or detailText2 <> Nothing Or detailText3 <> Nothing Or detailText4 <> Nothing Or detailText5 <> Nothing Or detailAmount1 <> 0 Or detailAmount2 <> 0 Or detailAmount3 <> 0 Or detailAmount4 <> 0 Or detailAmount5 <> 0 Or detailReference1 <> Nothing Or detailReference2 <> Nothing Or detailReference3 <> Nothing Or detailReference4 <> Nothing Or detailReference5 <> Nothing Or detailDate1 <> DateTime.MinValue Or detailDate2 <> DateTime.MinValue Or detailDate3 <> DateTime.MinValue Or detailDate4 <> DateTime.MinValue Or detailDate5 <> DateTime.MinValue Then
                                OrderDataAccess2.InsertOrderDetail(headerId, detailText1, detailText2, detailText3, detailText4, detailText5, detailAmount1, detailAmount2, detailAmount3, detailAmount4, detailAmount5, detailReference1, detailReference2, detailReference3, detailReference4, detailReference5, detailDate1, detailDate2, detailDate3, detailDate4, detailDate5)
                            End If
                            ' And binds tighter than Or, so this reads TrackLoyalty Or (RedeemLoyaltyPoints And
                            ' loyaltyAmount > 0). With no items the upper bound is -1 and the
                            ' array is empty.
                            If DatabaseHelper.Config.TrackLoyalty() Or DatabaseHelper.Config.RedeemLoyaltyPoints() And loyaltyAmount > 0 Then
                                loyaltyBatch.SetTransactions(New LoyaltyRepository.Transaction(itemCount - 1) {})
                            End If
                            ' allocatedTotal sums the absolute extended amounts written so far.
                            ' It, the remainder and the loyalty slot counter restart for each
                            ' order.
                            allocatedTotal = 0
                            remainder = 0
                            loyaltyItemCount = 0

                            ' Second pass: each line is resolved to an item and written. Line
                            ' numbers are the one-based position in OrderItems, and that number
                            ' links the line, its order record, its grid record, its price record
                            ' and its loyalty row.
                            For itemIndex = 0 To itemCount - 1
                                itemTransactionType = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).transactionType
                                itemIntegrationId = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).IntegrationID
                                itemSku = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).sku
                                productName = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).productName
                                ' A line without a product name uses its sku; whichever is used
                                ' then passes through RemoveSeparators.
                                If productName = Nothing Or Len(productName) = 0 Then
                                    productName = itemSku
                                End If
                                productName = DatabaseHelper.RemoveSeparators(productName)
                                itemQuantity = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).quantity
                                itemDiscountPrice = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).discountPrice
                                itemAdjustedPrice = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).adjustedPrice
                                If itemTransactionType = StringLookup.xm(1624700787) Then
                                    itemUnitPrice = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).listPrice
                                Else
                                    itemUnitPrice = (CDec(itemAdjustedPrice) / Val(itemQuantity)).ToString()
                                    ' A quantity that is not a number cannot be written, so the order fails.
                                    If Not IsNumeric(itemQuantity) Then DatabaseHelper.HadError = True
                                End If
                                itemTaxAmount = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).taxAmount
                                itemLocation = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).LocationID
                                itemInfo = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).info1
                                If itemLocation = StringLookup.xm(1624654522) Then
                                    itemLocation = String.Empty
                                End If
                                ' And binds tighter than Or. The store code is used when the item
                                ' has no location, or when ValidateLocations is on and the item is not of the
                                ' return-count type. Any other location must pass
                                ' HasPositiveCount.
                                If Len(Trim(itemLocation)) = 0 Or DatabaseHelper.Config.ValidateLocations() And itemTransactionType <> StringLookup.xm(1624700787) Then
                                    itemLocation = storeCode
                                ElseIf Not DatabaseHelper.HasPositiveCount(itemLocation) Then
                                    DatabaseHelper.HadError = True
                                    statusMessage = StringLookup.xm(1624700573) & itemLocation
                                    logEntry.SetValue(Now)
                                    logEntry.SetValue(LogLevel.CRITICAL)
                                    logEntry.SetMessage(StringLookup.xm(1624700275) & itemLocation)
                                    logger.WriteEntry(logEntry)
                                End If

                                ' Only sale-count and return-count headers write item lines. A
                                ' gift-card-count header goes to the card branch below, and any
                                ' other header type writes nothing for its lines.
                                If transactionType = StringLookup.xm(1624700780) Or transactionType = StringLookup.xm(1624700787) Then
                                    If DatabaseHelper.Config.AutoAddProducts() And IsNumeric(itemQuantity) Then
                                        ' With AutoAddProducts, an id of 1 to 20 characters classified NORMAL
                                        ' and not yet found is submitted to OrderRepository with
                                        ' its unit price, when the quantity is a number. A failed
                                        ' submit is logged only as an event. Decimal.Parse uses the
                                        ' current culture.
                                        If Len(itemIntegrationId) > 0 And Len(itemIntegrationId) < 21 And OrderDataAccess2.ClassifyOrderType(itemIntegrationId) = OrderDataAccess2.OrderType.NORMAL Then
                                            ' SubmitOrder is reached only when the id is not
                                            ' found. Its failure is logged only as an event, and
                                            ' the line continues to the item checks below.
                                            If Not DatabaseHelper.HasRecordWithRetry(itemIntegrationId) And DatabaseHelper.Config.AutoAddProducts() AndAlso Not OrderRepository.SubmitOrder(itemIntegrationId, productName, Decimal.Parse(itemUnitPrice)) Then
                                                logEntry.SetValue(Now)
                                                logEntry.SetValue(LogLevel.EVENTS)
                                                logEntry.SetMessage(StringLookup.xm(1624700253) & itemIntegrationId)
                                                logger.WriteEntry(logEntry)
                                            End If
                                        ElseIf Not DatabaseHelper.HasRecordWithRetry(itemIntegrationId) Then
                                            logEntry.SetValue(Now)
                                            logEntry.SetValue(LogLevel.EVENTS)
                                            logEntry.SetMessage(StringLookup.xm(1624700222) & itemIntegrationId & StringLookup.xm(1624700184))
                                            logger.WriteEntry(logEntry)
                                        End If
                                    End If
                                    ' A line without an integration id rejects the order, and item
                                    ' resolution is skipped for that line.
                                    If Len(itemIntegrationId) = 0 Then
                                        DatabaseHelper.HadError = True
                                        logEntry.SetValue(Now)
                                        logEntry.SetValue(LogLevel.ERRORS)
                                        logEntry.SetMessage(StringLookup.xm(1624669409) & orderId)
                                        logger.WriteEntry(logEntry)
                                        statusMessage = StringLookup.xm(1624700363)
                                    Else
                                        ' ClassifyOrderType must agree with HasEntryWithRetry. A
                                        ' NORMAL id that has an entry, and a GRIDDED id whose base
                                        ' part has none, each reject the order with their own
                                        ' message.
                                        itemOrderType = OrderDataAccess2.ClassifyOrderType(itemIntegrationId)
                                        If itemOrderType = OrderDataAccess2.OrderType.NORMAL And DatabaseHelper.HasEntryWithRetry(itemIntegrationId) Then
                                            DatabaseHelper.HadError = True
                                            logEntry.SetValue(Now)
                                            logEntry.SetValue(LogLevel.ERRORS)
                                            logEntry.SetMessage(StringLookup.xm(1624700295) & itemIntegrationId & StringLookup.xm(1624699990) & itemOrderType.ToString())
                                            logger.WriteEntry(logEntry)
                                            statusMessage = StringLookup.xm(1624669361)
                                        End If
                                        If itemOrderType = OrderDataAccess2.OrderType.GRIDDED And Not DatabaseHelper.HasEntryWithRetry(OrderDataAccess2.TrimToDelimiter(itemIntegrationId)) Then
                                            DatabaseHelper.HadError = True
                                            logEntry.SetValue(Now)
                                            logEntry.SetValue(LogLevel.ERRORS)
                                            logEntry.SetMessage(StringLookup.xm(1624699926) & itemIntegrationId & StringLookup.xm(1624699990) & itemOrderType.ToString())
                                            logger.WriteEntry(logEntry)
                                            statusMessage = StringLookup.xm(1624669322)
                                        End If
                                        ' Items resolve one of three ways. An id found as it
                                        ' stands is a plain item in the base unit. With UseUnitSuffixes, a
                                        ' dotted id is the item code before the dot and the unit
                                        ' name after it. Otherwise the part before the delimiter
                                        ' is the item, gridded by three dimensions when that base
                                        ' has an entry.
                                        If DatabaseHelper.HasRecordWithRetry(itemIntegrationId) Then
                                            ' Plain item: unit factor and quantity 1, unit number
                                            ' StringLookup.xm(1624750895), the unit name looked up
                                            ' from the item, and no grid dimensions.
                                            itemCode = itemIntegrationId
                                            unitFactor = 1
                                            unitQuantity = 1
                                            unitNumber = StringLookup.xm(1624750895)
                                            unitName = OrderDataAccess2.RetryLookupStringValue(itemCode)
                                            gridFlag = StringLookup.xm(1624753834)
                                            itemTypeCode = StringLookup.xm(1624753834)
                                            dimension1 = String.Empty
                                            dimension2 = String.Empty
                                            dimension3 = String.Empty
                                            gridCode = String.Empty
                                        ElseIf DatabaseHelper.Config.UseUnitSuffixes() And PathHelpers.HasDotSuffix(itemIntegrationId) Then
                                            ' Unit suffix: the part after the dot is compared with
                                            ' the item's five unit codes in order. The first match
                                            ' supplies the factor, the quantity and the unit
                                            ' number tied to that slot. A suffix equal to the
                                            ' item's base unit name gives factor and quantity 1.
                                            itemCode = PathHelpers.GetNameBeforeDot(itemIntegrationId)
                                            unitName = PathHelpers.GetTextAfterDot(itemIntegrationId)
                                            itemRecord = DatabaseHelper.LoadRecordsByKey(itemCode)
                                            If itemRecord.GetUnitCode1() = unitName Then
                                                unitFactor = itemRecord.GetUnitFactor1()
                                                unitQuantity = itemRecord.GetUnitQuantity1()
                                                unitNumber = StringLookup.xm(1624736810)
                                            ElseIf itemRecord.GetUnitCode2() = unitName Then
                                                unitFactor = itemRecord.GetUnitFactor2()
                                                unitQuantity = itemRecord.GetUnitQuantity2()
                                                unitNumber = StringLookup.xm(1624750887)
                                            ElseIf itemRecord.GetUnitCode3() = unitName Then
                                                unitFactor = itemRecord.GetUnitFactor3()
                                                unitQuantity = itemRecord.GetUnitQuantity3()
                                                unitNumber = StringLookup.xm(1624736320)
                                            ElseIf itemRecord.GetUnitCode4() = unitName Then
                                                unitFactor = itemRecord.GetUnitFactor4()
                                                unitQuantity = itemRecord.GetUnitQuantity4()
                                                unitNumber = StringLookup.xm(1624750879)
                                            ElseIf itemRecord.GetUnitCode5() = unitName Then
                                                unitFactor = itemRecord.GetUnitFactor5()
                                                unitQuantity = itemRecord.GetUnitQuantity5()
                                                unitNumber = StringLookup.xm(1624750871)
                                            ElseIf unitName = OrderDataAccess2.RetryLookupStringValue(itemCode) Then
                                                unitFactor = 1
                                                unitQuantity = 1
                                                unitNumber = StringLookup.xm(1624750895)
                                            End If
                                            gridFlag = StringLookup.xm(1624753834)
                                            itemTypeCode = StringLookup.xm(1624753834)
                                            dimension1 = String.Empty
                                            dimension2 = String.Empty
                                            dimension3 = String.Empty
                                            gridCode = String.Empty
                                        Else
                                            ' Delimited id: TrimToDelimiter gives the base item. A
                                            ' base without a grid entry is treated as a plain
                                            ' item. A base with an entry is gridded: three
                                            ' dimensions are extracted and combined into gridCode,
                                            ' and TryInsertRecord must succeed for the location,
                                            ' item and dimensions, or the order is rejected.
                                            baseItemCode = OrderDataAccess2.TrimToDelimiter(itemIntegrationId)
                                            If DatabaseHelper.HasRecordWithRetry(baseItemCode) Then
                                                If Not DatabaseHelper.HasEntryWithRetry(baseItemCode) Then
                                                    itemCode = itemIntegrationId
                                                    unitName = OrderDataAccess2.RetryLookupStringValue(baseItemCode)
                                                    unitFactor = 1
                                                    unitQuantity = 1
                                                    unitNumber = StringLookup.xm(1624750895)
                                                    gridFlag = StringLookup.xm(1624753834)
                                                    itemTypeCode = StringLookup.xm(1624753834)
                                                    dimension1 = String.Empty
                                                    dimension2 = String.Empty
                                                    dimension3 = String.Empty
                                                    gridCode = String.Empty
                                                Else
                                                    ' Each extraction receives what the previous one
                                                    ' found, so dimension2 depends on dimension1, and
                                                    ' dimension3 on both.
                                                    dimension1 = OrderDataAccess2.ExtractSegment(baseItemCode, itemIntegrationId, itemLocation)
                                                    dimension2 = OrderDataAccess2.ExtractField(baseItemCode, itemIntegrationId, dimension1)
                                                    dimension3 = OrderDataAccess2.ExtractTail(baseItemCode, itemIntegrationId, dimension1, dimension2)
                                                    itemCode = baseItemCode
                                                    unitName = OrderDataAccess2.RetryLookupStringValue(itemCode)
                                                    unitFactor = 1
                                                    unitQuantity = 1
                                                    unitNumber = StringLookup.xm(1624750895)
                                                    gridFlag = StringLookup.xm(1624757429)
                                                    itemTypeCode = StringLookup.xm(1624689521)
                                                    gridCode = OrderDataAccess2.CombineSegments(dimension1, dimension2, dimension3)
                                                    If Not DatabaseHelper.TryInsertRecord(itemLocation, itemCode, dimension1, dimension2, dimension3) Then
                                                        DatabaseHelper.HadError = True
                                                        logEntry.SetValue(Now)
                                                        logEntry.SetValue(LogLevel.ERRORS)
                                                        logEntry.SetMessage(StringLookup.xm(1624700093) & itemIntegrationId)
                                                        logger.WriteEntry(logEntry)
                                                        logEntry.SetMessage(StringLookup.xm(1624680370) & itemCode & StringLookup.xm(1624653956) & itemLocation & StringLookup.xm(1624670071) & dimension1 & StringLookup.xm(1624670049) & dimension2 & StringLookup.xm(1624670034) & dimension3)
                                                        logger.WriteEntry(logEntry)
                                                        statusMessage = StringLookup.xm(1624669038) & itemCode
                                                    End If
                                                End If
                                            End If
                                            ' In every delimited case, the line's item code ends
                                            ' as the base part.
                                            itemCode = baseItemCode
                                        End If
                                        ' Whether the line can be written is decided on the final
                                        ' item code. An unknown code ends the line loop with an
                                        ' error below.
                                        itemFound = DatabaseHelper.HasRecordWithRetry(itemCode)
                                    End If

                                    If itemFound And Not DatabaseHelper.HadError Then
                                        itemValue = OrderDataAccess2.LookupStringValueLogged(itemCode)
                                        itemText = OrderDataAccess2.RetryLookupText(itemCode)
                                        ' Each written line gets a new tracking id, separate from
                                        ' the header's.
                                        lineTrackingId = DatabaseHelper.CreateTrackingId()
                                        ' Return-count lines lower the unit price by
                                        ' returnDiscountPercent, so 12.50 at 20 percent gives 10;
                                        ' a zero price or a quantity not above zero gives
                                        ' StringLookup.xm(1624750895). Sale lines with a coupon
                                        ' that differs from the product amount get
                                        ' ApplyPercentageDiscount of the unit price. With no
                                        ' coupon, or a coupon equal to the product amount, the
                                        ' result is StringLookup.xm(1624750895).
                                        If itemTransactionType = StringLookup.xm(1624700787) Then
                                            If Math.Abs(CDec(itemUnitPrice)) > 0 And CDec(itemQuantity) > 0 Then
                                                itemDiscountPrice = (Math.Abs(CDec(itemUnitPrice)) - returnDiscountPercent * Math.Abs(CDec(itemUnitPrice)) / 100).ToString()
                                            Else
                                                itemDiscountPrice = StringLookup.xm(1624750895)
                                            End If
                                        ElseIf Math.Abs(couponAmount) > 0 And Math.Abs(couponAmount) <> CDec(productAmount) Then
                                            itemDiscountPrice = DatabaseHelper.ApplyPercentageDiscount(CDec(productAmount), couponAmount, CDec(itemUnitPrice)).ToString()
                                        Else
                                            itemDiscountPrice = StringLookup.xm(1624750895)
                                        End If
                                        ' Extended amount: a positive discounted price is rounded
                                        ' to cents, away from zero, before it is multiplied, so
                                        ' 9.995 times 3 gives 30.00. Otherwise the unit price
                                        ' times the quantity is used.
                                        If CDec(itemDiscountPrice) > 0 Then
                                            itemExtendedAmount = Math.Round(CDec(itemDiscountPrice), 2, MidpointRounding.AwayFromZero) * CDec(itemQuantity)
                                        Else
                                            itemExtendedAmount = CDec(itemUnitPrice) * CDec(itemQuantity)
                                        End If
                                        ' Rounding remainder: the net product amount less
                                        ' everything allocated so far, including this line. Only
                                        ' the last line absorbs it. Product 100, coupon 10, two
                                        ' lines of 29.99 and a last line of 30.00 give 90 - 89.98
                                        ' = 0.02, so the last line becomes 30.02. For returns the
                                        ' coupon is 0 here, so the target is the product amount
                                        ' itself.
                                        remainder = Math.Abs(CDec(productAmount)) - Math.Abs(couponAmount) - (Math.Abs(allocatedTotal) + Math.Abs(itemExtendedAmount))
                                        If itemIndex = itemCount - 1 And Math.Abs(remainder) > 0 Then
                                            itemExtendedAmount = itemExtendedAmount + remainder
                                        End If
                                        allocatedTotal = Math.Abs(allocatedTotal) + Math.Abs(itemExtendedAmount)
                                        ' Sale line cost: when LookupStringValue returns
                                        ' StringLookup.xm(1624753834), the cost is
                                        ' GetPercentOfValue of the extended amount; otherwise it
                                        ' is the scaled value for one unit times the quantity.
                                        ' Four of the five quantity slots get the quantity.
                                        If itemTransactionType = StringLookup.xm(1624700780) Then
                                            lineType = StringLookup.xm(1624701547)
                                            If OrderDataAccess2.LookupStringValue(itemCode) = StringLookup.xm(1624753834) Then
                                                itemCost = OrderDataAccess2.GetPercentOfValue(itemCode, itemLocation, itemExtendedAmount).ToString()
                                            Else
                                                itemCost = (OrderDataAccess2.GetScaledValue(itemCode, itemLocation, 1) * CDec(itemQuantity)).ToString()
                                            End If
                                            lineQuantity = itemQuantity
                                            lineQuantity2 = itemQuantity
                                            lineQuantity3 = itemQuantity
                                            lineQuantity4 = itemQuantity
                                        ElseIf itemTransactionType = StringLookup.xm(1624700787) Then
                                            lineType = StringLookup.xm(1624639048)
                                            itemCost = (OrderDataAccess2.GetScaledValue(itemCode, itemLocation, 1) * CDec(itemQuantity)).ToString()
                                            itemCost = (Val(itemCost) * -1).ToString()
                                            lineQuantity = (Val(itemQuantity) * -1).ToString()
                                            lineQuantity2 = (Val(itemQuantity) * -1).ToString()
                                            lineQuantity5 = StringLookup.xm(1624750895)
                                            lineQuantity3 = StringLookup.xm(1624750895)
                                            lineQuantity4 = (Val(itemQuantity) * -1).ToString()
                                        End If
                                        ' Signs for writing: return-count lines carry a negative
                                        ' extended amount, adjusted price and quantity. Other
                                        ' lines carry a positive adjusted price.
                                        If itemTransactionType = StringLookup.xm(1624700787) Then
                                            itemExtendedAmount = Math.Abs(itemExtendedAmount) * -1
                                            itemAdjustedPrice = (Math.Abs(CDec(itemAdjustedPrice)) * -1).ToString()
                                            lineQuantity = (Math.Abs(CDec(lineQuantity)) * -1).ToString()
                                        Else
                                            itemAdjustedPrice = Math.Abs(CDec(itemAdjustedPrice)).ToString()
                                        End If
                                        ' orderCostTotal is reset right after InsertAmount below,
                                        ' so each InsertAmount call receives only the current
                                        ' line's cost.
                                        orderCostTotal = orderCostTotal + CDec(itemCost)
                                        itemCategory = OrderDataAccess2.LookupItemCategory(itemCode)
                                        itemClass = OrderDataAccess2.LookupItemVendor(itemCode)
                                        ' A non-blank type from LookupItemUnit replaces the item type code
                                        ' for this line.
                                        itemTypeOverride = OrderDataAccess2.LookupItemUnit(itemCode)
                                        If Len(Trim(itemTypeOverride)) > 0 Then
                                            itemTypeCode = itemTypeOverride
                                        End If
                                        ' A failing line insert sets the error flag, and the loop
                                        ' goes on. The order record, grid record and price record
                                        ' for that line are still attempted, and the document is
                                        ' deleted at the end.
                                        Try
                                            OrderDataAccess2.InsertOrderItem(documentId, (itemIndex + 1).ToString(), DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId(), orderNumber, lineType, gridCode, Math.Abs(CDec(itemUnitPrice)).ToString(), itemCode, Math.Abs(CDec(itemUnitPrice)).ToString(),
                                                String.Empty, Math.Abs(CDec(itemUnitPrice)).ToString(), itemCost, itemLocation, Math.Abs(CDec(itemUnitPrice)).ToString(), itemLocation, productName, OrderDataAccess2.LookupTextValue(itemCode), OrderDataAccess2.LookupNameValue(itemCode), OrderDataAccess2.LookupStringNoLog(itemCode),
                                                lineQuantity, unitFactor.ToString(), unitQuantity.ToString(), unitName, unitNumber, String.Empty, itemExtendedAmount.ToString(), OrderDataAccess2.RetryLookupValue(itemCode), batchReference, locationCode,
                                                String.Empty, itemClass, Math.Abs(CDec(itemUnitPrice)).ToString(), StringLookup.xm(1624750895), StringLookup.xm(1624750887), String.Empty, gridFlag, String.Empty, String.Empty, itemCategory,
                                                itemCategory, StringLookup.xm(1624757429), String.Empty, itemTypeCode, String.Empty, lineQuantity2, lineQuantity5, itemText, String.Empty, String.Empty,
                                                StringLookup.xm(1624700657), StringLookup.xm(1624700657), lineTrackingId.ToString(), String.Empty, dimension1, dimension2, dimension3, OrderDataAccess2.GetScaledValue(itemCode, itemLocation, 1).ToString(), String.Empty, StringLookup.xm(1624750895),
                                                StringLookup.xm(1624753834), String.Empty, itemAdjustedPrice, itemExtendedAmount.ToString(), String.Empty, StringLookup.xm(1624753834), gridFlagDefault, DatabaseHelper.Config.GetPriceLevel(), emptyReference, OrderDataAccess2.GetScaledValue(itemCode, itemLocation, 1).ToString(),
                                                StringLookup.xm(1624750895), String.Empty, StringLookup.xm(1624700657), StringLookup.xm(1624699749), StringLookup.xm(1624753834), itemAdjustedPrice, itemValue, itemAdjustedPrice, lineQuantity3, StringLookup.xm(1624750895),
                                                StringLookup.xm(1624750895), StringLookup.xm(1624750895), StringLookup.xm(1624750895), lineQuantity4, StringLookup.xm(1624750895), String.Empty, itemTaxAmount, itemTaxAmount)
                                        Catch ex As Exception
                                            DatabaseHelper.HadError = True
                                            logEntry.SetValue(Now)
                                            logEntry.SetValue(LogLevel.CRITICAL)
                                            logEntry.SetMessage(ex.Message)
                                            logger.WriteEntry(logEntry)
                                        End Try
                                        ' The order record stores the quantity and the unit price
                                        ' as received, unsigned and unrounded, together with the
                                        ' line's dimensions.
                                        OrderDataAccess2.InsertOrderRecord(documentId, (itemIndex + 1).ToString(), StringLookup.xm(1624737716), String.Empty, String.Empty, String.Empty, StringLookup.xm(1624699749), StringLookup.xm(1624699741), StringLookup.xm(1624699722), StringLookup.xm(1624736810), itemQuantity, itemUnitPrice, dimension1, dimension2, dimension3)
                                        ' Only items with a grid entry get the extended record,
                                        ' with lineQuantity in three of its quantity slots.
                                        If DatabaseHelper.HasEntryWithRetry(itemCode) Then
                                            OrderDataAccess2.InsertOrderRecordExtended(documentId, (itemIndex + 1).ToString(), dimension1, dimension2, dimension3, lineQuantity, lineQuantity, StringLookup.xm(1624750895), StringLookup.xm(1624750895), StringLookup.xm(1624750895), StringLookup.xm(1624750895), StringLookup.xm(1624750895), StringLookup.xm(1624750895), StringLookup.xm(1624750895), lineQuantity, StringLookup.xm(1624750895))
                                        End If
                                        ' Per-line discount percent: a unit price of 12.50 and a
                                        ' discounted price of 10 give 20. A unit price that is not
                                        ' above zero gives 0.
                                        If CDec(itemUnitPrice) > 0 Then
                                            discountPercent = (CDec(itemUnitPrice) - CDec(itemDiscountPrice)) * 100 / CDec(itemUnitPrice)
                                        Else
                                            discountPercent = 0
                                        End If
                                        ' Per-line price records are written only when the order
                                        ' has a coupon. The amount is the per-unit discount times
                                        ' the quantity, so 2.50 times 2 gives 5.
                                        If couponAmount <> 0 Then
                                            priceSequence = OrderDataAccess2.GetNextSequenceNumber(documentId)
                                            OrderDataAccess2.InsertPriceRecord(documentId, priceSequence.ToString(), (itemIndex + 1).ToString(), StringLookup.xm(1624700652), StringLookup.xm(1624700630), StringLookup.xm(1624743808), (CDec(itemUnitPrice) - CDec(itemDiscountPrice)) * CDec(itemQuantity), discountPercent, 0)
                                        End If
                                        OrderDataAccess2.InsertAmount(documentId, orderCostTotal)
                                        orderCostTotal = 0
                                        ' Same precedence as where the loyalty array is sized: TrackLoyalty
                                        ' Or (RedeemLoyaltyPoints And loyaltyAmount > 0).
                                        If DatabaseHelper.Config.TrackLoyalty() Or DatabaseHelper.Config.RedeemLoyaltyPoints() And loyaltyAmount > 0 Then
                                            ' Items with a grid entry get a balance record with
                                            ' their dimensions; other items get one without. The
                                            ' balance supplies the program id, the earn rates and
                                            ' the code fields copied into the loyalty row.
                                            loyaltyTransaction = New LoyaltyRepository.Transaction()
                                            If DatabaseHelper.HasEntryWithRetry(itemCode) Then
                                                itemBalance = OrderDataAccess.CreateRecordDetailed(DatabaseHelper.Config.GetCompanyId(), customerNumber, itemCode, 1, unitName, itemLocation, Today, dimension1, dimension2, dimension3, unitNumber)
                                            Else
                                                itemBalance = OrderDataAccess.CreateRecord(DatabaseHelper.Config.GetCompanyId(), customerNumber, itemCode, 1, unitName, itemLocation, Today, unitNumber)
                                            End If
                                            ' loyaltyProgramId ends with the value from the last
                                            ' line that reached this block. Posting loyalty rows
                                            ' needs it to be above 0.
                                            loyaltyProgramId = itemBalance.GetProgramId()
                                            loyaltyTransaction.SetAccountId(CLng(documentId))
                                            ' Loyalty earned per line uses itemBalance.GetCredit()
                                            ' against the extended amount when it is non-zero,
                                            ' otherwise itemBalance.GetDebit() against the quantity,
                                            ' otherwise 0.
                                            If Math.Abs(itemBalance.GetCredit()) > 0 Then
                                                ' A credit rate of 0.02 on an extended amount of 30
                                                ' adds 0.6; a debit rate of 1 on a quantity of 2
                                                ' adds 2.
                                                loyaltyTransaction.SetAmount(loyaltyTransaction.GetAmount() + itemBalance.GetCredit() * itemExtendedAmount)
                                            ElseIf Math.Abs(itemBalance.GetDebit()) > 0 Then
                                                loyaltyTransaction.SetAmount(loyaltyTransaction.GetAmount() + itemBalance.GetDebit() * CDec(lineQuantity))
                                            Else
                                                loyaltyTransaction.SetAmount(0)
                                            End If
                                            If loyaltyAmount > 0 Then
                                                ' The redeemed share for the line is the loyalty
                                                ' amount in proportion to adjusted price over
                                                ' product amount. Adjusted 20 on a product amount
                                                ' of 80 with loyalty 5 gives 20*100/80/100*5 =
                                                ' 1.25. productAmountValue must be non-zero here,
                                                ' since Decimal division by zero throws.
                                                loyaltyTransaction.SetBalance(CDec(itemAdjustedPrice) * 100 / productAmountValue / 100 * loyaltyAmount)
                                            Else
                                                loyaltyTransaction.SetBalance(0)
                                            End If
                                            ' The loyalty row is numbered like the line and copies
                                            ' the code, description, year, status and rank from
                                            ' the balance.
                                            loyaltyTransaction.SetSequence(itemIndex + 1)
                                            loyaltyTransaction.SetCode(itemBalance.GetCode())
                                            loyaltyTransaction.SetDescription(itemBalance.GetDescription())
                                            loyaltyTransaction.SetYear(itemBalance.GetYear())
                                            loyaltyTransaction.SetStatus(itemBalance.GetStatus())
                                            loyaltyTransaction.SetRank(itemBalance.GetRank())
                                            ' Only lines earning a positive amount under TrackLoyalty are
                                            ' stored, packed from index 0, so unused slots at the
                                            ' end stay Nothing.
                                            If DatabaseHelper.Config.TrackLoyalty() And loyaltyTransaction.GetAmount() > 0 Then
                                                loyaltyBatch.GetTransactions()(loyaltyItemCount) = loyaltyTransaction
                                                loyaltyItemCount = loyaltyItemCount + 1
                                            End If
                                        End If
                                        DatabaseHelper.ReadIntegerValue(itemCode)
                                    Else
                                        ' An unknown item, or any error already set, ends the line
                                        ' loop: setting the loop variable to its last value makes
                                        ' the following Next leave the For. The remaining lines
                                        ' are neither resolved nor written.
                                        itemIndex = itemCount - 1
                                        DatabaseHelper.HadError = True
                                        logEntry.SetValue(Now)
                                        logEntry.SetValue(LogLevel.ERRORS)
                                        logEntry.SetMessage(StringLookup.xm(1624699714) & itemCode & StringLookup.xm(1624699702) & orderId & StringLookup.xm(1624699679))
                                        logger.WriteEntry(logEntry)
                                        statusMessage = StringLookup.xm(1624670007) & itemCode
                                    End If
                                ElseIf transactionType = StringLookup.xm(1624654539) Then
                                    ' A gift-card-count header accepts only gift-card-count lines.
                                    ' Any other line rejects the order, but the loop goes on to
                                    ' the next line.
                                    If itemTransactionType <> StringLookup.xm(1624654539) Then
                                        DatabaseHelper.HadError = True
                                        statusMessage = StringLookup.xm(1624668993) & itemTransactionType
                                        logEntry.SetValue(Now)
                                        logEntry.SetValue(LogLevel.CRITICAL)
                                        logEntry.SetMessage(StringLookup.xm(1624668993) & itemTransactionType)
                                        logger.WriteEntry(logEntry)
                                    ElseIf Not ProductRules.IsProviderEnabled(DatabaseHelper.Config.GetGiftCardProvider()) Then
                                        ' Without an enabled provider, the card account and the
                                        ' default description come from the first row of the
                                        ' provider's table.
                                        giftCardTable = PaymentStore.LoadDataTable(DatabaseHelper.Config.GetGiftCardProvider())
                                        giftCardAccount = giftCardTable.Rows(0)(StringLookup.xm(1624706387)).ToString()
                                        giftCardDescription = giftCardTable.Rows(0)(StringLookup.xm(1624736944)).ToString()
                                        giftCardTable.Rows(0)(StringLookup.xm(1624706381)).ToString()
                                        giftCardTable.Rows(0)(StringLookup.xm(1624706310)).ToString()
                                        giftCardTable.Rows(0)(StringLookup.xm(1624706549)).ToString()
                                        giftCardTable.Rows(0)(StringLookup.xm(1624706533)).ToString()
                                        giftCardTable.Rows(0)(StringLookup.xm(1624706507)).ToString()
                                        giftCardTable.Rows(0)(StringLookup.xm(1624706490)).ToString()
                                        giftCardTable.Rows(0)(StringLookup.xm(1624706473)).ToString()
                                        giftCardTable.Rows(0)(StringLookup.xm(1624706457)).ToString()
                                        ' The new card number is the line's trimmed product name,
                                        ' and its value is the line's adjusted price.
                                        newGiftCardNumber = Trim(productName)
                                        giftCardValue = CDec(itemAdjustedPrice)
                                        ' With UseLineInfoSerial the card description comes from the item's
                                        ' info1. Missing info is logged and leaves the description
                                        ' empty without rejecting the order.
                                        If DatabaseHelper.Config.UseLineInfoSerial() Then
                                            If itemInfo IsNot Nothing Then
                                                giftCardDescription = itemInfo
                                            Else
                                                logEntry.SetValue(Now)
                                                logEntry.SetValue(LogLevel.ERRORS)
                                                logEntry.SetMessage(StringLookup.xm(1624668981))
                                                logger.WriteEntry(logEntry)
                                                giftCardDescription = String.Empty
                                            End If
                                        End If
                                        ' A new card number is inserted into PaymentStore, and a
                                        ' failed insert rejects the order. A number already
                                        ' present rejects the order as a duplicate, and an empty
                                        ' number rejects it with its own message.
                                        If Len(newGiftCardNumber) > 0 And Not PaymentStore.RecordExists(newGiftCardNumber) Then
                                            If Not PaymentStore.InsertCompactRecord(CLng(documentId), PaymentStore.NextSequenceNumber(CLng(documentId)), giftCardAccount, newGiftCardNumber, giftCardDescription, giftCardValue, StringLookup.xm(1624753834), PaymentStore.NextSequenceNumber(CLng(documentId))) Then
                                                DatabaseHelper.HadError = True
                                                statusMessage = StringLookup.xm(1624669179)
                                                logEntry.SetValue(Now)
                                                logEntry.SetValue(LogLevel.CRITICAL)
                                                logEntry.SetMessage(StringLookup.xm(1624669179))
                                                logger.WriteEntry(logEntry)
                                            End If
                                        ElseIf PaymentStore.RecordExists(newGiftCardNumber) Then
                                            DatabaseHelper.HadError = True
                                            statusMessage = StringLookup.xm(1624669164)
                                            logEntry.SetValue(Now)
                                            logEntry.SetValue(LogLevel.CRITICAL)
                                            logEntry.SetMessage(StringLookup.xm(1624669164))
                                            logger.WriteEntry(logEntry)
                                        Else
                                            DatabaseHelper.HadError = True
                                            statusMessage = StringLookup.xm(1624669140)
                                            logEntry.SetValue(Now)
                                            logEntry.SetValue(LogLevel.CRITICAL)
                                            logEntry.SetMessage(StringLookup.xm(1624669140))
                                            logger.WriteEntry(logEntry)
                                        End If
                                    ElseIf ProductRules.IsProviderEnabled(DatabaseHelper.Config.GetGiftCardProvider()) Then
                                        ' With an enabled provider, the account and description
                                        ' come from the provider table, and the rules table comes
                                        ' from ProductRules.LoadRules.
                                        giftCardTable2 = PaymentStore.LoadDataTable(DatabaseHelper.Config.GetGiftCardProvider())
                                        giftCardAccount2 = giftCardTable2.Rows(0)(StringLookup.xm(1624706387)).ToString()
                                        giftCardRulesTable = ProductRules.LoadRules()
                                        giftCardDescription2 = giftCardTable2.Rows(0)(StringLookup.xm(1624736944)).ToString()
                                        giftCardTable2.Rows(0)(StringLookup.xm(1624706381)).ToString()
                                        giftCardRulesTable.Rows(0)(StringLookup.xm(1624709429)).ToString()
                                        giftCardRulesTable.Rows(0)(StringLookup.xm(1624709404)).ToString()
                                        giftCardRulesTable.Rows(0)(StringLookup.xm(1624709376)).ToString()
                                        giftCardRulesTable.Rows(0)(StringLookup.xm(1624709610)).ToString()
                                        giftCardRulesTable.Rows(0)(StringLookup.xm(1624709593)).ToString()
                                        giftCardRulesTable.Rows(0)(StringLookup.xm(1624709568)).ToString()
                                        giftCardRulesTable.Rows(0)(StringLookup.xm(1624709435)).ToString()
                                        newGiftCardNumber2 = Trim(productName)
                                        giftCardValue2 = CDec(itemAdjustedPrice)
                                        If DatabaseHelper.Config.UseLineInfoSerial() Then
                                            If itemInfo IsNot Nothing Then
                                                giftCardDescription2 = itemInfo
                                            Else
                                                logEntry.SetValue(Now)
                                                logEntry.SetValue(LogLevel.ERRORS)
                                                logEntry.SetMessage(StringLookup.xm(1624668981))
                                                logger.WriteEntry(logEntry)
                                                giftCardDescription2 = String.Empty
                                            End If
                                        End If
                                        ' Here ProductRules.IsValidCard serves as the existence
                                        ' test: a number it accepts is rejected as already
                                        ' present. Only an exception from the insert rejects the
                                        ' order.
                                        If Len(newGiftCardNumber2) > 0 And Not ProductRules.IsValidCard(newGiftCardNumber2) Then
                                            Try
                                                PaymentStore.InsertCompactRecord(CLng(documentId), PaymentStore.NextSequenceNumber(CLng(documentId)), giftCardAccount2, newGiftCardNumber2, giftCardDescription2, giftCardValue2, StringLookup.xm(1624757429), PaymentStore.NextSequenceNumber(CLng(documentId)))
                                            Catch ex As Exception
                                                DatabaseHelper.HadError = True
                                                statusMessage = StringLookup.xm(1624669112)
                                                logEntry.SetValue(Now)
                                                logEntry.SetValue(LogLevel.CRITICAL)
                                                logEntry.SetMessage(StringLookup.xm(1624669101) & ex.Message)
                                                logger.WriteEntry(logEntry)
                                            End Try
                                        ElseIf ProductRules.IsValidCard(newGiftCardNumber2) Then
                                            DatabaseHelper.HadError = True
                                            statusMessage = StringLookup.xm(1624669066)
                                            logEntry.SetValue(Now)
                                            logEntry.SetValue(LogLevel.CRITICAL)
                                            logEntry.SetMessage(StringLookup.xm(1624669066))
                                            logger.WriteEntry(logEntry)
                                        Else
                                            DatabaseHelper.HadError = True
                                            statusMessage = StringLookup.xm(1624668786)
                                            logEntry.SetValue(Now)
                                            logEntry.SetValue(LogLevel.CRITICAL)
                                            logEntry.SetMessage(StringLookup.xm(1624669140))
                                            logger.WriteEntry(logEntry)
                                        End If
                                    End If
                                End If
                            Next
                        End If

                        ' Tenders, charges, totals and loyalty are written only when the line pass
                        ' left no error.
                        If Not DatabaseHelper.HadError Then
                            ' Return-count orders use tender type StringLookup.xm(1624735925) and
                            ' other orders StringLookup.xm(1624641634). Store-credit and loyalty
                            ' tenders use StringLookup.xm(1624641634) in every case.
                            If itemTransactionType = StringLookup.xm(1624700787) Then
                                paymentTypeCode = StringLookup.xm(1624735925)
                            Else
                                paymentTypeCode = StringLookup.xm(1624641634)
                            End If
                            Try
                                ' Main tender: the gross total less the gift-card and loyalty
                                ' amounts, 100 - 15 - 5 = 80, under the payment code chosen above.
                                ' A zero remainder writes no main tender.
                                If Val(totalAmount) - Math.Abs(Val(giftCardAmount)) - loyaltyAmount <> 0 Then
                                    OrderDataAccess2.InsertOrderDetailed(documentId, DatabaseHelper.GetNextSequenceNumber(documentId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(paymentCode), (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount)) - loyaltyAmount).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.xm(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.xm(1624753834), orderNumber,
                                        StringLookup.xm(1624753834), paymentTypeCode, paymentCode, OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.xm(1624753834), (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount)) - loyaltyAmount).ToString(), StringLookup.xm(1624700657), StringLookup.xm(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(paymentCode),
                                        StringLookup.xm(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.xm(1624669981), StringLookup.xm(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                    ' The first amount subtracts the gift card without Abs and the
                                    ' second with it. The gift-card amount was made absolute when
                                    ' it was parsed, so both amounts are equal.
                                    OrderDataAccess2.InsertOrder(documentId, DatabaseHelper.GetNextCounterValue(documentId).ToString(), StringLookup.xm(1624701547), (CDec(totalAmount) - CDec(giftCardAmount) - loyaltyAmount).ToString(), (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount)) - loyaltyAmount).ToString(), StringLookup.xm(1624750895))
                                End If
                                ' Exactly one of this block and the next can add a gift-card
                                ' tender, chosen by ProductRules.IsProviderEnabled(Config.GetGiftCardProvider()). With a card
                                ' number, the card must pass both GiftCardRules.IsValidCard and
                                ' GiftCardRules.HasBalance for the amount, and failing either rejects the
                                ' order.
                                If Not Math.Abs(Val(giftCardAmount)) = 0 And Len(giftCardNumber) > 0 And Not ProductRules.IsProviderEnabled(DatabaseHelper.Config.GetGiftCardProvider()) Then
                                    If GiftCardRules.IsValidCard(Trim(giftCardNumber)) And GiftCardRules.HasBalance(Trim(giftCardNumber), Math.Abs(CDec(giftCardAmount))) Then
                                        OrderDataAccess2.InsertOrderDetailed(documentId, DatabaseHelper.GetNextSequenceNumber(documentId).ToString(), giftCardNumber, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetGiftCardPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.xm(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.xm(1624753834), orderNumber,
                                            StringLookup.xm(1624753834), paymentTypeCode, DatabaseHelper.Config.GetGiftCardPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.xm(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.xm(1624700657), StringLookup.xm(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetGiftCardPaymentCode()),
                                            StringLookup.xm(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.xm(1624669981), StringLookup.xm(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                        OrderDataAccess2.InsertOrder(documentId, DatabaseHelper.GetNextCounterValue(documentId).ToString(), StringLookup.xm(1624701547), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.xm(1624750895))
                                    ElseIf Not GiftCardRules.IsValidCard(Trim(giftCardNumber)) Then
                                        DatabaseHelper.HadError = True
                                        logEntry.SetValue(Now)
                                        logEntry.SetValue(LogLevel.ERRORS)
                                        logEntry.SetMessage(StringLookup.xm(1624669966) & giftCardNumber & StringLookup.xm(1624699702) & orderId & StringLookup.xm(1624699679))
                                        logger.WriteEntry(logEntry)
                                        statusMessage = StringLookup.xm(1624668774) & giftCardNumber
                                    ElseIf Not GiftCardRules.HasBalance(Trim(giftCardNumber), Math.Abs(CDec(giftCardAmount))) Then
                                        DatabaseHelper.HadError = True
                                        logEntry.SetValue(Now)
                                        logEntry.SetValue(LogLevel.ERRORS)
                                        logEntry.SetMessage(StringLookup.xm(1624669966) & giftCardNumber & StringLookup.xm(1624670181) & orderId & StringLookup.xm(1624699679))
                                        logger.WriteEntry(logEntry)
                                        statusMessage = StringLookup.xm(1624670136)
                                    End If
                                ElseIf Not Math.Abs(Val(giftCardAmount)) = 0 And Not ProductRules.IsProviderEnabled(DatabaseHelper.Config.GetGiftCardProvider()) And Not DatabaseHelper.Config.LookupPaymentCodes() Then
                                    OrderDataAccess2.InsertOrderDetailed(documentId, DatabaseHelper.GetNextSequenceNumber(documentId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetStoreCreditPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.xm(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.xm(1624753834), orderNumber,
                                        StringLookup.xm(1624753834), StringLookup.xm(1624641634), DatabaseHelper.Config.GetStoreCreditPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.xm(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.xm(1624700657), StringLookup.xm(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetStoreCreditPaymentCode()),
                                        StringLookup.xm(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.xm(1624669981), StringLookup.xm(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                    OrderDataAccess2.InsertOrder(documentId, DatabaseHelper.GetNextCounterValue(documentId).ToString(), StringLookup.xm(1624701547), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.xm(1624750895))
                                ElseIf Not Math.Abs(Val(giftCardAmount)) = 0 And Not ProductRules.IsProviderEnabled(DatabaseHelper.Config.GetGiftCardProvider()) And DatabaseHelper.Config.LookupPaymentCodes() Then
                                    ' With LookupPaymentCodes, the amount goes to store credit
                                    ' when it is below the gross total, for example 15 against
                                    ' 100. When it equals or exceeds the gross total, it is
                                    ' tendered under the looked-up payment code.
                                    If Val(giftCardAmount) < Val(totalAmount) Then
                                        OrderDataAccess2.InsertOrderDetailed(documentId, DatabaseHelper.GetNextSequenceNumber(documentId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetStoreCreditPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.xm(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.xm(1624753834), orderNumber,
                                            StringLookup.xm(1624753834), StringLookup.xm(1624641634), DatabaseHelper.Config.GetStoreCreditPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.xm(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.xm(1624700657), StringLookup.xm(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetStoreCreditPaymentCode()),
                                            StringLookup.xm(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.xm(1624669981), StringLookup.xm(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                        OrderDataAccess2.InsertOrder(documentId, DatabaseHelper.GetNextCounterValue(documentId).ToString(), StringLookup.xm(1624701547), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.xm(1624750895))
                                    Else
                                        OrderDataAccess2.InsertOrderDetailed(documentId, DatabaseHelper.GetNextSequenceNumber(documentId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(paymentCode), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.xm(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.xm(1624753834), orderNumber,
                                            StringLookup.xm(1624753834), StringLookup.xm(1624641634), paymentCode, OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.xm(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.xm(1624700657), StringLookup.xm(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(paymentCode),
                                            StringLookup.xm(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.xm(1624669981), StringLookup.xm(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                        OrderDataAccess2.InsertOrder(documentId, DatabaseHelper.GetNextCounterValue(documentId).ToString(), StringLookup.xm(1624701547), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.xm(1624750895))
                                    End If
                                End If
                                ' Same rules as the block above, checked through ProductRules.IsValidCard
                                ' and ProductRules.HasBalance. Without a card number the
                                ' tender code is Config.GetStoreCreditPaymentCode().
                                If Not Math.Abs(Val(giftCardAmount)) = 0 And Len(giftCardNumber) > 0 And ProductRules.IsProviderEnabled(DatabaseHelper.Config.GetGiftCardProvider()) Then
                                    If ProductRules.IsValidCard(Trim(giftCardNumber)) And ProductRules.HasBalance(Trim(giftCardNumber), Math.Abs(CDec(giftCardAmount))) Then
                                        OrderDataAccess2.InsertOrderDetailed(documentId, DatabaseHelper.GetNextSequenceNumber(documentId).ToString(), giftCardNumber, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetGiftCardPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.xm(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.xm(1624753834), orderNumber,
                                            StringLookup.xm(1624753834), paymentTypeCode, DatabaseHelper.Config.GetGiftCardPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.xm(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.xm(1624700657), StringLookup.xm(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetGiftCardPaymentCode()),
                                            StringLookup.xm(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.xm(1624669981), StringLookup.xm(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                        OrderDataAccess2.InsertOrder(documentId, DatabaseHelper.GetNextCounterValue(documentId).ToString(), StringLookup.xm(1624701547), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.xm(1624750895))
                                    ElseIf Not ProductRules.IsValidCard(Trim(giftCardNumber)) Then
                                        DatabaseHelper.HadError = True
                                        logEntry.SetValue(Now)
                                        logEntry.SetValue(LogLevel.ERRORS)
                                        logEntry.SetMessage(StringLookup.xm(1624670118) & giftCardNumber & StringLookup.xm(1624699702) & orderId & StringLookup.xm(1624699679))
                                        logger.WriteEntry(logEntry)
                                        statusMessage = StringLookup.xm(1624670101) & giftCardNumber
                                    ElseIf Not ProductRules.HasBalance(Trim(giftCardNumber), Math.Abs(CDec(giftCardAmount))) Then
                                        DatabaseHelper.HadError = True
                                        logEntry.SetValue(Now)
                                        logEntry.SetValue(LogLevel.ERRORS)
                                        logEntry.SetMessage(StringLookup.xm(1624670118) & giftCardNumber & StringLookup.xm(1624670181) & orderId & StringLookup.xm(1624699679))
                                        logger.WriteEntry(logEntry)
                                        statusMessage = StringLookup.xm(1624670136)
                                    End If
                                ElseIf Not Math.Abs(Val(giftCardAmount)) = 0 And ProductRules.IsProviderEnabled(DatabaseHelper.Config.GetGiftCardProvider()) Then
                                    OrderDataAccess2.InsertOrderDetailed(documentId, DatabaseHelper.GetNextSequenceNumber(documentId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetStoreCreditPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.xm(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.xm(1624753834), orderNumber,
                                        StringLookup.xm(1624753834), StringLookup.xm(1624641634), DatabaseHelper.Config.GetStoreCreditPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.xm(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.xm(1624700657), StringLookup.xm(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetStoreCreditPaymentCode()),
                                        StringLookup.xm(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.xm(1624669981), StringLookup.xm(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                    OrderDataAccess2.InsertOrder(documentId, DatabaseHelper.GetNextCounterValue(documentId).ToString(), StringLookup.xm(1624701547), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.xm(1624750895))
                                End If
                                ' When the shipping and misc fee codes are equal, one charge
                                ' carries both; otherwise there are separate charges, the misc fee
                                ' only when positive. Each percent is amount over product amount:
                                ' 10 on 85 gives about 11.76. A zero product amount gives 0
                                ' through the Catch. Config.GetShippingChargeCode() and Config.GetMiscChargeCode() must be text
                                ' CInt accepts.
                                If DatabaseHelper.Config.GetShippingChargeCode() = DatabaseHelper.Config.GetMiscChargeCode() Then
                                    Try
                                        shippingPercent = (CDec(shippingAmount) + CDec(miscFeeAmount)) * 100 / CDec(productAmount)
                                    Catch ex As Exception
                                        shippingPercent = 0
                                    End Try
                                    ' One combined charge with the amount 10 + 2 = 12 and its
                                    ' percent of the product amount.
                                    OrderDataAccess2.InsertItem(CLng(documentId), StringLookup.xm(1624701547), CInt(DatabaseHelper.Config.GetShippingChargeCode()), StringLookup.xm(1624743808), CDec(shippingAmount) + CDec(miscFeeAmount), shippingPercent, 0)
                                Else
                                    Try
                                        shippingPercent = CDec(shippingAmount) * 100 / CDec(productAmount)
                                    Catch ex As Exception
                                        shippingPercent = 0
                                    End Try
                                    Try
                                        miscFeePercent = CDec(miscFeeAmount) * 100 / CDec(productAmount)
                                    Catch ex As Exception
                                        miscFeePercent = 0
                                    End Try
                                    ' Separate charges: shipping is written every time, with its
                                    ' own percent, and the misc fee is written under its own code.
                                    OrderDataAccess2.InsertItem(CLng(documentId), StringLookup.xm(1624701547), CInt(DatabaseHelper.Config.GetShippingChargeCode()), StringLookup.xm(1624743808), CDec(shippingAmount), shippingPercent, 0)
                                    ' miscFeeValue was parsed before return-count orders changed
                                    ' the sign of the text, so this test uses the fee as it was
                                    ' received.
                                    If miscFeeValue > 0 Then
                                        OrderDataAccess2.InsertItem(CLng(documentId), StringLookup.xm(1624701547), CInt(DatabaseHelper.Config.GetMiscChargeCode()), StringLookup.xm(1624743808), CDec(miscFeeAmount), miscFeePercent, 0)
                                    End If
                                End If
                                ' Fee values are cleared once written. The archive call and the
                                ' report below read the fee from the fetched transaction.
                                miscFeeAmount = StringLookup.xm(1624750895)
                                miscFeeValue = 0
                                shippingPercent = 0
                                miscFeePercent = 0
                                ' With UseOrderTotals, the shipping amount goes into the one of five slots
                                ' named by Config.GetShippingChargeCode(), and the others are zero. A value outside
                                ' the five leaves the slots unset. Without UseOrderTotals all five are zero.
                                If DatabaseHelper.Config.UseOrderTotals() Then
                                    shippingBucket = DatabaseHelper.Config.GetShippingChargeCode()
                                    Select Case shippingBucket
                                        Case StringLookup.xm(1624736810)
                                            totals.SetCharge1(CDec(shippingAmount))
                                            totals.SetCharge2(0D)
                                            totals.SetCharge3(0D)
                                            totals.SetCharge4(0D)
                                            totals.SetCharge5(0D)
                                        Case StringLookup.xm(1624750887)
                                            totals.SetCharge1(0D)
                                            totals.SetCharge2(CDec(shippingAmount))
                                            totals.SetCharge3(0D)
                                            totals.SetCharge4(0D)
                                            totals.SetCharge5(0D)
                                        Case StringLookup.xm(1624736320)
                                            totals.SetCharge1(0D)
                                            totals.SetCharge2(0D)
                                            totals.SetCharge3(CDec(shippingAmount))
                                            totals.SetCharge4(0D)
                                            totals.SetCharge5(0D)
                                        Case StringLookup.xm(1624750879)
                                            totals.SetCharge1(0D)
                                            totals.SetCharge2(0D)
                                            totals.SetCharge3(0D)
                                            totals.SetCharge4(CDec(shippingAmount))
                                            totals.SetCharge5(0D)
                                        Case StringLookup.xm(1624750871)
                                            totals.SetCharge1(0D)
                                            totals.SetCharge2(0D)
                                            totals.SetCharge3(0D)
                                            totals.SetCharge4(0D)
                                            totals.SetCharge5(CDec(shippingAmount))
                                    End Select
                                Else
                                    totals.SetCharge1(0D)
                                    totals.SetCharge2(0D)
                                    totals.SetCharge3(0D)
                                    totals.SetCharge4(0D)
                                    totals.SetCharge5(0D)
                                End If
                                ' The subtotal and the net amount both come from CalculateSubtotal
                                ' for this transaction. Only the net amount may then be reduced by
                                ' the discount.
                                totals.SetOrderId(CLng(documentId))
                                totals.SetDocumentType(StringLookup.xm(1624701547))
                                totals.SetSubtotal(totals.CalculateSubtotal(response, tranIndex))
                                totals.SetNetAmount(totals.CalculateSubtotal(response, tranIndex))
                                ' For sales with a discount smaller than totals.GetNetAmount(), that value
                                ' is reduced by the discount.
                                If itemTransactionType = StringLookup.xm(1624700780) And Math.Abs(discountAmount) > 0 And Math.Abs(discountAmount) < totals.GetNetAmount() Then
                                    totals.SetNetAmount(totals.GetNetAmount() - Math.Abs(discountAmount))
                                End If
                                totals.SetExtra1(0D)
                                totals.SetExtra2(0D)
                                totals.SetExtra3(0D)
                                ' The taxable amount comes from CalculateTaxable, and all four tax
                                ' slots get the same tax text.
                                totals.SetTaxableAmount(totals.CalculateTaxable(response, tranIndex))
                                totals.SetTax1(CDec(taxAmount))
                                totals.SetTax2(CDec(taxAmount))
                                totals.SetTax3(CDec(taxAmount))
                                totals.SetTax4(CDec(taxAmount))
                                ' The total is the net amount plus the five charges and the three
                                ' extras; the tax slots are not part of it. A net amount of 85 and
                                ' a shipping charge of 10 give 95.
                                totals.SetTotal(totals.GetNetAmount() + totals.GetCharge1() + totals.GetCharge2() + totals.GetCharge3() + totals.GetCharge4() + totals.GetCharge5() + totals.GetExtra1() + totals.GetExtra2() + totals.GetExtra3())
                                ' For return-count orders, the subtotal, net, taxable amount and
                                ' total become negative whatever sign they had, so 95 becomes -95.
                                If itemTransactionType = StringLookup.xm(1624700787) Then
                                    totals.SetSubtotal(Math.Abs(totals.GetSubtotal()) * -1)
                                    totals.SetNetAmount(Math.Abs(totals.GetNetAmount()) * -1)
                                    totals.SetTaxableAmount(Math.Abs(totals.GetTaxableAmount()) * -1)
                                    totals.SetTotal(Math.Abs(totals.GetTotal()) * -1)
                                End If
                                ' The totals go to LoadOrderInto under the configured store code,
                                ' which follows any row applied by location validation.
                                OrderDataAccess2.LoadOrderInto(DatabaseHelper.Config.GetStoreCode(), totals)
                                ' Loyalty rows are posted only with TrackLoyalty and never for gift-card
                                ' transactions. CInt rounds half to even: 5 at 0.02 per point
                                ' gives 250 points, and 2.5 points would become 2.
                                If DatabaseHelper.Config.TrackLoyalty() And transactionType <> StringLookup.xm(1624654539) Then
                                    ' The program value from GetCustomerBalance is the money per
                                    ' point. A zero value or no loyalty amount gives 0 points.
                                    pointValue = CustomerSync.GetCustomerBalance(loyaltyProgram)
                                    If loyaltyAmount > 0 And pointValue > 0 Then
                                        loyaltyPoints = CInt(loyaltyAmount / pointValue)
                                    Else
                                        loyaltyPoints = 0
                                    End If
                                    ' Loyalty rows are posted only if the first slot holds a row
                                    ' and the program id is positive. The summary is built from
                                    ' the whole batch with the point count and is inserted before
                                    ' the per-line rows.
                                    If loyaltyBatch.GetTransactions().Count() > 0 And loyaltyBatch.GetTransactions()(0) IsNot Nothing And loyaltyProgramId > 0 Then
                                        loyaltySummary = loyaltyStore.BuildSummary(loyaltyBatch, customerNumber, loyaltyPoints)
                                        loyaltyBatch.GetTransactions()(0).SetAccountId(CLng(documentId))
                                        loyaltyStore.InsertSummary(loyaltySummary)
                                        ' Each filled slot is inserted separately. A failing
                                        ' insert sets the error flag, and the remaining slots are
                                        ' still tried.
                                        For loyaltyIndex = 0 To loyaltyBatch.GetTransactions().Count() - 1
                                            Try
                                                If loyaltyBatch.GetTransactions()(loyaltyIndex) IsNot Nothing Then
                                                    loyaltyStore.InsertRecord(loyaltyBatch.GetTransactions()(loyaltyIndex).GetAccountId(), loyaltyBatch.GetTransactions()(loyaltyIndex).GetSequence(), loyaltyBatch.GetTransactions()(loyaltyIndex).GetAmount(), loyaltyBatch.GetTransactions()(loyaltyIndex).GetCode(), loyaltyBatch.GetTransactions()(loyaltyIndex).GetBalance(), loyaltyBatch.GetTransactions()(loyaltyIndex).GetDescription(), loyaltyBatch.GetTransactions()(loyaltyIndex).GetYear(), loyaltyBatch.GetTransactions()(loyaltyIndex).GetStatus(), loyaltyBatch.GetTransactions()(loyaltyIndex).GetRank())
                                                End If
                                            Catch ex As Exception
                                                DatabaseHelper.HadError = True
                                                logEntry.SetValue(Now)
                                                logEntry.SetValue(LogLevel.CRITICAL)
                                                logEntry.SetMessage(ex.Message)
                                                logger.WriteEntry(logEntry)
                                            End Try
                                        Next
                                    End If
                                End If
                                ' With RedeemLoyaltyPoints, also without TrackLoyalty, the tender carries the loyalty
                                ' amount together with the points.
                                If loyaltyAmount <> 0 And DatabaseHelper.Config.RedeemLoyaltyPoints() And transactionType <> StringLookup.xm(1624654539) Then
                                    ' The loyalty tender also carries the point count, in the
                                    ' position where the other tenders pass an empty value.
                                    OrderDataAccess2.InsertOrderDetailed(documentId, DatabaseHelper.GetNextSequenceNumber(documentId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.LoyaltyPaymentCode()), loyaltyAmount.ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.xm(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.xm(1624753834), orderNumber,
                                        StringLookup.xm(1624753834), StringLookup.xm(1624641634), DatabaseHelper.Config.LoyaltyPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.xm(1624753834), loyaltyAmount.ToString(), StringLookup.xm(1624700657), StringLookup.xm(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.LoyaltyPaymentCode()),
                                        StringLookup.xm(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.xm(1624669981), StringLookup.xm(1624669981), loyaltyPoints.ToString(), String.Empty, String.Empty, String.Empty)
                                    OrderDataAccess2.InsertOrder(documentId, DatabaseHelper.GetNextCounterValue(documentId).ToString(), StringLookup.xm(1624701547), loyaltyAmount.ToString(), loyaltyAmount.ToString(), StringLookup.xm(1624750895))
                                End If
                            Catch ex As Exception
                                DatabaseHelper.HadError = True
                                logEntry.SetValue(Now)
                                logEntry.SetValue(LogLevel.CRITICAL)
                                logEntry.SetMessage(ex.Message)
                                logger.WriteEntry(logEntry)
                            End Try
                        End If

                        ' A successful write is confirmed with the order number only when ConfirmOrdersOnline is
                        ' on. With ConfirmOrdersOnline off, the order stays written and is not confirmed.
                        If Not DatabaseHelper.HadError Then
                            ' The order number becomes the confirmation text. An online
                            ' confirmation counts as accepted only when the reply equals that text
                            ' followed by StringLookup.xm(1624700510).
                            statusMessage = orderNumber
                            If DatabaseHelper.Config.ConfirmOrdersOnline() Then
                                confirmResult = OrderDataAccess2.ConfirmTransactions(transactionId, statusMessage, transactionId)
                                If confirmResult = statusMessage & StringLookup.xm(1624700510) Then
                                    logEntry.SetValue(LogLevel.EVENTS)
                                    logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699884) & orderNumber)
                                    logger.WriteEntry(logEntry)
                                    ' After an accepted confirmation, an email goes out only when
                                    ' EmailEnabled and EmailOnDuplicate are both set.
                                    If DatabaseHelper.Config.EmailEnabled() And DatabaseHelper.Config.EmailOnDuplicate() Then
                                        DatabaseHelper.SendEmail(DatabaseHelper.Config.GetEmailFrom(), DatabaseHelper.Config.GetEmailTo(), StringLookup.xm(1624699859) & orderId & StringLookup.xm(1624699834), StringLookup.xm(1624699859) & orderId & StringLookup.xm(1624669917) & orderNumber)
                                    End If
                                    ' These steps run only after an accepted confirmation, in this
                                    ' order: the archive entry, the RunPostProcedure procedure, the RunCustomProcedure
                                    ' procedure before SaveWithRetry, the RunAltProcedure and audited RunCustomProcedure
                                    ' procedures after it, then the customer event log.
                                    OrderArchive.ArchiveOrder(transactionId, transactionType, orderId, customerOrderId, storeId, orderDate, chargeDate, shipMethod, cardType, CDec(taxAmount), CDec(shippingAmount), CDec(productAmount), CDec(couponAmountText), CDec(totalAmount), giftMessage, webStoreId, orderNumber, orderInfo, CDec(response.GetNewTransactionsResult(tranIndex).miscFeeAmount))
                                    If DatabaseHelper.Config.RunPostProcedure() Then
                                        OrderDataAccess2.ExecuteProcedureWithLog(CLng(documentId))
                                    End If
                                    If DatabaseHelper.Config.RunCustomProcedure() AndAlso DatabaseHelper.RecordExists2(StringLookup.xm(1624669711)) Then
                                        DatabaseHelper.ExecuteProcedure(StringLookup.xm(1624669711), CLng(documentId), StringLookup.xm(1624753834), False)
                                    End If
                                    OrderDataAccess2.SaveWithRetry(CLng(documentId), StringLookup.xm(1624753834), False)
                                    If DatabaseHelper.Config.RunAltProcedure() Then
                                        OrderDataAccess2.ExecuteAltProcedureWithLog(CLng(documentId))
                                    End If
                                    If DatabaseHelper.Config.RunCustomProcedure() AndAlso DatabaseHelper.CheckRecordPresent(StringLookup.xm(1624669711)) Then
                                        DatabaseHelper.ExecuteProcedureAudited(StringLookup.xm(1624669711), CLng(documentId), StringLookup.xm(1624753834), False)
                                    End If
                                    DatabaseHelper.LogKeyedEvent(customerNumber, orderNumber)
                                Else
                                    logEntry.SetValue(Now)
                                    logEntry.SetValue(LogLevel.EVENTS)
                                    logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624669942) & orderNumber)
                                    logger.WriteEntry(logEntry)
                                    OrderDataAccess2.DeleteByKey(CLng(documentId))
                                    logEntry.SetValue(Now)
                                    logEntry.SetValue(LogLevel.EVENTS)
                                    logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699411))
                                    logger.WriteEntry(logEntry)
                                End If
                                logEntry.SetValue(Now)
                                logEntry.SetValue(LogLevel.EVENTS)
                                logEntry.SetMessage(StringLookup.xm(1624699512) & transactionId & StringLookup.xm(1624699486) & statusMessage & StringLookup.xm(1624699469) & transactionId & StringLookup.xm(1624699447) & confirmResult)
                                logger.WriteEntry(logEntry)
                            Else
                                ' With ConfirmOrdersOnline off, the same two email switches apply,
                                ' and the written order is only logged.
                                If DatabaseHelper.Config.EmailEnabled() And DatabaseHelper.Config.EmailOnDuplicate() Then
                                    DatabaseHelper.SendEmail(DatabaseHelper.Config.GetEmailFrom(), DatabaseHelper.Config.GetEmailTo(), StringLookup.xm(1624699859) & orderId & StringLookup.xm(1624699834), StringLookup.xm(1624699859) & orderId & StringLookup.xm(1624669917) & orderNumber)
                                End If
                                logEntry.SetValue(Now)
                                logEntry.SetValue(LogLevel.EVENTS)
                                logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699609) & orderNumber)
                                logger.WriteEntry(logEntry)
                                logEntry.SetValue(Now)
                                logEntry.SetValue(LogLevel.EVENTS)
                                logEntry.SetMessage(StringLookup.xm(1624699512) & transactionId & StringLookup.xm(1624699486) & statusMessage & StringLookup.xm(1624699469) & transactionId & StringLookup.xm(1624699447) & confirmResult)
                                logger.WriteEntry(logEntry)
                            End If
                        Else
                            ' A failed order is rolled back: its document is deleted before the
                            ' rejection is sent. The IsRecordApproved/IsRecordLocked pair
                            ' sets the message when none was set, and a still empty message gets
                            ' StringLookup.xm(1624699544).
                            OrderDataAccess2.DeleteByKey(CLng(documentId))
                            logEntry.SetValue(Now)
                            logEntry.SetValue(LogLevel.EVENTS)
                            logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699411))
                            logger.WriteEntry(logEntry)
                            If Len(statusMessage) = 0 AndAlso DatabaseHelper.IsRecordApproved(DatabaseHelper.Config.GetDefaultPaymentCode()) And Not DatabaseHelper.IsRecordLocked(customerNumber) Then
                                statusMessage = StringLookup.xm(1624699570)
                            End If
                            If Len(statusMessage) = 0 Then
                                statusMessage = StringLookup.xm(1624699544)
                            End If
                            ' With EmailEnabled and EmailOnError, the order id and the rejection
                            ' text are mailed before the rejection is sent.
                            If DatabaseHelper.Config.EmailEnabled() And DatabaseHelper.Config.EmailOnError() Then
                                DatabaseHelper.SendEmail(DatabaseHelper.Config.GetEmailFrom(), DatabaseHelper.Config.GetEmailTo(), StringLookup.xm(1624699859) & orderId & StringLookup.xm(1624699534), StringLookup.xm(1624699859) & orderId & StringLookup.xm(1624668751) & statusMessage)
                            End If
                            ' The rejection goes through the same confirmation call as a success.
                            ' The reply check only chooses which log line follows.
                            confirmResult = OrderDataAccess2.ConfirmTransactions(transactionId, statusMessage, transactionId)
                            If confirmResult = statusMessage & StringLookup.xm(1624700510) Then
                                logEntry.SetValue(Now)
                                logEntry.SetValue(LogLevel.EVENTS)
                                logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699238) & orderNumber)
                                logger.WriteEntry(logEntry)
                            Else
                                logEntry.SetValue(Now)
                                logEntry.SetValue(LogLevel.EVENTS)
                                logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699200) & orderNumber)
                                logger.WriteEntry(logEntry)
                            End If
                            logEntry.SetValue(Now)
                            logEntry.SetValue(LogLevel.EVENTS)
                            logEntry.SetMessage(StringLookup.xm(1624699512) & transactionId & StringLookup.xm(1624699486) & statusMessage & StringLookup.xm(1624699469) & transactionId & StringLookup.xm(1624699447) & confirmResult)
                            logger.WriteEntry(logEntry)
                            ' The flag is cleared so that the reporting blocks below start clean
                            ' for this transaction.
                            DatabaseHelper.HadError = False
                        End If
                    Else
                        ' Reached only when HasMatchingRecord matched the transaction id and the
                        ' order id. Nothing is sent back for this transaction.
                        logEntry.SetValue(Now)
                        logEntry.SetValue(LogLevel.INFORMATIONAL)
                        logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699174))
                        logger.WriteEntry(logEntry)
                    End If
                End If

                ' The status message is saved here because the report block below clears it. The
                ' location rejection restores it from this copy.
                locationMessage = statusMessage
                ' With ReportMismatches the report is built for every transaction, valid or not. It is written
                ' to the error file, mailed and sent as a rejection only for a real mismatch.
                If totalsMismatch Or DatabaseHelper.Config.ReportMismatches() Then
                    mismatchDetails = String.Empty
                    If totalsMismatch Then
                        logEntry.SetValue(Now)
                        logEntry.SetValue(LogLevel.EVENTS)
                        logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699142))
                        logger.WriteEntry(logEntry)
                    End If
                    ' Each failed check replaces mismatchDetails and statusMessage rather than
                    ' adding to them, so when several checks fail, the last one decides both
                    ' texts. For return-count orders the return checks come last, and for other
                    ' orders the sale check comes last.
                    If productAmountValue <> computedProductAmount Then
                        mismatchDetails = StringLookup.xm(1624699366)
                        statusMessage = StringLookup.xm(1624699328)
                    End If
                    If adjustedTotal <> computedTotal Then
                        mismatchDetails = StringLookup.xm(1624699308)
                        statusMessage = StringLookup.xm(1624699328)
                    End If
                    If itemTransactionType = StringLookup.xm(1624700787) Then
                        If returnAdjustedTotal <> productAmountValue Then
                            mismatchDetails = StringLookup.xm(1624668715)
                            statusMessage = StringLookup.xm(1624668681)
                        End If
                        If Math.Abs(couponAmount) > 0 Then
                            mismatchDetails = StringLookup.xm(1624668909)
                            statusMessage = StringLookup.xm(1624668876)
                        End If
                    ElseIf saleAdjustedTotal <> productAmountValue Then
                        mismatchDetails = StringLookup.xm(1624668848)
                        statusMessage = StringLookup.xm(1624668817)
                    End If
                    ' When no check above set a message and none was left from the write section,
                    ' StringLookup.xm(1624699544) is used.
                    If Len(statusMessage) = 0 Then
                        statusMessage = StringLookup.xm(1624699544)
                    End If
                    ' Each header field is appended to the report and also passed to
                    ' OrderArchive.AddNote. totalAmount here already includes the gift-card and
                    ' loyalty amounts.
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624698953) & transactionId & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698953) & transactionId)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624698930) & transactionType & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698930) & transactionType)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624698917) & orderId & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698917) & orderId)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624698900) & customerOrderId & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698900) & customerOrderId)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624699135) & storeId & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624699135) & storeId)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624699118) & orderDate.ToShortDateString() & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624699118) & orderDate.ToShortDateString())
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624699103) & chargeDate.ToShortDateString() & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624699103) & chargeDate.ToShortDateString())
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624699085) & shipMethod & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624699085) & shipMethod)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624699059) & cardType & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624699059) & cardType)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624699043) & taxAmount & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624699043) & taxAmount)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624699024) & shippingAmount & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624699024) & shippingAmount)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624698746) & productAmount & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698746) & productAmount)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624698735) & couponAmountText & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698735) & couponAmountText)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624698707) & response.GetNewTransactionsResult(tranIndex).miscFeeAmount & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698707) & response.GetNewTransactionsResult(tranIndex).miscFeeAmount)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624698692) & totalAmount & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698692) & totalAmount)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624668507) & giftCardAmount & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624668507) & giftCardAmount)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624668493) & adjustedTotal.ToString() & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624668493) & adjustedTotal.ToString())
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624698667) & giftMessage & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698667) & giftMessage)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624698654) & webStoreId & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698654) & webStoreId)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624698636) & orderInfo & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698636) & orderInfo)
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624698873) & itemCount.ToString() & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698873) & itemCount.ToString())
                    mismatchDetails = mismatchDetails & StringLookup.xm(1624698862) & saleAdjustedTotal.ToString() & StringLookup.xm(1624766919)
                    OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698862) & saleAdjustedTotal.ToString())
                    ' Each line is listed with its id, its quantity, a unit price computed as
                    ' adjusted price over quantity through Val for every type, and its adjusted
                    ' price.
                    For itemIndex = 0 To itemCount - 1
                        itemTransactionType = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).transactionType
                        itemIntegrationId = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).IntegrationID
                        itemSku = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).sku
                        productName = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).productName
                        If productName = Nothing Or Len(productName) = 0 Then
                            productName = itemSku
                        End If
                        productName = DatabaseHelper.RemoveSeparators(productName)
                        itemQuantity = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).quantity
                        itemDiscountPrice = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).discountPrice
                        itemAdjustedPrice = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).adjustedPrice
                        ' A quantity that Val reads as 0 gives an infinite or NaN unit price text
                        ' instead of an exception, so building the report does not stop on it.
                        itemUnitPrice = (Val(itemAdjustedPrice) / Val(itemQuantity)).ToString()
                        itemTaxAmount = response.GetNewTransactionsResult(tranIndex).OrderItems(itemIndex).taxAmount
                        mismatchDetails = mismatchDetails & StringLookup.xm(1624698816) & itemIntegrationId & StringLookup.xm(1624698799) & itemQuantity & StringLookup.xm(1624698774) & itemUnitPrice & StringLookup.xm(1624698494) & itemAdjustedPrice & StringLookup.xm(1624766919)
                        OrderArchive.AddNote(StringLookup.xm(1624668532), StringLookup.xm(1624698816) & itemIntegrationId & StringLookup.xm(1624698799) & itemQuantity & StringLookup.xm(1624698774) & itemUnitPrice & StringLookup.xm(1624698494) & itemAdjustedPrice)
                    Next
                    ' Only a real mismatch is logged to the error file, mailed and rejected. The
                    ' ReportMismatches report alone stops at the archive entries.
                    If totalsMismatch Then
                        ' The report goes to the error log under StringLookup.xm(1624698458). It
                        ' is then mailed with the status text when EmailEnabled and EmailOnError
                        ' are set, and the rejection is sent.
                        LogFile.AppendErrorLog(StringLookup.xm(1624698458), mismatchDetails & StringLookup.xm(1624766919))
                        If DatabaseHelper.Config.EmailEnabled() And DatabaseHelper.Config.EmailOnError() Then
                            DatabaseHelper.SendEmail(DatabaseHelper.Config.GetEmailFrom(), DatabaseHelper.Config.GetEmailTo(), StringLookup.xm(1624698445), mismatchDetails & StringLookup.xm(1624698400) & statusMessage)
                        End If
                        confirmResult = OrderDataAccess2.ConfirmTransactions(transactionId, statusMessage, transactionId)
                        If confirmResult = statusMessage & StringLookup.xm(1624700510) Then
                            logEntry.SetValue(Now)
                            logEntry.SetValue(LogLevel.EVENTS)
                            logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699238) & orderNumber)
                            logger.WriteEntry(logEntry)
                        Else
                            logEntry.SetValue(Now)
                            logEntry.SetValue(LogLevel.EVENTS)
                            logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699200) & orderNumber)
                            logger.WriteEntry(logEntry)
                        End If
                        logEntry.SetValue(Now)
                        logEntry.SetValue(LogLevel.EVENTS)
                        logEntry.SetMessage(StringLookup.xm(1624699512) & transactionId & StringLookup.xm(1624699486) & statusMessage & StringLookup.xm(1624699469) & transactionId & StringLookup.xm(1624699447) & confirmResult)
                        logger.WriteEntry(logEntry)
                    End If
                    ' The status and the error flag are cleared after every report, including one
                    ' built only because ReportMismatches is on.
                    statusMessage = String.Empty
                    DatabaseHelper.HadError = False
                End If

                ' A location error is rejected with the saved message. It is mailed under
                ' EmailEnabled and EmailOnError, like other rejections.
                If locationError Then
                    statusMessage = locationMessage
                    If DatabaseHelper.Config.EmailEnabled() And DatabaseHelper.Config.EmailOnError() Then
                        DatabaseHelper.SendEmail(DatabaseHelper.Config.GetEmailFrom(), DatabaseHelper.Config.GetEmailTo(), StringLookup.xm(1624668430), StringLookup.xm(1624698400) & statusMessage)
                    End If
                    confirmResult = OrderDataAccess2.ConfirmTransactions(transactionId, statusMessage, transactionId)
                    If confirmResult = statusMessage & StringLookup.xm(1624700510) Then
                        logEntry.SetValue(Now)
                        logEntry.SetValue(LogLevel.EVENTS)
                        logEntry.SetMessage(StringLookup.xm(1624668662))
                        logger.WriteEntry(logEntry)
                    Else
                        logEntry.SetValue(Now)
                        logEntry.SetValue(LogLevel.EVENTS)
                        logEntry.SetMessage(StringLookup.xm(1624668623))
                        logger.WriteEntry(logEntry)
                    End If
                    logEntry.SetValue(Now)
                    logEntry.SetValue(LogLevel.EVENTS)
                    logEntry.SetMessage(StringLookup.xm(1624699512) & transactionId & StringLookup.xm(1624699486) & statusMessage & StringLookup.xm(1624699469) & transactionId & StringLookup.xm(1624699447) & confirmResult)
                    logger.WriteEntry(logEntry)
                End If

                ' A transaction with the flagged quantity is rejected with its own fixed message,
                ' and the flag is cleared for the next transaction.
                If hasZeroQuantity Then
                    statusMessage = StringLookup.xm(1624669858)
                    logEntry.SetValue(Now)
                    logEntry.SetValue(LogLevel.EVENTS)
                    logEntry.SetMessage(statusMessage)
                    logger.WriteEntry(logEntry)
                    confirmResult = OrderDataAccess2.ConfirmTransactions(transactionId, statusMessage, transactionId)
                    If confirmResult = statusMessage & StringLookup.xm(1624700510) Then
                        logEntry.SetValue(Now)
                        logEntry.SetValue(LogLevel.EVENTS)
                        logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624669834))
                        logger.WriteEntry(logEntry)
                    Else
                        logEntry.SetValue(Now)
                        logEntry.SetValue(LogLevel.EVENTS)
                        logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624669559))
                        logger.WriteEntry(logEntry)
                    End If
                    logEntry.SetValue(Now)
                    logEntry.SetValue(LogLevel.EVENTS)
                    logEntry.SetMessage(StringLookup.xm(1624699512) & transactionId & StringLookup.xm(1624699486) & statusMessage & StringLookup.xm(1624699469) & transactionId & StringLookup.xm(1624699447) & confirmResult)
                    logger.WriteEntry(logEntry)
                    DatabaseHelper.HadError = False
                    statusMessage = String.Empty
                    hasZeroQuantity = False
                End If

                ' A duplicated gift-card name is rejected in the same way as the flagged quantity,
                ' with its own message.
                If hasDuplicateGiftCard Then
                    statusMessage = StringLookup.xm(1624668568)
                    logEntry.SetValue(Now)
                    logEntry.SetValue(LogLevel.EVENTS)
                    logEntry.SetMessage(statusMessage)
                    logger.WriteEntry(logEntry)
                    confirmResult = OrderDataAccess2.ConfirmTransactions(transactionId, statusMessage, transactionId)
                    If confirmResult = statusMessage & StringLookup.xm(1624700510) Then
                        logEntry.SetValue(Now)
                        logEntry.SetValue(LogLevel.EVENTS)
                        logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624669834))
                        logger.WriteEntry(logEntry)
                    Else
                        logEntry.SetValue(Now)
                        logEntry.SetValue(LogLevel.EVENTS)
                        logEntry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624669559))
                        logger.WriteEntry(logEntry)
                    End If
                    logEntry.SetValue(Now)
                    logEntry.SetValue(LogLevel.EVENTS)
                    logEntry.SetMessage(StringLookup.xm(1624699512) & transactionId & StringLookup.xm(1624699486) & statusMessage & StringLookup.xm(1624699469) & transactionId & StringLookup.xm(1624699447) & confirmResult)
                    logger.WriteEntry(logEntry)
                    DatabaseHelper.HadError = False
                    statusMessage = String.Empty
                    hasDuplicateGiftCard = False
                End If

                ' The status is cleared, and the configured pause is taken before the next
                ' transaction.
                statusMessage = String.Empty
                Threading.Thread.Sleep(DatabaseHelper.FetchConfiguredLimit())
            Next
        End If
        ' Both clients are closed once after all transactions, whether or not any was processed.
        ' The function then returns True however many orders failed.
        BelviLio.AppState.CloseClient(ordersClient)
        BelviLio.AppState.CloseClient(confirmClient)
        Return True
    End Function
End Module
