' Sends a JSON request to a web API and turns the reply into an ApiResult. PostJson serializes a
' JsonPayload, builds the endpoint URL from the configured API key and the requested API type, and
' passes the UTF-8 bytes to SendRequest. SendRequest adds two configured headers, writes the body,
' and deserializes the reply. Error replies from the server are parsed the same way; other
' failures are logged through ActivityLogger and returned inside the ApiResult rather than thrown.
Imports Newtonsoft.Json
Imports System.IO
Imports System.Net

Module JsonRequestHelper

    Public Function PostJson(ByVal apiType As String, ByVal str As JsonPayload) As ApiResult

        Dim dicstr As New Dictionary(Of String, [Object])()

        Dim jsonSerializerSettings = New JsonSerializerSettings()
        ' The key and the API type are trimmed, so leading or trailing spaces in configuration or
        ' arguments don't reach the URL.
        Dim api As String = StringLookup.xm(1624734869) & Trim(DatabaseHelper.Config.ApiKey) & StringLookup.xm(1624734852) & Trim(apiType) & StringLookup.xm(1624734572)

        jsonSerializerSettings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        jsonSerializerSettings.Formatting = Formatting.None
        jsonSerializerSettings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii

        Dim data As String = JsonConvert.SerializeObject(str, jsonSerializerSettings)
        Dim uri As New Uri(api)
        Dim fileContents As Byte() = System.Text.Encoding.UTF8.GetBytes(data)

        Return SendRequest(uri, fileContents, StringLookup.xm(1624734537), StringLookup.xm(1624734512))
    End Function

    Public Function SendRequest(ByVal uri As Uri, ByVal data As Byte(), ByVal type As String, ByVal method As String) As ApiResult
        Dim response As New ApiResult
        Dim request As WebRequest = WebRequest.Create(uri)
        request.Headers.Add(StringLookup.xm(1624734510), DatabaseHelper.Config.ServiceDetailId)
        request.Headers.Add(StringLookup.xm(1624734488), DatabaseHelper.Config.ServiceOrderId)
        request.ContentType = type
        request.Method = method
        ' This must be set before GetRequestStream and must match the bytes written below, so it
        ' comes from the encoded array.
        request.ContentLength = data.Length

        Dim dataStream As Stream
        Dim written_to_file As New ActivityLogger()
        Dim record_last_error As ActivityLogger.LogEntry
        Dim responseContent As String
        record_last_error = New ActivityLogger.LogEntry
        record_last_error.AddItem(Now)

        record_last_error.AddItem(StringLookup.xm(1624734473))

        Try
            dataStream = request.GetRequestStream()
            Try
                dataStream.Write(data, 0, data.Length)
            Finally
                dataStream.Close()
            End Try

            ' Gửi yêu cầu và nhận phản hồi
            Dim responses = request.GetResponse().GetResponseStream()
            ' GetResponse throws a WebException for non-success HTTP status codes, so reaching
            ' this line means the server reported success.
            Dim reader = New StreamReader(responses)
            responseContent = reader.ReadToEnd()
            reader.Close()
            responses.Close()
            response = JsonConvert.DeserializeObject(Of ApiResult)(responseContent)

        Catch ex As Net.WebException When ex.Status = Net.WebExceptionStatus.ProtocolError
            'kiem tra trong qua trinh response
            If ex.Status = Net.WebExceptionStatus.ProtocolError Then
                ' Xử lý lỗi và đọc nội dung phản hồi lỗi
                Try
                    ' A protocol error means the server answered with an error status; its body is
                    ' still parsed, so the caller sees the server's own status and message.
                    Using errorResponse As WebResponse = ex.Response
                        Using errorReader As New StreamReader(errorResponse.GetResponseStream())
                            response = JsonConvert.DeserializeObject(Of ApiResult)(errorReader.ReadToEnd())
                        End Using
                    End Using
                Catch exx As Exception
                    ' If the error body can't be read or parsed, the original WebException is
                    ' rethrown. Because it is raised inside a Catch block, the general handler
                    ' below skips it and it reaches the caller.
                    Throw ex
                End Try
            End If
        Catch ex As Exception
            'ghi log co loi
            record_last_error.AddItem(Now)
            record_last_error.AddItem(MiriLor.LogLevel.ERRORS)
            record_last_error.AddMessage(ex.Message)
            written_to_file.WriteEntry(record_last_error)

            ' Any other failure, such as a network error, gives the caller an ApiResult with a
            ' fixed status and the exception text.
            response.status = StringLookup.xm(1624766874)
            response.message = ex.Message
        End Try

        Return response

    End Function

    ''' <summary>
    ''' Json.NET serializes this as an object with a single member named after the property.
    ''' </summary>
    Public NotInheritable Class JsonPayload
        Private _value As String

        Public Property value() As String
            Get
                Return _value
            End Get
            Set(ByVal newValue As String)
                _value = newValue
            End Set
        End Property
    End Class

End Module
