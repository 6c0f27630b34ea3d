Imports System.Data.SqlClient

''' <summary>
''' Provides database helpers for order and item records and removes two order files. Each database
''' method builds its own SqlConnection from DatabaseHelper.BuildConnectionString and runs one
''' command whose text comes from StringLookup. On any exception it logs a critical entry and sets
''' DatabaseHelper.HadError, a shared flag these methods only ever set to True. Callers get a
''' Boolean, a number or a table back instead of an exception. The two delete routines retry for a
''' while before logging, and ExtractDigits reduces an order number to its trailing digits.
''' </summary>
Module PaymentStore
    ''' <summary>
    ''' Fills a typed table through the table adapter, using key as its query argument. On failure
    ''' the table is replaced by Nothing, so callers must test for Nothing before use.
    ''' </summary>
    Function LoadDataTable(ByVal key As String) As DataTable
        Dim logger As New ActivityLogger
        Dim log As New ActivityLogger.LogEntry
        log.log_datetime = Now
        log.log_module = StringLookup.GetString(1624673987)

        Dim tblinit As New AppDataSet.ProductTableRequest
        Dim adapter As New SalesTableAdapter
        ' The adapter's connection string is overwritten before Fill so it uses the same
        ' BuildConnectionString result as the other helpers.
        adapter.Connection.ConnectionString = DatabaseHelper.BuildConnectionString()
        Try
            adapter.Fill(tblinit, key)
        Catch ex As Exception
            tblinit = Nothing
            log.log_datetime = Now
            log.log_level = LogLevel.CRITICAL
            log.log_text = ex.Message
            logger.WriteEntry(log)
            DatabaseHelper.HadError = True
        End Try
        Return tblinit
    End Function

    ''' <summary>
    ''' Inserts one record through a parameterized command and returns True only when execution
    ''' raises no exception. Twenty-one arguments map to named parameters and three more are fixed:
    ''' one is always DBNull and two take constant lookup strings. SqlClient binds these by
    ''' parameter name, so the order of the Add calls is not significant.
    ''' </summary>
    Function InsertFullRecord(ByVal itemid As String, ByVal movex_name As String, ByVal text1 As String, ByVal date1 As Date,
                              ByVal text2 As String, ByVal text3 As String, ByVal text4 As String, ByVal text5 As String,
                              ByVal orderno As String, ByVal amount1 As Decimal, ByVal amount2 As Decimal,
                              ByVal text6 As String, ByVal text7 As String, ByVal text8 As String, ByVal text9 As String,
                              ByVal text10 As String, ByVal date2 As Date, ByVal text11 As String, ByVal seqNumber As Long,
                              ByVal date3 As Date, ByVal count As Integer) As Boolean
        Dim command As SqlCommand
        Dim log As ActivityLogger.LogEntry
        Dim eventsconnection As SqlConnection
        Dim succeeded As Boolean
        Dim logger As New ActivityLogger
        log = New ActivityLogger.LogEntry
        log.log_datetime = Now
        log.log_module = StringLookup.GetString(1624673975)
        eventsconnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        command = New SqlCommand

        command.Parameters.AddWithValue(StringLookup.GetString(1624673957), itemid)
        command.Parameters.AddWithValue(StringLookup.GetString(1624704579), movex_name)
        command.Parameters.AddWithValue(StringLookup.GetString(1624704572), text1)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673943), date1)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673927), text2)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673642), text3)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673625), text4)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673612), text5)
        command.Parameters.AddWithValue(StringLookup.GetString(1624704592), orderno)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673585), DBNull.Value)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673568), StringLookup.GetString(1624757429))
        command.Parameters.AddWithValue(StringLookup.GetString(1624673558), amount1)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673542), amount2)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673782), text6)
        command.Parameters.AddWithValue(StringLookup.GetString(1624704757), text7)
        command.Parameters.AddWithValue(StringLookup.GetString(1624706533), text8)
        command.Parameters.AddWithValue(StringLookup.GetString(1624704701), text9)
        command.Parameters.AddWithValue(StringLookup.GetString(1624704685), text10)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673765), StringLookup.GetString(1624753834))
        command.Parameters.AddWithValue(StringLookup.GetString(1624704346), date2)
        command.Parameters.AddWithValue(StringLookup.GetString(1624704334), text11)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673748), seqNumber)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673723), date3)
        command.Parameters.AddWithValue(StringLookup.GetString(1624704277), count)

        command.Connection = eventsconnection
        command.CommandText = StringLookup.GetString(1624673711)
        Try
            eventsconnection.Open()
            ' The value ExecuteScalar returns is ignored; success is judged only by the absence of
            ' an exception.
            command.ExecuteScalar()
            eventsconnection.Close()
            succeeded = True
        Catch ex As Exception
            eventsconnection.Close()
            log.log_datetime = Now
            log.log_level = LogLevel.CRITICAL
            log.log_text = ex.Message
            logger.WriteEntry(log)
            DatabaseHelper.HadError = True
            succeeded = False
        End Try
        ' Disposal runs on both paths because the Try catches every exception.
        command.Dispose()
        eventsconnection.Dispose()
        Return succeeded
    End Function

    ''' <summary>
    ''' Compact counterpart of InsertFullRecord that takes eight parameters and follows the same
    ''' success rule and error flagging.
    ''' </summary>
    Function InsertCompactRecord(ByVal seqNumber As Long, ByVal n As Integer, ByVal orderno As String, ByVal itemid As String, ByVal movex_name As String, ByVal Quantity As Decimal, ByVal reference As String, ByVal status As Integer) As Boolean
        Dim command As SqlCommand
        Dim log As ActivityLogger.LogEntry
        Dim eventsconnection As SqlConnection
        Dim succeeded As Boolean
        Dim logger As New ActivityLogger
        log = New ActivityLogger.LogEntry
        log.log_datetime = Now
        log.log_module = StringLookup.GetString(1624673975)
        eventsconnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        command = New SqlCommand
        command.Parameters.AddWithValue(StringLookup.GetString(1624754270), seqNumber)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673056), n)
        command.Parameters.AddWithValue(StringLookup.GetString(1624704592), orderno)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673957), itemid)
        ' Names longer than 50 characters are cut, so a 63-character name keeps its first 50. A
        ' Nothing movex_name throws here, before the Try, so that exception reaches the caller
        ' instead of being logged.
        If movex_name.Length > 50 Then
            movex_name = movex_name.Substring(0, 50)
        End If
        command.Parameters.AddWithValue(StringLookup.GetString(1624704579), movex_name)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673046), Quantity)
        command.Parameters.AddWithValue(StringLookup.GetString(1624704646), reference)
        command.Parameters.AddWithValue(StringLookup.GetString(1624673037), status)
        command.Connection = eventsconnection
        command.CommandText = StringLookup.GetString(1624673264)
        Try
            eventsconnection.Open()
            command.ExecuteScalar()
            eventsconnection.Close()
            succeeded = True
        Catch ex As Exception
            eventsconnection.Close()
            log.log_datetime = Now
            log.log_level = LogLevel.CRITICAL
            log.log_text = ex.Message
            logger.WriteEntry(log)
            DatabaseHelper.HadError = True
            succeeded = False
        End Try
        command.Dispose()
        eventsconnection.Dispose()
        Return succeeded
    End Function

    ''' <summary>
    ''' Returns the scalar from the lookup query plus one, so 7 becomes 8. A failure, including a
    ''' DBNull result that CInt cannot convert, leaves ilnno at 0; the method then returns 1 and
    ''' sets HadError.
    ''' </summary>
    Function NextSequenceNumber(ByVal seqNumber As Long) As Integer
        Dim log As ActivityLogger.LogEntry
        Dim eventsconnection As SqlConnection
        Dim command As SqlCommand
        Dim ilnno As Integer
        Dim logger As New ActivityLogger
        log = New ActivityLogger.LogEntry
        log.log_datetime = Now
        log.log_module = StringLookup.GetString(1624672803)
        ilnno = 0

        eventsconnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        command = New SqlCommand
        command.Parameters.AddWithValue(StringLookup.GetString(1624754270), seqNumber)
        command.Connection = eventsconnection
        command.CommandText = StringLookup.GetString(1624672782)
        Try
            eventsconnection.Open()
            ' A query returning no row gives Nothing, which CInt turns into 0, so the method
            ' returns 1 without setting the error flag.
            ilnno = CInt(command.ExecuteScalar())
            eventsconnection.Close()
        Catch ex As Exception
            eventsconnection.Close()
            log.log_datetime = Now
            log.log_level = LogLevel.CRITICAL
            log.log_text = ex.Message
            logger.WriteEntry(log)
            DatabaseHelper.HadError = True
        End Try
        Return ilnno + 1
    End Function

    ''' <summary>
    ''' Deletes the file named by DatabaseHelper.gPrevOrdFile, retrying up to 20 times. Each of the
    ''' first 19 failures sleeps 10 seconds, so a file that stays locked blocks the caller about 190
    ''' seconds. The twentieth failure is then logged and the loop ends without throwing.
    ''' </summary>
    Sub DeletePrimaryFile()
        If System.IO.File.Exists(DatabaseHelper.gPrevOrdFile) Then
            Dim delcounter As Integer = 1
            Do
                Try
                    System.IO.File.Delete(DatabaseHelper.gPrevOrdFile)
                    Exit Do
                Catch ex As Exception
                    ' Only the final failure is logged; the earlier ones pass silently.
                    If delcounter = 20 Then
                        Dim logger As New ActivityLogger
                        Dim log As New ActivityLogger.LogEntry
                        log.log_datetime = Now
                        log.log_module = StringLookup.GetString(1624672963)
                        log.log_level = LogLevel.CRITICAL
                        log.log_text = StringLookup.GetString(1624743741) & DatabaseHelper.gPrevOrdFile & StringLookup.GetString(1624743710) & ex.Message
                        logger.WriteEntry(log)
                    Else
                        System.Threading.Thread.Sleep(10000)
                    End If
                End Try
                ' After the logged twentieth failure the counter reaches 21, which ends the loop.
                delcounter += 1
            Loop Until delcounter > 20
        End If
    End Sub

    ''' <summary>
    ''' Applies the same retry rule as DeletePrimaryFile to DatabaseHelper.gOrdFile and logs under
    ''' its own module name.
    ''' </summary>
    Sub DeleteSecondaryFile()
        If System.IO.File.Exists(DatabaseHelper.gOrdFile) Then
            Dim delcounter As Integer = 1
            Do
                Try
                    System.IO.File.Delete(DatabaseHelper.gOrdFile)
                    Exit Do
                Catch ex As Exception
                    If delcounter = 20 Then
                        Dim logger As New ActivityLogger
                        Dim log As New ActivityLogger.LogEntry
                        log.log_datetime = Now
                        log.log_module = StringLookup.GetString(1624672928)
                        log.log_level = LogLevel.CRITICAL
                        log.log_text = StringLookup.GetString(1624743741) & DatabaseHelper.gOrdFile & StringLookup.GetString(1624743710) & ex.Message
                        logger.WriteEntry(log)
                    Else
                        System.Threading.Thread.Sleep(10000)
                    End If
                End Try
                delcounter += 1
            Loop Until delcounter > 20
        End If
    End Sub

    ''' <summary>
    ''' Keeps each character that IsNumeric accepts, in order, and returns at most the last ten. For
    ''' example, AB-12345678901 collects 12345678901 and returns 2345678901.
    ''' </summary>
    Function ExtractDigits(ByVal ordno As String) As String
        Dim tlen As Integer = Len(ordno)
        Dim tstr As String = Nothing
        Dim tmpstr As String = Nothing
        Dim i As Integer
        For i = 1 To tlen
            tstr = Mid(ordno, i, 1)
            If IsNumeric(tstr) Then
                tmpstr &= tstr
            End If
        Next
        Return Right(tmpstr, 10)
    End Function

    ''' <summary>
    ''' Counts matching records with a scalar query on ordnum and reports whether any exist. A
    ''' non-zero count returns True and also sets DatabaseHelper.HadError, so an existing record is
    ''' flagged the same way as an error. A failed query sets the count to 1, so errors also return
    ''' True.
    ''' </summary>
    Function RecordExists(ByVal ordnum As String) As Boolean
        Dim log As ActivityLogger.LogEntry
        Dim eventsconnection As SqlConnection
        Dim command As SqlCommand
        Dim coproord As Integer
        Dim exists As Boolean
        Dim logger As New ActivityLogger
        log = New ActivityLogger.LogEntry
        log.log_datetime = Now
        log.log_module = StringLookup.GetString(1624672898)
        coproord = 0

        eventsconnection = New SqlConnection(DatabaseHelper.BuildConnectionString())
        command = New SqlCommand
        command.Parameters.AddWithValue(StringLookup.GetString(1624673957), ordnum)
        command.Connection = eventsconnection
        command.CommandText = StringLookup.GetString(1624672631)
        Try
            eventsconnection.Open()
            ' A query returning no row gives Nothing, which CInt turns into 0, so it counts as not
            ' found.
            coproord = CInt(command.ExecuteScalar())
            eventsconnection.Close()
        Catch ex As Exception
            eventsconnection.Close()
            log.log_datetime = Now
            log.log_level = LogLevel.CRITICAL
            log.log_text = ex.Message
            logger.WriteEntry(log)
            DatabaseHelper.HadError = True
            coproord = 1
        End Try
        command.Dispose()
        eventsconnection.Dispose()
        If coproord = 0 Then
            exists = False
        Else
            DatabaseHelper.HadError = True
            exists = True
        End If
        Return exists
    End Function

End Module
