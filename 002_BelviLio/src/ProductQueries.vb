Imports System.Data.SqlClient
Imports Newtonsoft.Json

Module ProductQueries

    ''' <summary>
    ''' Runs the query built by BuildAttributeQuery twice: the first pass counts one cell per result
    ''' row per attribute-map row, and the second fills a ProductAttribute array of exactly that
    ''' size. The array is then sent through ProductAttributeSync and logged as JSON. For example, 2
    ''' result rows and 3 map rows give a count of 6. Errors are logged and never rethrown.
    ''' </summary>
    Public Sub SyncProductAttributes(ByVal itemKey As String, ByVal integrationId As String)
        Dim entry As Logger.LogEntry
        Dim connection As SqlConnection
        Dim attributes As ProductTasks.ProductAttribute()
        Dim index As Integer
        Dim attributeName As String
        Dim attributeValue As String
        Dim reader As SqlDataReader
        Dim logWriter As New Logger()
        entry = New Logger.LogEntry()
        attributeName = Nothing
        attributeValue = Nothing
        Dim count As Integer = 0
        entry.LogDate = Now
        ' This source is used for the first-pass error log; it is replaced before the debug and
        ' outer error entries.
        entry.Source = StringTable.GetString(-1302976177)
        Dim cmd As SqlCommand
        Dim settings As JsonSerializerSettings
        ' BuildAttributeQuery sorts the map view by the same key used below, so both passes read
        ' the aliases in a consistent order.
        Dim query As String = BuildAttributeQuery(itemKey)
        connection = New SqlConnection(DataAccess2.BuildConnectionString())
        cmd = New SqlCommand()
        cmd.Connection = connection
        cmd.CommandText = query
        count = 0
        Try
            Dim json As String
            Try
                connection.Open()
                reader = cmd.ExecuteReader()
                With reader
                    While .Read()
                        ' Setting the same sort on every row keeps the iteration order the same in
                        ' both passes.
                        DataAccess2.ApiData.AttributeMap.DefaultView.Sort = StringTable.GetString(-1302872147)
                        For Each mapRow As DataRowView In DataAccess2.ApiData.AttributeMap.DefaultView
                            attributeName = mapRow(StringTable.GetString(-1302976236)).ToString()
                            Try
                                ' An alias missing from the result makes the indexer throw; the
                                ' value becomes Nothing but the cell still counts, which keeps
                                ' both passes the same length.
                                attributeValue = reader(attributeName).ToString()
                            Catch readEx As Exception
                                attributeValue = Nothing
                            End Try
                            count += 1
                        Next
                    End While
                End With
                connection.Close()
            Catch ex As Exception
                connection.Close()
                entry.LogDate = Now
                entry.Level = LogLevel.ERRORS
                entry.Message = ex.Message
                logWriter.Log(entry)
            End Try
            ' The upper bound is count - 1, so a count of 0 gives an empty array rather than an
            ' error.
            attributes = New ProductTasks.ProductAttribute(count - 1) {}
            index = 0
            Try
                connection.Open()
                ' The same command is executed again; if it now returns more rows than were
                ' counted, writing past the array end throws, and the catch below logs the
                ' exception and exits.
                reader = cmd.ExecuteReader()
                With reader
                    While .Read()
                        DataAccess2.ApiData.AttributeMap.DefaultView.Sort = StringTable.GetString(-1302872147)
                        For Each mapRow As DataRowView In DataAccess2.ApiData.AttributeMap.DefaultView
                            attributeName = mapRow(StringTable.GetString(-1302976236)).ToString()
                            Try
                                attributeValue = reader(attributeName).ToString()
                            Catch readEx As Exception
                                attributeValue = Nothing
                            End Try
                            attributes(index) = New ProductTasks.ProductAttribute()
                            attributes(index).AttributeName = attributeName
                            attributes(index).AttributeValue = attributeValue
                            attributes(index).ItemIntegrationId = integrationId
                            index += 1
                        Next
                    End While
                End With
                connection.Close()
            Catch ex As Exception
                connection.Close()
                entry.LogDate = Now
                entry.Level = LogLevel.ERRORS
                entry.Message = ex.Message
                logWriter.Log(entry)
                Exit Sub
            End Try
            ' If the second pass produced fewer cells than counted, for example because rows
            ' vanished between the passes, the method exits silently without sending.
            If index <> count Then
                Exit Sub
            End If
            ProductAttributeSync.SendProductAttributes(attributes)
            entry.LogDate = Now
            entry.Level = LogLevel.DEBUGGING
            entry.Source = StringTable.GetString(-1302872183)
            ' The settings give single-line JSON with non-ASCII characters escaped, so the debug
            ' log message stays on one line.
            settings = New JsonSerializerSettings()
            settings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
            settings.Formatting = Formatting.None
            settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
            json = JsonConvert.SerializeObject(attributes, settings)
            entry.Message = json
            logWriter.Log(entry)
            connection.Close()
        Catch ex As Exception
            connection.Close()
            entry.LogDate = Now
            entry.Level = LogLevel.ERRORS
            entry.Source = StringTable.GetString(-1302872183)
            entry.Message = ex.Message
            logWriter.Log(entry)
        End Try
    End Sub

    ''' <summary>
    ''' Fills TablesTable with a fixed query; on failure it logs the error and still returns the
    ''' dataset, which may be empty or partly filled, so callers cannot tell an error from no rows.
    ''' </summary>
    Public Function LoadProductTable() As TypedTablesDataSet
        Dim entry As Logger.LogEntry
        Dim connection As SqlConnection
        Dim data As TypedTablesDataSet
        Dim query As String = StringTable.GetString(-1302872450)
        connection = New SqlConnection(DataAccess2.BuildConnectionString())
        Dim adapter As New SqlDataAdapter(query, connection)
        data = New TypedTablesDataSet()
        Try
            connection.Open()
            adapter.Fill(data.TablesTable)
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logWriter As New Logger()
            entry = New Logger.LogEntry()
            entry.LogDate = Now
            entry.Level = LogLevel.ERRORS
            entry.Source = StringTable.GetString(-1302872656)
            entry.Message = ex.Message
            logWriter.Log(entry)
        End Try
        Return data
    End Function

    Public Function LoadProductTableByKey(ByVal key As String) As TypedTablesDataSet
        Dim entry As Logger.LogEntry
        Dim connection As SqlConnection
        Dim adapter As SqlDataAdapter
        Dim data As TypedTablesDataSet
        Dim query As String = StringTable.GetString(-1302872667)
        connection = New SqlConnection(DataAccess2.BuildConnectionString())
        adapter = New SqlDataAdapter(query, connection)
        ' The key is bound as a parameter rather than concatenated into the SQL, and the results
        ' go to FieldsTable rather than TablesTable.
        adapter.SelectCommand.Parameters.AddWithValue(StringTable.GetString(-1302875272), key)
        data = New TypedTablesDataSet()
        Try
            connection.Open()
            adapter.Fill(data.FieldsTable)
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logWriter As New Logger()
            entry = New Logger.LogEntry()
            entry.LogDate = Now
            entry.Level = LogLevel.ERRORS
            entry.Source = StringTable.GetString(-1302875286)
            entry.Message = ex.Message
            logWriter.Log(entry)
        End Try
        Return data
    End Function

    ''' <summary>
    ''' Builds the SQL text from the sorted attribute map. The first loop appends one table, column
    ''' and alias fragment per map row, with a prefix before the first one. The second loop appends
    ''' one join fragment each time a row's table differs from the previous row's table, skipping
    ''' one excluded table name. Tables A, A, B therefore produce joins for A and B. Duplicate joins
    ''' are suppressed only when rows for the same table are adjacent in the sorted view.
    ''' </summary>
    Public Function BuildAttributeQuery(ByVal itemKey As String) As String
        Dim tableName As String
        Dim index As Integer
        Dim selectPart As String = Nothing
        Dim joinPart As String = Nothing
        tableName = Nothing
        Dim columnName As String = Nothing
        Dim aliasName As String = Nothing
        Dim previousTable As String = Nothing
        DataAccess2.ApiData.AttributeMap.DefaultView.Sort = StringTable.GetString(-1302872147)
        index = 0
        For Each mapRow As DataRowView In DataAccess2.ApiData.AttributeMap.DefaultView
            tableName = mapRow(StringTable.GetString(-1302976206)).ToString()
            columnName = mapRow(StringTable.GetString(-1302976219)).ToString()
            aliasName = mapRow(StringTable.GetString(-1302976236)).ToString()
            If index = 0 Then
                selectPart = StringTable.GetString(-1302875298)
                selectPart = selectPart & StringTable.GetString(-1302866105) & tableName & StringTable.GetString(-1302868477) & columnName & StringTable.GetString(-1302875346) & aliasName
            Else
                selectPart = selectPart & StringTable.GetString(-1302866105) & tableName & StringTable.GetString(-1302868477) & columnName & StringTable.GetString(-1302875346) & aliasName
            End If
            index += 1
        Next
        index = 0
        For Each mapRow As DataRowView In DataAccess2.ApiData.AttributeMap.DefaultView
            tableName = mapRow(StringTable.GetString(-1302976206)).ToString()
            columnName = mapRow(StringTable.GetString(-1302976219)).ToString()
            aliasName = mapRow(StringTable.GetString(-1302976236)).ToString()
            If index = 0 Then
                joinPart = StringTable.GetString(-1302875366)
            End If
            ' On the first row previousTable is Nothing, which VB compares as an empty string, so
            ' the first non-excluded table is always joined.
            If tableName <> StringTable.GetString(-1302890522) And previousTable <> tableName Then
                joinPart = joinPart & StringTable.GetString(-1302875377) & tableName & StringTable.GetString(-1302875152) & tableName & StringTable.GetString(-1302875155)
            End If
            previousTable = tableName
            index += 1
        Next
        ' Single quotes in itemKey are doubled so they stay inside the SQL literal, e.g. a'b
        ' becomes a''b.
        Return selectPart & StringTable.GetString(-1302981299) & joinPart & StringTable.GetString(-1302875188) & Replace(itemKey, "'", "''") & StringTable.GetString(-1302925628)
    End Function

    ''' <summary>
    ''' Returns True as soon as any map row names the same table that BuildAttributeQuery leaves out
    ''' of its joins (the same StringTable entry); like the other map readers, it resets the shared
    ''' view's sort order as a side effect.
    ''' </summary>
    Public Function HasMissingAttribute() As Boolean
        Dim result As Boolean = False
        DataAccess2.ApiData.AttributeMap.DefaultView.Sort = StringTable.GetString(-1302872147)
        For Each mapRow As DataRowView In DataAccess2.ApiData.AttributeMap.DefaultView
            If mapRow(StringTable.GetString(-1302976206)).ToString() = StringTable.GetString(-1302890522) Then
                result = True
                Exit For
            End If
        Next
        Return result
    End Function

End Module
