Partial Module SqlDataAccess
    Public Enum RecordKind
        Standard
        Quantity
        Limit
        Discount
        seller
        Order
        Reference
        Sale
        WebOrder
        Copy
    End Enum
    Public Enum InputKind
        NORMAL
        GRIDDED
        ASU
    End Enum
End Module
