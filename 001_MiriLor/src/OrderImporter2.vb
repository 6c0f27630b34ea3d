Imports System.Threading

''' <summary>
''' Imports web-store orders into the point-of-sale database, with an optional mirror copy under the
''' secondary company.
''' </summary>
Module OrderImporter2

    ''' <summary>
    ''' Fetches new web-store orders, checks each one's totals, resolves or creates its customer,
    ''' and writes the order, lines, payments and charges. Each order is then confirmed or rejected
    ''' back to the store. defaultLocation is the item location used when a line has none.
    ''' </summary>
    Public Function ProcessNewOrders(ByVal defaultLocation As String) As Boolean

        ' All working variables live at function scope, so a value set for one order or one item
        ' line stays in place for the next unless a statement below resets it. Several rules
        ' depend on this carry-over, among them mirrorCustomerId, itemTransactionType,
        ' shipViaCode, paymentCode and the unit fields. A new variable that must start fresh for
        ' each order therefore needs its own reset inside the order loop.
        Dim itemCode As String = Nothing
        ' Sum of the amount column of the parsed payment rows in payment-row mode. It is reset
        ' just before each parse and compared with grandTotal, both in the totals check and in the
        ' mismatch report.
        Dim glTotal As Decimal
        ' Tracking id of the main order. The header receives it as text, and the companion record
        ' written right after the header receives the Guid itself.
        Dim orderGuid As Guid
        Dim itemFound As Boolean
        ' One log entry object serves every log write in the call. Each write sets only the fields
        ' it needs and then writes, so a write that sets no new time or level reuses the values
        ' left by the previous write.
        Dim entry As ActivityLogger.LogEntry
        Dim orderIndex As Integer
        ' Holds the whole fetched batch. Every order and item field is read from it by index, so
        ' all fetched orders stay in memory until the call ends.
        Dim newOrders As OrderTasks.GetNewOrdersResponse
        Dim orderId As String
        Dim giftCardAmount As String
        Dim logger As ActivityLogger
        Dim errorMessage As String
        Dim itemIndex As Integer
        ' Id of the mirror order. It is allocated once for each new order and keeps the previous
        ' order's value until then.
        Dim mirrorOrderId As String = Nothing
        ' Text of the per-order report. It is rebuilt from an empty string each time the report
        ' block runs.
        Dim mismatchReport As String
        ' A single totals object serves all orders. Its charge and extra slots are cleared before
        ' each order's values are set, so amounts from an earlier order cannot leak into a later
        ' total.
        Dim totals As OrderTotals
        Dim customerPONumber As String
        Dim productId As String
        ' Ticket code of the main order. It is upper-cased, limited to 15 characters and checked
        ' against existing registrations before anything is written.
        Dim ticketNumber As String
        Dim paymentCode As String
        Dim totalAmount As String
        ' Identifier written in the ticket position of the mirror order header and sent back to
        ' the store on success. It is not reset per order, so it keeps its last value when the
        ' secondary company is off.
        Dim mirrorCustomerId As String
        Dim transactionId As String
        Dim customerId As String
        Dim orderDate As Date
        Dim quantity As String
        Dim itemLocation As String
        ' Balance data for one written line, recreated for each line and copied into the loyalty
        ' transactions.
        Dim balance As BalanceInfo
        Dim giftCardNumber As String
        Dim glCode As String
        Dim shippingAmount As String
        Dim shopperId As String
        Dim customerRecord As CustomerRepository.CustomerRecord
        Dim taxAmount As String
        Dim unitPrice As String
        Dim record As DataRecord
        Dim adjustedPrice As String
        Dim productName As String
        ' The three grid segments of an item line. Grid items receive extracted values, directly
        ' resolved items receive a lookup text, and unit-suffix items receive empty strings.
        Dim segment1 As String
        Dim confirmResult As String
        Dim rowIndex As Integer
        Dim unitCode As String
        ' Always zero or positive once parsed, because the parse takes the absolute value.
        Dim loyaltyAmount As Decimal
        Dim email As String
        Dim segment2 As String
        Dim miscAmount As String
        ' A fresh transaction object is created for every written line, so each array slot refers
        ' to its own object.
        Dim mirrorTransaction As LoyaltyRepository.Transaction
        Dim billFirstName As String
        Dim billLastName As String
        Dim segment3 As String
        Dim billName As String
        Dim productAmount As String
        ' Always zero or negative once parsed. couponTotal holds the same amount as a positive
        ' number.
        Dim couponAmount As Decimal
        Dim unitType As String
        Dim transaction As LoyaltyRepository.Transaction
        ' Number of item lines in the current order. It can be zeroed in the first item pass, it
        ' sizes the loyalty arrays, and it is written into the header adjustment rows.
        Dim itemCount As Integer
        Dim billState As String
        Dim itemTransactionType As String
        Dim totalsMismatch As Boolean
        Dim rowAmount As String
        Dim paymentTable As DataTable
        Dim locationId As String
        Dim billPhone As String
        Dim parentCode As String
        Dim taxCode As String
        Dim unitQuantity As Decimal
        Dim unitFactor As Decimal
        Dim cardType As String
        Dim billAddress1 As String
        Dim billAddress2 As String
        Dim billCity As String
        Dim billZip As String
        Dim billCountry As String
        Dim discountPrice As String
        ' Product amount parsed from the order header. It is compared with expectedProductTotal
        ' and is the divisor for the coupon, shipping and misc percentages.
        Dim productTotal As Decimal
        Dim glNotes As String
        Dim shipState As String
        Dim stockUnit As String
        ' The store's total plus the gift card and loyalty amounts. Both totals checks compare
        ' against this value.
        Dim grandTotal As Decimal
        Dim lineTotal As Decimal
        Dim computedTotal As Decimal
        ' The credentials are copied in once before the fetch and reused for every customer
        ' confirmation call, so a configuration reload during the loop does not change them.
        Dim authHeader As New OrderTasks.AuthenticationHeader
        Dim orderCount As Integer
        Dim transactionType As String
        Dim giftMessage As String
        Dim orderComments As String
        Dim shipFirstName As String
        Dim shipLastName As String
        Dim trackingFlag As String
        Dim chargeAmount As String
        Dim gridKey As String
        ' Positive form of the coupon. It is written as the coupon amount on the adjustment and
        ' discount rows and is used for the net-amount reduction in the totals.
        Dim couponTotal As Decimal
        Dim glNote As String
        Dim info1 As String
        Dim drawerResult As String
        Dim fieldName As String
        Dim fieldIndex As Integer
        Dim shippingCode As String
        Dim shipMethod As String
        Dim billCompany As String
        Dim shipAddress1 As String
        Dim shipAddress2 As String
        Dim shipCity As String
        Dim shipZip As String
        Dim shipCountry As String
        Dim shipPhone As String
        Dim shipCompany As String
        Dim storeCode As String
        ' Set once the first archive record or file exists for this call.
        Dim archived As Boolean
        Dim creditAmount As String
        Dim itemCost As String
        Dim shippingPercent As Decimal
        Dim taxGroup As String
        Dim taxClass As String
        Dim shipViaCode As String
        ' Product total rebuilt from the header amounts for the totals check and the mismatch
        ' report.
        Dim expectedProductTotal As Decimal
        Dim loyaltyProgram As String
        Dim shipName As String
        ' Number of filled slots in the main loyalty array. It is reset before each order's write
        ' pass.
        Dim transactionCount As Integer
        Dim mirrorTransactionCount As Integer
        ' Set when the order's location fails validation or its check throws. It blocks the order
        ' at the import gate unless validation is ignored.
        Dim locationInvalid As Boolean
        ' Reset at the start of every order and set in the first item pass. With validation on, it
        ' blocks the import gate and triggers the rejection at the end of the iteration.
        Dim malformedOrder As Boolean
        Dim referenceNumber As String
        Dim fieldValue As String
        Dim archiveResult As String
        Dim storeId As String
        Dim couponAmountText As String
        Dim sku As String
        Dim itemTaxAmount As String
        ' Reply holder for the customer confirmation. Its result is cleared before each call, so a
        ' failed call leaves it Nothing.
        Dim confirmResponse As OrderTasks.ConfirmCustomersResponse
        Dim itemCategory As String
        Dim miscFee As Decimal
        Dim noteNumber As Integer
        Dim orderReference As String
        Dim discountPercent As Decimal
        Dim glOverride As String
        Dim dueDateText As String
        Dim salesRep As String
        Dim infoTable As DataTable
        ' Retry counter for building a unique generated customer id.
        Dim suffix As Integer
        Dim apiResult As ApiResult
        Dim defaultGl As String
        Dim defaultShipCode As String
        Dim salesRepCode As String
        Dim dueDate As Date
        Dim archiver As DocumentArchiver
        Dim customerOrderId As String
        Dim webStoreId As String
        ' Count and sum of item lines whose type matched the two billing texts in the first item
        ' pass. Both go into the order headers, and the sum is where computedTotal starts.
        Dim billingReturnCount As Integer
        Dim billingReturnTotal As Decimal
        ' Count and sum of stock-return lines. Both are written into the order headers but never
        ' enter computedTotal.
        Dim stockReturnCount As Integer
        Dim qtyOrdered As String
        Dim qtyShipped As String
        Dim qtyCancelled As String
        Dim qtyAllocated As String
        Dim qtyPicked As String
        Dim qtyBackordered As String
        ' Tax parsed with Val, so empty or non-numeric tax text becomes 0 instead of failing the
        ' order the way the other amounts do.
        Dim taxValue As Double
        Dim shippingTotal As Decimal
        Dim sequence As Integer
        ' Cost accumulator for the current line. It is written with each amount row.
        Dim orderCost As Decimal
        Dim orderType As OrderDataAccess2.OrderType
        ' True when the pre-scan finds at least one order with no matching record.
        Dim hasNewOrders As Boolean
        ' The loyalty batches are created once. Each order gives them new transaction arrays
        ' before its write pass.
        Dim mirrorBatch As LoyaltyRepository.TransactionBatch
        Dim batch As LoyaltyRepository.TransactionBatch
        Dim priceMode As String
        Dim itemVendor As String
        Dim payload As JsonRequestHelper.JsonPayload
        Dim extraText1 As String
        Dim extraText2 As String
        Dim extraText3 As String
        Dim extraText4 As String
        Dim extraText5 As String
        Dim extraNote1 As String
        Dim extraNote2 As String
        Dim extraNote3 As String
        Dim extraNote4 As String
        Dim extraDate1 As Date
        Dim extraDate2 As Date
        Dim extraDate3 As Date
        Dim extraDate4 As Date
        ' Running sum of the line totals written for the current order. Together with remainder,
        ' it lets the last line absorb any rounding difference.
        Dim allocatedTotal As Decimal
        Dim remainder As Decimal
        Dim itemUnit As String
        ' This client is used only for the order fetch. A separate client below handles customer
        ' confirmations, and both are closed after the order loop.
        Dim soapClient As New OrderTasks.OrderTasksSoapClient
        ' Created up front so that a failed fetch leaves an object whose unset result makes the
        ' count step throw and fall back to zero.
        newOrders = New OrderTasks.GetNewOrdersResponse
        ' Used only for the first new order of the call, to create the archive record or file that
        ' later mirror headers share.
        archiver = New DocumentArchiver
        ' Used only to read each customer's loyalty program name when loyalty tracking is on.
        Dim loyaltyRepo As New LoyaltyRepository
        archiveResult = String.Empty
        customerId = String.Empty
        itemTransactionType = Nothing
        ' One single-element array is reused to confirm each order's customer, so each call sends
        ' only the current customer.
        Dim confirmCustomers(0) As OrderTasks.ConfirmCustomer
        Dim chargeDate As Date
        Dim stockReturnTotal As Decimal
        ' Second client, used for the customer confirmation call made for each imported order.
        Dim confirmClient As New OrderTasks.OrderTasksSoapClient
        confirmResponse = New OrderTasks.ConfirmCustomersResponse
        mirrorCustomerId = String.Empty
        ticketNumber = String.Empty
        orderId = String.Empty
        segment1 = String.Empty
        segment2 = String.Empty
        segment3 = String.Empty
        ' trackingFlag and stockUnit start with the same lookup text that directly resolved items
        ' restore on every line. Grid items switch both to other texts.
        trackingFlag = StringLookup.GetText(1624753834)
        stockUnit = StringLookup.GetText(1624753834)
        ' The store code is read once, before the loop. A location configuration applied later
        ' changes the configuration but not this copy. Both order headers receive this copy, while
        ' the totals load at the end of each order reads the store code from the configuration
        ' again.
        storeCode = DatabaseHelper.Config.GetStoreCode()
        archived = False
        gridKey = String.Empty
        itemCost = String.Empty
        qtyOrdered = String.Empty
        qtyShipped = String.Empty
        qtyCancelled = String.Empty
        qtyAllocated = String.Empty
        qtyPicked = String.Empty
        qtyBackordered = String.Empty
        shippingPercent = 0
        Dim mirrorGuid As Guid
        Dim itemText As String
        Dim itemValue As String
        Dim miscPercent As Decimal
        miscPercent = 0
        taxCode = String.Empty
        taxGroup = String.Empty
        taxClass = String.Empty
        itemCategory = String.Empty
        totalsMismatch = False
        mismatchReport = String.Empty
        paymentCode = String.Empty
        glNotes = String.Empty
        glNote = String.Empty
        shipViaCode = String.Empty
        paymentTable = Nothing
        errorMessage = String.Empty
        totals = New OrderTotals
        orderReference = String.Empty
        glCode = String.Empty
        mirrorBatch = New LoyaltyRepository.TransactionBatch
        batch = New LoyaltyRepository.TransactionBatch
        loyaltyProgram = Nothing
        unitQuantity = 0
        unitFactor = 0
        unitCode = String.Empty
        ' unitType starts with the base-unit text that directly resolved lines use.
        unitType = StringLookup.GetText(1624750895)
        ' The price mode depends only on whether a price level is configured. A blank level
        ' selects one text and any level the other.
        If Len(Trim(DatabaseHelper.Config.GetPriceLevel())) = 0 Then
            priceMode = StringLookup.GetText(1624753834)
        Else
            priceMode = StringLookup.GetText(1624757429)
        End If
        ' Sequence number of one payment row in payment-row mode. The main order's payment row and
        ' counter row share it.
        Dim paymentLine As Integer
        ' Stays Nothing and is passed unchanged to every item line.
        Dim priceNote As String = Nothing
        billName = Nothing
        shipName = Nothing
        itemVendor = Nothing
        loyaltyAmount = 0
        transactionCount = 0
        mirrorTransactionCount = 0
        locationInvalid = False
        discountPercent = 0
        ' The logger and entry are created once. The source set here is reused by every log write.
        logger = New ActivityLogger
        entry = New ActivityLogger.LogEntry
        entry.SetTime(Now)
        entry.SetSource(StringLookup.GetText(1624654587))
        drawerResult = Nothing
        ' The single confirmation element is created once. Its email and id are overwritten before
        ' each call.
        confirmCustomers(0) = New OrderTasks.ConfirmCustomer
        authHeader.StoreLogin = DatabaseHelper.Config.GetStoreLogin()
        authHeader.StorePassword = DatabaseHelper.Config.GetStorePassword()
        authHeader.WebServiceKey = DatabaseHelper.Config.GetWebServiceKey()

        ' If the fetch fails, the exception is only logged and GetNewOrdersResult stays unset. The
        ' Count call below then throws and is caught, which yields zero orders.
        Try
            newOrders.GetNewOrdersResult = soapClient.GetNewOrders(authHeader)
        Catch ex As Exception
            entry.SetTime(Now)
            entry.SetLevel(LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Try
            orderCount = newOrders.GetNewOrdersResult.Count()
        Catch ex As Exception
            orderCount = 0
            entry.SetTime(Now)
            entry.SetLevel(LogLevel.ERRORS)
            entry.SetMessage(StringLookup.GetText(1624700938))
            logger.WriteEntry(entry)
        End Try
        ' The summary names the location passed by the caller and the number of fetched orders. It
        ' is written even when the count is zero.
        entry.SetTime(Now)
        entry.SetLevel(LogLevel.EVENTS)
        entry.SetMessage(StringLookup.GetText(1624701159) + defaultLocation + StringLookup.GetText(1624701151) + orderCount.ToString() + StringLookup.GetText(1624701134))
        logger.WriteEntry(entry)
        hasNewOrders = False

        ' This pre-scan skips all work unless at least one fetched order has no matching record
        ' yet. Both keys passed here are the transaction id.
        If orderCount > 0 Then
            For orderIndex = 0 To orderCount - 1
                ' The pre-scan reads the raw transaction id. The PO-number replacement happens
                ' only in the main loop, so an order whose id equals the lookup text is checked
                ' here under that text.
                transactionId = newOrders.GetNewOrdersResult(orderIndex).transactionID
                If Not DatabaseHelper.HasMatchingRecord(Trim(transactionId), Trim(transactionId)) Then
                    hasNewOrders = True
                End If
            Next
        End If

        ' The main loop visits every fetched order, including ones the pre-scan found on file,
        ' because each order is checked again below with its transaction id and PO number.
        If orderCount > 0 And hasNewOrders Then
            For orderIndex = 0 To orderCount - 1
                ' The error flag and cost are shared module state, so they are reset at the start
                ' of every order.
                DatabaseHelper.HadError = False
                ' orderCost is also reset after every amount row. This reset covers an order whose
                ' earlier pass stopped before reaching that point.
                orderCost = 0
                Try
                    ' Missing item data is treated as zero items, after which the first item pass
                    ' does nothing.
                    itemCount = newOrders.GetNewOrdersResult(orderIndex).OrderItems.Count()
                Catch ex As Exception
                    itemCount = 0
                    entry.SetTime(Now)
                    entry.SetLevel(LogLevel.ERRORS)
                    entry.SetMessage(StringLookup.GetText(1624701108))
                    logger.WriteEntry(entry)
                End Try
                ' The transaction id, transaction type and PO number identify the order in every
                ' later check, log entry and reply to the store.
                transactionId = newOrders.GetNewOrdersResult(orderIndex).transactionID
                transactionType = newOrders.GetNewOrdersResult(orderIndex).transactionType
                customerPONumber = newOrders.GetNewOrdersResult(orderIndex).orderId
                ' A transaction id equal to the lookup text is replaced by the PO number. Every
                ' later duplicate check and confirmation then uses the PO number.
                If transactionId = StringLookup.GetText(1624750895) Then
                    transactionId = customerPONumber
                End If
                ' The remaining header fields are copied as text. Amounts are parsed next, and
                ' most of the text copies still go into records, the report and the archive call.
                customerOrderId = newOrders.GetNewOrdersResult(orderIndex).customerOrderId
                storeId = newOrders.GetNewOrdersResult(orderIndex).storeId
                ' orderDate fills the header dates, the notes and the payment rows. chargeDate is
                ' used only in the mismatch report and the archive call.
                orderDate = newOrders.GetNewOrdersResult(orderIndex).orderDate
                chargeDate = newOrders.GetNewOrdersResult(orderIndex).chargeDate
                shipMethod = newOrders.GetNewOrdersResult(orderIndex).shipMethod
                ' In most modes cardType holds a card type and is the key for the payment code
                ' lookup. In payment-row mode it holds the table parsed below.
                cardType = newOrders.GetNewOrdersResult(orderIndex).cardType
                taxAmount = newOrders.GetNewOrdersResult(orderIndex).taxAmount
                shippingAmount = newOrders.GetNewOrdersResult(orderIndex).shippingAmount
                productAmount = newOrders.GetNewOrdersResult(orderIndex).productAmount
                couponAmountText = newOrders.GetNewOrdersResult(orderIndex).couponAmount
                totalAmount = newOrders.GetNewOrdersResult(orderIndex).totalAmount
                giftMessage = newOrders.GetNewOrdersResult(orderIndex).giftMessage
                orderComments = newOrders.GetNewOrdersResult(orderIndex).orderComments
                webStoreId = newOrders.GetNewOrdersResult(orderIndex).webStoreID
                ' locationId may be replaced below by the shopper's location for pickup orders or
                ' by the configured default. The location check then validates it.
                locationId = newOrders.GetNewOrdersResult(orderIndex).LocationID
                ' The gift card amount stays text. It is parsed again with Val or CDec wherever it
                ' is used, and its absolute value is what the payment rows receive.
                giftCardAmount = newOrders.GetNewOrdersResult(orderIndex).GiftCardAmount
                giftCardNumber = newOrders.GetNewOrdersResult(orderIndex).GiftCardNumber
                ' info1 carries name and value rows that are parsed below for the reference
                ' number, GL override, due date and sales rep.
                info1 = newOrders.GetNewOrdersResult(orderIndex).info1
                miscAmount = newOrders.GetNewOrdersResult(orderIndex).miscFeeAmount
                Dim loyaltyText As String = newOrders.GetNewOrdersResult(orderIndex).LoyaltyAmount
                ' Val reads the leading number and gives 0 for empty text. CDec throws on empty or
                ' non-numeric text, so an order with a bad amount is logged and skipped.
                taxValue = Val(taxAmount)
                Try
                    shippingTotal = CDec(shippingAmount)
                    productTotal = CDec(productAmount)
                    ' The coupon is forced negative whatever sign the store sends: "5" and "-5" both
                    ' become -5. Every later use relies on this sign, either adding
                    ' Math.Abs(couponAmount) back or adding couponAmount directly.
                    couponAmount = Math.Abs(CDec(couponAmountText)) * Decimal.MinusOne
                    ' Loyalty is forced positive, so it can only raise grandTotal and only be
                    ' subtracted from the card payment.
                    loyaltyAmount = Math.Abs(CDec(loyaltyText))
                    ' The store's total has the gift card and loyalty amounts added back, and
                    ' totalAmount is overwritten with the result. Example: total 40, gift card 10,
                    ' loyalty 5 gives 55. From here on totalAmount means the amount before those
                    ' tenders, and the card payment row later subtracts both again to get back to 40.
                    grandTotal = CDec(totalAmount) + CDec(giftCardAmount) + loyaltyAmount
                    totalAmount = grandTotal.ToString()
                    ' miscFee enters both totals checks and decides whether a separate misc charge
                    ' row is written.
                    miscFee = CDec(miscAmount)
                    couponTotal = Math.Abs(couponAmount)
                Catch ex As Exception
                    entry.SetTime(Now)
                    entry.SetLevel(LogLevel.ERRORS)
                    entry.SetMessage(ex.Message)
                    logger.WriteEntry(entry)
                    ' Continue For jumps straight to the next order. It skips the mismatch report,
                    ' every reply to the store and the pause at the end of the iteration, so the
                    ' order gets no confirmation or rejection in this call.
                    Continue For
                End Try
                ' These are declared inside the loop body. Each one without an initializer is
                ' assigned before use in the write path, and the two with initializers below are
                ' recomputed for every order.
                Dim orderKey As Long
                Dim extraAmount1 As Decimal
                Dim extraAmount2 As Decimal
                Dim extraAmount3 As Decimal
                Dim extraAmount4 As Decimal
                Dim extraAmount5 As Decimal
                Dim lineGuid As Guid
                ' productTotalCopy is written into the adjustment rows. netProducts is the product
                ' amount after the coupon, for example 50 + (-6) = 44.
                Dim productTotalCopy As Decimal = productTotal
                Dim netProducts As Decimal = productTotal + couponAmount
                ' The notes are reset per order, so only this order's payment-row notes are
                ' stored.
                glNotes = String.Empty
                ' Cleared before parsing so that a parse error from an earlier order cannot block
                ' this one. The parse below sets it again on failure.
                DatabaseHelper.HasParseError = False
                ' In payment-row mode, cardType holds a table of code, amount and note rows
                ' instead of a card type.
                If DatabaseHelper.Config.GetIntegrationMode() = StringLookup.GetText(1624701056) Then
                    ' The parsed table is kept for the payment step later in this order, which
                    ' reads each row again.
                    paymentTable = DatabaseHelper.ParseToDataTable(cardType)
                    glTotal = 0
                    If Not DatabaseHelper.HasParseError Then
                        For rowIndex = 0 To paymentTable.Rows.Count - 1
                            ' Each row's code, amount and note are read through lookup column
                            ' names. This pass uses only the note and the amount, and the payment
                            ' step later reads the code and amount again.
                            paymentCode = paymentTable.Rows(rowIndex)(StringLookup.GetText(1624750841)).ToString()
                            rowAmount = paymentTable.Rows(rowIndex)(StringLookup.GetText(1624692347)).ToString()
                            glNote = paymentTable.Rows(rowIndex)(StringLookup.GetText(1624692340)).ToString()
                            ' Notes are joined with the lookup separator, and blank notes are
                            ' skipped.
                            If Len(Trim(glNote)) > 0 And Len(Trim(glNotes)) > 0 Then
                                glNotes = glNotes + StringLookup.GetText(1624719958) + glNote
                            ElseIf Len(Trim(glNote)) > 0 Then
                                glNotes = glNote
                            End If
                            ' Example: rows of 30 and 25 give glTotal 55, which then matches a
                            ' grandTotal of 55.
                            glTotal = glTotal + CDec(paymentTable.Rows(rowIndex)(StringLookup.GetText(1624692347)))
                        Next
                    End If
                End If
                ' The return counters start at zero for every order, because the first item pass
                ' only adds to them.
                billingReturnCount = 0
                billingReturnTotal = 0
                stockReturnCount = 0
                stockReturnTotal = 0
                malformedOrder = False

                ' The first item pass only validates and totals lines. Nothing is written.
                For itemIndex = 0 To itemCount - 1
                    ' The type of each line is read here. After the loop the variable still holds
                    ' the last line's type, which the location check and the coupon rule in the
                    ' totals use.
                    itemTransactionType = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).transactionType
                    adjustedPrice = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).adjustedPrice
                    ' With validation ignored, a price below 1 is replaced by a lookup text, and a
                    ' quantity below 1 is replaced in the write pass.
                    If DatabaseHelper.Config.IgnoreValidation() And Val(adjustedPrice) < 1 Then
                        adjustedPrice = StringLookup.GetText(1624736810)
                    End If
                    ' The quantity text is kept as sent. The malformed test compares it with a
                    ' lookup text, not with a number.
                    quantity = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).quantity
                    ' A quantity equal to the lookup text marks the order malformed. Zeroing
                    ' itemCount does not shorten this loop, because a VB For bound is evaluated
                    ' once at the start. It does make every later item loop for this order run
                    ' zero times.
                    If quantity = StringLookup.GetText(1624750895) And Not DatabaseHelper.Config.IgnoreValidation() Then
                        malformedOrder = True
                        itemCount = 0
                        entry.SetTime(Now)
                        entry.SetLevel(LogLevel.CRITICAL)
                        entry.SetMessage(StringLookup.GetText(1624654563))
                        logger.WriteEntry(entry)
                    End If
                    ' Val returns Double, so a zero quantity gives an infinite or NaN result here
                    ' instead of an exception. The value is only a placeholder, since the second
                    ' item pass recomputes it.
                    unitPrice = (Val(adjustedPrice) / Val(quantity)).ToString()
                    ' Lines of the first type count as stock returns. The other two types count
                    ' toward billingReturnTotal, which the total check uses.
                    If itemTransactionType = StringLookup.GetText(1624700787) Then
                        ' Example: two stock-return lines at 12 and 8 give count 2 and total 20.
                        ' Neither amount enters computedTotal.
                        stockReturnCount = stockReturnCount + 1
                        stockReturnTotal = stockReturnTotal + CDec(adjustedPrice)
                    ElseIf itemTransactionType = StringLookup.GetText(1624700780) Or itemTransactionType = StringLookup.GetText(1624700767) Then
                        ' Example: lines at 20 and 30 of either billing type give count 2 and
                        ' total 50, which is where computedTotal starts.
                        billingReturnCount = billingReturnCount + 1
                        billingReturnTotal = billingReturnTotal + CDec(adjustedPrice)
                    End If
                Next

                ' This rebuilds the product total from the header amounts. Example: grand 55,
                ' shipping 5, tax 4, coupon -6, misc 2 gives 55 - 5 - 4 + 6 - 2 = 50. The check
                ' below needs productAmount to equal this exactly, because Decimal equality has no
                ' tolerance.
                expectedProductTotal = grandTotal - shippingTotal - CDec(taxValue) + Math.Abs(couponAmount) - miscFee
                ' Only billingReturnTotal enters here, that is, item lines whose type matched the
                ' two texts in the first item pass. Lines of any other type add nothing. Example:
                ' 50 + 4 + 5 + 2 - 6 = 55, which must equal grandTotal. grandTotal itself is not
                ' rounded, so a header total with more than three decimals can never match.
                computedTotal = billingReturnTotal + CDec(taxValue) + shippingTotal + miscFee + Math.Abs(couponAmount) * Decimal.MinusOne
                ' Example: a sum of 55.0004 rounds to 55.000, which then equals a grandTotal of 55
                ' in the exact comparison.
                computedTotal = Math.Round(computedTotal, 3)

                ' totalsMismatch is assigned only in these two mode branches and starts as False.
                ' In any other integration mode it is never set, so the totals are never treated
                ' as mismatched.
                If DatabaseHelper.Config.GetIntegrationMode() = StringLookup.GetText(1624737068) Then
                    ' Besides the two totals, gift card plus loyalty may not exceed the grand
                    ' total. Example: grand 55 with gift 40 and loyalty 20 fails this check.
                    If productTotal = expectedProductTotal And grandTotal = computedTotal And Val(giftCardAmount) + loyaltyAmount <= grandTotal Then
                        totalsMismatch = False
                    Else
                        totalsMismatch = True
                    End If
                ElseIf DatabaseHelper.Config.GetIntegrationMode() = StringLookup.GetText(1624701056) Then
                    ' In this mode the payment rows parsed from cardType must also add up to the
                    ' grand total. If the parse failed, glTotal stays 0 and any nonzero order
                    ' fails here.
                    If productTotal = expectedProductTotal And grandTotal = computedTotal And glTotal = grandTotal Then
                        totalsMismatch = False
                    Else
                        totalsMismatch = True
                    End If
                End If

                ' With mapping on, the ship-via code comes from the store's ship method. With it
                ' off, shipViaCode is set only from a customer's default below and otherwise keeps
                ' its earlier value.
                If DatabaseHelper.Config.UseShipMethodMapping() Then
                    shipViaCode = DatabaseHelper.LookupCodeByApiString(shipMethod)
                End If
                ' Reset per order so that a failed location from an earlier order does not block
                ' this one.
                locationInvalid = False
                ' Pickup orders may take their location from the shopper id.
                If DatabaseHelper.Config.UseShopperLocation() AndAlso shipMethod = DatabaseHelper.Config.GetPickupShipMethod() AndAlso Len(Trim(newOrders.GetNewOrdersResult(orderIndex).customer.shopperIntegrationID)) > 0 Then
                    ' The shopper id maps to an optional location value, which then goes through
                    ' the same check as any other location.
                    locationId = DatabaseHelper.LookupOptionalValue(newOrders.GetNewOrdersResult(orderIndex).customer.shopperIntegrationID)
                End If
                Try
                    ' itemTransactionType is left over from the first item pass and holds the last
                    ' line's type. Location validation is skipped when that one line has either
                    ' excluded type.
                    If DatabaseHelper.Config.ValidateLocations() And itemTransactionType <> StringLookup.GetText(1624700787) And itemTransactionType <> StringLookup.GetText(1624654539) Then
                        ' A location equal to the lookup text, or an empty one, is replaced by the
                        ' configured default before it is validated.
                        If locationId = StringLookup.GetText(1624654522) Or Len(locationId) = 0 Then
                            locationId = DatabaseHelper.Config.GetDefaultLocation()
                        End If
                        ' A new lookup object is created for each check.
                        Dim locationLookup As New CustomerLookup
                        If Not locationLookup.LocationExists(locationId) Then
                            locationInvalid = True
                            DatabaseHelper.HadError = True
                            ' errorMessage holds the text later sent back to the store if this
                            ' order is rejected.
                            errorMessage = StringLookup.GetText(1624654519) + locationId + StringLookup.GetText(1624654500)
                            entry.SetTime(Now)
                            entry.SetLevel(LogLevel.CRITICAL)
                            entry.SetMessage(StringLookup.GetText(1624654485) + locationId)
                            logger.WriteEntry(entry)
                        Else
                            ' A valid location reloads the configuration for that location.
                            ' defaultLocation is taken from it and stays in effect for every later
                            ' order in this call. The caller's value is unaffected because the
                            ' parameter is ByVal.
                            StoreConfigModule.ApplyConfigRow(locationId)
                            defaultLocation = DatabaseHelper.Config.GetDefaultLocation()
                        End If
                    End If
                Catch ex As Exception
                    ' Any exception during the check counts as an invalid location, with its own
                    ' message text.
                    locationInvalid = True
                    DatabaseHelper.HadError = True
                    errorMessage = StringLookup.GetText(1624654187)
                    entry.SetTime(Now)
                    entry.SetLevel(LogLevel.CRITICAL)
                    entry.SetMessage(StringLookup.GetText(1624654173) + ex.Message)
                    logger.WriteEntry(entry)
                End Try

                ' With card-type toggling on, the hold flag is cleared only for the special card
                ' type. With it off, the flag keeps whatever value it already had.
                If DatabaseHelper.Config.ToggleByCardType() And cardType = DatabaseHelper.Config.GetSpecialCardType() Then
                    DatabaseHelper.Config.SetHoldFlag(False)
                ElseIf DatabaseHelper.Config.ToggleByCardType() And cardType <> DatabaseHelper.Config.GetSpecialCardType() Then
                    DatabaseHelper.Config.SetHoldFlag(True)
                End If

                ' VB's And binds tighter than Or, so this reads as (every check passes) Or
                ' IgnoreValidation(). With validation ignored, an order is imported even with
                ' mismatched totals, an invalid location, a payment parse error, a malformed
                ' quantity or the excluded transaction type. A new check added to the And chain is
                ' also bypassed whenever IgnoreValidation() is on.
                If Not totalsMismatch And Not locationInvalid And transactionType <> StringLookup.GetText(1624700787) And Not DatabaseHelper.HasParseError And Not malformedOrder Or DatabaseHelper.Config.IgnoreValidation() Then
                    ' totalsMismatch can only be True here when IgnoreValidation() let the order
                    ' through. Clearing HadError also discards an error raised by the location
                    ' check above, so the order is then written as if it had passed.
                    If totalsMismatch Then
                        DatabaseHelper.Config.SetHoldFlag(False)
                        DatabaseHelper.HadError = False
                    End If
                    ' The four info values are reset per order, so only this order's info rows can
                    ' fill them.
                    referenceNumber = String.Empty
                    glOverride = String.Empty
                    dueDateText = String.Empty
                    salesRep = String.Empty
                    ' Only the name and value columns are read. Names matching no case, or the
                    ' first case, have no effect.
                    If Len(info1) > 0 Then
                        ' Each row of the parsed table supplies one name and one value. Later rows
                        ' with the same name overwrite earlier ones.
                        infoTable = TableParser.ParseTable(info1)
                        For fieldIndex = 0 To infoTable.Rows.Count - 1
                            fieldName = infoTable.Rows(fieldIndex)(StringLookup.GetText(1624700747)).ToString()
                            fieldValue = infoTable.Rows(fieldIndex)(StringLookup.GetText(1624700731)).ToString()
                            Select Case fieldName
                                Case StringLookup.GetText(1624700715)
                                Case StringLookup.GetText(1624700697)
                                    referenceNumber = fieldValue
                                Case StringLookup.GetText(1624700681)
                                    glOverride = fieldValue
                                Case StringLookup.GetText(1624688006)
                                    dueDateText = fieldValue
                                Case StringLookup.GetText(1624688023)
                                    salesRep = fieldValue
                            End Select
                        Next
                        ' The raw info text is logged at debug level after parsing.
                        entry.SetTime(Now)
                        entry.SetLevel(LogLevel.DEBUGGING)
                        entry.SetMessage(info1)
                        logger.WriteEntry(entry)
                    End If
                    ' The PO number overrides any reference number taken from the info field.
                    If DatabaseHelper.Config.UsePoNumberAsReference() Then
                        referenceNumber = customerPONumber
                        entry.SetTime(Now)
                        entry.SetLevel(LogLevel.DEBUGGING)
                        entry.SetMessage(StringLookup.GetText(1624700904) + referenceNumber)
                        logger.WriteEntry(entry)
                    End If
                    ' The override wins whenever the info field supplied any text for it.
                    ' Otherwise the configured default account is used.
                    If Val(Len(glOverride)) > 0 Then
                        glCode = glOverride
                    Else
                        glCode = DatabaseHelper.Config.GetDefaultAccount()
                    End If
                    ' A GL code without rows fails the order. Customer creation and confirmation
                    ' still run before the write gate.
                    If Not DatabaseHelper.HasRowsForKey(glCode) Then
                        ' The GL failure does not stop processing at once. HadError blocks every
                        ' write, and the failed path then deletes the allocated ids and rejects
                        ' the order.
                        DatabaseHelper.HadError = True
                        errorMessage = StringLookup.GetText(1624700867) + glCode
                        entry.SetTime(Now)
                        entry.SetLevel(LogLevel.CRITICAL)
                        entry.SetMessage(StringLookup.GetText(1624700844) + glCode)
                        logger.WriteEntry(entry)
                    End If
                    ' The shopper id from the store is the first candidate customer id and is
                    ' checked against existing customers below.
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

                    ' Separators are stripped before any field is stored, because the same values
                    ' feed customer and address rows.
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

                    ' States are normalized only after separators are removed.
                    If DatabaseHelper.Config.NormalizeStates() Then
                        billState = AddressNormalizer.NormalizeState(billState)
                        shipState = AddressNormalizer.NormalizeState(shipState)
                    End If

                    ' The per-order duplicate test uses the transaction id and the PO number.
                    ' Orders already on file are only logged as skipped, with no confirmation
                    ' sent.
                    If Not DatabaseHelper.HasMatchingRecord(Trim(transactionId), Trim(customerPONumber)) Then

                        ' archived is set once and never reset inside the order loop, so only the
                        ' first new order in a call creates the archive record or file. Every
                        ' later mirror order reuses the same archiveResult.
                        If Not archived And Not DatabaseHelper.Config.UseArchiveFolder() Then
                            ' The first archive record is inserted with the order's GL code and a
                            ' lookup text. Its result is passed only to mirror order headers.
                            archiveResult = archiver.InsertArchiveRecord(DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetRegisterId(), False, Now, glCode, DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624743808))
                            archived = True
                        ElseIf Not archived And DatabaseHelper.Config.UseArchiveFolder() Then
                            ' In folder mode the archive call uses the default account, not the
                            ' order's GL code.
                            archiveResult = archiver.ArchiveFile(DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetRegisterId(), DatabaseHelper.Config.GetDefaultAccount(), DatabaseHelper.Config.GetStationId())
                            archived = True
                        End If
                        ' The mirror order id is allocated for every new order, even when the
                        ' secondary company is off. The error and rejection paths delete it by key
                        ' together with the main order.
                        mirrorOrderId = OrderDataAccess2.InsertRecordReturningId(OrderDataAccess2.ReadIntValue(DatabaseHelper.Config.GetCompanyId()), OrderDataAccess2.ReadIntValueByPair(DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId()), StringLookup.GetText(1624700813), Now, 3)
                        ' Tracking id for the mirror order. It is created whether or not the
                        ' mirror is written.
                        mirrorGuid = DatabaseHelper.CreateTrackingId()
                        If DatabaseHelper.Config.UseSecondaryCompany() Then
                            ' With the secondary company off, mirrorCustomerId is not assigned
                            ' here and keeps its earlier value, which log and email text still
                            ' include.
                            mirrorCustomerId = OrderDataAccess2.NextSequenceValue(DatabaseHelper.Config.GetCompanyId())
                            mirrorCustomerId = mirrorCustomerId.ToUpper()
                        End If
                        ' A string that is empty but not Nothing also passes this test, because of
                        ' the IsNot Nothing term. An id that is not on file is cleared so that the
                        ' lookup below runs.
                        If (Len(shopperId) > 0 Or shopperId IsNot Nothing) AndAlso Not OrderDataAccess2.CustomerExists(shopperId) Then
                            shopperId = Nothing
                        End If
                        ' In VB, Len(Nothing) is 0, so this branch covers both a missing and an
                        ' empty shopper id.
                        If Len(shopperId) = 0 Or shopperId Is Nothing Then
                            shopperId = Nothing
                            ' Email is tried first. Phone is used only when the email lookup finds
                            ' nothing and LookupByPhone() is on.
                            If DatabaseHelper.ValueExists(email) Then
                                ' The email lookup runs only when the email value exists. Its
                                ' result may be Nothing, which leads to a generated id below.
                                shopperId = DatabaseHelper.FetchStringByKey(email)
                            ElseIf DatabaseHelper.Config.LookupByPhone() Then
                                shopperId = DatabaseHelper.LookupStringValue(billPhone)
                            End If
                            If shopperId Is Nothing Then
                                If DatabaseHelper.Config.AutoNumberCustomers() Then
                                    ' With auto-numbering, the new customer number is used without
                                    ' an existence check here.
                                    shopperId = OrderDataAccess2.NewCustomerNumber()
                                Else
                                    ' The generated id is the lookup prefix plus the PO number.
                                    ' Each retry appends to the previous candidate, so the ids
                                    ' tried are X, X+sep+1, X+sep+1+sep+2 and so on.
                                    shopperId = StringLookup.GetText(1624700821) + customerPONumber
                                    suffix = 1
                                    Do
                                        If Not OrderDataAccess2.CustomerExists(shopperId) Then
                                            Exit Do
                                        End If
                                        shopperId = shopperId + StringLookup.GetText(1624720096) + suffix.ToString()
                                        suffix = suffix + 1
                                    Loop While suffix <= 5
                                End If
                            End If
                        End If

                        ' Without a customer id no order id is allocated and HadError blocks every
                        ' write for this order.
                        If shopperId Is Nothing Then
                            DatabaseHelper.HadError = True
                            ' A missing customer gets a fixed text, which is sent back in the
                            ' rejection.
                            errorMessage = StringLookup.GetText(1624654147)
                        Else
                            ' The pause lasts FetchConfiguredLimit() milliseconds. It happens
                            ' before the order id is allocated and again before each batch of
                            ' inserts.
                            Thread.Sleep(DatabaseHelper.FetchConfiguredLimit())
                            ' The main order id is allocated with the same arguments as the mirror
                            ' id above.
                            orderId = OrderDataAccess2.InsertRecordReturningId(OrderDataAccess2.ReadIntValue(DatabaseHelper.Config.GetCompanyId()), OrderDataAccess2.ReadIntValueByPair(DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId()), StringLookup.GetText(1624700813), Now, 3)
                            ' Tracking id of the main order, created per order and written with
                            ' the header and its companion record.
                            orderGuid = DatabaseHelper.CreateTrackingId()
                            ' The ticket is either a newly allocated code or the transaction id
                            ' itself. For the matching store id, a prefix is added and
                            ' mirrorCustomerId takes the transaction id, replacing any sequence
                            ' value set above.
                            If Not DatabaseHelper.Config.UseTransactionIdAsTicket() Then
                                ' An allocated code is upper-cased below, just like a transaction
                                ' id used as ticket.
                                ticketNumber = OrderDataAccess2.AllocateNextCode(DatabaseHelper.Config.GetCompanyId())
                            Else
                                ticketNumber = transactionId
                                If storeId = StringLookup.GetText(1624654129) Then
                                    ' The prefix counts toward the 15-character limit below. A
                                    ' prefix of n characters leaves room for a transaction id of
                                    ' at most 15 - n characters.
                                    ticketNumber = StringLookup.GetText(1624654124) + ticketNumber
                                    mirrorCustomerId = transactionId
                                End If
                            End If
                            ' Upper-casing happens before the length check and before the
                            ' registration and active checks, so those checks compare the
                            ' upper-cased ticket.
                            ticketNumber = ticketNumber.ToUpper()
                            ' Tickets are upper-cased and may be at most 15 characters. A
                            ' 16-character transaction id used as ticket fails the order.
                            If Len(ticketNumber) > 15 Then
                                entry.SetLevel(LogLevel.CRITICAL)
                                entry.SetMessage(StringLookup.GetText(1624654107) + ticketNumber)
                                logger.WriteEntry(entry)
                                DatabaseHelper.HadError = True
                                errorMessage = StringLookup.GetText(1624654334)
                            End If
                            ' orderReference carries the info-field reference, or the PO number
                            ' when that option is on, into both headers.
                            orderReference = referenceNumber
                            If DatabaseHelper.Config.UseSecondaryCompany() Then
                                entry.SetTime(Now)
                                entry.SetLevel(LogLevel.EVENTS)
                                ' With the secondary company on, the log line includes the mirror
                                ' id between the PO number and the ticket.
                                entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624700521) + mirrorCustomerId + StringLookup.GetText(1624734666) + ticketNumber)
                                logger.WriteEntry(entry)
                            Else
                                entry.SetTime(Now)
                                entry.SetLevel(LogLevel.EVENTS)
                                entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624700521) + ticketNumber)
                                logger.WriteEntry(entry)
                            End If
                            ' From here on customerId is the resolved id used for customer
                            ' creation, the address rows, the confirmation call and the approval
                            ' and lock checks.
                            customerId = shopperId
                            ' The company name wins over the personal name. Otherwise first and
                            ' last name are trimmed and joined with the lookup separator.
                            If Len(billCompany) > 0 Then
                                ' A non-empty company name is used as sent, without trimming.
                                billName = billCompany
                            Else
                                billName = Trim(billFirstName) + StringLookup.GetText(1624752464) + Trim(billLastName)
                            End If
                            If Len(shipCompany) > 0 Then
                                shipName = shipCompany
                            Else
                                shipName = Trim(shipFirstName) + StringLookup.GetText(1624752464) + Trim(shipLastName)
                            End If
                            ' For customers whose check returns yes, the bill name is replaced by
                            ' the customer's status text.
                            If DatabaseHelper.Config.UseStatusTextAsName() AndAlso DatabaseHelper.CheckResultIsYes(customerId) Then
                                billName = DatabaseHelper.GetStatusText(customerId)
                            End If

                            ' A customer is created only when the id is not on file. Existing
                            ' customer records are never updated from the web order.
                            If Not OrderDataAccess2.CustomerExists(customerId) Then
                                ' Without the customer repository, the customer is inserted
                                ' directly. The loyalty variant is chosen only when loyalty is on
                                ' and a program code is configured, and it adds the trimmed code.
                                If Not DatabaseHelper.Config.UseCustomerRepository() Then
                                    If DatabaseHelper.Config.UseLoyaltyProgram() And DatabaseHelper.Config.GetLoyaltyProgramCode() <> Nothing And Len(DatabaseHelper.Config.GetLoyaltyProgramCode()) > 0 Then
                                        ' Each name is passed twice, as entered and upper-cased,
                                        ' along with the customer category, the bill address, the
                                        ' email, the GL code and the company.
                                        OrderDataAccess2.InsertProductRecordWithDetail(customerId, billName, billName.ToUpper(), billFirstName, billFirstName.ToUpper(), billLastName, billLastName.ToUpper(), DatabaseHelper.Config.GetCustomerCategory(), billAddress1, billAddress2, billCity, billState, billZip, billCountry, billPhone, email, glCode, DatabaseHelper.Config.GetCompanyId(), Trim(DatabaseHelper.Config.GetLoyaltyProgramCode()))
                                    Else
                                        OrderDataAccess2.InsertProductRecord(customerId, billName, billName.ToUpper(), billFirstName, billFirstName.ToUpper(), billLastName, billLastName.ToUpper(), DatabaseHelper.Config.GetCustomerCategory(), billAddress1, billAddress2, billCity, billState, billZip, billCountry, billPhone, email, glCode, DatabaseHelper.Config.GetCompanyId())
                                    End If
                                ElseIf DatabaseHelper.Config.UseCustomerRepository() And OrderDataAccess2.CustomerExists(Trim(DatabaseHelper.Config.GetCustomerTemplate())) Then
                                    Dim repository As New CustomerRepository
                                    ' The record the repository returns is filled with this
                                    ' order's bill data before it is saved. Fields not assigned
                                    ' here keep whatever the repository supplied.
                                    customerRecord = repository.GetCustomer()
                                    customerRecord.CUST_NO = customerId
                                    customerRecord.NAM = billName
                                    customerRecord.NAM_UPR = billName.ToUpper()
                                    customerRecord.FST_NAM = billFirstName
                                    customerRecord.FST_NAM_UPR = billFirstName.ToUpper()
                                    customerRecord.LST_NAM = billLastName
                                    customerRecord.LST_NAM_UPR = billLastName.ToUpper()
                                    customerRecord.ADRS_1 = billAddress1
                                    customerRecord.ADRS_2 = billAddress2
                                    customerRecord.CITY = billCity
                                    customerRecord.STATE = billState
                                    customerRecord.ZIP_COD = billZip
                                    customerRecord.CNTRY = billCountry
                                    customerRecord.PHONE_1 = billPhone
                                    customerRecord.EMAIL_ADRS_1 = email
                                    If DatabaseHelper.Config.UseLoyaltyProgram() And DatabaseHelper.Config.GetLoyaltyProgramCode() <> Nothing And Len(DatabaseHelper.Config.GetLoyaltyProgramCode()) > 0 Then
                                        customerRecord.LOY_PGM_COD = Trim(DatabaseHelper.Config.GetLoyaltyProgramCode())
                                    End If
                                    OrderDataAccess2.SaveCustomer(customerRecord)
                                Else
                                    ' When neither creation path applies, the order fails with
                                    ' HadError and an error log entry. No errorMessage is set
                                    ' here, so the rejection uses an earlier message or the
                                    ' generic text.
                                    entry.SetTime(Now)
                                    entry.SetLevel(LogLevel.ERRORS)
                                    entry.SetMessage(StringLookup.GetText(1624654297))
                                    logger.WriteEntry(entry)
                                    DatabaseHelper.HadError = True
                                End If
                            End If

                            ' A customer's own GL code replaces the order's code only if it is
                            ' non-empty and has rows. Its ship code is used only when ship-method
                            ' mapping is off.
                            If DatabaseHelper.Config.RefreshCustomerDefaults() Then
                                ' The customer's GL value is looked up by customer id. An empty or
                                ' missing value leaves the order's GL code in place.
                                defaultGl = DatabaseHelper.LookupRecordValue(customerId)
                                If defaultGl <> Nothing And DatabaseHelper.HasRowsForKey(defaultGl) Then
                                    glCode = defaultGl
                                End If
                                If Not DatabaseHelper.Config.UseShipMethodMapping() Then
                                    defaultShipCode = DatabaseHelper.LookupAlternateValue(customerId)
                                    If defaultShipCode <> Nothing And Len(defaultShipCode) > 0 Then
                                        shipViaCode = defaultShipCode
                                    End If
                                End If
                            End If

                            ' The element is filled with this order's customer before each call.
                            confirmCustomers(0).email = email
                            confirmCustomers(0).IntegrationID = customerId
                            ' Cleared first so that a failed call leaves Nothing and the reply
                            ' check below is skipped.
                            confirmResponse.ConfirmCustomersResult = Nothing
                            Try
                                ' A failed confirmation call is logged at debug level only and
                                ' never fails the order.
                                confirmResponse.ConfirmCustomersResult = confirmClient.ConfirmCustomers(authHeader, confirmCustomers)
                            Catch ex As Exception
                                entry.SetTime(Now)
                                entry.SetLevel(LogLevel.DEBUGGING)
                                entry.SetMessage(StringLookup.GetText(1624654271) + customerId)
                                logger.WriteEntry(entry)
                            End Try
                            ' The store's reply is expected to be the email plus the lookup
                            ' suffix. A different reply is only logged at debug level and does not
                            ' stop the order.
                            If confirmResponse.ConfirmCustomersResult IsNot Nothing AndAlso confirmResponse.ConfirmCustomersResult(0) <> email + StringLookup.GetText(1624700510) Then
                                entry.SetTime(Now)
                                entry.SetLevel(LogLevel.DEBUGGING)
                                entry.SetMessage(StringLookup.GetText(1624700488) + customerId + StringLookup.GetText(1624755181) + confirmResponse.ConfirmCustomersResult(0))
                                logger.WriteEntry(entry)
                            End If
                            payload = New JsonRequestHelper.JsonPayload
                            apiResult = New ApiResult
                            ' The payload carries the customer id and is posted with the email.
                            payload.value = customerId
                            ' Failures of the JSON post are swallowed. apiResult then keeps its
                            ' empty new instance, and the debug entry below logs that.
                            Try
                                apiResult = JsonRequestHelper.PostJson(email, payload)
                            Catch ex As Exception
                            End Try
                            entry.SetTime(Now)
                            entry.SetLevel(LogLevel.DEBUGGING)
                            entry.SetMessage(StringLookup.GetText(1624700449) + apiResult.status + StringLookup.GetText(1624755181) + apiResult.message)
                            logger.WriteEntry(entry)
                            If DatabaseHelper.Config.TrackLoyalty() Then
                                ' The customer's loyalty program name goes into both order
                                ' headers. It is empty when tracking is off.
                                loyaltyProgram = loyaltyRepo.GetProgramName(customerId)
                            Else
                                loyaltyProgram = String.Empty
                            End If
                        End If

                        ' With payment code lookup off, the configured default code is always
                        ' used.
                        If Not DatabaseHelper.Config.LookupPaymentCodes() Then
                            ' The default code stays in paymentCode for the payment rows written
                            ' later.
                            paymentCode = DatabaseHelper.Config.GetDefaultPaymentCode()
                            ' With the secondary company on, an approved payment code combined
                            ' with a customer who is not locked fails the order. This path sets no
                            ' message. The failed path later sets the same text under the same
                            ' kind of test on the default code.
                            If DatabaseHelper.Config.UseSecondaryCompany() AndAlso (DatabaseHelper.IsRecordApproved(paymentCode) And Not DatabaseHelper.IsRecordLocked(customerId)) Then
                                entry.SetTime(Now)
                                entry.SetLevel(LogLevel.ERRORS)
                                entry.SetMessage(StringLookup.GetText(1624654217))
                                logger.WriteEntry(entry)
                                DatabaseHelper.HadError = True
                            End If
                        ElseIf DatabaseHelper.Config.LookupPaymentCodes() And Not (Val(totalAmount) = 0) Then
                            ' The card type is mapped to a payment code through the API code
                            ' lookup.
                            paymentCode = DatabaseHelper.LookupApiCode(cardType)
                            ' An unmapped card type falls back to the default payment code with a
                            ' critical log entry. The order is not failed for it.
                            If Len(Trim(paymentCode)) = 0 Then
                                entry.SetTime(Now)
                                entry.SetLevel(LogLevel.CRITICAL)
                                entry.SetMessage(StringLookup.GetText(1624653939) + cardType + StringLookup.GetText(1624653905) + DatabaseHelper.Config.GetDefaultPaymentCode())
                                logger.WriteEntry(entry)
                                paymentCode = DatabaseHelper.Config.GetDefaultPaymentCode()
                            End If
                            If DatabaseHelper.Config.UseSecondaryCompany() AndAlso (DatabaseHelper.IsRecordApproved(paymentCode) And Not DatabaseHelper.IsRecordLocked(customerId)) Then
                                entry.SetTime(Now)
                                entry.SetLevel(LogLevel.ERRORS)
                                entry.SetMessage(StringLookup.GetText(1624654217))
                                logger.WriteEntry(entry)
                                errorMessage = StringLookup.GetText(1624699570)
                                DatabaseHelper.HadError = True
                            End If
                        End If

                        ' Any nonzero tax, of either sign, selects the taxed code with empty group
                        ' and class. No tax selects the exempt code, group and class.
                        If Math.Abs(Val(taxAmount)) > 0 Then
                            taxCode = StringLookup.GetText(1624743808)
                            taxGroup = String.Empty
                            taxClass = String.Empty
                        Else
                            taxCode = StringLookup.GetText(1624700665)
                            taxGroup = StringLookup.GetText(1624700425)
                            taxClass = StringLookup.GetText(1624700425)
                        End If

                        ' A mirror id or ticket that is already registered fails the order before
                        ' anything is written.
                        If DatabaseHelper.Config.UseSecondaryCompany() AndAlso DatabaseHelper.IsRegistered(mirrorCustomerId) Then
                            ' The mirror check uses the id assigned above. With a transaction-id
                            ' ticket for the matching store, that id is the transaction id itself.
                            DatabaseHelper.HadError = True
                            errorMessage = StringLookup.GetText(1624653891) + mirrorCustomerId
                            entry.SetTime(Now)
                            entry.SetLevel(LogLevel.CRITICAL)
                            entry.SetMessage(errorMessage)
                            logger.WriteEntry(entry)
                        End If
                        ' Every order's ticket is tested here, whether it was allocated or taken
                        ' from the transaction id.
                        If DatabaseHelper.IsRegistered(ticketNumber) Then
                            DatabaseHelper.HadError = True
                            errorMessage = StringLookup.GetText(1624653871) + ticketNumber
                            entry.SetTime(Now)
                            entry.SetLevel(LogLevel.CRITICAL)
                            entry.SetMessage(errorMessage)
                            logger.WriteEntry(entry)
                        End If
                        ' When the transaction id is used as the ticket, an active record with
                        ' that ticket also fails the order. It is logged at informational level
                        ' only.
                        If DatabaseHelper.Config.UseTransactionIdAsTicket() AndAlso DatabaseHelper.IsActive(ticketNumber) Then
                            DatabaseHelper.HadError = True
                            errorMessage = StringLookup.GetText(1624653834) + ticketNumber
                            entry.SetTime(Now)
                            entry.SetLevel(LogLevel.INFORMATIONAL)
                            entry.SetMessage(errorMessage)
                            logger.WriteEntry(entry)
                        End If
                        If DatabaseHelper.Config.UseDrawerQuery() Then
                            ' The drawer result is stored in both order headers and on every item
                            ' line.
                            drawerResult = DatabaseHelper.ExecuteQueryWithRetry(DatabaseHelper.Config.GetCompanyId())
                        Else
                            drawerResult = Nothing
                        End If

                        ' Everything above only validates and looks up data. From here on, records
                        ' are written only if no check set HadError.
                        If Not DatabaseHelper.HadError Then
                            ' The pause comes before the first header insert.
                            Thread.Sleep(DatabaseHelper.FetchConfiguredLimit())
                            ' The main order header is written before the mirror. Address,
                            ' adjustment and payment rows need the order id to exist.
                            OrderDataAccess2.InsertWebOrder(orderId, DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId(), ticketNumber, DatabaseHelper.Config.GetRegisterId(), Nothing, customerId, shipViaCode, storeCode, glCode, glCode, defaultLocation, defaultLocation, orderGuid.ToString(), StringLookup.GetText(1624736810), StringLookup.GetText(1624750887), orderDate, orderDate, storeCode, Now, glCode, billingReturnCount.ToString(), billingReturnTotal.ToString(), stockReturnCount.ToString(), stockReturnTotal.ToString(), StringLookup.GetText(1624750895), taxGroup, taxClass, orderReference, OrderDataAccess2.InsertMode.Standard, loyaltyProgram, drawerResult, customerPONumber)
                            ' The standard record stores totalAmount, which includes the gift card
                            ' and loyalty amounts added back earlier.
                            OrderDataAccess2.SaveStandardRecord(orderId, totalAmount, OrderDataAccess2.InsertMode.Standard)
                            ' The companion record is keyed by the numeric order id and records
                            ' the machine name twice, along with the application name.
                            DatabaseHelper.InsertRecordAndGetId(CLng(orderId), 1, StringLookup.GetText(1624700813), orderGuid, Now, DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId(), DatabaseHelper.Config.GetRegisterId(), DatabaseHelper.Config.GetDefaultAccount(), Environment.MachineName, Environment.MachineName, DatabaseHelper.Config.GetApplicationName(), StringLookup.GetText(1624753834), StringLookup.GetText(1624654057))
                            If DatabaseHelper.Config.UseSecondaryCompany() Then
                                Thread.Sleep(DatabaseHelper.FetchConfiguredLimit())
                                ' The mirror header takes mirrorCustomerId in the ticket position
                                ' and the archive result in the position where the main header
                                ' gets Nothing.
                                OrderDataAccess2.InsertWebOrder(mirrorOrderId, DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId(), mirrorCustomerId, DatabaseHelper.Config.GetRegisterId(), archiveResult, customerId, shipViaCode, storeCode, glCode, glCode, defaultLocation, defaultLocation, mirrorGuid.ToString(), StringLookup.GetText(1624736810), StringLookup.GetText(1624750887), orderDate, orderDate, storeCode, Now, glCode, billingReturnCount.ToString(), billingReturnTotal.ToString(), stockReturnCount.ToString(), stockReturnTotal.ToString(), StringLookup.GetText(1624750895), taxGroup, taxClass, orderReference, OrderDataAccess2.InsertMode.Mirror, loyaltyProgram, drawerResult, customerPONumber)
                                ' The mirror's standard record gets a lookup text instead of the
                                ' order total.
                                OrderDataAccess2.SaveStandardRecord(mirrorOrderId, StringLookup.GetText(1624750895), OrderDataAccess2.InsertMode.Basic)
                                DatabaseHelper.InsertRecordAndGetId(CLng(mirrorOrderId), 1, StringLookup.GetText(1624700813), mirrorGuid, Now, DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId(), DatabaseHelper.Config.GetRegisterId(), DatabaseHelper.Config.GetDefaultAccount(), Environment.MachineName, Environment.MachineName, DatabaseHelper.Config.GetApplicationName(), StringLookup.GetText(1624753834), StringLookup.GetText(1624654039))
                            End If
                            If DatabaseHelper.Config.UseSecondaryCompany() Then
                                ' The mirror's bill address row is written before the main one and
                                ' uses the same bill values.
                                OrderDataAccess2.InsertRecord(mirrorOrderId, customerId, StringLookup.GetText(1624736810), billName, billFirstName, billLastName, String.Empty, billAddress1, billAddress2, String.Empty, billCity, billState, billZip, billCountry, billPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, email, String.Empty, String.Empty, StringLookup.GetText(1624676912))
                            End If
                            ' For each address type, the mirror row is written before the main
                            ' row. Bill rows come before ship rows.
                            OrderDataAccess2.InsertRecord(orderId, customerId, StringLookup.GetText(1624736810), billName, billFirstName, billLastName, String.Empty, billAddress1, billAddress2, String.Empty, billCity, billState, billZip, billCountry, billPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, email, String.Empty, String.Empty, StringLookup.GetText(1624676912))
                            If DatabaseHelper.Config.UseSecondaryCompany() Then
                                OrderDataAccess2.InsertRecord(mirrorOrderId, customerId, StringLookup.GetText(1624750887), shipName, shipFirstName, shipLastName, String.Empty, shipAddress1, shipAddress2, String.Empty, shipCity, shipState, shipZip, shipCountry, shipPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, email, String.Empty, String.Empty, StringLookup.GetText(1624676912))
                            End If
                            ' Ship rows use the ship name and ship address but the billing email.
                            OrderDataAccess2.InsertRecord(orderId, customerId, StringLookup.GetText(1624750887), shipName, shipFirstName, shipLastName, String.Empty, shipAddress1, shipAddress2, String.Empty, shipCity, shipState, shipZip, shipCountry, shipPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, email, String.Empty, String.Empty, StringLookup.GetText(1624676912))
                            ' A negative total goes to the credit field as a positive amount.
                            ' Example: -12.5 gives credit "12.5", and the charge field gets the
                            ' lookup text.
                            If Val(totalAmount) >= 0 Then
                                ' Example: a total of 40 gives charge "40" and the lookup text in
                                ' the credit field. A zero total also counts as a charge.
                                chargeAmount = totalAmount
                                creditAmount = StringLookup.GetText(1624750895)
                            Else
                                chargeAmount = StringLookup.GetText(1624750895)
                                creditAmount = Math.Abs(Val(totalAmount)).ToString()
                            End If
                            If DatabaseHelper.Config.UseSecondaryCompany() Then
                                ' Apart from the tax code, the mirror adjustment row carries only
                                ' the item count and the charge amount. Every other field gets a
                                ' lookup text.
                                OrderDataAccess2.InsertAdjustedRecord(mirrorOrderId, StringLookup.GetText(1624701547), StringLookup.GetText(1624700657), taxCode, StringLookup.GetText(1624700657), StringLookup.GetText(1624750895), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624750895), itemCount.ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624750895), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), chargeAmount, StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657))
                            End If
                            ' The main adjustment row carries netProducts, shipping plus misc
                            ' summed with Val (for example 5 + 2 = 7), the tax twice, the credit
                            ' amount, the total, the coupon and the original product total. It has
                            ' no charge amount.
                            OrderDataAccess2.InsertAdjustedRecord(orderId, StringLookup.GetText(1624639048), StringLookup.GetText(1624700657), taxCode, StringLookup.GetText(1624700657), itemCount.ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), netProducts.ToString(), itemCount.ToString(), StringLookup.GetText(1624700657), (Val(shippingAmount) + Val(miscAmount)).ToString(), taxAmount, taxAmount, StringLookup.GetText(1624700657), creditAmount, StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), totalAmount, StringLookup.GetText(1624700657), couponTotal.ToString(), StringLookup.GetText(1624700657), productTotalCopy.ToString())
                            ' A second main adjustment row, of a different lookup type, carries
                            ' the tax code and the item count and otherwise only lookup texts.
                            OrderDataAccess2.InsertAdjustedRecord(orderId, StringLookup.GetText(1624639040), StringLookup.GetText(1624700657), taxCode, StringLookup.GetText(1624700657), StringLookup.GetText(1624750895), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624750895), itemCount.ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624750895), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657))
                            If DatabaseHelper.Config.UseSecondaryCompany() Then
                                If loyaltyAmount > 0 Then
                                    ' With loyalty on the secondary company, the charge is reduced
                                    ' by the loyalty amount. Example: 55 - 5 = 50.
                                    OrderDataAccess2.InsertAdjustedRecord(orderId, StringLookup.GetText(1624700813), StringLookup.GetText(1624700657), taxCode, StringLookup.GetText(1624700657), itemCount.ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), netProducts.ToString(), itemCount.ToString(), StringLookup.GetText(1624700657), (Val(shippingAmount) + Val(miscAmount)).ToString(), taxAmount, taxAmount, (CDec(totalAmount) - loyaltyAmount).ToString(), creditAmount, StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), totalAmount, loyaltyAmount.ToString(), couponTotal.ToString(), StringLookup.GetText(1624700657), productTotalCopy.ToString())
                                Else
                                    ' Without loyalty, this row takes the charge amount computed
                                    ' above in place of the reduced amount.
                                    OrderDataAccess2.InsertAdjustedRecord(orderId, StringLookup.GetText(1624700813), StringLookup.GetText(1624700657), taxCode, StringLookup.GetText(1624700657), itemCount.ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), netProducts.ToString(), itemCount.ToString(), StringLookup.GetText(1624700657), (Val(shippingAmount) + Val(miscAmount)).ToString(), taxAmount, taxAmount, chargeAmount, creditAmount, StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), totalAmount, StringLookup.GetText(1624700657), couponTotal.ToString(), StringLookup.GetText(1624700657), productTotalCopy.ToString())
                                End If
                                ' This row links the mirror order to the main order id. It carries
                                ' the ticket, and the charge amount in two fields.
                                OrderDataAccess2.InsertOrderLine(mirrorOrderId, DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId(), ticketNumber, chargeAmount, chargeAmount, orderId)
                            Else
                                ' Without the secondary company, this row leaves the charge and
                                ' credit fields at lookup texts and puts the total in two fields.
                                OrderDataAccess2.InsertAdjustedRecord(orderId, StringLookup.GetText(1624700813), StringLookup.GetText(1624700657), taxCode, StringLookup.GetText(1624700657), itemCount.ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), netProducts.ToString(), itemCount.ToString(), StringLookup.GetText(1624700657), (Val(shippingAmount) + Val(miscAmount)).ToString(), taxAmount, taxAmount, StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), totalAmount, totalAmount, couponTotal.ToString(), StringLookup.GetText(1624700657), productTotalCopy.ToString())
                            End If
                            ' A productTotal of 0 records a 0 percent discount. Example: coupon 6
                            ' on products 50 gives 12 percent.
                            If couponAmount <> 0 Then
                                If productTotal <> 0 Then
                                    discountPercent = couponTotal * 100 / productTotal
                                Else
                                    discountPercent = 0
                                End If
                                ' The mirror order gets the discount row with zero amounts. Only
                                ' the main order carries the coupon value and percent.
                                If DatabaseHelper.Config.UseSecondaryCompany() Then
                                    ' Sequence numbers are fetched per order right before each
                                    ' price row is written.
                                    sequence = OrderDataAccess2.GetNextSequenceNumber(mirrorOrderId)
                                    OrderDataAccess2.InsertPriceRecord(mirrorOrderId, sequence.ToString(), String.Empty, StringLookup.GetText(1624700652), StringLookup.GetText(1624700630), StringLookup.GetText(1624743808), 0D, 0D, 0D)
                                End If
                                sequence = OrderDataAccess2.GetNextSequenceNumber(orderId)
                                OrderDataAccess2.InsertPriceRecord(orderId, sequence.ToString(), String.Empty, StringLookup.GetText(1624700652), StringLookup.GetText(1624700630), StringLookup.GetText(1624743808), couponTotal, discountPercent, 0D)
                            End If
                            ' In payment-row mode, the joined GL notes are stored when present.
                            ' Otherwise the status call runs instead.
                            If DatabaseHelper.Config.GetIntegrationMode() = StringLookup.GetText(1624701056) Then
                                If Len(Trim(glNotes)) > 0 Then
                                    OrderDataAccess2.LookupOrderField(orderId, glNotes)
                                Else
                                    OrderDataAccess2.GetOrderStatus(orderId)
                                End If
                            End If
                            If Len(giftMessage) > 0 Then
                                ' Each note takes the next number of the order, so a gift note and
                                ' a comment note are numbered in the order they are written.
                                noteNumber = OrderDataAccess2.GetNextOrderNumber(orderId)
                                ' The trimmed gift message fills two text fields of the note.
                                OrderDataAccess2.InsertOrderHeader(CLng(orderId), StringLookup.GetText(1624700622), noteNumber, orderDate, glCode, Trim(giftMessage), Trim(giftMessage))
                            End If
                            ' The loyalty discount is appended to the order comments before they
                            ' are saved. A note is written even when the store sent no comments.
                            If loyaltyAmount <> 0 And DatabaseHelper.Config.NoteLoyaltyDiscount() Then
                                orderComments = orderComments + StringLookup.GetText(1624654002) + loyaltyAmount.ToString()
                            End If
                            ' Comments made only of spaces still pass the length test and are
                            ' stored trimmed.
                            If Len(orderComments) > 0 Then
                                noteNumber = OrderDataAccess2.GetNextOrderNumber(orderId)
                                OrderDataAccess2.InsertOrderHeader(CLng(orderId), StringLookup.GetText(1624700599), noteNumber, orderDate, glCode, Trim(orderComments), Trim(orderComments))
                            End If
                            ' The numeric key for the optional detail row.
                            orderKey = CLng(orderId)
                            ' Every detail field is reset per order before the info values are
                            ' applied.
                            extraText1 = Nothing
                            extraText2 = Nothing
                            extraText3 = Nothing
                            extraText4 = Nothing
                            extraText5 = Nothing
                            extraAmount1 = 0
                            extraAmount2 = 0
                            extraAmount3 = 0
                            extraAmount4 = 0
                            extraAmount5 = 0
                            salesRepCode = Nothing
                            extraNote1 = Nothing
                            extraNote2 = Nothing
                            extraNote3 = Nothing
                            extraNote4 = Nothing
                            dueDate = Date.MinValue
                            extraDate1 = Date.MinValue
                            extraDate2 = Date.MinValue
                            extraDate3 = Date.MinValue
                            extraDate4 = Date.MinValue
                            If Len(salesRep) > 0 Then
                                salesRepCode = salesRep
                            End If
                            If Len(dueDateText) > 0 Then
                                ' CDate parses with the current culture and throws on text it
                                ' cannot read. Such a due date is left unset.
                                Try
                                    ' A due date text that the current culture reads as a date is
                                    ' stored. Any other text leaves MinValue, which counts as no
                                    ' due date below.
                                    dueDate = CDate(dueDateText)
                                Catch ex As Exception
                                    dueDate = Date.MinValue
                                End Try
                            End If
                            ' Only salesRepCode and dueDate receive values in this block. The
                            ' other fields stay Nothing, 0 or MinValue, so the detail row is
                            ' written only when the info field supplied a sales rep or a due date.
                            ' Comparing a string with Nothing in VB also treats an empty string as
                            ' Nothing.
                            If extraText1 <> Nothing Or extraText2 <> Nothing Or extraText3 <> Nothing Or extraText4 <> Nothing Or extraText5 <> Nothing Or extraAmount1 <> 0 Or extraAmount2 <> 0 Or extraAmount3 <> 0 Or extraAmount4 <> 0 Or extraAmount5 <> 0 Or salesRepCode <> Nothing Or extraNote1 <> Nothing Or extraNote2 <> Nothing Or extraNote3 <> Nothing Or extraNote4 <> Nothing Or dueDate <> Date.MinValue Or extraDate1 <> Date.MinValue Or extraDate2 <> Date.MinValue Or extraDate3 <> Date.MinValue Or extraDate4 <> Date.MinValue Then
                                OrderDataAccess2.InsertOrderDetail(orderKey, extraText1, extraText2, extraText3, extraText4, extraText5, extraAmount1, extraAmount2, extraAmount3, extraAmount4, extraAmount5, salesRepCode, extraNote1, extraNote2, extraNote3, extraNote4, dueDate, extraDate1, extraDate2, extraDate3, extraDate4)
                            End If
                            ' The arrays get itemCount slots. For a zero count, New T(-1) {} is a
                            ' valid empty array, and at most one transaction per line fills them.
                            If DatabaseHelper.Config.TrackLoyalty() Then
                                If DatabaseHelper.Config.UseSecondaryCompany() Then
                                    mirrorBatch.SetTransactions(New LoyaltyRepository.Transaction(itemCount - 1) {})
                                End If
                                batch.SetTransactions(New LoyaltyRepository.Transaction(itemCount - 1) {})
                            End If
                            ' The allocation totals and transaction counts start at zero for each
                            ' order's write pass.
                            allocatedTotal = 0
                            remainder = 0
                            transactionCount = 0
                            mirrorTransactionCount = 0

                            ' The write pass reads every line again from the fetched data. It
                            ' stops at the first line that cannot be written, and HadError then
                            ' sends the order down the failed path.
                            For itemIndex = 0 To itemCount - 1
                                ' The line type overwrites itemTransactionType again, so after
                                ' this loop it holds the type of the last line visited.
                                itemTransactionType = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).transactionType
                                ' IntegrationID is the product id used for resolution. The SKU
                                ' serves only as the fallback name.
                                productId = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).IntegrationID
                                sku = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).sku
                                productName = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).productName
                                ' Comparing with Nothing in VB also matches an empty string, so an
                                ' empty name falls back to the SKU.
                                If productName = Nothing Or Len(productName) = 0 Then
                                    productName = sku
                                End If
                                ' Separators are removed from the name after the fallback, so a
                                ' fallback SKU is cleaned as well.
                                productName = DatabaseHelper.RemoveSeparators(productName)
                                quantity = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).quantity
                                If DatabaseHelper.Config.IgnoreValidation() And Val(quantity) < 1 Then
                                    ' With validation ignored, a quantity below 1, including empty
                                    ' text, is replaced by a lookup text before the unit price is
                                    ' computed.
                                    quantity = StringLookup.GetText(1624653981)
                                End If
                                ' The store's discounted price is read here and then replaced in
                                ' the write branch below, either by the spread coupon price or by
                                ' a lookup text.
                                discountPrice = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).discountPrice
                                adjustedPrice = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).adjustedPrice
                                If DatabaseHelper.Config.IgnoreValidation() And Val(adjustedPrice) < 1 Then
                                    adjustedPrice = StringLookup.GetText(1624653961)
                                End If
                                ' Decimal divided by Double yields Double in VB, so unitPrice is a
                                ' Double converted to text. Decimal.Parse and CDec later read it
                                ' back using the current culture.
                                unitPrice = (CDec(adjustedPrice) / Val(quantity)).ToString()
                                ' A quantity that is not a number cannot be written, so the order fails.
                                If Not IsNumeric(quantity) Then DatabaseHelper.HadError = True
                                ' The line tax is passed twice to the item line.
                                itemTaxAmount = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).taxAmount
                                ' The line's own location, validated next.
                                itemLocation = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).LocationID
                                ' An empty item location uses defaultLocation, which may have been
                                ' replaced by a location's configuration earlier in this call. An
                                ' unknown location falls back to the configured default only when
                                ' location validation is on and the default has a positive count.
                                If Len(Trim(itemLocation)) = 0 Then
                                    itemLocation = defaultLocation
                                ElseIf Not DatabaseHelper.HasPositiveCount(itemLocation) And DatabaseHelper.HasPositiveCount(DatabaseHelper.Config.GetDefaultLocation()) And DatabaseHelper.Config.ValidateLocations() Then
                                    itemLocation = DatabaseHelper.Config.GetDefaultLocation()
                                ElseIf Not DatabaseHelper.HasPositiveCount(itemLocation) Then
                                    ' With validation off, an unknown location fails the line at
                                    ' once. The re-check below then logs the same location a
                                    ' second time.
                                    DatabaseHelper.HadError = True
                                    errorMessage = StringLookup.GetText(1624700573) + itemLocation
                                    entry.SetTime(Now)
                                    entry.SetLevel(LogLevel.CRITICAL)
                                    entry.SetMessage(StringLookup.GetText(1624700275) + itemLocation)
                                    logger.WriteEntry(entry)
                                End If
                                ' This re-check runs after any fallback, so a default location
                                ' that also fails is still caught.
                                If Not DatabaseHelper.HasPositiveCount(itemLocation) Then
                                    DatabaseHelper.HadError = True
                                    errorMessage = StringLookup.GetText(1624700573) + itemLocation
                                    entry.SetTime(Now)
                                    entry.SetLevel(LogLevel.CRITICAL)
                                    entry.SetMessage(StringLookup.GetText(1624700275) + itemLocation)
                                    logger.WriteEntry(entry)
                                End If
                                ' Auto-adding runs only for numeric quantities, because the unit
                                ' price derived from the quantity becomes the new product's price.
                                If DatabaseHelper.Config.AutoAddProducts() And IsNumeric(quantity) Then
                                    ' Products are auto-added only for ids of 1 to 20 characters
                                    ' classed NORMAL, with a numeric quantity. And and AndAlso share one precedence level,
                                    ' so SubmitOrder runs only when the item is missing.
                                    If DatabaseHelper.Config.AutoAddProducts() And Len(productId) > 0 And Len(productId) < 21 And OrderDataAccess2.ClassifyOrderType(productId) = OrderDataAccess2.OrderType.NORMAL Then
                                        If Not DatabaseHelper.HasRecordWithRetry(productId) And DatabaseHelper.Config.AutoAddProducts() AndAlso Not OrderRepository.SubmitOrder(productId, productName, Decimal.Parse(unitPrice)) Then
                                            entry.SetTime(Now)
                                            entry.SetLevel(LogLevel.EVENTS)
                                            entry.SetMessage(StringLookup.GetText(1624700253) + productId)
                                            ' A failed submit is logged as an event and does not
                                            ' fail the line by itself.
                                            logger.WriteEntry(entry)
                                        End If
                                    ElseIf Not DatabaseHelper.HasRecordWithRetry(productId) Then
                                        ' Ids outside the auto-add rules that have no record are
                                        ' only logged here. Resolution below decides whether the
                                        ' line fails.
                                        entry.SetTime(Now)
                                        entry.SetLevel(LogLevel.EVENTS)
                                        entry.SetMessage(StringLookup.GetText(1624700222) + productId + StringLookup.GetText(1624700184))
                                        logger.WriteEntry(entry)
                                    End If
                                End If

                                If Len(productId) = 0 Then
                                    ' An empty product id fails the order with its own message and
                                    ' a log entry naming the PO number.
                                    DatabaseHelper.HadError = True
                                    errorMessage = StringLookup.GetText(1624700363)
                                    entry.SetTime(Now)
                                    entry.SetLevel(LogLevel.ERRORS)
                                    entry.SetMessage(StringLookup.GetText(1624700341) + customerPONumber)
                                    logger.WriteEntry(entry)
                                Else
                                    ' A NORMAL id must have no entry, and a GRIDDED id's parent
                                    ' must have one. Either failure sets HadError, but resolution
                                    ' below still runs so that its logs are written.
                                    orderType = OrderDataAccess2.ClassifyOrderType(productId)
                                    If orderType = OrderDataAccess2.OrderType.NORMAL And DatabaseHelper.HasEntryWithRetry(productId) Then
                                        DatabaseHelper.HadError = True
                                        entry.SetTime(Now)
                                        entry.SetLevel(LogLevel.ERRORS)
                                        entry.SetMessage(StringLookup.GetText(1624700295) + productId + StringLookup.GetText(1624699990) + orderType.ToString())
                                        logger.WriteEntry(entry)
                                        errorMessage = StringLookup.GetText(1624699954)
                                    End If
                                    If orderType = OrderDataAccess2.OrderType.GRIDDED And Not DatabaseHelper.HasEntryWithRetry(OrderDataAccess2.TrimToDelimiter(productId)) Then
                                        DatabaseHelper.HadError = True
                                        entry.SetTime(Now)
                                        entry.SetLevel(LogLevel.ERRORS)
                                        entry.SetMessage(StringLookup.GetText(1624699926) + productId + StringLookup.GetText(1624699990) + orderType.ToString())
                                        logger.WriteEntry(entry)
                                        errorMessage = StringLookup.GetText(1624700129)
                                    End If
                                    ' And binds tighter than Or, so this is HasRecord(productId)
                                    ' Or (HasRecord(name before dot) And the lookup value of that
                                    ' name equals the text after the dot). A dotted id therefore
                                    ' resolves directly only when its suffix matches the item's
                                    ' own looked-up unit.
                                    If DatabaseHelper.HasRecordWithRetry(productId) Or DatabaseHelper.HasRecordWithRetry(PathHelpers.GetNameBeforeDot(productId)) And OrderDataAccess2.RetryLookupStringValue(PathHelpers.GetNameBeforeDot(productId)) = PathHelpers.GetTextAfterDot(productId) Then
                                        If PathHelpers.HasDotSuffix(productId) Then
                                            ' For a dotted id, the part before the dot becomes the
                                            ' item code and also replaces productId, so the line
                                            ' is booked under the base item.
                                            itemCode = PathHelpers.GetNameBeforeDot(productId)
                                            productId = itemCode
                                        Else
                                            itemCode = productId
                                        End If
                                        ' Direct matches always use the base unit with quantity
                                        ' and factor 1, and unitCode takes the item's looked-up
                                        ' unit value.
                                        unitQuantity = Decimal.One
                                        unitFactor = Decimal.One
                                        unitType = StringLookup.GetText(1624750895)
                                        unitCode = OrderDataAccess2.RetryLookupStringValue(itemCode)
                                        itemCode = productId
                                        trackingFlag = StringLookup.GetText(1624753834)
                                        stockUnit = StringLookup.GetText(1624753834)
                                        ' Directly resolved items get the same lookup text in all
                                        ' three segments and no grid key.
                                        segment1 = StringLookup.GetText(1624675020)
                                        segment2 = StringLookup.GetText(1624675020)
                                        segment3 = StringLookup.GetText(1624675020)
                                        gridKey = String.Empty
                                    ElseIf DatabaseHelper.Config.UseUnitSuffixes() And PathHelpers.HasDotSuffix(productId) Then
                                        ' Example: an id "PEN.BOX" splits into item code PEN and
                                        ' unit code BOX.
                                        itemCode = PathHelpers.GetNameBeforeDot(productId)
                                        unitCode = PathHelpers.GetTextAfterDot(productId)
                                        record = New DataRecord
                                        ' The loaded record supplies up to five unit codes, each
                                        ' with its own quantity and factor.
                                        record = DatabaseHelper.LoadRecordsByKey(itemCode)
                                        ' The record's five unit codes are tried in order and the
                                        ' first match sets quantity, factor and unit type. If none
                                        ' match and the suffix is not the base unit either,
                                        ' unitQuantity, unitFactor and unitType keep the values
                                        ' from the previous line or order.
                                        If record.GetUnitCode1() = unitCode Then
                                            unitQuantity = record.GetUnitQuantity1()
                                            unitFactor = record.GetUnitFactor1()
                                            unitType = StringLookup.GetText(1624736810)
                                        ElseIf record.GetUnitCode2() = unitCode Then
                                            unitQuantity = record.GetUnitQuantity2()
                                            unitFactor = record.GetUnitFactor2()
                                            unitType = StringLookup.GetText(1624750887)
                                        ElseIf record.GetUnitCode3() = unitCode Then
                                            unitQuantity = record.GetUnitQuantity3()
                                            unitFactor = record.GetUnitFactor3()
                                            unitType = StringLookup.GetText(1624736320)
                                        ElseIf record.GetUnitCode4() = unitCode Then
                                            unitQuantity = record.GetUnitQuantity4()
                                            unitFactor = record.GetUnitFactor4()
                                            unitType = StringLookup.GetText(1624750879)
                                        ElseIf record.GetUnitCode5() = unitCode Then
                                            unitQuantity = record.GetUnitQuantity5()
                                            unitFactor = record.GetUnitFactor5()
                                            unitType = StringLookup.GetText(1624750871)
                                        ElseIf unitCode = OrderDataAccess2.RetryLookupStringValue(itemCode) Then
                                            unitQuantity = Decimal.One
                                            unitFactor = Decimal.One
                                            unitType = StringLookup.GetText(1624750895)
                                        End If
                                        trackingFlag = StringLookup.GetText(1624753834)
                                        stockUnit = StringLookup.GetText(1624753834)
                                        ' Unit-suffix lines use empty segments and no grid key.
                                        segment1 = String.Empty
                                        segment2 = String.Empty
                                        segment3 = String.Empty
                                        gridKey = String.Empty
                                    Else
                                        ' An id without a direct match is cut at the delimiter to
                                        ' its parent code. The line is always booked under that
                                        ' parent, even when the parent has no record, in which
                                        ' case itemFound becomes False.
                                        parentCode = OrderDataAccess2.TrimToDelimiter(productId)
                                        If DatabaseHelper.HasRecordWithRetry(parentCode) Then
                                            If Not DatabaseHelper.HasEntryWithRetry(parentCode) Then
                                                itemCode = productId
                                                ' A parent without an entry gives a plain line with
                                                ' the parent's unit value and quantity and factor 1.
                                                unitCode = OrderDataAccess2.RetryLookupStringValue(parentCode)
                                                unitQuantity = Decimal.One
                                                unitFactor = Decimal.One
                                                unitType = StringLookup.GetText(1624750895)
                                                itemCode = productId
                                                trackingFlag = StringLookup.GetText(1624753834)
                                                stockUnit = StringLookup.GetText(1624753834)
                                                segment1 = StringLookup.GetText(1624675020)
                                                segment2 = StringLookup.GetText(1624675020)
                                                segment3 = StringLookup.GetText(1624675020)
                                                gridKey = String.Empty
                                            Else
                                                ' Each segment is extracted using the ones before
                                                ' it, so this order of calls is required.
                                                segment1 = OrderDataAccess2.ExtractSegment(parentCode, productId, itemLocation)
                                                segment2 = OrderDataAccess2.ExtractField(parentCode, productId, segment1)
                                                segment3 = OrderDataAccess2.ExtractTail(parentCode, productId, segment1, segment2)
                                                itemCode = parentCode
                                                unitCode = OrderDataAccess2.RetryLookupStringValue(itemCode)
                                                unitQuantity = Decimal.One
                                                unitFactor = Decimal.One
                                                unitType = StringLookup.GetText(1624750895)
                                                itemCode = parentCode
                                                ' Grid lines use their own tracking flag and stock
                                                ' unit texts, and their grid key combines the three
                                                ' segments.
                                                trackingFlag = StringLookup.GetText(1624757429)
                                                stockUnit = StringLookup.GetText(1624689521)
                                                gridKey = OrderDataAccess2.CombineSegments(segment1, segment2, segment3)
                                                ' The grid record must exist or be inserted at this
                                                ' location. Otherwise the order fails.
                                                If Not DatabaseHelper.TryInsertRecord(itemLocation, itemCode, segment1, segment2, segment3) Then
                                                    DatabaseHelper.HadError = True
                                                    entry.SetTime(Now)
                                                    entry.SetLevel(LogLevel.ERRORS)
                                                    entry.SetMessage(StringLookup.GetText(1624700093) + productId)
                                                    logger.WriteEntry(entry)
                                                    ' The second log entry names the item, location and
                                                    ' each segment, reusing the time and level of the
                                                    ' first.
                                                    entry.SetMessage(StringLookup.GetText(1624680370) + itemCode + StringLookup.GetText(1624653956) + itemLocation + StringLookup.GetText(1624670071) + segment1 + StringLookup.GetText(1624670049) + segment2 + StringLookup.GetText(1624670034) + segment3)
                                                    logger.WriteEntry(entry)
                                                    errorMessage = StringLookup.GetText(1624700035)
                                                End If
                                            End If
                                        End If
                                        itemCode = parentCode
                                    End If
                                    ' When productId is empty, itemFound is not recomputed, but
                                    ' HadError is already set, so the line is still rejected.
                                    itemFound = DatabaseHelper.HasRecordWithRetry(itemCode)
                                End If

                                ' A line is written only when its item exists and no error is set.
                                ' The Else branch runs on either failure, so an error raised
                                ' earlier on this line, such as a bad location, a non-numeric
                                ' quantity or a product-type check, also ends the loop.
                                If itemFound And Not DatabaseHelper.HadError Then
                                    ' The item value and text lookups fill fields of the item
                                    ' line.
                                    itemValue = OrderDataAccess2.LookupStringValueLogged(itemCode)
                                    itemText = OrderDataAccess2.RetryLookupText(itemCode)
                                    ' Each line gets its own tracking id.
                                    lineGuid = DatabaseHelper.CreateTrackingId()
                                    ' The ordered, shipped, allocated and picked quantities all
                                    ' equal the line quantity. Cancelled and backordered get a
                                    ' lookup text.
                                    qtyOrdered = quantity
                                    qtyShipped = quantity
                                    qtyAllocated = quantity
                                    ' The coupon is spread across lines only when it is nonzero
                                    ' and not equal to the whole product amount. A coupon covering
                                    ' the entire amount leaves discountPrice at the lookup text.
                                    If Math.Abs(couponAmount) > 0 And Math.Abs(couponAmount) <> CDec(productAmount) Then
                                        ' The helper receives the product amount, the negative
                                        ' coupon and the unit price. Its result becomes the line's
                                        ' discounted price.
                                        discountPrice = DatabaseHelper.ApplyPercentageDiscount(CDec(productAmount), couponAmount, CDec(unitPrice)).ToString()
                                    Else
                                        discountPrice = StringLookup.GetText(1624750895)
                                    End If
                                    If CDec(discountPrice) > 0 Then
                                        ' A quantity of 2.5 counts as 2.5. The price is rounded
                                        ' away from zero first. Example: 3.335 becomes 3.34, times
                                        ' 3 gives 10.02.
                                        lineTotal = Math.Round(CDec(discountPrice), 2, MidpointRounding.AwayFromZero) * CDec(quantity)
                                    Else
                                        ' Without a positive discounted price, the line total is
                                        ' the unrounded unit price times the quantity.
                                        lineTotal = CDec(unitPrice) * CDec(quantity)
                                    End If
                                    ' Example: products 50 and coupon 6 give a target of 44. If
                                    ' earlier lines allocated 20 and this last line computes
                                    ' 23.99, the remainder is 50 - 6 - 43.99 = 0.01, and the last
                                    ' line becomes 24.00.
                                    remainder = CDec(productAmount) - Math.Abs(couponAmount) - (allocatedTotal + lineTotal)
                                    ' The correction happens only if the last line actually
                                    ' reaches this branch. If an earlier line fails lookup the
                                    ' loop ends first, and the order is then discarded anyway.
                                    If itemIndex = itemCount - 1 And Math.Abs(remainder) > 0 Then
                                        lineTotal = lineTotal + remainder
                                    End If
                                    ' allocatedTotal includes any correction, so after the last
                                    ' line it equals the product amount minus the coupon.
                                    allocatedTotal = allocatedTotal + lineTotal
                                    ' Items matching the lookup text are costed as a percentage of
                                    ' the line total. All others are costed per unit times the
                                    ' quantity.
                                    If OrderDataAccess2.LookupStringValue(itemCode) = StringLookup.GetText(1624753834) Then
                                        itemCost = OrderDataAccess2.GetPercentOfValue(itemCode, itemLocation, lineTotal).ToString()
                                    Else
                                        itemCost = (OrderDataAccess2.GetScaledValue(itemCode, itemLocation, 1) * CDec(quantity)).ToString()
                                    End If
                                    ' orderCost holds only this line's cost, because it is reset
                                    ' to 0 right after the amount row is written. Each amount row
                                    ' therefore receives one line's cost.
                                    orderCost = orderCost + CDec(itemCost)
                                    qtyCancelled = StringLookup.GetText(1624750895)
                                    ' Category, vendor and unit are looked up per item. The
                                    ' category fills two fields of the line.
                                    itemCategory = OrderDataAccess2.LookupItemCategory(itemCode)
                                    itemVendor = OrderDataAccess2.LookupItemVendor(itemCode)
                                    itemUnit = OrderDataAccess2.LookupItemUnit(itemCode)
                                    If Len(Trim(itemUnit)) > 0 Then
                                        stockUnit = itemUnit
                                    End If
                                    qtyPicked = quantity
                                    qtyBackordered = StringLookup.GetText(1624750895)
                                    ' A failed line insert is logged at debug level and sets
                                    ' HadError, so the order is deleted and rejected to the
                                    ' store.
                                    Try
                                        ' The item line carries the absolute unit price in several
                                        ' positions, the line total twice and the adjusted price
                                        ' three times. It also carries the drawer result, GL code,
                                        ' price mode and price level chosen earlier, plus the
                                        ' segments and grid key from resolution.
                                        OrderDataAccess2.InsertOrderItem(orderId, (itemIndex + 1).ToString(), DatabaseHelper.Config.GetCompanyId(), DatabaseHelper.Config.GetStationId(), ticketNumber, StringLookup.GetText(1624700813), gridKey, Math.Abs(CDec(unitPrice)).ToString(), itemCode, Math.Abs(CDec(unitPrice)).ToString(), String.Empty, Math.Abs(CDec(unitPrice)).ToString(), itemCost, itemLocation, Math.Abs(CDec(unitPrice)).ToString(), itemLocation, productName, OrderDataAccess2.LookupTextValue(itemCode), OrderDataAccess2.LookupNameValue(itemCode), OrderDataAccess2.LookupStringNoLog(itemCode), qtyOrdered, unitQuantity.ToString(), unitFactor.ToString(), unitCode, unitType, String.Empty, lineTotal.ToString(), OrderDataAccess2.RetryLookupValue(itemCode), drawerResult, glCode, String.Empty, itemVendor, Math.Abs(CDec(unitPrice)).ToString(), StringLookup.GetText(1624750895), StringLookup.GetText(1624750887), String.Empty, trackingFlag, String.Empty, String.Empty, itemCategory, itemCategory, StringLookup.GetText(1624757429), String.Empty, stockUnit, String.Empty, qtyShipped, qtyCancelled, itemText, String.Empty, String.Empty, StringLookup.GetText(1624700657), StringLookup.GetText(1624700657), lineGuid.ToString(), String.Empty, segment1, segment2, segment3, OrderDataAccess2.GetScaledValue(itemCode, itemLocation, 1).ToString(), String.Empty, StringLookup.GetText(1624750895), StringLookup.GetText(1624753834), String.Empty, adjustedPrice, lineTotal.ToString(), String.Empty, StringLookup.GetText(1624753834), priceMode, DatabaseHelper.Config.GetPriceLevel(), priceNote, OrderDataAccess2.GetScaledValue(itemCode, itemLocation, 1).ToString(), StringLookup.GetText(1624750895), String.Empty, StringLookup.GetText(1624700657), StringLookup.GetText(1624699749), StringLookup.GetText(1624753834), adjustedPrice, itemValue, adjustedPrice, qtyAllocated, StringLookup.GetText(1624750895), StringLookup.GetText(1624750895), StringLookup.GetText(1624750895), StringLookup.GetText(1624750895), qtyPicked, qtyBackordered, String.Empty, itemTaxAmount, itemTaxAmount)
                                    Catch ex As Exception
                                        entry.SetTime(Now)
                                        entry.SetLevel(LogLevel.DEBUGGING)
                                        entry.SetSource(StringLookup.GetText(1624654587))
                                        entry.SetMessage(StringLookup.GetText(1624670031) + ex.Message)
                                        logger.WriteEntry(entry)
                                        DatabaseHelper.HadError = True
                                    End Try
                                    ' Line sequence numbers are the web item position plus one.
                                    ' Every line either gets written or ends the loop, so the
                                    ' numbers have no gaps.
                                    OrderDataAccess2.InsertOrderRecord(orderId, (itemIndex + 1).ToString(), StringLookup.GetText(1624737716), String.Empty, String.Empty, String.Empty, StringLookup.GetText(1624699749), StringLookup.GetText(1624699741), StringLookup.GetText(1624699722), StringLookup.GetText(1624736810), quantity, unitPrice, segment1, segment2, segment3)
                                    If DatabaseHelper.HasEntryWithRetry(itemCode) Then
                                        ' Lines whose item has an entry also get an extended
                                        ' record, with the quantity in several positions and the
                                        ' three segments.
                                        OrderDataAccess2.InsertOrderRecordExtended(orderId, (itemIndex + 1).ToString(), segment1, segment2, segment3, quantity, quantity, StringLookup.GetText(1624750895), StringLookup.GetText(1624750895), quantity, StringLookup.GetText(1624750895), StringLookup.GetText(1624750895), StringLookup.GetText(1624750895), StringLookup.GetText(1624750895), quantity, StringLookup.GetText(1624750895))
                                    End If
                                    ' Example: unit price 10 and discounted price 8 give 20
                                    ' percent. A unit price of zero or less records 0 percent.
                                    If CDec(unitPrice) > 0 Then
                                        discountPercent = (CDec(unitPrice) - CDec(discountPrice)) * 100 / CDec(unitPrice)
                                    Else
                                        discountPercent = 0
                                    End If
                                    If couponAmount <> 0 Then
                                        sequence = OrderDataAccess2.GetNextSequenceNumber(orderId)
                                        ' The per-line discount amount is the unit difference
                                        ' times the quantity. Example: (10 - 8) * 3 = 6.
                                        OrderDataAccess2.InsertPriceRecord(orderId, sequence.ToString(), (itemIndex + 1).ToString(), StringLookup.GetText(1624700652), StringLookup.GetText(1624700630), StringLookup.GetText(1624743808), (CDec(unitPrice) - CDec(discountPrice)) * CDec(quantity), discountPercent, 0D)
                                    End If
                                    OrderDataAccess2.InsertAmount(orderId, orderCost)
                                    orderCost = 0
                                    ' Loyalty tracking builds one transaction per written line for
                                    ' the main order and, with the secondary company on, one for
                                    ' the mirror.
                                    If DatabaseHelper.Config.TrackLoyalty() Then
                                        mirrorTransaction = New LoyaltyRepository.Transaction
                                        transaction = New LoyaltyRepository.Transaction
                                        balance = New BalanceInfo
                                        If DatabaseHelper.HasEntryWithRetry(itemCode) Then
                                            ' Items with an entry pass their segments to the
                                            ' detailed variant. Both variants use quantity 1,
                                            ' today's date and the line's unit code and location.
                                            balance = OrderDataAccess.CreateRecordDetailed(DatabaseHelper.Config.GetCompanyId(), customerId, itemCode, Decimal.One, unitCode, itemLocation, Today, segment1, segment2, segment3, StringLookup.GetText(1624750895))
                                        Else
                                            balance = OrderDataAccess.CreateRecord(DatabaseHelper.Config.GetCompanyId(), customerId, itemCode, Decimal.One, unitCode, itemLocation, Today, StringLookup.GetText(1624750895))
                                        End If
                                        ' The balance is computed before its code, description,
                                        ' year, status and rank are copied.
                                        balance.Compute()
                                        transaction.SetAccountId(CLng(orderId))
                                        If DatabaseHelper.Config.UseSecondaryCompany() Then
                                            mirrorTransaction.SetAccountId(CLng(mirrorOrderId))
                                        End If
                                        ' Each branch here sets the mirror amount to 0. The credit
                                        ' and debit tests only choose which branch runs.
                                        If Math.Abs(balance.GetCredit()) > 0 Then
                                            If DatabaseHelper.Config.UseSecondaryCompany() Then
                                                mirrorTransaction.SetAmount(0D)
                                            End If
                                        ElseIf Math.Abs(balance.GetDebit()) > 0 Then
                                            If DatabaseHelper.Config.UseSecondaryCompany() Then
                                                mirrorTransaction.SetAmount(0D)
                                            End If
                                        ElseIf DatabaseHelper.Config.UseSecondaryCompany() Then
                                            mirrorTransaction.SetAmount(0D)
                                        End If
                                        ' The main transaction amount is 0 as well, and its
                                        ' balance field is set to 0 below.
                                        transaction.SetAmount(0D)
                                        If DatabaseHelper.Config.UseSecondaryCompany() Then
                                            mirrorTransaction.SetSequence(itemIndex + 1)
                                            mirrorTransaction.SetBalance(0D)
                                            ' Len(Nothing) is 0, so both parts of the test accept
                                            ' a missing code.
                                            If balance.GetCode() Is Nothing Or Len(balance.GetCode()) = 0 Then
                                                balance.SetCode(StringLookup.GetText(1624753834))
                                            End If
                                            mirrorTransaction.SetCode(balance.GetCode())
                                            mirrorTransaction.SetDescription(balance.GetDescription())
                                            mirrorTransaction.SetYear(balance.GetYear())
                                            mirrorTransaction.SetStatus(balance.GetStatus())
                                            mirrorTransaction.SetRank(balance.GetRank())
                                            If DatabaseHelper.Config.TrackLoyalty() Then
                                                ' At most one transaction is added per line, so the
                                                ' index stays below the itemCount slots allocated
                                                ' above.
                                                mirrorBatch.GetTransactions()(mirrorTransactionCount) = mirrorTransaction
                                                mirrorTransactionCount = mirrorTransactionCount + 1
                                            End If
                                        End If
                                        transaction.SetSequence(itemIndex + 1)
                                        transaction.SetBalance(0D)
                                        ' The same empty-code replacement runs for the main
                                        ' transaction, so the code is filled even without the
                                        ' mirror branch.
                                        If balance.GetCode() Is Nothing Or Len(balance.GetCode()) = 0 Then
                                            balance.SetCode(StringLookup.GetText(1624753834))
                                        End If
                                        transaction.SetCode(balance.GetCode())
                                        transaction.SetDescription(balance.GetDescription())
                                        transaction.SetYear(balance.GetYear())
                                        transaction.SetStatus(balance.GetStatus())
                                        transaction.SetRank(balance.GetRank())
                                        If DatabaseHelper.Config.TrackLoyalty() Then
                                            ' Slots are filled in line order, so transactionCount
                                            ' ends as the number of written lines.
                                            batch.GetTransactions()(transactionCount) = transaction
                                            transactionCount = transactionCount + 1
                                        End If
                                    End If
                                Else
                                    ' Setting the loop variable to the upper bound makes Next step
                                    ' past it, so the first missing item stops the item loop.
                                    ' Lines already inserted are removed when the order is deleted
                                    ' by key below.
                                    itemIndex = itemCount - 1
                                    DatabaseHelper.HadError = True
                                    ' The message names the item code of the line that stopped the
                                    ' loop.
                                    errorMessage = StringLookup.GetText(1624670007) + itemCode
                                    entry.SetTime(Now)
                                    entry.SetLevel(LogLevel.ERRORS)
                                    entry.SetMessage(StringLookup.GetText(1624699714) + itemCode + StringLookup.GetText(1624699702) + customerPONumber + StringLookup.GetText(1624699679))
                                    logger.WriteEntry(entry)
                                End If
                            Next
                        End If

                        ' Any exception while writing payments, charges or totals marks the order
                        ' failed, and the failed path deletes it.
                        If Not DatabaseHelper.HadError Then
                            ' This Try covers every payment, charge and totals write of the order.
                            Try
                                ' This mode writes payment rows here only when the secondary
                                ' company is on. Otherwise it writes none in this block.
                                If DatabaseHelper.Config.GetIntegrationMode() = StringLookup.GetText(1624737068) And DatabaseHelper.Config.UseSecondaryCompany() Then
                                    ' The card payment is the grand total minus gift card and
                                    ' loyalty. Example: 55 - 10 - 5 = 40. The payment row is
                                    ' skipped when those tenders cover the whole order.
                                    If Val(totalAmount) - Math.Abs(Val(giftCardAmount)) - loyaltyAmount <> 0 Then
                                        ' The card payment row of the main order uses the ticket.
                                        ' The mirror row that follows has the same amount under
                                        ' mirrorCustomerId.
                                        OrderDataAccess2.InsertOrderDetailed(orderId, DatabaseHelper.GetNextSequenceNumber(orderId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(paymentCode), (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount)) - loyaltyAmount).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), ticketNumber, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), paymentCode, OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount)) - loyaltyAmount).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(paymentCode), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                        OrderDataAccess2.InsertOrderDetailed(mirrorOrderId, DatabaseHelper.GetNextSequenceNumber(mirrorOrderId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(paymentCode), (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount)) - loyaltyAmount).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), mirrorCustomerId, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), paymentCode, OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount)) - loyaltyAmount).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(paymentCode), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                        ' Each order also gets a counter row with the amount after
                                        ' the gift card and the amount after both the gift card
                                        ' and loyalty. Example: 55 - 10 = 45 and 55 - 10 - 5 = 40.
                                        OrderDataAccess2.InsertOrder(mirrorOrderId, DatabaseHelper.GetNextCounterValue(mirrorOrderId).ToString(), StringLookup.GetText(1624701547), (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount))).ToString(), (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount)) - loyaltyAmount).ToString(), StringLookup.GetText(1624750895))
                                        OrderDataAccess2.InsertOrder(orderId, DatabaseHelper.GetNextCounterValue(orderId).ToString(), StringLookup.GetText(1624700813), (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount))).ToString(), (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount)) - loyaltyAmount).ToString(), StringLookup.GetText(1624750895))
                                    End If
                                    ' The built-in gift card rules apply when the external
                                    ' provider is off. A card number is required, and the card
                                    ' must be valid and hold at least the amount. Otherwise
                                    ' HadError is set and the whole order is deleted.
                                    If Not (Math.Abs(Val(giftCardAmount)) = 0) And Len(giftCardNumber) > 0 And Not ProductRules.IsProviderEnabled(DatabaseHelper.Config.GetGiftCardProvider()) Then
                                        ' A card that passes both checks gets payment rows and
                                        ' counter rows on both orders, with the gift card payment
                                        ' code and the card number.
                                        If GiftCardRules.IsValidCard(Trim(giftCardNumber)) And GiftCardRules.HasBalance(Trim(giftCardNumber), Math.Abs(CDec(giftCardAmount))) Then
                                            OrderDataAccess2.InsertOrderDetailed(orderId, DatabaseHelper.GetNextSequenceNumber(orderId).ToString(), giftCardNumber, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetGiftCardPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), ticketNumber, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), DatabaseHelper.Config.GetGiftCardPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetGiftCardPaymentCode()), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                            ' Mirror rows repeat the main row's amount and card
                                            ' number, with mirrorCustomerId in the ticket
                                            ' position.
                                            OrderDataAccess2.InsertOrderDetailed(mirrorOrderId, DatabaseHelper.GetNextSequenceNumber(mirrorOrderId).ToString(), giftCardNumber, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetGiftCardPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), mirrorCustomerId, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), DatabaseHelper.Config.GetGiftCardPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetGiftCardPaymentCode()), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                            OrderDataAccess2.InsertOrder(orderId, DatabaseHelper.GetNextCounterValue(orderId).ToString(), StringLookup.GetText(1624700813), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624750895))
                                            OrderDataAccess2.InsertOrder(mirrorOrderId, DatabaseHelper.GetNextCounterValue(mirrorOrderId).ToString(), StringLookup.GetText(1624701547), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624750895))
                                        ElseIf Not GiftCardRules.IsValidCard(Trim(giftCardNumber)) Then
                                            DatabaseHelper.HadError = True
                                            entry.SetTime(Now)
                                            entry.SetLevel(LogLevel.ERRORS)
                                            entry.SetMessage(StringLookup.GetText(1624669966) + giftCardNumber + StringLookup.GetText(1624699702) + customerPONumber + StringLookup.GetText(1624699679))
                                            logger.WriteEntry(entry)
                                            errorMessage = StringLookup.GetText(1624670205)
                                        ElseIf Not GiftCardRules.HasBalance(Trim(giftCardNumber), Math.Abs(CDec(giftCardAmount))) Then
                                            DatabaseHelper.HadError = True
                                            entry.SetTime(Now)
                                            entry.SetLevel(LogLevel.ERRORS)
                                            entry.SetMessage(StringLookup.GetText(1624669966) + giftCardNumber + StringLookup.GetText(1624670181) + customerPONumber + StringLookup.GetText(1624699679))
                                            logger.WriteEntry(entry)
                                            errorMessage = StringLookup.GetText(1624670136)
                                        End If
                                    ElseIf Not (Math.Abs(Val(giftCardAmount)) = 0) And Not ProductRules.IsProviderEnabled(DatabaseHelper.Config.GetGiftCardProvider()) And Not DatabaseHelper.Config.LookupPaymentCodes() Then
                                        OrderDataAccess2.InsertOrderDetailed(orderId, DatabaseHelper.GetNextSequenceNumber(orderId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetStoreCreditPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), ticketNumber, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), DatabaseHelper.Config.GetStoreCreditPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetStoreCreditPaymentCode()), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                        OrderDataAccess2.InsertOrderDetailed(mirrorOrderId, DatabaseHelper.GetNextSequenceNumber(mirrorOrderId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetStoreCreditPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), mirrorCustomerId, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), DatabaseHelper.Config.GetStoreCreditPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetStoreCreditPaymentCode()), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                        OrderDataAccess2.InsertOrder(orderId, DatabaseHelper.GetNextCounterValue(orderId).ToString(), StringLookup.GetText(1624700813), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624750895))
                                        OrderDataAccess2.InsertOrder(mirrorOrderId, DatabaseHelper.GetNextCounterValue(mirrorOrderId).ToString(), StringLookup.GetText(1624701547), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624750895))
                                    ElseIf Not (Math.Abs(Val(giftCardAmount)) = 0) And Not ProductRules.IsProviderEnabled(DatabaseHelper.Config.GetGiftCardProvider()) And DatabaseHelper.Config.LookupPaymentCodes() Then
                                        ' totalAmount already includes the gift amount. Example:
                                        ' gift 10 against 55 goes to store credit, while gift 55
                                        ' against 55 is booked under the order's payment code.
                                        If Val(giftCardAmount) < Val(totalAmount) Then
                                            OrderDataAccess2.InsertOrderDetailed(orderId, DatabaseHelper.GetNextSequenceNumber(orderId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetStoreCreditPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), ticketNumber, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), DatabaseHelper.Config.GetStoreCreditPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetStoreCreditPaymentCode()), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                            OrderDataAccess2.InsertOrderDetailed(mirrorOrderId, DatabaseHelper.GetNextSequenceNumber(mirrorOrderId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetStoreCreditPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), mirrorCustomerId, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), DatabaseHelper.Config.GetStoreCreditPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetStoreCreditPaymentCode()), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                            OrderDataAccess2.InsertOrder(orderId, DatabaseHelper.GetNextCounterValue(orderId).ToString(), StringLookup.GetText(1624700813), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624750895))
                                            OrderDataAccess2.InsertOrder(mirrorOrderId, DatabaseHelper.GetNextCounterValue(mirrorOrderId).ToString(), StringLookup.GetText(1624701547), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624750895))
                                        Else
                                            OrderDataAccess2.InsertOrderDetailed(orderId, DatabaseHelper.GetNextSequenceNumber(orderId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(paymentCode), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), ticketNumber, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), paymentCode, OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(paymentCode), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                            OrderDataAccess2.InsertOrderDetailed(mirrorOrderId, DatabaseHelper.GetNextSequenceNumber(mirrorOrderId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(paymentCode), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), mirrorCustomerId, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), paymentCode, OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(paymentCode), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                            OrderDataAccess2.InsertOrder(orderId, DatabaseHelper.GetNextCounterValue(orderId).ToString(), StringLookup.GetText(1624700813), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624750895))
                                            OrderDataAccess2.InsertOrder(mirrorOrderId, DatabaseHelper.GetNextCounterValue(mirrorOrderId).ToString(), StringLookup.GetText(1624701547), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624750895))
                                        End If
                                    End If
                                    ' This is the provider path. It is kept separate from the
                                    ' branch above because the provider flag decides which set of
                                    ' card rules applies.
                                    If Not (Math.Abs(Val(giftCardAmount)) = 0) And Len(giftCardNumber) > 0 And ProductRules.IsProviderEnabled(DatabaseHelper.Config.GetGiftCardProvider()) Then
                                        If ProductRules.IsValidCard(Trim(giftCardNumber)) And ProductRules.HasBalance(Trim(giftCardNumber), Math.Abs(CDec(giftCardAmount))) Then
                                            OrderDataAccess2.InsertOrderDetailed(orderId, DatabaseHelper.GetNextSequenceNumber(orderId).ToString(), giftCardNumber, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetGiftCardPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), ticketNumber, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), DatabaseHelper.Config.GetGiftCardPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetGiftCardPaymentCode()), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                            OrderDataAccess2.InsertOrderDetailed(mirrorOrderId, DatabaseHelper.GetNextSequenceNumber(mirrorOrderId).ToString(), giftCardNumber, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetGiftCardPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), mirrorCustomerId, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), DatabaseHelper.Config.GetGiftCardPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetGiftCardPaymentCode()), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                            OrderDataAccess2.InsertOrder(orderId, DatabaseHelper.GetNextCounterValue(orderId).ToString(), StringLookup.GetText(1624700813), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624750895))
                                            OrderDataAccess2.InsertOrder(mirrorOrderId, DatabaseHelper.GetNextCounterValue(mirrorOrderId).ToString(), StringLookup.GetText(1624701547), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624750895))
                                        ElseIf Not ProductRules.IsValidCard(Trim(giftCardNumber)) Then
                                            DatabaseHelper.HadError = True
                                            entry.SetTime(Now)
                                            entry.SetLevel(LogLevel.ERRORS)
                                            entry.SetMessage(StringLookup.GetText(1624670118) + giftCardNumber + StringLookup.GetText(1624699702) + customerPONumber + StringLookup.GetText(1624699679))
                                            logger.WriteEntry(entry)
                                            errorMessage = StringLookup.GetText(1624670101) + giftCardNumber
                                        ElseIf Not ProductRules.HasBalance(Trim(giftCardNumber), Math.Abs(CDec(giftCardAmount))) Then
                                            DatabaseHelper.HadError = True
                                            entry.SetTime(Now)
                                            entry.SetLevel(LogLevel.ERRORS)
                                            entry.SetMessage(StringLookup.GetText(1624670118) + giftCardNumber + StringLookup.GetText(1624670181) + customerPONumber + StringLookup.GetText(1624699679))
                                            logger.WriteEntry(entry)
                                            errorMessage = StringLookup.GetText(1624670136)
                                        End If
                                    ElseIf Not (Math.Abs(Val(giftCardAmount)) = 0) And ProductRules.IsProviderEnabled(DatabaseHelper.Config.GetGiftCardProvider()) Then
                                        OrderDataAccess2.InsertOrderDetailed(orderId, DatabaseHelper.GetNextSequenceNumber(orderId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetStoreCreditPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), ticketNumber, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), DatabaseHelper.Config.GetStoreCreditPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetStoreCreditPaymentCode()), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                        OrderDataAccess2.InsertOrderDetailed(mirrorOrderId, DatabaseHelper.GetNextSequenceNumber(mirrorOrderId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(DatabaseHelper.Config.GetStoreCreditPaymentCode()), Math.Abs(CDec(giftCardAmount)).ToString(), DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), mirrorCustomerId, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), DatabaseHelper.Config.GetStoreCreditPaymentCode(), OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(DatabaseHelper.Config.GetStoreCreditPaymentCode()), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                        OrderDataAccess2.InsertOrder(orderId, DatabaseHelper.GetNextCounterValue(orderId).ToString(), StringLookup.GetText(1624700813), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624750895))
                                        OrderDataAccess2.InsertOrder(mirrorOrderId, DatabaseHelper.GetNextCounterValue(mirrorOrderId).ToString(), StringLookup.GetText(1624701547), Math.Abs(CDec(giftCardAmount)).ToString(), Math.Abs(CDec(giftCardAmount)).ToString(), StringLookup.GetText(1624750895))
                                    End If
                                ElseIf DatabaseHelper.Config.GetIntegrationMode() = StringLookup.GetText(1624701056) Then
                                    ' Each parsed payment row becomes one payment on both orders.
                                    ' An unknown code sets HadError, so rows already written for
                                    ' this order are dropped with it by the delete below.
                                    For rowIndex = 0 To paymentTable.Rows.Count - 1
                                        ' The code and amount are read again from each parsed row.
                                        ' The amount text is written as sent.
                                        paymentCode = paymentTable.Rows(rowIndex)(StringLookup.GetText(1624750841)).ToString()
                                        rowAmount = paymentTable.Rows(rowIndex)(StringLookup.GetText(1624692347)).ToString()
                                        ' A payment code must exist before its row is written.
                                        If DatabaseHelper.RecordExists(paymentCode) Then
                                            paymentLine = DatabaseHelper.GetNextSequenceNumber(orderId)
                                            OrderDataAccess2.InsertOrderDetailed(orderId, paymentLine.ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(paymentCode), rowAmount, DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), ticketNumber, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), paymentCode, OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), rowAmount, StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(paymentCode), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                            ' The main order's counter row uses the same sequence
                                            ' number as its payment row.
                                            OrderDataAccess2.InsertOrder(orderId, paymentLine.ToString(), StringLookup.GetText(1624700813), rowAmount, rowAmount, StringLookup.GetText(1624750895))
                                            paymentLine = DatabaseHelper.GetNextSequenceNumber(mirrorOrderId)
                                            OrderDataAccess2.InsertOrderDetailed(mirrorOrderId, DatabaseHelper.GetNextSequenceNumber(mirrorOrderId).ToString(), String.Empty, OrderDataAccess2.LookupValueByFilter(paymentCode), rowAmount, DatabaseHelper.Config.GetCompanyId(), StringLookup.GetText(1624753834), DatabaseHelper.Config.GetStationId(), StringLookup.GetText(1624753834), mirrorCustomerId, StringLookup.GetText(1624753834), StringLookup.GetText(1624641634), paymentCode, OrderDataAccess2.ReadDateValue(orderDate).ToShortDateString(), StringLookup.GetText(1624753834), rowAmount, StringLookup.GetText(1624700657), StringLookup.GetText(1624753834), String.Empty, OrderDataAccess2.LookupErrorValue(paymentCode), StringLookup.GetText(1624700813), DatabaseHelper.Config.GetCurrencyCode(), String.Empty, StringLookup.GetText(1624669981), StringLookup.GetText(1624669981), String.Empty, String.Empty, String.Empty, String.Empty)
                                            OrderDataAccess2.InsertOrder(mirrorOrderId, paymentLine.ToString(), StringLookup.GetText(1624701547), rowAmount, rowAmount, StringLookup.GetText(1624750895))
                                        Else
                                            DatabaseHelper.HadError = True
                                            entry.SetTime(Now)
                                            entry.SetLevel(LogLevel.CRITICAL)
                                            entry.SetMessage(StringLookup.GetText(1624669810) + paymentCode + StringLookup.GetText(1624669794))
                                            logger.WriteEntry(entry)
                                        End If
                                    Next
                                End If

                                Try
                                    ' Decimal division by a zero product amount throws. The
                                    ' handler turns that into a 0 percent charge instead of
                                    ' failing the order. Example: shipping 5 on products 50 gives
                                    ' 10.
                                    shippingPercent = CDec(shippingAmount) * 100 / CDec(productAmount)
                                Catch ex As Exception
                                    shippingPercent = 0
                                End Try
                                ' When shipping and misc share one charge code, they become a
                                ' single charge. Example: (5 + 2) * 100 / 50 = 14 percent. CInt on
                                ' a non-numeric code throws into the outer handler, which fails
                                ' the order.
                                If DatabaseHelper.Config.GetShippingChargeCode() = DatabaseHelper.Config.GetMiscChargeCode() Then
                                    Try
                                        ' Example: shipping 5 and misc 2 on products 0 makes the
                                        ' division throw, which gives 0 percent, and the combined
                                        ' charge of 7 is still written.
                                        shippingPercent = (CDec(shippingAmount) + CDec(miscAmount)) * 100 / CDec(productAmount)
                                    Catch ex As Exception
                                        shippingPercent = 0
                                    End Try
                                    ' The combined charge uses the shipping charge code for
                                    ' shipping plus misc.
                                    OrderDataAccess2.InsertItem(CLng(orderId), StringLookup.GetText(1624700813), CInt(DatabaseHelper.Config.GetShippingChargeCode()), StringLookup.GetText(1624743808), CDec(shippingAmount) + CDec(miscAmount), shippingPercent, 0D)
                                Else
                                    Try
                                        shippingPercent = CDec(shippingAmount) * 100 / CDec(productAmount)
                                    Catch ex As Exception
                                        shippingPercent = 0
                                    End Try
                                    Try
                                        ' The misc percentage is computed separately and used only
                                        ' for the misc row.
                                        miscPercent = CDec(miscAmount) * 100 / CDec(productAmount)
                                    Catch ex As Exception
                                        miscPercent = 0
                                    End Try
                                    ' In this branch shipping is always written as its own charge,
                                    ' even when it is zero.
                                    OrderDataAccess2.InsertItem(CLng(orderId), StringLookup.GetText(1624700813), CInt(DatabaseHelper.Config.GetShippingChargeCode()), StringLookup.GetText(1624743808), CDec(shippingAmount), shippingPercent, 0D)
                                    ' A misc charge row is written only for a positive fee. A zero
                                    ' or negative fee adds nothing.
                                    If miscFee > 0 Then
                                        OrderDataAccess2.InsertItem(CLng(orderId), StringLookup.GetText(1624700813), CInt(DatabaseHelper.Config.GetMiscChargeCode()), StringLookup.GetText(1624743808), CDec(miscAmount), miscPercent, 0D)
                                    End If
                                End If
                                ' miscAmount is reset to a lookup text here. The archive call and
                                ' the mismatch report read the fee from the fetched order.
                                miscAmount = StringLookup.GetText(1624750895)
                                ' The fee and percentages are reset so the next order starts from
                                ' zero.
                                miscFee = 0
                                shippingPercent = 0
                                miscPercent = 0
                                ' The charge slots are cleared before this order's shipping amount
                                ' is placed.
                                totals.SetCharge1(0D)
                                totals.SetCharge2(0D)
                                totals.SetCharge3(0D)
                                totals.SetCharge4(0D)
                                totals.SetCharge5(0D)
                                ' The shipping amount goes into the charge slot named by the
                                ' shipping charge code. A code matching none of the five texts
                                ' leaves every slot at 0.
                                If DatabaseHelper.Config.UseOrderTotals() Then
                                    ' The totals object loads this order's data before the slot
                                    ' for the shipping amount is chosen.
                                    totals.LoadFromOrder(newOrders, orderIndex)
                                    shippingCode = DatabaseHelper.Config.GetShippingChargeCode()
                                    Select Case shippingCode
                                        Case StringLookup.GetText(1624736810)
                                            totals.SetCharge1(CDec(shippingAmount))
                                        Case StringLookup.GetText(1624750887)
                                            totals.SetCharge2(CDec(shippingAmount))
                                        Case StringLookup.GetText(1624736320)
                                            totals.SetCharge3(CDec(shippingAmount))
                                        Case StringLookup.GetText(1624750879)
                                            totals.SetCharge4(CDec(shippingAmount))
                                        Case StringLookup.GetText(1624750871)
                                            totals.SetCharge5(CDec(shippingAmount))
                                    End Select
                                End If
                                ' The totals row is keyed by the numeric id of the main order.
                                totals.SetOrderId(CLng(orderId))
                                totals.SetDocumentType(StringLookup.GetText(1624700813))
                                ' Subtotal and net amount both start as the calculated subtotal.
                                ' Only the net amount may be reduced by the coupon.
                                totals.SetSubtotal(totals.CalculateSubtotal(newOrders, orderIndex))
                                totals.SetNetAmount(totals.CalculateSubtotal(newOrders, orderIndex))
                                ' itemTransactionType still holds the last item's type, so only
                                ' the final line decides whether the coupon is taken off the net
                                ' amount. The coupon must also be nonzero and smaller than the
                                ' net.
                                If itemTransactionType = StringLookup.GetText(1624700780) And Math.Abs(couponTotal) > 0 And Math.Abs(couponTotal) < totals.GetNetAmount() Then
                                    totals.SetNetAmount(totals.GetNetAmount() - Math.Abs(couponTotal))
                                End If
                                ' The extras are always 0, so the total reduces to net plus
                                ' charges. Example: net 44 and shipping 5 in one slot give 49.
                                totals.SetExtra1(0D)
                                totals.SetExtra2(0D)
                                totals.SetExtra3(0D)
                                totals.SetTaxableAmount(totals.CalculateTaxable(newOrders, orderIndex))
                                ' All four tax fields receive the same header tax amount.
                                totals.SetTax1(CDec(taxAmount))
                                totals.SetTax2(CDec(taxAmount))
                                totals.SetTax3(CDec(taxAmount))
                                totals.SetTax4(CDec(taxAmount))
                                ' The total is net amount plus the five charges and three extras.
                                ' The tax fields are set but not added.
                                totals.SetTotal(totals.GetNetAmount() + totals.GetCharge1() + totals.GetCharge2() + totals.GetCharge3() + totals.GetCharge4() + totals.GetCharge5() + totals.GetExtra1() + totals.GetExtra2() + totals.GetExtra3())
                                ' Payment handling inside this Try can set HadError, for example
                                ' on an invalid gift card. The order totals are then not loaded.
                                If Not DatabaseHelper.HadError Then
                                    ' The totals are loaded under the store code read from the
                                    ' configuration now, which reflects any location configuration
                                    ' applied earlier in this call.
                                    OrderDataAccess2.LoadOrderInto(DatabaseHelper.Config.GetStoreCode(), totals)
                                End If
                            Catch ex As Exception
                                ' Any exception in payments, charges or totals, including one from
                                ' a CInt or CDec conversion, lands here and fails the order.
                                DatabaseHelper.HadError = True
                                entry.SetTime(Now)
                                entry.SetLevel(LogLevel.CRITICAL)
                                entry.SetMessage(ex.Message)
                                logger.WriteEntry(entry)
                            End Try
                        End If

                        If Not DatabaseHelper.HadError Then
                            If DatabaseHelper.Config.UseSecondaryCompany() Then
                                ' On success, errorMessage carries the confirmation text sent to
                                ' the store: the mirror id and ticket, or the ticket alone.
                                errorMessage = mirrorCustomerId + StringLookup.GetText(1624734666) + ticketNumber
                            Else
                                errorMessage = ticketNumber
                            End If
                            ' With online confirmation off, the order stays written, and only a
                            ' log line and an optional email report it.
                            If DatabaseHelper.Config.ConfirmOrdersOnline() Then
                                ' The reply to the store passes the transaction id twice, with the
                                ' success text between them.
                                confirmResult = OrderDataAccess2.ConfirmOrders(transactionId, errorMessage, transactionId)
                                ' Confirmation counts as accepted only if the reply equals the
                                ' sent text plus the lookup suffix. Any other reply deletes both
                                ' orders.
                                If confirmResult = errorMessage + StringLookup.GetText(1624700510) Then
                                    entry.SetTime(Now)
                                    entry.SetLevel(LogLevel.EVENTS)
                                    entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624699884) + errorMessage)
                                    logger.WriteEntry(entry)
                                    If DatabaseHelper.Config.EmailEnabled() And DatabaseHelper.Config.EmailOnDuplicate() Then
                                        ' The success email names the PO number and the ticket.
                                        DatabaseHelper.SendEmail(DatabaseHelper.Config.GetEmailFrom(), DatabaseHelper.Config.GetEmailTo(), StringLookup.GetText(1624699859) + customerPONumber + StringLookup.GetText(1624699834), StringLookup.GetText(1624699859) + customerPONumber + StringLookup.GetText(1624699816) + ticketNumber)
                                    End If
                                    ' The archive receives the amounts parsed from text.
                                    ' totalAmount here already includes the gift card and loyalty
                                    ' amounts, and the misc fee is parsed again from the fetched
                                    ' order.
                                    OrderArchive.ArchiveOrder(transactionId, transactionType, customerPONumber, customerOrderId, storeId, orderDate, chargeDate, shipMethod, cardType, CDec(taxAmount), CDec(shippingAmount), CDec(productAmount), CDec(couponAmountText), CDec(totalAmount), giftMessage, webStoreId, errorMessage, info1, CDec(newOrders.GetNewOrdersResult(orderIndex).miscFeeAmount))
                                    entry.SetTime(Now)
                                    entry.SetLevel(LogLevel.EVENTS)
                                    entry.SetMessage(StringLookup.GetText(1624699512) + transactionId + StringLookup.GetText(1624699486) + errorMessage + StringLookup.GetText(1624699469) + transactionId + StringLookup.GetText(1624699447) + confirmResult)
                                    logger.WriteEntry(entry)
                                    ' These informational entries record the three option values
                                    ' that steer the finishing steps below.
                                    entry.SetTime(Now)
                                    entry.SetLevel(LogLevel.INFORMATIONAL)
                                    entry.SetMessage(StringLookup.GetText(1624669781) + DatabaseHelper.Config.UseSecondaryCompany().ToString())
                                    logger.WriteEntry(entry)
                                    entry.SetMessage(StringLookup.GetText(1624669758) + DatabaseHelper.Config.RunPostProcedure().ToString())
                                    logger.WriteEntry(entry)
                                    entry.SetMessage(StringLookup.GetText(1624669734) + DatabaseHelper.Config.RunAltProcedure().ToString())
                                    logger.WriteEntry(entry)
                                    ' The mirror order is finished before the main order, each in
                                    ' the same sequence: post procedure, custom procedure, save,
                                    ' alternate procedure, audited custom procedure.
                                    If DatabaseHelper.Config.UseSecondaryCompany() Then
                                        If DatabaseHelper.Config.RunPostProcedure() Then
                                            OrderDataAccess2.ExecuteProcedureWithLog(CLng(mirrorOrderId))
                                        End If
                                        ' When enabled, the custom procedure runs twice per order.
                                        ' The plain call before the save is guarded by one
                                        ' existence test, and the audited call after the alternate
                                        ' procedure by another.
                                        If DatabaseHelper.Config.RunCustomProcedure() AndAlso DatabaseHelper.RecordExists2(StringLookup.GetText(1624669711)) Then
                                            DatabaseHelper.ExecuteProcedure(StringLookup.GetText(1624669711), CLng(mirrorOrderId), StringLookup.GetText(1624753834), False)
                                        End If
                                        ' The save runs whatever the option values are.
                                        OrderDataAccess2.SaveWithRetry(CLng(mirrorOrderId), StringLookup.GetText(1624753834), False)
                                        If DatabaseHelper.Config.RunAltProcedure() Then
                                            OrderDataAccess2.ExecuteAltProcedureWithLog(CLng(mirrorOrderId))
                                        End If
                                        If DatabaseHelper.Config.RunCustomProcedure() AndAlso DatabaseHelper.CheckRecordPresent(StringLookup.GetText(1624669711)) Then
                                            DatabaseHelper.ExecuteProcedureAudited(StringLookup.GetText(1624669711), CLng(mirrorOrderId), StringLookup.GetText(1624753834), False)
                                        End If
                                    End If
                                    If DatabaseHelper.Config.RunPostProcedure() Then
                                        OrderDataAccess2.ExecuteProcedureWithLog(CLng(orderId))
                                    End If
                                    If DatabaseHelper.Config.RunCustomProcedure() AndAlso DatabaseHelper.RecordExists2(StringLookup.GetText(1624669711)) Then
                                        DatabaseHelper.ExecuteProcedure(StringLookup.GetText(1624669711), CLng(orderId), StringLookup.GetText(1624753834), False)
                                    End If
                                    OrderDataAccess2.SaveWithRetry(CLng(orderId), StringLookup.GetText(1624753834), False)
                                    If DatabaseHelper.Config.RunAltProcedure() Then
                                        OrderDataAccess2.ExecuteAltProcedureWithLog(CLng(orderId))
                                    End If
                                    If DatabaseHelper.Config.RunCustomProcedure() AndAlso DatabaseHelper.CheckRecordPresent(StringLookup.GetText(1624669711)) Then
                                        DatabaseHelper.ExecuteProcedureAudited(StringLookup.GetText(1624669711), CLng(orderId), StringLookup.GetText(1624753834), False)
                                    End If
                                    ' A keyed event with the customer id and ticket closes the
                                    ' successful import.
                                    DatabaseHelper.LogKeyedEvent(customerId, ticketNumber)
                                Else
                                    entry.SetTime(Now)
                                    entry.SetLevel(LogLevel.EVENTS)
                                    entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624669942) + mirrorCustomerId)
                                    logger.WriteEntry(entry)
                                    entry.SetLevel(LogLevel.EVENTS)
                                    entry.SetMessage(confirmResult)
                                    logger.WriteEntry(entry)
                                    ' The mirror is deleted first, then the main order, each by
                                    ' its numeric key.
                                    OrderDataAccess2.DeleteByKey(CLng(mirrorOrderId))
                                    OrderDataAccess2.DeleteByKey(CLng(orderId))
                                    entry.SetTime(Now)
                                    entry.SetLevel(LogLevel.EVENTS)
                                    entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624699411) + mirrorCustomerId)
                                    logger.WriteEntry(entry)
                                End If
                            Else
                                If DatabaseHelper.Config.EmailEnabled() And DatabaseHelper.Config.EmailOnDuplicate() Then
                                    ' With the secondary company on, the email and the log name
                                    ' the mirror id. Otherwise they name the ticket.
                                    DatabaseHelper.SendEmail(DatabaseHelper.Config.GetEmailFrom(), DatabaseHelper.Config.GetEmailTo(), StringLookup.GetText(1624699859) + customerPONumber + StringLookup.GetText(1624699834), StringLookup.GetText(1624699859) + customerPONumber + StringLookup.GetText(1624669917) + If(DatabaseHelper.Config.UseSecondaryCompany(), mirrorCustomerId, ticketNumber))
                                End If
                                entry.SetTime(Now)
                                entry.SetLevel(LogLevel.EVENTS)
                                entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624699609) + If(DatabaseHelper.Config.UseSecondaryCompany(), mirrorCustomerId, ticketNumber))
                                logger.WriteEntry(entry)
                            End If
                        Else
                            ' Both ids are deleted even when the secondary company is off, because
                            ' a mirror id is allocated for every new order.
                            OrderDataAccess2.DeleteByKey(CLng(mirrorOrderId))
                            OrderDataAccess2.DeleteByKey(CLng(orderId))
                            entry.SetTime(Now)
                            entry.SetLevel(LogLevel.EVENTS)
                            entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624699411))
                            logger.WriteEntry(entry)
                            ' When no earlier message was set, this sets one if the default payment
                            ' code is approved and the customer is not locked. A still empty
                            ' message falls back to the generic text below.
                            If Len(errorMessage) = 0 AndAlso DatabaseHelper.IsRecordApproved(DatabaseHelper.Config.GetDefaultPaymentCode()) And Not DatabaseHelper.IsRecordLocked(customerId) Then
                                errorMessage = StringLookup.GetText(1624699570)
                            End If
                            If Len(errorMessage) = 0 Then
                                errorMessage = StringLookup.GetText(1624699544)
                            End If
                            If DatabaseHelper.Config.EmailEnabled() And DatabaseHelper.Config.EmailOnError() Then
                                ' The error email includes the PO number and the error text.
                                DatabaseHelper.SendEmail(DatabaseHelper.Config.GetEmailFrom(), DatabaseHelper.Config.GetEmailTo(), StringLookup.GetText(1624699859) + customerPONumber + StringLookup.GetText(1624699534), StringLookup.GetText(1624699859) + customerPONumber + StringLookup.GetText(1624699256) + errorMessage)
                            End If
                            ' The rejection goes through the same call as a confirmation, carrying
                            ' the error text instead of the ticket.
                            confirmResult = OrderDataAccess2.ConfirmOrders(transactionId, errorMessage, transactionId)
                            ' A reply equal to the error text plus the lookup suffix means the
                            ' store accepted the rejection.
                            If confirmResult = errorMessage + StringLookup.GetText(1624700510) Then
                                entry.SetTime(Now)
                                entry.SetLevel(LogLevel.INFORMATIONAL)
                                entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624699238) + mirrorCustomerId + StringLookup.GetText(1624734666) + ticketNumber)
                                logger.WriteEntry(entry)
                                entry.SetLevel(LogLevel.EVENTS)
                                entry.SetMessage(StringLookup.GetText(1624699512) + transactionId + StringLookup.GetText(1624699486) + errorMessage + StringLookup.GetText(1624699469) + transactionId + StringLookup.GetText(1624699447) + confirmResult)
                                logger.WriteEntry(entry)
                            Else
                                entry.SetTime(Now)
                                entry.SetLevel(LogLevel.INFORMATIONAL)
                                entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624699200) + mirrorCustomerId + StringLookup.GetText(1624734666) + ticketNumber)
                                logger.WriteEntry(entry)
                                entry.SetLevel(LogLevel.EVENTS)
                                entry.SetMessage(StringLookup.GetText(1624699512) + transactionId + StringLookup.GetText(1624699486) + errorMessage + StringLookup.GetText(1624699469) + transactionId + StringLookup.GetText(1624699447) + confirmResult)
                                logger.WriteEntry(entry)
                            End If
                            ' The flags are cleared after the rejection is sent, so the next order
                            ' starts clean.
                            DatabaseHelper.HadError = False
                            errorMessage = String.Empty
                        End If
                    Else
                        ' An order already on file is logged and nothing else is done for it.
                        entry.SetTime(Now)
                        entry.SetLevel(LogLevel.INFORMATIONAL)
                        entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624699174))
                        logger.WriteEntry(entry)
                    End If
                End If

                ' The report is built on a mismatch, or for every order when ReportMismatches() is
                ' on. The excluded transaction type and ignored validation suppress it.
                If (totalsMismatch Or DatabaseHelper.Config.ReportMismatches()) And transactionType <> StringLookup.GetText(1624700787) And Not DatabaseHelper.Config.IgnoreValidation() Then
                    mismatchReport = String.Empty
                    If totalsMismatch Then
                        entry.SetTime(Now)
                        entry.SetLevel(LogLevel.EVENTS)
                        entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624699142))
                        logger.WriteEntry(entry)
                    End If
                    ' The last failing comparison decides the report's first line and the error
                    ' text. In payment-row mode, a payment-total mismatch overrides the others.
                    If DatabaseHelper.Config.GetIntegrationMode() = StringLookup.GetText(1624737068) Then
                        If productTotal <> expectedProductTotal Then
                            mismatchReport = StringLookup.GetText(1624699366)
                            errorMessage = StringLookup.GetText(1624699328)
                        End If
                        If CDec(totalAmount) <> computedTotal Then
                            mismatchReport = StringLookup.GetText(1624699308)
                            errorMessage = StringLookup.GetText(1624699328)
                        End If
                    ElseIf DatabaseHelper.Config.GetIntegrationMode() = StringLookup.GetText(1624701056) Then
                        If productTotal <> expectedProductTotal Then
                            mismatchReport = StringLookup.GetText(1624699366)
                            errorMessage = StringLookup.GetText(1624699328)
                        End If
                        If CDec(totalAmount) <> computedTotal Then
                            mismatchReport = StringLookup.GetText(1624699308)
                            errorMessage = StringLookup.GetText(1624699328)
                        End If
                        If glTotal <> grandTotal Then
                            mismatchReport = StringLookup.GetText(1624699273)
                            errorMessage = StringLookup.GetText(1624698984)
                        End If
                    End If
                    ' If neither comparison failed, for example when only the gift card and
                    ' loyalty check tripped, errorMessage keeps any text set earlier in this
                    ' order, such as a location message. Otherwise it falls back to the generic
                    ' text.
                    If Len(errorMessage) = 0 Then
                        errorMessage = StringLookup.GetText(1624699544)
                    End If
                    ' Each report line is a lookup label, the value and a lookup separator.
                    mismatchReport = mismatchReport + StringLookup.GetText(1624698953) + transactionId + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624698930) + transactionType + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624698917) + customerPONumber + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624698900) + customerOrderId + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624699135) + storeId + StringLookup.GetText(1624766919)
                    ' Dates are written in the short date format of the current culture.
                    mismatchReport = mismatchReport + StringLookup.GetText(1624699118) + orderDate.ToShortDateString() + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624699103) + chargeDate.ToShortDateString() + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624699085) + shipMethod + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624699059) + cardType + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624699043) + taxAmount + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624699024) + shippingAmount + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624698746) + productAmount + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624698735) + couponAmountText + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624698707) + newOrders.GetNewOrdersResult(orderIndex).miscFeeAmount + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624698692) + totalAmount + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624698667) + giftMessage + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624698654) + webStoreId + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624698636) + info1 + StringLookup.GetText(1624766919)
                    ' itemCount may have been zeroed for a malformed order, in which case the
                    ' report lists no lines.
                    mismatchReport = mismatchReport + StringLookup.GetText(1624698873) + itemCount.ToString() + StringLookup.GetText(1624766919)
                    mismatchReport = mismatchReport + StringLookup.GetText(1624698862) + billingReturnTotal.ToString() + StringLookup.GetText(1624766919)
                    For itemIndex = 0 To itemCount - 1
                        itemTransactionType = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).transactionType
                        productId = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).IntegrationID
                        sku = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).sku
                        productName = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).productName
                        If productName = Nothing Or Len(productName) = 0 Then
                            productName = sku
                        End If
                        productName = DatabaseHelper.RemoveSeparators(productName)
                        quantity = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).quantity
                        discountPrice = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).discountPrice
                        adjustedPrice = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).adjustedPrice
                        ' The unit price is recomputed with Val, so a zero quantity gives infinite
                        ' or NaN text in the report.
                        unitPrice = (Val(adjustedPrice) / Val(quantity)).ToString()
                        itemTaxAmount = newOrders.GetNewOrdersResult(orderIndex).OrderItems(itemIndex).taxAmount
                        mismatchReport = mismatchReport + StringLookup.GetText(1624698816) + productId + StringLookup.GetText(1624698799) + quantity + StringLookup.GetText(1624698774) + unitPrice + StringLookup.GetText(1624698494) + adjustedPrice + StringLookup.GetText(1624766919)
                    Next
                    ' The report is logged, emailed and sent back as a rejection only on a real
                    ' mismatch. ReportMismatches() alone builds it and discards it.
                    If totalsMismatch Then
                        ' The report goes to the error log file with a trailing separator.
                        LogFile.AppendErrorLog(StringLookup.GetText(1624698458), mismatchReport + StringLookup.GetText(1624766919))
                        If DatabaseHelper.Config.EmailEnabled() And DatabaseHelper.Config.EmailOnError() Then
                            DatabaseHelper.SendEmail(DatabaseHelper.Config.GetEmailFrom(), DatabaseHelper.Config.GetEmailTo(), StringLookup.GetText(1624698445), mismatchReport + StringLookup.GetText(1624698400) + errorMessage)
                        End If
                        ' This block is skipped when validation is ignored. A mismatch rejection
                        ' is therefore sent only for an order the import gate blocked, which has
                        ' no records to delete.
                        confirmResult = OrderDataAccess2.ConfirmOrders(transactionId, errorMessage, transactionId)
                        If confirmResult = errorMessage + StringLookup.GetText(1624700510) Then
                            entry.SetTime(Now)
                            entry.SetLevel(LogLevel.EVENTS)
                            entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624699238) + mirrorCustomerId + StringLookup.GetText(1624734666) + ticketNumber)
                            logger.WriteEntry(entry)
                        Else
                            entry.SetTime(Now)
                            entry.SetLevel(LogLevel.EVENTS)
                            entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624699200) + mirrorCustomerId + StringLookup.GetText(1624734666) + ticketNumber)
                            logger.WriteEntry(entry)
                        End If
                    End If
                    ' A parse error is logged as an event whenever the report block runs.
                    If DatabaseHelper.HasParseError Then
                        entry.SetTime(Now)
                        entry.SetLevel(LogLevel.EVENTS)
                        entry.SetMessage(StringLookup.GetText(1624698399) + customerPONumber + StringLookup.GetText(1624698374))
                        logger.WriteEntry(entry)
                    End If
                End If

                ' Orders of this transaction type are never imported unless validation is ignored.
                ' They are always answered with the fixed message.
                If transactionType = StringLookup.GetText(1624700787) Then
                    entry.SetTime(Now)
                    entry.SetLevel(LogLevel.EVENTS)
                    entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624698592))
                    logger.WriteEntry(entry)
                    errorMessage = StringLookup.GetText(1624698531)
                    confirmResult = OrderDataAccess2.ConfirmOrders(transactionId, errorMessage, transactionId)
                    If confirmResult = errorMessage + StringLookup.GetText(1624700510) Then
                        entry.SetTime(Now)
                        entry.SetLevel(LogLevel.EVENTS)
                        entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624699238) + mirrorCustomerId + StringLookup.GetText(1624734666) + ticketNumber)
                        logger.WriteEntry(entry)
                    Else
                        entry.SetTime(Now)
                        entry.SetLevel(LogLevel.EVENTS)
                        entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624699200) + mirrorCustomerId + StringLookup.GetText(1624734666) + ticketNumber)
                        logger.WriteEntry(entry)
                    End If
                    ' HadError is cleared here as well, although the next order also clears it at
                    ' its start.
                    DatabaseHelper.HadError = False
                    errorMessage = String.Empty
                End If
                ' The message is cleared so that the malformed-order text is not combined with
                ' leftovers from the steps above.
                errorMessage = String.Empty
                ' A malformed order is rejected back to the store here, and its flags are reset so
                ' they do not affect the next order.
                If malformedOrder And Not DatabaseHelper.Config.IgnoreValidation() Then
                    ' A malformed order gets a fixed rejection text, which is logged as an event
                    ' before it is sent.
                    errorMessage = StringLookup.GetText(1624669858)
                    entry.SetTime(Now)
                    entry.SetLevel(LogLevel.EVENTS)
                    entry.SetMessage(errorMessage)
                    logger.WriteEntry(entry)
                    confirmResult = OrderDataAccess2.ConfirmOrders(transactionId, errorMessage, transactionId)
                    ' The reply is judged the same way as every other confirmation: the sent text
                    ' plus the lookup suffix.
                    If confirmResult = errorMessage + StringLookup.GetText(1624700510) Then
                        entry.SetTime(Now)
                        entry.SetLevel(LogLevel.EVENTS)
                        entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624669834))
                        logger.WriteEntry(entry)
                    Else
                        entry.SetTime(Now)
                        entry.SetLevel(LogLevel.EVENTS)
                        entry.SetMessage(StringLookup.GetText(1624700805) + customerPONumber + StringLookup.GetText(1624669559))
                        logger.WriteEntry(entry)
                    End If
                    DatabaseHelper.HadError = False
                    errorMessage = String.Empty
                    malformedOrder = False
                End If
                ' An order stopped at the import gate only by an invalid location gets none of the
                ' replies above in this call. Each reply block needs a mismatch, the excluded type
                ' or a malformed quantity.
                errorMessage = String.Empty
                ' The pause between orders uses the same configured delay as the inserts.
                Thread.Sleep(DatabaseHelper.FetchConfiguredLimit())
            Next
        End If
        ' Both clients are closed once, after all orders, on every path that reaches the end of
        ' the function.
        BelviLio.AppState.CloseClient(soapClient)
        BelviLio.AppState.CloseClient(confirmClient)
        ' The result is always True. Failures show up only in the log, in emails and in rejections
        ' sent to the store.
        Return True

    End Function

End Module
