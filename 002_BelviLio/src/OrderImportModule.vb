Imports System.Data.SqlClient
Imports System.Threading

''' <summary>
''' Holds the web-store order import job.
''' </summary>
Module OrderImportModule

    ''' <summary>
    ''' Imports one run of new web-store orders. The service's list is read once. Each order that
    ''' passes the checks and is not in the database yet is written as a ticket and confirmed back.
    ''' Every failure is logged, mailed and confirmed back with an error text instead. Whenever the
    ''' function returns, the result is True, so callers learn about failures only from the log,
    ''' mail and confirmations.
    ''' </summary>
    Public Function ImportStoreOrders(locationCode As String) As Boolean
        ' itemNumber, like the other locals declared in this block, lives for the whole run rather
        ' than for one order. A value assigned while handling one order or line stays until a
        ' later step assigns it again. That is why the order loop and the line loops reset so many
        ' fields by hand before they use them, and why a skipped assignment leaves the earlier
        ' order's value in place.
        Dim itemNumber As String = Nothing
        ' couponAmount is signed and is set twice per order. The read step makes it positive for
        ' quotes and negative for sales and returns so the totals check can use it. The ticket
        ' step then recomputes it from the service's coupon text. unitRatio and unitDivisor
        ' describe the sell unit of the current ticket line, with 1 over 1 for the item's own
        ' unit.
        Dim couponAmount, unitRatio, unitDivisor As Decimal
        ' itemFound is set by one ExecuteWithDeadlockRetry call on the resolved item number.
        ' Together with the shared error flag, it decides whether a sale or quote line is written.
        ' Otherwise the writing loop is cut short and the order fails with the missing item's
        ' number in its error text.
        Dim itemFound As Boolean
        Dim entry As Logger.LogEntry
        ' These counters are shared by several loops. lineIndex serves the summing loop, the
        ' writing loop and the report loop over the same order's lines, and the missing-item
        ' branch assigns it directly to end the writing loop early. entryIndex walks the loyalty
        ' batch when it is saved, and fieldIndex walks the parsed info rows.
        Dim orderIndex, lineIndex, otherIndex, fieldIndex, entryIndex As Integer
        ' response holds the whole list returned by GetNewTransactions. Later steps, including the
        ' header read, both line loops, the totals computations, RecordOrder and the mismatch
        ' report, index into this one object by orderIndex. The service is therefore asked for the
        ' list only once per run, and every order is read from the same snapshot.
        Dim response As OrderTasks.GetNewTransactionsResponse
        Dim eventLog As Logger
        Dim ticketDocId, errorText, orderId, transactionId, itemIntegrationId, quantity, unitPrice, adjustedPrice As String
        Dim totalAmount, lineLocation, giftCardNumber, shippingAmount, productName, taxAmount As String
        Dim orderLocation, miscFeeAmount, orderType, productAmount, email, billFirstName, billLastName As String
        Dim discountPrice, billState, billPhone, baseItem, couponAmountText, giftMessage As String
        Dim billAddress1, billAddress2, billCity, billZip, billCountry, shipMethod, cardType, shipState As String
        Dim fieldName, shippingCharge, siteStoreId, billCompany, shipFirstName, shipLastName, shipCompany As String
        Dim drawerId, fieldValue, returnDescription, providerDescription, customerOrderId, orderComments, webStoreId As String
        Dim shipAddress1, shipAddress2, shipCity, shipZip, shipCountry, shipPhone, sku, lineTaxAmount As String
        Dim storeOverride, dateOverride, referenceOverride, defaultStore, defaultShipVia As String
        Dim referenceValue, returnSerial, providerSerial, amountDue, amountRefund, itemStatusCode, itemCode, itemStatus As String
        Dim returnOrder, providerOrder As String
        Dim extraText1, extraText2, extraText3, extraText4, extraText5 As String
        Dim extraCode1, extraCode2, extraCode3, extraCode4 As String
        Dim productTotal, quoteListTotal, lineTotal, quoteLineTotal, grandTotal, discountAmount, balanceTotal As Decimal
        Dim saleLineTotal, computedProductTotal, miscFee, taxTotal, shippingTotal, netProductAmount, discountRate As Decimal
        Dim allocatedTotal, remainder, pointsBalance, returnPrice, providerPrice, productSubtotal As Decimal
        Dim extraAmount1, extraAmount2, extraAmount3, extraAmount4, extraAmount5 As Decimal
        Dim orderDate, chargeDate, referenceDate, extraDate1, extraDate2, extraDate3, extraDate4 As Date
        ' saleLines, quoteLines and their totals are counted in the summing loop and then passed
        ' to the ticket header. noteLine and detailNumber hold per-document numbers from
        ' GetNextCode and GetNextNumber. drawerMatches holds the drawer count for the default
        ' location, and suffix drives the retry loop that builds a customer number from the order
        ' id.
        Dim saleLines, quoteLines, orderCount, itemCount, noteLine, quoteAdjustment, drawerMatches, suffix, detailNumber As Integer
        ' ticketKey is the numeric form of ticketDocId. It keys the extra reference record that
        ' may be written after the gift message and comment notes.
        Dim ticketKey As Long
        ' hasNewOrders gates the whole order loop. zeroQuantity and duplicateReturnItem are set by
        ' the summing loop and keep the order out of the import block. Each is cleared again by
        ' its own report block at the end of the order, after the order has been confirmed back to
        ' the service.
        Dim hasNewOrders, zeroQuantity, duplicateReturnItem As Boolean
        Dim newCustomer As CustomerDataAccess.CustomerRecord
        Dim unitSheet As AmountSheet
        Dim loyaltyLine As LoyaltyStore.SaleLine
        Dim priceLine As SalesLine
        ' drawerSession is replaced with a new instance for each order that goes through the
        ' default-location check. The drawer count, drawer id and open state therefore all come
        ' from that order's own location.
        Dim drawerSession As CashDrawerSession
        Dim infoFields, providerTable As DataTable
        ' postResult is replaced with a new ApiResponse before each PostJson call. When the call
        ' throws, the debug line logs the status and message of that new instance rather than the
        ' previous customer's reply, so the log does not show a stale answer.
        Dim postResult As ApiResponse
        Dim itemKind As SqlDataAccess.InputKind
        Dim body As ApiClient.RequestBody
        Dim sessionId, lineSessionId As Guid
        ' One header carries the store login, the password and the web service key. It is filled
        ' once, before the first call, and passed unchanged to both GetNewTransactions and
        ' ConfirmCustomers for the rest of the run.
        Dim authHeader As New OrderTasks.AuthenticationHeader
        ' orderClient serves the single GetNewTransactions call, and confirmClient serves
        ' ConfirmCustomers. Both are handed to CloseClient at the end of the function, after the
        ' order loop, whether or not any order was processed.
        Dim orderClient As New OrderTasks.OrderTasksSoapClient
        response = New OrderTasks.GetNewTransactionsResponse
        ' archiver supplies the page session key. It is called at most once per run, for the first
        ' order that reaches ticket writing. UseStoredSession decides whether that call is
        ' InsertPageRecord or StorePage, and the returned key is kept for the later tickets.
        Dim archiver As New PageArchiver
        Dim loyaltyLookup As New LoyaltyStore
        ' sessionKey stays empty until that first call. Every ticket header written later in the
        ' run then carries the same key, because nothing assigns it again once sessionOpened is
        ' set.
        Dim sessionKey As String = String.Empty
        Dim customerNumber As String = Nothing
        Dim lineType As String = Nothing
        ' An upper bound of 0 gives an array with exactly one element. Its single ConfirmCustomer
        ' is created after the log setup and refilled with the email and customer number of each
        ' customer, so confirmations go out one customer at a time.
        Dim confirmCustomers(0) As OrderTasks.ConfirmCustomer
        Dim confirmClient As New OrderTasks.OrderTasksSoapClient
        Dim confirmResponse As New OrderTasks.ConfirmCustomersResponse
        ' ticketNumber is set in the import block and keeps its value after the order ends. The
        ' log lines of the later failure, report and confirmation blocks use whatever it holds at
        ' that point.
        Dim ticketNumber As String = Nothing
        Dim gridDim1 As String = String.Empty
        Dim gridDim2 As String = String.Empty
        Dim gridDim3 As String = String.Empty
        ' gridFlag and itemType start from the same fixed text. The writing loop resets both
        ' before each ticket line, and a gridded item switches them to other fixed texts. A
        ' non-blank status from LookupStatus then replaces itemType just before the line is
        ' inserted.
        Dim gridFlag As String = StringTable.GetString(-1302981981)
        Dim itemType As String = StringTable.GetString(-1302981981)
        ' The workstation id is read once from configuration. It is written to the ticket header
        ' in two positions and passed to LoadRecord with the order totals.
        Dim workstationId As String = DataAccess2.Config.WorkstationId
        Dim confirmResult As String = Nothing
        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        ' sessionOpened stops a second page record from being opened during the same run. It is
        ' set right after the first InsertPageRecord or StorePage call, whichever ran.
        Dim sessionOpened As Boolean = False
        Dim lineKind As String = String.Empty
        Dim gridDescription As String = String.Empty
        Dim lineCost As String = String.Empty
        Dim lineQuantity As String = String.Empty
        Dim orderedQuantity As String = String.Empty
        Dim backorderQuantity As String = String.Empty
        Dim shippedQuantity As String = String.Empty
        Dim soldQuantity As String = String.Empty
        ' The two percentages are computed only for the shipping and fee charge records. Each
        ' division has its own Try that falls back to 0, and both values are set back to 0 right
        ' after the charge records are written.
        Dim shippingPercent As Decimal = 0
        Dim feePercent As Decimal = 0
        Dim taxFlag As String = String.Empty
        Dim taxFlagShip As String = String.Empty
        Dim itemDescription As String = String.Empty
        ' totalsMismatch chooses between the import block and the mismatch report for the current
        ' order. The totals check recomputes it for each order once the line sums, the backed-out
        ' product amount and the rebuilt balance are known.
        Dim totalsMismatch As Boolean = False
        Dim mismatchReport As String = String.Empty
        errorText = String.Empty
        ' totals is replaced with a new OrderTotals at the start of each order. Its charges,
        ' subtotals and taxes are filled in only on the payments step and are handed to LoadRecord
        ' there.
        Dim totals As New OrderTotals
        Dim reference As String = Nothing
        Dim paymentCode As String = Nothing
        Dim shipViaCode As String = Nothing
        Dim orderInfo As String = Nothing
        Dim storeId As String = Nothing
        ' priceMode takes one of two fixed texts. It is passed to each ticket line next to the
        ' PriceOverride value itself, so the line insert receives both the mode and the configured
        ' override.
        Dim priceMode As String
        ' priceMode depends on whether PriceOverride is configured. Both values are passed on
        ' every ticket line.
        If Len(Trim(DataAccess2.Config.PriceOverride)) = 0 Then
            priceMode = StringTable.GetString(-1302981981)
        Else
            priceMode = StringTable.GetString(-1302986592)
        End If
        ' priceNote is not assigned in this function, so ticket lines receive Nothing in its
        ' position.
        Dim priceNote As String = Nothing
        Dim billName As String = Nothing
        Dim shipName As String = Nothing
        Dim itemCategory As String = Nothing
        ' returnTotal and returnLines sum the return lines of the current order. They are cleared
        ' per order and join the sale sum in the balance check. For non-return orders they are
        ' zeroed again before the totals record is written.
        Dim returnTotal As Decimal = 0
        Dim returnLines As Integer = 0
        Dim lineInfo As String = Nothing
        ' loyaltyData builds and saves the loyalty totals and records, while loyaltyLookup reads
        ' the program description. batch is created once for the run, and its Lines array is
        ' reallocated for each order when loyalty applies.
        Dim loyaltyData As New LoyaltyStore
        Dim batchTotals As New LoyaltyStore.TransactionTotals
        Dim batch As New LoyaltyStore.SaleBatch
        ' salesSequence keeps the Sequence of the last price record built for a loyalty line. The
        ' batch is saved only when this value is positive, and it is not reset between orders.
        Dim salesSequence As Integer = 0
        Dim loyaltyProgram As String = Nothing
        Dim sellUnit As String = String.Empty
        Dim unitNumber As String = Nothing
        ' loyaltyAmount is the absolute value of the service's loyalty figure. It adds to the
        ' gross total and is subtracted from the card payment. It also weights each loyalty line's
        ' discount and becomes its own payment when RedeemLoyaltyPoints is set.
        Dim loyaltyAmount As Decimal = 0
        Dim pointsRedeemed As Integer = 0
        Dim loyaltyLineCount As Integer = 0
        ' locationError is set only by the default-location check. It keeps the order out of the
        ' import block, and its report block sends the saved error text back to the service.
        Dim locationError As Boolean = False
        Dim locationText As String = Nothing
        Dim documentType As String = Nothing
        Dim userId As String = Nothing
        Dim discountPercent As Decimal = 0
        ' costTotal adds up the cost of the current ticket line. It is cleared at the start of
        ' each order and again after each UpdateBalance call, so each balance update sees only one
        ' line's cost.
        Dim costTotal As Decimal
        ' One LogEntry is reused for every message. Source is set once, and Time and Level are set
        ' before each call.
        eventLog = New Logger
        entry = New Logger.LogEntry
        entry.Time = Now
        entry.Source = StringTable.GetString(-1303061459)
        ' The single confirmation slot is created once here. It is reused for each customer
        ' confirmation in the run instead of being allocated per order.
        confirmCustomers(0) = New OrderTasks.ConfirmCustomer

        'Authentication for the order web service
        authHeader.StoreLogin = DataAccess2.Config.StoreLogin
        ' The password and key are copied next to the login. All three header fields come from
        ' configuration and are not changed again during the run.
        authHeader.StorePassword = DataAccess2.Config.StorePassword
        authHeader.WebServiceKey = DataAccess2.Config.WebServiceKey
        ' When this call fails, the result stays Nothing. The count below then throws and
        ' orderCount becomes 0, so the run ends with nothing imported.
        Try
            'get the list of new orders
            response.GetNewTransactionsResult = orderClient.GetNewTransactions(authHeader)
        Catch ex As Exception
            entry.Time = Now
            ' A failed fetch is logged as CRITICAL with the exception text. The Try that follows
            ' then turns the missing result into a count of 0.
            entry.Level = LogLevel.CRITICAL
            entry.Message = ex.Message
            eventLog.Log(entry)
        End Try

        Try
            ' Count() needs the list from the call above. A missing list throws here and is
            ' handled as a run with no orders.
            orderCount = response.GetNewTransactionsResult.Count()
        Catch ex As Exception
            ' An orderCount of 0 makes both the pre-scan and the order loop skip. The function
            ' then goes straight to closing the clients and returns True.
            orderCount = 0
            entry.Time = Now
            entry.Level = LogLevel.ERRORS
            entry.Message = StringTable.GetString(-1303095602)
            eventLog.Log(entry)
        End Try

        entry.Time = Now
        entry.Level = LogLevel.EVENTS
        ' The summary combines fixed texts with the location code passed in and the order count.
        ' It is logged before any order is handled, so it also appears for an empty run.
        entry.Message = StringTable.GetString(-1303095651) & locationCode & StringTable.GetString(-1303095659) & orderCount.ToString & StringTable.GetString(-1303095678)
        eventLog.Log(entry)
        ' hasNewOrders starts false for the run. The pre-scan sets it when CheckExists reports at
        ' least one listed transaction as not recorded.
        hasNewOrders = False
        If orderCount > 0 Then
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(OrderTasks.Order))
            ' With append set to True, the StreamWriter opens the file at CertificateFilePath for
            ' appending and creates the file when it does not exist. It is closed right after the
            ' pre-scan.
            Dim writer As New System.IO.StreamWriter(DataAccess2.CertificateFilePath, True)
            For orderIndex = 0 To orderCount - 1
                ' The pre-scan passes the trimmed transaction id as both arguments of CheckExists.
                ' The import block instead passes the transaction id and the order id.
                transactionId = response.GetNewTransactionsResult(orderIndex).transactionID
                ' Pre-scan only: the order loop runs when at least one listed transaction is not
                ' recorded yet. It then still walks every order, and each order is checked again
                ' before it is written.
                If Not DataAccess2.CheckExists(Trim(transactionId), Trim(transactionId)) Then
                    hasNewOrders = True
                End If
            Next
            writer.Close()
        End If

        'Process each order
        If orderCount > 0 And hasNewOrders Then
            ' The order loop walks the whole list again by index, including transactions the
            ' pre-scan saw as recorded. Those go through the same checks, and the import block's
            ' own existence test keeps them from being written a second time.
            For orderIndex = 0 To orderCount - 1
                ' DataAccess2.ErrorOccurred is shared state that many calls set. Clearing it for
                ' each order keeps one order's failure from blocking the next one.
                DataAccess2.ErrorOccurred = False
                costTotal = 0
                ' A new OrderTotals per order keeps the previous order's charge slots from
                ' carrying over. This matters because the split-shipping branch can leave slots
                ' unassigned when the configured number matches none of the five.
                totals = New OrderTotals
                Try
                    ' If OrderItems cannot be counted, itemCount is 0 and the order goes through
                    ' the checks with no lines.
                    itemCount = response.GetNewTransactionsResult(orderIndex).OrderItems.Count()
                Catch ex As Exception
                    ' With a count of 0 the line loops do nothing. The sale and return sums then
                    ' stay 0, and the totals check decides the order's fate from the header
                    ' amounts alone.
                    itemCount = 0
                    entry.Time = Now
                    entry.Level = LogLevel.ERRORS
                    entry.Message = StringTable.GetString(-1303095956)
                    eventLog.Log(entry)
                End Try

                'order heading elements
                transactionId = response.GetNewTransactionsResult(orderIndex).transactionID
                ' The order-level transactionType selects how lines are written: return orders
                ' take the return branch, and sale or quote orders resolve items. It differs from
                ' the line-level type that the summing loop reads and that later steps use for
                ' quote handling.
                orderType = response.GetNewTransactionsResult(orderIndex).transactionType
                orderId = response.GetNewTransactionsResult(orderIndex).orderId
                customerOrderId = response.GetNewTransactionsResult(orderIndex).customerOrderId
                siteStoreId = response.GetNewTransactionsResult(orderIndex).storeId
                ' orderDate and chargeDate are Date values. chargeDate later replaces orderDate
                ' for orders whose last line is a quote, or when DateMode equals a fixed text.
                orderDate = response.GetNewTransactionsResult(orderIndex).orderDate
                chargeDate = response.GetNewTransactionsResult(orderIndex).chargeDate
                shipMethod = response.GetNewTransactionsResult(orderIndex).shipMethod
                cardType = response.GetNewTransactionsResult(orderIndex).cardType
                ' The amounts arrive as text. They are converted with CDec inside the Try below.
                ' The text forms are kept for the report, for the sign changes on quotes and for
                ' RecordOrder.
                taxAmount = response.GetNewTransactionsResult(orderIndex).taxAmount
                shippingAmount = response.GetNewTransactionsResult(orderIndex).shippingAmount
                productAmount = response.GetNewTransactionsResult(orderIndex).productAmount
                couponAmountText = response.GetNewTransactionsResult(orderIndex).couponAmount
                ' totalAmount holds the service's total here. The Try below overwrites it with the
                ' gross grandTotal before any later step reads it.
                totalAmount = response.GetNewTransactionsResult(orderIndex).totalAmount
                giftMessage = response.GetNewTransactionsResult(orderIndex).giftMessage
                orderComments = response.GetNewTransactionsResult(orderIndex).orderComments
                webStoreId = response.GetNewTransactionsResult(orderIndex).webStoreID
                orderLocation = response.GetNewTransactionsResult(orderIndex).LocationID
                ' GiftCardAmount is read outside the Try, but its conversion to an absolute value
                ' happens inside. A bad gift card amount therefore skips the order, like any other
                ' bad amount.
                Dim giftCardAmount As String = response.GetNewTransactionsResult(orderIndex).GiftCardAmount
                Try
                    ' The gift card amount is kept as an absolute value from here on. CDec throws on
                    ' text that is not a number, so a transaction with a bad amount is logged and
                    ' skipped.
                    giftCardAmount = Math.Abs(CDec(giftCardAmount)).ToString
                    ' The remaining order fields are read inside the Try. An exception while
                    ' reading or converting any of them skips the whole order.
                    giftCardNumber = response.GetNewTransactionsResult(orderIndex).GiftCardNumber
                    orderInfo = response.GetNewTransactionsResult(orderIndex).info1
                    miscFeeAmount = response.GetNewTransactionsResult(orderIndex).miscFeeAmount
                    Dim loyaltyText As String = response.GetNewTransactionsResult(orderIndex).LoyaltyAmount
                    ' Each CDec here throws on text that is not a number. A failure jumps to the
                    ' catch, which logs the message and moves on to the next order.
                    taxTotal = CDec(taxAmount)
                    shippingTotal = CDec(shippingAmount)
                    productTotal = CDec(productAmount)
                    miscFee = CDec(miscFeeAmount)
                    ' The loyalty figure is taken as an absolute value, so a negative figure from
                    ' the service still adds to the gross total.
                    loyaltyAmount = Math.Abs(CDec(loyaltyText))
                    ' The coupon is positive for quotes and negative for sales and returns.
                    If orderType = StringTable.GetString(-1303096023) Then
                        couponAmount = Math.Abs(CDec(couponAmountText))
                        If couponAmount > 0 Then
                            totalsMismatch = True
                        Else
                            totalsMismatch = False
                        End If
                    ElseIf orderType = StringTable.GetString(-1303096028) Or orderType = StringTable.GetString(-1303062098) Then
                        couponAmount = Math.Abs(CDec(couponAmountText)) * -1
                    End If
                    ' giftCardAmount was made absolute just above, so it adds to the total without
                    ' a sign. For example, a service total of 50 with a gift card of 20 and no
                    ' loyalty gives 70.
                    grandTotal = CDec(totalAmount) + CDec(giftCardAmount) + loyaltyAmount
                    ' From here totalAmount holds the gross grandTotal, not the figure the service
                    ' sent. The payment step subtracts gift card and loyalty again to get the
                    ' remaining charge. For example, a service total of 80 with gift card 15 and
                    ' loyalty 5 gives 100 here and an 80 payment line.
                    totalAmount = grandTotal.ToString
                Catch ex As Exception
                    entry.Time = Now
                    entry.Level = LogLevel.ERRORS
                    entry.Message = ex.Message
                    eventLog.Log(entry)
                    ' Continue For skips the remaining steps for this order, including the report
                    ' blocks. Nothing is confirmed back to the service for it in this run.
                    Continue For
                End Try
                ' discountAmount is the coupon's size, and productSubtotal is the service's
                ' product amount. Both are overwritten for quotes and for return tickets before
                ' they reach the totals record.
                discountAmount = Math.Abs(couponAmount)
                productSubtotal = productTotal
                ' With a negative coupon this is the product amount after discount: 50 + (-5) =
                ' 45.
                netProductAmount = productTotal + couponAmount
                ' The per-order sums, counts and flags are cleared before the summing loop adds to
                ' them, so nothing from the previous order reaches the totals check.
                saleLines = 0
                saleLineTotal = 0
                quoteLines = 0
                quoteLineTotal = 0
                quoteListTotal = 0
                returnTotal = 0
                returnLines = 0
                zeroQuantity = False
                duplicateReturnItem = False
                ' The summing loop only counts and checks; it writes nothing to the database. Its
                ' upper bound is read once, when the loop starts.
                For lineIndex = 0 To itemCount - 1
                    lineType = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).transactionType
                    adjustedPrice = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).adjustedPrice
                    ' quantity stays text. Val reads it for the unit price, and CDec reads it for
                    ' the quote list total.
                    quantity = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).quantity
                    ' This is a text comparison with one fixed string, so a quantity spelled
                    ' differently does not set the flag here.
                    If quantity = StringTable.GetString(-1302975834) Then
                        zeroQuantity = True
                        ' VB evaluates the For bound once, so setting itemCount to zero does not
                        ' end this loop. It does empty the duplicate scan for any later return
                        ' line and every later loop over this order's lines. The zeroQuantity flag
                        ' then keeps the order out of the import block.
                        itemCount = 0
                        entry.Time = Now
                        entry.Level = LogLevel.CRITICAL
                        entry.Message = StringTable.GetString(-1303062074)
                        eventLog.Log(entry)
                    End If
                    If lineType = StringTable.GetString(-1303096023) Then
                        ' For a quote line the unit price is the service's list price, not the
                        ' adjusted price divided by quantity.
                        unitPrice = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).listPrice.ToString
                    Else
                        ' Val returns 0 for text that is not a number. Double division by zero
                        ' gives Infinity or NaN rather than throwing.
                        unitPrice = (Val(adjustedPrice) / Val(quantity)).ToString
                    End If

                    'sum the line totals by line type
                    If lineType = StringTable.GetString(-1303096023) Then
                        ' Quote lines feed two sums. quoteLineTotal comes from the adjusted
                        ' prices, and quoteListTotal comes from list price times quantity. The gap
                        ' between the two gives the quote discount rate further down.
                        quoteLines = quoteLines + 1
                        quoteLineTotal = quoteLineTotal + CDec(adjustedPrice)
                        ' A fractional quantity counts as it is, so 2.5 units count as 2.5.
                        quoteListTotal = quoteListTotal + CDec(unitPrice) * CDec(quantity)
                    ElseIf lineType = StringTable.GetString(-1303096028) Then
                        saleLines = saleLines + 1
                        ' Sale lines are counted and summed. Together with the return sum they
                        ' must equal the product amount for the order to pass.
                        saleLineTotal = saleLineTotal + CDec(adjustedPrice)
                    ElseIf lineType = StringTable.GetString(-1303062098) Then
                        ' Return prices add to returnTotal. That sum joins the sale sum both in
                        ' the balance rebuild and in the line-sum check.
                        returnTotal = returnTotal + CDec(adjustedPrice)
                        returnLines = returnLines + 1
                        ' Each return line is compared by product name with every other line of
                        ' the order, whatever that line's type. A sale and a return of the same
                        ' product therefore also set duplicateReturnItem. Two matching return
                        ' lines log the message twice, once from each side.
                        For otherIndex = 0 To itemCount - 1
                            If otherIndex <> lineIndex Then
                                ' The names are compared as strings with =. VB treats a missing
                                ' name and an empty name as equal, so two unnamed lines match each
                                ' other.
                                If response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).productName = response.GetNewTransactionsResult(orderIndex).OrderItems(otherIndex).productName Then
                                    duplicateReturnItem = True
                                    entry.Time = Now
                                    entry.Level = LogLevel.CRITICAL
                                    entry.Message = StringTable.GetString(-1303061493)
                                    eventLog.Log(entry)
                                End If
                            End If
                        Next
                    End If
                Next

                ' lineType still holds the type of the last line read in the loop above. From here
                ' on the whole order is handled as a quote or not according to that last line. An
                ' order with no lines keeps the value left by the previous order, or Nothing for
                ' the first order of the run.
                If lineType = StringTable.GetString(-1303096023) Then
                    ' Quote line totals are held as negative numbers, so the comparisons below use
                    ' Math.Abs.
                    quoteLineTotal = Math.Abs(quoteLineTotal) * -1
                End If

                ' Backs the product amount out of the grand total. Sale example: grand 100,
                ' shipping 10, tax 8, coupon 5 and fee 2 give 100 - 10 - 8 + 5 - 2 = 85, which
                ' must equal the productAmount the service sent. A quote subtracts the coupon
                ' instead of adding it back.
                If lineType = StringTable.GetString(-1303096023) Then
                    ' Quote example: grand 100, shipping 10, tax 8, coupon 5 and fee 2 give 100 -
                    ' 10 - 8 - 5 - 2 = 75.
                    computedProductTotal = grandTotal - shippingTotal - taxTotal - Math.Abs(couponAmount) - miscFee
                Else
                    computedProductTotal = grandTotal - shippingTotal - taxTotal + Math.Abs(couponAmount) - miscFee
                End If

                If lineType = StringTable.GetString(-1303096023) Then
                    ' For a quote balanceTotal is totalAmount, which was just set to grandTotal.
                    ' The grandTotal = balanceTotal test below can then differ only if grandTotal
                    ' carries more than three decimals and the rounding changes it.
                    balanceTotal = CDec(totalAmount)
                Else
                    ' Rebuilds the grand total from the lines: return and sale line sums plus tax,
                    ' shipping and fee, less the coupon. With sale lines of 85 and the figures
                    ' above, 85 + 8 + 10 + 2 - 5 = 100, which must equal grandTotal.
                    balanceTotal = returnTotal + saleLineTotal + taxTotal + shippingTotal + miscFee + Math.Abs(couponAmount) * -1
                End If
                ' Math.Round on a Decimal rounds halves to even by default, so 1.0005 becomes
                ' 1.000 and 1.0015 becomes 1.002.
                balanceTotal = Math.Round(balanceTotal, 3)

                ' quoteAdjustment records which quote case applies: 0 when the quote lines fall
                ' short of the product amount, 1 when they equal it and 2 when they exceed it.
                ' discountRate stays 0 outside the last two cases.
                quoteAdjustment = 0
                discountRate = 0
                If lineType = StringTable.GetString(-1303096023) Then
                    ' Sizes are compared because quoteLineTotal was negated just above.
                    If Math.Abs(quoteLineTotal) = Math.Abs(productTotal) Then
                        quoteAdjustment = 1
                        ' VB's And evaluates both tests. The second already implies the first, so
                        ' the rate is computed only when the list total exceeds the line total.
                        If Math.Abs(quoteListTotal) > 0 And Math.Abs(quoteListTotal) > Math.Abs(quoteLineTotal) Then
                            ' For example, a list total of 200 and a line total of 180 give (200 -
                            ' 180) * 100 / 200 = 10 percent.
                            discountRate = ((Math.Abs(quoteListTotal) - Math.Abs(quoteLineTotal)) * 100) / Math.Abs(quoteListTotal)
                        Else
                            discountRate = 0
                        End If
                    End If
                    ' This test is separate from the one above. A quote whose lines exceed the
                    ' product amount ends with quoteAdjustment 2 and a rate measured against the
                    ' product amount instead of the line total.
                    If Math.Abs(quoteLineTotal) > Math.Abs(productTotal) Then
                        quoteAdjustment = 2
                        If Math.Abs(quoteListTotal) > 0 And Math.Abs(quoteListTotal) > Math.Abs(productTotal) Then
                            ' For example, a list total of 200 and a product amount of 170 give
                            ' (200 - 170) * 100 / 200 = 15 percent.
                            discountRate = ((Math.Abs(quoteListTotal) - Math.Abs(productTotal)) * 100) / Math.Abs(quoteListTotal)
                        Else
                            discountRate = 0
                        End If
                    End If
                End If

                'check that the order totals add up
                If lineType = StringTable.GetString(-1303096023) Then
                    If quoteAdjustment = 1 Then
                        ' A quote whose lines equal the product amount passes when the backed-out
                        ' product amount matches and the balance equals the grand total.
                        If productTotal = computedProductTotal And grandTotal = balanceTotal Then
                            totalsMismatch = False
                        Else
                            totalsMismatch = True
                        End If
                    ElseIf productTotal = computedProductTotal And grandTotal = balanceTotal And Math.Abs(quoteListTotal) > Math.Abs(productTotal) Then
                        totalsMismatch = False
                    Else
                        totalsMismatch = True
                    End If
                ElseIf productTotal = computedProductTotal And grandTotal = balanceTotal And saleLineTotal + returnTotal = productTotal And Val(giftCardAmount) + loyaltyAmount <= grandTotal Then
                    totalsMismatch = False
                Else
                    totalsMismatch = True
                End If

                ' Ship-via is mapped from the ship method's prefix. Otherwise it stays empty and
                ' may be filled from customer defaults.
                If DataAccess2.Config.MapShipVia Then
                    ' LookupCodeByPrefix receives the whole ship method text. Its result goes to
                    ' the ticket header as the ship-via code.
                    shipViaCode = DataAccess2.LookupCodeByPrefix(shipMethod)
                Else
                    shipViaCode = String.Empty
                End If

                ' locationError is cleared for each order before the pickup and default-location
                ' checks.
                locationError = False
                ' Pickup orders take their location from the shopper's integration id when
                ' UseCustomerLocation is set and the id is not blank.
                If DataAccess2.Config.UseCustomerLocation AndAlso shipMethod = DataAccess2.Config.PickupShipMethod AndAlso Len(Trim(response.GetNewTransactionsResult(orderIndex).customer.shopperIntegrationID)) > 0 Then
                    ' GetOptionalValue turns the shopper's integration id into the location that
                    ' replaces the order's own location.
                    orderLocation = DataAccess2.GetOptionalValue(response.GetNewTransactionsResult(orderIndex).customer.shopperIntegrationID)
                End If
                Try
                    ' Only orders whose last line is neither a quote nor a return take the default
                    ' location. An empty location, or one equal to the marker that the line loop
                    ' also treats as no location, is replaced first.
                    If DataAccess2.Config.UseDefaultLocation And lineType <> StringTable.GetString(-1303096023) And lineType <> StringTable.GetString(-1303062098) Then
                        If orderLocation = StringTable.GetString(-1303062113) Or Len(orderLocation) = 0 Then
                            orderLocation = DataAccess2.Config.DefaultLocation
                        End If
                        drawerSession = New CashDrawerSession
                        drawerId = Nothing
                        ' Exactly one drawer must match the location, and that drawer must be
                        ' open. No match, several matches or a closed drawer all set
                        ' locationError. That error is mailed and confirmed back after the import
                        ' block.
                        drawerMatches = drawerSession.CountDrawers(Trim(orderLocation))
                        If drawerMatches = 0 Then
                            locationError = True
                            DataAccess2.ErrorOccurred = True
                            ' errorText is built from fixed texts and the location. It reaches the
                            ' service through locationText in the location block, while the log
                            ' message uses separate wording.
                            errorText = StringTable.GetString(-1303062134) & orderLocation & StringTable.GetString(-1303062403)
                            entry.Time = Now
                            entry.Level = LogLevel.CRITICAL
                            entry.Message = StringTable.GetString(-1303061276) & orderLocation
                            eventLog.Log(entry)
                        ElseIf drawerMatches > 1 Then
                            locationError = True
                            DataAccess2.ErrorOccurred = True
                            errorText = StringTable.GetString(-1303062134) & orderLocation & StringTable.GetString(-1303061325)
                            entry.Time = Now
                            entry.Level = LogLevel.CRITICAL
                            entry.Message = StringTable.GetString(-1303061332) & orderLocation
                            eventLog.Log(entry)
                        ElseIf drawerMatches = 1 Then
                            ' GetDrawerId receives the matching location. IsDrawerOpen then checks
                            ' that one drawer before it is selected.
                            drawerId = drawerSession.GetDrawerId(orderLocation)
                            If drawerSession.IsDrawerOpen(drawerId) Then
                                ' SelectDrawer runs for the open drawer before anything is written
                                ' for this order.
                                ArchiveService.SelectDrawer(drawerId)
                                ' locationCode is reassigned here. It keeps the default location
                                ' for every later order of this run, and ticket lines without
                                ' their own location fall back to it.
                                locationCode = DataAccess2.Config.DefaultLocation
                            Else
                                locationError = True
                                DataAccess2.ErrorOccurred = True
                                errorText = StringTable.GetString(-1303063712) & orderLocation & StringTable.GetString(-1303062403)
                                entry.Time = Now
                                entry.Level = LogLevel.CRITICAL
                                entry.Message = StringTable.GetString(-1303063736) & orderLocation & StringTable.GetString(-1303106911) & drawerId
                                eventLog.Log(entry)
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' Any exception while checking drawers counts as a location error.
                    locationError = True
                    DataAccess2.ErrorOccurred = True
                    errorText = StringTable.GetString(-1303062450)
                    entry.Time = Now
                    entry.Level = LogLevel.CRITICAL
                    entry.Message = StringTable.GetString(-1303062476) & ex.Message
                    eventLog.Log(entry)
                End Try

                ' Only orders that pass the totals, location, quantity and duplicate-return checks
                ' reach the import block. The others are confirmed back to the service with an
                ' error text by the report blocks that follow it.
                If Not totalsMismatch And Not locationError And Not zeroQuantity And Not duplicateReturnItem Then
                    ' referenceText is declared inside the import block, so it starts empty for
                    ' each order that gets this far.
                    Dim referenceText As String = String.Empty
                    ' The three overrides are cleared for each order, so one order's info fields
                    ' cannot reach the next.
                    storeOverride = String.Empty
                    dateOverride = String.Empty
                    referenceOverride = String.Empty
                    ' The info text is parsed into name and value rows. One name is skipped, and
                    ' four known names fill the reference, store override, date override and
                    ' reference override. A later row with the same name overwrites an earlier
                    ' one, and other names are ignored.
                    If Len(orderInfo) > 0 Then
                        ' ParseFields returns a DataTable whose rows carry a name column and a
                        ' value column. Both are read by column names taken from StringTable.
                        infoFields = InfoFieldParser.ParseFields(orderInfo)
                        For fieldIndex = 0 To infoFields.Rows.Count - 1
                            fieldName = infoFields.Rows(fieldIndex)(StringTable.GetString(-1302869557)).ToString
                            fieldValue = infoFields.Rows(fieldIndex)(StringTable.GetString(-1302869573)).ToString
                            If fieldName <> StringTable.GetString(-1303096063) Then
                                If fieldName = StringTable.GetString(-1303095821) Then
                                    referenceText = fieldValue
                                ElseIf fieldName = StringTable.GetString(-1303095837) Then
                                    storeOverride = fieldValue
                                ElseIf fieldName = StringTable.GetString(-1303094542) Then
                                    dateOverride = fieldValue
                                ElseIf fieldName = StringTable.GetString(-1303094779) Then
                                    referenceOverride = fieldValue
                                End If
                            End If
                        Next
                        ' The raw info text is logged at debug level after parsing.
                        entry.Time = Now
                        entry.Level = LogLevel.DEBUGGING
                        entry.Message = orderInfo
                        eventLog.Log(entry)
                    End If

                    ' UseOrderIdReference replaces any reference from the info fields with the
                    ' order id.
                    If DataAccess2.Config.UseOrderIdReference Then
                        ' The order id becomes the reference and is logged at debug level.
                        referenceText = orderId
                        entry.Time = Now
                        entry.Level = LogLevel.DEBUGGING
                        entry.Message = StringTable.GetString(-1303095872) & referenceText
                        eventLog.Log(entry)
                    End If

                    ' A store override from the info fields wins over the default store, and the
                    ' chosen store must exist. The error flag set here does not stop the customer
                    ' steps below; only the ticket writes are skipped.
                    If Val(Len(storeOverride)) > 0 Then
                        storeId = storeOverride
                    Else
                        storeId = DataAccess2.Config.DefaultStoreId
                    End If
                    ' HasRecords decides whether the chosen store is accepted. A rejected store
                    ' sets the shared error flag and an error text that is later sent back to the
                    ' service.
                    If Not DataAccess2.HasRecords(storeId) Then
                        DataAccess2.ErrorOccurred = True
                        errorText = StringTable.GetString(-1303095911) & storeId
                        entry.Time = Now
                        entry.Level = LogLevel.CRITICAL
                        entry.Message = StringTable.GetString(-1303095932) & storeId
                        eventLog.Log(entry)
                    End If

                    'customer elements of the order
                    Dim shopperId As String = response.GetNewTransactionsResult(orderIndex).customer.shopperIntegrationID
                    email = response.GetNewTransactionsResult(orderIndex).customer.email
                    billFirstName = response.GetNewTransactionsResult(orderIndex).customer.billFirstName
                    billLastName = response.GetNewTransactionsResult(orderIndex).customer.billLastName
                    billAddress1 = response.GetNewTransactionsResult(orderIndex).customer.billAddress1
                    billAddress2 = response.GetNewTransactionsResult(orderIndex).customer.billAddress2
                    billCity = response.GetNewTransactionsResult(orderIndex).customer.billCity
                    billState = response.GetNewTransactionsResult(orderIndex).customer.billState
                    billZip = response.GetNewTransactionsResult(orderIndex).customer.billZip
                    billCountry = response.GetNewTransactionsResult(orderIndex).customer.billCountry
                    billPhone = response.GetNewTransactionsResult(orderIndex).customer.billPhone
                    billCompany = response.GetNewTransactionsResult(orderIndex).customer.billCompany
                    shipFirstName = response.GetNewTransactionsResult(orderIndex).customer.shipFirstName
                    shipLastName = response.GetNewTransactionsResult(orderIndex).customer.shipLastName
                    shipAddress1 = response.GetNewTransactionsResult(orderIndex).customer.shipAddress1
                    shipAddress2 = response.GetNewTransactionsResult(orderIndex).customer.shipAddress2
                    shipCity = response.GetNewTransactionsResult(orderIndex).customer.shipCity
                    shipState = response.GetNewTransactionsResult(orderIndex).customer.shipState
                    shipZip = response.GetNewTransactionsResult(orderIndex).customer.shipZip
                    shipCountry = response.GetNewTransactionsResult(orderIndex).customer.shipCountry
                    shipPhone = response.GetNewTransactionsResult(orderIndex).customer.shipPhone
                    shipCompany = response.GetNewTransactionsResult(orderIndex).customer.shipCompany

                    ' All name and address fields pass through CleanText before they are stored;
                    ' the email does not.
                    billFirstName = DataAccess2.CleanText(billFirstName)
                    billLastName = DataAccess2.CleanText(billLastName)
                    billAddress1 = DataAccess2.CleanText(billAddress1)
                    billAddress2 = DataAccess2.CleanText(billAddress2)
                    billCity = DataAccess2.CleanText(billCity)
                    billState = DataAccess2.CleanText(billState)
                    billZip = DataAccess2.CleanText(billZip)
                    billCountry = DataAccess2.CleanText(billCountry)
                    billPhone = DataAccess2.CleanText(billPhone)
                    billCompany = DataAccess2.CleanText(billCompany)
                    shipFirstName = DataAccess2.CleanText(shipFirstName)
                    shipLastName = DataAccess2.CleanText(shipLastName)
                    shipAddress1 = DataAccess2.CleanText(shipAddress1)
                    shipAddress2 = DataAccess2.CleanText(shipAddress2)
                    shipCity = DataAccess2.CleanText(shipCity)
                    shipState = DataAccess2.CleanText(shipState)
                    shipZip = DataAccess2.CleanText(shipZip)
                    shipCountry = DataAccess2.CleanText(shipCountry)
                    shipPhone = DataAccess2.CleanText(shipPhone)
                    shipCompany = DataAccess2.CleanText(shipCompany)

                    ' AbbreviateState is applied after cleaning, to both the bill state and the
                    ' ship state.
                    If DataAccess2.Config.AbbreviateStates Then
                        billState = AddressFormatter.AbbreviateState(billState)
                        shipState = AddressFormatter.AbbreviateState(shipState)
                    End If

                    'only orders that were not imported before
                    If Not DataAccess2.CheckExists(Trim(transactionId), Trim(orderId)) Then
                        ' The page record is opened once, for the first order that gets this far.
                        ' Its sessionKey is reused for every later ticket of the run.
                        If Not sessionOpened And Not DataAccess2.Config.UseStoredSession Then
                            sessionKey = archiver.InsertPageRecord(DataAccess2.Config.StoreId, DataAccess2.Config.DrawerId, False, Now, storeId, DataAccess2.Config.StationId, StringTable.GetString(-1302960420))
                            sessionOpened = True
                        ElseIf Not sessionOpened And DataAccess2.Config.UseStoredSession Then
                            sessionKey = archiver.StorePage(DataAccess2.Config.StoreId, DataAccess2.Config.DrawerId, DataAccess2.Config.DefaultStoreId, DataAccess2.Config.StationId)
                            sessionOpened = True
                        End If
                        ' Thread.Sleep takes milliseconds, and the pause here is whatever
                        ' GetSchemaVersion returns. The same pause comes before the header insert
                        ' and after each order.
                        Thread.Sleep(DataAccess2.GetSchemaVersion())
                        ' The document row exists from here on. Every path that sets the error
                        ' flag after this point ends in DeleteRecord for this id, and so does a
                        ' confirmation reply that does not match.
                        ticketDocId = SqlDataAccess.InsertRecordAndGetId(SqlDataAccess.GetIntValueByKey(DataAccess2.Config.StoreId), SqlDataAccess.GetIntValueByKeys(DataAccess2.Config.StoreId, DataAccess2.Config.StationId), StringTable.GetString(-1303114138), Now, 3)
                        ' A new session id per ticket is written to the header and to the keyed
                        ' record that follows it.
                        sessionId = DataAccess2.CreateSessionId()
                        ' Ticket numbers come from the store's sequence unless UseWebTicketNumbers
                        ' is set. In that case the transaction id is used, with a fixed prefix for
                        ' one site store.
                        If Not DataAccess2.Config.UseWebTicketNumbers Then
                            ' The sequence number is drawn here, before the later checks that can
                            ' still fail the order.
                            ticketNumber = SqlDataAccess.IncrementSequenceWithRetry(DataAccess2.Config.StoreId)
                        Else
                            ticketNumber = transactionId
                            ' The prefix applies only when the site store id equals one fixed
                            ' value from StringTable.
                            If siteStoreId = StringTable.GetString(-1303063774) Then
                                ticketNumber = StringTable.GetString(-1303063777) & ticketNumber
                            End If
                        End If
                        ' The upper-cased form is what the length test sees, what the ticket
                        ' carries and what is sent back on confirmation.
                        ticketNumber = ticketNumber.ToUpper
                        ' The ticket number may be at most 15 characters after upper-casing,
                        ' including any prefix added above. A longer number marks the order as
                        ' failed, so it is deleted and confirmed back with an error.
                        If Len(ticketNumber) > 15 Then
                            entry.Time = Now
                            entry.Level = LogLevel.CRITICAL
                            entry.Message = StringTable.GetString(-1303063799) & ticketNumber
                            eventLog.Log(entry)
                            DataAccess2.ErrorOccurred = True
                            errorText = StringTable.GetString(-1303063574)
                        End If
                        ' reference takes referenceText, which holds the info reference or, with
                        ' UseOrderIdReference, the order id.
                        reference = referenceText

                        'find or create the customer number
                        If (Len(shopperId) > 0 Or shopperId IsNot Nothing) AndAlso Not SqlDataAccess.CustomerExists(shopperId) Then
                            shopperId = Nothing
                        End If
                        ' Len(Nothing) is 0, so this test reduces to an empty customer number.
                        If Len(shopperId) = 0 Or shopperId Is Nothing Then
                            shopperId = Nothing
                            ' Fallback order: match by email, then by phone if
                            ' MatchCustomerByPhone is set, then a new number.
                            If DataAccess2.ValidateKeyExists(email) Then
                                shopperId = DataAccess2.FetchStringValue(email)
                            ElseIf DataAccess2.Config.MatchCustomerByPhone Then
                                ' If FetchScalarText returns Nothing, a new number is made below.
                                shopperId = DataAccess2.FetchScalarText(billPhone)
                            End If
                            If shopperId Is Nothing Then
                                If DataAccess2.Config.AutoNumberCustomers Then
                                    ' With AutoNumberCustomers set, NextSequenceNumber supplies
                                    ' the customer number and no existence test follows.
                                    shopperId = SqlDataAccess.NextSequenceNumber()
                                Else
                                    ' Each retry appends the separator and the next suffix to the
                                    ' previous candidate. The candidates are therefore the base,
                                    ' the base with 1, then the base with 1 and 2, and so on. At
                                    ' most five are tested against existing customers.
                                    shopperId = StringTable.GetString(-1303096209) & orderId
                                    suffix = 1
                                    Do
                                        If Not SqlDataAccess.CustomerExists(shopperId) Then
                                            Exit Do
                                        End If
                                        ' When all five tested candidates exist, the loop ends
                                        ' with the candidate ending in 5, which has not been
                                        ' tested.
                                        shopperId = shopperId & StringTable.GetString(-1302864303) & suffix.ToString
                                        suffix = suffix + 1
                                    Loop While suffix <= 5
                                End If
                            End If
                        End If

                        ' An empty customer number fails the order and skips customer creation and
                        ' the customer confirmation.
                        If shopperId Is Nothing Or Len(shopperId) = 0 Or shopperId = String.Empty Then
                            DataAccess2.ErrorOccurred = True
                            errorText = StringTable.GetString(-1303062490)
                        Else
                            entry.Time = Now
                            entry.Level = LogLevel.EVENTS
                            entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303096253) & ticketNumber
                            eventLog.Log(entry)
                            ' customerNumber is assigned only on this path. The payment, loyalty
                            ' and ticket steps below read it.
                            customerNumber = shopperId
                            If Len(billCompany) > 0 Then
                                ' A company name takes precedence over the person's name for the
                                ' bill-to name, and likewise for the ship-to name.
                                billName = billCompany
                            Else
                                ' The trimmed first and last names are joined with a separator
                                ' from StringTable.
                                billName = Trim(billFirstName) & StringTable.GetString(-1302981299) & Trim(billLastName)
                            End If
                            If Len(shipCompany) > 0 Then
                                shipName = shipCompany
                            Else
                                shipName = Trim(shipFirstName) & StringTable.GetString(-1302981299) & Trim(shipLastName)
                            End If
                            ' A stored name replaces the bill-to name only when
                            ' UseStoredCustomerName is set and IsStateMatch holds for this
                            ' customer.
                            If DataAccess2.Config.UseStoredCustomerName AndAlso DataAccess2.IsStateMatch(customerNumber) Then
                                billName = DataAccess2.GetStringValue(customerNumber)
                            End If

                            ' A customer record is saved here only when CustomerExists does not
                            ' know the number.
                            If Not SqlDataAccess.CustomerExists(customerNumber) Then
                                If Not DataAccess2.Config.UseCustomerTemplate Then
                                    ' VB compares a string with Nothing as if Nothing were an
                                    ' empty string. Both tests here therefore just require a
                                    ' loyalty program code that is not empty.
                                    If DataAccess2.Config.AssignLoyaltyProgram And DataAccess2.Config.LoyaltyProgramCode <> Nothing And Len(DataAccess2.Config.LoyaltyProgramCode) > 0 Then
                                        ' Upper-case copies of the names go next to the originals.
                                        ' The trimmed loyalty program code is the extra last
                                        ' argument.
                                        SqlDataAccess.SaveProductRecordWithNote(customerNumber, billName, billName.ToUpper, billFirstName, billFirstName.ToUpper, billLastName, billLastName.ToUpper, DataAccess2.Config.CustomerCategory, billAddress1, billAddress2, billCity, billState, billZip, billCountry, billPhone, email, storeId, DataAccess2.Config.StoreId, Trim(DataAccess2.Config.LoyaltyProgramCode))
                                    Else
                                        SqlDataAccess.SaveProductRecordWithNote(customerNumber, billName, billName.ToUpper, billFirstName, billFirstName.ToUpper, billLastName, billLastName.ToUpper, DataAccess2.Config.CustomerCategory, billAddress1, billAddress2, billCity, billState, billZip, billCountry, billPhone, email, storeId, DataAccess2.Config.StoreId)
                                    End If
                                ElseIf DataAccess2.Config.UseCustomerTemplate And SqlDataAccess.CustomerExists(Trim(DataAccess2.Config.TemplateCustomer)) Then
                                    Dim customerAccess As New CustomerDataAccess
                                    ' LoadCustomer supplies the base record. Only the number,
                                    ' names, address, phone, email and the optional loyalty code
                                    ' are overwritten before saving.
                                    newCustomer = customerAccess.LoadCustomer()
                                    newCustomer.CUST_NO = customerNumber
                                    newCustomer.Name = billName
                                    newCustomer.NameUpper = billName.ToUpper
                                    newCustomer.FirstName = billFirstName
                                    newCustomer.FirstNameUpper = billFirstName.ToUpper
                                    newCustomer.LastName = billLastName
                                    newCustomer.LastNameUpper = billLastName.ToUpper
                                    newCustomer.Address1 = billAddress1
                                    newCustomer.Address2 = billAddress2
                                    newCustomer.CITY = billCity
                                    newCustomer.STATE = billState
                                    newCustomer.ZIP_COD = billZip
                                    newCustomer.CNTRY = billCountry
                                    newCustomer.Phone = billPhone
                                    newCustomer.EMAIL_ADRS_1 = email
                                    If DataAccess2.Config.AssignLoyaltyProgram And DataAccess2.Config.LoyaltyProgramCode <> Nothing And Len(DataAccess2.Config.LoyaltyProgramCode) > 0 Then
                                        newCustomer.LoyaltyProgramCode = Trim(DataAccess2.Config.LoyaltyProgramCode)
                                    End If
                                    SqlDataAccess.SaveCustomer(newCustomer)
                                Else
                                    ' A missing template customer fails the order, but the
                                    ' defaults, confirmation and posting steps below still run for
                                    ' this customer.
                                    entry.Time = Now
                                    entry.Level = LogLevel.ERRORS
                                    entry.Message = StringTable.GetString(-1303062352)
                                    eventLog.Log(entry)
                                    DataAccess2.ErrorOccurred = True
                                End If
                            End If

                            ' Customer defaults win over the order's store. They win over the
                            ' ship-via code only when ship-via codes are not mapped from the
                            ' order's ship method.
                            If DataAccess2.Config.UseCustomerDefaults Then
                                ' GetSettingValue supplies the customer's default store, which is
                                ' used only when HasRecords accepts it.
                                defaultStore = DataAccess2.GetSettingValue(customerNumber)
                                ' Comparing a string with Nothing acts as a test for non-empty
                                ' text.
                                If defaultStore <> Nothing And DataAccess2.HasRecords(defaultStore) Then
                                    storeId = defaultStore
                                End If
                                If Not DataAccess2.Config.MapShipVia Then
                                    defaultShipVia = DataAccess2.GetSettingLabel(customerNumber)
                                    If defaultShipVia <> Nothing And Len(defaultShipVia) > 0 Then
                                        shipViaCode = defaultShipVia
                                    End If
                                End If
                            End If

                            ' confirmCustomers is a single-element array allocated once and
                            ' refilled for each order. A confirmed reply is the email followed by
                            ' the success suffix. Any other reply is only logged at debug level
                            ' and does not stop the import.
                            confirmCustomers(0).email = email
                            confirmCustomers(0).IntegrationID = customerNumber
                            ' Clearing the result first means a failed call leaves Nothing. The
                            ' mismatch log below is then skipped instead of reading the previous
                            ' customer's reply.
                            confirmResponse.ConfirmCustomersResult = Nothing
                            Try
                                confirmResponse.ConfirmCustomersResult = confirmClient.ConfirmCustomers(authHeader, confirmCustomers)
                            Catch ex As Exception
                                entry.Time = Now
                                entry.Level = LogLevel.DEBUGGING
                                entry.Message = StringTable.GetString(-1303062382) & customerNumber
                                eventLog.Log(entry)
                            End Try

                            ' AndAlso keeps the first element from being read when there is no
                            ' result.
                            If confirmResponse.ConfirmCustomersResult IsNot Nothing AndAlso confirmResponse.ConfirmCustomersResult(0) <> email & StringTable.GetString(-1302915901) Then
                                entry.Time = Now
                                entry.Level = LogLevel.DEBUGGING
                                entry.Message = StringTable.GetString(-1303096270) & customerNumber & StringTable.GetString(-1302978600) & confirmResponse.ConfirmCustomersResult(0)
                                eventLog.Log(entry)
                            End If

                            ' postResult is created before the call. When PostJson throws, the
                            ' exception is dropped and the debug line below logs the empty
                            ' response's status and message.
                            body = New ApiClient.RequestBody
                            postResult = New ApiResponse
                            body.value = customerNumber
                            Try
                                ' PostJson is sent the email and a body whose value is the
                                ' customer number.
                                postResult = ApiClient.PostJson(email, body)
                            Catch ex As Exception
                            End Try

                            entry.Time = Now
                            entry.Level = LogLevel.DEBUGGING
                            entry.Message = StringTable.GetString(-1303096307) & postResult.status & StringTable.GetString(-1302978600) & postResult.message
                            eventLog.Log(entry)

                            If DataAccess2.Config.LoyaltyEnabled Then
                                ' GetProgramDescription gives the loyalty program text that is
                                ' passed to the ticket header and later to GetBalance.
                                loyaltyProgram = loyaltyLookup.GetProgramDescription(customerNumber)
                            Else
                                loyaltyProgram = String.Empty
                            End If
                        End If

                        'payment method of the order
                        If Not DataAccess2.Config.MatchPaymentCodes Then
                            ' Without payment matching, the default payment code is used for each
                            ' order.
                            paymentCode = DataAccess2.Config.DefaultPaymentCode
                            ' An enabled default code with an unapproved customer fails the order.
                            ' No error text is set on this path, so the failure block chooses one.
                            If DataAccess2.IsEnabled2(paymentCode) And Not DataAccess2.IsApproved(customerNumber) Then
                                entry.Time = Now
                                entry.Level = LogLevel.ERRORS
                                entry.Message = StringTable.GetString(-1303060640)
                                eventLog.Log(entry)
                                DataAccess2.ErrorOccurred = True
                            End If
                        ElseIf DataAccess2.Config.MatchPaymentCodes And CDec(totalAmount) <> 0 Then
                            paymentCode = DataAccess2.LookupCodeExact(cardType)
                            ' A card type without a mapped code falls back to the default payment
                            ' code and is logged as CRITICAL.
                            If Len(Trim(paymentCode)) = 0 Then
                                entry.Time = Now
                                entry.Level = LogLevel.CRITICAL
                                entry.Message = StringTable.GetString(-1303060650) & cardType & StringTable.GetString(-1303060696) & DataAccess2.Config.DefaultPaymentCode
                                eventLog.Log(entry)
                                paymentCode = DataAccess2.Config.DefaultPaymentCode
                            End If
                            If DataAccess2.IsEnabled2(paymentCode) And Not DataAccess2.IsApproved(customerNumber) Then
                                entry.Time = Now
                                entry.Level = LogLevel.ERRORS
                                entry.Message = StringTable.GetString(-1303060640)
                                eventLog.Log(entry)
                                errorText = StringTable.GetString(-1303107432)
                                DataAccess2.ErrorOccurred = True
                            End If
                        End If

                        ' A taxed order leaves both tax flags empty; an order without tax gets the
                        ' same fixed flag on the ticket and on shipping.
                        If Math.Abs(Val(taxAmount)) > 0 Then
                            taxFlag = String.Empty
                            taxFlagShip = String.Empty
                        Else
                            taxFlag = StringTable.GetString(-1303096075)
                            taxFlagShip = StringTable.GetString(-1303096075)
                        End If

                        ' Date.ToString never yields an empty string, so only the quote type and
                        ' DateMode decide whether chargeDate replaces orderDate.
                        If (lineType = StringTable.GetString(-1303096023) Or DataAccess2.Config.DateMode = StringTable.GetString(-1303063605)) AndAlso Len(Trim(chargeDate.ToString)) > 0 Then
                            orderDate = chargeDate
                        End If

                        ' Quotes carry no coupon on the ticket. Every other order gets the coupon
                        ' back as a negative amount, with discountAmount holding its size.
                        If lineType = StringTable.GetString(-1303096023) Then
                            ' This quote reset overrides the coupon used by the totals check, so
                            ' quote tickets carry no discount detail.
                            couponAmount = 0
                            discountAmount = 0
                        Else
                            ' For non-quote orders the coupon is recomputed from the service's
                            ' text and made negative, whatever its sign there.
                            couponAmount = Math.Abs(CDec(couponAmountText)) * -1
                            discountAmount = Math.Abs(couponAmount)
                        End If

                        'quotes carry negative amounts
                        If lineType = StringTable.GetString(-1303096023) Then
                            ' For example, a quote with total 40, tax 3 and shipping 5 is written
                            ' as -40, -3 and -5. Taking Abs first keeps a value that is already
                            ' negative from flipping back.
                            netProductAmount = Math.Abs(netProductAmount) * -1
                            shippingAmount = (Math.Abs(Val(shippingAmount)) * -1).ToString
                            miscFeeAmount = (Math.Abs(Val(miscFeeAmount)) * -1).ToString
                            taxAmount = (Math.Abs(Val(taxAmount)) * -1).ToString
                            totalAmount = (Math.Abs(Val(totalAmount)) * -1).ToString
                            discountAmount = 0
                            productSubtotal = 0
                        End If

                        ' With CheckDuplicateTickets set, a ticket number that HasPendingItem
                        ' reports fails the order.
                        If DataAccess2.Config.CheckDuplicateTickets AndAlso DataAccess2.HasPendingItem(ticketNumber) Then
                            ' HasPendingItem is asked with the upper-cased ticket number.
                            DataAccess2.ErrorOccurred = True
                            errorText = StringTable.GetString(-1303060698) & ticketNumber
                            entry.Time = Now
                            entry.Level = LogLevel.CRITICAL
                            entry.Message = errorText
                            eventLog.Log(entry)
                        End If

                        ' A return ticket carries only return counts and totals, and any other
                        ' ticket only sale and quote figures.
                        If orderType = StringTable.GetString(-1303062098) Then
                            ' This reset follows the order-level type, while the quote sign
                            ' changes above follow the last line's type.
                            quoteLines = 0
                            quoteLineTotal = 0
                            saleLines = 0
                            saleLineTotal = 0
                            productSubtotal = 0
                            discountAmount = 0
                            netProductAmount = 0
                        Else
                            returnTotal = 0
                            returnLines = 0
                        End If

                        If DataAccess2.Config.LookupUserId Then
                            ' ExecuteScalarWithRetry with the store id gives the user id written
                            ' to the header and to the ticket lines.
                            userId = DataAccess2.ExecuteScalarWithRetry(DataAccess2.Config.StoreId)
                        Else
                            userId = Nothing
                        End If

                        ' Ticket writes happen only while no earlier step has set the error flag.
                        If Not DataAccess2.ErrorOccurred Then
                            Thread.Sleep(DataAccess2.GetSchemaVersion())
                            'ticket header
                            SqlDataAccess.InsertTicketHeader(ticketDocId, DataAccess2.Config.StoreId, DataAccess2.Config.StationId, ticketNumber, DataAccess2.Config.DrawerId, sessionKey, customerNumber, shipViaCode, workstationId, storeId, storeId, locationCode, locationCode, sessionId.ToString, StringTable.GetString(-1302965345), StringTable.GetString(-1302975842), chargeDate, orderDate, workstationId, Now, storeId, saleLines.ToString, (saleLineTotal - discountAmount).ToString, quoteLines.ToString, quoteLineTotal.ToString, returnLines.ToString, taxFlag, taxFlagShip, reference, SqlDataAccess.RecordKind.Sale, loyaltyProgram, userId, orderId)
                            ' The keyed record links the document to the session id and the
                            ' station settings. The machine name is passed twice.
                            DataAccess2.InsertRecordAndGetKey(CLng(ticketDocId), 1, StringTable.GetString(-1303096217), sessionId, Now, DataAccess2.Config.StoreId, DataAccess2.Config.StationId, DataAccess2.Config.DrawerId, DataAccess2.Config.DefaultStoreId, Environment.MachineName, Environment.MachineName, DataAccess2.Config.ApplicationName, StringTable.GetString(-1302981981), StringTable.GetString(-1303060566))
                            'bill to and ship to addresses
                            SqlDataAccess.InsertRecord(ticketDocId, customerNumber, StringTable.GetString(-1302965345), billName, billFirstName, billLastName, String.Empty, billAddress1, billAddress2, String.Empty, billCity, billState, billZip, billCountry, billPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, email, String.Empty, String.Empty, StringTable.GetString(-1302874124))
                            SqlDataAccess.InsertRecord(ticketDocId, customerNumber, StringTable.GetString(-1302975842), shipName, shipFirstName, shipLastName, String.Empty, shipAddress1, shipAddress2, String.Empty, shipCity, shipState, shipZip, shipCountry, shipPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, email, String.Empty, String.Empty, StringTable.GetString(-1302874124))
                            ' A total of zero or more is owed by the customer. A negative total,
                            ' such as a quote after the sign change above, is written as a refund
                            ' of its size: -40 gives a refund of "40".
                            If CDec(totalAmount) >= 0 Then
                                amountDue = totalAmount
                                ' The other amount of the pair is a fixed text from StringTable.
                                amountRefund = StringTable.GetString(-1302975834)
                            Else
                                amountDue = StringTable.GetString(-1302975834)
                                amountRefund = Math.Abs(CDec(totalAmount)).ToString
                            End If
                            ' Shipping and fee go into the totals record as one combined amount.
                            SqlDataAccess.InsertTransaction(ticketDocId, StringTable.GetString(-1303097311), StringTable.GetString(-1303096099), StringTable.GetString(-1303107263), StringTable.GetString(-1303096099), itemCount.ToString, returnTotal.ToString, StringTable.GetString(-1303096099), netProductAmount.ToString, StringTable.GetString(-1302975834), StringTable.GetString(-1303096099), (CDec(shippingAmount) + CDec(miscFeeAmount)).ToString, taxAmount, taxAmount, amountDue, amountRefund, StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), totalAmount, StringTable.GetString(-1303096099), discountAmount.ToString, StringTable.GetString(-1303096099), productSubtotal.ToString)
                            ' Only a nonzero coupon writes an order-level discount detail. Quotes
                            ' had their coupon set to 0 above.
                            If couponAmount <> 0 Then
                                ' Discount percent against productTotal: 5 * 100 / 85 is about
                                ' 5.88. A zero productTotal records a 0 percent discount.
                                If productTotal <> 0 Then
                                    discountPercent = (discountAmount * 100) / productTotal
                                Else
                                    discountPercent = 0
                                End If
                                ' GetNextNumber gives the next detail number for this document.
                                ' The order-level detail passes an empty line number.
                                detailNumber = SqlDataAccess.GetNextNumber(ticketDocId)
                                SqlDataAccess.InsertDetailRecord(ticketDocId, detailNumber.ToString, String.Empty, StringTable.GetString(-1303096106), StringTable.GetString(-1303096132), StringTable.GetString(-1302960420), discountAmount, discountPercent, 0)
                            End If
                            'gift message and order comments as notes
                            If Len(giftMessage) > 0 Then
                                ' Each note takes the next code for this document.
                                noteLine = SqlDataAccess.GetNextCode(ticketDocId)
                                ' The trimmed gift message is passed twice.
                                SqlDataAccess.InsertEventReturningId(CLng(ticketDocId), StringTable.GetString(-1303096140), noteLine, orderDate, storeId, Trim(giftMessage), Trim(giftMessage))
                            End If
                            ' Comments come after the gift message, so when both exist the comment
                            ' gets the later code.
                            If Len(orderComments) > 0 Then
                                noteLine = SqlDataAccess.GetNextCode(ticketDocId)
                                SqlDataAccess.InsertEventReturningId(CLng(ticketDocId), StringTable.GetString(-1303096161), noteLine, orderDate, storeId, Trim(orderComments), Trim(orderComments))
                            End If

                            ' Only referenceValue and referenceDate can be set below; every other
                            ' extra field is cleared here. The extra record is therefore written
                            ' only when the order info gave a reference or a date override.
                            ticketKey = CLng(ticketDocId)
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
                            referenceValue = Nothing
                            extraCode1 = Nothing
                            extraCode2 = Nothing
                            extraCode3 = Nothing
                            extraCode4 = Nothing
                            referenceDate = Date.MinValue
                            extraDate1 = Date.MinValue
                            extraDate2 = Date.MinValue
                            extraDate3 = Date.MinValue
                            extraDate4 = Date.MinValue
                            ' Len returns 0 for Nothing, so a missing override leaves
                            ' referenceValue as Nothing.
                            If Len(referenceOverride) > 0 Then
                                referenceValue = referenceOverride
                            End If
                            If Len(dateOverride) > 0 Then
                                ' CDate parses with the current culture and throws on text it
                                ' cannot read. Such a date is left unset.
                                Try
                                    referenceDate = CDate(dateOverride)
                                Catch ex As Exception
                                    referenceDate = Date.MinValue
                                End Try
                            End If
                            ' VB compares a Nothing string as empty, so these string tests pass
                            ' only for non-empty text.
                            If extraText1 <> Nothing Or extraText2 <> Nothing Or extraText3 <> Nothing Or extraText4 <> Nothing Or extraText5 <> Nothing Or extraAmount1 <> 0 Or extraAmount2 <> 0 Or extraAmount3 <> 0 Or extraAmount4 <> 0 Or extraAmount5 <> 0 Or referenceValue <> Nothing Or extraCode1 <> Nothing Or extraCode2 <> Nothing Or extraCode3 <> Nothing Or extraCode4 <> Nothing Or referenceDate <> Date.MinValue Or extraDate1 <> Date.MinValue Or extraDate2 <> Date.MinValue Or extraDate3 <> Date.MinValue Or extraDate4 <> Date.MinValue Then
                                SqlDataAccess.InsertTransactionReturningCode(ticketKey, extraText1, extraText2, extraText3, extraText4, extraText5, extraAmount1, extraAmount2, extraAmount3, extraAmount4, extraAmount5, referenceValue, extraCode1, extraCode2, extraCode3, extraCode4, referenceDate, extraDate1, extraDate2, extraDate3, extraDate4)
                            End If

                            ' And binds tighter than Or. The batch is sized when loyalty is
                            ' enabled, or when points are redeemed and loyaltyAmount is positive.
                            ' There is one slot per line; unused slots stay Nothing and are
                            ' skipped when saving. With no lines, New SaleLine(-1) {} gives an
                            ' empty array.
                            If DataAccess2.Config.LoyaltyEnabled Or DataAccess2.Config.RedeemLoyaltyPoints And loyaltyAmount > 0 Then
                                ' For example, 3 lines give an array with slots 0 to 2.
                                batch.Lines = New LoyaltyStore.SaleLine(itemCount - 1) {}
                            End If

                            'line items
                            allocatedTotal = 0
                            remainder = 0
                            loyaltyLineCount = 0
                            ' The writing loop reads the line fields again from the response
                            ' instead of reusing values from the summing loop.
                            For lineIndex = 0 To itemCount - 1
                                lineType = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).transactionType
                                itemIntegrationId = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).IntegrationID
                                sku = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).sku
                                productName = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).productName
                                ' Or evaluates both tests. A missing or empty product name falls
                                ' back to the sku.
                                If productName = Nothing Or Len(productName) = 0 Then
                                    productName = sku
                                End If
                                productName = DataAccess2.CleanText(productName)
                                quantity = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).quantity
                                discountPrice = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).discountPrice
                                adjustedPrice = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).adjustedPrice
                                If lineType = StringTable.GetString(-1303096023) Then
                                    unitPrice = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).listPrice
                                Else
                                    ' In VB a Decimal divided by a Double gives a Double. For
                                    ' example, an adjusted price of 60 and a quantity of 3 give
                                    ' 20.
                                    unitPrice = (CDec(adjustedPrice) / Val(quantity)).ToString
                                    ' A quantity that is not a number cannot be written, so the order fails.
                                    If Not IsNumeric(quantity) Then DataAccess2.ErrorOccurred = True
                                End If
                                lineTaxAmount = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).taxAmount
                                lineLocation = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).LocationID
                                lineInfo = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).info1

                                'check and set the line location
                                If lineLocation = StringTable.GetString(-1303062113) Then
                                    lineLocation = String.Empty
                                End If
                                ' And binds tighter than Or. The line takes locationCode when its
                                ' location is empty, or when UseDefaultLocation is set and the
                                ' line is not a quote.
                                If Len(Trim(lineLocation)) = 0 Or DataAccess2.Config.UseDefaultLocation And lineType <> StringTable.GetString(-1303096023) Then
                                    lineLocation = locationCode
                                ElseIf Not DataAccess2.HasAnyMatch(lineLocation) Then
                                    ' A line location that HasAnyMatch does not accept fails the
                                    ' order and is named in the error text.
                                    DataAccess2.ErrorOccurred = True
                                    errorText = StringTable.GetString(-1303106695) & lineLocation
                                    entry.Time = Now
                                    entry.Level = LogLevel.CRITICAL
                                    entry.Message = StringTable.GetString(-1303106725) & lineLocation
                                    eventLog.Log(entry)
                                End If
                                Dim optionText As String = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).optionText
                                DataAccess2.CleanText(optionText)

                                ' Sale and quote orders resolve items and write ticket lines.
                                ' Return orders take the return branch, which accepts only return
                                ' lines.
                                If orderType = StringTable.GetString(-1303096028) Or orderType = StringTable.GetString(-1303096023) Then
                                    ' Item creation is considered only with AutoCreateItems and a
                                    ' numeric quantity.
                                    If DataAccess2.Config.AutoCreateItems And IsNumeric(quantity) Then
                                        ' Automatic creation is tried only for ids of 1 to 20
                                        ' characters that ClassifyInput rates NORMAL and that are
                                        ' not found yet, with a numeric quantity. A failed creation
                                        ' is only logged as an event; the lookups below decide
                                        ' whether the line fails.
                                        If Len(itemIntegrationId) > 0 And Len(itemIntegrationId) < 21 And SqlDataAccess.ClassifyInput(itemIntegrationId) = SqlDataAccess.InputKind.NORMAL Then
                                            ' Not binds tighter than And, and And and AndAlso
                                            ' group left to right. EnsureItem is therefore called
                                            ' only after the item is reported missing.
                                            ' Decimal.Parse reads the unit price text computed
                                            ' above.
                                            If Not DataAccess2.ExecuteWithDeadlockRetry(itemIntegrationId) And DataAccess2.Config.AutoCreateItems AndAlso Not InventoryChecker.EnsureItem(itemIntegrationId, productName, Decimal.Parse(unitPrice)) Then
                                                entry.Time = Now
                                                entry.Level = LogLevel.EVENTS
                                                entry.Message = StringTable.GetString(-1303106759) & itemIntegrationId
                                                eventLog.Log(entry)
                                            End If
                                        ElseIf Not DataAccess2.ExecuteWithDeadlockRetry(itemIntegrationId) Then
                                            entry.Time = Now
                                            entry.Level = LogLevel.EVENTS
                                            entry.Message = StringTable.GetString(-1303106780) & itemIntegrationId & StringTable.GetString(-1303106814)
                                            eventLog.Log(entry)
                                        End If
                                    End If
                                    If Len(itemIntegrationId) = 0 Then
                                        ' A line without an integration id fails the order.
                                        DataAccess2.ErrorOccurred = True
                                        entry.Time = Now
                                        entry.Level = LogLevel.ERRORS
                                        entry.Message = StringTable.GetString(-1303063624) & orderId
                                        eventLog.Log(entry)
                                        errorText = StringTable.GetString(-1303106637)
                                    Else
                                        itemKind = SqlDataAccess.ClassifyInput(itemIntegrationId)
                                        ' A NORMAL id for which ExecuteWithRetryAudit reports true
                                        ' fails the order. A GRIDDED id fails when the same test
                                        ' on its base token is false.
                                        If itemKind = SqlDataAccess.InputKind.NORMAL And DataAccess2.ExecuteWithRetryAudit(itemIntegrationId) Then
                                            DataAccess2.ErrorOccurred = True
                                            entry.Time = Now
                                            entry.Level = LogLevel.ERRORS
                                            entry.Message = StringTable.GetString(-1303106961) & itemIntegrationId & StringTable.GetString(-1303107012) & itemKind.ToString
                                            eventLog.Log(entry)
                                            errorText = StringTable.GetString(-1303063672)
                                        End If
                                        If itemKind = SqlDataAccess.InputKind.GRIDDED And Not DataAccess2.ExecuteWithRetryAudit(SqlDataAccess.ExtractToken(itemIntegrationId)) Then
                                            DataAccess2.ErrorOccurred = True
                                            entry.Time = Now
                                            entry.Level = LogLevel.ERRORS
                                            entry.Message = StringTable.GetString(-1303106820) & itemIntegrationId & StringTable.GetString(-1303107012) & itemKind.ToString
                                            eventLog.Log(entry)
                                            errorText = StringTable.GetString(-1303063953)
                                        End If

                                        ' The item number is resolved in one of three ways. An
                                        ' existing item is used as given. With UseUnitSeparator,
                                        ' the id is split into an item and a sell unit, matched
                                        ' against the five unit captions for ratio and divisor.
                                        ' Otherwise the base token is used, with grid dimensions
                                        ' taken from the rest of the id.
                                        If DataAccess2.ExecuteWithDeadlockRetry(itemIntegrationId) Then
                                            itemNumber = itemIntegrationId
                                            unitRatio = 1
                                            unitDivisor = 1
                                            unitNumber = StringTable.GetString(-1302975834)
                                            ' QueryTextWithRetry gives the item's own sell unit.
                                            sellUnit = SqlDataAccess.QueryTextWithRetry(itemNumber)
                                            gridFlag = StringTable.GetString(-1302981981)
                                            itemType = StringTable.GetString(-1302981981)
                                            gridDim1 = String.Empty
                                            gridDim2 = String.Empty
                                            gridDim3 = String.Empty
                                            gridDescription = String.Empty
                                        ElseIf DataAccess2.Config.UseUnitSeparator And TextSplitter.HasSeparator(itemIntegrationId) Then
                                            ' The part before the separator is the item number,
                                            ' and the part after it is the sell unit name.
                                            itemNumber = TextSplitter.GetPartBeforeSeparator(itemIntegrationId)
                                            sellUnit = TextSplitter.GetPartAfterSeparator(itemIntegrationId)
                                            unitSheet = New AmountSheet
                                            ' LoadSalesRecords returns the sheet with five
                                            ' captions, each with two amounts.
                                            unitSheet = DataAccess2.LoadSalesRecords(itemNumber)
                                            ' The first caption equal to the sell unit wins, and
                                            ' the unit number records which of the five slots
                                            ' matched. The item's own sell unit counts as ratio 1
                                            ' over 1.
                                            If unitSheet.FirstCaption = sellUnit Then
                                                unitRatio = unitSheet.FirstAmountA
                                                unitDivisor = unitSheet.FirstAmountB
                                                unitNumber = StringTable.GetString(-1302965345)
                                            ElseIf unitSheet.SecondCaption = sellUnit Then
                                                unitRatio = unitSheet.SecondAmountA
                                                unitDivisor = unitSheet.SecondAmountB
                                                unitNumber = StringTable.GetString(-1302975842)
                                            ElseIf unitSheet.ThirdCaption = sellUnit Then
                                                unitRatio = unitSheet.ThirdAmountA
                                                unitDivisor = unitSheet.ThirdAmountB
                                                unitNumber = StringTable.GetString(-1302965827)
                                            ElseIf unitSheet.FourthCaption = sellUnit Then
                                                unitRatio = unitSheet.FourthAmountA
                                                unitDivisor = unitSheet.FourthAmountB
                                                unitNumber = StringTable.GetString(-1302975850)
                                            ElseIf unitSheet.FifthCaption = sellUnit Then
                                                unitRatio = unitSheet.FifthAmountA
                                                unitDivisor = unitSheet.FifthAmountB
                                                unitNumber = StringTable.GetString(-1302975858)
                                            ElseIf sellUnit = SqlDataAccess.QueryTextWithRetry(itemNumber) Then
                                                unitRatio = 1
                                                unitDivisor = 1
                                                unitNumber = StringTable.GetString(-1302975834)
                                            End If
                                            gridFlag = StringTable.GetString(-1302981981)
                                            itemType = StringTable.GetString(-1302981981)
                                            gridDim1 = String.Empty
                                            gridDim2 = String.Empty
                                            gridDim3 = String.Empty
                                            gridDescription = String.Empty
                                        Else
                                            ' ExtractToken gives the base item from the
                                            ' integration id.
                                            baseItem = SqlDataAccess.ExtractToken(itemIntegrationId)
                                            If DataAccess2.ExecuteWithDeadlockRetry(baseItem) Then
                                                ' When the audit test is false, the full integration
                                                ' id is taken as the item number, with no grid
                                                ' dimensions.
                                                If Not DataAccess2.ExecuteWithRetryAudit(baseItem) Then
                                                    itemNumber = itemIntegrationId
                                                    sellUnit = SqlDataAccess.QueryTextWithRetry(baseItem)
                                                    unitRatio = 1
                                                    unitDivisor = 1
                                                    unitNumber = StringTable.GetString(-1302975834)
                                                    gridFlag = StringTable.GetString(-1302981981)
                                                    itemType = StringTable.GetString(-1302981981)
                                                    gridDim1 = String.Empty
                                                    gridDim2 = String.Empty
                                                    gridDim3 = String.Empty
                                                    gridDescription = String.Empty
                                                Else
                                                    ' The three dimensions are taken from the id in
                                                    ' order, and each step receives the ones before it.
                                                    ' The line location goes to the first.
                                                    gridDim1 = SqlDataAccess.ExtractSegment(baseItem, itemIntegrationId, lineLocation)
                                                    gridDim2 = SqlDataAccess.ExtractValue(baseItem, itemIntegrationId, gridDim1)
                                                    gridDim3 = SqlDataAccess.ExtractTail(baseItem, itemIntegrationId, gridDim1, gridDim2)
                                                    itemNumber = baseItem
                                                    sellUnit = SqlDataAccess.QueryTextWithRetry(itemNumber)
                                                    unitRatio = 1
                                                    unitDivisor = 1
                                                    unitNumber = StringTable.GetString(-1302975834)
                                                    gridFlag = StringTable.GetString(-1302986592)
                                                    itemType = StringTable.GetString(-1303100975)
                                                    ' JoinNonEmpty builds the grid description from the
                                                    ' three dimensions.
                                                    gridDescription = SqlDataAccess.JoinNonEmpty(gridDim1, gridDim2, gridDim3)
                                                    ' TryInsertRecord must succeed for the location,
                                                    ' item and dimensions. A failure logs two messages
                                                    ' and fails the order.
                                                    If Not DataAccess2.TryInsertRecord(lineLocation, itemNumber, gridDim1, gridDim2, gridDim3) Then
                                                        DataAccess2.ErrorOccurred = True
                                                        entry.Time = Now
                                                        entry.Level = LogLevel.ERRORS
                                                        entry.Message = StringTable.GetString(-1303106919) & itemIntegrationId
                                                        eventLog.Log(entry)
                                                        ' The second message reuses entry with the same time
                                                        ' and level.
                                                        entry.Message = StringTable.GetString(-1303092042) & itemNumber & StringTable.GetString(-1303060899) & lineLocation & StringTable.GetString(-1303060918) & gridDim1 & StringTable.GetString(-1303060936) & gridDim2 & StringTable.GetString(-1303060937) & gridDim3
                                                        eventLog.Log(entry)
                                                        errorText = StringTable.GetString(-1303063997) & itemNumber
                                                    End If
                                                End If
                                            End If
                                            ' After this branch the item number is the base token
                                            ' in each case, including when the full integration id
                                            ' was set above.
                                            itemNumber = baseItem
                                        End If
                                        'test if the item exists
                                        itemFound = DataAccess2.ExecuteWithDeadlockRetry(itemNumber)
                                    End If

                                    ' A line is written only with a found item and a clear flag.
                                    ' Otherwise the else branch ends the loop.
                                    If itemFound And Not DataAccess2.ErrorOccurred Then
                                        itemStatus = SqlDataAccess.QueryStatus(itemNumber)
                                        itemCode = SqlDataAccess.QueryCodeWithRetry(itemNumber)
                                        lineSessionId = DataAccess2.CreateSessionId()

                                        'spread order level discounts over the line prices
                                        If lineType = StringTable.GetString(-1303096023) Then
                                            ' CDec(quantity) > 0 requires a numeric, positive
                                            ' quantity for the discount.
                                            If Math.Abs(CDec(unitPrice)) > 0 And CDec(quantity) > 0 Then
                                                ' A quote line gets the quote discount rate applied
                                                ' to its list price: unit 20 at 10 percent gives 18.
                                                ' A zero price or a quantity that is not positive
                                                ' leaves the fallback value.
                                                discountPrice = (Math.Abs(CDec(unitPrice)) - (discountRate * Math.Abs(CDec(unitPrice))) / 100).ToString
                                            Else
                                                discountPrice = StringTable.GetString(-1302975834)
                                            End If
                                        ElseIf Math.Abs(couponAmount) > 0 And Math.Abs(couponAmount) <> CDec(productAmount) Then
                                            discountPrice = DataAccess2.CalculateNetAmount(CDec(productAmount), couponAmount, CDec(unitPrice)).ToString
                                        Else
                                            discountPrice = StringTable.GetString(-1302975834)
                                        End If

                                        ' When discountPrice is not above zero, the line total is
                                        ' built from the undiscounted unit price.
                                        If CDec(discountPrice) > 0 Then
                                            ' The discounted unit price is rounded to cents with
                                            ' halves away from zero before it is multiplied by
                                            ' quantity. For example, 17.995 becomes 18.00, and
                                            ' three units give 54.00. A fractional quantity is
                                            ' kept, so 2.5 counts as 2.5.
                                            lineTotal = Math.Round(CDec(discountPrice), 2, MidpointRounding.AwayFromZero) * CDec(quantity)
                                        Else
                                            ' For example, a unit price of 20 and a quantity of 3
                                            ' give 60.
                                            lineTotal = CDec(unitPrice) * CDec(quantity)
                                        End If
                                        'the last line takes up the rounding remainder
                                        remainder = Math.Abs(CDec(productAmount)) - Math.Abs(couponAmount) - (Math.Abs(allocatedTotal) + Math.Abs(lineTotal))
                                        ' And evaluates both. Only the last line absorbs the
                                        ' remainder, and a zero remainder changes nothing.
                                        If lineIndex = itemCount - 1 And Math.Abs(remainder) > 0 Then
                                            lineTotal = lineTotal + remainder
                                        End If
                                        ' Sizes are added, so negative quote totals accumulate the
                                        ' same way as positive ones.
                                        allocatedTotal = Math.Abs(allocatedTotal) + Math.Abs(lineTotal)

                                        ' A sale line costs either a percentage of the line total
                                        ' or a per-unit amount times quantity, depending on the
                                        ' item's flag. A quote line always uses the per-unit cost,
                                        ' with cost and quantities negated.
                                        If lineType = StringTable.GetString(-1303096028) Then
                                            lineKind = StringTable.GetString(-1303097311)
                                            ' QueryText decides which cost method applies to the
                                            ' sale line.
                                            If SqlDataAccess.QueryText(itemNumber) = StringTable.GetString(-1302981981) Then
                                                lineCost = SqlDataAccess.GetPercentageAmount(itemNumber, lineLocation, lineTotal).ToString
                                            Else
                                                lineCost = (SqlDataAccess.GetScaledAmount(itemNumber, lineLocation, 1) * CDec(quantity)).ToString
                                            End If
                                            lineQuantity = quantity
                                            orderedQuantity = quantity
                                            shippedQuantity = quantity
                                            soldQuantity = quantity
                                        ElseIf lineType = StringTable.GetString(-1303096023) Then
                                            lineKind = StringTable.GetString(-1303116340)
                                            lineCost = (SqlDataAccess.GetScaledAmount(itemNumber, lineLocation, 1) * CDec(quantity)).ToString
                                            ' Val gives Double values here, which are negated and
                                            ' turned back into text.
                                            lineCost = (Val(lineCost) * -1).ToString
                                            lineQuantity = (Val(quantity) * -1).ToString
                                            orderedQuantity = (Val(quantity) * -1).ToString
                                            ' Backorder and shipped quantities take one fixed text
                                            ' for a quote line.
                                            backorderQuantity = StringTable.GetString(-1302975834)
                                            shippedQuantity = StringTable.GetString(-1302975834)
                                            soldQuantity = (Val(quantity) * -1).ToString
                                        End If

                                        ' Quote amounts are forced negative with Abs and then
                                        ' negation, so repeating the step on a value that is
                                        ' already negative cannot flip it back to positive. Sale
                                        ' prices are forced positive.
                                        If lineType = StringTable.GetString(-1303096023) Then
                                            lineTotal = Math.Abs(lineTotal) * -1
                                            adjustedPrice = (Math.Abs(CDec(adjustedPrice)) * -1).ToString
                                            lineQuantity = (Math.Abs(CDec(lineQuantity)) * -1).ToString
                                        Else
                                            adjustedPrice = Math.Abs(CDec(adjustedPrice)).ToString
                                        End If
                                        ' costTotal is cleared right after UpdateBalance, so each
                                        ' call receives only the current line's cost.
                                        costTotal = costTotal + CDec(lineCost)

                                        ' Description, category and status come from three lookups
                                        ' on the item number.
                                        itemDescription = SqlDataAccess.LookupDescription(itemNumber)
                                        itemCategory = SqlDataAccess.LookupCategory(itemNumber)
                                        itemStatusCode = SqlDataAccess.LookupStatus(itemNumber)
                                        If Len(Trim(itemStatusCode)) > 0 Then
                                            itemType = itemStatusCode
                                        End If

                                        ' An exception from the line insert sets the error flag,
                                        ' so the order is rejected.
                                        Try
                                            ' The line number is lineIndex + 1. The insert passes
                                            ' the absolute unit price in several positions, the
                                            ' cost and total, the sell unit with ratio and
                                            ' divisor, the grid data and the line tax twice.
                                            SqlDataAccess.InsertTicketLine(ticketDocId, (lineIndex + 1).ToString, DataAccess2.Config.StoreId, DataAccess2.Config.StationId, ticketNumber, lineKind, gridDescription, Math.Abs(CDec(unitPrice)).ToString, itemNumber, Math.Abs(CDec(unitPrice)).ToString, String.Empty, Math.Abs(CDec(unitPrice)).ToString, lineCost, lineLocation, Math.Abs(CDec(unitPrice)).ToString, lineLocation, productName, SqlDataAccess.QueryLabel(itemNumber), SqlDataAccess.QueryDescription(itemNumber), SqlDataAccess.QueryValueQuiet(itemNumber), lineQuantity, unitRatio.ToString, unitDivisor.ToString, sellUnit, unitNumber, String.Empty, lineTotal.ToString, SqlDataAccess.QueryNameWithRetry(itemNumber), userId, storeId, String.Empty, itemCategory, Math.Abs(CDec(unitPrice)).ToString, StringTable.GetString(-1302975834), StringTable.GetString(-1302975842), String.Empty, gridFlag, String.Empty, String.Empty, itemDescription, itemDescription, StringTable.GetString(-1302986592), String.Empty, itemType, String.Empty, orderedQuantity, backorderQuantity, itemCode, String.Empty, String.Empty, StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), lineSessionId.ToString, String.Empty, gridDim1, gridDim2, gridDim3, SqlDataAccess.GetScaledAmount(itemNumber, lineLocation, 1).ToString, String.Empty, StringTable.GetString(-1302975834), StringTable.GetString(-1302981981), String.Empty, adjustedPrice, lineTotal.ToString, String.Empty, StringTable.GetString(-1302981981), priceMode, DataAccess2.Config.PriceOverride, priceNote, SqlDataAccess.GetScaledAmount(itemNumber, lineLocation, 1).ToString, StringTable.GetString(-1302975834), String.Empty, StringTable.GetString(-1303096099), StringTable.GetString(-1303107263), StringTable.GetString(-1302981981), adjustedPrice, itemStatus, adjustedPrice, shippedQuantity, StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), soldQuantity, StringTable.GetString(-1302975834), String.Empty, lineTaxAmount, lineTaxAmount)
                                        Catch ex As Exception
                                            DataAccess2.ErrorOccurred = True
                                            entry.Time = Now
                                            entry.Level = LogLevel.CRITICAL
                                            entry.Message = ex.Message
                                            eventLog.Log(entry)
                                        End Try

                                        ' Takes the service's original quantity and unit price,
                                        ' not the negated quote values.
                                        SqlDataAccess.SaveRecord(ticketDocId, (lineIndex + 1).ToString, StringTable.GetString(-1302962915), String.Empty, String.Empty, String.Empty, StringTable.GetString(-1303107263), StringTable.GetString(-1303107271), StringTable.GetString(-1303107280), StringTable.GetString(-1302965345), quantity, unitPrice, gridDim1, gridDim2, gridDim3)

                                        'item dimensions
                                        If DataAccess2.ExecuteWithRetryAudit(itemNumber) Then
                                            ' Dimension quantities are saved only when
                                            ' ExecuteWithRetryAudit reports true for the item.
                                            ' They come from lineQuantity and fixed texts.
                                            SqlDataAccess.SaveRecordExtended(ticketDocId, (lineIndex + 1).ToString, gridDim1, gridDim2, gridDim3, lineQuantity, lineQuantity, StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), lineQuantity, StringTable.GetString(-1302975834))
                                        End If

                                        ' Line discount percent: unit 20 and discount price 18
                                        ' give 10. A unit price of zero or less gives 0 instead of
                                        ' dividing.
                                        If CDec(unitPrice) > 0 Then
                                            discountPercent = ((CDec(unitPrice) - CDec(discountPrice)) * 100) / CDec(unitPrice)
                                        Else
                                            discountPercent = 0
                                        End If

                                        If couponAmount <> 0 Then
                                            ' Per-line discount details are written for each
                                            ' written line of an order with a coupon.
                                            detailNumber = SqlDataAccess.GetNextNumber(ticketDocId)
                                            ' The detail amount is the per-unit discount times the
                                            ' quantity: (20 - 18) * 3 = 6.
                                            SqlDataAccess.InsertDetailRecord(ticketDocId, detailNumber.ToString, (lineIndex + 1).ToString, StringTable.GetString(-1303096106), StringTable.GetString(-1303096132), StringTable.GetString(-1302960420), (CDec(unitPrice) - CDec(discountPrice)) * CDec(quantity), discountPercent, 0)
                                        End If

                                        ' UpdateBalance receives the current line's cost for this
                                        ' document.
                                        SqlDataAccess.UpdateBalance(ticketDocId, costTotal)
                                        costTotal = 0

                                        'loyalty points for the line
                                        If DataAccess2.Config.LoyaltyEnabled Or DataAccess2.Config.RedeemLoyaltyPoints And loyaltyAmount > 0 Then
                                            loyaltyLine = New LoyaltyStore.SaleLine
                                            priceLine = New SalesLine
                                            ' Gridded items get a price record built with their
                                            ' dimensions, and other items get one without.
                                            If DataAccess2.ExecuteWithRetryAudit(itemNumber) Then
                                                priceLine = PriceSync.CreatePriceRecordWithCodes(DataAccess2.Config.StoreId, customerNumber, itemNumber, 1, sellUnit, lineLocation, Today, gridDim1, gridDim2, gridDim3, unitNumber)
                                            Else
                                                priceLine = PriceSync.CreatePriceRecord(DataAccess2.Config.StoreId, customerNumber, itemNumber, 1, sellUnit, lineLocation, Today, unitNumber)
                                            End If
                                            ' salesSequence keeps the last line's sequence. The
                                            ' batch is saved only when that sequence is above 0.
                                            salesSequence = priceLine.Sequence
                                            ' ReceiptId ties the loyalty line to this document.
                                            loyaltyLine.ReceiptId = CLng(ticketDocId)
                                            ' A new SaleLine starts at zero. Amount therefore ends
                                            ' as the weight times the line total, or failing that
                                            ' the rate times the quantity, or 0.
                                            If Math.Abs(priceLine.Weight) > 0 Then
                                                ' For example, a weight of 0.5 on a line total of 60
                                                ' gives 30.
                                                loyaltyLine.Amount = loyaltyLine.Amount + priceLine.Weight * lineTotal
                                            ElseIf Math.Abs(priceLine.Rate) > 0 Then
                                                ' For example, a rate of 2 on a quantity of 3 gives
                                                ' 6. A quote's negative lineQuantity gives a
                                                ' negative amount.
                                                loyaltyLine.Amount = loyaltyLine.Amount + priceLine.Rate * CDec(lineQuantity)
                                            Else
                                                loyaltyLine.Amount = 0
                                            End If
                                            If loyaltyAmount > 0 Then
                                                ' The loyalty amount in proportion to adjustedPrice
                                                ' over productTotal. Decimal division by a zero
                                                ' productTotal throws DivideByZeroException.
                                                loyaltyLine.Discount = ((CDec(adjustedPrice) * 100) / productTotal) / 100 * loyaltyAmount
                                            Else
                                                loyaltyLine.Discount = 0
                                            End If
                                            ' ItemCode is the ticket line number.
                                            loyaltyLine.ItemCode = lineIndex + 1
                                            loyaltyLine.Description = priceLine.Status
                                            loyaltyLine.Tag = priceLine.Category
                                            loyaltyLine.Units = priceLine.Department
                                            loyaltyLine.Category = priceLine.Comment
                                            loyaltyLine.Rank = priceLine.Count
                                            ' Only lines with a positive amount enter the batch,
                                            ' and only when loyalty is enabled. With redemption
                                            ' alone the line is built and then left out.
                                            If DataAccess2.Config.LoyaltyEnabled And loyaltyLine.Amount > 0 Then
                                                ' loyaltyLineCount packs accepted lines at the front
                                                ' of the array.
                                                batch.Lines(loyaltyLineCount) = loyaltyLine
                                                loyaltyLineCount = loyaltyLineCount + 1
                                            End If
                                        End If
                                        ' GetCountByKey2 is called after each written line.
                                        DataAccess2.GetCountByKey2(itemNumber)
                                    Else
                                        'item is missing, stop processing the lines of this order
                                        lineIndex = itemCount - 1
                                        DataAccess2.ErrorOccurred = True
                                        entry.Time = Now
                                        entry.Level = LogLevel.ERRORS
                                        entry.Message = StringTable.GetString(-1303107288) & itemNumber & StringTable.GetString(-1303107300) & orderId & StringTable.GetString(-1303107321)
                                        eventLog.Log(entry)
                                        ' The text names the missing item and goes back to the
                                        ' service through the failure block.
                                        errorText = StringTable.GetString(-1303060982) & itemNumber
                                    End If
                                ElseIf orderType = StringTable.GetString(-1303062098) Then
                                    'return lines
                                    If lineType <> StringTable.GetString(-1303062098) Then
                                        ' A return order fails on a non-return line, and the loop
                                        ' still continues over the remaining lines.
                                        DataAccess2.ErrorOccurred = True
                                        errorText = StringTable.GetString(-1303064040) & lineType
                                        entry.Time = Now
                                        entry.Level = LogLevel.CRITICAL
                                        entry.Message = StringTable.GetString(-1303064040) & lineType
                                        eventLog.Log(entry)
                                    ElseIf Not PageRemover.IsActive(DataAccess2.Config.GiftCardProvider) Then
                                        ' Row 0 of the settings table supplies the order and
                                        ' serial values for the return.
                                        Dim settingsTable As DataTable = DataAccess.LoadTable(DataAccess2.Config.GiftCardProvider)
                                        returnOrder = settingsTable.Rows(0)(StringTable.GetString(-1302895230)).ToString
                                        returnSerial = settingsTable.Rows(0)(StringTable.GetString(-1302958567)).ToString
                                        settingsTable.Rows(0)(StringTable.GetString(-1302958571)).ToString()
                                        settingsTable.Rows(0)(StringTable.GetString(-1302895545)).ToString()
                                        settingsTable.Rows(0)(StringTable.GetString(-1302895576)).ToString()
                                        settingsTable.Rows(0)(StringTable.GetString(-1302895592)).ToString()
                                        settingsTable.Rows(0)(StringTable.GetString(-1302895606)).ToString()
                                        settingsTable.Rows(0)(StringTable.GetString(-1302895365)).ToString()
                                        settingsTable.Rows(0)(StringTable.GetString(-1302895380)).ToString()
                                        settingsTable.Rows(0)(StringTable.GetString(-1302895396)).ToString()
                                        returnDescription = Trim(productName)
                                        ' CDec of the adjusted price becomes the return price.
                                        returnPrice = CDec(adjustedPrice)
                                        ' With UseLineInfoSerial the line's info text replaces the
                                        ' configured serial. A missing info text is logged and
                                        ' leaves an empty serial without failing the order.
                                        If DataAccess2.Config.UseLineInfoSerial Then
                                            If lineInfo IsNot Nothing Then
                                                returnSerial = lineInfo
                                            Else
                                                entry.Time = Now
                                                entry.Level = LogLevel.ERRORS
                                                entry.Message = StringTable.GetString(-1303064052)
                                                eventLog.Log(entry)
                                                returnSerial = String.Empty
                                            End If
                                        End If
                                        ' And evaluates both. A named return item that HasRecord
                                        ' does not find is saved, a found one fails the order, and
                                        ' an empty name fails it too.
                                        If Len(returnDescription) > 0 And Not DataAccess.HasRecord(returnDescription) Then
                                            ' NextSequence is called twice, once for each numeric
                                            ' argument. A False result from SaveEntry fails the
                                            ' order.
                                            If Not DataAccess.SaveEntry(CLng(ticketDocId), DataAccess.NextSequence(CLng(ticketDocId)), returnOrder, returnDescription, returnSerial, returnPrice, StringTable.GetString(-1302981981), DataAccess.NextSequence(CLng(ticketDocId))) Then
                                                DataAccess2.ErrorOccurred = True
                                                errorText = StringTable.GetString(-1303063842)
                                                entry.Time = Now
                                                entry.Level = LogLevel.CRITICAL
                                                entry.Message = StringTable.GetString(-1303063842)
                                                eventLog.Log(entry)
                                            End If
                                        ElseIf DataAccess.HasRecord(returnDescription) Then
                                            DataAccess2.ErrorOccurred = True
                                            errorText = StringTable.GetString(-1303063867)
                                            entry.Time = Now
                                            entry.Level = LogLevel.CRITICAL
                                            entry.Message = StringTable.GetString(-1303063867)
                                            eventLog.Log(entry)
                                        Else
                                            DataAccess2.ErrorOccurred = True
                                            errorText = StringTable.GetString(-1303063891)
                                            entry.Time = Now
                                            entry.Level = LogLevel.CRITICAL
                                            entry.Message = StringTable.GetString(-1303063891)
                                            eventLog.Log(entry)
                                        End If
                                    ElseIf PageRemover.IsActive(DataAccess2.Config.GiftCardProvider) Then
                                        ' The provider branch reads the same two fields from the
                                        ' same table and also loads the history table.
                                        providerTable = DataAccess.LoadTable(DataAccess2.Config.GiftCardProvider)
                                        providerOrder = providerTable.Rows(0)(StringTable.GetString(-1302895230)).ToString
                                        Dim historyTable As DataTable = PageRemover.LoadHistory()
                                        providerSerial = providerTable.Rows(0)(StringTable.GetString(-1302958567)).ToString
                                        providerTable.Rows(0)(StringTable.GetString(-1302958571)).ToString()
                                        historyTable.Rows(0)(StringTable.GetString(-1302934498)).ToString()
                                        historyTable.Rows(0)(StringTable.GetString(-1302934521)).ToString()
                                        historyTable.Rows(0)(StringTable.GetString(-1302934293)).ToString()
                                        historyTable.Rows(0)(StringTable.GetString(-1302934319)).ToString()
                                        historyTable.Rows(0)(StringTable.GetString(-1302934334)).ToString()
                                        historyTable.Rows(0)(StringTable.GetString(-1302934357)).ToString()
                                        historyTable.Rows(0)(StringTable.GetString(-1302934496)).ToString()
                                        providerDescription = Trim(productName)
                                        providerPrice = CDec(adjustedPrice)
                                        If DataAccess2.Config.UseLineInfoSerial Then
                                            If lineInfo IsNot Nothing Then
                                                providerSerial = lineInfo
                                            Else
                                                entry.Time = Now
                                                entry.Level = LogLevel.ERRORS
                                                entry.Message = StringTable.GetString(-1303064052)
                                                eventLog.Log(entry)
                                                providerSerial = String.Empty
                                            End If
                                        End If
                                        ' PageRemover.HasEntry takes the place of
                                        ' DataAccess.HasRecord for the duplicate test.
                                        If Len(providerDescription) > 0 And Not PageRemover.HasEntry(providerDescription) Then
                                            ' With the provider active, an exception from
                                            ' SaveEntry fails the order.
                                            Try
                                                DataAccess.SaveEntry(CLng(ticketDocId), DataAccess.NextSequence(CLng(ticketDocId)), providerOrder, providerDescription, providerSerial, providerPrice, StringTable.GetString(-1302986592), DataAccess.NextSequence(CLng(ticketDocId)))
                                            Catch ex As Exception
                                                DataAccess2.ErrorOccurred = True
                                                errorText = StringTable.GetString(-1303063919)
                                                entry.Time = Now
                                                entry.Level = LogLevel.CRITICAL
                                                entry.Message = StringTable.GetString(-1303063932) & ex.Message
                                                eventLog.Log(entry)
                                            End Try
                                        ElseIf PageRemover.HasEntry(providerDescription) Then
                                            DataAccess2.ErrorOccurred = True
                                            errorText = StringTable.GetString(-1303064209)
                                            entry.Time = Now
                                            entry.Level = LogLevel.CRITICAL
                                            entry.Message = StringTable.GetString(-1303064209)
                                            eventLog.Log(entry)
                                        Else
                                            DataAccess2.ErrorOccurred = True
                                            errorText = StringTable.GetString(-1303064233)
                                            entry.Time = Now
                                            entry.Level = LogLevel.CRITICAL
                                            entry.Message = StringTable.GetString(-1303063891)
                                            eventLog.Log(entry)
                                        End If
                                    End If
                                End If
                            Next
                        End If

                        'payments, charges and totals
                        If Not DataAccess2.ErrorOccurred Then
                            ' The document type also follows the last line's type.
                            If lineType = StringTable.GetString(-1303096023) Then
                                ' documentType goes to the card payment and the gift card
                                ' payments, while the web and loyalty payments use a fixed type
                                ' text.
                                documentType = StringTable.GetString(-1302964704)
                            Else
                                documentType = StringTable.GetString(-1303114138)
                            End If

                            Try
                                ' The card payment covers what is left after gift card and
                                ' loyalty: 100 - 15 - 5 = 80. A zero remainder writes no payment
                                ' line.
                                If Val(totalAmount) - Math.Abs(Val(giftCardAmount)) - loyaltyAmount <> 0 Then
                                    ' The payment uses the order's payment code and a date from
                                    ' FetchLastDate on the order date.
                                    SqlDataAccess.InsertFullRecord(ticketDocId, DataAccess2.GetNextSequence(ticketDocId).ToString, String.Empty, SqlDataAccess.QueryTextFiltered(paymentCode), (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount)) - loyaltyAmount).ToString, DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), ticketNumber, StringTable.GetString(-1302981981), documentType, paymentCode, SqlDataAccess.FetchLastDate(orderDate).ToShortDateString, StringTable.GetString(-1302981981), (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount)) - loyaltyAmount).ToString, StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(paymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                    ' giftCardAmount was made absolute earlier, so the two amounts
                                    ' here are equal.
                                    SqlDataAccess.InsertRecord(ticketDocId, DataAccess2.GetNextIndex(ticketDocId).ToString, StringTable.GetString(-1303097311), (CDec(totalAmount) - CDec(giftCardAmount) - loyaltyAmount).ToString, (CDec(totalAmount) - Math.Abs(CDec(giftCardAmount)) - loyaltyAmount).ToString, StringTable.GetString(-1302975834))
                                End If

                                'gift card payment
                                If Math.Abs(Val(giftCardAmount)) <> 0 And Len(giftCardNumber) > 0 And Not PageRemover.IsActive(DataAccess2.Config.GiftCardProvider) Then
                                    ' And evaluates both checks. A card that exists and has enough
                                    ' balance becomes a payment that carries the card number.
                                    If GiftCardValidator.CardExists(Trim(giftCardNumber)) And GiftCardValidator.HasBalance(Trim(giftCardNumber), Math.Abs(CDec(giftCardAmount))) Then
                                        SqlDataAccess.InsertFullRecord(ticketDocId, DataAccess2.GetNextSequence(ticketDocId).ToString, giftCardNumber, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.GiftCardPaymentCode), Math.Abs(CDec(giftCardAmount)).ToString, DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), ticketNumber, StringTable.GetString(-1302981981), documentType, DataAccess2.Config.GiftCardPaymentCode, SqlDataAccess.FetchLastDate(orderDate).ToShortDateString, StringTable.GetString(-1302981981), Math.Abs(CDec(giftCardAmount)).ToString, StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.GiftCardPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                        SqlDataAccess.InsertRecord(ticketDocId, DataAccess2.GetNextIndex(ticketDocId).ToString, StringTable.GetString(-1303097311), Math.Abs(CDec(giftCardAmount)).ToString, Math.Abs(CDec(giftCardAmount)).ToString, StringTable.GetString(-1302975834))
                                    ElseIf Not GiftCardValidator.CardExists(Trim(giftCardNumber)) Then
                                        DataAccess2.ErrorOccurred = True
                                        entry.Time = Now
                                        entry.Level = LogLevel.ERRORS
                                        entry.Message = StringTable.GetString(-1303060765) & giftCardNumber & StringTable.GetString(-1303107300) & orderId & StringTable.GetString(-1303107321)
                                        eventLog.Log(entry)
                                        errorText = StringTable.GetString(-1303064261) & giftCardNumber
                                    ElseIf Not GiftCardValidator.HasBalance(Trim(giftCardNumber), Math.Abs(CDec(giftCardAmount))) Then
                                        DataAccess2.ErrorOccurred = True
                                        entry.Time = Now
                                        entry.Level = LogLevel.ERRORS
                                        entry.Message = StringTable.GetString(-1303060765) & giftCardNumber & StringTable.GetString(-1303060804) & orderId & StringTable.GetString(-1303107321)
                                        eventLog.Log(entry)
                                        errorText = StringTable.GetString(-1303060847)
                                    End If
                                ElseIf Math.Abs(Val(giftCardAmount)) <> 0 And Not PageRemover.IsActive(DataAccess2.Config.GiftCardProvider) And Not DataAccess2.Config.MatchPaymentCodes Then
                                    SqlDataAccess.InsertFullRecord(ticketDocId, DataAccess2.GetNextSequence(ticketDocId).ToString, String.Empty, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.WebPaymentCode), Math.Abs(CDec(giftCardAmount)).ToString, DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), ticketNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.WebPaymentCode, SqlDataAccess.FetchLastDate(orderDate).ToShortDateString, StringTable.GetString(-1302981981), Math.Abs(CDec(giftCardAmount)).ToString, StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.WebPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                    SqlDataAccess.InsertRecord(ticketDocId, DataAccess2.GetNextIndex(ticketDocId).ToString, StringTable.GetString(-1303097311), Math.Abs(CDec(giftCardAmount)).ToString, Math.Abs(CDec(giftCardAmount)).ToString, StringTable.GetString(-1302975834))
                                ElseIf Math.Abs(Val(giftCardAmount)) <> 0 And Not PageRemover.IsActive(DataAccess2.Config.GiftCardProvider) And DataAccess2.Config.MatchPaymentCodes Then
                                    ' Compares against the gross total. A gift card of 15 against
                                    ' a total of 100 goes to the web payment code, and an amount
                                    ' at or above the total goes to the order's payment code.
                                    If Val(giftCardAmount) < Val(totalAmount) Then
                                        SqlDataAccess.InsertFullRecord(ticketDocId, DataAccess2.GetNextSequence(ticketDocId).ToString, String.Empty, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.WebPaymentCode), Math.Abs(CDec(giftCardAmount)).ToString, DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), ticketNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.WebPaymentCode, SqlDataAccess.FetchLastDate(orderDate).ToShortDateString, StringTable.GetString(-1302981981), Math.Abs(CDec(giftCardAmount)).ToString, StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.WebPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                        SqlDataAccess.InsertRecord(ticketDocId, DataAccess2.GetNextIndex(ticketDocId).ToString, StringTable.GetString(-1303097311), Math.Abs(CDec(giftCardAmount)).ToString, Math.Abs(CDec(giftCardAmount)).ToString, StringTable.GetString(-1302975834))
                                    Else
                                        SqlDataAccess.InsertFullRecord(ticketDocId, DataAccess2.GetNextSequence(ticketDocId).ToString, String.Empty, SqlDataAccess.QueryTextFiltered(paymentCode), Math.Abs(CDec(giftCardAmount)).ToString, DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), ticketNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), paymentCode, SqlDataAccess.FetchLastDate(orderDate).ToShortDateString, StringTable.GetString(-1302981981), Math.Abs(CDec(giftCardAmount)).ToString, StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(paymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                        SqlDataAccess.InsertRecord(ticketDocId, DataAccess2.GetNextIndex(ticketDocId).ToString, StringTable.GetString(-1303097311), Math.Abs(CDec(giftCardAmount)).ToString, Math.Abs(CDec(giftCardAmount)).ToString, StringTable.GetString(-1302975834))
                                    End If
                                End If

                                ' Same checks as above, made through PageRemover. Whether the
                                ' provider is active decides which of the two blocks applies to an
                                ' order.
                                If Math.Abs(Val(giftCardAmount)) <> 0 And Len(giftCardNumber) > 0 And PageRemover.IsActive(DataAccess2.Config.GiftCardProvider) Then
                                    'test if the gift card exists and has funds
                                    If PageRemover.HasEntry(Trim(giftCardNumber)) And PageRemover.HasBalance(Trim(giftCardNumber), Math.Abs(CDec(giftCardAmount))) Then
                                        SqlDataAccess.InsertFullRecord(ticketDocId, DataAccess2.GetNextSequence(ticketDocId).ToString, giftCardNumber, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.GiftCardPaymentCode), Math.Abs(CDec(giftCardAmount)).ToString, DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), ticketNumber, StringTable.GetString(-1302981981), documentType, DataAccess2.Config.GiftCardPaymentCode, SqlDataAccess.FetchLastDate(orderDate).ToShortDateString, StringTable.GetString(-1302981981), Math.Abs(CDec(giftCardAmount)).ToString, StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.GiftCardPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                        SqlDataAccess.InsertRecord(ticketDocId, DataAccess2.GetNextIndex(ticketDocId).ToString, StringTable.GetString(-1303097311), Math.Abs(CDec(giftCardAmount)).ToString, Math.Abs(CDec(giftCardAmount)).ToString, StringTable.GetString(-1302975834))
                                    ElseIf Not PageRemover.HasEntry(Trim(giftCardNumber)) Then
                                        DataAccess2.ErrorOccurred = True
                                        entry.Time = Now
                                        entry.Level = LogLevel.ERRORS
                                        entry.Message = StringTable.GetString(-1303061125) & giftCardNumber & StringTable.GetString(-1303107300) & orderId & StringTable.GetString(-1303107321)
                                        eventLog.Log(entry)
                                        errorText = StringTable.GetString(-1303061140) & giftCardNumber
                                    ElseIf Not PageRemover.HasBalance(Trim(giftCardNumber), Math.Abs(CDec(giftCardAmount))) Then
                                        DataAccess2.ErrorOccurred = True
                                        entry.Time = Now
                                        entry.Level = LogLevel.ERRORS
                                        entry.Message = StringTable.GetString(-1303061125) & giftCardNumber & StringTable.GetString(-1303060804) & orderId & StringTable.GetString(-1303107321)
                                        eventLog.Log(entry)
                                        errorText = StringTable.GetString(-1303060847)
                                    End If
                                ElseIf Math.Abs(Val(giftCardAmount)) <> 0 And PageRemover.IsActive(DataAccess2.Config.GiftCardProvider) Then
                                    SqlDataAccess.InsertFullRecord(ticketDocId, DataAccess2.GetNextSequence(ticketDocId).ToString, String.Empty, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.WebPaymentCode), Math.Abs(CDec(giftCardAmount)).ToString, DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), ticketNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.WebPaymentCode, SqlDataAccess.FetchLastDate(orderDate).ToShortDateString, StringTable.GetString(-1302981981), Math.Abs(CDec(giftCardAmount)).ToString, StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.WebPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                    SqlDataAccess.InsertRecord(ticketDocId, DataAccess2.GetNextIndex(ticketDocId).ToString, StringTable.GetString(-1303097311), Math.Abs(CDec(giftCardAmount)).ToString, Math.Abs(CDec(giftCardAmount)).ToString, StringTable.GetString(-1302975834))
                                End If

                                'shipping and fee charges
                                If DataAccess2.Config.ShippingChargeNumber = DataAccess2.Config.FeeChargeNumber Then
                                    Try
                                        ' For example, shipping of 10 and a fee of 2 on a product
                                        ' amount of 85 give 12 * 100 / 85, about 14.12. A zero
                                        ' product amount throws and falls back to 0.
                                        shippingPercent = ((CDec(shippingAmount) + CDec(miscFeeAmount)) * 100) / CDec(productAmount)
                                    Catch ex As Exception
                                        shippingPercent = 0
                                    End Try
                                    SqlDataAccess.InsertTransaction(CLng(ticketDocId), StringTable.GetString(-1303097311), CInt(DataAccess2.Config.ShippingChargeNumber), StringTable.GetString(-1302960420), CDec(shippingAmount) + CDec(miscFeeAmount), shippingPercent, 0)
                                Else
                                    Try
                                        shippingPercent = (CDec(shippingAmount) * 100) / CDec(productAmount)
                                    Catch ex As Exception
                                        shippingPercent = 0
                                    End Try
                                    Try
                                        feePercent = (CDec(miscFeeAmount) * 100) / CDec(productAmount)
                                    Catch ex As Exception
                                        feePercent = 0
                                    End Try
                                    ' The shipping charge record is written whatever its amount.
                                    SqlDataAccess.InsertTransaction(CLng(ticketDocId), StringTable.GetString(-1303097311), CInt(DataAccess2.Config.ShippingChargeNumber), StringTable.GetString(-1302960420), CDec(shippingAmount), shippingPercent, 0)
                                    ' A separate fee charge is written only for a positive fee.
                                    If miscFee > 0 Then
                                        SqlDataAccess.InsertTransaction(CLng(ticketDocId), StringTable.GetString(-1303097311), CInt(DataAccess2.Config.FeeChargeNumber), StringTable.GetString(-1302960420), CDec(miscFeeAmount), feePercent, 0)
                                    End If
                                End If
                                ' The fee text and both percentages are reset once the charge
                                ' records are written.
                                miscFeeAmount = StringTable.GetString(-1302975834)
                                miscFee = 0
                                shippingPercent = 0
                                feePercent = 0

                                ' The configured shipping charge number picks which of the five
                                ' charge slots carries shipping, and the other four are 0. A
                                ' number matching none of the five leaves every slot unassigned in
                                ' this order's new OrderTotals.
                                If DataAccess2.Config.SplitShippingCharges Then
                                    shippingCharge = DataAccess2.Config.ShippingChargeNumber
                                    If shippingCharge = StringTable.GetString(-1302965345) Then
                                        totals.Charge1 = CDec(shippingAmount)
                                        totals.Charge2 = 0
                                        totals.Charge3 = 0
                                        totals.Charge4 = 0
                                        totals.Charge5 = 0
                                    ElseIf shippingCharge = StringTable.GetString(-1302975842) Then
                                        totals.Charge1 = 0
                                        totals.Charge2 = CDec(shippingAmount)
                                        totals.Charge3 = 0
                                        totals.Charge4 = 0
                                        totals.Charge5 = 0
                                    ElseIf shippingCharge = StringTable.GetString(-1302965827) Then
                                        totals.Charge1 = 0
                                        totals.Charge2 = 0
                                        totals.Charge3 = CDec(shippingAmount)
                                        totals.Charge4 = 0
                                        totals.Charge5 = 0
                                    ElseIf shippingCharge = StringTable.GetString(-1302975850) Then
                                        totals.Charge1 = 0
                                        totals.Charge2 = 0
                                        totals.Charge3 = 0
                                        totals.Charge4 = CDec(shippingAmount)
                                        totals.Charge5 = 0
                                    ElseIf shippingCharge = StringTable.GetString(-1302975858) Then
                                        totals.Charge1 = 0
                                        totals.Charge2 = 0
                                        totals.Charge3 = 0
                                        totals.Charge4 = 0
                                        totals.Charge5 = CDec(shippingAmount)
                                    End If
                                Else
                                    totals.Charge1 = 0
                                    totals.Charge2 = 0
                                    totals.Charge3 = 0
                                    totals.Charge4 = 0
                                    totals.Charge5 = 0
                                End If

                                ' ComputeSubTotal is called twice for the same order, and the
                                ' second result is the starting value of the net subtotal.
                                totals.TicketId = CLng(ticketDocId)
                                totals.DocumentType = StringTable.GetString(-1303097311)
                                totals.SubTotal = totals.ComputeSubTotal(response, orderIndex)
                                totals.NetSubTotal = totals.ComputeSubTotal(response, orderIndex)
                                ' The net subtotal drops the discount only for sale orders, and
                                ' only when the discount is smaller than the subtotal: 85 less 5
                                ' gives 80.
                                If lineType = StringTable.GetString(-1303096028) And Math.Abs(discountAmount) > 0 And Math.Abs(discountAmount) < totals.NetSubTotal Then
                                    totals.NetSubTotal = totals.NetSubTotal - Math.Abs(discountAmount)
                                End If
                                totals.OtherCharge1 = 0
                                totals.OtherCharge2 = 0
                                totals.OtherCharge3 = 0
                                ' ComputeTaxTotal also reads the order from the response.
                                totals.TaxTotal = totals.ComputeTaxTotal(response, orderIndex)
                                ' Every tax slot receives the full order tax.
                                totals.Tax1 = CDec(taxAmount)
                                totals.Tax2 = CDec(taxAmount)
                                totals.Tax3 = CDec(taxAmount)
                                totals.Tax4 = CDec(taxAmount)
                                ' The total is the net subtotal plus charges and excludes tax: 80
                                ' plus 10 of shipping gives 90.
                                totals.Total = totals.NetSubTotal + totals.Charge1 + totals.Charge2 + totals.Charge3 + totals.Charge4 + totals.Charge5 + totals.OtherCharge1 + totals.OtherCharge2 + totals.OtherCharge3
                                ' Quote totals are made negative in the same way as the header
                                ' amounts.
                                If lineType = StringTable.GetString(-1303096023) Then
                                    totals.SubTotal = Math.Abs(totals.SubTotal) * -1
                                    totals.NetSubTotal = Math.Abs(totals.NetSubTotal) * -1
                                    totals.TaxTotal = Math.Abs(totals.TaxTotal) * -1
                                    totals.Total = Math.Abs(totals.Total) * -1
                                End If
                                ' LoadRecord receives the workstation id and the completed totals.
                                SqlDataAccess.LoadRecord(DataAccess2.Config.WorkstationId, totals)

                                'loyalty points for the order
                                If DataAccess2.Config.LoyaltyEnabled And orderType <> StringTable.GetString(-1303062098) Then
                                    ' GetBalance is asked with the program description.
                                    pointsBalance = CustomerSync2.GetBalance(loyaltyProgram)
                                    If loyaltyAmount > 0 And pointsBalance > 0 Then
                                        ' CInt rounds halves to the nearest even integer, so 5 / 2
                                        ' = 2.5 gives 2 points and 7 / 2 = 3.5 gives 4.
                                        pointsRedeemed = CInt(loyaltyAmount / pointsBalance)
                                    Else
                                        pointsRedeemed = 0
                                    End If
                                    ' The batch is saved only when its first slot holds a line and
                                    ' a price record gave a positive sequence.
                                    If batch.Lines.Count() > 0 And batch.Lines(0) IsNot Nothing And salesSequence > 0 Then
                                        ' BuildTransactionTotals receives the batch, the customer
                                        ' and the redeemed points. The first line's receipt id is
                                        ' set again before the totals are saved.
                                        batchTotals = loyaltyData.BuildTransactionTotals(batch, customerNumber, pointsRedeemed)
                                        batch.Lines(0).ReceiptId = CLng(ticketDocId)
                                        loyaltyData.SaveTransactionTotals(batchTotals)
                                        ' Empty slots after the accepted lines are skipped.
                                        For entryIndex = 0 To batch.Lines.Count() - 1
                                            Try
                                                ' A failing loyalty record is logged and fails the
                                                ' order; the rest of the batch is still saved.
                                                If batch.Lines(entryIndex) IsNot Nothing Then
                                                    loyaltyData.SaveLoyaltyRecord(batch.Lines(entryIndex).ReceiptId, batch.Lines(entryIndex).ItemCode, batch.Lines(entryIndex).Amount, batch.Lines(entryIndex).Description, batch.Lines(entryIndex).Discount, batch.Lines(entryIndex).Tag, batch.Lines(entryIndex).Units, batch.Lines(entryIndex).Category, batch.Lines(entryIndex).Rank)
                                                End If
                                            Catch ex As Exception
                                                DataAccess2.ErrorOccurred = True
                                                entry.Time = Now
                                                entry.Level = LogLevel.CRITICAL
                                                entry.Message = ex.Message
                                                eventLog.Log(entry)
                                            End Try
                                        Next
                                    End If
                                End If
                                ' Redeemed loyalty is written as its own payment carrying the
                                ' points count, also when loyalty records are off.
                                If loyaltyAmount <> 0 And DataAccess2.Config.RedeemLoyaltyPoints And orderType <> StringTable.GetString(-1303062098) Then
                                    SqlDataAccess.InsertFullRecord(ticketDocId, DataAccess2.GetNextSequence(ticketDocId).ToString, String.Empty, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.LoyaltyPaymentCode), loyaltyAmount.ToString, DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), ticketNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.LoyaltyPaymentCode, SqlDataAccess.FetchLastDate(orderDate).ToShortDateString, StringTable.GetString(-1302981981), loyaltyAmount.ToString, StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.LoyaltyPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), pointsRedeemed.ToString, String.Empty, String.Empty, String.Empty)
                                    SqlDataAccess.InsertRecord(ticketDocId, DataAccess2.GetNextIndex(ticketDocId).ToString, StringTable.GetString(-1303097311), loyaltyAmount.ToString, loyaltyAmount.ToString, StringTable.GetString(-1302975834))
                                End If
                            Catch ex As Exception
                                ' Any exception in payments, charges, totals or loyalty fails the
                                ' order, which is then deleted and confirmed back with an error.
                                DataAccess2.ErrorOccurred = True
                                entry.Time = Now
                                entry.Level = LogLevel.CRITICAL
                                entry.Message = ex.Message
                                eventLog.Log(entry)
                            End Try
                        End If

                        'confirm the order back to the web store
                        If Not DataAccess2.ErrorOccurred Then
                            ' The ticket number is the text sent back with the confirmation. The
                            ' expected reply is that text followed by the success suffix.
                            errorText = ticketNumber
                            If DataAccess2.Config.ConfirmOrders Then
                                ' ConfirmTransactions receives the transaction id twice and the
                                ' text to send.
                                confirmResult = SqlDataAccess.ConfirmTransactions(transactionId, errorText, transactionId)
                                ' Mail, order recording, posting, procedures and the status update
                                ' run only after the service has acknowledged the order.
                                If confirmResult = errorText & StringTable.GetString(-1302915901) Then
                                    entry.Level = LogLevel.EVENTS
                                    entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303107114) & ticketNumber
                                    eventLog.Log(entry)
                                    If DataAccess2.Config.MailEnabled And DataAccess2.Config.MailOnSuccess Then
                                        DataAccess2.SendMail(DataAccess2.Config.MailRecipient, DataAccess2.Config.MailSender, StringTable.GetString(-1303107141) & orderId & StringTable.GetString(-1303107168), StringTable.GetString(-1303107141) & orderId & StringTable.GetString(-1303061068) & ticketNumber)
                                    End If
                                    ' RecordOrder receives the coupon text as sent by the service,
                                    ' with its original sign, not the adjusted couponAmount.
                                    AppState.RecordOrder(transactionId, orderType, orderId, customerOrderId, siteStoreId, orderDate, chargeDate, shipMethod, cardType, CDec(taxAmount), CDec(shippingAmount), CDec(productAmount), CDec(couponAmountText), CDec(totalAmount), giftMessage, webStoreId, ticketNumber, orderInfo, CDec(response.GetNewTransactionsResult(orderIndex).miscFeeAmount))
                                    If DataAccess2.Config.PostTickets Then
                                        ' ProcessRecord runs when PostTickets is set, before the
                                        ' procedures and the status update.
                                        SqlDataAccess.ProcessRecord(CLng(ticketDocId))
                                    End If
                                    ' The procedure named by a fixed text runs when
                                    ' HasActiveRecord finds it.
                                    If DataAccess2.Config.RunProcedures AndAlso DataAccess2.HasActiveRecord(StringTable.GetString(-1303061022)) Then
                                        DataAccess2.ExecuteProcedureLogged(StringTable.GetString(-1303061022), CLng(ticketDocId), StringTable.GetString(-1302981981), False)
                                    End If
                                    ' The status update runs after posting and the first
                                    ' procedure.
                                    SqlDataAccess.UpdateRecordStatus(CLng(ticketDocId), StringTable.GetString(-1302981981), False)
                                    If DataAccess2.Config.PostTicketsSecondary Then
                                        SqlDataAccess.ProcessRecordSecondary(CLng(ticketDocId))
                                    End If
                                    If DataAccess2.Config.RunProcedures AndAlso DataAccess2.HasPendingRecord(StringTable.GetString(-1303061022)) Then
                                        DataAccess2.ExecuteProcedureAudited(StringTable.GetString(-1303061022), CLng(ticketDocId), StringTable.GetString(-1302981981), False)
                                    End If
                                    ' LogEvent records the customer and the ticket number, as the
                                    ' last step for the order.
                                    DataAccess2.LogEvent(customerNumber, ticketNumber)
                                Else
                                    entry.Time = Now
                                    entry.Level = LogLevel.EVENTS
                                    entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303061045) & ticketNumber
                                    eventLog.Log(entry)
                                    ' An unexpected reply deletes the ticket. With ConfirmOrders
                                    ' set, a ticket is kept only after a matching acknowledgment.
                                    SqlDataAccess.DeleteRecord(CLng(ticketDocId))
                                    entry.Time = Now
                                    entry.Level = LogLevel.EVENTS
                                    entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303107333)
                                    eventLog.Log(entry)
                                End If
                                entry.Time = Now
                                entry.Level = LogLevel.EVENTS
                                entry.Message = StringTable.GetString(-1303107486) & transactionId & StringTable.GetString(-1303107516) & errorText & StringTable.GetString(-1303107543) & transactionId & StringTable.GetString(-1303107553) & confirmResult
                                eventLog.Log(entry)
                            Else
                                ' Without ConfirmOrders the ticket is kept and nothing is sent to
                                ' the service. The log line shows whatever confirmResult held
                                ' before.
                                If DataAccess2.Config.MailEnabled And DataAccess2.Config.MailOnSuccess Then
                                    DataAccess2.SendMail(DataAccess2.Config.MailRecipient, DataAccess2.Config.MailSender, StringTable.GetString(-1303107141) & orderId & StringTable.GetString(-1303107168), StringTable.GetString(-1303107141) & orderId & StringTable.GetString(-1303061068) & ticketNumber)
                                End If
                                entry.Time = Now
                                entry.Level = LogLevel.EVENTS
                                entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303107387) & ticketNumber
                                eventLog.Log(entry)
                                entry.Time = Now
                                entry.Level = LogLevel.EVENTS
                                entry.Message = StringTable.GetString(-1303107486) & transactionId & StringTable.GetString(-1303107516) & errorText & StringTable.GetString(-1303107543) & transactionId & StringTable.GetString(-1303107553) & confirmResult
                                eventLog.Log(entry)
                            End If
                        Else
                            'remove the failed ticket and report the failure
                            SqlDataAccess.DeleteRecord(CLng(ticketDocId))
                            entry.Time = Now
                            entry.Level = LogLevel.EVENTS
                            entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303107333)
                            eventLog.Log(entry)
                            ' The approval message is set when no earlier error text was set, and
                            ' a still empty text gets the generic message.
                            If Len(errorText) = 0 AndAlso DataAccess2.IsEnabled2(DataAccess2.Config.DefaultPaymentCode) And Not DataAccess2.IsApproved(customerNumber) Then
                                errorText = StringTable.GetString(-1303107432)
                            End If
                            If Len(errorText) = 0 Then
                                errorText = StringTable.GetString(-1303107454)
                            End If
                            ' Mail goes out before the confirmation, with the order id and the
                            ' error text.
                            If DataAccess2.Config.MailEnabled And DataAccess2.Config.MailOnFailure Then
                                DataAccess2.SendMail(DataAccess2.Config.MailRecipient, DataAccess2.Config.MailSender, StringTable.GetString(-1303107141) & orderId & StringTable.GetString(-1303105676), StringTable.GetString(-1303107141) & orderId & StringTable.GetString(-1303064286) & errorText)
                            End If
                            ' The failure is confirmed back whether or not ConfirmOrders is set.
                            confirmResult = SqlDataAccess.ConfirmTransactions(transactionId, errorText, transactionId)
                            If confirmResult = errorText & StringTable.GetString(-1302915901) Then
                                entry.Time = Now
                                entry.Level = LogLevel.EVENTS
                                entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105716) & ticketNumber
                                eventLog.Log(entry)
                            Else
                                entry.Time = Now
                                entry.Level = LogLevel.EVENTS
                                entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105750) & ticketNumber
                                eventLog.Log(entry)
                            End If
                            entry.Time = Now
                            entry.Level = LogLevel.EVENTS
                            entry.Message = StringTable.GetString(-1303107486) & transactionId & StringTable.GetString(-1303107516) & errorText & StringTable.GetString(-1303107543) & transactionId & StringTable.GetString(-1303107553) & confirmResult
                            eventLog.Log(entry)
                            ' Clearing the flag keeps the report blocks below from seeing this
                            ' order's failure.
                            DataAccess2.ErrorOccurred = False
                        End If
                    Else
                        ' An order already in the database is only logged. It is not confirmed
                        ' again.
                        entry.Time = Now
                        entry.Level = LogLevel.INFORMATIONAL
                        entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105780)
                        eventLog.Log(entry)
                    End If
                End If

                ' locationText saves errorText before the report block, which may overwrite it and
                ' then clear it. The location block restores the text from here.
                locationText = errorText
                'report orders whose totals do not add up
                If totalsMismatch Or DataAccess2.Config.ReportMismatches Then
                    mismatchReport = String.Empty
                    If totalsMismatch Then
                        entry.Time = Now
                        entry.Level = LogLevel.EVENTS
                        entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105556)
                        eventLog.Log(entry)
                    End If
                    ' The checks run in order and each sets its own text, so the last failing
                    ' check decides the text sent back.
                    If productTotal <> computedProductTotal Then
                        mismatchReport = StringTable.GetString(-1303105588)
                        errorText = StringTable.GetString(-1303105622)
                    End If
                    If grandTotal <> balanceTotal Then
                        mismatchReport = StringTable.GetString(-1303105642)
                        errorText = StringTable.GetString(-1303105622)
                    End If
                    If lineType = StringTable.GetString(-1303096023) Then
                        If quoteLineTotal <> productTotal Then
                            mismatchReport = StringTable.GetString(-1303064306)
                            errorText = StringTable.GetString(-1303064096)
                        End If
                        If Math.Abs(couponAmount) > 0 Then
                            mismatchReport = StringTable.GetString(-1303064124)
                            errorText = StringTable.GetString(-1303064155)
                        End If
                    ElseIf saleLineTotal <> productTotal Then
                        mismatchReport = StringTable.GetString(-1303064183)
                        errorText = StringTable.GetString(-1303064472)
                    End If
                    ' With no failing check, the generic text is used.
                    If Len(errorText) = 0 Then
                        errorText = StringTable.GetString(-1303107454)
                    End If
                    ' Each field is appended to the report with a fixed separator and is also
                    ' added as a note under one fixed heading.
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105995) & transactionId & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303105995) & transactionId)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106024) & orderType & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303106024) & orderType)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106047) & orderId & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303106047) & orderId)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105794) & customerOrderId & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303105794) & customerOrderId)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105817) & siteStoreId & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303105817) & siteStoreId)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105836) & orderDate.ToShortDateString & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303105836) & orderDate.ToShortDateString)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105849) & chargeDate.ToShortDateString & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303105849) & chargeDate.ToShortDateString)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105879) & shipMethod & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303105879) & shipMethod)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105893) & cardType & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303105893) & cardType)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303105909) & taxAmount & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303105909) & taxAmount)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106182) & shippingAmount & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303106182) & shippingAmount)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106208) & productAmount & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303106208) & productAmount)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106217) & couponAmountText & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303106217) & couponAmountText)
                    ' The fee is read from the response because the charges step may have reset
                    ' miscFeeAmount.
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106245) & response.GetNewTransactionsResult(orderIndex).miscFeeAmount & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303106245) & response.GetNewTransactionsResult(orderIndex).miscFeeAmount)
                    ' totalAmount is the gross total here, and it is negated for a quote that
                    ' reached the sign change.
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106258) & totalAmount & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303106258) & totalAmount)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303064514) & giftCardAmount & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303064514) & giftCardAmount)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303064540) & grandTotal.ToString & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303064540) & grandTotal.ToString)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106285) & giftMessage & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303106285) & giftMessage)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106300) & webStoreId & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303106300) & webStoreId)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106058) & orderInfo & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303106058) & orderInfo)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106075) & itemCount.ToString & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303106075) & itemCount.ToString)
                    mismatchReport = mismatchReport & StringTable.GetString(-1303106092) & saleLineTotal.ToString & StringTable.GetString(-1302925885)
                    AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303106092) & saleLineTotal.ToString)
                    ' The report loop reads the lines again. It is bounded by itemCount, which is
                    ' 0 after a zero quantity.
                    For lineIndex = 0 To itemCount - 1
                        lineType = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).transactionType
                        itemIntegrationId = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).IntegrationID
                        sku = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).sku
                        productName = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).productName
                        If productName = Nothing Or Len(productName) = 0 Then
                            productName = sku
                        End If
                        productName = DataAccess2.CleanText(productName)
                        quantity = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).quantity
                        discountPrice = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).discountPrice
                        adjustedPrice = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).adjustedPrice
                        ' The report recomputes the unit price from adjusted price and quantity
                        ' for every line type, quotes included.
                        unitPrice = (Val(adjustedPrice) / Val(quantity)).ToString
                        lineTaxAmount = response.GetNewTransactionsResult(orderIndex).OrderItems(lineIndex).taxAmount
                        mismatchReport = mismatchReport & StringTable.GetString(-1303106134) & itemIntegrationId & StringTable.GetString(-1303106153) & quantity & StringTable.GetString(-1303106436) & unitPrice & StringTable.GetString(-1303106460) & adjustedPrice & StringTable.GetString(-1302925885)
                        AppState.AddNote(StringTable.GetString(-1303064499), StringTable.GetString(-1303106134) & itemIntegrationId & StringTable.GetString(-1303106153) & quantity & StringTable.GetString(-1303106436) & unitPrice & StringTable.GetString(-1303106460) & adjustedPrice)
                    Next
                    If totalsMismatch Then
                        ' ErrorNotifier gets the full report before the mail and the confirmation.
                        ErrorNotifier.Notify(StringTable.GetString(-1303106496), mismatchReport & StringTable.GetString(-1302925885))
                        If DataAccess2.Config.MailEnabled And DataAccess2.Config.MailOnFailure Then
                            DataAccess2.SendMail(DataAccess2.Config.MailRecipient, DataAccess2.Config.MailSender, StringTable.GetString(-1303106519), mismatchReport & StringTable.GetString(-1303106550) & errorText)
                        End If
                        ' The mismatch is confirmed back whether or not ConfirmOrders is set.
                        confirmResult = SqlDataAccess.ConfirmTransactions(transactionId, errorText, transactionId)
                        If confirmResult = errorText & StringTable.GetString(-1302915901) Then
                            entry.Time = Now
                            entry.Level = LogLevel.EVENTS
                            entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105716) & ticketNumber
                            eventLog.Log(entry)
                        Else
                            entry.Time = Now
                            entry.Level = LogLevel.EVENTS
                            entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303105750) & ticketNumber
                            eventLog.Log(entry)
                        End If
                        entry.Time = Now
                        entry.Level = LogLevel.EVENTS
                        entry.Message = StringTable.GetString(-1303107486) & transactionId & StringTable.GetString(-1303107516) & errorText & StringTable.GetString(-1303107543) & transactionId & StringTable.GetString(-1303107553) & confirmResult
                        eventLog.Log(entry)
                    End If
                    ' Clearing the text and the flag here keeps the report from reaching the later
                    ' blocks.
                    errorText = String.Empty
                    DataAccess2.ErrorOccurred = False
                End If

                ' A location error is mailed and confirmed back with its error text. The error
                ' flag is cleared at the top of the next order.
                If locationError Then
                    ' locationText restores the text that was set before the report block.
                    errorText = locationText
                    If DataAccess2.Config.MailEnabled And DataAccess2.Config.MailOnFailure Then
                        DataAccess2.SendMail(DataAccess2.Config.MailRecipient, DataAccess2.Config.MailSender, StringTable.GetString(-1303064349), StringTable.GetString(-1303106550) & errorText)
                    End If
                    confirmResult = SqlDataAccess.ConfirmTransactions(transactionId, errorText, transactionId)
                    If confirmResult = errorText & StringTable.GetString(-1302915901) Then
                        entry.Time = Now
                        entry.Level = LogLevel.EVENTS
                        entry.Message = StringTable.GetString(-1303064373)
                        eventLog.Log(entry)
                    Else
                        entry.Time = Now
                        entry.Level = LogLevel.EVENTS
                        entry.Message = StringTable.GetString(-1303064414)
                        eventLog.Log(entry)
                    End If
                    entry.Time = Now
                    entry.Level = LogLevel.EVENTS
                    entry.Message = StringTable.GetString(-1303107486) & transactionId & StringTable.GetString(-1303107516) & errorText & StringTable.GetString(-1303107543) & transactionId & StringTable.GetString(-1303107553) & confirmResult
                    eventLog.Log(entry)
                End If

                ' A zero-quantity order wrote nothing. It is only logged and confirmed back, and
                ' its flags are cleared.
                If zeroQuantity Then
                    errorText = StringTable.GetString(-1303061113)
                    entry.Time = Now
                    entry.Level = LogLevel.EVENTS
                    entry.Message = errorText
                    eventLog.Log(entry)
                    confirmResult = SqlDataAccess.ConfirmTransactions(transactionId, errorText, transactionId)
                    If confirmResult = errorText & StringTable.GetString(-1302915901) Then
                        entry.Time = Now
                        entry.Level = LogLevel.EVENTS
                        entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303061393)
                        eventLog.Log(entry)
                    Else
                        entry.Time = Now
                        entry.Level = LogLevel.EVENTS
                        entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303061430)
                        eventLog.Log(entry)
                    End If
                    entry.Time = Now
                    entry.Level = LogLevel.EVENTS
                    entry.Message = StringTable.GetString(-1303107486) & transactionId & StringTable.GetString(-1303107516) & errorText & StringTable.GetString(-1303107543) & transactionId & StringTable.GetString(-1303107553) & confirmResult
                    eventLog.Log(entry)
                    DataAccess2.ErrorOccurred = False
                    errorText = String.Empty
                    zeroQuantity = False
                End If

                ' A duplicate return item is handled like a zero quantity: logged, confirmed back
                ' with its own text, and flags cleared.
                If duplicateReturnItem Then
                    errorText = StringTable.GetString(-1303062671)
                    entry.Time = Now
                    entry.Level = LogLevel.EVENTS
                    entry.Message = errorText
                    eventLog.Log(entry)
                    confirmResult = SqlDataAccess.ConfirmTransactions(transactionId, errorText, transactionId)
                    If confirmResult = errorText & StringTable.GetString(-1302915901) Then
                        entry.Time = Now
                        entry.Level = LogLevel.EVENTS
                        entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303061393)
                        eventLog.Log(entry)
                    Else
                        entry.Time = Now
                        entry.Level = LogLevel.EVENTS
                        entry.Message = StringTable.GetString(-1303096225) & orderId & StringTable.GetString(-1303061430)
                        eventLog.Log(entry)
                    End If
                    entry.Time = Now
                    entry.Level = LogLevel.EVENTS
                    entry.Message = StringTable.GetString(-1303107486) & transactionId & StringTable.GetString(-1303107516) & errorText & StringTable.GetString(-1303107543) & transactionId & StringTable.GetString(-1303107553) & confirmResult
                    eventLog.Log(entry)
                    DataAccess2.ErrorOccurred = False
                    errorText = String.Empty
                    duplicateReturnItem = False
                End If

                ' Clears the text and pauses before the next order.
                errorText = String.Empty
                ' GetSchemaVersion supplies the pause between orders, the same pause used before
                ' the ticket inserts.
                Thread.Sleep(DataAccess2.GetSchemaVersion())
            Next
        End If
        ' Both clients are closed even when the list was empty or the fetch failed.
        CloseClient(orderClient)
        CloseClient(confirmClient)
        Return True
    End Function

End Module
