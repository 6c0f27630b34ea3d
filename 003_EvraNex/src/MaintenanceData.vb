Imports System.IO

''' <summary>
''' The service's own settings, marker paths and item helpers that no other part holds.
''' </summary>
Friend Module MaintenanceData
    ''' <summary>Marker files of the four imports, beside the executable: each exists while its
    ''' import runs and is released by the import's completion step.</summary>
    Public PrimaryImportMarker As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "cis")
    Public SecondaryImportMarker As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "cit")
    Public TertiaryImportMarker As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ciu")
    Public QuaternaryImportMarker As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "civ")

    ''' <summary>The start step: MiriLor's DatabaseHelper.Initialize, then the paths of the
    ''' info-message files (DataFilePath, ExportFilePath and StagingFilePath there), which nothing in
    ''' MiriLor sets; they stand beside the executable like the import markers.</summary>
    Public Sub Initialize()
        MiriLor.DatabaseHelper.Initialize()
        MiriLor.DatabaseHelper.DataFilePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "cix")
        MiriLor.DatabaseHelper.ExportFilePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ciy")
        MiriLor.DatabaseHelper.StagingFilePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ciz")
    End Sub

    ''' <summary>The key the worker timer hands to both product syncs in mode 0.</summary>
    Public cht As String = String.Empty

    ''' <summary>The pause in ms between polls of a running import or worker thread. Its counterpart,
    ''' BelviLio's function of the same name, scales a count read by a hidden query and never goes below
    ''' 1000 ms; without that query the floor is what stands.</summary>
    Public Function ComputeDelayMilliseconds() As Integer
        Return 1000
    End Function

    ''' <summary>True when an item goes through ProductOrderSync rather than ProductSync; the rule is not
    ''' in the program, so every item takes ProductSync.</summary>
    Public Function UsesProductOrderSync(ByVal item As String) As Boolean
        Return False
    End Function

    ' The loads that set the worker threads' priorities (secondary/primary: CountMatching/CountLinked
    ' when ServiceSettings.UseStoredProcedure is off, ExecuteDeleteProc/ExecuteCountProc when on), named as their
    ' BelviLio twins (README), which need BelviLio's connection; equal loads give the secondary
    ' thread Normal.
    Public Function CountMatching(ByVal item As String) As Integer
        Return 0
    End Function
    Public Function ExecuteDeleteProc(ByVal item As String) As Integer
        Return 0
    End Function
    Public Function CountLinked(ByVal item As String) As Integer
        Return 0
    End Function
    Public Function ExecuteCountProc(ByVal item As String) As Integer
        Return 0
    End Function

    ''' <summary>The heartbeat's step when ServiceSettings.flo is on; its work is not in the program.</summary>
    Public Sub cjt()
    End Sub

    ''' <summary>The daily check of OnDailyMaintenanceElapsed (which no timer runs); not shown.</summary>
    Public Function fso() As Boolean
        Return False
    End Function
End Module
