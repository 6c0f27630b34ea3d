' Sends each LogEntry to up to three sinks: a SQL LOG table, a remote SOAP service and a per-key
' text file, steered by DataAccess2.Config and DataAccess2.IsDebug. Log is the single entry point,
' while the other public methods check, purge or empty the LOG table or handle the log file.
' VerifyDatabase, PurgeOldLogs and InitializeDatabase report their own failures back through Log.
' Database and web errors are caught and dropped. The log file path is rebuilt into the shared
' DataAccess2.ConfigFilePath each time it is needed.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO

Partial Public NotInheritable Class Logger

    Public Sub New()

    End Sub

    Public Sub Log(ByVal item As LogEntry)
        ' And binds tighter than Or, so an entry passes when its level is at or below the
        ' configured level. When the configured level is NOLOCALLOG, any entry at or below
        ' INFORMATIONAL also passes. This gate covers only the database and web sinks.
        If item.GetLevel() < DataAccess2.Config.GetLogLevel() Or item.GetLevel() = DataAccess2.Config.GetLogLevel() Or DataAccess2.Config.GetLogLevel() = LogLevel.NOLOCALLOG And item.GetLevel() <= LogLevel.INFORMATIONAL Then


            'LOCAL LOG
            If DataAccess2.IsDebug = True And DataAccess2.Config.GetLogLevel() <> LogLevel.CRITICAL Then
                ' Reached only in debug mode with a configured level other than CRITICAL, on top
                ' of the level filter above.
                LogToDatabase(item)
            End If
            'LOG ENABLED
            If DataAccess2.Config.IsRemoteLogEnabled() = True Then
                ' Remote sending depends only on the level filter and the remote-log switch.
                LogToWebService(item)
            End If
        End If

        'LOG DATA
        If DataAccess2.Config.IsFileLogEnabled() = True Then
            ' The file sink sits outside the level filter, so with file logging on, every entry is
            ' appended whatever its level.
            LogToFile(item)
        End If

    End Sub
    'LOG TO FILE
    Private Sub LogToFile(ByVal item As LogEntry)
        ' With key code ABC the path is AssemblyDirectory\logs\ABC_.log. DeleteLogFile and
        ' LogFileExists build the same path.
        DataAccess2.ConfigFilePath = DataAccess2.AssemblyDirectory & "\logs\" & DataAccess2.Config.GetKeyCode() & "_" & ".log"
        Dim contentString As String = "LEVEL{" & item.GetLevel().ToString() & "}" & " DATE{" & item.GetDate().ToString() & "}" & " SOURCE{" & item.GetSource() & "}" & " MESSAGE{" & item.GetMessage() & "}" & vbCrLf
        ' AppendAllText creates the file if it is missing but not the logs folder, and an I/O
        ' error here is not caught.
        System.IO.File.AppendAllText(DataAccess2.ConfigFilePath, contentString)
    End Sub

    'LOG TO WEBSERVICE
    Private Sub LogToWebService(ByVal item As LogEntry)

        Dim oService As BelviLio.MRCPAPIV2.MRCPIAPIV2SoapClient

        Dim oKey As String
        Dim oUserProfile As String

        'instantiate the connector object
        oService = New BelviLio.MRCPAPIV2.MRCPIAPIV2SoapClient

        ' SettingsFilePath is passed as the key argument and the config key code as the user
        ' profile, for both Ping and Logging.
        oKey = DataAccess2.SettingsFilePath
        oUserProfile = DataAccess2.Config.GetKeyCode()

        Dim oItem As BelviLio.MRCPAPIV2.Log = New BelviLio.MRCPAPIV2.Log

        ' The local LogLevel is cast straight to the service enum, so the two are matched by
        ' numeric value.
        oItem.level = CType(item.GetLevel(), BelviLio.MRCPAPIV2.LogLevel)
        oItem.Date = item.GetDate()
        oItem.source = item.GetSource()
        oItem.message = item.GetMessage()

        Dim lresponse As String = Nothing

        'perform ping
        Try

            ' Any exception from Ping leaves lresponse as Nothing, which skips the Logging call.
            lresponse = oService.Ping(oKey, oUserProfile)
        Catch e As System.Exception
            lresponse = Nothing

        End Try

        'call API
        If lresponse = "OK" Then
            ' The entry is sent only when Ping answers exactly "OK", and errors from Logging are
            ' dropped.
            Try

                oService.Logging(oKey, oUserProfile, oItem)

            Catch e As System.Exception

            End Try
        End If

        CloseClient(oService)

    End Sub

    'LOG TO DATABASE
    Private Sub LogToDatabase(ByVal item As LogEntry)

        Dim conn As New SqlConnection(DataAccess2.BuildAlternateConnectionString()) 'make a connection
        Dim cmd As New SqlCommand()

        Dim keyname As String = String.Empty

        '(@LEVEL, @DAT, @SOURCE, @MESSAGE)

        Select Case item.GetLevel()
            ' Maps the level to its text name. A level matching no case leaves keyname empty.
            Case LogLevel.CRITICAL
                keyname = "CRITICAL"
            Case LogLevel.ERRORS
                keyname = "ERRORS"
            Case LogLevel.EVENTS
                keyname = "EVENTS"
            Case LogLevel.INFORMATIONAL
                keyname = "INFORMATIONAL"
            Case LogLevel.DEBUGGING
                keyname = "DEBUGGING"
            Case LogLevel.NOLOCALLOG
                keyname = "NOLOCALLOG"
        End Select
        '**********code send value******************
        cmd.Parameters.AddWithValue("@LEVEL", keyname) 'send variable
        cmd.Parameters.AddWithValue("@DAT", item.GetDate())
        cmd.Parameters.AddWithValue("@SOURCE", item.GetSource())
        ' Only the first 254 characters of the message are stored.
        cmd.Parameters.AddWithValue("@MESSAGE", Left(item.GetMessage(), 254))

        cmd.Connection = conn
        cmd.CommandText = "INSERT INTO [LOG] (LEVEL, DAT, SOURCE, MESSAGE) VALUES (@LEVEL, @DAT, @SOURCE, @MESSAGE) "
        ' Open or execute failures are swallowed, so an unreachable server or missing table loses
        ' the entry silently.
        Try 'try open connection then close connection

            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

        Catch ex As Exception
            conn.Close()
            'something wrong with sql connection
        End Try

        conn.Dispose()
    End Sub

    Public Sub VerifyDatabase()
        Dim oneroller As LogEntry
        ' Closing brackets in the configured table name are doubled so it stays one bracketed
        ' identifier, for example log]x becomes [log]]x].
        Dim sqlquery As String = "SELECT * FROM [" & Replace(DataAccess2.Config.GetLogTableName(), "]", "]]") & "]" 'add table name

        ' Uses BuildConnectionString and the configured table name, while the other database
        ' methods use the alternate connection string and the fixed LOG table.
        Dim conn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlCommand()

        cmd.Connection = conn

        Try

            conn.Open()
            cmd.CommandText = sqlquery
            cmd.ExecuteScalar()
            conn.Close()

        Catch ex As Exception
            conn.Close()

            oneroller = New LogEntry
            oneroller.SetDate(Now())
            oneroller.SetLevel(LogLevel.CRITICAL)
            oneroller.SetSource("**NO SQL SERVER CONNECT FOUND**")
            oneroller.SetMessage(ex.Message)
            ' The failure goes through Log as a CRITICAL entry, so it reaches only the sinks that
            ' the level filter and switches allow.
            Log(oneroller)
        End Try

    End Sub

    Public Sub DeleteLogFile()
        DataAccess2.ConfigFilePath = DataAccess2.AssemblyDirectory & "\logs\" & DataAccess2.Config.GetKeyCode() & "_" & ".log"
        If File.Exists(DataAccess2.ConfigFilePath) Then
            File.Delete(DataAccess2.ConfigFilePath)
        End If
    End Sub

    Public Function LogFileExists() As Boolean
        DataAccess2.ConfigFilePath = DataAccess2.AssemblyDirectory & "\logs\" & DataAccess2.Config.GetKeyCode() & "_" & ".log"
        If File.Exists(DataAccess2.ConfigFilePath) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function TestDatabaseConnection() As Boolean
        Dim conn As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cmd As New SqlCommand()

        cmd.Connection = conn

        Dim sqlquery As String = "SELECT * FROM [LOG]"

        cmd.CommandText = sqlquery

        Dim result As Boolean

        Try

            conn.Open()
            ' ExecuteScalar returns the first column of the first row. An empty table gives
            ' Nothing, which CInt turns into 0, while a value CInt can't convert throws and makes
            ' the result False.
            Dim i As Integer = CInt(cmd.ExecuteScalar())
            conn.Close()

            result = True
        Catch ex As Exception

            conn.Close()
            result = False

        End Try
        ' The outcome is logged at DEBUGGING level whether the test passed or failed.
        Dim logItem As LogEntry = New LogEntry

        logItem.SetDate(Now())
        logItem.SetLevel(LogLevel.DEBUGGING)
        logItem.SetSource("FOUND CORRECT SQL SERVER SETUP")
        logItem.SetMessage(result.ToString())
        Log(logItem)

        Return result

    End Function

    Public Sub PurgeOldLogs()
        Dim daysToWork As Double = -1

        Dim conn As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cmd As New SqlCommand()
        Dim sqlquery As String

        ' The cutoff is midnight one day before today, so a run on day 10 deletes rows dated
        ' before day 9 and keeps days 9 and 10.
        Dim todaysdate As DateTime = DateAdd(DateInterval.Day, daysToWork, Today)

        cmd.Parameters.AddWithValue("@DAT", todaysdate) 'send variable

        cmd.Connection = conn
        sqlquery = "DELETE FROM [LOG] WHERE DAT<@DAT"
        cmd.CommandText = sqlquery

        Try

            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

        Catch ex As Exception

            conn.Close()
            Dim newmessage As New Logger
            Dim hostLogItem As LogEntry

            hostLogItem = New LogEntry
            hostLogItem.SetDate(Now())
            hostLogItem.SetLevel(LogLevel.ERRORS)
            hostLogItem.SetSource("**EXECUTION OF DAY SQL CHECK FAILED**")
            hostLogItem.SetMessage(ex.Message)
            newmessage.Log(hostLogItem)

        End Try

    End Sub

    Public Sub InitializeDatabase()
        Dim conn As New SqlConnection(DataAccess2.BuildAlternateConnectionString()) 'create object
        Dim cmd As New SqlCommand()

        cmd.Connection = conn

        ' With no WHERE clause, this removes every row in LOG.
        Dim sqlquery As String = "DELETE FROM [LOG] "

        cmd.CommandText = sqlquery

        Try

            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

        Catch ex As Exception

            conn.Close()
            Dim newmessage As New Logger
            Dim ahost_logitem As LogEntry
            ahost_logitem = New LogEntry
            ahost_logitem.SetDate(Now())
            ahost_logitem.SetLevel(LogLevel.ERRORS)
            ahost_logitem.SetSource("**DELETE ALL SQL REFRESH FAILED**")
            ahost_logitem.SetMessage(ex.Message)
            newmessage.Log(ahost_logitem)
        End Try

    End Sub

    Partial Public NotInheritable Class LogEntry
        ''' <summary>
        ''' Plain holder whose public fields are also reachable through the Get and Set pairs below.
        ''' Nothing is validated.
        ''' </summary>
        Public level As LogLevel
        Public entryDate As DateTime
        Public source As String
        Public message As String
        Public Function GetLevel() As LogLevel
            Return level
        End Function
        Public Sub SetLevel(ByVal item As LogLevel)
            level = item
        End Sub
        Public Function GetDate() As Date
            Return entryDate
        End Function
        Public Sub SetDate(ByVal item As Date)
            entryDate = item
        End Sub
        Public Function GetSource() As String
            Return source
        End Function
        Public Sub SetSource(ByVal item As String)
            source = item
        End Sub
        Public Function GetMessage() As String
            Return message
        End Function
        Public Sub SetMessage(ByVal item As String)
            message = item
        End Sub
    End Class
End Class
