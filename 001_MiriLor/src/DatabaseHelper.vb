Partial Friend Module DatabaseHelper

    ''' <summary>
    ''' Loads every setting from row 0 of one settings table into Config at service start. Columns
    ''' read outside a Try are required. Each later column, or group of columns, has its own Try:
    ''' when the read or conversion fails, defaults are assigned and written back, so the next start
    ''' reads stored values. Some defaults also trigger one-off checks that run only on that first
    ''' start.
    ''' </summary>
    Public Sub LoadSettings()
        ' eventLog lives for the whole method. It writes the load-result entries, runs
        ' VerifyDatabase in the B2BEnabled and LogLevel fallbacks, and runs the TestConnection
        ' whose result becomes LogConnectionAvailable near the end.
        Dim eventLog As New ActivityLogger
        ' One entry object serves whichever of the INFORMATIONAL, EVENTS or ERRORS messages is
        ' written. Each branch overwrites EntryDate, Level and Message before writing, while
        ' ProcedureName stays as set once above.
        Dim log As New ActivityLogger.LogEntry

        ' EntryDate is set here and set again just before the entry is written, so the written
        ' time is the write time, not the start of the method.
        log.EntryDate = Now
        ' The same procedure name id is used for the error and detail entries further down, so all
        ' entries from this method share one procedure name.
        log.ProcedureName = StringLookup.GetString(1624670448)
        ' The Catch below is reached when ReadConfiguration throws. It is also reached when the
        ' returned object is not a SetupDataSet, because the CType then throws
        ' InvalidCastException.
        Try
            ' Success is logged at INFORMATIONAL. A failure of this read is handled by the Catch
            ' below.
            CachedTables = CType(Config.ReadConfiguration(), SetupDataSet)
            log.EntryDate = Now
            log.Level = MiriLor.LogLevel.INFORMATIONAL
            log.Message = StringLookup.GetString(1624670438)
            eventLog.WriteEntry(log)
        Catch ex As Exception
            ' The second read and Terminate run only when the application directory is writable.
            ' Otherwise the error is logged and execution goes on with the value CachedTables
            ' already holds; with none held, the error is rethrown.
            If DiagnosticsHelper.IsApplicationDirectoryWritable() Then
                ' This second read has no Try of its own. If it fails as well, the exception
                ' leaves LoadSettings, and neither the EVENTS entry nor Terminate is reached.
                CachedTables = CType(Config.ReadConfiguration(), SetupDataSet)
                log.EntryDate = Now
                log.Level = MiriLor.LogLevel.EVENTS
                log.Message = StringLookup.GetString(1624670403)
                eventLog.WriteEntry(log)
                ' Terminate is called after the EVENTS entry is written, so the entry is recorded
                ' first.
                OrderArchive.Terminate(0)
            Else
                log.EntryDate = Now
                log.Level = MiriLor.LogLevel.ERRORS
                ' ex.ToString() puts the exception type, message, stack trace and any inner
                ' exceptions into the entry, so the ERRORS entry carries the full detail of the
                ' failed read.
                log.Message = ex.ToString()
                eventLog.WriteEntry(log)
                ' Throw with no operand rethrows the caught exception and keeps its original stack
                ' trace. When CachedTables already holds a dataset from an earlier load, every
                ' setting below is read from that older data instead.
                If CachedTables Is Nothing Then Throw
            End If
        End Try
        ' The columns from here through PriceField are read without a Try. A missing row, a missing
        ' column or a value that cannot be converted throws out of LoadSettings, and none of the
        ' defaults below are applied.
        Config.ConfigurationDate = CDate(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737647)))
        ' CStr throws InvalidCastException on a database NULL (DBNull). A null in any of these
        ' required columns therefore ends LoadSettings, just as a missing column does.
        Config.ServerName = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737629)))
        ' ServerName and DatabaseName are only combined into ConnectionString by
        ' BuildConnectionString after every other setting has loaded.
        Config.DatabaseName = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737586)))
        Config.InstanceName = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737558)))
        ' CompanyKey is used twice more. It is passed to QueryRawValue to obtain CompanyCode, and
        ' it is written back through SaveCredentials when the password has to be encrypted.
        Config.CompanyKey = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737543)))
        Config.LoginName = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737780)))
        ' EncryptedPassword holds the stored text exactly as read. The Try further down decides
        ' whether that text is already in encrypted form.
        Config.EncryptedPassword = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737767)))
        Config.StoreId = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737738)))
        Config.StoreLogin = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737383)))
        Config.StorePassword = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737364)))
        Config.Text4 = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737337)))
        ' The web key sent to MRCPIAPIV2 (BelviLio's DataAccess2.SettingsFilePath).
        cgr = Config.GetWebServiceKey()
        ' CInt rounds a fractional stored value to the nearest whole number, with halves going to
        ' the even neighbour, so 2.5 becomes 2 and 3.5 becomes 4. Values outside the Integer range
        ' throw OverflowException.
        Config.DataLoadInterval = CInt(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737319)))
        ' The 700 check below runs on the value after rounding. A stored 699.6 becomes 700 and is
        ' kept, while 699.4 becomes 699 and is then raised to 1500.
        Config.MaximumLogEntries = CInt(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737288)))
        ' Values below 700 become 1500, for example 500 becomes 1500 while 700 is kept. The
        ' corrected value is only held in memory and is not saved back.
        If Config.MaximumLogEntries < 700 Then Config.MaximumLogEntries = 1500
        ' CBool takes a Boolean column value directly. A number gives False for 0 and True for any
        ' other value, and text must convert to a Boolean or a number or the call throws.
        Config.OrdersEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737514)))
        ' The values from OrdersEnabled through DefaultLocation are passed back unchanged to
        ' SaveOrderDefaults when the UseWebTicketNumbers column cannot be read.
        Config.StationId = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737502)))
        Config.DrawerId = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737484)))
        Config.DefaultPaymentCode = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737469)))
        Config.SalesRep = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737453)))
        Config.CurrencyCode = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737436)))
        Config.TaxCode = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737410)))
        Config.DefaultLocation = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737149)))
        ' PriceField is read only here. It is reused as the first argument of SavePriceSettings
        ' when the group below falls back to defaults.
        Config.PriceField = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737722)))
        ' These three columns form one group. If any of them fails, all three are reset to
        ' defaults and saved together, which overwrites values that were read without error.
        Try
            ' CStr and CBool throw on DBNull just as a missing column does. A NULL stored in any
            ' one of these three columns therefore also resets the whole group.
            Config.SalePriceField = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737702)))
            Config.PlannedPromotionsEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737687)))
            Config.BarcodeType = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737669)))
        Catch
            Config.SalePriceField = String.Empty
            ' The True default matters later. Together with AlternateStockUnitEnabled being True,
            ' it causes the ERRORS entry that is written after loading.
            Config.PlannedPromotionsEnabled = True
            Config.BarcodeType = StringLookup.GetString(1624737384)
            ' PriceField comes from the required block above, so the saved group keeps the stored
            ' PriceField alongside the new defaults.
            Config.SavePriceSettings(Config.PriceField, Config.SalePriceField, Config.PlannedPromotionsEnabled, Config.BarcodeType)
        End Try
        Try
            ' This block must run before the UseWebTicketNumbers block, because SaveOrderDefaults
            ' passes Config.ImportType. Keeping this order gives that call either the stored value
            ' or the default, never an unset one.
            Config.ImportType = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737132)))
        Catch
            ' This default is not saved on its own. It reaches storage only through SaveOrderDefaults
            ' when the UseWebTicketNumbers column is also missing.
            Config.ImportType = StringLookup.GetString(1624737116)
        End Try
        ' A missing UseWebTicketNumbers also resets AutoImport and LiabilityPaymentCode and saves a large group that includes
        ' ImportType and values from the required block.
        Try
            ' Any failure here, a NULL value included, takes the Catch. That Catch saves the whole
            ' order group, not just this column.
            Config.UseWebTicketNumbers = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737097)))
        Catch
            Config.UseWebTicketNumbers = False
            ' AutoImport and LiabilityPaymentCode are read again further down, which replaces these values whenever
            ' those columns exist.
            Config.AutoImport = True
            Config.LiabilityPaymentCode = String.Empty
            ' GiftCardPaymentCode is read only further down, so this call passes whatever Config.GiftCardPaymentCode holds
            ' at this point.
            Config.SaveOrderDefaults(Config.OrdersEnabled, Config.StationId, Config.DrawerId, Config.DefaultPaymentCode, Config.SalesRep, Config.CurrencyCode, Config.TaxCode, Config.DefaultLocation, Config.ImportType, Config.UseWebTicketNumbers, Config.AutoImport, Config.LiabilityPaymentCode, Config.GiftCardPaymentCode)
        End Try
        ' The stored password is expected in encrypted form. If decryption throws, the stored
        ' value is treated as plain text.
        Try
            ' The plain result goes into Password. When decryption succeeds,
            ' Config.EncryptedPassword is left exactly as it was stored.
            Password = DecryptValue(Config.EncryptedPassword)
        Catch
            ' The value is encrypted before SaveCredentials runs, so only the encrypted form is
            ' written back, together with the instance, company key and login read above.
            Config.EncryptedPassword = EncryptValue(Config.EncryptedPassword)
            ' SaveCredentials runs before the second DecryptValue, so the encrypted form is
            ' already stored even if that decryption then throws.
            Config.SaveCredentials(Config.InstanceName, Config.CompanyKey, Config.LoginName, Config.EncryptedPassword)
            ' This decryption is outside a Try. If it fails on the newly encrypted value, the
            ' exception leaves LoadSettings.
            Password = DecryptValue(Config.EncryptedPassword)
        End Try
        ' From here on the same pattern repeats: each Try reads one column or a related group, and
        ' its Catch assigns defaults and calls the matching Save method. Because CStr and CBool
        ' throw on DBNull, a NULL in an existing column also takes the Catch and is overwritten
        ' with the default.
        Try
            Config.SpecialCardType = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737086)))
        Catch
            ' SpecialCardType and SpecialCardField are separate blocks, so a missing type column
            ' does not reset a stored field value, and the other way round.
            Config.SpecialCardType = StringLookup.GetString(1624737068)
            ' The Save calls in these Catch blocks have no Try of their own. If a Save throws, the
            ' exception leaves LoadSettings, and every setting after that point stays unloaded for
            ' this start.
            Config.SaveSpecialCardType(Config.SpecialCardType)
        End Try
        Try
            Config.SpecialCardField = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737051)))
        Catch
            Config.SpecialCardField = StringLookup.GetString(1624737036)
            Config.SaveSpecialCardField(Config.SpecialCardField)
        End Try
        Try
            Config.ShippingEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737267)))
        Catch
            Config.ShippingEnabled = False
            Config.SaveShippingEnabled(Config.ShippingEnabled)
        End Try
        Try
            Config.HtmlDescriptions = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737249)))
        Catch
            Config.HtmlDescriptions = False
            Config.SaveHtmlDescriptions(Config.HtmlDescriptions)
        End Try
        Try
            ' SmtpPort is read with CStr, so a numeric column value such as 25 is held as the text
            ' "25". Nothing here checks that it is a usable port number.
            Config.SmtpHost = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737238)))
            Config.SmtpPort = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737201)))
            Config.EmailTo = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737177)))
            Config.EmailFrom = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737162)))
            Config.SmtpEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737157)))
            Config.EmailOnSuccess = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736874)))
            Config.EmailOnFailure = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736861)))
        Catch
            ' A failure on any one of the seven columns resets all seven. Stored recipient and
            ' sender addresses become empty strings, and email is switched off together with both
            ' notification flags.
            Config.SmtpHost = StringLookup.GetString(1624737217)
            Config.SmtpPort = StringLookup.GetString(1624737184)
            Config.EmailTo = String.Empty
            Config.EmailFrom = String.Empty
            Config.SmtpEnabled = False
            Config.EmailOnSuccess = False
            Config.EmailOnFailure = False
            Config.SaveEmailSettings(Config.SmtpHost, Config.SmtpPort, Config.EmailTo, Config.EmailFrom, Config.SmtpEnabled, Config.EmailOnSuccess, Config.EmailOnFailure)
        End Try
        Try
            ' MiscChargeCode and MiscChargeTaxable are read in separate blocks, so a missing
            ' taxable column leaves the stored charge code in place.
            Config.MiscChargeCode = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736839)))
        Catch
            Config.MiscChargeCode = StringLookup.GetString(1624736810)
            Config.SaveMiscChargeCode(Config.MiscChargeCode)
        End Try
        Try
            Config.MiscChargeTaxable = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736611)))
        Catch
            Config.MiscChargeTaxable = False
            Config.SaveMiscChargeTaxable(Config.MiscChargeTaxable)
        End Try
        Try
            Config.InventoryByLocationEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736802)))
        Catch
            Config.InventoryByLocationEnabled = False
            Config.SaveInventoryByLocationEnabled(Config.InventoryByLocationEnabled)
        End Try
        Try
            ' DetailedLogging decides whether the DEBUGGING dump of settings near the end of this
            ' method is written. With the False default, that dump is skipped on the start that
            ' adds the column.
            Config.DetailedLogging = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736788)))
        Catch
            Config.DetailedLogging = False
            Config.SaveDetailedLogging(Config.DetailedLogging)
        End Try
        Try
            Config.Flag13 = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737019)))
        Catch
            Config.Flag13 = False
            Config.SaveFlag13(Config.Flag13)
        End Try
        Try
            ' This read overwrites the True assigned in the UseWebTicketNumbers Catch whenever the
            ' AutoImport column can be read.
            Config.AutoImport = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624737000)))
        Catch
            ' When both UseWebTicketNumbers and AutoImport are missing, True is saved twice: once
            ' inside SaveOrderDefaults and again here through SaveAutoImport.
            Config.AutoImport = True
            Config.SaveAutoImport(Config.AutoImport)
        End Try
        Try
            Config.SingleDrawer = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736985)))
        Catch
            Config.SingleDrawer = True
            Config.SaveSingleDrawer(Config.SingleDrawer)
        End Try
        Try
            Config.ItemDescriptionField = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736972)))
        Catch
            Config.ItemDescriptionField = StringLookup.GetString(1624736944)
            Config.SaveItemDescriptionField(Config.ItemDescriptionField)
        End Try
        Try
            Config.OrderPaymentsEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736940)))
        Catch
            Config.OrderPaymentsEnabled = True
            Config.SaveOrderPaymentsEnabled(Config.OrderPaymentsEnabled)
        End Try
        Try
            Config.CatalogName = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736912)))
        Catch
            Config.CatalogName = StringLookup.GetString(1624736902)
            Config.SaveCatalogName(Config.CatalogName)
        End Try
        Try
            Config.GiftCardsEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736626)))
        Catch
            Config.GiftCardsEnabled = False
            ' SaveGiftCardsEnabled runs before CheckSchemaVersion. The default is therefore stored
            ' even if the check throws and ends LoadSettings, so the next start reads the column
            ' and does not repeat the check.
            Config.SaveGiftCardsEnabled(Config.GiftCardsEnabled)
            ' CheckSchemaVersion runs only on a start where the GiftCardsEnabled column cannot be read,
            ' normally once, because the saved default makes later reads succeed.
            CheckSchemaVersion()
        End Try
        Try
            ' When UseWebTicketNumbers was also missing, this Catch saves the empty string a
            ' second time, after SaveOrderDefaults already stored the same value.
            Config.LiabilityPaymentCode = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736599)))
        Catch
            Config.LiabilityPaymentCode = String.Empty
            Config.SaveLiabilityPaymentCode(Config.LiabilityPaymentCode)
        End Try
        Try
            ' Only from this point does Config.GiftCardPaymentCode hold the stored or default
            ' value. Any code earlier in this method saw whatever value it held before.
            Config.GiftCardPaymentCode = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736697)))
        Catch
            Config.GiftCardPaymentCode = String.Empty
            Config.SaveGiftCardPaymentCode(Config.GiftCardPaymentCode)
        End Try
        Try
            Config.CustomSelectEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736572)))
            Config.CustomItemSelect = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736551)))
            Config.CustomGriddedSelect = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736759)))
        Catch
            Config.CustomSelectEnabled = False
            Config.CustomItemSelect = StringLookup.GetString(1624736526)
            Config.CustomGriddedSelect = StringLookup.GetString(1624736733)
            Config.SaveCustomSelects(Config.CustomSelectEnabled, Config.CustomItemSelect, Config.CustomGriddedSelect)
        End Try
        Try
            Config.B2BEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736687)))
        Catch
            Config.B2BEnabled = False
            ' The default is saved before the database checks, as in the GiftCardsEnabled block.
            ' An exception from any check still leaves the column filled, so the checks are not
            ' repeated on later starts.
            Config.SaveB2BEnabled(Config.B2BEnabled)
            ' These database access checks run only when the B2BEnabled column cannot be read. Once
            ' the default is saved, later starts skip them.
            OrderSyncService.CheckDatabaseAccess()
            ' Any values these calls return are discarded here. Only their side effects and
            ' exceptions matter to LoadSettings, and an exception from one call skips the calls
            ' after it.
            OrderSyncJob.CanConnectToDatabase()
            CustomerSync.CanConnectToDatabase()
            OrderSyncModule2.CanConnectToDatabase()
            ' This call runs on the eventLog instance created at the top of the method.
            eventLog.VerifyDatabase()
            PaymentProcessor.TestDatabaseConnection()
        End Try
        Try
            Config.PaymentCodesEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736668)))
        Catch
            Config.PaymentCodesEnabled = False
            Config.SavePaymentCodesEnabled(Config.PaymentCodesEnabled)
        End Try
        Try
            ' OrderDate is held as text through CStr and is not converted to a date here.
            Config.OrderDate = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736640)))
        Catch
            Config.OrderDate = StringLookup.GetString(1624736371)
            Config.SaveOrderDate(Config.OrderDate)
        End Try
        Try
            Config.MiscChargeFeeCode = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736367)))
        Catch
            ' This uses the same string id as the MiscChargeCode default, so both settings start with the
            ' same value.
            Config.MiscChargeFeeCode = StringLookup.GetString(1624736810)
            Config.SaveMiscChargeFeeCode(Config.MiscChargeFeeCode)
        End Try
        Try
            ' The stored value is cast to the LogLevel enum. A missing or unconvertible value
            ' falls back to EVENTS.
            Config.LogLevel = CType(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736337)), MiriLor.LogLevel)
        Catch
            ' SaveLogLevel receives the enum value. On later starts, the read above turns the
            ' stored value back into the enum with CType.
            Config.LogLevel = MiriLor.LogLevel.EVENTS
            Config.SaveLogLevel(Config.LogLevel)
            ' VerifyDatabase runs again here, only on the start that adds the LogLevel column
            ' value.
            eventLog.VerifyDatabase()
        End Try
        Try
            Config.ServiceEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736312)))
        Catch
            Config.ServiceEnabled = True
            Config.SaveServiceEnabled(Config.ServiceEnabled)
        End Try
        Try
            ' PreCommitEnabled and PreCommitProcedure are saved by one call. A missing procedure
            ' column therefore also switches the enabled flag off, and the post-commit pair below
            ' behaves the same way.
            Config.PreCommitEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736301)))
            Config.PreCommitProcedure = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736276)))
        Catch
            Config.PreCommitEnabled = False
            Config.PreCommitProcedure = StringLookup.GetString(1624736506)
            Config.SavePreCommitProcedure(Config.PreCommitEnabled, Config.PreCommitProcedure)
        End Try
        Try
            Config.PostCommitEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736481)))
            Config.PostCommitProcedure = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736457)))
        Catch
            Config.PostCommitEnabled = False
            Config.PostCommitProcedure = StringLookup.GetString(1624736444)
            Config.SavePostCommitProcedure(Config.PostCommitEnabled, Config.PostCommitProcedure)
        End Try
        Try
            Config.PriceOverrideCode = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736408)))
        Catch
            Config.PriceOverrideCode = String.Empty
            Config.SavePriceOverrideCode(Config.PriceOverrideCode)
        End Try
        Try
            Config.BusinessNameEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736396)))
        Catch
            Config.BusinessNameEnabled = False
            Config.SaveBusinessNameEnabled(Config.BusinessNameEnabled)
        End Try
        Try
            ' The enabled flag and the quantity field name are reset as a pair. A stored field
            ' name is lost whenever the flag column fails, and the flag is lost whenever the field
            ' column fails.
            Config.NonInventoryEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736106)))
            Config.NonInventoryQuantityField = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736095)))
        Catch
            Config.NonInventoryEnabled = False
            Config.NonInventoryQuantityField = StringLookup.GetString(1624736065)
            Config.SaveNonInventorySettings(Config.NonInventoryEnabled, Config.NonInventoryQuantityField)
        End Try
        Try
            ' A failure on either column disables the price check and also clears a stored
            ' customer id.
            Config.PriceCheckEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736049)))
            Config.PriceCheckCustomerId = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736030)))
        Catch
            Config.PriceCheckEnabled = False
            Config.PriceCheckCustomerId = String.Empty
            Config.SavePriceCheckSettings(Config.PriceCheckEnabled, Config.PriceCheckCustomerId)
        End Try
        Try
            Config.NewItemPriority = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736001)))
        Catch
            Config.NewItemPriority = True
            Config.SaveNewItemPriority(Config.NewItemPriority)
        End Try
        Try
            Config.UseOrderIdAsReference = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736235)))
        Catch
            Config.UseOrderIdAsReference = False
            Config.SaveUseOrderIdAsReference(Config.UseOrderIdAsReference)
        End Try
        Try
            Config.GiftCardCode = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736217)))
        Catch
            Config.GiftCardCode = String.Empty
            Config.SaveGiftCardCode(Config.GiftCardCode)
        End Try
        Try
            Config.ItemProfileEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736205)))
        Catch
            Config.ItemProfileEnabled = False
            Config.SaveItemProfileEnabled(Config.ItemProfileEnabled)
        End Try
        Try
            Config.GiftCardPinEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736181)))
        Catch
            Config.GiftCardPinEnabled = False
            Config.SaveGiftCardPinEnabled(Config.GiftCardPinEnabled)
        End Try
        Try
            Config.ConfirmOrders = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736158)))
        Catch
            Config.ConfirmOrders = True
            Config.SaveConfirmOrders(Config.ConfirmOrders)
        End Try
        Try
            Config.CallBackEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624736130)))
        Catch
            Config.CallBackEnabled = True
            Config.SaveCallBackEnabled(Config.CallBackEnabled)
        End Try
        Try
            Config.MultiInventoryEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624735858)))
        Catch
            Config.MultiInventoryEnabled = True
            Config.SaveMultiInventoryEnabled(Config.MultiInventoryEnabled)
        End Try
        Try
            Config.AbbreviateStates = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624735842)))
        Catch
            Config.AbbreviateStates = False
            Config.SaveAbbreviateStates(Config.AbbreviateStates)
        End Try
        Try
            ' The two description fields reset together, each to its own default string id.
            Config.DescriptionField3 = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624735828)))
            Config.DescriptionField4 = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624735784)))
        Catch
            Config.DescriptionField3 = StringLookup.GetString(1624735813)
            Config.DescriptionField4 = StringLookup.GetString(1624735769)
            Config.SaveDescriptionFields(Config.DescriptionField3, Config.DescriptionField4)
        End Try
        Try
            ' The CInt rounding described for DataLoadInterval applies here too, so a stored 6.5
            ' becomes 6.
            Config.B2BHistoryMonths = CInt(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624735756)))
        Catch
            Config.B2BHistoryMonths = 6
            ' The default is saved as a Short, while Config.B2BHistoryMonths holds it as an Integer.
            Config.SaveB2BHistoryMonths(CShort(Config.B2BHistoryMonths))
        End Try
        Try
            Config.AlternateStockUnitEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624735984)))
            ' Because the default is False, a start that adds this group cannot trigger the ERRORS
            ' entry that is written when both this flag and PlannedPromotionsEnabled are True.
            Config.AlternateStockLabel = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624735975)))
        Catch
            Config.AlternateStockUnitEnabled = False
            Config.AlternateStockLabel = StringLookup.GetString(1624735947)
            Config.SaveAlternateStockUnit(Config.AlternateStockUnitEnabled, Config.AlternateStockLabel)
        End Try
        Try
            Config.CustomerType = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624735940)))
        Catch
            Config.CustomerType = StringLookup.GetString(1624735925)
            Config.SaveCustomerType(Config.CustomerType)
        End Try
        Try
            Config.NextCustomerNumberEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624735917)))
        Catch
            Config.NextCustomerNumberEnabled = False
            Config.SaveNextCustomerNumberEnabled(Config.NextCustomerNumberEnabled)
        End Try
        Try
            Config.ItemCost = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624735882)))
        Catch
            Config.ItemCost = StringLookup.GetString(1624751995)
            Config.SaveItemCost(Config.ItemCost)
        End Try
        Try
            ' All three loyalty values are reset and saved together. A missing program-code column
            ' therefore also switches off both loyalty flags.
            Config.LoyaltyEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751982)))
            Config.NewCustomerLoyaltyEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751953)))
            Config.LoyaltyProgramCode = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751923)))
        Catch
            Config.LoyaltyEnabled = False
            Config.NewCustomerLoyaltyEnabled = False
            Config.LoyaltyProgramCode = StringLookup.GetString(1624751902)
            Config.SaveLoyaltySettings(Config.LoyaltyEnabled, Config.NewCustomerLoyaltyEnabled, Config.LoyaltyProgramCode)
        End Try
        Try
            Config.UidV2Enabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751893)))
        Catch
            Config.UidV2Enabled = False
            Config.SaveUidV2Enabled(Config.UidV2Enabled)
        End Try
        Try
            Config.CheckUpdateHistory = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624752120)))
        Catch
            Config.CheckUpdateHistory = False
            Config.SaveCheckUpdateHistory(Config.CheckUpdateHistory)
        End Try
        Try
            Config.UserBeforeAfterEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624752098)))
        Catch
            Config.UserBeforeAfterEnabled = False
            Config.SaveUserBeforeAfterEnabled(Config.UserBeforeAfterEnabled)
        End Try
        Try
            ' LoyaltyRedeemEnabled decides whether CachedItems is loaded or cleared near the end
            ' of this method.
            Config.LoyaltyRedeemEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624752079)))
        Catch
            Config.LoyaltyRedeemEnabled = False
            Config.SaveLoyaltyRedeemEnabled(Config.LoyaltyRedeemEnabled)
        End Try
        Try
            Config.LoyaltyPayCode = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624752042)))
        Catch
            Config.LoyaltyPayCode = String.Empty
            Config.SaveLoyaltyPayCode(Config.LoyaltyPayCode)
        End Try
        Try
            ' MultiStoreEnabled decides whether the CustomerLookup refresh at the end runs. With
            ' the False default, the refresh does not run on the start that adds the column.
            Config.MultiStoreEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624752029)))
        Catch
            Config.MultiStoreEnabled = False
            Config.SaveMultiStoreEnabled(Config.MultiStoreEnabled)
        End Try
        Try
            Config.CustomerByCategoryEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624752005)))
            Config.CustomerCategory = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751724)))
        Catch
            Config.CustomerByCategoryEnabled = False
            Config.CustomerCategory = String.Empty
            Config.SaveCustomerCategory(Config.CustomerByCategoryEnabled, Config.CustomerCategory)
            ' These two checks run only when the CustomerByCategoryEnabled group is missing. The same checks also run
            ' just below whenever the matching flag is not set, so on such a start they can run
            ' twice.
            CustomerSyncJob.IsDatabaseReachable()
            OrderSyncModule.CanConnectToDatabase()
        End Try
        ' When IsSyncFlagSet returns False, IsDatabaseReachable runs on every start, not only on
        ' the first one.
        If Not CustomerSyncJob.IsSyncFlagSet() Then
            CustomerSyncJob.IsDatabaseReachable()
        End If
        ' The same holds for OrderSyncModule: unless IsFlagSet returns True, CanConnectToDatabase
        ' runs on every start.
        If Not OrderSyncModule.IsFlagSet() Then
            OrderSyncModule.CanConnectToDatabase()
        End If
        Try
            ' The start and end times are kept as text. Nothing here parses them or checks that
            ' the start comes before the end.
            Config.ImportOrdersByTime = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751699)))
            Config.ImportTimeStart = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751685)))
            Config.ImportTimeEnd = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751644)))
        Catch
            Config.ImportOrdersByTime = False
            ' ImportTimeStart and ImportTimeEnd get the same default string id.
            Config.ImportTimeStart = StringLookup.GetString(1624751648)
            Config.ImportTimeEnd = StringLookup.GetString(1624751648)
            Config.SaveImportTimeWindow(Config.ImportOrdersByTime, Config.ImportTimeStart, Config.ImportTimeEnd)
        End Try
        Try
            Config.AutoCreateItems = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751621)))
            Config.NewItemTemplate = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751849)))
        Catch
            Config.AutoCreateItems = False
            Config.NewItemTemplate = String.Empty
            Config.SaveNewItemSettings(Config.AutoCreateItems, Config.NewItemTemplate)
        End Try
        Try
            Config.UseSalesRep = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751827)))
        Catch
            Config.UseSalesRep = False
            Config.SaveUseSalesRep(Config.UseSalesRep)
        End Try
        Try
            Config.LookupCustomerByPhone = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751812)))
        Catch
            Config.LookupCustomerByPhone = False
            Config.SaveLookupCustomerByPhone(Config.LookupCustomerByPhone)
        End Try
        Try
            ' CInt rounding applies to a stored fractional value, so 20.5 becomes 20. When the
            ' column is missing, 20 is used and saved.
            Config.BatchUpdateSize = CInt(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751790)))
        Catch
            Config.BatchUpdateSize = 20
            Config.SaveBatchUpdateSize(Config.BatchUpdateSize)
        End Try
        Try
            ' A stored Date value is taken as it is. Only a stored string goes through the
            ' culture-dependent parse.
            Config.GiftCardDateFilter = CDate(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751766)))
        Catch
            ' The default date is parsed from a string with CDate, which uses the current culture,
            ' so how the string is read depends on the machine's regional settings.
            Config.GiftCardDateFilter = CDate(StringLookup.GetString(1624751480))
            Config.SaveGiftCardDateFilter(Config.GiftCardDateFilter)
        End Try
        Try
            Config.UseCustomerTemplate = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751465)))
            Config.CustomerTemplateId = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751445)))
        Catch
            Config.UseCustomerTemplate = False
            Config.CustomerTemplateId = String.Empty
            Config.SaveCustomerTemplate(Config.UseCustomerTemplate, Config.CustomerTemplateId)
        End Try
        Try
            Config.ProfitCenterEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751421)))
        Catch
            Config.ProfitCenterEnabled = False
            Config.SaveProfitCenterEnabled(Config.ProfitCenterEnabled)
        End Try
        Try
            Config.RestApi = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751387)))
        Catch
            Config.RestApi = StringLookup.GetString(1624751370)
            Config.SaveRestApi(Config.RestApi)
        End Try
        Try
            Config.CustomerLastSaleDateFilter = CDate(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751601)))
        Catch
            ' This uses the same string id and culture-dependent CDate parse as the GiftCardDateFilter default.
            Config.CustomerLastSaleDateFilter = CDate(StringLookup.GetString(1624751480))
            Config.SaveCustomerLastSaleDateFilter(Config.CustomerLastSaleDateFilter)
        End Try
        Try
            Config.CustomItemAttributesEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751571)))
        Catch
            Config.CustomItemAttributesEnabled = False
            Config.SaveCustomItemAttributesEnabled(Config.CustomItemAttributesEnabled)
        End Try
        Try
            Config.PickupShipMethodEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751551)))
            Config.PickupShipMethod = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751519)))
        Catch
            Config.PickupShipMethodEnabled = False
            Config.PickupShipMethod = String.Empty
            Config.SavePickupShipMethod(Config.PickupShipMethodEnabled, Config.PickupShipMethod)
        End Try
        Try
            Config.ShortStockBinEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751230)))
            Config.ShortStockBin = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751205)))
        Catch
            Config.ShortStockBinEnabled = False
            Config.ShortStockBin = String.Empty
            Config.SaveShortStockBin(Config.ShortStockBinEnabled, Config.ShortStockBin)
        End Try
        Try
            Config.NoPaymentMethodEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751171)))
            Config.NoPaymentMethod = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751151)))
        Catch
            Config.NoPaymentMethodEnabled = False
            Config.NoPaymentMethod = String.Empty
            Config.SaveNoPaymentMethod(Config.NoPaymentMethodEnabled, Config.NoPaymentMethod)
        End Try
        Try
            Config.AllowIncompleteOrders = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751114)))
        Catch
            Config.AllowIncompleteOrders = False
            Config.SaveAllowIncompleteOrders(Config.AllowIncompleteOrders)
        End Try
        Try
            Config.EmailMarketingEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751350)))
            Config.EmailMarketingOnly = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751315)))
            Config.EmailMarketingAddCustomers = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751294)))
        Catch
            Config.EmailMarketingEnabled = False
            Config.EmailMarketingOnly = False
            Config.EmailMarketingAddCustomers = False
            Config.SaveEmailMarketingSettings(Config.EmailMarketingEnabled, Config.EmailMarketingOnly, Config.EmailMarketingAddCustomers)
            If Config.EmailMarketingEnabled Then
                Call New SubscriberSyncService().TestConnection()
            End If
        End Try
        Try
            ' A NULL in this column also takes the Catch. That saves False and runs the connection
            ' test again on that start.
            Config.SendCompletedOrders = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751257)))
        Catch
            Config.SendCompletedOrders = False
            Config.SaveSendCompletedOrders(Config.SendCompletedOrders)
            ' OrderSyncJob2.TestConnection runs only on a start where SendCompletedOrders cannot
            ' be read, and only after the False default has been saved.
            OrderSyncJob2.TestConnection()
        End Try
        Try
            ' Each line is read flag first, then item. SaveShipAndFeeLines takes each item before
            ' its flag instead: ShipLineItem, ShipLineEnabled, MiscFeeLineItem,
            ' MiscFeeLineEnabled.
            Config.ShipLineEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624751239)))
            Config.ShipLineItem = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624750953)))
            Config.MiscFeeLineEnabled = CBool(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624750940)))
            Config.MiscFeeLineItem = CStr(CachedTables.TableCollection(StringLookup.GetString(1624737651)).Rows(0)(StringLookup.GetString(1624750917)))
        Catch
            Config.ShipLineEnabled = False
            Config.ShipLineItem = String.Empty
            Config.MiscFeeLineEnabled = False
            Config.MiscFeeLineItem = String.Empty
            Config.SaveShipAndFeeLines(Config.ShipLineItem, Config.ShipLineEnabled, Config.MiscFeeLineItem, Config.MiscFeeLineEnabled)
        End Try
        Try
            ' Takes the code of the first PayCodeTable row. An empty table or any failure leaves
            ' DefaultCode as Nothing, so users of DefaultCode have to allow for Nothing.
            DefaultCode = CachedTables.PayCodeTable(0).Code
        Catch
            DefaultCode = Nothing
        End Try
        ' These steps run only after every setting has a value, because they use the loaded
        ' server, database and company key.
        PermissionGranter.Grant()
        ' LogConnectionAvailable keeps the result of TestConnection on the same eventLog used
        ' throughout the method. This runs after PermissionGranter.Grant has returned.
        LogConnectionAvailable = eventLog.TestConnection()
        ' ConnectionString is assigned here, before QueryRawValue runs on the next line.
        ConnectionString = Config.BuildConnectionString(Config.ServerName, Config.DatabaseName)
        ' CompanyCode is used again in the detailed log through CompanyCode.ToString().
        CompanyCode = QueryRawValue(Config.CompanyKey)
        Dim session As New SessionContext()
        Dim sessionOptions As New SessionContext.SessionOptions()
        ' CurrentUserName is taken from the name of the session's current user, which
        ' GetCurrentUser returns.
        CurrentUserName = session.GetCurrentUser().GetName()
        VersionPrefix = GetVersionPrefix()
        ' Both operands are Boolean, so And gives the same result as AndAlso here. An ERRORS entry
        ' is written when both AlternateStockUnitEnabled and PlannedPromotionsEnabled are True.
        If Config.AlternateStockUnitEnabled And Config.PlannedPromotionsEnabled Then
            ' A separate logger and entry are created here, so the top-level log entry keeps its
            ' last values. ProcedureName uses the same string id as the entries at the top.
            Dim errorLog As New ActivityLogger
            Dim errorEntry As New ActivityLogger.LogEntry
            errorEntry.EntryDate = Now
            errorEntry.Level = MiriLor.LogLevel.ERRORS
            errorEntry.ProcedureName = StringLookup.GetString(1624670448)
            errorEntry.Message = StringLookup.GetString(1624670370)
            errorLog.WriteEntry(errorEntry)
        End If
        ' One entry object is reused for every setting. Only Message changes between writes, and
        ' EntryDate stays the time set once below.
        If Config.DetailedLogging Then
            Dim settingLog As New ActivityLogger
            Dim settingEntry As New ActivityLogger.LogEntry
            settingEntry.EntryDate = Now
            settingEntry.Level = MiriLor.LogLevel.DEBUGGING
            settingEntry.ProcedureName = StringLookup.GetString(1624670448)
            ' The configuration date is written in the current culture's short date format.
            settingEntry.Message = StringLookup.GetString(1624686439) & Config.ConfigurationDate.ToShortDateString()
            ' Each WriteEntry call writes the entry with whatever Message it holds at that moment.
            ' Message must therefore be set before each write; swapping a pair would log a value
            ' under the previous label.
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686400) & Config.ServerName
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686377) & Config.DatabaseName
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686358) & Config.InstanceName
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686578) & Config.CompanyKey
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686558) & Config.LoginName
            settingLog.WriteEntry(settingEntry)
            ' This line runs after the password Try above. When a plain-text value was found
            ' there, the newly encrypted form is what appears here.
            settingEntry.Message = StringLookup.GetString(1624686532) & Config.EncryptedPassword
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686502) & Config.StoreId
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686477) & Config.StoreLogin
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686185) & Config.Text4
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686146) & Config.DataLoadInterval.ToString()
            settingLog.WriteEntry(settingEntry)
            ' The value is logged after the 700 check, so a stored 500 appears here as 1500.
            settingEntry.Message = StringLookup.GetString(1624686133) & Config.MaximumLogEntries.ToString()
            settingLog.WriteEntry(settingEntry)
            ' Boolean.ToString() gives "True" or "False", so each flag message is its label
            ' followed by one of those two words.
            settingEntry.Message = StringLookup.GetString(1624686103) & Config.OrdersEnabled.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686326) & Config.StationId
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686291) & Config.DrawerId
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686271) & Config.DefaultPaymentCode
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686234) & Config.SalesRep
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686208) & Config.CurrencyCode
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685933) & Config.TaxCode
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685899) & Config.DefaultLocation
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685873) & Config.PriceField
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685854) & Config.SalePriceField
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686074) & Config.PlannedPromotionsEnabled.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686055) & Config.BarcodeType
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624686017) & Config.ImportType
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685996) & Config.UseWebTicketNumbers.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685960) & Config.SpecialCardType
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685685) & Config.SpecialCardField
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685653) & Config.ShippingEnabled.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685622) & Config.HtmlDescriptions.ToString()
            settingLog.WriteEntry(settingEntry)
            ' SmtpHost, SmtpPort, EmailTo and EmailFrom are already strings, so ToString on them
            ' returns the same text.
            settingEntry.Message = StringLookup.GetString(1624685586) & Config.SmtpHost.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685816) & Config.SmtpPort.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685798) & Config.EmailTo.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685774) & Config.EmailFrom.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685748) & Config.SmtpEnabled.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685713) & Config.EmailOnSuccess.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685431) & Config.EmailOnFailure.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685397) & Config.MiscChargeCode.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685364) & Config.InventoryByLocationEnabled.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685322) & Config.DetailedLogging.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685557) & Config.Flag13.ToString()
            settingLog.WriteEntry(settingEntry)
            ' The logged AutoImport is the final value after its own read further up. It is not
            ' the True set in the UseWebTicketNumbers Catch.
            settingEntry.Message = StringLookup.GetString(1624685526) & Config.AutoImport.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685491) & Config.SingleDrawer.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685458) & Config.ItemDescriptionField
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685170) & Config.OrderPaymentsEnabled.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685138) & Config.CatalogName.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685116) & Config.GiftCardsEnabled.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685081) & Config.MiscChargeTaxable.ToString()
            settingLog.WriteEntry(settingEntry)
            settingEntry.Message = StringLookup.GetString(1624685305) & Config.LiabilityPaymentCode.ToString()
            settingLog.WriteEntry(settingEntry)
            ' This logs the value from the GiftCardPaymentCode Try. It can differ from the value
            ' SaveOrderDefaults received earlier in the method.
            settingEntry.Message = StringLookup.GetString(1624685266) & Config.GiftCardPaymentCode.ToString()
            settingLog.WriteEntry(settingEntry)
            ' CompanyCode comes from QueryRawValue above, so this line runs after the database
            ' query.
            settingEntry.Message = StringLookup.GetString(1624685244) & CompanyCode.ToString()
            settingLog.WriteEntry(settingEntry)
        End If
        ' With LoyaltyRedeemEnabled set, CachedItems is loaded from the repository when the configuration file
        ' exists and is cleared otherwise.
        If Config.LoyaltyRedeemEnabled Then
            Dim loyaltyRepository As New LoyaltyRepository
            ' ConfigFileExists chooses between loading and clearing. Loading assigns a new object
            ' from LoadDataSet to CachedItems rather than filling the existing one.
            If ConfigFileExists() Then
                ' CType throws InvalidCastException if LoadDataSet returns anything other than a
                ' CacheItem. That exception leaves LoadSettings before the exit handler is
                ' registered.
                CachedItems = CType(loyaltyRepository.LoadDataSet(), CacheItem)
            Else
                CachedItems.Clear()
            End If
        End If
        ' The refresh runs only when MultiStoreEnabled is set, either from storage or from its False default.
        If Config.MultiStoreEnabled Then
            ' The CustomerLookup instance is created only for this Refresh call and is not kept
            ' afterwards.
            Call New CustomerLookup().Refresh()
        End If
        ' The exit handler is registered only after all settings loaded without an exception
        ' reaching this point.
        ApplicationExit.Register()

    End Sub

End Module
