Imports System.IO

''' <summary>
''' The program's settings (DataAccess2.Config). They are kept in the Setup table of the
''' SetupDataSet file that the settings dialogs write with ApiData.WriteXml: creating the object
''' loads that file into DataAccess2.ApiData, and every member below reads and writes its setting
''' there; a setting the Setup table holds no column for gets a text column of its name. The members
''' are the names the program's files call; names that differ only by a Get, Set or Save in front
''' stand for the same setting, and a Save member also writes the file, as do SetParameters (the web
''' service credentials), SetUseCustomOptions and SetPayCode (SettingsForm3's second and third writes); OptionsForm
''' writes it once after setting the invoice options.
''' </summary>
Public Class AppConfig

    ''' <summary>Settings and the Setup row columns that hold them.</summary>
    Private Shared ReadOnly SetupColumns As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"keycode", "keycode"}, {"keyname", "keyname"}, {"loglevel", "loglevel"}, {"logginglevel", "loglevel"},
        {"servername", "cpdbsource"}, {"sourceserver", "cpdbsource"}, {"databasename", "cpdatabase"}, {"cpdatabase", "cpdatabase"},
        {"loginname", "cpdbuser"}, {"username", "cpdbuser"}, {"password", "CpdbPassword"},
        {"storeid", "cpstoreid"}, {"stationid", "cpstationid"}, {"drawerid", "cpdrawerid"},
        {"storelogin", "modretuser"}, {"storepassword", "modretpassword"}, {"webservicekey", "modretwebservicekey"},
        {"defaultpaymentcode", "cppayment"}, {"currencycode", "cpcurncycod"}, {"taxcode", "cptaxcod"},
        {"locationcode", "cpinvloc"}, {"defaultlocation", "cpinvloc"}, {"barcodetype", "cpbarcodtype"},
        {"cpplanpromo", "cpplanpromo"}, {"pricecheck_enabled", "PriceCheck_enabled"},
        {"mailenabled", "smtpenable"}, {"emailenabled", "smtpenable"}, {"smtpserver", "smtphost"}, {"smtpport", "smtpport"},
        {"mailrecipient", "SmtpTo"}, {"emailto", "SmtpTo"}, {"mailsender", "SmtpFrom"}, {"emailfrom", "SmtpFrom"},
        {"mailonsuccess", "smtpordersuccess"}, {"emailonsuccess", "smtpordersuccess"},
        {"mailonfailure", "smtporderfailed"}, {"emailonfailure", "smtporderfailed"},
        {"giftcardpaymentcode", "CpgcPayment"}, {"miscfeechargecode", "cpmisccharge"}, {"priceoverride", "prc_ovrd_code"},
        {"giftcertificatepaymentcode", "cpgiftcardcod"}, {"loyaltyenabled", "CPLoyaltyEnabled"}, {"isloyaltyenabled", "CPLoyaltyEnabled"},
        {"loyaltyprogramcode", "CPCustLoyaltyProgram"}, {"loyaltypaymentcode", "cpLoyaltyPaycode"},
        {"customertemplateid", "Cust_Template_Num"}, {"usecustomertemplate", "Cust_Template_Enabled"},
        {"abbreviatestates", "StateAbbrEnable"}, {"confirmorders", "Order_Confirm"}, {"confirmordersenabled", "Order_Confirm"},
        {"ibatchsize", "batch_update_size"}, {"customertype", "CPCustType"}, {"matchcustomerbyphone", "CustPhoneEnable"},
        {"lookupcustomerbyphone", "CustPhoneEnable"}, {"usesalesrep", "SLS_REPEnabled"},
        {"payment", "cppayment"}, {"invoicelocation", "cpinvloc"}, {"priceoverridecode", "prc_ovrd_code"},
        {"giftcardcode", "cpgiftcardcod"}, {"giftcardpayment", "CpgcPayment"}, {"liabilitypayment", "cpliabilitypayment"},
        {"salesrep", "CpSlsRep"}, {"rmslogin", "modretuser"}, {"rmspass", "modretpassword"}, {"key", "keycode"},
        {"poolingenabled", "ordersenabled"}, {"initdbconn", "ImpOrdersByTime"}, {"byj", "ImpOrdersByTimeStart"}, {"byk", "ImpOrdersByTimeEnd"},
        {"autocreateitems", "NewItemCreate"}, {"redeemloyaltypoints", "LoyaltyRedeemEnabled"},
        {"useorderidasreference", "orderIdAsPO"}, {"useorderidreference", "orderIdAsPO"}, {"usewebticketnumbers", "weborderno"},
        {"kqy", "autoupdate"}, {"timezonemode", "cpimptype"}, {"autonumbercustomers", "NextCustNumEnabled"},
        {"customercategory", "CustCatValue"}, {"pickupshipmethod", "ship_meth_cust_str_value"},
        {"useshopperlocation", "ship_meth_cust_str_enable"}, {"specialcardtype", "webcardtype"}, {"normalizestates", "StateAbbrEnable"}}

    Private settingsPath As String
    Private rowIndex As Integer

    Public Sub New()
        Me.New(Path.Combine(DataAccess2.AssemblyDirectory, "Setup.xml"))
    End Sub

    Public Sub New(ByVal filePath As String)
        settingsPath = filePath
        Reload()
    End Sub

    ''' <summary>Reads the settings file again into DataAccess2.ApiData; a missing file leaves it empty.</summary>
    Public Sub Reload()
        DataAccess2.ApiData = New SetupDataSet()
        If File.Exists(settingsPath) Then
            DataAccess2.ApiData.ReadXml(settingsPath)
            ReadOtherSettings()
        End If
    End Sub

    ''' <summary>Writes DataAccess2.ApiData to the settings file.</summary>
    Public Sub WriteSettingsFile()
        DataAccess2.ApiData.WriteXml(settingsPath)
    End Sub

    ''' <summary>The settings file, under each name the program's files use for it.</summary>
    Public Property SetupFilePath() As String
        Get
            Return settingsPath
        End Get
        Set(ByVal value As String)
            settingsPath = value
        End Set
    End Property

    Public Property DataFilePath() As String
        Get
            Return SetupFilePath
        End Get
        Set(ByVal value As String)
            SetupFilePath = value
        End Set
    End Property

    Public Property XmlFilePath() As String
        Get
            Return SetupFilePath
        End Get
        Set(ByVal value As String)
            SetupFilePath = value
        End Set
    End Property

    Public Property MappingsFilePath() As String
        Get
            Return SetupFilePath
        End Get
        Set(ByVal value As String)
            SetupFilePath = value
        End Set
    End Property

    Public Property xmlpath() As String
        Get
            Return SetupFilePath
        End Get
        Set(ByVal value As String)
            SetupFilePath = value
        End Set
    End Property

    Public Property dataTransferSetting_sourceXML() As String
        Get
            Return SetupFilePath
        End Get
        Set(ByVal value As String)
            SetupFilePath = value
        End Set
    End Property

    Public Property FilePath() As String
        Get
            Return SetupFilePath
        End Get
        Set(ByVal value As String)
            SetupFilePath = value
        End Set
    End Property

    ''' <summary>The index of the Setup row that holds the settings.</summary>
    Public Property CurrentRow() As Integer
        Get
            Return rowIndex
        End Get
        Set(ByVal value As Integer)
            rowIndex = value
        End Set
    End Property

    ''' <summary>The Setup row of the settings; with create, a new row is added when there is none.</summary>
    Private Function SettingsRow(ByVal create As Boolean) As SetupDataSet.SetupRow
        Dim table As SetupDataSet.SetupDataTable = DataAccess2.ApiData.Setup
        If rowIndex < table.Rows.Count Then
            Return CType(table.Rows(rowIndex), SetupDataSet.SetupRow)
        End If
        If Not create Then
            Return Nothing
        End If
        Dim row As SetupDataSet.SetupRow = table.NewSetupRow()
        row(table.CommandObjectColumn) = (table.Rows.Count + 1).ToString()
        table.Rows.Add(row)
        rowIndex = table.Rows.IndexOf(row)
        Return row
    End Function

    ''' <summary>The Setup column of a setting: its own column, else a text column named after the setting.</summary>
    Private Shared Function ColumnOf(ByVal key As String) As String
        Dim column As String = Nothing
        If SetupColumns.TryGetValue(key, column) Then
            Return column
        End If
        Return key
    End Function

    Public Function ReadSetting(ByVal key As String) As Object
        Dim column As String = ColumnOf(key)
        Dim row As SetupDataSet.SetupRow = SettingsRow(False)
        If row Is Nothing OrElse Not row.Table.Columns.Contains(column) OrElse row.IsNull(column) Then
            Return Nothing
        End If
        Return row(column)
    End Function

    Public Sub WriteSetting(ByVal key As String, ByVal value As Object)
        Dim column As String = ColumnOf(key)
        Dim row As SetupDataSet.SetupRow = SettingsRow(True)
        RowRelations.BindColumn(row.Table, column, GetType(String))
        row(column) = If(value Is Nothing, CObj(DBNull.Value), value)
    End Sub

    ''' <summary>
    ''' Reads back the settings that have no column of their own: ReadXml keeps only the columns
    ''' the table knows, so the other fields of each Setup row are added here from the file.
    ''' </summary>
    Private Sub ReadOtherSettings()
        Dim table As SetupDataSet.SetupDataTable = DataAccess2.ApiData.Setup
        Dim rowName As String = Xml.XmlConvert.EncodeLocalName(table.TableName)
        Dim rows As List(Of XElement) = XDocument.Load(settingsPath).Root.Elements().Where(Function(element) element.Name.LocalName = rowName).ToList()
        For index As Integer = 0 To Math.Min(rows.Count, table.Rows.Count) - 1
            For Each field As XElement In rows(index).Elements()
                Dim name As String = Xml.XmlConvert.DecodeName(field.Name.LocalName)
                RowRelations.BindColumn(table, name, GetType(String))
                If table.Rows(index).IsNull(name) AndAlso table.Columns(name).DataType Is GetType(String) Then
                    table.Rows(index)(name) = field.Value
                End If
            Next
        Next
    End Sub

    Private Function ReadText(ByVal key As String) As String
        Dim value As Object = ReadSetting(key)
        If value Is Nothing Then
            Return ""
        End If
        Return CStr(value)
    End Function

    Private Function ReadFlag(ByVal key As String) As Boolean
        Dim value As Object = ReadSetting(key)
        Dim flag As Boolean = False
        If value IsNot Nothing AndAlso Not Boolean.TryParse(value.ToString(), flag) Then
            flag = (Val(value.ToString()) <> 0)
        End If
        Return flag
    End Function

    Private Function ReadDate(ByVal key As String) As Date
        Dim value As Object = ReadSetting(key)
        If value Is Nothing Then
            Return Date.MinValue
        End If
        Return CDate(value)
    End Function

    Private Function ReadNumber(ByVal key As String) As Integer
        Dim value As Object = ReadSetting(key)
        If value Is Nothing Then
            Return 0
        End If
        Return CInt(Val(value.ToString()))
    End Function

    ''' <summary>Days from today until the date given as text; text that is no date gives -1.</summary>
    Public Function kpn(ByVal dateText As String) As Integer
        Dim until As Date
        If Not Date.TryParse(dateText, until) Then
            Return -1
        End If
        Return (until.Date - Date.Today).Days
    End Function

    ''' <summary>
    ''' The licence key check of the key dialog. No key is known here, so no name and code pass it.
    ''' </summary>
    Public Function ValidateKey(ByVal keyName As String, ByVal keyCode As String) As Boolean
        Return False
    End Function

    Public Sub WriteSettings(ByVal transferMaxOnly As Boolean)
        WriteSetting("transfermaxonly", transferMaxOnly)
        WriteSettingsFile()
    End Sub

    Public Sub SaveSettings(ByVal server As String, ByVal userName As String, ByVal database As String, ByVal password As String)
        WriteSetting("servername", server)
        WriteSetting("username", userName)
        WriteSetting("databasename", database)
        WriteSetting("password", password)
        WriteSettingsFile()
    End Sub

    Public Sub SaveOptions(ByVal autoSave As Boolean, ByVal syncInventory As Boolean, ByVal programName As String)
        WriteSetting("autosave", autoSave)
        WriteSetting("syncinventory", syncInventory)
        WriteSetting("programname", programName)
        WriteSettingsFile()
    End Sub

    Public Sub saveTips(ByVal enabled As Boolean, ByVal database As String)
        WriteSetting("useempyeetips", enabled)
        WriteSetting("employeetips", database)
        WriteSettingsFile()
    End Sub

    Public Sub CP_WEB_CONFIG_SETTINGS_WIZ(ByVal inventoryEnabled As Boolean, ByVal branchCode As String, ByVal ownerCode As String, ByVal accountCode As String, ByVal providerCode As String, ByVal rateCode As String, ByVal termsCode As String, ByVal channelCode As String, ByVal optionValue As String, ByVal flagEnabled As Boolean, ByVal secondFlagEnabled As Boolean, ByVal primaryCode As String, ByVal ledgerCode As String)
        WriteSetting("cp_enable_inventory_seeding", inventoryEnabled)
        WriteSetting("branchcode", branchCode)
        WriteSetting("ownercode", ownerCode)
        WriteSetting("accountcode", accountCode)
        WriteSetting("providercode", providerCode)
        WriteSetting("ratecode", rateCode)
        WriteSetting("termscode", termsCode)
        WriteSetting("channelcode", channelCode)
        WriteSetting("optionvalue", optionValue)
        WriteSetting("flagenabled", flagEnabled)
        WriteSetting("secondflagenabled", secondFlagEnabled)
        WriteSetting("primarycode", primaryCode)
        WriteSetting("ledgercode", ledgerCode)
        WriteSettingsFile()
    End Sub

    Public Function AbbreviateStates() As Boolean
        Return ReadFlag("abbreviatestates")
    End Function

    Public Function AccountCode() As String
        Return ReadText("accountcode")
    End Function

    Public Function AccountId() As String
        Return ReadText("accountid")
    End Function

    Public Function AllowMultiplePages() As Boolean
        Return ReadFlag("allowmultiplepages")
    End Function

    Public Function AlternateDatabaseName() As String
        Return ReadText("alternatedatabasename")
    End Function

    Public Function ApiHost() As String
        Return ReadText("apihost")
    End Function

    Public Function ApiKey() As String
        Return ReadText("apikey")
    End Function

    Public Function ApiSecret() As String
        Return ReadText("apisecret")
    End Function

    Public Function ApiSite() As String
        Return ReadText("apisite")
    End Function

    Public Function ApiToken() As String
        Return ReadText("apitoken")
    End Function

    Public Function ApplicationName() As String
        Return ReadText("applicationname")
    End Function

    Public Function AssignLoyaltyProgram() As Boolean
        Return ReadFlag("assignloyaltyprogram")
    End Function

    Public Function AutoCreateItems() As Boolean
        Return ReadFlag("autocreateitems")
    End Function

    Public Function AutoNumberCustomers() As Boolean
        Return ReadFlag("autonumbercustomers")
    End Function

    Public Function bAddMods() As Boolean
        Return ReadFlag("baddmods")
    End Function

    Public Property BarcodeType() As String
        Get
            Return ReadText("barcodetype")
        End Get
        Set(ByVal value As String)
            WriteSetting("barcodetype", value)
        End Set
    End Property

    Public Function bCouponInc() As Boolean
        Return ReadFlag("bcouponinc")
    End Function

    Public Function BinLocation() As String
        Return ReadText("binlocation")
    End Function

    Public Function BinLocationCode() As String
        Return ReadText("binlocationcode")
    End Function

    Public Function bListIncludeAd() As Boolean
        Return ReadFlag("blistincludead")
    End Function

    Public Function bModifierInc() As Boolean
        Return ReadFlag("bmodifierinc")
    End Function

    Public Function BOMFunctionality() As Boolean
        Return ReadFlag("bomfunctionality")
    End Function

    Public Function BOMKey() As String
        Return ReadText("bomkey")
    End Function

    Public Function BranchCode() As String
        Return ReadText("branchcode")
    End Function

    Public Function bUseFastAccessTable() As Boolean
        Return ReadFlag("busefastaccesstable")
    End Function

    Public Function bUseLiveQuantity() As Boolean
        Return ReadFlag("buselivequantity")
    End Function

    Public Function bUseRowCountQuantity() As Boolean
        Return ReadFlag("buserowcountquantity")
    End Function

    Public Function bUseStoreFilter() As Boolean
        Return ReadFlag("busestorefilter")
    End Function

    Public Function BusinessType() As String
        Return ReadText("businesstype")
    End Function

    Public Function bwl() As String
        Return ReadText("bwl")
    End Function
    Public Sub bwl(ByVal value As String)
        WriteSetting("bwl", value)
    End Sub

    Public Function bwm() As String
        Return ReadText("bwm")
    End Function
    Public Sub bwm(ByVal value As String)
        WriteSetting("bwm", value)
    End Sub

    Public Function bwn() As String
        Return ReadText("bwn")
    End Function

    Public Function bwo() As String
        Return ReadText("bwo")
    End Function

    Public Function bwp() As String
        Return ReadText("bwp")
    End Function

    Public Function bxo() As String
        Return ReadText("bxo")
    End Function

    Public Function TimeWindowStart() As String
        Return ReadText("byj")
    End Function

    Public Function TimeWindowEnd() As String
        Return ReadText("byk")
    End Function

    Public Function byt() As Boolean
        Return ReadFlag("byt")
    End Function

    Public Function callSuccess() As String
        Return ReadText("callsuccess")
    End Function

    Public Function ChannelCode() As String
        Return ReadText("channelcode")
    End Function

    Public Function CheckDuplicateTickets() As Boolean
        Return ReadFlag("checkduplicatetickets")
    End Function

    Public Function CheckInventory() As Boolean
        Return ReadFlag("checkinventory")
    End Function

    Public Function ClientTableSuffix() As String
        Return ReadText("clienttablesuffix")
    End Function

    Public Function CompanyCode() As String
        Return ReadText("companycode")
    End Function

    Public Function CompanyId() As String
        Return ReadText("companyid")
    End Function

    Public Function CompleteCode() As String
        Return ReadText("completecode")
    End Function

    Public Function ConfirmOrders() As Boolean
        Return ReadFlag("confirmorders")
    End Function

    Public Function ConfirmOrdersEnabled() As Boolean
        Return ReadFlag("confirmordersenabled")
    End Function

    Public Function CP_ENABLE_INVENTORY_SEEDING() As Boolean
        Return ReadFlag("cp_enable_inventory_seeding")
    End Function

    Public Property cpaddtlreg() As String
        Get
            Return ReadText("cpaddtlreg")
        End Get
        Set(ByVal value As String)
            WriteSetting("cpaddtlreg", value)
        End Set
    End Property

    Public Property cpaddtlsale() As String
        Get
            Return ReadText("cpaddtlsale")
        End Get
        Set(ByVal value As String)
            WriteSetting("cpaddtlsale", value)
        End Set
    End Property

    Public Function CpDatabase() As String
        Return ReadText("cpdatabase")
    End Function

    Public Property cpplanpromo() As Boolean
        Get
            Return ReadFlag("cpplanpromo")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("cpplanpromo", value)
        End Set
    End Property

    Public Function createAccount() As Boolean
        Return ReadFlag("createaccount")
    End Function

    Public Property CreditNoteType() As String
        Get
            Return ReadText("creditnotetype")
        End Get
        Set(ByVal value As String)
            WriteSetting("creditnotetype", value)
        End Set
    End Property

    Public Property CreditNoteTypeCode() As String
        Get
            Return ReadText("creditnotetypecode")
        End Get
        Set(ByVal value As String)
            WriteSetting("creditnotetypecode", value)
        End Set
    End Property

    Public Function CurrencyCode() As String
        Return ReadText("currencycode")
    End Function

    Public Function CustomerCategory() As String
        Return ReadText("customercategory")
    End Function

    Public Function CustomerImportEnabled() As Boolean
        Return ReadFlag("customerimportenabled")
    End Function

    Public Function CustomersEnabled() As Boolean
        Return ReadFlag("customersenabled")
    End Function

    Public Function customerSyncEnabled() As Boolean
        Return ReadFlag("customersyncenabled")
    End Function

    Public Function CustomerTableSuffix() As String
        Return ReadText("customertablesuffix")
    End Function

    Public Function CustomerTemplateId() As String
        Return ReadText("customertemplateid")
    End Function

    Public Function DatabaseName() As String
        Return ReadText("databasename")
    End Function

    Public Function DatabasePrefix() As String
        Return ReadText("databaseprefix")
    End Function

    Public Function DateMode() As String
        Return ReadText("datemode")
    End Function

    Public Function DefaultLocation() As String
        Return ReadText("defaultlocation")
    End Function

    Public Function DefaultPaymentCode() As String
        Return ReadText("defaultpaymentcode")
    End Function

    Public Function DefaultStoreId() As String
        Return ReadText("defaultstoreid")
    End Function

    Public Function DefaultStoreLocation() As String
        Return ReadText("defaultstorelocation")
    End Function

    Public Function DrawerId() As String
        Return ReadText("drawerid")
    End Function

    Public Function DualDocumentMode() As Boolean
        Return ReadFlag("dualdocumentmode")
    End Function

    Public Function EmailEnabled() As Boolean
        Return ReadFlag("emailenabled")
    End Function

    Public Function EmailFrom() As String
        Return ReadText("emailfrom")
    End Function

    Public Function EmailOnFailure() As Boolean
        Return ReadFlag("emailonfailure")
    End Function

    Public Function EmailOnSuccess() As Boolean
        Return ReadFlag("emailonsuccess")
    End Function

    Public Function EmailTo() As String
        Return ReadText("emailto")
    End Function

    Public Function EmployeeTips() As String
        Return ReadText("employeetips")
    End Function

    Public Property Enabled() As Boolean
        Get
            Return ReadFlag("enabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("enabled", value)
        End Set
    End Property

    Public Function Environment() As String
        Return ReadText("environment")
    End Function

    Public Function erpCategory() As String
        Return ReadText("erpcategory")
    End Function

    Public Function ERPDBName() As String
        Return ReadText("erpdbname")
    End Function

    Public Function erpEnabled() As Boolean
        Return ReadFlag("erpenabled")
    End Function

    Public Function erpTable() As String
        Return ReadText("erptable")
    End Function

    Public Function ExportProducts() As Boolean
        Return ReadFlag("exportproducts")
    End Function

    Public Function FallbackLocation() As String
        Return ReadText("fallbacklocation")
    End Function

    Public Function FeeChargeNumber() As String
        Return ReadText("feechargenumber")
    End Function

    Public Function FlagEnabled() As Boolean
        Return ReadFlag("flagenabled")
    End Function

    Public Function ForceImport() As Boolean
        Return ReadFlag("forceimport")
    End Function

    Public Function GenerateCustomerIds() As Boolean
        Return ReadFlag("generatecustomerids")
    End Function

    Public Function GetApCode() As String
        Return ReadText("apcode")
    End Function

    Public Function GetApprovalKey() As String
        Return ReadText("approvalkey")
    End Function

    Public Function GetAutoSave() As Boolean
        Return ReadFlag("autosave")
    End Function

    Public Function GetBranchId() As String
        Return ReadText("branchid")
    End Function

    Public Function GetClientId() As String
        Return ReadText("clientid")
    End Function

    Public Function GetCompanyId() As String
        Return ReadText("companyid")
    End Function

    Public Function getcpi() As String
        Return ReadText("cpi")
    End Function

    Public Function GetCustomerKey() As String
        Return ReadText("customerkey")
    End Function

    Public Function GetCustomerType() As String
        Return ReadText("customertype")
    End Function

    Public Function GetDatabaseName() As String
        Return ReadText("databasename")
    End Function

    Public Function GetDefaultLocation() As String
        Return ReadText("defaultlocation")
    End Function

    Public Function getEnterpriseId() As String
        Return ReadText("enterpriseid")
    End Function

    Public Function getinstnm() As String
        Return ReadText("instnm")
    End Function

    Public Function getinstuser() As String
        Return ReadText("instuser")
    End Function

    Public Function GetJournalEntryPostfix() As String
        Return ReadText("journalentrypostfix")
    End Function

    Public Function GetJournalPostfix() As String
        Return ReadText("journalpostfix")
    End Function

    Public Function GetKeyCode() As String
        Return ReadText("keycode")
    End Function

    Public Function GetKeyName() As String
        Return ReadText("keyname")
    End Function

    Public Function GetLogLevel() As Integer
        Return ReadNumber("loglevel")
    End Function

    Public Function GetLogTableName() As String
        Return ReadText("logtablename")
    End Function

    Public Function GetMailRecipient() As String
        Return ReadText("mailrecipient")
    End Function

    Public Function GetMailSender() As String
        Return ReadText("mailsender")
    End Function

    Public Function getMerchantId() As String
        Return ReadText("merchantid")
    End Function

    Public Function GetMiscFeeChargeCode() As String
        Return ReadText("miscfeechargecode")
    End Function

    Public Function GetOperatorName() As String
        Return ReadText("operatorname")
    End Function

    Public Function GetPayCode() As String
        Return ReadText("paycode")
    End Function

    Public Function GetPlatform() As String
        Return ReadText("platform")
    End Function

    Public Function GetPriceList() As String
        Return ReadText("pricelist")
    End Function

    Public Function GetProgramName() As String
        Return ReadText("programname")
    End Function

    Public Function GetSequenceTable() As String
        Return ReadText("sequencetable")
    End Function

    Public Function getserial() As String
        Return ReadText("serial")
    End Function

    Public Function GetServerName() As String
        Return ReadText("servername")
    End Function

    Public Function GetShippingChargeCode() As String
        Return ReadText("shippingchargecode")
    End Function

    Public Function GetSourceDatabase() As String
        Return ReadText("sourcedatabase")
    End Function

    Public Function GetStoreId() As String
        Return ReadText("storeid")
    End Function

    Public Function GetStoreLogin() As String
        Return ReadText("storelogin")
    End Function

    Public Function getStoreNumber() As String
        Return ReadText("storenumber")
    End Function

    Public Function GetStorePassword() As String
        Return ReadText("storepassword")
    End Function

    Public Function GetSyncStartDate() As Date
        Return ReadDate("syncstartdate")
    End Function

    Public Function GetTablePostfix() As String
        Return ReadText("tablepostfix")
    End Function

    Public Function GetTableSuffix() As String
        Return ReadText("tablesuffix")
    End Function

    Public Function GetTargetDatabase() As String
        Return ReadText("targetdatabase")
    End Function

    Public Function GetTransferMaxOnly() As Boolean
        Return ReadFlag("transfermaxonly")
    End Function

    Public Function GetUaKey() As String
        Return ReadText("uakey")
    End Function

    Public Function GetUseCustomOptions() As Boolean
        Return ReadFlag("usecustomoptions")
    End Function

    Public Function GetUserId() As String
        Return ReadText("userid")
    End Function

    Public Function GetUserName() As String
        Return ReadText("username")
    End Function

    Public Function GetWebServiceKey() As String
        Return ReadText("webservicekey")
    End Function

    Public Function GiftCardPaymentCode() As String
        Return ReadText("giftcardpaymentcode")
    End Function

    Public Function GiftCardProvider() As String
        Return ReadText("giftcardprovider")
    End Function

    Public Function GiftCertificatePaymentCode() As String
        Return ReadText("giftcertificatepaymentcode")
    End Function

    Public Function iBatchSize() As Integer
        Return ReadNumber("ibatchsize")
    End Function

    Public Property Impreso() As Boolean
        Get
            Return ReadFlag("impreso")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("impreso", value)
        End Set
    End Property

    Public Property ImpresoCode() As String
        Get
            Return ReadText("impresocode")
        End Get
        Set(ByVal value As String)
            WriteSetting("impresocode", value)
        End Set
    End Property

    Public Function InitDBConn() As Boolean
        Return ReadFlag("initdbconn")
    End Function

    Public Function IntegrationMode() As String
        Return ReadText("integrationmode")
    End Function

    Public Function IntegratorId() As String
        Return ReadText("integratorid")
    End Function

    Public Function IntegratorPassword() As String
        Return ReadText("integratorpassword")
    End Function

    Public Function InternalOrderStatus() As String
        Return ReadText("internalorderstatus")
    End Function

    Public Function iPriceLevel() As Integer
        Return ReadNumber("ipricelevel")
    End Function

    Public Function iRecordsPerRequest() As Integer
        Return ReadNumber("irecordsperrequest")
    End Function

    Public Function IsCustomerSyncEnabled() As Boolean
        Return ReadFlag("iscustomersyncenabled")
    End Function

    Public Function IsCustomSKURequired() As Boolean
        Return ReadFlag("iscustomskurequired")
    End Function

    Public Function IsFileLogEnabled() As Boolean
        Return ReadFlag("isfilelogenabled")
    End Function

    Public Function IsLoyaltyEnabled() As Boolean
        Return ReadFlag("isloyaltyenabled")
    End Function

    Public Function IsNetSuite() As Boolean
        Return ReadFlag("isnetsuite")
    End Function

    Public Function isOffline() As Boolean
        Return ReadFlag("isoffline")
    End Function

    Public Function IsRemoteLogEnabled() As Boolean
        Return ReadFlag("isremotelogenabled")
    End Function

    Public Function JobExecutionInterval() As Integer
        Return ReadNumber("jobexecutioninterval")
    End Function

    Public Function journalId() As String
        Return ReadText("journalid")
    End Function

    Public Function Key() As String
        Return ReadText("key")
    End Function

    Public Function kph() As String
        Return ReadText("kph")
    End Function

    Public Function kps() As String
        Return ReadText("kps")
    End Function

    Public Function kqi() As Boolean
        Return ReadFlag("kqi")
    End Function

    Public Function ShowSetupMenu() As Boolean
        Return ReadFlag("kql")
    End Function

    Public Function kqy() As Boolean
        Return ReadFlag("kqy")
    End Function

    Public Function krd() As Boolean
        Return ReadFlag("krd")
    End Function

    Public Function ShowStatusMessage() As Boolean
        Return ReadFlag("krj")
    End Function

    Public Function krk() As Boolean
        Return ReadFlag("krk")
    End Function

    Public Function ShowMappingMenu() As Boolean
        Return ReadFlag("krr")
    End Function

    Public Function ShowSubscriberSync() As Boolean
        Return ReadFlag("krw")
    End Function

    Public Function SubscriberSyncOnly() As Boolean
        Return ReadFlag("krx")
    End Function

    Public Function LedgerCode() As String
        Return ReadText("ledgercode")
    End Function

    Public Function LinkedDatabasePrefix() As String
        Return ReadText("linkeddatabaseprefix")
    End Function

    Public Function LocationCode() As String
        Return ReadText("locationcode")
    End Function

    Public Function LoggingLevel() As Integer
        Return ReadNumber("logginglevel")
    End Function

    Public Function Login() As String
        Return ReadText("login")
    End Function

    Public Function LoginName() As String
        Return ReadText("loginname")
    End Function

    Public Function LookupCustomerByPhone() As Boolean
        Return ReadFlag("lookupcustomerbyphone")
    End Function

    Public Function LookupUserId() As Boolean
        Return ReadFlag("lookupuserid")
    End Function

    Public Function LoyaltyEnabled() As Boolean
        Return ReadFlag("loyaltyenabled")
    End Function

    Public Function LoyaltyPaymentCode() As String
        Return ReadText("loyaltypaymentcode")
    End Function

    Public Function LoyaltyProgramCode() As String
        Return ReadText("loyaltyprogramcode")
    End Function

    Public Function MailEnabled() As Boolean
        Return ReadFlag("mailenabled")
    End Function

    Public Function MailOnFailure() As Boolean
        Return ReadFlag("mailonfailure")
    End Function

    Public Function MailOnSuccess() As Boolean
        Return ReadFlag("mailonsuccess")
    End Function

    Public Function MailRecipient() As String
        Return ReadText("mailrecipient")
    End Function

    Public Function MailSender() As String
        Return ReadText("mailsender")
    End Function

    Public Function MapCardTypes() As Boolean
        Return ReadFlag("mapcardtypes")
    End Function

    Public Function MapShipMethods() As Boolean
        Return ReadFlag("mapshipmethods")
    End Function

    Public Function MapShipVia() As Boolean
        Return ReadFlag("mapshipvia")
    End Function

    Public Function MatchCustomerByPhone() As Boolean
        Return ReadFlag("matchcustomerbyphone")
    End Function

    Public Function MatchPaymentCodes() As Boolean
        Return ReadFlag("matchpaymentcodes")
    End Function

    Public Function MiscFeeChargeCode() As String
        Return ReadText("miscfeechargecode")
    End Function

    Public Function MrDatabase() As String
        Return ReadText("mrdatabase")
    End Function

    Public Function NormalizeStates() As Boolean
        Return ReadFlag("normalizestates")
    End Function

    Public Function NoteLoyaltyAmount() As Boolean
        Return ReadFlag("noteloyaltyamount")
    End Function

    Public Property OptionValue() As String
        Get
            Return ReadText("optionvalue")
        End Get
        Set(ByVal value As String)
            WriteSetting("optionvalue", value)
        End Set
    End Property

    Public Function OrderStatus() As String
        Return ReadText("orderstatus")
    End Function

    Public Function OwnerCode() As String
        Return ReadText("ownercode")
    End Function

    Public Function P21IsEnabled() As Boolean
        Return ReadFlag("p21isenabled")
    End Function

    Public Function PaymentMode() As String
        Return ReadText("paymentmode")
    End Function

    Public Function PickStatus() As String
        Return ReadText("pickstatus")
    End Function

    Public Function PickupShipMethod() As String
        Return ReadText("pickupshipmethod")
    End Function

    Public Function PoolingEnabled() As Boolean
        Return ReadFlag("poolingenabled")
    End Function

    Public Function PostTickets() As Boolean
        Return ReadFlag("posttickets")
    End Function

    Public Function PostTicketsSecondary() As Boolean
        Return ReadFlag("postticketssecondary")
    End Function

    Public Property PriceCheck_enabled() As Boolean
        Get
            Return ReadFlag("pricecheck_enabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("pricecheck_enabled", value)
        End Set
    End Property

    Public Function PriceOverride() As String
        Return ReadText("priceoverride")
    End Function

    Public Function PrimaryCode() As String
        Return ReadText("primarycode")
    End Function

    Public Function PrimaryProcedure() As String
        Return ReadText("primaryprocedure")
    End Function

    Public Function PrimarySchema() As String
        Return ReadText("primaryschema")
    End Function

    Public Function ProcedureName() As String
        Return ReadText("procedurename")
    End Function

    Public Function ProcessAfterImport() As Boolean
        Return ReadFlag("processafterimport")
    End Function

    Public Function ProcessorEnabled() As Boolean
        Return ReadFlag("processorenabled")
    End Function

    Public Function ProcessSecondary() As Boolean
        Return ReadFlag("processsecondary")
    End Function

    Public Function ProcessSecondaryAfterImport() As Boolean
        Return ReadFlag("processsecondaryafterimport")
    End Function

    Public Function ProviderCode() As String
        Return ReadText("providercode")
    End Function

    Public Function pullHistory() As Integer
        Return ReadNumber("pullhistory")
    End Function

    Public Function RateCode() As String
        Return ReadText("ratecode")
    End Function

    Public Function RecordReadError() As String
        Return ReadText("recordreaderror")
    End Function

    Public Function RedeemLoyaltyPoints() As Boolean
        Return ReadFlag("redeemloyaltypoints")
    End Function

    Public Function ReportAllOrders() As Boolean
        Return ReadFlag("reportallorders")
    End Function

    Public Function ReportMismatches() As Boolean
        Return ReadFlag("reportmismatches")
    End Function

    Public Function ReportMissingField() As String
        Return ReadText("reportmissingfield")
    End Function

    Public Function ReportRejectedOrders() As Boolean
        Return ReadFlag("reportrejectedorders")
    End Function

    Public Function restApiKey() As String
        Return ReadText("restapikey")
    End Function

    Public Function restApiPassword() As String
        Return ReadText("restapipassword")
    End Function

    Public Function restApiUserName() As String
        Return ReadText("restapiusername")
    End Function

    Public Function RMSDBName() As String
        Return ReadText("rmsdbname")
    End Function

    Public Function RMSDBType() As String
        Return ReadText("rmsdbtype")
    End Function

    Public Function RunPostProcedure() As Boolean
        Return ReadFlag("runpostprocedure")
    End Function

    Public Function RunProcedures() As Boolean
        Return ReadFlag("runprocedures")
    End Function

    Public Function sAttributeLabel() As String
        Return ReadText("sattributelabel")
    End Function

    Public Sub SaveUseHttps(ByVal value As Boolean)
        WriteSetting("usehttps", value)
        WriteSettingsFile()
    End Sub

    Public Function sDatabaseName() As String
        Return ReadText("sdatabasename")
    End Function

    Public Function SecondaryName() As String
        Return ReadText("secondaryname")
    End Function

    Public Function SecondaryProcedure() As String
        Return ReadText("secondaryprocedure")
    End Function

    Public Function SecondarySchema() As String
        Return ReadText("secondaryschema")
    End Function

    Public Function SecondFlagEnabled() As Boolean
        Return ReadFlag("secondflagenabled")
    End Function

    Public Function ServerName() As String
        Return ReadText("servername")
    End Function

    Public Sub SetKeyCode(ByVal value As String)
        WriteSetting("keycode", value)
    End Sub

    Public Sub SetKeyName(ByVal value As String)
        WriteSetting("keyname", value)
    End Sub

    Public Sub SetPayCode(ByVal value As String)
        WriteSetting("paycode", value)
        WriteSettingsFile()
    End Sub

    Public Sub SetTransferMaxOnly(ByVal value As Boolean)
        WriteSetting("transfermaxonly", value)
    End Sub

    Public Sub SetUseCustomOptions(ByVal value As Boolean)
        WriteSetting("usecustomoptions", value)
        WriteSettingsFile()
    End Sub

    Public Sub SetUseHttps(ByVal value As Boolean)
        WriteSetting("usehttps", value)
    End Sub

    Public Function ShippingChargeCode() As String
        Return ReadText("shippingchargecode")
    End Function

    Public Function ShippingChargeNumber() As String
        Return ReadText("shippingchargenumber")
    End Function

    Public Function SmtpPort() As String
        Return ReadText("smtpport")
    End Function

    Public Function SmtpServer() As String
        Return ReadText("smtpserver")
    End Function

    Public Function SourceCode() As String
        Return ReadText("sourcecode")
    End Function

    Public Function SourceDatabase() As String
        Return ReadText("sourcedatabase")
    End Function

    Public Function SourceName() As String
        Return ReadText("sourcename")
    End Function

    Public Function SourcePriceLevel() As String
        Return ReadText("sourcepricelevel")
    End Function

    Public Function SourceServer() As String
        Return ReadText("sourceserver")
    End Function

    Public Function SpecialCardType() As String
        Return ReadText("specialcardtype")
    End Function

    Public Function SplitItem() As Boolean
        Return ReadFlag("splititem")
    End Function

    Public Function SplitShippingCharges() As Boolean
        Return ReadFlag("splitshippingcharges")
    End Function

    Public Function SplitShippingTotals() As Boolean
        Return ReadFlag("splitshippingtotals")
    End Function

    Public Function SQLDBName() As String
        Return ReadText("sqldbname")
    End Function

    Public Function SQLDBView() As String
        Return ReadText("sqldbview")
    End Function

    Public Function SQLProcessRecords() As Integer
        Return ReadNumber("sqlprocessrecords")
    End Function

    Public Function sQuantitySource() As String
        Return ReadText("squantitysource")
    End Function

    Public Function sRMSDbType() As String
        Return ReadText("srmsdbtype")
    End Function

    Public Function sRowCountTable() As String
        Return ReadText("srowcounttable")
    End Function

    Public Function sStoreCurrency() As String
        Return ReadText("sstorecurrency")
    End Function

    Public Function sStoreFilter() As String
        Return ReadText("sstorefilter")
    End Function

    Public Function StationId() As String
        Return ReadText("stationid")
    End Function

    Public Function StoreCode() As String
        Return ReadText("storecode")
    End Function

    Public Property StoreId() As String
        Get
            Return ReadText("storeid")
        End Get
        Set(ByVal value As String)
            WriteSetting("storeid", value)
        End Set
    End Property

    Public Function StoreLogin() As String
        Return ReadText("storelogin")
    End Function

    Public Function StorePassword() As String
        Return ReadText("storepassword")
    End Function

    Public Function SubscriberSyncEnabled() As Boolean
        Return ReadFlag("subscribersyncenabled")
    End Function

    Public Property SupplierCode() As String
        Get
            Return ReadText("suppliercode")
        End Get
        Set(ByVal value As String)
            WriteSetting("suppliercode", value)
        End Set
    End Property

    Public Function SyncCategories() As Boolean
        Return ReadFlag("synccategories")
    End Function

    Public Function SyncInventory() As Boolean
        Return ReadFlag("syncinventory")
    End Function

    Public Function syncRows() As String
        Return ReadText("syncrows")
    End Function

    Public Function TableName() As String
        Return ReadText("tablename")
    End Function

    Public Function TablePrefix() As String
        Return ReadText("tableprefix")
    End Function

    Public Function TargetDatabase() As String
        Return ReadText("targetdatabase")
    End Function

    Public Function TargetPriceLevel() As String
        Return ReadText("targetpricelevel")
    End Function

    Public Property TaxCode() As String
        Get
            Return ReadText("taxcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("taxcode", value)
        End Set
    End Property

    Public Function TaxOverrideCode() As String
        Return ReadText("taxoverridecode")
    End Function

    Public Function TemplateCustomer() As String
        Return ReadText("templatecustomer")
    End Function

    Public Function TermsCode() As String
        Return ReadText("termscode")
    End Function

    Public Function TimeZoneMode() As String
        Return ReadText("timezonemode")
    End Function

    Public Function ToggleByCardType() As Boolean
        Return ReadFlag("togglebycardtype")
    End Function

    Public Function TrackLoyalty() As Boolean
        Return ReadFlag("trackloyalty")
    End Function

    Public Function TrackShippingLevels() As Boolean
        Return ReadFlag("trackshippinglevels")
    End Function

    Public Function UseAlternateDescription() As Boolean
        Return ReadFlag("usealternatedescription")
    End Function

    Public Function UseBinLocation() As Boolean
        Return ReadFlag("usebinlocation")
    End Function

    Public Function UseCompleteCode() As Boolean
        Return ReadFlag("usecompletecode")
    End Function

    Public Function UseCustomerDataAccess() As Boolean
        Return ReadFlag("usecustomerdataaccess")
    End Function

    Public Function UseCustomerDefaults() As Boolean
        Return ReadFlag("usecustomerdefaults")
    End Function

    Public Function UseCustomerLocation() As Boolean
        Return ReadFlag("usecustomerlocation")
    End Function

    Public Function UseCustomerSettings() As Boolean
        Return ReadFlag("usecustomersettings")
    End Function

    Public Function UseCustomerTemplate() As Boolean
        Return ReadFlag("usecustomertemplate")
    End Function

    Public Function UseDefaultLocation() As Boolean
        Return ReadFlag("usedefaultlocation")
    End Function

    Public Function useEmpyeeTips() As Boolean
        Return ReadFlag("useempyeetips")
    End Function

    Public Function UseExtendedFields() As Boolean
        Return ReadFlag("useextendedfields")
    End Function

    Public Function UseGridItems() As Boolean
        Return ReadFlag("usegriditems")
    End Function

    Public Function UseHttps() As Boolean
        Return ReadFlag("usehttps")
    End Function

    Public Function useJournal() As Boolean
        Return ReadFlag("usejournal")
    End Function

    Public Function UseLineInfoSerial() As Boolean
        Return ReadFlag("uselineinfoserial")
    End Function

    Public Function UseOrderIdAsDiscountSku() As Boolean
        Return ReadFlag("useorderidasdiscountsku")
    End Function

    Public Function UseOrderIdAsReference() As Boolean
        Return ReadFlag("useorderidasreference")
    End Function

    Public Function UseOrderIdReference() As Boolean
        Return ReadFlag("useorderidreference")
    End Function

    Public Function UsePageStore() As Boolean
        Return ReadFlag("usepagestore")
    End Function

    Public Function UseReferenceNumber() As Boolean
        Return ReadFlag("usereferencenumber")
    End Function

    Public Function UserId() As String
        Return ReadText("userid")
    End Function

    Public Function UseSalesRep() As Boolean
        Return ReadFlag("usesalesrep")
    End Function

    Public Function UseSequentialCustomerNumbers() As Boolean
        Return ReadFlag("usesequentialcustomernumbers")
    End Function

    Public Function UseSessionPages() As Boolean
        Return ReadFlag("usesessionpages")
    End Function

    Public Function UseShipMethodCodes() As Boolean
        Return ReadFlag("useshipmethodcodes")
    End Function

    Public Function UseShopperLocation() As Boolean
        Return ReadFlag("useshopperlocation")
    End Function

    Public Function UseShortVariantKey() As Boolean
        Return ReadFlag("useshortvariantkey")
    End Function

    Public Function UseStoredCustomerName() As Boolean
        Return ReadFlag("usestoredcustomername")
    End Function

    Public Function UseStoredSession() As Boolean
        Return ReadFlag("usestoredsession")
    End Function

    Public Function UseTransactionIdAsNumber() As Boolean
        Return ReadFlag("usetransactionidasnumber")
    End Function

    Public Function UseTransactionIdAsOrderNumber() As Boolean
        Return ReadFlag("usetransactionidasordernumber")
    End Function

    Public Function UseUnitSeparator() As Boolean
        Return ReadFlag("useunitseparator")
    End Function

    Public Function UseVariantPricing() As Boolean
        Return ReadFlag("usevariantpricing")
    End Function

    Public Function UseWebTicketNumbers() As Boolean
        Return ReadFlag("usewebticketnumbers")
    End Function

    Public Function ValidateDrawer() As Boolean
        Return ReadFlag("validatedrawer")
    End Function

    Public Function VerifyQuantity() As Boolean
        Return ReadFlag("verifyquantity")
    End Function

    Public Function ViewName() As String
        Return ReadText("viewname")
    End Function

    Public Property VoucherType() As String
        Get
            Return ReadText("vouchertype")
        End Get
        Set(ByVal value As String)
            WriteSetting("vouchertype", value)
        End Set
    End Property

    Public Property VoucherTypeCode() As String
        Get
            Return ReadText("vouchertypecode")
        End Get
        Set(ByVal value As String)
            WriteSetting("vouchertypecode", value)
        End Set
    End Property

    Public Function WarehouseCode() As String
        Return ReadText("warehousecode")
    End Function

    Public Function WebPaymentCode() As String
        Return ReadText("webpaymentcode")
    End Function

    Public Function WebServiceKey() As String
        Return ReadText("webservicekey")
    End Function

    Public Function WorkstationId() As String
        Return ReadText("workstationid")
    End Function
    ''' <summary>The sequence number of the Setup row that holds the settings (CurrentRow).</summary>
    Public Function cpseq() As Integer
        Return CurrentRow
    End Function

    Public Sub SetStoreid(ByVal value As String)
        WriteSetting("storeid", value)
    End Sub

    Public Sub Setstationid(ByVal value As String)
        WriteSetting("stationid", value)
    End Sub

    Public Sub SetdrawerID(ByVal value As String)
        WriteSetting("drawerid", value)
    End Sub

    Public Sub SetPayment(ByVal value As String)
        WriteSetting("payment", value)
    End Sub

    Public Sub SetCurrencyCode(ByVal value As String)
        WriteSetting("currencycode", value)
    End Sub

    Public Sub SetTaxCode(ByVal value As String)
        WriteSetting("taxcode", value)
    End Sub

    Public Sub SetInvoiceLocation(ByVal value As String)
        WriteSetting("invoicelocation", value)
    End Sub

    Public Sub SetPriceOverrideCode(ByVal value As String)
        WriteSetting("priceoverridecode", value)
    End Sub

    Public Sub SetGiftCardCode(ByVal value As String)
        WriteSetting("giftcardcode", value)
    End Sub

    Public Sub SetGiftCardPayment(ByVal value As String)
        WriteSetting("giftcardpayment", value)
    End Sub

    Public Sub SetLiabilityPayment(ByVal value As String)
        WriteSetting("liabilitypayment", value)
    End Sub

    Public Sub SetSalesRep(ByVal value As String)
        WriteSetting("salesrep", value)
    End Sub

    Public Sub SetProductRunnerEnabled(ByVal value As Boolean)
        WriteSetting("productrunnerenabled", value)
    End Sub

    ''' <summary>Puts the product runner setting in force: it is stored and the settings file written.</summary>
    Public Sub ApplyProductRunner(ByVal enabled As Boolean)
        SetProductRunnerEnabled(enabled)
        WriteSettingsFile()
    End Sub

    Public Property IsProductRunnerEnabled() As Boolean
        Get
            Return ReadFlag("productrunnerenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("productrunnerenabled", value)
        End Set
    End Property

    Public Property GetActive() As Boolean
        Get
            Return ReadFlag("active")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("active", value)
        End Set
    End Property

    Public Property IsActive() As Boolean
        Get
            Return ReadFlag("active")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("active", value)
        End Set
    End Property

    Public Property ApiUser() As String
        Get
            Return ReadText("apiuser")
        End Get
        Set(ByVal value As String)
            WriteSetting("apiuser", value)
        End Set
    End Property

    Public Property ApiPassword() As String
        Get
            Return ReadText("apipassword")
        End Get
        Set(ByVal value As String)
            WriteSetting("apipassword", value)
        End Set
    End Property

    Public Property ComApiKey() As String
        Get
            Return ReadText("comapikey")
        End Get
        Set(ByVal value As String)
            WriteSetting("comapikey", value)
        End Set
    End Property

    Public Property CPInvoicePrefix() As String
        Get
            Return ReadText("cpinvoiceprefix")
        End Get
        Set(ByVal value As String)
            WriteSetting("cpinvoiceprefix", value)
        End Set
    End Property

    Public Property CPInvoiceStart() As String
        Get
            Return ReadText("cpinvoicestart")
        End Get
        Set(ByVal value As String)
            WriteSetting("cpinvoicestart", value)
        End Set
    End Property

    Public Property RMSLogin() As String
        Get
            Return ReadText("rmslogin")
        End Get
        Set(ByVal value As String)
            WriteSetting("rmslogin", value)
        End Set
    End Property

    Public Property RMSPass() As String
        Get
            Return ReadText("rmspass")
        End Get
        Set(ByVal value As String)
            WriteSetting("rmspass", value)
        End Set
    End Property

    Public Property CPDaysBackward() As Integer
        Get
            Return ReadNumber("cpdaysbackward")
        End Get
        Set(ByVal value As Integer)
            WriteSetting("cpdaysbackward", value)
        End Set
    End Property

    Public Sub SetParameters(ByVal login As String, ByVal password As String, ByVal webServiceKey As String)
        WriteSetting("storelogin", login)
        WriteSetting("storepassword", password)
        WriteSetting("webservicekey", webServiceKey)
        WriteSettingsFile()
    End Sub
End Class
