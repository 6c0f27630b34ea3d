Imports System.Xml

''' <summary>
''' Each Sync routine here follows the same pattern. It walks every row of
''' DataAccess2.ApiData.PayCode and runs one query per row, using a single command and connection
''' that are reused. It turns the returned decimals into whole numbers and collects one
''' InventoryByLocation per row. It then passes the whole array to SendInventoryUpdate in one call.
''' The routines differ only in the query text, the extra parameters bound, the log level and the
''' value placed in ItemIntegrationId.
''' </summary>
Module InventorySyncService
    Sub SyncInventoryByItem(ByVal itemCode As String, ByVal integrationId As String)
        Dim logWriter As New Logger

        Dim entry As New Logger.LogEntry

        Dim conn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand

        ' The array gets one slot per PayCode row. With zero rows, Dim invbylocs(-1) makes an
        ' empty array, the loop body never runs, and SendInventoryUpdate is still called with that
        ' empty array.
        Dim count As Integer = DataAccess2.ApiData.PayCode.Rows.Count
        Dim result As New ProductTasks.UpdateInventoryByLocResponse
        Dim invbylocs(count - 1) As ProductTasks.InventoryByLocation

        cmd.Connection = conn
        ' The command text is built once before the loop and only the parameters change between
        ' iterations, so the same text serves every location.
        cmd.CommandText = StringTable.ewh(-1303108723) & DataAccess2.Config.bwo() & StringTable.ewh(-1303109026)

        For a = 0 To count - 1

            ' The command object is reused, so the previous location's parameters must be removed
            ' before the same names are added again.
            cmd.Parameters.Clear()

            ' Nothing for a Decimal is zero. Declaring these inside the loop resets them for each
            ' location, so a location whose query returns no rows is reported with all three
            ' quantities at 0.
            Dim qoh As Decimal = Nothing
            Dim qpo As Decimal = Nothing
            Dim qbo As Decimal = Nothing
            Dim locid As String = DataAccess2.ApiData.PayCode.Item(a).id
            cmd.Parameters.AddWithValue("@LocID", locid)
            ' @intID holds the same value on every pass; only @LocID changes from one location to
            ' the next.
            cmd.Parameters.AddWithValue("@intID", integrationId)
            Try

                conn.Open()

                Dim reader As SqlClient.SqlDataReader = cmd.ExecuteReader

                ' If the query returns several rows, each pass overwrites the three values, so
                ' only the last row counts.
                While reader.Read
                    Try
                        ' GetDecimal throws when the column is NULL or not a decimal type. Each
                        ' column has its own Try, so such a value becomes 0 without losing the
                        ' other two columns.
                        qoh = reader.GetDecimal(0)
                    Catch
                        qoh = Nothing
                    End Try
                    Try
                        qpo = reader.GetDecimal(1)
                    Catch
                        qpo = Nothing
                    End Try
                    Try
                        qbo = reader.GetDecimal(2)
                    Catch
                        qbo = Nothing
                    End Try

                End While

                reader = Nothing
                ' The connection is opened at the top of every iteration, and Open fails on a
                ' connection that is already open, so it has to be closed here before the next
                ' location.
                conn.Close()
                ' The same entry object is reused for every location and for errors, so each field
                ' is set again before every Log call.
                entry.SetValue(Now)
                entry.SetValue(LogLevel.INFORMATIONAL)
                entry.SetValue(" - ")
                ' Floor followed by Convert.ToInt32 makes whole numbers, e.g. 12.75 becomes 12 and
                ' -0.5 becomes -1. A value outside the Int32 range makes Convert throw, which
                ' lands in the Catch below and ends the whole sync.
                entry.SetMessage("SQLQuery for location of " & itemCode & " -  " & locid & " qoh= " & Convert.ToInt32(Math.Floor(qoh)).ToString & ", qbo=" & Convert.ToInt32(Math.Floor(qbo)).ToString & ", qpo=" & Convert.ToInt32(Math.Floor(qpo)).ToString)
                logWriter.Log(entry)
            Catch ex As Exception
                ' Close does not throw on a connection that is already closed, so this works
                ' whether the failure happened before or after the Close above.
                conn.Close()
                entry.SetValue(Now)
                entry.SetValue(LogLevel.ERRORS)
                entry.SetValue(" - ")
                entry.SetMessage(ex.Message)
                logWriter.Log(entry)
                ' Returning here skips SendInventoryUpdate entirely, so locations already read in
                ' earlier iterations are not sent either.
                Return
            End Try

            ' Slot a lines up with PayCode row a. The values use the same floor-and-convert step
            ' as the log message, so the log and the update agree.
            invbylocs(a) = New ProductTasks.InventoryByLocation
            ' This routine and SyncInventoryByFilter send integrationId as ItemIntegrationId; the
            ' routines further down send itemCode instead.
            invbylocs(a).ItemIntegrationId = integrationId
            invbylocs(a).LocationID = locid
            invbylocs(a).QOH = Convert.ToInt32(Math.Floor(qoh))
            invbylocs(a).QPO = Convert.ToInt32(Math.Floor(qpo))
            invbylocs(a).QBO = Convert.ToInt32(Math.Floor(qbo))
        Next

        ' The node returned by SendInventoryUpdate is not used; its outcome shows up only in the
        ' log that method writes.
        SendInventoryUpdate(invbylocs)
    End Sub
    Sub SyncInventoryByFilter(ByVal itemCode As String, ByVal integrationId As String, ByVal locid As String)
        Dim logWriter As New Logger

        Dim entry As New Logger.LogEntry

        Dim conn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand

        Dim count As Integer = DataAccess2.ApiData.PayCode.Rows.Count

        Dim result As New ProductTasks.UpdateInventoryByLocResponse
        Dim invbylocs(count - 1) As ProductTasks.InventoryByLocation

        cmd.Connection = conn
        cmd.CommandText = StringTable.ewh(-1303108933) & locid & StringTable.ewh(-1303086005) & locid & StringTable.ewh(-1303108963) & DataAccess2.Config.bwo() & StringTable.ewh(-1303109026)

        For a = 0 To count - 1

            cmd.Parameters.Clear()

            Dim qoh As Decimal = Nothing
            Dim qpo As Decimal = Nothing
            Dim qbo As Decimal = Nothing
            ' The per-row id is held in loc because a local named locid would clash with the
            ' argument of that name used in the command text.
            Dim loc As String = DataAccess2.ApiData.PayCode.Item(a).id
            cmd.Parameters.AddWithValue("@LocID", loc)
            cmd.Parameters.AddWithValue("@intID", integrationId)
            Try

                conn.Open()

                Dim reader As SqlClient.SqlDataReader = cmd.ExecuteReader

                While reader.Read
                    Try
                        qoh = reader.GetDecimal(0)
                    Catch
                        qoh = Nothing
                    End Try
                    Try
                        qpo = reader.GetDecimal(1)
                    Catch
                        qpo = Nothing
                    End Try
                    Try
                        qbo = reader.GetDecimal(2)
                    Catch
                        qbo = Nothing
                    End Try

                End While

                reader = Nothing
                conn.Close()
                entry.SetValue(Now)
                entry.SetValue(LogLevel.INFORMATIONAL)
                entry.SetValue(" - ")
                ' Logged at INFORMATIONAL, like SyncInventoryByItem; the later routines write the
                ' equivalent line at DEBUGGING.
                entry.SetMessage("SQLQuery for location of " & itemCode & " -  " & loc & " qoh= " & Convert.ToInt32(Math.Floor(qoh)).ToString & ", qbo=" & Convert.ToInt32(Math.Floor(qbo)).ToString & ", qpo=" & Convert.ToInt32(Math.Floor(qpo)).ToString)
                logWriter.Log(entry)
            Catch ex As Exception
                conn.Close()
                entry.SetValue(Now)
                entry.SetValue(LogLevel.ERRORS)
                entry.SetValue(" - ")
                entry.SetMessage(ex.Message)
                logWriter.Log(entry)
                Return
            End Try

            invbylocs(a) = New ProductTasks.InventoryByLocation
            invbylocs(a).ItemIntegrationId = integrationId
            invbylocs(a).LocationID = loc
            invbylocs(a).QOH = Convert.ToInt32(Math.Floor(qoh))
            invbylocs(a).QPO = Convert.ToInt32(Math.Floor(qpo))
            invbylocs(a).QBO = Convert.ToInt32(Math.Floor(qbo))
        Next

        SendInventoryUpdate(invbylocs)
    End Sub
    Sub SyncInventoryByDateRange(ByVal itemCode As String, ByVal integrationId As String, ByVal invid As String, ByVal bind As String, ByVal binallocid As String)
        Dim logWriter As New Logger

        Dim entry As New Logger.LogEntry

        Dim conn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand

        Dim count As Integer = DataAccess2.ApiData.PayCode.Rows.Count

        Dim result As New ProductTasks.UpdateInventoryByLocResponse
        Dim invbylocs(count - 1) As ProductTasks.InventoryByLocation

        cmd.Connection = conn
        cmd.CommandText = StringTable.ewh(-1303109294) & DataAccess2.Config.bwo() & StringTable.ewh(-1303109340)

        For a = 0 To count - 1

            cmd.Parameters.Clear()

            Dim qoh As Decimal = Nothing
            Dim qpo As Decimal = Nothing
            Dim qbo As Decimal = Nothing
            Dim locid As String = DataAccess2.ApiData.PayCode.Item(a).id
            cmd.Parameters.AddWithValue("@LocID", locid)
            cmd.Parameters.AddWithValue("@intID", integrationId)
            ' All five parameters are added again on each pass after the Clear above; the three
            ' extra ones hold the same value for every location.
            cmd.Parameters.AddWithValue("@InvID", invid)
            cmd.Parameters.AddWithValue("@BinNo", bind)
            cmd.Parameters.AddWithValue("@BinAllocId", binallocid)

            Try

                conn.Open()

                Dim reader As SqlClient.SqlDataReader = cmd.ExecuteReader

                While reader.Read
                    Try
                        qoh = reader.GetDecimal(0)
                    Catch
                        qoh = Nothing
                    End Try
                    Try
                        qpo = reader.GetDecimal(1)
                    Catch
                        qpo = Nothing
                    End Try
                    Try
                        qbo = reader.GetDecimal(2)
                    Catch
                        qbo = Nothing
                    End Try

                End While

                reader = Nothing
                conn.Close()
                entry.SetValue(Now)
                entry.SetValue(LogLevel.DEBUGGING)
                entry.SetValue(" - ")
                entry.SetMessage("SQLQuery for location of " & itemCode & " -  " & locid & " qoh= " & Convert.ToInt32(Math.Floor(qoh)).ToString & ", qbo=" & Convert.ToInt32(Math.Floor(qbo)).ToString & ", qpo=" & Convert.ToInt32(Math.Floor(qpo)).ToString)
                logWriter.Log(entry)
            Catch ex As Exception
                conn.Close()
                entry.SetValue(Now)
                entry.SetValue(LogLevel.ERRORS)
                entry.SetValue(" - ")
                entry.SetMessage(ex.Message)
                logWriter.Log(entry)
                Return
            End Try

            invbylocs(a) = New ProductTasks.InventoryByLocation
            ' itemCode, not integrationId, goes into ItemIntegrationId here, while integrationId
            ' is still what @intID is bound to in the query.
            invbylocs(a).ItemIntegrationId = itemCode
            invbylocs(a).LocationID = locid
            invbylocs(a).QOH = Convert.ToInt32(Math.Floor(qoh))
            invbylocs(a).QPO = Convert.ToInt32(Math.Floor(qpo))
            invbylocs(a).QBO = Convert.ToInt32(Math.Floor(qbo))
        Next

        SendInventoryUpdate(invbylocs)
    End Sub

    Sub SyncInventoryByDateAndStore(ByVal itemCode As String, ByVal integrationId As String, ByVal invid As String, ByVal bind As String, ByVal binallocid As String, ByVal locationid As String)
        Dim logWriter As New Logger

        Dim entry As New Logger.LogEntry

        Dim conn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand

        Dim count As Integer = DataAccess2.ApiData.PayCode.Rows.Count

        Dim result As New ProductTasks.UpdateInventoryByLocResponse
        Dim invbylocs(count - 1) As ProductTasks.InventoryByLocation

        cmd.Connection = conn
        ' locationid sits between the first string-table piece and the configured value, so it is
        ' the same for every iteration.
        cmd.CommandText = StringTable.ewh(-1303109225) & locationid & StringTable.ewh(-1303109544) & DataAccess2.Config.bwo() & StringTable.ewh(-1303109611)

        For a = 0 To count - 1

            cmd.Parameters.Clear()

            Dim qoh As Decimal = Nothing
            Dim qpo As Decimal = Nothing
            Dim qbo As Decimal = Nothing
            Dim locid As String = DataAccess2.ApiData.PayCode.Item(a).id
            cmd.Parameters.AddWithValue("@LocID", locid)
            cmd.Parameters.AddWithValue("@intID", integrationId)
            cmd.Parameters.AddWithValue("@InvID", invid)
            cmd.Parameters.AddWithValue("@BinNo", bind)
            cmd.Parameters.AddWithValue("@BinAllocId", binallocid)

            Try

                conn.Open()

                Dim reader As SqlClient.SqlDataReader = cmd.ExecuteReader

                While reader.Read
                    Try
                        qoh = reader.GetDecimal(0)
                    Catch
                        qoh = Nothing
                    End Try
                    Try
                        qpo = reader.GetDecimal(1)
                    Catch
                        qpo = Nothing
                    End Try
                    Try
                        qbo = reader.GetDecimal(2)
                    Catch
                        qbo = Nothing
                    End Try

                End While

                reader = Nothing
                conn.Close()
                entry.SetValue(Now)
                entry.SetValue(LogLevel.DEBUGGING)
                entry.SetValue(" - ")
                entry.SetMessage("SQLQuery for location of " & itemCode & " -  " & locid & " qoh= " & Convert.ToInt32(Math.Floor(qoh)).ToString & ", qbo=" & Convert.ToInt32(Math.Floor(qbo)).ToString & ", qpo=" & Convert.ToInt32(Math.Floor(qpo)).ToString)
                logWriter.Log(entry)
            Catch ex As Exception
                conn.Close()
                entry.SetValue(Now)
                entry.SetValue(LogLevel.ERRORS)
                entry.SetValue(" - ")
                entry.SetMessage(ex.Message)
                logWriter.Log(entry)
                Return
            End Try

            invbylocs(a) = New ProductTasks.InventoryByLocation
            invbylocs(a).ItemIntegrationId = itemCode
            invbylocs(a).LocationID = locid
            invbylocs(a).QOH = Convert.ToInt32(Math.Floor(qoh))
            invbylocs(a).QPO = Convert.ToInt32(Math.Floor(qpo))
            invbylocs(a).QBO = Convert.ToInt32(Math.Floor(qbo))
        Next

        SendInventoryUpdate(invbylocs)
    End Sub

    ''' <summary>
    ''' Reads only the on-hand quantity for each location and rescales it to the unit chosen by
    ''' unitLevel, using the amount pairs on sheet. Column 0 is the only one read, so QPO and QBO
    ''' are sent as 0 for every location.
    ''' </summary>
    Sub SyncInventoryByPeriod(ByVal itemCode As String, ByVal integrationId As String, ByVal sheet As AmountSheet, ByVal unitLevel As Integer)
        Dim logWriter As New Logger

        Dim entry As New Logger.LogEntry

        Dim conn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand

        Dim count As Integer = DataAccess2.ApiData.PayCode.Rows.Count
        Dim result As New ProductTasks.UpdateInventoryByLocResponse
        ' conv and divisor are declared outside the loop but reset to 0 on every iteration before
        ' the Select Case picks them.
        Dim conv As Decimal = 0
        Dim divisor As Decimal = 0
        Dim invbylocs(count - 1) As ProductTasks.InventoryByLocation

        cmd.Connection = conn
        cmd.CommandText = StringTable.ewh(-1303108723) & DataAccess2.Config.bwo() & StringTable.ewh(-1303109026)

        For a = 0 To count - 1

            cmd.Parameters.Clear()

            Dim qoh As Decimal = Nothing
            Dim qpo As Decimal = Nothing
            Dim qbo As Decimal = Nothing
            Dim locid As String = DataAccess2.ApiData.PayCode.Item(a).id
            cmd.Parameters.AddWithValue("@LocID", locid)
            cmd.Parameters.AddWithValue("@intID", integrationId)
            Try

                conn.Open()

                Dim reader As SqlClient.SqlDataReader = cmd.ExecuteReader

                While reader.Read
                    Try
                        qoh = reader.GetDecimal(0)
                    Catch
                        qoh = Nothing
                    End Try
                    Try
                        ' qpo and qbo are assigned Nothing, that is 0, instead of being read, so
                        ' these blocks leave them at zero.
                        qpo = Nothing
                    Catch
                        qpo = Nothing
                    End Try
                    Try
                        qbo = Nothing
                    Catch
                        qbo = Nothing
                    End Try

                End While

                reader = Nothing
                conn.Close()
                conv = 0
                divisor = 0

                ' unitLevel 0 keeps the quantity as it is, and 1 to 5 take the matching pair from
                ' sheet. Any other value leaves both at 0, and the check below then reports an
                ' on-hand quantity of 0.
                Select Case unitLevel
                    Case 0
                        conv = 1
                        divisor = 1
                    Case 1
                        conv = sheet.FirstAmountA()
                        divisor = sheet.FirstAmountB()
                    Case 2
                        conv = sheet.SecondAmountA()
                        divisor = sheet.SecondAmountB()
                    Case 3
                        conv = sheet.ThirdAmountA()
                        divisor = sheet.ThirdAmountB()
                    Case 4
                        conv = sheet.FourthAmountA()
                        divisor = sheet.FourthAmountB()
                    Case 5
                        conv = sheet.FifthAmountA()
                        divisor = sheet.FifthAmountB()
                End Select

                ' The quantity is divided by conv/divisor. With qoh 48, conv 12 and divisor 1 the
                ' result is 4; with conv 6 and divisor 2 it is 48 / 3 = 16; with qoh 50 and conv
                ' 12 it is 4.1666..., which is floored to 4 further down. A zero or negative
                ' on-hand quantity, or a conv or divisor that is not positive, gives 0, so the
                ' division never sees a zero.
                If qoh > 0 And divisor > 0 And conv > 0 Then
                    qoh = qoh / (conv / divisor)
                Else
                    qoh = Nothing
                End If

                entry.SetValue(Now)
                entry.SetValue(LogLevel.DEBUGGING)
                entry.SetValue(" - ")
                ' The logged qoh is the converted value, so the log shows what is sent rather than
                ' the raw database figure.
                entry.SetMessage("SQLQuery for location of " & itemCode & " -  " & locid & " qoh= " & Convert.ToInt32(Math.Floor(qoh)).ToString & ", qbo=" & Convert.ToInt32(Math.Floor(qbo)).ToString & ", qpo=" & Convert.ToInt32(Math.Floor(qpo)).ToString)
                logWriter.Log(entry)
            Catch ex As Exception
                conn.Close()
                entry.SetValue(Now)
                ' Failures here are logged at CRITICAL where the other routines use ERRORS; the
                ' routine still returns without sending anything.
                entry.SetValue(LogLevel.CRITICAL)
                entry.SetValue(" - ")
                entry.SetMessage(ex.Message)
                logWriter.Log(entry)
                Return
            End Try

            invbylocs(a) = New ProductTasks.InventoryByLocation
            invbylocs(a).ItemIntegrationId = itemCode
            invbylocs(a).LocationID = locid
            invbylocs(a).QOH = Convert.ToInt32(Math.Floor(qoh))
            invbylocs(a).QPO = Convert.ToInt32(Math.Floor(qpo))
            invbylocs(a).QBO = Convert.ToInt32(Math.Floor(qbo))
        Next

        SendInventoryUpdate(invbylocs)
    End Sub

    ''' <summary>
    ''' Same unit conversion as SyncInventoryByPeriod, but locid is joined into the command text,
    ''' and the per-row id is kept in loc so it does not clash with that argument.
    ''' </summary>
    Sub SyncInventoryByPeriodAndStore(ByVal itemCode As String, ByVal integrationId As String, ByVal sheet As AmountSheet, ByVal unitLevel As Integer, ByVal locid As String)
        Dim logWriter As New Logger

        Dim entry As New Logger.LogEntry

        Dim conn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand

        Dim count As Integer = DataAccess2.ApiData.PayCode.Rows.Count

        Dim result As New ProductTasks.UpdateInventoryByLocResponse
        Dim conv As Decimal = 0
        Dim divisor As Decimal = 0
        Dim invbylocs(count - 1) As ProductTasks.InventoryByLocation

        cmd.Connection = conn
        ' The closing string-table piece is the same one used by SyncInventoryByItem,
        ' SyncInventoryByFilter and SyncInventoryByPeriod; only the leading part, with locid
        ' inserted, differs.
        cmd.CommandText = StringTable.ewh(-1303107757) & locid & StringTable.ewh(-1303107800) & DataAccess2.Config.bwo() & StringTable.ewh(-1303109026)

        For a = 0 To count - 1

            cmd.Parameters.Clear()

            Dim qoh As Decimal = Nothing
            Dim qpo As Decimal = Nothing
            Dim qbo As Decimal = Nothing
            Dim loc As String = DataAccess2.ApiData.PayCode.Item(a).id
            cmd.Parameters.AddWithValue("@LocID", loc)
            cmd.Parameters.AddWithValue("@intID", integrationId)
            Try

                conn.Open()

                Dim reader As SqlClient.SqlDataReader = cmd.ExecuteReader

                While reader.Read
                    Try
                        qoh = reader.GetDecimal(0)
                    Catch
                        qoh = Nothing
                    End Try
                    Try
                        qpo = Nothing
                    Catch
                        qpo = Nothing
                    End Try
                    Try
                        qbo = Nothing
                    Catch
                        qbo = Nothing
                    End Try

                End While

                reader = Nothing
                conn.Close()
                conv = 0
                divisor = 0

                Select Case unitLevel
                    Case 0
                        conv = 1
                        divisor = 1
                    Case 1
                        conv = sheet.FirstAmountA()
                        divisor = sheet.FirstAmountB()
                    Case 2
                        conv = sheet.SecondAmountA()
                        divisor = sheet.SecondAmountB()
                    Case 3
                        conv = sheet.ThirdAmountA()
                        divisor = sheet.ThirdAmountB()
                    Case 4
                        conv = sheet.FourthAmountA()
                        divisor = sheet.FourthAmountB()
                    Case 5
                        conv = sheet.FifthAmountA()
                        divisor = sheet.FifthAmountB()
                End Select

                If qoh > 0 And divisor > 0 And conv > 0 Then
                    qoh = qoh / (conv / divisor)
                Else
                    qoh = Nothing
                End If

                entry.SetValue(Now)
                entry.SetValue(LogLevel.DEBUGGING)
                entry.SetValue(" - ")
                entry.SetMessage("SQLQuery for location of " & itemCode & " -  " & loc & " qoh= " & Convert.ToInt32(Math.Floor(qoh)).ToString & ", qbo=" & Convert.ToInt32(Math.Floor(qbo)).ToString & ", qpo=" & Convert.ToInt32(Math.Floor(qpo)).ToString)
                logWriter.Log(entry)
            Catch ex As Exception
                conn.Close()
                entry.SetValue(Now)
                entry.SetValue(LogLevel.CRITICAL)
                entry.SetValue(" - ")
                entry.SetMessage(ex.Message)
                logWriter.Log(entry)
                Return
            End Try

            invbylocs(a) = New ProductTasks.InventoryByLocation
            invbylocs(a).ItemIntegrationId = itemCode
            invbylocs(a).LocationID = loc
            invbylocs(a).QOH = Convert.ToInt32(Math.Floor(qoh))
            invbylocs(a).QPO = Convert.ToInt32(Math.Floor(qpo))
            invbylocs(a).QBO = Convert.ToInt32(Math.Floor(qbo))
        Next

        SendInventoryUpdate(invbylocs)
    End Sub

    ''' <summary>
    ''' Sends the whole array in one UpdateInventoryByLoc SOAP call, authenticated with the store
    ''' login, password and web service key from DataAccess2.Config, and logs the response XML.
    ''' Errors from the call are logged and not rethrown. On failure, the returned node is whatever
    ''' the new response object holds for UpdateInventoryByLocResult.
    ''' </summary>
    Function SendInventoryUpdate(ByVal invbylocs As ProductTasks.InventoryByLocation()) As XmlNode
        Dim auth As New ProductTasks.AuthenticationHeader
        ' A new client, header and response object are created per call, so nothing carries over
        ' between updates.
        Dim client As New ProductTasks.ProductTasksSoapClient
        Dim result As New ProductTasks.UpdateInventoryByLocResponse

        Dim logWriter As New Logger

        Dim entry As New Logger.LogEntry

        ' The description is set once before the request. The time is set again in whichever
        ' branch runs, so the logged time reflects the moment the request finished.
        entry.SetValue(Now)
        entry.SetValue("Web Service SOAP Request - Update Inventory by Loc")

        auth.StoreLogin = DataAccess2.Config.StoreLogin()
        auth.StorePassword = DataAccess2.Config.StorePassword()
        auth.WebServiceKey = DataAccess2.Config.WebServiceKey()

        Try
            ' The response node is stored on the local response object, so the single Return below
            ' serves both the success and the failure path.
            result.UpdateInventoryByLocResult = client.UpdateInventoryByLoc(auth, invbylocs)
            entry.SetValue(Now)
            entry.SetValue(LogLevel.DEBUGGING)
            ' If the service returns Nothing, reading InnerXml throws, and the Catch logs that
            ' error instead of the response.
            entry.SetMessage(result.UpdateInventoryByLocResult.InnerXml)
            logWriter.Log(entry)
        Catch ex As Exception
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetMessage(ex.Message)
            logWriter.Log(entry)
        End Try

        ' None of the Sync routines in this module use the node returned here.
        Return result.UpdateInventoryByLocResult
    End Function

End Module
