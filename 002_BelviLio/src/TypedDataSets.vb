Public Class LoyaltyProgramDataSet
    Inherits DataSet
    Public Class LoyaltyProgramDataTable
        Inherits DataTable
    End Class
    Public Class AR_LOY_PGMRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class
Public Class CashDrawerSession
End Class
Public Class StoreDataSet
    Inherits DataSet
    Public Class configRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class
Public Class CustomerDataSet2
    Inherits DataSet
    Public Class CustomerDataTable
        Inherits DataTable
    End Class
End Class
Public Class RetailDataSet
    Inherits DataSet
End Class
Public Class InventoryLocationDataSet
    Inherits DataSet
End Class
Public Class CurrencyDataSet
    Inherits DataSet
End Class
Public Class ContactUpdater
    Inherits System.ComponentModel.Component
End Class
Public Class QueryResult
    Inherits DataSet
    Public Class RecordDataTable
        Inherits DataTable
    End Class
End Class
Public Class MrcpiDataSet
    Inherits DataSet
    Public Class IntegratorLogDataTable
        Inherits DataTable
    End Class
End Class
Public Class BrimeRixDataSet
    Inherits DataSet
    Public Class BrimeRixDataTable
        Inherits DataTable
    End Class
End Class
Public Class BarcodeDataSet
    Inherits DataSet
    Public Class BarcodeDataTable
        Inherits DataTable
    End Class
End Class
Public Class StaDataSet
    Inherits DataSet
    Public Class StaDataTable
        Inherits DataTable
    End Class
End Class
Public Class TypedTablesDataSet
    Inherits DataSet
End Class
Public Class Bootstrapper
    Inherits DataSet
    Public Class ContactTable
        Inherits DataTable
    End Class
    Public Class DateRowTable
        Inherits DataTable
    End Class
    Public Class ru
        Inherits DataTable
    End Class
End Class
Public Class AmountSheet
End Class
Public Class OrderTotals
End Class
Public Class SalesLine
End Class
Namespace SyncModels
    Public Class ImportRecord
    End Class
    Public Class OrderRecord
    End Class
    Public Class ShipmentRequest
    End Class
    Public Class ShipmentItem
    End Class
    Namespace ApiModels
        Public Class ApiResponse
        End Class
    End Namespace
End Namespace
Namespace PaymentModels
    Public Class Payment
    End Class
    Public Class PaymentResponse
    End Class
End Namespace
Public Class ApiResponse
End Class
Public Class Order
    Public Property customer As ArrayOfOrderOrderCustomer
    Public Property OrderItems As ArrayOfOrderOrderOrderItem()
End Class
