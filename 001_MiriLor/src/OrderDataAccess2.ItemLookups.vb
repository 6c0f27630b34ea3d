Imports System.Data.SqlClient
Imports System.Threading

Partial Module OrderDataAccess2
    Public Function LookupStringValue(ByVal key As String) As String
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection

        command.CommandText = StringLookup.GetString(1624650176) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624650146)
        command.Parameters.AddWithValue(StringLookup.GetString(1624741760), key)
        Dim result As String

        Try
            connection.Open()
            result = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            connection.Close()
            result = String.Empty
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry

            entry.SetField(Now())
            entry.SetField(LogLevel.DEBUGGING)
            entry.SetField(StringLookup.GetString(1624649842))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return result

    End Function
    Public Function LookupDecimalValue(ByVal key As String, ByVal filter As String) As Decimal
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection

        Dim result As Decimal
        command.CommandText = StringLookup.GetString(1624680300) & DatabaseHelper.Config.GetSecondaryDatabaseName() &
                    StringLookup.GetString(1624650094) & DatabaseHelper.Config.GetDatabaseName() &
                    StringLookup.GetString(1624650073)
        command.Parameters.AddWithValue(StringLookup.GetString(1624741760), key)
        command.Parameters.AddWithValue(StringLookup.GetString(1624680842), filter)

        Try
            connection.Open()
            result = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            connection.Close()
            result = CDec(0)

            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry

            entry.SetField(Now())
            entry.SetField(LogLevel.ERRORS)
            entry.SetField(StringLookup.GetString(1624649818))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try

        Return result

    End Function
    Public Function LookupTextValue(ByVal key As String) As String
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection

        Dim result As String
        command.CommandText = StringLookup.GetString(1624649801) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624650146)
        command.Parameters.AddWithValue(StringLookup.GetString(1624741760), key)

        Try
            connection.Open()
            result = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            connection.Close()
            result = String.Empty
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry

            entry.SetField(Now())
            entry.SetField(LogLevel.DEBUGGING)
            entry.SetField(StringLookup.GetString(1624649768))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return result
    End Function
    Public Function LookupNameValue(ByVal key As String) As String
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection

        Dim result As String
        command.CommandText = StringLookup.GetString(1624649757) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624650146)
        command.Parameters.AddWithValue(StringLookup.GetString(1624741760), key)

        Try
            connection.Open()
            result = command.ExecuteScalar
            connection.Close()
        Catch ex As System.Exception
            connection.Close()
            result = String.Empty
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry

            entry.SetField(Now())
            entry.SetField(LogLevel.DEBUGGING)
            entry.SetField(StringLookup.GetString(1624649981))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return result
    End Function
    Public Function LookupStringNoLog(ByVal key As String) As String
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection

        Dim result As String
        command.CommandText = StringLookup.GetString(1624649959) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624650146)
        command.Parameters.AddWithValue(StringLookup.GetString(1624741760), key)

        Try
            connection.Open()
            result = command.ExecuteScalar
            connection.Close()
        Catch
            connection.Close()
            result = String.Empty
        End Try
        Return result
    End Function
    Public Function RetryLookupStringValue(ByVal key As String) As String
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        entry.SetField(StringLookup.GetString(1624649925))

        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        Dim result As String = Nothing
        Dim found As Boolean = False
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624649897) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624687181)
        command.Parameters.AddWithValue(StringLookup.GetString(1624741760), key)

        Dim attemptsLeft As Integer = 3

        Do
            Try
                connection.Open()
                result = command.ExecuteScalar
                connection.Close()
                found = True
            Catch sqlEx As SqlException
                connection.Close()
                If sqlEx.Number = -1 Or sqlEx.Number = -2 Or sqlEx.Number = 1205 Then
                    Dim message As String = StringLookup.GetString(1624755193) & sqlEx.Number.ToString & StringLookup.GetString(1624755181) & sqlEx.Message
                    entry.SetField(LogLevel.DEBUGGING)
                    entry.SetField(Now())
                    entry.SetMessage(message)
                    logger.WriteEntry(entry)

                    Thread.Sleep(500)

                    attemptsLeft -= 1
                Else
                    entry.SetField(LogLevel.ERRORS)
                    entry.SetField(Now())
                    entry.SetMessage(sqlEx.Message)
                    logger.WriteEntry(entry)
                    attemptsLeft = 0
                End If
            Catch ex As Exception
                connection.Close()
                result = Nothing
                entry.SetField(LogLevel.ERRORS)
                entry.SetField(Now())
                entry.SetMessage(ex.Message)
                logger.WriteEntry(entry)
                attemptsLeft = 0
            End Try

        Loop While attemptsLeft > 0 And found = False

        Return result

    End Function
    Public Function RetryLookupValue(ByVal key As String) As String
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        entry.SetField(StringLookup.GetString(1624649867))

        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        Dim found As Boolean = False
        Dim result As String = Nothing
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624649597) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624687181)
        command.Parameters.AddWithValue(StringLookup.GetString(1624741760), key)

        Dim attemptsLeft As Integer = 3

        Do
            Try
                connection.Open()
                result = command.ExecuteScalar
                connection.Close()
                found = True
            Catch sqlEx As SqlException
                connection.Close()
                If sqlEx.Number = -1 Or sqlEx.Number = -2 Or sqlEx.Number = 1205 Then
                    Dim message As String = StringLookup.GetString(1624755193) & sqlEx.Number.ToString & StringLookup.GetString(1624755181) & sqlEx.Message
                    entry.SetField(LogLevel.DEBUGGING)
                    entry.SetField(Now())
                    entry.SetMessage(message)
                    logger.WriteEntry(entry)

                    Thread.Sleep(500)

                    attemptsLeft -= 1
                Else
                    entry.SetField(LogLevel.ERRORS)
                    entry.SetField(Now())
                    entry.SetMessage(sqlEx.Message)
                    logger.WriteEntry(entry)
                    attemptsLeft = 0
                End If
            Catch ex As Exception
                connection.Close()
                result = Nothing
                entry.SetField(LogLevel.ERRORS)
                entry.SetField(Now())
                entry.SetMessage(ex.Message)
                logger.WriteEntry(entry)
                attemptsLeft = 0
            End Try

        Loop While attemptsLeft > 0 And found = False

        Return result

    End Function
    Public Function LookupStringValueLogged(ByVal key As String) As String
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection

        Dim result As String
        command.CommandText = StringLookup.GetString(1624649561) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624687181)
        command.Parameters.AddWithValue(StringLookup.GetString(1624741760), key)

        Try
            connection.Open()
            result = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            connection.Close()
            result = String.Empty
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry

            entry.SetField(Now())
            entry.SetField(LogLevel.ERRORS)
            entry.SetField(StringLookup.GetString(1624649529))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return result
    End Function
    Public Function RetryLookupText(ByVal key As String) As String
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        entry.SetField(StringLookup.GetString(1624649517))

        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        Dim found As Boolean = False
        Dim result As String = Nothing
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624649493) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624687181)
        command.Parameters.AddWithValue(StringLookup.GetString(1624741760), key)

        Dim attemptsLeft As Integer = 3

        Do
            Try
                connection.Open()
                result = command.ExecuteScalar
                connection.Close()
                found = True
            Catch sqlEx As SqlException
                connection.Close()
                If sqlEx.Number = -1 Or sqlEx.Number = -2 Or sqlEx.Number = 1205 Then
                    Dim message As String = StringLookup.GetString(1624755193) & sqlEx.Number.ToString & StringLookup.GetString(1624755181) & sqlEx.Message
                    entry.SetField(LogLevel.DEBUGGING)
                    entry.SetField(Now())
                    entry.SetMessage(message)
                    logger.WriteEntry(entry)

                    Thread.Sleep(500)

                    attemptsLeft -= 1
                Else
                    entry.SetField(LogLevel.ERRORS)
                    entry.SetField(Now())
                    entry.SetMessage(sqlEx.Message)
                    logger.WriteEntry(entry)
                    attemptsLeft = 0
                End If
            Catch ex As Exception
                connection.Close()
                result = Nothing
                entry.SetField(LogLevel.ERRORS)
                entry.SetField(Now())
                entry.SetMessage(ex.Message)
                logger.WriteEntry(entry)
                attemptsLeft = 0
            End Try

        Loop While attemptsLeft > 0 And found = False

        Return result
    End Function
    Public Sub InsertOrderRecord(ByVal field1 As String, ByVal field2 As String, ByVal field3 As String, ByVal field4 As String, ByVal field5 As String, ByVal field6 As String, ByVal field7 As String, ByVal field8 As String, ByVal field9 As String, ByVal field10 As String, ByVal field11 As String, ByVal field12 As String, ByVal field13 As String, ByVal field14 As String, ByVal field15 As String)
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        command.Parameters.Add(StringLookup.GetString(1624754270), SqlDbType.BigInt).Value = Val(field1)
        command.Parameters.Add(StringLookup.GetString(1624754248), SqlDbType.Int).Value = Val(field2)
        command.Parameters.Add(StringLookup.GetString(1624649711), SqlDbType.VarChar).Value = field3
        If Len(field4) = 0 Then
            command.Parameters.Add(StringLookup.GetString(1624649683), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringLookup.GetString(1624649683), SqlDbType.VarChar).Value = field4
        End If
        If Len(field5) = 0 Then
            command.Parameters.Add(StringLookup.GetString(1624649670), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringLookup.GetString(1624649670), SqlDbType.VarChar).Value = field5
        End If
        If Len(field6) = 0 Then
            command.Parameters.Add(StringLookup.GetString(1624649643), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringLookup.GetString(1624649643), SqlDbType.VarChar).Value = field6
        End If
        command.Parameters.Add(StringLookup.GetString(1624649628), SqlDbType.VarChar).Value = field7
        command.Parameters.Add(StringLookup.GetString(1624649603), SqlDbType.Int).Value = Val(field8)
        command.Parameters.Add(StringLookup.GetString(1624649333), SqlDbType.VarChar).Value = field9
        command.Parameters.Add(StringLookup.GetString(1624649310), SqlDbType.Int).Value = Val(field10)
        command.Parameters.Add(StringLookup.GetString(1624649292), SqlDbType.Decimal).Value = Val(field11)
        command.Parameters.Add(StringLookup.GetString(1624649276), SqlDbType.Decimal).Value = Val(field12)
        If Len(field13) = 0 Then
            command.Parameters.Add(StringLookup.GetString(1624680601), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringLookup.GetString(1624680601), SqlDbType.VarChar).Value = field13
        End If
        If Len(field14) = 0 Then
            command.Parameters.Add(StringLookup.GetString(1624680590), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringLookup.GetString(1624680590), SqlDbType.VarChar).Value = field14
        End If
        If Len(field15) = 0 Then
            command.Parameters.Add(StringLookup.GetString(1624680319), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringLookup.GetString(1624680319), SqlDbType.VarChar).Value = field15
        End If

        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624755913) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624649260)
        Try
            connection.Open()
            command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            DatabaseHelper.HadError = True
            connection.Close()
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry

            entry.SetField(Now())
            entry.SetField(LogLevel.CRITICAL)
            entry.SetField(StringLookup.GetString(1624648968))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
    End Sub
    Public Sub InsertOrderRecordExtended(ByVal field1 As String, ByVal field2 As String, ByVal field3 As String, ByVal field4 As String, ByVal field5 As String, ByVal field6 As String, ByVal field7 As String, ByVal field8 As String, ByVal field9 As String, ByVal field10 As String, ByVal field11 As String, ByVal field12 As String, ByVal field13 As String, ByVal field14 As String, ByVal field15 As String, ByVal field16 As String)
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        command.Parameters.Add(StringLookup.GetString(1624754270), SqlDbType.BigInt).Value = Val(field1)
        command.Parameters.Add(StringLookup.GetString(1624754248), SqlDbType.Int).Value = Val(field2)
        If Len(field3) = 0 Then
            command.Parameters.Add(StringLookup.GetString(1624680601), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringLookup.GetString(1624680601), SqlDbType.VarChar).Value = field3
        End If
        If Len(field4) = 0 Then
            command.Parameters.Add(StringLookup.GetString(1624680590), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringLookup.GetString(1624680590), SqlDbType.VarChar).Value = field4
        End If
        If Len(field5) = 0 Then
            command.Parameters.Add(StringLookup.GetString(1624680319), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringLookup.GetString(1624680319), SqlDbType.VarChar).Value = field5
        End If
        command.Parameters.Add(StringLookup.GetString(1624651599), SqlDbType.Decimal).Value = Val(field6)
        command.Parameters.Add(StringLookup.GetString(1624651462), SqlDbType.Decimal).Value = Val(field7)
        command.Parameters.Add(StringLookup.GetString(1624651446), SqlDbType.Decimal).Value = Val(field8)
        command.Parameters.Add(StringLookup.GetString(1624651257), SqlDbType.Decimal).Value = Val(field9)
        command.Parameters.Add(StringLookup.GetString(1624650602), SqlDbType.Decimal).Value = Val(field10)
        command.Parameters.Add(StringLookup.GetString(1624650586), SqlDbType.Decimal).Value = Val(field11)
        command.Parameters.Add(StringLookup.GetString(1624650570), SqlDbType.Decimal).Value = Val(field12)
        command.Parameters.Add(StringLookup.GetString(1624650553), SqlDbType.Decimal).Value = Val(field13)
        command.Parameters.Add(StringLookup.GetString(1624650542), SqlDbType.Decimal).Value = Val(field14)
        command.Parameters.Add(StringLookup.GetString(1624650525), SqlDbType.Decimal).Value = Val(field15)
        command.Parameters.Add(StringLookup.GetString(1624650499), SqlDbType.BigInt).Value = Val(field16)

        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624755913) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624649195)
        Try
            connection.Open()
            command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            DatabaseHelper.HadError = True
            connection.Close()
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry

            entry.SetField(Now())
            entry.SetField(LogLevel.CRITICAL)
            entry.SetField(StringLookup.GetString(1624648901))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
    End Sub
    Public Function LookupValueByFilter(ByVal key As String) As String
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        Dim result As String = String.Empty
        command.Connection = connection
        command.CommandText = StringLookup.GetString(1624701882) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624692299) & Replace(key, "'", "''") & StringLookup.GetString(1624767162)

        Try
            connection.Open()
            result = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            connection.Close()
            result = String.Empty
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry

            entry.SetField(Now())
            entry.SetField(LogLevel.CRITICAL)
            entry.SetField(StringLookup.GetString(1624648871))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return result
    End Function
    Public Function LookupErrorValue(ByVal key As String) As String
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection

        Dim result As String
        command.CommandText = StringLookup.GetString(1624642695) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624692299) & Replace(key, "'", "''") & StringLookup.GetString(1624767162)

        Try
            connection.Open()
            result = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            connection.Close()
            result = String.Empty
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry

            entry.SetField(Now())
            entry.SetField(LogLevel.ERRORS)
            entry.SetField(StringLookup.GetString(1624648839))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return result

    End Function
    Public Function LookupErrorText(ByVal key As String) As String
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString)
        Dim command As New SqlCommand
        command.Connection = connection

        Dim result As String
        command.CommandText = StringLookup.GetString(1624648544) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624692299) & Replace(key, "'", "''") & StringLookup.GetString(1624767162)

        Try
            connection.Open()
            result = command.ExecuteScalar
            connection.Close()
        Catch ex As Exception
            connection.Close()
            result = String.Empty
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry

            entry.SetField(Now())
            entry.SetField(LogLevel.ERRORS)
            entry.SetField(StringLookup.GetString(1624648515))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return result

    End Function
End Module
