''' <summary>
''' An item's five selling units as DatabaseHelper.LoadRecordsByKey reads them: per unit a code
''' (columns 0, 6, 12, 18, 24) and five decimals (quantity, factor, size, price, value). The
''' callers read them under several names (Unit1Code, GetUnitCode1, FirstKey, ...).
''' </summary>
Public Class DataRecord
    Private ReadOnly codes(4) As String
    Private ReadOnly amounts(24) As Decimal

    Private Function Amount(ByVal unit As Integer, ByVal slot As Integer) As Decimal
        If unit < 1 Or unit > 5 Then Return 0D
        Return amounts((unit - 1) * 5 + slot)
    End Function

    Private Function Code(ByVal unit As Integer) As String
        Return codes(unit - 1)
    End Function

    Public Sub SetColumn01(ByVal value As String)
        codes(0) = value
    End Sub
    Public Sub SetColumn02(ByVal value As String)
        codes(1) = value
    End Sub
    Public Sub SetColumn03(ByVal value As String)
        codes(2) = value
    End Sub
    Public Sub SetColumn04(ByVal value As String)
        codes(3) = value
    End Sub
    Public Sub SetColumn05(ByVal value As String)
        codes(4) = value
    End Sub
    Public Sub SetColumn01(ByVal value As Decimal)
        amounts(0) = value
    End Sub
    Public Sub SetColumn02(ByVal value As Decimal)
        amounts(1) = value
    End Sub
    Public Sub SetColumn03(ByVal value As Decimal)
        amounts(2) = value
    End Sub
    Public Sub SetColumn04(ByVal value As Decimal)
        amounts(3) = value
    End Sub
    Public Sub SetColumn05(ByVal value As Decimal)
        amounts(4) = value
    End Sub
    Public Sub SetColumn06(ByVal value As Decimal)
        amounts(5) = value
    End Sub
    Public Sub SetColumn07(ByVal value As Decimal)
        amounts(6) = value
    End Sub
    Public Sub SetColumn08(ByVal value As Decimal)
        amounts(7) = value
    End Sub
    Public Sub SetColumn09(ByVal value As Decimal)
        amounts(8) = value
    End Sub
    Public Sub SetColumn10(ByVal value As Decimal)
        amounts(9) = value
    End Sub
    Public Sub SetColumn11(ByVal value As Decimal)
        amounts(10) = value
    End Sub
    Public Sub SetColumn12(ByVal value As Decimal)
        amounts(11) = value
    End Sub
    Public Sub SetColumn13(ByVal value As Decimal)
        amounts(12) = value
    End Sub
    Public Sub SetColumn14(ByVal value As Decimal)
        amounts(13) = value
    End Sub
    Public Sub SetColumn15(ByVal value As Decimal)
        amounts(14) = value
    End Sub
    Public Sub SetColumn16(ByVal value As Decimal)
        amounts(15) = value
    End Sub
    Public Sub SetColumn17(ByVal value As Decimal)
        amounts(16) = value
    End Sub
    Public Sub SetColumn18(ByVal value As Decimal)
        amounts(17) = value
    End Sub
    Public Sub SetColumn19(ByVal value As Decimal)
        amounts(18) = value
    End Sub
    Public Sub SetColumn20(ByVal value As Decimal)
        amounts(19) = value
    End Sub
    Public Sub SetColumn21(ByVal value As Decimal)
        amounts(20) = value
    End Sub
    Public Sub SetColumn22(ByVal value As Decimal)
        amounts(21) = value
    End Sub
    Public Sub SetColumn23(ByVal value As Decimal)
        amounts(22) = value
    End Sub
    Public Sub SetColumn24(ByVal value As Decimal)
        amounts(23) = value
    End Sub
    Public Sub SetColumn25(ByVal value As Decimal)
        amounts(24) = value
    End Sub
    Public Function Unit1Code() As String
        Return Code(1)
    End Function
    Public Function GetUnitCode1() As String
        Return Code(1)
    End Function
    Public Function FirstKey() As String
        Return Code(1)
    End Function
    Public Function Unit1Quantity() As Decimal
        Return Amount(1, 0)
    End Function
    Public Function GetUnitQuantity1() As Decimal
        Return Amount(1, 0)
    End Function
    Public Function Unit1Factor() As Decimal
        Return Amount(1, 1)
    End Function
    Public Function GetUnitFactor1() As Decimal
        Return Amount(1, 1)
    End Function
    Public Function Unit2Conversion() As Decimal
        Return Amount(1, 1)
    End Function
    Public Function Unit1Size() As Decimal
        Return Amount(1, 2)
    End Function
    Public Function Unit2Level() As Decimal
        Return Amount(1, 2)
    End Function
    Public Function Unit1Price() As Decimal
        Return Amount(1, 3)
    End Function
    Public Function FirstPrice() As Decimal
        Return Amount(1, 3)
    End Function
    Public Function Unit1Value() As Decimal
        Return Amount(1, 4)
    End Function
    Public Function Unit2Code() As String
        Return Code(2)
    End Function
    Public Function GetUnitCode2() As String
        Return Code(2)
    End Function
    Public Function SecondKey() As String
        Return Code(2)
    End Function
    Public Function Unit2Quantity() As Decimal
        Return Amount(2, 0)
    End Function
    Public Function GetUnitQuantity2() As Decimal
        Return Amount(2, 0)
    End Function
    Public Function Unit2Factor() As Decimal
        Return Amount(2, 1)
    End Function
    Public Function GetUnitFactor2() As Decimal
        Return Amount(2, 1)
    End Function
    Public Function Unit3Conversion() As Decimal
        Return Amount(2, 1)
    End Function
    Public Function Unit2Size() As Decimal
        Return Amount(2, 2)
    End Function
    Public Function Unit3Level() As Decimal
        Return Amount(2, 2)
    End Function
    Public Function Unit2Price() As Decimal
        Return Amount(2, 3)
    End Function
    Public Function SecondPrice() As Decimal
        Return Amount(2, 3)
    End Function
    Public Function Unit2Value() As Decimal
        Return Amount(2, 4)
    End Function
    Public Function Unit3Code() As String
        Return Code(3)
    End Function
    Public Function GetUnitCode3() As String
        Return Code(3)
    End Function
    Public Function ThirdKey() As String
        Return Code(3)
    End Function
    Public Function Unit3Quantity() As Decimal
        Return Amount(3, 0)
    End Function
    Public Function GetUnitQuantity3() As Decimal
        Return Amount(3, 0)
    End Function
    Public Function Unit3Factor() As Decimal
        Return Amount(3, 1)
    End Function
    Public Function GetUnitFactor3() As Decimal
        Return Amount(3, 1)
    End Function
    Public Function Unit4Conversion() As Decimal
        Return Amount(3, 1)
    End Function
    Public Function Unit3Size() As Decimal
        Return Amount(3, 2)
    End Function
    Public Function Unit4Level() As Decimal
        Return Amount(3, 2)
    End Function
    Public Function Unit3Price() As Decimal
        Return Amount(3, 3)
    End Function
    Public Function ThirdPrice() As Decimal
        Return Amount(3, 3)
    End Function
    Public Function Unit3Value() As Decimal
        Return Amount(3, 4)
    End Function
    Public Function Unit4Code() As String
        Return Code(4)
    End Function
    Public Function GetUnitCode4() As String
        Return Code(4)
    End Function
    Public Function FourthKey() As String
        Return Code(4)
    End Function
    Public Function Unit4Quantity() As Decimal
        Return Amount(4, 0)
    End Function
    Public Function GetUnitQuantity4() As Decimal
        Return Amount(4, 0)
    End Function
    Public Function Unit4Factor() As Decimal
        Return Amount(4, 1)
    End Function
    Public Function GetUnitFactor4() As Decimal
        Return Amount(4, 1)
    End Function
    Public Function Unit5Conversion() As Decimal
        Return Amount(4, 1)
    End Function
    Public Function Unit4Size() As Decimal
        Return Amount(4, 2)
    End Function
    Public Function Unit5Level() As Decimal
        Return Amount(4, 2)
    End Function
    Public Function Unit4Price() As Decimal
        Return Amount(4, 3)
    End Function
    Public Function FourthPrice() As Decimal
        Return Amount(4, 3)
    End Function
    Public Function Unit4Value() As Decimal
        Return Amount(4, 4)
    End Function
    Public Function Unit5Code() As String
        Return Code(5)
    End Function
    Public Function GetUnitCode5() As String
        Return Code(5)
    End Function
    Public Function FifthKey() As String
        Return Code(5)
    End Function
    Public Function Unit5Quantity() As Decimal
        Return Amount(5, 0)
    End Function
    Public Function GetUnitQuantity5() As Decimal
        Return Amount(5, 0)
    End Function
    Public Function Unit5Factor() As Decimal
        Return Amount(5, 1)
    End Function
    Public Function GetUnitFactor5() As Decimal
        Return Amount(5, 1)
    End Function
    Public Function Unit6Conversion() As Decimal
        Return Amount(5, 1)
    End Function
    Public Function Unit5Size() As Decimal
        Return Amount(5, 2)
    End Function
    Public Function Unit6Level() As Decimal
        Return Amount(5, 2)
    End Function
    Public Function Unit5Price() As Decimal
        Return Amount(5, 3)
    End Function
    Public Function FifthPrice() As Decimal
        Return Amount(5, 3)
    End Function
    Public Function Unit5Value() As Decimal
        Return Amount(5, 4)
    End Function
End Class
