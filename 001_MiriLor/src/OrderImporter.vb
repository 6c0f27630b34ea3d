''' <summary>
''' Pulls new orders from the order web service with GetNewOrders, checks each order's amounts
''' against its own header and lines, and writes the orders that pass into the database. Each such
''' order is stored as a header, bill and ship addresses, notes, lines, coupon price records,
''' charges and totals, all keyed by one record id. An imported order that fails part way is deleted
''' by that id and confirmed to the service with a status text. A successful one is confirmed with
''' its sales order number when ConfirmOrdersOnline is on, and orders whose totals disagree get a
''' text report instead. GetNextTransactionId supplies the sales order numbers from a stored counter
''' value, and the shared flags DatabaseHelper.HadError and HasParseError, set both here and by
''' helpers, decide per order between saving, deleting and reporting.
''' </summary>
Module OrderImporter

    ''' <summary>
    ''' Runs one import pass for storeCode and returns True whenever it completes; failures show up
    ''' only in the log, in e-mails and in the status texts sent through ConfirmOrders, never in the
    ''' return value. storeCode appears in the summary log entry, is the location for lines that
    ''' carry none, and is passed twice to each order header. For each order the amounts are checked
    ''' first. Only an order that passes has its account and customer resolved, its header,
    ''' addresses and lines inserted, and its charges and totals added before it is confirmed.
    ''' </summary>
    Public Function ProcessNewOrders(ByVal storeCode As String) As Boolean

        Dim itemCode As String = Nothing
        Dim cardTotal As Decimal = 0
        Dim itemFound As Boolean = False
        ' One log entry object serves every write in this method; before each WriteEntry it
        ' receives the current time, a level and a message, so a write is always built from fresh
        ' values rather than from the previous one.
        Dim entry As ActivityLogger.LogEntry
        Dim orderIndex As Integer
        Dim response As OrderTasks.GetNewOrdersResponse
        Dim itemIndex As Integer
        Dim errorReport As String
        ' Shared by all orders in the pass; its five charge slots and three extra slots are zeroed
        ' before each order's totals are computed, so no charge from an earlier order is carried
        ' into a later total.
        Dim totals As OrderTotals
        Dim logger As ActivityLogger
        Dim statusMessage, orderId, orderRecordId, transactionId, integrationId, quantity, salesOrderNumber As String
        Dim shippingAmount, accountCode, productName, customerId, adjustedPrice, locationId, confirmResult As String
        Dim taxAmount, unitPrice, segment1, segment2, segment3 As String
        Dim itemCount As Integer
        Dim totalAmount, email, miscFeeAmount As String
        ' Set per order by the amount checks in either integration mode; True keeps the order out
        ' of the import block and sends it to the report block instead.
        Dim totalsMismatch As Boolean
        Dim couponValue As Decimal
        Dim productAmount, itemTransactionType, baseItemCode, cardCodes As String
        Dim cardRowIndex As Integer
        Dim shopperId, billFirstName, billLastName, billState, billPhone As String
        Dim productTotal, computedOrderTotal As Decimal
        Dim billName As String
        Dim authHeader As New OrderTasks.AuthenticationHeader
        Dim orderCount As Integer
        Dim orderTransactionType As String
        Dim orderDate As Date
        Dim giftMessage, shipState As String
        Dim orderTotal As Decimal
        Dim cardCode As String
        Dim cardTable As DataTable
        Dim info, infoKey As String
        Dim infoRowIndex As Integer
        Dim shippingChargeCode, billAddress1, billAddress2, billCity, billZip, billCountry, billCompany As String
        Dim shipFirstName, shipLastName, shipCompany As String
        Dim confirmCustomers() As OrderTasks.ConfirmCustomer
        Dim gridFlag, gridType As String
        ' Makes the archive step run once per call: the first order that actually reaches the
        ' import step triggers it, and every later order in the same pass skips it.
        Dim archiveStarted As Boolean
        Dim variantText As String
        Dim shippingPercent, couponAmountAbs, linePrice, expectedProductTotal As Decimal
        Dim trackingRecord, referenceNumber, infoValue, shipMethod, cardType, couponAmount, orderComments As String
        Dim shipAddress1, shipAddress2, shipCity, shipZip, shipCountry, shipPhone, sku, itemTaxAmount As String
        Dim confirmResponse As OrderTasks.ConfirmCustomersResponse
        Dim lineQuantity, taxFlag, taxFlag2, taxFlag3, itemCategory As String
        Dim miscFee As Decimal
        Dim noteNumber As Integer
        ' Positive coupon shares, recomputed for each imported order: every line but the last has
        ' couponPerLine taken off its price, and the last line takes couponLastLine, so the two
        ' together add up to the whole coupon.
        Dim couponPerLine As Decimal
        Dim shipName As String
        Dim accountOverride, dateText, extraText As String
        Dim infoTable As DataTable
        Dim customerApiResult As ApiResult
        Dim customerAccount As String
        Dim archiver As DocumentArchiver
        Dim customerOrderId, storeId, webStoreId As String
        Dim productLineCount As Integer
        Dim productLineTotal As Decimal
        Dim otherLineCount As Integer
        Dim companyName, refundAmount, availableQuantity, orderedQuantity, shippedQuantity, zeroText As String
        Dim taxTotal, shippingTotal As Decimal
        Dim shipMethodCode As String
        Dim itemType As OrderDataAccess2.OrderType
        ' True when at least one returned transaction id has no matching record yet. If every
        ' order is already on record the main loop never runs, so that batch produces neither
        ' reports nor confirmations of any kind.
        Dim hasNewOrders As Boolean
        Dim couponLastLine As Decimal
        Dim giftCardAmount, reference, lineFlag, itemUnit As String
        Dim payload As JsonRequestHelper.JsonPayload
        Dim detailCode1, detailCode2, detailCode3, detailCode4, detailCode5 As String
        Dim detailText1, detailText2, detailText3, detailText4, detailText5 As String
        Dim detailDate1, detailDate2, detailDate3, detailDate4, detailDate5 As Date
        Dim chargeDate As Date
        Dim otherLineTotal As Decimal
        Dim lookupText, lookupStringLogged As String
        Dim sequenceNumber As Integer

        Dim client As New OrderTasks.OrderTasksSoapClient
        response = New OrderTasks.GetNewOrdersResponse
        archiver = New DocumentArchiver
        itemTransactionType = String.Empty
        ' One-element array sent to ConfirmCustomers; its single element is created once further
        ' down and then overwritten with each imported customer's e-mail and id.
        confirmCustomers = New OrderTasks.ConfirmCustomer(0) {}
        ' A second client object is used for ConfirmCustomers; it and the GetNewOrders client are
        ' both closed only after the whole pass has ended.
        Dim confirmClient As New OrderTasks.OrderTasksSoapClient
        confirmResponse = New OrderTasks.ConfirmCustomersResponse
        salesOrderNumber = String.Empty
        segment1 = String.Empty
        segment2 = String.Empty
        segment3 = String.Empty
        ' Both grid values start at the same looked-up value that a line not treated as gridded
        ' resets them to before it is written.
        gridFlag = StringLookup.xm(1624753834)
        gridType = StringLookup.xm(1624753834)
        ' Read once per pass and written twice into every order header.
        companyName = DatabaseHelper.Config.GetStoreCode()
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        archiveStarted = False
        variantText = String.Empty
        availableQuantity = String.Empty
        orderedQuantity = String.Empty
        shippedQuantity = String.Empty
        zeroText = String.Empty
        lineQuantity = String.Empty
        shippingPercent = 0
        Dim miscFeePercent As Decimal = 0
        taxFlag = String.Empty
        taxFlag2 = String.Empty
        taxFlag3 = String.Empty
        itemCategory = String.Empty
        totalsMismatch = False
        errorReport = String.Empty
        cardCodes = String.Empty
        cardCode = String.Empty
        shipMethodCode = String.Empty
        couponPerLine = 0
        couponLastLine = 0
        statusMessage = String.Empty
        totals = New OrderTotals
        reference = String.Empty
        accountCode = String.Empty
        ' Chosen once per run from GetPriceLevel and passed to every order line.
        If DatabaseHelper.Config.GetPriceLevel() = String.Empty Then
            lineFlag = StringLookup.xm(1624753834)
        Else
            lineFlag = StringLookup.xm(1624757429)
        End If
        Dim noValue As String = Nothing
        billName = Nothing
        shipName = Nothing
        itemUnit = Nothing
        Dim blankValue As String = String.Empty
        trackingRecord = Nothing

        logger = New ActivityLogger
        entry = New ActivityLogger.LogEntry
        entry.SetValue(Now)
        entry.SetValue(StringLookup.xm(1624700962))

        confirmCustomers(0) = New OrderTasks.ConfirmCustomer

        ' Step 0: Authenticate and call the web method GetNewOrders
        authHeader.StoreLogin = DatabaseHelper.Config.GetStoreLogin()
        authHeader.StorePassword = DatabaseHelper.Config.GetStorePassword()
        authHeader.WebServiceKey = DatabaseHelper.Config.GetWebServiceKey()

        Try
            ' The header filled just above is sent here and again with every ConfirmCustomers
            ' call. If this call raises, the error is logged at critical level and no result is
            ' assigned, so the count step below decides what happens next.
            response.GetNewOrdersResult = client.GetNewOrders(authHeader)
        Catch ex As Exception
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try

        ' Step 1: Get the total orders returned from GetNewOrders.
        Try
            ' When the result cannot be counted, for example after the call above failed, the
            ' count falls back to 0, and the pass then does nothing except write the summary entry
            ' and close the clients.
            orderCount = response.GetNewOrdersResult.Count()
        Catch ex As Exception
            orderCount = 0
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetMessage(StringLookup.xm(1624700938))
            logger.WriteEntry(entry)
        End Try

        ' Written even when nothing came back, so every pass leaves one event entry that carries
        ' the store code and the number of orders returned.
        entry.SetValue(Now)
        entry.SetValue(LogLevel.EVENTS)
        entry.SetMessage(StringLookup.xm(1624701159) & storeCode & StringLookup.xm(1624701151) & orderCount.ToString() & StringLookup.xm(1624701134))
        logger.WriteEntry(entry)

        hasNewOrders = False

        If orderCount > 0 Then
            ' This scan only decides whether the main loop runs at all; each order is checked
            ' again at import time before anything is written for it.
            For orderIndex = 0 To orderCount - 1
                transactionId = response.GetNewOrdersResult(orderIndex).transactionID
                ' Both arguments here are the trimmed transaction id, while the check made at
                ' import time pairs the transaction id with the order id.
                If Not DatabaseHelper.HasMatchingRecord(Trim(transactionId), Trim(transactionId)) Then
                    hasNewOrders = True
                End If
            Next
        End If

        ' Step 2: Loop thru the returned orders. In each pass, a single order is constructed.
        If orderCount > 0 And hasNewOrders Then
            ' Walks every returned order again, including those already on record. Their amounts
            ' are still checked and may still be reported; only the second HasMatchingRecord check
            ' inside the import block keeps them from being inserted twice.
            For orderIndex = 0 To orderCount - 1

                ' HadError is shared state set by many helpers. It and statusMessage are cleared
                ' for each order so one order's error or status does not reach the next.
                DatabaseHelper.HadError = False
                statusMessage = String.Empty

                Try
                    ' An order whose item list cannot be counted gets an item count of 0, so it
                    ' has no lines to sum, to write, or to list in a report.
                    itemCount = response.GetNewOrdersResult(orderIndex).OrderItems.Count()
                Catch ex As Exception
                    itemCount = 0
                    entry.SetValue(Now)
                    entry.SetValue(LogLevel.ERRORS)
                    entry.SetMessage(StringLookup.xm(1624701108))
                    logger.WriteEntry(entry)
                End Try

                transactionId = response.GetNewOrdersResult(orderIndex).transactionID
                orderTransactionType = response.GetNewOrdersResult(orderIndex).transactionType
                orderId = response.GetNewOrdersResult(orderIndex).orderId

                ' When the transaction id equals the value from StringLookup.xm(1624750895), the
                ' order id is used in its place from here on: for the import check, for the sales
                ' order number under UseTransactionIdAsTicket, and for every ConfirmOrders call
                ' made for this order.
                If transactionId = StringLookup.xm(1624750895) Then transactionId = orderId

                customerOrderId = response.GetNewOrdersResult(orderIndex).customerOrderId
                storeId = response.GetNewOrdersResult(orderIndex).storeId
                orderDate = response.GetNewOrdersResult(orderIndex).orderDate
                chargeDate = response.GetNewOrdersResult(orderIndex).chargeDate
                shipMethod = response.GetNewOrdersResult(orderIndex).shipMethod
                cardType = response.GetNewOrdersResult(orderIndex).cardType
                ' Amounts arrive as text and are kept as text for the adjusted record, the archive
                ' call and the report; the numeric copies used by the checks are made in the next
                ' block.
                taxAmount = response.GetNewOrdersResult(orderIndex).taxAmount
                shippingAmount = response.GetNewOrdersResult(orderIndex).shippingAmount
                productAmount = response.GetNewOrdersResult(orderIndex).productAmount
                couponAmount = response.GetNewOrdersResult(orderIndex).couponAmount
                totalAmount = response.GetNewOrdersResult(orderIndex).totalAmount
                giftMessage = response.GetNewOrdersResult(orderIndex).giftMessage
                orderComments = response.GetNewOrdersResult(orderIndex).orderComments
                webStoreId = response.GetNewOrdersResult(orderIndex).webStoreID
                giftCardAmount = response.GetNewOrdersResult(orderIndex).GiftCardAmount
                info = response.GetNewOrdersResult(orderIndex).info1
                miscFeeAmount = response.GetNewOrdersResult(orderIndex).miscFeeAmount

                ' convert tax, shipping, product and order total to numeric; an order with an
                ' amount that CDec cannot read is logged and skipped
                Try
                    ' CDec follows the current culture and raises on text it cannot read, and
                    ' Continue For then skips the order entirely, with no report and no
                    ' confirmation in this pass. The coupon alone goes through Val, which reads a
                    ' leading number and gives 0 for unreadable text, so a bad coupon never skips
                    ' an order.
                    taxTotal = CDec(taxAmount)
                    shippingTotal = CDec(shippingAmount)
                    productTotal = CDec(productAmount)
                    ' Convert the coupon amount into a negative number.
                    couponValue = System.Math.Abs(Val(couponAmount)) * -1
                    orderTotal = CDec(totalAmount)
                    miscFee = CDec(miscFeeAmount)
                    couponAmountAbs = System.Math.Abs(couponValue)
                Catch ex As Exception
                    entry.SetValue(Now)
                    entry.SetValue(LogLevel.ERRORS)
                    entry.SetMessage(ex.Message)
                    logger.WriteEntry(entry)
                    Continue For
                End Try

                ' Keeps the product amount as received for the adjusted record; the discounted
                ' total below is that amount plus the negative coupon, so 100 with a 5 coupon
                ' gives 95.
                Dim productTotalValue As Decimal = productTotal
                Dim discountedTotal As Decimal = productTotal + couponValue

                cardCodes = String.Empty
                ' The parse flag is read right after ParseToDataTable and later blocks the import,
                ' so it has to be cleared for each order before that call.
                DatabaseHelper.HasParseError = False

                ' Only in the card integration mode is cardType parsed into a table of rows. When
                ' parsing fails, cardTotal stays 0 and cardCodes stays empty for this order.
                If DatabaseHelper.Config.GetIntegrationMode() = StringLookup.xm(1624701056) Then
                    cardTable = DatabaseHelper.ParseToDataTable(cardType)
                    cardTotal = 0
                    If Not DatabaseHelper.HasParseError Then
                        ' Codes are joined in row order with the looked-up separator, and blank
                        ' codes are skipped: rows with codes A, blank and B give A, separator, B.
                        ' Every row's amount is added into cardTotal, which card mode later
                        ' requires to equal the order total.
                        For cardRowIndex = 0 To cardTable.Rows.Count - 1
                            cardTable.Rows(cardRowIndex)(StringLookup.xm(1624750841)).ToString()
                            cardTable.Rows(cardRowIndex)(StringLookup.xm(1624692347)).ToString()
                            cardCode = cardTable.Rows(cardRowIndex)(StringLookup.xm(1624692340)).ToString()
                            If Len(Trim(cardCode)) > 0 And Len(Trim(cardCodes)) > 0 Then
                                cardCodes = cardCodes & StringLookup.xm(1624719958) & cardCode
                            ElseIf Len(Trim(cardCode)) > 0 Then
                                cardCodes = cardCode
                            End If
                            cardTotal = cardTotal + CDec(cardTable.Rows(cardRowIndex)(StringLookup.xm(1624692347)))
                        Next
                    End If
                End If

                ' These four counters come from the first pass over the lines and are what the
                ' order header records, not the lines that are actually written later.
                productLineCount = 0
                productLineTotal = 0
                otherLineCount = 0
                otherLineTotal = 0

                ' Step 3: Loop thru the order items and sum up the line amounts
                For itemIndex = 0 To itemCount - 1

                    itemTransactionType = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).transactionType
                    adjustedPrice = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).adjustedPrice
                    quantity = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).quantity

                    unitPrice = (Val(adjustedPrice) / Val(quantity)).ToString()

                    ' Lines of type xm(1624700787) are summed as other lines and the two product
                    ' types as product lines; any other type is counted in neither. Only the
                    ' product sum enters the computed order total below.
                    If itemTransactionType = StringLookup.xm(1624700787) Then
                        otherLineCount = otherLineCount + 1
                        otherLineTotal = otherLineTotal + CDec(adjustedPrice)
                    ElseIf itemTransactionType = StringLookup.xm(1624700780) Or itemTransactionType = StringLookup.xm(1624700767) Then
                        productLineCount = productLineCount + 1
                        productLineTotal = productLineTotal + CDec(adjustedPrice)
                    End If

                Next

                ' Compute expected product total and expected order total
                expectedProductTotal = orderTotal - shippingTotal - taxTotal - CDec(giftCardAmount) + System.Math.Abs(couponValue) - miscFee
                computedOrderTotal = productLineTotal + taxTotal + shippingTotal + CDec(giftCardAmount) + miscFee + System.Math.Abs(couponValue) * -1

                ' Round the decimal point
                computedOrderTotal = Math.Round(computedOrderTotal, 3)

                ' Mode xm(1624737068) requires both totals to match. Card mode xm(1624701056) also
                ' requires the card total to equal the order total, so card rows of 60 and 50 pass
                ' against an order total of 110.
                If DatabaseHelper.Config.GetIntegrationMode() = StringLookup.xm(1624737068) Then
                    If productTotal = expectedProductTotal And orderTotal = computedOrderTotal Then
                        totalsMismatch = False
                    Else
                        totalsMismatch = True
                    End If
                ElseIf DatabaseHelper.Config.GetIntegrationMode() = StringLookup.xm(1624701056) Then
                    If productTotal = expectedProductTotal And orderTotal = computedOrderTotal And cardTotal = orderTotal Then
                        totalsMismatch = False
                    Else
                        totalsMismatch = True
                    End If
                End If

                ' Check if shipping method requires mapping
                If DatabaseHelper.Config.UseShipMethodMapping() Then
                    ' The mapped code is what the header receives as its ship method code, in
                    ' place of the text the service sent.
                    shipMethodCode = DatabaseHelper.LookupCodeByApiString(shipMethod)
                End If

                ' An order is imported only when its totals matched, its transaction type is not
                ' xm(1624700787) and its card data parsed; all other orders are handled by the
                ' report block and the transaction-type block that follow this one.
                If Not totalsMismatch And orderTransactionType <> StringLookup.xm(1624700787) And Not DatabaseHelper.HasParseError Then

                    ' Cleared per order so values taken from one order's info never reach the next
                    ' one.
                    referenceNumber = String.Empty
                    accountOverride = String.Empty
                    dateText = String.Empty
                    extraText = String.Empty

                    ' info is read as a key and value table. Each row's key picks the variable
                    ' that takes its value, a later row with the same key overwrites an earlier
                    ' one, unknown keys are dropped, and the raw info is then logged at debugging
                    ' level.
                    If Len(info) > 0 Then

                        infoTable = TableParser.ParseTable(info)

                        For infoRowIndex = 0 To infoTable.Rows.Count - 1
                            infoKey = infoTable.Rows(infoRowIndex)(StringLookup.xm(1624700747)).ToString()
                            infoValue = infoTable.Rows(infoRowIndex)(StringLookup.xm(1624700731)).ToString()
                            Select Case infoKey
                                ' Rows with this key are matched and passed over; their value is
                                ' not kept.
                                Case StringLookup.xm(1624700715)
                                Case StringLookup.xm(1624700697)
                                    referenceNumber = infoValue
                                Case StringLookup.xm(1624700681)
                                    accountOverride = infoValue
                                Case StringLookup.xm(1624688006)
                                    dateText = infoValue
                                Case StringLookup.xm(1624688023)
                                    extraText = infoValue
                            End Select
                        Next

                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.DEBUGGING)
                        entry.SetMessage(info)
                        logger.WriteEntry(entry)

                    End If

                    ' With UsePoNumberAsReference, the order id replaces any reference number taken from info.
                    If DatabaseHelper.Config.UsePoNumberAsReference() Then
                        referenceNumber = orderId
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.DEBUGGING)
                        entry.SetMessage(StringLookup.xm(1624700904) & referenceNumber)
                        logger.WriteEntry(entry)
                    End If

                    ' Retrieve account
                    If Val(Len(accountOverride)) > 0 Then
                        ' Any non-empty account from info takes priority over the configured
                        ' default, and the HasRowsForKey check below applies to whichever account
                        ' was chosen.
                        accountCode = accountOverride
                    Else
                        accountCode = DatabaseHelper.Config.GetDefaultAccount()
                    End If

                    ' A failed account check does not stop the order here: it sets HadError, yet
                    ' an order not on record still gets its header and addresses inserted. The
                    ' first line then sees the flag and ends the line loop, and the order is
                    ' deleted and confirmed with this status.
                    If Not DatabaseHelper.HasRowsForKey(accountCode) Then
                        DatabaseHelper.HadError = True
                        statusMessage = StringLookup.xm(1624700867) & accountCode
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.CRITICAL)
                        entry.SetMessage(StringLookup.xm(1624700844) & accountCode)
                        logger.WriteEntry(entry)
                    End If

                    ' Customer bill to and ship to details
                    shopperId = response.GetNewOrdersResult(orderIndex).customer.shopperIntegrationID
                    email = response.GetNewOrdersResult(orderIndex).customer.email
                    billFirstName = response.GetNewOrdersResult(orderIndex).customer.billFirstName
                    billLastName = response.GetNewOrdersResult(orderIndex).customer.billLastName
                    billAddress1 = response.GetNewOrdersResult(orderIndex).customer.billAddress1
                    billAddress2 = response.GetNewOrdersResult(orderIndex).customer.billAddress2
                    billCity = response.GetNewOrdersResult(orderIndex).customer.billCity
                    billState = response.GetNewOrdersResult(orderIndex).customer.billState
                    billZip = response.GetNewOrdersResult(orderIndex).customer.billZip
                    billCountry = response.GetNewOrdersResult(orderIndex).customer.billCountry
                    billPhone = response.GetNewOrdersResult(orderIndex).customer.billPhone
                    billCompany = response.GetNewOrdersResult(orderIndex).customer.billCompany

                    shipFirstName = response.GetNewOrdersResult(orderIndex).customer.shipFirstName
                    shipLastName = response.GetNewOrdersResult(orderIndex).customer.shipLastName
                    shipAddress1 = response.GetNewOrdersResult(orderIndex).customer.shipAddress1
                    shipAddress2 = response.GetNewOrdersResult(orderIndex).customer.shipAddress2
                    shipCity = response.GetNewOrdersResult(orderIndex).customer.shipCity
                    shipState = response.GetNewOrdersResult(orderIndex).customer.shipState
                    shipZip = response.GetNewOrdersResult(orderIndex).customer.shipZip
                    shipCountry = response.GetNewOrdersResult(orderIndex).customer.shipCountry
                    shipPhone = response.GetNewOrdersResult(orderIndex).customer.shipPhone
                    shipCompany = response.GetNewOrdersResult(orderIndex).customer.shipCompany

                    ' Purify
                    billFirstName = DatabaseHelper.RemoveSeparators(billFirstName)
                    ' Every name and address field goes through RemoveSeparators before it is used
                    ' for names, the customer record and the address rows; the e-mail and shopper
                    ' id are used as received.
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

                    ' Normalizing is optional and touches only the two state fields, after
                    ' separators have already been removed.
                    If DatabaseHelper.Config.NormalizeStates() Then
                        billState = AddressNormalizer.NormalizeState(billState)
                        shipState = AddressNormalizer.NormalizeState(shipState)
                    End If

                    ' Process the order only if it was not imported before
                    If Not DatabaseHelper.HasMatchingRecord(Trim(transactionId), Trim(orderId)) Then

                        ' The archive step runs for the first order that passes the import check
                        ' in this call. InsertArchiveRecord gets this order's account, while
                        ' ArchiveFile gets the configured default account.
                        If Not archiveStarted And Not DatabaseHelper.Config.UseArchiveFolder() Then
                            archiver.InsertArchiveRecord(DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetRegisterId(), False, Now, accountCode, DatabaseHelper.Config.GetStationId(), StringLookup.xm(1624743808))
                            archiveStarted = True
                        ElseIf Not archiveStarted And DatabaseHelper.Config.UseArchiveFolder() Then
                            archiver.ArchiveFile(DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetRegisterId(), DatabaseHelper.Config.GetDefaultAccount(), DatabaseHelper.Config.GetStationId())
                            archiveStarted = True
                        End If

                        DatabaseHelper.CreateTrackingId()

                        ' Retrieve the customer id
                        If shopperId = String.Empty Or email = StringLookup.xm(1624691012) Then
                            ' A customer id is looked up only when the service sent none or the
                            ' e-mail equals xm(1624691012). Preference runs from a known e-mail,
                            ' to a registered bill phone when LookupByPhone is on, to a new number
                            ' when AutoNumberCustomers is on, and finally to xm(1624700821)
                            ' followed by the order id.
                            If DatabaseHelper.ValueExists(email) Then
                                shopperId = DatabaseHelper.FetchStringByKey(email)
                            ElseIf DatabaseHelper.Config.LookupByPhone() And DatabaseHelper.IsKeyRegistered(billPhone) Then
                                shopperId = DatabaseHelper.LookupStringValue(billPhone)
                            ElseIf DatabaseHelper.Config.AutoNumberCustomers() Then
                                shopperId = OrderDataAccess2.NewCustomerNumber()
                            Else
                                shopperId = StringLookup.xm(1624700821) & orderId
                            End If
                        End If

                        ' Delay to give memory time to clear for next call
                        System.Threading.Thread.Sleep(1000)

                        ' The id returned here keys every later insert for this order and the
                        ' DeleteByKey that removes it on failure, so it is created before any of
                        ' them. The later CLng calls need it to be numeric text.
                        orderRecordId = OrderDataAccess2.InsertRecordReturningId(OrderDataAccess2.ReadIntValue(DatabaseHelper.Config.GetCompanyId()), OrderDataAccess2.ReadIntValueByPair(DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId()), StringLookup.xm(1624700813), Now, 3)

                        ' This tracking id goes only into the order header; each written line gets
                        ' its own from a separate call.
                        Dim trackingId As Guid = DatabaseHelper.CreateTrackingId()

                        ' Assign the sales order number
                        If Not DatabaseHelper.Config.UseTransactionIdAsTicket() Then
                            ' The company id is passed as the counter name. The number is taken
                            ' before any line is checked, so an order that later fails and is
                            ' deleted has still used one number.
                            salesOrderNumber = GetNextTransactionId(DatabaseHelper.Config.GetCompanyId())
                            ' An empty number means the counter could not be read, so the order fails.
                            If Len(salesOrderNumber) = 0 Then DatabaseHelper.HadError = True
                            System.Threading.Thread.Sleep(1000)
                        Else
                            ' The transaction id, possibly already replaced by the order id above,
                            ' becomes the sales order number.
                            salesOrderNumber = transactionId
                        End If

                        ' Uppercasing applies to both sources of the number, so the value written
                        ' to the header and lines and sent to ConfirmOrders is always upper case.
                        salesOrderNumber = salesOrderNumber.ToUpper()
                        reference = referenceNumber

                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.EVENTS)
                        entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624700521) & salesOrderNumber)
                        logger.WriteEntry(entry)

                        ' This one id serves for the customer record, the confirmation, the JSON
                        ' post, the header, both address rows and the lock check on the failure
                        ' path.
                        customerId = shopperId

                        ' A company name wins over the person's name. Otherwise first and last
                        ' name are trimmed and joined with the looked-up separator, so an empty
                        ' first name still leaves the separator in front of the last name.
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

                        ' With UseStatusTextAsName, a customer whose check returns yes gets the bill name from
                        ' GetStatusText instead of from the address.
                        If DatabaseHelper.Config.UseStatusTextAsName() AndAlso DatabaseHelper.CheckResultIsYes(customerId) Then
                            billName = DatabaseHelper.GetStatusText(customerId)
                        End If

                        ' Create the customer if not existing
                        If Not OrderDataAccess2.CustomerExists(customerId) Then
                            ' The customer record gets the bill name with an uppercase copy, the
                            ' configured category, the bill address and the account chosen so far;
                            ' an existing customer is left as it is.
                            OrderDataAccess2.InsertProductRecord(customerId, billName, billName.ToUpper(), billFirstName, billFirstName.ToUpper(), billLastName, billLastName.ToUpper(), DatabaseHelper.Config.GetCustomerCategory(), billAddress1, billAddress2, billCity, billState, billZip, billCountry, billPhone, email, accountCode, DatabaseHelper.Config.GetCompanyId())
                        End If

                        ' With RefreshCustomerDefaults, the customer's stored value replaces the
                        ' order's account, but only when it is set and passes the same
                        ' HasRowsForKey check used for the info or default account.
                        If DatabaseHelper.Config.RefreshCustomerDefaults() Then
                            customerAccount = DatabaseHelper.LookupRecordValue(customerId)
                            ' On a String, <> Nothing compares with the empty string in VB, so an
                            ' empty stored value is rejected as well as a null one.
                            If customerAccount <> Nothing And DatabaseHelper.HasRowsForKey(customerAccount) Then
                                accountCode = customerAccount
                            End If
                        End If

                        ' Confirm the customer to the web service
                        confirmCustomers(0).email = email
                        ' The customer id sent here is the resolved one, so a customer numbered or
                        ' looked up above is reported to the service under that id.
                        confirmCustomers(0).IntegrationID = customerId
                        ' The one-element array is reused for every order. A failed call or a reply
                        ' other than the e-mail plus the expected suffix is logged but does not fail
                        ' the order.
                        confirmResponse.ConfirmCustomersResult = Nothing
                        Try
                            confirmResponse.ConfirmCustomersResult = confirmClient.ConfirmCustomers(authHeader, confirmCustomers)
                        Catch ex As Exception
                            entry.SetValue(Now)
                            entry.SetValue(LogLevel.DEBUGGING)
                            entry.SetMessage(StringLookup.xm(1624654271) & customerId)
                            logger.WriteEntry(entry)
                        End Try

                        If confirmResponse.ConfirmCustomersResult IsNot Nothing AndAlso confirmResponse.ConfirmCustomersResult(0) <> email & StringLookup.xm(1624700510) Then
                            entry.SetValue(Now)
                            entry.SetValue(LogLevel.INFORMATIONAL)
                            entry.SetMessage(StringLookup.xm(1624700488) & customerId & StringLookup.xm(1624755181) & confirmResponse.ConfirmCustomersResult(0))
                            logger.WriteEntry(entry)
                        End If

                        ' The customer id is posted against the e-mail through PostJson; only the
                        ' status and message of the reply are logged, at debugging level, and
                        ' neither one affects the order.
                        payload = New JsonRequestHelper.JsonPayload
                        customerApiResult = New ApiResult
                        payload.value = customerId
                        customerApiResult = JsonRequestHelper.PostJson(email, payload)

                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.DEBUGGING)
                        entry.SetMessage(StringLookup.xm(1624700449) & customerApiResult.status & StringLookup.xm(1624755181) & customerApiResult.message)
                        logger.WriteEntry(entry)

                        ' Tax is judged by the absolute value of Val(taxAmount), so a negative tax
                        ' counts as taxed. taxFlag goes to the adjusted record, and taxFlag2 and
                        ' taxFlag3 go to the header, where taxFlag2 is empty only for taxed
                        ' orders.
                        If System.Math.Abs(Val(taxAmount)) > 0 Then
                            taxFlag = StringLookup.xm(1624743808)
                            taxFlag2 = String.Empty
                            taxFlag3 = StringLookup.xm(1624700425)
                        Else
                            taxFlag = StringLookup.xm(1624700665)
                            taxFlag2 = StringLookup.xm(1624700425)
                            taxFlag3 = StringLookup.xm(1624700425)
                        End If

                        ' The value chosen here is passed to the order header and to every line of
                        ' this order.
                        If DatabaseHelper.Config.UseDrawerQuery() Then
                            trackingRecord = DatabaseHelper.ExecuteQueryWithRetry(DatabaseHelper.Config.GetCompanyId())
                        Else
                            trackingRecord = Nothing
                        End If

                        ' Order header
                        OrderDataAccess2.InsertWebOrder(orderRecordId, DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId(), salesOrderNumber, DatabaseHelper.Config.GetRegisterId(), Nothing, customerId, shipMethodCode, companyName, accountCode,
                                             accountCode, storeCode, storeCode, trackingId.ToString(), StringLookup.xm(1624736810), StringLookup.xm(1624750887), orderDate, orderDate, companyName, Now,
                                             accountCode, productLineCount.ToString(), productLineTotal.ToString(), otherLineCount.ToString(), otherLineTotal.ToString(), StringLookup.xm(1624750895), taxFlag2, taxFlag3, reference, OrderDataAccess2.InsertMode.Full,
                                             blankValue, trackingRecord, orderId)

                        ' Bill to address
                        OrderDataAccess2.InsertRecord(orderRecordId, customerId, StringLookup.xm(1624736810), billName, billFirstName, billLastName, String.Empty, billAddress1, billAddress2, String.Empty,
                                                      billCity, billState, billZip, billCountry, billPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty,
                                                      email, String.Empty, String.Empty, StringLookup.xm(1624676912))

                        ' Ship to address
                        OrderDataAccess2.InsertRecord(orderRecordId, customerId, StringLookup.xm(1624750887), shipName, shipFirstName, shipLastName, String.Empty, shipAddress1, shipAddress2, String.Empty,
                                                      shipCity, shipState, shipZip, shipCountry, shipPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty,
                                                      email, String.Empty, String.Empty, StringLookup.xm(1624676912))

                        ' A total of zero or more gives the looked-up value; a negative total
                        ' gives its absolute amount as text, so a total of -25.50 gives 25.50.
                        If CDec(totalAmount) >= 0 Then
                            refundAmount = StringLookup.xm(1624750895)
                        Else
                            refundAmount = System.Math.Abs(CDec(totalAmount)).ToString()
                        End If

                        ' The shipping figure passed here is shipping plus the misc fee, added
                        ' with Val, so 10 and 2.50 give 12.5. The call also gets the discounted
                        ' product total, the positive coupon and the product total as received,
                        ' while tax and order total go in as their text.
                        OrderDataAccess2.InsertAdjustedRecord(orderRecordId, StringLookup.xm(1624700813), StringLookup.xm(1624700657), taxFlag, StringLookup.xm(1624700657), itemCount.ToString(), StringLookup.xm(1624700657), StringLookup.xm(1624700657), discountedTotal.ToString(), itemCount.ToString(),
                                                              StringLookup.xm(1624700657), (Val(shippingAmount) + Val(miscFeeAmount)).ToString(), taxAmount, taxAmount, StringLookup.xm(1624700657), refundAmount, StringLookup.xm(1624700657), StringLookup.xm(1624700657), totalAmount, totalAmount,
                                                              couponAmountAbs.ToString(), StringLookup.xm(1624700657), productTotalValue.ToString())

                        ' Coupon is spread over the order lines
                        If couponValue < 0 Then
                            ' Each price record takes a fresh sequence number from
                            ' GetNextSequenceNumber, both this order-level one and every per-line
                            ' one written later.
                            sequenceNumber = OrderDataAccess2.GetNextSequenceNumber(orderRecordId)
                            ' The whole coupon is first recorded as one price record with no line
                            ' number; the per-line records written later carry only the shares.
                            OrderDataAccess2.InsertPriceRecord(orderRecordId, sequenceNumber.ToString(), String.Empty, StringLookup.xm(1624700652), StringLookup.xm(1624700630), StringLookup.xm(1624743808), couponAmountAbs, 0, 0)
                            ' Splits the coupon into equal two-decimal shares and puts the
                            ' remainder on the last line, so the shares add up to the full coupon.
                            ' Example: a 10.00 coupon over 3 lines gives 3.33, 3.33 and 3.34.
                            ' Math.Round rounds halves to even. With no lines there is nothing
                            ' to split across, so both shares stay 0.
                            If itemCount > 0 Then
                                ' itemCount counts every line the service sent, other-type lines
                                ' included, so those lines take a share of the coupon as well.
                                couponPerLine = System.Math.Abs(Math.Round(couponValue / itemCount, 2))
                                ' The last share is the coupon minus all the other shares, so
                                ' rounding never makes the total of the shares drift from the
                                ' coupon.
                                couponLastLine = System.Math.Abs(couponValue) - couponPerLine * (itemCount - 1)
                            Else
                                couponPerLine = 0
                                couponLastLine = 0
                            End If
                        Else
                            couponPerLine = 0
                            couponLastLine = 0
                        End If

                        ' In card mode an order with card codes passes them to LookupOrderField;
                        ' an order without codes goes to GetOrderStatus instead.
                        If DatabaseHelper.Config.GetIntegrationMode() = StringLookup.xm(1624701056) Then
                            If Len(Trim(cardCodes)) > 0 Then
                                OrderDataAccess2.LookupOrderField(orderRecordId, cardCodes)
                            Else
                                OrderDataAccess2.GetOrderStatus(orderRecordId)
                            End If
                        End If

                        ' Gift message
                        If Len(giftMessage) > 0 Then
                            ' The gift message and then the comment each become a note numbered by
                            ' GetNextOrderNumber, with the trimmed text passed twice; an empty
                            ' text writes no note.
                            noteNumber = OrderDataAccess2.GetNextOrderNumber(orderRecordId)
                            OrderDataAccess2.InsertOrderHeader(CLng(orderRecordId), StringLookup.xm(1624700622), noteNumber, orderDate, accountCode, Trim(giftMessage), Trim(giftMessage))
                        End If

                        ' Order comment
                        If Len(orderComments) > 0 Then
                            noteNumber = OrderDataAccess2.GetNextOrderNumber(orderRecordId)
                            OrderDataAccess2.InsertOrderHeader(CLng(orderRecordId), StringLookup.xm(1624700599), noteNumber, orderDate, accountCode, Trim(orderComments), Trim(orderComments))
                        End If

                        ' Detail values start unset so the detail record is written only when at
                        ' least one of them is set. Of the twenty, only detailText1 from extraText
                        ' and detailDate1 from dateText can change here, so a record is written
                        ' exactly when info supplied either value, with the date counting only
                        ' when it parses.
                        Dim detailKey As Long = CLng(orderRecordId)
                        Dim detailAmount1, detailAmount2, detailAmount3, detailAmount4, detailAmount5 As Decimal
                        detailCode1 = Nothing
                        detailCode2 = Nothing
                        detailCode3 = Nothing
                        detailCode4 = Nothing
                        detailCode5 = Nothing
                        detailAmount1 = 0
                        detailAmount2 = 0
                        detailAmount3 = 0
                        detailAmount4 = 0
                        detailAmount5 = 0
                        detailText1 = Nothing
                        detailText2 = Nothing
                        detailText3 = Nothing
                        detailText4 = Nothing
                        detailText5 = Nothing
                        detailDate1 = DateTime.MinValue
                        detailDate2 = DateTime.MinValue
                        detailDate3 = DateTime.MinValue
                        detailDate4 = DateTime.MinValue
                        detailDate5 = DateTime.MinValue

                        If Len(extraText) > 0 Then
                            detailText1 = extraText
                        End If

                        If Len(dateText) > 0 Then
                            ' dateText must parse as a date under the current culture; otherwise
                            ' the date is left unset.
                            Try
                                detailDate1 = CDate(dateText)
                            Catch ex As Exception
                                detailDate1 = DateTime.MinValue
                            End Try
                        End If

                        ' <> Nothing on a String compares with the empty string, so empty text
                        ' counts as unset, and DateTime.MinValue marks an unset date.
                        If detailCode1 <> Nothing Or detailCode2 <> Nothing Or detailCode3 <> Nothing Or detailCode4 <> Nothing Or detailCode5 <> Nothing Or
                           detailAmount1 <> 0 Or detailAmount2 <> 0 Or detailAmount3 <> 0 Or detailAmount4 <> 0 Or detailAmount5 <> 0 Or
                           detailText1 <> Nothing Or detailText2 <> Nothing Or detailText3 <> Nothing Or detailText4 <> Nothing Or detailText5 <> Nothing Or
                           detailDate1 <> DateTime.MinValue Or detailDate2 <> DateTime.MinValue Or detailDate3 <> DateTime.MinValue Or detailDate4 <> DateTime.MinValue Or detailDate5 <> DateTime.MinValue Then
                            OrderDataAccess2.InsertOrderDetail(detailKey, detailCode1, detailCode2, detailCode3, detailCode4, detailCode5, detailAmount1, detailAmount2, detailAmount3, detailAmount4, detailAmount5,
                                                               detailText1, detailText2, detailText3, detailText4, detailText5, detailDate1, detailDate2, detailDate3, detailDate4, detailDate5)
                        End If

                        ' Order lines
                        For itemIndex = 0 To itemCount - 1

                            ' Each line is read again from the response in the same order as the
                            ' first pass, so index n here is the same line that was summed there.
                            itemTransactionType = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).transactionType
                            integrationId = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).IntegrationID
                            sku = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).sku
                            productName = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).productName

                            ' A null or empty product name falls back to the sku before separators
                            ' are removed.
                            If productName = Nothing Or Len(productName) = 0 Then
                                productName = sku
                            End If

                            productName = DatabaseHelper.RemoveSeparators(productName)

                            quantity = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).quantity
                            adjustedPrice = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).adjustedPrice

                            ' adjustedPrice is treated as the line amount, and the unit price is
                            ' that amount divided by the quantity through Val, so 30 over 3 gives
                            ' 10. The text result is reused for the order item, the order record
                            ' and the auto-add submit.
                            unitPrice = (Val(adjustedPrice) / Val(quantity)).ToString()
                            ' A quantity that is not a number cannot be written, so the order fails.
                            If Not IsNumeric(quantity) Then DatabaseHelper.HadError = True

                            itemTaxAmount = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).taxAmount
                            locationId = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).LocationID

                            ' A blank location falls back to storeCode without any check, while a
                            ' location the service sends must pass HasPositiveCount or the order
                            ' fails with a status naming it.
                            If Len(Trim(locationId)) = 0 Then
                                locationId = storeCode
                            ElseIf Not DatabaseHelper.HasPositiveCount(locationId) Then
                                DatabaseHelper.HadError = True
                                statusMessage = StringLookup.xm(1624700573) & locationId
                                entry.SetValue(Now)
                                entry.SetValue(LogLevel.CRITICAL)
                                entry.SetMessage(StringLookup.xm(1624700275) & locationId)
                                logger.WriteEntry(entry)
                            End If

                            Dim optionText As String = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).optionText
                            DatabaseHelper.RemoveSeparators(optionText)

                            ' With AutoAddProducts, line ids of 1 to 20 characters that are classified NORMAL
                            ' and have no record are submitted to OrderRepository, when the quantity
                            ' is a number. A failed submit is only logged.
                            If DatabaseHelper.Config.AutoAddProducts() And IsNumeric(quantity) Then
                                ' The id must be 1 to 20 characters long and classified NORMAL
                                ' before it can be submitted; otherwise, an id without a record
                                ' only writes an event entry.
                                If DatabaseHelper.Config.AutoAddProducts() And Len(integrationId) > 0 And Len(integrationId) < 21 And OrderDataAccess2.ClassifyOrderType(integrationId) = OrderDataAccess2.OrderType.NORMAL Then
                                    If Not DatabaseHelper.HasRecordWithRetry(integrationId) And DatabaseHelper.Config.AutoAddProducts() AndAlso Not OrderRepository.SubmitOrder(integrationId, productName, Decimal.Parse(unitPrice)) Then
                                        entry.SetValue(Now)
                                        entry.SetValue(LogLevel.EVENTS)
                                        entry.SetMessage(StringLookup.xm(1624700253) & integrationId)
                                        logger.WriteEntry(entry)
                                    End If
                                ElseIf Not DatabaseHelper.HasRecordWithRetry(integrationId) Then
                                    entry.SetValue(Now)
                                    entry.SetValue(LogLevel.EVENTS)
                                    entry.SetMessage(StringLookup.xm(1624700222) & integrationId & StringLookup.xm(1624700184))
                                    logger.WriteEntry(entry)
                                End If
                            End If

                            ' A line without an id fails the order. Any other id is classified,
                            ' and the classification adds two rules: a NORMAL id must not have an
                            ' entry, and a GRIDDED id's base, the id cut by TrimToDelimiter, must
                            ' have one.
                            If Len(integrationId) = 0 Then
                                DatabaseHelper.HadError = True
                                statusMessage = StringLookup.xm(1624700363)
                                entry.SetValue(Now)
                                entry.SetValue(LogLevel.ERRORS)
                                entry.SetMessage(StringLookup.xm(1624700341) & orderId)
                                logger.WriteEntry(entry)
                            Else
                                ' The classification is kept in itemType for the two rules below
                                ' and for their log messages.
                                itemType = OrderDataAccess2.ClassifyOrderType(integrationId)

                                If itemType = OrderDataAccess2.OrderType.NORMAL And DatabaseHelper.HasEntryWithRetry(integrationId) Then
                                    DatabaseHelper.HadError = True
                                    entry.SetValue(Now)
                                    entry.SetValue(LogLevel.ERRORS)
                                    entry.SetMessage(StringLookup.xm(1624700295) & integrationId & StringLookup.xm(1624699990) & itemType.ToString())
                                    logger.WriteEntry(entry)
                                    statusMessage = StringLookup.xm(1624699954)
                                End If

                                If itemType = OrderDataAccess2.OrderType.GRIDDED And Not DatabaseHelper.HasEntryWithRetry(OrderDataAccess2.TrimToDelimiter(integrationId)) Then
                                    DatabaseHelper.HadError = True
                                    entry.SetValue(Now)
                                    entry.SetValue(LogLevel.ERRORS)
                                    entry.SetMessage(StringLookup.xm(1624699926) & integrationId & StringLookup.xm(1624699990) & itemType.ToString())
                                    logger.WriteEntry(entry)
                                    statusMessage = StringLookup.xm(1624700129)
                                End If

                                ' When the full id has a record it is used as the item code as it
                                ' stands, and every grid value and segment is cleared. Otherwise
                                ' the item is looked up by its base id.
                                If DatabaseHelper.HasRecordWithRetry(integrationId) Then
                                    itemCode = integrationId
                                    gridFlag = StringLookup.xm(1624753834)
                                    gridType = StringLookup.xm(1624753834)
                                    segment1 = String.Empty
                                    segment2 = String.Empty
                                    segment3 = String.Empty
                                    variantText = String.Empty
                                Else
                                    ' A base with a record but no entry keeps the plain path; a
                                    ' base with an entry turns the line into a gridded one whose
                                    ' three segments are extracted in order.
                                    baseItemCode = OrderDataAccess2.TrimToDelimiter(integrationId)
                                    If DatabaseHelper.HasRecordWithRetry(baseItemCode) Then
                                        If Not DatabaseHelper.HasEntryWithRetry(baseItemCode) Then
                                            itemCode = integrationId
                                            gridFlag = StringLookup.xm(1624753834)
                                            gridType = StringLookup.xm(1624753834)
                                            segment1 = String.Empty
                                            segment2 = String.Empty
                                            segment3 = String.Empty
                                            variantText = String.Empty
                                        Else
                                            ' Each extraction step is given the results of the
                                            ' earlier ones, and the first is given the line's
                                            ' location, so the three calls must run in this order.
                                            segment1 = OrderDataAccess2.ExtractSegment(baseItemCode, integrationId, locationId)
                                            segment2 = OrderDataAccess2.ExtractField(baseItemCode, integrationId, segment1)
                                            segment3 = OrderDataAccess2.ExtractTail(baseItemCode, integrationId, segment1, segment2)
                                            itemCode = baseItemCode
                                            gridFlag = StringLookup.xm(1624757429)
                                            gridType = StringLookup.xm(1624689521)
                                            ' The variant text joins the three segments with the
                                            ' looked-up separator, so segments a, b and c give a,
                                            ' separator, b, separator, c.
                                            variantText = segment1 & StringLookup.xm(1624700101) & segment2 & StringLookup.xm(1624700101) & segment3
                                            ' A segment combination that TryInsertRecord cannot
                                            ' register for this location fails the order, even
                                            ' though the line itself may still look found below.
                                            If Not DatabaseHelper.TryInsertRecord(locationId, itemCode, segment1, segment2, segment3) Then
                                                DatabaseHelper.HadError = True
                                                entry.SetValue(Now)
                                                entry.SetValue(LogLevel.ERRORS)
                                                entry.SetMessage(StringLookup.xm(1624700093) & integrationId)
                                                logger.WriteEntry(entry)
                                                statusMessage = StringLookup.xm(1624700035)
                                            End If
                                        End If
                                    End If
                                    ' Whichever inner branch ran, a line whose full id has no
                                    ' record ends with the base id as its item code. If the base
                                    ' has no record either, itemFound below is False and the line
                                    ' fails.
                                    itemCode = baseItemCode
                                End If

                                ' Decides, together with HadError, whether the line is written;
                                ' the lookup uses the final item code, not the id the service
                                ' sent.
                                itemFound = DatabaseHelper.HasRecordWithRetry(itemCode)
                            End If

                            ' A line is written only if its item was found and nothing in this
                            ' order, on this line or on an earlier one, has set HadError. When the
                            ' id was empty, itemFound may still hold the previous line's result,
                            ' but HadError was set just above, so the line fails either way.
                            If itemFound And Not DatabaseHelper.HadError Then

                                lookupStringLogged = OrderDataAccess2.LookupStringValueLogged(itemCode)
                                lookupText = OrderDataAccess2.RetryLookupText(itemCode)
                                Dim lineTrackingId As Guid = DatabaseHelper.CreateTrackingId()
                                DatabaseHelper.CreateTrackingId()

                                ' The quantity is multiplied by GetScaledValue for this item and
                                ' location, so a scaled value of 12 and a quantity of 2 give 24.
                                ' CDec needs the quantity to be numeric, which the HadError check
                                ' above ensures.
                                availableQuantity = (OrderDataAccess2.GetScaledValue(itemCode, locationId, 1) * CDec(quantity)).ToString()
                                orderedQuantity = quantity
                                shippedQuantity = quantity
                                lineQuantity = quantity

                                ' The coupon share is taken off the line amount by position. A
                                ' 10.00 coupon over lines of 30, 20 and 15 gives 26.67, 16.67 and
                                ' 11.66, the last line taking the 3.34 remainder.
                                linePrice = CDec(adjustedPrice)

                                ' Without a coupon both shares are 0 and the line keeps its full
                                ' adjusted price.
                                If couponValue < 0 Then
                                    If itemIndex < itemCount - 1 Then
                                        linePrice = linePrice - couponPerLine
                                    Else
                                        linePrice = linePrice - couponLastLine
                                    End If
                                End If

                                zeroText = StringLookup.xm(1624750895)
                                itemCategory = OrderDataAccess2.LookupItemCategory(itemCode)
                                itemUnit = OrderDataAccess2.LookupItemVendor(itemCode)

                                ' Lines are numbered from 1 as itemIndex + 1, the same numbers the
                                ' order record, the extended record and the per-line price record
                                ' written next use. The unit price is passed as an absolute value,
                                ' while adjustedPrice and the coupon-reduced linePrice go in
                                ' signed, along with the line's own tax, lineFlag and the
                                ' configured price level.
                                OrderDataAccess2.InsertOrderItem(orderRecordId, (itemIndex + 1).ToString(), DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId(), salesOrderNumber, StringLookup.xm(1624700813), variantText, System.Math.Abs(CDec(unitPrice)).ToString(), itemCode, System.Math.Abs(CDec(unitPrice)).ToString(),
                                                     String.Empty, System.Math.Abs(CDec(unitPrice)).ToString(), availableQuantity, locationId, System.Math.Abs(CDec(unitPrice)).ToString(), locationId, productName, OrderDataAccess2.LookupTextValue(itemCode), OrderDataAccess2.LookupNameValue(itemCode), OrderDataAccess2.LookupStringNoLog(itemCode),
                                                     orderedQuantity, StringLookup.xm(1624736810), StringLookup.xm(1624736810), OrderDataAccess2.RetryLookupStringValue(itemCode), StringLookup.xm(1624750895), String.Empty, linePrice.ToString(), OrderDataAccess2.RetryLookupValue(itemCode), trackingRecord, accountCode,
                                                     String.Empty, itemUnit, System.Math.Abs(CDec(unitPrice)).ToString(), StringLookup.xm(1624750895), StringLookup.xm(1624750887), String.Empty, gridFlag, String.Empty, String.Empty, itemCategory,
                                                     itemCategory, StringLookup.xm(1624757429), String.Empty, gridType, String.Empty, shippedQuantity, zeroText, lookupText, String.Empty, String.Empty,
                                                     StringLookup.xm(1624700657), StringLookup.xm(1624700657), lineTrackingId.ToString(), String.Empty, segment1, segment2, segment3, OrderDataAccess2.GetScaledValue(itemCode, locationId, 1).ToString(), String.Empty, StringLookup.xm(1624750895),
                                                     StringLookup.xm(1624753834), String.Empty, adjustedPrice, linePrice.ToString(), String.Empty, StringLookup.xm(1624753834), lineFlag, DatabaseHelper.Config.GetPriceLevel(), noValue, OrderDataAccess2.GetScaledValue(itemCode, locationId, 1).ToString(),
                                                     StringLookup.xm(1624750895), String.Empty, StringLookup.xm(1624700657), StringLookup.xm(1624699749), StringLookup.xm(1624753834), adjustedPrice, lookupStringLogged, adjustedPrice, lineQuantity, StringLookup.xm(1624750895),
                                                     StringLookup.xm(1624750895), StringLookup.xm(1624750895), StringLookup.xm(1624750895), StringLookup.xm(1624750895), lineQuantity, String.Empty, itemTaxAmount, itemTaxAmount)

                                ' The companion order record receives the quantity, the unit price
                                ' text unchanged, in contrast to the absolute value above, and the
                                ' three segments set for this line.
                                OrderDataAccess2.InsertOrderRecord(orderRecordId, (itemIndex + 1).ToString(), StringLookup.xm(1624737716), String.Empty, String.Empty, String.Empty, StringLookup.xm(1624699749), StringLookup.xm(1624699741), StringLookup.xm(1624699722), StringLookup.xm(1624736810), quantity, unitPrice, segment1, segment2, segment3)

                                ' The extended record is written only for items with an entry; for
                                ' a NORMAL line such an entry would already have failed the order,
                                ' so these records come from the other item types.
                                If DatabaseHelper.HasEntryWithRetry(itemCode) Then
                                    OrderDataAccess2.InsertOrderRecordExtended(orderRecordId, (itemIndex + 1).ToString(), segment1, segment2, segment3, quantity, quantity, StringLookup.xm(1624750895), StringLookup.xm(1624750895), quantity,
                                                                              StringLookup.xm(1624750895), StringLookup.xm(1624750895), StringLookup.xm(1624750895), StringLookup.xm(1624750895), quantity, StringLookup.xm(1624750895))
                                End If

                                ' The per-line price record carries the same line number as the
                                ' order item, with couponPerLine on every line but the last and
                                ' couponLastLine on the last.
                                If couponValue < 0 Then
                                    sequenceNumber = OrderDataAccess2.GetNextSequenceNumber(orderRecordId)
                                    If itemIndex < itemCount - 1 Then
                                        OrderDataAccess2.InsertPriceRecord(orderRecordId, sequenceNumber.ToString(), (itemIndex + 1).ToString(), StringLookup.xm(1624700652), StringLookup.xm(1624700630), StringLookup.xm(1624743808), couponPerLine, 0, 0)
                                    Else
                                        OrderDataAccess2.InsertPriceRecord(orderRecordId, sequenceNumber.ToString(), (itemIndex + 1).ToString(), StringLookup.xm(1624700652), StringLookup.xm(1624700630), StringLookup.xm(1624743808), couponLastLine, 0, 0)
                                    End If
                                End If

                            Else
                                ' Setting the loop counter to its last value makes Next end the
                                ' loop after this pass, so no further lines are written, and the
                                ' HadError set here sends the order to the delete branch.
                                itemIndex = itemCount - 1
                                DatabaseHelper.HadError = True
                                entry.SetValue(Now)
                                entry.SetValue(LogLevel.ERRORS)
                                entry.SetMessage(StringLookup.xm(1624699714) & itemCode & StringLookup.xm(1624699702) & orderId & StringLookup.xm(1624699679))
                                logger.WriteEntry(entry)
                                statusMessage = StringLookup.xm(1624699663)
                            End If

                            DatabaseHelper.ReadIntegerValue(itemCode)

                        Next

                        ' Shipping and fee charges, order totals
                        If Not DatabaseHelper.HadError Then
                            ' Runs only for an order with no error. Any exception inside, such as
                            ' a charge code that CInt cannot convert, sets HadError, so the order
                            ' is deleted and confirmed with a status text instead of saved.
                            Try
                                Try
                                    ' Shipping as a percentage of the product amount, so 10 over
                                    ' 200 gives 5. A product amount of zero makes the Decimal
                                    ' division raise, and the Catch turns the result into 0.
                                    shippingPercent = CDec(shippingAmount) * 100 / CDec(productAmount)
                                Catch ex As Exception
                                    shippingPercent = 0
                                End Try

                                ' When shipping and the misc fee share one charge code they go in
                                ' as a single charge with a combined percentage, so 10 plus 2 over
                                ' 200 gives 6.
                                If DatabaseHelper.Config.GetShippingChargeCode() = DatabaseHelper.Config.GetMiscChargeCode() Then
                                    Try
                                        shippingPercent = (CDec(shippingAmount) + CDec(miscFeeAmount)) * 100 / CDec(productAmount)
                                    Catch ex As Exception
                                        shippingPercent = 0
                                    End Try
                                    OrderDataAccess2.InsertItem(CLng(orderRecordId), StringLookup.xm(1624700813), CInt(DatabaseHelper.Config.GetShippingChargeCode()), StringLookup.xm(1624699892), CDec(shippingAmount) + CDec(miscFeeAmount), shippingPercent, 0)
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
                                    OrderDataAccess2.InsertItem(CLng(orderRecordId), StringLookup.xm(1624700813), CInt(DatabaseHelper.Config.GetShippingChargeCode()), StringLookup.xm(1624699892), CDec(shippingAmount), shippingPercent, 0)
                                    ' On separate codes the shipping charge is always written,
                                    ' even at zero, and the misc fee only when it is above zero.
                                    If miscFee > 0 Then
                                        OrderDataAccess2.InsertItem(CLng(orderRecordId), StringLookup.xm(1624700813), CInt(DatabaseHelper.Config.GetMiscChargeCode()), StringLookup.xm(1624699892), CDec(miscFeeAmount), miscFeePercent, 0)
                                    End If
                                End If

                                ' The archive call and the report read the misc fee straight from
                                ' the response, not from these variables.
                                miscFeeAmount = StringLookup.xm(1624750895)
                                miscFee = 0
                                shippingPercent = 0
                                miscFeePercent = 0

                                ' All five slots are zeroed first, so only the one matching GetShippingChargeCode
                                ' holds the shipping amount.
                                totals.SetCharge1(0D)
                                totals.SetCharge2(0D)
                                totals.SetCharge3(0D)
                                totals.SetCharge4(0D)
                                totals.SetCharge5(0D)

                                ' If the configured shipping charge code matches none of the five
                                ' looked-up values, shipping lands in no slot and stays out of the
                                ' total.
                                If DatabaseHelper.Config.UseOrderTotals() Then
                                    totals.LoadFromOrder(response, orderIndex)
                                    shippingChargeCode = DatabaseHelper.Config.GetShippingChargeCode()
                                    Select Case shippingChargeCode
                                        Case StringLookup.xm(1624736810)
                                            totals.SetCharge1(CDec(shippingAmount))
                                        Case StringLookup.xm(1624750887)
                                            totals.SetCharge2(CDec(shippingAmount))
                                        Case StringLookup.xm(1624736320)
                                            totals.SetCharge3(CDec(shippingAmount))
                                        Case StringLookup.xm(1624750879)
                                            totals.SetCharge4(CDec(shippingAmount))
                                        Case StringLookup.xm(1624750871)
                                            totals.SetCharge5(CDec(shippingAmount))
                                    End Select
                                End If

                                totals.SetOrderId(CLng(orderRecordId))
                                totals.SetDocumentType(StringLookup.xm(1624700813))
                                ' Subtotal and net start equal, and CalculateSubtotal is called
                                ' once for each of them.
                                totals.SetSubtotal(totals.CalculateSubtotal(response, orderIndex))
                                totals.SetNetAmount(totals.CalculateSubtotal(response, orderIndex))

                                ' Only net is reduced, and only when the type of the last line
                                ' read above is xm(1624700780) and the coupon is above zero and
                                ' below net: net 100 with a coupon of 5 gives 95, while a coupon
                                ' of 150 leaves 100.
                                If itemTransactionType = StringLookup.xm(1624700780) And System.Math.Abs(couponAmountAbs) > 0 And System.Math.Abs(couponAmountAbs) < totals.GetNetAmount() Then
                                    totals.SetNetAmount(totals.GetNetAmount() - System.Math.Abs(couponAmountAbs))
                                End If

                                totals.SetExtra1(0D)
                                totals.SetExtra2(0D)
                                totals.SetExtra3(0D)
                                ' The order tax goes into all four tax fields, while the taxable
                                ' amount comes from CalculateTaxable.
                                totals.SetTaxableAmount(totals.CalculateTaxable(response, orderIndex))
                                totals.SetTax1(CDec(taxAmount))
                                totals.SetTax2(CDec(taxAmount))
                                totals.SetTax3(CDec(taxAmount))
                                totals.SetTax4(CDec(taxAmount))
                                ' The total adds net, the five charges and the three extras zeroed
                                ' above, so tax is not part of it; net 95 with shipping 10 in one
                                ' slot gives 105.
                                totals.SetTotal(totals.GetNetAmount() + totals.GetCharge1() + totals.GetCharge2() + totals.GetCharge3() + totals.GetCharge4() + totals.GetCharge5() + totals.GetExtra1() + totals.GetExtra2() + totals.GetExtra3())

                                ' The totals are handed over together with the configured store
                                ' code, after every field above has been set.
                                OrderDataAccess2.LoadOrderInto(DatabaseHelper.Config.GetStoreCode(), totals)

                            Catch ex As Exception
                                DatabaseHelper.HadError = True
                                entry.SetValue(Now)
                                entry.SetValue(LogLevel.CRITICAL)
                                entry.SetMessage(ex.Message)
                                logger.WriteEntry(entry)
                            End Try
                        End If

                        ' Confirm the order to the web service
                        If Not DatabaseHelper.HadError Then

                            ' On success the status is the sales order number, and it is this
                            ' exact text that ConfirmOrders receives and that the reply is
                            ' compared against.
                            statusMessage = salesOrderNumber

                            ' Without ConfirmOrdersOnline, the order stays in the database unconfirmed, and only
                            ' the notice e-mail and log entry are produced.
                            If DatabaseHelper.Config.ConfirmOrdersOnline() Then

                                ' The service reply counts as success only when it equals the
                                ' status sent plus the suffix from xm(1624700510), the same suffix
                                ' checked for ConfirmCustomers. Any other reply, an error text
                                ' included, leads to deletion of the order.
                                confirmResult = OrderDataAccess2.ConfirmOrders(transactionId, statusMessage, transactionId)

                                If confirmResult = statusMessage & StringLookup.xm(1624700510) Then

                                    entry.SetValue(Now)
                                    entry.SetValue(LogLevel.EVENTS)
                                    entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699884) & statusMessage)
                                    logger.WriteEntry(entry)

                                    ' This notice carries the order id and the new sales order
                                    ' number and needs both EmailEnabled and EmailOnDuplicate.
                                    If DatabaseHelper.Config.EmailEnabled() And DatabaseHelper.Config.EmailOnDuplicate() Then
                                        DatabaseHelper.SendEmail(DatabaseHelper.Config.GetEmailFrom(), DatabaseHelper.Config.GetEmailTo(), StringLookup.xm(1624699859) & orderId & StringLookup.xm(1624699834), StringLookup.xm(1624699859) & orderId & StringLookup.xm(1624699816) & salesOrderNumber)
                                    End If

                                    ' Only orders the service confirmed are archived. Amounts are
                                    ' converted again from the received text, the coupon keeps the
                                    ' sign it arrived with, and the misc fee is read from the
                                    ' response.
                                    OrderArchive.ArchiveOrder(transactionId, orderTransactionType, orderId, customerOrderId, storeId, orderDate, chargeDate, shipMethod, cardType, CDec(taxAmount), CDec(shippingAmount), CDec(productAmount), CDec(Val(couponAmount)), CDec(totalAmount), giftMessage, webStoreId, statusMessage, info, CDec(response.GetNewOrdersResult(orderIndex).miscFeeAmount))

                                    entry.SetValue(Now)
                                    entry.SetValue(LogLevel.EVENTS)
                                    entry.SetMessage(StringLookup.xm(1624699512) & transactionId & StringLookup.xm(1624699486) & statusMessage & StringLookup.xm(1624699469) & transactionId & StringLookup.xm(1624699447) & confirmResult)
                                    logger.WriteEntry(entry)

                                    ' Order of steps: RunPostProcedure procedure, then save, then RunAltProcedure
                                    ' procedure.
                                    If DatabaseHelper.Config.RunPostProcedure() Then
                                        OrderDataAccess2.ExecuteProcedureWithLog(CLng(orderRecordId))
                                    End If

                                    OrderDataAccess2.SaveWithRetry(CLng(orderRecordId), StringLookup.xm(1624753834), False)

                                    If DatabaseHelper.Config.RunAltProcedure() Then
                                        OrderDataAccess2.ExecuteAltProcedureWithLog(CLng(orderRecordId))
                                    End If

                                Else
                                    ' The rejected reply itself is logged before the order is
                                    ' removed.
                                    entry.SetValue(Now)
                                    entry.SetValue(LogLevel.EVENTS)
                                    entry.SetMessage(confirmResult)
                                    logger.WriteEntry(entry)

                                    ' A rejected confirmation removes the whole order, header and
                                    ' lines together, through its record id.
                                    OrderDataAccess2.DeleteByKey(CLng(orderRecordId))

                                    entry.SetValue(Now)
                                    entry.SetValue(LogLevel.EVENTS)
                                    entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699411))
                                    logger.WriteEntry(entry)
                                End If

                            Else
                                ' Without online confirmation the sales order number is not sent
                                ' to the service; the notice sent here contains only the order id.
                                If DatabaseHelper.Config.EmailEnabled() And DatabaseHelper.Config.EmailOnDuplicate() Then
                                    DatabaseHelper.SendEmail(DatabaseHelper.Config.GetEmailFrom(), DatabaseHelper.Config.GetEmailTo(), StringLookup.xm(1624699859) & orderId & StringLookup.xm(1624699834), StringLookup.xm(1624699859) & orderId & StringLookup.xm(1624699399))
                                End If

                                entry.SetValue(Now)
                                entry.SetValue(LogLevel.EVENTS)
                                entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699609))
                                logger.WriteEntry(entry)
                            End If

                        Else
                            ' Every order that reaches this branch is removed by its record id,
                            ' whatever step raised HadError.
                            OrderDataAccess2.DeleteByKey(CLng(orderRecordId))

                            entry.SetValue(Now)
                            entry.SetValue(LogLevel.EVENTS)
                            entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699411))
                            logger.WriteEntry(entry)

                            ' When no earlier status was set, this one is set when the check on
                            ' the default payment code passes and the customer is not locked.
                            If Len(statusMessage) = 0 AndAlso DatabaseHelper.IsRecordApproved(DatabaseHelper.Config.GetDefaultPaymentCode()) And Not DatabaseHelper.IsRecordLocked(customerId) Then
                                ' Reached only when no status was set earlier and both record
                                ' checks agreed. And binds tighter than AndAlso, so neither check
                                ' runs when a status is already set.
                                statusMessage = StringLookup.xm(1624699570)
                            End If

                            ' The fallback status makes sure the service never receives an empty
                            ' status for a failed order.
                            If Len(statusMessage) = 0 Then
                                statusMessage = StringLookup.xm(1624699544)
                            End If

                            ' The failure notice carries the order id and the status chosen above
                            ' and needs both EmailEnabled and EmailOnError.
                            If DatabaseHelper.Config.EmailEnabled() And DatabaseHelper.Config.EmailOnError() Then
                                DatabaseHelper.SendEmail(DatabaseHelper.Config.GetEmailFrom(), DatabaseHelper.Config.GetEmailTo(), StringLookup.xm(1624699859) & orderId & StringLookup.xm(1624699534), StringLookup.xm(1624699859) & orderId & StringLookup.xm(1624699256) & statusMessage)
                            End If

                            ' The failed order is still confirmed to the service with its error
                            ' status, and the reply only chooses which log text is written.
                            confirmResult = OrderDataAccess2.ConfirmOrders(transactionId, statusMessage, transactionId)

                            If confirmResult = statusMessage & StringLookup.xm(1624700510) Then
                                entry.SetValue(Now)
                                entry.SetValue(LogLevel.INFORMATIONAL)
                                entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699238) & salesOrderNumber)
                                logger.WriteEntry(entry)

                                entry.SetValue(Now)
                                entry.SetValue(LogLevel.EVENTS)
                                entry.SetMessage(StringLookup.xm(1624699512) & transactionId & StringLookup.xm(1624699486) & statusMessage & StringLookup.xm(1624699469) & transactionId & StringLookup.xm(1624699447) & confirmResult)
                                logger.WriteEntry(entry)
                            Else
                                entry.SetValue(Now)
                                entry.SetValue(LogLevel.INFORMATIONAL)
                                entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699200) & salesOrderNumber)
                                logger.WriteEntry(entry)

                                entry.SetValue(Now)
                                entry.SetValue(LogLevel.EVENTS)
                                entry.SetMessage(StringLookup.xm(1624699512) & transactionId & StringLookup.xm(1624699486) & statusMessage & StringLookup.xm(1624699469) & transactionId & StringLookup.xm(1624699447) & confirmResult)
                                logger.WriteEntry(entry)
                            End If

                            ' Clearing here means the report and transaction-type blocks below
                            ' start without this order's error state.
                            DatabaseHelper.HadError = False
                            statusMessage = String.Empty
                        End If

                    Else
                        ' An order already on record is only logged; it is neither rebuilt nor
                        ' confirmed again.
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.INFORMATIONAL)
                        entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699174))
                        logger.WriteEntry(entry)
                    End If

                End If

                ' Totals do not match: report the order
                If (totalsMismatch Or DatabaseHelper.Config.ReportMismatches()) And orderTransactionType <> StringLookup.xm(1624700787) Then
                    ' The block also runs for orders that matched when ReportMismatches is on. The
                    ' report is then built, but only the parse-error step acts, since logging,
                    ' e-mail and confirmation all require a mismatch.
                    errorReport = String.Empty

                    ' The mismatch event is logged before the report text is built, so it is
                    ' written even when the report later cannot be sent.
                    If totalsMismatch Then
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.EVENTS)
                        entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699142))
                        logger.WriteEntry(entry)
                    End If

                    ' Each failing check overwrites the opening text and the status, so the last
                    ' failure wins; in card mode a failing card check replaces the text and status
                    ' of the total checks.
                    If DatabaseHelper.Config.GetIntegrationMode() = StringLookup.xm(1624737068) Then
                        If productTotal <> expectedProductTotal Then
                            errorReport = StringLookup.xm(1624699366)
                            statusMessage = StringLookup.xm(1624699328)
                        End If
                        If CDec(totalAmount) <> computedOrderTotal Then
                            errorReport = StringLookup.xm(1624699308)
                            statusMessage = StringLookup.xm(1624699328)
                        End If
                    ElseIf DatabaseHelper.Config.GetIntegrationMode() = StringLookup.xm(1624701056) Then
                        If productTotal <> expectedProductTotal Then
                            errorReport = StringLookup.xm(1624699366)
                            statusMessage = StringLookup.xm(1624699328)
                        End If
                        If CDec(totalAmount) <> computedOrderTotal Then
                            errorReport = StringLookup.xm(1624699308)
                            statusMessage = StringLookup.xm(1624699328)
                        End If
                        ' The card check compares the summed card rows with the numeric order
                        ' total read from the header.
                        If cardTotal <> orderTotal Then
                            errorReport = StringLookup.xm(1624699273)
                            statusMessage = StringLookup.xm(1624698984)
                        End If
                    End If

                    ' With no failing check, for example a matched order reported under
                    ' ReportMismatches, the status falls back to the same looked-up value used on
                    ' the error path.
                    If Len(statusMessage) = 0 Then
                        statusMessage = StringLookup.xm(1624699544)
                    End If

                    ' Each field is appended as a looked-up label, the value and the separator
                    ' from xm(1624766919); both dates use the short date format of the current
                    ' culture.
                    errorReport = errorReport & StringLookup.xm(1624698953) & transactionId & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624698930) & orderTransactionType & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624698917) & orderId & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624698900) & customerOrderId & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624699135) & storeId & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624699118) & orderDate.ToShortDateString() & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624699103) & chargeDate.ToShortDateString() & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624699085) & shipMethod & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624699059) & cardType & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624699043) & taxAmount & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624699024) & shippingAmount & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624698746) & productAmount & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624698735) & couponAmount & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624698707) & response.GetNewOrdersResult(orderIndex).miscFeeAmount & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624698692) & totalAmount & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624698667) & giftMessage & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624698654) & webStoreId & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624698636) & info & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624698873) & itemCount.ToString() & StringLookup.xm(1624766919)
                    errorReport = errorReport & StringLookup.xm(1624698862) & productLineTotal.ToString() & StringLookup.xm(1624766919)

                    ' One entry per line gives its id, quantity, unit price and adjusted price,
                    ' with the unit price computed again as the adjusted price over the quantity.
                    For itemIndex = 0 To itemCount - 1

                        itemTransactionType = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).transactionType
                        integrationId = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).IntegrationID
                        sku = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).sku
                        productName = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).productName

                        If productName = Nothing Or Len(productName) = 0 Then
                            productName = sku
                        End If

                        productName = DatabaseHelper.RemoveSeparators(productName)

                        quantity = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).quantity
                        adjustedPrice = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).adjustedPrice

                        unitPrice = (Val(adjustedPrice) / Val(quantity)).ToString()

                        itemTaxAmount = response.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).taxAmount

                        errorReport = errorReport & StringLookup.xm(1624698816) & integrationId & StringLookup.xm(1624698799) & quantity & StringLookup.xm(1624698774) & unitPrice & StringLookup.xm(1624698494) & adjustedPrice & StringLookup.xm(1624766919)

                    Next

                    ' A mismatch is written to the error log, mailed only with EmailEnabled and EmailOnError, and
                    ' confirmed back to the service with its status either way.
                    If totalsMismatch Then

                        ' The error log gets the complete report plus one more separator, whether
                        ' or not e-mail is enabled.
                        LogFile.AppendErrorLog(StringLookup.xm(1624698458), errorReport & StringLookup.xm(1624766919))

                        If DatabaseHelper.Config.EmailEnabled() And DatabaseHelper.Config.EmailOnError() Then

                            DatabaseHelper.SendEmail(DatabaseHelper.Config.GetEmailFrom(), DatabaseHelper.Config.GetEmailTo(), StringLookup.xm(1624698445), errorReport & StringLookup.xm(1624698400) & statusMessage)

                        End If

                        ' The reply only decides which log text is written; nothing in the
                        ' database changes for a reported order.
                        confirmResult = OrderDataAccess2.ConfirmOrders(transactionId, statusMessage, transactionId)

                        If confirmResult = statusMessage & StringLookup.xm(1624700510) Then
                            entry.SetValue(Now)
                            entry.SetValue(LogLevel.EVENTS)
                            entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699238) & salesOrderNumber)
                            logger.WriteEntry(entry)
                        Else
                            entry.SetValue(Now)
                            entry.SetValue(LogLevel.EVENTS)
                            entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699200) & salesOrderNumber)
                            logger.WriteEntry(entry)
                        End If

                    End If

                    DatabaseHelper.Config.ReportMismatches()

                    ' A card-data parse error is passed on through RunTwoParamScalar with the
                    ' transaction and order ids. This happens only inside this block, so it needs
                    ' a mismatch or ReportMismatches to run at all.
                    If DatabaseHelper.HasParseError Then
                        DatabaseHelper.RunTwoParamScalar(transactionId, orderId)
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.EVENTS)
                        entry.SetMessage(StringLookup.xm(1624698399) & orderId & StringLookup.xm(1624698374))
                        logger.WriteEntry(entry)
                    End If

                End If

                ' Orders of transaction type xm(1624700787) are never imported: they are confirmed
                ' with the fixed status from xm(1624698531), the reply is logged, and the shared
                ' error state is cleared.
                If orderTransactionType = StringLookup.xm(1624700787) Then

                    entry.SetValue(Now)
                    entry.SetValue(LogLevel.EVENTS)
                    entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624698592))
                    logger.WriteEntry(entry)

                    statusMessage = StringLookup.xm(1624698531)
                    confirmResult = OrderDataAccess2.ConfirmOrders(transactionId, statusMessage, transactionId)

                    If confirmResult = statusMessage & StringLookup.xm(1624700510) Then
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.EVENTS)
                        entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699238) & salesOrderNumber)
                        logger.WriteEntry(entry)
                    Else
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.EVENTS)
                        entry.SetMessage(StringLookup.xm(1624700805) & orderId & StringLookup.xm(1624699200) & salesOrderNumber)
                        logger.WriteEntry(entry)
                    End If

                    ' Cleared so that nothing from this order reaches the next one before the
                    ' per-order reset at the top of the loop.
                    DatabaseHelper.HadError = False
                    statusMessage = String.Empty

                End If

            Next

        End If

        ' Both clients are closed only after the whole pass has finished.
        BelviLio.AppState.CloseClient(client)
        BelviLio.AppState.CloseClient(confirmClient)
        Return True

    End Function

    ''' <summary>
    ''' Reads the stored value of the counter named serialName, builds the next value by
    ''' incrementing its trailing run of digits, writes that back and returns the value it read, so
    ''' each call hands out the stored value and moves the stored one forward. A failed read returns
    ''' an empty string without writing, and ProcessNewOrders treats an empty result as a failed
    ''' order.
    ''' </summary>
    Public Function GetNextTransactionId(ByVal serialName As String) As String
        Dim digits, character As String
        Dim entry As ActivityLogger.LogEntry
        Dim index As Integer
        Dim con As SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim queryStr As String
        Dim digitLength As Integer
        Dim sequenceNumValue As String
        Dim valueLength As Integer
        Dim log As New ActivityLogger

        entry = New ActivityLogger.LogEntry
        entry.SetValue(Now)
        entry.SetValue(StringLookup.xm(1624698509))

        ' The connection and command are reused for the read and for the write, and the connection
        ' is opened and closed around each statement, in the Catch paths too.
        con = New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        cmd = New SqlClient.SqlCommand

        queryStr = String.Empty
        Dim newValue As String = String.Empty
        Dim prefix As String = String.Empty
        digits = String.Empty

        cmd.Connection = con
        ' The query text is built from looked-up pieces, the value of Config.bac() and serialName.
        cmd.CommandText = StringLookup.xm(1624698219) & DatabaseHelper.Config.bac() & StringLookup.xm(1624698187) & serialName & StringLookup.xm(1624767162)

        Dim paddedLength As Integer

        Try
            con.Open()
            ' If the read raises, the function returns an empty string without writing back.
            queryStr = CStr(cmd.ExecuteScalar())
            con.Close()
        Catch ex As Exception
            con.Close()
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            log.WriteEntry(entry)
            Return queryStr
        End Try

        'Initialize
        valueLength = Len(queryStr)

        ' Collect the trailing digits of the last value, from the right until a non digit is found.
        For index = 1 To valueLength

            ' Index 1 reads the last character, index 2 the one before it, and so on; each
            ' accepted character goes in front of digits, so the run keeps its order. If every
            ' character is accepted the prefix below is empty.
            character = Mid(queryStr, valueLength + 1 - index, 1)

            ' The ten looked-up values compared here are the only characters the run may contain;
            ' the first character that matches none of them ends the scan.
            If Not (character = StringLookup.xm(1624750895) Or character = StringLookup.xm(1624736810) Or character = StringLookup.xm(1624750887) Or character = StringLookup.xm(1624736320) Or character = StringLookup.xm(1624750879) Or character = StringLookup.xm(1624750871) Or character = StringLookup.xm(1624698138) Or character = StringLookup.xm(1624698130) Or character = StringLookup.xm(1624698122) Or character = StringLookup.xm(1624698114)) Then
                Exit For
            End If

            digits = character & digits

        Next

        ' Get number length
        digitLength = Len(digits)

        ' Prefix part of the value
        prefix = Left(queryStr, valueLength - digitLength)

        ' Add one to the number
        sequenceNumValue = (Val(digits) + 1).ToString()

        ' Val of an empty run is 0, so a value with no trailing run gets 1 appended. A run whose
        ' Val is 99 becomes 100, and since the new number is longer, the run grows by one
        ' character.
        paddedLength = Len(sequenceNumValue)

        ' Add padding from the left if the last number was padded with 0 in the front
        If paddedLength < digitLength Then
            ' A run four characters long whose Val is 41 becomes 42, which has two characters, so
            ' two copies of the looked-up padding value go in front to keep the run four
            ' characters long.
            digits = String.Empty
            For index = 1 To digitLength - paddedLength
                digits &= StringLookup.xm(1624750895)
            Next
            digits &= sequenceNumValue
        Else
            ' When the new number is as long as the old run or longer, it replaces the run without
            ' padding.
            digits = sequenceNumValue
        End If

        ' Everything left of the trailing run is kept unchanged in front of the new number.
        newValue = prefix & digits

        ' The write uses the same counter name as the read, so the incremented value goes back to
        ' the record that was read.
        cmd.CommandText = StringLookup.xm(1624767506) & DatabaseHelper.Config.bac() & StringLookup.xm(1624698362) & newValue & StringLookup.xm(1624698319) & serialName & StringLookup.xm(1624767162)

        Try
            con.Open()
            ' A failed write is only logged, and the value read is still returned, so a later call
            ' can read that same value again.
            cmd.ExecuteScalar()
            con.Close()
        Catch ex As Exception
            con.Close()
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            log.WriteEntry(entry)
        End Try

        ' The value returned is the one read before the increment, not newValue.
        Return queryStr

    End Function

End Module
