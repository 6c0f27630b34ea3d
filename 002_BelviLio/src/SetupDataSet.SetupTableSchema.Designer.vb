Option Strict Off
Option Explicit On

Partial Public NotInheritable Class SetupDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public NotInheritable Class SetupDataTable
        Inherits Global.System.Data.TypedTableBase(Of SetupRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitializeColumns()
            Me._setupIdColumn = New Global.System.Data.DataColumn(ow.ewh(-1302962478), GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._setupIdColumn)
            Me.columnCommandID = New Global.System.Data.DataColumn(ow.ewh(-1302962492), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCommandID)
            Me.columnCommandObject = New Global.System.Data.DataColumn(ow.ewh(-1302962521), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCommandObject)
            Me.columnCPServerPort = New Global.System.Data.DataColumn(ow.ewh(-1302962821), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCPServerPort)
            Me.columnCPServerName = New Global.System.Data.DataColumn(ow.ewh(-1302962838), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCPServerName)
            Me.columnCPServerLogin = New Global.System.Data.DataColumn(ow.ewh(-1302962851), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCPServerLogin)
            Me.columnCPServerPass = New Global.System.Data.DataColumn(ow.ewh(-1302962870), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCPServerPass)
            Me.columnWebAPIKey = New Global.System.Data.DataColumn(ow.ewh(-1302962881), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWebAPIKey)
            Me.columnWebServerName = New Global.System.Data.DataColumn(ow.ewh(-1302962742), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWebServerName)
            Me.columnWebServerPort = New Global.System.Data.DataColumn(ow.ewh(-1302962755), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWebServerPort)
            Me.columnWebAPIServerAPIKey = New Global.System.Data.DataColumn(ow.ewh(-1302962784), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWebAPIServerAPIKey)
            Me.columnCPServerID = New Global.System.Data.DataColumn(ow.ewh(-1302962806), GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCPServerID)
            Me.columnStoreID = New Global.System.Data.DataColumn(ow.ewh(-1302963087), GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStoreID)
            Me.columnEnableUploads = New Global.System.Data.DataColumn(ow.ewh(-1302963105), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEnableUploads)
            Me.columnSourceDB = New Global.System.Data.DataColumn(ow.ewh(-1302963133), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSourceDB)
            Me.columnSourceUsername = New Global.System.Data.DataColumn(ow.ewh(-1302963147), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSourceUsername)
            Me.columnSourcePassword = New Global.System.Data.DataColumn(ow.ewh(-1302963164), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSourcePassword)
            Me.columnPOSType = New Global.System.Data.DataColumn(ow.ewh(-1302963180), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPOSType)
            Me.columnPOSVersion = New Global.System.Data.DataColumn(ow.ewh(-1302963195), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPOSVersion)
            Me.columnCPServerAddress = New Global.System.Data.DataColumn(ow.ewh(-1302962953), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCPServerAddress)
            Me.columnCPServerVersion = New Global.System.Data.DataColumn(ow.ewh(-1302962972), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCPServerVersion)
            Me.columnWebServerAddress = New Global.System.Data.DataColumn(ow.ewh(-1302962897), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWebServerAddress)
            Me.columnServerSQLName = New Global.System.Data.DataColumn(ow.ewh(-1302962987), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServerSQLName)
            Me.columnClientSQLName = New Global.System.Data.DataColumn(ow.ewh(-1302962933), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClientSQLName)
            Me.columnAutoUpdate = New Global.System.Data.DataColumn(ow.ewh(-1302962708), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAutoUpdate)
            Me.columnAutoUpdOverride = New Global.System.Data.DataColumn(ow.ewh(-1302962694), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAutoUpdOverride)
            Me.columnAllowDeveloper = New Global.System.Data.DataColumn(ow.ewh(-1302963024), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAllowDeveloper)
            Me.columnOverrideURL = New Global.System.Data.DataColumn(ow.ewh(-1302963037), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOverrideURL)
            Me.columnCardFormatScript = New Global.System.Data.DataColumn(ow.ewh(-1302963058), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCardFormatScript)
            Me.columnNieRobicNicJakJestCoBedzieSamo = New Global.System.Data.DataColumn(ow.ewh(-1302965402), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNieRobicNicJakJestCoBedzieSamo)
            Me.columnCheckSAAfterMessage = New Global.System.Data.DataColumn(ow.ewh(-1302965432), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCheckSAAfterMessage)
            Me.columnCustomerIDFromDB = New Global.System.Data.DataColumn(ow.ewh(-1302965445), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCustomerIDFromDB)
            Me.columnLastRecID = New Global.System.Data.DataColumn(ow.ewh(-1302965480), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLastRecID)
            Me.columnPointsMsgPaymentName = New Global.System.Data.DataColumn(ow.ewh(-1302965504), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPointsMsgPaymentName)
            Me.columnPointsMsgPaymentCode = New Global.System.Data.DataColumn(ow.ewh(-1302965249), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPointsMsgPaymentCode)
            Me.columnEnableIntegratorPromoSystem = New Global.System.Data.DataColumn(ow.ewh(-1302965268), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEnableIntegratorPromoSystem)
            Me.columnSendOrdinaryDiscounts = New Global.System.Data.DataColumn(ow.ewh(-1302965281), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSendOrdinaryDiscounts)
            Me.columnCheckFromCPIfPromoExists = New Global.System.Data.DataColumn(ow.ewh(-1302965308), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCheckFromCPIfPromoExists)
            Me.columnCategoryCodeType = New Global.System.Data.DataColumn(ow.ewh(-1302965334), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategoryCodeType)
            Me.columnCheckPaymentInParmDoc = New Global.System.Data.DataColumn(ow.ewh(-1302965353), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCheckPaymentInParmDoc)
            Me.columnSendSmartOrdersWithChangeOrder = New Global.System.Data.DataColumn(ow.ewh(-1302965635), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSendSmartOrdersWithChangeOrder)
            Me.columnCreateNewSmartOrdersTransaction = New Global.System.Data.DataColumn(ow.ewh(-1302965650), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCreateNewSmartOrdersTransaction)
            Me.columnOnlySmartOrders = New Global.System.Data.DataColumn(ow.ewh(-1302965679), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOnlySmartOrders)
            Me.columnPrintText = New Global.System.Data.DataColumn(ow.ewh(-1302965696), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrintText)
            Me.columnPrintDelivPath = New Global.System.Data.DataColumn(ow.ewh(-1302965707), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrintDelivPath)
            Me.columnPrintPreview = New Global.System.Data.DataColumn(ow.ewh(-1302965735), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrintPreview)
            Me.columnPrintTextPath = New Global.System.Data.DataColumn(ow.ewh(-1302965747), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrintTextPath)
            Me.columnLoginIntoEXEonLocalSession = New Global.System.Data.DataColumn(ow.ewh(-1302965525), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoginIntoEXEonLocalSession)
            Me.columnLoginEXEWithSkipLoading = New Global.System.Data.DataColumn(ow.ewh(-1302965542), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoginEXEWithSkipLoading)
            Me.columnUpdateSiteIDfromCentral = New Global.System.Data.DataColumn(ow.ewh(-1302965554), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpdateSiteIDfromCentral)
            Me.columnEnableWeborderForBackOffice = New Global.System.Data.DataColumn(ow.ewh(-1302965591), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEnableWeborderForBackOffice)
            Me.columnGrandPlanReservations = New Global.System.Data.DataColumn(ow.ewh(-1302976376), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrandPlanReservations)
            Me.columnCountryIDFromDB = New Global.System.Data.DataColumn(ow.ewh(-1302965602), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountryIDFromDB)
            Me.columnGetOrdersForWholeWeek = New Global.System.Data.DataColumn(ow.ewh(-1302974594), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGetOrdersForWholeWeek)
            Me.columnSALastName = New Global.System.Data.DataColumn(ow.ewh(-1302965906), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSALastName)
            Me.columnSACheckNumber = New Global.System.Data.DataColumn(ow.ewh(-1302965964), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSACheckNumber)
            Me.columnPasswordCallingIntoSA = New Global.System.Data.DataColumn(ow.ewh(-1302965978), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPasswordCallingIntoSA)
            Me.columnLoginCallingIntoSA = New Global.System.Data.DataColumn(ow.ewh(-1302966007), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoginCallingIntoSA)
            Me.columnSAVisitFieldCalling = New Global.System.Data.DataColumn(ow.ewh(-1302965763), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSAVisitFieldCalling)
            Me.columnSAMasterTypeField = New Global.System.Data.DataColumn(ow.ewh(-1302965786), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSAMasterTypeField)
            Me.columnSAMasterNumberField = New Global.System.Data.DataColumn(ow.ewh(-1302965812), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSAMasterNumberField)
            Me.columnOpenSAAfterChangeOrder = New Global.System.Data.DataColumn(ow.ewh(-1302965835), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenSAAfterChangeOrder)
            Me.columnAddVisitRecordInSA = New Global.System.Data.DataColumn(ow.ewh(-1302965864), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddVisitRecordInSA)
            Me.columnSAVisitFieldName = New Global.System.Data.DataColumn(ow.ewh(-1302965887), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSAVisitFieldName)
            Me.columnDontSendParmFile = New Global.System.Data.DataColumn(ow.ewh(-1302966180), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDontSendParmFile)
            Me.columnTaxFromSA = New Global.System.Data.DataColumn(ow.ewh(-1302966204), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxFromSA)
            Me.columnEmployeeIDFromSA = New Global.System.Data.DataColumn(ow.ewh(-1302966251), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeeIDFromSA)
            Me.columnLogin_2Page = New Global.System.Data.DataColumn(ow.ewh(-1302966023), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLogin_2Page)
            Me.columnRemmCount = New Global.System.Data.DataColumn(ow.ewh(-1302966045), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemmCount)
            Me.columnSAresidentIDField = New Global.System.Data.DataColumn(ow.ewh(-1302966058), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSAResidentIDField)
            Me.columnOpenSAResidentID = New Global.System.Data.DataColumn(ow.ewh(-1302966100), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenSAResidentID)
            Me.columnSAPath = New Global.System.Data.DataColumn(ow.ewh(-1302966121), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSAPath)
            Me.columnOpenExeForSimulatorInCS = New Global.System.Data.DataColumn(ow.ewh(-1302964356), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenExeForSimulatorInCS)
            Me.columnExeCalledByCS = New Global.System.Data.DataColumn(ow.ewh(-1302964382), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExeCalledByCS)
            Me.columnSALoginID = New Global.System.Data.DataColumn(ow.ewh(-1302964396), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSALoginID)
            Me.columnShowCommandSelection = New Global.System.Data.DataColumn(ow.ewh(-1302964424), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShowCommandSelection)
            Me.columnEnableEncryptData = New Global.System.Data.DataColumn(ow.ewh(-1302964448), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEnableEncryptData)
            Me.columnOpenSATimeBlockforEmployee = New Global.System.Data.DataColumn(ow.ewh(-1302964457), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenSATimeBlockforEmployee)
            Me.columnStartEXEifRunningCP = New Global.System.Data.DataColumn(ow.ewh(-1302964229), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartEXEifRunningCP)
            Me.columnOpenSAafterChangeOrderManually = New Global.System.Data.DataColumn(ow.ewh(-1302964245), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenSAafterChangeOrderManually)
            Me.columnOpenSAFromOverSale = New Global.System.Data.DataColumn(ow.ewh(-1302964261), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenSAFromOverSale)
            Me.columnSAPasswordForChangeOrderSA = New Global.System.Data.DataColumn(ow.ewh(-1302964287), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSAPasswordForChangeOrderSA)
            Me.columnSALoginForChangeOrderSA = New Global.System.Data.DataColumn(ow.ewh(-1302964315), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSALoginForChangeOrderSA)
            Me.columnAutoRepeatCommand = New Global.System.Data.DataColumn(ow.ewh(-1302964615), GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAutoRepeatCommand)
            Me.columnOpenSASecondPassword = New Global.System.Data.DataColumn(ow.ewh(-1302964627), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenSASecondPassword)
            Me.columnSASecondPasswordField = New Global.System.Data.DataColumn(ow.ewh(-1302964642), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSASecondPasswordField)
            Me.columnSASecondPasswordValue = New Global.System.Data.DataColumn(ow.ewh(-1302964687), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSASecondPasswordValue)
            Me.columnOpenSAAfterChangeOrderAuto = New Global.System.Data.DataColumn(ow.ewh(-1302964712), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenSAAfterChangeOrderAuto)
            Me.columnSATablePath = New Global.System.Data.DataColumn(ow.ewh(-1302964733), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSATablePath)
            Me.columnOpenSATable = New Global.System.Data.DataColumn(ow.ewh(-1302964505), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenSATable)
            Me.columnOpenSATableForCashDraw = New Global.System.Data.DataColumn(ow.ewh(-1302964532), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenSATableForCashDraw)
            Me.columnSALoginHelixField = New Global.System.Data.DataColumn(ow.ewh(-1302964566), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSALoginHelixField)
            Me.columnSAEmployeeLoginID = New Global.System.Data.DataColumn(ow.ewh(-1302964608), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSAEmployeeLoginID)
            Me.columnSuppressSACollaboration = New Global.System.Data.DataColumn(ow.ewh(-1302964875), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSuppressSACollaboration)
            Me.columnResetFetchFromHelix = New Global.System.Data.DataColumn(ow.ewh(-1302964901), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResetFetchFromHelix)
            Me.columnAddVisitsAndCloseSA = New Global.System.Data.DataColumn(ow.ewh(-1302964922), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddVisitsAndCloseSA)
            Me.columnCardsVisitsSAFieldName = New Global.System.Data.DataColumn(ow.ewh(-1302964957), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCardsVisitsSAFieldName)
            Me.columnShowSACollaborationEditControls = New Global.System.Data.DataColumn(ow.ewh(-1302964984), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShowSACollaborationEditControls)
            Me.columnCloseAndCopyEmpty = New Global.System.Data.DataColumn(ow.ewh(-1302964752), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCloseAndCopyEmpty)
            Me.columnHelixOrdersSelectionParams = New Global.System.Data.DataColumn(ow.ewh(-1302964775), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHelixOrdersSelectionParams)
            Me.columnSetTimeIsTraining = New Global.System.Data.DataColumn(ow.ewh(-1302964790), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSetTimeIsTraining)
            Me.columnFWHNrFrom = New Global.System.Data.DataColumn(ow.ewh(-1302964816), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFWHNrFrom)
            Me.columnSalonNoTaxSAFieldPath = New Global.System.Data.DataColumn(ow.ewh(-1302964855), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSalonNoTaxSAFieldPath)
            Me.columnRestaurantID = New Global.System.Data.DataColumn(ow.ewh(-1302965136), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRestaurantID)
            Me.columnAutoDoNotDeleteOrzFiles = New Global.System.Data.DataColumn(ow.ewh(-1302965148), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAutoDoNotDeleteOrzFiles)
            Me.columnDoNotLeaveInHelixParmIfExistsInCP = New Global.System.Data.DataColumn(ow.ewh(-1302965174), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDoNotLeaveInHelixParmIfExistsInCP)
            Me.columnInstantConnectionAfterSmartwinThrow = New Global.System.Data.DataColumn(ow.ewh(-1302965199), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInstantConnectionAfterSmartwinThrow)
            Me.columnShowAutoSyncCheckBox = New Global.System.Data.DataColumn(ow.ewh(-1302965209), GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShowAutoSyncCheckBox)
            Me.columnShowSync = New Global.System.Data.DataColumn(ow.ewh(-1302965233), GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShowSync)
            Me.columnEnableSiteIDforPodpowiedzi = New Global.System.Data.DataColumn(ow.ewh(-1302965020), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEnableSiteIDforPodpowiedzi)
            Me.columnSiteIDNameforPodpowiedzi = New Global.System.Data.DataColumn(ow.ewh(-1302965056), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSiteIDNameforPodpowiedzi)
            Me.columnCollaborationSearchBasket = New Global.System.Data.DataColumn(ow.ewh(-1302965080), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCollaborationSearchBasket)
            Me.columnLastUpdatingProgram = New Global.System.Data.DataColumn(ow.ewh(-1302965102), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLastUpdatingProgram)
            Me.columnLastReadFromTableDateTime = New Global.System.Data.DataColumn(ow.ewh(-1302975636), GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLastReadFromTableDateTime)
            Me.columnAllowShowingInformationAbout30Days = New Global.System.Data.DataColumn(ow.ewh(-1302975670), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAllowShowingInformationAbout30Days)
            Me.columnOpenPluInputForWareHouseInvoice = New Global.System.Data.DataColumn(ow.ewh(-1302975690), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenPluInputForWareHouseInvoice)
            Me.columnNIPFromField = New Global.System.Data.DataColumn(ow.ewh(-1302975722), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNIPFromField)
            Me.columnOpenEXEasAssystant = New Global.System.Data.DataColumn(ow.ewh(-1302975497), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenEXEasAssystant)
            Me.columnStageFieldName = New Global.System.Data.DataColumn(ow.ewh(-1302975536), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStageFieldName)
            Me.columnIntegratorSavesApproveDoc = New Global.System.Data.DataColumn(ow.ewh(-1302975558), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIntegratorSavesApproveDoc)
            Me.columnChangeForChange = New Global.System.Data.DataColumn(ow.ewh(-1302975578), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeForChange)
            Me.columnCategoriesTables = New Global.System.Data.DataColumn(ow.ewh(-1302975613), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategoriesTables)
            Me.columnBreackBeforeExitWithNoExit = New Global.System.Data.DataColumn(ow.ewh(-1302975889), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBreackBeforeExitWithNoExit)
            Me.columnBreakBeforeExit_2_0 = New Global.System.Data.DataColumn(ow.ewh(-1302975926), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBreakBeforeExit_2_0)
            Me.columnNoReceivedCoupons = New Global.System.Data.DataColumn(ow.ewh(-1302975945), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNoReceivedCoupons)
            Me.columnSAConfirm = New Global.System.Data.DataColumn(ow.ewh(-1302975980), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSAConfirm)
            Me.columnCloseDoubleSA = New Global.System.Data.DataColumn(ow.ewh(-1302975746), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCloseDoubleSA)
            Me.columnExeDebugNormalNoDebug = New Global.System.Data.DataColumn(ow.ewh(-1302975772), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExeDebugNormalNoDebug)
            Me.columnOpenEXE_asAssystant = New Global.System.Data.DataColumn(ow.ewh(-1302975799), GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenEXE_asAssystant)
            Me.columnFWHNrTo = New Global.System.Data.DataColumn(ow.ewh(-1302975824), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFWHNrTo)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint(ow.ewh(-1302959280), New Global.System.Data.DataColumn() {Me.columnCommandObject}, true))
            Me.columnCommandObject.AllowDBNull = false
            Me.columnCommandObject.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewSetupRow() As SetupRow
            Return CType(Me.NewRow,SetupRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SetupRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SetupRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.SetupRowChangedEvent) Is Nothing) Then
                RaiseEvent SetupRowChanged(Me, New RowChangeEvent(CType(e.Row,SetupRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.SetupRowChangingEvent) Is Nothing) Then
                RaiseEvent SetupRowChanging(Me, New RowChangeEvent(CType(e.Row,SetupRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.SetupRowDeletedEvent) Is Nothing) Then
                RaiseEvent SetupRowDeleted(Me, New RowChangeEvent(CType(e.Row,SetupRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.SetupRowDeletingEvent) Is Nothing) Then
                RaiseEvent SetupRowDeleting(Me, New RowChangeEvent(CType(e.Row,SetupRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveSetupRow(ByVal row As SetupRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As SetupDataSet = New SetupDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = ow.ewh(-1302959294)
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = ow.ewh(-1302959333)
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = ow.ewh(-1302959125)
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = ow.ewh(-1302959141)
            attribute2.FixedValue = ow.ewh(-1302974631)
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
        
        Private Sub ValidateColumnChange(ByVal sender As Object, ByVal e As Global.System.Data.DataColumnChangeEventArgs) Handles Me.ColumnChanging
            If (e.Column.ColumnName = Me.Column021.ColumnName) Then
            End If
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public NotInheritable Class InvLocRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private _invLocRow As InvLocRow
        
        Private _action As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As InvLocRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me._invLocRow = row
            Me._action = action
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public NotInheritable Class InvLocDataTable
        Inherits Global.System.Data.TypedTableBase(Of InvLocRow)
        
        Private _keyColumn As Global.System.Data.DataColumn
        
        Private _firstIndex As ColumnIndex
        
        Private _invLocRowChanged As ColumnIndex
        
        Private _invLocRowDeleting As ColumnIndex
        
        Private _fourthIndex As ColumnIndex
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = ow.ewh(-1302976391)
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
    End Class
    
End Class
