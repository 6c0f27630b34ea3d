' Writes customer records to SQL Server and reads back audit and archive data. Every method opens
' its own connection from DataAccess2.BuildConnectionString and closes it on both the success and
' error paths. SaveCustomer trims free-text fields to column limits, sends empty or sentinel
' values as NULL, runs the load procedure and treats a scalar result of 0 as success.
' CustomerExists counts matching rows in ar_cust_mast. Only these two set the shared
' DataAccess2.ErrorOccurred flag on failure; the audit inserts and the three archive lookups only
' log the error and fall back. The lookups share one query against cst_text_file_ar, so each reads
' a different column of the same newest row.
Imports Newtonsoft.Json

Partial Module SqlDataAccess
    ''' <summary>
    ''' Returns True only when the load procedure's scalar result converts to 0. Any exception
    ''' returns False. The record is changed in place by the truncation below, and those truncated
    ''' values are what get sent and logged.
    ''' </summary>
    Public Function SaveCustomer(ByVal json_cust As CustomerDataAccess.CustomerRecord) As Boolean
        Dim lg_io As New Logger
        ' This single entry is reused for the critical error entry and the final informational
        ' entry. Each use resets its time, level, source and message before logging.
        Dim lme As New Logger.LogEntry

        ' The connection is only created here. It is opened inside the Try, so a connection
        ' failure is caught and logged like any other error.
        Dim dbc_Load_Customer As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd_Load_Customer As New SqlClient.SqlCommand

        'rules to prevent error when trying to insert text longer than table and sproc accept
        '  add rules on all free text fields as to max length
        '  based on table structure
        If Len(json_cust.Name) > 40 Then
            ' Len of Nothing is 0, so a missing name skips the trim. Mid keeps characters 1
            ' through 40, so a 45-character name loses its last 5.
            json_cust.Name = Mid(json_cust.Name, 1, 40)
        End If
        If Len(json_cust.NameUpper) > 40 Then
            json_cust.NameUpper = Mid(json_cust.NameUpper, 1, 40)
        End If
        If Len(json_cust.FirstName) > 15 Then
            json_cust.FirstName = Mid(json_cust.FirstName, 1, 15)
        End If
        If Len(json_cust.FirstNameUpper) > 15 Then
            json_cust.FirstNameUpper = Mid(json_cust.FirstNameUpper, 1, 15)
        End If
        If Len(json_cust.LastName) > 25 Then
            json_cust.LastName = Mid(json_cust.LastName, 1, 25)
        End If
        If Len(json_cust.LastNameUpper) > 25 Then
            json_cust.LastNameUpper = Mid(json_cust.LastNameUpper, 1, 25)
        End If
        If Len(json_cust.Address1) > 40 Then
            json_cust.Address1 = Mid(json_cust.Address1, 1, 40)
        End If
        If Len(json_cust.Address2) > 40 Then
            json_cust.Address2 = Mid(json_cust.Address2, 1, 40)
        End If
        If Len(json_cust.CITY) > 20 Then
            json_cust.CITY = Mid(json_cust.CITY, 1, 20)
        End If
        If Len(json_cust.STATE) > 10 Then
            ' This field is uppercased only on this branch, so a value of 10 characters or fewer
            ' is sent in its original case.
            json_cust.STATE = Mid(json_cust.STATE, 1, 10).ToUpper
        End If
        If Len(json_cust.ZIP_COD) > 15 Then
            json_cust.ZIP_COD = Mid(json_cust.ZIP_COD, 1, 15)
        End If
        If Len(json_cust.CNTRY) > 20 Then
            json_cust.CNTRY = Mid(json_cust.CNTRY, 1, 20)
        End If
        If Len(json_cust.Phone) > 25 Then
            json_cust.Phone = Mid(json_cust.Phone, 1, 25)
        End If
        If Len(json_cust.EMAIL_ADRS_1) > 50 Then
            ' The limits run from 10 to 50 characters depending on the field. Each limit must
            ' match the column width the procedure accepts; changing one without the other brings
            ' back the overflow these checks avoid.
            json_cust.EMAIL_ADRS_1 = Mid(json_cust.EMAIL_ADRS_1, 1, 50)
        End If

        ' These fields are sent exactly as held, with no NULL mapping. AddWithValue infers each
        ' SQL type from the .NET value's type.
        cmd_Load_Customer.Parameters.AddWithValue(Param_CUST_NO, json_cust.CUST_NO)
        cmd_Load_Customer.Parameters.AddWithValue(Param_NAM, json_cust.Name)
        cmd_Load_Customer.Parameters.AddWithValue(Param_NAM_UPR, json_cust.NameUpper)
        cmd_Load_Customer.Parameters.AddWithValue(Param_FST_NAM, json_cust.FirstName)
        cmd_Load_Customer.Parameters.AddWithValue(Param_FST_NAM_UPR, json_cust.FirstNameUpper)
        cmd_Load_Customer.Parameters.AddWithValue(Param_LST_NAM, json_cust.LastName)
        cmd_Load_Customer.Parameters.AddWithValue(Param_LST_NAM_UPR, json_cust.LastNameUpper)
        cmd_Load_Customer.Parameters.AddWithValue(Param_CUST_TYP, json_cust.CUST_TYP)
        cmd_Load_Customer.Parameters.AddWithValue(Param_EMAIL_ADRS_1, json_cust.EMAIL_ADRS_1)
        cmd_Load_Customer.Parameters.AddWithValue(Param_SLS_REP, json_cust.SalesRep)
        cmd_Load_Customer.Parameters.AddWithValue(Param_STR_ID, json_cust.STR_ID)
        cmd_Load_Customer.Parameters.AddWithValue(Param_IS_ECOMM_CUST, json_cust.IS_ECOMM_CUST)
        cmd_Load_Customer.Parameters.AddWithValue(Param_ALLOW_AR_CHRG, json_cust.ALLOW_AR_CHRG)
        cmd_Load_Customer.Parameters.AddWithValue(Param_ALLOW_TKTS, json_cust.ALLOW_TKTS)
        cmd_Load_Customer.Parameters.AddWithValue(Param_NO_CR_LIM, json_cust.NoCreditLimit)
        cmd_Load_Customer.Parameters.AddWithValue(Param_CUST_NAM_TYP, json_cust.CUST_NAM_TYP)
        cmd_Load_Customer.Parameters.AddWithValue(Param_EMAIL_STATEMENT, json_cust.EMAIL_STATEMENT)
        cmd_Load_Customer.Parameters.AddWithValue(Param_INCLUDE_IN_MARKETING_MAILOUTS, json_cust.INCLUDE_IN_MARKETING_MAILOUTS)

        ' DBNull.Value is used because SqlClient treats a parameter whose value is Nothing as not
        ' supplied. An address of "" or Nothing is sent as NULL, while "12 Main St" is sent as
        ' text.
        If Len(json_cust.Address1) = 0 Or json_cust.Address1 = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_ADRS_1, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_ADRS_1, json_cust.Address1)
        End If
        ' The same rule applies to the remaining address and contact fields: a zero length or
        ' Nothing becomes NULL, and anything else is sent already truncated.
        If Len(json_cust.Address2) = 0 Or json_cust.Address2 = Nothing Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_ADRS_2, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_ADRS_2, json_cust.Address2)
        End If
        If Len(json_cust.CITY) = 0 Or json_cust.CITY = Nothing Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_CITY, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_CITY, json_cust.CITY)
        End If
        If Len(json_cust.STATE) = 0 Or json_cust.STATE = Nothing Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_STATE, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_STATE, json_cust.STATE)
        End If
        If Len(json_cust.ZIP_COD) = 0 Or json_cust.ZIP_COD = Nothing Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_ZIP_COD, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_ZIP_COD, json_cust.ZIP_COD)
        End If
        If Len(json_cust.CNTRY) = 0 Or json_cust.CNTRY = Nothing Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_CNTRY, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_CNTRY, json_cust.CNTRY)
        End If
        If Len(json_cust.Phone) = 0 Or json_cust.Phone = Nothing Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PHONE_1, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PHONE_1, json_cust.Phone)
        End If
        ' The code and profile text fields are checked only against String.Empty. VB string
        ' equality treats Nothing as equal to "", so for String fields a missing value also goes
        ' as NULL.
        If json_cust.SHIP_ZONE_COD = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_SHIP_ZONE_COD, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_SHIP_ZONE_COD, json_cust.SHIP_ZONE_COD)
        End If
        If json_cust.SHIP_VIA_COD = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_SHIP_VIA_COD, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_SHIP_VIA_COD, json_cust.SHIP_VIA_COD)
        End If
        If json_cust.LoyaltyProgramCode = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_LOY_PGM_COD, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_LOY_PGM_COD, json_cust.LoyaltyProgramCode)
        End If
        If json_cust.CATEG_COD = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_CATEG_COD, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_CATEG_COD, json_cust.CATEG_COD)
        End If
        If json_cust.TERMS_COD = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_TERMS_COD, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_TERMS_COD, json_cust.TERMS_COD)
        End If
        If json_cust.AR_ACCT_NO = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_AR_ACCT_NO, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_AR_ACCT_NO, json_cust.AR_ACCT_NO)
        End If
        If json_cust.PROF_ALPHA_1 = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_ALPHA_1, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_ALPHA_1, json_cust.PROF_ALPHA_1)
        End If
        If json_cust.PROF_ALPHA_2 = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_ALPHA_2, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_ALPHA_2, json_cust.PROF_ALPHA_2)
        End If
        If json_cust.PROF_ALPHA_3 = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_ALPHA_3, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_ALPHA_3, json_cust.PROF_ALPHA_3)
        End If
        If json_cust.PROF_ALPHA_4 = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_ALPHA_4, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_ALPHA_4, json_cust.PROF_ALPHA_4)
        End If
        If json_cust.PROF_ALPHA_5 = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_ALPHA_5, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_ALPHA_5, json_cust.PROF_ALPHA_5)
        End If
        If json_cust.PROF_COD_1 = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_COD_1, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_COD_1, json_cust.PROF_COD_1)
        End If
        If json_cust.PROF_COD_2 = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_COD_2, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_COD_2, json_cust.PROF_COD_2)
        End If
        If json_cust.PROF_COD_3 = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_COD_3, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_COD_3, json_cust.PROF_COD_3)
        End If
        If json_cust.PROF_COD_4 = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_COD_4, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_COD_4, json_cust.PROF_COD_4)
        End If
        If json_cust.PROF_COD_5 = String.Empty Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_COD_5, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_COD_5, json_cust.PROF_COD_5)
        End If
        ' 1/1/1901 serves as the "no date" marker and is the only date mapped to NULL. Every other
        ' date, including a default DateTime, is passed through unchanged.
        If json_cust.PROF_DAT_1 = #1/1/1901# Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_DAT_1, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_DAT_1, json_cust.PROF_DAT_1)
        End If
        If json_cust.PROF_DAT_2 = #1/1/1901# Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_DAT_2, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_DAT_2, json_cust.PROF_DAT_2)
        End If
        If json_cust.PROF_DAT_3 = #1/1/1901# Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_DAT_3, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_DAT_3, json_cust.PROF_DAT_3)
        End If
        If json_cust.PROF_DAT_4 = #1/1/1901# Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_DAT_4, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_DAT_4, json_cust.PROF_DAT_4)
        End If
        If json_cust.PROF_DAT_5 = #1/1/1901# Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_DAT_5, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_DAT_5, json_cust.PROF_DAT_5)
        End If
        ' Comparing to Nothing matches the type's default value. For a plain numeric field, a
        ' genuine zero is therefore also sent as NULL.
        If json_cust.PROF_NO_1 = Nothing Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_NO_1, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_NO_1, json_cust.PROF_NO_1)
        End If
        If json_cust.PROF_NO_2 = Nothing Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_NO_2, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_NO_2, json_cust.PROF_NO_2)
        End If
        If json_cust.PROF_NO_3 = Nothing Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_NO_3, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_NO_3, json_cust.PROF_NO_3)
        End If
        If json_cust.PROF_NO_4 = Nothing Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_NO_4, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_NO_4, json_cust.PROF_NO_4)
        End If
        If json_cust.PROF_NO_5 = Nothing Then
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_NO_5, DBNull.Value)
        Else
            cmd_Load_Customer.Parameters.AddWithValue(Param_PROF_NO_5, json_cust.PROF_NO_5)
        End If

        cmd_Load_Customer.Connection = dbc_Load_Customer
        ' The procedure name constant is appended directly after the database name, so it must
        ' carry its own leading separator. The command runs as text, not as
        ' CommandType.StoredProcedure.
        cmd_Load_Customer.CommandText = "exec " & DataAccess2.Config.DatabaseName() & Sproc_CPLoadCustomer
        Dim int_Rows_Affected As Int32

        Try
            dbc_Load_Customer.Open()
            ' ExecuteScalar returns the first column of the first row, converted implicitly to
            ' Int32. If no row comes back, the result is Nothing, which converts to 0, so a
            ' procedure that returns nothing counts as success.
            int_Rows_Affected = cmd_Load_Customer.ExecuteScalar
            dbc_Load_Customer.Close()
        Catch ex As Exception
            ' Close is harmless even if Open never succeeded. The count is then forced to 1 so the
            ' method returns False, and ErrorOccurred lets callers see the failure.
            dbc_Load_Customer.Close()
            '------------------------------------------------
            int_Rows_Affected = 1
            '------------------------------------------------
            DataAccess2.ErrorOccurred = True
            ' The critical entry carries only the exception message, not the customer number. The
            ' snapshot logged next is what identifies the record.
            lme.SetValue(Now)
            lme.SetValue(LogLevel.CRITICAL)
            lme.SetValue("SqlDataAccess.vb")
            lme.SetMessage(ex.Message)
            lg_io.Log(lme)
        End Try

        ' The snapshot is logged after every attempt, whether it succeeded or failed. It shows the
        ' values as sent, after truncation.
        Dim jsonSerializerSettings As New JsonSerializerSettings()
        jsonSerializerSettings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        jsonSerializerSettings.Formatting = Formatting.None
        jsonSerializerSettings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        Dim str_ress As String = JsonConvert.SerializeObject(json_cust, jsonSerializerSettings)
        lme.SetValue(Now)
        lme.SetValue(LogLevel.INFORMATIONAL)
        lme.SetValue("SqlDataAccess.vb")
        lme.SetMessage(str_ress)
        lg_io.Log(lme)

        ' Only an exact 0 counts as saved. Any other number, including the 1 forced in the Catch,
        ' returns False.
        If int_Rows_Affected = 0 Then
            SaveCustomer = True
        Else
            SaveCustomer = False
        End If
    End Function

    ''' <summary>
    ''' Returns True when at least one ar_cust_mast row has the given customer number. A query error
    ''' also returns False, so callers must check ErrorOccurred to tell "new customer" from "check
    ''' failed".
    ''' </summary>
    Public Function CustomerExists(ByVal str_cust As String) As Boolean
        Dim lg_io As New Logger
        Dim lme As New Logger.LogEntry

        Dim dbc_verify_Customer As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd_verify_Customer As New SqlClient.SqlCommand

        cmd_verify_Customer.Connection = dbc_verify_Customer
        ' The customer number is bound as @cust_no. Only the database name is concatenated into
        ' the SQL.
        cmd_verify_Customer.Parameters.AddWithValue(Param_CUST_NO, str_cust)
        cmd_verify_Customer.CommandText = "select count(*) from " & DataAccess2.Config.DatabaseName() & ".ar_cust_mast where " &
            "cust_no = @cust_no"
        Dim int_Rows_Affected As Int32

        Try
            dbc_verify_Customer.Open()
            ' count(*) always returns exactly one row, so on success the scalar is a real count
            ' and never Nothing.
            int_Rows_Affected = cmd_verify_Customer.ExecuteScalar
            dbc_verify_Customer.Close()
        Catch ex As Exception
            dbc_verify_Customer.Close()
            int_Rows_Affected = 0
            ' A failed check is no answer: the order fails rather than going on as if the customer
            ' were new.
            DataAccess2.ErrorOccurred = True

            lme.SetValue(Now)
            lme.SetValue(LogLevel.CRITICAL)
            lme.SetValue("SqlDataAccess.vb")
            lme.SetMessage(ex.Message)
            lg_io.Log(lme)
        End Try

        ' Both outcomes are logged at debugging level with the customer number between separators.
        ' The Catch path also lands in the "Not Exist" branch.
        If int_Rows_Affected > 0 Then
            lme.SetValue(Now)
            lme.SetValue(LogLevel.DEBUGGING)
            lme.SetValue("SqlDataAccess.vb")
            lme.SetMessage(LogSeparator & "Customer Exist" & LogSeparator & str_cust)
            lg_io.Log(lme)
            CustomerExists = True
        Else
            lme.SetValue(Now)
            lme.SetValue(LogLevel.DEBUGGING)
            lme.SetValue("SqlDataAccess.vb")
            lme.SetMessage(LogSeparator & "Customer Not Exist" & LogSeparator & str_cust)
            lg_io.Log(lme)
            CustomerExists = False
        End If
    End Function

    Public Sub InsertAuditRecord(ByVal str_file_name As String, ByVal str_create_date As String, ByVal str_create_time As String,
                   ByVal int_num_cust As Integer, ByVal str_job_started_at As System.DateTime, ByVal str_SO_person As String,
                   ByVal str_col_6 As String, ByVal col_7 As String, ByVal col_8 As String, ByVal col_10 As Boolean,
                   ByVal col_11 As Decimal, ByVal col_12 As Decimal, ByVal col_13 As Boolean)
        Dim dbc_write_record As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd_write_record As New SqlClient.SqlCommand

        cmd_write_record.Connection = dbc_write_record

        ' The procedure call lists its arguments by position. The order of names in this text
        ' decides which procedure parameter each value fills; the order of the AddWithValue calls
        ' below does not.
        cmd_write_record.CommandText = "exec " & DataAccess2.Config.DatabaseName() & ".sproc_insert_cst_text_imor_tr_detl " &
            "@file_name,@create_date,@create_time,@num_cust,@job_started_at,@so_person,@col_6,@col_7,@col_8," &
            "@col_10,@col_11,@col_12,@col_13,@col_14"
        cmd_write_record.Parameters.AddWithValue("@file_name", str_file_name)
        cmd_write_record.Parameters.AddWithValue("@create_date", str_create_date)
        cmd_write_record.Parameters.AddWithValue("@create_time", str_create_time)
        cmd_write_record.Parameters.AddWithValue("@num_cust", int_num_cust)
        cmd_write_record.Parameters.AddWithValue("@job_started_at", str_job_started_at)
        cmd_write_record.Parameters.AddWithValue("@so_person", str_SO_person)
        cmd_write_record.Parameters.AddWithValue("@col_6", str_col_6)
        cmd_write_record.Parameters.AddWithValue("@col_7", col_7)
        cmd_write_record.Parameters.AddWithValue("@col_8", col_8)
        cmd_write_record.Parameters.AddWithValue("@col_10", col_10)
        cmd_write_record.Parameters.AddWithValue("@col_11", col_11)
        cmd_write_record.Parameters.AddWithValue("@col_12", col_12)
        cmd_write_record.Parameters.AddWithValue("@col_13", col_13)
        ' @col_14 is always sent as an empty string, whatever the caller passes.
        cmd_write_record.Parameters.AddWithValue("@col_14", String.Empty)

        Try
            dbc_write_record.Open()
            cmd_write_record.ExecuteScalar()
            dbc_write_record.Close()
        Catch ex As Exception

            ' A failed insert is only logged as critical. ErrorOccurred is not set and nothing is
            ' returned, so the caller cannot tell the row was lost.
            dbc_write_record.Close()

            Dim lgio As New Logger
            Dim lgmes As New Logger.LogEntry
            lgmes.SetValue(Now)
            lgmes.SetValue(LogLevel.CRITICAL)
            lgmes.SetValue("SqlDataAccess.vb")
            lgmes.SetMessage(ex.Message)
            lgio.Log(lgmes)
        End Try


    End Sub
    Public Sub InsertTextAuditRecord(ByVal str_file_name As String, ByVal str_create_date As String, ByVal str_create_time As String,
                   ByVal str_num_cust As String, ByVal str_job_started_at As String, ByVal str_SO_person As String,
                   ByVal str_col_6 As String, ByVal col_7 As String, ByVal col_8 As String, ByVal col_10 As String,
                   ByVal col_11 As String, ByVal col_12 As String, ByVal col_13 As String)
        Dim dbc_write_record As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd_write_record As New SqlClient.SqlCommand

        cmd_write_record.Connection = dbc_write_record

        cmd_write_record.CommandText = "exec " & DataAccess2.Config.DatabaseName() & ".sproc_insert_cst_text_imor_tr_detl " &
            "@file_name,@create_date,@create_time,@num_cust,@job_started_at,@so_person,@col_6,@col_7,@col_8," &
            "@col_10,@col_11,@col_12,@col_13,@col_14"
        cmd_write_record.Parameters.AddWithValue("@file_name", str_file_name)
        cmd_write_record.Parameters.AddWithValue("@create_date", str_create_date)
        cmd_write_record.Parameters.AddWithValue("@create_time", str_create_time)
        cmd_write_record.Parameters.AddWithValue("@num_cust", str_num_cust)
        cmd_write_record.Parameters.AddWithValue("@job_started_at", str_job_started_at)
        cmd_write_record.Parameters.AddWithValue("@so_person", str_SO_person)
        cmd_write_record.Parameters.AddWithValue("@col_6", str_col_6)
        cmd_write_record.Parameters.AddWithValue("@col_7", col_7)
        cmd_write_record.Parameters.AddWithValue("@col_8", col_8)
        cmd_write_record.Parameters.AddWithValue("@col_10", col_10)
        cmd_write_record.Parameters.AddWithValue("@col_11", col_11)
        cmd_write_record.Parameters.AddWithValue("@col_12", col_12)
        cmd_write_record.Parameters.AddWithValue("@col_13", col_13)
        cmd_write_record.Parameters.AddWithValue("@col_14", String.Empty)

        Try
            dbc_write_record.Open()
            ' Any result the procedure returns is discarded. Only an exception changes what
            ' happens next.
            cmd_write_record.ExecuteScalar()
            dbc_write_record.Close()
        Catch ex As Exception

            ' As in the typed variant, the error is logged and swallowed without setting
            ' ErrorOccurred.
            dbc_write_record.Close()

            Dim lgio As New Logger
            Dim lgmes As New Logger.LogEntry
            lgmes.SetValue(Now)
            lgmes.SetValue(LogLevel.CRITICAL)
            lgmes.SetValue("SqlDataAccess.vb")
            lgmes.SetMessage(ex.Message)
            lgio.Log(lgmes)
        End Try


    End Sub
    ''' <summary>
    ''' Returns file_name from the newest row of cst_text_file_ar.
    ''' </summary>
    Public Function ReadLookupValueOne(ByVal str_date_time As String) As String
        Dim lme As Logger.LogEntry

        Dim dbc_get_file_from_archive As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd_get_file_from_archive As New SqlClient.SqlCommand

        cmd_get_file_from_archive.Connection = dbc_get_file_from_archive


        ' The subquery finds the latest load_dt, and the ordering picks the latest load_tm within
        ' that date. Given rows (day 5, 09:00), (day 5, 14:00) and (day 4, 23:00), the day-5 14:00
        ' row is chosen.
        cmd_get_file_from_archive.CommandText = "select top 1 file_name from " & DataAccess2.Config.DatabaseName() &
            ".cst_text_file_ar where load_dt = (select max(load_dt) from " & DataAccess2.Config.DatabaseName() &
            ".cst_text_file_ar) order by load_tm desc"

        Dim str_file_name As String

        Try
            dbc_get_file_from_archive.Open()
            ' On an empty table, TOP 1 yields no row, and ExecuteScalar returns Nothing rather
            ' than an empty string.
            str_file_name = cmd_get_file_from_archive.ExecuteScalar
            dbc_get_file_from_archive.Close()
        Catch ex As Exception
            ' A query failure returns String.Empty and is logged at error level. ErrorOccurred is
            ' not set, so callers see only an empty name.
            str_file_name = String.Empty
            dbc_get_file_from_archive.Close()

            Dim lg_io As New Logger
            lme = New Logger.LogEntry
            lme.SetValue(Now)
            lme.SetValue(LogLevel.ERRORS)
            lme.SetValue("SqlDataAccess.vb")
            lme.SetMessage(ex.Message)
            lg_io.Log(lme)
        End Try

        Return str_file_name
    End Function
    ''' <summary>
    ''' Returns create_tm from the same newest row that ReadLookupValueOne selects. Each lookup runs
    ''' its own query, so a load that lands between calls can make them describe different rows.
    ''' </summary>
    Public Function ReadLookupValueTwo(ByVal str_date_time As String) As String
        Dim lme As Logger.LogEntry

        Dim dbc_get_create_time_from_archive As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd_get_create_time_from_archive As New SqlClient.SqlCommand

        cmd_get_create_time_from_archive.Connection = dbc_get_create_time_from_archive


        ' The WHERE and ORDER BY must stay identical across the three lookups, or they stop
        ' pointing at the same row.
        cmd_get_create_time_from_archive.CommandText = "select top 1 create_tm from " & DataAccess2.Config.DatabaseName() &
            ".cst_text_file_ar where load_dt = (select max(load_dt) from " & DataAccess2.Config.DatabaseName() &
            ".cst_text_file_ar) order by load_tm desc"
        Dim str_create_tm As String

        Try
            dbc_get_create_time_from_archive.Open()
            ' If create_tm is not a text column, the implicit conversion formats it as text using
            ' the current culture.
            str_create_tm = cmd_get_create_time_from_archive.ExecuteScalar
            dbc_get_create_time_from_archive.Close()
        Catch ex As Exception
            str_create_tm = String.Empty
            dbc_get_create_time_from_archive.Close()

            Dim lg_io As New Logger
            lme = New Logger.LogEntry
            lme.SetValue(Now)
            lme.SetValue(LogLevel.ERRORS)
            lme.SetValue("SqlDataAccess.vb")
            lme.SetMessage(ex.Message)
            lg_io.Log(lme)
        End Try

        Return str_create_tm
    End Function
    ''' <summary>
    ''' Returns create_dt from the same newest row. Like the other lookups, it returns Nothing on an
    ''' empty table and String.Empty on an error.
    ''' </summary>
    Public Function ReadLookupValueThree(ByVal str_date_time As String) As String
        Dim lme As Logger.LogEntry

        Dim dbc_get_create_dt_time_from_archive As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd__get_create_dt_time_from_archive As New SqlClient.SqlCommand

        cmd__get_create_dt_time_from_archive.Connection = dbc_get_create_dt_time_from_archive


        ' This query differs from the other two only in the selected column.
        cmd__get_create_dt_time_from_archive.CommandText = "select top 1 create_dt from " & DataAccess2.Config.DatabaseName() &
            ".cst_text_file_ar where load_dt = (select max(load_dt) from " & DataAccess2.Config.DatabaseName() &
            ".cst_text_file_ar) order by load_tm desc"

        Dim str_create_dt As String

        Try
            dbc_get_create_dt_time_from_archive.Open()
            ' A non-text create_dt is likewise converted implicitly, so its text form follows the
            ' current culture's date format.
            str_create_dt = cmd__get_create_dt_time_from_archive.ExecuteScalar
            dbc_get_create_dt_time_from_archive.Close()
        Catch ex As Exception
            str_create_dt = String.Empty
            dbc_get_create_dt_time_from_archive.Close()

            Dim lg_io As New Logger
            lme = New Logger.LogEntry
            lme.SetValue(Now)
            lme.SetValue(LogLevel.ERRORS)
            lme.SetValue("SqlDataAccess.vb")
            lme.SetMessage(ex.Message)
            lg_io.Log(lme)
        End Try

        Return str_create_dt
    End Function

End Module
