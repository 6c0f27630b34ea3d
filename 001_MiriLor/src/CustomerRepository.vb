' Reads one customer's defaults from the database into a CustomerRecord and writes an edited
' record back as an UPDATE of the CMTCMF table. GetCustomer blanks the identity and contact
' fields, stamps the store and e-commerce flag, and copies the remaining columns by position from
' the first row of the query result. Conversion failures on dates and numbers fall back to
' 1900-01-01 and 0, while any other failure is logged and yields Nothing. SaveCustomer trims text
' to fixed lengths, binds every field as a parameter, and retries the UPDATE up to three times on
' transient SQL errors.
Imports System.Data.SqlClient

Public NotInheritable Class CustomerRepository

    ''' <summary>
    ''' Returns Nothing if anything outside the per-field date and number blocks throws, such as an
    ''' empty result table where Rows(0) does not exist; callers must check for Nothing before using
    ''' the record.
    ''' </summary>
    Public Function GetCustomer() As CustomerRecord
        Dim qr As New QueryResult
        Dim cm As New DataAccess()
        Dim cu As New CustomerRecord

        cm.sCon.ConnectionString = DatabaseHelper.BuildConnectionString
        Try
            ' Everything below reads row 0 of qr.Table, so this call is expected to have filled
            ' that table with at least one row for the configured customer ID.
            cm.GetCustomer(qr.Table, DatabaseHelper.Config.ReturnCustomerID)
            ' Identity, name, address and contact fields are left as Nothing so that the caller
            ' supplies them; SaveCustomer later turns any still-Nothing value into DBNull.
            cu.CUST_NO = Nothing
            cu.NAM = Nothing
            cu.NAM_UPR = Nothing
            cu.FST_NAM = Nothing
            cu.FST_NAM_UPR = Nothing
            cu.LST_NAM = Nothing
            cu.LST_NAM_UPR = Nothing
            cu.ADRS_1 = Nothing
            cu.ADRS_2 = Nothing
            cu.ADRS_3 = Nothing
            cu.CITY = Nothing
            cu.STATE = Nothing
            cu.ZIP_COD = Nothing
            cu.CNTRY = Nothing
            cu.PHONE_1 = Nothing
            cu.EMAIL_ADRS_1 = Nothing
            cu.STR_ID = DatabaseHelper.Config.ReturnStoreID
            cu.IS_ECOMM_CUST = "Y"
            ' Columns are read by ordinal, not by name, and columns 0 to 3 are skipped, so
            ' reordering the query's columns silently shifts values into the wrong properties.
            ' ToString never throws on DBNull and gives an empty string.
            cu.CUST_TYP = qr.Table.Rows(0)(4).ToString
            cu.SLS_REP = qr.Table.Rows(0)(5).ToString
            cu.LOY_PGM_COD = qr.Table.Rows(0)(6).ToString
            cu.ALLOW_AR_CHRG = qr.Table.Rows(0)(7).ToString
            cu.ALLOW_TKTS = qr.Table.Rows(0)(8).ToString
            cu.NO_CR_LIM = qr.Table.Rows(0)(9).ToString
            cu.CUST_NAM_TYP = qr.Table.Rows(0)(10).ToString
            cu.EMAIL_STATEMENT = qr.Table.Rows(0)(11).ToString
            cu.INCLUDE_IN_MARKETING_MAILOUTS = qr.Table.Rows(0)(12).ToString
            cu.CATEG_COD = qr.Table.Rows(0)(13).ToString
            cu.SHIP_VIA_COD = qr.Table.Rows(0)(14).ToString
            cu.SHIP_ZONE_COD = qr.Table.Rows(0)(15).ToString
            cu.TERMS_COD = qr.Table.Rows(0)(16).ToString
            cu.AR_ACCT_NO = qr.Table.Rows(0)(17).ToString
            cu.PROF_ALPHA_1 = qr.Table.Rows(0)(18).ToString
            cu.PROF_ALPHA_2 = qr.Table.Rows(0)(19).ToString
            cu.PROF_ALPHA_3 = qr.Table.Rows(0)(20).ToString
            cu.PROF_ALPHA_4 = qr.Table.Rows(0)(21).ToString
            cu.PROF_ALPHA_5 = qr.Table.Rows(0)(22).ToString
            cu.PROF_COD_1 = qr.Table.Rows(0)(23).ToString
            cu.PROF_COD_2 = qr.Table.Rows(0)(24).ToString
            cu.PROF_COD_3 = qr.Table.Rows(0)(25).ToString
            cu.PROF_COD_4 = qr.Table.Rows(0)(26).ToString
            cu.PROF_COD_5 = qr.Table.Rows(0)(27).ToString
            ' CDate throws on DBNull or on text it cannot parse, so each date gets its own Try;
            ' one bad date becomes 1900-01-01 instead of discarding the whole record.
            Try
                cu.PROF_DAT_1 = CDate(qr.Table.Rows(0)(28))
            Catch
                cu.PROF_DAT_1 = CDate("1900-01-01")
            End Try
            Try
                cu.PROF_DAT_2 = CDate(qr.Table.Rows(0)(29))
            Catch
                cu.PROF_DAT_2 = CDate("1900-01-01")
            End Try
            Try
                cu.PROF_DAT_3 = CDate(qr.Table.Rows(0)(30))
            Catch
                cu.PROF_DAT_3 = CDate("1900-01-01")
            End Try
            Try
                cu.PROF_DAT_4 = CDate(qr.Table.Rows(0)(31))
            Catch
                cu.PROF_DAT_4 = CDate("1900-01-01")
            End Try
            Try
                cu.PROF_DAT_5 = CDate(qr.Table.Rows(0)(32))
            Catch
                cu.PROF_DAT_5 = CDate("1900-01-01")
            End Try
            ' The same per-field pattern as the dates: a DBNull or non-numeric value, for example
            ' an empty string, makes CDec throw, and the field becomes 0D.
            Try
                cu.PROF_NO_1 = CDec(qr.Table.Rows(0)(33))
            Catch
                cu.PROF_NO_1 = 0D
            End Try
            Try
                cu.PROF_NO_2 = CDec(qr.Table.Rows(0)(34))
            Catch
                cu.PROF_NO_2 = 0D
            End Try
            Try
                cu.PROF_NO_3 = CDec(qr.Table.Rows(0)(35))
            Catch
                cu.PROF_NO_3 = 0D
            End Try
            Try
                cu.PROF_NO_4 = CDec(qr.Table.Rows(0)(36))
            Catch
                cu.PROF_NO_4 = 0D
            End Try
            Try
                cu.PROF_NO_5 = CDec(qr.Table.Rows(0)(37))
            Catch
                cu.PROF_NO_5 = 0D
            End Try
        Catch err As Exception
            Dim lm As New ActivityLogger
            Dim lmr As New ActivityLogger.LogEntry

            lmr.LogEntryDateTime = Now
            lmr.LogLevel = LogLevel.ERRORS
            lmr.LogApplicationArea = "Get Customer Object"
            lmr.LogEntry = err.Message
            lm.WriteEntry(lmr)
            cu = Nothing
        End Try
        Return cu
    End Function
    ''' <summary>
    ''' Returns True only when the UPDATE ran without an exception; despite its name, bErr holds
    ''' success, not failure.
    ''' </summary>
    Public Function SaveCustomer(ByVal cus As CustomerRecord) As Boolean
        Dim lm As New ActivityLogger
        Dim lrec As New ActivityLogger.LogEntry
        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim nCount As Int32
        Dim bErr As Boolean

        lrec.LogApplicationArea = "Update Customer Record"
        cn = New SqlConnection(DatabaseHelper.BuildConnectionString)
        cmd = New SqlCommand
        bErr = False

        ' Len returns 0 for Nothing, so null fields skip truncation. Mid is 1-based, so for
        ' example a 25-character CITY keeps characters 1 to 20. Because CustomerRecord is a class,
        ' these trims change the caller's object as well as the values sent.
        If Len(cus.NAM) > 40 Then cus.NAM = Mid(cus.NAM, 1, 40)
        If Len(cus.NAM_UPR) > 40 Then cus.NAM_UPR = Mid(cus.NAM_UPR, 1, 40)
        If Len(cus.FST_NAM) > 15 Then cus.FST_NAM = Mid(cus.FST_NAM, 1, 15)
        If Len(cus.FST_NAM_UPR) > 15 Then cus.FST_NAM_UPR = Mid(cus.FST_NAM_UPR, 1, 15)
        If Len(cus.LST_NAM) > 25 Then cus.LST_NAM = Mid(cus.LST_NAM, 1, 25)
        If Len(cus.LST_NAM_UPR) > 25 Then cus.LST_NAM_UPR = Mid(cus.LST_NAM_UPR, 1, 25)
        If Len(cus.ADRS_1) > 40 Then cus.ADRS_1 = Mid(cus.ADRS_1, 1, 40)
        If Len(cus.ADRS_2) > 40 Then cus.ADRS_2 = Mid(cus.ADRS_2, 1, 40)
        If Len(cus.CITY) > 20 Then cus.CITY = Mid(cus.CITY, 1, 20)
        If Len(cus.STATE) > 10 Then cus.STATE = Mid(cus.STATE, 1, 10).ToUpper()
        If Len(cus.ZIP_COD) > 15 Then cus.ZIP_COD = Mid(cus.ZIP_COD, 1, 15)
        If Len(cus.CNTRY) > 20 Then cus.CNTRY = Mid(cus.CNTRY, 1, 20)
        If Len(cus.PHONE_1) > 25 Then cus.PHONE_1 = Mid(cus.PHONE_1, 1, 25)
        If Len(cus.EMAIL_ADRS_1) > 50 Then cus.EMAIL_ADRS_1 = Mid(cus.EMAIL_ADRS_1, 1, 50)

        ' AddWithValue infers each parameter's SQL type from the property's .NET type, so the
        ' string, DateTime and Decimal properties map to matching parameter types.
        cmd.Parameters.AddWithValue("@CUST_NO", cus.CUST_NO)
        cmd.Parameters.AddWithValue("@NAM", cus.NAM)
        cmd.Parameters.AddWithValue("@NAM_UPR", cus.NAM_UPR)
        cmd.Parameters.AddWithValue("@FST_NAM", cus.FST_NAM)
        cmd.Parameters.AddWithValue("@FST_NAM_UPR", cus.FST_NAM_UPR)
        cmd.Parameters.AddWithValue("@LST_NAM", cus.LST_NAM)
        cmd.Parameters.AddWithValue("@LST_NAM_UPR", cus.LST_NAM_UPR)
        cmd.Parameters.AddWithValue("@CUST_TYP", cus.CUST_TYP)
        cmd.Parameters.AddWithValue("@ADRS_1", cus.ADRS_1)
        cmd.Parameters.AddWithValue("@ADRS_2", cus.ADRS_2)
        cmd.Parameters.AddWithValue("@CITY", cus.CITY)
        cmd.Parameters.AddWithValue("@STATE", cus.STATE)
        cmd.Parameters.AddWithValue("@ZIP_COD", cus.ZIP_COD)
        cmd.Parameters.AddWithValue("@CNTRY", cus.CNTRY)
        cmd.Parameters.AddWithValue("@PHONE_1", cus.PHONE_1)
        cmd.Parameters.AddWithValue("@EMAIL_ADRS_1", cus.EMAIL_ADRS_1)
        cmd.Parameters.AddWithValue("@SLS_REP", cus.SLS_REP)
        cmd.Parameters.AddWithValue("@STR_ID", cus.STR_ID)
        cmd.Parameters.AddWithValue("@IS_ECOMM_CUST", cus.IS_ECOMM_CUST)
        cmd.Parameters.AddWithValue("@LOY_PGM_COD", cus.LOY_PGM_COD)
        cmd.Parameters.AddWithValue("@ADRS_3", cus.ADRS_3)
        cmd.Parameters.AddWithValue("@ALLOW_AR_CHRG", cus.ALLOW_AR_CHRG)
        cmd.Parameters.AddWithValue("@ALLOW_TKTS", cus.ALLOW_TKTS)
        cmd.Parameters.AddWithValue("@NO_CR_LIM", cus.NO_CR_LIM)
        cmd.Parameters.AddWithValue("@CUST_NAM_TYP", cus.CUST_NAM_TYP)
        cmd.Parameters.AddWithValue("@EMAIL_STATEMENT", cus.EMAIL_STATEMENT)
        cmd.Parameters.AddWithValue("@INCLUDE_IN_MARKETING_MAILOUTS", cus.INCLUDE_IN_MARKETING_MAILOUTS)
        cmd.Parameters.AddWithValue("@SHIP_VIA_COD", cus.SHIP_VIA_COD)
        cmd.Parameters.AddWithValue("@SHIP_ZONE_COD", cus.SHIP_ZONE_COD)
        cmd.Parameters.AddWithValue("@TERMS_COD", cus.TERMS_COD)
        cmd.Parameters.AddWithValue("@AR_ACCT_NO", cus.AR_ACCT_NO)
        cmd.Parameters.AddWithValue("@PROF_ALPHA_1", cus.PROF_ALPHA_1)
        cmd.Parameters.AddWithValue("@PROF_ALPHA_2", cus.PROF_ALPHA_2)
        cmd.Parameters.AddWithValue("@PROF_ALPHA_3", cus.PROF_ALPHA_3)
        cmd.Parameters.AddWithValue("@PROF_ALPHA_4", cus.PROF_ALPHA_4)
        cmd.Parameters.AddWithValue("@PROF_ALPHA_5", cus.PROF_ALPHA_5)
        cmd.Parameters.AddWithValue("@PROF_COD_1", cus.PROF_COD_1)
        cmd.Parameters.AddWithValue("@PROF_COD_2", cus.PROF_COD_2)
        cmd.Parameters.AddWithValue("@PROF_COD_3", cus.PROF_COD_3)
        cmd.Parameters.AddWithValue("@PROF_COD_4", cus.PROF_COD_4)
        cmd.Parameters.AddWithValue("@PROF_COD_5", cus.PROF_COD_5)
        cmd.Parameters.AddWithValue("@PROF_DAT_1", cus.PROF_DAT_1)
        cmd.Parameters.AddWithValue("@PROF_DAT_2", cus.PROF_DAT_2)
        cmd.Parameters.AddWithValue("@PROF_DAT_3", cus.PROF_DAT_3)
        cmd.Parameters.AddWithValue("@PROF_DAT_4", cus.PROF_DAT_4)
        cmd.Parameters.AddWithValue("@PROF_DAT_5", cus.PROF_DAT_5)
        cmd.Parameters.AddWithValue("@PROF_NO_1", cus.PROF_NO_1)
        cmd.Parameters.AddWithValue("@PROF_NO_2", cus.PROF_NO_2)
        cmd.Parameters.AddWithValue("@PROF_NO_3", cus.PROF_NO_3)
        cmd.Parameters.AddWithValue("@PROF_NO_4", cus.PROF_NO_4)
        cmd.Parameters.AddWithValue("@PROF_NO_5", cus.PROF_NO_5)
        ' The row updated is chosen by the configured customer number, not by cus.CUST_NO.
        cmd.Parameters.AddWithValue("@WHERE_CUST_NO", DatabaseHelper.Config.ReturnCustomerNumber)
        ' ADO.NET treats a parameter whose Value is Nothing as not supplied and the command fails,
        ' so Nothing is replaced with DBNull to write a SQL NULL. Only the string properties can
        ' be Nothing; the DateTime and Decimal ones always carry a value.
        For Each p As SqlParameter In cmd.Parameters
            If p.Value Is Nothing Then p.Value = DBNull.Value
        Next

        cmd.Connection = cn
        ' Every parameter name in this text must match one added above; a name used here without a
        ' matching parameter makes the command fail when it runs.
        cmd.CommandText = "UPDATE CMTCMF SET NAM = @NAM, NAM_UPR = @NAM_UPR, FST_NAM = @FST_NAM, FST_NAM_UPR = @FST_NAM_UPR, LST_NAM = @LST_NAM, LST_NAM_UPR = @LST_NAM_UPR, CUST_TYP = @CUST_TYP," & _
" ADRS_1 = @ADRS_1, ADRS_2 = @ADRS_2, CITY = @CITY, STATE = @STATE, ZIP_COD = @ZIP_COD, CNTRY = @CNTRY, PHONE_1 = @PHONE_1, EMAIL_ADRS_1 = @EMAIL_ADRS_1, SLS_REP = @SLS_REP," & _
" IS_ECOMM_CUST = @IS_ECOMM_CUST, ADRS_3 = @ADRS_3, ALLOW_AR_CHRG = @ALLOW_AR_CHRG, ALLOW_TKTS = @ALLOW_TKTS, NO_CR_LIM = @NO_CR_LIM, CUST_NAM_TYP = @CUST_NAM_TYP," & _
" EMAIL_STATEMENT = @EMAIL_STATEMENT, INCLUDE_IN_MARKETING_MAILOUTS = @INCLUDE_IN_MARKETING_MAILOUTS, SHIP_VIA_COD = @SHIP_VIA_COD, SHIP_ZONE_COD = @SHIP_ZONE_COD," & _
" TERMS_COD = @TERMS_COD, PROF_ALPHA_1 = @PROF_ALPHA_1, PROF_ALPHA_2 = @PROF_ALPHA_2, PROF_ALPHA_3 = @PROF_ALPHA_3, PROF_ALPHA_4 = @PROF_ALPHA_4, PROF_ALPHA_5 = @PROF_ALPHA_5," & _
" PROF_COD_1 = @PROF_COD_1, PROF_COD_2 = @PROF_COD_2, PROF_COD_3 = @PROF_COD_3, PROF_COD_4 = @PROF_COD_4, PROF_COD_5 = @PROF_COD_5, PROF_DAT_1 = @PROF_DAT_1," & _
" PROF_DAT_2 = @PROF_DAT_2, PROF_DAT_3 = @PROF_DAT_3, PROF_DAT_4 = @PROF_DAT_4, PROF_DAT_5 = @PROF_DAT_5, PROF_NO_1 = @PROF_NO_1, PROF_NO_2 = @PROF_NO_2, PROF_NO_3 = @PROF_NO_3, PROF_NO_4 = @PROF_NO_4, PROF_NO_5 = @PROF_NO_5, AR_ACCT_NO = @AR_ACCT_NO " & _
"WHERE CUST_NO = @WHERE_CUST_NO "

        ' Allows at most three attempts. The loop ends either on success (bErr True) or when
        ' nCount reaches 0 through exhausted retries or a non-retryable error.
        nCount = 3
        While nCount > 0 And bErr = False
            Try
                ' The connection is opened and closed around each attempt, so a retry always
                ' starts from a closed connection.
                cn.Open()
                ' The statement is an UPDATE, so ExecuteScalar's return value is not used; the
                ' call serves only to run the command.
                cmd.ExecuteScalar()
                cn.Close()
                bErr = True
            Catch sqlerr As SqlException
                ' Close is called in each handler so that the next iteration's Open does not fail
                ' on a connection left open; closing an already closed connection does nothing.
                cn.Close()
                ' In SQL Server, -2 is a client timeout and 1205 means the session was chosen as a
                ' deadlock victim; these and -1 are retried. For example, three timeouts in a row
                ' take nCount from 3 to 0 with three 500 ms waits, and the function returns False.
                If sqlerr.Number = -1 Or sqlerr.Number = -2 Or sqlerr.Number = 1205 Then
                    Dim str2 As String = "Retrying, SQL REPORTED AN ERROR #" + sqlerr.Number.ToString + " : " + sqlerr.Message
                    ' Retries are logged at DEBUGGING level, so they are visible only when that
                    ' level is recorded; the same lrec is reused, with its level, time and text
                    ' overwritten on each write.
                    lrec.LogLevel = LogLevel.DEBUGGING
                    lrec.LogEntryDateTime = Now
                    lrec.LogEntry = str2
                    lm.WriteEntry(lrec)
                    Threading.Thread.Sleep(500)
                    nCount = nCount - 1
                Else
                    lrec.LogLevel = LogLevel.ERRORS
                    lrec.LogEntryDateTime = Now
                    lrec.LogEntry = sqlerr.Message
                    lm.WriteEntry(lrec)
                    nCount = 0
                End If
            Catch err As Exception
                cn.Close()
                lrec.LogLevel = LogLevel.ERRORS
                lrec.LogEntryDateTime = Now
                lrec.LogEntry = err.Message
                lm.WriteEntry(lrec)
                nCount = 0
            End Try
        End While

        Return bErr
    End Function

    ''' <summary>
    ''' Flat holder for one customer row, whose property names match the CMTCMF columns. The
    ''' DateTime and Decimal properties are value types, so they default to DateTime.MinValue and 0
    ''' rather than Nothing when left unset.
    ''' </summary>
    Public NotInheritable Class CustomerRecord
        Public Property CUST_NO As String
        Public Property NAM As String
        Public Property NAM_UPR As String
        Public Property FST_NAM As String
        Public Property FST_NAM_UPR As String
        Public Property LST_NAM As String
        Public Property LST_NAM_UPR As String
        Public Property CUST_TYP As String
        Public Property ADRS_1 As String
        Public Property ADRS_2 As String
        Public Property ADRS_3 As String
        Public Property CITY As String
        Public Property STATE As String
        Public Property ZIP_COD As String
        Public Property CNTRY As String
        Public Property PHONE_1 As String
        Public Property EMAIL_ADRS_1 As String
        Public Property SLS_REP As String
        Public Property STR_ID As String
        Public Property IS_ECOMM_CUST As String
        Public Property LOY_PGM_COD As String
        Public Property ALLOW_AR_CHRG As String
        Public Property ALLOW_TKTS As String
        Public Property NO_CR_LIM As String
        Public Property CUST_NAM_TYP As String
        Public Property EMAIL_STATEMENT As String
        Public Property INCLUDE_IN_MARKETING_MAILOUTS As String
        Public Property CATEG_COD As String
        Public Property SHIP_VIA_COD As String
        Public Property SHIP_ZONE_COD As String
        Public Property TERMS_COD As String
        Public Property AR_ACCT_NO As String
        Public Property PROF_ALPHA_1 As String
        Public Property PROF_ALPHA_2 As String
        Public Property PROF_ALPHA_3 As String
        Public Property PROF_ALPHA_4 As String
        Public Property PROF_ALPHA_5 As String
        Public Property PROF_COD_1 As String
        Public Property PROF_COD_2 As String
        Public Property PROF_COD_3 As String
        Public Property PROF_COD_4 As String
        Public Property PROF_COD_5 As String
        ''' <summary>
        ''' GetCustomer sets these to 1900-01-01 when the stored value cannot be converted, so that
        ''' date stands for no usable value rather than a real date.
        ''' </summary>
        Public Property PROF_DAT_1 As DateTime
        Public Property PROF_DAT_2 As DateTime
        Public Property PROF_DAT_3 As DateTime
        Public Property PROF_DAT_4 As DateTime
        Public Property PROF_DAT_5 As DateTime
        ''' <summary>
        ''' GetCustomer sets these to 0 on a failed conversion, so 0 may mean either a stored zero
        ''' or an unreadable value.
        ''' </summary>
        Public Property PROF_NO_1 As Decimal
        Public Property PROF_NO_2 As Decimal
        Public Property PROF_NO_3 As Decimal
        Public Property PROF_NO_4 As Decimal
        Public Property PROF_NO_5 As Decimal
    End Class

End Class
