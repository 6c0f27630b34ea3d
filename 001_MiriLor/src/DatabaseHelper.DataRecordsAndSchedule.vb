' Database and scheduling helpers in one shared module. Every database method builds a fresh
' SqlConnection from BuildConnectionString, runs a single command, and on an exception writes an
' ActivityLogger entry instead of letting the exception reach the caller. Parameter names and most
' SQL text come from StringLookup.GetString, with Config.DPDataSource spliced into several command
' texts. Failures show up as Nothing, zero or False results, and the two stored-procedure runners
' also set the shared HadError flag. The scheduling part checks whether the repository's XML file
' exists, whether it is the midnight hour, and whether the current time lies inside the configured
' daily window.
Imports System.Data.SqlClient

Partial Module DatabaseHelper
    ''' <summary>
    ''' Set to True by ExecuteProcedure and ExecuteProcedureAudited when their command fails. No
    ''' method here sets it back to False, so once set it stays True for the life of the module
    ''' until other code clears it.
    ''' </summary>
    Public HadError As Boolean

    ''' <summary>
    ''' Reads every row returned for key into one DataRecord. Each row is 30 columns in five groups
    ''' of six, each group a string column followed by five decimal columns (0 to 5, 6 to 11, and so
    ''' on up to 24 to 29). If several rows come back, each later row overwrites the earlier values,
    ''' so the last row wins. With no rows, the freshly constructed DataRecord is returned
    ''' unchanged.
    ''' </summary>
    Public Function LoadRecordsByKey(ByVal key As String) As DataRecord
        Dim record As DataRecord
        Dim reader As SqlDataReader
        Dim entry As ActivityLogger.LogEntry
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand()
        record = New DataRecord()
        command.Connection = connection
        ' Only the key is passed as a parameter. The table part of the command text is built by
        ' concatenation with Config.DPDataSource.
        command.Parameters.AddWithValue(StringLookup.GetString(1624680636), key)
        command.CommandText = StringLookup.GetString(1624687290) + Config.DPDataSource + StringLookup.GetString(1624687082)
        Try
            connection.Open()
            reader = command.ExecuteReader()
            ' Each column read has its own Try. A null or wrongly typed value in one column
            ' therefore becomes Nothing (string columns) or 0D (decimal columns) without stopping
            ' the rest of the row.
            While reader.Read()
                Try
                    record.SetColumn01(reader.GetString(0))
                Catch ex As Exception
                    record.SetColumn01(CStr(Nothing))
                End Try
                Try
                    record.SetColumn01(reader.GetDecimal(1))
                Catch ex As Exception
                    record.SetColumn01(0D)
                End Try
                Try
                    record.SetColumn02(reader.GetDecimal(2))
                Catch ex As Exception
                    record.SetColumn02(0D)
                End Try
                Try
                    record.SetColumn03(reader.GetDecimal(3))
                Catch ex As Exception
                    record.SetColumn03(0D)
                End Try
                Try
                    record.SetColumn04(reader.GetDecimal(4))
                Catch ex As Exception
                    record.SetColumn04(0D)
                End Try
                Try
                    record.SetColumn05(reader.GetDecimal(5))
                Catch ex As Exception
                    record.SetColumn05(0D)
                End Try
                Try
                    record.SetColumn02(reader.GetString(6))
                Catch ex As Exception
                    record.SetColumn02(CStr(Nothing))
                End Try
                Try
                    record.SetColumn06(reader.GetDecimal(7))
                Catch ex As Exception
                    record.SetColumn06(0D)
                End Try
                Try
                    record.SetColumn07(reader.GetDecimal(8))
                Catch ex As Exception
                    record.SetColumn07(0D)
                End Try
                Try
                    record.SetColumn08(reader.GetDecimal(9))
                Catch ex As Exception
                    record.SetColumn08(0D)
                End Try
                Try
                    record.SetColumn09(reader.GetDecimal(10))
                Catch ex As Exception
                    record.SetColumn09(0D)
                End Try
                Try
                    record.SetColumn10(reader.GetDecimal(11))
                Catch ex As Exception
                    record.SetColumn10(0D)
                End Try
                Try
                    record.SetColumn03(reader.GetString(12))
                Catch ex As Exception
                    record.SetColumn03(CStr(Nothing))
                End Try
                Try
                    record.SetColumn11(reader.GetDecimal(13))
                Catch ex As Exception
                    record.SetColumn11(0D)
                End Try
                Try
                    record.SetColumn12(reader.GetDecimal(14))
                Catch ex As Exception
                    record.SetColumn12(0D)
                End Try
                Try
                    record.SetColumn13(reader.GetDecimal(15))
                Catch ex As Exception
                    record.SetColumn13(0D)
                End Try
                Try
                    record.SetColumn14(reader.GetDecimal(16))
                Catch ex As Exception
                    record.SetColumn14(0D)
                End Try
                Try
                    record.SetColumn15(reader.GetDecimal(17))
                Catch ex As Exception
                    record.SetColumn15(0D)
                End Try
                Try
                    record.SetColumn04(reader.GetString(18))
                Catch ex As Exception
                    record.SetColumn04(CStr(Nothing))
                End Try
                Try
                    record.SetColumn16(reader.GetDecimal(19))
                Catch ex As Exception
                    record.SetColumn16(0D)
                End Try
                Try
                    record.SetColumn17(reader.GetDecimal(20))
                Catch ex As Exception
                    record.SetColumn17(0D)
                End Try
                Try
                    record.SetColumn18(reader.GetDecimal(21))
                Catch ex As Exception
                    record.SetColumn18(0D)
                End Try
                Try
                    record.SetColumn19(reader.GetDecimal(22))
                Catch ex As Exception
                    record.SetColumn19(0D)
                End Try
                Try
                    record.SetColumn20(reader.GetDecimal(23))
                Catch ex As Exception
                    record.SetColumn20(0D)
                End Try
                Try
                    record.SetColumn05(reader.GetString(24))
                Catch ex As Exception
                    record.SetColumn05(CStr(Nothing))
                End Try
                Try
                    record.SetColumn21(reader.GetDecimal(25))
                Catch ex As Exception
                    record.SetColumn21(0D)
                End Try
                Try
                    record.SetColumn22(reader.GetDecimal(26))
                Catch ex As Exception
                    record.SetColumn22(0D)
                End Try
                Try
                    record.SetColumn23(reader.GetDecimal(27))
                Catch ex As Exception
                    record.SetColumn23(0D)
                End Try
                Try
                    record.SetColumn24(reader.GetDecimal(28))
                Catch ex As Exception
                    record.SetColumn24(0D)
                End Try
                Try
                    record.SetColumn25(reader.GetDecimal(29))
                Catch ex As Exception
                    record.SetColumn25(0D)
                End Try
            End While
            ' Only the local reference is dropped here; the reader is not closed before
            ' connection.Close.
            reader = Nothing
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger()
            entry = New ActivityLogger.LogEntry()
            entry.Add(Now)
            entry.Add(LogLevel.CRITICAL)
            entry.Add(StringLookup.GetString(1624687035))
            entry.AddMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return record
    End Function

    ''' <summary>
    ''' Returns how many of the three arguments are non-empty, from 0 to 3. An argument counts when
    ''' its length is above zero and it differs from one lookup value that is treated as empty.
    ''' Len(Nothing) is 0, so a Nothing argument never counts. For example, "A", "" and Nothing give
    ''' 1.
    ''' </summary>
    Public Function CountNonEmpty(ByVal first As String, ByVal second As String, ByVal third As String) As Integer
        Dim count As Integer = 0
        ' And is not short-circuiting, so the comparison runs even for an empty argument. VB
        ' string comparison treats Nothing as an empty string here, so no exception arises.
        If Len(first) > 0 And first <> StringLookup.GetString(1624675020) Then
            count += 1
        End If
        If Len(second) > 0 And second <> StringLookup.GetString(1624675020) Then
            count += 1
        End If
        If Len(third) > 0 And third <> StringLookup.GetString(1624675020) Then
            count += 1
        End If
        Return count
    End Function

    ''' <summary>
    ''' Inserts one row from the fourteen arguments and returns the single value the command yields,
    ''' converted to String. The connection is opened only inside the Try, so an open failure, a
    ''' query failure or a failed conversion all end as Nothing and an ERRORS log entry.
    ''' </summary>
    Public Function InsertRecordAndGetId(ByVal recordId As Long, ByVal recordType As Integer, ByVal code As String, ByVal uniqueId As Guid, ByVal recordDate As DateTime, ByVal value1 As String, ByVal value2 As String, ByVal value3 As String, ByVal value4 As String, ByVal value5 As String, ByVal value6 As String, ByVal value7 As String, ByVal value8 As String, ByVal value9 As String) As String
        Dim command As SqlCommand
        Dim entry As ActivityLogger.LogEntry
        Dim connection As New SqlConnection(BuildConnectionString())
        command = New SqlCommand()
        Dim result As String = Nothing
        command.Connection = connection
        ' The table name is concatenated into the command text, while every value below travels as
        ' a typed parameter whose type AddWithValue infers from the argument.
        command.CommandText = StringLookup.GetString(1624755913) + Config.DPDataSource + StringLookup.GetString(1624687011)
        command.Parameters.AddWithValue(StringLookup.GetString(1624754270), recordId)
        command.Parameters.AddWithValue(StringLookup.GetString(1624686739), recordType)
        command.Parameters.AddWithValue(StringLookup.GetString(1624686721), code)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702832), uniqueId)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702816), recordDate)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702803), value1)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702790), value2)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702773), value3)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702744), value4)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702735), value5)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702961), value6)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702938), value7)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702921), value8)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702906), value9)
        Try
            connection.Open()
            ' ExecuteScalar returns only the first column of the first row, so the command text
            ' must place the wanted identifier there.
            result = CStr(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            result = Nothing
            connection.Close()
            Dim logger As New ActivityLogger()
            entry = New ActivityLogger.LogEntry()
            entry.Add(Now)
            entry.Add(LogLevel.ERRORS)
            entry.Add(StringLookup.GetString(1624702891))
            entry.AddMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns the text up to, but not including, the first occurrence of a lookup delimiter. If
    ''' the delimiter never appears, the whole text comes back; Nothing or an empty string gives an
    ''' empty result.
    ''' </summary>
    Public Function ReadUntilDelimiter(ByVal text As String) As String
        Dim length As Integer = Len(text)
        Dim result As String = String.Empty
        Dim character As String = String.Empty
        Dim index As Integer = 0
        ' Mid is 1-based, so the loop runs from 1 to Len(text), taking one character at a time.
        For index = 1 To length
            character = Mid(text, index, 1)
            ' Exit For stops before the delimiter is appended, which keeps it out of the result.
            If character = StringLookup.GetString(1624752464) Then
                Exit For
            End If
            result += character
        Next
        Return result
    End Function

    ''' <summary>
    ''' Writes one row holding key, the current time and a fixed lookup value. Errors are logged at
    ''' EVENTS level and swallowed, so callers never learn whether the write happened.
    ''' </summary>
    Public Sub LogTimestampedEvent(ByVal key As String)
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand()
        command.Connection = connection
        command.Parameters.AddWithValue(StringLookup.GetString(1624680636), key)
        ' Now is taken when the parameter is added, so the stored time is the local clock at call
        ' time, not the time the server runs the statement.
        command.Parameters.AddWithValue(StringLookup.GetString(1624702868), Now)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702588), StringLookup.GetString(1624743808))
        command.CommandText = StringLookup.GetString(1624767506) + Config.DPDataSource + StringLookup.GetString(1624702554)
        Try
            connection.Open()
            command.ExecuteNonQuery()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger()
            Dim entry As New ActivityLogger.LogEntry()
            entry.Add(Now)
            entry.Add(LogLevel.EVENTS)
            entry.Add(StringLookup.GetString(1624702685))
            entry.AddMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
    End Sub

    ''' <summary>
    ''' Stores a key and value pair with the current local time. Unlike LogTimestampedEvent, its
    ''' command text is a single lookup string with no Config.DPDataSource part.
    ''' </summary>
    Public Sub LogKeyedEvent(ByVal key As String, ByVal value As String)
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand()
        command.Connection = connection
        command.Parameters.AddWithValue(StringLookup.GetString(1624756532), key)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702649), value)
        command.Parameters.AddWithValue(StringLookup.GetString(1624702625), Now)
        ' Because the full statement comes from the lookup, the target here does not change with
        ' Config.DPDataSource.
        command.CommandText = StringLookup.GetString(1624702601)
        Try
            connection.Open()
            command.ExecuteNonQuery()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger()
            Dim entry As New ActivityLogger.LogEntry()
            entry.Add(Now)
            entry.Add(LogLevel.EVENTS)
            entry.Add(StringLookup.GetString(1624702209))
            entry.AddMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a stored procedure whose name is procedureName wrapped in a lookup prefix and suffix.
    ''' It passes three explicitly typed inputs: recordId as BigInt, code as VarChar and flag as
    ''' Bit. Success is logged as INFORMATIONAL with the procedure name and recordId. Failure sets
    ''' HadError and is logged as CRITICAL.
    ''' </summary>
    Public Sub ExecuteProcedure(ByVal procedureName As String, ByVal recordId As Long, ByVal code As String, ByVal flag As Boolean)
        Dim logger As New ActivityLogger()
        Dim entry As New ActivityLogger.LogEntry()
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand(StringLookup.GetString(1624702446) + procedureName + StringLookup.GetString(1624689611), connection)
        ' With CommandType.StoredProcedure, the command text must be just the procedure name, so
        ' the prefix and suffix have to produce a valid name.
        command.CommandType = CommandType.StoredProcedure
        Dim idParameter As SqlParameter = command.Parameters.AddWithValue(StringLookup.GetString(1624702420), recordId)
        idParameter.Direction = ParameterDirection.Input
        ' Setting SqlDbType after AddWithValue replaces the inferred type, so recordId is sent as
        ' a 64-bit integer whatever AddWithValue chose.
        idParameter.SqlDbType = SqlDbType.BigInt
        Dim codeParameter As SqlParameter = command.Parameters.AddWithValue(StringLookup.GetString(1624702401), code)
        codeParameter.Direction = ParameterDirection.Input
        codeParameter.SqlDbType = SqlDbType.VarChar
        Dim flagParameter As SqlParameter = command.Parameters.AddWithValue(StringLookup.GetString(1624743416), flag)
        flagParameter.Direction = ParameterDirection.Input
        flagParameter.SqlDbType = SqlDbType.Bit
        Try
            connection.Open()
            command.ExecuteNonQuery()
            connection.Close()
            ' The success entry is written only after connection.Close. A failure in the logger
            ' itself would be caught below and would also set HadError.
            entry.Add(Now)
            entry.Add(LogLevel.INFORMATIONAL)
            entry.Add(StringLookup.GetString(1624702390))
            entry.AddMessage(StringLookup.GetString(1624702354) + procedureName + StringLookup.GetString(1624702337) + recordId.ToString() + StringLookup.GetString(1624702066))
            logger.WriteEntry(entry)
        Catch ex As Exception
            HadError = True
            connection.Close()
            entry.Add(Now)
            entry.Add(LogLevel.CRITICAL)
            entry.Add(StringLookup.GetString(1624702390))
            entry.AddMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
    End Sub

    ''' <summary>
    ''' Reports whether a count query finds a name formed from a lookup prefix plus key. The prefix
    ''' is the same one used in ExecuteProcedure's success message. Any nonzero count returns True.
    ''' A failed query is logged as ERRORS and returns False, the same result as not found.
    ''' </summary>
    Public Function RecordExists2(ByVal key As String) As Boolean
        Dim entry As ActivityLogger.LogEntry
        Dim connection As SqlConnection
        Dim command As SqlCommand
        Dim logger As New ActivityLogger()
        entry = New ActivityLogger.LogEntry()
        connection = New SqlConnection(BuildConnectionString())
        command = New SqlCommand()
        Dim count As Integer
        Dim lookupName As String = StringLookup.GetString(1624702354) + key
        command.Connection = connection
        command.Parameters.AddWithValue(StringLookup.GetString(1624702051), lookupName)
        command.CommandText = StringLookup.GetString(1624702045)
        Try
            connection.Open()
            ' CInt turns a Nothing scalar into 0. A value CInt cannot convert raises an exception,
            ' which the Catch turns into count 0.
            count = CInt(command.ExecuteScalar())
            connection.Close()
            entry.Add(Now)
            entry.Add(LogLevel.INFORMATIONAL)
            entry.Add(StringLookup.GetString(1624701980))
            entry.AddMessage(StringLookup.GetString(1624702354) + key + StringLookup.GetString(1624702194))
            logger.WriteEntry(entry)
        Catch ex As Exception
            connection.Close()
            count = 0
            entry.Add(Now)
            entry.Add(LogLevel.ERRORS)
            entry.Add(StringLookup.GetString(1624701980))
            entry.AddMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        If count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Same check as RecordExists2, except that the name uses the lookup prefix that
    ''' ExecuteProcedureAudited uses in its success message. The two methods share the parameter
    ''' name and command text, so they differ only in the prefix and the log source text.
    ''' </summary>
    Public Function CheckRecordPresent(ByVal key As String) As Boolean
        Dim entry As ActivityLogger.LogEntry
        Dim connection As SqlConnection
        Dim command As SqlCommand
        Dim logger As New ActivityLogger()
        entry = New ActivityLogger.LogEntry()
        connection = New SqlConnection(BuildConnectionString())
        command = New SqlCommand()
        Dim count As Integer
        Dim lookupName As String = StringLookup.GetString(1624702188) + key
        command.Connection = connection
        command.Parameters.AddWithValue(StringLookup.GetString(1624702051), lookupName)
        command.CommandText = StringLookup.GetString(1624702045)
        Try
            connection.Open()
            count = CInt(command.ExecuteScalar())
            connection.Close()
            entry.Add(Now)
            entry.Add(LogLevel.INFORMATIONAL)
            entry.Add(StringLookup.GetString(1624702162))
            entry.AddMessage(StringLookup.GetString(1624702188) + key + StringLookup.GetString(1624702194))
            logger.WriteEntry(entry)
        Catch ex As Exception
            connection.Close()
            count = 0
            entry.Add(Now)
            entry.Add(LogLevel.ERRORS)
            entry.Add(StringLookup.GetString(1624702162))
            entry.AddMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        If count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Same steps as ExecuteProcedure, but the procedure name takes a different lookup prefix and
    ''' the log entries carry a different source text. A failure here sets the same shared HadError
    ''' flag.
    ''' </summary>
    Public Sub ExecuteProcedureAudited(ByVal procedureName As String, ByVal recordId As Long, ByVal code As String, ByVal flag As Boolean)
        Dim logger As New ActivityLogger()
        Dim entry As New ActivityLogger.LogEntry()
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand(StringLookup.GetString(1624702131) + procedureName + StringLookup.GetString(1624689611), connection)
        command.CommandType = CommandType.StoredProcedure
        Dim idParameter As SqlParameter = command.Parameters.AddWithValue(StringLookup.GetString(1624702420), recordId)
        idParameter.Direction = ParameterDirection.Input
        idParameter.SqlDbType = SqlDbType.BigInt
        Dim codeParameter As SqlParameter = command.Parameters.AddWithValue(StringLookup.GetString(1624702401), code)
        codeParameter.Direction = ParameterDirection.Input
        codeParameter.SqlDbType = SqlDbType.VarChar
        Dim flagParameter As SqlParameter = command.Parameters.AddWithValue(StringLookup.GetString(1624743416), flag)
        flagParameter.Direction = ParameterDirection.Input
        flagParameter.SqlDbType = SqlDbType.Bit
        Try
            connection.Open()
            command.ExecuteNonQuery()
            connection.Close()
            entry.Add(Now)
            entry.Add(LogLevel.INFORMATIONAL)
            entry.Add(StringLookup.GetString(1624702104))
            entry.AddMessage(StringLookup.GetString(1624702188) + procedureName + StringLookup.GetString(1624702337) + recordId.ToString() + StringLookup.GetString(1624702066))
            logger.WriteEntry(entry)
        Catch ex As Exception
            HadError = True
            connection.Close()
            entry.Add(Now)
            entry.Add(LogLevel.CRITICAL)
            entry.Add(StringLookup.GetString(1624702104))
            entry.AddMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
    End Sub

#Region "*** Daily Processing  ***"
    ''' <summary>
    ''' A new LoyaltyRepository is built only to read its XmlPath. The result is True only when
    ''' File.Exists finds a file at that path; a missing or inaccessible path gives False.
    ''' </summary>
    Public Function ConfigFileExists() As Boolean

        If System.IO.File.Exists(New LoyaltyRepository().XmlPath) Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Returns the schedule row or rows for job. On success it returns a filled DataSet, whose
    ''' table is simply empty when no row matches. On failure it returns Nothing, so callers must
    ''' test for Nothing before reading tables.
    ''' </summary>
    Public Function LoadDataSet(ByVal job As String) As DataSet
        Dim client As SqlDataAdapter
        Dim clientData As DataSet
        Dim selectSQL As String
        Dim connection As SqlConnection

        ' Unlike the other methods, this select text is written inline, with Config.DPDataSource
        ' concatenated in twice and only @Job passed as a parameter.
        selectSQL = "select Source_Data_Name" + Config.DPDataSource + ", Time_1, Time_2, Time_3, Time_4, Time_5, Time_6, Time_7, Time_8, Times_9 from " + Config.DPDataSource + " where Job = @Job"

        connection = New SqlConnection(BuildConnectionString())
        client = New SqlDataAdapter(selectSQL, connection)
        clientData = New DataSet
        client.SelectCommand.Parameters.AddWithValue(StringLookup.GetString(1624756532), job)
        Try
            ' Fill opens the closed connection itself and closes it again when done, so no
            ' explicit Open or Close is needed here.
            client.Fill(clientData)
        Catch ex As Exception
            Dim logger As New ActivityLogger()
            Dim entry As New ActivityLogger.LogEntry
            entry.Add(Now)
            entry.Add(LogLevel.ERRORS)
            entry.Add("Error getting daily processing time from database")
            entry.AddMessage(ex.Message)
            logger.WriteEntry(entry)
            clientData = Nothing
        End Try

        Return clientData

    End Function

    ''' <summary>
    ''' True for the whole hour from 00:00 to 00:59 local time, not only at the stroke of midnight.
    ''' </summary>
    Public Function IsMidnight() As Boolean

        ' returns false if the current hour is not midnight

        If Date.Now.Hour = 0 Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Left returns the whole string when it is shorter than two characters, and an empty string
    ''' for Nothing.
    ''' </summary>
    Public Function LeftTwoChars(txt As String) As String
        Return Left(txt, 2)
    End Function
    ''' <summary>
    ''' Right behaves the same way from the end of the string, so for "0930" the two helpers give
    ''' "09" and "30".
    ''' </summary>
    Public Function RightTwoChars(txt As String) As String
        Return Right(txt, 2)
    End Function

    ''' <summary>
    ''' Decides whether the local time lies strictly between the configured start and end. It reads
    ''' both ends as four-digit HHMM strings, so a current time exactly at the start or end counts
    ''' as outside. Any other string length splits wrongly; for example "930" gives hour 93, which
    ''' the DateTime constructor rejects with an exception that is not caught here.
    ''' </summary>
    Public Function IsWithinScheduleWindow() As Boolean

        Dim timeWindowStart, timeWindowEnd As Date
        Dim startHour, startMinute, endHour, endMinute As Integer
        ' extract hour and minutes from the configured window
        startHour = CInt(LeftTwoChars(Config.TimeWindowStart()))
        startMinute = CInt(RightTwoChars(Config.TimeWindowStart()))
        endHour = CInt(LeftTwoChars(Config.TimeWindowEnd()))
        endMinute = CInt(RightTwoChars(Config.TimeWindowEnd()))

        timeWindowStart = New DateTime(Today.Year, Today.Month, Today.Day, startHour, startMinute, 0)
        ' For example, start "2200" and end "0200" give a window from 22:00 today to 02:00
        ' tomorrow, or from 22:00 yesterday to 02:00 today when the current time is before
        ' 02:00. When the hours are equal, the end stays on the same day.
        If endHour < startHour Then ' window ends on the next day
            timeWindowEnd = New DateTime(Today.Year, Today.Month, Today.Day, endHour, endMinute, 0)
            If Now() < timeWindowEnd Then
                timeWindowStart = DateAdd(DateInterval.Day, -1, timeWindowStart)
            Else
                timeWindowEnd = DateAdd(DateInterval.Day, 1, timeWindowEnd)
            End If
        Else
            ' With start "2230" and end "2200", the hours are equal, so the end stays today at
            ' 22:00, before the 22:30 start. No time can satisfy the test below, and the method
            ' always returns False.
            timeWindowEnd = New DateTime(Today.Year, Today.Month, Today.Day, endHour, endMinute, 0)
        End If

        ' With start "0800" and end "1700", a time of 12:00 returns True, while exactly 08:00
        ' returns False because both comparisons are strict.
        If timeWindowStart < Now() And timeWindowEnd > Now() Then  ' if current time is within the time window
            Return True
        Else
            Return False
        End If
    End Function

#End Region

End Module
