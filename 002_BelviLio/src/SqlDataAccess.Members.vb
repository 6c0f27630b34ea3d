Partial Module SqlDataAccess

    ''' <summary>
    ''' The kind of record written. The names that callers use for the same kind of row share a
    ''' value: a sale document (Standard), its copy (Quantity), and the seller row (Reference).
    ''' </summary>
    Public Enum RecordKind
        Standard = 0
        Order = 0
        Sale = 0
        WebOrder = 0
        Quantity = 1
        Copy = 1
        Limit = 2
        Discount = 3
        seller = 4
        Reference = 4
    End Enum

    Public Enum InputKind
        NORMAL
        GRIDDED
        ASU
    End Enum

    ' The names below are the ones callers use for the routines this module holds under another name.

    Public Function BuildJsonProduct(ByVal customsku As String, ByVal quantityonhand As Decimal, ByVal mdl As String, ByVal id As String, ByVal itdsc As String, ByVal lgdsc As String, ByVal sku As String, ByVal wght As Decimal, ByVal cat As String, ByVal upc As String, ByVal saleprice As Decimal, ByVal salestart As DateTime, ByVal saleend As DateTime, ByVal sz As String, ByVal clr As String, ByVal optaname As String, ByVal opta As String, ByVal optbname As String, ByVal optb As String, ByVal optcname As String, ByVal optc As String, ByVal suggestedprice As Decimal, ByVal mpn As String, ByVal brand As String, ByVal cost As Decimal, ByVal customprice1 As Decimal, ByVal customprice2 As Decimal, ByVal customprice3 As Decimal, ByVal customprice4 As Decimal, ByVal customprice5 As Decimal, ByVal customprice6 As Decimal, ByVal desc3 As String, ByVal desc4 As String, ByVal custom01name As String, ByVal custom01value As String, ByVal listprice As Decimal, ByVal custom10name As String, ByVal custom10value As String, ByVal custom07name As String, ByVal custom07value As String, ByVal custom08name As String, ByVal custom08value As String, ByVal custom09name As String, ByVal custom09value As String, ByVal custom06name As String, ByVal custom06value As String, ByVal custom05name As String, ByVal custom05value As String) As ProductTasks.POSProduct
        Return BuildPosProduct(customsku, quantityonhand, mdl, id, itdsc, lgdsc, sku, wght, cat, upc, saleprice, salestart, saleend, sz, clr, optaname, opta, optbname, optb, optcname, optc, suggestedprice, mpn, brand, cost, customprice1, customprice2, customprice3, customprice4, customprice5, customprice6, desc3, desc4, custom01name, custom01value, listprice, custom10name, custom10value, custom07name, custom07value, custom08name, custom08value, custom09name, custom09value, custom06name, custom06value, custom05name, custom05value)
    End Function

    Public Sub InsertOrderHeader(ByVal productId As String, ByVal scu As String, ByVal aux As String, ByVal alu As String, ByVal status As String, ByVal parentId As String, ByVal source As String, ByVal description As String, ByVal category As String, ByVal department As String, ByVal subCategory As String, ByVal brand As String, ByVal unitOfMeasure As String, ByVal recordGuid As String, ByVal vnd As String, ByVal mfc As String, ByVal startDate As DateTime, ByVal createdDate As DateTime, ByVal createdBy As String, ByVal modifiedDate As DateTime, ByVal modifiedBy As String, ByVal firstQtyText As String, ByVal amountText As String, ByVal maxQtyText As String, ByVal price As String, ByVal reserved As String, ByVal note As String, ByVal reference As String, ByVal direction As String, ByVal kind As RecordKind, ByVal extra As String, ByVal importData As String, ByVal alternateCode As String)
        InsertProductDetails(productId, scu, aux, alu, status, parentId, source, description, category, department, subCategory, brand, unitOfMeasure, recordGuid, vnd, mfc, startDate, createdDate, createdBy, modifiedDate, modifiedBy, firstQtyText, amountText, maxQtyText, price, reserved, note, reference, direction, kind, extra, importData, alternateCode)
    End Sub

    Public Sub InsertTicketHeader(ByVal productId As String, ByVal scu As String, ByVal aux As String, ByVal alu As String, ByVal status As String, ByVal parentId As String, ByVal source As String, ByVal description As String, ByVal category As String, ByVal department As String, ByVal subCategory As String, ByVal brand As String, ByVal unitOfMeasure As String, ByVal recordGuid As String, ByVal vnd As String, ByVal mfc As String, ByVal startDate As DateTime, ByVal createdDate As DateTime, ByVal createdBy As String, ByVal modifiedDate As DateTime, ByVal modifiedBy As String, ByVal firstQtyText As String, ByVal amountText As String, ByVal maxQtyText As String, ByVal price As String, ByVal reserved As String, ByVal note As String, ByVal reference As String, ByVal direction As String, ByVal kind As RecordKind, ByVal extra As String, ByVal importData As String, ByVal alternateCode As String)
        InsertProductDetails(productId, scu, aux, alu, status, parentId, source, description, category, department, subCategory, brand, unitOfMeasure, recordGuid, vnd, mfc, startDate, createdDate, createdBy, modifiedDate, modifiedBy, firstQtyText, amountText, maxQtyText, price, reserved, note, reference, direction, kind, extra, importData, alternateCode)
    End Sub

    Public Sub InsertOrderLine(ByVal value1 As String, ByVal value2 As String, ByVal value3 As String, ByVal value4 As String, ByVal value5 As String, ByVal value6 As String, ByVal value7 As String, ByVal value8 As String, ByVal value9 As String, ByVal value10 As String, ByVal value11 As String, ByVal value12 As String, ByVal value13 As String, ByVal value14 As String, ByVal value15 As String, ByVal value16 As String, ByVal value17 As String, ByVal value18 As String, ByVal value19 As String, ByVal value20 As String, ByVal value21 As String, ByVal value22 As String, ByVal value23 As String, ByVal value24 As String, ByVal value25 As String, ByVal value26 As String, ByVal value27 As String, ByVal value28 As String, ByVal value29 As String, ByVal value30 As String, ByVal value31 As String, ByVal value32 As String, ByVal value33 As String, ByVal value34 As String, ByVal value35 As String, ByVal value36 As String, ByVal value37 As String, ByVal value38 As String, ByVal value39 As String, ByVal value40 As String, ByVal value41 As String, ByVal value42 As String, ByVal value43 As String, ByVal value44 As String, ByVal value45 As String, ByVal value46 As String, ByVal value47 As String, ByVal value48 As String, ByVal value49 As String, ByVal value50 As String, ByVal value51 As String, ByVal value52 As String, ByVal value53 As String, ByVal value54 As String, ByVal value55 As String, ByVal value56 As String, ByVal value57 As String, ByVal value58 As String, ByVal value59 As String, ByVal value60 As String, ByVal value61 As String, ByVal value62 As String, ByVal value63 As String, ByVal value64 As String, ByVal value65 As String, ByVal value66 As String, ByVal value67 As String, ByVal value68 As String, ByVal value69 As String, ByVal value70 As String, ByVal value71 As String, ByVal value72 As String, ByVal value73 As String, ByVal value74 As String, ByVal value75 As String, ByVal value76 As String, ByVal value77 As String, ByVal value78 As String, ByVal value79 As String, ByVal value80 As String, ByVal value81 As String, ByVal value82 As String, ByVal value83 As String, ByVal value84 As String, ByVal value85 As String, ByVal value86 As String, ByVal value87 As String, ByVal value88 As String)
        InsertLineRecord(value1, value2, value3, value4, value5, value6, value7, value8, value9, value10, value11, value12, value13, value14, value15, value16, value17, value18, value19, value20, value21, value22, value23, value24, value25, value26, value27, value28, value29, value30, value31, value32, value33, value34, value35, value36, value37, value38, value39, value40, value41, value42, value43, value44, value45, value46, value47, value48, value49, value50, value51, value52, value53, value54, value55, value56, value57, value58, value59, value60, value61, value62, value63, value64, value65, value66, value67, value68, value69, value70, value71, value72, value73, value74, value75, value76, value77, value78, value79, value80, value81, value82, value83, value84, value85, value86, value87, value88)
    End Sub

    Public Sub InsertTicketLine(ByVal value1 As String, ByVal value2 As String, ByVal value3 As String, ByVal value4 As String, ByVal value5 As String, ByVal value6 As String, ByVal value7 As String, ByVal value8 As String, ByVal value9 As String, ByVal value10 As String, ByVal value11 As String, ByVal value12 As String, ByVal value13 As String, ByVal value14 As String, ByVal value15 As String, ByVal value16 As String, ByVal value17 As String, ByVal value18 As String, ByVal value19 As String, ByVal value20 As String, ByVal value21 As String, ByVal value22 As String, ByVal value23 As String, ByVal value24 As String, ByVal value25 As String, ByVal value26 As String, ByVal value27 As String, ByVal value28 As String, ByVal value29 As String, ByVal value30 As String, ByVal value31 As String, ByVal value32 As String, ByVal value33 As String, ByVal value34 As String, ByVal value35 As String, ByVal value36 As String, ByVal value37 As String, ByVal value38 As String, ByVal value39 As String, ByVal value40 As String, ByVal value41 As String, ByVal value42 As String, ByVal value43 As String, ByVal value44 As String, ByVal value45 As String, ByVal value46 As String, ByVal value47 As String, ByVal value48 As String, ByVal value49 As String, ByVal value50 As String, ByVal value51 As String, ByVal value52 As String, ByVal value53 As String, ByVal value54 As String, ByVal value55 As String, ByVal value56 As String, ByVal value57 As String, ByVal value58 As String, ByVal value59 As String, ByVal value60 As String, ByVal value61 As String, ByVal value62 As String, ByVal value63 As String, ByVal value64 As String, ByVal value65 As String, ByVal value66 As String, ByVal value67 As String, ByVal value68 As String, ByVal value69 As String, ByVal value70 As String, ByVal value71 As String, ByVal value72 As String, ByVal value73 As String, ByVal value74 As String, ByVal value75 As String, ByVal value76 As String, ByVal value77 As String, ByVal value78 As String, ByVal value79 As String, ByVal value80 As String, ByVal value81 As String, ByVal value82 As String, ByVal value83 As String, ByVal value84 As String, ByVal value85 As String, ByVal value86 As String, ByVal value87 As String, ByVal value88 As String)
        InsertLineRecord(value1, value2, value3, value4, value5, value6, value7, value8, value9, value10, value11, value12, value13, value14, value15, value16, value17, value18, value19, value20, value21, value22, value23, value24, value25, value26, value27, value28, value29, value30, value31, value32, value33, value34, value35, value36, value37, value38, value39, value40, value41, value42, value43, value44, value45, value46, value47, value48, value49, value50, value51, value52, value53, value54, value55, value56, value57, value58, value59, value60, value61, value62, value63, value64, value65, value66, value67, value68, value69, value70, value71, value72, value73, value74, value75, value76, value77, value78, value79, value80, value81, value82, value83, value84, value85, value86, value87, value88)
    End Sub

    Public Function LookupDescription(ByVal key As String) As String
        Return QueryDescription(key)
    End Function

    Public Function LookupCategory(ByVal key As String) As String
        Return QueryLabel(key)
    End Function

    Public Function LookupStatus(ByVal key As String) As String
        Return QueryStatus(key)
    End Function

    Public Function NextSequence(ByVal ProductID As String) As Integer
        Return GetNextNumber(ProductID)
    End Function

    ''' <summary>The last ten digits of the text, in order; other characters are dropped.</summary>
    Public Function ExtractDigits(ByVal value As String) As String
        Return Right(New String(If(value, "").Where(Function(c) Char.IsDigit(c)).ToArray()), 10)
    End Function

    ''' <summary>
    ''' The grid dimensions that are not blank, joined by the separator that ExtractToken reads
    ''' (DataAccess2.DefaultName).
    ''' </summary>
    Public Function JoinNonEmpty(ByVal first As String, ByVal second As String, ByVal third As String) As String
        Return String.Join(DataAccess2.DefaultName, New String() {first, second, third}.Where(Function(part) Len(Trim(part)) > 0))
    End Function

    ' The customer procedure and its parameters (SaveCustomer); each parameter is named after its column.
    Public Const Sproc_CPLoadCustomer As String = ".dbo.CPLoadCustomer"
    Public Const Param_ADRS_1 As String = "@ADRS_1"
    Public Const Param_ADRS_2 As String = "@ADRS_2"
    Public Const Param_ALLOW_AR_CHRG As String = "@ALLOW_AR_CHRG"
    Public Const Param_ALLOW_TKTS As String = "@ALLOW_TKTS"
    Public Const Param_AR_ACCT_NO As String = "@AR_ACCT_NO"
    Public Const Param_CATEG_COD As String = "@CATEG_COD"
    Public Const Param_CITY As String = "@CITY"
    Public Const Param_CNTRY As String = "@CNTRY"
    Public Const Param_CUST_NAM_TYP As String = "@CUST_NAM_TYP"
    Public Const Param_CUST_NO As String = "@CUST_NO"
    Public Const Param_CUST_TYP As String = "@CUST_TYP"
    Public Const Param_EMAIL_ADRS_1 As String = "@EMAIL_ADRS_1"
    Public Const Param_EMAIL_STATEMENT As String = "@EMAIL_STATEMENT"
    Public Const Param_FST_NAM As String = "@FST_NAM"
    Public Const Param_FST_NAM_UPR As String = "@FST_NAM_UPR"
    Public Const Param_INCLUDE_IN_MARKETING_MAILOUTS As String = "@INCLUDE_IN_MARKETING_MAILOUTS"
    Public Const Param_IS_ECOMM_CUST As String = "@IS_ECOMM_CUST"
    Public Const Param_LOY_PGM_COD As String = "@LOY_PGM_COD"
    Public Const Param_LST_NAM As String = "@LST_NAM"
    Public Const Param_LST_NAM_UPR As String = "@LST_NAM_UPR"
    Public Const Param_NAM As String = "@NAM"
    Public Const Param_NAM_UPR As String = "@NAM_UPR"
    Public Const Param_NO_CR_LIM As String = "@NO_CR_LIM"
    Public Const Param_PHONE_1 As String = "@PHONE_1"
    Public Const Param_PROF_ALPHA_1 As String = "@PROF_ALPHA_1"
    Public Const Param_PROF_ALPHA_2 As String = "@PROF_ALPHA_2"
    Public Const Param_PROF_ALPHA_3 As String = "@PROF_ALPHA_3"
    Public Const Param_PROF_ALPHA_4 As String = "@PROF_ALPHA_4"
    Public Const Param_PROF_ALPHA_5 As String = "@PROF_ALPHA_5"
    Public Const Param_PROF_COD_1 As String = "@PROF_COD_1"
    Public Const Param_PROF_COD_2 As String = "@PROF_COD_2"
    Public Const Param_PROF_COD_3 As String = "@PROF_COD_3"
    Public Const Param_PROF_COD_4 As String = "@PROF_COD_4"
    Public Const Param_PROF_COD_5 As String = "@PROF_COD_5"
    Public Const Param_PROF_DAT_1 As String = "@PROF_DAT_1"
    Public Const Param_PROF_DAT_2 As String = "@PROF_DAT_2"
    Public Const Param_PROF_DAT_3 As String = "@PROF_DAT_3"
    Public Const Param_PROF_DAT_4 As String = "@PROF_DAT_4"
    Public Const Param_PROF_DAT_5 As String = "@PROF_DAT_5"
    Public Const Param_PROF_NO_1 As String = "@PROF_NO_1"
    Public Const Param_PROF_NO_2 As String = "@PROF_NO_2"
    Public Const Param_PROF_NO_3 As String = "@PROF_NO_3"
    Public Const Param_PROF_NO_4 As String = "@PROF_NO_4"
    Public Const Param_PROF_NO_5 As String = "@PROF_NO_5"
    Public Const Param_SHIP_VIA_COD As String = "@SHIP_VIA_COD"
    Public Const Param_SHIP_ZONE_COD As String = "@SHIP_ZONE_COD"
    Public Const Param_SLS_REP As String = "@SLS_REP"
    Public Const Param_STATE As String = "@STATE"
    Public Const Param_STR_ID As String = "@STR_ID"
    Public Const Param_TERMS_COD As String = "@TERMS_COD"
    Public Const Param_ZIP_COD As String = "@ZIP_COD"

    ''' <summary>The separator between the parts of a log message.</summary>
    Public Const LogSeparator As String = " | "

    ''' <summary>The settings row of a gift card provider, read by the customer table adapter.</summary>
    Public Function LoadTable(ByVal code As String) As DataTable
        Dim adapter As New CustomerTableAdapter()
        adapter.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Return adapter.GetDataBy(code)
    End Function

    Public Function HasRecord(ByVal name As String) As Boolean
        Return DataAccess2.ExistsByName(name)
    End Function

    ''' <summary>
    ''' The gift card line of a ticket. No table for it is known here: the line is logged and
    ''' reported as not saved, so the order fails there.
    ''' </summary>
    Public Function SaveEntry(ByVal ticketId As Long, ByVal lineNumber As Integer, ByVal orderCode As String, ByVal description As String, ByVal serial As String, ByVal price As Decimal, ByVal status As String, ByVal sequence As Integer) As Boolean
        AppState.WriteLog(LogLevel.ERRORS, "SqlDataAccess.SaveEntry", ticketId.ToString() & LogSeparator & description & LogSeparator & serial & LogSeparator & price.ToString())
        Return False
    End Function

    ''' <summary>The next number of the store's number series.</summary>
    Public Function NextSequenceNumber() As String
        Return IncrementSequenceWithRetry(DataAccess2.Config.StoreId)
    End Function

    ''' <summary>The current value of the store's number series; Nothing when it cannot be read.</summary>
    Public Function GetCurrentSequence() As String
        Dim current As Integer = GetIntValueByKey(DataAccess2.Config.StoreId)
        Return If(current = 0, Nothing, current.ToString())
    End Function

    ''' <summary>The product record with its price schedule, as the importers call it with the schedule.</summary>
    Public Function SaveProductRecordWithNote(ByVal iscustom1 As String, ByVal pbcustom6 As String, ByVal pbcustom5 As String, ByVal iscustom7 As String, ByVal iscustom8 As String, ByVal sfcustom1 As String, ByVal iscustom5 As String, ByVal iscustom2 As String, ByVal iscustom3 As String, ByVal pbcustom4 As String, ByVal custom10 As String, ByVal sfcustom3 As String, ByVal custom09 As String, ByVal custom08 As String, ByVal custom07 As String, ByVal custom06 As String, ByVal custom05 As String, ByVal custom04 As String, ByVal pricesched As String) As Boolean
        Return SaveProductRecordWithPriceSchedule(iscustom1, pbcustom6, pbcustom5, iscustom7, iscustom8, sfcustom1, iscustom5, iscustom2, iscustom3, pbcustom4, custom10, sfcustom3, custom09, custom08, custom07, custom06, custom05, custom04, pricesched)
    End Function

    ''' <summary>The item's amount at the configured location (GetScaledAmount with a multiplier of 1).</summary>
    Public Function GetAmount(ByVal itemCode As String) As Decimal
        Return GetScaledAmount(itemCode, DataAccess2.Config.LocationCode, 1)
    End Function
End Module
