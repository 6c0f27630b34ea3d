' DatabaseHelper members that only the job modules call (the rest are in DatabaseHelper.Members.vb).
Partial Module DatabaseHelper
    ' How much of the catalogue a product sync sends: ProductSync names the whole set Full and one
    ' item Changed, ProductOrderSync FullCatalog and SingleItem; EvraNex passes 0 and 1.
    Public Enum SyncMode
        Full = 0
        FullCatalog = 0
        Changed = 1
        SingleItem = 1
    End Enum
End Module
