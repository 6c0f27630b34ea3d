Imports System.IO
Imports System.Net
Imports Newtonsoft.Json

''' <summary>
''' Probes which TLS version can reach the gift card service. Each probe sets the process-wide
''' ServicePointManager.SecurityProtocol, sends a GET ping to the merchant's vendors endpoint, and
''' counts a reply whose message is "OK" as success. Bootstrap tries TLS 1.2 first. Only if that
''' fails does it try TLS 1.1 and then set SystemDefault, so a working TLS 1.2 stays in force
''' afterwards. TryTls11 and TryTls10 put back whatever protocol was set before them, while TryTls12
''' and TryDefaultProtocol leave their own setting in place. SendPing builds the endpoint, and
''' SendRequest sends the request and turns the reply or failure into a ServiceResponse.
''' </summary>
Module ConnectionHelper

    Public Sub Bootstrap()

        Dim ml As New Logger()
        Dim mle As New Logger.LogEntry()
        Dim tlsResult As Boolean = False


        mle.LogEntryDate(DateAndTime.Now)
        mle.LogEntryMessage("Checking TLS settings.")

        ' The result decides the fallback: TryTls12 leaves Tls12 set, and that is what remains
        ' when it succeeds.
        tlsResult = TryTls12()

        If Not (tlsResult) Then
            ' TryTls11 restores the Tls12 setting in its Finally, so the next line is what
            ' actually changes the protocol; the result of this call is not used.
            TryTls11()
            ' Return the service default setting back to the original value { System }
            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
        End If

    End Sub


    ''' <summary>
    ''' Runs the same probe as TryTls12 but with SystemDefault, and leaves that setting in place on
    ''' return.
    ''' </summary>
    Public Function TryDefaultProtocol() As Boolean

        Dim ml As New Logger()
        Dim mle As New Logger.LogEntry()
        Dim gcr As New ServiceResponse()
        Dim giftCardStatus As Boolean = False

        mle.LogEntryMessage("Testing TLS 1.0")
        ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
        Try
            gcr = SendPing()

            If gcr.message = "OK" Then
                giftCardStatus = True
                mle.LogEntryDate(DateAndTime.Now)
                mle.LogEntryLevel(LogLevel.INFORMATIONAL)
                mle.LogEntryDetails("TLS 1.0 is available and working.")
                ml.Log(mle)
            End If

        Catch ex As Exception
            If ex.Message = "The SSL connection could not be established, see inner exception." Then
                giftCardStatus = False
                mle.LogEntryDate(DateAndTime.Now)
                mle.LogEntryLevel(LogLevel.INFORMATIONAL)
                mle.LogEntryDetails("TLS 1.0 is unavailable.")
                ml.Log(mle)
            End If

        End Try
        Return (giftCardStatus)
    End Function

    Public Function TryTls12() As Boolean

        Dim ml As New Logger()
        Dim mle As New Logger.LogEntry()
        Dim gcr As New ServiceResponse()
        Dim giftCardStatus As Boolean = False

        ' The entry is filled in stages: this message now, and the date, level and details only
        ' once a result is known, so nothing is logged when neither branch below matches.
        mle.LogEntryMessage("Testing TLS 1.2")
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Try
            ' Failures caught inside SendRequest come back as a response whose message is the
            ' exception text, so they give False here without logging. Only exceptions that escape
            ' SendRequest reach the Catch.
            gcr = SendPing()

            ' If SendRequest returns Nothing, for example after an empty body, reading message
            ' throws and the method ends in the Catch with False.
            If gcr.message = "OK" Then
                giftCardStatus = True
                mle.LogEntryDate(DateAndTime.Now)
                mle.LogEntryLevel(LogLevel.INFORMATIONAL)
                mle.LogEntryDetails("TLS 1.2 is available and working.")
                ml.Log(mle)
            End If
        Catch ex As Exception
            ' Only this exact message is logged; any other exception still returns False but
            ' leaves no log entry.
            If ex.Message = "The SSL connection could not be established, see inner exception." Then
                giftCardStatus = False
                mle.LogEntryDate(DateAndTime.Now)
                mle.LogEntryLevel(LogLevel.INFORMATIONAL)
                mle.LogEntryDetails("TLS 1.2 is unavailable.")
                ml.Log(mle)
            End If

        End Try
        Return (giftCardStatus)
    End Function

    Public Function TryTls11() As Boolean

        Dim ml As New Logger()
        Dim mle As New Logger.LogEntry()
        Dim gcr As New ServiceResponse()
        Dim giftCardStatus As Boolean = False

        mle.LogEntryMessage("Testing TLS 1.1")
        ' Saved so the Finally can put back the earlier protocol whether the ping succeeds, fails
        ' or throws.
        Dim previousProtocol As SecurityProtocolType = ServicePointManager.SecurityProtocol
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11
        Try
            gcr = SendPing()

            If gcr.message = "OK" Then
                giftCardStatus = True
                mle.LogEntryDate(DateAndTime.Now)
                mle.LogEntryLevel(LogLevel.INFORMATIONAL)
                mle.LogEntryDetails("TLS 1.1 is available and working.")
                ml.Log(mle)
            End If
        Catch ex As Exception
            If ex.Message = "The SSL connection could not be established, see inner exception." Then
                giftCardStatus = False
                mle.LogEntryDate(DateAndTime.Now)
                mle.LogEntryLevel(LogLevel.INFORMATIONAL)
                mle.LogEntryDetails("TLS 1.1 is unavailable.")
                ml.Log(mle)
            End If

        Finally
            ServicePointManager.SecurityProtocol = previousProtocol
        End Try
        Return (giftCardStatus)
    End Function
    Public Function TryTls10() As Boolean

        Dim ml As New Logger()
        Dim mle As New Logger.LogEntry()
        Dim gcr As New ServiceResponse()
        Dim giftCardStatus As Boolean = False

        mle.LogEntryMessage("Testing TLS 1.0")
        ' As in TryTls11, the prior protocol is restored in the Finally, so this probe has no
        ' lasting effect on later requests.
        Dim previousProtocol As SecurityProtocolType = ServicePointManager.SecurityProtocol
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls
        Try
            gcr = SendPing()

            If gcr.message = "OK" Then
                giftCardStatus = True
                mle.LogEntryDate(DateAndTime.Now)
                mle.LogEntryLevel(LogLevel.INFORMATIONAL)
                mle.LogEntryDetails("TLS 1.0 is available and working.")
                ml.Log(mle)
            End If
        Catch ex As Exception
            If ex.Message = "The SSL connection could not be established, see inner exception." Then
                giftCardStatus = False
                mle.LogEntryDate(DateAndTime.Now)
                mle.LogEntryLevel(LogLevel.INFORMATIONAL)
                mle.LogEntryDetails("TLS 1.0 is unavailable.")
                ml.Log(mle)
            End If

        Finally
            ServicePointManager.SecurityProtocol = previousProtocol
        End Try
        Return (giftCardStatus)
    End Function

    Function SendPing() As ServiceResponse

        ' Query the gift card service directly via URL and return its response,
        ' so that any connection error can be captured by the caller.

        Dim address As Uri
        Dim po As New Dictionary(Of String, Object)

        Dim settings As New JsonSerializerSettings
        settings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        settings.Formatting = Formatting.None
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        ' Serializing Nothing gives the JSON text null. Its bytes are passed on, but SendRequest
        ' writes no body for a GET, so they are never sent.
        Dim json As String = JsonConvert.SerializeObject(Nothing, settings)

        ' The merchant id is trimmed before it goes into the path, so " 42 " gives
        ' .../merchants/42/vendors/v5.
        address = New Uri("https://guestpay.example/merchants/" & Trim(DataAccess2.Config.getMerchantId) & "/vendors/v5")

        Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(json)

        Return SendRequest(address, byteData, "application/json;charset=utf-8", "GET")

    End Function
    Public Function SendRequest(aUri As Uri,
                                data As Byte(),
                                contentType As String,
                                httpVerb As String) As ServiceResponse

        ' Send the request to the given end-point and return the deserialized
        ' JSON response.

        ' Setup the web request object

        Dim webRequest As WebRequest = WebRequest.Create(aUri)

        ' Enterprise id and store number travel as NID and BID headers on every request sent
        ' through this method.
        webRequest.Headers.Add("NID", DataAccess2.Config.getEnterpriseId)
        webRequest.Headers.Add("BID", DataAccess2.Config.getStoreNumber)

        webRequest.ContentType = contentType
        webRequest.Method = httpVerb
        ' Only non-GET verbs get a body. The length is set and the stream is written and closed
        ' before GetResponse sends the request.
        If Not String.Equals(httpVerb, "GET", StringComparison.OrdinalIgnoreCase) Then
            webRequest.ContentLength = data.Length

            Dim requestStream As Stream = webRequest.GetRequestStream()
            requestStream.Write(data, 0, data.Length)
            requestStream.Close()
        End If

        ' if an error is captured, we want to save off the error contents that came back from
        ' the web end-point.

        Dim giftCardStatus As ServiceResponse = Nothing

        Try
            Using webResponseObject As WebResponse = webRequest.GetResponse()
                Dim webResponseStream As Stream = webResponseObject.GetResponseStream()
                Dim webResponseStreamReader As New StreamReader(webResponseStream)
                Dim response As String = webResponseStreamReader.ReadToEnd()
                webResponseStreamReader.Close()
                webResponseStream.Close()

                ' Deserializing an empty body can yield Nothing, which is returned unchanged to
                ' the caller.
                giftCardStatus = JsonConvert.DeserializeObject(Of ServiceResponse)(response)
            End Using

        Catch ex As WebException When ex.Status = WebExceptionStatus.ProtocolError
            ' An HTTP error status still carries a body, which is parsed as a ServiceResponse so
            ' the service's own status and message reach the caller. If reading or parsing fails,
            ' the WebException is rethrown and leaves this method, because the sibling Catch below
            ' does not handle it.
            Try
                Using errorResponse As WebResponse = ex.Response
                    Using webResponseStreamReader As New StreamReader(errorResponse.GetResponseStream())
                        giftCardStatus = JsonConvert.DeserializeObject(Of ServiceResponse)(webResponseStreamReader.ReadToEnd())
                    End Using
                End Using
            Catch
                Throw ex
            End Try

        Catch ex As Exception
            ' Every other failure, including non-protocol WebExceptions such as connection or TLS
            ' errors, becomes a response with status ERROR and the exception text as message.
            If giftCardStatus Is Nothing Then giftCardStatus = New ServiceResponse()
            giftCardStatus.status = "ERROR"
            giftCardStatus.message = ex.Message
        End Try

        Return (giftCardStatus)

    End Function
End Module
