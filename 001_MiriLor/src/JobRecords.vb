' Records and tables the job modules pass between them, written from their callers.

Public Class CacheItem
End Class

Public Class ProductTable
End Class

Public NotInheritable Class Bootstrapper
    Public Class RecordTable
    End Class
End Class

Public Class AppDataSet
    Public Class ProductTableRequest
    End Class
End Class

Public Class AddressDatabase
End Class

Public Class CustomerLookup
End Class

Public Class DataAccess
End Class

Public Class DataProvider
End Class

Public Class DocumentArchiver
End Class

Public Class LegacyHelper
    Inherits DataSet
End Class

Public Class OrderDataSet
    Inherits DataSet
End Class

Public Class OrderTable
End Class

Public Class QueryResult
End Class

Public Class TableParser
End Class

Public Class ContactDataSet
    Inherits DataSet
End Class

Public Module AddressNormalizer
End Module

Public Module GiftCardRules
End Module

Public Module PathHelpers
End Module

Public Module PermissionGranter
End Module

Public Module ProductRules
End Module

Public Module FileHelper
End Module

