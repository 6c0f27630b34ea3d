''' <summary>
''' Imports web-shop orders into the point-of-sale database in a single pass over the orders
''' returned by the web service.
''' </summary>
Module OrderImporter

    ''' <summary>
    ''' Fetches new web orders and imports each one that is new and balanced: customer, document
    ''' headers, addresses, totals, lines, discounts, payments, charges and notes. Each order is
    ''' then confirmed back to the web shop. strLoc is the default location for header fields and
    ''' for items without one, and can be replaced by the fallback location during the run. One bad
    ''' order is rejected and confirmed back without stopping the rest, except where an exception
    ''' leaves an unguarded conversion.
    ''' </summary>
    Public Function ImportNewOrders(ByVal strLoc As String) As Boolean

        ' Key used for every item query on the line path. It starts as the web integration id and
        ' is cut down to a base item when the id carries a unit or grid suffix. It is not cleared
        ' between lines, so an item with an empty integration id leaves both this key and
        ' blnItemFound as the previous line set them, and the failure log and the count call at
        ' the end of the loop then use that earlier key.
        Dim strItemLookup As String = Nothing
        ' Sum of the amount column over the parsed payment rows. It is reset and built only in
        ' multi-payment mode, and only when IsReady stays clear after parsing. The balance check
        ' compares it with the adjusted total that already includes gift card and loyalty, and the
        ' reject report runs the same comparison again.
        Dim decPaymentTotal As Decimal
        ' Session id of the main document. It is created right after the main id is reserved, then
        ' passed as text to the main header and as a Guid to the main key row.
        Dim documentSessionId As Guid
        ' Session id of the mirror document. It is created for every order that passes the
        ' duplicate check, even in single-document mode, where no mirror header or key row ever
        ' receives it.
        Dim mirrorSessionId As Guid
        ' A fresh session id for each written order line. It is passed as text in the line insert,
        ' so no two lines of a document share one.
        Dim lineSessionId As Guid
        ' Result of the existence check on the final lookup key of the current line. A line is
        ' written only when this is true and the shared error flag is still clear. Otherwise the
        ' loop is stopped at that item and the order fails.
        Dim blnItemFound As Boolean
        Dim logEntry As Logger.LogEntry
        Dim integrationLog As Logger
        Dim iLoop As Integer
        Dim iItem As Integer
        Dim iInfo As Integer
        Dim iPayment As Integer
        Dim iSuffix As Integer
        ' Number of fetched orders. It is zero when the fetch fails, when the result is Nothing,
        ' or when counting throws, and in each of those cases the main loop never runs.
        Dim iOrderCount As Integer
        Dim iItemCount As Integer
        ' Count and Decimal total of items whose type is one of the two sale types, taken from the
        ' first item pass. Example: adjusted prices of 50 and 35 give a count of 2 and a total of
        ' 85. Both values go into the headers and into the rebuilt total of the balance check.
        Dim iSaleItemCount As Integer
        ' Count and total of void-type items from the first pass. They are written to both headers
        ' but take no part in the balance check.
        Dim iVoidItemCount As Integer
        Dim iDetailNumber As Integer
        Dim iNoteNumber As Integer
        Dim iPaymentLine As Integer
        ' Next free slot in the main loyalty batch's Lines array, with the mirror counter below
        ' serving the mirror batch. Each advances only when a line is actually written with
        ' loyalty tracked, and both are reset before every order's line loop.
        Dim iSaleLineIndex As Integer
        Dim iMirrorSaleLineIndex As Integer

        Dim strDocumentId As String
        Dim strMirrorDocumentId As String
        Dim strDocumentNumber As String
        Dim strMirrorDocumentNumber As String
        Dim strOrderStatus As String
        Dim strRejectDetails As String
        ' Raw answer of the last ConfirmOrders call. A confirmation counts as accepted only when
        ' this equals the status that was sent, followed by the fixed string-table suffix.
        Dim strConfirmResult As String
        ' Page id from the single page record of the run. Every mirror header written in this run
        ' carries it, while main headers get Nothing in that position.
        Dim strPageId As String
        Dim blnPageCreated As Boolean
        ' Set by the pre-scan when at least one fetched transaction id is not yet recorded. When
        ' no order is new, the whole main loop is skipped and only the run summary is logged.
        Dim blnHasNewOrders As Boolean
        ' Result of the balance check for the current order. It is written only inside the two
        ' payment-mode branches. It keeps the order out of import unless ForceImport is on, and it
        ' decides whether the reject report is sent and confirmed back.
        Dim blnTotalsMismatch As Boolean
        ' Set when the drawer for the order's location is unavailable, or when the drawer check
        ' throws. It is cleared before each order's drawer check, so one order's drawer failure
        ' does not affect the next.
        Dim blnDrawerError As Boolean
        ' Set in the first item pass when any quantity equals the fixed string-table value and
        ' ForceImport is off. It keeps the order out of import and leads to the invalid-quantity
        ' confirmation at the end of the pass, which also clears it.
        Dim blnInvalidQuantity As Boolean

        Dim strOrderTransactionID As String
        Dim strTransactionType As String
        Dim strOrderID As String
        Dim strCustOrdID As String
        Dim strStoreID As String
        ' Holds a Date, as does the charge date. Both come straight from the fetched order; the
        ' order date is passed to headers, notes and payment rows, and both are shown with
        ' ToShortDateString in the reject report.
        Dim strOrderDate As Date
        Dim strChargeDate As Date
        Dim strShipMethod As String
        Dim strCardType As String
        ' The web amounts are kept as text so they can be passed on as sent to rows, the
        ' imported-order record and the reject report. The Decimal and Double values below are
        ' parsed from them once per order.
        Dim strTaxAmount As String
        Dim strShipAmount As String
        Dim strProductAmount As String
        Dim strCouponAmount As String
        Dim strTotalAmount As String
        Dim strGiftMessage As String
        Dim strOrderNotes As String
        Dim strWebStoreID As String
        Dim strLocID As String
        Dim strGiftCardAmount As String
        Dim strGiftCardNumber As String
        Dim strInfo As String
        Dim strMiscFee As String
        Dim strLoyaltyAmount As String

        ' Tax is the only order amount held as Double. It is converted with CDec wherever it
        ' enters the Decimal total checks.
        Dim dblTaxAmount As Double
        Dim decShipAmount As Decimal
        Dim decProductAmount As Decimal
        Dim decCouponAmount As Decimal
        Dim decLoyaltyAmount As Decimal
        Dim decTotalAmount As Decimal
        Dim decMiscFee As Decimal
        ' Positive size of the coupon. It is written as the discount amount in the transaction
        ' rows and the order discount line, and it is the amount subtracted from net merchandise
        ' in the totals record.
        Dim decDiscountAmount As Decimal
        ' Product amount exactly as parsed. It is written next to the net product amount in every
        ' main transaction row that carries amounts.
        Dim decOriginalProductAmount As Decimal
        ' Product amount after adding the negative coupon. Example: a product amount of 100 with a
        ' coupon of 5 gives 95. It is written as the net product amount.
        Dim decNetProductAmount As Decimal
        Dim decSaleItemTotal As Decimal
        Dim decVoidItemTotal As Decimal
        ' The product amount that the other amounts imply. It is compared with the parsed product
        ' amount in the balance check and again in the reject report.
        Dim decExpectedProductAmount As Decimal
        ' Total rebuilt from sale items and charges. It must equal the adjusted total exactly for
        ' the order to pass.
        Dim decCalculatedTotal As Decimal
        ' Holds first the order-level discount percentage and later each line's percentage. It is
        ' overwritten before each use, so no value carries from one row to the next.
        Dim decDiscountPct As Decimal
        ' Shipping and misc-fee percentages of the product amount, used only for the charge rows.
        ' All of them are zeroed after those rows are written.
        Dim decShippingPct As Decimal
        Dim decMiscFeePct As Decimal
        ' Cost of the line being written. It is reset at the top of each order, then posted with
        ' UpdateBalance and cleared after every written line.
        Dim decCostTotal As Decimal
        ' Amount of the current written line, after any discount rounding and, on the last web
        ' item, the rounding correction.
        Dim decLineAmount As Decimal
        ' Running total of written line amounts in the current order. The rounding step uses it to
        ' find the difference that the last item must absorb.
        Dim decLinesTotal As Decimal
        Dim decRoundingDiff As Decimal
        ' Unit conversion pair written with each line. The plain and gridded paths set it to 1 and
        ' 1. On the unit-suffix path it comes from the matching caption, and when no caption
        ' matches it keeps the pair from the previous resolved line.
        Dim decUnitNumerator As Decimal
        Dim decUnitDenominator As Decimal

        ' Payment rows parsed from the card type field in multi-payment mode. The same table is
        ' summed for the balance check and read again when the payment records are written after
        ' the lines, so each order's rows are written from its own parse.
        Dim paymentTable As DataTable
        Dim strPaymentCode As String
        Dim strPaymentAmount As String
        Dim strPaymentReference As String
        ' Payment references of the current order, joined into one string. It is reset for each
        ' order, and when it is non-empty it is attached to the main document in multi-payment
        ' mode.
        Dim strPaymentReferences As String

        ' Key and value rows parsed from the order's info text, read only for orders that pass the
        ' import condition.
        Dim infoTable As DataTable
        Dim strInfoKey As String
        Dim strInfoValue As String
        ' Reference taken from the info pairs or, when configured, from the order id. It becomes
        ' the customer reference on both headers.
        Dim strReference As String
        ' Location, ship date and ship via taken from the info pairs. The location picks the order
        ' location, and ship via and ship date feed the extension record.
        Dim strInfoLocation As String
        Dim strInfoShipDate As String
        Dim strInfoShipVia As String
        Dim strCustomerReference As String

        ' Order location for headers, notes, pages and customer creation. It comes from the info
        ' pairs or the default store location, and a customer's stored location can replace it.
        Dim strLocation As String
        ' Ship-via code for both headers. It is assigned only when ship methods are mapped or a
        ' customer setting supplies one, so in other cases it keeps whatever value an earlier
        ' order in this run left in it.
        Dim strShipViaCode As String
        ' Candidate customer number while the customer is being resolved. Nothing means no
        ' existing or new number has been found yet.
        Dim strShopperID As String
        ' The resolved customer number, used for every customer-related write and check of the
        ' order and kept for the failure path's approval check.
        Dim strCustomerNumber As String
        Dim strEmail As String
        Dim strBillFirstName As String
        Dim strBillLastName As String
        Dim strBillAddress1 As String
        Dim strBillAddress2 As String
        Dim strBillCity As String
        Dim strBillState As String
        Dim strBillZip As String
        Dim strBillCountry As String
        Dim strBillPhone As String
        Dim strBillCompany As String
        ' Display names for the address rows and a new customer. Each is either the company name
        ' or the trimmed first and last names joined by a string-table value.
        Dim strBillName As String
        Dim strShipFirstName As String
        Dim strShipLastName As String
        Dim strShipAddress1 As String
        Dim strShipAddress2 As String
        Dim strShipCity As String
        Dim strShipState As String
        Dim strShipZip As String
        Dim strShipCountry As String
        Dim strShipPhone As String
        Dim strShipCompany As String
        Dim strShipName As String
        ' Location and ship-via code read from the customer's settings when UseCustomerSettings is
        ' on.
        Dim strCustomerLocation As String
        Dim strCustomerShipVia As String
        Dim newCustomer As CustomerDataAccess.CustomerRecord
        Dim customerRequest As ApiClient.RequestBody
        Dim customerResponse As ApiResponse
        ' Loyalty program description written to both headers. It is empty when loyalty is not
        ' tracked.
        Dim strLoyaltyProgram As String
        ' Sales rep written to both headers and every line. It is Nothing unless UseSalesRep is
        ' on.
        Dim strSalesRep As String
        Dim strUserId As String
        ' Taxable flag and the two exemption codes. They are chosen per order from whether the tax
        ' is nonzero and written to the headers and transaction rows.
        Dim strTaxableFlag As String
        Dim strTaxExemptCode1 As String
        Dim strTaxExemptCode2 As String
        Dim strTaxExemptNumber As String
        ' Tax override flag written with every line. It is fixed once for the whole run from
        ' whether an override code is configured.
        Dim strTaxOverrideFlag As String
        ' Amount due and refund due for the transaction rows. Exactly one of them carries the
        ' total's magnitude, depending on the total's sign.
        Dim strAmountDue As String
        Dim strRefundDue As String
        ' Copy of the configured shipping charge code, matched against five string-table values to
        ' choose which shipping level receives the shipping amount.
        Dim strShippingLevel As String

        ' Type of the item read most recently. The drawer check and the net-merchandise coupon
        ' test read it after a loop has finished, so they see only the last item's type.
        Dim strItemTransactionType As String
        Dim strIntegrationID As String
        Dim strSKU As String
        Dim strProdDescrip As String
        Dim strProdQty As String
        Dim strProductDiscountPrice As String
        Dim strAdjustedProdAmt As String
        Dim strProdUnitPrice As String
        Dim strOrderItemTaxAmt As String
        Dim strItemLocation As String
        Dim strOptionText As String
        ' Classification of the integration id. NORMAL and GRIDDED ids go through different audit
        ' checks before they are resolved.
        Dim itemInputKind As SqlDataAccess.InputKind
        Dim strBaseItem As String
        Dim strUnit As String
        Dim strUnitLevel As String
        ' Unit captions and factor pairs of an item, loaded only when the id carries a unit suffix
        ' and grid items are enabled.
        Dim itemAmounts As AmountSheet
        ' Grid flag and item type written with each line. Only the gridded path sets values that
        ' differ from the string-table value the other paths use, and a non-empty item status code
        ' later replaces the item type.
        Dim strGridFlag As String
        Dim strItemType As String
        Dim strGridDim1 As String
        Dim strGridDim2 As String
        Dim strGridDim3 As String
        ' Non-empty grid dimensions joined into one value. It is set only on the gridded path and
        ' left empty on every other path.
        Dim strGridDimensions As String
        Dim strItemStatus As String
        Dim strItemCode As String
        ' Line cost as text. It is either a percentage of the line amount or a scaled one-unit
        ' cost times the quantity, depending on the item's flag.
        Dim strItemCost As String
        Dim strItemDescription As String
        Dim strItemCategory As String
        Dim strItemStatusCode As String
        ' Quantity fields of the line. Ordered, to-ship, sold and requested take the web quantity;
        ' backordered and returned take a fixed string-table value.
        Dim strQtyOrdered As String
        Dim strQtyToShip As String
        Dim strQtyBackordered As String
        Dim strQtySold As String
        Dim strQtyRequested As String
        Dim strQtyReturned As String

        ' Numeric form of the main document id, used as the key of the extension record.
        Dim lngDocumentId As Long
        ' Extension fields of the main document. They are reset for each imported order, and only
        ' ship via and ship date are ever given values from the order.
        Dim strExtText1 As String
        Dim strExtText2 As String
        Dim strExtText3 As String
        Dim strExtText4 As String
        Dim strExtText5 As String
        Dim decExtAmount1 As Decimal
        Dim decExtAmount2 As Decimal
        Dim decExtAmount3 As Decimal
        Dim decExtAmount4 As Decimal
        Dim decExtAmount5 As Decimal
        Dim strExtShipVia As String
        Dim strExtText6 As String
        Dim strExtText7 As String
        Dim strExtText8 As String
        Dim strExtText9 As String
        Dim dtExtShipDate As Date
        Dim dtExtDate2 As Date
        Dim dtExtDate3 As Date
        Dim dtExtDate4 As Date
        Dim dtExtDate5 As Date

        ' Price record returned by PriceSync for a written line while loyalty is tracked. Its
        ' status, category, department, comment and count fill the loyalty sale lines.
        Dim priceLine As SalesLine
        Dim saleLine As LoyaltyStore.SaleLine
        Dim mirrorSaleLine As LoyaltyStore.SaleLine
        ' Loyalty batches for the main and mirror documents. They are created once per run and
        ' given a fresh Lines array for every imported order while loyalty is tracked.
        Dim saleBatch As LoyaltyStore.SaleBatch
        Dim mirrorSaleBatch As LoyaltyStore.SaleBatch
        ' Totals object created once and refilled for each imported order before LoadRecord stores
        ' it. The shipping levels and fees are set again every time, so no amount carries over.
        Dim orderTotal As OrderTotals
        ' Creates or stores the single page record of the run, whose id goes into every mirror
        ' header.
        Dim pageStore As PageArchiver
        ' Response holder reused for every customer confirmation. Its result is set to Nothing
        ' before each call, so a failed call cannot be mistaken for an answer to an earlier order.
        Dim confirmResponse As OrderTasks.ConfirmCustomersResponse

        ' The same header authenticates both the order fetch and the customer confirmation.
        Dim AuthHeader As New OrderTasks.AuthenticationHeader()
        ' Client for the order fetch. A second client below sends customer confirmations, and both
        ' are closed after all orders are processed.
        Dim ws As New OrderTasks.OrderTasksSoapClient
        Dim vGetNewOrdersResponse As New OrderTasks.GetNewOrdersResponse()
        pageStore = New PageArchiver()
        ' Used only to fetch a customer's loyalty program description when loyalty is tracked.
        Dim cpSalesOrdrInst As New LoyaltyStore
        strPageId = String.Empty
        strCustomerNumber = String.Empty
        strItemTransactionType = Nothing
        ' One confirm entry is allocated and refilled for each order.
        Dim confirmCustomers(0) As OrderTasks.ConfirmCustomer
        Dim wsConfirm As New OrderTasks.OrderTasksSoapClient
        confirmResponse = New OrderTasks.ConfirmCustomersResponse()
        strMirrorDocumentNumber = String.Empty
        strDocumentNumber = String.Empty
        strDocumentId = String.Empty
        strGridDim1 = String.Empty
        strGridDim2 = String.Empty
        strGridDim3 = String.Empty
        ' Grid flag and item type start at the string-table value that the plain item paths also
        ' assign.
        strGridFlag = StringTable.GetString(-1302981981)
        strItemType = StringTable.GetString(-1302981981)
        ' The configured user id, written as creator and user on both headers.
        strUserId = DataAccess2.Config.UserId
        Dim conCheck As SqlClient.SqlConnection : conCheck = New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        blnPageCreated = False
        strGridDimensions = String.Empty
        strItemCost = String.Empty
        strQtyOrdered = String.Empty
        strQtyToShip = String.Empty
        strQtyBackordered = String.Empty
        strQtySold = String.Empty
        strQtyRequested = String.Empty
        strQtyReturned = String.Empty
        decShippingPct = 0
        decMiscFeePct = 0
        strTaxableFlag = String.Empty
        strTaxExemptCode1 = String.Empty
        strTaxExemptCode2 = String.Empty
        strItemDescription = String.Empty
        blnTotalsMismatch = False
        strRejectDetails = String.Empty
        strPaymentCode = String.Empty
        strPaymentReferences = String.Empty
        strPaymentReference = String.Empty
        strShipViaCode = String.Empty
        paymentTable = Nothing
        strOrderStatus = String.Empty
        orderTotal = New OrderTotals()
        strCustomerReference = String.Empty
        strLocation = String.Empty
        mirrorSaleBatch = New LoyaltyStore.SaleBatch()
        saleBatch = New LoyaltyStore.SaleBatch()
        strLoyaltyProgram = Nothing
        decUnitNumerator = 0
        decUnitDenominator = 0
        strUnit = String.Empty
        ' Default unit level before any line resolves. Each resolution path that finds the item
        ' sets the level again.
        strUnitLevel = StringTable.GetString(-1302975834)
        ' The tax override flag depends only on whether an override code is configured. It is set
        ' once and applies to every line in the run.
        If Len(Trim(DataAccess2.Config.TaxOverrideCode)) = 0 Then
            strTaxOverrideFlag = StringTable.GetString(-1302981981)
        Else
            strTaxOverrideFlag = StringTable.GetString(-1302986592)
        End If
        strTaxExemptNumber = Nothing
        strBillName = Nothing
        strShipName = Nothing
        strItemCategory = Nothing
        decLoyaltyAmount = 0
        iSaleLineIndex = 0
        iMirrorSaleLineIndex = 0
        blnDrawerError = False
        decDiscountPct = 0
        ' One logger and one entry object serve the whole run. Each log call overwrites Timestamp,
        ' Level and Message as needed, and a field that a call does not set keeps the value from
        ' the previous call.
        integrationLog = New Logger()
        logEntry = New Logger.LogEntry()
        logEntry.Timestamp = Now
        ' Source is set once here and is assigned again only in the line-insert error handler, to
        ' the same string-table value.
        logEntry.Source = StringTable.GetString(-1303062050)
        strSalesRep = Nothing
        ' The single confirm element is created once. Only its email and integration id change
        ' from order to order.
        confirmCustomers(0) = New OrderTasks.ConfirmCustomer()
        ' The header carries the configured store login, password and web service key. It is built
        ' before the fetch and sent again with every customer confirmation.
        AuthHeader.StoreLogin = DataAccess2.Config.StoreLogin
        AuthHeader.StorePassword = DataAccess2.Config.StorePassword
        AuthHeader.WebServiceKey = DataAccess2.Config.WebServiceKey

        ' A failed fetch is only logged. The count below then throws too and is caught, so the run
        ' goes on with zero orders.
        Try
            ' GetNewOrders returns the order collection that every later step indexes by iLoop.
            ' Nothing is written to the database before this call.
            vGetNewOrdersResponse.GetNewOrdersResult = ws.GetNewOrders(AuthHeader)
        Catch ex As Exception
            logEntry.Timestamp = Now
            logEntry.Level = LogLevel.CRITICAL
            logEntry.Message = ex.Message
            integrationLog.Log(logEntry)
        End Try

        Try
            ' Count() throws when the result is Nothing, as after a failed fetch. The handler then
            ' turns that into zero orders.
            iOrderCount = vGetNewOrdersResponse.GetNewOrdersResult.Count()
        Catch ex As Exception
            iOrderCount = 0
            logEntry.Timestamp = Now
            logEntry.Level = LogLevel.ERRORS
            logEntry.Message = StringTable.GetString(-1303095602)
            integrationLog.Log(logEntry)
        End Try

        logEntry.Timestamp = Now
        logEntry.Level = LogLevel.EVENTS
        ' The run summary names the location passed in, before any drawer check can replace it,
        ' together with the number of orders fetched.
        logEntry.Message = StringTable.GetString(-1303095651) & strLoc & StringTable.GetString(-1303095659) & iOrderCount.ToString() & StringTable.GetString(-1303095678)
        integrationLog.Log(logEntry)

        ' The pre-scan only decides whether any order is new; each order is checked again before
        ' documents are reserved.
        blnHasNewOrders = False
        If iOrderCount > 0 Then
            For iLoop = 0 To iOrderCount - 1
                ' The pre-scan reads the raw transaction id. The main loop replaces a transaction
                ' id equal to the string-table value with the order id, but this scan does not.
                strOrderTransactionID = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).transactionID
                ' Here the trimmed transaction id is passed as both arguments of CheckExists. The
                ' main loop later passes the order id as the second argument.
                If Not DataAccess2.CheckExists(Trim(strOrderTransactionID), Trim(strOrderTransactionID)) Then
                    blnHasNewOrders = True
                End If
            Next
        End If

        ' Both conditions must hold. With no orders, or with every transaction id already
        ' recorded, nothing is imported or confirmed in this run.
        If iOrderCount > 0 And blnHasNewOrders Then
            For iLoop = 0 To iOrderCount - 1
                ' ErrorOccurred is shared state that every later step reads. Clearing it here
                ' starts each order clean. Once documents have been reserved, any step that sets
                ' it makes the order skip the remaining writes and end on the delete-and-reject
                ' path.
                DataAccess2.ErrorOccurred = False
                ' The cost accumulator is reset for each order, so a cost left from an order that
                ' failed mid-line cannot reach the next order's balance.
                decCostTotal = 0
                Try
                    ' An order whose item list cannot be counted gets zero items. It has no lines,
                    ' zero sale and void counts, and a rebuilt total made only of tax and charges.
                    iItemCount = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems.Count()
                Catch ex As Exception
                    iItemCount = 0
                    logEntry.Timestamp = Now
                    logEntry.Level = LogLevel.ERRORS
                    logEntry.Message = StringTable.GetString(-1303095956)
                    integrationLog.Log(logEntry)
                End Try

                ' The header fields are copied into locals before any check runs. Every later step
                ' reads these copies, not the fetched order, except where the fetched misc fee is
                ' read again.
                strOrderTransactionID = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).transactionID
                strTransactionType = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).transactionType
                strOrderID = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).orderId
                ' A transaction id equal to the fixed string-table value is replaced by the order
                ' id, so the duplicate check and the confirmation use the order id.
                If strOrderTransactionID = StringTable.GetString(-1302975834) Then
                    strOrderTransactionID = strOrderID
                End If
                strCustOrdID = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customerOrderId
                strStoreID = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).storeId
                strOrderDate = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).orderDate
                strChargeDate = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).chargeDate
                strShipMethod = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).shipMethod
                strCardType = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).cardType
                strTaxAmount = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).taxAmount
                strShipAmount = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).shippingAmount
                strProductAmount = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).productAmount
                strCouponAmount = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).couponAmount
                strTotalAmount = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).totalAmount
                strGiftMessage = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).giftMessage
                strOrderNotes = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).orderComments
                strWebStoreID = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).webStoreID
                strLocID = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).LocationID
                strGiftCardAmount = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).GiftCardAmount
                strGiftCardNumber = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).GiftCardNumber
                ' Only info1 is read. It feeds the info key/value parser, the imported-order
                ' record and the reject report.
                strInfo = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).info1
                strMiscFee = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).miscFeeAmount
                strLoyaltyAmount = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).LoyaltyAmount

                ' Tax is parsed with Val. Val reads a leading number with a period as the decimal
                ' point and ignores the rest, so "12.5x" gives 12.5 and an empty string gives 0.
                ' The other amounts use CDec, which follows the current culture and throws on an
                ' empty or non-numeric string. Such an order is logged and skipped.
                dblTaxAmount = Val(strTaxAmount)
                Try
                    decShipAmount = CDec(strShipAmount)
                    decProductAmount = CDec(strProductAmount)
                    ' The coupon is always stored as a negative amount, whatever sign the web shop
                    ' sends: "5" and "-5" both become −5. decDiscountAmount below holds the same value
                    ' as a positive number, and the net product amount is the product amount plus this
                    ' negative coupon.
                    decCouponAmount = Math.Abs(CDec(strCouponAmount)) * -1D
                    decLoyaltyAmount = Math.Abs(CDec(strLoyaltyAmount))
                    ' The gift card and loyalty amounts are added back onto the web total. Every later
                    ' check, and the total that gets written, then use the full order value. Example:
                    ' total 80, gift card 15 and loyalty 5 give 100. strTotalAmount is overwritten as
                    ' well, so from here on it no longer holds the web shop's own figure.
                    decTotalAmount = CDec(strTotalAmount) + CDec(strGiftCardAmount) + decLoyaltyAmount
                    strTotalAmount = decTotalAmount.ToString()
                    ' The misc fee is parsed last. If any conversion in this block throws, the
                    ' order is left unimported and unconfirmed, and the loop moves to the next
                    ' order.
                    decMiscFee = CDec(strMiscFee)
                Catch ex As Exception
                    logEntry.Timestamp = Now
                    logEntry.Level = LogLevel.ERRORS
                    logEntry.Message = ex.Message
                    integrationLog.Log(logEntry)
                    ' Continue For goes straight to the next order. Such an order gets no
                    ' confirmation and no reject report in this pass.
                    Continue For
                End Try
                decDiscountAmount = Math.Abs(decCouponAmount)
                decOriginalProductAmount = decProductAmount
                decNetProductAmount = decProductAmount + decCouponAmount
                ' The joined references are reset here, before the mode check, so an order outside
                ' multi-payment mode never carries another order's references.
                strPaymentReferences = String.Empty
                ' IsReady is cleared before the payment list is parsed. If it is set afterwards,
                ' the payment rows are not summed, the import condition below keeps the order out,
                ' and the reject section can log it.
                DataAccess2.IsReady = False

                If DataAccess2.Config.PaymentMode = StringTable.GetString(-1303096008) Then
                    ' In this mode the card type field carries a list of payments. Each row
                    ' supplies a code, an amount and an optional reference. The table is kept for
                    ' the payment rows written after the lines.
                    paymentTable = DataAccess2.ParseToDataTable(strCardType)
                    decPaymentTotal = 0
                    ' When IsReady is set after parsing, decPaymentTotal stays zero. The
                    ' multi-payment balance check then fails unless the adjusted total is also
                    ' zero.
                    If Not DataAccess2.IsReady Then
                        For iPayment = 0 To paymentTable.Rows.Count - 1
                            ' The code, amount and reference columns are looked up by names from
                            ' the string table, and each value is read as text.
                            strPaymentCode = paymentTable.Rows(iPayment)(StringTable.GetString(-1302976396)).ToString()
                            strPaymentAmount = paymentTable.Rows(iPayment)(StringTable.GetString(-1303087930)).ToString()
                            strPaymentReference = paymentTable.Rows(iPayment)(StringTable.GetString(-1303087947)).ToString()
                            ' References are joined with the string-table separator, and empty
                            ' references are skipped. Three payments where only the second has a
                            ' reference therefore give just that one reference, with no leading
                            ' separator.
                            If Len(Trim(strPaymentReference)) > 0 And Len(Trim(strPaymentReferences)) > 0 Then
                                strPaymentReferences = strPaymentReferences & StringTable.GetString(-1302863933) & strPaymentReference
                            ElseIf Len(Trim(strPaymentReference)) > 0 Then
                                strPaymentReferences = strPaymentReference
                            End If
                            ' The amount is converted with CDec straight from the row, following
                            ' the current culture. Example: rows of 60 and 40 give a payment total
                            ' of 100.
                            decPaymentTotal = decPaymentTotal + CDec(paymentTable.Rows(iPayment)(StringTable.GetString(-1303087930)))
                        Next
                    End If
                End If

                ' The first-pass counters and the invalid-quantity flag are reset for each order,
                ' so one order's items never count toward the next.
                iSaleItemCount = 0
                decSaleItemTotal = 0
                iVoidItemCount = 0
                decVoidItemTotal = 0
                blnInvalidQuantity = False
                ' This first item pass only checks quantities and sums adjusted prices by item
                ' type. Nothing is written to the database here.
                For iItem = 0 To iItemCount - 1
                    strItemTransactionType = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).transactionType
                    strAdjustedProdAmt = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).adjustedPrice
                    ' Under ForceImport, an adjusted price that Val reads as below 1 is replaced
                    ' by a string-table value before it is summed. That includes an empty or
                    ' non-numeric price, which Val reads as 0.
                    If DataAccess2.Config.ForceImport And Val(strAdjustedProdAmt) < 1 Then
                        strAdjustedProdAmt = StringTable.GetString(-1302965345)
                    End If
                    strProdQty = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).quantity
                    ' A VB For statement reads its upper bound once, when the loop starts. Setting
                    ' iItemCount to zero below therefore does not end this loop. What it does is
                    ' empty the later line loop, the item counts written to the transaction rows
                    ' and the item list in the reject report for this order. blnInvalidQuantity
                    ' then keeps the order out of import, and the order is confirmed back as
                    ' invalid near the end of the pass. Under ForceImport this check is skipped
                    ' completely.
                    If strProdQty = StringTable.GetString(-1302975834) And Not DataAccess2.Config.ForceImport Then
                        blnInvalidQuantity = True
                        iItemCount = 0
                        logEntry.Timestamp = Now
                        logEntry.Level = LogLevel.CRITICAL
                        logEntry.Message = StringTable.GetString(-1303062074)
                        integrationLog.Log(logEntry)
                    End If
                    strProdUnitPrice = (Val(strAdjustedProdAmt) / Val(strProdQty)).ToString()
                    ' A void-type item counts toward the void totals. Either of the two sale types
                    ' counts toward the sale totals, and any other type counts toward neither.
                    ' Example: prices of 50 and 35 as sales and 10 as void give 2 sale items worth
                    ' 85 and 1 void item worth 10.
                    If strItemTransactionType = StringTable.GetString(-1303096023) Then
                        iVoidItemCount = iVoidItemCount + 1
                        decVoidItemTotal = decVoidItemTotal + CDec(strAdjustedProdAmt)
                    ElseIf strItemTransactionType = StringTable.GetString(-1303096028) Or strItemTransactionType = StringTable.GetString(-1303096043) Then
                        iSaleItemCount = iSaleItemCount + 1
                        decSaleItemTotal = decSaleItemTotal + CDec(strAdjustedProdAmt)
                    End If
                Next

                ' The product amount must equal what is left of the total after shipping, tax and
                ' misc fee, with the coupon added back. Example: total 100, shipping 10, tax 8,
                ' coupon 5 and misc fee 2 give 100 − 10 − 8 + 5 − 2 = 85.
                decExpectedProductAmount = decTotalAmount - decShipAmount - CDec(dblTaxAmount) + Math.Abs(decCouponAmount) - decMiscFee
                ' The rebuilt total uses only the items counted as sales in the loop above; voided
                ' items are left out. Example: sale items 85, tax 8, shipping 10, misc fee 2 and
                ' coupon 5 give 85 + 8 + 10 + 2 − 5 = 100. It is rounded to three places and then
                ' compared exactly as a Decimal, so a total carrying a fourth decimal place can
                ' fail to match.
                decCalculatedTotal = decSaleItemTotal + CDec(dblTaxAmount) + decShipAmount + decMiscFee + Math.Abs(decCouponAmount) * -1D
                decCalculatedTotal = Math.Round(decCalculatedTotal, 3)

                ' If the payment mode matches neither value, neither branch runs.
                ' blnTotalsMismatch then keeps its value from the previous order, because it is
                ' cleared only once, before the loop.
                If DataAccess2.Config.PaymentMode = StringTable.GetString(-1302963051) Then
                    ' Gift card plus loyalty may not be more than the adjusted total. This
                    ' comparison is done in Double, unlike the two Decimal comparisons before it.
                    If decProductAmount = decExpectedProductAmount And decTotalAmount = decCalculatedTotal And Val(strGiftCardAmount) + CDbl(decLoyaltyAmount) <= CDbl(decTotalAmount) Then
                        blnTotalsMismatch = False
                    Else
                        blnTotalsMismatch = True
                    End If
                ElseIf DataAccess2.Config.PaymentMode = StringTable.GetString(-1303096008) Then
                    ' In the multi-payment mode the parsed payment rows must add up exactly to the
                    ' adjusted total. Since that total already includes gift card and loyalty, the
                    ' rows have to cover those amounts too.
                    If decProductAmount = decExpectedProductAmount And decTotalAmount = decCalculatedTotal And decPaymentTotal = decTotalAmount Then
                        blnTotalsMismatch = False
                    Else
                        blnTotalsMismatch = True
                    End If
                End If

                ' With MapShipMethods on, the ship-via code is looked up from the ship method's
                ' prefix, and the customer-settings step later leaves it unchanged.
                If DataAccess2.Config.MapShipMethods Then
                    strShipViaCode = DataAccess2.LookupCodeByPrefix(strShipMethod)
                End If
                blnDrawerError = False
                ' Pickup orders with a shopper id take their location from that shopper, replacing
                ' the location sent by the web shop.
                If DataAccess2.Config.UseShopperLocation AndAlso strShipMethod = DataAccess2.Config.PickupShipMethod AndAlso Len(Trim(vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.shopperIntegrationID)) > 0 Then
                    ' The value returned for the shopper's integration id replaces the web
                    ' location before the drawer check reads it.
                    strLocID = DataAccess2.GetOptionalValue(vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.shopperIntegrationID)
                End If

                Try
                    ' strItemTransactionType still holds the type of the last item read by the
                    ' totals loop above. So whether the drawer check runs for the whole order
                    ' depends on that one item. A location that is empty, or equal to the fixed
                    ' string-table value, is replaced by the configured fallback before the drawer
                    ' is checked.
                    If DataAccess2.Config.ValidateDrawer And strItemTransactionType <> StringTable.GetString(-1303096023) And strItemTransactionType <> StringTable.GetString(-1303062098) Then
                        If strLocID = StringTable.GetString(-1303062113) Or Len(strLocID) = 0 Then
                            strLocID = DataAccess2.Config.FallbackLocation
                        End If
                        ' A new drawer session object is created for every order that reaches this
                        ' check.
                        Dim drawerSession As New CashDrawerSession()
                        ' Availability is checked for the single location after any fallback
                        ' substitution. The status names that location, so the rejection sent back
                        ' says which drawer was missing.
                        If Not drawerSession.IsAvailable(strLocID) Then
                            blnDrawerError = True
                            DataAccess2.ErrorOccurred = True
                            strOrderStatus = StringTable.GetString(-1303062134) & strLocID & StringTable.GetString(-1303062403)
                            logEntry.Timestamp = Now
                            logEntry.Level = LogLevel.CRITICAL
                            logEntry.Message = StringTable.GetString(-1303062420) & strLocID
                            integrationLog.Log(logEntry)
                        Else
                            ' SelectLocation receives the order's possibly substituted location.
                            ' strLoc is overwritten only after that call.
                            ArchiveService.SelectLocation(strLocID)
                            ' strLoc is the function's parameter, not a copy made for each order.
                            ' Once a drawer check passes, it holds the fallback location for every
                            ' later order in this run. From then on it feeds the header location
                            ' fields and the default location of items that name none.
                            strLoc = DataAccess2.Config.FallbackLocation
                        End If
                    End If
                Catch ex As Exception
                    ' An exception from the drawer check is handled like an unavailable drawer.
                    ' The status is generic and the exception text goes to the log.
                    blnDrawerError = True
                    DataAccess2.ErrorOccurred = True
                    strOrderStatus = StringTable.GetString(-1303062450)
                    logEntry.Timestamp = Now
                    logEntry.Level = LogLevel.CRITICAL
                    logEntry.Message = StringTable.GetString(-1303062476) & ex.Message
                    integrationLog.Log(logEntry)
                End Try

                ' Config.Enabled is global configuration, not a per-order value. With
                ' ToggleByCardType on, it is set again for each order from that order's card type.
                ' A forced mismatch below switches it off. It then stays off until the next order
                ' sets it again, or for the rest of the run if toggling is off.
                If DataAccess2.Config.ToggleByCardType And strCardType = DataAccess2.Config.SpecialCardType Then
                    DataAccess2.Config.Enabled = False
                ElseIf DataAccess2.Config.ToggleByCardType And strCardType <> DataAccess2.Config.SpecialCardType Then
                    DataAccess2.Config.Enabled = True
                End If

                ' ForceImport overrides every part of this condition: totals, drawer, voided
                ' order, parse state and quantity. A forced order with mismatched totals is still
                ' imported, but with Config.Enabled switched off and the error flag cleared.
                If (Not blnTotalsMismatch And Not blnDrawerError And strTransactionType <> StringTable.GetString(-1303096023) And Not DataAccess2.IsReady And Not blnInvalidQuantity) Or DataAccess2.Config.ForceImport Then
                    ' For a forced order with mismatched totals, Enabled is switched off and the
                    ' error flag is cleared. That also clears a flag set earlier in this order by
                    ' a failed drawer check, so the forced order can reach the write gate.
                    If blnTotalsMismatch Then
                        DataAccess2.Config.Enabled = False
                        DataAccess2.ErrorOccurred = False
                    End If
                    ' The info values are reset for each order. An order without info text then
                    ' cannot inherit the previous order's reference, location, ship date or ship
                    ' via.
                    strReference = String.Empty
                    strInfoLocation = String.Empty
                    strInfoShipDate = String.Empty
                    strInfoShipVia = String.Empty
                    ' Info pairs are read by key, with one key ignored. For a repeated key the
                    ' last value wins. The raw info text is logged at debug level.
                    If Len(strInfo) > 0 Then
                        ' The parser returns a table with key and value columns whose names come
                        ' from the string table. Keys that match none of the cases are ignored.
                        infoTable = InfoFieldParser.Parse(strInfo)
                        For iInfo = 0 To infoTable.Rows.Count - 1
                            strInfoKey = infoTable.Rows(iInfo)(StringTable.GetString(-1302869557)).ToString()
                            strInfoValue = infoTable.Rows(iInfo)(StringTable.GetString(-1302869573)).ToString()
                            If strInfoKey <> StringTable.GetString(-1303096063) Then
                                Select Case strInfoKey
                                    Case StringTable.GetString(-1303095821)
                                        strReference = strInfoValue
                                    Case StringTable.GetString(-1303095837)
                                        strInfoLocation = strInfoValue
                                    Case StringTable.GetString(-1303094542)
                                        strInfoShipDate = strInfoValue
                                    Case StringTable.GetString(-1303094779)
                                        strInfoShipVia = strInfoValue
                                End Select
                            End If
                        Next
                        logEntry.Timestamp = Now
                        logEntry.Level = LogLevel.DEBUGGING
                        logEntry.Message = strInfo
                        integrationLog.Log(logEntry)
                    End If

                    ' This setting overrides any reference found in the info pairs.
                    If DataAccess2.Config.UseOrderIdAsReference Then
                        strReference = strOrderID
                        logEntry.Timestamp = Now
                        logEntry.Level = LogLevel.DEBUGGING
                        logEntry.Message = StringTable.GetString(-1303095872) & strReference
                        integrationLog.Log(logEntry)
                    End If

                    ' The location comes from the info pairs, or else the default store location.
                    ' It must have records, or the order fails later at the write gate.
                    If Val(Len(strInfoLocation)) > 0 Then
                        strLocation = strInfoLocation
                    Else
                        strLocation = DataAccess2.Config.DefaultStoreLocation
                    End If
                    ' This check runs before the duplicate check. A flag set here still lets the
                    ' documents be reserved below; the write gate then skips every row, and the
                    ' order ends on the delete-and-reject path with this status.
                    If Not DataAccess2.HasRecords(strLocation) Then
                        DataAccess2.ErrorOccurred = True
                        strOrderStatus = StringTable.GetString(-1303095911) & strLocation
                        logEntry.Timestamp = Now
                        logEntry.Level = LogLevel.CRITICAL
                        logEntry.Message = StringTable.GetString(-1303095932) & strLocation
                        integrationLog.Log(logEntry)
                    End If

                    ' The customer fields are read only for orders that pass the import condition,
                    ' directly from the fetched order's customer object.
                    strShopperID = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.shopperIntegrationID
                    strEmail = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.email
                    strBillFirstName = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.billFirstName
                    strBillLastName = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.billLastName
                    strBillAddress1 = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.billAddress1
                    strBillAddress2 = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.billAddress2
                    strBillCity = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.billCity
                    strBillState = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.billState
                    strBillZip = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.billZip
                    strBillCountry = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.billCountry
                    strBillPhone = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.billPhone
                    strBillCompany = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.billCompany
                    strShipFirstName = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.shipFirstName
                    strShipLastName = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.shipLastName
                    strShipAddress1 = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.shipAddress1
                    strShipAddress2 = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.shipAddress2
                    strShipCity = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.shipCity
                    strShipState = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.shipState
                    strShipZip = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.shipZip
                    strShipCountry = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.shipCountry
                    strShipPhone = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.shipPhone
                    strShipCompany = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).customer.shipCompany
                    ' CleanText is applied to every bill and ship field, but not to the email or
                    ' the shopper id, which are used as lookup keys as sent.
                    strBillFirstName = DataAccess2.CleanText(strBillFirstName)
                    strBillLastName = DataAccess2.CleanText(strBillLastName)
                    strBillAddress1 = DataAccess2.CleanText(strBillAddress1)
                    strBillAddress2 = DataAccess2.CleanText(strBillAddress2)
                    strBillCity = DataAccess2.CleanText(strBillCity)
                    strBillState = DataAccess2.CleanText(strBillState)
                    strBillZip = DataAccess2.CleanText(strBillZip)
                    strBillCountry = DataAccess2.CleanText(strBillCountry)
                    strBillPhone = DataAccess2.CleanText(strBillPhone)
                    strBillCompany = DataAccess2.CleanText(strBillCompany)
                    strShipFirstName = DataAccess2.CleanText(strShipFirstName)
                    strShipLastName = DataAccess2.CleanText(strShipLastName)
                    strShipAddress1 = DataAccess2.CleanText(strShipAddress1)
                    strShipAddress2 = DataAccess2.CleanText(strShipAddress2)
                    strShipCity = DataAccess2.CleanText(strShipCity)
                    strShipState = DataAccess2.CleanText(strShipState)
                    strShipZip = DataAccess2.CleanText(strShipZip)
                    strShipCountry = DataAccess2.CleanText(strShipCountry)
                    strShipPhone = DataAccess2.CleanText(strShipPhone)
                    strShipCompany = DataAccess2.CleanText(strShipCompany)
                    ' States are normalized after cleaning, and only when configured, for the bill
                    ' and ship addresses alike.
                    If DataAccess2.Config.NormalizeStates Then
                        strBillState = AddressFormatter.NormalizeState(strBillState)
                        strShipState = AddressFormatter.NormalizeState(strShipState)
                    End If

                    ' Each order is checked again here, even though the pre-scan found at least
                    ' one new order. Orders already imported are skipped with a log entry and are
                    ' not confirmed again.
                    If Not DataAccess2.CheckExists(Trim(strOrderTransactionID), Trim(strOrderID)) Then
                        ' blnPageCreated is never reset inside the loop. So at most one page is
                        ' created per run, and every order's mirror header carries that same page
                        ' id.
                        If Not blnPageCreated And Not DataAccess2.Config.UseSessionPages Then
                            ' The non-session page uses the order's location and a string-table
                            ' value. The session page below uses the default store location
                            ' instead, so which location the run's page records depends on the
                            ' setting.
                            strPageId = pageStore.InsertPageRecord(DataAccess2.Config.StoreId, DataAccess2.Config.DrawerId, False, Now, strLocation, DataAccess2.Config.StationId, StringTable.GetString(-1302960420))
                            blnPageCreated = True
                        ElseIf Not blnPageCreated And DataAccess2.Config.UseSessionPages Then
                            strPageId = pageStore.StorePage(DataAccess2.Config.StoreId, DataAccess2.Config.DrawerId, DataAccess2.Config.DefaultStoreLocation, DataAccess2.Config.StationId)
                            blnPageCreated = True
                        End If
                        ' The mirror document id is reserved for every new order, even with
                        ' DualDocumentMode off. The failure path and the confirm-rejected path
                        ' delete it together with the main document.
                        strMirrorDocumentId = SqlDataAccess.InsertRecordAndGetId(SqlDataAccess.GetIntValueByKey(DataAccess2.Config.StoreId), SqlDataAccess.GetIntValueByKeys(DataAccess2.Config.StoreId, DataAccess2.Config.StationId), StringTable.GetString(-1303096217), Now, 3)
                        mirrorSessionId = DataAccess2.CreateSessionId()
                        If DataAccess2.Config.DualDocumentMode Then
                            ' In dual mode the mirror number comes from a retrying sequence
                            ' increment and is upper-cased like the main number. In single mode it
                            ' keeps the value it last held.
                            strMirrorDocumentNumber = SqlDataAccess.IncrementSequenceWithRetry(DataAccess2.Config.StoreId)
                            strMirrorDocumentNumber = strMirrorDocumentNumber.ToUpper()
                        End If

                        ' VB's Len treats Nothing as length 0. The IsNot test still makes the Or
                        ' true for any non-Nothing value, an empty string included. A shopper id
                        ' that names no existing customer is set to Nothing so the lookups below
                        ' run.
                        If (Len(strShopperID) > 0 Or strShopperID IsNot Nothing) AndAlso Not SqlDataAccess.CustomerExists(strShopperID) Then
                            strShopperID = Nothing
                        End If
                        ' Customer lookup goes in this order. First the web shopper id, if that
                        ' customer exists. Then the email. Then the bill phone, but only when
                        ' MatchCustomerByPhone is on and the email lookup fails. Failing all of
                        ' these, a new number is made.
                        If Len(strShopperID) = 0 Or strShopperID Is Nothing Then
                            strShopperID = Nothing
                            ' The email lookup comes first. Whatever FetchStringValue returns
                            ' becomes the candidate, so a Nothing result still falls through to
                            ' creating a new number.
                            If DataAccess2.ValidateKeyExists(strEmail) Then
                                strShopperID = DataAccess2.FetchStringValue(strEmail)
                            ElseIf DataAccess2.Config.MatchCustomerByPhone Then
                                ' Phone matching uses the cleaned bill phone. A Nothing result
                                ' falls through to a new customer number.
                                strShopperID = DataAccess2.FetchScalarText(strBillPhone)
                            End If
                            ' A new customer number is either the next sequence value or the fixed
                            ' prefix followed by the web order id.
                            If strShopperID Is Nothing Then
                                If DataAccess2.Config.UseSequentialCustomerNumbers Then
                                    ' The sequence number is taken as the new customer number
                                    ' without the existence check that the prefixed form below
                                    ' goes through.
                                    strShopperID = SqlDataAccess.NextSequenceNumber()
                                Else
                                    ' The candidate starts as the fixed string-table prefix plus
                                    ' the web order id. Example: each clash in the loop below
                                    ' appends a string-table value and the next suffix number.
                                    strShopperID = StringTable.GetString(-1303096209) & strOrderID
                                    ' Each clash appends the next suffix to the candidate already
                                    ' built, so suffixes pile up: after two clashes the id carries
                                    ' both the 1 and the 2. After five clashes, the candidate
                                    ' carrying all five suffixes is used without a further
                                    ' existence check.
                                    For iSuffix = 1 To 5
                                        If Not SqlDataAccess.CustomerExists(strShopperID) Then
                                            Exit For
                                        End If
                                        strShopperID = strShopperID & StringTable.GetString(-1302864303) & iSuffix.ToString()
                                    Next
                                End If
                            End If
                        End If

                        ' Without a customer number the order is flagged as failed, and no main
                        ' document id or number is taken for it.
                        If strShopperID Is Nothing Then
                            DataAccess2.ErrorOccurred = True
                            strOrderStatus = StringTable.GetString(-1303062490)
                        Else
                            ' Thread.Sleep takes milliseconds, so this pause lasts as many
                            ' milliseconds as GetSchemaVersion returns. The same pause comes
                            ' before the header inserts and at the end of every order.
                            Threading.Thread.Sleep(DataAccess2.GetSchemaVersion())
                            ' The main id is reserved with the same store, station, string-table
                            ' type, timestamp and final argument as the mirror id above. It is
                            ' reserved only once a customer number exists.
                            strDocumentId = SqlDataAccess.InsertRecordAndGetId(SqlDataAccess.GetIntValueByKey(DataAccess2.Config.StoreId), SqlDataAccess.GetIntValueByKeys(DataAccess2.Config.StoreId, DataAccess2.Config.StationId), StringTable.GetString(-1303096217), Now, 3)
                            documentSessionId = DataAccess2.CreateSessionId()
                            ' With UseTransactionIdAsNumber, the web transaction id becomes the
                            ' document number. For the one store id matched below it gets a fixed
                            ' prefix. In that case the unprefixed id also becomes the mirror
                            ' number, replacing the sequence value taken earlier.
                            If Not DataAccess2.Config.UseTransactionIdAsNumber Then
                                ' Without UseTransactionIdAsNumber, the main number comes from a
                                ' single sequence increment, while the mirror number uses the
                                ' retrying variant.
                                strDocumentNumber = SqlDataAccess.IncrementSequenceOnce(DataAccess2.Config.StoreId)
                            Else
                                strDocumentNumber = strOrderTransactionID
                                If strStoreID = StringTable.GetString(-1303062520) Then
                                    strDocumentNumber = StringTable.GetString(-1303062523) & strDocumentNumber
                                    strMirrorDocumentNumber = strOrderTransactionID
                                End If
                            End If
                            ' Upper-casing happens before the length check, the pending and active
                            ' lookups and every write, so all of them see the same form of the
                            ' number.
                            strDocumentNumber = strDocumentNumber.ToUpper()
                            ' Document numbers longer than 15 characters are refused after
                            ' upper-casing. For example, a 16-character transaction id used as the
                            ' number fails the order, and the documents are deleted later.
                            If Len(strDocumentNumber) > 15 Then
                                logEntry.Level = LogLevel.CRITICAL
                                logEntry.Message = StringTable.GetString(-1303062274) & strDocumentNumber
                                integrationLog.Log(logEntry)
                                DataAccess2.ErrorOccurred = True
                                strOrderStatus = StringTable.GetString(-1303062317)
                            End If
                            ' The header reference is fixed here from the info pairs or the order
                            ' id. The headers receive this copy.
                            strCustomerReference = strReference
                            If DataAccess2.Config.DualDocumentMode Then
                                logEntry.Timestamp = Now
                                logEntry.Level = LogLevel.EVENTS
                                logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303096253) & strMirrorDocumentNumber & StringTable.GetString(-1302866105) & strDocumentNumber
                                integrationLog.Log(logEntry)
                            Else
                                logEntry.Timestamp = Now
                                logEntry.Level = LogLevel.EVENTS
                                logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303096253) & strDocumentNumber
                                integrationLog.Log(logEntry)
                            End If

                            ' From here on, the resolved shopper id is the customer number for
                            ' every write, confirmation and approval check of this order.
                            strCustomerNumber = strShopperID
                            ' A bill or ship company name replaces the first and last name, which
                            ' are otherwise joined with the string-table separator.
                            If Len(strBillCompany) > 0 Then
                                strBillName = strBillCompany
                            Else
                                strBillName = Trim(strBillFirstName) & StringTable.GetString(-1302981299) & Trim(strBillLastName)
                            End If
                            If Len(strShipCompany) > 0 Then
                                strShipName = strShipCompany
                            Else
                                strShipName = Trim(strShipFirstName) & StringTable.GetString(-1302981299) & Trim(strShipLastName)
                            End If
                            ' When the stored name is used, it also goes into a newly created
                            ' customer and into the bill address rows below.
                            If DataAccess2.Config.UseStoredCustomerName AndAlso DataAccess2.IsStateMatch(strCustomerNumber) Then
                                ' IsStateMatch decides whether the stored name is used. It
                                ' replaces the bill name only, and the ship name is left as built
                                ' above.
                                strBillName = DataAccess2.GetStringValue(strCustomerNumber)
                            End If

                            ' A missing customer is created from the bill address, plus the
                            ' loyalty program when one is configured. With UseCustomerDataAccess,
                            ' the configured template customer must exist. If it does not, the
                            ' order is flagged as failed and no customer is created.
                            If Not SqlDataAccess.CustomerExists(strCustomerNumber) Then
                                If Not DataAccess2.Config.UseCustomerDataAccess Then
                                    ' In VB, comparing a string with Nothing by <> treats Nothing
                                    ' as an empty string. This test and the Len test therefore
                                    ' both require a non-empty loyalty program code.
                                    If DataAccess2.Config.AssignLoyaltyProgram And DataAccess2.Config.LoyaltyProgramCode <> Nothing And Len(DataAccess2.Config.LoyaltyProgramCode) > 0 Then
                                        ' Both calls create the customer from the bill fields, the
                                        ' order location, the configured customer category and the
                                        ' store. This call adds the trimmed loyalty program code.
                                        SqlDataAccess.SaveProductRecordWithNote(strCustomerNumber, strBillName, strBillName.ToUpper(), strBillFirstName, strBillFirstName.ToUpper(), strBillLastName, strBillLastName.ToUpper(), DataAccess2.Config.CustomerCategory, strBillAddress1, strBillAddress2, strBillCity, strBillState, strBillZip, strBillCountry, strBillPhone, strEmail, strLocation, DataAccess2.Config.StoreId, Trim(DataAccess2.Config.LoyaltyProgramCode))
                                    Else
                                        SqlDataAccess.SaveProductRecordWithNote(strCustomerNumber, strBillName, strBillName.ToUpper(), strBillFirstName, strBillFirstName.ToUpper(), strBillLastName, strBillLastName.ToUpper(), DataAccess2.Config.CustomerCategory, strBillAddress1, strBillAddress2, strBillCity, strBillState, strBillZip, strBillCountry, strBillPhone, strEmail, strLocation, DataAccess2.Config.StoreId)
                                    End If
                                ElseIf DataAccess2.Config.UseCustomerDataAccess And SqlDataAccess.CustomerExists(Trim(DataAccess2.Config.CustomerTemplateId)) Then
                                    ' The record returned by LoadCustomer has its number, names,
                                    ' bill address, phone and email overwritten, plus the loyalty
                                    ' code when configured, before SaveCustomer stores it.
                                    Dim customerAccess As New CustomerDataAccess()
                                    newCustomer = customerAccess.LoadCustomer()
                                    newCustomer.CUST_NO = strCustomerNumber
                                    newCustomer.Name = strBillName
                                    newCustomer.NameUpper = strBillName.ToUpper()
                                    newCustomer.FirstName = strBillFirstName
                                    newCustomer.FirstNameUpper = strBillFirstName.ToUpper()
                                    newCustomer.LastName = strBillLastName
                                    newCustomer.LastNameUpper = strBillLastName.ToUpper()
                                    newCustomer.Address1 = strBillAddress1
                                    newCustomer.Address2 = strBillAddress2
                                    newCustomer.CITY = strBillCity
                                    newCustomer.STATE = strBillState
                                    newCustomer.ZIP_COD = strBillZip
                                    newCustomer.CNTRY = strBillCountry
                                    newCustomer.Phone = strBillPhone
                                    newCustomer.EMAIL_ADRS_1 = strEmail
                                    If DataAccess2.Config.AssignLoyaltyProgram And DataAccess2.Config.LoyaltyProgramCode <> Nothing And Len(DataAccess2.Config.LoyaltyProgramCode) > 0 Then
                                        newCustomer.LoyaltyProgramCode = Trim(DataAccess2.Config.LoyaltyProgramCode)
                                    End If
                                    SqlDataAccess.SaveCustomer(newCustomer)
                                Else
                                    ' With UseCustomerDataAccess on and no template customer,
                                    ' nothing is created. The error flag fails the order at the
                                    ' write gate, and the failure path supplies a default status
                                    ' when none was set.
                                    logEntry.Timestamp = Now
                                    logEntry.Level = LogLevel.ERRORS
                                    logEntry.Message = StringTable.GetString(-1303062352)
                                    integrationLog.Log(logEntry)
                                    DataAccess2.ErrorOccurred = True
                                End If
                            End If

                            ' Customer settings can replace the order location, but only when the
                            ' stored location has records. They can also replace the ship-via
                            ' code, but only when ship methods are not mapped, so a mapped ship
                            ' method always wins.
                            If DataAccess2.Config.UseCustomerSettings Then
                                strCustomerLocation = DataAccess2.GetSettingValue(strCustomerNumber)
                                ' A stored customer location is used only when it is non-empty and
                                ' has records. Otherwise the order keeps the location from the
                                ' info pairs or the default.
                                If strCustomerLocation <> Nothing And DataAccess2.HasRecords(strCustomerLocation) Then
                                    strLocation = strCustomerLocation
                                End If
                                If Not DataAccess2.Config.MapShipMethods Then
                                    strCustomerShipVia = DataAccess2.GetSettingLabel(strCustomerNumber)
                                    If strCustomerShipVia <> Nothing And Len(strCustomerShipVia) > 0 Then
                                        strShipViaCode = strCustomerShipVia
                                    End If
                                End If
                            End If

                            ' The single-element confirmCustomers array is reused for every order;
                            ' only the email and integration id are refreshed. A failed call is
                            ' logged only at debug level, and the import carries on.
                            confirmCustomers(0).email = strEmail
                            confirmCustomers(0).IntegrationID = strCustomerNumber
                            confirmResponse.ConfirmCustomersResult = Nothing
                            Try
                                ' The customer confirmation sends the same authentication header
                                ' as the order fetch, with the one-element array holding this
                                ' order's email and customer number.
                                confirmResponse.ConfirmCustomersResult = wsConfirm.ConfirmCustomers(AuthHeader, confirmCustomers)
                            Catch ex As Exception
                                logEntry.Timestamp = Now
                                logEntry.Level = LogLevel.DEBUGGING
                                logEntry.Message = StringTable.GetString(-1303062382) & strCustomerNumber
                                integrationLog.Log(logEntry)
                            End Try
                            ' The confirmation counts as accepted only when the result equals the
                            ' email followed by the fixed suffix. Any other answer is logged at
                            ' debug level and does not stop the import.
                            If confirmResponse.ConfirmCustomersResult IsNot Nothing AndAlso confirmResponse.ConfirmCustomersResult(0) <> strEmail & StringTable.GetString(-1302915901) Then
                                logEntry.Timestamp = Now
                                logEntry.Level = LogLevel.DEBUGGING
                                logEntry.Message = StringTable.GetString(-1303096270) & strCustomerNumber & StringTable.GetString(-1302978600) & confirmResponse.ConfirmCustomersResult(0)
                                integrationLog.Log(logEntry)
                            End If

                            ' A new request and response are created for each order. The logged
                            ' status and message therefore describe this order's call, or the
                            ' empty response when the call threw.
                            customerRequest = New ApiClient.RequestBody()
                            customerResponse = New ApiResponse()
                            customerRequest.value = strCustomerNumber
                            ' Errors from PostJson are ignored. The log entry after it then
                            ' reports the status and message of the empty response created just
                            ' above.
                            Try
                                ' The call is made with the email and a body whose value is the
                                ' customer number.
                                customerResponse = ApiClient.PostJson(strEmail, customerRequest)
                            Catch ex As Exception
                            End Try
                            logEntry.Timestamp = Now
                            logEntry.Level = LogLevel.DEBUGGING
                            logEntry.Message = StringTable.GetString(-1303096307) & customerResponse.status & StringTable.GetString(-1302978600) & customerResponse.message
                            integrationLog.Log(logEntry)

                            If DataAccess2.Config.TrackLoyalty Then
                                ' The loyalty description is looked up per customer only when
                                ' loyalty is tracked, and it goes into both headers.
                                strLoyaltyProgram = cpSalesOrdrInst.GetProgramDescription(strCustomerNumber)
                            Else
                                strLoyaltyProgram = String.Empty
                            End If
                        End If

                        ' Without card type mapping, every order uses the default payment code. In
                        ' dual mode, a code for which IsEnabled2 holds needs an approved customer;
                        ' otherwise the order fails.
                        If Not DataAccess2.Config.MapCardTypes Then
                            strPaymentCode = DataAccess2.Config.DefaultPaymentCode
                            ' AndAlso skips the lookups when dual mode is off. Inside, And
                            ' evaluates both IsEnabled2 and IsApproved before combining them.
                            If DataAccess2.Config.DualDocumentMode AndAlso (DataAccess2.IsEnabled2(strPaymentCode) And Not DataAccess2.IsApproved(strCustomerNumber)) Then
                                logEntry.Timestamp = Now
                                logEntry.Level = LogLevel.ERRORS
                                logEntry.Message = StringTable.GetString(-1303060640)
                                integrationLog.Log(logEntry)
                                DataAccess2.ErrorOccurred = True
                            End If
                        ElseIf DataAccess2.Config.MapCardTypes And Val(strTotalAmount) <> 0 Then
                            ' LookupCodeExact maps the card type text to a payment code. An empty
                            ' result means the card type is unknown.
                            strPaymentCode = DataAccess2.LookupCodeExact(strCardType)
                            ' An unknown card type is logged as critical but is not refused; the
                            ' default payment code is used in its place.
                            If Len(Trim(strPaymentCode)) = 0 Then
                                logEntry.Timestamp = Now
                                logEntry.Level = LogLevel.CRITICAL
                                logEntry.Message = StringTable.GetString(-1303060650) & strCardType & StringTable.GetString(-1303060696) & DataAccess2.Config.DefaultPaymentCode
                                integrationLog.Log(logEntry)
                                strPaymentCode = DataAccess2.Config.DefaultPaymentCode
                            End If
                            If DataAccess2.Config.DualDocumentMode AndAlso (DataAccess2.IsEnabled2(strPaymentCode) And Not DataAccess2.IsApproved(strCustomerNumber)) Then
                                logEntry.Timestamp = Now
                                logEntry.Level = LogLevel.ERRORS
                                logEntry.Message = StringTable.GetString(-1303060640)
                                integrationLog.Log(logEntry)
                                ' Only this mapped-code branch sets a status for an unapproved
                                ' customer. After the default-code branch, the failure path sets
                                ' that same status from the default code when no other status
                                ' exists.
                                strOrderStatus = StringTable.GetString(-1303107432)
                                DataAccess2.ErrorOccurred = True
                            End If
                        End If

                        ' Any nonzero tax, positive or negative, marks the document taxable with
                        ' no exemption codes. Zero tax sets the exempt flag and both exemption
                        ' codes.
                        If Math.Abs(Val(strTaxAmount)) > 0 Then
                            strTaxableFlag = StringTable.GetString(-1302960420)
                            strTaxExemptCode1 = String.Empty
                            strTaxExemptCode2 = String.Empty
                        Else
                            strTaxableFlag = StringTable.GetString(-1303096091)
                            strTaxExemptCode1 = StringTable.GetString(-1303096075)
                            strTaxExemptCode2 = StringTable.GetString(-1303096075)
                        End If

                        ' A pending document with the same number, whether mirror or main, fails
                        ' the order. With transaction ids used as numbers, an already active
                        ' document with that number also fails it. That last case is logged only
                        ' at informational level.
                        If DataAccess2.Config.DualDocumentMode AndAlso DataAccess2.HasPendingItem(strMirrorDocumentNumber) Then
                            ' The mirror number is checked only in dual mode, and each failure
                            ' overwrites the status, so the last failing check names the number
                            ' sent back.
                            DataAccess2.ErrorOccurred = True
                            strOrderStatus = StringTable.GetString(-1303060698) & strMirrorDocumentNumber
                            logEntry.Timestamp = Now
                            logEntry.Level = LogLevel.CRITICAL
                            logEntry.Message = strOrderStatus
                            integrationLog.Log(logEntry)
                        End If
                        If DataAccess2.HasPendingItem(strDocumentNumber) Then
                            DataAccess2.ErrorOccurred = True
                            strOrderStatus = StringTable.GetString(-1303060734) & strDocumentNumber
                            logEntry.Timestamp = Now
                            logEntry.Level = LogLevel.CRITICAL
                            logEntry.Message = strOrderStatus
                            integrationLog.Log(logEntry)
                        End If
                        ' Only numbers taken from transaction ids are checked for an already
                        ' active document. Sequence numbers skip this check.
                        If DataAccess2.Config.UseTransactionIdAsNumber AndAlso DataAccess2.HasActiveItem(strDocumentNumber) Then
                            DataAccess2.ErrorOccurred = True
                            strOrderStatus = StringTable.GetString(-1303060497) & strDocumentNumber
                            logEntry.Timestamp = Now
                            logEntry.Level = LogLevel.INFORMATIONAL
                            logEntry.Message = strOrderStatus
                            integrationLog.Log(logEntry)
                        End If

                        If DataAccess2.Config.UseSalesRep Then
                            ' The sales rep comes from a retrying scalar lookup keyed on the store
                            ' id and is written to both headers and every line.
                            strSalesRep = DataAccess2.ExecuteScalarWithRetry(DataAccess2.Config.StoreId)
                        Else
                            strSalesRep = Nothing
                        End If

                        ' Up to here only ids and numbers have been reserved. Header, address,
                        ' total, line and payment rows are written only when no check above has
                        ' set the error flag.
                        If Not DataAccess2.ErrorOccurred Then
                            Threading.Thread.Sleep(DataAccess2.GetSchemaVersion())
                            ' The sale and void item counts and totals come from the totals loop
                            ' above, not from the lines actually written below.
                            SqlDataAccess.InsertOrderHeader(strDocumentId, DataAccess2.Config.StoreId, DataAccess2.Config.StationId, strDocumentNumber, DataAccess2.Config.DrawerId, Nothing, strCustomerNumber, strShipViaCode, strUserId, strLocation, strLocation, strLoc, strLoc, documentSessionId.ToString(), StringTable.GetString(-1302965345), StringTable.GetString(-1302975842), strOrderDate, strOrderDate, strUserId, Now, strLocation, iSaleItemCount.ToString(), decSaleItemTotal.ToString(), iVoidItemCount.ToString(), decVoidItemTotal.ToString(), StringTable.GetString(-1302975834), strTaxExemptCode1, strTaxExemptCode2, strCustomerReference, SqlDataAccess.RecordKind.Order, strLoyaltyProgram, strSalesRep, strOrderID)
                            ' The main document's kind row carries the adjusted total, which
                            ' includes gift card and loyalty.
                            SqlDataAccess.InsertRecordByKind(strDocumentId, strTotalAmount, SqlDataAccess.RecordKind.Order)
                            ' The key row records the document with its session id, store,
                            ' station, drawer, the default store location, the machine name in two
                            ' fields and the application name.
                            DataAccess2.InsertRecordAndGetKey(CLng(strDocumentId), 1, StringTable.GetString(-1303096217), documentSessionId, Now, DataAccess2.Config.StoreId, DataAccess2.Config.StationId, DataAccess2.Config.DrawerId, DataAccess2.Config.DefaultStoreLocation, Environment.MachineName, Environment.MachineName, DataAccess2.Config.ApplicationName, StringTable.GetString(-1302981981), StringTable.GetString(-1303060544))
                            If DataAccess2.Config.DualDocumentMode Then
                                Threading.Thread.Sleep(DataAccess2.GetSchemaVersion())
                                ' The mirror header repeats the main header's fields, with the
                                ' mirror id, number and session id, the run's page id and the copy
                                ' kind.
                                SqlDataAccess.InsertOrderHeader(strMirrorDocumentId, DataAccess2.Config.StoreId, DataAccess2.Config.StationId, strMirrorDocumentNumber, DataAccess2.Config.DrawerId, strPageId, strCustomerNumber, strShipViaCode, strUserId, strLocation, strLocation, strLoc, strLoc, mirrorSessionId.ToString(), StringTable.GetString(-1302965345), StringTable.GetString(-1302975842), strOrderDate, strOrderDate, strUserId, Now, strLocation, iSaleItemCount.ToString(), decSaleItemTotal.ToString(), iVoidItemCount.ToString(), decVoidItemTotal.ToString(), StringTable.GetString(-1302975834), strTaxExemptCode1, strTaxExemptCode2, strCustomerReference, SqlDataAccess.RecordKind.Copy, strLoyaltyProgram, strSalesRep, strOrderID)
                                ' The mirror's kind row is a reference row carrying a string-table
                                ' value in place of the total.
                                SqlDataAccess.InsertRecordByKind(strMirrorDocumentId, StringTable.GetString(-1302975834), SqlDataAccess.RecordKind.Reference)
                                DataAccess2.InsertRecordAndGetKey(CLng(strMirrorDocumentId), 1, StringTable.GetString(-1303096217), mirrorSessionId, Now, DataAccess2.Config.StoreId, DataAccess2.Config.StationId, DataAccess2.Config.DrawerId, DataAccess2.Config.DefaultStoreLocation, Environment.MachineName, Environment.MachineName, DataAccess2.Config.ApplicationName, StringTable.GetString(-1302981981), StringTable.GetString(-1303060566))
                            End If

                            ' Bill address rows are written before ship address rows, with the
                            ' mirror document first in dual mode.
                            If DataAccess2.Config.DualDocumentMode Then
                                ' Every address row carries the customer number, the email and the
                                ' same closing string-table value. Bill and ship rows differ in
                                ' the third argument and in which address fields they take.
                                SqlDataAccess.InsertRecord(strMirrorDocumentId, strCustomerNumber, StringTable.GetString(-1302965345), strBillName, strBillFirstName, strBillLastName, String.Empty, strBillAddress1, strBillAddress2, String.Empty, strBillCity, strBillState, strBillZip, strBillCountry, strBillPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, strEmail, String.Empty, String.Empty, StringTable.GetString(-1302874124))
                            End If
                            SqlDataAccess.InsertRecord(strDocumentId, strCustomerNumber, StringTable.GetString(-1302965345), strBillName, strBillFirstName, strBillLastName, String.Empty, strBillAddress1, strBillAddress2, String.Empty, strBillCity, strBillState, strBillZip, strBillCountry, strBillPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, strEmail, String.Empty, String.Empty, StringTable.GetString(-1302874124))
                            If DataAccess2.Config.DualDocumentMode Then
                                SqlDataAccess.InsertRecord(strMirrorDocumentId, strCustomerNumber, StringTable.GetString(-1302975842), strShipName, strShipFirstName, strShipLastName, String.Empty, strShipAddress1, strShipAddress2, String.Empty, strShipCity, strShipState, strShipZip, strShipCountry, strShipPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, strEmail, String.Empty, String.Empty, StringTable.GetString(-1302874124))
                            End If
                            SqlDataAccess.InsertRecord(strDocumentId, strCustomerNumber, StringTable.GetString(-1302975842), strShipName, strShipFirstName, strShipLastName, String.Empty, strShipAddress1, strShipAddress2, String.Empty, strShipCity, strShipState, strShipZip, strShipCountry, strShipPhone, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, strEmail, String.Empty, String.Empty, StringTable.GetString(-1302874124))

                            ' A negative total becomes a refund. Example: a total of 100 gives 100
                            ' due and no refund; a total of −20 gives nothing due and a refund of
                            ' 20.
                            If Val(strTotalAmount) >= 0 Then
                                strAmountDue = strTotalAmount
                                strRefundDue = StringTable.GetString(-1302975834)
                            Else
                                strAmountDue = StringTable.GetString(-1302975834)
                                strRefundDue = Math.Abs(Val(strTotalAmount)).ToString()
                            End If

                            If DataAccess2.Config.DualDocumentMode Then
                                ' The mirror gets a single transaction row with the taxable flag,
                                ' item count and amount due. The remaining fields take
                                ' string-table values.
                                SqlDataAccess.InsertTransaction(strMirrorDocumentId, StringTable.GetString(-1303097311), StringTable.GetString(-1303096099), strTaxableFlag, StringTable.GetString(-1303096099), StringTable.GetString(-1302975834), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1302975834), iItemCount.ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302975834), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), strAmountDue, StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099))
                            End If
                            ' Shipping and misc fee are written as one combined amount using Val:
                            ' shipping 10 and a fee of 2 give 12. Net and original product amounts
                            ' go in separately, together with the positive discount.
                            SqlDataAccess.InsertTransaction(strDocumentId, StringTable.GetString(-1303116340), StringTable.GetString(-1303096099), strTaxableFlag, StringTable.GetString(-1303096099), iItemCount.ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), decNetProductAmount.ToString(), iItemCount.ToString(), StringTable.GetString(-1303096099), (Val(strShipAmount) + Val(strMiscFee)).ToString(), strTaxAmount, strTaxAmount, StringTable.GetString(-1303096099), strRefundDue, StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), strTotalAmount, StringTable.GetString(-1303096099), decDiscountAmount.ToString(), StringTable.GetString(-1303096099), decOriginalProductAmount.ToString())
                            ' A second main row, of another type, carries only the taxable flag
                            ' and item count beside fixed string-table values.
                            SqlDataAccess.InsertTransaction(strDocumentId, StringTable.GetString(-1303116348), StringTable.GetString(-1303096099), strTaxableFlag, StringTable.GetString(-1303096099), StringTable.GetString(-1302975834), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1302975834), iItemCount.ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302975834), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099))

                            If DataAccess2.Config.DualDocumentMode Then
                                If decLoyaltyAmount > 0 Then
                                    ' With loyalty in dual mode, the amount due on the main
                                    ' document is reduced by the loyalty amount. Example: total
                                    ' 100 with loyalty 5 gives 95 due, and the 5 is recorded
                                    ' separately.
                                    SqlDataAccess.InsertTransaction(strDocumentId, StringTable.GetString(-1303096217), StringTable.GetString(-1303096099), strTaxableFlag, StringTable.GetString(-1303096099), iItemCount.ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), decNetProductAmount.ToString(), iItemCount.ToString(), StringTable.GetString(-1303096099), (Val(strShipAmount) + Val(strMiscFee)).ToString(), strTaxAmount, strTaxAmount, (CDec(strTotalAmount) - decLoyaltyAmount).ToString(), strRefundDue, StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), strTotalAmount, decLoyaltyAmount.ToString(), decDiscountAmount.ToString(), StringTable.GetString(-1303096099), decOriginalProductAmount.ToString())
                                Else
                                    ' Without loyalty, the amount due and refund due go in
                                    ' unchanged, beside the combined shipping and fee, the tax and
                                    ' the net, original and discount amounts.
                                    SqlDataAccess.InsertTransaction(strDocumentId, StringTable.GetString(-1303096217), StringTable.GetString(-1303096099), strTaxableFlag, StringTable.GetString(-1303096099), iItemCount.ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), decNetProductAmount.ToString(), iItemCount.ToString(), StringTable.GetString(-1303096099), (Val(strShipAmount) + Val(strMiscFee)).ToString(), strTaxAmount, strTaxAmount, strAmountDue, strRefundDue, StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), strTotalAmount, StringTable.GetString(-1303096099), decDiscountAmount.ToString(), StringTable.GetString(-1303096099), decOriginalProductAmount.ToString())
                                End If
                                ' The summary row ties the mirror document to the main document's
                                ' number and id, with the amount due in two fields.
                                SqlDataAccess.InsertSummaryRecord(strMirrorDocumentId, DataAccess2.Config.StoreId, DataAccess2.Config.StationId, strDocumentNumber, strAmountDue, strAmountDue, strDocumentId)
                            Else
                                ' In single-document mode, the row puts the total in two fields
                                ' and leaves the due and refund fields at the string-table value.
                                SqlDataAccess.InsertTransaction(strDocumentId, StringTable.GetString(-1303096217), StringTable.GetString(-1303096099), strTaxableFlag, StringTable.GetString(-1303096099), iItemCount.ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), decNetProductAmount.ToString(), iItemCount.ToString(), StringTable.GetString(-1303096099), (Val(strShipAmount) + Val(strMiscFee)).ToString(), strTaxAmount, strTaxAmount, StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), strTotalAmount, strTotalAmount, decDiscountAmount.ToString(), StringTable.GetString(-1303096099), decOriginalProductAmount.ToString())
                            End If

                            ' The order-level discount percentage is the coupon over the product
                            ' amount: a coupon of 5 on a product amount of 100 gives 5. A product
                            ' amount of 0 records a 0 percent discount. In dual mode the
                            ' mirror document gets the same discount line with zero amounts.
                            If decCouponAmount <> 0 Then
                                If decProductAmount <> 0 Then
                                    decDiscountPct = decDiscountAmount * 100D / decProductAmount
                                Else
                                    decDiscountPct = 0
                                End If
                                If DataAccess2.Config.DualDocumentMode Then
                                    ' Each document numbers its detail rows separately, so the
                                    ' mirror's discount line and the main one can carry different
                                    ' numbers.
                                    iDetailNumber = SqlDataAccess.GetNextNumber(strMirrorDocumentId)
                                    SqlDataAccess.InsertDetailRecord(strMirrorDocumentId, iDetailNumber.ToString(), String.Empty, StringTable.GetString(-1303096106), StringTable.GetString(-1303096132), StringTable.GetString(-1302960420), 0D, 0D, 0D)
                                End If
                                iDetailNumber = SqlDataAccess.GetNextNumber(strDocumentId)
                                ' The main discount line has an empty line-number field because it
                                ' applies to the whole order. It carries the positive coupon and
                                ' the order-level percentage.
                                SqlDataAccess.InsertDetailRecord(strDocumentId, iDetailNumber.ToString(), String.Empty, StringTable.GetString(-1303096106), StringTable.GetString(-1303096132), StringTable.GetString(-1302960420), decDiscountAmount, decDiscountPct, 0D)
                            End If

                            ' Payment references are attached only in the multi-payment mode. When
                            ' there are no references, the other call is made for the document
                            ' instead.
                            If DataAccess2.Config.PaymentMode = StringTable.GetString(-1303096008) Then
                                If Len(Trim(strPaymentReferences)) > 0 Then
                                    SqlDataAccess.GetStringFromQuery(strDocumentId, strPaymentReferences)
                                Else
                                    SqlDataAccess.GetStringValue(strDocumentId)
                                End If
                            End If

                            ' The gift message and the order notes become separate notes, each
                            ' numbered by GetNextCode. With NoteLoyaltyAmount on, the loyalty
                            ' amount is appended to the order notes first, so an order with
                            ' loyalty but no comments still gets a note.
                            If Len(strGiftMessage) > 0 Then
                                ' Each note takes the next note code of the main document, so the
                                ' gift message and the order notes get distinct numbers.
                                iNoteNumber = SqlDataAccess.GetNextCode(strDocumentId)
                                ' Notes are stored on the main document only, with the order date,
                                ' the order location and the trimmed text in two fields.
                                SqlDataAccess.InsertEventReturningId(CLng(strDocumentId), StringTable.GetString(-1303096140), iNoteNumber, strOrderDate, strLocation, Trim(strGiftMessage), Trim(strGiftMessage))
                            End If
                            If decLoyaltyAmount <> 0 And DataAccess2.Config.NoteLoyaltyAmount Then
                                strOrderNotes = strOrderNotes & StringTable.GetString(-1303060585) & decLoyaltyAmount.ToString()
                            End If
                            If Len(strOrderNotes) > 0 Then
                                iNoteNumber = SqlDataAccess.GetNextCode(strDocumentId)
                                SqlDataAccess.InsertEventReturningId(CLng(strDocumentId), StringTable.GetString(-1303096161), iNoteNumber, strOrderDate, strLocation, Trim(strOrderNotes), Trim(strOrderNotes))
                            End If

                            lngDocumentId = CLng(strDocumentId)
                            strExtText1 = Nothing
                            strExtText2 = Nothing
                            strExtText3 = Nothing
                            strExtText4 = Nothing
                            strExtText5 = Nothing
                            decExtAmount1 = 0
                            decExtAmount2 = 0
                            decExtAmount3 = 0
                            decExtAmount4 = 0
                            decExtAmount5 = 0
                            strExtShipVia = Nothing
                            strExtText6 = Nothing
                            strExtText7 = Nothing
                            strExtText8 = Nothing
                            strExtText9 = Nothing
                            dtExtShipDate = Date.MinValue
                            dtExtDate2 = Date.MinValue
                            dtExtDate3 = Date.MinValue
                            dtExtDate4 = Date.MinValue
                            dtExtDate5 = Date.MinValue
                            ' Only ship via and ship date are taken from the order info; every
                            ' other extension field stays empty. The extension record is therefore
                            ' written only when one of those two is present.
                            If Len(strInfoShipVia) > 0 Then
                                strExtShipVia = strInfoShipVia
                            End If
                            If Len(strInfoShipDate) > 0 Then
                                ' CDate parses with the current culture and throws on a date it
                                ' cannot read. Such a date is left unset.
                                Try
                                    dtExtShipDate = CDate(strInfoShipDate)
                                Catch ex As Exception
                                    dtExtShipDate = Date.MinValue
                                End Try
                            End If
                            If strExtText1 <> Nothing Or strExtText2 <> Nothing Or strExtText3 <> Nothing Or strExtText4 <> Nothing Or strExtText5 <> Nothing Or
                                decExtAmount1 <> 0 Or decExtAmount2 <> 0 Or decExtAmount3 <> 0 Or decExtAmount4 <> 0 Or decExtAmount5 <> 0 Or
                                strExtShipVia <> Nothing Or strExtText6 <> Nothing Or strExtText7 <> Nothing Or strExtText8 <> Nothing Or strExtText9 <> Nothing Or
                                dtExtShipDate <> Date.MinValue Or dtExtDate2 <> Date.MinValue Or dtExtDate3 <> Date.MinValue Or dtExtDate4 <> Date.MinValue Or dtExtDate5 <> Date.MinValue Then
                                SqlDataAccess.InsertTransactionReturningCode(lngDocumentId, strExtText1, strExtText2, strExtText3, strExtText4, strExtText5, decExtAmount1, decExtAmount2, decExtAmount3, decExtAmount4, decExtAmount5, strExtShipVia, strExtText6, strExtText7, strExtText8, strExtText9, dtExtShipDate, dtExtDate2, dtExtDate3, dtExtDate4, dtExtDate5)
                            End If

                            ' The loyalty arrays are sized to the full item count, but the index
                            ' moves only for lines actually written. Trailing slots stay Nothing
                            ' when a line is not written. An item count of zero gives an empty
                            ' array.
                            If DataAccess2.Config.TrackLoyalty Then
                                If DataAccess2.Config.DualDocumentMode Then
                                    mirrorSaleBatch.Lines = New LoyaltyStore.SaleLine(iItemCount - 1) {}
                                End If
                                saleBatch.Lines = New LoyaltyStore.SaleLine(iItemCount - 1) {}
                            End If
                            ' The rounding state and the loyalty slot counters are reset for each
                            ' order before its line loop.
                            decLinesTotal = 0
                            decRoundingDiff = 0
                            iSaleLineIndex = 0
                            iMirrorSaleLineIndex = 0

                            ' The line loop reads the same items, in the same order, as the first
                            ' pass. The line number iItem + 1 is therefore always the item's
                            ' position in the web order.
                            For iItem = 0 To iItemCount - 1
                                strItemTransactionType = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).transactionType
                                strIntegrationID = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).IntegrationID
                                strSKU = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).sku
                                strProdDescrip = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).productName
                                ' VB compares Nothing as an empty string, so both conditions catch
                                ' a missing name. The SKU then becomes the description before
                                ' cleaning.
                                If strProdDescrip = Nothing Or Len(strProdDescrip) = 0 Then
                                    strProdDescrip = strSKU
                                End If
                                strProdDescrip = DataAccess2.CleanText(strProdDescrip)
                                strProdQty = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).quantity
                                ' Under ForceImport, a quantity or adjusted price that Val reads
                                ' as below 1 is replaced by a string-table value before the unit
                                ' price is computed.
                                If DataAccess2.Config.ForceImport And Val(strProdQty) < 1 Then
                                    strProdQty = StringTable.GetString(-1303060876)
                                End If
                                strProductDiscountPrice = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).discountPrice
                                strAdjustedProdAmt = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).adjustedPrice
                                If DataAccess2.Config.ForceImport And Val(strAdjustedProdAmt) < 1 Then
                                    strAdjustedProdAmt = StringTable.GetString(-1303060896)
                                End If
                                ' The unit price is the Decimal adjusted price divided, in Double,
                                ' by the quantity Val reads. Example: 30 for 3 units gives 10.
                                ' CDec throws here on a price it cannot read.
                                strProdUnitPrice = (CDbl(CDec(strAdjustedProdAmt)) / Val(strProdQty)).ToString()
                                ' A quantity that is not a number cannot be written, so the order fails.
                                If Not IsNumeric(strProdQty) Then DataAccess2.ErrorOccurred = True
                                ' The item's own tax amount is passed through as text and written
                                ' in the last two fields of the line.
                                strOrderItemTaxAmt = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).taxAmount
                                strItemLocation = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).LocationID
                                ' An item with no location uses strLoc. An unknown location is
                                ' swapped for the fallback only when drawer validation is on and
                                ' the fallback exists. Otherwise an unknown location fails the
                                ' order.
                                If Len(Trim(strItemLocation)) = 0 Then
                                    strItemLocation = strLoc
                                ElseIf Not DataAccess2.HasAnyMatch(strItemLocation) And DataAccess2.HasAnyMatch(DataAccess2.Config.FallbackLocation) And DataAccess2.Config.ValidateDrawer Then
                                    strItemLocation = DataAccess2.Config.FallbackLocation
                                ElseIf Not DataAccess2.HasAnyMatch(strItemLocation) Then
                                    DataAccess2.ErrorOccurred = True
                                    strOrderStatus = StringTable.GetString(-1303106695) & strItemLocation
                                    logEntry.Timestamp = Now
                                    logEntry.Level = LogLevel.CRITICAL
                                    logEntry.Message = StringTable.GetString(-1303106725) & strItemLocation
                                    integrationLog.Log(logEntry)
                                End If
                                ' This repeats the location check on the final location. It
                                ' catches an empty location replaced by strLoc that has no match,
                                ' and logs a second time for an unknown location already flagged
                                ' above.
                                If Not DataAccess2.HasAnyMatch(strItemLocation) Then
                                    DataAccess2.ErrorOccurred = True
                                    strOrderStatus = StringTable.GetString(-1303106695) & strItemLocation
                                    logEntry.Timestamp = Now
                                    logEntry.Level = LogLevel.CRITICAL
                                    logEntry.Message = StringTable.GetString(-1303106725) & strItemLocation
                                    integrationLog.Log(logEntry)
                                End If
                                strOptionText = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).optionText
                                DataAccess2.CleanText(strOptionText)

                                If DataAccess2.Config.AutoCreateItems And IsNumeric(strProdQty) Then
                                    ' Items are auto-created only for ids of 1 to 20 characters
                                    ' classified as NORMAL, and only when they do not already
                                    ' exist and the quantity is a number. For example, a
                                    ' 21-character id is never created. A failed creation is
                                    ' logged but does not fail the order on its own.
                                    If DataAccess2.Config.AutoCreateItems And Len(strIntegrationID) > 0 And Len(strIntegrationID) < 21 And SqlDataAccess.ClassifyInput(strIntegrationID) = SqlDataAccess.InputKind.NORMAL Then
                                        ' Because of AndAlso, CreateItem is tried only for an item
                                        ' that is not found. It receives the cleaned description
                                        ' and the unit price parsed with Decimal.Parse.
                                        If (Not DataAccess2.ExecuteWithDeadlockRetry(strIntegrationID) And DataAccess2.Config.AutoCreateItems) AndAlso Not InventoryChecker.CreateItem(strIntegrationID, strProdDescrip, Decimal.Parse(strProdUnitPrice)) Then
                                            logEntry.Timestamp = Now
                                            logEntry.Level = LogLevel.EVENTS
                                            logEntry.Message = StringTable.GetString(-1303106759) & strIntegrationID
                                            integrationLog.Log(logEntry)
                                        End If
                                    ElseIf Not DataAccess2.ExecuteWithDeadlockRetry(strIntegrationID) Then
                                        logEntry.Timestamp = Now
                                        logEntry.Level = LogLevel.EVENTS
                                        logEntry.Message = StringTable.GetString(-1303106780) & strIntegrationID & StringTable.GetString(-1303106814)
                                        integrationLog.Log(logEntry)
                                    End If
                                End If

                                If Len(strIntegrationID) = 0 Then
                                    DataAccess2.ErrorOccurred = True
                                    strOrderStatus = StringTable.GetString(-1303106637)
                                    logEntry.Timestamp = Now
                                    logEntry.Level = LogLevel.ERRORS
                                    logEntry.Message = StringTable.GetString(-1303106671) & strOrderID
                                    integrationLog.Log(logEntry)
                                Else
                                    ' The classification picks which audit check applies below.
                                    ' The same call also gates item creation above.
                                    itemInputKind = SqlDataAccess.ClassifyInput(strIntegrationID)
                                    ' A NORMAL id for which ExecuteWithRetryAudit holds fails the
                                    ' order. A GRIDDED id must pass that same check on its
                                    ' extracted token, or it fails too.
                                    If itemInputKind = SqlDataAccess.InputKind.NORMAL And DataAccess2.ExecuteWithRetryAudit(strIntegrationID) Then
                                        DataAccess2.ErrorOccurred = True
                                        logEntry.Timestamp = Now
                                        logEntry.Level = LogLevel.ERRORS
                                        logEntry.Message = StringTable.GetString(-1303106961) & strIntegrationID & StringTable.GetString(-1303107012) & itemInputKind.ToString()
                                        integrationLog.Log(logEntry)
                                        strOrderStatus = StringTable.GetString(-1303107048)
                                    End If
                                    If itemInputKind = SqlDataAccess.InputKind.GRIDDED And Not DataAccess2.ExecuteWithRetryAudit(SqlDataAccess.ExtractToken(strIntegrationID)) Then
                                        DataAccess2.ErrorOccurred = True
                                        logEntry.Timestamp = Now
                                        logEntry.Level = LogLevel.ERRORS
                                        logEntry.Message = StringTable.GetString(-1303106820) & strIntegrationID & StringTable.GetString(-1303107012) & itemInputKind.ToString()
                                        integrationLog.Log(logEntry)
                                        strOrderStatus = StringTable.GetString(-1303106867)
                                    End If

                                    ' An id resolves directly when it exists. It also resolves
                                    ' when the part before the separator exists and that item's
                                    ' unit equals the part after it. In the second case the id is
                                    ' cut down to the base part. Either way the unit factor is 1
                                    ' to 1 and no grid dimensions apply.
                                    If DataAccess2.ExecuteWithDeadlockRetry(strIntegrationID) Or (DataAccess2.ExecuteWithDeadlockRetry(TextSplitter.GetPartBeforeSeparator(strIntegrationID)) And SqlDataAccess.QueryTextWithRetry(TextSplitter.GetPartBeforeSeparator(strIntegrationID)) = TextSplitter.GetPartAfterSeparator(strIntegrationID)) Then
                                        If TextSplitter.HasSeparator(strIntegrationID) Then
                                            ' An id that resolved through its part before the
                                            ' separator is cut to that part. The line's item and
                                            ' every later lookup then use the base.
                                            strItemLookup = TextSplitter.GetPartBeforeSeparator(strIntegrationID)
                                            strIntegrationID = strItemLookup
                                        Else
                                            strItemLookup = strIntegrationID
                                        End If
                                        decUnitNumerator = 1D
                                        decUnitDenominator = 1D
                                        strUnitLevel = StringTable.GetString(-1302975834)
                                        ' strUnit becomes the stored unit of the resolved item.
                                        ' The lookup key is then reset to the id, which after the
                                        ' cut is the base part.
                                        strUnit = SqlDataAccess.QueryTextWithRetry(strItemLookup)
                                        strItemLookup = strIntegrationID
                                        strGridFlag = StringTable.GetString(-1302981981)
                                        strItemType = StringTable.GetString(-1302981981)
                                        ' The plain path sets each grid dimension to a
                                        ' string-table value and clears the joined dimensions.
                                        strGridDim1 = StringTable.GetString(-1302914103)
                                        strGridDim2 = StringTable.GetString(-1302914103)
                                        strGridDim3 = StringTable.GetString(-1302914103)
                                        strGridDimensions = String.Empty
                                    ElseIf DataAccess2.Config.UseGridItems And TextSplitter.HasSeparator(strIntegrationID) Then
                                        strItemLookup = TextSplitter.GetPartBeforeSeparator(strIntegrationID)
                                        strUnit = TextSplitter.GetPartAfterSeparator(strIntegrationID)
                                        itemAmounts = New AmountSheet()
                                        itemAmounts = DataAccess2.LoadSalesRecords(strItemLookup)
                                        ' The unit name is compared with the five captions in
                                        ' order, and the first match supplies its factor pair and
                                        ' level. Example: a unit equal to the third caption takes
                                        ' the third pair. With no match at all, the factors and
                                        ' level keep the values of the previous resolved line.
                                        If itemAmounts.FirstCaption = strUnit Then
                                            decUnitNumerator = itemAmounts.FirstAmountA
                                            decUnitDenominator = itemAmounts.FirstAmountB
                                            strUnitLevel = StringTable.GetString(-1302965345)
                                        ElseIf itemAmounts.SecondCaption = strUnit Then
                                            decUnitNumerator = itemAmounts.SecondAmountA
                                            decUnitDenominator = itemAmounts.SecondAmountB
                                            strUnitLevel = StringTable.GetString(-1302975842)
                                        ElseIf itemAmounts.ThirdCaption = strUnit Then
                                            decUnitNumerator = itemAmounts.ThirdAmountA
                                            decUnitDenominator = itemAmounts.ThirdAmountB
                                            strUnitLevel = StringTable.GetString(-1302965827)
                                        ElseIf itemAmounts.FourthCaption = strUnit Then
                                            decUnitNumerator = itemAmounts.FourthAmountA
                                            decUnitDenominator = itemAmounts.FourthAmountB
                                            strUnitLevel = StringTable.GetString(-1302975850)
                                        ElseIf itemAmounts.FifthCaption = strUnit Then
                                            decUnitNumerator = itemAmounts.FifthAmountA
                                            decUnitDenominator = itemAmounts.FifthAmountB
                                            strUnitLevel = StringTable.GetString(-1302975858)
                                        ElseIf strUnit = SqlDataAccess.QueryTextWithRetry(strItemLookup) Then
                                            decUnitNumerator = 1D
                                            decUnitDenominator = 1D
                                            strUnitLevel = StringTable.GetString(-1302975834)
                                        End If
                                        ' The unit path writes empty grid dimensions, unlike the
                                        ' string-table value the plain path uses.
                                        strGridFlag = StringTable.GetString(-1302981981)
                                        strItemType = StringTable.GetString(-1302981981)
                                        strGridDim1 = String.Empty
                                        strGridDim2 = String.Empty
                                        strGridDim3 = String.Empty
                                        strGridDimensions = String.Empty
                                    Else
                                        ' Otherwise the id is treated as a base item plus grid
                                        ' dimensions. The three dimensions are extracted in order,
                                        ' each one depending on those before it. A stock record
                                        ' for the item location and those dimensions must be
                                        ' creatable, or the order fails.
                                        strBaseItem = SqlDataAccess.ExtractToken(strIntegrationID)
                                        ' If the base item is not found, no unit or grid field is
                                        ' set here. The found check below then fails, and the line
                                        ' loop stops at this item.
                                        If DataAccess2.ExecuteWithDeadlockRetry(strBaseItem) Then
                                            ' A found base item for which ExecuteWithRetryAudit is
                                            ' false is written like a plain item. Its lookup key
                                            ' becomes the base item a few steps below.
                                            If Not DataAccess2.ExecuteWithRetryAudit(strBaseItem) Then
                                                strItemLookup = strIntegrationID
                                                strUnit = SqlDataAccess.QueryTextWithRetry(strBaseItem)
                                                decUnitNumerator = 1D
                                                decUnitDenominator = 1D
                                                strUnitLevel = StringTable.GetString(-1302975834)
                                                strItemLookup = strIntegrationID
                                                strGridFlag = StringTable.GetString(-1302981981)
                                                strItemType = StringTable.GetString(-1302981981)
                                                strGridDim1 = StringTable.GetString(-1302914103)
                                                strGridDim2 = StringTable.GetString(-1302914103)
                                                strGridDim3 = StringTable.GetString(-1302914103)
                                                strGridDimensions = String.Empty
                                            Else
                                                ' The three dimensions are extracted from the base
                                                ' item and the full id. The first also uses the line
                                                ' location, and each later one receives the
                                                ' dimensions already extracted.
                                                strGridDim1 = SqlDataAccess.ExtractSegment(strBaseItem, strIntegrationID, strItemLocation)
                                                strGridDim2 = SqlDataAccess.ExtractValue(strBaseItem, strIntegrationID, strGridDim1)
                                                strGridDim3 = SqlDataAccess.ExtractTail(strBaseItem, strIntegrationID, strGridDim1, strGridDim2)
                                                strItemLookup = strBaseItem
                                                strUnit = SqlDataAccess.QueryTextWithRetry(strItemLookup)
                                                decUnitNumerator = 1D
                                                decUnitDenominator = 1D
                                                strUnitLevel = StringTable.GetString(-1302975834)
                                                strItemLookup = strBaseItem
                                                ' Only this path writes the other grid flag and item
                                                ' type values, and only it fills the joined
                                                ' dimensions.
                                                strGridFlag = StringTable.GetString(-1302986592)
                                                strItemType = StringTable.GetString(-1303100975)
                                                strGridDimensions = SqlDataAccess.JoinNonEmpty(strGridDim1, strGridDim2, strGridDim3)
                                                ' The record for the line location, base item and
                                                ' all three dimensions must be creatable. Otherwise
                                                ' two log entries are written and the order fails.
                                                If Not DataAccess2.TryInsertRecord(strItemLocation, strItemLookup, strGridDim1, strGridDim2, strGridDim3) Then
                                                    DataAccess2.ErrorOccurred = True
                                                    logEntry.Timestamp = Now
                                                    logEntry.Level = LogLevel.ERRORS
                                                    logEntry.Message = StringTable.GetString(-1303106919) & strIntegrationID
                                                    integrationLog.Log(logEntry)
                                                    logEntry.Message = StringTable.GetString(-1303092042) & strItemLookup & StringTable.GetString(-1303060899) & strItemLocation & StringTable.GetString(-1303060918) & strGridDim1 & StringTable.GetString(-1303060936) & strGridDim2 & StringTable.GetString(-1303060937) & strGridDim3
                                                    integrationLog.Log(logEntry)
                                                    strOrderStatus = StringTable.GetString(-1303107221)
                                                End If
                                            End If
                                        End If
                                        ' On this path the lookup is always the extracted base
                                        ' item, whether or not it exists. A missing base item
                                        ' therefore fails in the found check below.
                                        strItemLookup = strBaseItem
                                    End If
                                    ' ExecuteWithDeadlockRetry on the final lookup key is the
                                    ' found check for every path. A missing key sends the item to
                                    ' the stop-and-fail branch.
                                    blnItemFound = DataAccess2.ExecuteWithDeadlockRetry(strItemLookup)
                                End If

                                ' A line is written only while no error has been flagged. So one
                                ' bad line skips every line after it, and the loop ends at that
                                ' line.
                                If blnItemFound And Not DataAccess2.ErrorOccurred Then
                                    ' Status and code are read from the resolved item, not from
                                    ' the raw web id.
                                    strItemStatus = SqlDataAccess.QueryStatus(strItemLookup)
                                    strItemCode = SqlDataAccess.QueryCodeWithRetry(strItemLookup)
                                    ' Each written line gets its own session id for the line
                                    ' insert.
                                    lineSessionId = DataAccess2.CreateSessionId()
                                    DataAccess2.CreateSessionId()
                                    ' Ordered, to-ship and sold quantities all take the web
                                    ' quantity, or the forced quantity under ForceImport.
                                    strQtyOrdered = strProdQty
                                    strQtyToShip = strProdQty
                                    strQtySold = strProdQty
                                    ' A discounted unit price is computed only when there is a
                                    ' coupon and it does not equal the whole product amount.
                                    ' Otherwise the fixed string-table value is used, and the test
                                    ' below decides between it and the plain unit price.
                                    If Math.Abs(decCouponAmount) > 0 And Math.Abs(decCouponAmount) <> CDec(strProductAmount) Then
                                        ' CalculateNetAmount receives the product amount, the
                                        ' negative coupon and the unit price, and its result
                                        ' becomes the discounted unit price.
                                        strProductDiscountPrice = DataAccess2.CalculateNetAmount(CDec(strProductAmount), decCouponAmount, CDec(strProdUnitPrice)).ToString()
                                    Else
                                        strProductDiscountPrice = StringTable.GetString(-1302975834)
                                    End If
                                    ' A positive discounted price is used. Zero or a negative
                                    ' result falls back to the plain unit price.
                                    If CDec(strProductDiscountPrice) > 0 Then
                                        ' The discounted unit price is rounded to two places, away
                                        ' from zero, before it is multiplied by the quantity. A
                                        ' fractional quantity is kept as it is, so "2.5" counts
                                        ' as 2.5.
                                        decLineAmount = Math.Round(CDec(strProductDiscountPrice), 2, MidpointRounding.AwayFromZero) * CDec(strProdQty)
                                    Else
                                        ' Without a positive discounted price, the line amount is
                                        ' unit price times quantity. Example: 10 × 3 gives 30.
                                        decLineAmount = CDec(strProdUnitPrice) * CDec(strProdQty)
                                    End If
                                    ' The last written line takes up the rounding difference, so
                                    ' the line amounts add up exactly to product amount minus
                                    ' coupon. Example: product 30.00, coupon 10.00, and three
                                    ' one-unit lines at 6.67 after rounding give 20.01. The
                                    ' difference is 30 − 10 − 20.01 = −0.01, so the third line
                                    ' becomes 6.66. If the last item is not written, no line
                                    ' receives the difference.
                                    decRoundingDiff = CDec(strProductAmount) - Math.Abs(decCouponAmount) - (decLinesTotal + decLineAmount)
                                    If iItem = iItemCount - 1 And Math.Abs(decRoundingDiff) > 0 Then
                                        decLineAmount = decLineAmount + decRoundingDiff
                                    End If
                                    ' The running total includes any correction, so it equals the
                                    ' target amount once the last web item is written.
                                    decLinesTotal = decLinesTotal + decLineAmount
                                    ' Cost is either a percentage of the line amount or a per-unit
                                    ' cost scaled by the quantity. Which one applies
                                    ' depends on the item's flag.
                                    If SqlDataAccess.QueryText(strItemLookup) = StringTable.GetString(-1302981981) Then
                                        strItemCost = SqlDataAccess.GetPercentageAmount(strItemLookup, strItemLocation, decLineAmount).ToString()
                                    Else
                                        strItemCost = (SqlDataAccess.GetScaledAmount(strItemLookup, strItemLocation, 1) * CDec(strProdQty)).ToString()
                                    End If
                                    ' decCostTotal holds only this line's cost. It is posted with
                                    ' UpdateBalance and cleared straight after.
                                    decCostTotal = decCostTotal + CDec(strItemCost)
                                    strQtyBackordered = StringTable.GetString(-1302975834)
                                    strItemDescription = SqlDataAccess.LookupDescription(strItemLookup)
                                    strItemCategory = SqlDataAccess.LookupCategory(strItemLookup)
                                    strItemStatusCode = SqlDataAccess.LookupStatus(strItemLookup)
                                    ' A non-empty status code replaces the item type set by the
                                    ' resolution path.
                                    If Len(Trim(strItemStatusCode)) > 0 Then
                                        strItemType = strItemStatusCode
                                    End If
                                    strQtyRequested = strProdQty
                                    strQtyReturned = StringTable.GetString(-1302975834)
                                    ' A failed line insert is logged and sets the error flag, so
                                    ' the order ends on the delete-and-reject path. Line numbers
                                    ' are the item's position in the web order plus one. The
                                    ' follow-up records and discount lines use the same numbers.
                                    Try
                                        ' The unit price is written as an absolute value in
                                        ' several fields, and the adjusted price and line amount
                                        ' each appear more than once. The item is identified by
                                        ' the lookup key, not by the raw web id.
                                        SqlDataAccess.InsertOrderLine(strDocumentId, (iItem + 1).ToString(), DataAccess2.Config.StoreId, DataAccess2.Config.StationId, strDocumentNumber,
                                            StringTable.GetString(-1303096217), strGridDimensions, Math.Abs(CDec(strProdUnitPrice)).ToString(), strItemLookup, Math.Abs(CDec(strProdUnitPrice)).ToString(),
                                            String.Empty, Math.Abs(CDec(strProdUnitPrice)).ToString(), strItemCost, strItemLocation, Math.Abs(CDec(strProdUnitPrice)).ToString(),
                                            strItemLocation, strProdDescrip, SqlDataAccess.QueryLabel(strItemLookup), SqlDataAccess.QueryDescription(strItemLookup), SqlDataAccess.QueryValueQuiet(strItemLookup),
                                            strQtyOrdered, decUnitNumerator.ToString(), decUnitDenominator.ToString(), strUnit, strUnitLevel,
                                            String.Empty, decLineAmount.ToString(), SqlDataAccess.QueryNameWithRetry(strItemLookup), strSalesRep, strLocation,
                                            String.Empty, strItemCategory, Math.Abs(CDec(strProdUnitPrice)).ToString(), StringTable.GetString(-1302975834), StringTable.GetString(-1302975842),
                                            String.Empty, strGridFlag, String.Empty, String.Empty, strItemDescription,
                                            strItemDescription, StringTable.GetString(-1302986592), String.Empty, strItemType, String.Empty,
                                            strQtyToShip, strQtyBackordered, strItemCode, String.Empty, String.Empty,
                                            StringTable.GetString(-1303096099), StringTable.GetString(-1303096099), lineSessionId.ToString(), String.Empty, strGridDim1,
                                            strGridDim2, strGridDim3, SqlDataAccess.GetScaledAmount(strItemLookup, strItemLocation, 1).ToString(), String.Empty, StringTable.GetString(-1302975834),
                                            StringTable.GetString(-1302981981), String.Empty, strAdjustedProdAmt, decLineAmount.ToString(), String.Empty,
                                            StringTable.GetString(-1302981981), strTaxOverrideFlag, DataAccess2.Config.TaxOverrideCode, strTaxExemptNumber, SqlDataAccess.GetScaledAmount(strItemLookup, strItemLocation, 1).ToString(),
                                            StringTable.GetString(-1302975834), String.Empty, StringTable.GetString(-1303096099), StringTable.GetString(-1303107263), StringTable.GetString(-1302981981),
                                            strAdjustedProdAmt, strItemStatus, strAdjustedProdAmt, strQtySold, StringTable.GetString(-1302975834),
                                            StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), strQtyRequested, strQtyReturned,
                                            String.Empty, strOrderItemTaxAmt, strOrderItemTaxAmt)
                                    Catch ex As Exception
                                        logEntry.Timestamp = Now
                                        logEntry.Level = LogLevel.ERRORS
                                        logEntry.Source = StringTable.GetString(-1303062050)
                                        logEntry.Message = StringTable.GetString(-1303060958) & ex.Message
                                        integrationLog.Log(logEntry)
                                        DataAccess2.ErrorOccurred = True
                                    End Try
                                    ' SaveRecord runs after the Try, so it is written even when
                                    ' the line insert threw. The flag set there still fails the
                                    ' order afterwards.
                                    SqlDataAccess.SaveRecord(strDocumentId, (iItem + 1).ToString(), StringTable.GetString(-1302962915), String.Empty, String.Empty, String.Empty, StringTable.GetString(-1303107263), StringTable.GetString(-1303107271), StringTable.GetString(-1303107280), StringTable.GetString(-1302965345), strProdQty, strProdUnitPrice, strGridDim1, strGridDim2, strGridDim3)
                                    If DataAccess2.ExecuteWithRetryAudit(strItemLookup) Then
                                        ' Only items for which ExecuteWithRetryAudit holds get the
                                        ' extended record, with the grid dimensions and the
                                        ' quantity in several fields.
                                        SqlDataAccess.SaveRecordExtended(strDocumentId, (iItem + 1).ToString(), strGridDim1, strGridDim2, strGridDim3, strProdQty, strProdQty, StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), strProdQty, StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), StringTable.GetString(-1302975834), strProdQty, StringTable.GetString(-1302975834))
                                    End If
                                    ' Example: a unit price of 10 with a discounted price of 8
                                    ' gives 20 percent. A zero unit price gives 0 instead of
                                    ' dividing by zero.
                                    If CDec(strProdUnitPrice) > 0 Then
                                        decDiscountPct = (CDec(strProdUnitPrice) - CDec(strProductDiscountPrice)) * 100D / CDec(strProdUnitPrice)
                                    Else
                                        decDiscountPct = 0
                                    End If
                                    ' The line discount amount is the reduction per unit times the
                                    ' quantity: (10 − 8) × 3 = 6.
                                    If decCouponAmount <> 0 Then
                                        iDetailNumber = SqlDataAccess.GetNextNumber(strDocumentId)
                                        ' Each line's discount row carries its line number, the
                                        ' discount amount and the percentage computed just above.
                                        SqlDataAccess.InsertDetailRecord(strDocumentId, iDetailNumber.ToString(), (iItem + 1).ToString(), StringTable.GetString(-1303096106), StringTable.GetString(-1303096132), StringTable.GetString(-1302960420), (CDec(strProdUnitPrice) - CDec(strProductDiscountPrice)) * CDec(strProdQty), decDiscountPct, 0D)
                                    End If
                                    SqlDataAccess.UpdateBalance(strDocumentId, decCostTotal)
                                    decCostTotal = 0

                                    ' Loyalty lines are built only for lines that were actually
                                    ' written, one main and, in dual mode, one mirror per line.
                                    If DataAccess2.Config.TrackLoyalty Then
                                        mirrorSaleLine = New LoyaltyStore.SaleLine()
                                        saleLine = New LoyaltyStore.SaleLine()
                                        priceLine = New SalesLine()
                                        ' Gridded items get their price record with the grid
                                        ' dimensions; other items get it without them.
                                        If DataAccess2.ExecuteWithRetryAudit(strItemLookup) Then
                                            ' Both price record calls use a quantity of 1, today's
                                            ' date, the line unit, the line location, the customer
                                            ' and a string-table value. The gridded call adds the
                                            ' three dimensions.
                                            priceLine = PriceSync.CreatePriceRecordWithCodes(DataAccess2.Config.StoreId, strCustomerNumber, strItemLookup, 1D, strUnit, strItemLocation, Today, strGridDim1, strGridDim2, strGridDim3, StringTable.GetString(-1302975834))
                                        Else
                                            priceLine = PriceSync.CreatePriceRecord(DataAccess2.Config.StoreId, strCustomerNumber, strItemLookup, 1D, strUnit, strItemLocation, Today, StringTable.GetString(-1302975834))
                                        End If
                                        ' Sale lines point at their own document: the main line at
                                        ' the main id, the mirror line at the mirror id.
                                        saleLine.ReceiptId = CLng(strDocumentId)
                                        If DataAccess2.Config.DualDocumentMode Then
                                            mirrorSaleLine.ReceiptId = CLng(strMirrorDocumentId)
                                        End If
                                        If Math.Abs(priceLine.Weight) > 0 Then
                                            If DataAccess2.Config.DualDocumentMode Then
                                                mirrorSaleLine.Amount = 0D
                                            End If
                                        ElseIf Math.Abs(priceLine.Rate) > 0 Then
                                            If DataAccess2.Config.DualDocumentMode Then
                                                mirrorSaleLine.Amount = 0D
                                            End If
                                        ElseIf DataAccess2.Config.DualDocumentMode Then
                                            mirrorSaleLine.Amount = 0D
                                        End If
                                        ' The main sale line's amount is always zero, whatever the
                                        ' price record holds.
                                        saleLine.Amount = 0D
                                        If DataAccess2.Config.DualDocumentMode Then
                                            mirrorSaleLine.ItemCode = iItem + 1
                                            mirrorSaleLine.Discount = 0D
                                            ' An empty price status is replaced by a string-table
                                            ' value before it becomes the line description. The
                                            ' main line below repeats this test.
                                            If priceLine.Status Is Nothing Or Len(priceLine.Status) = 0 Then
                                                priceLine.Status = StringTable.GetString(-1302981981)
                                            End If
                                            mirrorSaleLine.Description = priceLine.Status
                                            mirrorSaleLine.Tag = priceLine.Category
                                            mirrorSaleLine.Units = priceLine.Department
                                            mirrorSaleLine.Category = priceLine.Comment
                                            mirrorSaleLine.Rank = priceLine.Count
                                            If DataAccess2.Config.TrackLoyalty Then
                                                mirrorSaleBatch.Lines(iMirrorSaleLineIndex) = mirrorSaleLine
                                                iMirrorSaleLineIndex = iMirrorSaleLineIndex + 1
                                            End If
                                        End If
                                        ' The sale line's item code is the order line number, so
                                        ' loyalty lines and order lines match by position.
                                        saleLine.ItemCode = iItem + 1
                                        saleLine.Discount = 0D
                                        If priceLine.Status Is Nothing Or Len(priceLine.Status) = 0 Then
                                            priceLine.Status = StringTable.GetString(-1302981981)
                                        End If
                                        saleLine.Description = priceLine.Status
                                        saleLine.Tag = priceLine.Category
                                        saleLine.Units = priceLine.Department
                                        saleLine.Category = priceLine.Comment
                                        saleLine.Rank = priceLine.Count
                                        If DataAccess2.Config.TrackLoyalty Then
                                            saleBatch.Lines(iSaleLineIndex) = saleLine
                                            iSaleLineIndex = iSaleLineIndex + 1
                                        End If
                                    End If
                                Else
                                    ' Moving the loop variable to the last index makes Next end
                                    ' the loop after this pass. So the first item that cannot be
                                    ' resolved stops every later line from being read. The error
                                    ' flag set here sends the whole order down the
                                    ' delete-and-reject path once the loop is done.
                                    iItem = iItemCount - 1
                                    DataAccess2.ErrorOccurred = True
                                    strOrderStatus = StringTable.GetString(-1303060982) & strItemLookup
                                    logEntry.Timestamp = Now
                                    logEntry.Level = LogLevel.ERRORS
                                    logEntry.Message = StringTable.GetString(-1303107288) & strItemLookup & StringTable.GetString(-1303107300) & strOrderID & StringTable.GetString(-1303107321)
                                    integrationLog.Log(logEntry)
                                End If
                                ' GetCountByKey2 is called for every item the loop reads, written
                                ' or not, with that item's final lookup key.
                                DataAccess2.GetCountByKey2(strItemLookup)
                            Next
                        End If

                        ' Payment, charge and total rows are all written inside one Try. Any
                        ' exception flags the order as failed, so both documents are deleted
                        ' below.
                        If Not DataAccess2.ErrorOccurred Then
                            Try
                                ' This payment block runs for the first payment mode only in dual
                                ' mode. With that payment mode in single-document mode, no payment
                                ' rows are written here.
                                If DataAccess2.Config.PaymentMode = StringTable.GetString(-1302963051) And DataAccess2.Config.DualDocumentMode Then
                                    ' The card payment covers what remains after gift card and
                                    ' loyalty: 100 − 15 − 5 = 80. It is written only when nonzero,
                                    ' on both documents with matching amounts.
                                    If Val(strTotalAmount) - Math.Abs(Val(strGiftCardAmount)) - CDbl(decLoyaltyAmount) <> 0 Then
                                        ' Main and mirror each take their own next sequence
                                        ' number. The payment date comes from FetchLastDate on the
                                        ' order date, in short date form.
                                        SqlDataAccess.InsertFullRecord(strDocumentId, DataAccess2.GetNextSequence(strDocumentId).ToString(), String.Empty, SqlDataAccess.QueryTextFiltered(strPaymentCode), (CDec(strTotalAmount) - Math.Abs(CDec(strGiftCardAmount)) - decLoyaltyAmount).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), strPaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), (CDec(strTotalAmount) - Math.Abs(CDec(strGiftCardAmount)) - decLoyaltyAmount).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(strPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                        SqlDataAccess.InsertFullRecord(strMirrorDocumentId, DataAccess2.GetNextSequence(strMirrorDocumentId).ToString(), String.Empty, SqlDataAccess.QueryTextFiltered(strPaymentCode), (CDec(strTotalAmount) - Math.Abs(CDec(strGiftCardAmount)) - decLoyaltyAmount).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strMirrorDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), strPaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), (CDec(strTotalAmount) - Math.Abs(CDec(strGiftCardAmount)) - decLoyaltyAmount).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(strPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                        ' The mirror index row is written before the main one.
                                        ' Each row carries the total minus the gift card, then
                                        ' that amount minus loyalty. Example: 100, 15 and 5 give
                                        ' 85 and 80.
                                        SqlDataAccess.InsertRecord(strMirrorDocumentId, DataAccess2.GetNextIndex(strMirrorDocumentId).ToString(), StringTable.GetString(-1303097311), (CDec(strTotalAmount) - Math.Abs(CDec(strGiftCardAmount))).ToString(), (CDec(strTotalAmount) - Math.Abs(CDec(strGiftCardAmount)) - decLoyaltyAmount).ToString(), StringTable.GetString(-1302975834))
                                        SqlDataAccess.InsertRecord(strDocumentId, DataAccess2.GetNextIndex(strDocumentId).ToString(), StringTable.GetString(-1303096217), (CDec(strTotalAmount) - Math.Abs(CDec(strGiftCardAmount))).ToString(), (CDec(strTotalAmount) - Math.Abs(CDec(strGiftCardAmount)) - decLoyaltyAmount).ToString(), StringTable.GetString(-1302975834))
                                    End If

                                    ' Gift card handling depends on the external provider. With
                                    ' the provider inactive, GiftCardValidator checks the card;
                                    ' with it active, PageRemover does. A gift amount without a
                                    ' card number is posted as a gift certificate instead.
                                    If Math.Abs(Val(strGiftCardAmount)) <> 0 And Len(strGiftCardNumber) > 0 And Not PageRemover.IsProviderActive(DataAccess2.Config.GiftCardProvider) Then
                                        ' Both validator calls receive the trimmed card number,
                                        ' and the balance check uses the absolute gift amount.
                                        If GiftCardValidator.IsValidCard(Trim(strGiftCardNumber)) And GiftCardValidator.HasSufficientBalance(Trim(strGiftCardNumber), Math.Abs(CDec(strGiftCardAmount))) Then
                                            SqlDataAccess.InsertFullRecord(strDocumentId, DataAccess2.GetNextSequence(strDocumentId).ToString(), strGiftCardNumber, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.GiftCardPaymentCode), Math.Abs(CDec(strGiftCardAmount)).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.GiftCardPaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.GiftCardPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                            SqlDataAccess.InsertFullRecord(strMirrorDocumentId, DataAccess2.GetNextSequence(strMirrorDocumentId).ToString(), strGiftCardNumber, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.GiftCardPaymentCode), Math.Abs(CDec(strGiftCardAmount)).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strMirrorDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.GiftCardPaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.GiftCardPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                            SqlDataAccess.InsertRecord(strDocumentId, DataAccess2.GetNextIndex(strDocumentId).ToString(), StringTable.GetString(-1303096217), Math.Abs(CDec(strGiftCardAmount)).ToString(), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1302975834))
                                            SqlDataAccess.InsertRecord(strMirrorDocumentId, DataAccess2.GetNextIndex(strMirrorDocumentId).ToString(), StringTable.GetString(-1303097311), Math.Abs(CDec(strGiftCardAmount)).ToString(), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1302975834))
                                        ElseIf Not GiftCardValidator.IsValidCard(Trim(strGiftCardNumber)) Then
                                            DataAccess2.ErrorOccurred = True
                                            logEntry.Timestamp = Now
                                            logEntry.Level = LogLevel.ERRORS
                                            logEntry.Message = StringTable.GetString(-1303060765) & strGiftCardNumber & StringTable.GetString(-1303107300) & strOrderID & StringTable.GetString(-1303107321)
                                            integrationLog.Log(logEntry)
                                            strOrderStatus = StringTable.GetString(-1303060780)
                                        ElseIf Not GiftCardValidator.HasSufficientBalance(Trim(strGiftCardNumber), Math.Abs(CDec(strGiftCardAmount))) Then
                                            DataAccess2.ErrorOccurred = True
                                            logEntry.Timestamp = Now
                                            logEntry.Level = LogLevel.ERRORS
                                            logEntry.Message = StringTable.GetString(-1303060765) & strGiftCardNumber & StringTable.GetString(-1303060804) & strOrderID & StringTable.GetString(-1303107321)
                                            integrationLog.Log(logEntry)
                                            strOrderStatus = StringTable.GetString(-1303060847)
                                        End If
                                    ElseIf Math.Abs(Val(strGiftCardAmount)) <> 0 And Not PageRemover.IsProviderActive(DataAccess2.Config.GiftCardProvider) And Not DataAccess2.Config.MapCardTypes Then
                                        SqlDataAccess.InsertFullRecord(strDocumentId, DataAccess2.GetNextSequence(strDocumentId).ToString(), String.Empty, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.GiftCertificatePaymentCode), Math.Abs(CDec(strGiftCardAmount)).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.GiftCertificatePaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.GiftCertificatePaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                        SqlDataAccess.InsertFullRecord(strMirrorDocumentId, DataAccess2.GetNextSequence(strMirrorDocumentId).ToString(), String.Empty, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.GiftCertificatePaymentCode), Math.Abs(CDec(strGiftCardAmount)).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strMirrorDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.GiftCertificatePaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.GiftCertificatePaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                        SqlDataAccess.InsertRecord(strDocumentId, DataAccess2.GetNextIndex(strDocumentId).ToString(), StringTable.GetString(-1303096217), Math.Abs(CDec(strGiftCardAmount)).ToString(), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1302975834))
                                        SqlDataAccess.InsertRecord(strMirrorDocumentId, DataAccess2.GetNextIndex(strMirrorDocumentId).ToString(), StringTable.GetString(-1303097311), Math.Abs(CDec(strGiftCardAmount)).ToString(), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1302975834))
                                    ElseIf Math.Abs(Val(strGiftCardAmount)) <> 0 And Not PageRemover.IsProviderActive(DataAccess2.Config.GiftCardProvider) And DataAccess2.Config.MapCardTypes Then
                                        ' Under card mapping, a gift amount below the total is
                                        ' posted with the gift certificate code. An amount equal
                                        ' to or above the total is posted with the mapped card
                                        ' code.
                                        If Val(strGiftCardAmount) < Val(strTotalAmount) Then
                                            SqlDataAccess.InsertFullRecord(strDocumentId, DataAccess2.GetNextSequence(strDocumentId).ToString(), String.Empty, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.GiftCertificatePaymentCode), Math.Abs(CDec(strGiftCardAmount)).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.GiftCertificatePaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.GiftCertificatePaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                            SqlDataAccess.InsertFullRecord(strMirrorDocumentId, DataAccess2.GetNextSequence(strMirrorDocumentId).ToString(), String.Empty, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.GiftCertificatePaymentCode), Math.Abs(CDec(strGiftCardAmount)).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strMirrorDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.GiftCertificatePaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.GiftCertificatePaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                            SqlDataAccess.InsertRecord(strDocumentId, DataAccess2.GetNextIndex(strDocumentId).ToString(), StringTable.GetString(-1303096217), Math.Abs(CDec(strGiftCardAmount)).ToString(), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1302975834))
                                            SqlDataAccess.InsertRecord(strMirrorDocumentId, DataAccess2.GetNextIndex(strMirrorDocumentId).ToString(), StringTable.GetString(-1303097311), Math.Abs(CDec(strGiftCardAmount)).ToString(), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1302975834))
                                        Else
                                            SqlDataAccess.InsertFullRecord(strDocumentId, DataAccess2.GetNextSequence(strDocumentId).ToString(), String.Empty, SqlDataAccess.QueryTextFiltered(strPaymentCode), Math.Abs(CDec(strGiftCardAmount)).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), strPaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(strPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                            SqlDataAccess.InsertFullRecord(strMirrorDocumentId, DataAccess2.GetNextSequence(strMirrorDocumentId).ToString(), String.Empty, SqlDataAccess.QueryTextFiltered(strPaymentCode), Math.Abs(CDec(strGiftCardAmount)).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strMirrorDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), strPaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(strPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                            SqlDataAccess.InsertRecord(strDocumentId, DataAccess2.GetNextIndex(strDocumentId).ToString(), StringTable.GetString(-1303096217), Math.Abs(CDec(strGiftCardAmount)).ToString(), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1302975834))
                                            SqlDataAccess.InsertRecord(strMirrorDocumentId, DataAccess2.GetNextIndex(strMirrorDocumentId).ToString(), StringTable.GetString(-1303097311), Math.Abs(CDec(strGiftCardAmount)).ToString(), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1302975834))
                                        End If
                                    End If

                                    ' This block needs an active provider, which every branch of
                                    ' the block above excludes. So at most one of the two blocks
                                    ' writes gift rows for an order.
                                    If Math.Abs(Val(strGiftCardAmount)) <> 0 And Len(strGiftCardNumber) > 0 And PageRemover.IsProviderActive(DataAccess2.Config.GiftCardProvider) Then
                                        If PageRemover.IsValidCard(Trim(strGiftCardNumber)) And PageRemover.CanRedeem(Trim(strGiftCardNumber), Math.Abs(CDec(strGiftCardAmount))) Then
                                            SqlDataAccess.InsertFullRecord(strDocumentId, DataAccess2.GetNextSequence(strDocumentId).ToString(), strGiftCardNumber, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.GiftCardPaymentCode), Math.Abs(CDec(strGiftCardAmount)).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.GiftCardPaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.GiftCardPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                            SqlDataAccess.InsertFullRecord(strMirrorDocumentId, DataAccess2.GetNextSequence(strMirrorDocumentId).ToString(), strGiftCardNumber, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.GiftCardPaymentCode), Math.Abs(CDec(strGiftCardAmount)).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strMirrorDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.GiftCardPaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.GiftCardPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                            SqlDataAccess.InsertRecord(strDocumentId, DataAccess2.GetNextIndex(strDocumentId).ToString(), StringTable.GetString(-1303096217), Math.Abs(CDec(strGiftCardAmount)).ToString(), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1302975834))
                                            SqlDataAccess.InsertRecord(strMirrorDocumentId, DataAccess2.GetNextIndex(strMirrorDocumentId).ToString(), StringTable.GetString(-1303097311), Math.Abs(CDec(strGiftCardAmount)).ToString(), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1302975834))
                                        ElseIf Not PageRemover.IsValidCard(Trim(strGiftCardNumber)) Then
                                            DataAccess2.ErrorOccurred = True
                                            logEntry.Timestamp = Now
                                            logEntry.Level = LogLevel.ERRORS
                                            logEntry.Message = StringTable.GetString(-1303061125) & strGiftCardNumber & StringTable.GetString(-1303107300) & strOrderID & StringTable.GetString(-1303107321)
                                            integrationLog.Log(logEntry)
                                            strOrderStatus = StringTable.GetString(-1303061140) & strGiftCardNumber
                                        ElseIf Not PageRemover.CanRedeem(Trim(strGiftCardNumber), Math.Abs(CDec(strGiftCardAmount))) Then
                                            DataAccess2.ErrorOccurred = True
                                            logEntry.Timestamp = Now
                                            logEntry.Level = LogLevel.ERRORS
                                            logEntry.Message = StringTable.GetString(-1303061125) & strGiftCardNumber & StringTable.GetString(-1303060804) & strOrderID & StringTable.GetString(-1303107321)
                                            integrationLog.Log(logEntry)
                                            strOrderStatus = StringTable.GetString(-1303060847)
                                        End If
                                    ElseIf Math.Abs(Val(strGiftCardAmount)) <> 0 And PageRemover.IsProviderActive(DataAccess2.Config.GiftCardProvider) Then
                                        SqlDataAccess.InsertFullRecord(strDocumentId, DataAccess2.GetNextSequence(strDocumentId).ToString(), String.Empty, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.GiftCertificatePaymentCode), Math.Abs(CDec(strGiftCardAmount)).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.GiftCertificatePaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.GiftCertificatePaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                        SqlDataAccess.InsertFullRecord(strMirrorDocumentId, DataAccess2.GetNextSequence(strMirrorDocumentId).ToString(), String.Empty, SqlDataAccess.QueryTextFiltered(DataAccess2.Config.GiftCertificatePaymentCode), Math.Abs(CDec(strGiftCardAmount)).ToString(), DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strMirrorDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), DataAccess2.Config.GiftCertificatePaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(DataAccess2.Config.GiftCertificatePaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                        SqlDataAccess.InsertRecord(strDocumentId, DataAccess2.GetNextIndex(strDocumentId).ToString(), StringTable.GetString(-1303096217), Math.Abs(CDec(strGiftCardAmount)).ToString(), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1302975834))
                                        SqlDataAccess.InsertRecord(strMirrorDocumentId, DataAccess2.GetNextIndex(strMirrorDocumentId).ToString(), StringTable.GetString(-1303097311), Math.Abs(CDec(strGiftCardAmount)).ToString(), Math.Abs(CDec(strGiftCardAmount)).ToString(), StringTable.GetString(-1302975834))
                                    End If
                                ElseIf DataAccess2.Config.PaymentMode = StringTable.GetString(-1303096008) Then
                                    ' Each payment row is written to both documents. An unknown
                                    ' payment code fails the order, but the remaining rows are
                                    ' still processed.
                                    For iPayment = 0 To paymentTable.Rows.Count - 1
                                        strPaymentCode = paymentTable.Rows(iPayment)(StringTable.GetString(-1302976396)).ToString()
                                        strPaymentAmount = paymentTable.Rows(iPayment)(StringTable.GetString(-1303087930)).ToString()
                                        ' RecordExists decides whether the row's code is a known
                                        ' payment code. An unknown code writes nothing for that
                                        ' row.
                                        If DataAccess2.RecordExists(strPaymentCode) Then
                                            ' The main document's full record and index row share
                                            ' one sequence number. For the mirror, the full record
                                            ' fetches its own number after iPaymentLine is taken,
                                            ' and only the index row uses iPaymentLine.
                                            iPaymentLine = DataAccess2.GetNextSequence(strDocumentId)
                                            SqlDataAccess.InsertFullRecord(strDocumentId, iPaymentLine.ToString(), String.Empty, SqlDataAccess.QueryTextFiltered(strPaymentCode), strPaymentAmount, DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), strPaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), strPaymentAmount, StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(strPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                            SqlDataAccess.InsertRecord(strDocumentId, iPaymentLine.ToString(), StringTable.GetString(-1303096217), strPaymentAmount, strPaymentAmount, StringTable.GetString(-1302975834))
                                            iPaymentLine = DataAccess2.GetNextSequence(strMirrorDocumentId)
                                            SqlDataAccess.InsertFullRecord(strMirrorDocumentId, DataAccess2.GetNextSequence(strMirrorDocumentId).ToString(), String.Empty, SqlDataAccess.QueryTextFiltered(strPaymentCode), strPaymentAmount, DataAccess2.Config.StoreId, StringTable.GetString(-1302981981), DataAccess2.Config.StationId, StringTable.GetString(-1302981981), strMirrorDocumentNumber, StringTable.GetString(-1302981981), StringTable.GetString(-1303114138), strPaymentCode, SqlDataAccess.FetchLastDate(strOrderDate).ToShortDateString(), StringTable.GetString(-1302981981), strPaymentAmount, StringTable.GetString(-1303096099), StringTable.GetString(-1302981981), String.Empty, SqlDataAccess.QueryNameFiltered(strPaymentCode), StringTable.GetString(-1303096217), DataAccess2.Config.CurrencyCode, String.Empty, StringTable.GetString(-1303060748), StringTable.GetString(-1303060748), String.Empty, String.Empty, String.Empty, String.Empty)
                                            SqlDataAccess.InsertRecord(strMirrorDocumentId, iPaymentLine.ToString(), StringTable.GetString(-1303097311), strPaymentAmount, strPaymentAmount, StringTable.GetString(-1302975834))
                                        Else
                                            DataAccess2.ErrorOccurred = True
                                            logEntry.Timestamp = Now
                                            logEntry.Level = LogLevel.CRITICAL
                                            logEntry.Message = StringTable.GetString(-1303061161) & strPaymentCode & StringTable.GetString(-1303061177)
                                            integrationLog.Log(logEntry)
                                        End If
                                    Next
                                End If

                                Try
                                    ' Shipping and misc fee percentages are taken relative to the
                                    ' product amount. A zero or unreadable amount gives 0 instead
                                    ' of an exception. Example: shipping 10 on a product amount of
                                    ' 200 is 5 percent.
                                    decShippingPct = CDec(strShipAmount) * 100D / CDec(strProductAmount)
                                Catch ex As Exception
                                    decShippingPct = 0
                                End Try
                                ' When shipping and the misc fee share a charge code, they are
                                ' written as one charge: 10 + 2 on 200 gives 6 percent. Otherwise
                                ' the misc fee gets its own charge, but only when it is positive.
                                If DataAccess2.Config.ShippingChargeCode = DataAccess2.Config.MiscFeeChargeCode Then
                                    Try
                                        decShippingPct = (CDec(strShipAmount) + CDec(strMiscFee)) * 100D / CDec(strProductAmount)
                                    Catch ex As Exception
                                        decShippingPct = 0
                                    End Try
                                    ' The shared-code charge carries shipping plus misc fee. CInt
                                    ' converts the configured code, and a conversion error goes to
                                    ' the outer handler, which fails the order.
                                    SqlDataAccess.InsertTransaction(CLng(strDocumentId), StringTable.GetString(-1303096217), CInt(DataAccess2.Config.ShippingChargeCode), StringTable.GetString(-1302960420), CDec(strShipAmount) + CDec(strMiscFee), decShippingPct, 0D)
                                Else
                                    Try
                                        decShippingPct = CDec(strShipAmount) * 100D / CDec(strProductAmount)
                                    Catch ex As Exception
                                        decShippingPct = 0
                                    End Try
                                    Try
                                        decMiscFeePct = CDec(strMiscFee) * 100D / CDec(strProductAmount)
                                    Catch ex As Exception
                                        decMiscFeePct = 0
                                    End Try
                                    SqlDataAccess.InsertTransaction(CLng(strDocumentId), StringTable.GetString(-1303096217), CInt(DataAccess2.Config.ShippingChargeCode), StringTable.GetString(-1302960420), CDec(strShipAmount), decShippingPct, 0D)
                                    ' A zero or negative misc fee writes no separate charge row.
                                    If decMiscFee > 0 Then
                                        SqlDataAccess.InsertTransaction(CLng(strDocumentId), StringTable.GetString(-1303096217), CInt(DataAccess2.Config.MiscFeeChargeCode), StringTable.GetString(-1302960420), CDec(strMiscFee), decMiscFeePct, 0D)
                                    End If
                                End If
                                ' From here on the misc fee variables no longer hold the web
                                ' shop's value. The imported-order record and the reject report
                                ' read the fee from the fetched order.
                                strMiscFee = StringTable.GetString(-1302975834)
                                decMiscFee = 0
                                decShippingPct = 0
                                decMiscFeePct = 0

                                orderTotal.ShippingLevel1 = 0D
                                orderTotal.ShippingLevel2 = 0D
                                orderTotal.ShippingLevel3 = 0D
                                orderTotal.ShippingLevel4 = 0D
                                orderTotal.ShippingLevel5 = 0D
                                ' The shipping amount goes into the one level whose string-table
                                ' value equals the configured shipping charge code. Any other code
                                ' leaves all five levels at zero.
                                If DataAccess2.Config.TrackShippingLevels Then
                                    ' LoadFromOrder fills the totals object from the fetched order
                                    ' before the levels and amounts below are set.
                                    orderTotal.LoadFromOrder(vGetNewOrdersResponse, iLoop)
                                    strShippingLevel = DataAccess2.Config.ShippingChargeCode
                                    Select Case strShippingLevel
                                        Case StringTable.GetString(-1302965345)
                                            orderTotal.ShippingLevel1 = CDec(strShipAmount)
                                        Case StringTable.GetString(-1302975842)
                                            orderTotal.ShippingLevel2 = CDec(strShipAmount)
                                        Case StringTable.GetString(-1302965827)
                                            orderTotal.ShippingLevel3 = CDec(strShipAmount)
                                        Case StringTable.GetString(-1302975850)
                                            orderTotal.ShippingLevel4 = CDec(strShipAmount)
                                        Case StringTable.GetString(-1302975858)
                                            orderTotal.ShippingLevel5 = CDec(strShipAmount)
                                    End Select
                                End If
                                orderTotal.OrderKey = CLng(strDocumentId)
                                orderTotal.DocumentType = StringTable.GetString(-1303096217)
                                ' Gross and net merchandise start from the same calculation on the
                                ' fetched order. Only net can be reduced by the coupon.
                                orderTotal.GrossMerchandise = orderTotal.CalculateMerchandiseTotal(vGetNewOrdersResponse, iLoop)
                                orderTotal.NetMerchandise = orderTotal.CalculateMerchandiseTotal(vGetNewOrdersResponse, iLoop)
                                ' The coupon reduces net merchandise only when it is positive,
                                ' smaller than net merchandise, and the item type matches.
                                ' strItemTransactionType here is the type of the last item read by
                                ' the line loop.
                                If strItemTransactionType = StringTable.GetString(-1303096028) And Math.Abs(decDiscountAmount) > 0 And Math.Abs(decDiscountAmount) < orderTotal.NetMerchandise Then
                                    orderTotal.NetMerchandise = orderTotal.NetMerchandise - Math.Abs(decDiscountAmount)
                                End If
                                ' All three fees are zero, so the misc fee is not part of this
                                ' record's grand total.
                                orderTotal.Fee1 = 0D
                                orderTotal.Fee2 = 0D
                                orderTotal.Fee3 = 0D
                                orderTotal.DiscountTotal = orderTotal.CalculateDiscount(vGetNewOrdersResponse, iLoop)
                                ' Each of the four tax levels receives the full order tax.
                                orderTotal.TaxAmount1 = CDec(strTaxAmount)
                                orderTotal.TaxAmount2 = CDec(strTaxAmount)
                                orderTotal.TaxAmount3 = CDec(strTaxAmount)
                                orderTotal.TaxAmount4 = CDec(strTaxAmount)
                                ' This grand total leaves out tax.
                                orderTotal.GrandTotal = orderTotal.NetMerchandise + orderTotal.ShippingLevel1 + orderTotal.ShippingLevel2 + orderTotal.ShippingLevel3 + orderTotal.ShippingLevel4 + orderTotal.ShippingLevel5 + orderTotal.Fee1 + orderTotal.Fee2 + orderTotal.Fee3
                                ' A gift card or payment-code failure earlier in this Try blocks
                                ' LoadRecord. The order then ends on the delete-and-reject path.
                                If Not DataAccess2.ErrorOccurred Then
                                    SqlDataAccess.LoadRecord(DataAccess2.Config.UserId, orderTotal)
                                End If
                            Catch ex As Exception
                                DataAccess2.ErrorOccurred = True
                                logEntry.Timestamp = Now
                                logEntry.Level = LogLevel.CRITICAL
                                logEntry.Message = ex.Message
                                integrationLog.Log(logEntry)
                            End Try
                        End If

                        ' On success the status sent back is the document number. In dual mode it
                        ' is the mirror and main numbers joined together.
                        If Not DataAccess2.ErrorOccurred Then
                            If DataAccess2.Config.DualDocumentMode Then
                                strOrderStatus = strMirrorDocumentNumber & StringTable.GetString(-1302866105) & strDocumentNumber
                            Else
                                strOrderStatus = strDocumentNumber
                            End If
                            If DataAccess2.Config.ConfirmOrders Then
                                ' The transaction id is passed twice, as the first and third
                                ' arguments, with the status between them.
                                strConfirmResult = SqlDataAccess.ConfirmOrders(strOrderTransactionID, strOrderStatus, strOrderTransactionID)
                                ' The web shop's answer must equal the status plus the fixed
                                ' suffix; only then is the order recorded and posted. Any other
                                ' answer deletes both documents, so a refused confirmation undoes
                                ' the import.
                                If strConfirmResult = strOrderStatus & StringTable.GetString(-1302915901) Then
                                    logEntry.Timestamp = Now
                                    logEntry.Level = LogLevel.EVENTS
                                    logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303107114) & strOrderStatus
                                    integrationLog.Log(logEntry)
                                    If DataAccess2.Config.EmailEnabled And DataAccess2.Config.EmailOnSuccess Then
                                        ' The success mail names the web order and the main
                                        ' document number.
                                        DataAccess2.SendMail(DataAccess2.Config.EmailFrom, DataAccess2.Config.EmailTo, StringTable.GetString(-1303107141) & strOrderID & StringTable.GetString(-1303107168), StringTable.GetString(-1303107141) & strOrderID & StringTable.GetString(-1303107182) & strDocumentNumber)
                                    End If
                                    ' The imported-order record stores the adjusted total and the
                                    ' raw coupon text converted with CDec, so the coupon keeps the
                                    ' sign the web shop sent. The misc fee is read from the
                                    ' fetched order.
                                    AppState.RecordImportedOrder(strOrderTransactionID, strTransactionType, strOrderID, strCustOrdID, strStoreID, strOrderDate, strChargeDate, strShipMethod, strCardType, CDec(strTaxAmount), CDec(strShipAmount), CDec(strProductAmount), CDec(strCouponAmount), CDec(strTotalAmount), strGiftMessage, strWebStoreID, strOrderStatus, strInfo, CDec(vGetNewOrdersResponse.GetNewOrdersResult(iLoop).miscFeeAmount))
                                    logEntry.Timestamp = Now
                                    logEntry.Level = LogLevel.EVENTS
                                    logEntry.Message = StringTable.GetString(-1303107486) & strOrderTransactionID & StringTable.GetString(-1303107516) & strOrderStatus & StringTable.GetString(-1303107543) & strOrderTransactionID & StringTable.GetString(-1303107553) & strConfirmResult
                                    integrationLog.Log(logEntry)
                                    logEntry.Timestamp = Now
                                    logEntry.Level = LogLevel.INFORMATIONAL
                                    ' These three entries keep the informational level and the
                                    ' timestamp of the first one, and only their messages change.
                                    logEntry.Message = StringTable.GetString(-1303061204) & DataAccess2.Config.DualDocumentMode.ToString()
                                    integrationLog.Log(logEntry)
                                    logEntry.Message = StringTable.GetString(-1303061229) & DataAccess2.Config.ProcessAfterImport.ToString()
                                    integrationLog.Log(logEntry)
                                    logEntry.Message = StringTable.GetString(-1303060997) & DataAccess2.Config.ProcessSecondary.ToString()
                                    integrationLog.Log(logEntry)
                                    ' The mirror document is processed before the main one, going
                                    ' through the same steps in the same order.
                                    If DataAccess2.Config.DualDocumentMode Then
                                        If DataAccess2.Config.ProcessAfterImport Then
                                            ' Each document goes through the same sequence:
                                            ' processing, a post procedure when the named record
                                            ' is active, a status update, secondary processing,
                                            ' and a post procedure when it is pending.
                                            SqlDataAccess.ProcessRecord(CLng(strMirrorDocumentId))
                                        End If
                                        If DataAccess2.Config.RunPostProcedure AndAlso DataAccess2.HasActiveRecord(StringTable.GetString(-1303061022)) Then
                                            DataAccess2.ExecuteProcedureLogged(StringTable.GetString(-1303061022), CLng(strMirrorDocumentId), StringTable.GetString(-1302981981), False)
                                        End If
                                        ' The status update runs for each document, whatever the
                                        ' processing settings are.
                                        SqlDataAccess.UpdateRecordStatus(CLng(strMirrorDocumentId), StringTable.GetString(-1302981981), False)
                                        If DataAccess2.Config.ProcessSecondary Then
                                            SqlDataAccess.ProcessRecordSecondary(CLng(strMirrorDocumentId))
                                        End If
                                        If DataAccess2.Config.RunPostProcedure AndAlso DataAccess2.HasPendingRecord(StringTable.GetString(-1303061022)) Then
                                            DataAccess2.ExecuteProcedureAudited(StringTable.GetString(-1303061022), CLng(strMirrorDocumentId), StringTable.GetString(-1302981981), False)
                                        End If
                                    End If
                                    If DataAccess2.Config.ProcessAfterImport Then
                                        SqlDataAccess.ProcessRecord(CLng(strDocumentId))
                                    End If
                                    If DataAccess2.Config.RunPostProcedure AndAlso DataAccess2.HasActiveRecord(StringTable.GetString(-1303061022)) Then
                                        DataAccess2.ExecuteProcedureLogged(StringTable.GetString(-1303061022), CLng(strDocumentId), StringTable.GetString(-1302981981), False)
                                    End If
                                    SqlDataAccess.UpdateRecordStatus(CLng(strDocumentId), StringTable.GetString(-1302981981), False)
                                    If DataAccess2.Config.ProcessSecondary Then
                                        SqlDataAccess.ProcessRecordSecondary(CLng(strDocumentId))
                                    End If
                                    If DataAccess2.Config.RunPostProcedure AndAlso DataAccess2.HasPendingRecord(StringTable.GetString(-1303061022)) Then
                                        DataAccess2.ExecuteProcedureAudited(StringTable.GetString(-1303061022), CLng(strDocumentId), StringTable.GetString(-1302981981), False)
                                    End If
                                    ' After both documents are processed, LogEvent records the
                                    ' customer number and the main document number.
                                    DataAccess2.LogEvent(strCustomerNumber, strDocumentNumber)
                                Else
                                    logEntry.Timestamp = Now
                                    logEntry.Level = LogLevel.EVENTS
                                    logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303061045) & strMirrorDocumentNumber
                                    integrationLog.Log(logEntry)
                                    logEntry.Level = LogLevel.EVENTS
                                    logEntry.Message = strConfirmResult
                                    integrationLog.Log(logEntry)
                                    ' A refused confirmation deletes both documents and logs the
                                    ' mirror number. The order is neither recorded as imported nor
                                    ' processed.
                                    SqlDataAccess.DeleteRecord(CLng(strMirrorDocumentId))
                                    SqlDataAccess.DeleteRecord(CLng(strDocumentId))
                                    logEntry.Timestamp = Now
                                    logEntry.Level = LogLevel.EVENTS
                                    logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303107333) & strMirrorDocumentNumber
                                    integrationLog.Log(logEntry)
                                End If
                            Else
                                ' With ConfirmOrders off, the documents stay in the database but
                                ' the order is neither recorded as imported nor processed. Only
                                ' the optional mail and a log entry follow.
                                If DataAccess2.Config.EmailEnabled And DataAccess2.Config.EmailOnSuccess Then
                                    DataAccess2.SendMail(DataAccess2.Config.EmailFrom, DataAccess2.Config.EmailTo, StringTable.GetString(-1303107141) & strOrderID & StringTable.GetString(-1303107168), StringTable.GetString(-1303107141) & strOrderID & StringTable.GetString(-1303061068) & If(DataAccess2.Config.DualDocumentMode, strMirrorDocumentNumber, strDocumentNumber))
                                End If
                                logEntry.Timestamp = Now
                                logEntry.Level = LogLevel.EVENTS
                                logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303107387) & If(DataAccess2.Config.DualDocumentMode, strMirrorDocumentNumber, strDocumentNumber)
                                integrationLog.Log(logEntry)
                            End If
                        Else
                            ' On the failure path both reserved documents are deleted, and the
                            ' order is confirmed back with the collected status or a default one.
                            ' The error flag and status are then cleared for the next order.
                            SqlDataAccess.DeleteRecord(CLng(strMirrorDocumentId))
                            SqlDataAccess.DeleteRecord(CLng(strDocumentId))
                            logEntry.Timestamp = Now
                            logEntry.Level = LogLevel.EVENTS
                            logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303107333)
                            integrationLog.Log(logEntry)
                            ' The approval check here uses the default payment code, even when a
                            ' mapped code applied to the order. It sets the status only when no
                            ' earlier status was set.
                            If Len(strOrderStatus) = 0 AndAlso DataAccess2.IsEnabled2(DataAccess2.Config.DefaultPaymentCode) And Not DataAccess2.IsApproved(strCustomerNumber) Then
                                strOrderStatus = StringTable.GetString(-1303107432)
                            End If
                            If Len(strOrderStatus) = 0 Then
                                ' A failure with no specific status is sent back with the default
                                ' string-table status.
                                strOrderStatus = StringTable.GetString(-1303107454)
                            End If
                            If DataAccess2.Config.EmailEnabled And DataAccess2.Config.EmailOnFailure Then
                                DataAccess2.SendMail(DataAccess2.Config.EmailFrom, DataAccess2.Config.EmailTo, StringTable.GetString(-1303107141) & strOrderID & StringTable.GetString(-1303105676), StringTable.GetString(-1303107141) & strOrderID & StringTable.GetString(-1303105694) & strOrderStatus)
                            End If
                            ' The rejection is confirmed back even when ConfirmOrders is off, so
                            ' the web shop hears about failures in every configuration.
                            strConfirmResult = SqlDataAccess.ConfirmOrders(strOrderTransactionID, strOrderStatus, strOrderTransactionID)
                            If strConfirmResult = strOrderStatus & StringTable.GetString(-1302915901) Then
                                logEntry.Timestamp = Now
                                logEntry.Level = LogLevel.INFORMATIONAL
                                logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303105716) & strMirrorDocumentNumber & StringTable.GetString(-1302866105) & strDocumentNumber
                                integrationLog.Log(logEntry)
                                logEntry.Level = LogLevel.EVENTS
                                logEntry.Message = StringTable.GetString(-1303107486) & strOrderTransactionID & StringTable.GetString(-1303107516) & strOrderStatus & StringTable.GetString(-1303107543) & strOrderTransactionID & StringTable.GetString(-1303107553) & strConfirmResult
                                integrationLog.Log(logEntry)
                            Else
                                logEntry.Timestamp = Now
                                logEntry.Level = LogLevel.INFORMATIONAL
                                logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303105750) & strMirrorDocumentNumber & StringTable.GetString(-1302866105) & strDocumentNumber
                                integrationLog.Log(logEntry)
                                logEntry.Level = LogLevel.EVENTS
                                logEntry.Message = StringTable.GetString(-1303107486) & strOrderTransactionID & StringTable.GetString(-1303107516) & strOrderStatus & StringTable.GetString(-1303107543) & strOrderTransactionID & StringTable.GetString(-1303107553) & strConfirmResult
                                integrationLog.Log(logEntry)
                            End If
                            DataAccess2.ErrorOccurred = False
                            strOrderStatus = String.Empty
                        End If
                    Else
                        logEntry.Timestamp = Now
                        logEntry.Level = LogLevel.INFORMATIONAL
                        logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303105780)
                        integrationLog.Log(logEntry)
                    End If
                End If

                ' This section is not reached for voided orders or under ForceImport. Each failing
                ' check overwrites strRejectDetails, so only the text of the last failing check
                ' heads the report.
                If (blnTotalsMismatch Or DataAccess2.Config.ReportRejectedOrders) And strTransactionType <> StringTable.GetString(-1303096023) And Not DataAccess2.Config.ForceImport Then
                    ' The details are rebuilt from empty for each reported order.
                    strRejectDetails = String.Empty
                    If blnTotalsMismatch Then
                        logEntry.Timestamp = Now
                        logEntry.Level = LogLevel.EVENTS
                        logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303105556)
                        integrationLog.Log(logEntry)
                    End If
                    ' Each condition is checked again, and the text of the last failing one is
                    ' kept. Example: if the product amount and the rebuilt total both mismatch,
                    ' only the total's text heads the report.
                    If DataAccess2.Config.PaymentMode = StringTable.GetString(-1302963051) Then
                        If decProductAmount <> decExpectedProductAmount Then
                            strRejectDetails = StringTable.GetString(-1303105588)
                            strOrderStatus = StringTable.GetString(-1303105622)
                        End If
                        ' CDec(strTotalAmount) is the adjusted total, since strTotalAmount was
                        ' overwritten right after parsing.
                        If CDec(strTotalAmount) <> decCalculatedTotal Then
                            strRejectDetails = StringTable.GetString(-1303105642)
                            strOrderStatus = StringTable.GetString(-1303105622)
                        End If
                    ElseIf DataAccess2.Config.PaymentMode = StringTable.GetString(-1303096008) Then
                        If decProductAmount <> decExpectedProductAmount Then
                            strRejectDetails = StringTable.GetString(-1303105588)
                            strOrderStatus = StringTable.GetString(-1303105622)
                        End If
                        If CDec(strTotalAmount) <> decCalculatedTotal Then
                            strRejectDetails = StringTable.GetString(-1303105642)
                            strOrderStatus = StringTable.GetString(-1303105622)
                        End If
                        If decPaymentTotal <> decTotalAmount Then
                            strRejectDetails = StringTable.GetString(-1303105931)
                            strOrderStatus = StringTable.GetString(-1303105966)
                        End If
                    End If
                    ' A report with no specific failure, as under ReportRejectedOrders alone, gets
                    ' the default status.
                    If Len(strOrderStatus) = 0 Then
                        strOrderStatus = StringTable.GetString(-1303107454)
                    End If
                    ' Each field is appended as a labelled value, closed by the same string-table
                    ' terminator.
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303105995) & strOrderTransactionID & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303106024) & strTransactionType & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303106047) & strOrderID & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303105794) & strCustOrdID & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303105817) & strStoreID & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303105836) & strOrderDate.ToShortDateString() & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303105849) & strChargeDate.ToShortDateString() & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303105879) & strShipMethod & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303105893) & strCardType & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303105909) & strTaxAmount & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303106182) & strShipAmount & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303106208) & strProductAmount & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303106217) & strCouponAmount & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303106245) & vGetNewOrdersResponse.GetNewOrdersResult(iLoop).miscFeeAmount & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303106258) & strTotalAmount & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303106285) & strGiftMessage & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303106300) & strWebStoreID & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303106058) & strInfo & StringTable.GetString(-1302925885)
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303106075) & iItemCount.ToString() & StringTable.GetString(-1302925885)
                    ' The report shows the sale-item total from the first pass, the same figure
                    ' the balance check used.
                    strRejectDetails = strRejectDetails & StringTable.GetString(-1303106092) & decSaleItemTotal.ToString() & StringTable.GetString(-1302925885)
                    For iItem = 0 To iItemCount - 1
                        strItemTransactionType = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).transactionType
                        strIntegrationID = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).IntegrationID
                        strSKU = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).sku
                        strProdDescrip = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).productName
                        If strProdDescrip = Nothing Or Len(strProdDescrip) = 0 Then
                            strProdDescrip = strSKU
                        End If
                        strProdDescrip = DataAccess2.CleanText(strProdDescrip)
                        strProdQty = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).quantity
                        strProductDiscountPrice = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).discountPrice
                        strAdjustedProdAmt = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).adjustedPrice
                        ' The report's unit price is computed again with Val from the raw web
                        ' price and quantity.
                        strProdUnitPrice = (Val(strAdjustedProdAmt) / Val(strProdQty)).ToString()
                        strOrderItemTaxAmt = vGetNewOrdersResponse.GetNewOrdersResult(iLoop).OrderItems(iItem).taxAmount
                        strRejectDetails = strRejectDetails & StringTable.GetString(-1303106134) & strIntegrationID & StringTable.GetString(-1303106153) & strProdQty & StringTable.GetString(-1303106436) & strProdUnitPrice & StringTable.GetString(-1303106460) & strAdjustedProdAmt & StringTable.GetString(-1302925885)
                    Next
                    ' Only a totals mismatch is notified, e-mailed and confirmed back. With only
                    ' ReportRejectedOrders set, the report is built but not sent.
                    If blnTotalsMismatch Then
                        ' ErrorNotifier receives the report with one more terminator appended.
                        ErrorNotifier.Notify(StringTable.GetString(-1303106496), strRejectDetails & StringTable.GetString(-1302925885))
                        If DataAccess2.Config.EmailEnabled And DataAccess2.Config.EmailOnFailure Then
                            DataAccess2.SendMail(DataAccess2.Config.EmailFrom, DataAccess2.Config.EmailTo, StringTable.GetString(-1303106519), strRejectDetails & StringTable.GetString(-1303106550) & strOrderStatus)
                        End If
                        ' The mismatch rejection is confirmed back with the status chosen above,
                        ' and the log names both document numbers held at this point.
                        strConfirmResult = SqlDataAccess.ConfirmOrders(strOrderTransactionID, strOrderStatus, strOrderTransactionID)
                        If strConfirmResult = strOrderStatus & StringTable.GetString(-1302915901) Then
                            logEntry.Timestamp = Now
                            logEntry.Level = LogLevel.EVENTS
                            logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303105716) & strMirrorDocumentNumber & StringTable.GetString(-1302866105) & strDocumentNumber
                            integrationLog.Log(logEntry)
                        Else
                            logEntry.Timestamp = Now
                            logEntry.Level = LogLevel.EVENTS
                            logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303105750) & strMirrorDocumentNumber & StringTable.GetString(-1302866105) & strDocumentNumber
                            integrationLog.Log(logEntry)
                        End If
                    End If
                    ' A set IsReady is logged here as its own event, apart from the totals report.
                    If DataAccess2.IsReady Then
                        logEntry.Timestamp = Now
                        logEntry.Level = LogLevel.EVENTS
                        logEntry.Message = StringTable.GetString(-1303106553) & strOrderID & StringTable.GetString(-1303106324)
                        integrationLog.Log(logEntry)
                    End If
                End If

                ' Voided orders are confirmed back with a fixed status and are never imported.
                If strTransactionType = StringTable.GetString(-1303096023) Then
                    logEntry.Timestamp = Now
                    logEntry.Level = LogLevel.EVENTS
                    logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303106358)
                    integrationLog.Log(logEntry)
                    ' The void status replaces any status left by earlier steps of this order.
                    strOrderStatus = StringTable.GetString(-1303106421)
                    strConfirmResult = SqlDataAccess.ConfirmOrders(strOrderTransactionID, strOrderStatus, strOrderTransactionID)
                    If strConfirmResult = strOrderStatus & StringTable.GetString(-1302915901) Then
                        logEntry.Timestamp = Now
                        logEntry.Level = LogLevel.EVENTS
                        logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303105716) & strMirrorDocumentNumber & StringTable.GetString(-1302866105) & strDocumentNumber
                        integrationLog.Log(logEntry)
                    Else
                        logEntry.Timestamp = Now
                        logEntry.Level = LogLevel.EVENTS
                        logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303105750) & strMirrorDocumentNumber & StringTable.GetString(-1302866105) & strDocumentNumber
                        integrationLog.Log(logEntry)
                    End If
                    DataAccess2.ErrorOccurred = False
                    strOrderStatus = String.Empty
                End If

                strOrderStatus = String.Empty
                ' Orders rejected for an invalid quantity are confirmed back here, after the
                ' reject section.
                If blnInvalidQuantity And Not DataAccess2.Config.ForceImport Then
                    ' The invalid-quantity status is logged and confirmed back.
                    strOrderStatus = StringTable.GetString(-1303061113)
                    logEntry.Timestamp = Now
                    logEntry.Level = LogLevel.EVENTS
                    logEntry.Message = strOrderStatus
                    integrationLog.Log(logEntry)
                    strConfirmResult = SqlDataAccess.ConfirmOrders(strOrderTransactionID, strOrderStatus, strOrderTransactionID)
                    If strConfirmResult = strOrderStatus & StringTable.GetString(-1302915901) Then
                        logEntry.Timestamp = Now
                        logEntry.Level = LogLevel.EVENTS
                        logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303061393)
                        integrationLog.Log(logEntry)
                    Else
                        logEntry.Timestamp = Now
                        logEntry.Level = LogLevel.EVENTS
                        logEntry.Message = StringTable.GetString(-1303096225) & strOrderID & StringTable.GetString(-1303061430)
                        integrationLog.Log(logEntry)
                    End If
                    DataAccess2.ErrorOccurred = False
                    strOrderStatus = String.Empty
                    blnInvalidQuantity = False
                End If
                ' An order kept out only by a drawer error or a set IsReady gets no confirmation
                ' call anywhere in this pass, because every confirming section requires a
                ' mismatch, a void type, an invalid quantity or a reserved import.
                strOrderStatus = String.Empty
                ' The same millisecond pause separates each order from the next.
                Threading.Thread.Sleep(DataAccess2.GetSchemaVersion())
            Next
        End If

        ' Both SOAP clients are closed once all orders are done, whether or not any were imported.
        CloseClient(ws)
        CloseClient(wsConfirm)
        ' The function always returns True; failures are only logged and confirmed back to the web
        ' shop.
        Return True
    End Function

End Module
