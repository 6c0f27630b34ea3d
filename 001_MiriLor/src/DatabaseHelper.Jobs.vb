' DatabaseHelper members that only the job modules call (the rest are in DatabaseHelper.Members.vb).
Partial Module DatabaseHelper
    ' How much of the catalogue a product sync sends.
    Public Enum SyncMode
        Full
        FullCatalog
        Changed
        SingleItem
    End Enum

    ' The job helpers whose query is not in this program log that as the lookups above do.
    Public Sub LogUnknownJobQuery(ByVal name As String)
        LogUnknownQuery(name)
    End Sub
End Module
