Partial Module DatabaseHelper
    Public Enum SyncMode
        Full
        FullCatalog
        Changed
        SingleItem
    End Enum
End Module
