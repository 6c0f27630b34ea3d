' Newtonsoft.Json models for order-related JSON. Order2 and CreditMemo have identical fields,
' including creditmemo_number, and both list their lines as OrderItem2 entries. OrderResponse
' wraps one Order2 alongside a status and a message. All amounts, quantities and dates are
' Strings, so no numeric or date parsing happens during deserialization.
Imports Newtonsoft.Json

Public NotInheritable Class OrderModels4
    Public NotInheritable Class CreditMemo
        <JsonProperty("id")>
        Public Property Id As String
        Public Property creditmemo_number As String
        Public Property created_date As String
        Public Property subtotal As String
        Public Property grandtotal As String
        Public Property shipping As String
        <JsonProperty("tax")>
        Public Property Tax As String
        Public Property status As String
        Public Property items As OrderItem2()
    End Class
    ''' <summary>
    ''' order stays Nothing whenever the JSON omits it, so read status and message before touching
    ''' it.
    ''' </summary>
    Public NotInheritable Class OrderResponse
        Public Property status As String
        Public Property message As String
        Public Property order As Order2
    End Class
    ''' <summary>
    ''' Qty, total and Tax are text, so summing lines against a parent subtotal needs each one
    ''' converted first.
    ''' </summary>
    Public NotInheritable Class OrderItem2
        <JsonProperty("id")>
        Public Property Id As String
        Public Property order_item_id As String
        <JsonProperty("qty")>
        Public Property Qty As String
        Public Property total As String
        <JsonProperty("tax")>
        Public Property Tax As String
        <JsonProperty("sku")>
        Public Property Sku As String
        Public Property location_id As String
    End Class
    Public NotInheritable Class Order2
        <JsonProperty("id")>
        Public Property Id As String
        Public Property creditmemo_number As String
        Public Property created_date As String
        Public Property subtotal As String
        Public Property grandtotal As String
        Public Property shipping As String
        <JsonProperty("tax")>
        Public Property Tax As String
        Public Property status As String
        Public Property items As OrderItem2()
    End Class
End Class
