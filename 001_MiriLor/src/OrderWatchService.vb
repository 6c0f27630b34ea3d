' Runs as a Windows service that loads settings, reports start progress to the service control
' manager and starts two repeating timers. One timer calls DatabaseHelper.RefreshServiceStatus
' every three hours. The other drives RunServices at a configured interval: it reloads settings,
' archives old products and, when enabled and the connection check passes, runs the startup tasks.
' Every tick reads shared DatabaseHelper state, so Initialize and LoadSettings must run before the
' timers start. OnStop disposes both timers before reporting stop-pending and then stopped.
Imports System.ServiceProcess
Imports System.ComponentModel
Imports System.Timers
Imports System.Runtime.InteropServices

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class OrderWatchService
    Inherits System.ServiceProcess.ServiceBase

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Its Elapsed handler, OnRefreshTick, only calls DatabaseHelper.RefreshServiceStatus.
    ''' </summary>
    Private EmailDailyMailReport As System.Timers.Timer
    Private DataLoadTimer As System.Timers.Timer

    Public Sub New()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Win32 call used to report start and stop progress directly to the service control manager;
    ''' callers here ignore its Boolean result.
    ''' </summary>
    <DllImport("advapi32.dll", EntryPoint:="SetServiceStatus", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function SetServiceStatus(ByVal ServiceHandle As System.IntPtr, ByRef ServiceStatus As ServiceStatus) As Boolean
    End Function

    Protected Overrides Sub OnStart(ByVal args As String())
        ' Order matters because DatabaseHelper.Config is read further down, so Initialize and
        ' LoadSettings must finish first.
        DatabaseHelper.Initialize()
        DatabaseHelper.LoadSettings()
        DatabaseHelper.RefreshServiceStatus()

        Dim MyLog As New ActivityLogger
        Dim MySubLog As New ActivityLogger.LogEntry

        MySubLog.Add(Now)
        MySubLog.Add("Service Starting.")

        Dim TestConnection = New BelviLio.MRCPAPIV2.MRCPIAPIV2SoapClient

        Dim DataLoadInterval As Integer

        'set status to pending
        Dim serviceStatusE As ServiceStatus = New ServiceStatus
        serviceStatusE.CurrentState = ServiceState.SERVICE_START_PENDING
        ' A wait hint of 100000 ms asks the service control manager to allow about 100 seconds
        ' before treating the pending start as hung.
        serviceStatusE.WaitHintMs = 100000
        SetServiceStatus(Me.ServiceHandle, serviceStatusE)

        Try
            ' The configured value is in minutes, so 5 becomes 5 * 60000 = 300000 ms. Any
            ' exception falls back to 300000 ms (five minutes) and is logged as critical, so
            ' start-up still continues.
            DataLoadInterval = DatabaseHelper.Config.GetDataLoadInterval() * 60000
        Catch ex As Exception
            DataLoadInterval = 300000
            MySubLog.Add(Now)
            MySubLog.Add(LogLevel.CRITICAL)
            MySubLog.AddMessage(ex.Message)
            MyLog.WriteEntry(MySubLog)
        End Try

        'Starting Timer

        'Refreshing the service status every 3 hours
        EmailDailyMailReport = New System.Timers.Timer
        With EmailDailyMailReport
            ' 3 * 60 * 60 * 1000 = 10,800,000 ms, which is three hours.
            .Interval = 3 * 60 * 60 * (1000)
            .AutoReset = True   ' Do not set this property to false. Setting a Timer's Enabled property to false doesn't guarantee that the Timer will not raise the event.
            .Enabled = True
        End With
        ' Handlers are attached after Enabled is set, which works because the first Elapsed only
        ' fires after a full interval. System.Timers raises Elapsed on thread-pool threads.
        AddHandler EmailDailyMailReport.Elapsed, AddressOf OnRefreshTick

        DataLoadTimer = New System.Timers.Timer
        With DataLoadTimer
            .Interval = DataLoadInterval
            .AutoReset = True   ' Do not set this property to false. Setting a Timer's Enabled property to false doesn't guarantee that the Timer will not raise the event.
            .Enabled = True
        End With
        AddHandler DataLoadTimer.Elapsed, AddressOf RunServices

        MySubLog.Add(Now)
        MySubLog.Add(LogLevel.EVENTS)
        MySubLog.AddMessage("Option Interval:" & Str(DataLoadInterval))
        MyLog.WriteEntry(MySubLog)

        MySubLog.Add(Now)
        MySubLog.Add(LogLevel.EVENTS)
        MySubLog.AddMessage("Service Started")
        MyLog.WriteEntry(MySubLog)

        ' Clears the flag file once start-up finishes; the skip and failure paths in RunServices
        ' also clear it.
        DatabaseHelper.DeleteFlagFile()
    End Sub

    Protected Overrides Sub OnStop()
        ' Timers are stopped and disposed before status is reported, so no new ticks are
        ' scheduled. Setting them to Nothing makes a repeated OnStop skip this part.
        If EmailDailyMailReport IsNot Nothing Then
            EmailDailyMailReport.Stop()
            EmailDailyMailReport.Dispose()
            EmailDailyMailReport = Nothing
        End If
        If DataLoadTimer IsNot Nothing Then
            DataLoadTimer.Stop()
            DataLoadTimer.Dispose()
            DataLoadTimer = Nothing
        End If

        'set status to stop pending
        Dim serviceStatusE As ServiceStatus = New ServiceStatus
        ' The same structure reports stop-pending and then stopped; only CurrentState changes
        ' between the two calls.
        serviceStatusE.CurrentState = ServiceState.SERVICE_STOP_PENDING
        serviceStatusE.WaitHintMs = 100000
        SetServiceStatus(Me.ServiceHandle, serviceStatusE)

        'set status to stop
        serviceStatusE.CurrentState = ServiceState.SERVICE_STOPPED
        SetServiceStatus(Me.ServiceHandle, serviceStatusE)

        Dim MyLog As New ActivityLogger
        Dim MySubLog As New ActivityLogger.LogEntry

        MySubLog.Add(Now)
        MySubLog.Add("SEVICE STOPPING.")
        MySubLog.Add(LogLevel.EVENTS)
        MySubLog.AddMessage("SERVICE STOPPED.")
        MyLog.WriteEntry(MySubLog)
    End Sub

    Private Sub RunServices(ByVal source As Object, ByVal e As ElapsedEventArgs)
        '--- This sub runs everytime the Service run

        Dim MyLog As New ActivityLogger
        Dim MySubLog As New ActivityLogger.LogEntry

        MySubLog.Add(Now)
        MySubLog.Add("Run Services.")

        ' Gates run in order: ServiceAvailable, the upload setting, then the latency check. When
        ' schedule checking is on, the startup tasks also need the schedule window.
        If DatabaseHelper.ServiceAvailable Then
            Try
                ' Settings are reloaded each tick so configuration changes apply without a
                ' restart. A failure is logged and the tick carries on.
                DatabaseHelper.LoadSettings()
            Catch ex As Exception
                MySubLog.Add(Now)
                MySubLog.Add(LogLevel.ERRORS)
                MySubLog.AddMessage(ex.Message)
                MyLog.WriteEntry(MySubLog)
            End Try

            Try
                ' Archiving runs whenever ServiceAvailable is true, regardless of the upload
                ' setting. Its failure does not stop the rest of the tick.
                OrderArchive.ArchiveOldProducts(0)
            Catch ex As Exception
                MySubLog.Add(Now)
                MySubLog.Add(LogLevel.ERRORS)
                MySubLog.AddMessage(ex.Message)
                MyLog.WriteEntry(MySubLog)
            End Try

            If DatabaseHelper.Config.IsOrderUploadEnabled() Then
                Try
                    If DatabaseHelper.MeasureConnectionLatency() Then
                        If DatabaseHelper.Config.IsScheduleCheckEnabled() Then
                            If DatabaseHelper.IsWithinScheduleWindow() Then
                                DatabaseHelper.RunStartupTasks()
                            Else
                                MySubLog.Add(Now)
                                MySubLog.Add(LogLevel.INFORMATIONAL)
                                MySubLog.AddMessage("Skipping SELRENEX Update, System Not Awake")
                                MyLog.WriteEntry(MySubLog)
                                ' Each path that skips or fails the startup tasks deletes the flag
                                ' file.
                                DatabaseHelper.DeleteFlagFile()
                            End If
                        Else
                            DatabaseHelper.RunStartupTasks()
                        End If
                    Else
                        MySubLog.Add(Now)
                        MySubLog.Add(LogLevel.CRITICAL)
                        MySubLog.AddMessage("START FAIL NO SAP CONNECTION")
                        MyLog.WriteEntry(MySubLog)
                        DatabaseHelper.DeleteFlagFile()
                    End If

                    ' Purging happens only on the upload path. It is skipped when an earlier call
                    ' in this Try throws.
                    If DatabaseHelper.LogCleanupEnabled Then
                        MyLog.PurgeOldEntries()
                    End If

                Catch ex As Exception
                    MySubLog.Add(Now)
                    MySubLog.Add(LogLevel.CRITICAL)
                    MySubLog.AddMessage(ex.Message)
                    MyLog.WriteEntry(MySubLog)
                    DatabaseHelper.DeleteFlagFile()
                End Try
            Else
                MySubLog.Add(Now)
                MySubLog.Add(LogLevel.INFORMATIONAL)
                MySubLog.AddMessage("SERVICE IS NOT ENABLED TO DO ODOC UPLOAD")
                MyLog.WriteEntry(MySubLog)
            End If
        Else
            MySubLog.Add(Now)
            MySubLog.Add(LogLevel.INFORMATIONAL)
            MySubLog.AddMessage("SERVICE IS NOT ENABLED TO DO DATA LOADS, IS SET TO:" & DatabaseHelper.ServiceAvailable.ToString)
            MyLog.WriteEntry(MySubLog)

        End If

        ' Forces a full garbage collection at the end of every tick, whichever branch ran.
        GC.Collect()
    End Sub

    Public Sub OnRefreshTick(source As Object, e As ElapsedEventArgs)
        Call DatabaseHelper.RefreshServiceStatus()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Owned components are released only on explicit disposal. The base class is always
            ' disposed through Finally.
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <MTAThread()>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Shared Sub RunService()
        ' ServiceBase.Run blocks and dispatches control requests until the service stops.
        System.ServiceProcess.ServiceBase.Run(New System.ServiceProcess.ServiceBase() {New OrderWatchService()})
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Me.ServiceName = "MiriLor"
    End Sub

    ''' <summary>
    ''' Sequential layout keeps the seven 32-bit fields in Win32 SERVICE_STATUS order, so the
    ''' structure can be passed by reference to SetServiceStatus.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure ServiceStatus
        Public ServiceType As Integer
        Public CurrentState As ServiceState
        Public AcceptedControls As Integer
        Public ExitCode As Integer
        Public SpecificExitCode As Integer
        Public CheckpointCounter As Integer
        Public WaitHintMs As Integer
    End Structure

End Class
