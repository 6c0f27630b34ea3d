Imports System.Xml

''' <summary>
''' Each of the six Load methods follows one pattern. It walks the cached CurrentJobs rows in index
''' order and runs one parameterised query per row. It then turns the Decimal counts into whole
''' numbers and hands the finished array to SubmitInventoryByLocation. Module members need no
''' instance. Each call builds its own logger, connection, command and array, so the CurrentJobs
''' cache and the configuration are the only things the calls read in common.
''' </summary>
Module InventoryUpdater
    ''' <summary>
    ''' This queries each location in the cached CurrentJobs table for one item, then sends all
    ''' locations to the store in a single SubmitInventoryByLocation call. One entry is built per
    ''' job row, in table order; a failed query ends the call and nothing is submitted.
    ''' </summary>
    Public Sub LoadLocationStock(ByVal pStoreID As String, ByVal pItemIntegrationID As String)
        ' One logger and one reusable entry serve the whole call. Every field of the entry is
        ' assigned again before each WriteEntry, so no value carries over from one location's
        ' entry into the next.
        Dim work_log_table As New ActivityLogger
        Dim work_log_record As New ActivityLogger.LogEntry

        ' The connection is created here but not opened. It is opened and closed once per location
        ' inside the loop, so it is never held open between queries.
        Dim SQLConnectionOrderInit As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim SQLCommand As New SqlClient.SqlCommand
        Dim SQLReader As SqlClient.SqlDataReader

        ' The job count fixes the array size. With zero jobs the array is empty (0 To -1), the
        ' loop never runs, and an empty array is still submitted.
        Dim job_records As Integer = DatabaseHelper.CachedTables.CurrentJobs.Rows.Count

        Dim update_resp As ProductTasks.UpdateInventoryByLocResponse
        update_resp = New ProductTasks.UpdateInventoryByLocResponse
        ' Slot i of this array corresponds to job row i. The loop fills slots in the same order,
        ' so the submitted array keeps the table's row order.
        Dim inventory_by_location(0 To job_records - 1) As ProductTasks.InventoryByLocation
        Dim current_obj As Integer

        Dim current_location As String

        ' The three totals are Decimal because GetDecimal returns Decimal. They become Int32 only
        ' when they are logged and when they are copied into the array entry.
        Dim current_qoh As Decimal
        Dim current_qpo As Decimal
        Dim current_qbo As Decimal


        ' One command and one connection are reused for every location. Only the parameter values
        ' change on each pass.
        SQLCommand.Connection = SQLConnectionOrderInit
        ' The query names the three columns in a fixed order, and the reader fetches them by
        ' ordinal 0, 1 and 2 below. Reordering the SELECT list would swap QOH, QPO and QBO without
        ' any error.
        SQLCommand.CommandText = "SELECT QTYONHAND,QTYONPURCHASEORDER,QTYONBACKORDER FROM INVENTORYBYLOCATION WHERE LOCATION = @location AND ITEMID = @itemid and STOREID = @storeid"

        ' current_obj runs from 0 to job_records - 1 and reads CurrentJobs by the same index. With
        ' 3 jobs it visits rows 0, 1 and 2 and fills three slots.
        For current_obj = 0 To job_records - 1

            ' AddWithValue appends, so without this clear the second pass would add duplicate
            ' parameter names and the command would fail.
            SQLCommand.Parameters.Clear()

            ' The counts are reset for each location so that a location with no matching row
            ' reports zero rather than the previous location's counts.
            current_qoh = 0
            current_qpo = 0
            current_qbo = 0
            ' The job row's id is used as the LOCATION value. The list of locations therefore
            ' comes entirely from CurrentJobs, never from the INVENTORYBYLOCATION table.
            current_location = DatabaseHelper.CachedTables.CurrentJobs(current_obj).id

            ' AddWithValue infers the SQL type from the .NET type, so these String values are sent
            ' as NVarChar parameters and never become part of the SQL text.
            SQLCommand.Parameters.AddWithValue("@location", current_location)
            SQLCommand.Parameters.AddWithValue("@itemid", pItemIntegrationID)
            ' The store filter comes from configuration, not from pStoreID, which this method only
            ' writes to the log.
            SQLCommand.Parameters.AddWithValue("@storeid", DatabaseHelper.Config.GetStoreID())

            Try
                ' The connection is opened and closed once per location. Close must run on both
                ' the success and the error path, or the next pass's Open throws because the
                ' connection is still open.
                SQLConnectionOrderInit.Open()
                ' An exception from Open, the query or the reader lands in the Catch below.
                ' Exceptions raised while reading a single column do not, because each column has
                ' its own Try.
                SQLReader = SQLCommand.ExecuteReader

                ' If several rows match, each one overwrites the last, so the final row read wins.
                While SQLReader.Read

                    ' GetDecimal throws on a NULL or a non-decimal column. Each column falls back
                    ' to zero on its own, so one bad column does not discard the others.
                    Try
                        ' Only this column's failure is absorbed here. A NULL on-hand becomes
                        ' zero, and the other two columns of the same row are still read.
                        current_qoh = SQLReader.GetDecimal(0)
                    Catch ex As Exception
                        current_qoh = 0
                    End Try

                    Try
                        current_qpo = SQLReader.GetDecimal(1)
                    Catch ex As Exception
                        current_qpo = 0
                    End Try

                    Try
                        current_qbo = SQLReader.GetDecimal(2)
                    Catch ex As Exception
                        current_qbo = 0
                    End Try

                End While
                ' Dropping the reference does not close the reader. The connection is closed on
                ' the next line, before the next pass opens it again.
                SQLReader = Nothing

                SQLConnectionOrderInit.Close()

                ' Now is local time, so log_time in these entries follows the machine's clock
                ' setting.
                work_log_record.log_time = Now
                work_log_record.log_level = LogLevel.INFORMATIONAL
                work_log_record.log_text = "INVENTORY"
                ' The details are tab-separated label/value pairs. QBO is written before QPO,
                ' unlike the column order of the query.
                work_log_record.log_details = "GetLocationCounts" & vbTab & "STORE" & vbTab & pStoreID &
                    vbTab & "LOCATION" & vbTab & current_location &
                    vbTab & "QOH" & vbTab & Convert.ToInt32(Math.Floor(current_qoh)).ToString &
                    vbTab & "QBO" & vbTab & Convert.ToInt32(Math.Floor(current_qbo)).ToString &
                    vbTab & "QPO" & vbTab & Convert.ToInt32(Math.Floor(current_qpo)).ToString

                ' One informational entry is written for each location that queried successfully.
                ' After a failure, the log shows which locations were processed before it.
                work_log_table.WriteEntry(work_log_record)
            Catch ex As Exception
                ' This Close covers a failure after Open succeeded. If Open itself failed, calling
                ' Close on a connection that is not open raises no exception.
                SQLConnectionOrderInit.Close()
                work_log_record.log_time = Now
                work_log_record.log_level = LogLevel.ERRORS
                work_log_record.log_text = "INVENTORY"
                ' Only the message is logged, with no location or item. The failing location has
                ' to be inferred from the last informational entry written before this one.
                work_log_record.log_details = ex.Message

                work_log_table.WriteEntry(work_log_record)
                ' The Sub returns normally. The caller receives no signal that the upload was
                ' abandoned, and only this log entry records it.
                Return
            End Try

            ' The entry is created only after the Try completes, so every slot filled here holds
            ' counts from a finished query.
            inventory_by_location(current_obj) = New ProductTasks.InventoryByLocation
            ' The item id passed in is stored unchanged on each entry. All entries in one
            ' submission therefore describe the same item at different locations.
            inventory_by_location(current_obj).ItemIntegrationId = pItemIntegrationID
            inventory_by_location(current_obj).LocationID = current_location
            ' Math.Floor drops the fraction toward negative infinity, so 7.9 becomes 7 and -0.5
            ' becomes -1. A value outside the Int32 range makes Convert.ToInt32 throw here,
            ' outside the Try, which ends the method before anything is submitted.
            inventory_by_location(current_obj).QOH = Convert.ToInt32(Math.Floor(current_qoh))
            inventory_by_location(current_obj).QPO = Convert.ToInt32(Math.Floor(current_qpo))
            inventory_by_location(current_obj).QBO = Convert.ToInt32(Math.Floor(current_qbo))

        Next


        ' Every slot holds an entry by this point, because any failed pass returned before
        ' reaching here. The array goes out in one call, not one call per location.
        SubmitInventoryByLocation(inventory_by_location)

    End Sub
    ''' <summary>
    ''' This follows the same flow as LoadLocationStock, with rows further restricted to
    ''' ORDERSTATUSID = pOrderStatus.
    ''' </summary>
    Public Sub LoadLocationStockFiltered(ByVal pStoreID As String, ByVal pItemIntegrationID As String, ByVal pOrderStatus As String)
        ' The entry object is reused for every location's informational entry and for the error
        ' entry, exactly as in LoadLocationStock.
        Dim work_log_table As New ActivityLogger
        Dim work_log_record As New ActivityLogger.LogEntry

        Dim SQLConnectionOrderInit As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim SQLCommand As New SqlClient.SqlCommand
        Dim SQLReader As SqlClient.SqlDataReader

        ' The job count is read once. The loop bound and the array size both come from this single
        ' value, so they always agree.
        Dim job_records As Integer = DatabaseHelper.CachedTables.CurrentJobs.Rows.Count

        Dim update_resp As ProductTasks.UpdateInventoryByLocResponse
        update_resp = New ProductTasks.UpdateInventoryByLocResponse
        Dim inventory_by_location(0 To job_records - 1) As ProductTasks.InventoryByLocation
        Dim current_obj As Integer

        Dim current_location As String

        Dim current_qoh As Decimal
        Dim current_qpo As Decimal
        Dim current_qbo As Decimal


        SQLCommand.Connection = SQLConnectionOrderInit
        ' The ORDERSTATUSID condition is the only change from the unfiltered query. A location
        ' that has stock but no row in this status reports zero.
        SQLCommand.CommandText = "SELECT QTYONHAND,QTYONPURCHASEORDER,QTYONBACKORDER FROM INVENTORYBYLOCATION WHERE LOCATION = @location AND ITEMID = @itemid and STOREID = @storeid AND ORDERSTATUSID = @OrderStatusId"

        For current_obj = 0 To job_records - 1

            SQLCommand.Parameters.Clear()

            current_qoh = 0
            current_qpo = 0
            current_qbo = 0
            current_location = DatabaseHelper.CachedTables.CurrentJobs(current_obj).id

            SQLCommand.Parameters.AddWithValue("@location", current_location)
            SQLCommand.Parameters.AddWithValue("@itemid", pItemIntegrationID)
            SQLCommand.Parameters.AddWithValue("@storeid", DatabaseHelper.Config.GetStoreID())
            ' pOrderStatus is sent as text. If ORDERSTATUSID is not a character column, the server
            ' converts the text, and a value that cannot convert makes ExecuteReader throw, which
            ' ends the method through the Catch.
            SQLCommand.Parameters.AddWithValue("@OrderStatusId", pOrderStatus)

            Try
                ' Open runs on every pass. SqlConnection pools connections unless the connection
                ' string turns pooling off, so reopening normally reuses a pooled physical
                ' connection.
                SQLConnectionOrderInit.Open()
                SQLReader = SQLCommand.ExecuteReader

                ' As in LoadLocationStock, the values kept are those of the last matching row
                ' read.
                While SQLReader.Read

                    Try
                        current_qoh = SQLReader.GetDecimal(0)
                    Catch ex As Exception
                        current_qoh = 0
                    End Try

                    Try
                        current_qpo = SQLReader.GetDecimal(1)
                    Catch ex As Exception
                        current_qpo = 0
                    End Try

                    Try
                        current_qbo = SQLReader.GetDecimal(2)
                    Catch ex As Exception
                        current_qbo = 0
                    End Try

                End While
                SQLReader = Nothing

                ' The connection is closed before the log text is built. If building that text
                ' throws, the connection has already been released.
                SQLConnectionOrderInit.Close()

                work_log_record.log_time = Now
                work_log_record.log_level = LogLevel.INFORMATIONAL
                work_log_record.log_text = "INVENTORY"
                ' The same Int32 conversion runs here, inside the Try. An on-hand, on-order or
                ' back-order count beyond the Int32 range is therefore caught and logged at error
                ' level before any array entry is built for that location.
                work_log_record.log_details = "GetLocationCounts" & vbTab & "STORE" & vbTab & pStoreID &
                    vbTab & "LOCATION" & vbTab & current_location &
                    vbTab & "QOH" & vbTab & Convert.ToInt32(Math.Floor(current_qoh)).ToString &
                    vbTab & "QBO" & vbTab & Convert.ToInt32(Math.Floor(current_qbo)).ToString &
                    vbTab & "QPO" & vbTab & Convert.ToInt32(Math.Floor(current_qpo)).ToString

                work_log_table.WriteEntry(work_log_record)
            Catch ex As Exception
                ' Like the success path, the error path closes the connection before logging. The
                ' connection is not left open when the method returns.
                SQLConnectionOrderInit.Close()
                work_log_record.log_time = Now
                work_log_record.log_level = LogLevel.ERRORS
                work_log_record.log_text = "INVENTORY"
                work_log_record.log_details = ex.Message

                work_log_table.WriteEntry(work_log_record)
                Return
            End Try
            inventory_by_location(current_obj) = New ProductTasks.InventoryByLocation
            inventory_by_location(current_obj).ItemIntegrationId = pItemIntegrationID
            inventory_by_location(current_obj).LocationID = current_location
            ' Math.Floor runs before Convert.ToInt32, so a count of 12.75 is sent as 12.
            ' Convert.ToInt32 alone would round it to 13.
            inventory_by_location(current_obj).QOH = Convert.ToInt32(Math.Floor(current_qoh))
            inventory_by_location(current_obj).QPO = Convert.ToInt32(Math.Floor(current_qpo))
            inventory_by_location(current_obj).QBO = Convert.ToInt32(Math.Floor(current_qbo))

        Next


        ' The status filter narrows only the counts. The array still holds exactly one entry per
        ' job row, as in the unfiltered method.
        SubmitInventoryByLocation(inventory_by_location)

    End Sub
    ''' <summary>
    ''' This follows the same flow with a status filter and an INVENTORYUPDATED window. The window
    ''' is half-open: rows at pStartDate are included and rows at pEndDate are not, so consecutive
    ''' windows that share a boundary never count a row twice.
    ''' </summary>
    Public Sub LoadLocationStockByParams(ByVal pStoreID As String, ByVal pItemIntegrationID As String, ByVal pOrderStatus As String, ByVal pStartDate As String, ByVal pEndDate As String)
        Dim work_log_table As New ActivityLogger
        Dim work_log_record As New ActivityLogger.LogEntry

        Dim SQLConnectionOrderInit As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim SQLCommand As New SqlClient.SqlCommand
        Dim SQLReader As SqlClient.SqlDataReader

        ' As in the other Load methods, this count sizes the array and bounds the loop.
        Dim job_records As Integer = DatabaseHelper.CachedTables.CurrentJobs.Rows.Count

        Dim update_resp As ProductTasks.UpdateInventoryByLocResponse
        update_resp = New ProductTasks.UpdateInventoryByLocResponse
        Dim inventory_by_location(0 To job_records - 1) As ProductTasks.InventoryByLocation
        Dim current_obj As Integer

        Dim current_location As String

        Dim current_qoh As Decimal
        Dim current_qpo As Decimal
        Dim current_qbo As Decimal


        SQLCommand.Connection = SQLConnectionOrderInit
        ' A row must match location, item, store and status exactly and also fall inside the date
        ' window. Any mismatch leaves that location at zero.
        SQLCommand.CommandText = "SELECT QTYONHAND,QTYONPURCHASEORDER,QTYONBACKORDER FROM INVENTORYBYLOCATION WHERE LOCATION = @location AND ITEMID = @itemid and STOREID = @storeid AND ORDERSTATUSID = @OrderStatusId AND INVENTORYUPDATED >= @StartDate AND INVENTORYUPDATED < @EndDate"

        For current_obj = 0 To job_records - 1

            SQLCommand.Parameters.Clear()

            current_qoh = 0
            current_qpo = 0
            current_qbo = 0
            current_location = DatabaseHelper.CachedTables.CurrentJobs(current_obj).id

            SQLCommand.Parameters.AddWithValue("@location", current_location)
            SQLCommand.Parameters.AddWithValue("@itemid", pItemIntegrationID)
            SQLCommand.Parameters.AddWithValue("@OrderStatusId", pOrderStatus)
            ' Both bounds are bound as strings, so their text must be in a form the server can
            ' convert for comparison with INVENTORYUPDATED. A bound that cannot convert makes the
            ' query throw, and the method then logs the error and returns.
            SQLCommand.Parameters.AddWithValue("@StartDate", pStartDate)
            SQLCommand.Parameters.AddWithValue("@EndDate", pEndDate)
            ' Parameters are bound by name, so adding @storeid last does not have to match its
            ' position in the SQL text.
            SQLCommand.Parameters.AddWithValue("@storeid", DatabaseHelper.Config.GetStoreID())

            Try
                ' The connection is opened per location, as in the other Load methods, so a
                ' failure at one location cannot leave it open for the next pass.
                SQLConnectionOrderInit.Open()
                SQLReader = SQLCommand.ExecuteReader

                While SQLReader.Read

                    Try
                        current_qoh = SQLReader.GetDecimal(0)
                    Catch ex As Exception
                        current_qoh = 0
                    End Try

                    Try
                        current_qpo = SQLReader.GetDecimal(1)
                    Catch ex As Exception
                        current_qpo = 0
                    End Try

                    Try
                        current_qbo = SQLReader.GetDecimal(2)
                    Catch ex As Exception
                        current_qbo = 0
                    End Try

                End While
                SQLReader = Nothing

                SQLConnectionOrderInit.Close()

                work_log_record.log_time = Now
                ' Per-location entries here use DEBUGGING instead of the INFORMATIONAL level used
                ' by the first two methods. Failures still use ERRORS.
                work_log_record.log_level = LogLevel.DEBUGGING
                work_log_record.log_text = "INVENTORY"
                work_log_record.log_details = "GetLocationCounts" & vbTab & "STORE" & vbTab & pStoreID &
                    vbTab & "LOCATION" & vbTab & current_location &
                    vbTab & "QOH" & vbTab & Convert.ToInt32(Math.Floor(current_qoh)).ToString &
                    vbTab & "QBO" & vbTab & Convert.ToInt32(Math.Floor(current_qbo)).ToString &
                    vbTab & "QPO" & vbTab & Convert.ToInt32(Math.Floor(current_qpo)).ToString

                work_log_table.WriteEntry(work_log_record)
            Catch ex As Exception
                SQLConnectionOrderInit.Close()
                work_log_record.log_time = Now
                work_log_record.log_level = LogLevel.ERRORS
                work_log_record.log_text = "INVENTORY"
                work_log_record.log_details = ex.Message

                work_log_table.WriteEntry(work_log_record)
                ' With a date window, an empty result is not an error. Only a thrown exception
                ' reaches this Return, and a location with no rows in range is submitted as zero.
                Return
            End Try
            inventory_by_location(current_obj) = New ProductTasks.InventoryByLocation
            inventory_by_location(current_obj).ItemIntegrationId = pStoreID
            ' The location id is taken from the job row, as in every Load method, so each entry
            ' lines up with its CurrentJobs row.
            inventory_by_location(current_obj).LocationID = current_location
            inventory_by_location(current_obj).QOH = Convert.ToInt32(Math.Floor(current_qoh))
            inventory_by_location(current_obj).QPO = Convert.ToInt32(Math.Floor(current_qpo))
            inventory_by_location(current_obj).QBO = Convert.ToInt32(Math.Floor(current_qbo))

        Next


        ' The entries are submitted only after every location in the window has been queried.
        SubmitInventoryByLocation(inventory_by_location)

    End Sub

    ''' <summary>
    ''' This follows the same flow as LoadLocationStockByParams, with an extra filter on ORDERTYPEID
    ''' = pOrderTypeID.
    ''' </summary>
    Public Sub LoadLocationStockByKeys(ByVal pStoreID As String, ByVal pItemIntegrationID As String, ByVal pOrderStatus As String, ByVal pStartDate As String, ByVal pEndDate As String, ByVal pOrderTypeID As String)
        Dim work_log_table As New ActivityLogger
        Dim work_log_record As New ActivityLogger.LogEntry

        Dim SQLConnectionOrderInit As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim SQLCommand As New SqlClient.SqlCommand
        Dim SQLReader As SqlClient.SqlDataReader

        Dim job_records As Integer = DatabaseHelper.CachedTables.CurrentJobs.Rows.Count

        Dim update_resp As ProductTasks.UpdateInventoryByLocResponse
        update_resp = New ProductTasks.UpdateInventoryByLocResponse
        Dim inventory_by_location(0 To job_records - 1) As ProductTasks.InventoryByLocation
        Dim current_obj As Integer

        Dim current_location As String

        Dim current_qoh As Decimal
        Dim current_qpo As Decimal
        Dim current_qbo As Decimal


        SQLCommand.Connection = SQLConnectionOrderInit
        ' This is the narrowest query in the module. A row must match type, location, item, store
        ' and status and fall inside the window, and any single mismatch leaves that location at
        ' zero.
        SQLCommand.CommandText = "SELECT QTYONHAND,QTYONPURCHASEORDER,QTYONBACKORDER FROM INVENTORYBYLOCATION WHERE ORDERTYPEID = @OrderType AND LOCATION = @location AND ITEMID = @itemid and STOREID = @storeid AND ORDERSTATUSID = @OrderStatusId AND INVENTORYUPDATED >= @StartDate AND INVENTORYUPDATED < @EndDate"

        For current_obj = 0 To job_records - 1

            SQLCommand.Parameters.Clear()

            current_qoh = 0
            current_qpo = 0
            current_qbo = 0
            current_location = DatabaseHelper.CachedTables.CurrentJobs(current_obj).id

            SQLCommand.Parameters.AddWithValue("@location", current_location)
            SQLCommand.Parameters.AddWithValue("@itemid", pItemIntegrationID)
            SQLCommand.Parameters.AddWithValue("@OrderStatusId", pOrderStatus)
            SQLCommand.Parameters.AddWithValue("@StartDate", pStartDate)
            SQLCommand.Parameters.AddWithValue("@EndDate", pEndDate)
            ' pOrderTypeID is sent as NVarChar text, like pOrderStatus and the two date bounds.
            SQLCommand.Parameters.AddWithValue("@OrderType", pOrderTypeID)
            SQLCommand.Parameters.AddWithValue("@storeid", DatabaseHelper.Config.GetStoreID())
            Try
                SQLConnectionOrderInit.Open()
                SQLReader = SQLCommand.ExecuteReader

                ' When the filters leave more than one row, the last row read still decides the
                ' counts.
                While SQLReader.Read

                    Try
                        current_qoh = SQLReader.GetDecimal(0)
                    Catch ex As Exception
                        current_qoh = 0
                    End Try

                    Try
                        current_qpo = SQLReader.GetDecimal(1)
                    Catch ex As Exception
                        current_qpo = 0
                    End Try

                    Try
                        current_qbo = SQLReader.GetDecimal(2)
                    Catch ex As Exception
                        current_qbo = 0
                    End Try

                End While
                SQLReader = Nothing

                SQLConnectionOrderInit.Close()

                work_log_record.log_time = Now
                ' Per-location entries are logged at DEBUGGING, matching
                ' LoadLocationStockByParams.
                work_log_record.log_level = LogLevel.DEBUGGING
                work_log_record.log_text = "INVENTORY"
                work_log_record.log_details = "GetLocationCounts" & vbTab & "STORE" & vbTab & pStoreID &
                    vbTab & "LOCATION" & vbTab & current_location &
                    vbTab & "QOH" & vbTab & Convert.ToInt32(Math.Floor(current_qoh)).ToString &
                    vbTab & "QBO" & vbTab & Convert.ToInt32(Math.Floor(current_qbo)).ToString &
                    vbTab & "QPO" & vbTab & Convert.ToInt32(Math.Floor(current_qpo)).ToString

                work_log_table.WriteEntry(work_log_record)
            Catch ex As Exception
                SQLConnectionOrderInit.Close()
                work_log_record.log_time = Now
                work_log_record.log_level = LogLevel.ERRORS
                work_log_record.log_text = "INVENTORY"
                work_log_record.log_details = ex.Message

                work_log_table.WriteEntry(work_log_record)
                ' Entries built for earlier locations are discarded here along with the array.
                Return
            End Try


            inventory_by_location(current_obj) = New ProductTasks.InventoryByLocation
            inventory_by_location(current_obj).ItemIntegrationId = pStoreID
            inventory_by_location(current_obj).LocationID = current_location
            inventory_by_location(current_obj).QOH = Convert.ToInt32(Math.Floor(current_qoh))
            inventory_by_location(current_obj).QPO = Convert.ToInt32(Math.Floor(current_qpo))
            inventory_by_location(current_obj).QBO = Convert.ToInt32(Math.Floor(current_qbo))

        Next


        ' The submitted array has one entry per job row, even where the type filter matched
        ' nothing.
        SubmitInventoryByLocation(inventory_by_location)

    End Sub


    ''' <summary>
    ''' This reads only on-hand per location and converts it to the unit chosen by pRounding.
    ''' On-order and back-order are always sent as zero.
    ''' </summary>
    Public Sub LoadScaledStock(ByVal pStoreID As String, ByVal pItemIntegrationID As String, ByVal pItemPeriod As DataRecord, ByVal pRounding As Integer)
        Dim work_log_table As New ActivityLogger
        Dim work_log_record As New ActivityLogger.LogEntry

        Dim SQLConnectionOrderInit As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim SQLCommand As New SqlClient.SqlCommand
        Dim SQLReader As SqlClient.SqlDataReader

        Dim job_records As Integer = DatabaseHelper.CachedTables.CurrentJobs.Rows.Count

        Dim update_resp As ProductTasks.UpdateInventoryByLocResponse
        update_resp = New ProductTasks.UpdateInventoryByLocResponse
        Dim inventory_by_location(0 To job_records - 1) As ProductTasks.InventoryByLocation
        Dim current_obj As Integer

        Dim current_location As String

        Dim current_qoh As Decimal
        Dim current_qpo As Decimal
        Dim current_qbo As Decimal

        ' In the scaling step, current_units_in_period is divided by current_qoh_convert to form
        ' the divisor. Both stay Decimal, so the quotient keeps its fraction until the final
        ' Math.Floor.
        Dim current_units_in_period As Decimal = 0
        Dim current_qoh_convert As Decimal = 0

        SQLCommand.Connection = SQLConnectionOrderInit
        ' The query still selects all three columns, but only ordinal 0 is used. The other two are
        ' set to zero inside the loop.
        SQLCommand.CommandText = "SELECT QTYONHAND,QTYONPURCHASEORDER,QTYONBACKORDER FROM INVENTORYBYLOCATION WHERE LOCATION = @location AND ITEMID = @itemid and STOREID = @storeid"

        For current_obj = 0 To job_records - 1

            SQLCommand.Parameters.Clear()

            current_qoh = 0
            current_qpo = 0
            current_qbo = 0
            current_location = DatabaseHelper.CachedTables.CurrentJobs(current_obj).id

            SQLCommand.Parameters.AddWithValue("@location", current_location)
            SQLCommand.Parameters.AddWithValue("@itemid", pItemIntegrationID)
            SQLCommand.Parameters.AddWithValue("@storeid", DatabaseHelper.Config.GetStoreID())

            Try
                SQLConnectionOrderInit.Open()
                SQLReader = SQLCommand.ExecuteReader

                While SQLReader.Read

                    Try
                        ' This on-hand value is raw, in base units. It is scaled after the
                        ' connection is closed.
                        current_qoh = SQLReader.GetDecimal(0)
                    Catch ex As Exception
                        current_qoh = 0
                    End Try

                    Try
                        current_qpo = 0
                    Catch ex As Exception
                        current_qpo = 0
                    End Try

                    Try
                        current_qbo = 0
                    Catch ex As Exception
                        current_qbo = 0
                    End Try

                End While
                SQLReader = Nothing

                ' The connection is closed before the unit scaling runs, so the scaling work does
                ' not hold the connection open.
                SQLConnectionOrderInit.Close()

                current_units_in_period = 0
                current_qoh_convert = 0

                ' A pRounding of 0 keeps base units, and 1 to 5 select the Unit2 to Unit6 level
                ' and conversion of pItemPeriod. Any other value leaves both factors at zero,
                ' which the check below turns into a QOH of zero.
                Select Case pRounding
                    Case 0
                        current_units_in_period = 1
                        current_qoh_convert = 1
                    Case 1
                        ' pItemPeriod is read only when pRounding is 1 to 5. With 0 it is never
                        ' touched, so a Nothing pItemPeriod causes a failure only in the scaled
                        ' cases, and that failure occurs inside the Try and ends the method at
                        ' CRITICAL level.
                        current_units_in_period = pItemPeriod.Unit2Level()
                        current_qoh_convert = pItemPeriod.Unit2Conversion()
                    Case 2
                        current_units_in_period = pItemPeriod.Unit3Level()
                        current_qoh_convert = pItemPeriod.Unit3Conversion()
                    Case 3
                        current_units_in_period = pItemPeriod.Unit4Level()
                        current_qoh_convert = pItemPeriod.Unit4Conversion()
                    Case 4
                        current_units_in_period = pItemPeriod.Unit5Level()
                        current_qoh_convert = pItemPeriod.Unit5Conversion()
                    Case 5
                        current_units_in_period = pItemPeriod.Unit6Level()
                        current_qoh_convert = pItemPeriod.Unit6Conversion()
                End Select

                ' On-hand is divided by units-per-level over the conversion factor. For example,
                ' QOH 48 with level 12 and conversion 1 gives 48 / 12 = 4, and with conversion 2
                ' it gives 48 / 6 = 8. The guard avoids a divide by zero and reports any negative
                ' on-hand as zero.
                If current_qoh > 0 And current_qoh_convert > 0 And current_units_in_period > 0 Then
                    ' The remainder is kept here and dropped later. QOH 10 with level 12 and
                    ' conversion 1 gives 10 / 12 = 0.83, which the Math.Floor at the array entry
                    ' turns into 0.
                    current_qoh = current_qoh / (current_units_in_period / current_qoh_convert)
                Else
                    current_qoh = 0
                End If


                work_log_record.log_time = Now
                work_log_record.log_level = LogLevel.DEBUGGING
                work_log_record.log_text = "INVENTORY"
                ' The logged QOH is the scaled value, not the raw column, so the log entry and the
                ' submitted entry show the same number.
                work_log_record.log_details = "GetLocationCounts" & vbTab & "STORE" & vbTab & pStoreID &
                    vbTab & "LOCATION" & vbTab & current_location &
                    vbTab & "QOH" & vbTab & Convert.ToInt32(Math.Floor(current_qoh)).ToString &
                    vbTab & "QBO" & vbTab & Convert.ToInt32(Math.Floor(current_qbo)).ToString &
                    vbTab & "QPO" & vbTab & Convert.ToInt32(Math.Floor(current_qpo)).ToString

                work_log_table.WriteEntry(work_log_record)
            Catch ex As Exception
                SQLConnectionOrderInit.Close()
                work_log_record.log_time = Now
                ' Failures in this method are logged at CRITICAL, not at ERRORS as in the first
                ' four Load methods.
                work_log_record.log_level = LogLevel.CRITICAL
                work_log_record.log_text = "INVENTORY"
                work_log_record.log_details = ex.Message

                work_log_table.WriteEntry(work_log_record)
                Return
            End Try

            inventory_by_location(current_obj) = New ProductTasks.InventoryByLocation
            ' This entry uses pStoreID for ItemIntegrationId, in the same way as
            ' LoadLocationStockByParams and LoadLocationStockByKeys.
            inventory_by_location(current_obj).ItemIntegrationId = pStoreID
            inventory_by_location(current_obj).LocationID = current_location
            inventory_by_location(current_obj).QOH = Convert.ToInt32(Math.Floor(current_qoh))
            inventory_by_location(current_obj).QPO = Convert.ToInt32(Math.Floor(current_qpo))
            inventory_by_location(current_obj).QBO = Convert.ToInt32(Math.Floor(current_qbo))

        Next


        ' The scaled entries are submitted in one call, just like the unscaled ones.
        SubmitInventoryByLocation(inventory_by_location)

    End Sub
    ''' <summary>
    ''' This follows the same flow as LoadScaledStock, with rows restricted to ORDERSTATUSID =
    ''' pOrderStatus.
    ''' </summary>
    Public Sub LoadScaledStockFiltered(ByVal pStoreID As String, ByVal pItemIntegrationID As String, ByVal pItemPeriod As DataRecord, ByVal pRounding As Integer, ByVal pOrderStatus As String)
        Dim work_log_table As New ActivityLogger
        Dim work_log_record As New ActivityLogger.LogEntry

        Dim SQLConnectionOrderInit As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim SQLCommand As New SqlClient.SqlCommand
        Dim SQLReader As SqlClient.SqlDataReader

        ' As in LoadScaledStock, the job count fixes both the array size and the number of
        ' queries.
        Dim job_records As Integer = DatabaseHelper.CachedTables.CurrentJobs.Rows.Count

        Dim update_resp As ProductTasks.UpdateInventoryByLocResponse
        update_resp = New ProductTasks.UpdateInventoryByLocResponse
        Dim inventory_by_location(0 To job_records - 1) As ProductTasks.InventoryByLocation
        Dim current_obj As Integer

        Dim current_location As String

        Dim current_qoh As Decimal
        Dim current_qpo As Decimal
        Dim current_qbo As Decimal

        Dim current_units_in_period As Decimal = 0
        Dim current_qoh_convert As Decimal = 0

        SQLCommand.Connection = SQLConnectionOrderInit
        ' The status filter only decides which row's on-hand is scaled. The scaling itself is
        ' unchanged.
        SQLCommand.CommandText = "SELECT QTYONHAND,QTYONPURCHASEORDER,QTYONBACKORDER FROM INVENTORYBYLOCATION WHERE LOCATION = @location AND ITEMID = @itemid and STOREID = @storeid AND ORDERSTATUSID = @OrderStatusId"

        For current_obj = 0 To job_records - 1

            SQLCommand.Parameters.Clear()

            current_qoh = 0
            current_qpo = 0
            current_qbo = 0
            current_location = DatabaseHelper.CachedTables.CurrentJobs(current_obj).id

            SQLCommand.Parameters.AddWithValue("@location", current_location)

            SQLCommand.Parameters.AddWithValue("@itemid", pItemIntegrationID)
            SQLCommand.Parameters.AddWithValue("@storeid", DatabaseHelper.Config.GetStoreID())
            ' The status is bound as NVarChar text, as in LoadLocationStockFiltered.
            SQLCommand.Parameters.AddWithValue("@OrderStatusId", pOrderStatus)

            Try
                SQLConnectionOrderInit.Open()
                SQLReader = SQLCommand.ExecuteReader

                While SQLReader.Read

                    Try
                        current_qoh = SQLReader.GetDecimal(0)
                    Catch ex As Exception
                        current_qoh = 0
                    End Try

                    Try
                        current_qpo = 0
                    Catch ex As Exception
                        current_qpo = 0
                    End Try

                    Try
                        current_qbo = 0
                    Catch ex As Exception
                        current_qbo = 0
                    End Try

                End While
                SQLReader = Nothing

                SQLConnectionOrderInit.Close()

                current_units_in_period = 0
                current_qoh_convert = 0

                ' This unit selection must stay identical to the one in LoadScaledStock, or the
                ' two methods would report different units for the same pRounding.
                Select Case pRounding
                    Case 0
                        current_units_in_period = 1
                        current_qoh_convert = 1
                    Case 1
                        current_units_in_period = pItemPeriod.Unit2Level()
                        current_qoh_convert = pItemPeriod.Unit2Conversion()
                    Case 2
                        current_units_in_period = pItemPeriod.Unit3Level()
                        current_qoh_convert = pItemPeriod.Unit3Conversion()
                    Case 3
                        current_units_in_period = pItemPeriod.Unit4Level()
                        current_qoh_convert = pItemPeriod.Unit4Conversion()
                    Case 4
                        current_units_in_period = pItemPeriod.Unit5Level()
                        current_qoh_convert = pItemPeriod.Unit5Conversion()
                    Case 5
                        current_units_in_period = pItemPeriod.Unit6Level()
                        current_qoh_convert = pItemPeriod.Unit6Conversion()
                End Select

                ' QOH 30 with level 24 and conversion 4 gives a divisor of 24 / 4 = 6, so the
                ' reported on-hand is 30 / 6 = 5.
                If current_qoh > 0 And current_qoh_convert > 0 And current_units_in_period > 0 Then
                    current_qoh = current_qoh / (current_units_in_period / current_qoh_convert)
                Else
                    current_qoh = 0
                End If


                work_log_record.log_time = Now
                work_log_record.log_level = LogLevel.DEBUGGING
                work_log_record.log_text = "INVENTORY"
                ' As in LoadScaledStock, the log shows the scaled on-hand and zero for the other
                ' two counts.
                work_log_record.log_details = "GetLocationCounts" & vbTab & "STORE" & vbTab & pStoreID &
                    vbTab & "LOCATION" & vbTab & current_location &
                    vbTab & "QOH" & vbTab & Convert.ToInt32(Math.Floor(current_qoh)).ToString &
                    vbTab & "QBO" & vbTab & Convert.ToInt32(Math.Floor(current_qbo)).ToString &
                    vbTab & "QPO" & vbTab & Convert.ToInt32(Math.Floor(current_qpo)).ToString

                work_log_table.WriteEntry(work_log_record)
            Catch ex As Exception
                SQLConnectionOrderInit.Close()
                work_log_record.log_time = Now
                ' Scaled failures are logged at CRITICAL in both scaled methods.
                work_log_record.log_level = LogLevel.CRITICAL
                work_log_record.log_text = "INVENTORY"
                work_log_record.log_details = ex.Message

                work_log_table.WriteEntry(work_log_record)
                Return
            End Try

            inventory_by_location(current_obj) = New ProductTasks.InventoryByLocation
            inventory_by_location(current_obj).ItemIntegrationId = pStoreID
            inventory_by_location(current_obj).LocationID = current_location
            inventory_by_location(current_obj).QOH = Convert.ToInt32(Math.Floor(current_qoh))
            inventory_by_location(current_obj).QPO = Convert.ToInt32(Math.Floor(current_qpo))
            inventory_by_location(current_obj).QBO = Convert.ToInt32(Math.Floor(current_qbo))

        Next


        ' Submission happens only after every location has been scaled successfully.
        SubmitInventoryByLocation(inventory_by_location)

    End Sub

    ''' <summary>
    ''' This sends all location entries in one web service call, using store credentials from
    ''' configuration, and logs the raw XML reply.
    ''' </summary>
    Public Function SubmitInventoryByLocation(ByVal pInventoryByLocation() As ProductTasks.InventoryByLocation) As XmlNode
        ' This method has its own logger and entry, separate from the caller's. The upload result
        ' is therefore logged independently of the per-location entries.
        Dim work_log_record As New ActivityLogger.LogEntry
        Dim work_log_table As New ActivityLogger

        ' The header is filled from configuration on every call, so a changed login, password or
        ' token takes effect on the next upload.
        Dim authentication_header As New ProductTasks.AuthenticationHeader
        ' A new client is constructed for each call and uses whatever endpoint its own
        ' configuration supplies.
        Dim product_interface As New ProductTasks.ProductTasksSoapClient
        Dim update_resp As New ProductTasks.UpdateInventoryByLocResponse

        ' This first timestamp is replaced on both paths below. The logged time is when the reply
        ' or the error arrived, not when the call started.
        work_log_record.log_time = Now
        ' log_text is set once here and shared by both the success entry and the error entry
        ' below.
        work_log_record.log_text = "UPDATEINVENTORY"

        authentication_header.StoreLogin = DatabaseHelper.Config.GetStoreLogin()
        authentication_header.StorePassword = DatabaseHelper.Config.GetStorePassword()
        authentication_header.WebServiceKey = DatabaseHelper.Config.GetWebServiceToken()

        Try
            ' The whole array travels in one request. With zero jobs, the request carries an empty
            ' array.
            update_resp.UpdateInventoryByLocResult = product_interface.UpdateInventoryByLoc(authentication_header, pInventoryByLocation)

            work_log_record.log_time = Now
            work_log_record.log_level = LogLevel.DEBUGGING
            ' If the service returns no result, reading InnerXml throws and the call is logged as
            ' an error instead.
            work_log_record.log_details = update_resp.UpdateInventoryByLocResult.InnerXml

            ' The success entry stores the reply as raw XML text, not as parsed fields.
            work_log_table.WriteEntry(work_log_record)
        Catch ex As Exception
            work_log_record.log_time = Now
            work_log_record.log_level = LogLevel.ERRORS
            ' Errors are only logged and not rethrown. When the call itself threw,
            ' UpdateInventoryByLocResult was never set by this method.
            work_log_record.log_details = ex.Message

            ' The error entry records only the exception message, with no count or id of the
            ' entries that were sent.
            work_log_table.WriteEntry(work_log_record)
        End Try

        ' The Load methods ignore this return value, so a failed upload shows only in the log.
        Return update_resp.UpdateInventoryByLocResult
    End Function

End Module
