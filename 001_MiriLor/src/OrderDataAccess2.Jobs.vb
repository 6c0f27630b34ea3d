Partial Module OrderDataAccess2
    Public Enum InsertMode
        STANDARD
        Basic
        Full
        Mirror
        ASU
        AbsentCustomer
        MSS
        PortCIR
        Suspended
    End Enum

    Public Enum OrderType
        NORMAL
        GRIDDED
        ASU
    End Enum
End Module
