' Runs single-purpose queries against the configured database. Each method opens its own
' SqlConnection from BuildConnectionString, binds caller values as parameters and joins
' Config.DatabaseName into the command text. Scalar lookups return a string, a count or a Boolean.
' The two entry readers condense a result set into a small two-column DataTable, and LoadDataSet
' fills a DataSet through an adapter. No call depends on a connection left open by another.
' Failures are caught inside each method and turned into a fallback return value, and most methods
' also write a log entry through Logger.
Imports System.Data.Sql
Imports System.Data.SqlClient

Partial Module DataAccess2


    ''' <summary>
    ''' Returns the single scalar the query yields for key. It returns Nothing when no row matches
    ''' and String.Empty when the query fails, so a caller can tell a miss from an error.
    ''' </summary>
    Public Function GetStringValue(ByVal key As String) As String

        Dim entry As Logger.LogEntry
        Dim SQLConSel = New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim result As String = Nothing

        command.Connection = SQLConSel

        ' The key is bound as a parameter while the database name is spliced into the text,
        ' because a database name cannot be supplied as a SQL parameter.
        command.Parameters.AddWithValue(StringTable.GetString(-1302925442), key)
        command.CommandText = StringTable.GetString(-1303094452) + Config.DatabaseName + StringTable.GetString(-1303100268)

        Try
            SQLConSel.Open()
            ' ExecuteScalar gives the first column of the first row, or Nothing for an empty
            ' result, and the implicit conversion leaves Nothing as Nothing.
            result = command.ExecuteScalar

            SQLConSel.Close()

        Catch ex As Exception
            ' Close is repeated here because the Try has no Finally; closing a connection that
            ' never opened does not throw.
            SQLConSel.Close()
            result = String.Empty
            'SET AN ERROR MESSAGE ON THE LOG REPORT
            Dim logger = New Logger

            entry = New Logger.LogEntry
            entry.SetField(Now)
            entry.SetField(LogLevel.ERRORS)
            entry.SetField(StringTable.GetString(-1303094474))
            entry.SetMessage(ex.Message)
            logger.Log(entry)
            ' Of the methods here, only this one sets ErrorOccurred as well as logging, so the
            ' failure is visible beyond the empty return value.
            ErrorOccurred = True
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Builds a table of at most two rows from the query for entryId. Each row pairs a fixed string
    ''' in the first column with a value read from the result in the second. On failure it logs at
    ''' CRITICAL and returns the table with its columns but no rows, never Nothing.
    ''' </summary>
    Public Function GetPendingEntries(ByVal entryId As Long) As DataTable
        Dim dr As SqlClient.SqlDataReader
        Dim dt As System.Data.DataTable
        Dim newRow As Data.DataRow
        Dim entry As Logger.LogEntry
        Dim firstValue As String = Nothing
        Dim secondValue As String = Nothing

        ' The table name and both column names match GetCompletedEntries, so both methods return
        ' tables of the same shape.
        dt = New System.Data.DataTable(StringTable.GetString(-1302866076))
        dt.Columns.Add(StringTable.GetString(-1302976236))
        dt.Columns.Add(StringTable.GetString(-1302866089))

        Dim SQLConSel = New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        command.Connection = SQLConSel

        command.Parameters.AddWithValue(StringTable.GetString(-1302979497), entryId)
        ' The prefix is the same as in GetCompletedEntries; only the trailing text differs, and
        ' that is what separates the two queries.
        command.CommandText = StringTable.GetString(-1303094504) + Config.DatabaseName + StringTable.GetString(-1303094680)

        Try
            SQLConSel.Open()
            dr = command.ExecuteReader

            ' Every row is visited, but firstValue and secondValue are overwritten on each pass.
            ' They end up holding the last row's values: with rows A then B, the table reflects B
            ' only.
            With dr
                While .Read()
                    Try
                        dr.Item(StringTable.GetString(-1302985137)).ToString()
                    Catch ex As Exception

                    End Try

                    Try
                        dr.Item(StringTable.GetString(-1302985154)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985183)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985200)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985213)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985063)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985079)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302966084)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985351)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985367)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        ' If this read throws on the current row, firstValue is reset to Nothing,
                        ' discarding any value kept from an earlier row.
                        firstValue = dr.Item(StringTable.GetString(-1302984813)).ToString()
                    Catch ex As Exception
                        firstValue = Nothing
                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302965387)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302984828)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985111)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985126)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        ' The same reset rule applies to secondValue, independently of what
                        ' happened to firstValue on this row.
                        secondValue = dr.Item(StringTable.GetString(-1302984974)).ToString()
                    Catch ex As Exception
                        secondValue = Nothing
                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302984987)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985004)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985017)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985034)).ToString()
                    Catch ex As Exception

                    End Try

                End While
            End With

            ' Closing the connection also ends the open reader; the rows below are built from the
            ' saved strings alone.
            SQLConSel.Close()

            ' Len returns 0 for Nothing as well as for an empty string, so a null or failed read
            ' adds no row. A row is also added only when IntegrationMode equals one of two fixed
            ' strings; any other mode returns an empty table even when values were found.
            If Len(firstValue) > 0 AndAlso (Config.IntegrationMode = StringTable.GetString(-1303094735) Or Config.IntegrationMode = StringTable.GetString(-1303094757)) Then
                newRow = dt.NewRow()
                newRow(StringTable.GetString(-1302976236)) = StringTable.GetString(-1303094779)
                newRow(StringTable.GetString(-1302866089)) = firstValue
                dt.Rows.Add(newRow)
            End If
            ' This check is independent of the first, so the table holds zero, one or two rows,
            ' with the first value always ahead of the second when both are present.
            If Len(secondValue) > 0 AndAlso (Config.IntegrationMode = StringTable.GetString(-1303094735) Or Config.IntegrationMode = StringTable.GetString(-1303094757)) Then
                newRow = dt.NewRow()
                newRow(StringTable.GetString(-1302976236)) = StringTable.GetString(-1303094542)
                newRow(StringTable.GetString(-1302866089)) = secondValue
                dt.Rows.Add(newRow)
            End If


        Catch ex As Exception
            ' Failures in this method are logged at CRITICAL, whereas the scalar methods below log
            ' at ERRORS.
            SQLConSel.Close()
            'SET AN ERROR MESSAGE ON THE LOG REPORT
            Dim logger = New Logger

            entry = New Logger.LogEntry
            entry.SetField(Now)
            entry.SetField(LogLevel.CRITICAL)
            entry.SetField(StringTable.GetString(-1303094562))
            entry.SetMessage(ex.Message)
            logger.Log(entry)

        End Try


        Return dt
    End Function
    ''' <summary>
    ''' Mirrors GetPendingEntries step for step, differing only in the query's trailing text and the
    ''' string in its log entry. Keep the two in step when changing columns or row rules, since both
    ''' build tables with the same name and columns.
    ''' </summary>
    Public Function GetCompletedEntries(ByVal entryId As Long) As DataTable
        Dim dr As SqlClient.SqlDataReader
        Dim dt As System.Data.DataTable
        Dim newRow As Data.DataRow
        Dim entry As Logger.LogEntry
        Dim firstValue As String = Nothing
        Dim secondValue As String = Nothing

        dt = New System.Data.DataTable(StringTable.GetString(-1302866076))
        dt.Columns.Add(StringTable.GetString(-1302976236))
        dt.Columns.Add(StringTable.GetString(-1302866089))

        Dim SQLConSel = New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand

        command.Connection = SQLConSel

        command.Parameters.AddWithValue(StringTable.GetString(-1302979497), entryId)
        ' This suffix is the only part of the command that differs from GetPendingEntries.
        command.CommandText = StringTable.GetString(-1303094504) + Config.DatabaseName + StringTable.GetString(-1303094605)

        Try
            SQLConSel.Open()
            dr = command.ExecuteReader

            With dr
                While .Read()
                    Try
                        dr.Item(StringTable.GetString(-1302985137)).ToString()
                    Catch ex As Exception

                    End Try

                    Try
                        dr.Item(StringTable.GetString(-1302985154)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985183)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985200)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985213)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985063)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985079)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302966084)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985351)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985367)).ToString()
                    Catch ex As Exception

                    End Try
                    ' As in GetPendingEntries, the last row read decides firstValue, and a failed
                    ' read on that row leaves it Nothing.
                    Try
                        firstValue = dr.Item(StringTable.GetString(-1302984813)).ToString()
                    Catch ex As Exception
                        firstValue = Nothing
                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302965387)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302984828)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985111)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985126)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        secondValue = dr.Item(StringTable.GetString(-1302984974)).ToString()
                    Catch ex As Exception
                        secondValue = Nothing
                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302984987)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985004)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985017)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        dr.Item(StringTable.GetString(-1302985034)).ToString()
                    Catch ex As Exception

                    End Try

                End While
            End With

            SQLConSel.Close()

            ' The same length and IntegrationMode tests decide whether each of the two rows is
            ' added.
            If Len(firstValue) > 0 AndAlso (Config.IntegrationMode = StringTable.GetString(-1303094735) Or Config.IntegrationMode = StringTable.GetString(-1303094757)) Then
                newRow = dt.NewRow()
                newRow(StringTable.GetString(-1302976236)) = StringTable.GetString(-1303094779)
                newRow(StringTable.GetString(-1302866089)) = firstValue
                dt.Rows.Add(newRow)
            End If
            If Len(secondValue) > 0 AndAlso (Config.IntegrationMode = StringTable.GetString(-1303094735) Or Config.IntegrationMode = StringTable.GetString(-1303094757)) Then
                newRow = dt.NewRow()
                newRow(StringTable.GetString(-1302976236)) = StringTable.GetString(-1303094542)
                newRow(StringTable.GetString(-1302866089)) = secondValue
                dt.Rows.Add(newRow)
            End If


        Catch ex As Exception
            SQLConSel.Close()
            'SET AN ERROR MESSAGE ON THE LOG REPORT
            Dim logger = New Logger

            entry = New Logger.LogEntry
            entry.SetField(Now)
            entry.SetField(LogLevel.CRITICAL)
            entry.SetField(StringTable.GetString(-1303094917))
            entry.SetMessage(ex.Message)
            logger.Log(entry)

        End Try


        Return dt
    End Function
    ''' <summary>
    ''' Returns True when the scalar query for name yields any nonzero integer. An empty result and
    ''' a failed query both become 0 and read as False, and unlike most methods here the failure is
    ''' not logged.
    ''' </summary>
    Public Function ExistsByName(ByVal name As String) As Boolean

        Dim SQLConSel = New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim i As Integer = 0

        command.Connection = SQLConSel
        command.CommandText = StringTable.GetString(-1303098353) + Config.DatabaseName + StringTable.GetString(-1303094957)

        command.Parameters.AddWithValue(StringTable.GetString(-1302890860), name)
        Try
            SQLConSel.Open()
            ' Nothing from ExecuteScalar converts to 0 under the implicit Integer conversion.
            i = command.ExecuteScalar

            SQLConSel.Close()

        Catch ex As Exception
            i = 0
            SQLConSel.Close()

        End Try

        If i = 0 Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Returns the integer the query yields for key in the given table, or 0 on any failure. An
    ''' error and a true count of zero therefore look the same to the caller.
    ''' </summary>
    Public Function CountRows(ByVal key As String, ByVal tableName As String) As Integer

        Dim SQLConSel = New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim i As Integer = 0

        command.Connection = SQLConSel
        ' tableName is joined into the command text because table names cannot be passed as
        ' parameters; only key is bound.
        command.CommandText = StringTable.GetString(-1303095020) + tableName + StringTable.GetString(-1303095035) + Config.DatabaseName + StringTable.GetString(-1303100878)

        command.Parameters.AddWithValue(StringTable.GetString(-1302890860), key)
        Try
            SQLConSel.Open()
            i = command.ExecuteScalar

            SQLConSel.Close()
        Catch ex As Exception
            i = 0
            SQLConSel.Close()

        End Try

        Return i

    End Function
    ''' <summary>
    ''' Runs the visit command with key and visitDate and returns True when it yields a nonzero
    ''' integer. Success also writes an INFORMATIONAL entry naming key. A failure logs at ERRORS and
    ''' returns False, while a zero result returns False with no entry at all.
    ''' </summary>
    Public Function RecordVisit(ByVal key As String, ByVal visitDate As Date) As Boolean

        Dim SQLConSel = New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim i As Integer
        Dim entry As Logger.LogEntry
        Dim infoEntry As Logger.LogEntry

        command.Connection = SQLConSel
        command.Parameters.AddWithValue(StringTable.GetString(-1302890860), key)
        command.Parameters.AddWithValue(StringTable.GetString(-1302961831), visitDate)
        command.CommandText = StringTable.GetString(-1302960786) + Config.DatabaseName + StringTable.GetString(-1303094795)

        Try
            SQLConSel.Open()
            ' A result of 0, or Nothing converted to 0, ends in the False branch below.
            i = command.ExecuteScalar

            SQLConSel.Close()
        Catch ex As Exception
            SQLConSel.Close()
            i = 0
            'SET AN ERROR MESSAGE ON THE LOG REPORT
            Dim logger = New Logger

            entry = New Logger.LogEntry
            entry.SetField(Now)
            entry.SetField(LogLevel.ERRORS)
            entry.SetField(StringTable.GetString(-1303094888))
            entry.SetMessage(ex.Message)
            logger.Log(entry)

        End Try

        If i = 0 Then
            Return False
        Else
            Dim infoLogger = New Logger

            infoEntry = New Logger.LogEntry
            infoEntry.SetField(Now)
            infoEntry.SetField(LogLevel.INFORMATIONAL)
            ' This third field is the same one the error entry above uses, so both outcomes of
            ' this method carry it.
            infoEntry.SetField(StringTable.GetString(-1303094888))
            ' For a key K, the message is a fixed string, then K, then a second fixed string.
            infoEntry.SetMessage(StringTable.GetString(-1303100459) + key + StringTable.GetString(-1302881942))
            infoLogger.Log(infoEntry)
            Return True
        End If

    End Function
    ''' <summary>
    ''' Returns True only when the query for key yields a positive integer; zero, a negative number,
    ''' an empty result or a failure all give False. For example, a result of -1 gives False here
    ''' but True in ExistsByName, which tests for nonzero.
    ''' </summary>
    Public Function HasPendingItem(ByVal key As String) As Boolean

        Dim SQLConSel = New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim i As Integer = 0
        ' The logger and entry are created before the query, although only the Catch block uses
        ' them.
        Dim logger = New Logger
        Dim entry = New Logger.LogEntry

        command.Connection = SQLConSel
        ' The command prefix is shared with RecordVisit and HasActiveItem; the trailing text
        ' selects the query.
        command.CommandText = StringTable.GetString(-1302960786) + Config.DatabaseName + StringTable.GetString(-1303094907)
        command.Parameters.AddWithValue(StringTable.GetString(-1303095223), key)
        Try
            SQLConSel.Open()
            i = command.ExecuteScalar

            SQLConSel.Close()

        Catch ex As Exception

            i = 0
            SQLConSel.Close()
            'SET AN ERROR MESSAGE ON THE LOG REPORT


            entry.SetField(Now)
            ' The level is set after the timestamp and before the source string, the same field
            ' order every log entry in this module follows.
            entry.SetField(LogLevel.ERRORS)
            entry.SetField(StringTable.GetString(-1303095225))
            entry.SetMessage(ex.Message)
            logger.Log(entry)

        End Try

        If i > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Matches HasPendingItem in every step except the command's trailing text and the log source
    ''' string, so the same positive-only rule decides True.
    ''' </summary>
    Public Function HasActiveItem(ByVal key As String) As Boolean

        Dim SQLConSel = New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim i As Integer = 0
        Dim logger = New Logger
        Dim entry = New Logger.LogEntry

        command.Connection = SQLConSel
        command.CommandText = StringTable.GetString(-1302960786) + Config.DatabaseName + StringTable.GetString(-1303095263)
        command.Parameters.AddWithValue(StringTable.GetString(-1303095223), key)
        Try
            SQLConSel.Open()
            i = command.ExecuteScalar

            SQLConSel.Close()

        Catch ex As Exception

            i = 0
            SQLConSel.Close()
            'SET AN ERROR MESSAGE ON THE LOG REPORT


            entry.SetField(Now)
            entry.SetField(LogLevel.ERRORS)
            entry.SetField(StringTable.GetString(-1303095052))
            entry.SetMessage(ex.Message)
            logger.Log(entry)

        End Try

        If i > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Fills a DataSet with one named table from a query filtered by key. The query combines the
    ''' source server and database from Config with the local database. The adapter opens and closes
    ''' the connection itself, which is why no Open or Close appears here.
    ''' </summary>
    Public Function LoadDataSet(ByVal key As String) As Data.DataSet

        ' SQLConSel here holds command text, not a connection; the server and database names are
        ' concatenated in because identifiers cannot be parameters.
        Dim SQLConSel As String = StringTable.GetString(-1303095020) + Config.SourceServer + StringTable.GetString(-1303095084) + Config.SourceDatabase + StringTable.GetString(-1303095090) + Config.DatabaseName + StringTable.GetString(-1303095105)
        Dim SQLConToSt = New SqlConnection(BuildConnectionString())
        Dim sqlcomm As New SqlDataAdapter(SQLConSel, SQLConToSt)
        Dim DsUpd As New Data.DataSet

        ' Only key is bound; every other varying part of the query comes from Config through
        ' concatenation.
        sqlcomm.SelectCommand.Parameters.AddWithValue(StringTable.GetString(-1302956007), key)

        Try
            ' On failure the error is logged and DsUpd is still returned, possibly without the
            ' named table, so a caller should check that the table exists before indexing it.
            sqlcomm.Fill(DsUpd, StringTable.GetString(-1303095154))
        Catch ex As Exception

            'SET AN ERROR MESSAGE ON THE LOG REPORT
            Dim logger = New Logger
            Dim entry As New Logger.LogEntry
            entry.SetField(Now)
            entry.SetField(LogLevel.ERRORS)
            entry.SetField(StringTable.GetString(-1303093378))
            entry.SetMessage(ex.Message)
            logger.Log(entry)

        End Try


        Return DsUpd
    End Function

    ''' <summary>
    ''' Returns the column named by fieldName for the row matching key. It returns Nothing when no
    ''' row matches or the query fails, and no log entry is written.
    ''' </summary>
    Public Function GetFieldValue(ByVal key As String, ByVal fieldName As String) As String

        Dim SQLConSel = New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim i As String = Nothing

        command.Connection = SQLConSel
        ' fieldName is spliced into the command text because a column name cannot be a parameter;
        ' only key is bound.
        command.CommandText = StringTable.GetString(-1303092124) + fieldName + StringTable.GetString(-1303092142) + Config.DatabaseName + StringTable.GetString(-1303093401)

        command.Parameters.AddWithValue(StringTable.GetString(-1302890860), key)
        Try
            SQLConSel.Open()
            i = command.ExecuteScalar

            SQLConSel.Close()

        Catch ex As Exception
            ' Resetting to Nothing makes a failure indistinguishable from a missing row for the
            ' caller.
            i = Nothing
            SQLConSel.Close()

        End Try

        Return i

    End Function

End Module
