''' <summary>
''' Reads one customer row from the database into a CustomerRecord, and writes a CustomerRecord back
''' through a parameterised SQL command. LoadCustomer fills a table through RecordTableAdapter6
''' using a customer key from DataAccess2.Config. It leaves the name, address and contact fields
''' empty, copies the remaining settings from the first row, and returns Nothing after logging if
''' any step fails. SaveCustomer clips text fields to fixed lengths, binds each property as a named
''' parameter and runs the command, retrying errors numbered -1, -2 and 1205 for up to three
''' attempts, and reports the outcome as a Boolean. Both methods get their connection string from
''' DataAccess2.BuildConnectionString and their column names, parameter names and log texts from
''' StringTable, so those lookups must match the database schema.
''' </summary>
Public NotInheritable Class CustomerDataAccess
  Public Function LoadCustomer() As CustomerRecord
    ' Receives the rows that the adapter fills; only the first row of ResultTable is ever read
    ' below.
    Dim result As New QueryResult
    Dim adapter As New RecordTableAdapter6
    Dim customer As New CustomerRecord
    Dim entry As Logger.LogEntry

    ' The connection string has to be assigned before Fill runs, because Fill uses the adapter's
    ' own connection and has no other way to locate the database.
    adapter.Connection.ConnectionString = DataAccess2.BuildConnectionString

    Try
      'Check modern retail database configuration
      'Pass a temporary dataset and table to the function
      adapter.Fill(result.ResultTable, DataAccess2.Config.GetCustomerKey())

      'these values are hardcoded because modern retail uses\
      'a generic table format

      'Populate object CustomerRecord with values
      customer.CUST_NO = Nothing                                        'KEY 
      customer.Name = Nothing                                           'CHAR(40)       40 Text Characters
      customer.NameUpper = Nothing                                      'CHAR(40)       40 Text Characters
      customer.FirstName = Nothing                                      'CHAR(15)
      customer.FirstNameUpper = Nothing                                 'CHAR(15)
      customer.LastName = Nothing                                       'CHAR(25)
      customer.LastNameUpper = Nothing                                  'CHAR(25)
      customer.Address1 = Nothing                                       'CHAR(40)       40 Text Characters
      customer.Address2 = Nothing                                       'CHAR(40)       40 Text Characters
      customer.Address3 = Nothing
      customer.CITY = Nothing                                           'CHAR(18)       18 Text Characters
      customer.STATE = Nothing                                          'CHAR(15)       15 Text Characters
      customer.ZIP_COD = Nothing                                        'CHAR(15)       15 Text Characters      - not allowed for knId match
      customer.CNTRY = Nothing                                          'CHAR(20)       20 Text Characters      - not allowed for knId match
      customer.Phone = Nothing                                          'CHAR(25)       20 Text Characters
      customer.EMAIL_ADRS_1 = Nothing                                   'CHAR(50)       50 Text Characters
      ' The store id comes from configuration, not from the fetched row.
      customer.STR_ID = DataAccess2.Config.GetStoreId()
      ' A fixed value from StringTable is used here instead of a column value.
      customer.IS_ECOMM_CUST = StringTable.GetString(-1302986592)
      ' Each text setting is read by column name from the first row. ToString turns a DBNull
      ' column into an empty string rather than raising an error. A column name that the table
      ' lacks raises an exception, which abandons the whole load through the outer Catch.
      customer.CUST_TYP = result.ResultTable.Rows(0)(StringTable.GetString(-1302986600)).ToString
      customer.SalesRep = result.ResultTable.Rows(0)(StringTable.GetString(-1302986615)).ToString
      customer.LoyaltyProgramCode = result.ResultTable.Rows(0)(StringTable.GetString(-1302986617)).ToString
      customer.ALLOW_AR_CHRG = result.ResultTable.Rows(0)(StringTable.GetString(-1302984855)).ToString
      customer.ALLOW_TKTS = result.ResultTable.Rows(0)(StringTable.GetString(-1302984867)).ToString
      customer.NoCreditLimit = result.ResultTable.Rows(0)(StringTable.GetString(-1302984884)).ToString
      customer.CUST_NAM_TYP = result.ResultTable.Rows(0)(StringTable.GetString(-1302984900)).ToString
      customer.EMAIL_STATEMENT = result.ResultTable.Rows(0)(StringTable.GetString(-1302984927)).ToString
      customer.INCLUDE_IN_MARKETING_MAILOUTS = result.ResultTable.Rows(0)(StringTable.GetString(-1302984937)).ToString
      customer.CATEG_COD = result.ResultTable.Rows(0)(StringTable.GetString(-1302984725)).ToString
      customer.SHIP_VIA_COD = result.ResultTable.Rows(0)(StringTable.GetString(-1302984741)).ToString
      customer.SHIP_ZONE_COD = result.ResultTable.Rows(0)(StringTable.GetString(-1302984756)).ToString
      customer.TERMS_COD = result.ResultTable.Rows(0)(StringTable.GetString(-1302984784)).ToString
      customer.AR_ACCT_NO = result.ResultTable.Rows(0)(StringTable.GetString(-1302984800)).ToString
      customer.PROF_ALPHA_1 = result.ResultTable.Rows(0)(StringTable.GetString(-1302984813)).ToString
      customer.PROF_ALPHA_2 = result.ResultTable.Rows(0)(StringTable.GetString(-1302965387)).ToString
      customer.PROF_ALPHA_3 = result.ResultTable.Rows(0)(StringTable.GetString(-1302984828)).ToString
      customer.PROF_ALPHA_4 = result.ResultTable.Rows(0)(StringTable.GetString(-1302985111)).ToString
      customer.PROF_ALPHA_5 = result.ResultTable.Rows(0)(StringTable.GetString(-1302985126)).ToString
      customer.PROF_COD_1 = result.ResultTable.Rows(0)(StringTable.GetString(-1302985137)).ToString
      customer.PROF_COD_2 = result.ResultTable.Rows(0)(StringTable.GetString(-1302985154)).ToString
      customer.PROF_COD_3 = result.ResultTable.Rows(0)(StringTable.GetString(-1302985183)).ToString
      customer.PROF_COD_4 = result.ResultTable.Rows(0)(StringTable.GetString(-1302985200)).ToString
      customer.PROF_COD_5 = result.ResultTable.Rows(0)(StringTable.GetString(-1302985213)).ToString
      ' Each date has its own Try, so a null or unconvertible column affects only that one field.
      ' CDate cannot convert DBNull, so a null column falls back to the date parsed from a shared
      ' StringTable text. If that fallback itself fails to convert, the exception leaves the inner
      ' Catch and ends the load in the outer handler.
      Try
        customer.PROF_DAT_1 = CDate(result.ResultTable.Rows(0)(StringTable.GetString(-1302984974)))
      Catch
        customer.PROF_DAT_1 = CDate(StringTable.GetString(-1302965003))
      End Try
      Try
        customer.PROF_DAT_2 = CDate(result.ResultTable.Rows(0)(StringTable.GetString(-1302984987)))
      Catch
        customer.PROF_DAT_2 = CDate(StringTable.GetString(-1302965003))
      End Try
      Try
        customer.PROF_DAT_3 = CDate(result.ResultTable.Rows(0)(StringTable.GetString(-1302985004)))
      Catch
        customer.PROF_DAT_3 = CDate(StringTable.GetString(-1302965003))
      End Try
      Try
        customer.PROF_DAT_4 = CDate(result.ResultTable.Rows(0)(StringTable.GetString(-1302985017)))
      Catch
        customer.PROF_DAT_4 = CDate(StringTable.GetString(-1302965003))
      End Try
      Try
        customer.PROF_DAT_5 = CDate(result.ResultTable.Rows(0)(StringTable.GetString(-1302985034)))
      Catch
        customer.PROF_DAT_5 = CDate(StringTable.GetString(-1302965003))
      End Try

      ' The numeric fields follow the same pattern as the dates, with a fallback of 0. For
      ' example, a stored 12.5 becomes 12.5D, while a DBNull value makes CDec throw an
      ' InvalidCastException, so PROF_NO_1 becomes 0.
      Try
        customer.PROF_NO_1 = CDec(result.ResultTable.Rows(0)(StringTable.GetString(-1302985063)))
      Catch
        customer.PROF_NO_1 = CDec(0)
      End Try
      Try
        customer.PROF_NO_2 = CDec(result.ResultTable.Rows(0)(StringTable.GetString(-1302985079)))
      Catch ex As System.Exception
        customer.PROF_NO_2 = CDec(0)
      End Try
      Try
        customer.PROF_NO_3 = CDec(result.ResultTable.Rows(0)(StringTable.GetString(-1302966084)))
      Catch ex As System.Exception
        customer.PROF_NO_3 = CDec(0)
      End Try
      Try
        customer.PROF_NO_4 = CDec(result.ResultTable.Rows(0)(StringTable.GetString(-1302985351)))
      Catch ex As System.Exception
        customer.PROF_NO_4 = CDec(0)
      End Try
      Try
        customer.PROF_NO_5 = CDec(result.ResultTable.Rows(0)(StringTable.GetString(-1302985367)))
      Catch ex As System.Exception
        customer.PROF_NO_5 = CDec(0)
      End Try

    Catch ex As System.Exception
      ' Any failure in the load reaches this point: connection problems, an empty result, a
      ' missing column or a failed fallback conversion. Each is logged at ERRORS level with the
      ' time, a fixed StringTable text and the exception message.
      Dim logger As New Logger
      entry = New Logger.LogEntry
      entry.SetValue(Now)
      entry.SetValue(LogLevel.ERRORS)
      entry.SetValue(StringTable.GetString(-1302985383))
      entry.SetMessage(ex.Message)
      logger.Log(entry)

      'Set customer to nothing
      customer = Nothing
    End Try

    Return customer

  End Function

  ''' <summary>
  ''' Writes the given record through one SQL command and returns True only when an attempt
  ''' completes without an exception. The record is changed in place by the truncation step, so the
  ''' caller's object afterwards holds the clipped values.
  ''' </summary>
  Public Function SaveCustomer(ByVal customer As CustomerDataAccess.CustomerRecord) As Boolean

    Dim logger As New Logger
    Dim entry As New Logger.LogEntry

    ' A single entry object is created once here and reused for every log this call writes. Each
    ' log sets its level, time and message again before being written.
    entry.SetValue(StringTable.GetString(-1302985403))
    ' A new connection is created for each save. It stays closed until the retry loop opens it for
    ' each attempt.
    Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString)
    Dim command As New SqlClient.SqlCommand
    Dim sqlError As SqlClient.SqlException
    Dim retries As Integer
    Dim message As String
    Dim success As Boolean = False

    ' Each checked text field is clipped to its column width with Mid, which is 1-based. For
    ' example, a 45-character Name keeps characters 1 to 40. Fields that are Nothing have length 0
    ' and are skipped.
    If Len(customer.Name) > 40 Then
      customer.Name = Mid(customer.Name, 1, 40)
    End If
    If Len(customer.NameUpper) > 40 Then
      customer.NameUpper = Mid(customer.NameUpper, 1, 40)
    End If
    If Len(customer.FirstName) > 15 Then
      customer.FirstName = Mid(customer.FirstName, 1, 15)
    End If
    If Len(customer.FirstNameUpper) > 15 Then
      customer.FirstNameUpper = Mid(customer.FirstNameUpper, 1, 15)
    End If
    If Len(customer.LastName) > 25 Then
      customer.LastName = Mid(customer.LastName, 1, 25)
    End If
    If Len(customer.LastNameUpper) > 25 Then
      customer.LastNameUpper = Mid(customer.LastNameUpper, 1, 25)
    End If
    If Len(customer.Address1) > 40 Then
      customer.Address1 = Mid(customer.Address1, 1, 40)
    End If
    If Len(customer.Address2) > 40 Then
      customer.Address2 = Mid(customer.Address2, 1, 40)
    End If
    ' CITY is limited to 20 characters and STATE to 10. STATE is upper-cased only when it is
    ' clipped: "ontario" (7 characters) is kept as is, while "newfoundland" (12 characters)
    ' becomes "NEWFOUNDLA".
    If Len(customer.CITY) > 20 Then
      customer.CITY = Mid(customer.CITY, 1, 20)
    End If
    If Len(customer.STATE) > 10 Then
      customer.STATE = Mid(customer.STATE, 1, 10).ToUpper
    End If
    If Len(customer.ZIP_COD) > 15 Then
      customer.ZIP_COD = Mid(customer.ZIP_COD, 1, 15)
    End If
    If Len(customer.CNTRY) > 20 Then
      customer.CNTRY = Mid(customer.CNTRY, 1, 20)
    End If
    If Len(customer.Phone) > 25 Then
      customer.Phone = Mid(customer.Phone, 1, 25)
    End If
    If Len(customer.EMAIL_ADRS_1) > 50 Then
      customer.EMAIL_ADRS_1 = Mid(customer.EMAIL_ADRS_1, 1, 50)
    End If

    'Add variable
    command.Parameters.AddWithValue(StringTable.GetString(-1302985439), customer.CUST_NO)
    ' Each property is bound by a parameter name taken from StringTable. AddWithValue infers the
    ' SQL type from the .NET value, so the dates are sent as date values and the PROF_NO fields as
    ' decimals, not as text.
    command.Parameters.AddWithValue(StringTable.GetString(-1302985442), customer.Name)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985461), customer.NameUpper)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985224), customer.FirstName)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985239), customer.FirstNameUpper)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985254), customer.LastName)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985269), customer.LastNameUpper)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985284), customer.CUST_TYP)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985300), customer.Address1)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985318), customer.Address2)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985336), customer.CITY)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985340), customer.STATE)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985613), customer.ZIP_COD)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985632), customer.CNTRY)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985633), customer.Phone)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985652), customer.EMAIL_ADRS_1)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985680), customer.SalesRep)
    command.Parameters.AddWithValue(StringTable.GetString(-1302958472), customer.STR_ID)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985695), customer.IS_ECOMM_CUST)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985708), customer.LoyaltyProgramCode)
    ' Address3 is bound as it stands; none of the length checks above apply to it.
    command.Parameters.AddWithValue(StringTable.GetString(-1302985479), customer.Address3)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985481), customer.ALLOW_AR_CHRG)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985510), customer.ALLOW_TKTS)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985524), customer.NoCreditLimit)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985537), customer.CUST_NAM_TYP)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985565), customer.EMAIL_STATEMENT)
    command.Parameters.AddWithValue(StringTable.GetString(-1302985592), customer.INCLUDE_IN_MARKETING_MAILOUTS)
    command.Parameters.AddWithValue(StringTable.GetString(-1302935413), customer.CATEG_COD)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979729), customer.SHIP_VIA_COD)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979757), customer.SHIP_ZONE_COD)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979770), customer.TERMS_COD)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979799), customer.AR_ACCT_NO)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979813), customer.PROF_ALPHA_1)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979825), customer.PROF_ALPHA_2)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979597), customer.PROF_ALPHA_3)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979609), customer.PROF_ALPHA_4)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979637), customer.PROF_ALPHA_5)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979649), customer.PROF_COD_1)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979679), customer.PROF_COD_2)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979693), customer.PROF_COD_3)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979707), customer.PROF_COD_4)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979977), customer.PROF_COD_5)
    command.Parameters.AddWithValue(StringTable.GetString(-1302980007), customer.PROF_DAT_1)
    command.Parameters.AddWithValue(StringTable.GetString(-1302980021), customer.PROF_DAT_2)
    command.Parameters.AddWithValue(StringTable.GetString(-1302980035), customer.PROF_DAT_3)
    command.Parameters.AddWithValue(StringTable.GetString(-1302933638), customer.PROF_DAT_4)
    command.Parameters.AddWithValue(StringTable.GetString(-1302980049), customer.PROF_DAT_5)
    command.Parameters.AddWithValue(StringTable.GetString(-1302980079), customer.PROF_NO_1)
    command.Parameters.AddWithValue(StringTable.GetString(-1302980096), customer.PROF_NO_2)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979853), customer.PROF_NO_3)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979870), customer.PROF_NO_4)
    command.Parameters.AddWithValue(StringTable.GetString(-1302979883), customer.PROF_NO_5)
    'Exec statement to call sp
    command.Connection = connection
    ' The statement text is built from two StringTable pieces around the configured database name.
    ' CommandType is left at its default, so the text runs as a plain batch, and the value that
    ' ExecuteScalar returns is discarded.
    command.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.GetDatabaseName() & StringTable.GetString(-1302979928)

    ' The loop makes at most three attempts. Transient errors use up one attempt each, while any
    ' other error sets retries to 0 and ends the loop at once.
    retries = 3
    Do While retries > 0 And Not success
      Try
        ' The connection is opened and closed within each attempt. success becomes True only after
        ' ExecuteScalar returns, and that also ends the loop.
        connection.Open()
        command.ExecuteScalar()
        connection.Close()
        success = True
      Catch ex As System.Data.SqlClient.SqlException
        sqlError = ex
        ' Closing before the error is judged means the next attempt's Open starts from a closed
        ' connection. Calling Close on a SqlConnection that is already closed has no effect.
        connection.Close()
        ' Only these three error numbers count as transient. Their log message combines the number
        ' and the server text, joined by StringTable separators, and is written at DEBUGGING level
        ' rather than ERRORS.
        If sqlError.Number = -1 Or sqlError.Number = -2 Or sqlError.Number = 1205 Then
          'Log this issue
          message = StringTable.GetString(-1302978572) & sqlError.Number.ToString & StringTable.GetString(-1302978600) & sqlError.Message
          'Log this issue
          entry.SetValue(LogLevel.DEBUGGING)
          entry.SetValue(Now)
          entry.SetMessage(message)
          ' After logging, the loop waits 500 ms and uses up one attempt. For example, three
          ' transient failures in a row take retries from 3 to 2 to 1 to 0, with about 1.5 s of
          ' waiting, and the method returns False.
          logger.Log(entry)
          'wait for a brief period before retrying 
          Threading.Thread.Sleep(500)
          'Decrease retry counter
          retries -= 1
        Else
          ' Any other SQL error is logged once at ERRORS level and ends the loop with success
          ' still False.
          entry.SetValue(LogLevel.ERRORS)
          entry.SetValue(Now)
          entry.SetMessage(sqlError.Message)
          logger.Log(entry)
          retries = 0
        End If
      Catch ex As System.Exception
        'Any other type of exception is not retried
        connection.Close()
        ' Exceptions that are not SqlException are handled the same way: the connection is closed,
        ' the error is logged and there is no retry.
        entry.SetValue(LogLevel.ERRORS)
        entry.SetValue(Now)
        entry.SetMessage(ex.Message)
        logger.Log(entry)
        retries = 0
      End Try
    Loop

    ' True means one attempt ran the command without an exception; False covers exhausted retries
    ' as well as any non-transient error.
    Return success

  End Function

  ''' <summary>
  ''' Plain property bag passed between LoadCustomer, SaveCustomer and their callers. Each property
  ''' reads and writes its own backing field with no checks.
  ''' </summary>
  Public NotInheritable Class CustomerRecord
    ''' <summary>
    ''' The String fields default to Nothing until they are set, and SaveCustomer binds them as
    ''' given.
    ''' </summary>
    Private m_CustNo As String
    Private m_Name As String
    Private m_NameUpper As String
    Private m_FirstName As String
    Private m_FirstNameUpper As String
    Private m_LastName As String
    Private m_LastNameUpper As String
    Private m_CustType As String
    Private m_Address1 As String
    Private m_Address2 As String
    Private m_Address3 As String
    Private m_City As String
    Private m_State As String
    Private m_ZipCode As String
    Private m_Country As String
    Private m_Phone As String
    Private m_Email As String
    Private m_SalesRep As String
    Private m_StoreId As String
    Private m_IsEcommCust As String
    Private m_LoyaltyProgramCode As String
    Private m_AllowArCharge As String
    Private m_AllowTickets As String
    Private m_NoCreditLimit As String
    Private m_CustNameType As String
    Private m_EmailStatement As String
    Private m_IncludeInMarketing As String
    Private m_CategCode As String
    Private m_ShipViaCode As String
    Private m_ShipZoneCode As String
    Private m_TermsCode As String
    Private m_ArAcctNo As String
    Private m_ProfAlpha1 As String
    Private m_ProfAlpha2 As String
    Private m_ProfAlpha3 As String
    Private m_ProfAlpha4 As String
    Private m_ProfAlpha5 As String
    Private m_ProfCode1 As String
    Private m_ProfCode2 As String
    Private m_ProfCode3 As String
    Private m_ProfCode4 As String
    Private m_ProfCode5 As String
    ''' <summary>
    ''' The Date fields hold #1/1/0001# until they are assigned. LoadCustomer always assigns all
    ''' five, from the row or from the fallback text.
    ''' </summary>
    Private m_ProfDate1 As Date
    Private m_ProfDate2 As Date
    Private m_ProfDate3 As Date
    Private m_ProfDate4 As Date
    Private m_ProfDate5 As Date
    ''' <summary>
    ''' The Decimal fields default to 0, the same value LoadCustomer uses when a column cannot be
    ''' converted.
    ''' </summary>
    Private m_ProfNo1 As Decimal
    Private m_ProfNo2 As Decimal
    Private m_ProfNo3 As Decimal
    Private m_ProfNo4 As Decimal
    Private m_ProfNo5 As Decimal
    ''' <summary>
    ''' The setters store values without trimming or validation, so length limits apply only when
    ''' SaveCustomer clips the fields just before writing.
    ''' </summary>
    Public Property CUST_NO() As String
      Get
        Return m_CustNo
      End Get
      Set(ByVal value As String)
        m_CustNo = value
      End Set
    End Property
    Public Property Name() As String
      Get
        Return m_Name
      End Get
      Set(ByVal value As String)
        m_Name = value
      End Set
    End Property
    Public Property NameUpper() As String
      Get
        Return m_NameUpper
      End Get
      Set(ByVal value As String)
        m_NameUpper = value
      End Set
    End Property
    Public Property FirstName() As String
      Get
        Return m_FirstName
      End Get
      Set(ByVal value As String)
        m_FirstName = value
      End Set
    End Property
    Public Property FirstNameUpper() As String
      Get
        Return m_FirstNameUpper
      End Get
      Set(ByVal value As String)
        m_FirstNameUpper = value
      End Set
    End Property
    Public Property LastName() As String
      Get
        Return m_LastName
      End Get
      Set(ByVal value As String)
        m_LastName = value
      End Set
    End Property
    Public Property LastNameUpper() As String
      Get
        Return m_LastNameUpper
      End Get
      Set(ByVal value As String)
        m_LastNameUpper = value
      End Set
    End Property
    Public Property CUST_TYP() As String
      Get
        Return m_CustType
      End Get
      Set(ByVal value As String)
        m_CustType = value
      End Set
    End Property
    Public Property Address1() As String
      Get
        Return m_Address1
      End Get
      Set(ByVal value As String)
        m_Address1 = value
      End Set
    End Property
    Public Property Address2() As String
      Get
        Return m_Address2
      End Get
      Set(ByVal value As String)
        m_Address2 = value
      End Set
    End Property
    Public Property Address3() As String
      Get
        Return m_Address3
      End Get
      Set(ByVal value As String)
        m_Address3 = value
      End Set
    End Property
    Public Property CITY() As String
      Get
        Return m_City
      End Get
      Set(ByVal value As String)
        m_City = value
      End Set
    End Property
    ''' <summary>
    ''' Reading or writing STATE never changes its case; the only upper-casing happens in
    ''' SaveCustomer, and only when the value is clipped.
    ''' </summary>
    Public Property [STATE]() As String
      Get
        Return m_State
      End Get
      Set(ByVal value As String)
        m_State = value
      End Set
    End Property
    Public Property ZIP_COD() As String
      Get
        Return m_ZipCode
      End Get
      Set(ByVal value As String)
        m_ZipCode = value
      End Set
    End Property
    Public Property CNTRY() As String
      Get
        Return m_Country
      End Get
      Set(ByVal value As String)
        m_Country = value
      End Set
    End Property
    Public Property Phone() As String
      Get
        Return m_Phone
      End Get
      Set(ByVal value As String)
        m_Phone = value
      End Set
    End Property
    Public Property EMAIL_ADRS_1() As String
      Get
        Return m_Email
      End Get
      Set(ByVal value As String)
        m_Email = value
      End Set
    End Property
    Public Property SalesRep() As String
      Get
        Return m_SalesRep
      End Get
      Set(ByVal value As String)
        m_SalesRep = value
      End Set
    End Property
    Public Property STR_ID() As String
      Get
        Return m_StoreId
      End Get
      Set(ByVal value As String)
        m_StoreId = value
      End Set
    End Property
    Public Property IS_ECOMM_CUST() As String
      Get
        Return m_IsEcommCust
      End Get
      Set(ByVal value As String)
        m_IsEcommCust = value
      End Set
    End Property
    Public Property LoyaltyProgramCode() As String
      Get
        Return m_LoyaltyProgramCode
      End Get
      Set(ByVal value As String)
        m_LoyaltyProgramCode = value
      End Set
    End Property
    Public Property ALLOW_AR_CHRG() As String
      Get
        Return m_AllowArCharge
      End Get
      Set(ByVal value As String)
        m_AllowArCharge = value
      End Set
    End Property
    Public Property ALLOW_TKTS() As String
      Get
        Return m_AllowTickets
      End Get
      Set(ByVal value As String)
        m_AllowTickets = value
      End Set
    End Property
    Public Property NoCreditLimit() As String
      Get
        Return m_NoCreditLimit
      End Get
      Set(ByVal value As String)
        m_NoCreditLimit = value
      End Set
    End Property
    Public Property CUST_NAM_TYP() As String
      Get
        Return m_CustNameType
      End Get
      Set(ByVal value As String)
        m_CustNameType = value
      End Set
    End Property
    Public Property EMAIL_STATEMENT() As String
      Get
        Return m_EmailStatement
      End Get
      Set(ByVal value As String)
        m_EmailStatement = value
      End Set
    End Property
    Public Property INCLUDE_IN_MARKETING_MAILOUTS() As String
      Get
        Return m_IncludeInMarketing
      End Get
      Set(ByVal value As String)
        m_IncludeInMarketing = value
      End Set
    End Property
    Public Property CATEG_COD() As String
      Get
        Return m_CategCode
      End Get
      Set(ByVal value As String)
        m_CategCode = value
      End Set
    End Property
    Public Property SHIP_VIA_COD() As String
      Get
        Return m_ShipViaCode
      End Get
      Set(ByVal value As String)
        m_ShipViaCode = value
      End Set
    End Property
    Public Property SHIP_ZONE_COD() As String
      Get
        Return m_ShipZoneCode
      End Get
      Set(ByVal value As String)
        m_ShipZoneCode = value
      End Set
    End Property
    Public Property TERMS_COD() As String
      Get
        Return m_TermsCode
      End Get
      Set(ByVal value As String)
        m_TermsCode = value
      End Set
    End Property
    Public Property AR_ACCT_NO() As String
      Get
        Return m_ArAcctNo
      End Get
      Set(ByVal value As String)
        m_ArAcctNo = value
      End Set
    End Property
    Public Property PROF_ALPHA_1() As String
      Get
        Return m_ProfAlpha1
      End Get
      Set(ByVal value As String)
        m_ProfAlpha1 = value
      End Set
    End Property
    Public Property PROF_ALPHA_2() As String
      Get
        Return m_ProfAlpha2
      End Get
      Set(ByVal value As String)
        m_ProfAlpha2 = value
      End Set
    End Property
    Public Property PROF_ALPHA_3() As String
      Get
        Return m_ProfAlpha3
      End Get
      Set(ByVal value As String)
        m_ProfAlpha3 = value
      End Set
    End Property
    Public Property PROF_ALPHA_4() As String
      Get
        Return m_ProfAlpha4
      End Get
      Set(ByVal value As String)
        m_ProfAlpha4 = value
      End Set
    End Property
    Public Property PROF_ALPHA_5() As String
      Get
        Return m_ProfAlpha5
      End Get
      Set(ByVal value As String)
        m_ProfAlpha5 = value
      End Set
    End Property
    Public Property PROF_COD_1() As String
      Get
        Return m_ProfCode1
      End Get
      Set(ByVal value As String)
        m_ProfCode1 = value
      End Set
    End Property
    Public Property PROF_COD_2() As String
      Get
        Return m_ProfCode2
      End Get
      Set(ByVal value As String)
        m_ProfCode2 = value
      End Set
    End Property
    Public Property PROF_COD_3() As String
      Get
        Return m_ProfCode3
      End Get
      Set(ByVal value As String)
        m_ProfCode3 = value
      End Set
    End Property
    Public Property PROF_COD_4() As String
      Get
        Return m_ProfCode4
      End Get
      Set(ByVal value As String)
        m_ProfCode4 = value
      End Set
    End Property
    Public Property PROF_COD_5() As String
      Get
        Return m_ProfCode5
      End Get
      Set(ByVal value As String)
        m_ProfCode5 = value
      End Set
    End Property
    ''' <summary>
    ''' The PROF_DAT properties pass Date values straight through; any conversion or fallback
    ''' happens in LoadCustomer before they are set.
    ''' </summary>
    Public Property PROF_DAT_1() As Date
      Get
        Return m_ProfDate1
      End Get
      Set(ByVal value As Date)
        m_ProfDate1 = value
      End Set
    End Property
    Public Property PROF_DAT_2() As Date
      Get
        Return m_ProfDate2
      End Get
      Set(ByVal value As Date)
        m_ProfDate2 = value
      End Set
    End Property
    Public Property PROF_DAT_3() As Date
      Get
        Return m_ProfDate3
      End Get
      Set(ByVal value As Date)
        m_ProfDate3 = value
      End Set
    End Property
    Public Property PROF_DAT_4() As Date
      Get
        Return m_ProfDate4
      End Get
      Set(ByVal value As Date)
        m_ProfDate4 = value
      End Set
    End Property
    Public Property PROF_DAT_5() As Date
      Get
        Return m_ProfDate5
      End Get
      Set(ByVal value As Date)
        m_ProfDate5 = value
      End Set
    End Property
    ''' <summary>
    ''' The PROF_NO properties pass Decimal values straight through; in LoadCustomer, 0 stands for
    ''' both a stored zero and a failed conversion.
    ''' </summary>
    Public Property PROF_NO_1() As Decimal
      Get
        Return m_ProfNo1
      End Get
      Set(ByVal value As Decimal)
        m_ProfNo1 = value
      End Set
    End Property
    Public Property PROF_NO_2() As Decimal
      Get
        Return m_ProfNo2
      End Get
      Set(ByVal value As Decimal)
        m_ProfNo2 = value
      End Set
    End Property
    Public Property PROF_NO_3() As Decimal
      Get
        Return m_ProfNo3
      End Get
      Set(ByVal value As Decimal)
        m_ProfNo3 = value
      End Set
    End Property
    Public Property PROF_NO_4() As Decimal
      Get
        Return m_ProfNo4
      End Get
      Set(ByVal value As Decimal)
        m_ProfNo4 = value
      End Set
    End Property
    Public Property PROF_NO_5() As Decimal
      Get
        Return m_ProfNo5
      End Get
      Set(ByVal value As Decimal)
        m_ProfNo5 = value
      End Set
    End Property
  End Class
End Class
