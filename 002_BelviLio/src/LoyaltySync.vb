' Copies loyalty programs from the ARFCPGM table into the local LoyaltyProgram data table and
' pushes each new or changed one to a web service. A timer tick calls RunSync. RunSync reads every
' source row and matches it by program code. It compares ROW_TS to spot changes, then writes the
' local row. For each new or changed row it calls PostRecord, which serializes the program and
' passes it to SendHttpRequest. SendHttpRequest returns a parsed ProgramResponse, or Nothing on
' failure, and RunSync logs a critical entry when it gets Nothing.
Imports System.Timers
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Net
Imports System.IO

Module LoyaltySync

    ''' <summary>
    ''' VB's And evaluates both operands, so IsLoyaltyEnabled is called even when IsEnabled is
    ''' False.
    ''' </summary>
    Public Sub OnTimerElapsed(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs)

        If DataAccess2.IsEnabled And DataAccess2.Config.IsLoyaltyEnabled() Then
            RunSync()
        End If

    End Sub

    Public Sub RunSync()
        Dim dbConn As SqlConnection
        Dim dbcmd As SqlCommand
        Dim dataReader As SqlDataReader
        Dim datarow As DataRow
        Dim rec As LoyaltyProgramDataSet.AR_LOY_PGMRow

        Dim l_rowNum As Integer
        Dim l_Active As String
        Dim l_Changed As Boolean = False

        Dim response As LoyaltyStore.ProgramResponse
        Dim wpg As New LoyaltyStore.LoyaltyProgram

        Dim cmd As New LoyaltyStore
        dbConn = New SqlConnection(DataAccess2.BuildConnectionString())
        dbcmd = New SqlCommand

        dbcmd.Connection = dbConn
        ' There is no WHERE clause, so every program row is visited on each run. The table name
        ' ends with the configured suffix.
        dbcmd.CommandText = "select PGMID,PGMNM,BONVAL,STATUS,ROW_TS from ARFCPGM" & DataAccess2.Config.GetTableSuffix() & ""

        Dim logs As New Logger
        Dim log As New Logger.LogEntry

        log.SetValue(Now)
        log.SetValue("getLoyaltyProgram")

        l_rowNum = 0
        l_Active = Nothing
        l_Changed = False
        Try

            dbConn.Open()
            dataReader = dbcmd.ExecuteReader()
            With dataReader
                While .Read()

                    ' ProgramName is set to the program id, not the PGMNM column.
                    wpg.ProgramId = dataReader("PGMID").ToString
                    wpg.ProgramName = wpg.ProgramId
                    Try
                        ' A database null becomes an empty string through ToString. Only a failed
                        ' read leaves the description as Nothing.
                        wpg.description = dataReader("PGMNM").ToString
                    Catch ex As Exception
                        wpg.description = Nothing
                    End Try

                    Try
                        ' CDec throws on DBNull, so a null BONVAL is sent and stored as rate 0.
                        wpg.Rate = CDec(dataReader("BONVAL"))
                    Catch ex As Exception
                        wpg.Rate = 0
                    End Try

                    l_Active = dataReader("STATUS").ToString
                    ' ROW_TS is the change marker. A null value makes CInt throw, which ends the
                    ' whole run through the outer Catch.
                    l_rowNum = CInt(dataReader("ROW_TS"))
                    l_Changed = False

                    datarow = Nothing
                    Try
                        ' A failed lookup is treated the same as "not found", so the row is
                        ' inserted as new.
                        datarow = DataAccess2.Manager.LoyaltyProgram.FindByLOY_PGM_COD(wpg.ProgramId)
                    Catch ex As Exception
                        datarow = Nothing
                    End Try

                    If (datarow Is Nothing) Then
                        ' A new program is added locally and saved at once, one SaveDataSet call
                        ' per inserted row.
                        rec = DirectCast(DataAccess2.Manager.LoyaltyProgram.NewRow, LoyaltyProgramDataSet.AR_LOY_PGMRow)
                        rec.LOY_PGM_COD = wpg.ProgramId
                        rec.DESCR = wpg.description
                        rec.LOY_PT_RDM_VAL = wpg.Rate
                        rec.ENABLED = l_Active
                        rec.ROW_TS = l_rowNum
                        DataAccess2.Manager.LoyaltyProgram.AddAR_LOY_PGMRow(rec)
                        l_Changed = True
                        cmd.SaveDataSet(DataAccess2.Manager)

                    Else
                        ' The timestamps are compared only, not the other fields. For example,
                        ' local 5 and source 5 means no update and no post; source 6 means update
                        ' and post.
                        If l_rowNum = CInt(datarow("ROW_TS")) Then
                            'NOTHING HAPPENS
                        Else
                            ' PingDatabase runs only when the timestamp changed and the rate also
                            ' differs from the stored one.
                            If wpg.Rate <> CDec(datarow("LOY_PT_RDM_VAL")) Then
                                CustomerSync2.PingDatabase()
                            End If
                            cmd.UpdateProgramRow(wpg.ProgramId, wpg.description, l_Active, wpg.Rate, l_rowNum)
                            l_Changed = True
                        End If
                    End If

                    ' Only inserted or updated programs are posted. Unchanged rows produce no
                    ' request and no log entry.
                    If l_Changed Then

                        response = PostRecord(wpg)
                        ' Nothing means SendHttpRequest got no parseable response, so the entry
                        ' records only the program id.
                        If response Is Nothing Then

                            log.SetValue(Now)
                            log.SetValue(LogLevel.CRITICAL)
                            log.SetMessage("Loyal Program [" & wpg.ProgramId & "]")

                        Else
                            log.SetValue(Now)
                            log.SetValue(LogLevel.EVENTS)
                            log.SetMessage("Loyal Program [" & wpg.ProgramId & ", " & response.status & ", " & response.message)

                        End If
                        logs.Log(log)
                    End If

                End While
            End With
            dbConn.Close()
        Catch excp As Exception
            dbConn.Close()
            log.SetValue(Now)
            log.SetValue(LogLevel.CRITICAL)
            log.SetMessage(excp.Message)
            logs.Log(log)
            ' An exception ends the run. Rows handled before it stay saved and posted, and later
            ' rows wait for the next tick.
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' The program is sent as compact JSON, with non-ASCII characters escaped, encoded as UTF-8
    ''' bytes and sent with PUT. When no response comes back, the full JSON body is logged as
    ''' critical so the payload can be inspected.
    ''' </summary>
    Public Function PostRecord(ByVal wpg As LoyaltyStore.LoyaltyProgram) As LoyaltyStore.ProgramResponse
        Dim responseWrapper As LoyaltyStore.ProgramResponse
        Dim logs As New Logger
        Dim log As New Logger.LogEntry
        log.SetValue("sendLoyaltyProgram")

        Dim json As String
        Dim jsonSettings = New JsonSerializerSettings()
        Dim nUrl As String
        ' The client id is trimmed so stray spaces around the configured value do not end up in
        ' the URL path.
        nUrl = "https://cp-api.example/" & Trim(DataAccess2.Config.GetClientId()) & "/loyalty"

        jsonSettings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        jsonSettings.Formatting = Formatting.None
        jsonSettings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        json = JsonConvert.SerializeObject(wpg, jsonSettings)
        Dim uri As Uri = New Uri(nUrl)
        Dim postData As Byte() = System.Text.Encoding.UTF8.GetBytes(json)

        responseWrapper = SendHttpRequest(uri, postData, "application/json", "PUT")

        If responseWrapper Is Nothing Then

            log.SetValue(Now)
            log.SetValue(LogLevel.CRITICAL)
            log.SetMessage(json)
            logs.Log(log)


        End If

        Return responseWrapper

    End Function

    ''' <summary>
    ''' Sends the body with two headers whose values come from DataAccess2.Config, then deserializes
    ''' the reply into a ProgramResponse.
    ''' </summary>
    Public Function SendHttpRequest(ByVal uri As Uri, ByVal postdata As Byte(), ByVal contentType As String, ByVal method As String) As LoyaltyStore.ProgramResponse
        Dim rp As LoyaltyStore.ProgramResponse = Nothing
        Dim log As New Logger
        Dim logInfo As New Logger.LogEntry
        Dim request As WebRequest = WebRequest.Create(uri)
        request.Headers.Add("APCODE", DataAccess2.Config.GetApCode())
        request.Headers.Add("UAKEY", DataAccess2.Config.GetUaKey())
        request.ContentType = contentType
        request.Method = method
        ' ContentLength must equal the number of bytes written to the request stream below.
        request.ContentLength = postdata.Length
        logInfo.SetValue(Now)
        logInfo.SetValue("sendToWebService")

        Try

            ' The body is written and the stream closed before GetResponse is called.
            Using requestStream As Stream = request.GetRequestStream()
                requestStream.Write(postdata, 0, postdata.Length)
            End Using

            Dim response As Stream
            Dim reader As StreamReader
            response = request.GetResponse().GetResponseStream()
            reader = New IO.StreamReader(response)

            Dim responseFromServer As String = reader.ReadToEnd()
            reader.Close()
            response.Close()

            'PARSE JSON RESPOSTA 200 


            rp = JsonConvert.DeserializeObject(Of LoyaltyStore.ProgramResponse)(responseFromServer)


        Catch webex As WebException

            'PARSE JSON RESPOSTA ERRO 422 
            If webex.Status = WebExceptionStatus.ProtocolError Then
                ' HTTP error statuses still carry a JSON body. It is parsed so the caller gets the
                ' server's status and message instead of Nothing.
                Try

                    Using errReader As New IO.StreamReader(webex.Response.GetResponseStream())
                        rp = JsonConvert.DeserializeObject(Of LoyaltyStore.ProgramResponse)(errReader.ReadToEnd())
                    End Using
                    ' A body that deserializes to Nothing is rethrown into the Catch below,
                    ' logged, and leaves rp as Nothing.
                    If rp Is Nothing Then
                        Throw webex
                    End If
                Catch ex As Exception

                    logInfo.SetValue(Now)
                    logInfo.SetValue(LogLevel.ERRORS)
                    logInfo.SetMessage(ex.Message)
                    log.Log(logInfo)
                End Try
            End If

        Catch ex As Exception
            ' Other failures, such as a reply body that is not valid JSON, are logged and yield
            ' Nothing. A WebException that is not a protocol error is not logged and also yields
            ' Nothing.
            logInfo.SetValue(Now)
            logInfo.SetValue(LogLevel.ERRORS)
            logInfo.SetMessage(ex.Message)
            log.Log(logInfo)

        End Try


        ' Nothing tells PostRecord and RunSync that no usable response arrived.
        Return rp

    End Function

End Module
