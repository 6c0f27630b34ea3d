''' <summary>
''' Works out a candidate price and a validity window for one product by choosing one of three
''' sources according to configuration flags. With promotion pricing on, it searches for a matching
''' record from most specific to least specific codes, then keeps a net or regular price only if it
''' beats the current price. With report pricing on, it reads price and dates from the first row of
''' a loaded table. Otherwise it uses a fallback lookup keyed by customer. When a branch finds no
''' usable price, it returns zero with a window that has already ended.
''' </summary>
Module CreditLimits

    Public Function GetCreditLimit(productCode As String, currentPrice As Decimal, unitCode As String, customerNumber As String, categoryCode As String, subCategoryCode As String, manufacturerCode As String, packageCode As String) As PriceResult

        Dim result As PriceResult
        Dim balance As BalanceInfo
        Dim reportData As DataSet = New LegacyHelper()

        result = New PriceResult()

        Dim logEntry As ActivityLogger.LogEntry
        Dim logger As New ActivityLogger()
        logEntry = New ActivityLogger.LogEntry()
        logEntry.Source = StringLookup.GetString(1624634586)

        ' Promotion pricing takes precedence over the other two flags because it is tested first.
        If DatabaseHelper.Config.UsePromotionPricing Then

            ' A fresh instance gives the price checks below an object to read when none of the
            ' four lookups matches.
            balance = New BalanceInfo()

            ' The four lookups run in a fixed order and the first id above zero wins: full codes,
            ' then the same looked-up string in the three code slots, then that string as the
            ' second key with full codes, then that string everywhere; the region argument follows
            ' the second key.
            If DatabaseHelper.LookupIdByCodes(productCode, DatabaseHelper.DefaultCode, categoryCode, subCategoryCode, manufacturerCode) > 0 Then
                balance = OrderDataAccess.CreateRecordDetailed(DatabaseHelper.Config.AccountCode, DatabaseHelper.Config.UserCode, productCode, 1D, unitCode, DatabaseHelper.Config.RegionCode, DateTime.Now, categoryCode, subCategoryCode, manufacturerCode, packageCode)
            ElseIf DatabaseHelper.LookupIdByCodes(productCode, DatabaseHelper.DefaultCode, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020)) > 0 Then
                balance = OrderDataAccess.CreateRecordDetailed(DatabaseHelper.Config.AccountCode, DatabaseHelper.Config.UserCode, productCode, 1D, unitCode, DatabaseHelper.Config.RegionCode, DateTime.Now, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), packageCode)
            ElseIf DatabaseHelper.LookupIdByCodes(productCode, StringLookup.GetString(1624675020), categoryCode, subCategoryCode, manufacturerCode) > 0 Then
                balance = OrderDataAccess.CreateRecordDetailed(DatabaseHelper.Config.AccountCode, DatabaseHelper.Config.UserCode, productCode, 1D, unitCode, StringLookup.GetString(1624675020), DateTime.Now, categoryCode, subCategoryCode, manufacturerCode, packageCode)
            ElseIf DatabaseHelper.LookupIdByCodes(productCode, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020)) > 0 Then
                balance = OrderDataAccess.CreateRecordDetailed(DatabaseHelper.Config.AccountCode, DatabaseHelper.Config.UserCode, productCode, 1D, unitCode, StringLookup.GetString(1624675020), DateTime.Now, StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), StringLookup.GetString(1624675020), packageCode)
            End If

            ' A net price is kept only if it is positive and below the current one. For example,
            ' with current 10 and net 8, the result is 8. With net 12 and regular 9, the result is
            ' 9.
            If balance.NetPrice < currentPrice And balance.NetPrice > 0D Then
                result.Price = balance.NetPrice
                result.StartDate = DateTime.Now.AddDays(-1)
                result.EndDate = DateTime.Now.AddDays(180)
            ElseIf balance.RegularPrice < currentPrice And balance.RegularPrice > 0D And balance.NetPrice > 0D Then
                result.Price = balance.RegularPrice
                result.StartDate = DateTime.Now.AddDays(-1)
                result.EndDate = DateTime.Now.AddDays(180)
            Else
                result.Price = 0D
                result.StartDate = DateTime.Now.AddDays(-1)
                result.EndDate = DateTime.Now.AddDays(-1)
            End If

        ElseIf DatabaseHelper.Config.UseReportPricing And Not DatabaseHelper.Config.UsePromotionPricing And Not DatabaseHelper.Config.UseManualPricing Then

            reportData = DatabaseHelper.LoadReportDataSet(productCode, DatabaseHelper.Config.AccountCode)

            ' Only the first row is read; the rest are ignored.
            If reportData.Tables(StringLookup.GetString(1624739476)).Rows.Count > 0 Then
                Try
                    result.Price = CDec(reportData.Tables(StringLookup.GetString(1624739476)).Rows(0)(StringLookup.GetString(1624739160)))
                    result.StartDate = CDate(reportData.Tables(StringLookup.GetString(1624739476)).Rows(0)(StringLookup.GetString(1624739196)))
                    result.EndDate = CDate(reportData.Tables(StringLookup.GetString(1624739476)).Rows(0)(StringLookup.GetString(1624739182)))
                Catch ex As Exception
                    result.Price = 0D
                    result.StartDate = DateTime.Now.AddDays(-1)
                    result.EndDate = DateTime.Now.AddDays(-1)

                    logEntry.Level = MiriLor.LogLevel.ERRORS
                    logEntry.Message = productCode & StringLookup.GetString(1624755181) & ex.Message
                    logger.WriteEntry(logEntry)
                End Try
            Else
                result.Price = 0D
                result.StartDate = DateTime.Now.AddDays(-1)
                result.EndDate = DateTime.Now.AddDays(-1)
            End If

        ElseIf Not DatabaseHelper.Config.UseReportPricing And Not DatabaseHelper.Config.UsePromotionPricing Then

            result.Price = DatabaseHelper.FindDecimalFallback(productCode, DatabaseHelper.Config.RegionCode, categoryCode, subCategoryCode, manufacturerCode, customerNumber)

            ' A price equal to the current one is discarded. For example, current 10 and found 10
            ' gives 0 with an ended window.
            If result.Price > 0D And result.Price <> currentPrice Then
                result.StartDate = DateTime.Now.AddDays(-1)
                result.EndDate = DateTime.Now.AddDays(180)
            Else
                result.Price = 0D
                result.StartDate = DateTime.Now.AddDays(-1)
                result.EndDate = DateTime.Now.AddDays(-1)
            End If

        End If

        Return result

    End Function

End Module
