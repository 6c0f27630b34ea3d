' DatabaseHelper members that only the job modules call (the rest are in DatabaseHelper.Members.vb).
Partial Module DatabaseHelper
    ' How much of the catalogue a product sync sends.
    Public Enum SyncMode
        Full
        FullCatalog
        Changed
        SingleItem
    End Enum
End Module
