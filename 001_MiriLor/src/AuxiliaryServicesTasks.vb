Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports Newtonsoft.Json

''' <summary>
''' Keeps a cache of loyalty programs in step with a configured SQL Server source table and pushes
''' each new or changed program to a remote HTTP service. A timer tick calls SyncLoyaltyPrograms
''' only when the helper reports the service as available and loyalty sync is enabled in config. The
''' sync reads every source row and matches it against DatabaseHelper.ItemCache by program code. It
''' inserts or updates the cached row, and for those rows hands the program to SendProgramPayload,
''' which serializes it to JSON and sends it through SendHttpRequest. Each outcome is written as an
''' ActivityLogger entry.
''' </summary>
Module AuxiliaryServicesTasks
    Sub OnSyncTimerElapsed(sender As Object, e As System.Timers.ElapsedEventArgs)
        ' Because And does not short-circuit, LoyaltySyncEnabled is evaluated even when
        ' ServiceAvailable is False.
        If DatabaseHelper.ServiceAvailable And DatabaseHelper.Config.LoyaltySyncEnabled() Then
            SyncLoyaltyPrograms()
        End If
    End Sub

    Sub SyncLoyaltyPrograms()
        ' A single Program instance is reused for every source row and each field is overwritten
        ' per row, so the payload sent always carries the values of the row just read.
        Dim loyaltyProgram As New LoyaltyRepository.Program
        Dim log As ActivityLogger.LogEntry
        Dim reader As SqlDataReader
        Dim newmiscchrgrow As CacheItem.AR_LOY_PGMRow
        Dim existingrow As DataRow
        Dim connection As SqlConnection
        Dim rowts As Integer
        Dim rowchanged As Boolean
        Dim command As SqlCommand
        Dim enabled As String
        Dim result As LoyaltyRepository.ServiceResponse
        Dim UserLoyaltyPrograms As New LoyaltyRepository
        connection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        command = New SqlCommand
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624696806) & DatabaseHelper.Config.LoyaltySourceTable() & StringLookup.GetString(1624696440)
        Dim logger As New ActivityLogger
        ' One log entry serves the whole run: its module stays fixed while time, level and text
        ' are overwritten before each write.
        log = New ActivityLogger.LogEntry
        log.log_datetime = Now
        log.log_module = StringLookup.GetString(1624696423)
        rowts = 0
        enabled = Nothing
        rowchanged = False
        Try
            connection.Open()
            reader = command.ExecuteReader()
            Do While reader.Read()
                loyaltyProgram.Id = reader.Item(StringLookup.GetString(1624757390)).ToString
                loyaltyProgram.Name = loyaltyProgram.Id
                Try
                    ' A missing or unreadable description column leaves the description as Nothing
                    ' instead of stopping the row.
                    loyaltyProgram.description = reader.Item(StringLookup.GetString(1624736944)).ToString
                Catch ex As Exception
                    loyaltyProgram.description = Nothing
                End Try
                Try
                    ' CDec throws on DBNull or non-numeric values, so such rows get a rate of 0.
                    loyaltyProgram.Rate = CDec(reader.Item(StringLookup.GetString(1624703420)))
                Catch ex As Exception
                    loyaltyProgram.Rate = 0
                End Try
                ' These two reads have no local handler, so a missing column or a timestamp CInt
                ' cannot convert jumps to the outer Catch. That Catch logs once and abandons all
                ' remaining rows.
                enabled = reader.Item(StringLookup.GetString(1624703426)).ToString
                rowts = CInt(reader.Item(StringLookup.GetString(1624768160)))
                rowchanged = False
                existingrow = Nothing
                Try
                    ' Any exception from the cache lookup is treated the same as not finding the
                    ' code, which sends the row down the insert branch.
                    existingrow = DatabaseHelper.ItemCache.AR_LOY_PGM.FindByLOY_PGM_COD(loyaltyProgram.Id)
                Catch ex As Exception
                    existingrow = Nothing
                End Try
                If existingrow Is Nothing Then
                    ' Unknown codes become new cache rows, and the whole ItemCache dataset is
                    ' saved after each single insert.
                    newmiscchrgrow = CType(DatabaseHelper.ItemCache.AR_LOY_PGM.NewRow, CacheItem.AR_LOY_PGMRow)
                    newmiscchrgrow.LOY_PGM_COD = loyaltyProgram.Id
                    newmiscchrgrow.DESCR = loyaltyProgram.description
                    newmiscchrgrow.LOY_PT_RDM_VAL = loyaltyProgram.Rate
                    newmiscchrgrow.ENABLED = enabled
                    newmiscchrgrow.ROW_TS = rowts
                    DatabaseHelper.ItemCache.AR_LOY_PGM.AddAR_LOY_PGMRow(newmiscchrgrow)

                    rowchanged = True
                    UserLoyaltyPrograms.SaveDataSet(DatabaseHelper.ItemCache)
                ElseIf rowts <> CInt(existingrow.Item(StringLookup.GetString(1624768160))) Then
                    ' A rate that differs from the cached one also triggers
                    ' CustomerSync.PingDatabase before the cached row is updated.
                    If loyaltyProgram.Rate <> CDec(existingrow.Item(StringLookup.GetString(1624703420))) Then
                        CustomerSync.PingDatabase()
                    End If
                    UserLoyaltyPrograms.UpdateProgramRow(loyaltyProgram.Id, loyaltyProgram.description, enabled, loyaltyProgram.Rate, rowts)
                    rowchanged = True
                End If
                ' Only inserted or timestamp-changed rows are sent to the remote service and
                ' logged.
                If rowchanged Then
                    result = SendProgramPayload(loyaltyProgram)
                    ' A Nothing result from the sender is logged as critical; otherwise the
                    ' returned status and message are logged at event level.
                    If result Is Nothing Then
                        log.log_datetime = Now
                        log.log_level = LogLevel.CRITICAL
                        log.log_text = StringLookup.GetString(1624696378) & loyaltyProgram.Id & StringLookup.GetString(1624696354)
                    Else
                        log.log_datetime = Now
                        log.log_level = LogLevel.EVENTS
                        log.log_text = StringLookup.GetString(1624696378) & loyaltyProgram.Id & StringLookup.GetString(1624755181) & result.status & StringLookup.GetString(1624755181) & result.message
                    End If
                    logger.WriteEntry(log)
                End If
            Loop
            connection.Close()
        Catch ex As Exception
            connection.Close()
            log.log_datetime = Now
            log.log_level = LogLevel.CRITICAL
            log.log_text = ex.Message
            logger.WriteEntry(log)
        End Try
    End Sub

    ''' <summary>
    ''' Serializes the program as compact JSON with non-ASCII characters escaped, UTF-8 encodes it,
    ''' and sends it to a URI built from lookup strings around the trimmed configured table name.
    ''' The content type and HTTP method also come from lookup strings. When the sender returns
    ''' Nothing, the raw JSON is logged as critical so the payload can be examined.
    ''' </summary>
    Function SendProgramPayload(loyaltyProgram As LoyaltyRepository.Program) As LoyaltyRepository.ServiceResponse
        Dim logger As New ActivityLogger
        Dim log As New ActivityLogger.LogEntry
        log.log_module = StringLookup.GetString(1624696343)
        Dim parameters As New Dictionary(Of String, Object)
        Dim postdata As String
        Dim config As New JsonSerializerSettings
        Dim uri As String = StringLookup.GetString(1624734869) & Trim(DatabaseHelper.Config.LoyaltyProgramTable()) & StringLookup.GetString(1624696567)
        config.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        config.Formatting = Formatting.None
        config.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        postdata = JsonConvert.SerializeObject(loyaltyProgram, config)
        ' New Uri throws if the assembled text is not a valid absolute URI; nothing here catches
        ' it, so the exception reaches the outer handler in SyncLoyaltyPrograms.
        Dim requestUri As New Uri(uri)
        Dim buffer As Byte() = System.Text.Encoding.UTF8.GetBytes(postdata)
        Dim result As LoyaltyRepository.ServiceResponse = SendHttpRequest(requestUri, buffer, StringLookup.GetString(1624734537), StringLookup.GetString(1624676706))
        If result Is Nothing Then
            log.log_datetime = Now
            log.log_level = LogLevel.CRITICAL
            log.log_text = postdata
            logger.WriteEntry(log)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Posts the bytes with two header values taken from config and returns the service's JSON
    ''' reply as a ServiceResponse. The result starts as an empty new instance, so a non-web
    ''' exception such as a JSON parse error on a success body is logged and returns that empty
    ''' instance rather than Nothing.
    ''' </summary>
    Function SendHttpRequest(requestUri As Uri, data As Byte(), contentType As String, method As String) As LoyaltyRepository.ServiceResponse
        Dim log As ActivityLogger.LogEntry
        Dim request As WebRequest
        Dim result As New LoyaltyRepository.ServiceResponse
        request = WebRequest.Create(requestUri)
        request.Headers.Add(StringLookup.GetString(1624734510), DatabaseHelper.Config.ApiUser())
        request.Headers.Add(StringLookup.GetString(1624734488), DatabaseHelper.Config.ApiKey())
        request.ContentType = contentType
        request.Method = method
        ' ContentLength must equal the number of bytes written to the request stream below.
        request.ContentLength = data.Length
        Dim webError As WebException
        Dim logger As New ActivityLogger
        log = New ActivityLogger.LogEntry
        log.log_datetime = Now
        log.log_module = StringLookup.GetString(1624696529)
        Try
            Dim requestStream As Stream = request.GetRequestStream()
            requestStream.Write(data, 0, data.Length)
            requestStream.Close()
            Dim responseStream As Stream = request.GetResponse().GetResponseStream()
            Dim responseReader As New StreamReader(responseStream)
            Dim responseText As String = responseReader.ReadToEnd()
            responseReader.Close()
            responseStream.Close()
            ' An empty response body deserializes to Nothing, which the caller treats as a failed
            ' send.
            result = JsonConvert.DeserializeObject(Of LoyaltyRepository.ServiceResponse)(responseText)
        Catch ex As WebException
            webError = ex
            ' ProtocolError means the server answered with an error status; its body is still
            ' parsed as a ServiceResponse so the caller sees the service's own status and message.
            If webError.Status = WebExceptionStatus.ProtocolError Then
                Try
                    Using errorResponse As WebResponse = webError.Response
                        Using errorReader As New StreamReader(errorResponse.GetResponseStream())
                            result = JsonConvert.DeserializeObject(Of LoyaltyRepository.ServiceResponse)(errorReader.ReadToEnd())
                        End Using
                    End Using
                    ' If the error body yields Nothing, the original WebException is rethrown into
                    ' the inner Catch only to be logged, and the result then stays Nothing.
                    If result Is Nothing Then
                        Throw webError
                    End If
                Catch innerEx As Exception
                    log.log_datetime = Now
                    log.log_level = LogLevel.ERRORS
                    log.log_text = innerEx.Message
                    logger.WriteEntry(log)
                End Try
            Else
                ' Other WebException statuses, such as timeouts or name-resolution failures,
                ' return Nothing without logging here.
                result = Nothing
            End If
        Catch ex As Exception
            log.log_datetime = Now
            log.log_level = LogLevel.ERRORS
            log.log_text = ex.Message
            logger.WriteEntry(log)
        End Try
        Return result
    End Function
End Module
