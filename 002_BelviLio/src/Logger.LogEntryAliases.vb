Partial Public NotInheritable Class Logger

    ''' <summary>
    ''' The other names under which the program's files set the parts of a log entry. Each is a
    ''' thin member over SetDate, SetLevel, SetSource or SetMessage. The names that take a date, a
    ''' level or a text set the part of that type; their text is the source.
    ''' </summary>
    Partial Public NotInheritable Class LogEntry

        Public Sub AddToLogMessage(ByVal item As Date)
            SetDate(item)
        End Sub
        Public Sub AddToLogMessage(ByVal item As BelviLio.LogLevel)
            SetLevel(item)
        End Sub
        Public Sub AddToLogMessage(ByVal item As String)
            SetSource(item)
        End Sub

        Public Sub SetValue(ByVal item As Date)
            SetDate(item)
        End Sub
        Public Sub SetValue(ByVal item As BelviLio.LogLevel)
            SetLevel(item)
        End Sub
        Public Sub SetValue(ByVal item As String)
            SetSource(item)
        End Sub

        Public Sub Add(ByVal item As Date)
            SetDate(item)
        End Sub
        Public Sub Add(ByVal item As BelviLio.LogLevel)
            SetLevel(item)
        End Sub
        Public Sub Add(ByVal item As String)
            SetSource(item)
        End Sub

        Public Sub SetField(ByVal item As Date)
            SetDate(item)
        End Sub
        Public Sub SetField(ByVal item As BelviLio.LogLevel)
            SetLevel(item)
        End Sub
        Public Sub SetField(ByVal item As String)
            SetSource(item)
        End Sub

        Public Sub SetDetail(ByVal item As Date)
            SetDate(item)
        End Sub
        Public Sub SetDetail(ByVal item As BelviLio.LogLevel)
            SetLevel(item)
        End Sub
        Public Sub SetDetail(ByVal item As String)
            SetSource(item)
        End Sub

        Public Sub append(ByVal item As Date)
            SetDate(item)
        End Sub
        Public Sub append(ByVal item As BelviLio.LogLevel)
            SetLevel(item)
        End Sub
        Public Sub append(ByVal item As String)
            SetSource(item)
        End Sub

        ''' <summary>The first text names the source; a text after it is the message.</summary>
        Public Sub addLogPart(ByVal item As Date)
            SetDate(item)
        End Sub
        Public Sub addLogPart(ByVal item As BelviLio.LogLevel)
            SetLevel(item)
        End Sub
        Public Sub addLogPart(ByVal item As String)
            If source Is Nothing Then
                SetSource(item)
            Else
                SetMessage(item)
            End If
        End Sub

        Public Sub LineTypeLevel(ByVal item As BelviLio.LogLevel)
            SetLevel(item)
        End Sub
        Public Sub Description(ByVal item As String)
            SetMessage(item)
        End Sub

        Public Sub setMessageLogLevel(ByVal item As BelviLio.LogLevel)
            SetLevel(item)
        End Sub
        Public Sub setMessageLogLevel(ByVal item As String)
            SetSource(item)
        End Sub

        Public Sub setTime(ByVal item As Date)
            SetDate(item)
        End Sub
        Public Sub SetTimestamp(ByVal item As Date)
            SetDate(item)
        End Sub
        Public Sub LogEntryDate(ByVal item As Date)
            SetDate(item)
        End Sub

        Public Sub setError(ByVal item As BelviLio.LogLevel)
            SetLevel(item)
        End Sub
        Public Sub LogEntryLevel(ByVal item As BelviLio.LogLevel)
            SetLevel(item)
        End Sub

        Public Sub setTitle(ByVal item As String)
            SetSource(item)
        End Sub
        Public Sub SetAction(ByVal item As String)
            SetSource(item)
        End Sub
        Public Sub LogEntryMessage(ByVal item As String)
            SetSource(item)
        End Sub

        Public Sub AddMessage(ByVal item As String)
            SetMessage(item)
        End Sub
        Public Sub setMessageText(ByVal item As String)
            SetMessage(item)
        End Sub
        Public Sub SetException(ByVal item As String)
            SetMessage(item)
        End Sub
        Public Sub appendMessage(ByVal item As String)
            SetMessage(item)
        End Sub
        Public Sub LogEntryDetails(ByVal item As String)
            SetMessage(item)
        End Sub

        Public Property Time() As Date
            Get
                Return entryDate
            End Get
            Set(ByVal value As Date)
                SetDate(value)
            End Set
        End Property
        Public Property Timestamp() As Date
            Get
                Return entryDate
            End Get
            Set(ByVal value As Date)
                SetDate(value)
            End Set
        End Property
        Public Property ts() As Date
            Get
                Return entryDate
            End Get
            Set(ByVal value As Date)
                SetDate(value)
            End Set
        End Property
        Public Property Logtime() As Date
            Get
                Return entryDate
            End Get
            Set(ByVal value As Date)
                SetDate(value)
            End Set
        End Property
        Public Property LogDate() As Date
            Get
                Return entryDate
            End Get
            Set(ByVal value As Date)
                SetDate(value)
            End Set
        End Property
        Public Property LogDateTime() As Date
            Get
                Return entryDate
            End Get
            Set(ByVal value As Date)
                SetDate(value)
            End Set
        End Property

        Public Property LogLevel() As BelviLio.LogLevel
            Get
                Return level
            End Get
            Set(ByVal value As BelviLio.LogLevel)
                SetLevel(value)
            End Set
        End Property
        Public Property Loglvl() As BelviLio.LogLevel
            Get
                Return level
            End Get
            Set(ByVal value As BelviLio.LogLevel)
                SetLevel(value)
            End Set
        End Property

        Public Property ori() As String
            Get
                Return source
            End Get
            Set(ByVal value As String)
                SetSource(value)
            End Set
        End Property
        Public Property LogSource() As String
            Get
                Return source
            End Get
            Set(ByVal value As String)
                SetSource(value)
            End Set
        End Property
        Public Property Section() As String
            Get
                Return source
            End Get
            Set(ByVal value As String)
                SetSource(value)
            End Set
        End Property

        Public Property Msg() As String
            Get
                Return message
            End Get
            Set(ByVal value As String)
                SetMessage(value)
            End Set
        End Property
        Public Property Details() As String
            Get
                Return message
            End Get
            Set(ByVal value As String)
                SetMessage(value)
            End Set
        End Property
        Public Property LogDescription() As String
            Get
                Return message
            End Get
            Set(ByVal value As String)
                SetMessage(value)
            End Set
        End Property
    End Class
End Class
