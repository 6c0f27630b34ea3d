' Exchanges SubscriberSyncService.SubscriberPage JSON with an HTTPS service. GetResourceByIds
' builds a GET URL from DataAccess2.Config values and two range numbers and passes it to
' SendGetRequest. PostObject serializes a SubscriberData.Subscriber, wraps it and sends its UTF-8
' bytes through SendRequestBytes. Both senders add the same two X-CPAuth headers and deserialize
' the response body. On an HTTP error status they deserialize the error body instead. Any other
' failure caught inside them yields a page whose status is "Error" and whose message is the
' exception text. Deserializing an empty body gives Nothing, so callers still check the result for
' Nothing.
Imports Newtonsoft.Json
Imports System.Net
Imports System.IO
Imports System.Text


Module ApiClient2

    ''' <summary>
    ''' Get list of transactions
    ''' </summary>
    ''' <param name="RangeStart">Pick a valid number that represents time in seconds</param>
    ''' <param name="RangeEnd">Pick a valid number that represents time in seconds</param>
    Public Function GetResourceByIds(ByVal RangeStart As Integer, ByVal RangeEnd As Integer) As SubscriberSyncService.SubscriberPage

        Dim postparams As New Dictionary(Of String, Object)()
        Dim settings As New JsonSerializerSettings()
        ' Host and serial are trimmed of surrounding spaces. With RangeStart 100 and RangeEnd 200,
        ' the URL ends in "?rangestart=100&rangeend=200".
        Dim url As String = "https://" & Trim(DataAccess2.Config.getcpi()) & "/cpi/" & "v2" & "/cpss/" & Trim(DataAccess2.Config.getserial()) & "?rangestart=" & RangeStart.ToString & "&rangeend=" & RangeEnd.ToString

        Dim log As SubscriberSyncService.SubscriberPage = SendGetRequest(New Uri(url), APP_JSON, GET_METHOD)

        Dim lpl As New Logger
        Dim lp As New Logger.LogEntry
        lp.addLogPart(Now())
        lp.addLogPart(LogLevel.DEBUGGING)
        lp.addLogPart("Get_SessionsSinceTime()")
        ' log is Nothing when the body deserializes to Nothing, so the status part is guarded.
        lp.addLogPart(If(log IsNot Nothing, log.status, Nothing))
        lpl.Log(lp)

        Return log
    End Function

    Public Function SendGetRequest(ByVal u As System.Uri, ByVal [cType] As String, ByVal rType As String) As SubscriberSyncService.SubscriberPage
        Dim JsonS As New SubscriberSyncService.SubscriberPage

        Dim pRequest As System.Net.WebRequest
        ' HttpWebRequest.Create returns the request type for the URI's scheme, typed here as
        ' WebRequest.
        pRequest = HttpWebRequest.Create(u)
        ' Each request carries the user and token headers read from DataAccess2.Config at call
        ' time.
        pRequest.Headers.Add("X-CPAuth-User", DataAccess2.Config.getinstuser)
        pRequest.Headers.Add("X-CPAuth-Token", DataAccess2.Config.getinstnm)
        pRequest.ContentType = [cType]
        pRequest.Method = rType

        Dim lpl As New Logger
        Dim lp As New Logger.LogEntry
        lp.addLogPart(Now())
        lp.addLogPart(LogLevel.TRANSACTIONS)

        Try

            Dim rReturn As String
            ' GetResponse throws a WebException for a non-success HTTP status. That exception is
            ' what routes error replies to the handler below.
            Using sStream As Stream = pRequest.GetResponse().GetResponseStream
                Using sReader As StreamReader = New StreamReader(sStream)
                    rReturn = sReader.ReadToEnd

                    sReader.Close()
                    sStream.Close()
                End Using
            End Using

            ' If the body is not valid JSON for SubscriberPage, the exception goes to the general
            ' handler, which reports it as "Error".
            JsonS = JsonConvert.DeserializeObject(Of SubscriberSyncService.SubscriberPage)(rReturn)
        Catch webEx As WebException When webEx.Status = WebExceptionStatus.ProtocolError
            ' ProtocolError means the server answered with an HTTP error status. Its body is
            ' parsed so the service's own error reply reaches the caller. If that body cannot be
            ' read or parsed, the status is "Error", as in the general handler below. Other
            ' WebException statuses go to the general handler below.
            If webEx.Status = WebExceptionStatus.ProtocolError Then
                Try
                    Using webResponse As HttpWebResponse = webEx.Response
                        Using responseReader As StreamReader = New StreamReader(webResponse.GetResponseStream)
                            Dim responseString As String = responseReader.ReadToEnd
                            JsonS = JsonConvert.DeserializeObject(Of SubscriberSyncService.SubscriberPage)(responseString)
                        End Using
                    End Using
                Catch ex As Exception
                    ' webEx.Message is used rather than ex.Message, so the caller sees the HTTP
                    ' failure and not the parsing one.
                    JsonS.status = "Error"
                    JsonS.message = webEx.Message
                End Try
            End If
        Catch ex As Exception

            'Log any errors
            lp.addLogPart(Now())
            ' Only failures reach the log. The entry already holds the time and the TRANSACTIONS
            ' level added before the request, and the error level and message are appended to it.
            lp.addLogPart(LogLevel.ERRORS)
            lp.addLogPart(ex.Message)
            lpl.Log(lp)

            JsonS.status = "Error"
            JsonS.message = ex.Message
        End Try

        Return JsonS
    End Function

    Public Function PostObject(ByVal item As SubscriberData.Subscriber) As SubscriberSyncService.SubscriberPage

        Dim postparams As New Dictionary(Of String, Object)()
        Dim lp As Logger.LogEntry
        Dim body As String
        Dim settings As New JsonSerializerSettings()
        ' The path after the host comes from StringTable and is appended to the trimmed host.
        Dim url As String = "https://" & Trim(DataAccess2.Config.getcpi()) & StringTable.GetString(-1303066245)

        settings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        settings.Formatting = Newtonsoft.Json.Formatting.None
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        body = JsonConvert.SerializeObject(item, settings)
        ' The serialized object is placed between two fixed strings from StringTable to form the
        ' request body.
        body = StringTable.GetString(-1303066270) & body & StringTable.GetString(-1303101385)

        Dim u As New Uri(url)
        ' ContentLength in SendRequestBytes is taken from this array, so it counts bytes, not
        ' characters.
        Dim data As Byte() = Encoding.UTF8.GetBytes(body)
        Dim result As SubscriberSyncService.SubscriberPage = SendRequestBytes(u, data, APP_JSON, StringTable.GetString(-1302874590))

        Dim lpl As New Logger
        lp = New Logger.LogEntry
        lp.addLogPart(Now())
        lp.addLogPart(LogLevel.DEBUGGING)
        lp.addLogPart(StringTable.GetString(-1303066278))
        ' The full request body is logged after the request has completed or failed.
        lp.addLogPart(body)
        lpl.Log(lp)

        Return result
    End Function

    Public Function SendRequestBytes(ByVal u As System.Uri, ByVal data As Byte(), ByVal [cType] As String, ByVal rType As String) As SubscriberSyncService.SubscriberPage
        Dim pRequest As System.Net.WebRequest
        Dim lp As Logger.LogEntry
        Dim JsonS As New SubscriberSyncService.SubscriberPage

        pRequest = HttpWebRequest.Create(u)
        pRequest.Headers.Add("X-CPAuth-User", DataAccess2.Config.getinstuser)
        pRequest.Headers.Add("X-CPAuth-Token", DataAccess2.Config.getinstnm)
        pRequest.ContentType = [cType]
        pRequest.Method = rType
        ' ContentLength has to be set before GetRequestStream is called, and it must match the
        ' number of bytes written below.
        pRequest.ContentLength = data.Length

        Dim lpl As New Logger
        lp = New Logger.LogEntry
        lp.addLogPart(Now())
        lp.addLogPart(StringTable.GetString(-1303066299))

        Try
            ' The body is written and its stream closed before GetResponse, which sends the
            ' request and waits for the reply.
            Using rStream As Stream = pRequest.GetRequestStream()
                rStream.Write(data, 0, data.Length)
            End Using

            Dim rReturn As String
            Using sStream As Stream = pRequest.GetResponse().GetResponseStream
                Using sReader As StreamReader = New StreamReader(sStream)
                    rReturn = sReader.ReadToEnd
                End Using
            End Using

            JsonS = JsonConvert.DeserializeObject(Of SubscriberSyncService.SubscriberPage)(rReturn)
        Catch webEx As WebException When webEx.Status = WebExceptionStatus.ProtocolError
            ' ProtocolError means the server answered with an HTTP error status. Its body is
            ' parsed so the service's error reply reaches the caller. If parsing fails, the
            ' status is "Error", as in the general handler below. Other WebException statuses go
            ' to the general handler below.
            If webEx.Status = WebExceptionStatus.ProtocolError Then
                Try
                    Using errResponse As WebResponse = webEx.Response
                        Using errReader As New StreamReader(errResponse.GetResponseStream)
                            JsonS = JsonConvert.DeserializeObject(Of SubscriberSyncService.SubscriberPage)(errReader.ReadToEnd)
                        End Using
                    End Using
                Catch ex As Exception
                    JsonS.status = "Error"
                    JsonS.message = webEx.Message
                End Try
            End If
        Catch ex As Exception

            'Log any errors
            lp.addLogPart(Now())
            lp.addLogPart(LogLevel.ERRORS)
            lp.addLogPart(ex.Message)
            lpl.Log(lp)

            JsonS.status = "Error"
            JsonS.message = ex.Message
        End Try

        Return JsonS
    End Function

End Module
