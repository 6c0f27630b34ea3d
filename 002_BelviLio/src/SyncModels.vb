''' <summary>
''' The records of the order sync (OrderSyncModule): rows read from the staging tables, and the
''' shipment sent to the REST API with its reply. The staging rows are filled column by column
''' through setters named after the record's key; the type of the value picks the field.
''' </summary>
Namespace SyncModels

    Public Class ImportRecord
        Private idValue As Long
        Private detailText As String
        Private lineNumber As Integer
        Private stamp As Date
        Private codeText As String
        Private codeNumber As Integer
        Private numberText As String
        Private sourceText As String
        Private referenceText As String

        Public Function Id() As Long
            Return idValue
        End Function
        Public Sub Id(ByVal value As Long)
            idValue = value
        End Sub
        Public Sub Id(ByVal value As String)
            detailText = value
        End Sub
        Public Sub Id(ByVal value As Integer)
            lineNumber = value
        End Sub
        Public Sub Id(ByVal value As Date)
            stamp = value
        End Sub
        Public Function Detail() As String
            Return detailText
        End Function
        Public Function Code() As String
            Return codeText
        End Function
        Public Sub Code(ByVal value As String)
            codeText = value
        End Sub
        Public Sub Code(ByVal value As Integer)
            codeNumber = value
        End Sub
        Public Function Number() As String
            Return numberText
        End Function
        Public Sub Number(ByVal value As String)
            numberText = value
        End Sub
        Public Function Source() As String
            Return sourceText
        End Function
        Public Sub Source(ByVal value As String)
            sourceText = value
        End Sub
        Public Function Reference() As String
            Return referenceText
        End Function
        Public Sub Reference(ByVal value As String)
            referenceText = value
        End Sub
    End Class

    Public Class OrderRecord
        Private idValue As Long
        Private numberText As String
        Private stamp As Date
        Private referenceText As String

        Public Function Id() As Long
            Return idValue
        End Function
        Public Sub Id(ByVal value As Long)
            idValue = value
        End Sub
        Public Sub Id(ByVal value As String)
            numberText = value
        End Sub
        Public Sub Id(ByVal value As Date)
            stamp = value
        End Sub
        Public Function Number() As String
            Return numberText
        End Function
        Public Function Reference() As String
            Return referenceText
        End Function
        Public Sub Reference(ByVal value As String)
            referenceText = value
        End Sub
    End Class

    Public Class ShipmentRequest
        Public Property id As String
        Public Property shipment_number As String
        Public Property shipping_method As String
        Public Property created_date As String
        Public Property status As String
        Public items() As ShipmentItem
    End Class

    Public Class ShipmentItem
        Public Property id As String
        Public Property qty As Decimal
        Public Property order_item_id As String
    End Class

    Namespace ApiModels
        Public Class ApiResponse
            Public Property status As String
            Public Property message As String
        End Class
    End Namespace
End Namespace
