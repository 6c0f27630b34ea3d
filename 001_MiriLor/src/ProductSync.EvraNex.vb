' The name EvraNex's MaintenanceService runs the primary product sync by (fy.blr): cht in mode 0
' from the worker timer, one stale item in mode 1.
Partial Module ProductSync
    Sub blr(ByVal instanceOnly As String, ByVal nonRecursive As DatabaseHelper.SyncMode, ByVal controlSKUonly As Boolean)
        SyncProducts(instanceOnly, nonRecursive, controlSKUonly)
    End Sub
End Module
