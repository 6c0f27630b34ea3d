Imports System.IO

''' <summary>
''' The service's settings (DatabaseHelper.Config). LoadSettings fills the slots below from row 0 of
''' the settings table in the settings file that ReadConfiguration loads; the Save members write
''' values back to that row and file. The getters the jobs call read the slots; a getter with no
''' slot reads the column it names in the same row, where the file has one.
''' </summary>
Public Class AppConfig

    Private settingsData As SetupDataSet

    ' Slots filled by LoadSettings; the comment gives the column each is read from.
    Public Property ConfigurationDate As Date ' installdate
    Public Property ServerName As String ' keyname
    Public Property DatabaseName As String ' keycode
    Public Property InstanceName As String ' cpdbsource
    Public Property CompanyKey As String ' cpdatabase
    Public Property LoginName As String ' cpdbuser
    Public Property EncryptedPassword As String ' cpdbpassword
    Public Property StoreId As String ' cpstoreid
    Public Property StoreLogin As String ' modretuser
    Public Property StorePassword As String ' modretpassword
    Public Property Text4 As String ' modretwebservicekey
    Public Property DataLoadInterval As Integer ' timer
    Public Property MaximumLogEntries As Integer ' fullsyntimer
    Public Property OrdersEnabled As Boolean ' ordersenabled
    Public Property StationId As String ' cpstationid
    Public Property DrawerId As String ' cpdrawerid
    Public Property DefaultPaymentCode As String ' cppayment
    Public Property SalesRep As String ' cpslsrep
    Public Property CurrencyCode As String ' cpcurncycod
    Public Property TaxCode As String ' cptaxcod
    Public Property DefaultLocation As String ' cpinvloc
    Public Property PriceField As String ' cpprice
    Public Property SalePriceField As String ' cpslsprice
    Public Property PlannedPromotionsEnabled As Boolean ' cpplanpromo
    Public Property BarcodeType As String ' cpbarcodtype
    Public Property ImportType As String ' cpimptype
    Public Property UseWebTicketNumbers As Boolean ' weborderno
    Public Property SpecialCardType As String ' webcardtype
    Public Property SpecialCardField As String ' webcardcpfield
    Public Property ShippingEnabled As Boolean ' shipenabled
    Public Property HtmlDescriptions As Boolean ' cphtmldesc
    Public Property SmtpHost As String ' smtphost
    Public Property SmtpPort As String ' smtpport
    Public Property EmailTo As String ' smtpto
    Public Property EmailFrom As String ' smtpfrom
    Public Property SmtpEnabled As Boolean ' smtpenable
    Public Property EmailOnSuccess As Boolean ' smtpordersuccess
    Public Property EmailOnFailure As Boolean ' smtporderfailed
    Public Property MiscChargeCode As String ' cpmisccharge
    Public Property MiscChargeTaxable As Boolean ' miscchargetax
    Public Property InventoryByLocationEnabled As Boolean ' invbylocenabled
    Public Property DetailedLogging As Boolean ' debugenabled
    Public Property Flag13 As Boolean ' autoupdate
    Public Property AutoImport As Boolean ' autoimport
    Public Property SingleDrawer As Boolean ' singledrawer
    Public Property ItemDescriptionField As String ' itemdescfield
    Public Property OrderPaymentsEnabled As Boolean ' orderpayments
    Public Property CatalogName As String ' catalogname
    Public Property GiftCardsEnabled As Boolean ' gfcenabled
    Public Property LiabilityPaymentCode As String ' cpliabilitypayment
    Public Property GiftCardPaymentCode As String ' CpgcPayment
    Public Property CustomSelectEnabled As Boolean ' customselectmode
    Public Property CustomItemSelect As String ' customitemselect
    Public Property CustomGriddedSelect As String ' customgriddedselect
    Public Property B2BEnabled As Boolean ' b2benabled
    Public Property PaymentCodesEnabled As Boolean ' paycodenabled
    Public Property OrderDate As String ' orderdat
    Public Property MiscChargeFeeCode As String ' cpmiscchargefee
    Public Property LogLevel As MiriLor.LogLevel = MiriLor.LogLevel.EVENTS ' loglevel
    Public Property ServiceEnabled As Boolean ' serviceenabled
    Public Property PreCommitEnabled As Boolean ' precommitenabled
    Public Property PreCommitProcedure As String ' precommitsp
    Public Property PostCommitEnabled As Boolean ' postcommitenabled
    Public Property PostCommitProcedure As String ' postcommitsp
    Public Property PriceOverrideCode As String ' prc_ovrd_code
    Public Property BusinessNameEnabled As Boolean ' business_nam_enable
    Public Property NonInventoryEnabled As Boolean ' noninv_enabled
    Public Property NonInventoryQuantityField As String ' noninvqty_field
    Public Property PriceCheckEnabled As Boolean ' PriceCheck_enabled
    Public Property PriceCheckCustomerId As String ' PriceCheckCustID
    Public Property NewItemPriority As Boolean ' newItemPriority
    Public Property UseOrderIdAsReference As Boolean ' orderIdAsPO
    Public Property GiftCardCode As String ' cpgiftcardcod
    Public Property ItemProfileEnabled As Boolean ' item_prof_enabled
    Public Property GiftCardPinEnabled As Boolean ' gc_pin_enabled
    Public Property ConfirmOrders As Boolean ' Order_Confirm
    Public Property CallBackEnabled As Boolean ' Call_Back
    Public Property MultiInventoryEnabled As Boolean ' Multi_Inv
    Public Property AbbreviateStates As Boolean ' StateAbbrEnable
    Public Property DescriptionField3 As String ' descfield3
    Public Property DescriptionField4 As String ' descfield4
    Public Property B2BHistoryMonths As Integer ' b2bhistmonths
    Public Property AlternateStockUnitEnabled As Boolean ' AltStockUnit
    Public Property AlternateStockLabel As String ' AltStockLabel
    Public Property CustomerType As String ' CPCustType
    Public Property NextCustomerNumberEnabled As Boolean ' NextCustNumEnabled
    Public Property ItemCost As String ' CPItemCost
    Public Property LoyaltyEnabled As Boolean ' CPLoyaltyEnabled
    Public Property NewCustomerLoyaltyEnabled As Boolean ' CPNewCustLoyaltyEnabled
    Public Property LoyaltyProgramCode As String ' CPCustLoyaltyProgram
    Public Property UidV2Enabled As Boolean ' UIDV2Enabled
    Public Property CheckUpdateHistory As Boolean ' CheckUpdateHist
    Public Property UserBeforeAfterEnabled As Boolean ' UserBeforeAfterEnabled
    Public Property LoyaltyRedeemEnabled As Boolean ' LoyaltyRedeemEnabled
    Public Property LoyaltyPayCode As String ' cpLoyaltyPaycode
    Public Property MultiStoreEnabled As Boolean ' MultiStoreEnabled
    Public Property CustomerByCategoryEnabled As Boolean ' CustByCatEnabled
    Public Property CustomerCategory As String ' CustCatValue
    Public Property ImportOrdersByTime As Boolean ' ImpOrdersByTime
    Public Property ImportTimeStart As String ' ImpOrdersByTimeStart
    Public Property ImportTimeEnd As String ' ImpOrdersByTimeEnd
    Public Property AutoCreateItems As Boolean ' NewItemCreate
    Public Property NewItemTemplate As String ' NewItemTemplate
    Public Property UseSalesRep As Boolean ' SLS_REPEnabled
    Public Property LookupCustomerByPhone As Boolean ' CustPhoneEnable
    Public Property BatchUpdateSize As Integer ' batch_update_size
    Public Property GiftCardDateFilter As Date ' gfc_date_filter
    Public Property UseCustomerTemplate As Boolean ' Cust_Template_Enabled
    Public Property CustomerTemplateId As String ' Cust_Template_Num
    Public Property ProfitCenterEnabled As Boolean ' ProfitCenterEnabled
    Public Property RestApi As String ' rest_api
    Public Property CustomerLastSaleDateFilter As Date ' cust_lst_sal_dat_filter
    Public Property CustomItemAttributesEnabled As Boolean ' CustomItemAttrEnabled
    Public Property PickupShipMethodEnabled As Boolean ' ship_meth_cust_str_enable
    Public Property PickupShipMethod As String ' ship_meth_cust_str_value
    Public Property ShortStockBinEnabled As Boolean ' short_stk_bin_enable
    Public Property ShortStockBin As String ' short_stk_bin_value
    Public Property NoPaymentMethodEnabled As Boolean ' ord_nopay_meth_enable
    Public Property NoPaymentMethod As String ' ord_nopay_meth_value
    Public Property AllowIncompleteOrders As Boolean ' AllowIncompleteOrders
    Public Property EmailMarketingEnabled As Boolean ' email_marketing_enable
    Public Property EmailMarketingOnly As Boolean ' email_marketing_only
    Public Property EmailMarketingAddCustomers As Boolean ' email_marketing_cust_add
    Public Property SendCompletedOrders As Boolean ' sendCompletedOrders
    Public Property ShipLineEnabled As Boolean ' ShipLineEnabled
    Public Property ShipLineItem As String ' ShipLineItem
    Public Property MiscFeeLineEnabled As Boolean ' MiscFeeLineEnabled
    Public Property MiscFeeLineItem As String ' MiscFeeLineItem

    ' Write-backs: each stores its values in the columns LoadSettings reads them from.
    Public Sub SavePriceSettings(ByVal priceField As String, ByVal salePriceField As String, ByVal plannedPromotionsEnabled As Boolean, ByVal barcodeType As String)
        Store(1624737722, priceField, 1624737702, salePriceField, 1624737687, plannedPromotionsEnabled, 1624737669, barcodeType)
    End Sub
    Public Sub SaveOrderDefaults(ByVal ordersEnabled As Boolean, ByVal stationId As String, ByVal drawerId As String, ByVal defaultPaymentCode As String, ByVal salesRep As String, ByVal currencyCode As String, ByVal taxCode As String, ByVal defaultLocation As String, ByVal importType As String, ByVal useWebTicketNumbers As Boolean, ByVal autoImport As Boolean, ByVal liabilityPaymentCode As String, ByVal giftCardPaymentCode As String)
        Store(1624737514, ordersEnabled, 1624737502, stationId, 1624737484, drawerId, 1624737469, defaultPaymentCode, 1624737453, salesRep, 1624737436, currencyCode, 1624737410, taxCode, 1624737149, defaultLocation, 1624737132, importType, 1624737097, useWebTicketNumbers, 1624737000, autoImport, 1624736599, liabilityPaymentCode, 1624736697, giftCardPaymentCode)
    End Sub
    Public Sub SaveCredentials(ByVal instanceName As String, ByVal companyKey As String, ByVal loginName As String, ByVal encryptedPassword As String)
        Store(1624737558, instanceName, 1624737543, companyKey, 1624737780, loginName, 1624737767, encryptedPassword)
    End Sub
    Public Sub SaveSpecialCardType(ByVal specialCardType As String)
        Store(1624737086, specialCardType)
    End Sub
    Public Sub SaveSpecialCardField(ByVal specialCardField As String)
        Store(1624737051, specialCardField)
    End Sub
    Public Sub SaveShippingEnabled(ByVal shippingEnabled As Boolean)
        Store(1624737267, shippingEnabled)
    End Sub
    Public Sub SaveHtmlDescriptions(ByVal htmlDescriptions As Boolean)
        Store(1624737249, htmlDescriptions)
    End Sub
    Public Sub SaveEmailSettings(ByVal smtpHost As String, ByVal smtpPort As String, ByVal emailTo As String, ByVal emailFrom As String, ByVal smtpEnabled As Boolean, ByVal emailOnSuccess As Boolean, ByVal emailOnFailure As Boolean)
        Store(1624737238, smtpHost, 1624737201, smtpPort, 1624737177, emailTo, 1624737162, emailFrom, 1624737157, smtpEnabled, 1624736874, emailOnSuccess, 1624736861, emailOnFailure)
    End Sub
    Public Sub SaveMiscChargeCode(ByVal miscChargeCode As String)
        Store(1624736839, miscChargeCode)
    End Sub
    Public Sub SaveMiscChargeTaxable(ByVal miscChargeTaxable As Boolean)
        Store(1624736611, miscChargeTaxable)
    End Sub
    Public Sub SaveInventoryByLocationEnabled(ByVal inventoryByLocationEnabled As Boolean)
        Store(1624736802, inventoryByLocationEnabled)
    End Sub
    Public Sub SaveDetailedLogging(ByVal detailedLogging As Boolean)
        Store(1624736788, detailedLogging)
    End Sub
    Public Sub SaveFlag13(ByVal flag13 As Boolean)
        Store(1624737019, flag13)
    End Sub
    Public Sub SaveAutoImport(ByVal autoImport As Boolean)
        Store(1624737000, autoImport)
    End Sub
    Public Sub SaveSingleDrawer(ByVal singleDrawer As Boolean)
        Store(1624736985, singleDrawer)
    End Sub
    Public Sub SaveItemDescriptionField(ByVal itemDescriptionField As String)
        Store(1624736972, itemDescriptionField)
    End Sub
    Public Sub SaveOrderPaymentsEnabled(ByVal orderPaymentsEnabled As Boolean)
        Store(1624736940, orderPaymentsEnabled)
    End Sub
    Public Sub SaveCatalogName(ByVal catalogName As String)
        Store(1624736912, catalogName)
    End Sub
    Public Sub SaveGiftCardsEnabled(ByVal giftCardsEnabled As Boolean)
        Store(1624736626, giftCardsEnabled)
    End Sub
    Public Sub SaveLiabilityPaymentCode(ByVal liabilityPaymentCode As String)
        Store(1624736599, liabilityPaymentCode)
    End Sub
    Public Sub SaveGiftCardPaymentCode(ByVal giftCardPaymentCode As String)
        Store(1624736697, giftCardPaymentCode)
    End Sub
    Public Sub SaveCustomSelects(ByVal customSelectEnabled As Boolean, ByVal customItemSelect As String, ByVal customGriddedSelect As String)
        Store(1624736572, customSelectEnabled, 1624736551, customItemSelect, 1624736759, customGriddedSelect)
    End Sub
    Public Sub SaveB2BEnabled(ByVal b2bEnabled As Boolean)
        Store(1624736687, b2bEnabled)
    End Sub
    Public Sub SavePaymentCodesEnabled(ByVal paymentCodesEnabled As Boolean)
        Store(1624736668, paymentCodesEnabled)
    End Sub
    Public Sub SaveOrderDate(ByVal orderDate As String)
        Store(1624736640, orderDate)
    End Sub
    Public Sub SaveMiscChargeFeeCode(ByVal miscChargeFeeCode As String)
        Store(1624736367, miscChargeFeeCode)
    End Sub
    Public Sub SaveLogLevel(ByVal logLevel As MiriLor.LogLevel)
        Store(1624736337, logLevel)
    End Sub
    Public Sub SaveServiceEnabled(ByVal serviceEnabled As Boolean)
        Store(1624736312, serviceEnabled)
    End Sub
    Public Sub SavePreCommitProcedure(ByVal preCommitEnabled As Boolean, ByVal preCommitProcedure As String)
        Store(1624736301, preCommitEnabled, 1624736276, preCommitProcedure)
    End Sub
    Public Sub SavePostCommitProcedure(ByVal postCommitEnabled As Boolean, ByVal postCommitProcedure As String)
        Store(1624736481, postCommitEnabled, 1624736457, postCommitProcedure)
    End Sub
    Public Sub SavePriceOverrideCode(ByVal priceOverrideCode As String)
        Store(1624736408, priceOverrideCode)
    End Sub
    Public Sub SaveBusinessNameEnabled(ByVal businessNameEnabled As Boolean)
        Store(1624736396, businessNameEnabled)
    End Sub
    Public Sub SaveNonInventorySettings(ByVal nonInventoryEnabled As Boolean, ByVal nonInventoryQuantityField As String)
        Store(1624736106, nonInventoryEnabled, 1624736095, nonInventoryQuantityField)
    End Sub
    Public Sub SavePriceCheckSettings(ByVal priceCheckEnabled As Boolean, ByVal priceCheckCustomerId As String)
        Store(1624736049, priceCheckEnabled, 1624736030, priceCheckCustomerId)
    End Sub
    Public Sub SaveNewItemPriority(ByVal newItemPriority As Boolean)
        Store(1624736001, newItemPriority)
    End Sub
    Public Sub SaveUseOrderIdAsReference(ByVal useOrderIdAsReference As Boolean)
        Store(1624736235, useOrderIdAsReference)
    End Sub
    Public Sub SaveGiftCardCode(ByVal giftCardCode As String)
        Store(1624736217, giftCardCode)
    End Sub
    Public Sub SaveItemProfileEnabled(ByVal itemProfileEnabled As Boolean)
        Store(1624736205, itemProfileEnabled)
    End Sub
    Public Sub SaveGiftCardPinEnabled(ByVal giftCardPinEnabled As Boolean)
        Store(1624736181, giftCardPinEnabled)
    End Sub
    Public Sub SaveConfirmOrders(ByVal confirmOrders As Boolean)
        Store(1624736158, confirmOrders)
    End Sub
    Public Sub SaveCallBackEnabled(ByVal callBackEnabled As Boolean)
        Store(1624736130, callBackEnabled)
    End Sub
    Public Sub SaveMultiInventoryEnabled(ByVal multiInventoryEnabled As Boolean)
        Store(1624735858, multiInventoryEnabled)
    End Sub
    Public Sub SaveAbbreviateStates(ByVal abbreviateStates As Boolean)
        Store(1624735842, abbreviateStates)
    End Sub
    Public Sub SaveDescriptionFields(ByVal descriptionField3 As String, ByVal descriptionField4 As String)
        Store(1624735828, descriptionField3, 1624735784, descriptionField4)
    End Sub
    Public Sub SaveB2BHistoryMonths(ByVal b2bHistoryMonths As Integer)
        Store(1624735756, b2bHistoryMonths)
    End Sub
    Public Sub SaveAlternateStockUnit(ByVal alternateStockUnitEnabled As Boolean, ByVal alternateStockLabel As String)
        Store(1624735984, alternateStockUnitEnabled, 1624735975, alternateStockLabel)
    End Sub
    Public Sub SaveCustomerType(ByVal customerType As String)
        Store(1624735940, customerType)
    End Sub
    Public Sub SaveNextCustomerNumberEnabled(ByVal nextCustomerNumberEnabled As Boolean)
        Store(1624735917, nextCustomerNumberEnabled)
    End Sub
    Public Sub SaveItemCost(ByVal itemCost As String)
        Store(1624735882, itemCost)
    End Sub
    Public Sub SaveLoyaltySettings(ByVal loyaltyEnabled As Boolean, ByVal newCustomerLoyaltyEnabled As Boolean, ByVal loyaltyProgramCode As String)
        Store(1624751982, loyaltyEnabled, 1624751953, newCustomerLoyaltyEnabled, 1624751923, loyaltyProgramCode)
    End Sub
    Public Sub SaveUidV2Enabled(ByVal uidV2Enabled As Boolean)
        Store(1624751893, uidV2Enabled)
    End Sub
    Public Sub SaveCheckUpdateHistory(ByVal checkUpdateHistory As Boolean)
        Store(1624752120, checkUpdateHistory)
    End Sub
    Public Sub SaveUserBeforeAfterEnabled(ByVal userBeforeAfterEnabled As Boolean)
        Store(1624752098, userBeforeAfterEnabled)
    End Sub
    Public Sub SaveLoyaltyRedeemEnabled(ByVal loyaltyRedeemEnabled As Boolean)
        Store(1624752079, loyaltyRedeemEnabled)
    End Sub
    Public Sub SaveLoyaltyPayCode(ByVal loyaltyPayCode As String)
        Store(1624752042, loyaltyPayCode)
    End Sub
    Public Sub SaveMultiStoreEnabled(ByVal multiStoreEnabled As Boolean)
        Store(1624752029, multiStoreEnabled)
    End Sub
    Public Sub SaveCustomerCategory(ByVal customerByCategoryEnabled As Boolean, ByVal customerCategory As String)
        Store(1624752005, customerByCategoryEnabled, 1624751724, customerCategory)
    End Sub
    Public Sub SaveImportTimeWindow(ByVal importOrdersByTime As Boolean, ByVal importTimeStart As String, ByVal importTimeEnd As String)
        Store(1624751699, importOrdersByTime, 1624751685, importTimeStart, 1624751644, importTimeEnd)
    End Sub
    Public Sub SaveNewItemSettings(ByVal autoCreateItems As Boolean, ByVal newItemTemplate As String)
        Store(1624751621, autoCreateItems, 1624751849, newItemTemplate)
    End Sub
    Public Sub SaveUseSalesRep(ByVal useSalesRep As Boolean)
        Store(1624751827, useSalesRep)
    End Sub
    Public Sub SaveLookupCustomerByPhone(ByVal lookupCustomerByPhone As Boolean)
        Store(1624751812, lookupCustomerByPhone)
    End Sub
    Public Sub SaveBatchUpdateSize(ByVal batchUpdateSize As Integer)
        Store(1624751790, batchUpdateSize)
    End Sub
    Public Sub SaveGiftCardDateFilter(ByVal giftCardDateFilter As Date)
        Store(1624751766, giftCardDateFilter)
    End Sub
    Public Sub SaveCustomerTemplate(ByVal useCustomerTemplate As Boolean, ByVal customerTemplateId As String)
        Store(1624751465, useCustomerTemplate, 1624751445, customerTemplateId)
    End Sub
    Public Sub SaveProfitCenterEnabled(ByVal profitCenterEnabled As Boolean)
        Store(1624751421, profitCenterEnabled)
    End Sub
    Public Sub SaveRestApi(ByVal restApi As String)
        Store(1624751387, restApi)
    End Sub
    Public Sub SaveCustomerLastSaleDateFilter(ByVal customerLastSaleDateFilter As Date)
        Store(1624751601, customerLastSaleDateFilter)
    End Sub
    Public Sub SaveCustomItemAttributesEnabled(ByVal customItemAttributesEnabled As Boolean)
        Store(1624751571, customItemAttributesEnabled)
    End Sub
    Public Sub SavePickupShipMethod(ByVal pickupShipMethodEnabled As Boolean, ByVal pickupShipMethod As String)
        Store(1624751551, pickupShipMethodEnabled, 1624751519, pickupShipMethod)
    End Sub
    Public Sub SaveShortStockBin(ByVal shortStockBinEnabled As Boolean, ByVal shortStockBin As String)
        Store(1624751230, shortStockBinEnabled, 1624751205, shortStockBin)
    End Sub
    Public Sub SaveNoPaymentMethod(ByVal noPaymentMethodEnabled As Boolean, ByVal noPaymentMethod As String)
        Store(1624751171, noPaymentMethodEnabled, 1624751151, noPaymentMethod)
    End Sub
    Public Sub SaveAllowIncompleteOrders(ByVal allowIncompleteOrders As Boolean)
        Store(1624751114, allowIncompleteOrders)
    End Sub
    Public Sub SaveEmailMarketingSettings(ByVal emailMarketingEnabled As Boolean, ByVal emailMarketingOnly As Boolean, ByVal emailMarketingAddCustomers As Boolean)
        Store(1624751350, emailMarketingEnabled, 1624751315, emailMarketingOnly, 1624751294, emailMarketingAddCustomers)
    End Sub
    Public Sub SaveSendCompletedOrders(ByVal sendCompletedOrders As Boolean)
        Store(1624751257, sendCompletedOrders)
    End Sub
    Public Sub SaveShipAndFeeLines(ByVal shipLineItem As String, ByVal shipLineEnabled As Boolean, ByVal miscFeeLineItem As String, ByVal miscFeeLineEnabled As Boolean)
        Store(1624750953, shipLineItem, 1624751239, shipLineEnabled, 1624750917, miscFeeLineItem, 1624750940, miscFeeLineEnabled)
    End Sub

    ' Getters over the slots.
    Public Function AutoAddProducts() As Boolean
        Return AutoCreateItems
    End Function
    Public Function AutoNumberCustomers() As Boolean
        Return NextCustomerNumberEnabled
    End Function
    Public Function ConfirmOrdersOnline() As Boolean
        Return ConfirmOrders
    End Function
    Public Function CustomerHierarchy() As String
        Return StoreId
    End Function
    Public Function EmailEnabled() As Boolean
        Return SmtpEnabled
    End Function
    Public Function EmailOnError() As Boolean
        Return EmailOnFailure
    End Function
    Public Function GetCurrencyCode() As String
        Return CurrencyCode
    End Function
    Public Function GetCustomerCategory() As String
        Return CustomerCategory
    End Function
    Public Function GetCustomerTemplate() As String
        Return CustomerTemplateId
    End Function
    Public Function GetDatabaseName() As String
        Return DatabaseName
    End Function
    Public Function GetDataLoadInterval() As Integer
        Return DataLoadInterval
    End Function
    Public Function GetDefaultLocation() As String
        Return DefaultLocation
    End Function
    Public Function GetDefaultPaymentCode() As String
        Return DefaultPaymentCode
    End Function
    Public Function GetEmailFrom() As String
        Return EmailFrom
    End Function
    Public Function GetEmailTo() As String
        Return EmailTo
    End Function
    Public Function GetGiftCardPaymentCode() As String
        Return GiftCardPaymentCode
    End Function
    Public Function GetLogLevel() As MiriLor.LogLevel
        Return LogLevel
    End Function
    Public Function GetLoyaltyProgramCode() As String
        Return LoyaltyProgramCode
    End Function
    Public Function GetMiscChargeCode() As String
        Return MiscChargeCode
    End Function
    Public Function GetPickupShipMethod() As String
        Return PickupShipMethod
    End Function
    Public Function GetPriceLevel() As String
        Return PriceField
    End Function
    Public Function GetRegisterId() As String
        Return DrawerId
    End Function
    Public Function GetSpecialCardType() As String
        Return SpecialCardType
    End Function
    Public Function GetStationId() As String
        Return StationId
    End Function
    Public Function GetStoreCode() As String
        Return StoreId
    End Function
    Public Function GetStoreCreditPaymentCode() As String
        Return LiabilityPaymentCode
    End Function
    Public Function GetStoreID() As String
        Return StoreId
    End Function
    Public Function GetStoreLogin() As String
        Return StoreLogin
    End Function
    Public Function GetStorePassword() As String
        Return StorePassword
    End Function
    Public Function GetWebServiceKey() As String
        Return Text4
    End Function
    Public Function IntegrationType() As String
        Return ImportType
    End Function
    Public Function IsOrderUploadEnabled() As Boolean
        Return OrdersEnabled
    End Function
    Public Function IsScheduleCheckEnabled() As Boolean
        Return ImportOrdersByTime
    End Function
    Public Function LookupByPhone() As Boolean
        Return LookupCustomerByPhone
    End Function
    Public Function MailHost() As String
        Return SmtpHost
    End Function
    Public Function MailPort() As String
        Return SmtpPort
    End Function
    Public Function NormalizeStates() As Boolean
        Return AbbreviateStates
    End Function
    Public Function NotifyChanges() As Boolean
        Return CustomItemAttributesEnabled
    End Function
    Public Function NotifyChangesEnabled() As Boolean
        Return CustomItemAttributesEnabled
    End Function
    Public Function ReturnStoreID() As String
        Return StoreId
    End Function
    Public Function RunCustomProcedure() As Boolean
        Return PreCommitEnabled
    End Function
    Public Function RunPostProcedure() As Boolean
        Return PostCommitEnabled
    End Function
    Public Function SmtpServer() As String
        Return SmtpHost
    End Function
    Public Function SmtpServerPort() As String
        Return SmtpPort
    End Function
    Public Function TimeWindowEnd() As String
        Return ImportTimeEnd
    End Function
    Public Function TimeWindowStart() As String
        Return ImportTimeStart
    End Function
    Public Function UpdateInventory() As Boolean
        Return InventoryByLocationEnabled
    End Function
    Public Function UpdateStockEnabled() As Boolean
        Return InventoryByLocationEnabled
    End Function
    Public Function UseCustomerRepository() As Boolean
        Return UseCustomerTemplate
    End Function
    Public Function UseLoyaltyProgram() As Boolean
        Return LoyaltyEnabled
    End Function
    Public Function UsePoNumberAsReference() As Boolean
        Return UseOrderIdAsReference
    End Function
    Public Function UseShipMethodMapping() As Boolean
        Return ShippingEnabled
    End Function
    Public Function UseShopperLocation() As Boolean
        Return PickupShipMethodEnabled
    End Function

    ' Setters over the slots; they change the running settings only.
    Public Sub SetCurrencyCode(ByVal value As String)
        CurrencyCode = value
    End Sub
    Public Sub SetDefaultGiftCardCode(ByVal value As String)
        GiftCardCode = value
    End Sub
    Public Sub SetDefaultInvLocId(ByVal value As String)
        DefaultLocation = value
    End Sub
    Public Sub SetDefaultPayment(ByVal value As String)
        DefaultPaymentCode = value
    End Sub
    Public Sub SetDefaultSalesRep(ByVal value As String)
        SalesRep = value
    End Sub
    Public Sub SetDefaultTaxCode(ByVal value As String)
        TaxCode = value
    End Sub
    Public Sub SetDefProContCode(ByVal value As String)
        PriceOverrideCode = value
    End Sub
    Public Sub SetDrawerId(ByVal value As String)
        DrawerId = value
    End Sub
    Public Sub SetGiftCertPayment(ByVal value As String)
        GiftCardPaymentCode = value
    End Sub
    Public Sub SetLiabilityPayment(ByVal value As String)
        LiabilityPaymentCode = value
    End Sub
    Public Sub SetStationId(ByVal value As String)
        StationId = value
    End Sub
    Public Sub SetStoreId(ByVal value As String)
        StoreId = value
    End Sub

    ' Settings with no slot: each reads the column it names in the settings row (its own name, or the
    ' name it was first written under).
    Public Function AccountCode() As String
        Return CStr(Setting("AccountCode", String.Empty))
    End Function
    Public Function AccountId() As String
        Return CStr(Setting("AccountId", String.Empty))
    End Function
    Public Function AccountLookupEnabled() As Boolean
        Return CBool(Setting("AccountLookupEnabled", False))
    End Function
    Public Function ApiEmail() As String
        Return CStr(Setting("ApiEmail", String.Empty))
    End Function
    Public Function ApiHost() As String
        Return CStr(Setting("ApiHost", String.Empty))
    End Function
    Public Function ApiKey() As String
        Return CStr(Setting("ApiKey", String.Empty))
    End Function
    Public Function ApiSecret() As String
        Return CStr(Setting("ApiSecret", String.Empty))
    End Function
    Public Function ApiUser() As String
        Return CStr(Setting("ApiUser", String.Empty))
    End Function
    Public Function baa() As String
        Return CStr(Setting("baa", String.Empty))
    End Function
    Public Function bac() As String
        Return CStr(Setting("bac", String.Empty))
    End Function
    Public Function BatchSize() As Integer
        Return CInt(Setting("BatchSize", 0))
    End Function
    Public Function CustomerStage() As String
        Return CStr(Setting("bbc", String.Empty))
    End Function
    Public Function DateMode() As String
        Return CStr(Setting("bbh", String.Empty))
    End Function
    Public Function SourceServer() As String
        Return CStr(Setting("bbp", String.Empty))
    End Function
    Public Function LinkedDatabasePrefix() As String
        Return CStr(Setting("bbt", String.Empty))
    End Function
    Public Function LoyaltyPaymentCode() As String
        Return LoyaltyPayCode
    End Function
    Public Function BodyMessage() As String
        Return CStr(Setting("BodyMessage", String.Empty))
    End Function
    Public Function ClientKeyColumn() As String
        Return CStr(Setting("ClientKeyColumn", String.Empty))
    End Function
    Public Function CompactKeys() As Boolean
        Return CBool(Setting("CompactKeys", False))
    End Function
    Public Function ControlSkuProcedure() As String
        Return CStr(Setting("ControlSkuProcedure", String.Empty))
    End Function
    Public Function CountRecordsEnabled() As Boolean
        Return CBool(Setting("CountRecordsEnabled", False))
    End Function
    Public Function CreditLevel() As String
        Return CStr(Setting("CreditLevel", String.Empty))
    End Function
    Public Function CustomerCreateEnabled() As Boolean
        Return CBool(Setting("CustomerCreateEnabled", False))
    End Function
    Public Function CustomerExportEnabled() As Boolean
        Return CBool(Setting("CustomerExportEnabled", False))
    End Function
    Public Function CustomerTable() As String
        Return CStr(Setting("CustomerTable", String.Empty))
    End Function
    Public Function DatabaseSchema() As String
        Return CStr(Setting("DatabaseSchema", String.Empty))
    End Function
    Public Function DatabaseType() As String
        Return CStr(Setting("DatabaseType", String.Empty))
    End Function
    Public Function DPDataSource() As String
        Return CStr(Setting("DPDataSource", String.Empty))
    End Function
    Public Function EmailOnDuplicate() As Boolean
        Return CBool(Setting("EmailOnDuplicate", False))
    End Function
    Public Function ErrorMessage() As String
        Return CStr(Setting("ErrorMessage", String.Empty))
    End Function
    Public Function ExportMode() As String
        Return CStr(Setting("ExportMode", String.Empty))
    End Function
    Public Function FilepathArchive() As String
        Return CStr(Setting("FilepathArchive", String.Empty))
    End Function
    Public Function FilterCustomers() As Boolean
        Return CBool(Setting("FilterCustomers", False))
    End Function
    Public Function FilterCustomerStore() As String
        Return CStr(Setting("FilterCustomerStore", String.Empty))
    End Function
    Public Function CheckDuplicateTickets() As Boolean
        Return CBool(Setting("fko", False))
    End Function
    Public Function UseLineInfoSerial() As Boolean
        Return CBool(Setting("fld", False))
    End Function
    Public Function RedeemLoyaltyPoints() As Boolean
        Return LoyaltyRedeemEnabled
    End Function
    Public Function FolderPath() As String
        Return CStr(Setting("FolderPath", String.Empty))
    End Function
    Public Function GetAlternateDatabaseName() As String
        Return CStr(Setting("GetAlternateDatabaseName", String.Empty))
    End Function
    Public Function GetApiHost() As String
        Return CStr(Setting("GetApiHost", String.Empty))
    End Function
    Public Function GetApiKey() As String
        Return CStr(Setting("GetApiKey", String.Empty))
    End Function
    Public Function GetApiToken() As String
        Return CStr(Setting("GetApiToken", String.Empty))
    End Function
    Public Function GetApplicationName() As String
        Return CStr(Setting("GetApplicationName", String.Empty))
    End Function
    Public Function GetBatchSize() As Integer
        Return CInt(Setting("GetBatchSize", 0))
    End Function
    Public Function GetChannelName() As String
        Return CStr(Setting("GetChannelName", String.Empty))
    End Function
    Public Function GetCompanyId() As String
        Return CStr(Setting("GetCompanyId", String.Empty))
    End Function
    Public Function GetCostSource() As String
        Return CStr(Setting("GetCostSource", String.Empty))
    End Function
    Public Function GetCountColumn() As String
        Return CStr(Setting("GetCountColumn", String.Empty))
    End Function
    Public Function GetDefaultAccount() As String
        Return CStr(Setting("GetDefaultAccount", String.Empty))
    End Function
    Public Function GetFilterClause() As String
        Return CStr(Setting("GetFilterClause", String.Empty))
    End Function
    Public Function GetGiftCardProvider() As String
        Return CStr(Setting("GetGiftCardProvider", String.Empty))
    End Function
    Public Function GetIntegrationMode() As String
        Return CStr(Setting("GetIntegrationMode", String.Empty))
    End Function
    Public Function GetLimit() As Integer
        Return CInt(Setting("GetLimit", 0))
    End Function
    Public Function GetLookupKey() As String
        Return CStr(Setting("GetLookupKey", String.Empty))
    End Function
    Public Function GetMonthOffset() As Integer
        Return CInt(Setting("GetMonthOffset", 0))
    End Function
    Public Function GetOrderFilter() As String
        Return CStr(Setting("GetOrderFilter", String.Empty))
    End Function
    Public Function GetPaymentTable() As String
        Return CStr(Setting("GetPaymentTable", String.Empty))
    End Function
    Public Function GetPriceItemNumber() As String
        Return CStr(Setting("GetPriceItemNumber", String.Empty))
    End Function
    Public Function GetProcedureName() As String
        Return CStr(Setting("GetProcedureName", String.Empty))
    End Function
    Public Function GetRawOrdersName() As String
        Return CStr(Setting("GetRawOrdersName", String.Empty))
    End Function
    Public Function GetRxReadyFlagName() As String
        Return CStr(Setting("GetRxReadyFlagName", String.Empty))
    End Function
    Public Function GetSchemaName() As String
        Return CStr(Setting("GetSchemaName", String.Empty))
    End Function
    Public Function GetSecondaryDatabaseName() As String
        Return CStr(Setting("GetSecondaryDatabaseName", String.Empty))
    End Function
    Public Function GetShippingChargeCode() As String
        Return CStr(Setting("GetShippingChargeCode", String.Empty))
    End Function
    Public Function GetSourceDatabase() As String
        Return CStr(Setting("GetSourceDatabase", String.Empty))
    End Function
    Public Function GetSourceSchema() As String
        Return CStr(Setting("GetSourceSchema", String.Empty))
    End Function
    Public Function GetStoreLoginId() As String
        Return StoreLogin
    End Function
    Public Function GetTablePrefix() As String
        Return CStr(Setting("GetTablePrefix", String.Empty))
    End Function
    Public Function GetTermsCode() As String
        Return CStr(Setting("GetTermsCode", String.Empty))
    End Function
    Public Function GetWebServiceToken() As String
        Return Text4
    End Function
    Public Function IgnoreValidation() As Boolean
        Return CBool(Setting("IgnoreValidation", False))
    End Function
    Public Function IncludeAlternates() As Boolean
        Return CBool(Setting("IncludeAlternates", False))
    End Function
    Public Function IsEnabled() As Boolean
        Return CBool(Setting("IsEnabled", False))
    End Function
    Public Function IsPaymentSyncEnabled() As Boolean
        Return CBool(Setting("IsPaymentSyncEnabled", False))
    End Function
    Public Function IsSyncEnabled() As Boolean
        Return CBool(Setting("IsSyncEnabled", False))
    End Function
    Public Function ItemIdSource() As String
        Return CStr(Setting("ItemIdSource", String.Empty))
    End Function
    Public Function LineIdentifier() As String
        Return CStr(Setting("LineIdentifier", String.Empty))
    End Function
    Public Function LocationCode() As String
        Return CStr(Setting("LocationCode", String.Empty))
    End Function
    Public Function LocationFilter() As String
        Return CStr(Setting("LocationFilter", String.Empty))
    End Function
    Public Function LookupPaymentCodes() As Boolean
        Return CBool(Setting("LookupPaymentCodes", False))
    End Function
    Public Function LoyaltyProgramTable() As String
        Return CStr(Setting("LoyaltyProgramTable", String.Empty))
    End Function
    Public Function LoyaltySourceTable() As String
        Return CStr(Setting("LoyaltySourceTable", String.Empty))
    End Function
    Public Function LoyaltySyncEnabled() As Boolean
        Return CBool(Setting("LoyaltySyncEnabled", False))
    End Function
    Public Function NoteLoyaltyDiscount() As Boolean
        Return CBool(Setting("NoteLoyaltyDiscount", False))
    End Function
    Public Function OmitEmptyVariants() As Boolean
        Return CBool(Setting("OmitEmptyVariants", False))
    End Function
    Public Function OrderDatabase() As String
        Return CStr(Setting("OrderDatabase", String.Empty))
    End Function
    Public Function OrderNumber() As String
        Return CStr(Setting("OrderNumber", String.Empty))
    End Function
    Public Function OrderTable() As String
        Return CStr(Setting("OrderTable", String.Empty))
    End Function
    Public Function OverrideQuantity() As Boolean
        Return CBool(Setting("OverrideQuantity", False))
    End Function
    Public Function PriceLevel() As String
        Return CStr(Setting("PriceLevel", String.Empty))
    End Function
    Public Function PriceType() As String
        Return CStr(Setting("PriceType", String.Empty))
    End Function
    Public Function ProductSyncEnabled() As Boolean
        Return CBool(Setting("ProductSyncEnabled", False))
    End Function
    Public Function QuantityColumn() As String
        Return CStr(Setting("QuantityColumn", String.Empty))
    End Function
    Public Function QueryLimit() As String
        Return CStr(Setting("QueryLimit", String.Empty))
    End Function
    Public Function RefreshCustomerDefaults() As Boolean
        Return CBool(Setting("RefreshCustomerDefaults", False))
    End Function
    Public Function RegionCode() As String
        Return CStr(Setting("RegionCode", String.Empty))
    End Function
    Public Function ReportMismatches() As Boolean
        Return CBool(Setting("ReportMismatches", False))
    End Function
    Public Function ReturnCustomerID() As String
        Return CStr(Setting("ReturnCustomerID", String.Empty))
    End Function
    Public Function ReturnCustomerNumber() As String
        Return CStr(Setting("ReturnCustomerNumber", String.Empty))
    End Function
    Public Function RunAltProcedure() As Boolean
        Return CBool(Setting("RunAltProcedure", False))
    End Function
    Public Function SchemaName() As String
        Return CStr(Setting("SchemaName", String.Empty))
    End Function
    Public Function SendAttributes() As Boolean
        Return CBool(Setting("SendAttributes", False))
    End Function
    Public Function SendAttributesEnabled() As Boolean
        Return CBool(Setting("SendAttributesEnabled", False))
    End Function
    Public Function ServiceDetailId() As String
        Return CStr(Setting("ServiceDetailId", String.Empty))
    End Function
    Public Function ServiceOrderId() As String
        Return CStr(Setting("ServiceOrderId", String.Empty))
    End Function
    Public Function ServicePortalHost() As String
        Return CStr(Setting("ServicePortalHost", String.Empty))
    End Function
    Public Function ServicePortalPassword() As String
        Return CStr(Setting("ServicePortalPassword", String.Empty))
    End Function
    Public Function ServicePortalUsername() As String
        Return CStr(Setting("ServicePortalUsername", String.Empty))
    End Function
    Public Function SourceDatabase() As String
        Return CStr(Setting("SourceDatabase", String.Empty))
    End Function
    Public Function SourceDatabaseName() As String
        Return CStr(Setting("SourceDatabaseName", String.Empty))
    End Function
    Public Function StartDate() As Date
        Return CDate(Setting("StartDate", Nothing))
    End Function
    Public Function SubscriberSyncEnabled() As Boolean
        Return CBool(Setting("SubscriberSyncEnabled", False))
    End Function
    Public Function SubscriberTable() As String
        Return CStr(Setting("SubscriberTable", String.Empty))
    End Function
    Public Function SyncDatabase() As String
        Return CStr(Setting("SyncDatabase", String.Empty))
    End Function
    Public Function SyncEnabled() As Boolean
        Return CBool(Setting("SyncEnabled", False))
    End Function
    Public Function SyncUnitsOfMeasure() As Boolean
        Return CBool(Setting("SyncUnitsOfMeasure", False))
    End Function
    Public Function TableName() As String
        Return CStr(Setting("TableName", String.Empty))
    End Function
    Public Function TableSuffix() As String
        Return CStr(Setting("TableSuffix", String.Empty))
    End Function
    Public Function ToggleByCardType() As Boolean
        Return CBool(Setting("ToggleByCardType", False))
    End Function
    Public Function TrackLoyalty() As Boolean
        Return CBool(Setting("TrackLoyalty", False))
    End Function
    Public Function UnitCategory() As String
        Return CStr(Setting("UnitCategory", String.Empty))
    End Function
    Public Function UseArchiveFolder() As Boolean
        Return CBool(Setting("UseArchiveFolder", False))
    End Function
    Public Function UseCatalogQuantity() As Boolean
        Return CBool(Setting("UseCatalogQuantity", False))
    End Function
    Public Function UseCategoryLookup() As Boolean
        Return CBool(Setting("UseCategoryLookup", False))
    End Function
    Public Function UseDrawerQuery() As Boolean
        Return CBool(Setting("UseDrawerQuery", False))
    End Function
    Public Function UseFetchedDescription() As Boolean
        Return CBool(Setting("UseFetchedDescription", False))
    End Function
    Public Function UseLocationFilter() As Boolean
        Return CBool(Setting("UseLocationFilter", False))
    End Function
    Public Function UseLookupKey() As Boolean
        Return CBool(Setting("UseLookupKey", False))
    End Function
    Public Function UseManualPricing() As Boolean
        Return CBool(Setting("UseManualPricing", False))
    End Function
    Public Function UseOrderTotals() As Boolean
        Return CBool(Setting("UseOrderTotals", False))
    End Function
    Public Function UsePromotionPricing() As Boolean
        Return CBool(Setting("UsePromotionPricing", False))
    End Function
    Public Function UseQuantityLookup() As Boolean
        Return CBool(Setting("UseQuantityLookup", False))
    End Function
    Public Function UserCode() As String
        Return CStr(Setting("UserCode", String.Empty))
    End Function
    Public Function UseReportPricing() As Boolean
        Return CBool(Setting("UseReportPricing", False))
    End Function
    Public Function UserName() As String
        Return CStr(Setting("UserName", String.Empty))
    End Function
    Public Function UseSecondaryCompany() As Boolean
        Return CBool(Setting("UseSecondaryCompany", False))
    End Function
    Public Function UseStatusTextAsName() As Boolean
        Return CBool(Setting("UseStatusTextAsName", False))
    End Function
    Public Function UseTermsFilter() As Boolean
        Return CBool(Setting("UseTermsFilter", False))
    End Function
    Public Function UseTransactionIdAsTicket() As Boolean
        Return CBool(Setting("UseTransactionIdAsTicket", False))
    End Function
    Public Function UseUnitSuffixes() As Boolean
        Return CBool(Setting("UseUnitSuffixes", False))
    End Function
    Public Function ValidateLocations() As Boolean
        Return CBool(Setting("ValidateLocations", False))
    End Function
    Public Function var_mrcpicustomer() As String
        Return CStr(Setting("var_mrcpicustomer", String.Empty))
    End Function
    Public Function WebService() As Boolean
        Return CBool(Setting("WebService", False))
    End Function

    ''' <summary>The settings file: Setup.xml in the program's folder.</summary>
    Public Function SetupFilePath() As String
        Return Path.Combine(DatabaseHelper.AppPath, "Setup.xml")
    End Function

    Public Function myConfigFileExists() As Boolean
        Return File.Exists(ConfigDataSet.FilePath())
    End Function

    ''' <summary>Loads the settings file; settings it holds beyond the typed tables join as columns.</summary>
    Public Function ReadConfiguration() As Object
        Dim data As New SetupDataSet
        data.ReadXml(SetupFilePath(), XmlReadMode.InferSchema)
        settingsData = data
        Return data
    End Function

    Private Function SettingsRow() As DataRow
        If settingsData Is Nothing Then
            If File.Exists(SetupFilePath()) Then ReadConfiguration() Else settingsData = New SetupDataSet
        End If
        Dim tableName As String = StringLookup.GetString(1624737651)
        If Not settingsData.Tables.Contains(tableName) Then settingsData.Tables.Add(tableName)
        Dim table As DataTable = settingsData.Tables(tableName)
        If table.Rows.Count = 0 Then table.Rows.Add(table.NewRow())
        Return table.Rows(0)
    End Function

    ''' <summary>Stores (column id, value) pairs in the settings row and writes the file.</summary>
    Private Sub Store(ByVal ParamArray pairs() As Object)
        Dim row As DataRow = SettingsRow()
        For i As Integer = 0 To pairs.Length - 2 Step 2
            Dim column As String = StringLookup.GetString(CInt(pairs(i)))
            Dim value As Object = pairs(i + 1)
            If TypeOf value Is MiriLor.LogLevel Then value = CInt(value)
            If Not row.Table.Columns.Contains(column) Then row.Table.Columns.Add(column, GetType(String))
            row(column) = If(value Is Nothing, CObj(DBNull.Value), value)
        Next
        settingsData.WriteXml(SetupFilePath())
    End Sub

    Friend Function Setting(ByVal name As String, ByVal fallback As Object) As Object
        Dim row As DataRow = SettingsRow()
        If row.Table.Columns.Contains(name) AndAlso Not IsDBNull(row(name)) Then Return row(name)
        Return fallback
    End Function

    Public Function BuildConnectionString(ByVal server As String, ByVal database As String) As String
        Dim builder As New System.Data.SqlClient.SqlConnectionStringBuilder
        builder.DataSource = server
        builder.InitialCatalog = database
        builder.UserID = LoginName
        builder.Password = DatabaseHelper.Password
        Return builder.ConnectionString
    End Function

    ''' <summary>The licence answer: the maker's service's (OrderArchive.IsServiceAvailable).</summary>
    Public ReadOnly Property IsValidClient As Boolean
        Get
            Return OrderArchive.IsServiceAvailable()
        End Get
    End Property

    Public Function LogName() As String
        Return CStr(Setting("LogName", "MiriLor"))
    End Function

    Public Property HoldFlag As Boolean

    Public Sub SetHoldFlag(ByVal value As Boolean)
        HoldFlag = value
    End Sub

    Public Property ReadErrorCount As Integer

    ''' <summary>Counts a field that could not be read from a result row.</summary>
    Public Sub ReportReadError()
        ReadErrorCount += 1
    End Sub

    Public Sub RegisterReadError()
        ReportReadError()
    End Sub

End Class
