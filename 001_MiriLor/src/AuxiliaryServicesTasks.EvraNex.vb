' The name EvraNex's MaintenanceService hands its loyalty timer (eq.aue).
Partial Module AuxiliaryServicesTasks
    Sub aue(sender As Object, e As System.Timers.ElapsedEventArgs)
        OnSyncTimerElapsed(sender, e)
    End Sub
End Module
