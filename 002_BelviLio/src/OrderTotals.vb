''' <summary>
''' The totals of one imported order, written as one summary record by SqlDataAccess.LoadRecord.
''' The three importers name the same figures in their own way (Charge1, ShippingLevel1 and
''' ShippingTotal1 are the first shipping charge); each name is a thin member over one field.
''' SaveRecord reads the figures back under the names of the record's columns, in this order:
''' company, document type, company name, order key, subtotal, net subtotal, five charges, three
''' other charges, discount, four taxes and the total.
''' </summary>
Public Class OrderTotals

    Private key As Long
    Private company As String
    Private companyText As String
    Private documentKind As String
    Private gross As Decimal
    Private net As Decimal
    Private taxSum As Decimal
    Private discountSum As Decimal
    Private grand As Decimal
    Private ReadOnly charges(4) As Decimal
    Private ReadOnly others(2) As Decimal
    Private ReadOnly taxes(3) As Decimal

    ' The order's own figures, as the web store sends them.

    Private Shared Function Amount(ByVal text As String) As Decimal
        If String.IsNullOrEmpty(text) Then
            Return 0D
        End If
        Return Decimal.Parse(text, Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function ComputeSubTotal(ByVal response As OrderTasks.GetNewOrdersResponse, ByVal index As Integer) As Decimal
        Return Amount(response.GetNewOrdersResult(index).productAmount)
    End Function

    Public Function ComputeSubTotal(ByVal response As OrderTasks.GetNewTransactionsResponse, ByVal index As Integer) As Decimal
        Return Amount(response.GetNewTransactionsResult(index).productAmount)
    End Function

    Public Function CalculateMerchandiseTotal(ByVal response As OrderTasks.GetNewOrdersResponse, ByVal index As Integer) As Decimal
        Return ComputeSubTotal(response, index)
    End Function

    Public Function CalculateMerchandiseTotal(ByVal response As OrderTasks.GetNewTransactionsResponse, ByVal index As Integer) As Decimal
        Return ComputeSubTotal(response, index)
    End Function

    Public Function ProductTotal(ByVal response As OrderTasks.GetNewOrdersResponse, ByVal index As Integer) As Decimal
        Return ComputeSubTotal(response, index)
    End Function

    Public Function ProductTotal(ByVal response As OrderTasks.GetNewTransactionsResponse, ByVal index As Integer) As Decimal
        Return ComputeSubTotal(response, index)
    End Function

    Public Function ComputeTaxTotal(ByVal response As OrderTasks.GetNewOrdersResponse, ByVal index As Integer) As Decimal
        Return Amount(response.GetNewOrdersResult(index).taxAmount)
    End Function

    Public Function ComputeTaxTotal(ByVal response As OrderTasks.GetNewTransactionsResponse, ByVal index As Integer) As Decimal
        Return Amount(response.GetNewTransactionsResult(index).taxAmount)
    End Function

    Public Function CalculateDiscount(ByVal response As OrderTasks.GetNewOrdersResponse, ByVal index As Integer) As Decimal
        Return Amount(response.GetNewOrdersResult(index).couponAmount)
    End Function

    Public Function CalculateDiscount(ByVal response As OrderTasks.GetNewTransactionsResponse, ByVal index As Integer) As Decimal
        Return Amount(response.GetNewTransactionsResult(index).couponAmount)
    End Function

    Public Function ShippingTotal1(ByVal response As OrderTasks.GetNewOrdersResponse, ByVal index As Integer) As Decimal
        Return Amount(response.GetNewOrdersResult(index).shippingAmount)
    End Function

    Public Function ShippingTotal1(ByVal response As OrderTasks.GetNewTransactionsResponse, ByVal index As Integer) As Decimal
        Return Amount(response.GetNewTransactionsResult(index).shippingAmount)
    End Function

    ''' <summary>Takes the subtotals, tax and total of the order as sent.</summary>
    Public Sub LoadOrder(ByVal order As OrderTasks.Order)
        gross = Amount(order.productAmount)
        net = gross
        taxSum = Amount(order.taxAmount)
        grand = Amount(order.totalAmount)
    End Sub

    Public Sub LoadOrder(ByVal response As OrderTasks.GetNewOrdersResponse, ByVal index As Integer)
        LoadOrder(response.GetNewOrdersResult(index))
    End Sub

    Public Sub LoadFromOrder(ByVal response As OrderTasks.GetNewOrdersResponse, ByVal index As Integer)
        LoadOrder(response.GetNewOrdersResult(index))
    End Sub

    Public Sub LoadOrder(ByVal response As OrderTasks.GetNewTransactionsResponse, ByVal index As Integer)
        LoadOrder(response.GetNewTransactionsResult(index))
    End Sub

    Public Sub LoadFromOrder(ByVal response As OrderTasks.GetNewTransactionsResponse, ByVal index As Integer)
        LoadOrder(response.GetNewTransactionsResult(index))
    End Sub

    ''' <summary>Sets the order key.</summary>
    Public Sub LoadOrder(ByVal orderKey As Long)
        key = orderKey
    End Sub

    ''' <summary>Sets the subtotal.</summary>
    Public Sub LoadOrder(ByVal subTotalAmount As Decimal)
        gross = subTotalAmount
    End Sub

    Public Property TicketId() As Long
        Get
            Return key
        End Get
        Set(ByVal value As Long)
            key = value
        End Set
    End Property

    Public Property OrderKey() As Long
        Get
            Return key
        End Get
        Set(ByVal value As Long)
            key = value
        End Set
    End Property

    Public Property DocumentType() As String
        Get
            Return documentKind
        End Get
        Set(ByVal value As String)
            documentKind = value
        End Set
    End Property

    Public Property SubTotal() As Decimal
        Get
            Return gross
        End Get
        Set(ByVal value As Decimal)
            gross = value
        End Set
    End Property

    Public Property GrossMerchandise() As Decimal
        Get
            Return gross
        End Get
        Set(ByVal value As Decimal)
            gross = value
        End Set
    End Property

    Public Property NetSubTotal() As Decimal
        Get
            Return net
        End Get
        Set(ByVal value As Decimal)
            net = value
        End Set
    End Property

    Public Property NetMerchandise() As Decimal
        Get
            Return net
        End Get
        Set(ByVal value As Decimal)
            net = value
        End Set
    End Property

    Public Function GetProductTotal() As Decimal
        Return net
    End Function
    Public Sub ProductTotal(ByVal value As Decimal)
        net = value
    End Sub

    Public Property TaxTotal() As Decimal
        Get
            Return taxSum
        End Get
        Set(ByVal value As Decimal)
            taxSum = value
        End Set
    End Property

    Public Property DiscountTotal() As Decimal
        Get
            Return discountSum
        End Get
        Set(ByVal value As Decimal)
            discountSum = value
        End Set
    End Property

    Public Sub Discount(ByVal value As Decimal)
        discountSum = value
    End Sub

    Public Property Total() As Decimal
        Get
            Return grand
        End Get
        Set(ByVal value As Decimal)
            grand = value
        End Set
    End Property

    Public Property GrandTotal() As Decimal
        Get
            Return grand
        End Get
        Set(ByVal value As Decimal)
            grand = value
        End Set
    End Property

    Public Property Charge1() As Decimal
        Get
            Return charges(0)
        End Get
        Set(ByVal value As Decimal)
            charges(0) = value
        End Set
    End Property

    Public Property ShippingLevel1() As Decimal
        Get
            Return charges(0)
        End Get
        Set(ByVal value As Decimal)
            charges(0) = value
        End Set
    End Property

    Public Function GetShippingTotal1() As Decimal
        Return charges(0)
    End Function
    Public Sub ShippingTotal1(ByVal value As Decimal)
        charges(0) = value
    End Sub
    ''' <summary>With a text, the document type (the importers pass the same text as DocumentType).</summary>
    Public Sub ShippingTotal1(ByVal documentType As String)
        documentKind = documentType
    End Sub

    Public Property Charge2() As Decimal
        Get
            Return charges(1)
        End Get
        Set(ByVal value As Decimal)
            charges(1) = value
        End Set
    End Property

    Public Property ShippingLevel2() As Decimal
        Get
            Return charges(1)
        End Get
        Set(ByVal value As Decimal)
            charges(1) = value
        End Set
    End Property

    Public Function ShippingTotal2() As Decimal
        Return charges(1)
    End Function
    Public Sub ShippingTotal2(ByVal value As Decimal)
        charges(1) = value
    End Sub

    Public Property Charge3() As Decimal
        Get
            Return charges(2)
        End Get
        Set(ByVal value As Decimal)
            charges(2) = value
        End Set
    End Property

    Public Property ShippingLevel3() As Decimal
        Get
            Return charges(2)
        End Get
        Set(ByVal value As Decimal)
            charges(2) = value
        End Set
    End Property

    Public Function ShippingTotal3() As Decimal
        Return charges(2)
    End Function
    Public Sub ShippingTotal3(ByVal value As Decimal)
        charges(2) = value
    End Sub

    Public Property Charge4() As Decimal
        Get
            Return charges(3)
        End Get
        Set(ByVal value As Decimal)
            charges(3) = value
        End Set
    End Property

    Public Property ShippingLevel4() As Decimal
        Get
            Return charges(3)
        End Get
        Set(ByVal value As Decimal)
            charges(3) = value
        End Set
    End Property

    Public Function ShippingTotal4() As Decimal
        Return charges(3)
    End Function
    Public Sub ShippingTotal4(ByVal value As Decimal)
        charges(3) = value
    End Sub

    Public Property Charge5() As Decimal
        Get
            Return charges(4)
        End Get
        Set(ByVal value As Decimal)
            charges(4) = value
        End Set
    End Property

    Public Property ShippingLevel5() As Decimal
        Get
            Return charges(4)
        End Get
        Set(ByVal value As Decimal)
            charges(4) = value
        End Set
    End Property

    Public Function ShippingTotal5() As Decimal
        Return charges(4)
    End Function
    Public Sub ShippingTotal5(ByVal value As Decimal)
        charges(4) = value
    End Sub

    Public Property OtherCharge1() As Decimal
        Get
            Return others(0)
        End Get
        Set(ByVal value As Decimal)
            others(0) = value
        End Set
    End Property

    Public Property Fee1() As Decimal
        Get
            Return others(0)
        End Get
        Set(ByVal value As Decimal)
            others(0) = value
        End Set
    End Property

    Public Function Adjustment1() As Decimal
        Return others(0)
    End Function
    Public Sub Adjustment1(ByVal value As Decimal)
        others(0) = value
    End Sub

    Public Property OtherCharge2() As Decimal
        Get
            Return others(1)
        End Get
        Set(ByVal value As Decimal)
            others(1) = value
        End Set
    End Property

    Public Property Fee2() As Decimal
        Get
            Return others(1)
        End Get
        Set(ByVal value As Decimal)
            others(1) = value
        End Set
    End Property

    Public Function Adjustment2() As Decimal
        Return others(1)
    End Function
    Public Sub Adjustment2(ByVal value As Decimal)
        others(1) = value
    End Sub

    Public Property OtherCharge3() As Decimal
        Get
            Return others(2)
        End Get
        Set(ByVal value As Decimal)
            others(2) = value
        End Set
    End Property

    Public Property Fee3() As Decimal
        Get
            Return others(2)
        End Get
        Set(ByVal value As Decimal)
            others(2) = value
        End Set
    End Property

    Public Function Adjustment3() As Decimal
        Return others(2)
    End Function
    Public Sub Adjustment3(ByVal value As Decimal)
        others(2) = value
    End Sub

    Public Property Tax1() As Decimal
        Get
            Return taxes(0)
        End Get
        Set(ByVal value As Decimal)
            taxes(0) = value
        End Set
    End Property

    Public Property TaxAmount1() As Decimal
        Get
            Return taxes(0)
        End Get
        Set(ByVal value As Decimal)
            taxes(0) = value
        End Set
    End Property

    Public Sub TaxTotal1(ByVal value As Decimal)
        taxes(0) = value
    End Sub

    Public Property Tax2() As Decimal
        Get
            Return taxes(1)
        End Get
        Set(ByVal value As Decimal)
            taxes(1) = value
        End Set
    End Property

    Public Property TaxAmount2() As Decimal
        Get
            Return taxes(1)
        End Get
        Set(ByVal value As Decimal)
            taxes(1) = value
        End Set
    End Property

    Public Sub TaxTotal2(ByVal value As Decimal)
        taxes(1) = value
    End Sub

    Public Property Tax3() As Decimal
        Get
            Return taxes(2)
        End Get
        Set(ByVal value As Decimal)
            taxes(2) = value
        End Set
    End Property

    Public Property TaxAmount3() As Decimal
        Get
            Return taxes(2)
        End Get
        Set(ByVal value As Decimal)
            taxes(2) = value
        End Set
    End Property

    Public Sub TaxTotal3(ByVal value As Decimal)
        taxes(2) = value
    End Sub

    Public Property Tax4() As Decimal
        Get
            Return taxes(3)
        End Get
        Set(ByVal value As Decimal)
            taxes(3) = value
        End Set
    End Property

    Public Property TaxAmount4() As Decimal
        Get
            Return taxes(3)
        End Get
        Set(ByVal value As Decimal)
            taxes(3) = value
        End Set
    End Property

    Public Sub TaxTotal4(ByVal value As Decimal)
        taxes(3) = value
    End Sub

    ' The record's columns, as SaveRecord reads them.

    Public Function CompanyId() As String
        Return company
    End Function
    Public Sub CompanyId(ByVal value As String)
        company = value
    End Sub

    Public Function CompanyName() As String
        Return companyText
    End Function
    Public Sub CompanyName(ByVal value As String)
        companyText = value
    End Sub

    Public Function CompanyCode() As String
        Return documentKind
    End Function

    Public Function MainName() As String
        Return key.ToString()
    End Function

    Public Function CorpId() As Decimal
        Return gross
    End Function

    Public Function CorpName() As Decimal
        Return net
    End Function

    Public Function AllocId() As Decimal
        Return charges(0)
    End Function

    Public Function AccountId() As Decimal
        Return charges(1)
    End Function

    Public Function AccountName() As Decimal
        Return charges(2)
    End Function

    Public Function PopulationId() As Decimal
        Return charges(3)
    End Function

    Public Function PopInstanceId() As Decimal
        Return charges(4)
    End Function

    Public Function PopInstanceName() As Decimal
        Return others(0)
    End Function

    Public Function FundId() As Decimal
        Return others(1)
    End Function

    Public Function FundName() As Decimal
        Return others(2)
    End Function

    Public Function TransactionId() As Decimal
        Return discountSum
    End Function

    Public Function TransId() As Decimal
        Return taxes(0)
    End Function

    Public Function TransName() As Decimal
        Return taxes(1)
    End Function

    Public Function SubAccountId() As Decimal
        Return taxes(2)
    End Function

    Public Function SubAccId() As Decimal
        Return taxes(3)
    End Function

    Public Function SubAccName() As Decimal
        Return grand
    End Function

End Class
