Option Strict Off
Option Explicit On

''' <summary>
''' The pieces of the SetupDataSet tables that the other pieces use and no piece declares: the
''' column fields, the row columns Column001 to Column128 (each named after the row property that
''' reads it), and the InitVars, InitClass and BindColumns steps that create or find the columns.
''' </summary>
Partial Public NotInheritable Class SetupDataSet
    Inherits Global.System.Data.DataSet

    Partial Public NotInheritable Class SetupDataTable
        Inherits Global.System.Data.TypedTableBase(Of SetupRow)

        Private columnAddVisitRecordInSA As Global.System.Data.DataColumn
        Private columnAddVisitsAndCloseSA As Global.System.Data.DataColumn
        Private columnAllowDeveloper As Global.System.Data.DataColumn
        Private columnAllowShowingInformationAbout30Days As Global.System.Data.DataColumn
        Private columnAutoDoNotDeleteOrzFiles As Global.System.Data.DataColumn
        Private columnAutoRepeatCommand As Global.System.Data.DataColumn
        Private columnAutoUpdOverride As Global.System.Data.DataColumn
        Private columnAutoUpdate As Global.System.Data.DataColumn
        Private columnBreackBeforeExitWithNoExit As Global.System.Data.DataColumn
        Private columnBreakBeforeExit_2_0 As Global.System.Data.DataColumn
        Private columnCPServerAddress As Global.System.Data.DataColumn
        Private columnCPServerID As Global.System.Data.DataColumn
        Private columnCPServerLogin As Global.System.Data.DataColumn
        Private columnCPServerName As Global.System.Data.DataColumn
        Private columnCPServerPass As Global.System.Data.DataColumn
        Private columnCPServerPort As Global.System.Data.DataColumn
        Private columnCPServerVersion As Global.System.Data.DataColumn
        Private columnCardFormatScript As Global.System.Data.DataColumn
        Private columnCardsVisitsSAFieldName As Global.System.Data.DataColumn
        Private columnCategoriesTables As Global.System.Data.DataColumn
        Private columnCategoryCodeType As Global.System.Data.DataColumn
        Private columnChangeForChange As Global.System.Data.DataColumn
        Private columnCheckFromCPIfPromoExists As Global.System.Data.DataColumn
        Private columnCheckPaymentInParmDoc As Global.System.Data.DataColumn
        Private columnCheckSAAfterMessage As Global.System.Data.DataColumn
        Private columnClientSQLName As Global.System.Data.DataColumn
        Private columnCloseAndCopyEmpty As Global.System.Data.DataColumn
        Private columnCloseDoubleSA As Global.System.Data.DataColumn
        Private columnCollaborationSearchBasket As Global.System.Data.DataColumn
        Private columnCommandID As Global.System.Data.DataColumn
        Private columnCommandObject As Global.System.Data.DataColumn
        Private columnCountryIDFromDB As Global.System.Data.DataColumn
        Private columnCreateNewSmartOrdersTransaction As Global.System.Data.DataColumn
        Private columnCustomerIDFromDB As Global.System.Data.DataColumn
        Private columnDoNotLeaveInHelixParmIfExistsInCP As Global.System.Data.DataColumn
        Private columnDontSendParmFile As Global.System.Data.DataColumn
        Private columnEmployeeIDFromSA As Global.System.Data.DataColumn
        Private columnEnableEncryptData As Global.System.Data.DataColumn
        Private columnEnableIntegratorPromoSystem As Global.System.Data.DataColumn
        Private columnEnableSiteIDforPodpowiedzi As Global.System.Data.DataColumn
        Private columnEnableUploads As Global.System.Data.DataColumn
        Private columnEnableWeborderForBackOffice As Global.System.Data.DataColumn
        Private columnExeCalledByCS As Global.System.Data.DataColumn
        Private columnExeDebugNormalNoDebug As Global.System.Data.DataColumn
        Private columnFWHNrFrom As Global.System.Data.DataColumn
        Private columnFWHNrTo As Global.System.Data.DataColumn
        Private columnGetOrdersForWholeWeek As Global.System.Data.DataColumn
        Private columnGrandPlanReservations As Global.System.Data.DataColumn
        Private columnHelixOrdersSelectionParams As Global.System.Data.DataColumn
        Private columnInstantConnectionAfterSmartwinThrow As Global.System.Data.DataColumn
        Private columnIntegratorSavesApproveDoc As Global.System.Data.DataColumn
        Private columnLastReadFromTableDateTime As Global.System.Data.DataColumn
        Private columnLastRecID As Global.System.Data.DataColumn
        Private columnLastUpdatingProgram As Global.System.Data.DataColumn
        Private columnLoginCallingIntoSA As Global.System.Data.DataColumn
        Private columnLoginEXEWithSkipLoading As Global.System.Data.DataColumn
        Private columnLoginIntoEXEonLocalSession As Global.System.Data.DataColumn
        Private columnLogin_2Page As Global.System.Data.DataColumn
        Private columnNIPFromField As Global.System.Data.DataColumn
        Private columnNieRobicNicJakJestCoBedzieSamo As Global.System.Data.DataColumn
        Private columnNoReceivedCoupons As Global.System.Data.DataColumn
        Private columnOnlySmartOrders As Global.System.Data.DataColumn
        Private columnOpenEXE_asAssystant As Global.System.Data.DataColumn
        Private columnOpenEXEasAssystant As Global.System.Data.DataColumn
        Private columnOpenExeForSimulatorInCS As Global.System.Data.DataColumn
        Private columnOpenPluInputForWareHouseInvoice As Global.System.Data.DataColumn
        Private columnOpenSAAfterChangeOrder As Global.System.Data.DataColumn
        Private columnOpenSAAfterChangeOrderAuto As Global.System.Data.DataColumn
        Private columnOpenSAFromOverSale As Global.System.Data.DataColumn
        Private columnOpenSAResidentID As Global.System.Data.DataColumn
        Private columnOpenSASecondPassword As Global.System.Data.DataColumn
        Private columnOpenSATable As Global.System.Data.DataColumn
        Private columnOpenSATableForCashDraw As Global.System.Data.DataColumn
        Private columnOpenSATimeBlockforEmployee As Global.System.Data.DataColumn
        Private columnOpenSAafterChangeOrderManually As Global.System.Data.DataColumn
        Private columnOverrideURL As Global.System.Data.DataColumn
        Private columnPOSType As Global.System.Data.DataColumn
        Private columnPOSVersion As Global.System.Data.DataColumn
        Private columnPasswordCallingIntoSA As Global.System.Data.DataColumn
        Private columnPointsMsgPaymentCode As Global.System.Data.DataColumn
        Private columnPointsMsgPaymentName As Global.System.Data.DataColumn
        Private columnPrintDelivPath As Global.System.Data.DataColumn
        Private columnPrintPreview As Global.System.Data.DataColumn
        Private columnPrintText As Global.System.Data.DataColumn
        Private columnPrintTextPath As Global.System.Data.DataColumn
        Private columnRemmCount As Global.System.Data.DataColumn
        Private columnResetFetchFromHelix As Global.System.Data.DataColumn
        Private columnRestaurantID As Global.System.Data.DataColumn
        Private columnSACheckNumber As Global.System.Data.DataColumn
        Private columnSAConfirm As Global.System.Data.DataColumn
        Private columnSAEmployeeLoginID As Global.System.Data.DataColumn
        Private columnSALastName As Global.System.Data.DataColumn
        Private columnSALoginForChangeOrderSA As Global.System.Data.DataColumn
        Private columnSALoginHelixField As Global.System.Data.DataColumn
        Private columnSALoginID As Global.System.Data.DataColumn
        Private columnSAMasterNumberField As Global.System.Data.DataColumn
        Private columnSAMasterTypeField As Global.System.Data.DataColumn
        Private columnSAPasswordForChangeOrderSA As Global.System.Data.DataColumn
        Private columnSAPath As Global.System.Data.DataColumn
        Private columnSAResidentIDField As Global.System.Data.DataColumn
        Private columnSASecondPasswordField As Global.System.Data.DataColumn
        Private columnSASecondPasswordValue As Global.System.Data.DataColumn
        Private columnSATablePath As Global.System.Data.DataColumn
        Private columnSAVisitFieldCalling As Global.System.Data.DataColumn
        Private columnSAVisitFieldName As Global.System.Data.DataColumn
        Private columnSalonNoTaxSAFieldPath As Global.System.Data.DataColumn
        Private columnSendOrdinaryDiscounts As Global.System.Data.DataColumn
        Private columnSendSmartOrdersWithChangeOrder As Global.System.Data.DataColumn
        Private columnServerSQLName As Global.System.Data.DataColumn
        Private columnSetTimeIsTraining As Global.System.Data.DataColumn
        Private columnShowAutoSyncCheckBox As Global.System.Data.DataColumn
        Private columnShowCommandSelection As Global.System.Data.DataColumn
        Private columnShowSACollaborationEditControls As Global.System.Data.DataColumn
        Private columnShowSync As Global.System.Data.DataColumn
        Private columnSiteIDNameforPodpowiedzi As Global.System.Data.DataColumn
        Private columnSourceDB As Global.System.Data.DataColumn
        Private columnSourcePassword As Global.System.Data.DataColumn
        Private columnSourceUsername As Global.System.Data.DataColumn
        Private columnStageFieldName As Global.System.Data.DataColumn
        Private columnStartEXEifRunningCP As Global.System.Data.DataColumn
        Private columnStoreID As Global.System.Data.DataColumn
        Private columnSuppressSACollaboration As Global.System.Data.DataColumn
        Private columnTaxFromSA As Global.System.Data.DataColumn
        Private columnUpdateSiteIDfromCentral As Global.System.Data.DataColumn
        Private columnWebAPIKey As Global.System.Data.DataColumn
        Private columnWebAPIServerAPIKey As Global.System.Data.DataColumn
        Private columnWebServerAddress As Global.System.Data.DataColumn
        Private columnWebServerName As Global.System.Data.DataColumn
        Private columnWebServerPort As Global.System.Data.DataColumn

        Private Column001Field As Global.System.Data.DataColumn
        Private Column002Field As Global.System.Data.DataColumn
        Private Column003Field As Global.System.Data.DataColumn
        Private Column004Field As Global.System.Data.DataColumn
        Private Column005Field As Global.System.Data.DataColumn
        Private Column006Field As Global.System.Data.DataColumn
        Private Column007Field As Global.System.Data.DataColumn
        Private Column008Field As Global.System.Data.DataColumn
        Private Column009Field As Global.System.Data.DataColumn
        Private Column010Field As Global.System.Data.DataColumn
        Private Column011Field As Global.System.Data.DataColumn
        Private Column012Field As Global.System.Data.DataColumn
        Private Column013Field As Global.System.Data.DataColumn
        Private Column014Field As Global.System.Data.DataColumn
        Private Column015Field As Global.System.Data.DataColumn
        Private Column016Field As Global.System.Data.DataColumn
        Private Column017Field As Global.System.Data.DataColumn
        Private Column018Field As Global.System.Data.DataColumn
        Private Column019Field As Global.System.Data.DataColumn
        Private Column020Field As Global.System.Data.DataColumn
        Private Column021Field As Global.System.Data.DataColumn
        Private Column022Field As Global.System.Data.DataColumn
        Private Column023Field As Global.System.Data.DataColumn
        Private Column024Field As Global.System.Data.DataColumn
        Private Column025Field As Global.System.Data.DataColumn
        Private Column026Field As Global.System.Data.DataColumn
        Private Column027Field As Global.System.Data.DataColumn
        Private Column028Field As Global.System.Data.DataColumn
        Private Column029Field As Global.System.Data.DataColumn
        Private Column030Field As Global.System.Data.DataColumn
        Private Column031Field As Global.System.Data.DataColumn
        Private Column032Field As Global.System.Data.DataColumn
        Private Column033Field As Global.System.Data.DataColumn
        Private Column034Field As Global.System.Data.DataColumn
        Private Column035Field As Global.System.Data.DataColumn
        Private Column036Field As Global.System.Data.DataColumn
        Private Column037Field As Global.System.Data.DataColumn
        Private Column038Field As Global.System.Data.DataColumn
        Private Column039Field As Global.System.Data.DataColumn
        Private Column040Field As Global.System.Data.DataColumn
        Private Column041Field As Global.System.Data.DataColumn
        Private Column042Field As Global.System.Data.DataColumn
        Private Column043Field As Global.System.Data.DataColumn
        Private Column044Field As Global.System.Data.DataColumn
        Private Column045Field As Global.System.Data.DataColumn
        Private Column046Field As Global.System.Data.DataColumn
        Private Column047Field As Global.System.Data.DataColumn
        Private Column048Field As Global.System.Data.DataColumn
        Private Column049Field As Global.System.Data.DataColumn
        Private Column050Field As Global.System.Data.DataColumn
        Private Column051Field As Global.System.Data.DataColumn
        Private Column052Field As Global.System.Data.DataColumn
        Private Column053Field As Global.System.Data.DataColumn
        Private Column054Field As Global.System.Data.DataColumn
        Private Column055Field As Global.System.Data.DataColumn
        Private Column056Field As Global.System.Data.DataColumn
        Private Column057Field As Global.System.Data.DataColumn
        Private Column058Field As Global.System.Data.DataColumn
        Private Column059Field As Global.System.Data.DataColumn
        Private Column060Field As Global.System.Data.DataColumn
        Private Column061Field As Global.System.Data.DataColumn
        Private Column062Field As Global.System.Data.DataColumn
        Private Column063Field As Global.System.Data.DataColumn
        Private Column064Field As Global.System.Data.DataColumn
        Private Column065Field As Global.System.Data.DataColumn
        Private Column066Field As Global.System.Data.DataColumn
        Private Column067Field As Global.System.Data.DataColumn
        Private Column068Field As Global.System.Data.DataColumn
        Private Column069Field As Global.System.Data.DataColumn
        Private Column070Field As Global.System.Data.DataColumn
        Private Column071Field As Global.System.Data.DataColumn
        Private Column072Field As Global.System.Data.DataColumn
        Private Column073Field As Global.System.Data.DataColumn
        Private Column074Field As Global.System.Data.DataColumn
        Private Column075Field As Global.System.Data.DataColumn
        Private Column076Field As Global.System.Data.DataColumn
        Private Column077Field As Global.System.Data.DataColumn
        Private Column078Field As Global.System.Data.DataColumn
        Private Column079Field As Global.System.Data.DataColumn
        Private Column080Field As Global.System.Data.DataColumn
        Private Column081Field As Global.System.Data.DataColumn
        Private Column082Field As Global.System.Data.DataColumn
        Private Column083Field As Global.System.Data.DataColumn
        Private Column084Field As Global.System.Data.DataColumn
        Private Column085Field As Global.System.Data.DataColumn
        Private Column086Field As Global.System.Data.DataColumn
        Private Column087Field As Global.System.Data.DataColumn
        Private Column088Field As Global.System.Data.DataColumn
        Private Column089Field As Global.System.Data.DataColumn
        Private Column090Field As Global.System.Data.DataColumn
        Private Column091Field As Global.System.Data.DataColumn
        Private Column092Field As Global.System.Data.DataColumn
        Private Column093Field As Global.System.Data.DataColumn
        Private Column094Field As Global.System.Data.DataColumn
        Private Column095Field As Global.System.Data.DataColumn
        Private Column096Field As Global.System.Data.DataColumn
        Private Column097Field As Global.System.Data.DataColumn
        Private Column098Field As Global.System.Data.DataColumn
        Private Column099Field As Global.System.Data.DataColumn
        Private Column100Field As Global.System.Data.DataColumn
        Private Column101Field As Global.System.Data.DataColumn
        Private Column102Field As Global.System.Data.DataColumn
        Private Column103Field As Global.System.Data.DataColumn
        Private Column104Field As Global.System.Data.DataColumn
        Private Column105Field As Global.System.Data.DataColumn
        Private Column106Field As Global.System.Data.DataColumn
        Private Column107Field As Global.System.Data.DataColumn
        Private Column108Field As Global.System.Data.DataColumn
        Private Column109Field As Global.System.Data.DataColumn
        Private Column110Field As Global.System.Data.DataColumn
        Private Column111Field As Global.System.Data.DataColumn
        Private Column112Field As Global.System.Data.DataColumn
        Private Column113Field As Global.System.Data.DataColumn
        Private Column114Field As Global.System.Data.DataColumn
        Private Column115Field As Global.System.Data.DataColumn
        Private Column116Field As Global.System.Data.DataColumn
        Private Column117Field As Global.System.Data.DataColumn
        Private Column118Field As Global.System.Data.DataColumn
        Private Column119Field As Global.System.Data.DataColumn
        Private Column120Field As Global.System.Data.DataColumn
        Private Column121Field As Global.System.Data.DataColumn
        Private Column122Field As Global.System.Data.DataColumn
        Private Column123Field As Global.System.Data.DataColumn
        Private Column124Field As Global.System.Data.DataColumn
        Private Column125Field As Global.System.Data.DataColumn
        Private Column126Field As Global.System.Data.DataColumn
        Private Column127Field As Global.System.Data.DataColumn
        Private Column128Field As Global.System.Data.DataColumn

        Public ReadOnly Property Column118() As Global.System.Data.DataColumn
            Get
                Return Me.Column118Field
            End Get
        End Property

        Public ReadOnly Property Column119() As Global.System.Data.DataColumn
            Get
                Return Me.Column119Field
            End Get
        End Property

        Public ReadOnly Property Column120() As Global.System.Data.DataColumn
            Get
                Return Me.Column120Field
            End Get
        End Property

        Public ReadOnly Property Column121() As Global.System.Data.DataColumn
            Get
                Return Me.Column121Field
            End Get
        End Property

        Public ReadOnly Property Column122() As Global.System.Data.DataColumn
            Get
                Return Me.Column122Field
            End Get
        End Property

        Public ReadOnly Property Column123() As Global.System.Data.DataColumn
            Get
                Return Me.Column123Field
            End Get
        End Property

        Public ReadOnly Property Column124() As Global.System.Data.DataColumn
            Get
                Return Me.Column124Field
            End Get
        End Property

        Public ReadOnly Property Column125() As Global.System.Data.DataColumn
            Get
                Return Me.Column125Field
            End Get
        End Property

        Public ReadOnly Property Column126() As Global.System.Data.DataColumn
            Get
                Return Me.Column126Field
            End Get
        End Property

        Public ReadOnly Property Column127() As Global.System.Data.DataColumn
            Get
                Return Me.Column127Field
            End Get
        End Property

        Public ReadOnly Property Column128() As Global.System.Data.DataColumn
            Get
                Return Me.Column128Field
            End Get
        End Property

        Public ReadOnly Property MiscFeeLineItemColumn() As Global.System.Data.DataColumn
            Get
                Return Me.Column128Field
            End Get
        End Property

        ''' <summary>The column that must hold a unique value in every row.</summary>
        Public ReadOnly Property CommandObjectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCommandObject
            End Get
        End Property

        Public Function FindBykeycode(ByVal keycode As String) As SetupRow
            For Each row As SetupRow In Me
                If Not row.IsNull(Me.Column001Field) AndAlso row.keycode = keycode Then
                    Return row
                End If
            Next
            Return Nothing
        End Function

        Public Function GetRow(ByVal index As Integer) As SetupRow
            Return CType(Me.Rows(index), SetupRow)
        End Function

        Public Function GetSetupBySequence(ByVal sequence As Integer) As SetupRow
            Return Me.GetRow(sequence)
        End Function

        Public Function FindByKey(ByVal keycode As String) As SetupRow
            Return Me.FindBykeycode(keycode)
        End Function

        Private Function BindColumn(ByVal name As String, ByVal type As Global.System.Type) As Global.System.Data.DataColumn
            Return RowRelations.BindColumn(Me, name, type)
        End Function

        ''' <summary>Finds each row column by name, adding it when the table does not hold it yet.</summary>
        Friend Sub InitVars()
            Me._setupIdColumn = Me.BindColumn(ow.ewh(-1302962478), GetType(Date))
            Me._setupNameColumn = Me.BindColumn("keyname", GetType(String))
            Me.Column001Field = Me.BindColumn("keycode", GetType(String))
            Me.Column002Field = Me.BindColumn("cpdbsource", GetType(String))
            Me.Column003Field = Me.BindColumn("cpdatabase", GetType(String))
            Me.Column004Field = Me.BindColumn("cpdbuser", GetType(String))
            Me.Column005Field = Me.BindColumn("CpdbPassword", GetType(String))
            Me.Column006Field = Me.BindColumn("cpstoreid", GetType(String))
            Me.Column007Field = Me.BindColumn("modretuser", GetType(String))
            Me.Column008Field = Me.BindColumn("modretpassword", GetType(String))
            Me.Column009Field = Me.BindColumn("modretwebservicekey", GetType(String))
            Me.Column010Field = Me.BindColumn("timer", GetType(Integer))
            Me.Column011Field = Me.BindColumn("fullsyntimer", GetType(Integer))
            Me.Column012Field = Me.BindColumn("ordersenabled", GetType(Boolean))
            Me.Column013Field = Me.BindColumn("cpstationid", GetType(String))
            Me.Column014Field = Me.BindColumn("cpdrawerid", GetType(String))
            Me.Column015Field = Me.BindColumn("cppayment", GetType(String))
            Me.Column016Field = Me.BindColumn("CpSlsRep", GetType(String))
            Me.Column017Field = Me.BindColumn("cpcurncycod", GetType(String))
            Me.Column018Field = Me.BindColumn("cptaxcod", GetType(String))
            Me.Column019Field = Me.BindColumn("cpinvloc", GetType(String))
            Me.Column020Field = Me.BindColumn("cpprice", GetType(String))
            Me.Column021Field = Me.BindColumn("cpimptype", GetType(String))
            Me.Column022Field = Me.BindColumn("CpSlsPrice", GetType(String))
            Me.Column023Field = Me.BindColumn("cpbarcodtype", GetType(String))
            Me.Column024Field = Me.BindColumn("cpplanpromo", GetType(Boolean))
            Me.Column025Field = Me.BindColumn("weborderno", GetType(Boolean))
            Me.Column026Field = Me.BindColumn("webcardtype", GetType(String))
            Me.Column027Field = Me.BindColumn("WebCardCpField", GetType(String))
            Me.Column028Field = Me.BindColumn("shipenabled", GetType(Boolean))
            Me.Column029Field = Me.BindColumn("CpHtmlDesc", GetType(Boolean))
            Me.Column030Field = Me.BindColumn("smtphost", GetType(String))
            Me.Column031Field = Me.BindColumn("smtpport", GetType(String))
            Me.Column032Field = Me.BindColumn("SmtpTo", GetType(String))
            Me.Column033Field = Me.BindColumn("SmtpFrom", GetType(String))
            Me.Column034Field = Me.BindColumn("smtpenable", GetType(Boolean))
            Me.Column035Field = Me.BindColumn("smtpordersuccess", GetType(Boolean))
            Me.Column036Field = Me.BindColumn("smtporderfailed", GetType(Boolean))
            Me.Column037Field = Me.BindColumn("cpmisccharge", GetType(String))
            Me.Column038Field = Me.BindColumn("invbylocenabled", GetType(Boolean))
            Me.Column039Field = Me.BindColumn("debugenabled", GetType(Boolean))
            Me.Column040Field = Me.BindColumn("autoupdate", GetType(Boolean))
            Me.Column041Field = Me.BindColumn("autoimport", GetType(Boolean))
            Me.Column042Field = Me.BindColumn("singledrawer", GetType(Boolean))
            Me.Column043Field = Me.BindColumn("itemdescfield", GetType(String))
            Me.Column044Field = Me.BindColumn("orderpayments", GetType(Boolean))
            Me.Column045Field = Me.BindColumn("catalogname", GetType(String))
            Me.Column046Field = Me.BindColumn("gfcenabled", GetType(Boolean))
            Me.Column047Field = Me.BindColumn("miscchargetax", GetType(Boolean))
            Me.Column048Field = Me.BindColumn("cpliabilitypayment", GetType(String))
            Me.Column049Field = Me.BindColumn("customselectmode", GetType(Boolean))
            Me.Column050Field = Me.BindColumn("customitemcount", GetType(String))
            Me.Column051Field = Me.BindColumn("customitemselect", GetType(String))
            Me.Column052Field = Me.BindColumn("customgriddedcount", GetType(String))
            Me.Column053Field = Me.BindColumn("customgriddedselect", GetType(String))
            Me.Column054Field = Me.BindColumn("CpgcPayment", GetType(String))
            Me.Column055Field = Me.BindColumn("b2benabled", GetType(Boolean))
            Me.Column056Field = Me.BindColumn("paycodenabled", GetType(Boolean))
            Me.Column057Field = Me.BindColumn("orderdat", GetType(String))
            Me.Column058Field = Me.BindColumn("cpmiscchargefee", GetType(String))
            Me.Column059Field = Me.BindColumn("loglevel", GetType(String))
            Me.Column060Field = Me.BindColumn("serviceenabled", GetType(Boolean))
            Me.Column061Field = Me.BindColumn("precommitenabled", GetType(Boolean))
            Me.Column062Field = Me.BindColumn("precommitsp", GetType(String))
            Me.Column063Field = Me.BindColumn("postcommitenabled", GetType(Boolean))
            Me.Column064Field = Me.BindColumn("postcommitsp", GetType(String))
            Me.Column065Field = Me.BindColumn("prc_ovrd_code", GetType(String))
            Me.Column066Field = Me.BindColumn("business_nam_enable", GetType(Boolean))
            Me.Column067Field = Me.BindColumn("noninv_enabled", GetType(Boolean))
            Me.Column068Field = Me.BindColumn("noninvqty_field", GetType(String))
            Me.Column069Field = Me.BindColumn("PriceCheck_enabled", GetType(Boolean))
            Me.Column070Field = Me.BindColumn("PriceCheckCustID", GetType(String))
            Me.Column071Field = Me.BindColumn("newItemPriority", GetType(Boolean))
            Me.Column072Field = Me.BindColumn("orderIdAsPO", GetType(Boolean))
            Me.Column073Field = Me.BindColumn("cpgiftcardcod", GetType(String))
            Me.Column074Field = Me.BindColumn("item_prof_enabled", GetType(Boolean))
            Me.Column075Field = Me.BindColumn("gc_pin_enabled", GetType(Boolean))
            Me.Column076Field = Me.BindColumn("Order_Confirm", GetType(Boolean))
            Me.Column077Field = Me.BindColumn("Call_Back", GetType(Boolean))
            Me.Column078Field = Me.BindColumn("Multi_Inv", GetType(Boolean))
            Me.Column079Field = Me.BindColumn("StateAbbrEnable", GetType(Boolean))
            Me.Column080Field = Me.BindColumn("descfield3", GetType(String))
            Me.Column081Field = Me.BindColumn("descfield4", GetType(String))
            Me.Column082Field = Me.BindColumn("b2bhistmonths", GetType(Short))
            Me.Column083Field = Me.BindColumn("AltStockUnit", GetType(Boolean))
            Me.Column084Field = Me.BindColumn("AltStockLabel", GetType(String))
            Me.Column085Field = Me.BindColumn("CPCustType", GetType(String))
            Me.Column086Field = Me.BindColumn("NextCustNumEnabled", GetType(Boolean))
            Me.Column087Field = Me.BindColumn("CPItemCost", GetType(String))
            Me.Column088Field = Me.BindColumn("CPLoyaltyEnabled", GetType(Boolean))
            Me.Column089Field = Me.BindColumn("CPNewCustLoyaltyEnabled", GetType(Boolean))
            Me.Column090Field = Me.BindColumn("CPCustLoyaltyProgram", GetType(String))
            Me.Column091Field = Me.BindColumn("UIDV2Enabled", GetType(Boolean))
            Me.Column092Field = Me.BindColumn("CheckUpdateHist", GetType(Boolean))
            Me.Column093Field = Me.BindColumn("UserBeforeAfterEnabled", GetType(Boolean))
            Me.Column094Field = Me.BindColumn("LoyaltyRedeemEnabled", GetType(Boolean))
            Me.Column095Field = Me.BindColumn("cpLoyaltyPaycode", GetType(String))
            Me.Column096Field = Me.BindColumn("MultiStoreEnabled", GetType(Boolean))
            Me.Column097Field = Me.BindColumn("CustByCatEnabled", GetType(Boolean))
            Me.Column098Field = Me.BindColumn("CustCatValue", GetType(String))
            Me.Column099Field = Me.BindColumn("ImpOrdersByTime", GetType(Boolean))
            Me.Column100Field = Me.BindColumn("ImpOrdersByTimeStart", GetType(String))
            Me.Column101Field = Me.BindColumn("ImpOrdersByTimeEnd", GetType(String))
            Me.Column102Field = Me.BindColumn("NewItemCreate", GetType(Boolean))
            Me.Column103Field = Me.BindColumn("NewItemTemplate", GetType(String))
            Me.Column104Field = Me.BindColumn("SLS_REPEnabled", GetType(Boolean))
            Me.Column105Field = Me.BindColumn("CustPhoneEnable", GetType(Boolean))
            Me.Column106Field = Me.BindColumn("batch_update_size", GetType(Integer))
            Me.Column107Field = Me.BindColumn("gfc_date_filter", GetType(Date))
            Me.Column108Field = Me.BindColumn("Cust_Template_Enabled", GetType(Boolean))
            Me.Column109Field = Me.BindColumn("Cust_Template_Num", GetType(String))
            Me.Column110Field = Me.BindColumn("ProfitCenterEnabled", GetType(Boolean))
            Me.Column111Field = Me.BindColumn("rest_api", GetType(String))
            Me.Column112Field = Me.BindColumn("cust_lst_sal_dat_filter", GetType(Date))
            Me.Column113Field = Me.BindColumn("CustomItemAttrEnabled", GetType(Boolean))
            Me.Column114Field = Me.BindColumn("ship_meth_cust_str_enable", GetType(Boolean))
            Me.Column115Field = Me.BindColumn("ship_meth_cust_str_value", GetType(String))
            Me.Column116Field = Me.BindColumn("short_stk_bin_enable", GetType(Boolean))
            Me.Column117Field = Me.BindColumn("short_stk_bin_value", GetType(String))
            Me.Column118Field = Me.BindColumn("ord_nopay_meth_enable", GetType(Boolean))
            Me.Column119Field = Me.BindColumn("ord_nopay_meth_value", GetType(String))
            Me.Column120Field = Me.BindColumn("AllowIncompleteOrders", GetType(Boolean))
            Me.Column121Field = Me.BindColumn("email_marketing_enable", GetType(Boolean))
            Me.Column122Field = Me.BindColumn("email_marketing_only", GetType(Boolean))
            Me.Column123Field = Me.BindColumn("email_marketing_cust_add", GetType(Boolean))
            Me.Column124Field = Me.BindColumn("sendCompletedOrders", GetType(Boolean))
            Me.Column125Field = Me.BindColumn("ShipLineEnabled", GetType(Boolean))
            Me.Column126Field = Me.BindColumn("ShipLineItem", GetType(String))
            Me.Column127Field = Me.BindColumn("MiscFeeLineEnabled", GetType(Boolean))
            Me.Column128Field = Me.BindColumn("MiscFeeLineItem", GetType(String))
        End Sub
    End Class

    Partial Public NotInheritable Class ConfigDataTable

        Public ReadOnly Property CodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me._codeColumn
            End Get
        End Property

        Public ReadOnly Property ApiStringColumn() As Global.System.Data.DataColumn
            Get
                Return Me._apiStringColumn
            End Get
        End Property

        Private Sub CreateColumns()
            Me.BindColumns()
        End Sub

        Friend Sub InitVars()
            Me.BindColumns()
        End Sub

        Friend Sub BindColumns()
            Me._codeColumn = SetupDataSet.BindColumn(Me, "code")
            Me._apiStringColumn = SetupDataSet.BindColumn(Me, "apistring")
        End Sub
    End Class

    Partial Public NotInheritable Class InvLocDataTable

        Default Public ReadOnly Property Item(ByVal index As Integer) As InvLocRow
            Get
                Return CType(Me.Rows(index), InvLocRow)
            End Get
        End Property

        Public ReadOnly Property IdColumn() As Global.System.Data.DataColumn
            Get
                Return Me._keyColumn
            End Get
        End Property

        Private Sub InitClass()
            Me.BindColumns()
        End Sub

        Friend Sub InitVars()
            Me.BindColumns()
        End Sub

        Friend Sub BindColumns()
            Me._keyColumn = SetupDataSet.BindColumn(Me, "id")
        End Sub
    End Class

    Partial Public NotInheritable Class CustomItemAttrDataTable

        Public ReadOnly Property TableNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnId
            End Get
        End Property

        Public ReadOnly Property FieldNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAttrKey
            End Get
        End Property

        Public ReadOnly Property AttributeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAttrVal
            End Get
        End Property

        Private Sub InitClass()
            Me.InitVars()
        End Sub

        ''' <summary>The columns that ProductQueries reads back by name when it walks the map.</summary>
        Friend Sub InitVars()
            Me.columnId = SetupDataSet.BindColumn(Me, StringTable.GetString(-1302976206))
            Me.columnAttrKey = SetupDataSet.BindColumn(Me, StringTable.GetString(-1302976219))
            Me.columnAttrVal = SetupDataSet.BindColumn(Me, StringTable.GetString(-1302976236))
        End Sub
    End Class

    Private Shared Function BindColumn(ByVal table As Global.System.Data.DataTable, ByVal name As String) As Global.System.Data.DataColumn
        Return RowRelations.BindColumn(table, name, GetType(String))
    End Function

    ''' <summary>The Setup table under the names the settings dialogs use.</summary>
    Public ReadOnly Property Settings() As SetupDataTable
        Get
            Return Me._setupTable
        End Get
    End Property

    Public ReadOnly Property SettingsTable() As SetupDataTable
        Get
            Return Me._setupTable
        End Get
    End Property

    ''' <summary>The attribute map (table, field, attribute) under the names its readers use.</summary>
    Public ReadOnly Property AttributeMap() As CustomItemAttrDataTable
        Get
            Return Me._customItemAttrTable
        End Get
    End Property

    Public ReadOnly Property dtModifiers() As CustomItemAttrDataTable
        Get
            Return Me.AttributeMap
        End Get
    End Property

    Public ReadOnly Property CategoryTable() As CustomItemAttrDataTable
        Get
            Return Me.AttributeMap
        End Get
    End Property

    ''' <summary>The results of the gift card inquiry (SyncDialog), a table of this DataSet made when first asked for.</summary>
    Public ReadOnly Property ResultTable() As Global.System.Data.DataTable
        Get
            If Not Me.Tables.Contains("ResultTable") Then
                Me.Tables.Add("ResultTable")
            End If
            Return Me.Tables("ResultTable")
        End Get
    End Property
End Class
