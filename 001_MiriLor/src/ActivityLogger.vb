Imports System.IO

''' <summary>
''' The service's activity log: one text file a day in the logs folder beside the program.
''' </summary>
Public NotInheritable Class ActivityLogger

    ''' <summary>The logs folder in the program's folder (DatabaseHelper.AppPath once Initialize has run).</summary>
    Public Shared Function LogFolder() As String
        Dim programFolder As String = DatabaseHelper.AppPath
        If String.IsNullOrEmpty(programFolder) Then programFolder = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Return Path.Combine(programFolder, "logs")
    End Function

    Private Shared Function LogFileFor(ByVal day As Date) As String
        Return Path.Combine(LogFolder(), "MiriLor_" & day.ToString("yyyyMMdd") & ".log")
    End Function

    ''' <summary>Writes the entry when its level is within the configured LogLevel.</summary>
    Public Sub WriteEntry(ByVal item As LogEntry)
        If DatabaseHelper.Config IsNot Nothing AndAlso item.Level > DatabaseHelper.Config.LogLevel Then Return
        Dim line As String = "LEVEL{" & item.Level.ToString() & "} DATE{" & item.EntryDate.ToString("yyyy-MM-dd HH:mm:ss") & "} SOURCE{" & item.Source & "} MESSAGE{" & item.Message & "}" & Environment.NewLine
        SyncLock GetType(ActivityLogger)
            VerifyDatabase()
            File.AppendAllText(LogFileFor(Now), line)
        End SyncLock
    End Sub

    ''' <summary>Makes the log folder where it is missing.</summary>
    Public Sub VerifyDatabase()
        Directory.CreateDirectory(LogFolder())
    End Sub

    ''' <summary>True when the log folder can be written.</summary>
    Public Function TestConnection() As Boolean
        Try
            VerifyDatabase()
        Catch
            Return False
        End Try
        Return DiagnosticsHelper.IsDirectoryWritable(LogFolder())
    End Function

    ''' <summary>Deletes the log files of the days before yesterday.</summary>
    Public Sub PurgeOldEntries()
        If Not Directory.Exists(LogFolder()) Then Return
        Dim keepFrom As String = Path.GetFileName(LogFileFor(Today.AddDays(-1)))
        For Each logPath As String In Directory.GetFiles(LogFolder(), "MiriLor_*.log")
            If String.CompareOrdinal(Path.GetFileName(logPath), keepFrom) < 0 Then File.Delete(logPath)
        Next
    End Sub

    ''' <summary>
    ''' One log entry: date, level, source and message. The files set them through many names;
    ''' each name is a thin member over the same four values. The one-argument setters take the
    ''' date, the level or the source by the type of their argument.
    ''' </summary>
    Public NotInheritable Class LogEntry
        Private entryDateValue As Date = Now
        Private levelValue As MiriLor.LogLevel = MiriLor.LogLevel.EVENTS
        Private sourceValue As String = String.Empty
        Private messageValue As String = String.Empty

        Public Sub SetValue(ByVal value As Date)
            entryDateValue = value
        End Sub
        Public Sub SetValue(ByVal value As MiriLor.LogLevel)
            levelValue = value
        End Sub
        Public Sub SetValue(ByVal value As String)
            sourceValue = value
        End Sub
        Public Sub SetMessage(ByVal value As String)
            messageValue = value
        End Sub

        Public Property EntryDate As Date
            Get
                Return entryDateValue
            End Get
            Set(ByVal value As Date)
                SetValue(value)
            End Set
        End Property
        Public Property Level As MiriLor.LogLevel
            Get
                Return levelValue
            End Get
            Set(ByVal value As MiriLor.LogLevel)
                SetValue(value)
            End Set
        End Property
        Public Property Source As String
            Get
                Return sourceValue
            End Get
            Set(ByVal value As String)
                SetValue(value)
            End Set
        End Property
        Public Property Message As String
            Get
                Return messageValue
            End Get
            Set(ByVal value As String)
                SetMessage(value)
            End Set
        End Property

        ' Other names of the setters above.
        Public Sub Add(ByVal value As Date)
            SetValue(value)
        End Sub
        Public Sub Add(ByVal value As MiriLor.LogLevel)
            SetValue(value)
        End Sub
        Public Sub Add(ByVal value As String)
            SetValue(value)
        End Sub
        Public Sub SetField(ByVal value As Date)
            SetValue(value)
        End Sub
        Public Sub SetField(ByVal value As MiriLor.LogLevel)
            SetValue(value)
        End Sub
        Public Sub SetField(ByVal value As String)
            SetValue(value)
        End Sub
        Public Sub SetDetail(ByVal value As Date)
            SetValue(value)
        End Sub
        Public Sub SetDetail(ByVal value As MiriLor.LogLevel)
            SetValue(value)
        End Sub
        Public Sub SetDetail(ByVal value As String)
            SetValue(value)
        End Sub
        Public Sub AddEntry(ByVal value As Date)
            SetValue(value)
        End Sub
        Public Sub AddEntry(ByVal value As MiriLor.LogLevel)
            SetValue(value)
        End Sub
        Public Sub AddEntry(ByVal value As String)
            SetValue(value)
        End Sub
        Public Sub AddorderLine(ByVal value As Date)
            SetValue(value)
        End Sub
        Public Sub AddorderLine(ByVal value As MiriLor.LogLevel)
            SetValue(value)
        End Sub
        Public Sub AddorderLine(ByVal value As String)
            SetValue(value)
        End Sub
        Public Sub Add_LOG_INFO(ByVal value As Date)
            SetValue(value)
        End Sub
        Public Sub Add_LOG_INFO(ByVal value As MiriLor.LogLevel)
            SetValue(value)
        End Sub
        Public Sub Add_LOG_INFO(ByVal value As String)
            SetValue(value)
        End Sub
        Public Sub AddItem(ByVal value As Date)
            SetValue(value)
        End Sub
        Public Sub AddItem(ByVal value As MiriLor.LogLevel)
            SetValue(value)
        End Sub
        Public Sub AddItem(ByVal value As String)
            SetValue(value)
        End Sub
        Public Sub SetTime(ByVal value As Date)
            SetValue(value)
        End Sub
        Public Sub SetTimestamp(ByVal value As Date)
            SetValue(value)
        End Sub
        Public Sub SetLevel(ByVal value As MiriLor.LogLevel)
            SetValue(value)
        End Sub
        Public Sub SetSource(ByVal value As String)
            SetValue(value)
        End Sub
        Public Sub AddMessage(ByVal value As String)
            SetMessage(value)
        End Sub
        Public Sub SetDescription(ByVal value As String)
            SetMessage(value)
        End Sub
        Public Sub SetDetails(ByVal value As String)
            SetMessage(value)
        End Sub
        Public Sub AddDetailLine(ByVal value As String)
            SetMessage(value)
        End Sub
        Public Sub Add_LOG_MESSAGE(ByVal value As String)
            SetMessage(value)
        End Sub

        Public Property CreationDate As Date
            Get
                Return EntryDate
            End Get
            Set(ByVal value As Date)
                EntryDate = value
            End Set
        End Property
        Public Property log_datetime As Date
            Get
                Return EntryDate
            End Get
            Set(ByVal value As Date)
                EntryDate = value
            End Set
        End Property
        Public Property TimeStamp As Date
            Get
                Return EntryDate
            End Get
            Set(ByVal value As Date)
                EntryDate = value
            End Set
        End Property
        Public Property LogDateTime As Date
            Get
                Return EntryDate
            End Get
            Set(ByVal value As Date)
                EntryDate = value
            End Set
        End Property
        Public Property LogDate As Date
            Get
                Return EntryDate
            End Get
            Set(ByVal value As Date)
                EntryDate = value
            End Set
        End Property
        Public Property Log_Timestamp As Date
            Get
                Return EntryDate
            End Get
            Set(ByVal value As Date)
                EntryDate = value
            End Set
        End Property
        Public Property log_time As Date
            Get
                Return EntryDate
            End Get
            Set(ByVal value As Date)
                EntryDate = value
            End Set
        End Property
        Public Property log_date As Date
            Get
                Return EntryDate
            End Get
            Set(ByVal value As Date)
                EntryDate = value
            End Set
        End Property
        Public Property LogEntryDateTime As Date
            Get
                Return EntryDate
            End Get
            Set(ByVal value As Date)
                EntryDate = value
            End Set
        End Property
        Public Property log_level As MiriLor.LogLevel
            Get
                Return Level
            End Get
            Set(ByVal value As MiriLor.LogLevel)
                Level = value
            End Set
        End Property
        Public Property LogLevel As MiriLor.LogLevel
            Get
                Return Level
            End Get
            Set(ByVal value As MiriLor.LogLevel)
                Level = value
            End Set
        End Property
        Public Property ProcedureName As String
            Get
                Return Source
            End Get
            Set(ByVal value As String)
                Source = value
            End Set
        End Property
        Public Property Title As String
            Get
                Return Source
            End Get
            Set(ByVal value As String)
                Source = value
            End Set
        End Property
        Public Property log_module As String
            Get
                Return Source
            End Get
            Set(ByVal value As String)
                Source = value
            End Set
        End Property
        Public Property LogKey As String
            Get
                Return Source
            End Get
            Set(ByVal value As String)
                Source = value
            End Set
        End Property
        Public Property Log_CallingProcedure As String
            Get
                Return Source
            End Get
            Set(ByVal value As String)
                Source = value
            End Set
        End Property
        Public Property LogApplicationArea As String
            Get
                Return Source
            End Get
            Set(ByVal value As String)
                Source = value
            End Set
        End Property
        Public Property log_msg As String
            Get
                Return Source
            End Get
            Set(ByVal value As String)
                Source = value
            End Set
        End Property
        Public Property LogMessage As String
            Get
                Return Source
            End Get
            Set(ByVal value As String)
                Source = value
            End Set
        End Property
        Public Property log_text As String
            Get
                Return Message
            End Get
            Set(ByVal value As String)
                Message = value
            End Set
        End Property
        Public Property LogValue As String
            Get
                Return Message
            End Get
            Set(ByVal value As String)
                Message = value
            End Set
        End Property
        Public Property Log_Message As String
            Get
                Return Message
            End Get
            Set(ByVal value As String)
                Message = value
            End Set
        End Property
        Public Property LogMessageDetail As String
            Get
                Return Message
            End Get
            Set(ByVal value As String)
                Message = value
            End Set
        End Property
        Public Property log_details As String
            Get
                Return Message
            End Get
            Set(ByVal value As String)
                Message = value
            End Set
        End Property
        Public Property log_ex As String
            Get
                Return Message
            End Get
            Set(ByVal value As String)
                Message = value
            End Set
        End Property
        Public Property LogEntry As String
            Get
                Return Message
            End Get
            Set(ByVal value As String)
                Message = value
            End Set
        End Property
    End Class

End Class
