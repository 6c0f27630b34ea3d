Imports System.Data.SqlClient
Imports Newtonsoft.Json

Partial Module OrderDataAccess2

#Region "NORRIFEN_Customer Table"
    Public Function SaveCustomer(ByVal oc As CustomerRepository.CustomerRecord) As Boolean
        Dim log As New ActivityLogger
        Dim logmsg As New ActivityLogger.LogEntry

        Dim objSql As SqlConnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim objCmd As SqlCommand = New SqlCommand

        If Len(oc.NAM) > 40 Then
            oc.NAM = Mid(oc.NAM, 1, 40)
        End If

        If Len(oc.NAM_UPR) > 40 Then
            oc.NAM_UPR = Mid(oc.NAM_UPR, 1, 40)
        End If

        If Len(oc.FST_NAM) > 15 Then
            oc.FST_NAM = Mid(oc.FST_NAM, 1, 15)
        End If

        If Len(oc.FST_NAM_UPR) > 15 Then
            oc.FST_NAM_UPR = Mid(oc.FST_NAM_UPR, 1, 15)
        End If

        If Len(oc.LST_NAM) > 25 Then
            oc.LST_NAM = Mid(oc.LST_NAM, 1, 25)
        End If

        If Len(oc.LST_NAM_UPR) > 25 Then
            oc.LST_NAM_UPR = Mid(oc.LST_NAM_UPR, 1, 25)
        End If

        If Len(oc.ADRS_1) > 40 Then
            oc.ADRS_1 = Mid(oc.ADRS_1, 1, 40)
        End If

        If Len(oc.ADRS_2) > 40 Then
            oc.ADRS_2 = Mid(oc.ADRS_2, 1, 40)
        End If

        If Len(oc.CITY) > 20 Then
            oc.CITY = Mid(oc.CITY, 1, 20)
        End If

        If Len(oc.STATE) > 10 Then
            oc.STATE = Mid(oc.STATE, 1, 10).ToUpper()
        End If

        If Len(oc.ZIP_COD) > 15 Then
            oc.ZIP_COD = Mid(oc.ZIP_COD, 1, 15)
        End If

        If Len(oc.CNTRY) > 20 Then
            oc.CNTRY = Mid(oc.CNTRY, 1, 20)
        End If

        If Len(oc.PHONE_1) > 25 Then
            oc.PHONE_1 = Mid(oc.PHONE_1, 1, 25)
        End If

        If Len(oc.EMAIL_ADRS_1) > 50 Then
            oc.EMAIL_ADRS_1 = Mid(oc.EMAIL_ADRS_1, 1, 50)
        End If

        objCmd.Parameters.AddWithValue("@CUST_NO", oc.CUST_NO)
        objCmd.Parameters.AddWithValue("@NAM", oc.NAM)
        objCmd.Parameters.AddWithValue("@NAM_UPR", oc.NAM_UPR)
        objCmd.Parameters.AddWithValue("@FST_NAM", oc.FST_NAM)
        objCmd.Parameters.AddWithValue("@FST_NAM_UPR", oc.FST_NAM_UPR)
        objCmd.Parameters.AddWithValue("@LST_NAM", oc.LST_NAM)
        objCmd.Parameters.AddWithValue("@LST_NAM_UPR", oc.LST_NAM_UPR)
        objCmd.Parameters.AddWithValue("@CUST_TYP", oc.CUST_TYP)
        objCmd.Parameters.AddWithValue("@EMAIL_ADRS_1", oc.EMAIL_ADRS_1)
        objCmd.Parameters.AddWithValue("@SLS_REP", oc.SLS_REP)
        objCmd.Parameters.AddWithValue("@STR_ID", oc.STR_ID)
        objCmd.Parameters.AddWithValue("@IS_ECOMM_CUST", oc.IS_ECOMM_CUST)
        objCmd.Parameters.AddWithValue("@ALLOW_AR_CHRG", oc.ALLOW_AR_CHRG)
        objCmd.Parameters.AddWithValue("@ALLOW_TKTS", oc.ALLOW_TKTS)
        objCmd.Parameters.AddWithValue("@NO_CR_LIM", oc.NO_CR_LIM)
        objCmd.Parameters.AddWithValue("@CUST_NAM_TYP", oc.CUST_NAM_TYP)

        objCmd.Parameters.AddWithValue("@EMAIL_STATEMENT", oc.EMAIL_STATEMENT)
        objCmd.Parameters.AddWithValue("@INCLUDE_IN_MARKETING_MAILOUTS", oc.INCLUDE_IN_MARKETING_MAILOUTS)

        If Len(oc.ADRS_1) = 0 Or oc.ADRS_1 = String.Empty Then
            objCmd.Parameters.AddWithValue("@ADRS_1", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@ADRS_1", oc.ADRS_1)
        End If

        If Len(oc.ADRS_2) = 0 Or oc.ADRS_2 = Nothing Then
            objCmd.Parameters.AddWithValue("@ADRS_2", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@ADRS_2", oc.ADRS_2)
        End If

        If Len(oc.CITY) = 0 Or oc.CITY = Nothing Then
            objCmd.Parameters.AddWithValue("@CITY", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@CITY", oc.CITY)
        End If

        If Len(oc.STATE) = 0 Or oc.STATE = Nothing Then
            objCmd.Parameters.AddWithValue("@STATE", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@STATE", oc.STATE)
        End If

        If Len(oc.ZIP_COD) = 0 Or oc.ZIP_COD = Nothing Then
            objCmd.Parameters.AddWithValue("@ZIP_COD", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@ZIP_COD", oc.ZIP_COD)
        End If

        If Len(oc.CNTRY) = 0 Or oc.CNTRY = Nothing Then
            objCmd.Parameters.AddWithValue("@CNTRY", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@CNTRY", oc.CNTRY)
        End If

        If Len(oc.PHONE_1) = 0 Or oc.PHONE_1 = Nothing Then
            objCmd.Parameters.AddWithValue("@PHONE_1", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PHONE_1", oc.PHONE_1)
        End If

        If oc.SHIP_ZONE_COD = String.Empty Then
            objCmd.Parameters.AddWithValue("@SHIP_ZONE_COD", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@SHIP_ZONE_COD", oc.SHIP_ZONE_COD)
        End If

        If oc.SHIP_VIA_COD = String.Empty Then
            objCmd.Parameters.AddWithValue("@SHIP_VIA_COD", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@SHIP_VIA_COD", oc.SHIP_VIA_COD)
        End If

        If oc.LOY_PGM_COD = String.Empty Then
            objCmd.Parameters.AddWithValue("@LOY_PGM_COD", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@LOY_PGM_COD", oc.LOY_PGM_COD)
        End If

        If oc.CATEG_COD = String.Empty Then
            objCmd.Parameters.AddWithValue("@CATEG_COD", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@CATEG_COD", oc.CATEG_COD)
        End If

        If oc.TERMS_COD = String.Empty Then
            objCmd.Parameters.AddWithValue("@TERMS_COD", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@TERMS_COD", oc.TERMS_COD)
        End If

        If oc.AR_ACCT_NO = String.Empty Then
            objCmd.Parameters.AddWithValue("@AR_ACCT_NO", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@AR_ACCT_NO", oc.AR_ACCT_NO)
        End If

        If oc.PROF_ALPHA_1 = String.Empty Then
            objCmd.Parameters.AddWithValue("@PROF_ALPHA_1", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_ALPHA_1", oc.PROF_ALPHA_1)
        End If

        If oc.PROF_ALPHA_2 = String.Empty Then
            objCmd.Parameters.AddWithValue("@PROF_ALPHA_2", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_ALPHA_2", oc.PROF_ALPHA_2)
        End If

        If oc.PROF_ALPHA_3 = String.Empty Then
            objCmd.Parameters.AddWithValue("@PROF_ALPHA_3", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_ALPHA_3", oc.PROF_ALPHA_3)
        End If

        If oc.PROF_ALPHA_4 = String.Empty Then
            objCmd.Parameters.AddWithValue("@PROF_ALPHA_4", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_ALPHA_4", oc.PROF_ALPHA_4)
        End If

        If oc.PROF_ALPHA_5 = String.Empty Then
            objCmd.Parameters.AddWithValue("@PROF_ALPHA_5", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_ALPHA_5", oc.PROF_ALPHA_5)
        End If

        If oc.PROF_COD_1 = String.Empty Then
            objCmd.Parameters.AddWithValue("@PROF_COD_1", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_COD_1", oc.PROF_COD_1)
        End If

        If oc.PROF_COD_2 = String.Empty Then
            objCmd.Parameters.AddWithValue("@PROF_COD_2", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_COD_2", oc.PROF_COD_2)
        End If

        If oc.PROF_COD_3 = String.Empty Then
            objCmd.Parameters.AddWithValue("@PROF_COD_3", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_COD_3", oc.PROF_COD_3)
        End If

        If oc.PROF_COD_4 = String.Empty Then
            objCmd.Parameters.AddWithValue("@PROF_COD_4", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_COD_4", oc.PROF_COD_4)
        End If

        If oc.PROF_COD_5 = String.Empty Then
            objCmd.Parameters.AddWithValue("@PROF_COD_5", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_COD_5", oc.PROF_COD_5)
        End If

        If oc.PROF_DAT_1 <= #1/1/1901# Then
            objCmd.Parameters.AddWithValue("@PROF_DAT_1", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_DAT_1", oc.PROF_DAT_1)
        End If

        If oc.PROF_DAT_2 <= #1/1/1901# Then
            objCmd.Parameters.AddWithValue("@PROF_DAT_2", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_DAT_2", oc.PROF_DAT_2)
        End If

        If oc.PROF_DAT_3 <= #1/1/1901# Then
            objCmd.Parameters.AddWithValue("@PROF_DAT_3", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_DAT_3", oc.PROF_DAT_3)
        End If

        If oc.PROF_DAT_4 <= #1/1/1901# Then
            objCmd.Parameters.AddWithValue("@PROF_DAT_4", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_DAT_4", oc.PROF_DAT_4)
        End If

        If oc.PROF_DAT_5 <= #1/1/1901# Then
            objCmd.Parameters.AddWithValue("@PROF_DAT_5", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_DAT_5", oc.PROF_DAT_5)
        End If

        If oc.PROF_NO_1 = Nothing Then
            objCmd.Parameters.AddWithValue("@PROF_NO_1", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_NO_1", oc.PROF_NO_1)
        End If

        If oc.PROF_NO_2 = Nothing Then
            objCmd.Parameters.AddWithValue("@PROF_NO_2", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_NO_2", oc.PROF_NO_2)
        End If

        If oc.PROF_NO_3 = Nothing Then
            objCmd.Parameters.AddWithValue("@PROF_NO_3", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_NO_3", oc.PROF_NO_3)
        End If

        If oc.PROF_NO_4 = Nothing Then
            objCmd.Parameters.AddWithValue("@PROF_NO_4", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_NO_4", oc.PROF_NO_4)
        End If

        If oc.PROF_NO_5 = Nothing Then
            objCmd.Parameters.AddWithValue("@PROF_NO_5", DBNull.Value)
        Else
            objCmd.Parameters.AddWithValue("@PROF_NO_5", oc.PROF_NO_5)
        End If

        ' A name the caller left unset is sent as NULL; an unset parameter fails the statement.
        For Each p As SqlParameter In objCmd.Parameters
            If p.Value Is Nothing Then p.Value = DBNull.Value
        Next

        objCmd.Connection = objSql

        objCmd.CommandText = "UPDATE " + DatabaseHelper.Config.var_mrcpicustomer + " SET " _
                 + "[CUST_NO] = @CUST_NO, " _
                 + "[NAM] = @NAM, " _
                 + "[NAM_UPR] = @NAM_UPR, " _
                 + "[FST_NAM] = @FST_NAM, " _
                 + "[FST_NAM_UPR] = @FST_NAM_UPR, " _
                 + "[LST_NAM] = @LST_NAM, " _
                 + "[LST_NAM_UPR] = @LST_NAM_UPR, " _
                 + "[CUST_TYP] = @CUST_TYP, " _
                 + "[ADRS_1] = @ADRS_1, " _
                 + "[ADRS_2] = @ADRS_2, " _
                 + "[CITY] = @CITY, " _
                 + "[STATE] = @STATE, " _
                 + "[ZIP_COD] = @ZIP_COD, " _
                 + "[CNTRY] = @CNTRY, " _
                 + "[PHONE_1] = @PHONE_1, " _
                 + "[EMAIL_ADRS_1] = @EMAIL_ADRS_1, " _
                 + "[SLS_REP] = @SLS_REP, " _
                 + "[STR_ID] = @STR_ID, " _
                 + "[IS_ECOMM_CUST] = @IS_ECOMM_CUST, " _
                 + "[ALLOW_AR_CHRG] = @ALLOW_AR_CHRG, " _
                 + "[ALLOW_TKTS] = @ALLOW_TKTS, " _
                 + "[NO_CR_LIM] = @NO_CR_LIM, " _
                 + "[CUST_NAM_TYP] = @CUST_NAM_TYP, " _
                 + "[EMAIL_STATEMENT] = @EMAIL_STATEMENT, " _
                 + "[INCLUDE_IN_MARKETING_MAILOUTS] = @INCLUDE_IN_MARKETING_MAILOUTS, " _
                 + "[SHIP_ZONE_COD] = @SHIP_ZONE_COD, " _
                 + "[SHIP_VIA_COD] = @SHIP_VIA_COD, " _
                 + "[LOY_PGM_COD] = @LOY_PGM_COD, " _
                 + "[CATEG_COD] = @CATEG_COD, " _
                 + "[TERMS_COD] = @TERMS_COD, " _
                 + "[AR_ACCT_NO] = @AR_ACCT_NO, " _
                 + "[PROF_ALPHA_1] = @PROF_ALPHA_1, " _
                 + "[PROF_ALPHA_2] = @PROF_ALPHA_2, " _
                 + "[PROF_ALPHA_3] = @PROF_ALPHA_3, " _
                 + "[PROF_ALPHA_4] = @PROF_ALPHA_4, " _
                 + "[PROF_ALPHA_5] = @PROF_ALPHA_5, " _
                 + "[PROF_COD_1] = @PROF_COD_1, " _
                 + "[PROF_COD_2] = @PROF_COD_2, " _
                 + "[PROF_COD_3] = @PROF_COD_3, " _
                 + "[PROF_COD_4] = @PROF_COD_4, " _
                 + "[PROF_COD_5] = @PROF_COD_5, " _
                 + "[PROF_DAT_1] = @PROF_DAT_1, " _
                 + "[PROF_DAT_2] = @PROF_DAT_2, " _
                 + "[PROF_DAT_3] = @PROF_DAT_3, " _
                 + "[PROF_DAT_4] = @PROF_DAT_4, " _
                 + "[PROF_DAT_5] = @PROF_DAT_5, " _
                 + "[PROF_NO_1] = @PROF_NO_1, " _
                 + "[PROF_NO_2] = @PROF_NO_2, " _
                 + "[PROF_NO_3] = @PROF_NO_3, " _
                 + "[PROF_NO_4] = @PROF_NO_4, " _
                 + "[PROF_NO_5] = @PROF_NO_5 " _
                 + "WHERE [CUST_NO] = @CUST_NO; " _
                 + "SELECT @@ROWCOUNT"

        Dim retVal As Integer

        Try
            objSql.Open()
            retVal = objCmd.ExecuteScalar()
            ' A number with no row yet, the new customer that the imports and the subscriber sync
            ' save, is inserted; each parameter carries its column's name.
            If retVal = 0 Then
                Dim columns As IEnumerable(Of String) = objCmd.Parameters.Cast(Of SqlParameter)().Select(Function(p) p.ParameterName.Substring(1))
                objCmd.CommandText = "INSERT INTO " + DatabaseHelper.Config.var_mrcpicustomer + " ([" + String.Join("], [", columns) + "]) VALUES (@" + String.Join(", @", columns) + "); SELECT @@ROWCOUNT"
                retVal = objCmd.ExecuteScalar()
            End If
            objSql.Close()
        Catch ex As Exception
            objSql.Close()
            retVal = 0
            DatabaseHelper.HadError = True

            logmsg.log_date = Now
            logmsg.log_level = MiriLor.LogLevel.CRITICAL
            logmsg.log_msg = "SaveCustomer"
            logmsg.log_ex = ex.Message
            log.WriteEntry(logmsg)
        End Try

        Dim rtnStr As String
        Dim jsonSerSettings As JsonSerializerSettings
        jsonSerSettings = New JsonSerializerSettings()
        jsonSerSettings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        jsonSerSettings.Formatting = Formatting.None
        jsonSerSettings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        rtnStr = JsonConvert.SerializeObject(oc, jsonSerSettings)

        logmsg.log_date = Now
        logmsg.log_level = MiriLor.LogLevel.INFORMATIONAL
        logmsg.log_msg = "SaveCustomer"
        logmsg.log_ex = rtnStr
        log.WriteEntry(logmsg)

        If retVal > 0 Then
            SaveCustomer = True
        Else
            SaveCustomer = False
        End If
    End Function

    Public Function CustomerExists(ByVal custNo As String) As Boolean
        Dim log As New ActivityLogger
        Dim logmsg As New ActivityLogger.LogEntry

        Dim objSql As SqlConnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim objCmd As SqlCommand = New SqlCommand

        objCmd.Connection = objSql
        objCmd.Parameters.AddWithValue("@CUST_NO", custNo)

        objCmd.CommandText = "SELECT COUNT(*) FROM " + DatabaseHelper.Config.var_mrcpicustomer + " WHERE [CUST_NO] = @CUST_NO"
        Dim retVal As Integer

        Try
            objSql.Open()
            retVal = objCmd.ExecuteScalar()
            objSql.Close()
        Catch ex As Exception
            objSql.Close()
            retVal = 0
            ' A failed check is no answer: the order fails, as a failed save does, rather than
            ' going on as if the customer were new.
            DatabaseHelper.HadError = True
            logmsg.log_date = Now
            logmsg.log_level = MiriLor.LogLevel.CRITICAL
            logmsg.log_msg = "CustomerExists"
            logmsg.log_ex = ex.Message
            log.WriteEntry(logmsg)
        End Try

        If retVal > 0 Then
            logmsg.log_date = Now
            logmsg.log_level = MiriLor.LogLevel.DEBUGGING
            logmsg.log_msg = "CustomerExists"
            logmsg.log_ex = "Customer Exists " + custNo
            log.WriteEntry(logmsg)
            CustomerExists = True
        Else
            logmsg.log_date = Now
            logmsg.log_level = MiriLor.LogLevel.DEBUGGING
            logmsg.log_msg = "CustomerExists"
            logmsg.log_ex = "Customer DOES NOT Exist " + custNo
            log.WriteEntry(logmsg)
            CustomerExists = False
        End If
    End Function

    Public Sub InsertOrderLog(ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal number1 As Integer, ByVal date1 As DateTime, ByVal text4 As String, ByVal text5 As String, ByVal text6 As String, ByVal text7 As String, ByVal flag1 As Boolean, ByVal amount1 As Decimal, ByVal amount2 As Decimal, ByVal flag2 As Boolean)

        Dim objSql As SqlConnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim objCmd As SqlCommand = New SqlCommand

        objCmd.Connection = objSql
        objCmd.Parameters.AddWithValue("@text1", text1)
        objCmd.Parameters.AddWithValue("@text2", text2)
        objCmd.Parameters.AddWithValue("@text3", text3)
        objCmd.Parameters.AddWithValue("@number1", number1)
        objCmd.Parameters.AddWithValue("@date1", date1)
        objCmd.Parameters.AddWithValue("@text4", text4)
        objCmd.Parameters.AddWithValue("@text5", text5)
        objCmd.Parameters.AddWithValue("@text6", text6)
        objCmd.Parameters.AddWithValue("@text7", text7)
        objCmd.Parameters.AddWithValue("@flag1", flag1)
        objCmd.Parameters.AddWithValue("@amount1", amount1)
        objCmd.Parameters.AddWithValue("@amount2", amount2)
        objCmd.Parameters.AddWithValue("@flag2", flag2)
        objCmd.CommandText = "UPDATE " + DatabaseHelper.Config.var_mrcpicustomer + "" _
                 + "@text1, " _
                 + "@text2, " _
                 + "@text3, " _
                 + "@number1, " _
                 + "@date1, " _
                 + "@text4, " _
                 + "@text5, " _
                 + "@text6, " _
                 + "@text7, " _
                 + "@flag1, " _
                 + "@amount1, " _
                 + "@amount2, " _
                 + "@flag2 WHERE [CUST_NO] = CUST_NO; SELECT @@ROWCOUNT"

        Try
            objSql.Open()
            objCmd.ExecuteScalar()
            objSql.Close()
        Catch ex As Exception
            objSql.Close()
            Dim log As New ActivityLogger
            Dim logmsg As New ActivityLogger.LogEntry
            logmsg.log_date = Now
            logmsg.log_level = MiriLor.LogLevel.CRITICAL
            logmsg.log_msg = "InsertOrderLog"
            logmsg.log_ex = ex.Message
            log.WriteEntry(logmsg)
        End Try
    End Sub

    Public Sub InsertLogRecord(ByVal custNo As String, ByVal name As String, ByVal nameUpper As String, ByVal firstName As String, ByVal firstNameUpper As String, ByVal lastName As String, ByVal lastNameUpper As String, ByVal custType As String, ByVal address1 As String, ByVal address2 As String, ByVal city As String, ByVal state As String, ByVal zipCode As String)

        Dim objSql As SqlConnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim objCmd As SqlCommand = New SqlCommand

        objCmd.Connection = objSql
        objCmd.Parameters.AddWithValue("@CUST_NO", custNo)
        objCmd.Parameters.AddWithValue("@NAM", name)
        objCmd.Parameters.AddWithValue("@NAM_UPR", nameUpper)
        objCmd.Parameters.AddWithValue("@FST_NAM", firstName)
        objCmd.Parameters.AddWithValue("@FST_NAM_UPR", firstNameUpper)
        objCmd.Parameters.AddWithValue("@LST_NAM", lastName)
        objCmd.Parameters.AddWithValue("@LST_NAM_UPR", lastNameUpper)
        objCmd.Parameters.AddWithValue("@CUST_TYP", custType)
        objCmd.Parameters.AddWithValue("@ADRS_1", address1)
        objCmd.Parameters.AddWithValue("@ADRS_2", address2)
        objCmd.Parameters.AddWithValue("@CITY", city)
        objCmd.Parameters.AddWithValue("@STATE", state)
        objCmd.Parameters.AddWithValue("@ZIP_COD", zipCode)
        objCmd.CommandText = "UPDATE " + DatabaseHelper.Config.var_mrcpicustomer + " SET [CUST_NO] = @CUST_NO, " _
                 + "[NAM] = @NAM, " _
                 + "[NAM_UPR] = @NAM_UPR, " _
                 + "[FST_NAM] = @FST_NAM, " _
                 + "[FST_NAM_UPR] = @FST_NAM_UPR, " _
                 + "[LST_NAM] = @LST_NAM, " _
                 + "[LST_NAM_UPR] = @LST_NAM_UPR, " _
                 + "[CUST_TYP] = @CUST_TYP, " _
                 + "[ADRS_1] = @ADRS_1, " _
                 + "[ADRS_2] = @ADRS_2, " _
                 + "[CITY] = @CITY, " _
                 + "[STATE] = @STATE, " _
                 + "[ZIP_COD] = @ZIP_COD WHERE [CUST_NO] = @CUST_NO; SELECT @@ROWCOUNT"

        Try
            objSql.Open()
            objCmd.ExecuteScalar()
            objSql.Close()
        Catch ex As Exception
            objSql.Close()
            Dim log As New ActivityLogger
            Dim logmsg As New ActivityLogger.LogEntry
            logmsg.log_date = Now
            logmsg.log_level = MiriLor.LogLevel.CRITICAL
            logmsg.log_msg = "InsertLogRecord"
            logmsg.log_ex = ex.Message
            log.WriteEntry(logmsg)
        End Try
    End Sub

    Public Function GetLookupText(ByVal CUST_NO As String) As String

        Dim objSql As SqlConnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim objCmd As SqlCommand = New SqlCommand

        objCmd.Connection = objSql
        objCmd.CommandText = "SELECT [NAM] FROM " + DatabaseHelper.Config.var_mrcpicustomer + " " _
                           + "WHERE [CUST_NO] = @CUST_NO"
        objCmd.Parameters.AddWithValue("@CUST_NO", CUST_NO)
        Try
            objSql.Open()
            GetLookupText = objCmd.ExecuteScalar()
            objSql.Close()
        Catch ex As Exception
            GetLookupText = String.Empty
            objSql.Close()

            Dim log As New ActivityLogger
            Dim logmsg As New ActivityLogger.LogEntry

            logmsg.log_date = Now
            logmsg.log_level = MiriLor.LogLevel.ERRORS
            logmsg.log_msg = "GetLookupText"
            logmsg.log_ex = ex.Message
            log.WriteEntry(logmsg)

        End Try
    End Function

    Public Function GetLookupTextSecond(ByVal CUST_NO As String) As String

        Dim objSql As SqlConnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim objCmd As SqlCommand = New SqlCommand

        objCmd.Connection = objSql
        objCmd.CommandText = "SELECT [FST_NAM] FROM " + DatabaseHelper.Config.var_mrcpicustomer + " " _
                           + "WHERE [CUST_NO] = @CUST_NO"
        objCmd.Parameters.AddWithValue("@CUST_NO", CUST_NO)
        Try
            objSql.Open()
            GetLookupTextSecond = objCmd.ExecuteScalar()
            objSql.Close()
        Catch ex As Exception
            GetLookupTextSecond = String.Empty
            objSql.Close()

            Dim log As New ActivityLogger
            Dim logmsg As New ActivityLogger.LogEntry

            logmsg.log_date = Now
            logmsg.log_level = MiriLor.LogLevel.ERRORS
            logmsg.log_msg = "GetLookupTextSecond"
            logmsg.log_ex = ex.Message
            log.WriteEntry(logmsg)

        End Try
    End Function

    Public Function GetLookupTextThird(ByVal CUST_NO As String) As String

        Dim objSql As SqlConnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim objCmd As SqlCommand = New SqlCommand

        objCmd.Connection = objSql
        objCmd.CommandText = "SELECT [LST_NAM] FROM " + DatabaseHelper.Config.var_mrcpicustomer + " " _
                           + "WHERE [CUST_NO] = @CUST_NO"
        objCmd.Parameters.AddWithValue("@CUST_NO", CUST_NO)
        Try
            objSql.Open()
            GetLookupTextThird = objCmd.ExecuteScalar()
            objSql.Close()
        Catch ex As Exception
            GetLookupTextThird = String.Empty
            objSql.Close()

            Dim log As New ActivityLogger
            Dim logmsg As New ActivityLogger.LogEntry

            logmsg.log_date = Now
            logmsg.log_level = MiriLor.LogLevel.ERRORS
            logmsg.log_msg = "GetLookupTextThird"
            logmsg.log_ex = ex.Message
            log.WriteEntry(logmsg)

        End Try
    End Function


#End Region

End Module
