''' <summary>
''' Totals of one imported order as the importers fill them before OrderDataAccess2.LoadOrderInto
''' writes them: document, subtotal, net amount, five charges, three extras, taxable amount, four
''' taxes and the total. The order export also uses the JSON totals (coupon, giftcard, shipping,
''' subtotal, tax).
''' </summary>
Public Class OrderTotals
    Public Property coupon As Coupon
    Public Property giftcard As GiftCard
    Public Property shipping As Shipping
    Public Property subtotal As Subtotal
    Public Property tax As Tax

    Private orderIdValue As Long
    Private documentTypeValue As String
    Private subtotalValue As Decimal
    Private netAmountValue As Decimal
    Private taxableValue As Decimal
    Private totalValue As Decimal
    Private ReadOnly charges(4) As Decimal
    Private ReadOnly extras(2) As Decimal
    Private ReadOnly taxes(3) As Decimal
    Private referenceValue As Object
    Private rxFieldsValue As String

    ' The orders of a GetNewOrders or GetNewTransactions reply.
    Private Shared Function OrdersOf(ByVal response As Object) As OrderTasks.Order()
        If TypeOf response Is OrderTasks.GetNewOrdersResponse Then Return CType(response, OrderTasks.GetNewOrdersResponse).GetNewOrdersResult
        If TypeOf response Is OrderTasks.GetNewTransactionsResponse Then Return CType(response, OrderTasks.GetNewTransactionsResponse).GetNewTransactionsResult
        Return CType(response, OrderTasks.Order())
    End Function

    ' Sum of adjusted price times quantity over the order's lines; taxedOnly keeps the lines with tax.
    Private Shared Function LineTotal(ByVal response As Object, ByVal index As Integer, ByVal taxedOnly As Boolean) As Decimal
        Dim sum As Decimal = 0D
        Dim items As OrderTasks.OrderItem() = OrdersOf(response)(index).OrderItems
        If items Is Nothing Then Return 0D
        For Each item As OrderTasks.OrderItem In items
            If Not taxedOnly OrElse Val(item.taxAmount) <> 0 Then
                sum += CDec(Val(item.adjustedPrice)) * CDec(Val(item.quantity))
            End If
        Next
        Return sum
    End Function

    Public Sub LoadFromOrder(ByVal response As Object, ByVal index As Integer)
        Dim order As OrderTasks.Order = OrdersOf(response)(index)
        subtotalValue = CDec(Val(order.productAmount))
        netAmountValue = subtotalValue
        taxes(0) = CDec(Val(order.taxAmount))
        totalValue = CDec(Val(order.totalAmount))
    End Sub
    Public Function CalculateSubtotal(ByVal response As Object, ByVal index As Integer) As Decimal
        Return LineTotal(response, index, False)
    End Function
    Public Function CalculateTaxable(ByVal response As Object, ByVal index As Integer) As Decimal
        Return LineTotal(response, index, True)
    End Function

    Public Sub SetOrderId(ByVal value As Long)
        orderIdValue = value
    End Sub
    Public Sub SetDocumentType(ByVal value As String)
        documentTypeValue = value
    End Sub
    Public Sub SetSubtotal(ByVal value As Decimal)
        subtotalValue = value
    End Sub
    Public Function GetSubtotal() As Decimal
        Return subtotalValue
    End Function
    Public Sub SetNetAmount(ByVal value As Decimal)
        netAmountValue = value
    End Sub
    Public Function GetNetAmount() As Decimal
        Return netAmountValue
    End Function
    Public Sub SetTaxableAmount(ByVal value As Decimal)
        taxableValue = value
    End Sub
    Public Function GetTaxableAmount() As Decimal
        Return taxableValue
    End Function
    Public Sub SetTotal(ByVal value As Decimal)
        totalValue = value
    End Sub
    Public Function GetTotal() As Decimal
        Return totalValue
    End Function
    Public Sub SetCharge1(ByVal value As Decimal)
        charges(0) = value
    End Sub
    Public Function GetCharge1() As Decimal
        Return charges(0)
    End Function
    Public Sub SetCharge2(ByVal value As Decimal)
        charges(1) = value
    End Sub
    Public Function GetCharge2() As Decimal
        Return charges(1)
    End Function
    Public Sub SetCharge3(ByVal value As Decimal)
        charges(2) = value
    End Sub
    Public Function GetCharge3() As Decimal
        Return charges(2)
    End Function
    Public Sub SetCharge4(ByVal value As Decimal)
        charges(3) = value
    End Sub
    Public Function GetCharge4() As Decimal
        Return charges(3)
    End Function
    Public Sub SetCharge5(ByVal value As Decimal)
        charges(4) = value
    End Sub
    Public Function GetCharge5() As Decimal
        Return charges(4)
    End Function
    Public Sub SetExtra1(ByVal value As Decimal)
        extras(0) = value
    End Sub
    Public Function GetExtra1() As Decimal
        Return extras(0)
    End Function
    Public Sub SetExtra2(ByVal value As Decimal)
        extras(1) = value
    End Sub
    Public Function GetExtra2() As Decimal
        Return extras(1)
    End Function
    Public Sub SetExtra3(ByVal value As Decimal)
        extras(2) = value
    End Sub
    Public Function GetExtra3() As Decimal
        Return extras(2)
    End Function
    Public Sub SetTax1(ByVal value As Decimal)
        taxes(0) = value
    End Sub
    Public Function GetTax1() As Decimal
        Return taxes(0)
    End Function
    Public Sub SetTax2(ByVal value As Decimal)
        taxes(1) = value
    End Sub
    Public Function GetTax2() As Decimal
        Return taxes(1)
    End Function
    Public Sub SetTax3(ByVal value As Decimal)
        taxes(2) = value
    End Sub
    Public Function GetTax3() As Decimal
        Return taxes(2)
    End Function
    Public Sub SetTax4(ByVal value As Decimal)
        taxes(3) = value
    End Sub
    Public Function GetTax4() As Decimal
        Return taxes(3)
    End Function
    ' The tbl_Raw_Orders row that SaveOrder writes: reference and Rx fields as set, amounts from the totals.
    Public Sub OrderReference(ByVal value As Object)
        referenceValue = value
    End Sub
    Public Function OrderReference() As Object
        Return referenceValue
    End Function
    Public Sub OriginalRxFields(ByVal value As String)
        rxFieldsValue = value
    End Sub
    Public Function OriginalRxFields() As String
        Return rxFieldsValue
    End Function
    Public Function OriginalRxNo() As String
        Return documentTypeValue
    End Function
    Public Function RxCounts() As String
        Return orderIdValue.ToString()
    End Function
    Public Function Amount0To500() As Decimal
        Return GetSubtotal()
    End Function
    Public Function Amount501To1250() As Decimal
        Return GetNetAmount()
    End Function
    Public Function AmountOver1250() As Decimal
        Return GetTaxableAmount()
    End Function
    Public Function GenericSubstitutionCode() As Decimal
        Return GetCharge1()
    End Function
    Public Function EntitlementCategoryType() As Decimal
        Return GetCharge2()
    End Function
    Public Function Concessional() As Decimal
        Return GetCharge3()
    End Function
    Public Function PbsSafetyNetCategory() As Decimal
        Return GetCharge4()
    End Function
    Public Function PbsSafetyNetConcessional() As Decimal
        Return GetCharge5()
    End Function
    Public Function TrueSafetyNet() As Decimal
        Return GetExtra1()
    End Function
    Public Function RepeatsFlag() As Decimal
        Return GetExtra2()
    End Function
    Public Function RepeatsAuthorised() As Decimal
        Return GetExtra3()
    End Function
    Public Function EAtemAcs() As Decimal
        Return GetTax1()
    End Function
    Public Function PremiumAmount() As Decimal
        Return GetTax2()
    End Function
    Public Function SpecialAmount() As Decimal
        Return GetTax3()
    End Function
    Public Function PatientAmount() As Decimal
        Return GetTax4()
    End Function
    Public Function TotalAmount() As Decimal
        Return GetTotal()
    End Function
End Class
