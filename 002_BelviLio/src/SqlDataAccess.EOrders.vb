' Writes, updates and reads SQL Server rows and stored-procedure results for the surrounding
' program. Each routine builds its own SqlConnection from DataAccess2.BuildConnectionString, binds
' typed parameters to one SqlCommand, runs it once and closes the connection. Open and execute
' errors are caught inside each routine: most set DataAccess2.ErrorOccurred and write a Logger
' entry, while the Fetch lookups quietly return String.Empty. Most command texts are a
' string-table prefix and suffix around a table postfix from DataAccess2.Config, so configuration
' decides which tables or procedures are hit. LoadRecord is the only routine that chains others,
' calling LookupValue and then SaveRecord.
Imports System.Data.SqlClient

Partial Friend Module SqlDataAccess

    ''' <summary>
    ''' Inserts one row from 29 string arguments. Some go through Val to become numbers, several
    ''' optional ones become NULL when empty, and the rest are sent as the text given; the scalar
    ''' result is read and discarded.
    ''' </summary>
    Public Sub InsertFullRecord(ByVal JournalID As String,
                           ByVal CompanyArea As String,
                           ByVal postfix As String,
                           ByVal print As String,
                           ByVal fid As String,
                           ByVal TimeStamp As String,
                           ByVal rid As String,
                           ByVal csi As String,
                           ByVal taskid As String,
                           ByVal indx As String,
                           ByVal fnm As String,
                           ByVal dec As String,
                           ByVal date_ As String,
                           ByVal dsz As String,
                           ByVal mode As String,
                           ByVal ifid As String,
                           ByVal imagefrom As String,
                           ByVal itid As String,
                           ByVal lnh As String,
                           ByVal lni As String,
                           ByVal lnj As String,
                           ByVal lnk As String,
                           ByVal lnl As String,
                           ByVal lnm As String,
                           ByVal lnn As String,
                           ByVal lno As String,
                           ByVal lnp As String,
                           ByVal lnq As String,
                           ByVal lnr As String)

        Dim conn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlCommand
        ' Val reads the leading numeric part of the text, so "1234" gives 1234, "12ab" gives 12
        ' and "" gives 0; a blank or non-numeric journal id therefore inserts 0 rather than
        ' failing.
        cmd.Parameters.Add(StringTable.GetString(-1302979497), SqlDbType.BigInt).Value = Val(JournalID)
        cmd.Parameters.Add(StringTable.GetString(-1303059801), SqlDbType.Int).Value = Val(CompanyArea)
        ' Len returns 0 for both Nothing and "", so either one sends SQL NULL; any other value,
        ' even spaces, is sent unchanged.
        If Len(postfix) = Decimal.Zero Then
            cmd.Parameters.Add(StringTable.GetString(-1303059831), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1303059831), SqlDbType.VarChar).Value = postfix
        End If
        cmd.Parameters.Add(StringTable.GetString(-1303059834), SqlDbType.VarChar).Value = print
        ' Unlike the optional columns further down, an empty fid is not mapped to NULL: Val("")
        ' yields 0, so the row stores 0.
        cmd.Parameters.Add(StringTable.GetString(-1302888215), SqlDbType.[Decimal]).Value = Val(fid)
        cmd.Parameters.Add(StringTable.GetString(-1302958472), SqlDbType.VarChar).Value = TimeStamp
        cmd.Parameters.Add(StringTable.GetString(-1303060117), SqlDbType.VarChar).Value = rid
        cmd.Parameters.Add(StringTable.GetString(-1303098685), SqlDbType.VarChar).Value = csi
        cmd.Parameters.Add(StringTable.GetString(-1303060134), SqlDbType.VarChar).Value = taskid
        cmd.Parameters.Add(StringTable.GetString(-1303095223), SqlDbType.VarChar).Value = indx
        cmd.Parameters.Add(StringTable.GetString(-1303060145), SqlDbType.VarChar).Value = fnm
        cmd.Parameters.Add(StringTable.GetString(-1303060169), SqlDbType.VarChar).Value = dec
        cmd.Parameters.Add(StringTable.GetString(-1302955008), SqlDbType.VarChar).Value = date_
        ' dsz arrives as text but is bound as DateTime, so the string is converted when the
        ' command runs; an unparseable date shows up as an exception in the Catch below, and no
        ' row is inserted.
        cmd.Parameters.Add(StringTable.GetString(-1303060200), SqlDbType.DateTime).Value = dsz
        cmd.Parameters.Add(StringTable.GetString(-1303060215), SqlDbType.VarChar).Value = mode
        cmd.Parameters.Add(StringTable.GetString(-1303059992), SqlDbType.[Decimal]).Value = Val(ifid)
        cmd.Parameters.Add(StringTable.GetString(-1303060015), SqlDbType.[Decimal]).Value = Val(imagefrom)
        ' Both image-typed parameters are bound to NULL on every call, so this routine never
        ' writes image data.
        cmd.Parameters.Add(StringTable.GetString(-1303060032), SqlDbType.Image).Value = DBNull.Value
        cmd.Parameters.Add(StringTable.GetString(-1303060047), SqlDbType.VarChar).Value = itid
        cmd.Parameters.Add(StringTable.GetString(-1303060049), SqlDbType.Image).Value = DBNull.Value
        If Len(lnh) = Decimal.Zero Then
            cmd.Parameters.Add(StringTable.GetString(-1303060075), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1303060075), SqlDbType.VarChar).Value = lnh
        End If
        cmd.Parameters.Add(StringTable.GetString(-1302961797), SqlDbType.VarChar).Value = lni
        cmd.Parameters.Add(StringTable.GetString(-1303060359), SqlDbType.VarChar).Value = lnj
        cmd.Parameters.Add(StringTable.GetString(-1302959818), SqlDbType.VarChar).Value = lnk
        ' Empty lnl becomes NULL, but empty lnm or lnn on the next two lines become 0 through Val;
        ' for example lnl="" and lnm="" store NULL and 0.
        If Len(lnl) = Decimal.Zero Then
            cmd.Parameters.Add(StringTable.GetString(-1303060371), SqlDbType.[Decimal]).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1303060371), SqlDbType.[Decimal]).Value = Val(lnl)
        End If
        cmd.Parameters.Add(StringTable.GetString(-1303060397), SqlDbType.[Decimal]).Value = Val(lnm)
        cmd.Parameters.Add(StringTable.GetString(-1303060424), SqlDbType.[Decimal]).Value = Val(lnn)
        If Len(lno) = Decimal.Zero Then
            cmd.Parameters.Add(StringTable.GetString(-1302981704), SqlDbType.Int).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302981704), SqlDbType.Int).Value = Val(lno)
        End If
        If Len(lnp) = Decimal.Zero Then
            cmd.Parameters.Add(StringTable.GetString(-1303060447), SqlDbType.[Decimal]).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1303060447), SqlDbType.[Decimal]).Value = Val(lnp)
        End If
        If Len(lnq) = Decimal.Zero Then
            cmd.Parameters.Add(StringTable.GetString(-1303060457), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1303060457), SqlDbType.VarChar).Value = lnq
        End If
        If Len(lnr) = Decimal.Zero Then
            cmd.Parameters.Add(StringTable.GetString(-1303060231), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1303060231), SqlDbType.VarChar).Value = lnr
        End If
        cmd.Connection = conn
        ' Prefix, configured table postfix and suffix make up the statement text, and CommandType
        ' stays Text; a different postfix from DataAccess2.Config sends the same insert to a
        ' different table.
        cmd.CommandText = StringTable.GetString(-1302979900) + DataAccess2.Config.GetTablePostfix() + StringTable.GetString(-1303060244)
        Try
            conn.Open()
            ' ExecuteScalar runs the insert; X is never read afterwards.
            Dim X As String = cmd.ExecuteScalar()
            conn.Close()
        Catch ex As Exception
            ' The flag is only ever set to True in this module, never back to False, so after one
            ' failure it stays raised for every later call.
            DataAccess2.ErrorOccurred = True
            ' Close on a connection that never opened does not throw, so this line is reached
            ' whether Open or the execute failed.
            conn.Close()
            ' Every Catch in this module builds its entry in the same order: timestamp, severity,
            ' a fixed string-table text for the routine, then the exception message.
            Dim le As New Logger
            Dim eve As New Logger.LogEntry
            eve.Add(DateTime.Now)
            eve.Add(BelviLio.LogLevel.CRITICAL)
            eve.Add(StringTable.GetString(-1303058766))
            eve.AddMessage(ex.Message)
            le.Log(eve)
        End Try

    End Sub


    ''' <summary>
    ''' Inserts a short row from six strings; jid, cid, pid, fid and ts go through Val, so blanks
    ''' become 0, while pfx is sent as given, even when empty.
    ''' </summary>
    Public Sub InsertRecord(ByVal jid As String,
                           ByVal cid As String,
                           ByVal pfx As String,
                           ByVal pid As String,
                           ByVal fid As String,
                           ByVal ts As String)

        Dim conn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlCommand
        cmd.Parameters.Add(StringTable.GetString(-1302979497), SqlDbType.BigInt).Value = Val(jid)
        cmd.Parameters.Add(StringTable.GetString(-1303059801), SqlDbType.Int).Value = Val(cid)
        cmd.Parameters.Add(StringTable.GetString(-1303058787), SqlDbType.VarChar).Value = pfx
        ' pid, fid and ts use the parameter keys that InsertFullRecord uses for fid, ifid and
        ' imagefrom, so same-named arguments do not map to the same parameter in the two routines.
        cmd.Parameters.Add(StringTable.GetString(-1302888215), SqlDbType.[Decimal]).Value = Val(pid)
        cmd.Parameters.Add(StringTable.GetString(-1303059992), SqlDbType.[Decimal]).Value = Val(fid)
        cmd.Parameters.Add(StringTable.GetString(-1303060015), SqlDbType.[Decimal]).Value = Val(ts)
        cmd.Connection = conn
        cmd.CommandText = StringTable.GetString(-1302979900) + DataAccess2.Config.GetTablePostfix() + StringTable.GetString(-1303058803)
        Try
            conn.Open()
            Dim X As String = cmd.ExecuteScalar()
            conn.Close()
        Catch ex As Exception
            DataAccess2.ErrorOccurred = True
            conn.Close()
            Dim le As New Logger
            Dim eve As New Logger.LogEntry
            eve.Add(DateTime.Now)
            eve.Add(BelviLio.LogLevel.CRITICAL)
            eve.Add(StringTable.GetString(-1303058979))
            eve.AddMessage(ex.Message)
            le.Log(eve)
        End Try

    End Sub


    ''' <summary>
    ''' Runs a stored procedure with a fixed name, passing lrgv as a BigInt. A failure is logged at
    ''' CRITICAL but, unlike the other write routines, does not set DataAccess2.ErrorOccurred.
    ''' </summary>
    Public Sub DeleteRecord(ByVal lrgv As Long)

        Dim conn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As SqlCommand

        cmd = New SqlCommand(StringTable.GetString(-1303059014), conn)
        cmd.CommandType = System.Data.CommandType.StoredProcedure
        ' AddWithValue would infer the type from the Long anyway; setting SqlDbType to BigInt
        ' afterwards pins the type explicitly.
        Dim p_javaTimeStamp As SqlParameter = cmd.Parameters.AddWithValue(StringTable.GetString(-1303096436), lrgv)
        p_javaTimeStamp.Direction = ParameterDirection.Input
        p_javaTimeStamp.SqlDbType = SqlDbType.BigInt
        Try
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()
        Catch ex As Exception
            conn.Close()
            Dim le As New Logger
            Dim eve As New Logger.LogEntry
            eve.Add(DateTime.Now)
            eve.Add(BelviLio.LogLevel.CRITICAL)
            eve.Add(StringTable.GetString(-1303059036))
            eve.AddMessage(ex.Message)
            le.Log(eve)
        End Try


    End Sub

    ''' <summary>
    ''' Calls the stored procedure whose name is built around the journal-entry postfix. Success is
    ''' logged at DEBUGGING with the postfix and lrgv; failure is logged at ERRORS and sets the
    ''' error flag.
    ''' </summary>
    Public Sub ProcessRecord(ByVal lrgv As Long)

        Dim logev As New Logger
        Dim eveargs As New Logger.LogEntry
        Dim conn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As SqlCommand

        ' Prefix and suffix here are the same string-table entries ProcessRecordSecondary uses;
        ' only the middle postfix differs, so the two routines reach different procedures purely
        ' through configuration.
        cmd = New SqlCommand(StringTable.GetString(-1303101383) + DataAccess2.Config.GetJournalEntryPostfix() + StringTable.GetString(-1303101385), conn)
        cmd.CommandType = System.Data.CommandType.StoredProcedure
        Dim p_timestamp As SqlParameter = cmd.Parameters.AddWithValue(StringTable.GetString(-1303096436), lrgv)
        p_timestamp.Direction = ParameterDirection.Input
        p_timestamp.SqlDbType = SqlDbType.BigInt
        Try
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()
            ' The success log is written inside the Try, so any exception after ExecuteNonQuery,
            ' including one from the logging calls, lands in the Catch. That Catch sets the flag
            ' even though the procedure already ran and appends more fields to the same eveargs.
            eveargs.Add(DateTime.Now)
            eveargs.Add(BelviLio.LogLevel.DEBUGGING)
            eveargs.Add(StringTable.GetString(-1303059064))
            eveargs.AddMessage(StringTable.GetString(-1303059329) + DataAccess2.Config.GetJournalEntryPostfix() + StringTable.GetString(-1303059356) + lrgv.ToString + StringTable.GetString(-1303096778))
            logev.Log(eveargs)
        Catch ex As Exception
            DataAccess2.ErrorOccurred = True
            conn.Close()
            eveargs.Add(DateTime.Now)
            eveargs.Add(BelviLio.LogLevel.ERRORS)
            eveargs.Add(StringTable.GetString(-1303059064))
            eveargs.AddMessage(ex.Message)
            logev.Log(eveargs)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as ProcessRecord, but the procedure name is built around GetJournalPostfix, and
    ''' the log entries use their own string-table texts.
    ''' </summary>
    Public Sub ProcessRecordSecondary(lrgv As Long)
        Dim logev As New Logger
        Dim eveargs As New Logger.LogEntry
        Dim conn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As SqlCommand

        cmd = New SqlCommand(StringTable.GetString(-1303101383) + DataAccess2.Config.GetJournalPostfix() + StringTable.GetString(-1303101385), conn)
        cmd.CommandType = System.Data.CommandType.StoredProcedure
        Dim p_timestamp As SqlParameter = cmd.Parameters.AddWithValue(StringTable.GetString(-1303096436), lrgv)
        p_timestamp.Direction = ParameterDirection.Input
        p_timestamp.SqlDbType = SqlDbType.BigInt
        Try
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()
            eveargs.Add(DateTime.Now)
            eveargs.Add(BelviLio.LogLevel.DEBUGGING)
            eveargs.Add(StringTable.GetString(-1303059384))
            eveargs.AddMessage(StringTable.GetString(-1303059394) + DataAccess2.Config.GetJournalPostfix() + StringTable.GetString(-1303059356) + lrgv.ToString + StringTable.GetString(-1303059418))
            logev.Log(eveargs)
        Catch ex As Exception
            DataAccess2.ErrorOccurred = True
            conn.Close()
            eveargs.Add(DateTime.Now)
            eveargs.Add(BelviLio.LogLevel.ERRORS)
            eveargs.Add(StringTable.GetString(-1303059384))
            eveargs.AddMessage(ex.Message)
            logev.Log(eveargs)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a fixed-name stored procedure with lrgv, indx and a Bit value, retrying once after a
    ''' pause if the first attempt fails.
    ''' </summary>
    Public Sub UpdateRecordStatus(ByVal lrgv As Long, ByVal indx As String, ByVal proc As Boolean)

        Dim logev As New Logger
        Dim eveargs As New Logger.LogEntry
        Dim conn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As SqlCommand

        cmd = New SqlCommand(StringTable.GetString(-1303059448), conn)
        cmd.CommandType = System.Data.CommandType.StoredProcedure
        Dim p_ts As SqlParameter = cmd.Parameters.AddWithValue(StringTable.GetString(-1303096436), lrgv)
        p_ts.Direction = ParameterDirection.Input
        p_ts.SqlDbType = SqlDbType.BigInt
        Dim p_indx As SqlParameter = cmd.Parameters.AddWithValue(StringTable.GetString(-1303096709), indx)
        p_indx.Direction = ParameterDirection.Input
        p_indx.SqlDbType = SqlDbType.VarChar
        ' The Bit parameter is bound to the literal 0 on every call.
        Dim p_process As SqlParameter = cmd.Parameters.AddWithValue(StringTable.GetString(-1302961050), 0)
        p_process.Direction = ParameterDirection.Input
        p_process.SqlDbType = SqlDbType.Bit
        Try
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()
            eveargs.Add(DateTime.Now)
            eveargs.Add(BelviLio.LogLevel.DEBUGGING)
            eveargs.Add(StringTable.GetString(-1303059219))
            eveargs.AddMessage(StringTable.GetString(-1303059256) + lrgv.ToString + StringTable.GetString(-1303096778))
            logev.Log(eveargs)
        Catch exc As Exception
            Try
                conn.Close()
                Threading.Thread.Sleep(3000)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
            Catch ex As Exception
                DataAccess2.ErrorOccurred = True
                conn.Close()
                eveargs.Add(DateTime.Now)
                eveargs.Add(BelviLio.LogLevel.ERRORS)
                eveargs.Add(StringTable.GetString(-1303059219))
                eveargs.AddMessage(ex.Message)
                logev.Log(eveargs)
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Inserts a row from typed arguments, so no Val parsing happens. Each value goes through
    ''' AddWithValue and then has its SqlDbType overridden. CompanyArea is bound as VarChar under
    ''' its own key, unlike the Int-bound area parameter in InsertFullRecord.
    ''' </summary>
    Public Sub InsertTransaction(ByVal JournalID As Long,
                           ByVal CompanyArea As String,
                           ByVal Status As Integer,
                           ByVal MatchCode As String,
                           ByVal AmountPaid As Decimal,
                           ByVal Dec_ As Decimal,
                           ByVal Disc As Decimal)

        Dim conn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlCommand
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302979497), JournalID).SqlDbType = SqlDbType.BigInt
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303116356), CompanyArea).SqlDbType = SqlDbType.VarChar
        Dim p1 As SqlParameter = cmd.Parameters.AddWithValue(StringTable.GetString(-1303059283), Status)
        p1.SqlDbType = SqlDbType.Int
        p1 = cmd.Parameters.AddWithValue(StringTable.GetString(-1303059311), MatchCode)
        p1.SqlDbType = SqlDbType.VarChar
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303059327), AmountPaid).SqlDbType = SqlDbType.[Decimal]
        ' Math.Round with two digits uses banker's rounding by default, so 2.345 becomes 2.34 and
        ' 2.355 becomes 2.36. Only Dec_ is rounded; AmountPaid and Disc are sent at full
        ' precision.
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053455), Math.Round(Dec_, 2)).SqlDbType = SqlDbType.[Decimal]
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053471), Disc).SqlDbType = SqlDbType.[Decimal]
        cmd.Connection = conn
        cmd.CommandText = StringTable.GetString(-1302979900) + DataAccess2.Config.GetTablePostfix() + StringTable.GetString(-1303053495)
        Try
            conn.Open()
            cmd.ExecuteScalar()
            conn.Close()
        Catch ex As Exception
            DataAccess2.ErrorOccurred = True
            conn.Close()
            Dim le As New Logger
            Dim eve As New Logger.LogEntry
            eve.Add(DateTime.Now)
            eve.Add(BelviLio.LogLevel.CRITICAL)
            eve.Add(StringTable.GetString(-1303053699))
            eve.AddMessage(ex.Message)
            le.Log(eve)
        End Try

    End Sub

    Public Sub LoadRecord(ByVal CompCode As String, ByVal jcd As OrderTotals)
        Dim myconn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim myCmd As New SqlCommand
        Dim comp As String = String.Empty

        myCmd.Parameters.AddWithValue(StringTable.GetString(-1302986740), CompCode).SqlDbType = SqlDbType.VarChar
        myCmd.Connection = myconn
        ' The statement is a string-table prefix, the table postfix and a suffix, run as Text with
        ' CompCode as its only parameter.
        myCmd.CommandText = StringTable.GetString(-1303053734) + DataAccess2.Config.GetTablePostfix() + StringTable.GetString(-1303053774)
        Try
            Dim reader As SqlDataReader
            myconn.Open()

            reader = myCmd.ExecuteReader()

            Dim dbInt As Integer
            Dim dbString As String
            ' Each row overwrites comp, so with several rows only the last row's second column
            ' survives. With no rows, comp stays String.Empty, and that empty value flows into
            ' jcd, LookupValue and SaveRecord.
            While reader.Read()
                ' GetInt32 needs column 0 to be an int, and GetString throws on a NULL in column
                ' 1; either failure jumps to the Catch before jcd is touched.
                dbInt = reader.GetInt32(0)
                dbString = reader.GetString(1)
                comp = dbString
            End While
            ' jcd must be filled before SaveRecord, because SaveRecord reads its values back from
            ' it. LookupValue and SaveRecord each open their own connection and catch their own
            ' errors, so their failures never reach this Catch. For example, a failed lookup just
            ' passes String.Empty as the name, and saving still goes ahead.
            jcd.CompanyId(comp)
            jcd.CompanyName(LookupValue(comp))
            SaveRecord(jcd)
            reader = Nothing
            myconn.Close()
        Catch exc As Exception
            DataAccess2.ErrorOccurred = True
            myconn.Close()
            Dim ev As New Logger
            Dim ea As New Logger.LogEntry
            ea.Add(DateTime.Now)
            ea.Add(BelviLio.LogLevel.CRITICAL)
            ea.Add(StringTable.GetString(-1303053572))
            ea.AddMessage(exc.Message)
            ev.Log(ea)
        End Try


    End Sub


    ''' <summary>
    ''' Inserts one row built from 20 values read off jcdf's getter methods. The getters run before
    ''' the Try, so only opening and executing are covered by the Catch.
    ''' </summary>
    Public Sub SaveRecord(ByVal jcdf As OrderTotals)
        Dim conn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlCommand
        cmd.Parameters.AddWithValue(StringTable.GetString(-1302979497), jcdf.CompanyId()).SqlDbType = SqlDbType.BigInt
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053599), jcdf.CompanyCode()).SqlDbType = SqlDbType.VarChar
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053615), jcdf.CompanyName()).SqlDbType = SqlDbType.VarChar
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053618), jcdf.MainName()).SqlDbType = SqlDbType.VarChar
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053646), jcdf.CorpId()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053661), jcdf.CorpName()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053673), jcdf.AllocId()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053968), jcdf.AccountId()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053987), jcdf.AccountName()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303054010), jcdf.PopulationId()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303054045), jcdf.PopInstanceId()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303054068), jcdf.PopInstanceName()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053840), jcdf.FundId()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053852), jcdf.FundName()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053880), jcdf.TransactionId()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303116567), jcdf.TransId()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303116570), jcdf.TransName()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053896), jcdf.SubAccountId()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053905), jcdf.SubAccId()).SqlDbType = SqlDbType.Decimal
        cmd.Parameters.AddWithValue(StringTable.GetString(-1303053943), jcdf.SubAccName()).SqlDbType = SqlDbType.Decimal
        cmd.Connection = conn
        ' Uses the same prefix entry as the other inserts with its own suffix, so it follows the
        ' configured table postfix too.
        cmd.CommandText = StringTable.GetString(-1302979900) + DataAccess2.Config.GetTablePostfix() + StringTable.GetString(-1303054211)
        Try
            conn.Open()
            cmd.ExecuteScalar()
            conn.Close()
        Catch ex As Exception
            DataAccess2.ErrorOccurred = True
            conn.Close()
            Dim le As New Logger
            Dim eve As New Logger.LogEntry
            eve.Add(DateTime.Now)
            eve.Add(BelviLio.LogLevel.CRITICAL)
            eve.Add(StringTable.GetString(-1303052489))
            eve.AddMessage(ex.Message)
            le.Log(eve)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first column of the first row for compcode. An empty result gives Nothing, while
    ''' a failure gives String.Empty, sets the flag and logs, so callers can tell the two cases
    ''' apart.
    ''' </summary>
    Public Function LookupValue(ByVal compcode As String) As String

        Dim CompName As String
        Dim myconn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim myCmd As New SqlCommand

        myCmd.Parameters.AddWithValue(StringTable.GetString(-1303053599), compcode).SqlDbType = SqlDbType.VarChar
        myCmd.Connection = myconn
        myCmd.CommandText = StringTable.GetString(-1303052514) + DataAccess2.Config.GetTablePostfix() + StringTable.GetString(-1303052292)
        Try

            myconn.Open()
            ' ExecuteScalar returns Nothing when the query yields no rows, and that Nothing is
            ' returned unchanged.
            CompName = myCmd.ExecuteScalar()

            myconn.Close()

        Catch exc As Exception
            DataAccess2.ErrorOccurred = True
            myconn.Close()
            CompName = String.Empty
            Dim le As New Logger
            Dim eve As New Logger.LogEntry
            eve.Add(DateTime.Now)
            eve.Add(BelviLio.LogLevel.CRITICAL)
            eve.Add(StringTable.GetString(-1303052360))
            eve.AddMessage(exc.Message)
            le.Log(eve)
        End Try
        Return CompName

    End Function


    ''' <summary>
    ''' Returns one scalar for the pair cc and corpcode. On failure it returns String.Empty without
    ''' logging and without setting DataAccess2.ErrorOccurred, so a caller cannot tell a failure
    ''' from a stored empty string; no matching row yields Nothing instead.
    ''' </summary>
    Public Function FetchValue(ByVal cc As String, ByVal corpcode As String) As String

        Dim corpname As String
        Dim myconn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim myCmd As New SqlCommand

        myCmd.Parameters.Add(StringTable.GetString(-1302890860), SqlDbType.VarChar).Value = cc
        myCmd.Parameters.Add(StringTable.GetString(-1302890677), SqlDbType.VarChar).Value = corpcode
        myCmd.Connection = myconn
        ' FetchValue, FetchLabel, FetchCaption and FetchDescription bind the same two parameter
        ' keys and end with the same suffix entry; only the leading fragment differs, which
        ' selects the query.
        myCmd.CommandText = StringTable.GetString(-1303052382) + DataAccess2.Config.GetTablePostfix() + StringTable.GetString(-1303052404)
        Try

            myconn.Open()
            corpname = myCmd.ExecuteScalar()

            myconn.Close()

        Catch exc As Exception
            myconn.Close()
            corpname = String.Empty
        End Try
        Return corpname
    End Function


    ''' <summary>
    ''' Same shape as FetchValue with its own leading fragment: ciname and acctid fill the shared
    ''' two parameters, and any error is swallowed into String.Empty.
    ''' </summary>
    Public Function FetchLabel(ByVal ciname As String, ByVal acctid As String) As String
        Dim accountName As String
        Dim myconn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim myCmd As New SqlCommand

        myCmd.Parameters.Add(StringTable.GetString(-1302890860), SqlDbType.VarChar).Value = ciname
        myCmd.Parameters.Add(StringTable.GetString(-1302890677), SqlDbType.VarChar).Value = acctid
        myCmd.Connection = myconn
        myCmd.CommandText = StringTable.GetString(-1303052721) + DataAccess2.Config.GetTablePostfix() + StringTable.GetString(-1303052404)
        Try

            myconn.Open()
            accountName = myCmd.ExecuteScalar()

            myconn.Close()

        Catch exc As Exception
            myconn.Close()
            accountName = String.Empty
        End Try
        Return accountName
    End Function

    ''' <summary>
    ''' Binds cname and popid to the same two keys as the other Fetch routines; a failed open or
    ''' query returns String.Empty without logging.
    ''' </summary>
    Public Function FetchCaption(ByVal cname As String, ByVal popid As String) As String
        Dim popName As String
        Dim myconn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim myCmd As New SqlCommand

        myCmd.Parameters.Add(StringTable.GetString(-1302890860), SqlDbType.VarChar).Value = cname
        myCmd.Parameters.Add(StringTable.GetString(-1302890677), SqlDbType.VarChar).Value = popid
        myCmd.Connection = myconn
        myCmd.CommandText = StringTable.GetString(-1303052759) + DataAccess2.Config.GetTablePostfix() + StringTable.GetString(-1303052404)
        Try

            myconn.Open()
            popName = myCmd.ExecuteScalar()

            myconn.Close()

        Catch exc As Exception
            myconn.Close()
            popName = String.Empty
        End Try
        Return popName
    End Function


    ''' <summary>
    ''' Last of the four lookups with this shape, with its own leading fragment and the same silent
    ''' String.Empty on error.
    ''' </summary>
    Public Function FetchDescription(ByVal cname As String, ByVal fundid As String) As String
        Dim fundName As String
        Dim myconn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim myCmd As New SqlCommand

        myCmd.Parameters.Add(StringTable.GetString(-1302890860), SqlDbType.VarChar).Value = cname
        myCmd.Parameters.Add(StringTable.GetString(-1302890677), SqlDbType.VarChar).Value = fundid
        myCmd.Connection = myconn
        myCmd.CommandText = StringTable.GetString(-1303052781) + DataAccess2.Config.GetTablePostfix() + StringTable.GetString(-1303052404)
        Try

            myconn.Open()
            fundName = myCmd.ExecuteScalar()

            myconn.Close()

        Catch exc As Exception
            myconn.Close()
            fundName = String.Empty
        End Try
        Return fundName
    End Function

End Module
