' Writes one startup event to the log, optionally with three record counts read from SQL Server
' for the folder in DataAccess2.BackupFolder. Each count opens its own connection from
' DataAccess2.BuildConnectionString and runs a scalar query built from StringTable.ewh fragments,
' DataAccess2.Config.bwo() and DataAccess2.SchemaName. A failed count is logged separately at
' CRITICAL level and reported as 0, so the startup entry is still written.
Imports System.Data.SqlClient

Friend Module StartupReporter
    ''' <summary>
    ''' Passing True skips all three queries and logs a fixed message instead. The time, level and
    ''' text set afterward are the same either way.
    ''' </summary>
    Public Sub LogStartup(ByVal skipCounts As Boolean)

        Dim isValidCount As Integer = 0
        Dim adCount As Integer = 0
        Dim toAdCount As Integer = 0

        Dim logger As New Logger
        Dim entry As New Logger.LogEntry

        If Not skipCounts Then
            isValidCount = CountIsValidRecords(DataAccess2.BackupFolder)
            adCount = CountAdRecords(DataAccess2.BackupFolder)
            toAdCount = CountToAdRecords(DataAccess2.BackupFolder)

            ' Counts appear in the order CountIsValidRecords, CountAdRecords, CountToAdRecords.
            ' For counts 5, 2 and 0 the message reads fragment, "5", fragment, "2", fragment, "0".
            entry.SetMessage(StringTable.ewh(-1303107631) + isValidCount.ToString() + StringTable.ewh(-1303107663) + adCount.ToString() + StringTable.ewh(-1303107679) + toAdCount.ToString())
        ElseIf skipCounts = True Then
            entry.SetMessage(StringTable.ewh(-1303107694))
        End If

        entry.SetValue(Now)
        entry.SetValue(BelviLio.LogLevel.EVENTS)
        entry.SetValue(StringTable.ewh(-1303107985))

        logger.Log(entry)

    End Sub
    Private Function CountAdRecords(folder As String) As Integer

        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim command As New SqlCommand

        command.Connection = connection

        command.Parameters.AddWithValue(StringTable.ewh(-1303092420), folder)

        ' The folder is sent as a bound parameter, while the config and schema values are
        ' concatenated into the SQL text.
        command.CommandText = StringTable.ewh(-1302925690) + DataAccess2.Config.bwo() + StringTable.ewh(-1302882763) + DataAccess2.Config.bwo() + StringTable.ewh(-1302882806) + DataAccess2.SchemaName + StringTable.ewh(-1303108009)

        Dim result As Integer

        Try
            connection.Open()
            ' A DBNull scalar makes CInt throw, which lands in the Catch and yields 0.
            result = CInt(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            connection.Close()
            result = 0

            Dim errorLogger As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(BelviLio.LogLevel.CRITICAL)
            entry.SetValue(StringTable.ewh(-1303107863))
            entry.SetMessage(ex.Message)
            errorLogger.Log(entry)
        End Try
        Return result
    End Function
    Private Function CountToAdRecords(folder As String) As Integer

        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim command As New SqlCommand
        command.Connection = connection

        command.Parameters.AddWithValue(StringTable.ewh(-1303092420), folder)

        ' Its middle, final and error-text fragments differ from those of the other two counts.
        command.CommandText = StringTable.ewh(-1302925690) + DataAccess2.Config.bwo() + StringTable.ewh(-1303092592) + DataAccess2.Config.bwo() + StringTable.ewh(-1303085326) + DataAccess2.SchemaName + StringTable.ewh(-1303107883)

        Dim result As Integer

        Try
            connection.Open()
            result = CInt(command.ExecuteScalar())
            connection.Close()

        Catch ex As Exception
            connection.Close()
            result = 0

            Dim errorLogger As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(BelviLio.LogLevel.CRITICAL)
            entry.SetValue(StringTable.ewh(-1303108247))
            entry.SetMessage(ex.Message)
            errorLogger.Log(entry)
        End Try

        Return result

    End Function
    Private Function CountIsValidRecords(folder As String) As Integer

        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim command As New SqlCommand
        command.Connection = connection

        command.Parameters.AddWithValue(StringTable.ewh(-1303092420), folder)

        ' Matches CountAdRecords except for the final fragment and reuses its error text, so
        ' failures of these two counts differ only in ex.Message.
        command.CommandText = StringTable.ewh(-1302925690) + DataAccess2.Config.bwo() + StringTable.ewh(-1302882763) + DataAccess2.Config.bwo() + StringTable.ewh(-1302882806) + DataAccess2.SchemaName + StringTable.ewh(-1303108288)

        Dim result As Integer

        Try
            connection.Open()
            result = CInt(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            connection.Close()
            result = 0

            Dim errorLogger As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(BelviLio.LogLevel.CRITICAL)
            entry.SetValue(StringTable.ewh(-1303107863))
            entry.SetMessage(ex.Message)
            errorLogger.Log(entry)
        End Try

        Return result
    End Function

End Module
