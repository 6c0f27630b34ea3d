Partial Module OrderDataAccess2
    Public Enum InsertMode
        STANDARD
        Basic
        Full
        Mirror
        ASU
        AbsentCustomer
        MSS
        PortCIR
        Suspended
    End Enum

    Public Enum OrderType
        NORMAL
        GRIDDED
        ASU
    End Enum

    ' BuildPosProduct is CreatePOSProduct under the name the importers call.
    Public Function BuildPosProduct(sku As String, quantityOnHand As Decimal, productLevelID As String, itemIntegrationId As String, shortDescription As String, longdescription As String, itemSku As String, itemWeight As Decimal, category As String, UPC As String, salePrice As Decimal, saleStart As Date, saleEnd As Date, size As String, color As String, optionAName As String, optionA As String, optionBName As String, optionB As String, optionCName As String, optionC As String, suggestedPrice As Decimal, mpn As String, brand As String, cost As Decimal, customprice1 As Decimal, customprice2 As Decimal, customprice3 As Decimal, customprice4 As Decimal, customprice5 As Decimal, customprice6 As Decimal, desc3 As String, desc4 As String, custom01name As String, custom01value As String, listPrice As Decimal, custom10name As String, custom10value As String, custom07name As String, custom07value As String, custom08name As String, custom08value As String, custom09name As String, custom09value As String, custom06name As String, custom06value As String, custom05name As String, custom05value As String) As ProductTasks.POSProduct
        Return CreatePOSProduct(sku, quantityOnHand, productLevelID, itemIntegrationId, shortDescription, longdescription, itemSku, itemWeight, category, UPC, salePrice, saleStart, saleEnd, size, color, optionAName, optionA, optionBName, optionB, optionCName, optionC, suggestedPrice, mpn, brand, cost, customprice1, customprice2, customprice3, customprice4, customprice5, customprice6, desc3, desc4, custom01name, custom01value, listPrice, custom10name, custom10value, custom07name, custom07value, custom08name, custom08value, custom09name, custom09value, custom06name, custom06value, custom05name, custom05value)
    End Function

    ' InsertWebOrder is UpdateTriggerRecord under the name the importers call.
    Public Sub InsertWebOrder(ByVal triggerId As String, ByVal mouRunId As String, ByVal devRunId As String, ByVal reportRunId As String, ByVal sdrFrom As String, ByVal sdrOwner As String, ByVal exchange As String, ByVal opco As String, ByVal port As String, ByVal status As String, ByVal sdrDate As String, ByVal wvDue As String, ByVal reference As String, ByVal ttId As String, ByVal connectionType As String, ByVal ttStatus As String, ByVal dueDate As Date, ByVal ttStartDate As Date, ByVal damageType As String, ByVal reportedDate As Date, ByVal ttState As String, ByVal cpeText As String, ByVal cirText As String, ByVal rirText As String, ByVal downtimeHours As String, ByVal vendorRef As String, ByVal tecIssue As String, ByVal remedyIssue As String, ByVal scIdentifier As String, ByVal mode As InsertMode, ByVal cableId As String, ByVal excludeFromUpdate As String, ByVal sdrIsPd As String)
        UpdateTriggerRecord(triggerId, mouRunId, devRunId, reportRunId, sdrFrom, sdrOwner, exchange, opco, port, status, sdrDate, wvDue, reference, ttId, connectionType, ttStatus, dueDate, ttStartDate, damageType, reportedDate, ttState, cpeText, cirText, rirText, downtimeHours, vendorRef, tecIssue, remedyIssue, scIdentifier, mode, cableId, excludeFromUpdate, sdrIsPd)
    End Sub

    ' InsertOrderItem is InsertImportedOrder under the name the importers call.
    Public Sub InsertOrderItem(ByVal did As String, ByVal dif As String, ByVal die As String, ByVal fid As String, ByVal dig As String, ByVal tit As String, ByVal pan As String, ByVal vmp As String, ByVal pol As String, ByVal psc As String, ByVal vpm As String, ByVal vpi As String, ByVal vps As String, ByVal fax As String, ByVal vpo As String, ByVal hdf As String, ByVal hve As String, ByVal hin As String, ByVal hco As String, ByVal hph As String, ByVal hdu As String, ByVal lle As String, ByVal llu As String, ByVal lln As String, ByVal lmx As String, ByVal lmi As String, ByVal lsi As String, ByVal rp1 As String, ByVal rp0 As String, ByVal rpr As String, ByVal pfu As String, ByVal dne As String, ByVal dve As String, ByVal def As String, ByVal dcf As String, ByVal dgx As String, ByVal dln As String, ByVal vpx As String, ByVal lma As String, ByVal lmu As String, ByVal lmw As String, ByVal lin As String, ByVal fle As String, ByVal lvd As String, ByVal mll As String, ByVal lhi As String, ByVal phh As String, ByVal htp As String, ByVal htt As String, ByVal sta As String, ByVal chargeValue As String, ByVal hcu As String, ByVal fileRecordId As String, ByVal unusedRecordId As String, ByVal sai As String, ByVal iai As String, ByVal contact As String, ByVal sequencenum As String, ByVal dentalChart As String, ByVal sout As String, ByVal staffId As String, ByVal invoiceedt As String, ByVal iih As String, ByVal inh As String, ByVal resultrecevieredbid As String, ByVal RecalledYN As String, ByVal payeeType As String, ByVal primaryInsurerName As String, ByVal primarySurfaceCharge As String, ByVal enhancedChargeAmount As String, ByVal enhancedPercentage As String, ByVal secondaryInsurerName As String, ByVal secondaryInsurerPercentage As String, ByVal secondaryInsurerAmount As String, ByVal primaryPaymentType As String, ByVal totalDiscount As String, ByVal typeOfPatient As String, ByVal patientCharges As String, ByVal orthoCost As String, ByVal medicalExpenditure As String, ByVal manualCodingCost As String, ByVal repairsCost As String, ByVal technicianCost As String, ByVal limitValue As String, ByVal stagingPayment As String, ByVal companyPaymentPlanId As String, ByVal accountNo As String, ByVal approvalNo As String)
        InsertImportedOrder(did, dif, die, fid, dig, tit, pan, vmp, pol, psc, vpm, vpi, vps, fax, vpo, hdf, hve, hin, hco, hph, hdu, lle, llu, lln, lmx, lmi, lsi, rp1, rp0, rpr, pfu, dne, dve, def, dcf, dgx, dln, vpx, lma, lmu, lmw, lin, fle, lvd, mll, lhi, phh, htp, htt, sta, chargeValue, hcu, fileRecordId, unusedRecordId, sai, iai, contact, sequencenum, dentalChart, sout, staffId, invoiceedt, iih, inh, resultrecevieredbid, RecalledYN, payeeType, primaryInsurerName, primarySurfaceCharge, enhancedChargeAmount, enhancedPercentage, secondaryInsurerName, secondaryInsurerPercentage, secondaryInsurerAmount, primaryPaymentType, totalDiscount, typeOfPatient, patientCharges, orthoCost, medicalExpenditure, manualCodingCost, repairsCost, technicianCost, limitValue, stagingPayment, companyPaymentPlanId, accountNo, approvalNo)
    End Sub

    ' The next free customer number of this company (NextSequenceValue skips numbers in use).
    Public Function NewCustomerNumber() As String
        Return NextSequenceValue(DatabaseHelper.Config.GetCompanyId())
    End Function

    ' GetNextCustomerNumber takes the next number; ReserveCustomerNumber hands that same number
    ' to the record being created (or takes one if none is pending).
    Private pendingCustomerNumber As String

    Public Function GetNextCustomerNumber() As String
        pendingCustomerNumber = NewCustomerNumber()
        Return pendingCustomerNumber
    End Function

    Public Function ReserveCustomerNumber() As String
        If pendingCustomerNumber Is Nothing Then GetNextCustomerNumber()
        ReserveCustomerNumber = pendingCustomerNumber
        pendingCustomerNumber = Nothing
    End Function

    ' A grid item's key: its three segments joined by the key separator that TrimToDelimiter and
    ' ExtractSegment split on.
    Public Function CombineSegments(ByVal segment1 As String, ByVal segment2 As String, ByVal segment3 As String) As String
        Return segment1 & DatabaseHelper.KeySeparator & segment2 & DatabaseHelper.KeySeparator & segment3
    End Function

    ' The item readers the importers call under these names; their twins at the same call sites
    ' of the other part are QueryDescription, QueryLabel and QueryStatus.
    Public Function LookupItemCategory(ByVal itemCode As String) As String
        Return LookupNameValue(itemCode)
    End Function

    Public Function LookupItemVendor(ByVal itemCode As String) As String
        Return LookupTextValue(itemCode)
    End Function

    Public Function LookupItemUnit(ByVal itemCode As String) As String
        Return LookupStringValueLogged(itemCode)
    End Function

    ' The item's amount at the configured location (GetScaledValue with a multiplier of 1), as the
    ' product syncs read it; also read as GetStockAmount.
    Public Function GetItemValue(ByVal itemCode As String) As Decimal
        Return GetScaledValue(itemCode, DatabaseHelper.Config.LocationCode, 1)
    End Function

    Public Function GetStockAmount(ByVal itemCode As String) As Decimal
        Return GetItemValue(itemCode)
    End Function
End Module
