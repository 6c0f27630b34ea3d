' Queries the store database for next-number values, counts and quantities, reads web service
' credentials, starts, stops or restarts up to three named Windows services, checks that the web
' service answers, and supplies string cleanup, encryption and fallback amount lookups. Each
' database method opens its own SqlConnection from BuildConnectionString or
' BuildAlternateConnectionString, runs one command assembled from StringTable.ewh text pieces plus
' values from Config and SchemaName, closes the connection and returns a scalar or a filled
' object. Failures are caught inside each method, logged through a new Logger and turned into a
' return value (0, 987654321 or a default object) rather than an exception, so callers must check
' those values. The fallback lookups chain LookupIdByCodes with a fetch method so that the first
' matching key set wins.
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports System.Security.Cryptography

Partial Friend Module DataAccess2

#Region " SHARED SETTINGS "
#End Region

#Region " DATABASE FUNCTIONS "
    ''' <summary>
    ''' Runs one non-query on the alternate connection and returns nothing; any failure, including a
    ''' failed Open, is caught, logged at ERRORS and swallowed, so callers cannot tell whether the
    ''' statement ran.
    ''' </summary>
    Public Sub _setProjectDBSqlVariable()
        ' The alternate connection string is used here and in GetServiceCredentials; every other
        ' query in this module uses BuildConnectionString.
        Dim cnAdo As New SqlConnection(BuildAlternateConnectionString())
        Dim cmSQL As New SqlCommand
        cmSQL.Connection = cnAdo                ' ASSIGN ADO SQL CN TO CM 
        cmSQL.CommandText = StringTable.ewh(-1303085528)
        Try
            cnAdo.Open()
            cmSQL.ExecuteNonQuery()
            cnAdo.Close()
        Catch ex As Exception
            ' Close is repeated in the handler because the Try has no Finally; calling Close on a
            ' SqlConnection that never opened does not throw.
            cnAdo.Close()
            ' The entry gets the current time, a level and a fixed label through three SetValue
            ' calls, then the exception text through SetMessage; the same pattern recurs
            ' throughout this module.
            Dim objLogger As New Logger()
            Dim Logs As New Logger.LogEntry()
            Logs.SetValue(Now)
            Logs.SetValue(BelviLio.LogLevel.ERRORS)
            Logs.SetValue(StringTable.ewh(-1303085560))
            Logs.SetMessage(ex.Message)
            objLogger.Log(Logs)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the scalar from a query keyed by the store number, which is bound as a parameter
    ''' rather than placed in the SQL text.
    ''' </summary>
    Public Function getNextSalesOrderRecid(ByVal strStoreNumber As String) As Integer
        Dim Logs As Logger.LogEntry
        Dim cn As New SqlConnection(BuildConnectionString())
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.Parameters.AddWithValue(StringTable.ewh(-1303092420), strStoreNumber)
        ' The statement is assembled from fixed pieces with Config.bwo() and SchemaName each
        ' spliced in twice and Config.bxo() once, so changing any of those values changes the SQL
        ' itself.
        cmd.CommandText = StringTable.ewh(-1302925690) & Config.bwo() & StringTable.ewh(-1303092592) & Config.bwo() & StringTable.ewh(-1303085326) & SchemaName & StringTable.ewh(-1303085394) & SchemaName & StringTable.ewh(-1303092329) & Config.bxo() & StringTable.ewh(-1303092639)
        Dim returnValue As Integer
        Try
            cn.Open()
            ' CInt turns a Nothing result (no rows) into 0, while a database NULL makes CInt throw
            ' and lands in the handler, which also yields 0.
            returnValue = CInt(cmd.ExecuteScalar())
            cn.Close()
        Catch ex As Exception
            cn.Close()
            ' A failure returns 0, the same value as an empty result, so the return value alone
            ' cannot distinguish them; only the CRITICAL log entry records the failure.
            returnValue = 0
            Dim objLogger As New Logger()
            Logs = New Logger.LogEntry()
            Logs.SetValue(Now)
            Logs.SetValue(BelviLio.LogLevel.CRITICAL)
            Logs.SetValue(StringTable.ewh(-1303085791))
            Logs.SetMessage(ex.Message)
            objLogger.Log(Logs)
        End Try
        Return returnValue
    End Function

    ''' <summary>
    ''' Returns a Decimal scalar for the store, restricted by a filter clause that wraps the list
    ''' from BuildIdList; on success both the filter and the full SQL are written to the debug log.
    ''' </summary>
    Public Function getNextPriceOfferId(ByVal strStoreNumber As String) As Decimal
        Dim Logs As Logger.LogEntry
        Dim cmd As SqlCommand
        Dim cn As New SqlConnection(BuildConnectionString())
        cmd = New SqlCommand
        Dim strFilter As String
        Dim objLogger As Logger
        Dim returnValue As Decimal
        returnValue = 0
        ' This line sits outside the Try, so if ApiData.PayCode is Nothing the exception reaches
        ' the caller instead of being logged.
        Dim payCodeCount As Integer = ApiData.PayCode.Rows.Count
        strFilter = String.Empty
        ' The logger and entry are created before the Try because both the success path and the
        ' failure path write to them.
        objLogger = New Logger()
        Logs = New Logger.LogEntry()
        ' The filter is appended to the end of the command text, so whatever BuildIdList returns
        ' becomes part of the SQL statement verbatim.
        strFilter = StringTable.ewh(-1303085814) & BuildIdList(StringTable.ewh(-1302892276)) & StringTable.ewh(-1302887307)
        cmd.Connection = cn
        cmd.Parameters.AddWithValue(StringTable.ewh(-1302956007), strStoreNumber)
        cmd.CommandText = StringTable.ewh(-1303085597) & Config.bwo() & StringTable.ewh(-1303085636) & strFilter
        Try
            cn.Open()
            ' CDec maps a Nothing result to 0; a NULL value throws and sends the method to the
            ' failure marker instead.
            returnValue = CDec(cmd.ExecuteScalar())
            cn.Close()
            ' The same entry object is logged twice with the same time, level and label,
            ' SetMessage being called again between the two Log calls so the first carries the
            ' filter and the second the full command text.
            Logs.SetValue(Now)
            Logs.SetValue(BelviLio.LogLevel.DEBUGGING)
            Logs.SetValue(StringTable.ewh(-1303085666))
            Logs.SetMessage(strFilter)
            objLogger.Log(Logs)
            Logs.SetMessage(cmd.CommandText)
            objLogger.Log(Logs)
        Catch ex As Exception
            cn.Close()
            ' This is the failure marker shared with GetQuantityForStore, CountCodeMatches and
            ' CountFieldMatches.
            returnValue = 987654321D
            Logs.SetValue(Now)
            Logs.SetValue(BelviLio.LogLevel.CRITICAL)
            ' Unlike the sibling methods, which put the whole command text into the failure label,
            ' this one appends only the filter.
            Logs.SetValue(StringTable.ewh(-1303085696) & strFilter)
            Logs.SetMessage(ex.Message)
            objLogger.Log(Logs)
        End Try
        Return returnValue
    End Function

    ''' <summary>
    ''' Follows the same flow as getNextPriceOfferId, but the scalar comes from the column the
    ''' caller names in strFieldName.
    ''' </summary>
    Public Function GetQuantityForStore(ByVal strStoreNumber As String, ByVal strFieldName As String) As Decimal
        Dim Logs As Logger.LogEntry
        Dim cmd As SqlCommand
        Dim cn As New SqlConnection(BuildConnectionString())
        cmd = New SqlCommand
        Dim strFilter As String
        Dim objLogger As Logger
        Dim returnValue As Decimal
        returnValue = 0
        Dim payCodeCount As Integer = ApiData.PayCode.Rows.Count
        strFilter = String.Empty
        objLogger = New Logger()
        Logs = New Logger.LogEntry()
        strFilter = StringTable.ewh(-1303085814) & BuildIdList(StringTable.ewh(-1302892276)) & StringTable.ewh(-1302887307)
        cmd.Connection = cn
        cmd.Parameters.AddWithValue(StringTable.ewh(-1302956007), strStoreNumber)
        ' strFieldName is spliced into the statement text twice rather than bound as a parameter,
        ' so it must be a name the SQL can use as written; the store number is still a parameter.
        cmd.CommandText = StringTable.ewh(-1303085963) & strFieldName & StringTable.ewh(-1303086005) & strFieldName & StringTable.ewh(-1303086046) & Config.bwo() & StringTable.ewh(-1303085829) & strFilter
        Try
            cn.Open()
            returnValue = CDec(cmd.ExecuteScalar())
            cn.Close()
            Logs.SetValue(Now)
            Logs.SetValue(BelviLio.LogLevel.DEBUGGING)
            Logs.SetValue(StringTable.ewh(-1303085666))
            Logs.SetMessage(strFilter)
            objLogger.Log(Logs)
            Logs.SetMessage(cmd.CommandText)
            objLogger.Log(Logs)
        Catch ex As Exception
            cn.Close()
            ' Callers must test for 987654321 explicitly; a check that only compares against 0
            ' treats it as a real quantity.
            returnValue = 987654321D
            Logs.SetValue(Now)
            Logs.SetValue(BelviLio.LogLevel.CRITICAL)
            Logs.SetValue(StringTable.ewh(-1303085696) & cmd.CommandText)
            Logs.SetMessage(ex.Message)
            objLogger.Log(Logs)
        End Try
        Return returnValue
    End Function

    ''' <summary>
    ''' Counts rows for the store that match three codes, each bound as its own parameter; the
    ''' filter uses the same BuildIdList argument as getNextPriceOfferId but a different leading
    ''' text.
    ''' </summary>
    Public Function CountCodeMatches(ByVal strStoreNumber As String, ByVal strCode1 As String, ByVal strCode2 As String, ByVal strCode3 As String) As Integer
        Dim Logs As Logger.LogEntry
        Dim cmd As SqlCommand
        Dim cn As New SqlConnection(BuildConnectionString())
        cmd = New SqlCommand
        Dim payCodeCount As Integer = ApiData.PayCode.Rows.Count
        Dim strFilter As String = Nothing
        Dim objLogger As New Logger()
        Logs = New Logger.LogEntry()
        strFilter = StringTable.ewh(-1303085859) & BuildIdList(StringTable.ewh(-1302892276)) & StringTable.ewh(-1302887307)
        cmd.Connection = cn
        cmd.Parameters.AddWithValue(StringTable.ewh(-1302956007), strStoreNumber)
        cmd.Parameters.AddWithValue(StringTable.ewh(-1303088293), strCode1)
        cmd.Parameters.AddWithValue(StringTable.ewh(-1303088308), strCode2)
        cmd.Parameters.AddWithValue(StringTable.ewh(-1303088335), strCode3)
        cmd.CommandText = StringTable.ewh(-1303088350) & Config.bwo() & StringTable.ewh(-1303088141) & strFilter
        Dim returnValue As Integer
        Try
            cn.Open()
            returnValue = CInt(cmd.ExecuteScalar())
            cn.Close()
            Logs.SetValue(Now)
            Logs.SetValue(BelviLio.LogLevel.DEBUGGING)
            Logs.SetValue(StringTable.ewh(-1303088180))
            Logs.SetMessage(strFilter)
            objLogger.Log(Logs)
            Logs.SetMessage(cmd.CommandText)
            objLogger.Log(Logs)
        Catch ex As Exception
            cn.Close()
            ' The marker fits an Integer because 987654321 is below Integer.MaxValue
            ' (2,147,483,647), which lets the Integer methods share it with the Decimal ones.
            returnValue = 987654321
            Logs.SetValue(Now)
            Logs.SetValue(BelviLio.LogLevel.CRITICAL)
            Logs.SetValue(StringTable.ewh(-1303085696) & cmd.CommandText)
            Logs.SetMessage(ex.Message)
            objLogger.Log(Logs)
        End Try
        Return returnValue
    End Function

    ''' <summary>
    ''' Works like CountCodeMatches, but the counted expression uses the column named in
    ''' strFieldName and the filter is built from a different BuildIdList argument.
    ''' </summary>
    Public Function CountFieldMatches(ByVal strStoreNumber As String, ByVal strCode1 As String, ByVal strCode2 As String, ByVal strCode3 As String, ByVal strFieldName As String) As Integer
        Dim Logs As Logger.LogEntry
        Dim cmd As SqlCommand
        Dim cn As New SqlConnection(BuildConnectionString())
        cmd = New SqlCommand
        Dim payCodeCount As Integer = ApiData.PayCode.Rows.Count
        Dim strFilter As String = Nothing
        Dim objLogger As New Logger()
        Logs = New Logger.LogEntry()
        ' The filter wraps a different BuildIdList argument than the other three queries, so its
        ' list of ids is built independently of theirs.
        strFilter = StringTable.ewh(-1303088206) & BuildIdList(StringTable.ewh(-1303088613)) & StringTable.ewh(-1302887307)
        cmd.Connection = cn
        cmd.Parameters.AddWithValue(StringTable.ewh(-1302956007), strStoreNumber)
        cmd.Parameters.AddWithValue(StringTable.ewh(-1303088293), strCode1)
        cmd.Parameters.AddWithValue(StringTable.ewh(-1303088308), strCode2)
        cmd.Parameters.AddWithValue(StringTable.ewh(-1303088335), strCode3)
        ' strFieldName goes into the SQL text the same way as in GetQuantityForStore.
        cmd.CommandText = StringTable.ewh(-1303088638) & strFieldName & StringTable.ewh(-1303088437) & Config.bwo() & StringTable.ewh(-1303088452) & strFilter
        Dim returnValue As Integer
        Try
            cn.Open()
            returnValue = CInt(cmd.ExecuteScalar())
            cn.Close()
            Logs.SetValue(Now)
            Logs.SetValue(BelviLio.LogLevel.DEBUGGING)
            Logs.SetValue(StringTable.ewh(-1303088180))
            Logs.SetMessage(strFilter)
            objLogger.Log(Logs)
            Logs.SetMessage(cmd.CommandText)
            objLogger.Log(Logs)
        Catch ex As Exception
            cn.Close()
            returnValue = 987654321
            Logs.SetValue(Now)
            Logs.SetValue(BelviLio.LogLevel.CRITICAL)
            Logs.SetValue(StringTable.ewh(-1303085696) & cmd.CommandText)
            Logs.SetMessage(ex.Message)
            objLogger.Log(Logs)
        End Try
        Return returnValue
    End Function

    ''' <summary>
    ''' Reads credentials for a login from the alternate database, binding the login name and three
    ''' key values as parameters, and copies three columns into a new ServiceCredentials.
    ''' </summary>
    Public Function GetServiceCredentials(ByVal strLoginName As String, ByVal strKey1 As String, ByVal strKey2 As String, ByVal strKey3 As String) As ServiceCredentials
        Dim cmd As SqlCommand
        Dim credentials As New ServiceCredentials()
        Dim reader As SqlDataReader
        Dim Logs As Logger.LogEntry
        Dim cn As New SqlConnection(BuildAlternateConnectionString())
        cmd = New SqlCommand
        reader = Nothing
        cmd.Parameters.AddWithValue(StringTable.ewh(-1302890860), strLoginName)
        cmd.Parameters.AddWithValue(StringTable.ewh(-1303091821), strKey1)
        cmd.Parameters.AddWithValue(StringTable.ewh(-1303091838), strKey2)
        cmd.Parameters.AddWithValue(StringTable.ewh(-1303092107), strKey3)
        cmd.Connection = cn
        ' The command text has Config.bwo() spliced between two fixed pieces; all four inputs
        ' travel as parameters.
        cmd.CommandText = StringTable.ewh(-1303088854) & Config.bwo() & StringTable.ewh(-1303088890)
        Try
            cn.Open()
            reader = cmd.ExecuteReader()
            With reader
                ' Each row read overwrites the previous values, so with several matching rows the
                ' last one wins; with no rows the object keeps its constructor defaults and even
                ' StoreLogin stays unset.
                While .Read()
                    ' StoreLogin is copied from the argument, not from a column.
                    credentials.StoreLogin = strLoginName
                    credentials.StorePassword = reader(StringTable.ewh(-1303088761)).ToString()
                    credentials.WebServiceKey = reader(StringTable.ewh(-1303089037)).ToString()
                    credentials.ServiceUrl = reader(StringTable.ewh(-1303089041)).ToString()
                End While
            End With
            cn.Close()
        Catch ex As Exception
            ' On failure the returned object may hold values from rows read before the error, or
            ' none at all; the error is only logged, never raised.
            cn.Close()
            Dim objLogger As New Logger()
            Logs = New Logger.LogEntry()
            Logs.SetValue(Now)
            Logs.SetValue(BelviLio.LogLevel.ERRORS)
            Logs.SetValue(StringTable.ewh(-1303089061))
            Logs.SetMessage(ex.Message)
            objLogger.Log(Logs)
        End Try
        Return credentials
    End Function
#End Region

#Region " SERVICE PROCESS "
    ''' <summary>
    ''' For each of three named services found among the installed services, a stopped one is
    ''' started without waiting, and a running one is stopped, awaited for up to a minute and
    ''' started again.
    ''' </summary>
    Public Sub START_POS_AUTO(ByVal parMsgBoxAlert As Integer)   'YOU SHOULD PASS A '1' ONLY IF YOU WANT THE MESSAGE BOX TO POP-UP
        ' Looping over GetServices means a service that is not installed is skipped without any
        ' message, and matching services are handled in the order GetServices returns them.
        For Each svc As ServiceController In ServiceController.GetServices()
            If svc.ServiceName = StringTable.ewh(-1302859142) Then
                Dim sc As New ServiceController(StringTable.ewh(-1302859142))
                ' Each branch has its own Try, so a failure on one service does not stop the loop
                ' from handling the others.
                Try
                    ' A service in any other state, such as pending or paused, is left as it is,
                    ' yet the success message is still shown.
                    If sc.Status = ServiceControllerStatus.Stopped Then
                        sc.Start()
                    ElseIf sc.Status = ServiceControllerStatus.Running Then
                        sc.Stop()
                        ' WaitForStatus throws a timeout exception if the service has not stopped
                        ' within a minute; Start is then skipped and the handler logs at EVENTS.
                        sc.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromMinutes(1))
                        sc.Start()
                    End If
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303089088), MsgBoxStyle.OkOnly)
                    End If
                Catch ex As Exception
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303089120), MsgBoxStyle.OkOnly)
                    End If
                    Dim objLogger As New Logger()
                    Dim Logs As New Logger.LogEntry()
                    Logs.SetValue(Now)
                    Logs.SetValue(BelviLio.LogLevel.EVENTS)
                    Logs.SetValue(StringTable.ewh(-1303088911))
                    Logs.SetMessage(ex.Message)
                    objLogger.Log(Logs)
                End Try
            ElseIf svc.ServiceName = StringTable.ewh(-1302859177) Then
                Dim sc As New ServiceController(StringTable.ewh(-1302859177))
                Try
                    If sc.Status = ServiceControllerStatus.Stopped Then
                        sc.Start()
                    ElseIf sc.Status = ServiceControllerStatus.Running Then
                        sc.Stop()
                        sc.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromMinutes(1))
                        sc.Start()
                    End If
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1302866716), MsgBoxStyle.OkOnly)
                    End If
                Catch ex As Exception
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303088922), MsgBoxStyle.OkOnly)
                    End If
                    Dim objLogger As New Logger()
                    Dim Logs As New Logger.LogEntry()
                    Logs.SetValue(Now)
                    Logs.SetValue(BelviLio.LogLevel.EVENTS)
                    Logs.SetValue(StringTable.ewh(-1303088911))
                    Logs.SetMessage(ex.Message)
                    objLogger.Log(Logs)
                End Try
            ElseIf svc.ServiceName = StringTable.ewh(-1302879488) Then
                ' The third service follows the same steps; all three failure paths log with the
                ' same label, so the log entry alone does not say which service failed.
                Dim sc As New ServiceController(StringTable.ewh(-1302879488))
                Try
                    If sc.Status = ServiceControllerStatus.Stopped Then
                        sc.Start()
                    ElseIf sc.Status = ServiceControllerStatus.Running Then
                        sc.Stop()
                        sc.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromMinutes(1))
                        sc.Start()
                    End If
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303088972), MsgBoxStyle.OkOnly)
                    End If
                Catch ex As Exception
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303089023), MsgBoxStyle.OkOnly)
                    End If
                    Dim objLogger As New Logger()
                    Dim Logs As New Logger.LogEntry()
                    Logs.SetValue(Now)
                    Logs.SetValue(BelviLio.LogLevel.EVENTS)
                    Logs.SetValue(StringTable.ewh(-1303088911))
                    Logs.SetMessage(ex.Message)
                    objLogger.Log(Logs)
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stops each of the three services that is running and waits up to a minute for each; services
    ''' in other states are left alone and the success message still appears.
    ''' </summary>
    Public Sub STOP_ALL_POS_SERVICES(ByVal parMsgBoxAlert As Integer)   'YOU SHOULD PASS A '1' ONLY IF YOU WANT THE MESSAGE BOX TO POP-UP
        For Each svc As ServiceController In ServiceController.GetServices()
            If svc.ServiceName = StringTable.ewh(-1302859142) Then
                Dim sc As New ServiceController(StringTable.ewh(-1302859142)) 'with this svc name service stops.
                Try
                    If sc.Status = ServiceControllerStatus.Running Then
                        sc.Stop()
                        sc.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromMinutes(1))
                    End If
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303087277), MsgBoxStyle.OkOnly)
                    End If
                Catch ex As Exception
                    ' Failures here are reported only through the message box; when no box is
                    ' requested a failed stop leaves no trace, since nothing is logged.
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303087311), MsgBoxStyle.OkOnly)
                    End If
                End Try
            ElseIf svc.ServiceName = StringTable.ewh(-1302859177) Then
                Dim sc As New ServiceController(StringTable.ewh(-1302859177)) 'with this svc name service stops.
                Try
                    If sc.Status = ServiceControllerStatus.Running Then
                        sc.Stop()
                        sc.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromMinutes(1))
                    End If
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303087341), MsgBoxStyle.OkOnly)
                    End If
                Catch ex As Exception
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303087106), MsgBoxStyle.OkOnly)
                    End If
                End Try
            ElseIf svc.ServiceName = StringTable.ewh(-1302879488) Then
                Dim sc As New ServiceController(StringTable.ewh(-1302879488)) 'with this svc name service stops.
                Try
                    If sc.Status = ServiceControllerStatus.Running Then
                        sc.Stop()
                        sc.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromMinutes(1))
                    End If
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303087151), MsgBoxStyle.OkOnly)
                    End If
                Catch ex As Exception
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303087192), MsgBoxStyle.OkOnly)
                    End If
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts each of the three services that is stopped and waits up to a minute for it to reach
    ''' Running; the loop moves on to the next service even if one fails.
    ''' </summary>
    Public Sub START_ALL_POS_SERVICES(ByVal parMsgBoxAlert As Integer)   'YOU SHOULD PASS A '1' ONLY IF YOU WANT THE MESSAGE BOX TO POP-UP
        For Each svc As ServiceController In ServiceController.GetServices()
            If svc.ServiceName = StringTable.ewh(-1302859142) Then
                Dim sc As New ServiceController(StringTable.ewh(-1302859142)) 'with this svc name service starts.
                Try
                    If sc.Status = ServiceControllerStatus.Stopped Then
                        sc.Start()
                        ' Unlike START_POS_AUTO, this waits for Running, so a service that starts
                        ' slowly raises a timeout that is caught and reported only through the
                        ' message box.
                        sc.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromMinutes(1))
                    End If
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303087230), MsgBoxStyle.OkOnly)
                    End If
                Catch ex As Exception
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303087520), MsgBoxStyle.OkOnly)
                    End If
                End Try
            ElseIf svc.ServiceName = StringTable.ewh(-1302859177) Then
                Dim sc As New ServiceController(StringTable.ewh(-1302859177)) 'with this svc name service starts.
                Try
                    If sc.Status = ServiceControllerStatus.Stopped Then
                        sc.Start()
                        sc.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromMinutes(1))
                    End If
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303087550), MsgBoxStyle.OkOnly)
                    End If
                Catch ex As Exception
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1303087583), MsgBoxStyle.OkOnly)
                    End If
                End Try
            ElseIf svc.ServiceName = StringTable.ewh(-1302879488) Then
                Dim sc As New ServiceController(StringTable.ewh(-1302879488)) 'with this svc name service starts.
                Try
                    If sc.Status = ServiceControllerStatus.Stopped Then
                        sc.Start()
                        sc.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromMinutes(1))
                    End If
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1302879245), MsgBoxStyle.OkOnly)
                    End If
                Catch ex As Exception
                    If parMsgBoxAlert = 1 Then
                        MsgBox(StringTable.ewh(-1302879245), MsgBoxStyle.OkOnly)
                    End If
                End Try
            End If
        Next
    End Sub
#End Region

#Region " WEB SERVICE CONNECTION"
    ''' <summary>
    ''' DOES SIMPLE TEST TO CONFIRM WEB SERVICE AVAILABILITY
    ''' </summary>
    Public Function WS_connectible() As Boolean
        ' The login, password and web service key are read from Config on every call and sent in
        ' the authentication header.
        Dim Logs As Logger.LogEntry
        Dim authheader As New BelviLio.ProductTasks.AuthenticationHeader
        authheader.StoreLogin = Config.StoreLogin()
        authheader.StorePassword = Config.StorePassword()
        authheader.WebServiceKey = Config.WebServiceKey()
        Dim retValue As Boolean
        Dim objproduct As New BelviLio.ProductTasks.ProductTasksSoapClient
        Try
            ' Any reply other than the expected fixed text gives False, and so does any exception
            ' from the call or from Close.
            If objproduct.HelloWorld(authheader) = StringTable.ewh(-1302857925) Then
                retValue = True
            Else
                retValue = False
            End If
            objproduct.Close()
        Catch ex As Exception
            ' Abort is used in the handler because a faulted client channel cannot be closed
            ' normally; Abort releases it without throwing.
            objproduct.Abort()
            Dim objLogger As New Logger()
            Logs = New Logger.LogEntry()
            Logs.SetValue(Now)
            Logs.SetValue(BelviLio.LogLevel.ERRORS)
            Logs.SetValue(StringTable.ewh(-1303087616))
            Logs.SetMessage(ex.Message)
            objLogger.Log(Logs)
            retValue = False
        End Try
        Return retValue
    End Function
#End Region

#Region " STRING AND ENCRYPTION FUNCTIONS "
    ''' <summary>
    ''' Copies pString one character at a time, skipping three specific characters held in
    ''' StringTable, and returns the rest; Len treats Nothing as length 0, so Nothing yields an
    ''' empty string. Example: a five-character input containing two of those characters returns the
    ''' other three in their original order.
    ''' </summary>
    Function getcleanstring(ByVal pString As String) As String
        Dim lenght As Integer = Len(pString)
        Dim strCleanString As String = String.Empty
        Dim strTemp As String = String.Empty
        Dim i As Integer = 0
        ' Mid is 1-based, so the loop runs from 1 through the length inclusive.
        For i = 1 To lenght
            strTemp = Mid(pString, i, 1)
            If strTemp <> StringTable.ewh(-1302925628) AndAlso strTemp <> StringTable.ewh(-1302914103) AndAlso strTemp <> StringTable.ewh(-1303087374) Then
                strCleanString = strCleanString + strTemp
            End If
        Next
        Return strCleanString
    End Function

    ''' <summary>
    ''' Uses ConfigValue as the key and builds a new Cipher on each call, so EncryptIt and DecryptIt
    ''' must see the same ConfigValue for a round trip to succeed.
    ''' </summary>
    Public Function EncryptIt(stringToEncrypt As String) As String
        Dim strKey As String = ConfigValue
        Dim enc As New Cipher(strKey)
        Return enc.EncryptData(stringToEncrypt)
    End Function

    Public Function DecryptIt(stringToDecrypt As String) As String
        Dim strKey As String = ConfigValue
        Dim enc As New Cipher(strKey)
        Dim result As String
        Try
            result = enc.DecryptData(stringToDecrypt)
        Catch cryptoException As CryptographicException
            ' Only CryptographicException is turned into this fixed text; any other exception from
            ' DecryptData still reaches the caller.
            result = StringTable.ewh(-1303087382)
        End Try
        Return result
    End Function
#End Region

#Region " AMOUNT LOOKUPS WITH FALLBACK "
    ''' <summary>
    ''' Tries four key sets in order and returns the amount for the first one LookupIdByCodes
    ''' reports as greater than 0: BackupFolder with the given codes, BackupFolder with all three
    ''' codes set to one fixed value, that fixed value as the group with the given codes, and
    ''' finally the fixed value in all four places. If none matches, the result is 0.
    ''' </summary>
    Public Function GetAmountWithFallback(ByVal strStoreNumber As String, ByVal strGroup As String, ByVal strCode1 As String, ByVal strCode2 As String, ByVal strCode3 As String, ByVal strFieldName As String) As Decimal
        Dim returnValue As Decimal
        returnValue = 0
        ' Each step costs one lookup query before any fetch. Example: a store that matches only at
        ' the third step makes three LookupIdByCodes calls, then one GetAmountByCodes call; a miss
        ' on all four makes four lookups and no fetch.
        If LookupIdByCodes(strStoreNumber, BackupFolder, strCode1, strCode2, strCode3) > 0 Then
            returnValue = GetAmountByCodes(strStoreNumber, BackupFolder, strCode1, strCode2, strCode3, strFieldName)
        ElseIf LookupIdByCodes(strStoreNumber, BackupFolder, StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103)) > 0 Then
            returnValue = GetAmountByCodes(strStoreNumber, BackupFolder, StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), strFieldName)
        ElseIf LookupIdByCodes(strStoreNumber, StringTable.ewh(-1302914103), strCode1, strCode2, strCode3) > 0 Then
            returnValue = GetAmountByCodes(strStoreNumber, StringTable.ewh(-1302914103), strCode1, strCode2, strCode3, strFieldName)
        ElseIf LookupIdByCodes(strStoreNumber, StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103)) > 0 Then
            returnValue = GetAmountByCodes(strStoreNumber, StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), strFieldName)
        End If
        Return returnValue
    End Function

    ''' <summary>
    ''' Uses the same four-step order as GetAmountWithFallback but fetches a whole AmountHolder
    ''' through GetPeriodMetrics; when nothing matches, the caller gets the freshly constructed
    ''' AmountHolder.
    ''' </summary>
    Public Function GetPeriodMetricsWithFallback(ByVal strStoreNumber As String, ByVal strGroup As String, ByVal strCode1 As String, ByVal strCode2 As String, ByVal strCode3 As String) As AmountHolder
        Dim result As New AmountHolder()
        If LookupIdByCodes(strStoreNumber, BackupFolder, strCode1, strCode2, strCode3) > 0 Then
            result = GetPeriodMetrics(strStoreNumber, BackupFolder, strCode1, strCode2, strCode3)
        ElseIf LookupIdByCodes(strStoreNumber, BackupFolder, StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103)) > 0 Then
            result = GetPeriodMetrics(strStoreNumber, BackupFolder, StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103))
        ElseIf LookupIdByCodes(strStoreNumber, StringTable.ewh(-1302914103), strCode1, strCode2, strCode3) > 0 Then
            result = GetPeriodMetrics(strStoreNumber, StringTable.ewh(-1302914103), strCode1, strCode2, strCode3)
        ElseIf LookupIdByCodes(strStoreNumber, StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103)) > 0 Then
            result = GetPeriodMetrics(strStoreNumber, StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103))
        End If
        Return result
    End Function

    ''' <summary>
    ''' Makes the same lookups and the same GetAmountByCodes calls as GetAmountWithFallback, so for
    ''' equal arguments both return the same value.
    ''' </summary>
    Public Function GetAlternateAmountWithFallback(ByVal strStoreNumber As String, ByVal strGroup As String, ByVal strCode1 As String, ByVal strCode2 As String, ByVal strCode3 As String, ByVal strFieldName As String) As Decimal
        Dim returnValue As Decimal
        returnValue = 0
        If LookupIdByCodes(strStoreNumber, BackupFolder, strCode1, strCode2, strCode3) > 0 Then
            returnValue = GetAmountByCodes(strStoreNumber, BackupFolder, strCode1, strCode2, strCode3, strFieldName)
        ElseIf LookupIdByCodes(strStoreNumber, BackupFolder, StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103)) > 0 Then
            returnValue = GetAmountByCodes(strStoreNumber, BackupFolder, StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), strFieldName)
        ElseIf LookupIdByCodes(strStoreNumber, StringTable.ewh(-1302914103), strCode1, strCode2, strCode3) > 0 Then
            returnValue = GetAmountByCodes(strStoreNumber, StringTable.ewh(-1302914103), strCode1, strCode2, strCode3, strFieldName)
        ElseIf LookupIdByCodes(strStoreNumber, StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103)) > 0 Then
            returnValue = GetAmountByCodes(strStoreNumber, StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), StringTable.ewh(-1302914103), strFieldName)
        End If
        Return returnValue
    End Function
#End Region

End Module
