''' <summary>
''' Runs the multi-step write of one order against SQL Server through ADO.NET, with each step
''' opening its own connection from DatabaseHelper.BuildConnectionString, running one parameterised
''' command, closing the connection and reporting success as a Boolean while logging through
''' ActivityLogger. SubmitOrder is the entry point: it reads the order row through FetchOrders,
''' decides by a status column whether to go on, then calls InsertOrderRecord, RecordPayment and,
''' for one status value, ProcessAllItems, each only after the previous step succeeded. Any
''' unsuccessful outcome leads to RollbackOrder, which walks the same cached item list with
''' DeleteItemRecord and then calls RemoveOrderItem and ArchiveOrder. Both item loops depend on
''' DatabaseHelper.CachedTables.Items being loaded, and all SQL text and parameter names come from
''' StringLookup.GetString. None of the other methods here call OrderExists.
''' </summary>
Module OrderRepository

    ''' <summary>
    ''' Returns a DataSet filled by one query, or Nothing when Fill throws. The only parameter value
    ''' is DatabaseHelper.Config.OrderNumber rather than an argument, so the result depends on that
    ''' configured value at the time of the call.
    ''' </summary>
    Public Function FetchOrders() As DataSet
        ' The command text is two looked-up fragments around the configured order table name,
        ' which is spliced into the text because a table name cannot be passed as a SQL parameter.
        Dim sql As String = StringLookup.GetString(1624658486) + DatabaseHelper.Config.OrderTable + StringLookup.GetString(1624657965)
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim adapter As New SqlClient.SqlDataAdapter(sql, connection)
        Dim result As New DataSet
        ' Add Parameters --------------------------------------------------------------
        adapter.SelectCommand.Parameters.AddWithValue(StringLookup.GetString(1624680636), DatabaseHelper.Config.OrderNumber)
        ' Fill DS ---------------------------------------------------------------------
        Try
            ' Fill opens the closed connection itself and closes it again afterwards, so no
            ' Open/Close pair is needed here. SubmitOrder and InsertOrderRecord read only
            ' Tables(0).Rows(0) of the result.
            adapter.Fill(result)
        Catch ex As Exception
            ' Nothing is how callers learn of the failure, and SubmitOrder treats it the same as
            ' an empty result.
            result = Nothing
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            ' Every logging block in this module fills the entry in the same order: SetValue with
            ' the time, SetValue with the level, SetValue with a looked-up text, then SetMessage.
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.ERRORS)
            entry.SetValue(StringLookup.GetString(1624658172))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns True only when the insert, payment and item steps all report success. Every other
    ''' outcome calls RollbackOrder, including a missing order row or a blocked status where nothing
    ''' was written. Example: insert True and payment False leaves itemsDone False, so the order is
    ''' rolled back and the result is False. Example: insert and payment True with a status other
    ''' than the item-processing value sets itemsDone True without database work, and the result is
    ''' True.
    ''' </summary>
    Public Function SubmitOrder(ByVal orderId As String, ByVal orderText As String, ByVal amount As Decimal) As Boolean
        ' tätigt alle update anforderungen
        Dim orders As DataSet = FetchOrders()
        ' An empty first table is folded into Nothing so that a failed fetch and a missing row
        ' both take the same logging branch below. Tables(0) is indexed without checking how many
        ' tables came back.
        If Not orders Is Nothing AndAlso orders.Tables(0).Rows.Count = 0 Then orders = Nothing
        Dim inserted As Boolean = False
        Dim paid As Boolean = False
        Dim itemsDone As Boolean = False
        Dim result As Boolean
        ' The If operator evaluates only the chosen branch, so Rows(0) is read only when a row
        ' exists. Status is taken from the first row only and compared as text.
        Dim status As String = If(orders Is Nothing, Nothing, orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624726632)).ToString)
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        If Not orders Is Nothing Then
            ' This status value stops processing: it logs an error and leaves all three flags
            ' False, so the final check still runs RollbackOrder.
            If status = StringLookup.GetString(1624658138) Then
                entry.SetValue(Now)
                entry.SetValue(MiriLor.LogLevel.ERRORS)
                entry.SetValue(StringLookup.GetString(1624658130))
                entry.SetMessage(StringLookup.GetString(1624658116))
                logger.WriteEntry(entry)
            Else
                ' The fetched DataSet is passed on so that InsertOrderRecord can copy most of its
                ' parameter values from the first row.
                inserted = InsertOrderRecord(orderId, orderText, amount, orders)
                If inserted = True Then
                    ' Payment is attempted only after the insert succeeded, so a failed insert
                    ' never records a payment.
                    paid = RecordPayment(orderId, amount)
                End If
                If inserted = True And paid = True Then
                    ' Only this status value needs per-item records. Any other status counts the
                    ' item step as done without touching the database.
                    If status = StringLookup.GetString(1624699722) Then
                        itemsDone = ProcessAllItems(orderId)
                    Else
                        itemsDone = True
                    End If

                End If
            End If ' dataSet leere Tabelle
        Else
            ' The logged texts are the same ones used for the blocked status, so the log alone
            ' does not tell a missing or unreadable order row apart from a blocked status.
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.ERRORS)
            entry.SetValue(StringLookup.GetString(1624658130))
            entry.SetMessage(StringLookup.GetString(1624658116))
            logger.WriteEntry(entry)
        End If
        If inserted = True And paid = True And itemsDone = True Then
            result = True
        Else
            ' RollbackOrder returns nothing, so this method cannot tell whether the undo steps
            ' themselves succeeded. It returns False either way.
            RollbackOrder(orderId)
            result = False
        End If

        Return result
    End Function

    ''' <summary>
    ''' Runs one command built around the configured order table name. Most parameter values are
    ''' copied from the first row of orders, so the caller must pass a DataSet with at least one
    ''' row, which SubmitOrder guarantees before calling. Returns True when ExecuteScalar does not
    ''' throw.
    ''' </summary>
    Public Function InsertOrderRecord(ByVal orderId As String, ByVal orderText As String, ByVal amount As Decimal, ByVal orders As DataSet) As Boolean
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        Dim success As Boolean
        ' -----------------------------------------------------------------------------
        command.Connection = connection
        ' Uses the same text-splicing pattern as FetchOrders, with different fragments around the
        ' configured table name.
        command.CommandText = StringLookup.GetString(1624658068) + DatabaseHelper.Config.OrderTable + StringLookup.GetString(1624657787)
        ' --------------------------------------------------------------------------------
        command.Parameters.AddWithValue(StringLookup.GetString(1624680636), orderId)
        ' Left keeps at most the first 30 characters, so a 45-character text is sent as its first
        ' 30 and a shorter text is sent unchanged.
        command.Parameters.AddWithValue(StringLookup.GetString(1624704579), Left(orderText, 30))
        ' Each column value is passed as the raw object from row 0, and AddWithValue infers the
        ' SQL type from its .NET type. A DBNull in the row is sent as SQL NULL.
        command.Parameters.AddWithValue(StringLookup.GetString(1624651707), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624726632)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624651490), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624726619)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656923), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656919)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624651741), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624726546)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624651684), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656898)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624651668), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624657149)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624657132), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624657116)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624657103), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624725581)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624657085), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624657058)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624657042), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624657028)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656745), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656720)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656698), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656674)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656661), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656888)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656878), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656861)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656835), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656809)))
        ' The same amount is bound under two parameter names. RecordPayment binds the same pair of
        ' names to the amount.
        command.Parameters.AddWithValue(StringLookup.GetString(1624651691), amount)
        command.Parameters.AddWithValue(StringLookup.GetString(1624651642), amount)
        command.Parameters.AddWithValue(StringLookup.GetString(1624656790), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656507)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624702588), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656495)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656468), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656440)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656431), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656403)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656390), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656618)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656601), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656590)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656574), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656544)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656533), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656255)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656224), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656201)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656177), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656152)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656130), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656364)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656329), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656319)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656300), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656274)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624651148), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624725956)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624650899), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624725889)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656259), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624655976)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624710577), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624757234)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624651637), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624726932)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624655952), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624655936)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624655923), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624655905)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624655894), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624655876)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656117), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656091)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656072), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656062)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656047), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624656029)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624656002), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624655728)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624756002), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624757146)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624755990), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624737036)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624756218), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624757129)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624756206), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756860)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624756178), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756835)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624756166), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756822)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624756148), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756807)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624756122), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756788)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624756104), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756773)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624755838), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756746)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624755820), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756987)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624755794), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756968)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624755776), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756953)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624710566), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756942)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624755766), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756927)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624755748), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756908)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624755733), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756892)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624755962), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624736065)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624755947), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756876)))
        command.Parameters.AddWithValue(StringLookup.GetString(1624755928), orders.Tables(0).Rows(0).Item(StringLookup.GetString(1624756604)))

        ' --------------------------------------------------------------------------------
        Try
            ' The connection is opened inside the Try, so a failed open is caught, logged and
            ' returned as False like a failed command.
            connection.Open()
            ' --------------------------------------------
            command.ExecuteScalar()
            ' --------------------------------------------
            connection.Close()
            ' Success means only that ExecuteScalar did not throw. Its return value is discarded,
            ' so a command that changes no rows still reports True.
            success = True
            ' --------------------------------------------
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.INFORMATIONAL)
            entry.SetValue(StringLookup.GetString(1624655713))
            ' The information message is a looked-up prefix, the orderId and a looked-up suffix.
            ' The same suffix is used in the other success messages.
            entry.SetMessage(StringLookup.GetString(1624655691) + orderId + StringLookup.GetString(1624655687))
            ' --------------------------------------------
            logger.WriteEntry(entry)
        Catch ex As Exception
            ' Calling Close on a SqlConnection that never opened or is already closed does not
            ' throw, so this is safe whether Open or the command failed.
            connection.Close()
            success = False
            ' --------------------------------------------
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.ERRORS)
            entry.SetValue(StringLookup.GetString(1624655713))
            entry.SetMessage(ex.Message)
            ' --------------------------------------------
            logger.WriteEntry(entry)
        End Try
        Return success
    End Function

    ''' <summary>
    ''' Runs a command whose whole text comes from the lookup, with no table name spliced in. It
    ''' binds the orderId, the amount twice, the current time and the configured user name. Returns
    ''' True when ExecuteScalar does not throw, and logs the amount on success.
    ''' </summary>
    Public Function RecordPayment(ByVal orderId As String, ByVal amount As Decimal) As Boolean
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        Dim success As Boolean
        ' -----------------------------------------------------------------------------
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624655671)
        ' --------------------------------------------------------------------------------
        command.Parameters.AddWithValue(StringLookup.GetString(1624680636), orderId)
        ' These four parameters all get the same looked-up value. RollbackOrder passes that same
        ' value as itemId to RemoveOrderItem.
        command.Parameters.AddWithValue(StringLookup.GetString(1624680623), StringLookup.GetString(1624675020))
        command.Parameters.AddWithValue(StringLookup.GetString(1624680601), StringLookup.GetString(1624675020))
        command.Parameters.AddWithValue(StringLookup.GetString(1624680590), StringLookup.GetString(1624675020))
        command.Parameters.AddWithValue(StringLookup.GetString(1624680319), StringLookup.GetString(1624675020))
        command.Parameters.AddWithValue(StringLookup.GetString(1624651642), amount)
        command.Parameters.AddWithValue(StringLookup.GetString(1624651691), amount)
        ' Now is the local time of this machine, taken when the parameter is bound rather than
        ' when the command runs.
        command.Parameters.AddWithValue(StringLookup.GetString(1624704346), Now)
        command.Parameters.AddWithValue(StringLookup.GetString(1624704334), DatabaseHelper.Config.UserName)
        ' --------------------------------------------------------------------------------
        Try
            connection.Open()
            ' --------------------------------------------
            command.ExecuteScalar()
            ' --------------------------------------------
            connection.Close()
            success = True
            ' --------------------------------------------
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.INFORMATIONAL)
            entry.SetValue(StringLookup.GetString(1624655446))
            ' amount.ToString formats the decimal with the current culture, so the separator in
            ' the log text depends on the machine settings.
            entry.SetMessage(StringLookup.GetString(1624655419) + amount.ToString + StringLookup.GetString(1624655687))
            ' --------------------------------------------
            logger.WriteEntry(entry)
        Catch ex As Exception
            connection.Close()
            success = False
            ' --------------------------------------------
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.ERRORS)
            entry.SetValue(StringLookup.GetString(1624655446))
            entry.SetMessage(ex.Message)
            ' --------------------------------------------
            logger.WriteEntry(entry)
        End Try
        Return success
    End Function

    ''' <summary>
    ''' Calls CreateItemRecord once for each row of the cached Items table, in index order, and
    ''' stops at the first failure. The result is the last call's result, so it is True only when
    ''' every item succeeded. Example: with three items and the second one failing, the loop exits
    ''' with False, the third item is never tried and the first item's record stays until
    ''' RollbackOrder deletes it. An empty table returns False, so SubmitOrder rolls back.
    ''' </summary>
    Public Function ProcessAllItems(ByVal orderId As String) As Boolean
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        Dim success As Boolean
        Dim index As Integer
        Dim count As Integer
        ' -----------------------------------------------------------------------------
        count = DatabaseHelper.CachedTables.Items.Rows.Count
        Try
            ' count - 1 >= 0 is the same test as count > 0.
            If count - 1 >= 0 Then
                Dim itemId As String
                For index = 0 To count - 1
                    ' Item ids come from the cached table in memory, not from the database, so
                    ' RollbackOrder walks the same list as long as the cache does not change in
                    ' between.
                    itemId = DatabaseHelper.CachedTables.Items(index).id
                    success = CreateItemRecord(orderId, itemId)
                    If success = False Then
                        Exit For
                    End If
                Next
            Else
                ' With no cached items there is nothing to create, and the step still counts as
                ' failed.
                success = False
            End If
        Catch ex As Exception
            success = False
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.ERRORS)
            entry.SetValue(StringLookup.GetString(1624655412))
            entry.SetMessage(ex.Message)
            ' --------------------------------------------
            logger.WriteEntry(entry)
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Binds the orderId and itemId, a fixed set of zero values, the current time and the
    ''' configured user name, and runs the looked-up command. The result is returned by assigning to
    ''' the function name, and both the Try and Catch branches assign it.
    ''' </summary>
    Public Function CreateItemRecord(ByVal orderId As String, ByVal itemId As String) As Boolean
        ' tätigt nur bestimmte update anforderungen und dann auswahl
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand

        ' --------------------------------------------------------------------------------
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624655389)
        ' --------------------------------------------------------------------------------
        command.Parameters.AddWithValue(StringLookup.GetString(1624680636), orderId)
        command.Parameters.AddWithValue(StringLookup.GetString(1624680623), itemId)
        ' The literal 0 is an Integer, so AddWithValue infers an int parameter for each of these
        ' zero values.
        command.Parameters.AddWithValue(StringLookup.GetString(1624655242), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624655237), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624654964), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624654938), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624654920), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624654905), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624654894), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624654865), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624655099), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624655087), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624655071), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624650786), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624655055), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624704346), Now)
        command.Parameters.AddWithValue(StringLookup.GetString(1624704334), DatabaseHelper.Config.UserName)
        command.Parameters.AddWithValue(StringLookup.GetString(1624655033), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624655023), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624655005), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624654978), 0)
        command.Parameters.AddWithValue(StringLookup.GetString(1624654690), 0)
        ' --------------------------------------------------------------------------------
        Try
            connection.Open()
            ' --------------------------------------------
            command.ExecuteScalar()
            ' --------------------------------------------
            connection.Close()
            ' Success again means only that ExecuteScalar did not throw. The scalar result is
            ' ignored.
            CreateItemRecord = True
            ' --------------------------------------------
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.INFORMATIONAL)
            entry.SetValue(StringLookup.GetString(1624654664))
            ' The success message carries the itemId, so each created item leaves one information
            ' entry in the log.
            entry.SetMessage(StringLookup.GetString(1624654632) + itemId + StringLookup.GetString(1624655687))
            ' --------------------------------------------
            logger.WriteEntry(entry)
        Catch ex As Exception
            connection.Close()
            CreateItemRecord = False
            ' --------------------------------------------
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.ERRORS)
            entry.SetValue(StringLookup.GetString(1624654664))
            entry.SetMessage(ex.Message)
            ' --------------------------------------------
            logger.WriteEntry(entry)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the query counts at least one row for orderId. A logged error also
    ''' returns False.
    ''' </summary>
    Public Function OrderExists(ByVal orderId As String) As Boolean
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        ' --------------------------------------------------------------------------------
        command.Connection = connection
        ' Shares the closing fragment with FetchOrders but uses a different leading fragment. The
        ' result is read as a count below.
        command.CommandText = StringLookup.GetString(1624743446) + DatabaseHelper.Config.OrderTable + StringLookup.GetString(1624657965)
        command.Parameters.AddWithValue(StringLookup.GetString(1624680636), orderId)
        ' --------------------------------------------------------------------------------
        Try
            connection.Open()
            ' --------------------------------------------
            Dim rowCount As Integer = CInt(command.ExecuteScalar())
            ' --------------------------------------------
            connection.Close()
            ' CInt of Nothing is 0, so a query that returns no row reads as False. A DBNull or
            ' non-numeric scalar makes CInt throw, which the Catch logs and returns as False.
            ' Example: a scalar of 2 gives True, and a scalar of 0 gives False.
            OrderExists = rowCount > 0
        Catch ex As Exception
            connection.Close()
            ' --------------------------------------------
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.ERRORS)
            entry.SetValue(StringLookup.GetString(1624654631))
            entry.SetMessage(ex.Message)
            ' --------------------------------------------
            logger.WriteEntry(entry)
            OrderExists = False
        End Try
    End Function

    ''' <summary>
    ''' Runs the undo steps in a fixed order: one DeleteItemRecord per cached item, then
    ''' RemoveOrderItem, then ArchiveOrder. Deletes are tried for every cached item even when the
    ''' failure happened before any item was created. The results of RemoveOrderItem and
    ''' ArchiveOrder are ignored.
    ''' </summary>
    Public Sub RollbackOrder(ByVal orderId As String)
        Dim index As Integer
        Dim count As Integer
        ' -----------------------------------------------------------------------------
        count = DatabaseHelper.CachedTables.Items.Rows.Count
        If count - 1 >= 0 Then
            Dim itemId As String
            For index = 0 To count - 1
                itemId = DatabaseHelper.CachedTables.Items(index).id
                ' Deleting stops at the first failed item, but the two calls after the loop still
                ' run, so the order-level undo happens even when some item records remain.
                If DeleteItemRecord(orderId, itemId) = False Then
                    Exit For
                End If
            Next
        End If
        ' Passes the same looked-up value that RecordPayment bound to its four shared parameters.
        RemoveOrderItem(orderId, StringLookup.GetString(1624675020))
        ' Runs last, after the item deletes and RemoveOrderItem, whatever their results.
        ArchiveOrder(orderId)
    End Sub

    ''' <summary>
    ''' Runs the looked-up command with the orderId and itemId. Returns True when it does not throw.
    ''' Unlike CreateItemRecord, it writes no information entry on success, only an error entry on
    ''' failure.
    ''' </summary>
    Public Function DeleteItemRecord(ByVal orderId As String, ByVal itemId As String) As Boolean
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        ' --------------------------------------------------------------------------------
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624654592)
        ' --------------------------------------------------------------------------------
        command.Parameters.AddWithValue(StringLookup.GetString(1624680636), orderId)
        command.Parameters.AddWithValue(StringLookup.GetString(1624680623), itemId)
        ' --------------------------------------------------------------------------------
        Try
            connection.Open()
            ' --------------------------------------------
            command.ExecuteScalar()
            ' --------------------------------------------
            connection.Close()
            DeleteItemRecord = True
        Catch ex As Exception
            connection.Close()
            DeleteItemRecord = False
            ' --------------------------------------------
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.ERRORS)
            entry.SetValue(StringLookup.GetString(1624654791))
            entry.SetMessage(ex.Message)
            ' --------------------------------------------
            logger.WriteEntry(entry)
        End Try
    End Function

    ''' <summary>
    ''' Same shape as DeleteItemRecord with a different command. In this module its only caller is
    ''' RollbackOrder, which passes a fixed looked-up value as itemId.
    ''' </summary>
    Public Function RemoveOrderItem(ByVal orderId As String, ByVal itemId As String) As Boolean
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        ' --------------------------------------------------------------------------------
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624654758)
        ' --------------------------------------------------------------------------------
        command.Parameters.AddWithValue(StringLookup.GetString(1624680636), orderId)
        command.Parameters.AddWithValue(StringLookup.GetString(1624680623), itemId)
        ' --------------------------------------------------------------------------------
        Try
            connection.Open()
            ' --------------------------------------------
            command.ExecuteScalar()
            ' --------------------------------------------
            connection.Close()
            RemoveOrderItem = True
        Catch ex As Exception
            connection.Close()
            RemoveOrderItem = False
            ' --------------------------------------------
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.ERRORS)
            entry.SetValue(StringLookup.GetString(1624654437))
            entry.SetMessage(ex.Message)
            ' --------------------------------------------
            logger.WriteEntry(entry)
        End Try
    End Function

    ''' <summary>
    ''' Runs the looked-up command with only the orderId bound. It logs only on failure and returns
    ''' True when ExecuteScalar does not throw.
    ''' </summary>
    Public Function ArchiveOrder(ByVal orderId As String) As Boolean
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlClient.SqlCommand
        ' --------------------------------------------------------------------------------
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624654400)
        ' --------------------------------------------------------------------------------
        command.Parameters.AddWithValue(StringLookup.GetString(1624680636), orderId)
        ' --------------------------------------------------------------------------------
        Try
            connection.Open()
            ' --------------------------------------------
            command.ExecuteScalar()
            ' --------------------------------------------
            connection.Close()
            ArchiveOrder = True
        Catch ex As Exception
            connection.Close()
            ArchiveOrder = False
            ' --------------------------------------------
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.ERRORS)
            entry.SetValue(StringLookup.GetString(1624654353))
            entry.SetMessage(ex.Message)
            ' --------------------------------------------
            logger.WriteEntry(entry)
        End Try
    End Function

End Module
