' Fetches subscriber pages from a remote HTTP API and posts orders to it. The host, key and token
' come from DatabaseHelper.Config, and each reply is parsed as a
' SubscriberSyncService.SubscriberPage. The public functions build the URL, plus a JSON body when
' posting, then hand off to a sender that adds the two auth headers, runs the call and parses the
' reply. When reading or parsing the reply fails, the exception is not rethrown: the page comes
' back with a looked-up failure status and the exception text as its message. Each public call
' writes a debug entry through ActivityLogger after the request returns.
Imports System.Net
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json
Imports System.Security
Imports System.Security.Cryptography
Imports System.Collections.Generic

Module ApiClient
    ''' <summary>
    ''' Requests one page of subscriber status. The page number and page size are added to the URL
    ''' as text between looked-up separators, so page 3 with size 50 adds "3" and "50". The
    ''' deserializer can return Nothing, for example for an empty body, so the log call checks for
    ''' that before reading the status.
    ''' </summary>
    Function GetStatus(ByVal page As Integer, ByVal pageSize As Integer) As SubscriberSyncService.SubscriberPage
        Dim values As New Dictionary(Of String, Object)
        Dim settings As New JsonSerializerSettings()
        ' Trim strips spaces around the configured host so they do not end up inside the URL.
        Dim url As [String] = StringLookup.GetString(1624734869) & Trim(DatabaseHelper.Config.GetApiHost()) & StringLookup.GetString(1624658762) & Convert.ToString(page) & StringLookup.GetString(1624658730) & Convert.ToString(pageSize)

        ' The two looked-up strings fill SendRequest's content type and method parameters, in that
        ' order.
        Dim result As SubscriberSyncService.SubscriberPage = SendRequest(New Uri(url), StringLookup.GetString(1624734537), StringLookup.GetString(1624658715))

        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        entry.SetDetail(DateAndTime.Now)
        entry.SetDetail(MiriLor.LogLevel.DEBUGGING)
        entry.SetDetail(StringLookup.GetString(1624658705))
        entry.SetMessage(If(result IsNot Nothing, result.status, Nothing))
        logger.WriteEntry(entry)
        Return result
    End Function

    ''' <summary>
    ''' Sends a request with no body and parses the whole response text as a page. result starts as
    ''' a new empty page so that the handlers have an object on which to set status and message when
    ''' reading or parsing fails.
    ''' </summary>
    Function SendRequest(ByVal address As Uri, ByVal contentType As String, ByVal method As String) As SubscriberSyncService.SubscriberPage
        Dim result As New SubscriberSyncService.SubscriberPage
        Dim request As WebRequest = HttpWebRequest.Create(address)
        ' Both senders in this module add the same two headers. The header names are looked up and
        ' the values are read from configuration on every call.
        request.Headers.Add(StringLookup.GetString(1624734510), DatabaseHelper.Config.GetApiKey())
        request.Headers.Add(StringLookup.GetString(1624734488), DatabaseHelper.Config.GetApiToken())
        request.ContentType = contentType
        request.Method = method

        Dim logger As New ActivityLogger
        Dim entry As ActivityLogger.LogEntry
        entry = New ActivityLogger.LogEntry
        entry.SetDetail(DateAndTime.Now)
        entry.SetDetail(StringLookup.GetString(1624658940))
        Try
            Dim body As String
            ' GetResponse throws a WebException for a non-success HTTP status, so in that case the
            ' body is read by the handler below instead of here.
            Using responseStream As System.IO.Stream = request.GetResponse().GetResponseStream()
                Using reader As New System.IO.StreamReader(responseStream)
                    body = reader.ReadToEnd()
                End Using
            End Using
            ' Json.NET returns Nothing for an empty body, so this function can return Nothing,
            ' which is why GetStatus checks before reading status.
            result = JsonConvert.DeserializeObject(Of SubscriberSyncService.SubscriberPage)(body)
        Catch ex As WebException When ex.Status = WebExceptionStatus.ProtocolError
            ' A protocol error is a non-success HTTP status. Its error body is parsed into the
            ' same page type, so the API's own status and message reach the caller. Any other
            ' WebException status, such as a timeout, goes to the general handler below.
            Try
                ' Disposing the error response releases its connection once the error body has
                ' been read.
                Using errorResponse As WebResponse = ex.Response
                    Using errorReader As New StreamReader(errorResponse.GetResponseStream())
                        result = JsonConvert.DeserializeObject(Of SubscriberSyncService.SubscriberPage)(errorReader.ReadToEnd())
                    End Using
                End Using

            Catch
                ' An error body that is not a page gives the same failed status as the general
                ' handler below, so the caller goes on.
                result.status = StringLookup.GetString(1624766874)
                result.message = ex.Message
            End Try
        Catch ex As Exception
            ' The entry already holds a date and a looked-up detail set before the Try; setting
            ' the date again records when the failure happened.
            entry.SetDetail(DateAndTime.Now)
            entry.SetDetail(MiriLor.LogLevel.ERRORS)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)

            result.status = StringLookup.GetString(1624766874)
            result.message = ex.Message
        End Try
        Return result

    End Function

    ''' <summary>
    ''' Serializes the order to compact JSON, wraps it between two looked-up pieces and posts the
    ''' UTF-8 bytes through SendPayload. The debug entry records the body that was sent, not the
    ''' reply.
    ''' </summary>
    Function PostOrder(ByVal order As OrderModels.OrderRequest) As SubscriberSyncService.SubscriberPage

        Dim values As New Dictionary(Of String, Object)
        Dim settings As JsonSerializerSettings
        Dim entry As ActivityLogger.LogEntry
        Dim url As [String]
        Dim body As [String]
        Dim address As Uri
        Dim data As Byte()
        Dim result As SubscriberSyncService.SubscriberPage
        settings = New JsonSerializerSettings()
        url = StringLookup.GetString(1624734869) & Trim(DatabaseHelper.Config.GetApiHost()) & StringLookup.GetString(1624658907)
        ' With Serialize, Json.NET writes a repeated reference out again instead of skipping it or
        ' throwing.
        settings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        settings.Formatting = Formatting.None
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        body = JsonConvert.SerializeObject(order, settings)
        body = StringLookup.GetString(1624658880) & body & StringLookup.GetString(1624689611)
        address = New Uri(url)
        ' SendPayload takes ContentLength from this array, so the length counts UTF-8 bytes, not
        ' characters.
        data = System.Text.Encoding.UTF8.GetBytes(body)

        result = SendPayload(address, data, StringLookup.GetString(1624734537), StringLookup.GetString(1624676706))

        Dim logger As New ActivityLogger
        entry = New ActivityLogger.LogEntry
        entry.SetDetail(DateAndTime.Now)

        entry.SetDetail(MiriLor.LogLevel.DEBUGGING)
        entry.SetDetail(StringLookup.GetString(1624658872))
        entry.SetMessage(body)


        logger.WriteEntry(entry)

        Return result
    End Function

    ''' <summary>
    ''' Works like SendRequest but writes data as the request body before reading the reply.
    ''' ContentLength is set to data.Length, and the write must supply exactly that many bytes.
    ''' </summary>
    Function SendPayload(ByVal address As Uri, ByVal data As Byte(), ByVal contentType As String, ByVal method As String) As SubscriberSyncService.SubscriberPage

        Dim result As New SubscriberSyncService.SubscriberPage
        Dim request As WebRequest = HttpWebRequest.Create(address)
        request.Headers.Add(StringLookup.GetString(1624734510), DatabaseHelper.Config.GetApiKey())
        request.Headers.Add(StringLookup.GetString(1624734488), DatabaseHelper.Config.GetApiToken())
        request.ContentType = contentType
        request.Method = method
        request.ContentLength = data.Length
        Dim entry As ActivityLogger.LogEntry
        Dim logger As New ActivityLogger

        entry = New ActivityLogger.LogEntry

        entry.SetDetail(DateAndTime.Now)
        entry.SetDetail(StringLookup.GetString(1624658849))

        Try
            ' A failure while connecting or writing the body is not a protocol error, so it goes
            ' to the general handler, which logs it at error level.
            Using requestStream As System.IO.Stream = request.GetRequestStream()
                requestStream.Write(data, 0, data.Length)
                requestStream.Close()
            End Using

            Dim body As String
            Using responseStream As System.IO.Stream = request.GetResponse().GetResponseStream()
                Using reader As New System.IO.StreamReader(responseStream)
                    body = reader.ReadToEnd()
                    reader.Close()
                    responseStream.Close()
                End Using
            End Using

            result = JsonConvert.DeserializeObject(Of SubscriberSyncService.SubscriberPage)(body)

        Catch ex As WebException When ex.Status = WebExceptionStatus.ProtocolError
            Try
                Using errorResponse As WebResponse = ex.Response
                    Using errorReader As New StreamReader(errorResponse.GetResponseStream())
                        result = JsonConvert.DeserializeObject(Of SubscriberSyncService.SubscriberPage)(errorReader.ReadToEnd())
                    End Using
                End Using
            Catch
                result.status = StringLookup.GetString(1624766874)
                result.message = ex.Message
            End Try
        Catch ex As Exception
            entry.SetDetail(DateAndTime.Now)
            entry.SetDetail(MiriLor.LogLevel.ERRORS)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)

            result.status = StringLookup.GetString(1624766874)
            result.message = ex.Message
        End Try
        Return result
    End Function

End Module
