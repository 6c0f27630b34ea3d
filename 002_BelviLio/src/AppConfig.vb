Imports System.IO

''' <summary>
''' The program's settings (DataAccess2.Config). They are kept in the Setup table of the
''' SetupDataSet file that the settings dialogs write with ApiData.WriteXml: creating the object
''' loads that file into DataAccess2.ApiData, and every member below reads and writes its setting
''' there. A setting that the Setup row holds no column for is kept for the run only. The members
''' are the names the program's files call; names that differ only by a Get, Set or Save in front
''' stand for the same setting, and a Save member also writes the file.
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
        {"lookupcustomerbyphone", "CustPhoneEnable"}, {"usesalesrep", "SLS_REPEnabled"}}

    Private ReadOnly values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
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
        End If
        values.Clear()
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
            Return table(rowIndex)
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

    Public Function ReadSetting(ByVal key As String) As Object
        Dim column As String = Nothing
        If SetupColumns.TryGetValue(key, column) Then
            Dim row As SetupDataSet.SetupRow = SettingsRow(False)
            If row Is Nothing OrElse row.IsNull(column) Then
                Return Nothing
            End If
            Return row(column)
        End If
        Dim value As Object = Nothing
        values.TryGetValue(key, value)
        Return value
    End Function

    Public Sub WriteSetting(ByVal key As String, ByVal value As Object)
        Dim column As String = Nothing
        If SetupColumns.TryGetValue(key, column) Then
            Dim row As SetupDataSet.SetupRow = SettingsRow(True)
            row(column) = If(value Is Nothing, CObj(DBNull.Value), value)
        Else
            values(key) = value
        End If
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

    Public Property AbbreviateStates() As Boolean
        Get
            Return ReadFlag("abbreviatestates")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("abbreviatestates", value)
        End Set
    End Property

    Public Property AccountCode() As String
        Get
            Return ReadText("accountcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("accountcode", value)
        End Set
    End Property

    Public Property AccountId() As String
        Get
            Return ReadText("accountid")
        End Get
        Set(ByVal value As String)
            WriteSetting("accountid", value)
        End Set
    End Property

    Public Property AllowMultiplePages() As Boolean
        Get
            Return ReadFlag("allowmultiplepages")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("allowmultiplepages", value)
        End Set
    End Property

    Public Property AlternateDatabaseName() As String
        Get
            Return ReadText("alternatedatabasename")
        End Get
        Set(ByVal value As String)
            WriteSetting("alternatedatabasename", value)
        End Set
    End Property

    Public Property ApiHost() As String
        Get
            Return ReadText("apihost")
        End Get
        Set(ByVal value As String)
            WriteSetting("apihost", value)
        End Set
    End Property

    Public Property ApiKey() As String
        Get
            Return ReadText("apikey")
        End Get
        Set(ByVal value As String)
            WriteSetting("apikey", value)
        End Set
    End Property

    Public Property ApiSecret() As String
        Get
            Return ReadText("apisecret")
        End Get
        Set(ByVal value As String)
            WriteSetting("apisecret", value)
        End Set
    End Property

    Public Property ApiSite() As String
        Get
            Return ReadText("apisite")
        End Get
        Set(ByVal value As String)
            WriteSetting("apisite", value)
        End Set
    End Property

    Public Property ApiToken() As String
        Get
            Return ReadText("apitoken")
        End Get
        Set(ByVal value As String)
            WriteSetting("apitoken", value)
        End Set
    End Property

    Public Property ApplicationName() As String
        Get
            Return ReadText("applicationname")
        End Get
        Set(ByVal value As String)
            WriteSetting("applicationname", value)
        End Set
    End Property

    Public Property AssignLoyaltyProgram() As Boolean
        Get
            Return ReadFlag("assignloyaltyprogram")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("assignloyaltyprogram", value)
        End Set
    End Property

    Public Property AutoCreateItems() As Boolean
        Get
            Return ReadFlag("autocreateitems")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("autocreateitems", value)
        End Set
    End Property

    Public Property AutoNumberCustomers() As Boolean
        Get
            Return ReadFlag("autonumbercustomers")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("autonumbercustomers", value)
        End Set
    End Property

    Public Property bAddMods() As Boolean
        Get
            Return ReadFlag("baddmods")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("baddmods", value)
        End Set
    End Property

    Public Property BarcodeType() As String
        Get
            Return ReadText("barcodetype")
        End Get
        Set(ByVal value As String)
            WriteSetting("barcodetype", value)
        End Set
    End Property

    Public Property bCouponInc() As Boolean
        Get
            Return ReadFlag("bcouponinc")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("bcouponinc", value)
        End Set
    End Property

    Public Property BinLocation() As String
        Get
            Return ReadText("binlocation")
        End Get
        Set(ByVal value As String)
            WriteSetting("binlocation", value)
        End Set
    End Property

    Public Property BinLocationCode() As String
        Get
            Return ReadText("binlocationcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("binlocationcode", value)
        End Set
    End Property

    Public Property bListIncludeAd() As Boolean
        Get
            Return ReadFlag("blistincludead")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("blistincludead", value)
        End Set
    End Property

    Public Property bModifierInc() As Boolean
        Get
            Return ReadFlag("bmodifierinc")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("bmodifierinc", value)
        End Set
    End Property

    Public Property BOMFunctionality() As Boolean
        Get
            Return ReadFlag("bomfunctionality")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("bomfunctionality", value)
        End Set
    End Property

    Public Property BOMKey() As String
        Get
            Return ReadText("bomkey")
        End Get
        Set(ByVal value As String)
            WriteSetting("bomkey", value)
        End Set
    End Property

    Public Property BranchCode() As String
        Get
            Return ReadText("branchcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("branchcode", value)
        End Set
    End Property

    Public Property bUseFastAccessTable() As Boolean
        Get
            Return ReadFlag("busefastaccesstable")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("busefastaccesstable", value)
        End Set
    End Property

    Public Property bUseLiveQuantity() As Boolean
        Get
            Return ReadFlag("buselivequantity")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("buselivequantity", value)
        End Set
    End Property

    Public Property bUseRowCountQuantity() As Boolean
        Get
            Return ReadFlag("buserowcountquantity")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("buserowcountquantity", value)
        End Set
    End Property

    Public Property bUseStoreFilter() As Boolean
        Get
            Return ReadFlag("busestorefilter")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("busestorefilter", value)
        End Set
    End Property

    Public Property BusinessType() As String
        Get
            Return ReadText("businesstype")
        End Get
        Set(ByVal value As String)
            WriteSetting("businesstype", value)
        End Set
    End Property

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

    Public Property bwn() As String
        Get
            Return ReadText("bwn")
        End Get
        Set(ByVal value As String)
            WriteSetting("bwn", value)
        End Set
    End Property

    Public Property bwo() As String
        Get
            Return ReadText("bwo")
        End Get
        Set(ByVal value As String)
            WriteSetting("bwo", value)
        End Set
    End Property

    Public Property bwp() As String
        Get
            Return ReadText("bwp")
        End Get
        Set(ByVal value As String)
            WriteSetting("bwp", value)
        End Set
    End Property

    Public Property bwv() As String
        Get
            Return ReadText("bwv")
        End Get
        Set(ByVal value As String)
            WriteSetting("bwv", value)
        End Set
    End Property

    Public Property bww() As String
        Get
            Return ReadText("bww")
        End Get
        Set(ByVal value As String)
            WriteSetting("bww", value)
        End Set
    End Property

    Public Property bwx() As String
        Get
            Return ReadText("bwx")
        End Get
        Set(ByVal value As String)
            WriteSetting("bwx", value)
        End Set
    End Property

    Public Property bxo() As String
        Get
            Return ReadText("bxo")
        End Get
        Set(ByVal value As String)
            WriteSetting("bxo", value)
        End Set
    End Property

    Public Property byj() As String
        Get
            Return ReadText("byj")
        End Get
        Set(ByVal value As String)
            WriteSetting("byj", value)
        End Set
    End Property

    Public Property byk() As String
        Get
            Return ReadText("byk")
        End Get
        Set(ByVal value As String)
            WriteSetting("byk", value)
        End Set
    End Property

    Public Property byt() As Boolean
        Get
            Return ReadFlag("byt")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("byt", value)
        End Set
    End Property

    Public Property callSuccess() As String
        Get
            Return ReadText("callsuccess")
        End Get
        Set(ByVal value As String)
            WriteSetting("callsuccess", value)
        End Set
    End Property

    Public Property ChannelCode() As String
        Get
            Return ReadText("channelcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("channelcode", value)
        End Set
    End Property

    Public Property CheckDuplicateTickets() As Boolean
        Get
            Return ReadFlag("checkduplicatetickets")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("checkduplicatetickets", value)
        End Set
    End Property

    Public Property CheckInventory() As Boolean
        Get
            Return ReadFlag("checkinventory")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("checkinventory", value)
        End Set
    End Property

    Public Property ClientTableSuffix() As String
        Get
            Return ReadText("clienttablesuffix")
        End Get
        Set(ByVal value As String)
            WriteSetting("clienttablesuffix", value)
        End Set
    End Property

    Public Property CompanyCode() As String
        Get
            Return ReadText("companycode")
        End Get
        Set(ByVal value As String)
            WriteSetting("companycode", value)
        End Set
    End Property

    Public Property CompanyId() As String
        Get
            Return ReadText("companyid")
        End Get
        Set(ByVal value As String)
            WriteSetting("companyid", value)
        End Set
    End Property

    Public Property CompleteCode() As String
        Get
            Return ReadText("completecode")
        End Get
        Set(ByVal value As String)
            WriteSetting("completecode", value)
        End Set
    End Property

    Public Property ConfirmOrders() As Boolean
        Get
            Return ReadFlag("confirmorders")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("confirmorders", value)
        End Set
    End Property

    Public Property ConfirmOrdersEnabled() As Boolean
        Get
            Return ReadFlag("confirmordersenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("confirmordersenabled", value)
        End Set
    End Property

    Public Property CP_ENABLE_INVENTORY_SEEDING() As Boolean
        Get
            Return ReadFlag("cp_enable_inventory_seeding")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("cp_enable_inventory_seeding", value)
        End Set
    End Property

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

    Public Property CpDatabase() As String
        Get
            Return ReadText("cpdatabase")
        End Get
        Set(ByVal value As String)
            WriteSetting("cpdatabase", value)
        End Set
    End Property

    Public Property cpplanpromo() As Boolean
        Get
            Return ReadFlag("cpplanpromo")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("cpplanpromo", value)
        End Set
    End Property

    Public Property cpseq() As String
        Get
            Return ReadText("cpseq")
        End Get
        Set(ByVal value As String)
            WriteSetting("cpseq", value)
        End Set
    End Property

    Public Property createAccount() As Boolean
        Get
            Return ReadFlag("createaccount")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("createaccount", value)
        End Set
    End Property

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

    Public Property CurrencyCode() As String
        Get
            Return ReadText("currencycode")
        End Get
        Set(ByVal value As String)
            WriteSetting("currencycode", value)
        End Set
    End Property

    Public Property CustomerCategory() As String
        Get
            Return ReadText("customercategory")
        End Get
        Set(ByVal value As String)
            WriteSetting("customercategory", value)
        End Set
    End Property

    Public Property CustomerImportEnabled() As Boolean
        Get
            Return ReadFlag("customerimportenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("customerimportenabled", value)
        End Set
    End Property

    Public Property CustomersEnabled() As Boolean
        Get
            Return ReadFlag("customersenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("customersenabled", value)
        End Set
    End Property

    Public Property customerSyncEnabled() As Boolean
        Get
            Return ReadFlag("customersyncenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("customersyncenabled", value)
        End Set
    End Property

    Public Property CustomerTableSuffix() As String
        Get
            Return ReadText("customertablesuffix")
        End Get
        Set(ByVal value As String)
            WriteSetting("customertablesuffix", value)
        End Set
    End Property

    Public Property CustomerTemplateId() As String
        Get
            Return ReadText("customertemplateid")
        End Get
        Set(ByVal value As String)
            WriteSetting("customertemplateid", value)
        End Set
    End Property

    Public Property DatabaseName() As String
        Get
            Return ReadText("databasename")
        End Get
        Set(ByVal value As String)
            WriteSetting("databasename", value)
        End Set
    End Property

    Public Property DatabasePrefix() As String
        Get
            Return ReadText("databaseprefix")
        End Get
        Set(ByVal value As String)
            WriteSetting("databaseprefix", value)
        End Set
    End Property

    Public Property DateMode() As String
        Get
            Return ReadText("datemode")
        End Get
        Set(ByVal value As String)
            WriteSetting("datemode", value)
        End Set
    End Property

    Public Property DefaultLocation() As String
        Get
            Return ReadText("defaultlocation")
        End Get
        Set(ByVal value As String)
            WriteSetting("defaultlocation", value)
        End Set
    End Property

    Public Property DefaultPaymentCode() As String
        Get
            Return ReadText("defaultpaymentcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("defaultpaymentcode", value)
        End Set
    End Property

    Public Property DefaultStoreId() As String
        Get
            Return ReadText("defaultstoreid")
        End Get
        Set(ByVal value As String)
            WriteSetting("defaultstoreid", value)
        End Set
    End Property

    Public Property DefaultStoreLocation() As String
        Get
            Return ReadText("defaultstorelocation")
        End Get
        Set(ByVal value As String)
            WriteSetting("defaultstorelocation", value)
        End Set
    End Property

    Public Property DrawerId() As String
        Get
            Return ReadText("drawerid")
        End Get
        Set(ByVal value As String)
            WriteSetting("drawerid", value)
        End Set
    End Property

    Public Property DualDocumentMode() As Boolean
        Get
            Return ReadFlag("dualdocumentmode")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("dualdocumentmode", value)
        End Set
    End Property

    Public Property EmailEnabled() As Boolean
        Get
            Return ReadFlag("emailenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("emailenabled", value)
        End Set
    End Property

    Public Property EmailFrom() As String
        Get
            Return ReadText("emailfrom")
        End Get
        Set(ByVal value As String)
            WriteSetting("emailfrom", value)
        End Set
    End Property

    Public Property EmailOnFailure() As Boolean
        Get
            Return ReadFlag("emailonfailure")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("emailonfailure", value)
        End Set
    End Property

    Public Property EmailOnSuccess() As Boolean
        Get
            Return ReadFlag("emailonsuccess")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("emailonsuccess", value)
        End Set
    End Property

    Public Property EmailTo() As String
        Get
            Return ReadText("emailto")
        End Get
        Set(ByVal value As String)
            WriteSetting("emailto", value)
        End Set
    End Property

    Public Property EmployeeTips() As String
        Get
            Return ReadText("employeetips")
        End Get
        Set(ByVal value As String)
            WriteSetting("employeetips", value)
        End Set
    End Property

    Public Property Enabled() As Boolean
        Get
            Return ReadFlag("enabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("enabled", value)
        End Set
    End Property

    Public Property Environment() As String
        Get
            Return ReadText("environment")
        End Get
        Set(ByVal value As String)
            WriteSetting("environment", value)
        End Set
    End Property

    Public Property erpCategory() As String
        Get
            Return ReadText("erpcategory")
        End Get
        Set(ByVal value As String)
            WriteSetting("erpcategory", value)
        End Set
    End Property

    Public Property ERPDBName() As String
        Get
            Return ReadText("erpdbname")
        End Get
        Set(ByVal value As String)
            WriteSetting("erpdbname", value)
        End Set
    End Property

    Public Property erpEnabled() As Boolean
        Get
            Return ReadFlag("erpenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("erpenabled", value)
        End Set
    End Property

    Public Property erpTable() As String
        Get
            Return ReadText("erptable")
        End Get
        Set(ByVal value As String)
            WriteSetting("erptable", value)
        End Set
    End Property

    Public Property ExportProducts() As Boolean
        Get
            Return ReadFlag("exportproducts")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("exportproducts", value)
        End Set
    End Property

    Public Property FallbackLocation() As String
        Get
            Return ReadText("fallbacklocation")
        End Get
        Set(ByVal value As String)
            WriteSetting("fallbacklocation", value)
        End Set
    End Property

    Public Property FeeChargeNumber() As String
        Get
            Return ReadText("feechargenumber")
        End Get
        Set(ByVal value As String)
            WriteSetting("feechargenumber", value)
        End Set
    End Property

    Public Property FlagEnabled() As Boolean
        Get
            Return ReadFlag("flagenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("flagenabled", value)
        End Set
    End Property

    Public Property ForceImport() As Boolean
        Get
            Return ReadFlag("forceimport")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("forceimport", value)
        End Set
    End Property

    Public Property GenerateCustomerIds() As Boolean
        Get
            Return ReadFlag("generatecustomerids")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("generatecustomerids", value)
        End Set
    End Property

    Public Property GetApCode() As String
        Get
            Return ReadText("apcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("apcode", value)
        End Set
    End Property

    Public Property GetApprovalKey() As String
        Get
            Return ReadText("approvalkey")
        End Get
        Set(ByVal value As String)
            WriteSetting("approvalkey", value)
        End Set
    End Property

    Public Property GetAutoSave() As Boolean
        Get
            Return ReadFlag("autosave")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("autosave", value)
        End Set
    End Property

    Public Property GetBranchId() As String
        Get
            Return ReadText("branchid")
        End Get
        Set(ByVal value As String)
            WriteSetting("branchid", value)
        End Set
    End Property

    Public Property GetClientId() As String
        Get
            Return ReadText("clientid")
        End Get
        Set(ByVal value As String)
            WriteSetting("clientid", value)
        End Set
    End Property

    Public Property GetCompanyId() As String
        Get
            Return ReadText("companyid")
        End Get
        Set(ByVal value As String)
            WriteSetting("companyid", value)
        End Set
    End Property

    Public Property getcpi() As String
        Get
            Return ReadText("cpi")
        End Get
        Set(ByVal value As String)
            WriteSetting("cpi", value)
        End Set
    End Property

    Public Property GetCustomerKey() As String
        Get
            Return ReadText("customerkey")
        End Get
        Set(ByVal value As String)
            WriteSetting("customerkey", value)
        End Set
    End Property

    Public Property GetCustomerType() As String
        Get
            Return ReadText("customertype")
        End Get
        Set(ByVal value As String)
            WriteSetting("customertype", value)
        End Set
    End Property

    Public Property GetDatabaseName() As String
        Get
            Return ReadText("databasename")
        End Get
        Set(ByVal value As String)
            WriteSetting("databasename", value)
        End Set
    End Property

    Public Property GetDefaultLocation() As String
        Get
            Return ReadText("defaultlocation")
        End Get
        Set(ByVal value As String)
            WriteSetting("defaultlocation", value)
        End Set
    End Property

    Public Property getEnterpriseId() As String
        Get
            Return ReadText("enterpriseid")
        End Get
        Set(ByVal value As String)
            WriteSetting("enterpriseid", value)
        End Set
    End Property

    Public Property getinstnm() As String
        Get
            Return ReadText("instnm")
        End Get
        Set(ByVal value As String)
            WriteSetting("instnm", value)
        End Set
    End Property

    Public Property getinstuser() As String
        Get
            Return ReadText("instuser")
        End Get
        Set(ByVal value As String)
            WriteSetting("instuser", value)
        End Set
    End Property

    Public Property GetJournalEntryPostfix() As String
        Get
            Return ReadText("journalentrypostfix")
        End Get
        Set(ByVal value As String)
            WriteSetting("journalentrypostfix", value)
        End Set
    End Property

    Public Property GetJournalPostfix() As String
        Get
            Return ReadText("journalpostfix")
        End Get
        Set(ByVal value As String)
            WriteSetting("journalpostfix", value)
        End Set
    End Property

    Public Property GetKeyCode() As String
        Get
            Return ReadText("keycode")
        End Get
        Set(ByVal value As String)
            WriteSetting("keycode", value)
        End Set
    End Property

    Public Property GetKeyName() As String
        Get
            Return ReadText("keyname")
        End Get
        Set(ByVal value As String)
            WriteSetting("keyname", value)
        End Set
    End Property

    Public Property GetLogLevel() As Integer
        Get
            Return ReadNumber("loglevel")
        End Get
        Set(ByVal value As Integer)
            WriteSetting("loglevel", value)
        End Set
    End Property

    Public Property GetLogTableName() As String
        Get
            Return ReadText("logtablename")
        End Get
        Set(ByVal value As String)
            WriteSetting("logtablename", value)
        End Set
    End Property

    Public Property GetMailRecipient() As String
        Get
            Return ReadText("mailrecipient")
        End Get
        Set(ByVal value As String)
            WriteSetting("mailrecipient", value)
        End Set
    End Property

    Public Property GetMailSender() As String
        Get
            Return ReadText("mailsender")
        End Get
        Set(ByVal value As String)
            WriteSetting("mailsender", value)
        End Set
    End Property

    Public Property getMerchantId() As String
        Get
            Return ReadText("merchantid")
        End Get
        Set(ByVal value As String)
            WriteSetting("merchantid", value)
        End Set
    End Property

    Public Property GetMiscFeeChargeCode() As String
        Get
            Return ReadText("miscfeechargecode")
        End Get
        Set(ByVal value As String)
            WriteSetting("miscfeechargecode", value)
        End Set
    End Property

    Public Property GetOperatorName() As String
        Get
            Return ReadText("operatorname")
        End Get
        Set(ByVal value As String)
            WriteSetting("operatorname", value)
        End Set
    End Property

    Public Property GetPayCode() As String
        Get
            Return ReadText("paycode")
        End Get
        Set(ByVal value As String)
            WriteSetting("paycode", value)
        End Set
    End Property

    Public Property GetPlatform() As String
        Get
            Return ReadText("platform")
        End Get
        Set(ByVal value As String)
            WriteSetting("platform", value)
        End Set
    End Property

    Public Property GetPriceList() As String
        Get
            Return ReadText("pricelist")
        End Get
        Set(ByVal value As String)
            WriteSetting("pricelist", value)
        End Set
    End Property

    Public Property GetProgramName() As String
        Get
            Return ReadText("programname")
        End Get
        Set(ByVal value As String)
            WriteSetting("programname", value)
        End Set
    End Property

    Public Property GetSequenceTable() As String
        Get
            Return ReadText("sequencetable")
        End Get
        Set(ByVal value As String)
            WriteSetting("sequencetable", value)
        End Set
    End Property

    Public Property getserial() As String
        Get
            Return ReadText("serial")
        End Get
        Set(ByVal value As String)
            WriteSetting("serial", value)
        End Set
    End Property

    Public Property GetServerName() As String
        Get
            Return ReadText("servername")
        End Get
        Set(ByVal value As String)
            WriteSetting("servername", value)
        End Set
    End Property

    Public Property GetShippingChargeCode() As String
        Get
            Return ReadText("shippingchargecode")
        End Get
        Set(ByVal value As String)
            WriteSetting("shippingchargecode", value)
        End Set
    End Property

    Public Property GetSourceDatabase() As String
        Get
            Return ReadText("sourcedatabase")
        End Get
        Set(ByVal value As String)
            WriteSetting("sourcedatabase", value)
        End Set
    End Property

    Public Property GetStoreId() As String
        Get
            Return ReadText("storeid")
        End Get
        Set(ByVal value As String)
            WriteSetting("storeid", value)
        End Set
    End Property

    Public Property GetStoreLogin() As String
        Get
            Return ReadText("storelogin")
        End Get
        Set(ByVal value As String)
            WriteSetting("storelogin", value)
        End Set
    End Property

    Public Property getStoreNumber() As String
        Get
            Return ReadText("storenumber")
        End Get
        Set(ByVal value As String)
            WriteSetting("storenumber", value)
        End Set
    End Property

    Public Property GetStorePassword() As String
        Get
            Return ReadText("storepassword")
        End Get
        Set(ByVal value As String)
            WriteSetting("storepassword", value)
        End Set
    End Property

    Public Property GetSyncStartDate() As String
        Get
            Return ReadText("syncstartdate")
        End Get
        Set(ByVal value As String)
            WriteSetting("syncstartdate", value)
        End Set
    End Property

    Public Property GetTablePostfix() As String
        Get
            Return ReadText("tablepostfix")
        End Get
        Set(ByVal value As String)
            WriteSetting("tablepostfix", value)
        End Set
    End Property

    Public Property GetTableSuffix() As String
        Get
            Return ReadText("tablesuffix")
        End Get
        Set(ByVal value As String)
            WriteSetting("tablesuffix", value)
        End Set
    End Property

    Public Property GetTargetDatabase() As String
        Get
            Return ReadText("targetdatabase")
        End Get
        Set(ByVal value As String)
            WriteSetting("targetdatabase", value)
        End Set
    End Property

    Public Property GetTransferMaxOnly() As Boolean
        Get
            Return ReadFlag("transfermaxonly")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("transfermaxonly", value)
        End Set
    End Property

    Public Property GetUaKey() As String
        Get
            Return ReadText("uakey")
        End Get
        Set(ByVal value As String)
            WriteSetting("uakey", value)
        End Set
    End Property

    Public Property GetUseCustomOptions() As Boolean
        Get
            Return ReadFlag("usecustomoptions")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usecustomoptions", value)
        End Set
    End Property

    Public Property GetUserId() As String
        Get
            Return ReadText("userid")
        End Get
        Set(ByVal value As String)
            WriteSetting("userid", value)
        End Set
    End Property

    Public Property GetUserName() As String
        Get
            Return ReadText("username")
        End Get
        Set(ByVal value As String)
            WriteSetting("username", value)
        End Set
    End Property

    Public Property GetWebServiceKey() As String
        Get
            Return ReadText("webservicekey")
        End Get
        Set(ByVal value As String)
            WriteSetting("webservicekey", value)
        End Set
    End Property

    Public Property GiftCardPaymentCode() As String
        Get
            Return ReadText("giftcardpaymentcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("giftcardpaymentcode", value)
        End Set
    End Property

    Public Property GiftCardProvider() As String
        Get
            Return ReadText("giftcardprovider")
        End Get
        Set(ByVal value As String)
            WriteSetting("giftcardprovider", value)
        End Set
    End Property

    Public Property GiftCertificatePaymentCode() As String
        Get
            Return ReadText("giftcertificatepaymentcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("giftcertificatepaymentcode", value)
        End Set
    End Property

    Public Property iBatchSize() As Integer
        Get
            Return ReadNumber("ibatchsize")
        End Get
        Set(ByVal value As Integer)
            WriteSetting("ibatchsize", value)
        End Set
    End Property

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

    Public Property InitDBConn() As Boolean
        Get
            Return ReadFlag("initdbconn")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("initdbconn", value)
        End Set
    End Property

    Public Property IntegrationMode() As String
        Get
            Return ReadText("integrationmode")
        End Get
        Set(ByVal value As String)
            WriteSetting("integrationmode", value)
        End Set
    End Property

    Public Property IntegratorId() As String
        Get
            Return ReadText("integratorid")
        End Get
        Set(ByVal value As String)
            WriteSetting("integratorid", value)
        End Set
    End Property

    Public Property IntegratorPassword() As String
        Get
            Return ReadText("integratorpassword")
        End Get
        Set(ByVal value As String)
            WriteSetting("integratorpassword", value)
        End Set
    End Property

    Public Property InternalOrderStatus() As String
        Get
            Return ReadText("internalorderstatus")
        End Get
        Set(ByVal value As String)
            WriteSetting("internalorderstatus", value)
        End Set
    End Property

    Public Property iPriceLevel() As Integer
        Get
            Return ReadNumber("ipricelevel")
        End Get
        Set(ByVal value As Integer)
            WriteSetting("ipricelevel", value)
        End Set
    End Property

    Public Property iRecordsPerRequest() As Integer
        Get
            Return ReadNumber("irecordsperrequest")
        End Get
        Set(ByVal value As Integer)
            WriteSetting("irecordsperrequest", value)
        End Set
    End Property

    Public Property IsCustomerSyncEnabled() As Boolean
        Get
            Return ReadFlag("iscustomersyncenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("iscustomersyncenabled", value)
        End Set
    End Property

    Public Property IsCustomSKURequired() As Boolean
        Get
            Return ReadFlag("iscustomskurequired")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("iscustomskurequired", value)
        End Set
    End Property

    Public Property IsFileLogEnabled() As Boolean
        Get
            Return ReadFlag("isfilelogenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("isfilelogenabled", value)
        End Set
    End Property

    Public Property IsLoyaltyEnabled() As Boolean
        Get
            Return ReadFlag("isloyaltyenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("isloyaltyenabled", value)
        End Set
    End Property

    Public Property IsNetSuite() As Boolean
        Get
            Return ReadFlag("isnetsuite")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("isnetsuite", value)
        End Set
    End Property

    Public Property isOffline() As Boolean
        Get
            Return ReadFlag("isoffline")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("isoffline", value)
        End Set
    End Property

    Public Property IsRemoteLogEnabled() As Boolean
        Get
            Return ReadFlag("isremotelogenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("isremotelogenabled", value)
        End Set
    End Property

    Public Property JobExecutionInterval() As Integer
        Get
            Return ReadNumber("jobexecutioninterval")
        End Get
        Set(ByVal value As Integer)
            WriteSetting("jobexecutioninterval", value)
        End Set
    End Property

    Public Property journalId() As String
        Get
            Return ReadText("journalid")
        End Get
        Set(ByVal value As String)
            WriteSetting("journalid", value)
        End Set
    End Property

    Public Property Key() As String
        Get
            Return ReadText("key")
        End Get
        Set(ByVal value As String)
            WriteSetting("key", value)
        End Set
    End Property

    Public Property kph() As String
        Get
            Return ReadText("kph")
        End Get
        Set(ByVal value As String)
            WriteSetting("kph", value)
        End Set
    End Property

    Public Property kps() As String
        Get
            Return ReadText("kps")
        End Get
        Set(ByVal value As String)
            WriteSetting("kps", value)
        End Set
    End Property

    Public Property kqi() As Boolean
        Get
            Return ReadFlag("kqi")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("kqi", value)
        End Set
    End Property

    Public Property kql() As Boolean
        Get
            Return ReadFlag("kql")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("kql", value)
        End Set
    End Property

    Public Property kqy() As Boolean
        Get
            Return ReadFlag("kqy")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("kqy", value)
        End Set
    End Property

    Public Property krd() As Boolean
        Get
            Return ReadFlag("krd")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("krd", value)
        End Set
    End Property

    Public Property krj() As Boolean
        Get
            Return ReadFlag("krj")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("krj", value)
        End Set
    End Property

    Public Property krk() As Boolean
        Get
            Return ReadFlag("krk")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("krk", value)
        End Set
    End Property

    Public Property krr() As Boolean
        Get
            Return ReadFlag("krr")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("krr", value)
        End Set
    End Property

    Public Property krw() As Boolean
        Get
            Return ReadFlag("krw")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("krw", value)
        End Set
    End Property

    Public Property krx() As Boolean
        Get
            Return ReadFlag("krx")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("krx", value)
        End Set
    End Property

    Public Property LedgerCode() As String
        Get
            Return ReadText("ledgercode")
        End Get
        Set(ByVal value As String)
            WriteSetting("ledgercode", value)
        End Set
    End Property

    Public Property LinkedDatabasePrefix() As String
        Get
            Return ReadText("linkeddatabaseprefix")
        End Get
        Set(ByVal value As String)
            WriteSetting("linkeddatabaseprefix", value)
        End Set
    End Property

    Public Property LocationCode() As String
        Get
            Return ReadText("locationcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("locationcode", value)
        End Set
    End Property

    Public Property LoggingLevel() As Integer
        Get
            Return ReadNumber("logginglevel")
        End Get
        Set(ByVal value As Integer)
            WriteSetting("logginglevel", value)
        End Set
    End Property

    Public Property Login() As String
        Get
            Return ReadText("login")
        End Get
        Set(ByVal value As String)
            WriteSetting("login", value)
        End Set
    End Property

    Public Property LoginName() As String
        Get
            Return ReadText("loginname")
        End Get
        Set(ByVal value As String)
            WriteSetting("loginname", value)
        End Set
    End Property

    Public Property LookupCustomerByPhone() As Boolean
        Get
            Return ReadFlag("lookupcustomerbyphone")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("lookupcustomerbyphone", value)
        End Set
    End Property

    Public Property LookupUserId() As Boolean
        Get
            Return ReadFlag("lookupuserid")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("lookupuserid", value)
        End Set
    End Property

    Public Property LoyaltyEnabled() As Boolean
        Get
            Return ReadFlag("loyaltyenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("loyaltyenabled", value)
        End Set
    End Property

    Public Property LoyaltyPaymentCode() As String
        Get
            Return ReadText("loyaltypaymentcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("loyaltypaymentcode", value)
        End Set
    End Property

    Public Property LoyaltyProgramCode() As String
        Get
            Return ReadText("loyaltyprogramcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("loyaltyprogramcode", value)
        End Set
    End Property

    Public Property MailEnabled() As Boolean
        Get
            Return ReadFlag("mailenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("mailenabled", value)
        End Set
    End Property

    Public Property MailOnFailure() As Boolean
        Get
            Return ReadFlag("mailonfailure")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("mailonfailure", value)
        End Set
    End Property

    Public Property MailOnSuccess() As Boolean
        Get
            Return ReadFlag("mailonsuccess")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("mailonsuccess", value)
        End Set
    End Property

    Public Property MailRecipient() As String
        Get
            Return ReadText("mailrecipient")
        End Get
        Set(ByVal value As String)
            WriteSetting("mailrecipient", value)
        End Set
    End Property

    Public Property MailSender() As String
        Get
            Return ReadText("mailsender")
        End Get
        Set(ByVal value As String)
            WriteSetting("mailsender", value)
        End Set
    End Property

    Public Property MapCardTypes() As Boolean
        Get
            Return ReadFlag("mapcardtypes")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("mapcardtypes", value)
        End Set
    End Property

    Public Property MapShipMethods() As Boolean
        Get
            Return ReadFlag("mapshipmethods")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("mapshipmethods", value)
        End Set
    End Property

    Public Property MapShipVia() As Boolean
        Get
            Return ReadFlag("mapshipvia")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("mapshipvia", value)
        End Set
    End Property

    Public Property MatchCustomerByPhone() As Boolean
        Get
            Return ReadFlag("matchcustomerbyphone")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("matchcustomerbyphone", value)
        End Set
    End Property

    Public Property MatchPaymentCodes() As Boolean
        Get
            Return ReadFlag("matchpaymentcodes")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("matchpaymentcodes", value)
        End Set
    End Property

    Public Property MiscFeeChargeCode() As String
        Get
            Return ReadText("miscfeechargecode")
        End Get
        Set(ByVal value As String)
            WriteSetting("miscfeechargecode", value)
        End Set
    End Property

    Public Property MrDatabase() As String
        Get
            Return ReadText("mrdatabase")
        End Get
        Set(ByVal value As String)
            WriteSetting("mrdatabase", value)
        End Set
    End Property

    Public Property NormalizeStates() As Boolean
        Get
            Return ReadFlag("normalizestates")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("normalizestates", value)
        End Set
    End Property

    Public Property NoteLoyaltyAmount() As Boolean
        Get
            Return ReadFlag("noteloyaltyamount")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("noteloyaltyamount", value)
        End Set
    End Property

    Public Property OptionValue() As String
        Get
            Return ReadText("optionvalue")
        End Get
        Set(ByVal value As String)
            WriteSetting("optionvalue", value)
        End Set
    End Property

    Public Property OrderStatus() As String
        Get
            Return ReadText("orderstatus")
        End Get
        Set(ByVal value As String)
            WriteSetting("orderstatus", value)
        End Set
    End Property

    Public Property OwnerCode() As String
        Get
            Return ReadText("ownercode")
        End Get
        Set(ByVal value As String)
            WriteSetting("ownercode", value)
        End Set
    End Property

    Public Property P21IsEnabled() As Boolean
        Get
            Return ReadFlag("p21isenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("p21isenabled", value)
        End Set
    End Property

    Public Property PaymentMode() As String
        Get
            Return ReadText("paymentmode")
        End Get
        Set(ByVal value As String)
            WriteSetting("paymentmode", value)
        End Set
    End Property

    Public Property PickStatus() As String
        Get
            Return ReadText("pickstatus")
        End Get
        Set(ByVal value As String)
            WriteSetting("pickstatus", value)
        End Set
    End Property

    Public Property PickupShipMethod() As String
        Get
            Return ReadText("pickupshipmethod")
        End Get
        Set(ByVal value As String)
            WriteSetting("pickupshipmethod", value)
        End Set
    End Property

    Public Property PoolingEnabled() As Boolean
        Get
            Return ReadFlag("poolingenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("poolingenabled", value)
        End Set
    End Property

    Public Property PostTickets() As Boolean
        Get
            Return ReadFlag("posttickets")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("posttickets", value)
        End Set
    End Property

    Public Property PostTicketsSecondary() As Boolean
        Get
            Return ReadFlag("postticketssecondary")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("postticketssecondary", value)
        End Set
    End Property

    Public Property PriceCheck_enabled() As Boolean
        Get
            Return ReadFlag("pricecheck_enabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("pricecheck_enabled", value)
        End Set
    End Property

    Public Property PriceOverride() As String
        Get
            Return ReadText("priceoverride")
        End Get
        Set(ByVal value As String)
            WriteSetting("priceoverride", value)
        End Set
    End Property

    Public Property PrimaryCode() As String
        Get
            Return ReadText("primarycode")
        End Get
        Set(ByVal value As String)
            WriteSetting("primarycode", value)
        End Set
    End Property

    Public Property PrimaryProcedure() As String
        Get
            Return ReadText("primaryprocedure")
        End Get
        Set(ByVal value As String)
            WriteSetting("primaryprocedure", value)
        End Set
    End Property

    Public Property PrimarySchema() As String
        Get
            Return ReadText("primaryschema")
        End Get
        Set(ByVal value As String)
            WriteSetting("primaryschema", value)
        End Set
    End Property

    Public Property ProcedureName() As String
        Get
            Return ReadText("procedurename")
        End Get
        Set(ByVal value As String)
            WriteSetting("procedurename", value)
        End Set
    End Property

    Public Property ProcessAfterImport() As Boolean
        Get
            Return ReadFlag("processafterimport")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("processafterimport", value)
        End Set
    End Property

    Public Property ProcessorEnabled() As Boolean
        Get
            Return ReadFlag("processorenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("processorenabled", value)
        End Set
    End Property

    Public Property ProcessSecondary() As Boolean
        Get
            Return ReadFlag("processsecondary")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("processsecondary", value)
        End Set
    End Property

    Public Property ProcessSecondaryAfterImport() As Boolean
        Get
            Return ReadFlag("processsecondaryafterimport")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("processsecondaryafterimport", value)
        End Set
    End Property

    Public Property ProviderCode() As String
        Get
            Return ReadText("providercode")
        End Get
        Set(ByVal value As String)
            WriteSetting("providercode", value)
        End Set
    End Property

    Public Property pullHistory() As String
        Get
            Return ReadText("pullhistory")
        End Get
        Set(ByVal value As String)
            WriteSetting("pullhistory", value)
        End Set
    End Property

    Public Property RateCode() As String
        Get
            Return ReadText("ratecode")
        End Get
        Set(ByVal value As String)
            WriteSetting("ratecode", value)
        End Set
    End Property

    Public Property RecordReadError() As String
        Get
            Return ReadText("recordreaderror")
        End Get
        Set(ByVal value As String)
            WriteSetting("recordreaderror", value)
        End Set
    End Property

    Public Property RedeemLoyaltyPoints() As Boolean
        Get
            Return ReadFlag("redeemloyaltypoints")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("redeemloyaltypoints", value)
        End Set
    End Property

    Public Property ReportAllOrders() As String
        Get
            Return ReadText("reportallorders")
        End Get
        Set(ByVal value As String)
            WriteSetting("reportallorders", value)
        End Set
    End Property

    Public Property ReportMismatches() As Boolean
        Get
            Return ReadFlag("reportmismatches")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("reportmismatches", value)
        End Set
    End Property

    Public Property ReportMissingField() As String
        Get
            Return ReadText("reportmissingfield")
        End Get
        Set(ByVal value As String)
            WriteSetting("reportmissingfield", value)
        End Set
    End Property

    Public Property ReportRejectedOrders() As String
        Get
            Return ReadText("reportrejectedorders")
        End Get
        Set(ByVal value As String)
            WriteSetting("reportrejectedorders", value)
        End Set
    End Property

    Public Property restApiKey() As String
        Get
            Return ReadText("restapikey")
        End Get
        Set(ByVal value As String)
            WriteSetting("restapikey", value)
        End Set
    End Property

    Public Property restApiPassword() As String
        Get
            Return ReadText("restapipassword")
        End Get
        Set(ByVal value As String)
            WriteSetting("restapipassword", value)
        End Set
    End Property

    Public Property restApiUserName() As String
        Get
            Return ReadText("restapiusername")
        End Get
        Set(ByVal value As String)
            WriteSetting("restapiusername", value)
        End Set
    End Property

    Public Property RMSDBName() As String
        Get
            Return ReadText("rmsdbname")
        End Get
        Set(ByVal value As String)
            WriteSetting("rmsdbname", value)
        End Set
    End Property

    Public Property RMSDBType() As String
        Get
            Return ReadText("rmsdbtype")
        End Get
        Set(ByVal value As String)
            WriteSetting("rmsdbtype", value)
        End Set
    End Property

    Public Property RunPostProcedure() As Boolean
        Get
            Return ReadFlag("runpostprocedure")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("runpostprocedure", value)
        End Set
    End Property

    Public Property RunProcedures() As Boolean
        Get
            Return ReadFlag("runprocedures")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("runprocedures", value)
        End Set
    End Property

    Public Property sAttributeLabel() As String
        Get
            Return ReadText("sattributelabel")
        End Get
        Set(ByVal value As String)
            WriteSetting("sattributelabel", value)
        End Set
    End Property

    Public Sub SaveUseHttps(ByVal value As Boolean)
        WriteSetting("usehttps", value)
        WriteSettingsFile()
    End Sub

    Public Property sDatabaseName() As String
        Get
            Return ReadText("sdatabasename")
        End Get
        Set(ByVal value As String)
            WriteSetting("sdatabasename", value)
        End Set
    End Property

    Public Property SecondaryName() As String
        Get
            Return ReadText("secondaryname")
        End Get
        Set(ByVal value As String)
            WriteSetting("secondaryname", value)
        End Set
    End Property

    Public Property SecondaryProcedure() As String
        Get
            Return ReadText("secondaryprocedure")
        End Get
        Set(ByVal value As String)
            WriteSetting("secondaryprocedure", value)
        End Set
    End Property

    Public Property SecondarySchema() As String
        Get
            Return ReadText("secondaryschema")
        End Get
        Set(ByVal value As String)
            WriteSetting("secondaryschema", value)
        End Set
    End Property

    Public Property SecondFlagEnabled() As Boolean
        Get
            Return ReadFlag("secondflagenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("secondflagenabled", value)
        End Set
    End Property

    Public Property ServerName() As String
        Get
            Return ReadText("servername")
        End Get
        Set(ByVal value As String)
            WriteSetting("servername", value)
        End Set
    End Property

    Public Sub SetKeyCode(ByVal value As String)
        WriteSetting("keycode", value)
    End Sub

    Public Sub SetKeyName(ByVal value As String)
        WriteSetting("keyname", value)
    End Sub

    Public Sub SetPayCode(ByVal value As String)
        WriteSetting("paycode", value)
    End Sub

    Public Sub SetTransferMaxOnly(ByVal value As Boolean)
        WriteSetting("transfermaxonly", value)
    End Sub

    Public Sub SetUseCustomOptions(ByVal value As Boolean)
        WriteSetting("usecustomoptions", value)
    End Sub

    Public Sub SetUseHttps(ByVal value As Boolean)
        WriteSetting("usehttps", value)
    End Sub

    Public Property ShippingChargeCode() As String
        Get
            Return ReadText("shippingchargecode")
        End Get
        Set(ByVal value As String)
            WriteSetting("shippingchargecode", value)
        End Set
    End Property

    Public Property ShippingChargeNumber() As String
        Get
            Return ReadText("shippingchargenumber")
        End Get
        Set(ByVal value As String)
            WriteSetting("shippingchargenumber", value)
        End Set
    End Property

    Public Property SmtpPort() As String
        Get
            Return ReadText("smtpport")
        End Get
        Set(ByVal value As String)
            WriteSetting("smtpport", value)
        End Set
    End Property

    Public Property SmtpServer() As String
        Get
            Return ReadText("smtpserver")
        End Get
        Set(ByVal value As String)
            WriteSetting("smtpserver", value)
        End Set
    End Property

    Public Property SourceCode() As String
        Get
            Return ReadText("sourcecode")
        End Get
        Set(ByVal value As String)
            WriteSetting("sourcecode", value)
        End Set
    End Property

    Public Property SourceDatabase() As String
        Get
            Return ReadText("sourcedatabase")
        End Get
        Set(ByVal value As String)
            WriteSetting("sourcedatabase", value)
        End Set
    End Property

    Public Property SourceName() As String
        Get
            Return ReadText("sourcename")
        End Get
        Set(ByVal value As String)
            WriteSetting("sourcename", value)
        End Set
    End Property

    Public Property SourcePriceLevel() As String
        Get
            Return ReadText("sourcepricelevel")
        End Get
        Set(ByVal value As String)
            WriteSetting("sourcepricelevel", value)
        End Set
    End Property

    Public Property SourceServer() As String
        Get
            Return ReadText("sourceserver")
        End Get
        Set(ByVal value As String)
            WriteSetting("sourceserver", value)
        End Set
    End Property

    Public Property SpecialCardType() As String
        Get
            Return ReadText("specialcardtype")
        End Get
        Set(ByVal value As String)
            WriteSetting("specialcardtype", value)
        End Set
    End Property

    Public Property SplitItem() As Boolean
        Get
            Return ReadFlag("splititem")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("splititem", value)
        End Set
    End Property

    Public Property SplitShippingCharges() As Boolean
        Get
            Return ReadFlag("splitshippingcharges")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("splitshippingcharges", value)
        End Set
    End Property

    Public Property SplitShippingTotals() As Boolean
        Get
            Return ReadFlag("splitshippingtotals")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("splitshippingtotals", value)
        End Set
    End Property

    Public Property SQLDBName() As String
        Get
            Return ReadText("sqldbname")
        End Get
        Set(ByVal value As String)
            WriteSetting("sqldbname", value)
        End Set
    End Property

    Public Property SQLDBView() As String
        Get
            Return ReadText("sqldbview")
        End Get
        Set(ByVal value As String)
            WriteSetting("sqldbview", value)
        End Set
    End Property

    Public Property SQLProcessRecords() As Integer
        Get
            Return ReadNumber("sqlprocessrecords")
        End Get
        Set(ByVal value As Integer)
            WriteSetting("sqlprocessrecords", value)
        End Set
    End Property

    Public Property sQuantitySource() As String
        Get
            Return ReadText("squantitysource")
        End Get
        Set(ByVal value As String)
            WriteSetting("squantitysource", value)
        End Set
    End Property

    Public Property sRMSDbType() As String
        Get
            Return ReadText("srmsdbtype")
        End Get
        Set(ByVal value As String)
            WriteSetting("srmsdbtype", value)
        End Set
    End Property

    Public Property sRowCountTable() As String
        Get
            Return ReadText("srowcounttable")
        End Get
        Set(ByVal value As String)
            WriteSetting("srowcounttable", value)
        End Set
    End Property

    Public Property sStoreCurrency() As String
        Get
            Return ReadText("sstorecurrency")
        End Get
        Set(ByVal value As String)
            WriteSetting("sstorecurrency", value)
        End Set
    End Property

    Public Property sStoreFilter() As String
        Get
            Return ReadText("sstorefilter")
        End Get
        Set(ByVal value As String)
            WriteSetting("sstorefilter", value)
        End Set
    End Property

    Public Property StationId() As String
        Get
            Return ReadText("stationid")
        End Get
        Set(ByVal value As String)
            WriteSetting("stationid", value)
        End Set
    End Property

    Public Property StoreCode() As String
        Get
            Return ReadText("storecode")
        End Get
        Set(ByVal value As String)
            WriteSetting("storecode", value)
        End Set
    End Property

    Public Property StoreId() As String
        Get
            Return ReadText("storeid")
        End Get
        Set(ByVal value As String)
            WriteSetting("storeid", value)
        End Set
    End Property

    Public Property StoreLogin() As String
        Get
            Return ReadText("storelogin")
        End Get
        Set(ByVal value As String)
            WriteSetting("storelogin", value)
        End Set
    End Property

    Public Property StorePassword() As String
        Get
            Return ReadText("storepassword")
        End Get
        Set(ByVal value As String)
            WriteSetting("storepassword", value)
        End Set
    End Property

    Public Property SubscriberSyncEnabled() As Boolean
        Get
            Return ReadFlag("subscribersyncenabled")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("subscribersyncenabled", value)
        End Set
    End Property

    Public Property SupplierCode() As String
        Get
            Return ReadText("suppliercode")
        End Get
        Set(ByVal value As String)
            WriteSetting("suppliercode", value)
        End Set
    End Property

    Public Property SyncCategories() As Boolean
        Get
            Return ReadFlag("synccategories")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("synccategories", value)
        End Set
    End Property

    Public Property SyncInventory() As Boolean
        Get
            Return ReadFlag("syncinventory")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("syncinventory", value)
        End Set
    End Property

    Public Property syncRows() As String
        Get
            Return ReadText("syncrows")
        End Get
        Set(ByVal value As String)
            WriteSetting("syncrows", value)
        End Set
    End Property

    Public Property TableName() As String
        Get
            Return ReadText("tablename")
        End Get
        Set(ByVal value As String)
            WriteSetting("tablename", value)
        End Set
    End Property

    Public Property TablePrefix() As String
        Get
            Return ReadText("tableprefix")
        End Get
        Set(ByVal value As String)
            WriteSetting("tableprefix", value)
        End Set
    End Property

    Public Property TargetDatabase() As String
        Get
            Return ReadText("targetdatabase")
        End Get
        Set(ByVal value As String)
            WriteSetting("targetdatabase", value)
        End Set
    End Property

    Public Property TargetPriceLevel() As String
        Get
            Return ReadText("targetpricelevel")
        End Get
        Set(ByVal value As String)
            WriteSetting("targetpricelevel", value)
        End Set
    End Property

    Public Property TaxCode() As String
        Get
            Return ReadText("taxcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("taxcode", value)
        End Set
    End Property

    Public Property TaxOverrideCode() As String
        Get
            Return ReadText("taxoverridecode")
        End Get
        Set(ByVal value As String)
            WriteSetting("taxoverridecode", value)
        End Set
    End Property

    Public Property TemplateCustomer() As String
        Get
            Return ReadText("templatecustomer")
        End Get
        Set(ByVal value As String)
            WriteSetting("templatecustomer", value)
        End Set
    End Property

    Public Property TermsCode() As String
        Get
            Return ReadText("termscode")
        End Get
        Set(ByVal value As String)
            WriteSetting("termscode", value)
        End Set
    End Property

    Public Property TimeZoneMode() As String
        Get
            Return ReadText("timezonemode")
        End Get
        Set(ByVal value As String)
            WriteSetting("timezonemode", value)
        End Set
    End Property

    Public Property ToggleByCardType() As Boolean
        Get
            Return ReadFlag("togglebycardtype")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("togglebycardtype", value)
        End Set
    End Property

    Public Property TrackLoyalty() As Boolean
        Get
            Return ReadFlag("trackloyalty")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("trackloyalty", value)
        End Set
    End Property

    Public Property TrackShippingLevels() As Boolean
        Get
            Return ReadFlag("trackshippinglevels")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("trackshippinglevels", value)
        End Set
    End Property

    Public Property UseAlternateDescription() As Boolean
        Get
            Return ReadFlag("usealternatedescription")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usealternatedescription", value)
        End Set
    End Property

    Public Property UseBinLocation() As Boolean
        Get
            Return ReadFlag("usebinlocation")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usebinlocation", value)
        End Set
    End Property

    Public Property UseCompleteCode() As Boolean
        Get
            Return ReadFlag("usecompletecode")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usecompletecode", value)
        End Set
    End Property

    Public Property UseCustomerDataAccess() As Boolean
        Get
            Return ReadFlag("usecustomerdataaccess")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usecustomerdataaccess", value)
        End Set
    End Property

    Public Property UseCustomerDefaults() As Boolean
        Get
            Return ReadFlag("usecustomerdefaults")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usecustomerdefaults", value)
        End Set
    End Property

    Public Property UseCustomerLocation() As Boolean
        Get
            Return ReadFlag("usecustomerlocation")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usecustomerlocation", value)
        End Set
    End Property

    Public Property UseCustomerSettings() As Boolean
        Get
            Return ReadFlag("usecustomersettings")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usecustomersettings", value)
        End Set
    End Property

    Public Property UseCustomerTemplate() As Boolean
        Get
            Return ReadFlag("usecustomertemplate")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usecustomertemplate", value)
        End Set
    End Property

    Public Property UseDefaultLocation() As Boolean
        Get
            Return ReadFlag("usedefaultlocation")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usedefaultlocation", value)
        End Set
    End Property

    Public Property useEmpyeeTips() As Boolean
        Get
            Return ReadFlag("useempyeetips")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("useempyeetips", value)
        End Set
    End Property

    Public Property UseExtendedFields() As Boolean
        Get
            Return ReadFlag("useextendedfields")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("useextendedfields", value)
        End Set
    End Property

    Public Property UseGridItems() As Boolean
        Get
            Return ReadFlag("usegriditems")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usegriditems", value)
        End Set
    End Property

    Public Property UseHttps() As Boolean
        Get
            Return ReadFlag("usehttps")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usehttps", value)
        End Set
    End Property

    Public Property useJournal() As Boolean
        Get
            Return ReadFlag("usejournal")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usejournal", value)
        End Set
    End Property

    Public Property UseLineInfoSerial() As Boolean
        Get
            Return ReadFlag("uselineinfoserial")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("uselineinfoserial", value)
        End Set
    End Property

    Public Property UseOrderIdAsDiscountSku() As Boolean
        Get
            Return ReadFlag("useorderidasdiscountsku")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("useorderidasdiscountsku", value)
        End Set
    End Property

    Public Property UseOrderIdAsReference() As Boolean
        Get
            Return ReadFlag("useorderidasreference")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("useorderidasreference", value)
        End Set
    End Property

    Public Property UseOrderIdReference() As Boolean
        Get
            Return ReadFlag("useorderidreference")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("useorderidreference", value)
        End Set
    End Property

    Public Property UsePageStore() As Boolean
        Get
            Return ReadFlag("usepagestore")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usepagestore", value)
        End Set
    End Property

    Public Property UseReferenceNumber() As Boolean
        Get
            Return ReadFlag("usereferencenumber")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usereferencenumber", value)
        End Set
    End Property

    Public Property UserId() As String
        Get
            Return ReadText("userid")
        End Get
        Set(ByVal value As String)
            WriteSetting("userid", value)
        End Set
    End Property

    Public Property UseSalesRep() As Boolean
        Get
            Return ReadFlag("usesalesrep")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usesalesrep", value)
        End Set
    End Property

    Public Property UseSequentialCustomerNumbers() As Boolean
        Get
            Return ReadFlag("usesequentialcustomernumbers")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usesequentialcustomernumbers", value)
        End Set
    End Property

    Public Property UseSessionPages() As Boolean
        Get
            Return ReadFlag("usesessionpages")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usesessionpages", value)
        End Set
    End Property

    Public Property UseShipMethodCodes() As Boolean
        Get
            Return ReadFlag("useshipmethodcodes")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("useshipmethodcodes", value)
        End Set
    End Property

    Public Property UseShopperLocation() As Boolean
        Get
            Return ReadFlag("useshopperlocation")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("useshopperlocation", value)
        End Set
    End Property

    Public Property UseShortVariantKey() As Boolean
        Get
            Return ReadFlag("useshortvariantkey")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("useshortvariantkey", value)
        End Set
    End Property

    Public Property UseStoredCustomerName() As Boolean
        Get
            Return ReadFlag("usestoredcustomername")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usestoredcustomername", value)
        End Set
    End Property

    Public Property UseStoredSession() As Boolean
        Get
            Return ReadFlag("usestoredsession")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usestoredsession", value)
        End Set
    End Property

    Public Property UseTransactionIdAsNumber() As Boolean
        Get
            Return ReadFlag("usetransactionidasnumber")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usetransactionidasnumber", value)
        End Set
    End Property

    Public Property UseTransactionIdAsOrderNumber() As Boolean
        Get
            Return ReadFlag("usetransactionidasordernumber")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usetransactionidasordernumber", value)
        End Set
    End Property

    Public Property UseUnitSeparator() As Boolean
        Get
            Return ReadFlag("useunitseparator")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("useunitseparator", value)
        End Set
    End Property

    Public Property UseVariantPricing() As Boolean
        Get
            Return ReadFlag("usevariantpricing")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usevariantpricing", value)
        End Set
    End Property

    Public Property UseWebTicketNumbers() As Boolean
        Get
            Return ReadFlag("usewebticketnumbers")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("usewebticketnumbers", value)
        End Set
    End Property

    Public Property ValidateDrawer() As Boolean
        Get
            Return ReadFlag("validatedrawer")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("validatedrawer", value)
        End Set
    End Property

    Public Property VerifyQuantity() As Boolean
        Get
            Return ReadFlag("verifyquantity")
        End Get
        Set(ByVal value As Boolean)
            WriteSetting("verifyquantity", value)
        End Set
    End Property

    Public Property ViewName() As String
        Get
            Return ReadText("viewname")
        End Get
        Set(ByVal value As String)
            WriteSetting("viewname", value)
        End Set
    End Property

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

    Public Property WarehouseCode() As String
        Get
            Return ReadText("warehousecode")
        End Get
        Set(ByVal value As String)
            WriteSetting("warehousecode", value)
        End Set
    End Property

    Public Property WebPaymentCode() As String
        Get
            Return ReadText("webpaymentcode")
        End Get
        Set(ByVal value As String)
            WriteSetting("webpaymentcode", value)
        End Set
    End Property

    Public Property WebServiceKey() As String
        Get
            Return ReadText("webservicekey")
        End Get
        Set(ByVal value As String)
            WriteSetting("webservicekey", value)
        End Set
    End Property

    Public Property WorkstationId() As String
        Get
            Return ReadText("workstationid")
        End Get
        Set(ByVal value As String)
            WriteSetting("workstationid", value)
        End Set
    End Property
End Class
