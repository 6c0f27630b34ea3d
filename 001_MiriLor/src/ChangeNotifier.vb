Imports System.Data.SqlClient
Imports Newtonsoft.Json

''' <summary>
''' Turns a cached column-mapping table into SQL that reads product attributes and sends them to an
''' attribute service, and also loads column metadata. BuildFilterSql walks
''' DatabaseHelper.CachedTables.SAppCustAttbl_PopulateData, sorted the same way everywhere it is
''' used, to assemble a select list, a join list and a filter on the given file path.
''' PushProductAttributes runs that query twice: first to count one attribute per result row and
''' mapping row, then to fill an array of that size, which it passes to ProductAttributeSender. The
''' database methods catch and log their own errors rather than throwing.
''' </summary>
Module ChangeNotifier
    ''' <summary>
    ''' Sends one attribute per mapped column per result row, all tagged with itemID. The first pass
    ''' only counts so the array can be sized exactly: for example, 2 result rows and 3 mapping rows
    ''' give itemcounter 6 and an array indexed 0 to 5.
    ''' </summary>
    Sub PushProductAttributes(filepath As String, itemID As String)
        Dim logger As New ActivityLogger
        Dim log As New ActivityLogger.LogEntry
        Dim colname As String = Nothing
        Dim value As String = Nothing
        Dim itemcounter As Integer = 0
        log.log_datetime = Now
        log.log_module = StringLookup.GetString(1624751062)

        Dim postdata As String
        Dim config As JsonSerializerSettings
        ' BuildFilterSql reads the same sorted mapping view that both passes below iterate, so the
        ' selected columns line up with the column names read back by name.
        Dim selectstmt As String = BuildFilterSql(filepath)
        Dim sconnection As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim command As New SqlCommand With {
            .Connection = sconnection,
            .CommandText = selectstmt
        }
        itemcounter = 0
        Dim reader As SqlDataReader
        Try
            Try
                sconnection.Open()
                reader = command.ExecuteReader()
                Do While reader.Read()
                    ' The sort is reapplied for every result row so the mapping order matches
                    ' BuildFilterSql and the second pass.
                    DatabaseHelper.CachedTables.SAppCustAttbl_PopulateData.DefaultView.Sort = StringLookup.GetString(1624728065)
                    For Each prodatt As DataRowView In DatabaseHelper.CachedTables.SAppCustAttbl_PopulateData.DefaultView
                        colname = prodatt.Item(StringLookup.GetString(1624751001)).ToString
                        Try
                            ' A column absent from the result throws on lookup; it is still
                            ' counted, with a value of Nothing, so the count stays one per mapping
                            ' row.
                            value = reader.Item(colname).ToString
                        Catch ex As Exception
                            value = Nothing
                        End Try
                        itemcounter += 1
                    Next
                Loop
                sconnection.Close()
            Catch exp As Exception
                ' A first-pass failure is only logged, and the second pass still runs with
                ' whatever count had been reached.
                sconnection.Close()
                log.log_datetime = Now
                log.log_level = LogLevel.ERRORS
                log.log_text = exp.Message
                logger.WriteEntry(log)
            End Try

            ' With itemcounter 0 this declares an empty array with upper bound -1. If the second
            ' pass then reads any rows, the index goes out of range and is handled by the Catch
            ' below.
            Dim Prodattributes(itemcounter - 1) As ProductTasks.ProductAttribute
            Dim attribcount As Integer = 0
            Try
                sconnection.Open()
                ' The same command is executed again, so rows added or removed between the passes
                ' make the second count differ from the first.
                reader = command.ExecuteReader()
                Do While reader.Read()
                    DatabaseHelper.CachedTables.SAppCustAttbl_PopulateData.DefaultView.Sort = StringLookup.GetString(1624728065)
                    For Each prodatt As DataRowView In DatabaseHelper.CachedTables.SAppCustAttbl_PopulateData.DefaultView
                        colname = prodatt.Item(StringLookup.GetString(1624751001)).ToString
                        Try
                            value = reader.Item(colname).ToString
                        Catch ex As Exception
                            value = Nothing
                        End Try

                        ' attribcount advances across all result rows, so the attributes of later
                        ' rows follow those of earlier ones in one flat array.
                        Prodattributes(attribcount) = New ProductTasks.ProductAttribute
                        Prodattributes(attribcount).AttributeName = colname
                        Prodattributes(attribcount).AttributeValue = value
                        Prodattributes(attribcount).ItemIntegrationId = itemID
                        attribcount += 1

                    Next
                Loop
                sconnection.Close()
            Catch expsap As Exception
                sconnection.Close()
                log.log_datetime = Now
                log.log_level = LogLevel.ERRORS
                log.log_text = expsap.Message
                logger.WriteEntry(log)
                Return
            End Try
            ' If the second pass produced a different number of attributes than the first, nothing
            ' is sent and nothing is logged. For example, 6 counted but 3 filled returns here.
            If attribcount <> itemcounter Then
                Return
            End If
            ' The send happens first; the serialized array is logged afterward at debugging level
            ' under a different module name.
            ProductAttributeSender.CallUpdateProductAttributes(Prodattributes)

            log.log_datetime = Now
            log.log_level = LogLevel.DEBUGGING
            log.log_module = StringLookup.GetString(1624728301)

            config = New JsonSerializerSettings
            config.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
            config.Formatting = Formatting.None
            config.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
            postdata = JsonConvert.SerializeObject(Prodattributes, config)

            log.log_text = postdata
            logger.WriteEntry(log)
            sconnection.Close()
        Catch expall As Exception
            ' Reached for failures in the send, serialization or logging that the inner handlers
            ' do not cover.
            sconnection.Close()
            log.log_datetime = Now
            log.log_level = LogLevel.ERRORS
            log.log_module = StringLookup.GetString(1624728301)
            log.log_text = expall.Message
            logger.WriteEntry(log)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the SqlColumnMap table of a new ProductTable from a fixed query. On failure the error
    ''' is logged and the table is still returned, possibly empty, never Nothing.
    ''' </summary>
    Function FetchAllProducts() As ProductTable
        Dim log As ActivityLogger.LogEntry
        Dim sconnection As SqlConnection
        Dim columnlist As ProductTable
        Dim sqlstr As String = StringLookup.GetString(1624728276)
        sconnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim stableadapter As New SqlDataAdapter(sqlstr, sconnection)
        columnlist = New ProductTable
        Try
            sconnection.Open()
            stableadapter.Fill(columnlist.SqlColumnMap)
            sconnection.Close()
        Catch expsap As Exception
            sconnection.Close()
            Dim logger As New ActivityLogger
            log = New ActivityLogger.LogEntry
            log.log_datetime = Now
            log.log_level = LogLevel.ERRORS
            log.log_module = StringLookup.GetString(1624727562)
            log.log_text = expsap.Message
            logger.WriteEntry(log)
        End Try
        Return columnlist
    End Function

    ''' <summary>
    ''' Follows the same pattern as FetchAllProducts, but passes tablename as a named SQL parameter
    ''' and fills SqlColumnInit instead.
    ''' </summary>
    Function FetchProductsByKey(tablename As String) As ProductTable
        Dim log As ActivityLogger.LogEntry
        Dim sconnection As SqlConnection
        Dim stableadapter As SqlDataAdapter
        Dim tblcollist As ProductTable
        Dim sqlstr As String = StringLookup.GetString(1624727801)
        sconnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        stableadapter = New SqlDataAdapter(sqlstr, sconnection)
        stableadapter.SelectCommand.Parameters.AddWithValue(StringLookup.GetString(1624678354), tablename)
        tblcollist = New ProductTable
        Try
            sconnection.Open()
            stableadapter.Fill(tblcollist.SqlColumnInit)
            sconnection.Close()
        Catch expsap As Exception
            sconnection.Close()
            Dim logger As New ActivityLogger
            log = New ActivityLogger.LogEntry
            log.log_datetime = Now
            log.log_level = LogLevel.ERRORS
            log.log_module = StringLookup.GetString(1624678336)
            log.log_text = expsap.Message
            logger.WriteEntry(log)
        End Try
        Return tblcollist
    End Function

    ''' <summary>
    ''' Builds the attribute query text from the sorted mapping rows. Each row adds its table,
    ''' source and column to the select list, the tables add joins, and the file path becomes a
    ''' quoted literal in the filter.
    ''' </summary>
    Function BuildFilterSql(ByVal filepath As String) As String
        Dim swtabcur As String
        Dim swrowcount As Integer
        Dim swcollist As String = Nothing
        Dim swjoinlist As String = Nothing
        swtabcur = Nothing
        Dim swsrccur As String = Nothing
        Dim swcolcur As String = Nothing
        Dim prevtbl As String = Nothing
        DatabaseHelper.CachedTables.SAppCustAttbl_PopulateData.DefaultView.Sort = StringLookup.GetString(1624728065)
        swrowcount = 0
        For Each prodatt As DataRowView In DatabaseHelper.CachedTables.SAppCustAttbl_PopulateData.DefaultView
            swtabcur = prodatt.Item(StringLookup.GetString(1624751035)).ToString
            swsrccur = prodatt.Item(StringLookup.GetString(1624751016)).ToString
            swcolcur = prodatt.Item(StringLookup.GetString(1624751001)).ToString
            If swrowcount = 0 Then
                ' The first row starts the select list with a fixed prefix; every row, including
                ' the first, then appends the same table, source and column fragment.
                swcollist = StringLookup.GetString(1624678324)
                swcollist = swcollist & StringLookup.GetString(1624734666) & swtabcur & StringLookup.GetString(1624678276) & swsrccur & StringLookup.GetString(1624678012) & swcolcur
            Else
                swcollist = swcollist & StringLookup.GetString(1624734666) & swtabcur & StringLookup.GetString(1624678276) & swsrccur & StringLookup.GetString(1624678012) & swcolcur
            End If
            swrowcount += 1
        Next
        swrowcount = 0
        For Each prodatt As DataRowView In DatabaseHelper.CachedTables.SAppCustAttbl_PopulateData.DefaultView
            swtabcur = prodatt.Item(StringLookup.GetString(1624751035)).ToString
            swsrccur = prodatt.Item(StringLookup.GetString(1624751016)).ToString
            swcolcur = prodatt.Item(StringLookup.GetString(1624751001)).ToString
            If swrowcount = 0 Then
                swjoinlist = StringLookup.GetString(1624677992)
            End If
            ' A join is added when the table is not the designated base table and differs from the
            ' previous row's table. Only consecutive repeats are skipped, so a table that
            ' reappears after another one adds a second join.
            If swtabcur <> StringLookup.GetString(1624677983) And prevtbl <> swtabcur Then
                swjoinlist = swjoinlist & StringLookup.GetString(1624677961) & swtabcur & StringLookup.GetString(1624677948) & swtabcur & StringLookup.GetString(1624677931)
            End If
            prevtbl = swtabcur
            swrowcount += 1
        Next
        ' Doubling single quotes keeps a path such as it's.txt inside the SQL string literal as
        ' it''s.txt.
        Return swcollist & StringLookup.GetString(1624752464) & swjoinlist & StringLookup.GetString(1624677896) & filepath.Replace("'", "''") & StringLookup.GetString(1624767162)
    End Function

    ''' <summary>
    ''' Reports whether any mapping row's table equals the same base-table string that
    ''' BuildFilterSql excludes from joins, stopping at the first match.
    ''' </summary>
    Function HasEmptyRow() As Boolean
        Dim found As Boolean = False
        DatabaseHelper.CachedTables.SAppCustAttbl_PopulateData.DefaultView.Sort = StringLookup.GetString(1624728065)
        For Each prodatt As DataRowView In DatabaseHelper.CachedTables.SAppCustAttbl_PopulateData.DefaultView
            If prodatt.Item(StringLookup.GetString(1624751035)).ToString = StringLookup.GetString(1624677983) Then
                found = True
                Exit For
            End If
        Next
        Return found
    End Function

End Module
