' Runs SQL Server queries for single records, and every public function opens its own connection
' from BuildConnectionString, runs one command and closes it again. Each command's text is joined
' from StringLookup.xm pieces around Config.bac(), and the key or record id is passed as a named
' parameter. GetRecordTable and GetRecordTableVariant read one row set and turn up to two of its
' fields into a two-column DataTable. The remaining functions return a count, a flag, a DataSet or
' a single string. Failures are caught inside each function and turned into a default result (0,
' False, Nothing or an empty table), some of them with an ActivityLogger entry.
Imports System.Data.SqlClient

Partial Module DatabaseHelper
    ''' <summary>
    ''' Returns a two-column table holding at most two rows, built from one record read by its id;
    ''' on any failure it returns the table as far as it got, often with no rows.
    ''' </summary>
    Public Function GetRecordTable(ByVal recordId As Long) As DataTable
        Dim reader As SqlDataReader

        'Local variables
        Dim firstValue As String = Nothing
        Dim secondValue As String = Nothing
        Dim row As DataRow

        ' The table's name and both column names come from the lookup, and the same two column
        ' keys are used again when rows are added, so they must stay in step.
        Dim table As New DataTable(StringLookup.xm(1624734709))
        table.Columns.Add(StringLookup.xm(1624751001))
        table.Columns.Add(StringLookup.xm(1624734682))

        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        command.Connection = connection
        ' recordId goes in as a parameter, and the command text must use the same parameter name
        ' that the lookup returns.
        command.Parameters.AddWithValue(StringLookup.xm(1624754270), recordId)
        ' Only the closing piece of the text differs from GetRecordTableVariant, so the two
        ' functions run different queries over the same parameter.
        command.CommandText = StringLookup.xm(1624688296) & Config.bac() & StringLookup.xm(1624688120)

        Try
            connection.Open()
            reader = command.ExecuteReader
            With reader
                ' Every row goes through the loop, and each pass overwrites firstValue and
                ' secondValue, so when several rows come back only the last row's values are kept.
                While .Read()
                    'Get fields
                    Try
                        reader(StringLookup.xm(1624756822)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756807)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756788)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756773)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756746)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756908)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756892)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624736065)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756876)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756604)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        ' If this column is missing or cannot be read, the catch resets firstValue
                        ' to Nothing, which also drops any value kept from an earlier row.
                        firstValue = reader(StringLookup.xm(1624757146)).ToString()
                    Catch ex As Exception
                        firstValue = Nothing
                    End Try
                    Try
                        reader(StringLookup.xm(1624737036)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624757129)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756860)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756835)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        ' Works like firstValue: a failed read sets secondValue to Nothing for
                        ' this row.
                        secondValue = reader(StringLookup.xm(1624756987)).ToString()
                    Catch ex As Exception
                        secondValue = Nothing
                    End Try
                    Try
                        reader(StringLookup.xm(1624756968)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756953)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756942)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756927)).ToString()
                    Catch ex As Exception

                    End Try
                End While
            End With
            ' The connection is closed before the rows are built, and building them needs only the
            ' two local strings.
            connection.Close()
            ' Len returns 0 for both Nothing and "", so a missing, failed or empty value adds no
            ' row; for example, firstValue = "" adds nothing, while "A1" adds one row.
            If Len(firstValue) > 0 Then
                ' A row is added only when Config.baa() matches one of two lookup values; if it
                ' matches neither, the table stays empty even when both values were read.
                If Config.baa() = StringLookup.xm(1624688067) Or Config.baa() = StringLookup.xm(1624688041) Then
                    row = table.NewRow
                    ' Each row pairs a fixed label from the lookup with the read value, so at most
                    ' two rows come out, in the order firstValue then secondValue.
                    row(StringLookup.xm(1624751001)) = StringLookup.xm(1624688023)
                    row(StringLookup.xm(1624734682)) = firstValue
                    table.Rows.Add(row)
                End If

            End If
            If Len(secondValue) > 0 Then
                If Config.baa() = StringLookup.xm(1624688067) Or Config.baa() = StringLookup.xm(1624688041) Then
                    row = table.NewRow
                    row(StringLookup.xm(1624751001)) = StringLookup.xm(1624688006)
                    row(StringLookup.xm(1624734682)) = secondValue
                    table.Rows.Add(row)
                End If

            End If
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            ' This lookup string marks the log entry as coming from GetRecordTable; the variant
            ' uses a different one.
            entry.SetValue(StringLookup.xm(1624687714))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return table

    End Function
    ''' <summary>
    ''' Same steps and result shape as GetRecordTable; only the query's closing text and the log
    ''' source string differ.
    ''' </summary>
    Public Function GetRecordTableVariant(ByVal recordId As Long) As DataTable
        Dim reader As SqlDataReader

        'Local variables
        Dim firstValue As String = Nothing
        Dim secondValue As String = Nothing
        Dim row As DataRow

        Dim table As New DataTable(StringLookup.xm(1624734709))
        table.Columns.Add(StringLookup.xm(1624751001))
        table.Columns.Add(StringLookup.xm(1624734682))

        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        command.Connection = connection
        command.Parameters.AddWithValue(StringLookup.xm(1624754270), recordId)
        ' The closing piece here differs from the one in GetRecordTable, so this query may pick
        ' different rows for the same id.
        command.CommandText = StringLookup.xm(1624688296) & Config.bac() & StringLookup.xm(1624687681)

        Try
            connection.Open()
            reader = command.ExecuteReader
            With reader
                While .Read()
                    'Get fields
                    Try
                        reader(StringLookup.xm(1624756822)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756807)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756788)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756773)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756746)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756908)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756892)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624736065)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756876)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756604)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        firstValue = reader(StringLookup.xm(1624757146)).ToString()
                    Catch ex As Exception
                        firstValue = Nothing
                    End Try
                    Try
                        reader(StringLookup.xm(1624737036)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624757129)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756860)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756835)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        secondValue = reader(StringLookup.xm(1624756987)).ToString()
                    Catch ex As Exception
                        secondValue = Nothing
                    End Try
                    Try
                        reader(StringLookup.xm(1624756968)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756953)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756942)).ToString()
                    Catch ex As Exception

                    End Try
                    Try
                        reader(StringLookup.xm(1624756927)).ToString()
                    Catch ex As Exception

                    End Try
                End While
            End With
            connection.Close()
            If Len(firstValue) > 0 Then
                If Config.baa() = StringLookup.xm(1624688067) Or Config.baa() = StringLookup.xm(1624688041) Then
                    row = table.NewRow
                    row(StringLookup.xm(1624751001)) = StringLookup.xm(1624688023)
                    row(StringLookup.xm(1624734682)) = firstValue
                    table.Rows.Add(row)
                End If

            End If
            If Len(secondValue) > 0 Then
                If Config.baa() = StringLookup.xm(1624688067) Or Config.baa() = StringLookup.xm(1624688041) Then
                    row = table.NewRow
                    row(StringLookup.xm(1624751001)) = StringLookup.xm(1624688006)
                    row(StringLookup.xm(1624734682)) = secondValue
                    table.Rows.Add(row)
                End If

            End If
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            ' Its own source string lets log readers tell a failure here apart from one in
            ' GetRecordTable.
            entry.SetValue(StringLookup.xm(1624687625))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return table

    End Function
    ''' <summary>
    ''' Returns True when the scalar query gives a nonzero count for key, and False on zero or on
    ''' any failure.
    ''' </summary>
    Public Function HasRecord(ByVal key As String) As Boolean

        'Check if item exists
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim count As Integer = 0
        command.Connection = connection
        command.CommandText = StringLookup.xm(1624690608) & Config.bac() & StringLookup.xm(1624687841)

        ' Shares its parameter name with CountByColumn, GetScalarString and SetLastUpdate, so
        ' their command texts must all use that same name.
        command.Parameters.AddWithValue(StringLookup.xm(1624680636), key)

        Try
            connection.Open()
            ' The scalar result is converted to Integer; a null result becomes 0, and a value that
            ' cannot be converted throws, which the catch also turns into 0.
            count = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            count = 0
            connection.Close()
        End Try
        ' Only exactly zero gives False, so any other value, even a negative one, gives True;
        ' IsRegistered and IsActive need a value greater than zero instead.
        If count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Counts rows for key with the given column joined into the command text; a failure returns 0,
    ''' so a caller cannot tell a failure from a real count of zero.
    ''' </summary>
    Public Function CountByColumn(ByVal key As String, ByVal columnName As String) As Integer
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim count As Integer = 0
        command.Connection = connection
        ' columnName is joined straight into the SQL text, while key travels as a parameter.
        command.CommandText = StringLookup.xm(1624687780) & columnName & StringLookup.xm(1624687767) & Config.bac() & StringLookup.xm(1624690149)
        command.Parameters.AddWithValue(StringLookup.xm(1624680636), key)

        Try
            connection.Open()
            count = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            count = 0
            connection.Close()
        End Try
        Return count
    End Function
    ''' <summary>
    ''' Runs the command with key and lastUpdate, and returns True when the scalar result is
    ''' nonzero; a failure is logged as ERRORS and returns False.
    ''' </summary>
    Public Function SetLastUpdate(ByVal key As String, ByVal lastUpdate As Date) As Boolean

        'Check if item exists
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim count As Integer
        command.Connection = connection
        command.Parameters.AddWithValue(StringLookup.xm(1624680636), key)
        command.Parameters.AddWithValue(StringLookup.xm(1624704346), lastUpdate)
        ' The text begins with the same lookup piece as in IsRegistered and IsActive, followed by
        ' Config.bac() and this function's own ending.
        command.CommandText = StringLookup.xm(1624743446) & Config.bac() & StringLookup.xm(1624687751)

        Try
            connection.Open()
            ' The result of ExecuteScalar decides success, so the command text must itself return
            ' a value; a null result counts as 0, which means False.
            count = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            count = 0
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue(StringLookup.xm(1624687400))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        ' A zero count returns False with no further log entry; only a nonzero count writes the
        ' INFORMATIONAL entry below.
        If count = 0 Then
            Return False
        Else
            Dim infoLogger As New ActivityLogger
            Dim infoEntry As New ActivityLogger.LogEntry
            infoEntry.SetValue(Now)
            infoEntry.SetValue(LogLevel.INFORMATIONAL)
            infoEntry.SetValue(StringLookup.xm(1624687400))
            ' Both log entries here use the same source string, and this message adds key between
            ' two lookup pieces so the entry shows which item it concerns.
            infoEntry.SetMessage(StringLookup.xm(1624690042) & key & StringLookup.xm(1624671637))
            infoLogger.WriteEntry(infoEntry)
            Return True
        End If
    End Function
    ''' <summary>
    ''' Returns True only when the scalar count for key is greater than zero; a failure is logged
    ''' and counts as 0, so it returns False.
    ''' </summary>
    Public Function IsRegistered(ByVal key As String) As Boolean
        'Check if item exists
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim count As Integer = 0
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        command.Connection = connection
        command.CommandText = StringLookup.xm(1624743446) & Config.bac() & StringLookup.xm(1624687383)

        ' This parameter name differs from the one HasRecord uses, and it must match what this
        ' command text expects.
        command.Parameters.AddWithValue(StringLookup.xm(1624687579), key)

        Try
            connection.Open()
            count = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            count = 0
            connection.Close()
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue(StringLookup.xm(1624687573))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Dim result As Boolean
        ' Unlike HasRecord's test, a negative count gives False here; for example, -1 returns
        ' False, while 2 returns True.
        If count > 0 Then
            result = True
        Else
            result = False
        End If
        Return result


    End Function
    ''' <summary>
    ''' Built like IsRegistered with the same parameter name; only the query's closing text and the
    ''' log source string differ.
    ''' </summary>
    Public Function IsActive(ByVal key As String) As Boolean
        'Check if item exists
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim count As Integer = 0
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        command.Connection = connection
        command.CommandText = StringLookup.xm(1624743446) & Config.bac() & StringLookup.xm(1624687539)

        command.Parameters.AddWithValue(StringLookup.xm(1624687579), key)

        Try
            connection.Open()
            count = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            count = 0
            connection.Close()
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue(StringLookup.xm(1624687492))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Dim result As Boolean
        If count > 0 Then
            result = True
        Else
            result = False
        End If
        Return result
    End Function
    ''' <summary>
    ''' Fills a DataSet through a data adapter, with server and database names from Config joined
    ''' into the text; on failure it logs and returns whatever DataSet it holds, possibly an empty
    ''' one.
    ''' </summary>
    Public Function GetDataSet(ByVal key As String) As DataSet
        ' Config.SourceServer() and Config.SourceDatabase() go into the SQL text itself, so the
        ' query can name objects outside the connection's own database.
        Dim sql As String = StringLookup.xm(1624687780) & Config.SourceServer() & StringLookup.xm(1624687204) & Config.SourceDatabase() & StringLookup.xm(1624687186) & Config.bac() & StringLookup.xm(1624687181)
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim adapter As New SqlDataAdapter(sql, connection)
        Dim result As New DataSet

        ' This parameter name is unlike the ones the other functions use, so it must match this
        ' command text's own placeholder.
        adapter.SelectCommand.Parameters.AddWithValue(StringLookup.xm(1624741760), key)
        Try
            ' Fill opens and closes the connection itself when it is given a closed one, which is
            ' why no Open or Close appears here; the rows go into a table named from the lookup.
            adapter.Fill(result, StringLookup.xm(1624687122))
        Catch ex As Exception
            Dim logger As New ActivityLogger
            Dim entry As New ActivityLogger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue(StringLookup.xm(1624687106))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try
        Return result

    End Function
    ''' <summary>
    ''' Returns the single value of columnName for key as a string, or Nothing when no row is found
    ''' or anything fails.
    ''' </summary>
    Public Function GetScalarString(ByVal key As String, ByVal columnName As String) As String
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand
        Dim value As String = Nothing
        command.Connection = connection
        command.CommandText = StringLookup.xm(1624680300) & columnName & StringLookup.xm(1624680286) & Config.bac() & StringLookup.xm(1624687349)
        command.Parameters.AddWithValue(StringLookup.xm(1624680636), key)

        Try
            connection.Open()
            ' A null result gives Nothing, and a database null or a failed conversion to String
            ' throws, which the catch below also turns into Nothing.
            value = command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            value = Nothing
            connection.Close()
        End Try
        Return value
    End Function

End Module
