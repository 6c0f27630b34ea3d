' Sends order confirmations, product records and bin locations to SOAP order and product services,
' and queues product events in a SQL Server database through parameterised commands. Each service
' call follows one pattern. It fills an authentication header from the store login, password and
' key in DatabaseHelper.Config, wraps the single request item in a one-element array and calls the
' client. It then closes the client on success, or aborts it on any exception and logs the
' exception message through ActivityLogger. CreatePOSProduct only assembles a POSProduct in
' memory, shaped for UpdatePosProducts, which sends an array of them. The two queue inserts
' truncate their text inputs, bind them as command parameters, treat a scalar of 0 as success, and
' set the shared DatabaseHelper.HadError flag when the database call throws.
Imports System.Data.SqlClient
Imports System.Globalization
Imports MiriLor.OrderTasks
Imports MiriLor.ProductTasks

Partial Module OrderDataAccess2

#Region "ORDER TASKS"

    ''' <summary>
    ''' Confirms one transaction with the order service and returns the first string the service
    ''' sends back, or the fixed failure text if the call or reading its result throws. posName
    ''' fills IntegrationID, name fills POSorderID and order fills transactionID of the single
    ''' ConfirmOrder in the request array.
    ''' </summary>
    Public Function ConfirmTransactions(posName As String, name As String, order As String) As String
        Dim authHeader As New OrderTasks.AuthenticationHeader
        Dim newOrdersReponse As New GetNewOrdersResponse
        Dim ordersRequest(0) As ConfirmOrder
        Dim confirmedTransaction As String
        Dim orderTasksClient As New OrderTasksSoapClient
        Dim result As New ConfirmTransactionsResponse

        ' Starts as Nothing so that each path below sets it once: the service's first result on
        ' success, or the failure text in the Catch.
        confirmedTransaction = Nothing
        'Populate Authentication  Header
        authHeader.StoreLogin = DatabaseHelper.Config.GetStoreLogin()
        authHeader.StorePassword = DatabaseHelper.Config.GetStorePassword()
        authHeader.WebServiceKey = DatabaseHelper.Config.GetWebServiceKey()

        ' The service takes an array, so a one-element array carries this single confirmation; the
        ' declared slot starts as Nothing, which is why the ConfirmOrder is created here before
        ' its fields are set.
        ordersRequest(0) = New ConfirmOrder
        ordersRequest(0).IntegrationID = posName
        ordersRequest(0).POSorderID = name
        ordersRequest(0).transactionID = order

        Try

            result.ConfirmTransactionsResult = orderTasksClient.ConfirmTransactions(authHeader, ordersRequest)
            ' The client is closed as soon as the call returns, before its result is read.
            orderTasksClient.Close()
            ' Only element 0 of the returned array is used; an empty or missing array throws here
            ' and is handled by the Catch like a failed call, so the caller gets the failure text.
            confirmedTransaction = result.ConfirmTransactionsResult(0)

        Catch ex As Exception
            ' Abort tears the channel down without the graceful shutdown that Close attempts,
            ' which a faulted channel cannot complete.
            orderTasksClient.Abort()
            ' The exception message is logged, and the caller gets the fixed failure text.
            Dim flEvent As New ActivityLogger
            Dim logEntry As New ActivityLogger.LogEntry
            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.CRITICAL)
            logEntry.SetMessage(ex.Message)
            flEvent.WriteEntry(logEntry)
            confirmedTransaction = StringLookup.xm(1624644698) 'order confirmation failure without exception message
        End Try

        Return confirmedTransaction


    End Function

    ''' <summary>
    ''' Same flow as ConfirmTransactions but calls the service's ConfirmOrders operation; orderID is
    ''' sent as the transactionID of the single ConfirmOrder, and either the first returned string
    ''' or the failure text comes back.
    ''' </summary>
    Public Function ConfirmOrders(posName As String, name As String, orderID As String) As String
        Dim authHeader As New OrderTasks.AuthenticationHeader
        Dim newOrdersReponse As New GetNewOrdersResponse
        Dim ordersRequest(0) As ConfirmOrder
        Dim confirmedOrder As String
        Dim orderTasksClient As New OrderTasksSoapClient
        Dim result As New ConfirmOrdersResponse
        confirmedOrder = Nothing
        'Populate Authentication  Header
        authHeader.StoreLogin = DatabaseHelper.Config.GetStoreLogin()
        authHeader.StorePassword = DatabaseHelper.Config.GetStorePassword()
        authHeader.WebServiceKey = DatabaseHelper.Config.GetWebServiceKey()

        ordersRequest(0) = New ConfirmOrder
        ordersRequest(0).IntegrationID = posName
        ordersRequest(0).POSorderID = name
        ordersRequest(0).transactionID = orderID

        Try

            result.ConfirmOrdersResult = orderTasksClient.ConfirmOrders(authHeader, ordersRequest)
            orderTasksClient.Close()


            ' As in ConfirmTransactions, only element 0 is returned; an empty or missing result
            ' array throws into the Catch and yields the failure text.
            confirmedOrder = result.ConfirmOrdersResult(0)
        Catch ex As Exception
            orderTasksClient.Abort()
            Dim flEvent As New ActivityLogger
            Dim logEntry As New ActivityLogger.LogEntry
            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.CRITICAL)
            logEntry.SetMessage(ex.Message)
            flEvent.WriteEntry(logEntry)
            confirmedOrder = StringLookup.xm(1624644698) 'order confirmation failure without exception message
        End Try

        Return confirmedOrder
    End Function

#End Region

#Region "PRODUCT TASKS"

    ''' <summary>
    ''' Builds a POSProduct in memory from its arguments without calling any service. The log entry
    ''' is prepared up front but written only if an assignment throws, and in that case the object,
    ''' possibly only partly filled, is still returned rather than Nothing.
    ''' </summary>
    Function CreatePOSProduct(sku As String, quantityOnHand As Decimal, productLevelID As String, itemIntegrationId As String, shortDescription As String, longdescription As String, itemSku As String, itemWeight As Decimal, category As String, UPC As String, salePrice As Decimal, saleStart As Date, saleEnd As Date, size As String, color As String, optionAName As String, optionA As String, optionBName As String, optionB As String, optionCName As String, optionC As String, suggestedPrice As Decimal, mpn As String, brand As String, cost As Decimal, customprice1 As Decimal, customprice2 As Decimal, customprice3 As Decimal, customprice4 As Decimal, customprice5 As Decimal, customprice6 As Decimal, desc3 As String, desc4 As String, custom01name As String, custom01value As String, listPrice As Decimal, custom10name As String, custom10value As String, custom07name As String, custom07value As String, custom08name As String, custom08value As String, custom09name As String, custom09value As String, custom06name As String, custom06value As String, custom05name As String, custom05value As String) As POSProduct
        Dim POSProduct As New ProductTasks.POSProduct
        Dim fl As New ActivityLogger
        Dim logEntry As New ActivityLogger.LogEntry

        logEntry.SetValue(Now)
        logEntry.SetValue(LogLevel.CRITICAL)
        logEntry.SetValue(StringLookup.xm(1624644681)) 'Create POSProduct Object
        Try
            ' Area and DisplayOrder do not come from arguments: Area is always empty and
            ' DisplayOrder always 0.
            POSProduct.Area = String.Empty
            POSProduct.Brand = brand
            POSProduct.Category = category
            POSProduct.Color = color
            ' Decimal values are formatted with the invariant culture, so 12.5 is always sent as
            ' "12.5".
            POSProduct.Cost = cost.ToString(CultureInfo.InvariantCulture)
            ' The sku argument goes to CustomSKU, while itemSku feeds SKU further down; the two
            ' are separate inputs.
            POSProduct.CustomSKU = sku

            POSProduct.DisplayOrder = 0
            POSProduct.ItemIntegrationId = itemIntegrationId
            POSProduct.ItemWeight = itemWeight.ToString(CultureInfo.InvariantCulture)
            POSProduct.ListPrice = listPrice.ToString(CultureInfo.InvariantCulture)
            POSProduct.LongDescription = longdescription
            POSProduct.MPN = mpn
            POSProduct.ProductLevelId = productLevelID
            ' QuantityOnHand, SaleStart and SaleEnd are assigned as they are, unlike the prices
            ' and weight, which are converted to invariant-culture strings.
            POSProduct.QuantityOnHand = quantityOnHand
            POSProduct.SaleEnd = saleEnd
            POSProduct.SalePrice = salePrice.ToString(CultureInfo.InvariantCulture)

            POSProduct.SaleStart = saleStart
            POSProduct.ShortDescription = shortDescription
            POSProduct.Size = size
            POSProduct.SKU = itemSku
            POSProduct.SuggestedPrice = suggestedPrice.ToString(CultureInfo.InvariantCulture)
            POSProduct.SupplierSKU = itemSku
            POSProduct.UPC = UPC
            POSProduct.optionAname = optionAName
            POSProduct.optionA = optionA
            POSProduct.optionBname = optionBName
            POSProduct.optionB = optionB
            POSProduct.optionCname = optionCName
            POSProduct.optionC = optionC

            ' This assignment replaces the itemSku stored in SupplierSKU a few lines above, so the
            ' object leaves with SupplierSKU equal to mpn.
            POSProduct.SupplierSKU = mpn
            ' The six custom prices use the same invariant formatting, so a zero Decimal is still
            ' sent as a number string, not as an empty value.
            POSProduct.customprice1 = customprice1.ToString(CultureInfo.InvariantCulture)
            POSProduct.customprice2 = customprice2.ToString(CultureInfo.InvariantCulture)
            POSProduct.customprice3 = customprice3.ToString(CultureInfo.InvariantCulture)
            POSProduct.customprice4 = customprice4.ToString(CultureInfo.InvariantCulture)
            POSProduct.customprice5 = customprice5.ToString(CultureInfo.InvariantCulture)
            POSProduct.customprice6 = customprice6.ToString(CultureInfo.InvariantCulture)
            POSProduct.Desc3 = desc3
            POSProduct.Desc4 = desc4
            ' The custom name/value pairs filled here are 01 and 05 through 10, each copied
            ' straight from the matching arguments.
            POSProduct.custom01name = custom01name
            POSProduct.custom01value = custom01value
            POSProduct.custom05name = custom05name
            POSProduct.custom05value = custom05value
            POSProduct.custom06name = custom06name
            POSProduct.custom06value = custom06value
            POSProduct.custom07name = custom07name
            POSProduct.custom07value = custom07value
            POSProduct.custom08name = custom08name
            POSProduct.custom08value = custom08value
            POSProduct.custom09name = custom09name
            POSProduct.custom09value = custom09value
            POSProduct.custom10name = custom10name
            POSProduct.custom10value = custom10value
        Catch ex As Exception
            ' The entry prepared before the Try is stamped again with the current time and given
            ' the exception message before it is written.
            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.CRITICAL)
            logEntry.SetMessage(ex.Message)
            fl.WriteEntry(logEntry)
        End Try
        Return POSProduct
    End Function

    ''' <summary>
    ''' Sends a batch of POSProduct objects to the product service in one call and returns the
    ''' string array the service replies with. On any exception the client is aborted and the
    ''' message logged. The method then returns UpdatePOSProductsResult of the freshly created
    ''' response object, which the Catch never assigns, so the caller gets no result from the
    ''' service in that case.
    ''' </summary>
    Function UpdatePosProducts(products() As POSProduct) As String()
        Dim logEntry As ActivityLogger.LogEntry
        Dim authHeader As New ProductTasks.AuthenticationHeader
        Dim productTaskClient As New ProductTasksSoapClient
        Dim postResults As New UpdatePOSProductsResponse
        Dim fl As New ActivityLogger
        ' The entry is given its critical level and context text before the call but is only
        ' written when the call fails; a successful update logs nothing.
        logEntry = New ActivityLogger.LogEntry
        logEntry.SetValue(Now)
        logEntry.SetValue(LogLevel.CRITICAL)
        logEntry.SetValue(StringLookup.xm(1624644669)) 'Update POS Product
        'Populate Authentication  Header
        authHeader.StoreLogin = DatabaseHelper.Config.GetStoreLogin()
        authHeader.StorePassword = DatabaseHelper.Config.GetStorePassword()
        authHeader.WebServiceKey = DatabaseHelper.Config.GetWebServiceKey()
        Try

            ' The whole array goes in one request, so a failure affects every product in it; the
            ' array is passed as given, with no check here for Nothing or zero elements.
            postResults.UpdatePOSProductsResult = productTaskClient.UpdatePOSProducts(authHeader, products)
            productTaskClient.Close()


        Catch ex As Exception
            productTaskClient.Abort()
            logEntry.SetValue(Now)
            logEntry.SetMessage(ex.Message)
            fl.WriteEntry(logEntry)
        End Try
        Return postResults.UpdatePOSProductsResult

    End Function

    ''' <summary>
    ''' Sends four bin locations for one item to the product service and returns the XmlNode the
    ''' service replies with; posName is used as the item's ItemIntegrationId. On failure the client
    ''' is aborted, the message is logged at critical level, and the response object's result, which
    ''' the Catch never sets, is returned instead.
    ''' </summary>
    Public Function UpdateBinLocation(posName As String, location1 As String, location2 As String, location3 As String, location4 As String) As Xml.XmlNode
        Dim authHeader As New ProductTasks.AuthenticationHeader
        Dim productTaskClient As New ProductTasksSoapClient
        Dim iBinLoc(0) As InventoryBinLocations
        Dim binLocResults As New UpdateProdBinLocResponse
        Dim logEntry As ActivityLogger.LogEntry

        ' The one-element array starts with an empty slot, so its single InventoryBinLocations is
        ' created before the header and fields are filled.
        iBinLoc(0) = New InventoryBinLocations
        'Populate Authentication  Header
        authHeader.StoreLogin = DatabaseHelper.Config.GetStoreLogin()
        authHeader.StorePassword = DatabaseHelper.Config.GetStorePassword()
        authHeader.WebServiceKey = DatabaseHelper.Config.GetWebServiceKey()

        iBinLoc(0).ItemIntegrationId = posName
        iBinLoc(0).BinLoc1 = location1
        iBinLoc(0).BinLoc2 = location2
        iBinLoc(0).BinLoc3 = location3
        iBinLoc(0).BinLoc4 = location4

        Try
            ' Only location1 to location4 and the item id travel in the request; the returned node
            ' is stored on the response object so the same Return serves both paths.
            binLocResults.UpdateProdBinLocResult = productTaskClient.UpdateProdBinLoc(authHeader, iBinLoc)
            productTaskClient.Close()

        Catch ex As Exception
            productTaskClient.Abort()
            Dim flEvent As New ActivityLogger
            logEntry = New ActivityLogger.LogEntry
            logEntry.SetValue(Now)
            logEntry.SetValue(LogLevel.CRITICAL)
            logEntry.SetValue(StringLookup.xm(1624644637)) 'Update Inventory Bin Location
            logEntry.SetMessage(ex.Message)
            flEvent.WriteEntry(logEntry)
        End Try
        Return binLocResults.UpdateProdBinLocResult
    End Function

#End Region

#Region "ADD TO QUEUE MISC EVENTS QUEUE"

    ''' <summary>
    ''' Adds a product event to a database queue by running a parameterised command, and returns
    ''' True only when the command's scalar result converts to 0. Text inputs are first cut to fixed
    ''' maximum lengths and the parameters are bound from the cut values. sQuery is built from the
    ''' same values as readable text for the debug log.
    ''' </summary>
    Function InsertProductRecord(productId As String, itemId As String, posName As String, posItemId As String, modelNo As String, binLoc1 As String, binLoc2 As String, binLoc3 As String,
        eventType As String, eventAction As String, sku As String, category As String, costLvl As String, itemDesc As String, modelNoCat As String, memberPriceCat As String,
        sublineLvl As String, rebNo As String) As Boolean

        Dim cmd As SqlCommand
        Dim fl As New ActivityLogger
        Dim eLog As New ActivityLogger.LogEntry
        Dim result As Integer
        Dim conn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim sQuery As String
        cmd = New SqlCommand
        With cmd

            ' Len of Nothing is 0, so Nothing inputs skip truncation and are bound as Nothing.
            ' Each cut keeps the leading characters: a 45-character itemId keeps characters 1 to
            ' 40.
            If Len(itemId) > 40 Then
                itemId = Mid(itemId, 1, 40)
            End If
            If Len(posName) > 40 Then
                posName = Mid(posName, 1, 40)
            End If

            If Len(posItemId) > 15 Then
                posItemId = Mid(posItemId, 1, 15)
            End If
            If Len(modelNo) > 15 Then
                modelNo = Mid(modelNo, 1, 15)
            End If

            If Len(binLoc1) > 25 Then
                binLoc1 = Mid(binLoc1, 1, 25)
            End If
            If Len(binLoc2) > 25 Then
                binLoc2 = Mid(binLoc2, 1, 25)
            End If
            If Len(eventType) > 40 Then
                eventType = Mid(eventType, 1, 40)
            End If
            If Len(eventAction) > 40 Then
                eventAction = Mid(eventAction, 1, 40)
            End If
            If Len(sku) > 20 Then
                sku = Mid(sku, 1, 20)
            End If
            ' Category is upper-cased only when it is cut: "Electronics" (11 characters) becomes
            ' "ELECTRONIC", while "Tools" stays "Tools".
            If Len(category) > 10 Then
                category = Mid(category, 1, 10).ToUpper
            End If
            If Len(costLvl) > 15 Then
                costLvl = Mid(costLvl, 1, 15)
            End If
            If Len(itemDesc) > 20 Then
                itemDesc = Mid(itemDesc, 1, 20)
            End If
            If Len(modelNoCat) > 25 Then
                modelNoCat = Mid(modelNoCat, 1, 25)
            End If
            If Len(memberPriceCat) > 50 Then
                memberPriceCat = Mid(memberPriceCat, 1, 50)
            End If
            ' productId, binLoc3, sublineLvl and rebNo are bound with no length cut, unlike the
            ' other text inputs above.
            .Parameters.AddWithValue(StringLookup.xm(1624756532), productId)
            .Parameters.AddWithValue(StringLookup.xm(1624756519), itemId)
            .Parameters.AddWithValue(StringLookup.xm(1624756498), posName)
            .Parameters.AddWithValue(StringLookup.xm(1624756493), posItemId)
            .Parameters.AddWithValue(StringLookup.xm(1624756732), modelNo)
            .Parameters.AddWithValue(StringLookup.xm(1624756707), binLoc1)
            .Parameters.AddWithValue(StringLookup.xm(1624756690), binLoc2)
            .Parameters.AddWithValue(StringLookup.xm(1624756673), binLoc3)
            .Parameters.AddWithValue(StringLookup.xm(1624756657), eventType)
            .Parameters.AddWithValue(StringLookup.xm(1624756643), eventAction)
            .Parameters.AddWithValue(StringLookup.xm(1624756637), sku)
            .Parameters.AddWithValue(StringLookup.xm(1624756617), category)
            .Parameters.AddWithValue(StringLookup.xm(1624756346), costLvl)
            .Parameters.AddWithValue(StringLookup.xm(1624756341), itemDesc)
            .Parameters.AddWithValue(StringLookup.xm(1624756326), modelNoCat)
            .Parameters.AddWithValue(StringLookup.xm(1624756305), memberPriceCat)
            .Parameters.AddWithValue(StringLookup.xm(1624756293), sublineLvl)
            .Parameters.AddWithValue(StringLookup.xm(1624743552), rebNo)
            ' This last parameter takes a fixed looked-up value instead of an argument.
            .Parameters.AddWithValue(StringLookup.xm(1624756276), StringLookup.xm(1624757429))
            ' sQuery is not executed; it repeats the same values, as they stand after truncation,
            ' as text for the debug entry written after the With block.
            sQuery = StringLookup.xm(1624676904) & productId & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644859) & itemId & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644854) & posName & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644833) & posItemId & StringLookup.xm(1624719958)

            sQuery &= StringLookup.xm(1624644816) & modelNo & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644807) & binLoc1 & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644790) & binLoc2 & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644773) & binLoc3 & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644757) & eventType & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644743) & eventAction & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644465) & sku & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644461) & category & StringLookup.xm(1624719958)

            sQuery &= StringLookup.xm(1624644446) & costLvl & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644425) & itemDesc & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644410) & modelNoCat & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644405) & memberPriceCat & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644377) & sublineLvl & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644360) & rebNo & StringLookup.xm(1624719958)

            sQuery &= StringLookup.xm(1624644602)
            .Connection = conn
            ' The command text is assembled around the value of Config.bac(), and CommandType
            ' stays at its default of Text, so the parameter names bound above must match the ones
            ' the resulting statement uses.
            .CommandText = StringLookup.xm(1624755913) & DatabaseHelper.Config.bac() & StringLookup.xm(1624644589)

            Try
                conn.Open()
                ' ExecuteScalar returns the first column of the first row; CInt turns a missing
                ' result (Nothing) into 0, which counts as success, while DBNull or a value that
                ' cannot be converted throws into the Catch.
                result = CInt(.ExecuteScalar())
                conn.Close()
            Catch ex As Exception
                ' Closing here too keeps the connection from staying open after a failure; result
                ' = 1 makes the method return False, and HadError lets the rest of the program see
                ' that a database call failed.
                conn.Close()
                result = 1
                DatabaseHelper.HadError = True
                eLog.SetValue(Now)
                eLog.SetValue(LogLevel.CRITICAL)
                eLog.SetValue(StringLookup.xm(1624644273)) 'Add Item Event to Queue MiscService Event
                eLog.SetMessage(ex.Message)
                fl.WriteEntry(eLog)

            End Try
        End With
        ' Runs after success and failure alike: the same entry object is reused, set to debug
        ' level and written with the sQuery text, so a failed insert logs a critical entry
        ' followed by a debug entry.
        eLog.SetValue(Now)
        eLog.SetValue(LogLevel.DEBUGGING)
        eLog.SetValue(StringLookup.xm(1624644273)) 'Add Item Event to Queue MiscService Event
        eLog.SetMessage(sQuery)
        fl.WriteEntry(eLog)
        ' Any non-zero scalar, such as 1 from the Catch or any other number the statement returns,
        ' gives False.
        If result = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same flow as InsertProductRecord with one extra input, inactive. It is bound as an
    ''' additional parameter, appended to the debug text and sent through a command text whose
    ''' trailing part differs.
    ''' </summary>
    Function InsertProductRecordWithDetail(productId As String, itemId As String, posName As String, posItemId As String, modelNo As String, binLoc1 As String, binLoc2 As String, binLoc3 As String,
        eventType As String, eventAction As String, sku As String, category As String, costLvl As String, itemDesc As String, modelNoCat As String, memberPriceCat As String,
        sublineLvl As String, rebNo As String, inactive As String) As Boolean

        Dim cmd As SqlCommand
        Dim fl As New ActivityLogger
        Dim eLog As New ActivityLogger.LogEntry
        Dim result As Integer
        Dim conn As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim sQuery As String
        cmd = New SqlCommand
        With cmd

            If Len(itemId) > 40 Then
                itemId = Mid(itemId, 1, 40)
            End If
            If Len(posName) > 40 Then
                posName = Mid(posName, 1, 40)
            End If

            If Len(posItemId) > 15 Then
                posItemId = Mid(posItemId, 1, 15)
            End If
            If Len(modelNo) > 15 Then
                modelNo = Mid(modelNo, 1, 15)
            End If

            If Len(binLoc1) > 25 Then
                binLoc1 = Mid(binLoc1, 1, 25)
            End If
            If Len(binLoc2) > 25 Then
                binLoc2 = Mid(binLoc2, 1, 25)
            End If
            If Len(eventType) > 40 Then
                eventType = Mid(eventType, 1, 40)
            End If
            If Len(eventAction) > 40 Then
                eventAction = Mid(eventAction, 1, 40)
            End If
            If Len(sku) > 20 Then
                sku = Mid(sku, 1, 20)
            End If
            ' As in InsertProductRecord, the category is upper-cased only when it is longer than
            ' 10 characters and gets cut.
            If Len(category) > 10 Then
                category = Mid(category, 1, 10).ToUpper
            End If
            If Len(costLvl) > 15 Then
                costLvl = Mid(costLvl, 1, 15)
            End If
            If Len(itemDesc) > 20 Then
                itemDesc = Mid(itemDesc, 1, 20)
            End If
            If Len(modelNoCat) > 25 Then
                modelNoCat = Mid(modelNoCat, 1, 25)
            End If
            If Len(memberPriceCat) > 50 Then
                memberPriceCat = Mid(memberPriceCat, 1, 50)
            End If
            .Parameters.AddWithValue(StringLookup.xm(1624756532), productId)
            .Parameters.AddWithValue(StringLookup.xm(1624756519), itemId)
            .Parameters.AddWithValue(StringLookup.xm(1624756498), posName)
            .Parameters.AddWithValue(StringLookup.xm(1624756493), posItemId)
            .Parameters.AddWithValue(StringLookup.xm(1624756732), modelNo)
            .Parameters.AddWithValue(StringLookup.xm(1624756707), binLoc1)
            .Parameters.AddWithValue(StringLookup.xm(1624756690), binLoc2)
            .Parameters.AddWithValue(StringLookup.xm(1624756673), binLoc3)
            .Parameters.AddWithValue(StringLookup.xm(1624756657), eventType)
            .Parameters.AddWithValue(StringLookup.xm(1624756643), eventAction)
            .Parameters.AddWithValue(StringLookup.xm(1624756637), sku)
            .Parameters.AddWithValue(StringLookup.xm(1624756617), category)
            .Parameters.AddWithValue(StringLookup.xm(1624756346), costLvl)
            .Parameters.AddWithValue(StringLookup.xm(1624756341), itemDesc)
            .Parameters.AddWithValue(StringLookup.xm(1624756326), modelNoCat)
            .Parameters.AddWithValue(StringLookup.xm(1624756305), memberPriceCat)
            .Parameters.AddWithValue(StringLookup.xm(1624756293), sublineLvl)
            .Parameters.AddWithValue(StringLookup.xm(1624743552), rebNo)
            .Parameters.AddWithValue(StringLookup.xm(1624756276), StringLookup.xm(1624757429))
            ' inactive is bound as given, with no length cut.
            .Parameters.AddWithValue(StringLookup.xm(1624756249), inactive) 'flagForDeactivation
            sQuery = StringLookup.xm(1624676904) & productId & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644859) & itemId & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644854) & posName & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644833) & posItemId & StringLookup.xm(1624719958)

            sQuery &= StringLookup.xm(1624644816) & modelNo & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644807) & binLoc1 & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644790) & binLoc2 & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644773) & binLoc3 & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644757) & eventType & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644743) & eventAction & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644465) & sku & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644461) & category & StringLookup.xm(1624719958)

            sQuery &= StringLookup.xm(1624644446) & costLvl & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644425) & itemDesc & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644410) & modelNoCat & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644405) & memberPriceCat & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644377) & sublineLvl & StringLookup.xm(1624719958)
            sQuery &= StringLookup.xm(1624644360) & rebNo & StringLookup.xm(1624719958)

            sQuery &= StringLookup.xm(1624644602)
            ' The inactive pair is appended after the closing text added on the line above, so it
            ' appears at the very end of the logged text.
            sQuery &= StringLookup.xm(1624644254) & inactive & StringLookup.xm(1624719958)
            .Connection = conn
            ' Only the trailing looked-up string differs from InsertProductRecord's command text;
            ' the Config.bac() value in the middle is the same.
            .CommandText = StringLookup.xm(1624755913) & DatabaseHelper.Config.bac() & StringLookup.xm(1624644237)

            Try
                conn.Open()
                ' As in InsertProductRecord, a missing scalar converts to 0 and counts as success,
                ' while an unconvertible value throws into the Catch.
                result = CInt(.ExecuteScalar())
                conn.Close()
            Catch ex As Exception
                conn.Close()
                result = 1
                ' The shared HadError flag is only ever set to True here, never cleared, so it
                ' stays raised for later checks.
                DatabaseHelper.HadError = True
                eLog.SetValue(Now)
                eLog.SetValue(LogLevel.CRITICAL)
                eLog.SetValue(StringLookup.xm(1624644273)) 'Add Item Event to Queue MiscService Event
                eLog.SetMessage(ex.Message)
                fl.WriteEntry(eLog)

            End Try
        End With
        ' The debug entry with the assembled text is written whether or not the insert succeeded,
        ' reusing the entry object from the Catch.
        eLog.SetValue(Now)
        eLog.SetValue(LogLevel.DEBUGGING)
        eLog.SetValue(StringLookup.xm(1624644273)) 'Add Item Event to Queue MiscService Event
        eLog.SetMessage(sQuery)
        fl.WriteEntry(eLog)
        ' The result is 0 only when the command completed and its scalar converted to 0; the Catch
        ' forces 1, so a failure returns False.
        If result = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

End Module
