''' <summary>The payment sent to the REST API by PaymentSync, and its reply.</summary>
Namespace PaymentModels

    Public Class Payment
        Public Property id As String
        Public Property payment_number As String
        Public Property description As String
        Public Property payment_date As String
        Public Property amount As String
        Public Property payment_type As String
        Public Property attributes As PaymentTerms
    End Class

    Public Class PaymentTerms
        Public Property terms_cod As String
    End Class

    Public Class PaymentResponse
        Public Property status As String
        Public Property message As String
    End Class
End Namespace
