' JSON shapes the job modules send to and read from the REST services, written from their callers.
' Properties serialize under their own names.

Public NotInheritable Class CustomerModels
    Public Class CustomerAddress
        Inherits Global.MiriLor.BillingAddress
    End Class
    Public Class CustomerAttributes
        Public Property is_enabled As String
        Public Property credit_limit As String
        Public Property balance As String
        Public Property credit_avaliable As String
        Public Property prof_alpha_1 As String
        Public Property prof_alpha_2 As String
        Public Property prof_alpha_3 As String
        Public Property prof_alpha_4 As String
        Public Property prof_alpha_5 As String
        Public Property prof_cod_1 As String
        Public Property prof_cod_2 As String
        Public Property prof_cod_3 As String
        Public Property prof_cod_4 As String
        Public Property prof_cod_5 As String
        Public Property prof_dat_1 As String
        Public Property prof_dat_2 As String
        Public Property prof_dat_3 As String
        Public Property prof_dat_4 As String
        Public Property prof_dat_5 As String
        Public Property prof_no_1 As String
        Public Property prof_no_2 As String
        Public Property prof_no_3 As String
        Public Property prof_no_4 As String
        Public Property prof_no_5 As String
        Public Property name As String
        Public Property terms_cod As String
        Public Property categ_cod As String
        Public Property categ_cod_descr As String
        Public Property sls_rep As String
        Public Property cust_type As String
        Public Property store As String
    End Class
    Public Class Customer2
        Public Property id As String
        Public Property email As String
        Public Property first_name As String
        Public Property last_name As String
        Public Property addresses As CustomerAddress()
        Public Property attributes As CustomerAttributes
        Public Property account As Boolean
    End Class
End Class

''' <summary>Reply of the customer and JSON posts: status and message.</summary>
Public Class ApiResult
    Public Property status As String
    Public Property message As String
End Class

''' <summary>Reply of the order and invoice posts.</summary>
Public Class ApiResponse
    Inherits ApiResult
End Class

Public Class Order2
    Public Property id As String
    Public Property real_number As String
    Public Property created_date As String
    Public Property discount As String
    Public Property grandtotal As String
    Public Property shipping_cost As String
    Public Property status As String
    Public Property subtotal As String
    Public Property tax As String
    Public Property items As OrderItem2()
    Public Property totals As OrderTotals()
    Public Property customer As Customer2
End Class

Public Class OrderItem2
    Public Property id As String
    Public Property sku As String
    Public Property type As String
    Public Property image As String
    Public Property price As String
    Public Property qty As String
    Public Property discount As String
    Public Property tax As String
    Public Property total As String
End Class

Public Class Customer2
    Public Property id As String
    Public Property email As String
    Public Property first_name As String
    Public Property last_name As String
    Public Property is_guest As String
    Public Property billing_address As BillingAddress
    Public Property shipping_address As ShippingAddress
End Class

Public Class BillingAddress
    Public Property city As String
    Public Property company As String
    Public Property country As String
    Public Property email As String
    Public Property first_name As String
    Public Property last_name As String
    Public Property postcode As String
    Public Property state As String
    Public Property street As String()
    Public Property telephone As String
End Class

Public Class ShippingAddress
    Inherits BillingAddress
End Class

Public Class Subtotal
    Public Property value As String
End Class

Public Class Tax
    Inherits Subtotal
End Class

Public Class Shipping
    Inherits Subtotal
End Class

Public Class InvoiceSubtotal
    Inherits Subtotal
End Class

Public Class InvoiceTax
    Inherits Subtotal
End Class

Public Class InvoiceShipping
    Inherits Subtotal
End Class

Public Class GiftCard
    Public Property giftcardnumber As String
    Public Property value As String
End Class

Public Class InvoiceGiftCard
    Inherits GiftCard
End Class

Public Class Coupon
    Public Property couponcode As String
    Public Property description As String
    Public Property value As String
End Class

Public Class InvoiceCoupon
    Inherits Coupon
End Class

Public Class InvoiceBillingAddress
    Inherits BillingAddress
End Class

Public Class InvoiceShippingAddress
    Inherits BillingAddress
End Class

Public Class ShipmentTotals
    Public Property coupon As InvoiceCoupon
    Public Property giftcard As InvoiceGiftCard
    Public Property shipping As InvoiceShipping
    Public Property subtotal As InvoiceSubtotal
End Class

Public Class ShipmentItem
    Public Property id As String
    Public Property order_item_id As String
    Public Property sku As String
    Public Property price As String
    Public Property qty As String
    Public Property discount As String
    Public Property tax As String
    Public Property total As String
End Class

Public Class Shipment2
    Public Property id As String
    Public Property shipment_number As String
    Public Property status As String
    Public Property subtotal As String
    Public Property discount As String
    Public Property tax As String
    Public Property shipping_cost As String
    Public Property grandtotal As String
    Public Property items As ShipmentItem()
    Public Property totals As ShipmentTotals()
End Class

Public Class InvoicePayload
    Public Property id As String
    Public Property invoice_number As String
    Public Property created_date As String
    Public Property status As String
    Public Property subtotal As String
    Public Property discount As String
    Public Property tax As String
    Public Property shipping_cost As String
    Public Property grandtotal As String
    Public Property billing_address As InvoiceBillingAddress
    Public Property shipping_address As InvoiceShippingAddress
    Public Property items As ShipmentItem()
    Public Property totals As ShipmentTotals()
    Public Property Shipment As Shipment2
End Class

''' <summary>Reply of the order fetch: status, message and the orders found.</summary>
Public Class OrderResponse
    Public Property status As String
    Public Property message As String
    Public Property orders As Order2()
End Class

''' <summary>One order row read for fulfilment.</summary>
Public Class OrderRecord
    Public Property OrderId As Long
    Public Property CustomerName As String
    Public Property CustomerEmail As String
    Public Property OrderNumber As String
    Public Property OrderStatus As String
    Public Property StoreId As Integer
    Public Property ItemCount As Integer
    Public Property ChannelOrderId As String
    Public Property OrderDate As Date
End Class

''' <summary>One pending fulfilment row.</summary>
Public Class FulfillmentRecord
    Public Property OrderId As String
    Public Property OrderNumber As String
    Public Property ChannelOrderId As String
    Public Property StatusDate As Date
End Class

Public Class ShipmentRequest
    Public Property id As String
    Public Property shipment_number As String
    Public Property shipping_method As String
    Public Property created_date As String
    Public Property status As String
    Public Property items As ShipmentItem()
End Class

Public NotInheritable Class ShipmentMessages
    Public Class ShipmentResponse
        Inherits Global.MiriLor.ApiResult
    End Class
End Class

Public Class CreditMemoItem
    Public Property id As String
    Public Property order_item_id As String
    Public Property qty As String
End Class

Public Class CreditMemoRequest
    Public Property id As String
    Public Property creditmemo_number As String
    Public Property created_date As String
    Public Property status As String
    Public Property shipping As String
    Public Property tax As String
    Public Property subtotal As String
    Public Property grandtotal As String
    Public Property items As CreditMemoItem()
End Class

Public Class CreditMemoResponse
    Inherits ApiResult
End Class

Public NotInheritable Class PaymentModels
    Public Class PaymentAttributes
        Public Property terms_cod As String
    End Class
    Public Class PaymentRecord
        Public Property id As String
        Public Property payment_number As String
        Public Property payment_date As String
        Public Property payment_type As String
        Public Property description As String
        Public Property amount As String
        Public Property attributes As PaymentAttributes
    End Class
    Public Class PaymentResponse
        Inherits Global.MiriLor.ApiResult
    End Class
End Class

Public NotInheritable Class OrderModels
    Public Class OrderRequest
        Public Property email As String
        Public Property first_name As String
        Public Property last_name As String
        Public Property status As String
        Public Property subscriber_source As String
    End Class
End Class

Public NotInheritable Class bk
    Public Class ApiResponse
        Inherits Global.MiriLor.ApiResult
    End Class
    Public Class Address
        Inherits Global.MiriLor.BillingAddress
    End Class
    Public Class ShippingAddress
        Inherits Global.MiriLor.BillingAddress
    End Class
    Public Class InvoiceItem
        Public Property id As String
        Public Property sku As String
        Public Property name As String
        Public Property price As String
        Public Property qty As String
        Public Property total As String
    End Class
    Public Class Order2
        Public Property id As String
        Public Property number As String
        Public Property account As String
        Public Property created_date As String
        Public Property status As String
        Public Property subtotal As String
        Public Property tax As String
        Public Property shipping As String
        Public Property grand_total As String
        Public Property billing_address As Address
        Public Property shipping_address As ShippingAddress
        Public Property items As InvoiceItem()
    End Class
    Public Class Invoice
        Public Property id As String
        Public Property number As String
        Public Property account As String
        Public Property created_date As String
        Public Property due_date As String
        Public Property status As String
        Public Property total_amount As String
        Public Property paid_amount As String
        Public Property paid_date As String
        Public Property billing_address As Address
        Public Property shipping_address As ShippingAddress
        Public Property items As InvoiceItem()
    End Class
End Class

Public NotInheritable Class gn
    Public Class ApiResult
        Inherits Global.MiriLor.ApiResult
    End Class
    Public Class OrderResponse
        Inherits Global.MiriLor.ApiResult
    End Class
    Public Class OrderEnvelope
        Public Property order As OrderResponse
    End Class
End Class

Public NotInheritable Class fz
    Public Class InvoicePayload
        Public Property id As String
    End Class
End Class

Public NotInheritable Class SubscriberData
    Public Class SubscriberInfo
        Public Property CustomerId As String
        Public Property Email As String
        Public Property FirstName As String
        Public Property LastName As String
        Public Property Status As String
        Public Property SubscriberSource As String
        Public Property RowTimestamp As Long
    End Class
    Public Class OrderRequest
        Inherits Global.MiriLor.OrderModels.OrderRequest
    End Class
End Class
