' Reads due payment rows from SQL Server, posts each one to the remote API and records accepted
' payments through a command on a second connection string. The main run builds its query from
' configuration, maps each row to a PaymentRecord, serializes and posts it, and records it only
' when the reply status matches one looked-up value. A lock file guards each run: the run happens
' only when the file is absent, and the file is removed afterwards with retries. Small probe
' routines check each database, and every database routine catches its own failures and logs them
' through ActivityLogger.
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json

Module PaymentProcessor
    ''' <summary>
    ''' The due date is today shifted by the configured number of months. DateAdd clamps to the end
    ''' of the month, so an offset of 1 on 31 January gives the last day of February.
    ''' </summary>
    Sub ProcessDuePayments()
        Dim payment As PaymentModels.PaymentRecord
        Dim reader As SqlDataReader
        Dim command As SqlCommand
        Dim payType As [String]
        Dim response As PaymentModels.PaymentResponse
        Dim connection As SqlConnection
        Dim dueDate As DateTime = DateAdd(DateInterval.Month, DatabaseHelper.Config.GetMonthOffset(), Today)

        connection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        command = New SqlCommand()
        command.Connection = connection

        command.Parameters.AddWithValue(StringLookup.GetString(1624624786), dueDate)

        ' The two query texts differ only in their middle looked-up piece, and the terms branch
        ' also binds the configured terms code as a second parameter. The database and table names
        ' are joined into the SQL text rather than bound as parameters.
        If Not DatabaseHelper.Config.UseTermsFilter() Then
            command.CommandText = StringLookup.GetString(1624624781) & DatabaseHelper.Config.GetSourceDatabase() & StringLookup.GetString(1624624412) & DatabaseHelper.Config.GetPaymentTable() & StringLookup.GetString(1624624158)
        ElseIf DatabaseHelper.Config.UseTermsFilter() = True Then
            command.Parameters.AddWithValue(StringLookup.GetString(1624710577), DatabaseHelper.Config.GetTermsCode())
            command.CommandText = StringLookup.GetString(1624624781) & DatabaseHelper.Config.GetSourceDatabase() & StringLookup.GetString(1624623993) & DatabaseHelper.Config.GetPaymentTable() & StringLookup.GetString(1624624158)
        End If

        Dim logger As New ActivityLogger
        ' One entry object is reused for every row. Its date detail is set here and refreshed
        ' before each row entry is written.
        Dim entry As New ActivityLogger.LogEntry

        entry.SetDetail(DateAndTime.Now)
        entry.SetDetail(StringLookup.GetString(1624623715))

        Try
            ' The connection stays open while every row is posted. UpdatePaymentRecord opens its
            ' own connection from the alternate string, so it does not use this reader's
            ' connection.
            connection.Open()
            reader = command.ExecuteReader()

            With reader


                Do While .Read()

                    payment = New PaymentModels.PaymentRecord
                    Dim attributes As New PaymentModels.PaymentAttributes
                    ' The reference key goes both into the API URL and into the local update,
                    ' which links the remote call to this row.
                    Dim referenceKey As [String] = reader(StringLookup.GetString(1624768157)).ToString()
                    payType = [String].Empty
                    ' The same column fills id, payment_number and description.
                    payment.id = reader(StringLookup.GetString(1624623701)).ToString()
                    payment.payment_number = reader(StringLookup.GetString(1624623701)).ToString()
                    payment.description = reader(StringLookup.GetString(1624623701)).ToString()
                    payment.payment_date = reader(StringLookup.GetString(1624623686)).ToString()
                    payment.amount = reader(StringLookup.GetString(1624623664)).ToString()
                    ' payType keeps the raw column value. The Select maps four known codes to API
                    ' type names; any other code leaves payment_type at whatever PaymentRecord
                    ' starts with. UpdatePaymentRecord stores the raw code, not the mapped name.
                    payType = reader(StringLookup.GetString(1624623662)).ToString()
                    Select Case payType
                        Case StringLookup.GetString(1624641634)
                            payment.payment_type = StringLookup.GetString(1624623640)
                        Case StringLookup.GetString(1624699892)
                            payment.payment_type = StringLookup.GetString(1624623637)
                        Case StringLookup.GetString(1624658138)
                            payment.payment_type = StringLookup.GetString(1624623623)
                        Case StringLookup.GetString(1624735925)
                            payment.payment_type = StringLookup.GetString(1624623859)
                    End Select
                    entry.SetDetail(DateAndTime.Now)
                    entry.SetDetail(MiriLor.LogLevel.DEBUGGING)
                    entry.SetMessage(StringLookup.GetString(1624623852) & payment.id & StringLookup.GetString(1624623831) & payment.payment_type)

                    logger.WriteEntry(entry)
                    attributes.terms_cod = reader(StringLookup.GetString(1624757189)).ToString()
                    payment.attributes = attributes

                    ' PostPaymentRequest replaces a Nothing reply with an empty response, so
                    ' response.status can be read here. An exception from opening the request
                    ' stream is not caught there, so it reaches the Catch below and ends the whole
                    ' loop.
                    response = SendPaymentRecord(referenceKey, payment)

                    entry.SetDetail(DateAndTime.Now)
                    entry.SetDetail(MiriLor.LogLevel.DEBUGGING)
                    entry.SetMessage(StringLookup.GetString(1624623852) & payment.id & StringLookup.GetString(1624752464) & response.status & StringLookup.GetString(1624755181) & response.message)

                    logger.WriteEntry(entry)

                    ' Only a reply whose status equals this looked-up value is recorded locally;
                    ' any other status, including the failure value PostPaymentRequest sets, is
                    ' only logged.
                    If response.status = StringLookup.GetString(1624752828) Then
                        UpdatePaymentRecord(referenceKey, CDate(payment.payment_date), payment.id, payType)
                    End If
                Loop
            End With
            connection.Close()
        Catch ex As Exception

            ' Any exception ends the run for all remaining rows. The critical entry reuses the
            ' loop's entry object, so it also carries the details set earlier.
            connection.Close()
            entry.SetDetail(DateAndTime.Now)
            entry.SetDetail(MiriLor.LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try

    End Sub

    ''' <summary>
    ''' When payment sync is enabled, runs ProcessDuePayments only while the lock file is absent.
    ''' The file is created before the run, and after a 5-second pause it is deleted. As long as the
    ''' file exists, each call only logs a critical entry.
    ''' </summary>
    Sub EnsureLockFile()

        If DatabaseHelper.Config.IsPaymentSyncEnabled() Then
            If Not File.Exists(DatabaseHelper.LockFilePath) Then
                ' Dispose closes the handle that File.Create leaves open, so DeleteLockFile can
                ' remove the file later.
                File.Create(DatabaseHelper.LockFilePath).Dispose()

                ProcessDuePayments()
                System.Threading.Thread.Sleep(5000)
                DeleteLockFile()
            Else

                Dim logger As New ActivityLogger
                Dim entry As New ActivityLogger.LogEntry

                entry.SetDetail(DateAndTime.Now)
                entry.SetDetail(StringLookup.GetString(1624623800))
                entry.SetDetail(MiriLor.LogLevel.CRITICAL)
                entry.SetMessage(StringLookup.GetString(1624623779))
                logger.WriteEntry(entry)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tries up to 20 deletes and exits the loop on the first success. Each of the first 19
    ''' failures is followed by a 10-second wait, so a locked file gets about 190 seconds. After
    ''' that, a critical entry logs the path and the last error. If the file is already gone,
    ''' nothing happens.
    ''' </summary>
    Sub DeleteLockFile()

        If File.Exists(DatabaseHelper.LockFilePath) Then

            For attempt As Integer = 1 To 20
                Try

                    File.Delete(DatabaseHelper.LockFilePath)

                    Exit For
                Catch ex As Exception


                    If attempt = 20 Then
                        Dim logger As New ActivityLogger
                        Dim entry As New ActivityLogger.LogEntry
                        entry.SetDetail(DateAndTime.Now)
                        entry.SetDetail(StringLookup.GetString(1624623755))
                        entry.SetDetail(MiriLor.LogLevel.CRITICAL)
                        entry.SetMessage(StringLookup.GetString(1624743741) & DatabaseHelper.LockFilePath & StringLookup.GetString(1624743710) & ex.Message)
                        logger.WriteEntry(entry)
                    Else

                        System.Threading.Thread.Sleep(10000)
                    End If
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Puts the reference key into the URL path between two looked-up pieces, joined as given
    ''' without escaping. The payment is serialized with the same settings as ApiClient.PostOrder
    ''' but sent without an outer wrapper.
    ''' </summary>
    Function SendPaymentRecord(ByVal referenceKey As String, ByVal payment As PaymentModels.PaymentRecord) As PaymentModels.PaymentResponse
        Dim values As New Dictionary(Of String, Object)
        Dim settings As JsonSerializerSettings
        Dim url As [String]
        Dim body As [String]
        Dim address As Uri
        Dim data As Byte()
        settings = New JsonSerializerSettings()
        url = StringLookup.GetString(1624734869) & Trim(DatabaseHelper.Config.GetApiHost()) & StringLookup.GetString(1624623479) & referenceKey & StringLookup.GetString(1624623442)
        settings.ReferenceLoopHandling = ReferenceLoopHandling.Serialize
        settings.Formatting = Formatting.None
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        body = JsonConvert.SerializeObject(payment, settings)


        address = New Uri(url)
        data = System.Text.Encoding.UTF8.GetBytes(body)
        ' Uses the same looked-up content type and method as ApiClient.PostOrder.
        Return PostPaymentRequest(address, data, StringLookup.GetString(1624734537), StringLookup.GetString(1624676706))

    End Function

    ''' <summary>
    ''' Works like ApiClient.SendPayload but returns a PaymentResponse. Because the body is written
    ''' before the Try, errors while connecting or writing reach the caller instead of becoming a
    ''' failure response.
    ''' </summary>
    Function PostPaymentRequest(ByVal address As Uri, ByVal data As Byte(), ByVal contentType As String, ByVal method As String) As PaymentModels.PaymentResponse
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
        entry.SetDetail(StringLookup.GetString(1624623437))
        Dim result As New PaymentModels.PaymentResponse
        Dim requestStream As System.IO.Stream = request.GetRequestStream()
        requestStream.Write(data, 0, data.Length)
        requestStream.Close()

        Try
            Dim responseStream As System.IO.Stream = request.GetResponse().GetResponseStream()
            Dim reader As New System.IO.StreamReader(responseStream)
            Dim body As String = reader.ReadToEnd()
            reader.Close()
            responseStream.Close()

            result = JsonConvert.DeserializeObject(Of PaymentModels.PaymentResponse)(body)
        Catch ex As WebException When ex.Status = WebExceptionStatus.ProtocolError
            Try
                Using errorReader As New StreamReader(ex.Response.GetResponseStream())
                    result = JsonConvert.DeserializeObject(Of PaymentModels.PaymentResponse)(errorReader.ReadToEnd())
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
        ' A body that deserializes to Nothing, such as an empty one, is replaced by a default
        ' PaymentResponse, so callers can read status without a null check.
        If result Is Nothing Then
            result = New PaymentModels.PaymentResponse
        End If
        Return result

    End Function

    ''' <summary>
    ''' Returns True only when a scalar probe on the configured payment table runs without error;
    ''' the scalar value is ignored. Any failure returns False and writes a critical entry.
    ''' </summary>
    Function TestDatabaseConnection() As Boolean
        Dim entry As ActivityLogger.LogEntry
        Dim connection As SqlConnection
        Dim command As SqlCommand
        Dim isConnected As Boolean
        Dim query As [String] = StringLookup.GetString(1624753538) & DatabaseHelper.Config.GetPaymentTable() & StringLookup.GetString(1624623403)

        connection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        command = New SqlCommand()
        command.Connection = connection
        Try

            connection.Open()
            command.CommandText = query
            command.ExecuteScalar()
            connection.Close()
            isConnected = True
        Catch ex As Exception

            ' Close does not throw on a connection that never opened, so this also works when Open
            ' itself failed.
            connection.Close()
            isConnected = False

            Dim logger As New ActivityLogger
            entry = New ActivityLogger.LogEntry
            entry.SetDetail(DateAndTime.Now)
            entry.SetDetail(StringLookup.GetString(1624623324))
            entry.SetDetail(MiriLor.LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)

            logger.WriteEntry(entry)
        End Try
        Return isConnected

    End Function

    ''' <summary>
    ''' Runs one looked-up scalar query on the alternate connection string and discards the result.
    ''' Nothing is reported to the caller, and a failure is only logged at error level.
    ''' </summary>
    Sub CheckSecondaryDatabase()
        Dim connection As SqlConnection = Nothing
        Dim command As SqlCommand = Nothing

        connection = New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        command = New SqlCommand()
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624623291)
        Try

            connection.Open()
            Dim result As Object = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception

            connection.Close()

            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.SetDetail(DateAndTime.Now)
            entry.SetDetail(StringLookup.GetString(1624623257))
            entry.SetDetail(MiriLor.LogLevel.ERRORS)
            entry.SetMessage(ex.Message)

            logger.WriteEntry(entry)
        End Try

    End Sub

    ''' <summary>
    ''' Binds the four values under looked-up names and runs one looked-up command on the alternate
    ''' database through ExecuteScalar, whose result is ignored. The date is bound under the same
    ''' name ProcessDuePayments uses for its due date. A failure is logged at error level and is not
    ''' rethrown, so the caller's loop moves on to the next row.
    ''' </summary>
    Sub UpdatePaymentRecord(ByVal referenceKey As String, ByVal paymentDate As Date, ByVal paymentId As String, ByVal payType As String)
        Dim connection As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim command As New SqlCommand()
        command.Parameters.AddWithValue(StringLookup.GetString(1624756532), referenceKey)
        command.Parameters.AddWithValue(StringLookup.GetString(1624624786), paymentDate)
        command.Parameters.AddWithValue(StringLookup.GetString(1624623239), paymentId)
        command.Parameters.AddWithValue(StringLookup.GetString(1624686721), payType)

        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624622961)

        Try


            connection.Open()
            Dim result As Object = command.ExecuteScalar()
            connection.Close()

        Catch ex As Exception

            connection.Close()

            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.SetDetail(DateAndTime.Now)
            entry.SetDetail(StringLookup.GetString(1624622853))
            entry.SetDetail(MiriLor.LogLevel.ERRORS)
            entry.SetMessage(ex.Message)

            logger.WriteEntry(entry)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the same four values under the same names as UpdatePaymentRecord but runs a different
    ''' looked-up command, and logs a failure as critical instead of error.
    ''' </summary>
    Sub InsertPaymentRecord(ByVal referenceKey As String, ByVal paymentDate As Date, ByVal paymentId As String, ByVal payType As String)
        Dim connection As New SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim command As New SqlCommand()
        command.Parameters.AddWithValue(StringLookup.GetString(1624756532), referenceKey)
        command.Parameters.AddWithValue(StringLookup.GetString(1624624786), paymentDate)
        command.Parameters.AddWithValue(StringLookup.GetString(1624623239), paymentId)
        command.Parameters.AddWithValue(StringLookup.GetString(1624686721), payType)

        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624623084)
        Try


            connection.Open()
            Dim result As Object = command.ExecuteScalar()

            connection.Close()

        Catch ex As Exception

            connection.Close()

            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.SetDetail(DateAndTime.Now)
            entry.SetDetail(StringLookup.GetString(1624622694))
            entry.SetDetail(MiriLor.LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)

            logger.WriteEntry(entry)
        End Try
    End Sub
End Module
