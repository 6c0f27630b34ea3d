' Runs as a Windows service whose OnStart loads settings, creates seventeen auto-resetting
' System.Timers.Timer instances and then calls RunStartupTasks, and whose OnStop stops and
' disposes every timer in startedTimers before reporting STOPPED through the SetServiceStatus
' P/Invoke. Each Elapsed handler runs on a thread-pool thread, and many of them are gated by cjf,
' ServiceSettings flags and Config.IsOrderUploadEnabled(). Repeat starts are guarded in two ways.
' The heartbeat and worker handlers test the public _isRefreshRunning and _isWorkerCheckRunning
' flags. The four import jobs create a marker file before they start and release it through a
' completion step, and CleanStaleImportMarkers, using the Is*ImportActive database checks,
' releases markers that outlive their run. Several handlers hold their timer thread until the
' background threads they started have ended.
Imports System.IO
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public NotInheritable Class MaintenanceService
    Inherits System.ServiceProcess.ServiceBase

    ''' <summary>
    ''' Set to True by OnHeartBeatElapsed just before RefreshStaleItems and back to False after it
    ''' returns or throws. While it is True, later heartbeat ticks skip the refresh. It is a plain
    ''' field that thread-pool timer threads read and write.
    ''' </summary>
    Public _isRefreshRunning As Boolean = False
    ''' <summary>
    ''' Plays the same role for OnWorkerThreadsElapsed. It is True from just before the two worker
    ''' threads are created until both have ended, or until that handler's Catch clears it.
    ''' </summary>
    Public _isWorkerCheckRunning As Boolean = False

    ''' <summary>
    ''' Designer container; Dispose disposes it only when it is not Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' OnStart adds every timer it creates to this list after enabling them. OnStop stops and
    ''' disposes each listed timer and then empties the list, so a timer left out of the list would
    ''' keep firing after OnStop.
    ''' </summary>
    Private startedTimers As New List(Of Timers.Timer)

    ''' <summary>
    ''' Mirrors the Win32 SERVICE_STATUS record, with seven 32-bit fields in the same order.
    ''' Sequential layout keeps that order so the P/Invoke call can pass the record by reference. A
    ''' New record is zero-filled, so any field not set before a call is sent as 0.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure ServiceStatusRecord
        Public ServiceType As Integer
        ''' <summary>
        ''' Typed as the enum below, which is backed by Integer, so the field stays four bytes wide
        ''' like the others.
        ''' </summary>
        Public CurrentState As ServiceState
        Public ControlsAccepted As Integer
        Public CheckPoint As Integer
        Public Win32ExitCode As Integer
        Public ServiceSpecificExitCode As Integer
        Public WaitHint As Integer
    End Structure

    ''' <summary>
    ''' Values 1 to 7 are the Win32 SERVICE_* state codes. Of these, this class sends only
    ''' START_PENDING (from OnStart) and STOP_PENDING and STOPPED (from OnStop).
    ''' </summary>
    Public Enum ServiceState As Integer
        SERVICE_STOPPED = &H1
        SERVICE_START_PENDING = &H2
        SERVICE_STOP_PENDING = &H3
        SERVICE_RUNNING = &H4
        SERVICE_CONTINUE_PENDING = &H5
        SERVICE_PAUSE_PENDING = &H6
        SERVICE_PAUSED = &H7
    End Enum

    ''' <summary>
    ''' Sends a status record to the service control manager for the handle that ServiceBase exposes
    ''' as ServiceHandle. ByRef passes the record's address, which is what the native call takes.
    ''' SetLastError lets the failure code be read with Marshal.GetLastWin32Error after a False
    ''' return.
    ''' </summary>
    <DllImport("advapi32.dll", EntryPoint:="SetServiceStatus", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SetServiceStatus(ByVal handle As IntPtr, _
        ByRef serviceStatus As ServiceStatusRecord) As Boolean
    End Function

    ''' <summary>
    ''' InitializeComponent sets ServiceName, which ServiceBase.Run in RunService needs on this
    ''' instance.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Initialize, LoadSettings and cjy run before anything is logged, and dl.aoz/dl.aov run only when cjf. Timers
    ''' are enabled before RunStartupTasks, so a tick (the shortest is 50 s) can arrive while it is
    ''' still running.
    ''' </summary>
    Protected Overrides Sub OnStart(ByVal args As String())

        Initialize()

        LoadSettings()
        cjy()

        ' One logger and one entry serve the whole method. The same entry object is reused for
        ' every write below, so values set here remain on it unless a later SetValue replaces
        ' them.
        Dim m_Logging As New ActivityLogger
        Dim newEntry As New ActivityLogger.LogEntry()
        newEntry.SetValue(Now)
        newEntry.SetValue(ah.xn(1838439922))


        ' cjf gates dl.aoz and dl.aov here, and the same flag gates many of the timer handlers
        ' wired below.
        If cjf Then
            dl.aoz()
            dl.aov()
        End If


        Dim MRCPIAPIV2Wsdl As New MRCPAPIV2.MRCPIAPIV2SoapClient
        Dim refreshInterval As Integer

        ' Declares START_PENDING with a wait hint of 100000 ms (100 s) before the timers are
        ' built. CheckPoint stays 0, and the other unset fields are zero-filled.
        Dim serviceStatus As New ServiceStatusRecord()
        serviceStatus.CurrentState = ServiceState.SERVICE_START_PENDING
        serviceStatus.WaitHint = 100000

        SetServiceStatus(Me.ServiceHandle, serviceStatus)

        Try
            ' Config.GetDataLoadInterval() is in minutes: 5 becomes 300000 ms. Any exception while reading or
            ' converting it falls back to 300000 ms (5 minutes) and is logged.
            refreshInterval = Config.GetDataLoadInterval() * 60000
        Catch ex As Exception
            ' A configured value above 35791 minutes also ends up here: 35792 * 60000 =
            ' 2147520000, which exceeds Integer.MaxValue and raises an OverflowException.
            refreshInterval = 300000
            newEntry.SetValue(Now)
            newEntry.SetValue(LogLevel.EVENTS)
            newEntry.SetValue(ah.xn(1838439888))
            newEntry.SetMessage(ex.Message)
            m_Logging.WriteEntry(newEntry)
        End Try

        ' The intervals below are in milliseconds: 10800000 is 3 hours, 180000 is 3 minutes,
        ' 14400000 is 4 hours, 1800000 is 30 minutes, 50000 is 50 seconds, 900000 is 15 minutes
        ' and 7200000 is 2 hours. Each timer is enabled before its handler is attached, and no
        ' tick is lost because the first Elapsed comes a full interval later.
        Dim timeLogCleaning As New Timers.Timer()
        timeLogCleaning.Interval = 10800000
        timeLogCleaning.AutoReset = True
        timeLogCleaning.Enabled = True
        ' cjy runs again every three hours after the call it gets during startup.
        AddHandler timeLogCleaning.Elapsed, AddressOf OnLogCleaningElapsed


        Dim HeartBeatTimer As New Timers.Timer()
        ' Uses the configured refreshInterval, as do the four RefreshItemsState timers. With the
        ' 300000 fallback, these five handlers all become due about every 5 minutes, each on its
        ' own thread-pool thread, so they can run in parallel.
        HeartBeatTimer.Interval = refreshInterval
        HeartBeatTimer.AutoReset = True
        HeartBeatTimer.Enabled = True
        AddHandler HeartBeatTimer.Elapsed, AddressOf OnHeartBeatElapsed

        ' Fixed 3-minute cadence for OnWorkerThreadsElapsed, independent of refreshInterval. A
        ' tick that arrives while the previous run is still waiting on its threads finds
        ' _isWorkerCheckRunning True and starts nothing.
        Dim HeartBeatTimer2 As New Timers.Timer()
        HeartBeatTimer2.Interval = 180000
        HeartBeatTimer2.AutoReset = True
        HeartBeatTimer2.Enabled = True
        AddHandler HeartBeatTimer2.Elapsed, AddressOf OnWorkerThreadsElapsed

        ' Fires every 4 hours counted from service start, but OnMemoryCleanElapsed acts only
        ' inside the minutes 00:00 and 12:00.
        Dim MemoryCleanTimer As New Timers.Timer()
        MemoryCleanTimer.Interval = 14400000
        MemoryCleanTimer.AutoReset = True
        MemoryCleanTimer.Enabled = True
        AddHandler MemoryCleanTimer.Elapsed, AddressOf OnMemoryCleanElapsed


        'Set up a timer
        Dim DdbbNotificationCheck1Timer As New Timers.Timer()
        ' The five notification timers share the 30-minute interval and are enabled together, so
        ' their handlers become due at nearly the same moments.
        DdbbNotificationCheck1Timer.Interval = 1800000
        DdbbNotificationCheck1Timer.AutoReset = True
        DdbbNotificationCheck1Timer.Enabled = True
        AddHandler DdbbNotificationCheck1Timer.Elapsed, AddressOf OnNotificationCheck1Elapsed

        Dim DdbbNotificationCheck2Timer As New Timers.Timer()
        DdbbNotificationCheck2Timer.Interval = 1800000
        DdbbNotificationCheck2Timer.AutoReset = True
        DdbbNotificationCheck2Timer.Enabled = True
        AddHandler DdbbNotificationCheck2Timer.Elapsed, AddressOf OnNotificationCheck2Elapsed

        Dim DdbbNotificationCheck3Timer As New Timers.Timer()
        DdbbNotificationCheck3Timer.Interval = 1800000
        DdbbNotificationCheck3Timer.AutoReset = True
        DdbbNotificationCheck3Timer.Enabled = True
        AddHandler DdbbNotificationCheck3Timer.Elapsed, AddressOf OnNotificationCheck3Elapsed

        Dim DdbbNotificationCheck4Timer As New Timers.Timer()
        DdbbNotificationCheck4Timer.Interval = 1800000
        DdbbNotificationCheck4Timer.AutoReset = True
        DdbbNotificationCheck4Timer.Enabled = True
        AddHandler DdbbNotificationCheck4Timer.Elapsed, AddressOf OnNotificationCheck4Elapsed

        Dim DdbbNotificationCheck5Timer As New Timers.Timer()
        DdbbNotificationCheck5Timer.Interval = 1800000
        DdbbNotificationCheck5Timer.AutoReset = True
        DdbbNotificationCheck5Timer.Enabled = True
        AddHandler DdbbNotificationCheck5Timer.Elapsed, AddressOf OnNotificationCheck5Elapsed

        Dim RefreshItemsStateTimer1 As New Timers.Timer()
        RefreshItemsStateTimer1.Interval = refreshInterval
        RefreshItemsStateTimer1.AutoReset = True
        RefreshItemsStateTimer1.Enabled = True
        AddHandler RefreshItemsStateTimer1.Elapsed, AddressOf OnCheckDataTimerElapsed

        Dim RefreshItemsStateTimer2 As New Timers.Timer()
        RefreshItemsStateTimer2.Interval = refreshInterval
        RefreshItemsStateTimer2.AutoReset = True
        RefreshItemsStateTimer2.Enabled = True
        AddHandler RefreshItemsStateTimer2.Elapsed, AddressOf OnPeriodicSyncElapsed

        Dim RefreshItemsStateTimer3 As New Timers.Timer()
        RefreshItemsStateTimer3.Interval = refreshInterval
        RefreshItemsStateTimer3.AutoReset = True
        RefreshItemsStateTimer3.Enabled = True
        ' The handler for this timer belongs to AuxiliaryServicesTasks, not to this class, and it
        ' still stops with the others because the timer is in startedTimers.
        AddHandler RefreshItemsStateTimer3.Elapsed, AddressOf AuxiliaryServicesTasks.OnSyncTimerElapsed

        Dim RefreshItemsStateTimer4 As New Timers.Timer()
        RefreshItemsStateTimer4.Interval = refreshInterval
        RefreshItemsStateTimer4.AutoReset = True
        RefreshItemsStateTimer4.Enabled = True
        AddHandler RefreshItemsStateTimer4.Elapsed, AddressOf OnRefreshItemsStateElapsed


        Dim DdbbNotificationCheckInfoMessagesTimer1 As New Timers.Timer()
        ' Both info-message timers tick every 50 s, so each clock minute sees at least one tick of
        ' each. This is what their single-minute windows (00:01 and 01:01) rely on.
        DdbbNotificationCheckInfoMessagesTimer1.Interval = 50000
        DdbbNotificationCheckInfoMessagesTimer1.AutoReset = True
        DdbbNotificationCheckInfoMessagesTimer1.Enabled = True
        AddHandler DdbbNotificationCheckInfoMessagesTimer1.Elapsed, AddressOf OnInfoMessagesCheck1Elapsed

        Dim DdbbNotificationCheckInfoMessagesTimer2 As New Timers.Timer()
        DdbbNotificationCheckInfoMessagesTimer2.Interval = 50000
        DdbbNotificationCheckInfoMessagesTimer2.AutoReset = True
        DdbbNotificationCheckInfoMessagesTimer2.Enabled = True
        AddHandler DdbbNotificationCheckInfoMessagesTimer2.Elapsed, AddressOf OnInfoMessagesCheck2Elapsed


        Dim TimerCheckNotificationNotSentFromForDeletionAboutSMS_A As New Timers.Timer()
        TimerCheckNotificationNotSentFromForDeletionAboutSMS_A.Interval = 900000
        TimerCheckNotificationNotSentFromForDeletionAboutSMS_A.AutoReset = True
        TimerCheckNotificationNotSentFromForDeletionAboutSMS_A.Enabled = True
        AddHandler TimerCheckNotificationNotSentFromForDeletionAboutSMS_A.Elapsed, AddressOf OnUnsentSmsCheckElapsed

        Dim TimeritemTops_CleanOldEntries As New Timers.Timer()
        TimeritemTops_CleanOldEntries.Interval = 7200000
        TimeritemTops_CleanOldEntries.AutoReset = True
        TimeritemTops_CleanOldEntries.Enabled = True
        AddHandler TimeritemTops_CleanOldEntries.Elapsed, AddressOf OnBatchTimerElapsed
        ' OnStop walks exactly this list. A timer added to OnStart later also needs an entry here,
        ' or it will outlive the service stop.
        startedTimers.AddRange({timeLogCleaning, HeartBeatTimer, HeartBeatTimer2, MemoryCleanTimer, DdbbNotificationCheck1Timer, DdbbNotificationCheck2Timer, DdbbNotificationCheck3Timer, DdbbNotificationCheck4Timer, DdbbNotificationCheck5Timer, RefreshItemsStateTimer1, RefreshItemsStateTimer2, RefreshItemsStateTimer3, RefreshItemsStateTimer4, DdbbNotificationCheckInfoMessagesTimer1, DdbbNotificationCheckInfoMessagesTimer2, TimerCheckNotificationNotSentFromForDeletionAboutSMS_A, TimeritemTops_CleanOldEntries})


        newEntry.SetValue(Now)
        newEntry.SetValue(LogLevel.INFORMATIONAL)
        ' Str puts a leading space before a non-negative number, so 300000 is appended as "
        ' 300000".
        newEntry.SetMessage(ah.xn(1838439887) & Str(refreshInterval))
        m_Logging.WriteEntry(newEntry)

        newEntry.SetValue(LogLevel.INFORMATIONAL)
        newEntry.SetMessage(ah.xn(1838439843))
        m_Logging.WriteEntry(newEntry)

        RunStartupTasks()


    End Sub

    Protected Overrides Sub OnStop()
        ' The timers are stopped and disposed before the status calls, so no new ticks begin.
        ' Handlers already running on pool threads are not waited for, and they may still be
        ' working after STOPPED has been reported.
        For Each startedTimer As Timers.Timer In startedTimers
            startedTimer.Stop()
            startedTimer.Dispose()
        Next
        startedTimers.Clear()

        ' STOP_PENDING and STOPPED are sent back to back from the same record, and only
        ' CurrentState changes between the two calls. The stop log entry is written after the
        ' service already reports STOPPED.
        Dim serviceStatus As New ServiceStatusRecord()
        serviceStatus.CurrentState = ServiceState.SERVICE_STOP_PENDING
        serviceStatus.WaitHint = 100000

        SetServiceStatus(Me.ServiceHandle, serviceStatus)

        serviceStatus.CurrentState = ServiceState.SERVICE_STOPPED
        SetServiceStatus(Me.ServiceHandle, serviceStatus)

        Dim m_Logging As New ActivityLogger
        Dim newEntry As New ActivityLogger.LogEntry()
        newEntry.SetValue(Now)
        newEntry.SetValue(ah.xn(1838439833))
        newEntry.SetValue(LogLevel.EVENTS)
        newEntry.SetMessage(ah.xn(1838439797))
        m_Logging.WriteEntry(newEntry)

    End Sub

    ''' <summary>
    ''' On each refreshInterval tick where cjf holds, this reloads settings and runs
    ''' ArchiveOldProducts, dl.aoz and, optionally, cjt, each in its own Try so that one failure
    ''' does not skip the next. It then calls ServiceSettings.bam and bab, may run
    ''' RefreshStaleItems, and logs how long that last section took.
    ''' </summary>
    Private Sub OnHeartBeatElapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        Dim m_Logging As New ActivityLogger
        Dim newEntry As New ActivityLogger.LogEntry()

        If cjf Then
            ' LoadSettings runs at the start of every heartbeat, as well as in OnStart.
            LoadSettings()


            Dim StartTime, EndTime As Date
            Dim elapsed_minutes As Integer = 0
            Dim elapsed_seconds As Integer = 0

            Try
                ' A failure here is logged at ERRORS, and the handler continues with dl.aoz.
                OrderArchive.ArchiveOldProducts(0)
            Catch ex As Exception

                newEntry.SetValue(Now)
                newEntry.SetValue(LogLevel.ERRORS)
                newEntry.SetValue(ah.xn(1838439787))
                newEntry.SetMessage(ex.Message)
                m_Logging.WriteEntry(newEntry)
            End Try
            Try
                dl.aoz()
            Catch ex As Exception

                newEntry.SetValue(Now)
                newEntry.SetValue(LogLevel.ERRORS)
                newEntry.SetValue(ah.xn(1838439757))
                newEntry.SetMessage(ex.Message)
                m_Logging.WriteEntry(newEntry)
            End Try

            ' cjt runs only when ServiceSettings.flo is True, and its failures are logged in the
            ' same way as the two steps above.
            If ServiceSettings.flo Then
                Try
                    cjt()
                Catch ex As Exception
                    newEntry.SetValue(Now)
                    newEntry.SetValue(LogLevel.ERRORS)
                    newEntry.SetValue(ah.xn(1838439714))
                    newEntry.SetMessage(ex.Message)
                    m_Logging.WriteEntry(newEntry)

                End Try

            End If

            Dim MRCPIAPIV2Wsdl As New MRCPAPIV2.MRCPIAPIV2SoapClient

            ' These two calls are outside any Try, so an exception from them ends the handler
            ' before the refresh and before its timing log.
            ServiceSettings.bam()
            ServiceSettings.bab()

            ' StartTime is taken here, after the maintenance steps, so the elapsed figures logged
            ' at the end cover only the refresh block.
            StartTime = Now
            EndTime = Now

            newEntry.SetValue(Now)
            newEntry.SetValue(LogLevel.INFORMATIONAL)
            newEntry.SetValue(ah.xn(1838439706))


            ' The flag is logged before it is tested, so a True in the log shows that a refresh
            ' from an earlier tick was still running.
            newEntry.SetMessage(ah.xn(1838439160) & _isRefreshRunning.ToString)
            m_Logging.WriteEntry(newEntry)

            Try
                'Si la tasca no es troba en execució
                If Config.IsOrderUploadEnabled() Then
                    ' The refresh runs only when Config.IsOrderUploadEnabled(), MeasureConnectionLatency() and IsWithinScheduleWindow() all hold and no earlier
                    ' refresh is still in progress.
                    If _isRefreshRunning = False And MeasureConnectionLatency() And IsWithinScheduleWindow() Then
                        _isRefreshRunning = True
                        RefreshStaleItems()
                        _isRefreshRunning = False
                    End If
                End If

            Catch ex As Exception
                newEntry.SetValue(Now)
                newEntry.SetValue(LogLevel.ERRORS)
                ' MeasureConnectionLatency() is called again here. When it returns True, the error
                ' is written once more before the unconditional write that follows.
                If MeasureConnectionLatency() Then

                    newEntry.SetValue(Now)
                    newEntry.SetValue(ah.xn(1838439706))
                    newEntry.SetMessage(ex.Message)
                    m_Logging.WriteEntry(newEntry)
                End If

                newEntry.SetValue(Now)
                newEntry.SetValue(LogLevel.ERRORS)
                newEntry.SetValue(ah.xn(1838439706))
                newEntry.SetMessage(ex.Message)
                m_Logging.WriteEntry(newEntry)
                ' Clearing the flag here keeps one failed refresh from blocking every later
                ' heartbeat. Without it, the flag would stay True until the process restarts.
                _isRefreshRunning = False
            End Try

            EndTime = Now

            ' DateDiff counts unit boundaries crossed, not whole units elapsed: a run from
            ' 10:00:50 to 10:01:10 gives 1 minute and 20 seconds. The seconds figure is a total,
            ' not a remainder, so a 125 s run logs 2 and 125.
            elapsed_minutes = DateDiff(DateInterval.Minute, StartTime, EndTime)
            elapsed_seconds = DateDiff(DateInterval.Second, StartTime, EndTime)


            newEntry.SetValue(Now)
            newEntry.SetValue(LogLevel.INFORMATIONAL)
            newEntry.SetValue(ah.xn(1838439706))
            newEntry.SetMessage(ah.xn(1838439147) & elapsed_minutes.ToString & ah.xn(1838439106) & elapsed_seconds.ToString)
            m_Logging.WriteEntry(newEntry)
        End If

    End Sub

    ''' <summary>
    ''' Every 3 minutes, when cjf and Config.IsOrderUploadEnabled() hold and no earlier run is
    ''' active, this runs RunPrimaryUpdate and RunSecondaryUpdate on two background threads. It
    ''' gives the larger measured workload the higher priority and keeps this timer thread until
    ''' both threads end.
    ''' </summary>
    Private Sub OnWorkerThreadsElapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        Dim m_Logging As New ActivityLogger
        Dim newEntry As New ActivityLogger.LogEntry()
        If cjf Then
            Dim MRCPIAPIV2Wsdl As New MRCPAPIV2.MRCPIAPIV2SoapClient

            ServiceSettings.bam()
            ServiceSettings.bab()

            Dim StartTime, EndTime As Date
            StartTime = Now
            EndTime = Now

            Dim elapsed_minutes As Integer = 0
            Dim elapsed_seconds As Integer = 0

            newEntry.SetValue(Now)
            newEntry.SetValue(LogLevel.DEBUGGING)
            newEntry.SetValue(ah.xn(1838439114))
            newEntry.SetMessage(ah.xn(1838439083) & _isWorkerCheckRunning.ToString)
            m_Logging.WriteEntry(newEntry)

            Try

                If Config.IsOrderUploadEnabled() Then
                    ' And evaluates every operand, so the latency and schedule checks run even
                    ' when a previous run still holds the flag.
                    If _isWorkerCheckRunning = False And MeasureConnectionLatency() And IsWithinScheduleWindow() Then
                        _isWorkerCheckRunning = True
                        newEntry.SetValue(Now)
                        newEntry.SetValue(LogLevel.DEBUGGING)
                        newEntry.SetMessage(ah.xn(1838439071))
                        m_Logging.WriteEntry(newEntry)


                        newEntry.SetMessage(ah.xn(1838439011))
                        m_Logging.WriteEntry(newEntry)

                        Dim primaryLoad As Integer = 0
                        Dim secondaryLoad As Integer = 0

                        Dim HeartBeatThread As New Threading.Thread(AddressOf RunPrimaryUpdate)
                        Dim HeartBeatThread2 As New Threading.Thread(AddressOf RunSecondaryUpdate)


                        ' Background threads do not keep the process alive, so they end with it if
                        ' the service process exits while they are running.
                        HeartBeatThread.IsBackground = True
                        HeartBeatThread2.IsBackground = True

                        ' ServiceSettings.UseStoredProcedure selects which load functions measure the work for cht. The
                        ' results only decide thread priority.
                        If ServiceSettings.UseStoredProcedure = False Then
                            secondaryLoad = CountMatching(cht)

                        Else
                            If ServiceSettings.UseStoredProcedure = True Then
                                secondaryLoad = ExecuteDeleteProc(cht)
                            End If
                        End If

                        If ServiceSettings.UseStoredProcedure = False Then
                            primaryLoad = CountLinked(cht)
                        Else
                            If ServiceSettings.UseStoredProcedure = True Then
                                primaryLoad = ExecuteCountProc(cht)
                            End If
                        End If

                        ' The test is strictly greater-than. Loads of 5 (primary) and 3
                        ' (secondary) give the primary thread Normal. Equal loads, such as 4 and
                        ' 4, give Normal to the secondary thread.
                        If primaryLoad > secondaryLoad Then
                            HeartBeatThread.Priority = Threading.ThreadPriority.Normal
                            HeartBeatThread2.Priority = Threading.ThreadPriority.BelowNormal

                        Else
                            HeartBeatThread.Priority = Threading.ThreadPriority.BelowNormal
                            HeartBeatThread2.Priority = Threading.ThreadPriority.Normal

                        End If


                        newEntry.SetValue(Now)
                        newEntry.SetValue(LogLevel.DEBUGGING)
                        newEntry.SetMessage(ah.xn(1838438976) & HeartBeatThread.Priority.ToString)
                        m_Logging.WriteEntry(newEntry)


                        newEntry.SetValue(Now)
                        newEntry.SetValue(LogLevel.DEBUGGING)
                        newEntry.SetMessage(ah.xn(1838438947) & HeartBeatThread2.Priority.ToString)
                        m_Logging.WriteEntry(newEntry)

                        ' Exceptions thrown inside RunPrimaryUpdate or RunSecondaryUpdate stay on
                        ' those threads and never reach this handler's Catch.
                        HeartBeatThread.Start()
                        HeartBeatThread2.Start()

                        ' Polls every ComputeDelayMilliseconds()*2 ms. The timer thread stays blocked until both
                        ' threads end, so the flag is cleared only after both finish.
                        While HeartBeatThread.IsAlive Or HeartBeatThread2.IsAlive
                            Threading.Thread.Sleep(ComputeDelayMilliseconds() * 2)
                        End While
                        _isWorkerCheckRunning = False
                    End If
                    ' This end message is written whenever order upload is enabled, including on
                    ' ticks where the flag or the checks skipped the run.
                    newEntry.SetValue(Now)
                    newEntry.SetValue(LogLevel.DEBUGGING)
                    newEntry.SetValue(ah.xn(1838439114))
                    newEntry.SetMessage(ah.xn(1838438917))
                    m_Logging.WriteEntry(newEntry)

                End If
            Catch ex As Exception

                newEntry.SetValue(Now)
                newEntry.SetValue(LogLevel.ERRORS)
                ' Unlike the heartbeat handler, this one logs the error only when
                ' MeasureConnectionLatency() returns True.
                If MeasureConnectionLatency() Then


                    newEntry.SetValue(Now)
                    newEntry.SetValue(ah.xn(1838439114))
                    newEntry.SetMessage(ex.Message)
                    m_Logging.WriteEntry(newEntry)
                End If
                ' Cleared so that an exception before or during the wait does not leave every
                ' later tick blocked.
                _isWorkerCheckRunning = False
            End Try

            EndTime = Now

            elapsed_minutes = DateDiff(DateInterval.Minute, StartTime, EndTime)
            elapsed_seconds = DateDiff(DateInterval.Second, StartTime, EndTime)


            newEntry.SetValue(Now)
            newEntry.SetValue(LogLevel.DEBUGGING)
            newEntry.SetValue(ah.xn(1838439114))
            newEntry.SetMessage(ah.xn(1838439147) & elapsed_minutes.ToString & ah.xn(1838439106) & elapsed_seconds.ToString)
            m_Logging.WriteEntry(newEntry)

        End If

    End Sub


    ''' <summary>
    ''' Worker body: ProductSync on cht with mode 0. RefreshStaleItems uses mode 1 for single items.
    ''' </summary>
    Private Sub RunPrimaryUpdate()
        If cjf Then

            ProductSync.SyncProducts(cht, SyncMode.Full, ServiceSettings.UseStoredProcedure)

        End If

    End Sub

    ''' <summary>
    ''' Runs as the second worker thread's body. cjf is tested again on that thread itself, and
    ''' ProductOrderSync is called with SyncMode.FullCatalog.
    ''' </summary>
    Private Sub RunSecondaryUpdate()

        If cjf Then

            ProductOrderSync.SyncProducts(cht, SyncMode.FullCatalog, ServiceSettings.UseStoredProcedure)

        End If

    End Sub

    ''' <summary>
    ''' Refreshes each row from hn.LoadItems() that is more than 14 days old or that SetLastUpdate reports as
    ''' due. UsesProductOrderSync chooses the ProductOrderSync path, otherwise ProductSync, both with mode 1. Runs synchronously on
    ''' the heartbeat thread.
    ''' </summary>
    Public Sub RefreshStaleItems()

        Dim identificador As String
        Dim dataltima As Date

        ' The New ItemDataSet is replaced by hn.LoadItems() only when cjf holds. Otherwise the
        ' loop is skipped and only GC.Collect runs.
        Dim ItemTable As DataSet = New ItemDataSet

        If cjf Then
            ItemTable = hn.LoadItems()
            ' Rows are handled one at a time on the calling thread, and each sync call returns
            ' before the next row is read.
            For YX As Integer = 0 To ItemTable.Tables(ah.xn(1838439421)).Rows.Count - 1
                identificador = ItemTable.Tables(ah.xn(1838439421)).Rows(YX).Item(ah.xn(1838437825))
                ' Only this second read of identificador is kept. It is the value passed to
                ' SetLastUpdate, UsesProductOrderSync and the sync calls.
                identificador = ItemTable.Tables(ah.xn(1838439421)).Rows(YX).Item(ah.xn(1838439398))
                ' The cell is assigned straight to a Date. A DBNull there throws an
                ' InvalidCastException that leaves this method, and when the heartbeat is the
                ' caller, its Catch clears _isRefreshRunning.
                dataltima = ItemTable.Tables(ah.xn(1838439421)).Rows(YX).Item(ah.xn(1838439385))

                ' Or evaluates both sides, so SetLastUpdate runs for every row even when the
                ' 14-day test already holds. DateDiff by Day counts midnights crossed: a date on
                ' the 1st at 23:00 gives 15 on the 16th at 00:30, which passes the test.
                If DateDiff(DateInterval.Day, dataltima, Now) > 14 Or SetLastUpdate(identificador, dataltima) Then

                    If UsesProductOrderSync(identificador) Then
                        ProductOrderSync.SyncProducts(identificador, SyncMode.SingleItem, ServiceSettings.UseStoredProcedure)
                    Else
                        ProductSync.SyncProducts(identificador, SyncMode.Changed, ServiceSettings.UseStoredProcedure)
                    End If

                End If
            Next
            ' The rows are cleared after the loop, and GC.Collect then runs whether or not cjf
            ' held.
            ItemTable.Clear()

        End If
        GC.Collect()

    End Sub


    ''' <summary>
    ''' Starts one BelowNormal thread per item from hn.LoadItems() without waiting for it, so items can
    ''' run concurrently. Then calls DeleteFlagFile().
    ''' </summary>
    Public Sub StartItemThreads()

        Dim ItemPath As String


        Dim ItemTable As DataSet = New ItemDataSet
        Dim identificador As String
        Dim dataltima As Date

        If cjf Then

            ItemTable = hn.LoadItems()
            For YX As Integer = 0 To ItemTable.Tables(ah.xn(1838439421)).Rows.Count - 1
                identificador = ItemTable.Tables(ah.xn(1838439421)).Rows(YX).Item(ah.xn(1838437825))
                ItemPath = ItemTable.Tables(ah.xn(1838439421)).Rows(YX).Item(ah.xn(1838439398))
                ' Copying the path into a variable declared inside the loop gives each thread's
                ' lambda its own value. A lambda over ItemPath would read whatever value the loop
                ' had assigned last.
                Dim currentItemPath As String = ItemPath
                dataltima = ItemTable.Tables(ah.xn(1838439421)).Rows(YX).Item(ah.xn(1838439385))

                ' Here the path column, not identificador, chooses between ProductOrderSync and
                ' ProductSync.
                If UsesProductOrderSync(ItemPath) Then
                    Dim HeartBeatThread As New Threading.Thread(Sub() ProductOrderSync.SyncProducts(currentItemPath, SyncMode.SingleItem, ServiceSettings.UseStoredProcedure))

                    HeartBeatThread.Priority = Threading.ThreadPriority.BelowNormal
                    HeartBeatThread.IsBackground = True
                    ' A thread that has not been started reports IsAlive False, so this loop ends
                    ' at once and the thread is started immediately.
                    While HeartBeatThread.IsAlive
                        Threading.Thread.Sleep(100)
                    End While

                    If Not HeartBeatThread.IsAlive Then
                        HeartBeatThread.Start()
                    End If


                Else

                    ' Unlike the thread in the other branch, this one is not marked IsBackground,
                    ' so it keeps the process alive until ProductSync.SyncProducts returns.
                    Dim HeartBeatThread As New Threading.Thread(Sub() ProductSync.SyncProducts(currentItemPath, SyncMode.Changed, ServiceSettings.UseStoredProcedure))
                    HeartBeatThread.Priority = Threading.ThreadPriority.BelowNormal
                    While HeartBeatThread.IsAlive
                        Threading.Thread.Sleep(ComputeDelayMilliseconds)
                    End While

                    If Not HeartBeatThread.IsAlive Then
                        HeartBeatThread.Start()
                    End If


                End If

            Next
            ItemTable.Clear()
            ' DeleteFlagFile runs as soon as every thread has been started, not after the threads
            ' finish.
            DeleteFlagFile()
        End If


    End Sub


    ''' <summary>
    ''' Acts only at 00:01 with ServiceSettings.fmc. When fso() returns True the result is logged and the method
    ''' returns early.
    ''' </summary>
    Private Sub OnDailyMaintenanceElapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        Dim currentDateTime As DateTime = DateTime.Now

        Dim m_Logging As New ActivityLogger

        Dim RunMonthly As Integer = currentDateTime.Day
        Dim RunHourOfDay As Integer = currentDateTime.Hour
        Dim RunMinuteOfHour As Integer = currentDateTime.Minute

        Dim newEntry As New ActivityLogger.LogEntry()

        ' And evaluates all three operands, so ServiceSettings.fmc is read on every call. The
        ' window is the single minute 00:01.
        If RunHourOfDay = 0 And RunMinuteOfHour = 1 And ServiceSettings.fmc Then

            If fso() Then
                newEntry.SetValue(Now)
                newEntry.SetValue(LogLevel.EVENTS)
                newEntry.SetValue(ah.xn(1838439373))
                newEntry.SetMessage(ah.xn(1838439330))
                m_Logging.WriteEntry(newEntry)
                Return
            Else
                newEntry.SetValue(Now)
                newEntry.SetValue(LogLevel.EVENTS)
                newEntry.SetValue(ah.xn(1838439373))
                newEntry.SetMessage(ah.xn(1838439327))
                m_Logging.WriteEntry(newEntry)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fires on a 4-hour timer but acts only when a tick lands in minute 00 of hour 0 or hour 12.
    ''' Ticks repeat at the start time plus multiples of 4 hours. A start at 08:00:20 gives ticks at
    ''' 12:00:20 and 00:00:20, and both of them run. A start at 08:05 gives ticks at minute 05,
    ''' which never match.
    ''' </summary>
    Private Sub OnMemoryCleanElapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        Dim currentDateTime As DateTime = DateTime.Now


        Dim RunMonthly As Integer = currentDateTime.Day
        Dim RunHourOfDay As Integer = currentDateTime.Hour
        Dim RunMinuteOfHour As Integer = currentDateTime.Minute


        If (RunHourOfDay = 0 And RunMinuteOfHour = 0) Or (RunHourOfDay = 12 And RunMinuteOfHour = 0) Then

            If cjf Then
                dl.aov()
                GC.Collect()
            End If

        End If

    End Sub


    ''' <summary>
    ''' And evaluates every operand, so NotificationsEnabled() and IsOrderUploadEnabled() are called
    ''' on every tick, even when cjf is False.
    ''' </summary>
    Private Sub OnNotificationCheck1Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        If cjf And ServiceSettings.NotificationsEnabled() And Config.IsOrderUploadEnabled() Then

            ez.bdr()
        End If


    End Sub

    Private Sub OnNotificationCheck2Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        If cjf And ServiceSettings.NotificationsEnabled() And Config.IsOrderUploadEnabled() Then
            ' This inner cjf test repeats the outer one, which already required cjf.
            If cjf Then
                fu.bkz()
            End If


        End If

    End Sub

    ''' <summary>
    ''' Worked cases: with NotificationsEnabled() True, only hb.btt runs. With it False,
    ''' ServiceSettings.fmu True and upload enabled, only fp.bje runs. With upload disabled, neither
    ''' call runs.
    ''' </summary>
    Private Sub OnNotificationCheck3Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        If cjf Then
            If ServiceSettings.NotificationsEnabled() And Config.IsOrderUploadEnabled() Then
                hb.btt()
            End If
            ' Runs instead of hb.btt when ServiceSettings.NotificationsEnabled is off, and only if ServiceSettings.fmu is set.
            If ServiceSettings.fmu And Not ServiceSettings.NotificationsEnabled() And Config.IsOrderUploadEnabled() Then
                fp.bje()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Uses the same gates as the first branch of OnNotificationCheck3Elapsed, with hj.bvr as the
    ''' call.
    ''' </summary>
    Private Sub OnNotificationCheck4Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        If cjf Then
            If ServiceSettings.NotificationsEnabled() And Config.IsOrderUploadEnabled() Then
                hj.bvr()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Uses the same gates again, calling u.ml.
    ''' </summary>
    Private Sub OnNotificationCheck5Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        If cjf Then
            If ServiceSettings.NotificationsEnabled() And Config.IsOrderUploadEnabled() Then
                u.ml()
            End If

        End If

    End Sub


    Private Sub OnUnsentSmsCheckElapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        ' Only when cjf, ServiceSettings.UnsentSmsCheckEnabled and Config.IsOrderUploadEnabled() all hold; w.pw runs before w.px.
        If cjf And ServiceSettings.UnsentSmsCheckEnabled And Config.IsOrderUploadEnabled() Then
            w.pw()
            w.px()
        End If

    End Sub

    ''' <summary>
    ''' Runs once, at the end of OnStart. The init calls of the classes polled by the 30-minute
    ''' notification timers come first. Then ep.ReleasePrimaryImportMarker, ep.ReleaseTertiaryImportMarker, dt.ReleaseSecondaryImportMarker and dt.ReleaseQuaternaryImportMarker run; these are the
    ''' completion steps for all four import markers, so markers left by an earlier process are
    ''' released before any import timer tests them.
    ''' </summary>
    Private Sub RunStartupTasks()

        ' The log purge runs only when the logger's TestConnection() returns True. All later steps
        ' run either way.
        Dim m_Logging As New ActivityLogger

        If m_Logging.TestConnection() Then
            m_Logging.PurgeOldEntries()
        End If

        ' jd.fqt and hn.fpx each run only when their own flag, jd.cgt or hn.bwm, is True.
        If jd.cgt Then
            jd.fqt()
        End If

        If hn.bwm Then
            hn.fpx()
        End If


        ez.bdu()
        fu.blb()
        hb.btu()
        hj.bvt()
        u.mm()

        ep.ReleasePrimaryImportMarker()
        ep.ReleaseTertiaryImportMarker()
        hn.bwq()
        DeleteFlagFile()
        hd.buc()
        dt.ReleaseSecondaryImportMarker()
        dt.ReleaseQuaternaryImportMarker()

        ' These three calls name the same files, DataFilePath, ExportFilePath and StagingFilePath,
        ' that the two info-message handlers test and clear, so startup begins those handlers from
        ' the state they leave after a finished run.
        RemoveDataFile()
        RemoveExportFile()
        RemoveStagingFile()

    End Sub


    ''' <summary>
    ''' Runs hn.fqb on a background thread, but blocks the calling timer thread, polling every ComputeDelayMilliseconds
    ''' ms, until that thread ends. It then waits ComputeDelayMilliseconds*5 ms more before ep.ReleasePrimaryImportMarker, the same step
    ''' CleanStaleImportMarkers uses for PrimaryImportMarker.
    ''' </summary>
    Public Sub ImportPrimaryData()

        If cjf Then

            Dim m_Logging As New ActivityLogger
            Dim newEntry As New ActivityLogger.LogEntry()
            newEntry.SetValue(LogLevel.EVENTS)
            ' The source and level are set once. Every write in this method reuses them, and only
            ' the time and message change.
            newEntry.SetValue(ah.xn(1838439292))

            Dim StartTime, EndTime As Date
            StartTime = Now
            EndTime = Now
            Dim elapsed_minutes As Integer = 0
            Dim elapsed_seconds As Integer = 0


            Dim importThread As Threading.Thread
            importThread = New Threading.Thread(AddressOf hn.fqb)
            importThread.Priority = Threading.ThreadPriority.Normal
            importThread.IsBackground = True

            ' The marker is created before the thread starts, so any tick that tests File.Exists
            ' during the import sees it. Dispose closes the stream File.Create returns, so the
            ' file is not held open while the import runs.
            File.Create(PrimaryImportMarker).Dispose()
            newEntry.SetValue(Now)
            newEntry.SetMessage(ah.xn(1838439253))
            m_Logging.WriteEntry(newEntry)

            importThread.Start()

            While importThread.IsAlive
                Threading.Thread.Sleep(ComputeDelayMilliseconds)
            End While

            Threading.Thread.Sleep(ComputeDelayMilliseconds * 5)

            ep.ReleasePrimaryImportMarker()
            EndTime = Now

            elapsed_minutes = DateDiff(DateInterval.Minute, StartTime, EndTime)
            elapsed_seconds = DateDiff(DateInterval.Second, StartTime, EndTime)

            newEntry.SetValue(Now)
            newEntry.SetMessage(ah.xn(1838439147) & elapsed_minutes.ToString & ah.xn(1838439106) & elapsed_seconds.ToString)
            m_Logging.WriteEntry(newEntry)

        End If

    End Sub

    ''' <summary>
    ''' Same pattern for hn.bwp, with marker SecondaryImportMarker and completion step dt.ReleaseSecondaryImportMarker().
    ''' </summary>
    Public Sub ImportSecondaryData()

        ' Mirrors ImportPrimaryData step for step; a change to the order of marker creation,
        ' thread start, waits and completion step should be made in all four import methods alike.
        If cjf Then

            Dim m_Logging As New ActivityLogger
            Dim newEntry As New ActivityLogger.LogEntry()
            newEntry.SetValue(LogLevel.EVENTS)
            newEntry.SetValue(ah.xn(1838439244))

            Dim StartTime, EndTime As Date
            StartTime = Now
            EndTime = Now
            Dim elapsed_minutes As Integer = 0
            Dim elapsed_seconds As Integer = 0


            Dim importThread As Threading.Thread
            importThread = New Threading.Thread(AddressOf hn.bwp)
            importThread.Priority = Threading.ThreadPriority.Normal
            importThread.IsBackground = True

            File.Create(SecondaryImportMarker).Dispose()
            newEntry.SetValue(Now)
            newEntry.SetMessage(ah.xn(1838439206))
            m_Logging.WriteEntry(newEntry)

            importThread.Start()

            While importThread.IsAlive
                Threading.Thread.Sleep(ComputeDelayMilliseconds)
            End While

            Threading.Thread.Sleep(ComputeDelayMilliseconds * 5)

            dt.ReleaseSecondaryImportMarker()
            EndTime = Now

            elapsed_minutes = DateDiff(DateInterval.Minute, StartTime, EndTime)
            elapsed_seconds = DateDiff(DateInterval.Second, StartTime, EndTime)

            newEntry.SetValue(Now)
            newEntry.SetMessage(ah.xn(1838439147) & elapsed_minutes.ToString & ah.xn(1838439106) & elapsed_seconds.ToString)
            m_Logging.WriteEntry(newEntry)

        End If

    End Sub
    ''' <summary>
    ''' Starts at most one import per tick. A job's marker file (PrimaryImportMarker or SecondaryImportMarker) is created before its
    ''' thread starts and released by its completion step, so while the file exists the job is not
    ''' started again. IsProviderEnabled(GetGiftCardProvider()) chooses the primary job when False and the secondary job when
    ''' True.
    ''' </summary>
    Public Sub OnCheckDataTimerElapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        If cjf Then

            ' Stale markers are handled before the File.Exists tests below, within the same tick.
            CleanStaleImportMarkers()
            Dim m_Logging As New ActivityLogger
            Dim newEntry As New ActivityLogger.LogEntry()
            newEntry.SetValue(LogLevel.INFORMATIONAL)
            newEntry.SetValue(ah.xn(1838439244))

            If ServiceSettings.ImportsEnabled Then

                ' Provider disabled and PrimaryImportMarker absent: the primary import runs.
                ' Provider disabled and marker present: control falls to the Else, whose test
                ' needs the provider enabled, so only the skip message is written. Provider
                ' enabled: the secondary marker decides.
                ' IsProviderEnabled(Config.GetGiftCardProvider()) is evaluated again in each test.
                If Not File.Exists(PrimaryImportMarker) And Not ProductRules.IsProviderEnabled(Config.GetGiftCardProvider()) Then
                    ' ImportPrimaryData blocks this handler until the import and its completion
                    ' step finish, so one tick can last far longer than refreshInterval while
                    ' other ticks fire on other threads.
                    ImportPrimaryData()
                Else
                    If Not File.Exists(SecondaryImportMarker) And ProductRules.IsProviderEnabled(Config.GetGiftCardProvider()) Then
                        ImportSecondaryData()
                    Else
                        newEntry.SetValue(Now)
                        newEntry.SetMessage(ah.xn(1838439169))
                        m_Logging.WriteEntry(newEntry)
                    End If

                End If

            End If

        End If

    End Sub


    ''' <summary>
    ''' Same pattern for hc.btx, with marker TertiaryImportMarker and completion step ep.ReleaseTertiaryImportMarker.
    ''' </summary>
    Public Sub ImportTertiaryData()

        If cjf Then


            Dim m_Logging As New ActivityLogger
            Dim newEntry As New ActivityLogger.LogEntry()
            newEntry.SetValue(LogLevel.EVENTS)
            newEntry.SetValue(ah.xn(1838438624))

            Dim StartTime, EndTime As Date
            StartTime = Now
            EndTime = Now
            Dim elapsed_minutes As Integer = 0
            Dim elapsed_seconds As Integer = 0


            Dim importThread As Threading.Thread
            ' The tertiary job's routine comes from hc, while its completion step is
            ' ep.ReleaseTertiaryImportMarker, the same call CleanStaleImportMarkers makes for this
            ' marker.
            importThread = New Threading.Thread(AddressOf hc.btx)
            importThread.Priority = Threading.ThreadPriority.Normal
            importThread.IsBackground = True

            File.Create(TertiaryImportMarker).Dispose()
            newEntry.SetValue(Now)
            newEntry.SetMessage(ah.xn(1838438615))
            m_Logging.WriteEntry(newEntry)

            importThread.Start()

            While importThread.IsAlive
                Threading.Thread.Sleep(ComputeDelayMilliseconds)
            End While

            Threading.Thread.Sleep(ComputeDelayMilliseconds * 5)

            ep.ReleaseTertiaryImportMarker()
            EndTime = Now

            elapsed_minutes = DateDiff(DateInterval.Minute, StartTime, EndTime)
            elapsed_seconds = DateDiff(DateInterval.Second, StartTime, EndTime)

            newEntry.SetValue(Now)
            newEntry.SetMessage(ah.xn(1838439147) & elapsed_minutes.ToString & ah.xn(1838439106) & elapsed_seconds.ToString)
            m_Logging.WriteEntry(newEntry)
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for dt.aqb, with marker QuaternaryImportMarker and completion step dt.ReleaseQuaternaryImportMarker.
    ''' </summary>
    Public Sub ImportQuaternaryData()

        If cjf Then


            Dim m_Logging As New ActivityLogger
            Dim newEntry As New ActivityLogger.LogEntry()
            newEntry.SetValue(LogLevel.EVENTS)
            newEntry.SetValue(ah.xn(1838438605))

            Dim StartTime, EndTime As Date
            StartTime = Now
            EndTime = Now
            Dim elapsed_minutes As Integer = 0
            Dim elapsed_seconds As Integer = 0


            Dim importThread As Threading.Thread
            ' dt supplies both the import routine (dt.aqb) and the completion step for this job.
            importThread = New Threading.Thread(AddressOf dt.aqb)
            importThread.Priority = Threading.ThreadPriority.Normal
            importThread.IsBackground = True

            File.Create(QuaternaryImportMarker).Dispose()
            newEntry.SetValue(Now)
            newEntry.SetMessage(ah.xn(1838438560))
            m_Logging.WriteEntry(newEntry)

            importThread.Start()

            While importThread.IsAlive
                Threading.Thread.Sleep(ComputeDelayMilliseconds)
            End While

            Threading.Thread.Sleep(ComputeDelayMilliseconds * 5)

            dt.ReleaseQuaternaryImportMarker()
            EndTime = Now

            elapsed_minutes = DateDiff(DateInterval.Minute, StartTime, EndTime)
            elapsed_seconds = DateDiff(DateInterval.Second, StartTime, EndTime)

            newEntry.SetValue(Now)
            newEntry.SetMessage(ah.xn(1838439147) & elapsed_minutes.ToString & ah.xn(1838439106) & elapsed_seconds.ToString)
            m_Logging.WriteEntry(newEntry)
        End If

    End Sub
    ''' <summary>
    ''' Same scheme as OnCheckDataTimerElapsed, for the tertiary (TertiaryImportMarker) and quaternary (QuaternaryImportMarker) jobs.
    ''' </summary>
    Public Sub OnPeriodicSyncElapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        If cjf Then


            CleanStaleImportMarkers()
            Dim m_Logging As New ActivityLogger
            Dim newEntry As New ActivityLogger.LogEntry()
            newEntry.SetValue(LogLevel.INFORMATIONAL)
            newEntry.SetValue(ah.xn(1838438551))

            If ServiceSettings.ImportsEnabled Then

                ' Same decision table as OnCheckDataTimerElapsed: with the provider enabled, an
                ' existing QuaternaryImportMarker leads to the skip message.
                If Not File.Exists(TertiaryImportMarker) And Not ProductRules.IsProviderEnabled(Config.GetGiftCardProvider()) Then
                    ImportTertiaryData()
                Else
                    If Not File.Exists(QuaternaryImportMarker) And ProductRules.IsProviderEnabled(Config.GetGiftCardProvider()) Then
                        ImportQuaternaryData()
                    Else
                        newEntry.SetValue(Now)
                        newEntry.SetMessage(ah.xn(1838438512))
                        m_Logging.WriteEntry(newEntry)
                    End If

                End If

            End If

        End If
        ' GC.Collect runs on every tick, outside the cjf test.
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Not gated by cjf; cjy runs every 3 hours after its startup call.
    ''' </summary>
    Private Sub OnLogCleaningElapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        cjy()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Not gated at all. hd.bub runs on every refreshInterval tick, alongside the heartbeat and
    ''' import timers.
    ''' </summary>
    Private Sub OnRefreshItemsStateElapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        hd.bub()

    End Sub


    ''' <summary>
    ''' Ticks every 50 s, which is shorter than a minute, so every minute gets at least one tick and
    ''' the 00:01 window is never skipped. A minute can also hold two ticks, so the DataFilePath file is
    ''' checked and created before the work starts.
    ''' </summary>
    Private Sub OnInfoMessagesCheck1Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        Dim currentDateTime As DateTime = DateTime.Now


        Dim RunMonthly As Integer = currentDateTime.Day
        Dim RunHourOfDay As Integer = currentDateTime.Hour
        Dim RunMinuteOfHour As Integer = currentDateTime.Minute

        Dim m_Logging As New ActivityLogger
        Dim newEntry As New ActivityLogger.LogEntry()

        ' And binds tighter than Or in VB, so this reads (00:01 and ServiceSettings.fmc) Or the ExportFilePath file
        ' exists. The ExportFilePath file alone triggers a run at any hour.
        If RunHourOfDay = 0 And RunMinuteOfHour = 1 And ServiceSettings.fmc Or File.Exists(ExportFilePath) Then

            ' RemoveExportFile is called before any work and before the DataFilePath test,
            ' whichever part of the condition let the tick in.
            RemoveExportFile()

            Try

                ' The DataFilePath file is created before be.aao and be.aan run, and
                ' RemoveDataFile is called once they return. It therefore marks a run in progress,
                ' and a second tick in the same minute that finds it present skips the work.
                If Not File.Exists(DataFilePath) Then
                    newEntry.SetValue(LogLevel.INFORMATIONAL)
                    newEntry.SetValue(ah.xn(1838438510))
                    newEntry.SetValue(Now)
                    newEntry.SetMessage(ah.xn(1838438470))
                    m_Logging.WriteEntry(newEntry)

                    File.Create(DataFilePath).Dispose()

                    be.aao()
                    be.aan()
                    RemoveDataFile()
                    RemoveExportFile()
                End If

            Catch ex As Exception
                ' On an exception, only RemoveExportFile runs, so the DataFilePath file created
                ' above stays and later ticks skip the work until it is removed. RunStartupTasks
                ' calls RemoveDataFile.
                RemoveExportFile()
            End Try

            ' The closing message is written whenever the outer condition held, including when
            ' DataFilePath already existed and the work was skipped.
            newEntry.SetValue(LogLevel.INFORMATIONAL)
            newEntry.SetValue(ah.xn(1838438510))
            newEntry.SetValue(Now)
            newEntry.SetMessage(ah.xn(1838438435))
            m_Logging.WriteEntry(newEntry)

        End If

    End Sub


    ''' <summary>
    ''' The StagingFilePath file is both trigger and marker. The work block runs only while StagingFilePath is absent and
    ''' then creates it, so the work runs once until StagingFilePath is removed.
    ''' </summary>
    Private Sub OnInfoMessagesCheck2Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        Dim currentDateTime As DateTime = DateTime.Now


        Dim RunMonthly As Integer = currentDateTime.Day
        Dim RunHourOfDay As Integer = currentDateTime.Hour
        Dim RunMinuteOfHour As Integer = currentDateTime.Minute

        Dim m_Logging As New ActivityLogger
        Dim newEntry As New ActivityLogger.LogEntry()

        ' As in the first handler, And binds before Or: (01:01 and ServiceSettings.ImportsEnabled) Or the StagingFilePath file
        ' exists.
        If RunHourOfDay = 1 And RunMinuteOfHour = 1 And ServiceSettings.ImportsEnabled Or File.Exists(StagingFilePath) Then

            ' RemoveStagingFile runs before the existence test below, so the work block is entered
            ' only if that call left no StagingFilePath file.
            RemoveStagingFile()

            Try

                If Not File.Exists(StagingFilePath) Then

                    newEntry.SetValue(LogLevel.INFORMATIONAL)
                    newEntry.SetValue(ah.xn(1838438431))
                    newEntry.SetValue(Now)
                    newEntry.SetMessage(ah.xn(1838438898))
                    m_Logging.WriteEntry(newEntry)

                    File.Create(StagingFilePath).Dispose()


                    ' IsProviderEnabled(GetGiftCardProvider()) picks hc.bty when False and dt.aqc when True, the same split
                    ' the import timers use.
                    If Not ProductRules.IsProviderEnabled(Config.GetGiftCardProvider()) Then
                        hc.bty()
                    Else
                        If ProductRules.IsProviderEnabled(Config.GetGiftCardProvider()) Then
                            dt.aqc()
                        End If

                    End If

                    RemoveStagingFile()
                End If


            Catch ex As Exception
                ' On an exception, only RemoveStagingFile runs. The exception message is not
                ' logged here, but the closing message below still is.
                RemoveStagingFile()
            End Try

            newEntry.SetValue(LogLevel.INFORMATIONAL)
            newEntry.SetValue(ah.xn(1838438431))
            newEntry.SetValue(Now)
            newEntry.SetMessage(ah.xn(1838438867))
            m_Logging.WriteEntry(newEntry)

        End If

    End Sub

    ''' <summary>
    ''' Releases import marker files left by a run that never reached its completion step. A marker
    ''' is released only when it is more than one hour old and the database reports no matching
    ''' import running. IsProviderEnabled(GetGiftCardProvider()) selects which pair is checked (PrimaryImportMarker/TertiaryImportMarker when False, SecondaryImportMarker/QuaternaryImportMarker
    ''' when True), the same pairs the sync timers create.
    ''' </summary>
    Private Sub CleanStaleImportMarkers()

        If cjf Then
            If ServiceSettings.ImportsEnabled Then
                Dim creationTime As Date
                ' DateDiff by Hour counts hour boundaries, so the test needs two of them crossed.
                ' A marker from 10:59 qualifies at 12:00, about 61 minutes later, while one from
                ' 10:00 waits until 12:00, a full 2 hours. And evaluates both sides, so the
                ' database query runs even when the marker is too young.
                If File.Exists(TertiaryImportMarker) And Not ProductRules.IsProviderEnabled(Config.GetGiftCardProvider()) Then

                    creationTime = File.GetCreationTime(TertiaryImportMarker)
                    If DateDiff(DateInterval.Hour, creationTime, System.DateTime.Now) > 1 And IsTertiaryImportActive() = False Then
                        ' ep.ReleaseTertiaryImportMarker is the step ImportTertiaryData runs after its import, so this
                        ' completes an interrupted tertiary run.
                        ep.ReleaseTertiaryImportMarker()
                    End If

                End If

                If File.Exists(PrimaryImportMarker) And Not ProductRules.IsProviderEnabled(Config.GetGiftCardProvider()) Then

                    creationTime = File.GetCreationTime(PrimaryImportMarker)
                    If DateDiff(DateInterval.Hour, creationTime, System.DateTime.Now) > 1 And IsPrimaryImportActive() = False Then
                        ' ep.ReleasePrimaryImportMarker is the step ImportPrimaryData runs after its import.
                        ep.ReleasePrimaryImportMarker()
                    End If

                End If

                If File.Exists(QuaternaryImportMarker) And ProductRules.IsProviderEnabled(Config.GetGiftCardProvider()) Then

                    creationTime = File.GetCreationTime(QuaternaryImportMarker)
                    If DateDiff(DateInterval.Hour, creationTime, System.DateTime.Now) > 1 And IsQuaternaryImportActive() = False Then
                        ' dt.ReleaseQuaternaryImportMarker is the step ImportQuaternaryData runs after its import.
                        dt.ReleaseQuaternaryImportMarker()
                    End If

                End If

                If File.Exists(SecondaryImportMarker) And ProductRules.IsProviderEnabled(Config.GetGiftCardProvider()) Then

                    creationTime = File.GetCreationTime(SecondaryImportMarker)
                    If DateDiff(DateInterval.Hour, creationTime, System.DateTime.Now) > 1 And IsSecondaryImportActive() = False Then
                        ' dt.ReleaseSecondaryImportMarker() is the step ImportSecondaryData runs after its import.
                        dt.ReleaseSecondaryImportMarker()
                    End If

                End If


            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds the query from ah.xn text around Config.DatabaseName and reads one scalar. Nothing
    ''' (no row) converts to 0 and counts as not active, and so does any exception, including a
    ''' failure to connect. Any non-zero result counts as active.
    ''' </summary>
    Private Function IsPrimaryImportActive() As Boolean

        Dim CheckConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(BuildConnectionString)

        Dim CheckCommand As New SqlClient.SqlCommand
        CheckCommand.Connection = CheckConnection

        CheckCommand.CommandText = ah.xn(1838438301) & Config.DatabaseName & ah.xn(1838438835)

        Dim ChekValor As Integer

        Try

            CheckConnection.Open()
            ChekValor = CType(CheckCommand.ExecuteScalar(), Integer)

            CheckConnection.Close()
        Catch ex As Exception
            ' SqlConnection.Close does not throw on a connection that never opened, so the Catch
            ' calls it unconditionally.
            CheckConnection.Close()
            ' A failed check reports not active, which lets CleanStaleImportMarkers release an old
            ' marker even when the database could not be asked.
            ChekValor = 0

            Dim m_Logging As New ActivityLogger
            Dim newEntry As New ActivityLogger.LogEntry()
            newEntry.SetValue(Now)
            newEntry.SetValue(LogLevel.DEBUGGING)
            newEntry.SetValue(ah.xn(1838438736))
            newEntry.SetMessage(ex.Message)
            m_Logging.WriteEntry(newEntry)
        End Try

        If ChekValor = 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Same as IsPrimaryImportActive except for the query suffix and the log source.
    ''' </summary>
    Private Function IsSecondaryImportActive() As Boolean

        Dim CheckConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(BuildConnectionString)

        Dim CheckCommand As New SqlClient.SqlCommand
        CheckCommand.Connection = CheckConnection

        CheckCommand.CommandText = ah.xn(1838438301) & Config.DatabaseName & ah.xn(1838438732)

        Dim ChekValor As Integer

        Try

            CheckConnection.Open()
            ChekValor = CType(CheckCommand.ExecuteScalar(), Integer)

            CheckConnection.Close()
        Catch ex As Exception
            CheckConnection.Close()
            ChekValor = 0

            Dim m_Logging As New ActivityLogger
            Dim newEntry As New ActivityLogger.LogEntry()
            newEntry.SetValue(Now)
            newEntry.SetValue(LogLevel.DEBUGGING)
            newEntry.SetValue(ah.xn(1838434029))
            newEntry.SetMessage(ex.Message)
            m_Logging.WriteEntry(newEntry)
        End Try

        If ChekValor = 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Same as IsPrimaryImportActive except for the query suffix and the log source.
    ''' </summary>
    Private Function IsTertiaryImportActive() As Boolean

        Dim CheckConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(BuildConnectionString)

        Dim CheckCommand As New SqlClient.SqlCommand
        CheckCommand.Connection = CheckConnection

        CheckCommand.CommandText = ah.xn(1838438301) & Config.DatabaseName & ah.xn(1838433994)

        Dim ChekValor As Integer

        Try

            CheckConnection.Open()
            ChekValor = CType(CheckCommand.ExecuteScalar(), Integer)

            CheckConnection.Close()
        Catch ex As Exception
            CheckConnection.Close()
            ChekValor = 0

            Dim m_Logging As New ActivityLogger
            Dim newEntry As New ActivityLogger.LogEntry()
            newEntry.SetValue(Now)
            newEntry.SetValue(LogLevel.DEBUGGING)
            newEntry.SetValue(ah.xn(1838433894))
            newEntry.SetMessage(ex.Message)
            m_Logging.WriteEntry(newEntry)
        End Try

        If ChekValor = 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Same as IsPrimaryImportActive except for the query suffix and the log source.
    ''' </summary>
    Private Function IsQuaternaryImportActive() As Boolean

        Dim CheckConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(BuildConnectionString)

        Dim CheckCommand As New SqlClient.SqlCommand
        CheckCommand.Connection = CheckConnection

        CheckCommand.CommandText = ah.xn(1838438301) & Config.DatabaseName & ah.xn(1838433856)

        Dim ChekValor As Integer

        Try

            CheckConnection.Open()
            ChekValor = CType(CheckCommand.ExecuteScalar(), Integer)

            CheckConnection.Close()
        Catch ex As Exception
            CheckConnection.Close()
            ChekValor = 0

            Dim m_Logging As New ActivityLogger
            Dim newEntry As New ActivityLogger.LogEntry()
            newEntry.SetValue(Now)
            newEntry.SetValue(LogLevel.DEBUGGING)
            newEntry.SetValue(ah.xn(1838434274))
            newEntry.SetMessage(ex.Message)
            m_Logging.WriteEntry(newEntry)
        End Try

        If ChekValor = 0 Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Gated by ServiceSettings.CleanOldEntriesEnabled alone, not by cjf.
    ''' </summary>
    Public Sub OnBatchTimerElapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        ' A new br is created on each 2-hour tick, and afb runs before fij.
        If ServiceSettings.CleanOldEntriesEnabled Then
            Dim dtr As New br
            dtr.afb()
            dtr.fij()
        End If

    End Sub

    'UserService reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' MyBase.Dispose sits in Finally, so the base class is disposed even if components.Dispose
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <MTAThread()> _
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Shared Sub RunService()
        ' ServiceBase.Run blocks this thread and dispatches OnStart and OnStop to the single
        ' MaintenanceService instance until the service stops.
        System.ServiceProcess.ServiceBase.Run(New System.ServiceProcess.ServiceBase() {New MaintenanceService()})
    End Sub

    ' El Diseñador de componentes requiere el siguiente procedimiento
    ' Se puede modificar usando el Diseñador de componentes.  
    ' No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'MaintenanceService
        '
        Me.ServiceName = ah.xn(1838434268)

    End Sub

End Class
