' Holds application-wide shared state: assembly metadata strings, a large set of paths and
' environment values, status flags and shared data-set instances that any code can read or
' replace. The path and environment fields are computed once, when the module is first touched,
' from the executing assembly's location, the WinForms Application object and the environment. The
' metadata fields stay Nothing until LoadAssemblyInfo runs, so it must be called before they are
' read.
Imports System.IO
Imports System.Reflection

Partial Friend Module DataAccess2

    ''' <summary>
    ''' Holds AssemblyTitle string value
    ''' </summary>
    Public AssemblyTitle As String
    ''' <summary>
    ''' Holds AssemblyCompany string value
    ''' </summary>
    Public CompanyName As String
    ''' <summary>
    ''' Holds AssemblyCopyright string value
    ''' </summary>
    Public Copyright As String
    ''' <summary>
    ''' Holds AssemblyDescription string value
    ''' </summary>
    Public Description As String
    ''' <summary>
    ''' Holds the AssemblyVersion string value
    ''' </summary>
    Public VersionText As String
    ''' <summary>
    ''' Holds AssemblyFileVersion value
    ''' </summary>
    Public LatestVersion As String
    Public IsActive As Boolean
    Public ApiData As SetupDataSet
    Public BackupFolder As String
    Public ConnectionSuffix As String
    Public SchemaName As String
    Public ExportFolder As String
    Public TempFolder As String
    Public ConfigValue As String = ""

#Region "File Path Settings"

    ''' <summary>
    ''' Module field initializers run in declaration order, so this field must stay above every path
    ''' field built from it; moved below them, those fields would be built from Nothing.
    ''' </summary>
    Public AssemblyDirectory As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
    ''' <summary>
    ''' The Application values are read once, at module initialization, and are not refreshed
    ''' afterwards.
    ''' </summary>
    Public CommonAppDataPath As String = Application.CommonAppDataPath
    Public CommonAppDataRegistryKey As String = Application.CommonAppDataRegistry.ToString
    Public ExecutablePath As String = Application.ExecutablePath
    Public LocalUserAppDataPath As String = Application.LocalUserAppDataPath
    Public StartupPath As String = Application.StartupPath
    Public UserAppDataPath As String = Application.UserAppDataPath
    Public AssemblyCodeBase As String = Reflection.Assembly.GetExecutingAssembly().CodeBase
    Public AppBaseDirectory As String = AppDomain.CurrentDomain.BaseDirectory
    Public AssemblyLocation As String = Reflection.Assembly.GetExecutingAssembly().Location
    ''' <summary>
    ''' Captured when the module first initializes. If the process later changes its working
    ''' directory, this field keeps the earlier value.
    ''' </summary>
    Public CurrentDirectory As String = Directory.GetCurrentDirectory()
    Public DefaultName As String = "BelviLio"

    Public ErrorOccurred As Boolean = False
    Public IsReady As Boolean = False
    ''' <summary>
    ''' A single instance is created at module initialization and shared by every caller that reads
    ''' this field.
    ''' </summary>
    Public Config As New AppConfig
    Public Manager As New LoyaltyProgramDataSet

    Public SettingsFilePath As String = ""
    ''' <summary>
    ''' Every file path from here down is built from AssemblyDirectory at initialization. Each can
    ''' be overwritten at run time, since they are public fields.
    ''' </summary>
    Public ConfigFilePath As String = AssemblyDirectory & ""
    Public LogFilePath As String = AssemblyDirectory & ""
    Public DownloadUrl As String = ""
    Public DataFilePath As String = AssemblyDirectory & ""
    Public LockPath As String = AssemblyDirectory & ""
    Public CertificateFilePath As String = AssemblyDirectory & ""
    Public ReportFilePath As String = AssemblyDirectory & ""
    Public BackupFilePath As String = AssemblyDirectory & ""
    Public ExportFilePath As String = AssemblyDirectory & ""
    Public MarkerPath As String = AssemblyDirectory & ""
    Public MachineName As String = Environment.MachineName
    Public OperatingSystemName As String = My.Computer.Info.OSFullName
    Public MachineKey As String = FrameworkVersion.GetFrameworkVersion()
    Public CacheFilePath As String = AssemblyDirectory & ""
    Public ArchiveFilePath As String = AssemblyDirectory & ""
    Public StatusFilePath As String = AssemblyDirectory & ""
    Public QueueFilePath As String = AssemblyDirectory & ""
    Public IndexFilePath As String = AssemblyDirectory & ""
    Public HistoryFilePath As String = AssemblyDirectory & ""
    Public ThemeFilePath As String = AssemblyDirectory & ""
    Public UpdateFilePath As String = AssemblyDirectory & ""
    Public ModuleFilePath As String = AssemblyDirectory & ""
    Public ResourceFilePath As String = AssemblyDirectory & ""
    Public ScriptFilePath As String = AssemblyDirectory & ""
    Public KeyFilePath As String = AssemblyDirectory & ""
    Public LayoutFilePath As String = AssemblyDirectory & ""
    Public ExportFilePath2 As String = AssemblyDirectory & ""
    Public TokenFilePath As String = AssemblyDirectory & ""
    Public StateFilePath As String = AssemblyDirectory & ""
    Public CounterFilePath As String = AssemblyDirectory & ""
    Public SchemaFilePath As String = AssemblyDirectory & ""

    Public IsDebug As Boolean = False
    Public IsEnabled As Boolean = True
    ''' <summary>
    ''' This shared instance, like the one below it, is also created once at module initialization.
    ''' </summary>
    Public Storage As New CashDrawerSession
    Public Helper As New StoreDataSet

#End Region

    ''' <summary>
    ''' Fills the metadata fields from the executing assembly's attributes. Each field is
    ''' overwritten on every call.
    ''' </summary>
    Public Sub LoadAssemblyInfo()

        'Get the executing assembly for the running application
        Dim ea As Assembly = Assembly.GetExecutingAssembly()

        ' The same array is reused for each attribute lookup. GetCustomAttributes is called with
        ' inherit False, so only attributes declared directly on this assembly count.
        Dim attributes() As Object

        'AssemblyTitle -----------------------------------------------------------------------
        attributes = ea.GetCustomAttributes(GetType(AssemblyTitleAttribute), False)

        ' The lookup returns an empty array when the attribute is absent. The length check avoids
        ' an index error in that case and stores String.Empty, so after this method none of these
        ' fields is Nothing.
        If attributes.Length > 0 Then
            AssemblyTitle = CType(attributes(0), AssemblyTitleAttribute).Title
        Else
            AssemblyTitle = String.Empty
        End If

        'AssemblyCompany ------------------------------------------------------------------------
        attributes = ea.GetCustomAttributes(GetType(AssemblyCompanyAttribute), False)
        If attributes.Length > 0 Then
            CompanyName = CType(attributes(0), AssemblyCompanyAttribute).Company
        Else
            CompanyName = String.Empty
        End If

        'AssemblyCopyright -------------------------------------------------------------------
        attributes = ea.GetCustomAttributes(GetType(AssemblyCopyrightAttribute), False)
        If attributes.Length > 0 Then
            Copyright = CType(attributes(0), AssemblyCopyrightAttribute).Copyright
        Else
            Copyright = String.Empty
        End If

        'AssemblyDescription ------------------------------------------------------------------
        attributes = ea.GetCustomAttributes(GetType(AssemblyDescriptionAttribute), False)
        If attributes.Length > 0 Then
            Description = CType(attributes(0), AssemblyDescriptionAttribute).Description
        Else
            Description = String.Empty
        End If

        'AssemblyVersion and AssemblyFileVersion
        Dim r As Version = Assembly.GetExecutingAssembly().GetName().Version
        VersionText = "v" & r.ToString()
        LatestVersion = r.ToString()

    End Sub

End Module
