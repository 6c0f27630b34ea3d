' The name EvraNex's MaintenanceService runs the secondary product sync by (hx.cay), with the
' same arguments as fy.blr.
Partial Module ProductOrderSync
    Sub cay(ByVal itemKey As String, ByVal mode As DatabaseHelper.SyncMode, ByVal useProcedure As Boolean)
        SyncProducts(itemKey, mode, useProcedure)
    End Sub
End Module
