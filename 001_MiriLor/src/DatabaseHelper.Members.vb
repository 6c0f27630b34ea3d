Imports System.Data.SqlClient
Imports System.IO

Partial Friend Module DatabaseHelper

    ' The program's folder and the files the jobs keep beside it (set by Initialize).
    Public AppPath As String
    Public LogPath As String
    Public ErrorLogPath As String
    Public LockFilePath As String
    Public customersExportWait As String
    Public LocationOfEngineStartupLog As String
    Public gOrdFile As String
    Public gPrevOrdFile As String
    ''' <summary>Folder for the loyalty cache and the CRM export, ending in a separator.</summary>
    Public AssemblyDirectory As String
    ''' <summary>The contact export file.</summary>
    Public ContactExportPath As String
    ''' <summary>The zipped contact export.</summary>
    Public ContactZipPath As String

    ' Values LoadSettings sets.
    Public Password As String
    Public ConnectionString As String
    Public CurrentUserName As String
    Public VersionPrefix As String
    Public LogConnectionAvailable As Boolean

    ' Values the files read and nothing here sets; they stay empty.
    Public RunMode As String
    Public che As String
    ' The MRCPIAPIV2 web key, set by LoadSettings.
    Public cgr As String

    ''' <summary>The character between the segments of a grid item's key (also read as Separator).</summary>
    Public KeySeparator As String = "-"

    Public ReadOnly Property Separator As String
        Get
            Return KeySeparator
        End Get
    End Property

    Public gsComma As String = ","

    ''' <summary>"WIN" on Windows; the platform's name elsewhere.</summary>
    Public ReadOnly Property Platform As String
        Get
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then Return "WIN"
            Return Environment.OSVersion.Platform.ToString()
        End Get
    End Property

    ''' <summary>The loyalty programme cache (also read as ItemCache).</summary>
    Public CachedItems As New CacheItem

    Public ReadOnly Property ItemCache As CacheItem
        Get
            Return CachedItems
        End Get
    End Property

    ''' <summary>The store configurations (ConfigDataSet file).</summary>
    Public myConfigData As New ConfigDataSet

    ''' <summary>The order export's own settings.</summary>
    Public SyncSettings As New SyncSettings

    ''' <summary>Whether RunServices purges old log files; setting LogCleanupEnabled, on unless set.</summary>
    Public ReadOnly Property LogCleanupEnabled As Boolean
        Get
            Return CBool(Config.Setting("LogCleanupEnabled", True))
        End Get
    End Property

    ''' <summary>Sets up the settings object and the paths; OnStart runs it before LoadSettings.</summary>
    Public Sub Initialize()
        Config = New AppConfig
        AppPath = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        AssemblyDirectory = AppPath & Path.DirectorySeparatorChar
        EncryptionKey = "MiriLor"
        StartupFlagPath = AssemblyDirectory & "startup.flag"
        SecondaryFlagPath = AssemblyDirectory & "secondary.flag"
        LockFilePath = AssemblyDirectory & "sync.lock"
        customersExportWait = AssemblyDirectory & "customers_export.lock"
        LocationOfEngineStartupLog = AssemblyDirectory & "customer_sync.lock"
        gOrdFile = AssemblyDirectory & "orders.dat"
        gPrevOrdFile = AssemblyDirectory & "orders_prev.dat"
        ErrorLogPath = AssemblyDirectory & "error.log"
        ContactExportPath = AssemblyDirectory & "MRCPICrmExport" & Path.DirectorySeparatorChar & "contacts.csv"
        ContactZipPath = AssemblyDirectory & "contacts.zip"
        UpdateFilePath = AssemblyDirectory & "update.exe"
        CurrentVersion = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
    End Sub

    Public Function BuildConnectionString() As String
        Return Config.BuildConnectionString(Config.ServerName, Config.DatabaseName)
    End Function

    Public Function BuildAlternateConnectionString() As String
        Return Config.BuildConnectionString(Config.ServerName, Config.GetAlternateDatabaseName())
    End Function

    ''' <summary>True when the database opens; a failure is logged.</summary>
    Public Function MeasureConnectionLatency() As Boolean
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Try
            connection.Open()
            connection.Close()
            Return True
        Catch ex As Exception
            connection.Close()
            WriteLogEntry(LogLevel.CRITICAL, "MeasureConnectionLatency", ex.Message & " (" & watch.ElapsedMilliseconds.ToString() & " ms)")
            Return False
        End Try
    End Function

    Public Function CreateTrackingId() As Guid
        Return Guid.NewGuid()
    End Function

    ''' <summary>Drops control characters.</summary>
    Public Function FilterPrintableChars(ByVal value As String) As String
        If value Is Nothing Then Return Nothing
        Dim result As New System.Text.StringBuilder
        For Each character As Char In value
            If Not Char.IsControl(character) Then result.Append(character)
        Next
        Return result.ToString()
    End Function

    ''' <summary>HasRecord, tried up to three times while it answers no.</summary>
    Public Function HasRecordWithRetry(ByVal key As String) As Boolean
        For attempt As Integer = 1 To 3
            If HasRecord(key) Then Return True
        Next
        Return False
    End Function

    ''' <summary>The running version's major.minor.</summary>
    Private Function GetVersionPrefix() As String
        Dim version As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        Return version.Major.ToString() & "." & version.Minor.ToString()
    End Function


    ' Lookups whose SQL is not in this program. Each logs that and answers as its twin in the
    ' other part's data layer answers on a failed query (README); the job helpers log theirs the
    ' same way.
    Public Sub LogUnknownQuery(ByVal name As String)
        WriteLogEntry(LogLevel.ERRORS, name, "The query of " & name & " is not known here.")
    End Sub

    ''' <summary>Writes one entry, dated now, to the activity log.</summary>
    Friend Sub WriteLogEntry(ByVal level As LogLevel, ByVal source As String, ByVal message As String)
        Dim logger As New ActivityLogger
        Dim entry As New ActivityLogger.LogEntry
        entry.SetValue(Now)
        entry.SetValue(level)
        entry.SetValue(source)
        entry.SetMessage(message)
        logger.WriteEntry(entry)
    End Sub

    Private Sub CheckSchemaVersion()
        LogUnknownQuery("CheckSchemaVersion")
    End Sub

    Private Function QueryRawValue(ByVal key As String) As String
        LogUnknownQuery("QueryRawValue")
        Return String.Empty
    End Function

    Public Function ReadIntegerValue(ByVal key As String) As Integer
        LogUnknownQuery("ReadIntegerValue")
        Return 100
    End Function

    Public Function HasEntryWithRetry(ByVal key As String) As Boolean
        LogUnknownQuery("HasEntryWithRetry")
        HadError = True
        Return False
    End Function

    Public Function LookupIdByCodes(ByVal itemCode As String, ByVal groupCode As String, ByVal firstCode As String, ByVal secondCode As String, ByVal thirdCode As String) As Integer
        LogUnknownQuery("LookupIdByCodes")
        Return 0
    End Function

    Public Function GetAmountByCodes(ByVal itemCode As String, ByVal groupCode As String, ByVal firstCode As String, ByVal secondCode As String, ByVal thirdCode As String, ByVal fieldName As String) As Decimal
        LogUnknownQuery("GetAmountByCodes")
        Return 0
    End Function

    Public Function QueryMetricRows(ByVal itemCode As String, ByVal groupCode As String, ByVal firstCode As String, ByVal secondCode As String, ByVal thirdCode As String) As AmountRecord
        LogUnknownQuery("QueryMetricRows")
        Return New AmountRecord
    End Function

    Public Function IsRecordLocked(ByVal key As String) As Boolean
        LogUnknownQuery("IsRecordLocked")
        Return False
    End Function

    Public Function IsRecordApproved(ByVal key As String) As Boolean
        LogUnknownQuery("IsRecordApproved")
        Return False
    End Function

    Public Function HasRowsForKey(ByVal key As String) As Boolean
        LogUnknownQuery("HasRowsForKey")
        Return False
    End Function

    Public Function HasPositiveCount(ByVal key As String) As Boolean
        LogUnknownQuery("HasPositiveCount")
        HadError = True
        Return False
    End Function

    Public Function HasMatchingRecord(ByVal firstKey As String, ByVal secondKey As String) As Boolean
        LogUnknownQuery("HasMatchingRecord")
        Return False
    End Function

    Public Function CheckResultIsYes(ByVal key As String) As Boolean
        LogUnknownQuery("CheckResultIsYes")
        HadError = True
        Return False
    End Function

    Public Function UpsertRecord(ByVal key As String, ByVal value As String) As Integer
        LogUnknownQuery("UpsertRecord")
        Return 100
    End Function

    Public Function LookupStringValue(ByVal key As String) As String
        LogUnknownQuery("LookupStringValue")
        Return Nothing
    End Function

    Public Function GetStatusText(ByVal key As String) As String
        LogUnknownQuery("GetStatusText")
        Return String.Empty
    End Function

    Public Function GetTitleByCode(ByVal key As String) As String
        LogUnknownQuery("GetTitleByCode")
        Return Nothing
    End Function

    Public Function GetNameByCode(ByVal key As String) As String
        LogUnknownQuery("GetNameByCode")
        Return Nothing
    End Function

    Public Function GetAliasByCode(ByVal key As String) As String
        LogUnknownQuery("GetAliasByCode")
        Return String.Empty
    End Function

    Public Sub RunTwoParamScalar(ByVal firstKey As String, ByVal secondKey As String)
        LogUnknownQuery("RunTwoParamScalar")
    End Sub

    Public Function LoadReportDataSet(ByVal key As String, ByVal accountCode As String) As DataSet
        LogUnknownQuery("LoadReportDataSet")
        Return New LegacyHelper()
    End Function

    Public Sub LogPendingCount()
        LogUnknownQuery("LogPendingCount")
    End Sub

    Public Sub LogActiveCount()
        LogUnknownQuery("LogActiveCount")
    End Sub

    Public Sub ExecutePrimaryProcedure(ByVal key As Object)
        LogUnknownQuery("ExecutePrimaryProcedure")
    End Sub

    Public Sub ExecuteSecondaryProcedure(ByVal key As Object)
        LogUnknownQuery("ExecuteSecondaryProcedure")
    End Sub

End Module
