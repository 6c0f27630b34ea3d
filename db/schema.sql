-- The program's SQL Server schema: the tables and columns that its plain SQL names.
-- Names built from settings use the run settings' values: database MRCPI, Environment "shop",
-- barcode prefix "dbo", customer table "customers", subscriber table "subscribers", 1x table "ONEX"
-- (key column CustomerCode), ERP table "erp_contacts" (category column "category"), loyalty sales
-- table "SALE", customer master "CMTCMF", schedule source "Schedule", log table "LOG", table
-- prefixes and suffixes empty.

-- logging and maintenance
CREATE TABLE [LOG] ([ID] int IDENTITY(1,1) PRIMARY KEY, [LEVEL] nvarchar(50), [DAT] datetime, [SOURCE] nvarchar(255), [MESSAGE] nvarchar(255));
CREATE TABLE [tbIntBOMTemp] ([Name] nvarchar(255), [FilesRecordID] nvarchar(50), [NcountTemp] decimal(18,2), [BULKID] nvarchar(50));
CREATE TABLE [EventLog] ([ID] int IDENTITY(1,1) PRIMARY KEY, [Result] nvarchar(255), [Successful] bit);
CREATE TABLE [WIZARD_USER] ([Setting] nvarchar(50), [Value] nvarchar(255));
CREATE TABLE [JOB_ORDERTASK] ([OrderTaskID] nvarchar(50), [LastExportDate] datetime);
CREATE TABLE [Schedule] ([Job] nvarchar(50), [Source_Data_NameSchedule] nvarchar(255), [Time_1] nvarchar(10), [Time_2] nvarchar(10), [Time_3] nvarchar(10), [Time_4] nvarchar(10), [Time_5] nvarchar(10), [Time_6] nvarchar(10), [Time_7] nvarchar(10), [Time_8] nvarchar(10), [Times_9] nvarchar(10));

-- web shop order staging (Environment "shop")
CREATE TABLE [shop_orders] ([id] int PRIMARY KEY, [number] nvarchar(50), [created_date] datetime, [grand_total] decimal(18,2), [shipping] decimal(18,2), [subtotal] decimal(18,2), [tax] decimal(18,2), [account_id] nvarchar(50), [status] nvarchar(50));
CREATE TABLE [shop_orders_shipping] ([order_id] int, [billing_contact_id] nvarchar(50), [shipping_contact_id] nvarchar(50));
CREATE TABLE [shop_orders_item] ([order_id] int, [product_id] int, [product_unit_price] decimal(18,2), [qty_ordered] decimal(18,2), [row_total] decimal(18,2));
CREATE TABLE [shop_products] ([id] int PRIMARY KEY, [sku] nvarchar(100), [name] nvarchar(255));
CREATE TABLE [integrator_orders_processed] ([order_id] int PRIMARY KEY, [created_date] datetime, [status] int DEFAULT 0);
CREATE TABLE [integrator_orders_processed_shop] ([order_id] int PRIMARY KEY, [created_date] datetime, [status] int DEFAULT 0);

-- Magento order import
CREATE TABLE [sales_flat_order_item] ([order_id] int, [sku] nvarchar(100), [name] nvarchar(255), [price_incl_tax] decimal(18,2), [quantity_ordered] decimal(18,2), [row_total_incl_tax] decimal(18,2));
CREATE TABLE [sales_flat_order_address] ([ID] int IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [order] ([id] int PRIMARY KEY, [number] nvarchar(50), [account] nvarchar(50), [created_date] datetime, [grand_total] decimal(18,2), [shipping] decimal(18,2), [subtotal] decimal(18,2), [tax] decimal(18,2), [status] nvarchar(50));

-- CS-Cart invoices
CREATE TABLE [cscart_orders] ([order_id] int PRIMARY KEY, [invoice_no] nvarchar(50), [invoice_date] datetime, [account] nvarchar(50), [cp_order_flag] int DEFAULT 0, [cp_order_create_date] datetime, [cp_order_invoice_action] int DEFAULT 0, [cp_order_status_id] int DEFAULT 0, [cp_order_id] nvarchar(50));
CREATE TABLE [ocorder] ([invoice_no] nvarchar(50));

-- payments
CREATE TABLE [bt_receipts] ([id] int IDENTITY(1,1) PRIMARY KEY, [id_receta] int, [sale_date] datetime, [company_id] nvarchar(50), [wsmemberid] nvarchar(50), [name] nvarchar(255), [concept] nvarchar(255), [total] decimal(18,2), [id_forma_pago] int, [fecha_envio] datetime);
CREATE TABLE [allProcedureRun] ([store_id] nvarchar(50), [import_date] datetime, [pos_payment_id] nvarchar(50), [tipo] nvarchar(50));
CREATE TABLE [paymentFailures] ([store_id] nvarchar(50), [import_date] datetime, [pos_payment_id] nvarchar(50), [tipo] nvarchar(50));

-- items, loyalty, customers
CREATE TABLE [cp_ItemWork] ([ITEMNO] nvarchar(50), [LastUpdate] datetime);
CREATE TABLE [cp_ItemWorkdbo] ([ItemNo] nvarchar(50), [LastUpdate] datetime);
CREATE TABLE [ci_ItemAttributes] ([ITEM] nvarchar(50), [attrComServPlan] nvarchar(255), [attrComingSoon] nvarchar(255), [attrDisplayinCategory] nvarchar(255), [attrDisplayonWebsite] nvarchar(255), [attrEstablishedDate] nvarchar(255), [attrExclusiveLine] nvarchar(255), [attrFreeShippingGroundUSA] nvarchar(255), [attrPersonalizedProduct] nvarchar(255), [attrPlanType] nvarchar(255), [attrRefurbished] nvarchar(255));
CREATE TABLE [ARFCPGM] ([PGMID] nvarchar(50), [PGMNM] nvarchar(255), [BONVAL] decimal(18,2), [STATUS] nvarchar(10), [ROW_TS] datetime);
CREATE TABLE [albcod] ([tab] nvarchar(10), [sales_cod_01] nvarchar(50));
CREATE TABLE [erp_contacts] ([con_num] nvarchar(50), [is_enabled] int, [category] nvarchar(50), [JN_CONCAT] nvarchar(50), [sys_num_int_2] bigint, [Long_1] bigint, [email] nvarchar(255), [first_name] nvarchar(100), [last_name] nvarchar(100), [addr1] nvarchar(255), [addr2] nvarchar(255), [addr3] nvarchar(255), [city] nvarchar(100), [zip] nvarchar(20), [country_code] nvarchar(10), [tel_1] nvarchar(50), [categ_cod] nvarchar(50), [codfid] nvarchar(50), [codicep_1] nvarchar(50), [type] nvarchar(50), [balance] decimal(18,2), [credit_line] decimal(18,2));
CREATE TABLE [CLIENT] ([Acos] nvarchar(50), [CustomerId] nvarchar(50), [Name] nvarchar(255), [TelephoneNo] nvarchar(50), [MobileNo] nvarchar(50), [CLIENT_X] nvarchar(255), [CLIENT_I] nvarchar(255), [PRIMARYCONTACTFIRSTNAME] nvarchar(100), [POTENTIAL] nvarchar(50), [CONTACT] nvarchar(255));
CREATE TABLE [CUSTTABLE] ([ACCOUNTNUM] nvarchar(50));
CREATE TABLE [CustomerTempTable] ([Id] int IDENTITY(1,1) PRIMARY KEY, [AccountNum] bigint, [CustomerType] tinyint, [Name] nvarchar(255), [TelephoneNo] nvarchar(50), [MobileNo] nvarchar(50), [FaxNo] nvarchar(50), [Website] nvarchar(255), [RowType] int, [RowCodePage] int, [RowDateCreated] datetime, [RowDateLastUpdated] datetime, [RowCreatorUID] nvarchar(50), [RowLastUpdatedUID] nvarchar(50), [RowSecurityPolicy] nvarchar(50), [RowDeletion] int, [RowOwner] nvarchar(50), [RowGUID] nvarchar(50), [POTENTIAL] nvarchar(50), [CONTACT] nvarchar(255), [CLIENT_X] nvarchar(255), [PRIMARYCONTACTFIRSTNAME] nvarchar(100), [CLIENT_Y] nvarchar(255), [CUSTTABLE_C] nvarchar(255));
CREATE TABLE [ar_cust_mast] ([cust_no] nvarchar(50));
CREATE TABLE [cst_text_file_ar] ([file_name] nvarchar(255), [create_dt] nvarchar(20), [create_tm] nvarchar(20), [load_dt] datetime, [load_tm] nvarchar(20));
CREATE TABLE [customer_detail] ([customer_no] nvarchar(50), [STAGE] nvarchar(50), [postcode] nvarchar(20), [surname] nvarchar(100), [store_code] nvarchar(50), [rv_datetime] datetime, [intended_open_date] date);
CREATE TABLE [CMTCMF] ([CUST_NO] nvarchar(50), [NORRIFEN_ID] int DEFAULT 0, [NAM] nvarchar(255), [NAM_UPR] nvarchar(255), [FST_NAM] nvarchar(100), [FST_NAM_UPR] nvarchar(100), [LST_NAM] nvarchar(100), [LST_NAM_UPR] nvarchar(100), [CUST_TYP] nvarchar(10), [ADRS_1] nvarchar(255), [ADRS_2] nvarchar(255), [ADRS_3] nvarchar(255), [CITY] nvarchar(100), [STATE] nvarchar(50), [ZIP_COD] nvarchar(20), [CNTRY] nvarchar(50), [PHONE_1] nvarchar(50), [EMAIL_ADRS_1] nvarchar(255), [SLS_REP] nvarchar(50), [STR_ID] nvarchar(50), [IS_ECOMM_CUST] nvarchar(1), [ALLOW_AR_CHRG] nvarchar(1), [ALLOW_TKTS] nvarchar(1), [NO_CR_LIM] nvarchar(1), [CUST_NAM_TYP] nvarchar(10), [EMAIL_STATEMENT] nvarchar(1), [INCLUDE_IN_MARKETING_MAILOUTS] nvarchar(1), [SHIP_VIA_COD] nvarchar(50), [SHIP_ZONE_COD] nvarchar(50), [LOY_PGM_COD] nvarchar(50), [CATEG_COD] nvarchar(50), [TERMS_COD] nvarchar(50), [PROF_ALPHA_1] nvarchar(255), [PROF_ALPHA_2] nvarchar(255), [PROF_ALPHA_3] nvarchar(255), [PROF_ALPHA_4] nvarchar(255), [PROF_ALPHA_5] nvarchar(255), [PROF_COD_1] nvarchar(50), [PROF_COD_2] nvarchar(50), [PROF_COD_3] nvarchar(50), [PROF_COD_4] nvarchar(50), [PROF_COD_5] nvarchar(50), [PROF_DAT_1] datetime, [PROF_DAT_2] datetime, [PROF_DAT_3] datetime, [PROF_DAT_4] datetime, [PROF_DAT_5] datetime, [PROF_NO_1] decimal(18,4), [PROF_NO_2] decimal(18,4), [PROF_NO_3] decimal(18,4), [PROF_NO_4] decimal(18,4), [PROF_NO_5] decimal(18,4), [AR_ACCT_NO] nvarchar(50));
CREATE TABLE [SALE] ([ID] int IDENTITY(1,1) PRIMARY KEY, [order_id] nvarchar(50), [store_id] nvarchar(50), [transaction_id] nvarchar(50), [rdm_card_id] nvarchar(50), [loy_pt_rdm_val] decimal(18,2), [descr] nvarchar(255), [rdm_val] decimal(18,2), [extra_info] nvarchar(255), [row_st] nvarchar(10), [total_loy_pt_rdm_val] decimal(18,2), [total_rdm_val] decimal(18,2), [total_add_point] decimal(18,2), [order_amount] decimal(18,2), [chto] nvarchar(50), [cash_amount] decimal(18,2), [cents] decimal(18,2), [trx_type] int);
CREATE TABLE [dbf_CS_REVERSE_TICKET] ([CZ_CUST_NO] nvarchar(50), [INVOICE_AMT] decimal(18,2), [que_status] nvarchar(10));
CREATE TABLE [ONEX] ([CustomerCode] nvarchar(50), [Cod1x] bigint DEFAULT 0, [Master_Cod] nvarchar(50), [Ref_Time] nvarchar(50), [Email_2] nvarchar(255), [ExportRows] int, [Divisa] nvarchar(10), [CurrencyCod] nvarchar(10), [Export_status] int DEFAULT 0, [Update_status] int DEFAULT 0, [ContactName] nvarchar(100), [ContactSurname] nvarchar(100), [City] nvarchar(100), [Country] nvarchar(50), [Postcode] nvarchar(20), [Province] nvarchar(50), [Telephone] nvarchar(50));
CREATE TABLE [SuspenseLocations] ([IsOnline] int);
CREATE TABLE [SuspenseUsers] ([SuspenseUserID] int, [ModifiedTime] nvarchar(50));
CREATE TABLE [EmailUsers] ([SuspenseUserID] int, [Business] int, [Export] int);

-- mailing list subscribers
CREATE TABLE [customers] ([id] int PRIMARY KEY, [customer_id] int, [email] nvarchar(255), [email_bak] nvarchar(255), [first_name] nvarchar(100), [last_name] nvarchar(100), [status] nvarchar(50), [row_ts] bigint, [changed] nvarchar(1), [mailchimp] nvarchar(1), [subscribers] nvarchar(1));
CREATE TABLE [subscribers] ([email] nvarchar(255), [first_name] nvarchar(100), [last_name] nvarchar(100), [status] nvarchar(50), [customer_id] int, [row_ts] bigint, [subscriber_source] nvarchar(50), [created_at] datetime, [updated_at] datetime, [source_updated_at] datetime, [source_pushed_at] datetime);

-- product attributes and inventory
CREATE TABLE [t_order_attribute_label_value] ([item_integration_id] nvarchar(50), [SolidColor] nvarchar(100), [AbstractColor] nvarchar(100), [StripeColor] nvarchar(100), [WebText] nvarchar(255), [Message] nvarchar(255), [BackPrintColor] nvarchar(100), [BrDate] nvarchar(50), [BrTime] nvarchar(50), [Brdetail] nvarchar(255), [Datedetail] nvarchar(255), [DayOfWeek] datetime, [GBDate] datetime, [GCondition] datetime, [GQuotemedo] datetime, [MRDate] datetime, [MRTime] nvarchar(50), [MsgBack] nvarchar(255), [MsgFront] nvarchar(255), [SDteamcolor] nvarchar(100), [GilTabode] nvarchar(100), [TeamColor] nvarchar(100), [Sagment] nvarchar(100), [Seletdesign] nvarchar(100), [Sily] nvarchar(100), [YLoc] nvarchar(50), [XLoc] nvarchar(50), [Num Front] nvarchar(50), [Back Front Str] nvarchar(255), [BackFrontStr] nvarchar(255));
CREATE TABLE [INVENTORYBYLOCATION] ([STOREID] nvarchar(50), [LOCATION] nvarchar(50), [ITEMID] nvarchar(50), [ORDERTYPEID] int, [ORDERSTATUSID] int, [INVENTORYUPDATED] datetime, [QTYONHAND] decimal(18,4), [QTYONPURCHASEORDER] decimal(18,4), [QTYONBACKORDER] decimal(18,4));

-- barcode and price tables (prefix "dbo")
CREATE TABLE [dbo_Prices] ([pScannedBarcode] nvarchar(50), [pQty] decimal(18,4), [pCostMoney] decimal(18,2), [pCostNon] decimal(18,2), [pRRPMoney] decimal(18,2), [pRRPNon] decimal(18,2), [pSupplierUnitDesc] nvarchar(255), [pQtyInCase] decimal(18,4), [CaseCostMoney] decimal(18,2), [CaseCostNon] decimal(18,2), [pVatRate] decimal(18,2), [Family] decimal(18,2), [Aisle] nvarchar(50), [Shelf] decimal(18,2), [Peg] decimal(18,2), [Location] decimal(18,2));
CREATE TABLE [dbo_OrderHist] ([ID] int IDENTITY(1,1) PRIMARY KEY, [hQty] decimal(18,4), [hOrderType] nvarchar(50), [hAction] nvarchar(50), [hAppId] nvarchar(50), [hOrderDate] datetime, [hSO] nvarchar(50), [hPO] nvarchar(50), [hBay] nvarchar(50), [hBarcode] nvarchar(50), [hSupplierProductCode] nvarchar(50), [hVerifyMethod] nvarchar(50), [hEpos] nvarchar(50), [hStatus] nvarchar(50), [hComment] nvarchar(255));
CREATE TABLE [dbo_PriceONOFF] ([pScannedBarcode] nvarchar(50), [pSynchCP] datetime, [pCCField] nvarchar(50));
CREATE TABLE [dbo_CPList] ([cpFirstName] nvarchar(100), [cpLastName] nvarchar(100), [pHoldingAppID] nvarchar(50), [pCPno] nvarchar(50));
CREATE TABLE [F9205_OrderLog] ([LineReference] nvarchar(50), [LastUpdated] datetime, [Synched] bit DEFAULT 0);

-- ERP order lines and lookups
CREATE TABLE [SALESLINE] ([SALESID] nvarchar(50), [LineNumber] nvarchar(50));
CREATE TABLE [eiLSCPItemData] ([ID] int IDENTITY(1,1) PRIMARY KEY, [order_number] nvarchar(50));
CREATE TABLE [eiLSCPOrderHeaderData] ([ID] bigint, [RequestedPickDateTime] datetime, [APISite] nvarchar(50));
CREATE TABLE [ei3PLLookup-CustomerAPI] ([CustomerAPI] nvarchar(255), [rev] nvarchar(50));
CREATE TABLE [vCP_DOS] ([PSM] nvarchar(50));
CREATE TABLE [vCP_Pickup_Behaviors] ([Company] nvarchar(100), [Workstation] nvarchar(50));
CREATE TABLE [iExecutionComment] ([ReqNo] int IDENTITY(1,1) PRIMARY KEY, [ExecutingUser] varchar(10), [State] varchar(50), [Resource] varchar(50), [LineNo] varchar(50), [Item] decimal(15,2), [Handler] varchar(50), [TimeComment] varchar(50), [User1] varchar(50), [User2] varchar(50), [Comment] varchar(255), [OutReqNo] varchar(50), [LeadName] varchar(50), [DocNo] varchar(50), [RefLineNo] varchar(50), [RefTblNo] varchar(50), [LastModified] datetime, [TimeReceived] datetime, [OrderNo] datetime, [Deleted] tinyint, [xmin] varbinary(8));

-- order and policy checks, web service transactions
CREATE TABLE [NewOrders] ([OrderNum] nvarchar(50), [OrderPolicyNum] nvarchar(50), [OrderPriceItemNum] nvarchar(50), [OrderOwnerLastName] nvarchar(100), [OrderOwnerFirstName] nvarchar(100), [OrderOwnerNamePrefix] nvarchar(20));
CREATE TABLE [Policy] ([PolicyNum] nvarchar(50), [PolicyType] nvarchar(50), [PolicyShellNum] nvarchar(50), [productnumber] nvarchar(50), [PlocyOwnerLastName] nvarchar(100), [PolicyOwnerFirstName] nvarchar(100), [PolicyOwnerNamePrefix] nvarchar(20), [PolicyPriceItemnum] nvarchar(50));
CREATE TABLE [EvdeRiaServiceTransactionOrders] ([ID] int IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [WebServiceTransactionTable] ([ID] int IDENTITY(1,1) PRIMARY KEY, [WebService] nvarchar(255), [ErrorMessage] nvarchar(max), [XMLMessage] nvarchar(max), [EasyvistaMessage] nvarchar(max), [Operation] nvarchar(50), [PurchaseOrder] nvarchar(50));
CREATE TABLE [NORRIFENPurchaseOrderTable] ([NORRIFENOrderNumber] nvarchar(50), [PurchaseOrderNumber] nvarchar(50), [PurchaseOrderLineNumber] nvarchar(50));
CREATE TABLE [ApplicationProfile] ([CustomerHierarchy] nvarchar(50), [FolderPath] nvarchar(255), [SMTPServer] nvarchar(255), [SMTPServerPort] nvarchar(10), [BodyMessage] nvarchar(max), [FilepathArchive] nvarchar(255));
CREATE TABLE [VistaTable] ([VistaId] nvarchar(50), [Title] nvarchar(255), [Status] nvarchar(1));
CREATE TABLE [BSITable] ([OrderNumber] nvarchar(50), [VistaId] nvarchar(50), [POId] nvarchar(50), [Answer] nvarchar(max), [Status] nvarchar(50));
CREATE TABLE [integration_tbl] ([Name] nvarchar(50), [Password] nvarchar(255));

-- pharmacy orders (table prefix empty)
CREATE TABLE [tbl_eorders] ([cheng_id] nvarchar(50), [bag_no] nvarchar(50), [Receipt_ID] nvarchar(50), [order_guid] nvarchar(50), [trace_number] nvarchar(50), [eorder_tot] decimal(18,2), [receivingserver] nvarchar(255), [senderserver] nvarchar(255), [processname] nvarchar(255), [messagetype] nvarchar(50), [processid] nvarchar(50), [pharid] nvarchar(50), [nhsrxno] nvarchar(50), [fileloaddatetime] datetime, [orderdatetime] datetime, [patientname] nvarchar(255), [rxstart] decimal(18,2), [rxend] decimal(18,2), [pharnameaddress] nvarchar(255), [pharnameaddresstext] nvarchar(max), [certificate] nvarchar(255), [validfromtext] nvarchar(50), [validtotext] nvarchar(50), [patid] nvarchar(50), [patusualagency] nvarchar(255), [patfhsaid] nvarchar(50), [exemptioncategory] nvarchar(50), [exempteddiagnosed] nvarchar(50), [ndisclass] nvarchar(50), [ndisnumber] nvarchar(50), [previousshortrx] nvarchar(50), [pharmacyid] varchar(50));
CREATE TABLE [tbl_eorder_items] ([cheng_id] nvarchar(50), [eorder_no] nvarchar(50), [item_no] nvarchar(50), [original_pc] nvarchar(50), [eitem_qty] decimal(18,4), [eitem_cost] decimal(18,2), [eitem_cp] decimal(18,2));
CREATE TABLE [tbl_Raw_Orders] ([RX_ID] int IDENTITY(1,1) PRIMARY KEY, [cheng_id] nvarchar(50), [original_rx_no_org] varchar(50), [original_rx_no_f7_f10] varchar(50), [PREVIOUS_SHORT_RX_1] varchar(50), [TFR_OUT_UPDATED] datetime, [eorder_tot] decimal(18,2), [tbl_amount] decimal(18,2), [tbl_amount_501_1250_Value] decimal(18,2), [tbl_amount_1250_] decimal(18,2), [tbl_generic_substitution_code] nvarchar(50), [tbl_entitlement_category_type] nvarchar(50), [tbl_concessional] nvarchar(50), [tbl_pbs_safety_net_category_type] nvarchar(50), [tbl_pbs_safety_net_concessional] nvarchar(50), [tbl_true_safety_net] nvarchar(50), [tbl_repeats_flag] nvarchar(50), [tbl_repeats_authorised] nvarchar(50), [tbl_eatem_acs] nvarchar(50), [tbl_premium_amount] decimal(18,2), [tbl_special_amount] decimal(18,2), [tbl_patient_amount] decimal(18,2), [tbl_total_amount] decimal(18,2));
