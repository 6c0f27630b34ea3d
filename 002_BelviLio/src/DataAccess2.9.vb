Partial Module DataAccess2
    Public Enum RunMode
        Initial = 0
        anytime = 0
        Update = 1
        onDemand = 1
    End Enum
End Module
