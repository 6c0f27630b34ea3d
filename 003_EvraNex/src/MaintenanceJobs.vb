' The jobs that MaintenanceService's timers and RunStartupTasks call and that no part holds. The
' program holds only their calls: no SQL, file, host or comment tells what they read or
' write. Each is written with the shape its callers use and does no work of its own; the service's
' timing, gates and marker handling around them run as written.

''' <summary>Info-messages job of the 00:01 window (OnInfoMessagesCheck1Elapsed).</summary>
Friend Module be
    Public Sub aao()
    End Sub
    Public Sub aan()
    End Sub
End Module

''' <summary>The 2-hour clean-up of old entries (OnBatchTimerElapsed, gated by ServiceSettings.CleanOldEntriesEnabled).</summary>
Friend Class br
    Public Sub afb()
    End Sub
    Public Sub fij()
    End Sub
End Class

''' <summary>Notification check 1 and its start-up half.</summary>
Friend Module ez
    Public Sub bdr()
    End Sub
    Public Sub bdu()
    End Sub
End Module

''' <summary>Runs in place of hb.btt when ServiceSettings.NotificationsEnabled is off and ServiceSettings.fmu is on.</summary>
Friend Module fp
    Public Sub bje()
    End Sub
End Module

''' <summary>Notification check 2 and its start-up half.</summary>
Friend Module fu
    Public Sub bkz()
    End Sub
    Public Sub blb()
    End Sub
End Module

''' <summary>Notification check 3 and its start-up half.</summary>
Friend Module hb
    Public Sub btt()
    End Sub
    Public Sub btu()
    End Sub
End Module

''' <summary>Tertiary import body (marker TertiaryImportMarker) and the 01:01 info-messages job.</summary>
Friend Module hc
    Public Sub btx()
    End Sub
    Public Sub bty()
    End Sub
End Module

''' <summary>The items-state refresh of RefreshItemsStateTimer4 and its start-up step.</summary>
Friend Module hd
    Public Sub bub()
    End Sub
    Public Sub buc()
    End Sub
End Module

''' <summary>Notification check 4 and its start-up half.</summary>
Friend Module hj
    Public Sub bvr()
    End Sub
    Public Sub bvt()
    End Sub
End Module

''' <summary>A start-up step run when cgt holds.</summary>
Friend Module jd
    Public cgt As Boolean
    Public Sub fqt()
    End Sub
End Module

''' <summary>Notification check 5 and its start-up half.</summary>
Friend Module u
    Public Sub ml()
    End Sub
    Public Sub mm()
    End Sub
End Module

''' <summary>The 15-minute unsent-SMS check: pw runs before px.</summary>
Friend Module w
    Public Sub pw()
    End Sub
    Public Sub px()
    End Sub
End Module
