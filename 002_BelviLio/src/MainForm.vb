' Main window: on load it prepares settings and activation state, may run an update check, paints
' the status strip, starts a background poller and then sets menu visibility from configuration
' flags. The poller thread reads the state of two named Windows services every three seconds and
' hands its text to the UI thread through UpdateTextBox. ExitApplication repaints the status strip
' from DataAccess2 and runs again after the key editing dialog closes. Almost every other handler
' opens a modal dialog or runs one data or sync routine on the UI thread, so the window waits
' until that call returns. The Options menu items are recomputed on each click of that menu, and
' the startup checks item on each click of the Tools menu.
Imports System.ServiceProcess
Imports System.Threading

Public NotInheritable Class MainForm

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Dim _processWorkerThread As Thread
    Dim _totalRecords As Integer
    Dim _applicationStatus As String
    Dim _busy As String

    ''' <summary>
    ''' Loop guard for ProcessWorker, read inverted: the poller runs while this is False. It starts
    ''' True, Load clears it just before the thread starts, and setting it back to True ends the
    ''' loop at the next check after a sleep.
    ''' </summary>
    Dim _running As Boolean = True

    ''' <summary>
    ''' Settings are loaded before IsEnabled is set and before every later Config read, so those
    ''' reads see the loaded values. ExitApplication runs before the poller starts, so LastEntry is
    ''' already cleared when the first status line arrives.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        DataAccess2.LoadAssemblyInfo()

        ' When byt returns False, kps runs first, so LoadSettings sees whatever state kps leaves.
        If Not DataAccess2.Config.byt() Then
            DataAccess2.Config.kps()
        End If

        DataAccess2.LoadSettings()

        DataAccess2.IsEnabled = AppState.knc()

        ' The entry gets the current time and a fixed message here, but it is written to the log
        ' only if the update check below throws; on a normal start nothing is logged.
        Dim myLogger As New Logger
        Dim myNewItem As New Logger.LogEntry

        myNewItem.SetValue(Now)
        myNewItem.SetValue(StringTable.ewh(-1302858764))

        ' And evaluates both sides, so kpn runs even when IsActive is True. bwl() is read here
        ' before the inactive branch below calls bwl with an argument, while ExitApplication reads
        ' it afterwards.
        If DataAccess2.Config.kpn(DataAccess2.Config.bwl()) < 0 And Not DataAccess2.IsActive Then
            ' The warning needs kpn to return a negative number; zero or a positive result skips
            ' it.
            MsgBox(StringTable.ewh(-1302858791), MsgBoxStyle.Critical)
        End If

        If Not DataAccess2.IsActive Then
            ' This branch runs only while IsActive is False, so in that state the update check is
            ' never attempted.
            DataAccess2.Config.bwl(StringTable.ewh(-1302962510))
            DataAccess2.Config.bwm(StringTable.ewh(-1302962539))
        ElseIf DataAccess2.Config.kqy() AndAlso DataAccess2.IsEnabled Then
            ' The update check needs IsActive, kqy and IsEnabled all True. Any exception from yi
            ' or CheckForUpdate is logged at ERRORS level with its message and then dropped, so
            ' loading still reaches the poller and the menus.
            Try
                AppState.yi()
                DataAccess2.CheckForUpdate()
            Catch ex As Exception
                myNewItem.SetValue(BelviLio.LogLevel.ERRORS)
                myNewItem.SetMessage(ex.Message)
                myLogger.Log(myNewItem)
            End Try
        End If

        ' Paints the status strip once before the poller starts.
        ExitApplication()

        _running = False

        _processWorkerThread = New Thread(AddressOf ProcessWorker)

        ' A background thread ends when the last foreground thread ends, so closing the window or
        ' calling Application.Exit needs no join.
        _processWorkerThread.IsBackground = True

        _processWorkerThread.Start()

        ' In SubscriberSyncOnly mode nearly every menu item is hidden and only the two account items stay
        ' visible. Otherwise each group follows its own config flag.
        If Not DataAccess2.Config.SubscriberSyncOnly() Then

            ' Each flag in this branch is read once at load; a later change shows only the next
            ' time the form loads, unlike the Options items handled in OptionsMenu_Click.
            If DataAccess2.Config.ShowSetupMenu() Then
                SetupMenu.Visible = True
            Else
                SetupMenu.Visible = False
            End If

            ' Because the operator is And, both flags are always read. The items show only when
            ' krk is True and ShowSetupMenu is False.
            If DataAccess2.Config.krk() And Not DataAccess2.Config.ShowSetupMenu() Then
                DataMenuItemOne.Visible = True
                DataMenuItemFive.Visible = True
            Else
                DataMenuItemOne.Visible = False
                DataMenuItemFive.Visible = False
            End If

            If DataAccess2.Config.krd() Then
                DataMenuItemTwo.Visible = True
                DataMenuItemSix.Visible = True
            Else
                DataMenuItemTwo.Visible = False
                DataMenuItemSix.Visible = False
            End If

            If DataAccess2.Config.ShowStatusMessage() Then
                ' The label text is taken once here and never refreshed afterwards.
                StatusMessageLabel.Text = ArchiveService.GetSysConfigToText()
                StatusMessageLabel.Visible = True
            Else
                StatusMessageLabel.Visible = False
            End If

            If DataAccess2.Config.ShowMappingMenu() Then
                MappingMenuItem.Visible = True
            Else
                MappingMenuItem.Visible = False
            End If

            If DataAccess2.Config.ShowSubscriberSync() Then
                ' Outside SubscriberSyncOnly mode the account items follow ShowSubscriberSync; in
                ' that mode the branch below always shows them.
                AccountMenuItemOne.Visible = True
                AccountMenuItemTwo.Visible = True
            Else
                AccountMenuItemOne.Visible = False
                AccountMenuItemTwo.Visible = False
            End If

        ElseIf DataAccess2.Config.SubscriberSyncOnly() Then

            ' SubscriberSyncOnly is read a second time for this test. Menu items not listed in
            ' this branch keep whatever visibility they already had.
            SetupMenu.Visible = False
            DataMenuItemOne.Visible = False
            DataMenuItemFive.Visible = False
            DataMenuItemTwo.Visible = False
            DataMenuItemSix.Visible = False
            StatusMessageLabel.Visible = False
            MappingMenuItem.Visible = False
            StoreSelectMenuItem.Visible = False
            PriceOptionsMenuItem.Visible = False
            BarcodeTypeMenuItem.Visible = False
            PageEditorMenuItem.Visible = False
            SettingsFiveMenuItem.Visible = False
            OptionsFormMenuItem.Visible = False
            ToolsSubItemFour.Visible = False
            ScreenForm36MenuItem.Visible = False
            SettingsTwoMenuItem.Visible = False
            SettingsMenuItem.Visible = False
            ScreenForm45MenuItem.Visible = False
            SettingsThreeMenuItem.Visible = False
            PaymentSettingsMenuItem.Visible = False
            WindowSubItemTwelve.Visible = False
            MappingMenuItem.Visible = False
            OptionsSubItemOne.Visible = False
            BackgroundWorkMenuItem.Visible = False
            OptionsSubItemThree.Visible = False
            OptionsSubItemFour.Visible = False
            OrderConfirmationMenuItem.Visible = False
            DataMenuItemOne.Visible = False
            DataMenuItemTwo.Visible = False
            ScreenForm05MenuItem.Visible = False
            DataMenuItemFour.Visible = False
            DataMenuItemFive.Visible = False
            DataMenuItemSix.Visible = False
            ScreenForm18MenuItem.Visible = False
            DataMenuItemEight.Visible = False
            DataMenuItemNine.Visible = False
            DataMenuItemTen.Visible = False
            WindowSubItemTwelve.Visible = False
            MappingMenuItem.Visible = False
            ScreenForm48MenuItem.Visible = False
            ' These two account items are the only ones this branch switches on.
            AccountMenuItemOne.Visible = True
            AccountMenuItemTwo.Visible = True

        End If

    End Sub

    Private Sub ExitMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click

        ' The poller is a background thread, so it does not hold the process open after this.
        Application.Exit()

    End Sub

    Private Sub PagesMenuItemTwo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PagesMenuItemTwo.Click

        Dim newForm As New InfoForm

        newForm.ShowDialog()

    End Sub

    Private Sub ToolsSubItemOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsSubItemOne.Click

        Dim newLogon As New DatabaseConnectionForm

        newLogon.ShowDialog()

        ' Settings are reloaded after the dialog closes so later DataAccess2 calls use what was
        ' entered. ConnectionSettingsForm below is shown without any reload.
        DataAccess2.LoadSettings()

    End Sub

    Private Sub ScreenForm48MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScreenForm48MenuItem.Click

        Dim newForm As New ScreenForm48

        newForm.ShowDialog()

    End Sub

    Private Sub ToolsSubItemThree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsSubItemThree.Click

        Dim newLogon As New ConnectionSettingsForm

        newLogon.ShowDialog()

    End Sub

    Private Sub ReportsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportsMenu.Click

        Dim newForm As New KeyEditForm

        newForm.ShowDialog()

        ' Repaints the status strip once the dialog closes, picking up any change in IsActive or
        ' in the kpn result.
        ExitApplication()

    End Sub

    Private Sub PagesMenuItemOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PagesMenuItemOne.Click

        Dim newText As New RecordsForm

        newText.ShowDialog()

    End Sub

    ''' <summary>
    ''' Repaints the status strip rather than closing anything. Example: inactive with kpn returning
    ''' 3, ErrorCount shows 3 between two fixed strings in red; when active, one fixed string in
    ''' black.
    ''' </summary>
    Public Sub ExitApplication()

        ' Same kpn(bwl()) expression as the startup warning in Load, read here after Load may have
        ' passed bwl a new value.
        Dim pendingCount As Integer = DataAccess2.Config.kpn(DataAccess2.Config.bwl())

        StatusStrip.BackColor = Color.LightGray

        ToolStripStatusLabel1.Text = DataAccess2.Config.kph()

        If DataAccess2.IsActive Then
            ErrorCount.Text = StringTable.ewh(-1302858838)
            ErrorCount.ForeColor = Color.Black
        Else
            ErrorCount.Text = StringTable.ewh(-1302858851) & pendingCount.ToString() & StringTable.ewh(-1302858865)
            ErrorCount.ForeColor = Color.Red
        End If

        ' Cleared here and refilled by the poller within about three seconds while it is running.
        LastEntry.Text = String.Empty

    End Sub

    ''' <summary>
    ''' Runs on the background thread started in Load and must not touch controls directly; every
    ''' change to the window goes through UpdateTextBox.
    ''' </summary>
    Private Sub ProcessWorker()

        Dim myServiceController() As ServiceController
        Dim ServiceStatus As String = Nothing

        Dim CPStatus As String = Nothing

        ' The service list is read once. A service installed after startup is never reported until
        ' the window is reopened.
        ' Mono does not implement the service list where services are not kept the Windows way; the
        ' poller then runs as it does when neither service is installed.
        Try
            myServiceController = ServiceController.GetServices
        Catch ex As NotImplementedException
            myServiceController = New ServiceController() {}
        End Try

        ' Each pass walks the list read once above, reads the two named services, posts one
        ' combined line and sleeps.
        While Not _running

            ' ServiceStatus and CPStatus keep their values between passes. When a service is never
            ' found its variable stays Nothing, which concatenation treats as empty text.
            For Each myService As ServiceController In myServiceController

                If myService.ServiceName = "MELRAVEX Simulator Service" Then

                    ' A new controller is opened by name on each pass, so the status is read when
                    ' the pass runs rather than when the list was built; Using releases it at
                    ' once.
                    Using myCpService As New ServiceController("MELRAVEX Simulator Service")

                        ' Status.ToString gives the enum member name, such as "MELRAVEX Simulator
                        ' Service is Running".
                        ServiceStatus = "MELRAVEX Simulator Service is " & myCpService.Status.ToString

                    End Using

                ElseIf myService.ServiceName = "ZaldeVio Integrator" Then

                    Using myCpService As New ServiceController("ZaldeVio Integrator")

                    ' In SubscriberSyncOnly mode the integrator status is blanked even when the service exists.
                    If Not DataAccess2.Config.SubscriberSyncOnly() Then

                        CPStatus = "ZaldeVio Integrator is " & myCpService.Status.ToString
                    Else
                        CPStatus = String.Empty

                    End If

                    End Using

                End If

            Next

            ' Example: simulator running and integrator absent posts "MELRAVEX Simulator Service
            ' is Running -=-=-==-". With neither service present only the separator is shown.
            UpdateTextBox(ServiceStatus & " -=-=-==-" & CPStatus)

            ' Three seconds between passes, so a service state change reaches the label within
            ' about that long plus the pass time.
            Thread.Sleep(3000)

        End While

    End Sub

    ''' <summary>
    ''' Moves a status line from the poller thread onto the label owned by the UI thread.
    ''' </summary>
    Private Sub UpdateTextBox(ByVal text As String)

        Dim tmp = text

        'Create an anonymous delegate to do the
        'assignment of the status label on the
        'UI thread.

        Dim myAssignment As VoidHandler =
            Sub()
                LastEntry.Text = tmp
            End Sub

        'Assign the text to the label using the dispatcher.

        Try
            ' BeginInvoke queues the assignment on the UI thread and returns without waiting, so
            ' the poller never blocks on the window. It throws when the window handle is no longer
            ' available, such as while the form closes; the empty Catch discards that so the
            ' poller keeps running.
            Me.BeginInvoke(myAssignment)
        Catch

        End Try

    End Sub

    Private Sub OptionsSubItemOne_Click(sender As Object, e As EventArgs) Handles OptionsSubItemOne.Click

        Dim newForm As New ScreenForm52

        newForm.ShowDialog()

    End Sub

    Private Sub BackgroundWorkMenuItem_Click(sender As Object, e As EventArgs) Handles BackgroundWorkMenuItem.Click

        Dim newForm As New BackgroundWorkForm

        newForm.ShowDialog()

    End Sub

    Private Sub ToolsSubItemFour_Click(sender As Object, e As EventArgs) Handles ToolsSubItemFour.Click

        Dim newForm As New OptionsForm2

        newForm.ShowDialog()

    End Sub

    Private Sub OptionsSubItemFour_Click(sender As Object, e As EventArgs) Handles OptionsSubItemFour.Click

        Dim newForm As New SyncDialog

        newForm.ShowDialog()

    End Sub

    Private Sub OrderConfirmationMenuItem_Click(sender As Object, e As EventArgs) Handles OrderConfirmationMenuItem.Click

        Dim newForm As New OrderConfirmationForm

        newForm.ShowDialog()

    End Sub

    Private Sub StoreSelectMenuItem_Click(sender As Object, e As EventArgs) Handles StoreSelectMenuItem.Click

        Dim newForm As New StoreSelectForm

        newForm.ShowDialog()

    End Sub

    Private Sub PageEditorMenuItem_Click(sender As Object, e As EventArgs) Handles PageEditorMenuItem.Click

        Dim newForm As New PageEditorForm

        newForm.ShowDialog()

    End Sub

    Private Sub StartupChecksMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartupChecksMenuItem.Click

        ' Clicking No does nothing. The prompt places the value of bxo between two fixed strings.
        If MessageBox.Show(StringTable.ewh(-1302859246), StringTable.ewh(-1302859258) & DataAccess2.Config.bxo() & StringTable.ewh(-1302859020), MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then

            DataAccess2.RunStartupChecks()

            DataAccess2.LoadSettings()

            ' The item is hidden only when the connection test passes after the checks and the
            ' settings reload; otherwise it stays visible for another try.
            If DataAccess2.TestConnection() Then
                StartupChecksMenuItem.Visible = False
            End If

        End If

    End Sub

    Private Sub WindowSubItemOne_Click(sender As Object, e As EventArgs) Handles WindowSubItemOne.Click

        Dim newForm As New ScreenForm16

        newForm.ShowDialog()

    End Sub

    Private Sub WindowSubItemTwo_Click(sender As Object, e As EventArgs) Handles WindowSubItemTwo.Click

        Dim newForm As New PingForm

        newForm.ShowDialog()

    End Sub

    Private Sub WindowSubItemThree_Click(sender As Object, e As EventArgs) Handles WindowSubItemThree.Click

        Dim newForm As New ConfirmForm

        newForm.ShowDialog()

    End Sub

    Private Sub WindowSubItemFour_Click(sender As Object, e As EventArgs) Handles WindowSubItemFour.Click

        Dim newForm As New LicenseForm

        newForm.ShowDialog()

    End Sub

    Private Sub OpenNotificationForm_Click(sender As Object, e As EventArgs)

        Dim newForm As New NotificationForm

        newForm.ShowDialog()

    End Sub

    Private Sub PriceOptionsMenuItem_Click(sender As Object, e As EventArgs) Handles PriceOptionsMenuItem.Click

        Dim newForm As New PriceOptionsForm

        newForm.ShowDialog()

    End Sub

    Private Sub WindowSubItemFive_Click(sender As Object, e As EventArgs) Handles WindowSubItemFive.Click

        ' Runs on the UI thread, so the window does not respond until the sync returns.
        LoyaltySync.RunSync()

    End Sub

    Private Sub ToolsMenu_Click(sender As Object, e As EventArgs) Handles ToolsMenu.Click

        ' And evaluates every operand, so CanConnect runs even when a trimmed value is empty. The
        ' item changes only when bwn, bwp and ConnectionSuffix are all non-blank and CanConnect
        ' returns True; otherwise it keeps its current visibility.
        If Len(Trim(DataAccess2.Config.bwn())) > 0 And Len(Trim(DataAccess2.Config.bwp())) > 0 And Len(Trim(DataAccess2.ConnectionSuffix)) > 0 And DataAccess2.CanConnect() Then

            If Not DataAccess2.TestConnection() Then
                ' A failed test shows the startup checks item; StartupChecksMenuItem_Click hides
                ' it again once a test passes.
                StartupChecksMenuItem.Visible = True
            Else
                StartupChecksMenuItem.Visible = False
            End If

        End If

    End Sub

    Private Sub WindowSubItemSix_Click(sender As Object, e As EventArgs) Handles WindowSubItemSix.Click

        Dim newForm As New LookupForm

        newForm.ShowDialog()

    End Sub

    Private Sub BarcodeTypeMenuItem_Click(sender As Object, e As EventArgs) Handles BarcodeTypeMenuItem.Click

        Dim newForm As New BarcodeTypeForm

        newForm.ShowDialog()

    End Sub

    Private Sub LoadCompletedEntries_Click(sender As Object, e As EventArgs)

        DataAccess2.GetCompletedEntries(1)

    End Sub

    Private Sub FindEntries_Click(sender As Object, e As EventArgs)

        DataAccess2.FindEntries(1)

    End Sub

    Private Sub LoadPendingEntries_Click(sender As Object, e As EventArgs)

        DataAccess2.GetPendingEntries(1)

    End Sub

    Private Sub LogSubItemOne_Click(sender As Object, e As EventArgs) Handles LogSubItemOne.Click

        ' Passes 1, like the other two log list handlers.
        DataAccess2.GetPendingEntries(1)

    End Sub

    Private Sub LogSubItemTwo_Click(sender As Object, e As EventArgs) Handles LogSubItemTwo.Click

        DataAccess2.GetCompletedEntries(1)

    End Sub

    Private Sub LogSubItemThree_Click(sender As Object, e As EventArgs) Handles LogSubItemThree.Click

        DataAccess2.FindEntries(1)

    End Sub

    Private Sub ScreenForm05MenuItem_Click(sender As Object, e As EventArgs) Handles ScreenForm05MenuItem.Click

        Dim newForm As New ScreenForm05

        newForm.ShowDialog()

    End Sub

    Private Sub SettingsTwoMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsTwoMenuItem.Click

        Dim newForm As New SettingsForm2

        newForm.ShowDialog()

    End Sub

    Private Sub WindowSubItemSeven_Click(sender As Object, e As EventArgs) Handles WindowSubItemSeven.Click

        ' Called directly on the UI thread; whatever EnsureSingleInstance starts or checks happens
        ' within this click.
        OrderSyncJob.EnsureSingleInstance()

    End Sub

    Private Sub SettingsFiveMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsFiveMenuItem.Click

        Dim newForm As New SettingsForm5

        newForm.ShowDialog()

    End Sub

    Private Sub ScreenForm45MenuItem_Click(sender As Object, e As EventArgs) Handles ScreenForm45MenuItem.Click

        Dim newForm As New ScreenForm45

        newForm.ShowDialog()

    End Sub

    Private Sub OptionsFormMenuItem_Click(sender As Object, e As EventArgs) Handles OptionsFormMenuItem.Click

        Dim newForm As New OptionsForm

        newForm.ShowDialog()

    End Sub

    Private Sub ScreenForm18MenuItem_Click(sender As Object, e As EventArgs) Handles ScreenForm18MenuItem.Click

        Dim newForm As New ScreenForm18

        newForm.ShowDialog()

    End Sub

    Private Sub OptionsMenu_Click(sender As Object, e As EventArgs) Handles OptionsMenu.Click

        ' This is re-evaluated every time the menu is clicked, so a change to kqi shows up without
        ' a restart. In SubscriberSyncOnly mode these items keep the hidden state set at load.
        If Not DataAccess2.Config.SubscriberSyncOnly() Then

            If DataAccess2.Config.kqi() Then
                OptionsSubItemThree.Visible = True
                DataMenuItemFour.Visible = True
            Else
                OptionsSubItemThree.Visible = False
                DataMenuItemFour.Visible = False
            End If

        End If

    End Sub

    Private Sub OptionsSubItemThree_Click(sender As Object, e As EventArgs) Handles OptionsSubItemThree.Click

        Dim newForm As New RunProgressForm

        newForm.ShowDialog()

    End Sub

    Private Sub DataMenuItemFour_Click(sender As Object, e As EventArgs) Handles DataMenuItemFour.Click

        Dim newForm As New SyncForm

        newForm.ShowDialog()

    End Sub

    Private Sub SetupSubItemThree_Click(sender As Object, e As EventArgs) Handles SetupSubItemThree.Click

        Dim newForm As New WaitForm

        newForm.ShowDialog()

    End Sub

    Private Sub SetupSubItemSeven_Click(sender As Object, e As EventArgs) Handles SetupSubItemSeven.Click

        Dim newForm As New ScreenForm09

        newForm.ShowDialog()

    End Sub

    Private Sub SetupSubItemTwo_Click(sender As Object, e As EventArgs) Handles SetupSubItemTwo.Click

        Dim newForm As New ScreenForm33

        newForm.ShowDialog()

    End Sub

    Private Sub ScreenForm06MenuItem_Click(sender As Object, e As EventArgs) Handles ScreenForm06MenuItem.Click

        Dim newForm As New ScreenForm06

        newForm.ShowDialog()

    End Sub

    Private Sub SetupSubItemOne_Click(sender As Object, e As EventArgs) Handles SetupSubItemOne.Click

        Dim newForm As New WaitingForm

        newForm.ShowDialog()

    End Sub

    Private Sub SetupSubItemEight_Click(sender As Object, e As EventArgs) Handles SetupSubItemEight.Click

        Dim newForm As New StartupForm

        newForm.ShowDialog()

    End Sub

    Private Sub SettingsMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsMenuItem.Click

        Dim newForm As New SettingsForm

        newForm.ShowDialog()

    End Sub

    Private Sub SetupSubItemFour_Click(sender As Object, e As EventArgs) Handles SetupSubItemFour.Click

        Dim newForm As New ProgressForm

        newForm.ShowDialog()

    End Sub

    Private Sub SetupSubItemNine_Click(sender As Object, e As EventArgs) Handles SetupSubItemNine.Click

        Dim newForm As New ScreenForm08

        newForm.ShowDialog()

    End Sub

    Private Sub NoticeMenuItem_Click(sender As Object, e As EventArgs) Handles NoticeMenuItem.Click

        Dim newForm As New NoticeForm

        newForm.ShowDialog()

    End Sub

    Private Sub SetupSubItemFive_Click(sender As Object, e As EventArgs) Handles SetupSubItemFive.Click

        Dim newForm As New ProcessingForm

        newForm.ShowDialog()

    End Sub

    Private Sub WindowSubItemEight_Click(sender As Object, e As EventArgs) Handles WindowSubItemEight.Click

        ' Shows the current ConnectionSuffix value as plain text.
        MsgBox(DataAccess2.ConnectionSuffix, MsgBoxStyle.OkOnly)

    End Sub

    Private Sub EmptyMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub DataMenuItemTen_Click(sender As Object, e As EventArgs) Handles DataMenuItemTen.Click

        Dim newForm As New ScreenForm50

        newForm.ShowDialog()

    End Sub

    Private Sub SettingsThreeMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsThreeMenuItem.Click

        Dim newForm As New SettingsForm3

        newForm.ShowDialog()

    End Sub

    Private Sub WindowSubItemNine_Click(sender As Object, e As EventArgs) Handles WindowSubItemNine.Click

        ' Shows the Boolean from IsMidnight as "True" or "False".
        MsgBox(DataAccess2.IsMidnight().ToString(), MsgBoxStyle.OkOnly)

    End Sub

    Private Sub DataMenuItemOne_Click(sender As Object, e As EventArgs) Handles DataMenuItemOne.Click

        Dim newForm As New ScreenForm12

        newForm.ShowDialog()

    End Sub

    Private Sub DataMenuItemFive_Click(sender As Object, e As EventArgs) Handles DataMenuItemFive.Click

        Dim newForm As New ActivationForm

        newForm.ShowDialog()

    End Sub

    Private Sub DataMenuItemSix_Click(sender As Object, e As EventArgs) Handles DataMenuItemSix.Click

        Dim newForm As New ScreenForm43

        newForm.ShowDialog()

    End Sub

    Private Sub DataMenuItemTwo_Click(sender As Object, e As EventArgs) Handles DataMenuItemTwo.Click

        Dim newForm As New ScreenForm27

        newForm.ShowDialog()

    End Sub

    Private Sub ScreenForm36MenuItem_Click(sender As Object, e As EventArgs) Handles ScreenForm36MenuItem.Click

        Dim newForm As New ScreenForm36

        newForm.ShowDialog()

    End Sub

    Private Sub PaymentSettingsMenuItem_Click(sender As Object, e As EventArgs) Handles PaymentSettingsMenuItem.Click

        Dim newForm As New PaymentSettingsForm

        newForm.ShowDialog()

    End Sub

    Private Sub WindowSubMenu_Click(sender As Object, e As EventArgs) Handles WindowSubMenu.Click

    End Sub

    Private Sub WindowSubMenuItemOne_Click(sender As Object, e As EventArgs) Handles WindowSubMenuItemOne.Click

        Dim newForm As New ChangeNameForm

        newForm.ShowDialog()

    End Sub

    Private Sub ScreenForm54MenuItem_Click(sender As Object, e As EventArgs) Handles ScreenForm54MenuItem.Click

        Dim newForm As New ScreenForm54

        newForm.ShowDialog()

    End Sub

    Private Sub WindowSubItemTen_Click(sender As Object, e As EventArgs) Handles WindowSubItemTen.Click

        ' Rows are imported before prices, both on the UI thread.
        PriceSync.ImportAllRows()

        PriceSync.ImportAllPrices()

    End Sub

    Private Sub WindowSubItemEleven_Click(sender As Object, e As EventArgs) Handles WindowSubItemEleven.Click

        ' File.Create makes the file, or truncates an existing one to zero length. Dispose closes
        ' the returned stream at once, so the empty file is not left locked.
        System.IO.File.Create(DataAccess2.LayoutFilePath).Dispose()

    End Sub

    Private Sub WindowSubItemTwelve_Click(sender As Object, e As EventArgs) Handles WindowSubItemTwelve.Click

        Dim newForm As New SettingsForm4

        newForm.ShowDialog()

    End Sub

    Private Sub DataMenuItemEight_Click(sender As Object, e As EventArgs) Handles DataMenuItemEight.Click

        Dim newForm As New ConfirmationForm

        newForm.ShowDialog()

    End Sub

    Private Sub WindowSubItemFourteen_Click(sender As Object, e As EventArgs) Handles WindowSubItemFourteen.Click

        ' Runs Bootstrap directly on the UI thread with no dialog or result shown.
        ConnectionHelper.Bootstrap()

    End Sub

    Private Sub MappingMenuItem_Click(sender As Object, e As EventArgs) Handles MappingMenuItem.Click

        Dim newForm As New MappingForm

        newForm.ShowDialog()

    End Sub

    Private Sub WindowSubItemFifteen_Click(sender As Object, e As EventArgs) Handles WindowSubItemFifteen.Click

        ' The same string is passed for both arguments.
        ProductQueries.SyncProductAttributes(StringTable.ewh(-1302859036), StringTable.ewh(-1302859036))

    End Sub

    Private Sub WindowSubItemSixteen_Click(sender As Object, e As EventArgs) Handles WindowSubItemSixteen.Click

        Dim mySync As New SubscriberSyncService

        ' Same call as AccountMenuItemOne_Click; a new SubscriberSyncService is built on each
        ' click.
        mySync.SyncAllPages()

    End Sub

    Private Sub WindowSubItemSeventeen_Click(sender As Object, e As EventArgs) Handles WindowSubItemSeventeen.Click

        Dim mySync As New SubscriberSyncService

        ' Same call as AccountMenuItemTwo_Click.
        mySync.RefreshSubscriberStatuses()

    End Sub

    Private Sub WindowSubItemEighteen_Click(sender As Object, e As EventArgs) Handles WindowSubItemEighteen.Click

        ' Records are imported before orders are processed.
        OrderSyncModule.ImportRecords()

        OrderSyncModule.ProcessOrders()

    End Sub

    Private Sub AccountMenuItemOne_Click(sender As Object, e As EventArgs) Handles AccountMenuItemOne.Click

        Dim mySync As New SubscriberSyncService

        ' In SubscriberSyncOnly mode this account item stays visible, so it can run the full page
        ' sync there.
        mySync.SyncAllPages()

    End Sub

    Private Sub AccountMenuItemTwo_Click(sender As Object, e As EventArgs) Handles AccountMenuItemTwo.Click

        Dim mySync As New SubscriberSyncService

        ' Also visible in SubscriberSyncOnly mode; refreshes subscriber statuses with a new
        ' service instance on each click.
        mySync.RefreshSubscriberStatuses()

    End Sub

End Class
