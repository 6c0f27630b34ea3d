' Wraps the store's OrderTasks and ProductTasks SOAP services and one SQL Server stored procedure.
' Each service call builds an AuthenticationHeader from the DataAccess2.Config login, password and
' web-service key, then calls the client and closes it. On any exception it aborts the client and
' writes a CRITICAL Logger entry. The confirm and bin-location calls wrap their single record in a
' one-element array, while BuildPosProduct turns flat column values into a POSProduct for
' UpdatePosProducts to send in bulk. The two SaveProductRecord functions trim text to fixed
' widths, pass it as named parameters to ERPPOSAPI_updatePoslocationscustom in the configured ERP
' database, and map the scalar result to True or False.
Partial Module SqlDataAccess
''' <summary>
''' Sends one confirmation (integration id, POS order id, transaction id) to the ConfirmTransactions
''' operation and returns the first string of the reply. Any failure returns the fixed string set in
''' the Catch instead of Nothing, and that includes an empty reply array, whose index 0 throws
''' inside the Try.
''' </summary>
Function ConfirmTransactions(ByVal id As String, ByVal POSorderID As String, ByVal transactionID As String) As String
Dim headerAuthO As New OrderTasks.AuthenticationHeader
Dim osr As New OrderTasks.GetNewOrdersResponse
Dim confirm(0) As OrderTasks.ConfirmOrder
Dim socli As New OrderTasks.OrderTasksSoapClient
Dim socliresp As New OrderTasks.ConfirmTransactionsResponse
Dim ips As String
ips = Nothing


' Credentials are read from configuration on every call; nothing here caches them.
headerAuthO.StoreLogin = DataAccess2.Config.StoreLogin()
headerAuthO.StorePassword = DataAccess2.Config.StorePassword()
headerAuthO.WebServiceKey = DataAccess2.Config.WebServiceKey()
' The operation takes an array, but index 0 is its only entry, so the reply is read at index 0 as
' well.
confirm(0) = New OrderTasks.ConfirmOrder
confirm(0).IntegrationID = id
confirm(0).POSorderID = POSorderID
confirm(0).transactionID = transactionID
Try
	socliresp.ConfirmTransactionsResult = socli.ConfirmTransactions(headerAuthO, confirm)
	' Close sits inside the Try, so a failing close also falls through to Abort, which tears the
	' channel down without the orderly shutdown Close attempts.
	socli.Close()
	ips = socliresp.ConfirmTransactionsResult(0)
Catch ex As Exception
	socli.Abort()
	Dim l As New Logger
	Dim log As New Logger.LogEntry
	log.SetField(Now())
	log.SetField(LogLevel.CRITICAL)
	log.SetDetail(ex.Message)
	l.Log(log)
	' This fixed string replaces the service reply on every failure path of this function.
	ips = "1854E712-9423-47DA-907B-B04CC52FCC62"
End Try
Return ips
End Function
''' <summary>
''' Same request as ConfirmTransactions but against the ConfirmOrders operation; header building,
''' error handling and the fixed fallback string are identical, so keep the two in step when
''' changing either.
''' </summary>
Function ConfirmOrders(ByVal id As String, ByVal POSorderID As String, ByVal transactionID As String) As String
Dim headerAuthO As New OrderTasks.AuthenticationHeader
Dim osr As New OrderTasks.GetNewOrdersResponse
Dim confirm(0) As OrderTasks.ConfirmOrder
Dim socli As New OrderTasks.OrderTasksSoapClient
Dim socliresp As New OrderTasks.ConfirmOrdersResponse
Dim ips As String
ips = Nothing


headerAuthO.StoreLogin = DataAccess2.Config.StoreLogin()
headerAuthO.StorePassword = DataAccess2.Config.StorePassword()
headerAuthO.WebServiceKey = DataAccess2.Config.WebServiceKey()
confirm(0) = New OrderTasks.ConfirmOrder
confirm(0).IntegrationID = id
confirm(0).POSorderID = POSorderID
confirm(0).transactionID = transactionID
Try
	socliresp.ConfirmOrdersResult = socli.ConfirmOrders(headerAuthO, confirm)
	socli.Close()
	' Only the first string of the reply is returned; any further entries are dropped.
	ips = socliresp.ConfirmOrdersResult(0)
Catch ex As Exception
	socli.Abort()
	Dim l As New Logger
	Dim log As New Logger.LogEntry
	log.SetField(Now())
	log.SetField(LogLevel.CRITICAL)
	log.SetDetail(ex.Message)
	l.Log(log)
	' Same fallback string as ConfirmTransactions, so callers cannot tell from the result which of
	' the two operations failed.
	ips = "1854E712-9423-47DA-907B-B04CC52FCC62"
End Try
Return ips
End Function


''' <summary>
''' Maps the arguments one-to-one onto a POSProduct. Decimals become text in the invariant culture,
''' so 12.5 is always sent as "12.5". On an exception the partly filled product is still returned
''' after logging.
''' </summary>
Function BuildPosProduct(ByVal customsku As String, ByVal quantityonhand As Decimal, ByVal mdl As String, ByVal id As String, ByVal itdsc As String, ByVal lgdsc As String, ByVal sku As String, ByVal wght As Decimal, ByVal cat As String, ByVal upc As String, ByVal saleprice As Decimal, ByVal salestart As DateTime, ByVal saleend As DateTime, ByVal sz As String, ByVal clr As String, ByVal optaname As String, ByVal opta As String, ByVal optbname As String, ByVal optb As String, ByVal optcname As String, ByVal optc As String, ByVal suggestedprice As Decimal, ByVal mpn As String, ByVal brand As String, ByVal cost As Decimal, ByVal customprice1 As Decimal, ByVal customprice2 As Decimal, ByVal customprice3 As Decimal, ByVal customprice4 As Decimal, ByVal customprice5 As Decimal, ByVal customprice6 As Decimal, ByVal desc3 As String, ByVal desc4 As String, ByVal custom01name As String, ByVal custom01value As String, ByVal listprice As Decimal, ByVal custom10name As String, ByVal custom10value As String, ByVal custom07name As String, ByVal custom07value As String, ByVal custom08name As String, ByVal custom08value As String, ByVal custom09name As String, ByVal custom09value As String, ByVal custom06name As String, ByVal custom06value As String, ByVal custom05name As String, ByVal custom05value As String) As ProductTasks.POSProduct
	' The log entry gets its time, CRITICAL level and message before any work starts, so the Catch
	' only adds the detail; nothing is logged when the mapping succeeds.
	Dim itm As New ProductTasks.POSProduct
	Dim l As New Logger
	Dim log As New Logger.LogEntry
	log.SetField(Now())
	log.SetField(LogLevel.CRITICAL)
	log.SetField(CommonVB.CppMsg.cppMsg(105))
	Try
	' Area and DisplayOrder are fixed values, not taken from any argument.
	itm.Area = String.Empty
	itm.Brand = brand
	itm.Category = cat
	itm.Color = clr
	itm.Cost = cost.ToString(Globalization.CultureInfo.InvariantCulture)
	itm.CustomSKU = customsku
	itm.DisplayOrder = 0
	itm.ItemIntegrationId = id
	itm.ItemWeight = wght.ToString(Globalization.CultureInfo.InvariantCulture)
	itm.ListPrice = listprice.ToString(Globalization.CultureInfo.InvariantCulture)
	itm.LongDescription = lgdsc
	itm.MPN = mpn
	itm.ProductLevelId = mdl
	' quantityonhand is the only Decimal argument stored as a number; cost, weight and every price
	' go as invariant-culture text.
	itm.QuantityOnHand = quantityonhand
	' Sale dates pass through unchanged as DateTime values.
	itm.SaleEnd = saleend
	itm.SalePrice = saleprice.ToString(Globalization.CultureInfo.InvariantCulture)
	itm.SaleStart = salestart
	itm.ShortDescription = itdsc
	itm.Size = sz
	itm.SKU = sku
	itm.SuggestedPrice = suggestedprice.ToString(Globalization.CultureInfo.InvariantCulture)
	' SupplierSKU is set here from sku and again below from mpn; the later assignment wins, so the
	' product leaves with mpn as its supplier SKU.
	itm.SupplierSKU = sku
	itm.UPC = upc
	itm.optionAname = optaname
	itm.optionA = opta
	itm.optionBname = optbname
	itm.optionB = optb
	itm.optionCname = optcname
	itm.optionC = optc
	itm.SupplierSKU = mpn
	itm.customprice1 = customprice1.ToString(Globalization.CultureInfo.InvariantCulture)
	itm.customprice2 = customprice2.ToString(Globalization.CultureInfo.InvariantCulture)
	itm.customprice3 = customprice3.ToString(Globalization.CultureInfo.InvariantCulture)
	itm.customprice4 = customprice4.ToString(Globalization.CultureInfo.InvariantCulture)
	itm.customprice5 = customprice5.ToString(Globalization.CultureInfo.InvariantCulture)
	itm.customprice6 = customprice6.ToString(Globalization.CultureInfo.InvariantCulture)
	itm.Desc3 = desc3
	itm.Desc4 = desc4
	itm.custom01name = custom01name
	itm.custom01value = custom01value
	itm.custom05name = custom05name
	itm.custom05value = custom05value
	itm.custom06name = custom06name
	itm.custom06value = custom06value
	itm.custom07name = custom07name
	itm.custom07value = custom07value
	itm.custom08name = custom08name
	itm.custom08value = custom08value
	itm.custom09name = custom09name
	itm.custom09value = custom09value
	itm.custom10name = custom10name
	itm.custom10value = custom10value
	Catch ex As Exception
		log.SetField(Now())
		log.SetField(LogLevel.CRITICAL)
		log.SetDetail(ex.Message)
		l.Log(log)
	End Try

	Return itm
End Function
''' <summary>
''' Sends the whole POSProduct array in one UpdatePOSProducts call and returns the service's string
''' array. The log entry is prepared up front and written only on failure. In that case the function
''' returns whatever UpdatePOSProductsResult holds on the freshly created response object, since the
''' assignment never ran.
''' </summary>
Function UpdatePosProducts(ByVal poses As ProductTasks.POSProduct()) As String()
	Dim headerAuth As New ProductTasks.AuthenticationHeader

	Dim so As New ProductTasks.ProductTasksSoapClient
	Dim soresp As New ProductTasks.UpdatePOSProductsResponse
	Dim l As New Logger
	Dim log As New Logger.LogEntry
	log.SetField(Now())
	log.SetField(LogLevel.CRITICAL)
	log.SetField(CommonVB.CppMsg.cppMsg(106))
	headerAuth.StoreLogin = DataAccess2.Config.StoreLogin()
	headerAuth.StorePassword = DataAccess2.Config.StorePassword()
	headerAuth.WebServiceKey = DataAccess2.Config.WebServiceKey()

	Try
		soresp.UpdatePOSProductsResult = so.UpdatePOSProducts(headerAuth, poses)
		so.Close()
	Catch ex As Exception
		so.Abort()
		log.SetField(Now())
		log.SetDetail(ex.Message)
		l.Log(log)
	End Try
	Return soresp.UpdatePOSProductsResult
End Function
''' <summary>
''' Sets up to four bin locations for one item, keyed by the item's integration id, and returns the
''' service's XmlNode reply. The log entry is created only in the Catch. On failure the return is
''' the untouched UpdateProdBinLocResult of a new response object.
''' </summary>
Function UpdateProductBinLocation(ByVal itemcustskstring As String, ByVal binloc1 As String, ByVal binloc2 As String, ByVal binloc3 As String, ByVal binloc4 As String) As Xml.XmlNode
	Dim headerAuth As New ProductTasks.AuthenticationHeader
	Dim sopc As New ProductTasks.ProductTasksSoapClient
	Dim sopcresp As New ProductTasks.UpdateProdBinLocResponse
	Dim imbl(0) As ProductTasks.InventoryBinLocations
	Dim log As Logger.LogEntry

	imbl(0) = New ProductTasks.InventoryBinLocations
	headerAuth.StoreLogin = DataAccess2.Config.StoreLogin()
	headerAuth.StorePassword = DataAccess2.Config.StorePassword()
	headerAuth.WebServiceKey = DataAccess2.Config.WebServiceKey()

	imbl(0).ItemIntegrationId = itemcustskstring
	imbl(0).BinLoc1 = binloc1
	imbl(0).BinLoc2 = binloc2
	imbl(0).BinLoc3 = binloc3
	imbl(0).BinLoc4 = binloc4

	Try
		sopcresp.UpdateProdBinLocResult = sopc.UpdateProdBinLoc(headerAuth, imbl)
		sopc.Close()

	Catch ex As Exception
		sopc.Abort()
		Dim logs As New Logger
		log = New Logger.LogEntry
		log.SetField(Now())
		log.SetField(LogLevel.CRITICAL)
		log.SetField(CommonVB.CppMsg.cppMsg(107))
		log.SetDetail(ex.Message)
		logs.Log(log)
	End Try
	Return sopcresp.UpdateProdBinLocResult
End Function
''' <summary>
''' Saves one product's custom fields through the ERPPOSAPI_updatePoslocationscustom stored
''' procedure and returns True only when the procedure's scalar result reads 0. Most strings are
''' first cut to a fixed width; for example, a 45-character pbcustom6 keeps its first 40 characters.
''' Len of Nothing is 0, so null values skip trimming. iscustom1, iscustom2, custom05 and custom04
''' are sent at any length.
''' </summary>
Function SaveProductRecordWithNote(ByVal iscustom1 As String, ByVal pbcustom6 As String, ByVal pbcustom5 As String, ByVal iscustom7 As String, ByVal iscustom8 As String, ByVal sfcustom1 As String, ByVal iscustom5 As String, ByVal iscustom2 As String, ByVal iscustom3 As String, ByVal pbcustom4 As String, ByVal custom10 As String, ByVal sfcustom3 As String, ByVal custom09 As String, ByVal custom08 As String, ByVal custom07 As String, ByVal custom06 As String, ByVal custom05 As String, ByVal custom04 As String) As Boolean
	Dim l As New Logger
	Dim log As New Logger.LogEntry
	Dim conn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
	Dim cmd As New SqlClient.SqlCommand
	If Len(pbcustom6) > 40 Then
		pbcustom6 = Mid(pbcustom6, 1, 40)
	End If
	If Len(pbcustom5) > 40 Then
		pbcustom5 = Mid(pbcustom5, 1, 40)
	End If
	If Len(iscustom7) > 15 Then
		iscustom7 = Mid(iscustom7, 1, 15)
	End If
	If Len(iscustom8) > 15 Then
		iscustom8 = Mid(iscustom8, 1, 15)
	End If
	If Len(sfcustom1) > 25 Then
		sfcustom1 = Mid(sfcustom1, 1, 25)
	End If
	If Len(iscustom5) > 25 Then
		iscustom5 = Mid(iscustom5, 1, 25)
	End If
	If Len(iscustom3) > 40 Then
		iscustom3 = Mid(iscustom3, 1, 40)
	End If
	If Len(pbcustom4) > 40 Then
		pbcustom4 = Mid(pbcustom4, 1, 40)
	End If
	If Len(custom10) > 20 Then
		custom10 = Mid(custom10, 1, 20)
	End If
	' Only a value longer than 10 characters is upper-cased, after being cut to 10; a value of 10
	' characters or fewer keeps its case.
	If Len(sfcustom3) > 10 Then
		sfcustom3 = Mid(sfcustom3, 1, 10).ToUpper
	End If
	If Len(custom09) > 15 Then
		custom09 = Mid(custom09, 1, 15)
	End If
	If Len(custom08) > 20 Then
		custom08 = Mid(custom08, 1, 20)
	End If
	If Len(custom07) > 25 Then
		custom07 = Mid(custom07, 1, 25)
	End If
	If Len(custom06) > 50 Then
		custom06 = Mid(custom06, 1, 50)
	End If


	' Names must match the stored procedure's parameters; values travel as parameters and are
	' never spliced into SQL text.
	cmd.Parameters.AddWithValue("@iscustom1value", iscustom1)
	cmd.Parameters.AddWithValue("@pbcustom6value", pbcustom6)
	cmd.Parameters.AddWithValue("@pbcustom5value", pbcustom5)
	cmd.Parameters.AddWithValue("@iscustom7value", iscustom7)
	cmd.Parameters.AddWithValue("@iscustom8value", iscustom8)
	cmd.Parameters.AddWithValue("@sfcustom1value", sfcustom1)
	cmd.Parameters.AddWithValue("@iscustom5value", iscustom5)
	cmd.Parameters.AddWithValue("@iscustom2value", iscustom2)
	cmd.Parameters.AddWithValue("@iscustom3value", iscustom3)
	cmd.Parameters.AddWithValue("@pbcustom4value", pbcustom4)
	cmd.Parameters.AddWithValue("@custom10value", custom10)
	cmd.Parameters.AddWithValue("@sfcustom3value", sfcustom3)
	cmd.Parameters.AddWithValue("@custom09value", custom09)
	cmd.Parameters.AddWithValue("@custom08value", custom08)
	cmd.Parameters.AddWithValue("@custom07value", custom07)
	cmd.Parameters.AddWithValue("@custom06value", custom06)
	cmd.Parameters.AddWithValue("@custom05value", custom05)
	cmd.Parameters.AddWithValue("@custom04value", custom04)
	' apisql is a readable copy of the same name=value pairs, used only as the detail of the
	' DEBUGGING log entry below and never executed. Every pair ends with a comma, including the
	' last.
	Dim apisql As String
	apisql = "@iscustom1value=" + iscustom1 + ","
	apisql = apisql + "@pbcustom6value=" + pbcustom6 + ","
	apisql = apisql + "@pbcustom5value=" + pbcustom5 + ","
	apisql = apisql + "@iscustom7value=" + iscustom7 + ","
	apisql = apisql + "@iscustom8value=" + iscustom8 + ","
	apisql = apisql + "@sfcustom1value=" + sfcustom1 + ","
	apisql = apisql + "@iscustom5value=" + iscustom5 + ","
	apisql = apisql + "@iscustom2value=" + iscustom2 + ","
	apisql = apisql + "@iscustom3value=" + iscustom3 + ","
	apisql = apisql + "@pbcustom4value=" + pbcustom4 + ","
	apisql = apisql + "@custom10value=" + custom10 + ","
	apisql = apisql + "@sfcustom3value=" + sfcustom3 + ","
	apisql = apisql + "@custom09value=" + custom09 + ","
	apisql = apisql + "@custom08value=" + custom08 + ","
	apisql = apisql + "@custom07value=" + custom07 + ","
	apisql = apisql + "@custom06value=" + custom06 + ","
	apisql = apisql + "@custom05value=" + custom05 + ","
	apisql = apisql + "@custom04value=" + custom04 + ","
	apisql += ""


	cmd.Connection = conn
	' The database name comes from configuration, and the procedure is called by its three-part
	' name, so the connection's default database does not decide where it runs.
	cmd.CommandText = String.Format("{0}.dbo.ERPPOSAPI_updatePoslocationscustom", DataAccess2.Config.ERPDBName())
	cmd.CommandType = System.Data.CommandType.StoredProcedure
	Dim isrecordupd As Integer
	Try
		conn.Open()
		' ExecuteScalar returns the first column of the first row. CInt of Nothing, returned when
		' there are no rows, is 0 and counts as success. A DBNull or non-numeric value throws
		' inside the Try and counts as failure.
		isrecordupd = CInt(cmd.ExecuteScalar())
		conn.Close()


	Catch ex As Exception
		conn.Close()
		' Forcing 1 makes the result False. The shared DataAccess2.ErrorOccurred flag is set here,
		' and this function never clears it.
		isrecordupd = 1
		DataAccess2.ErrorOccurred = True
		log.SetField(Now())
		log.SetField(LogLevel.CRITICAL)
		log.SetField(CommonVB.CppMsg.cppMsg(108))
		log.SetDetail(ex.Message)
		l.Log(log)
	End Try
	' The DEBUGGING entry with every parameter value is written on each call, reusing the same
	' LogEntry after any CRITICAL entry from the failure path.
	log.SetField(Now())
	log.SetField(LogLevel.DEBUGGING)
	log.SetField(CommonVB.CppMsg.cppMsg(108))
	log.SetDetail(apisql)
	l.Log(log)
	' 0 gives True; any other value, including the forced 1, gives False.
	If isrecordupd = 0 Then
		Return True

	Else
		Return False

	End If

End Function
Function SaveProductRecordWithPriceSchedule(ByVal iscustom1 As String, ByVal pbcustom6 As String, ByVal pbcustom5 As String, ByVal iscustom7 As String, ByVal iscustom8 As String, ByVal sfcustom1 As String, ByVal iscustom5 As String, ByVal iscustom2 As String, ByVal iscustom3 As String, ByVal pbcustom4 As String, ByVal custom10 As String, ByVal sfcustom3 As String, ByVal custom09 As String, ByVal custom08 As String, ByVal custom07 As String, ByVal custom06 As String, ByVal custom05 As String, ByVal custom04 As String, ByVal pricesched As String) As Boolean
	Dim l As New Logger
	Dim log As New Logger.LogEntry
	Dim conn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
	Dim cmd As New SqlClient.SqlCommand
	If Len(pbcustom6) > 40 Then
		pbcustom6 = Mid(pbcustom6, 1, 40)
	End If
	If Len(pbcustom5) > 40 Then
		pbcustom5 = Mid(pbcustom5, 1, 40)
	End If
	If Len(iscustom7) > 15 Then
		iscustom7 = Mid(iscustom7, 1, 15)
	End If
	If Len(iscustom8) > 15 Then
		iscustom8 = Mid(iscustom8, 1, 15)
	End If
	If Len(sfcustom1) > 25 Then
		sfcustom1 = Mid(sfcustom1, 1, 25)
	End If
	If Len(iscustom5) > 25 Then
		iscustom5 = Mid(iscustom5, 1, 25)
	End If
	If Len(iscustom3) > 40 Then
		iscustom3 = Mid(iscustom3, 1, 40)
	End If
	If Len(pbcustom4) > 40 Then
		pbcustom4 = Mid(pbcustom4, 1, 40)
	End If
	If Len(custom10) > 20 Then
		custom10 = Mid(custom10, 1, 20)
	End If
	If Len(sfcustom3) > 10 Then
		sfcustom3 = Mid(sfcustom3, 1, 10).ToUpper
	End If
	If Len(custom09) > 15 Then
		custom09 = Mid(custom09, 1, 15)
	End If
	If Len(custom08) > 20 Then
		custom08 = Mid(custom08, 1, 20)
	End If
	If Len(custom07) > 25 Then
		custom07 = Mid(custom07, 1, 25)
	End If
	If Len(custom06) > 50 Then
		custom06 = Mid(custom06, 1, 50)
	End If

	cmd.Parameters.AddWithValue("@iscustom1value", iscustom1)
	cmd.Parameters.AddWithValue("@pbcustom6value", pbcustom6)
	cmd.Parameters.AddWithValue("@pbcustom5value", pbcustom5)
	cmd.Parameters.AddWithValue("@iscustom7value", iscustom7)
	cmd.Parameters.AddWithValue("@iscustom8value", iscustom8)
	cmd.Parameters.AddWithValue("@sfcustom1value", sfcustom1)
	cmd.Parameters.AddWithValue("@iscustom5value", iscustom5)
	cmd.Parameters.AddWithValue("@iscustom2value", iscustom2)
	cmd.Parameters.AddWithValue("@iscustom3value", iscustom3)
	cmd.Parameters.AddWithValue("@pbcustom4value", pbcustom4)
	cmd.Parameters.AddWithValue("@custom10value", custom10)
	cmd.Parameters.AddWithValue("@sfcustom3value", sfcustom3)
	cmd.Parameters.AddWithValue("@custom09value", custom09)
	cmd.Parameters.AddWithValue("@custom08value", custom08)
	cmd.Parameters.AddWithValue("@custom07value", custom07)
	cmd.Parameters.AddWithValue("@custom06value", custom06)
	cmd.Parameters.AddWithValue("@custom05value", custom05)
	cmd.Parameters.AddWithValue("@custom04value", custom04)
	' Only this function sends @masterpricesched; if the procedure has no such parameter, the call
	' throws and this function returns False.
	cmd.Parameters.AddWithValue("@masterpricesched", pricesched)
	Dim apisql As String
	apisql = "@iscustom1value=" + iscustom1 + ","
	apisql = apisql + "@pbcustom6value=" + pbcustom6 + ","
	apisql = apisql + "@pbcustom5value=" + pbcustom5 + ","
	apisql = apisql + "@iscustom7value=" + iscustom7 + ","
	apisql = apisql + "@iscustom8value=" + iscustom8 + ","
	apisql = apisql + "@sfcustom1value=" + sfcustom1 + ","
	apisql = apisql + "@iscustom5value=" + iscustom5 + ","
	apisql = apisql + "@iscustom2value=" + iscustom2 + ","
	apisql = apisql + "@iscustom3value=" + iscustom3 + ","
	apisql = apisql + "@pbcustom4value=" + pbcustom4 + ","
	apisql = apisql + "@custom10value=" + custom10 + ","
	apisql = apisql + "@sfcustom3value=" + sfcustom3 + ","
	apisql = apisql + "@custom09value=" + custom09 + ","
	apisql = apisql + "@custom08value=" + custom08 + ","
	apisql = apisql + "@custom07value=" + custom07 + ","
	apisql = apisql + "@custom06value=" + custom06 + ","
	apisql = apisql + "@custom05value=" + custom05 + ","
	apisql = apisql + "@custom04value=" + custom04 + ","
	apisql += ""
	' The price-schedule pair comes last in the log text, after custom04.
	apisql = apisql + "@masterpricesched=" + pricesched + ","


	cmd.Connection = conn
	cmd.CommandText = String.Format("{0}.dbo.ERPPOSAPI_updatePoslocationscustom", DataAccess2.Config.ERPDBName())
	cmd.CommandType = System.Data.CommandType.StoredProcedure
	Dim isrecordupd As Integer
	Try
		conn.Open()
		isrecordupd = CInt(cmd.ExecuteScalar())
		conn.Close()


	Catch ex As Exception
		conn.Close()
		' As in SaveProductRecordWithNote, the forced 1 turns any exception into a False result
		' and sets the shared error flag.
		isrecordupd = 1
		DataAccess2.ErrorOccurred = True
		log.SetField(Now())
		log.SetField(LogLevel.CRITICAL)
		log.SetField(CommonVB.CppMsg.cppMsg(108))
		log.SetDetail(ex.Message)
		l.Log(log)
	End Try
	log.SetField(Now())
	log.SetField(LogLevel.DEBUGGING)
	log.SetField(CommonVB.CppMsg.cppMsg(108))
	log.SetDetail(apisql)
	l.Log(log)
	If isrecordupd = 0 Then
		Return True

	Else
		Return False

	End If

End Function

End Module
