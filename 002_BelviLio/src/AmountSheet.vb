''' <summary>
''' Five groups of figures read for one barcode, each a caption and the amounts A to E. Each part
''' is read as X() and set as X(value).
''' </summary>
Public Class AmountSheet
    Private ReadOnly captions(4) As String
    Private ReadOnly amounts(4, 4) As Decimal

    Public Function FirstCaption() As String
        Return captions(0)
    End Function
    Public Sub FirstCaption(ByVal value As String)
        captions(0) = value
    End Sub
    Public Function FirstAmountA() As Decimal
        Return amounts(0, 0)
    End Function
    Public Sub FirstAmountA(ByVal value As Decimal)
        amounts(0, 0) = value
    End Sub
    Public Function FirstAmountB() As Decimal
        Return amounts(0, 1)
    End Function
    Public Sub FirstAmountB(ByVal value As Decimal)
        amounts(0, 1) = value
    End Sub
    Public Function FirstAmountC() As Decimal
        Return amounts(0, 2)
    End Function
    Public Sub FirstAmountC(ByVal value As Decimal)
        amounts(0, 2) = value
    End Sub
    Public Function FirstAmountD() As Decimal
        Return amounts(0, 3)
    End Function
    Public Sub FirstAmountD(ByVal value As Decimal)
        amounts(0, 3) = value
    End Sub
    Public Function FirstAmountE() As Decimal
        Return amounts(0, 4)
    End Function
    Public Sub FirstAmountE(ByVal value As Decimal)
        amounts(0, 4) = value
    End Sub

    Public Function SecondCaption() As String
        Return captions(1)
    End Function
    Public Sub SecondCaption(ByVal value As String)
        captions(1) = value
    End Sub
    Public Function SecondAmountA() As Decimal
        Return amounts(1, 0)
    End Function
    Public Sub SecondAmountA(ByVal value As Decimal)
        amounts(1, 0) = value
    End Sub
    Public Function SecondAmountB() As Decimal
        Return amounts(1, 1)
    End Function
    Public Sub SecondAmountB(ByVal value As Decimal)
        amounts(1, 1) = value
    End Sub
    Public Function SecondAmountC() As Decimal
        Return amounts(1, 2)
    End Function
    Public Sub SecondAmountC(ByVal value As Decimal)
        amounts(1, 2) = value
    End Sub
    Public Function SecondAmountD() As Decimal
        Return amounts(1, 3)
    End Function
    Public Sub SecondAmountD(ByVal value As Decimal)
        amounts(1, 3) = value
    End Sub
    Public Function SecondAmountE() As Decimal
        Return amounts(1, 4)
    End Function
    Public Sub SecondAmountE(ByVal value As Decimal)
        amounts(1, 4) = value
    End Sub

    Public Function ThirdCaption() As String
        Return captions(2)
    End Function
    Public Sub ThirdCaption(ByVal value As String)
        captions(2) = value
    End Sub
    Public Function ThirdAmountA() As Decimal
        Return amounts(2, 0)
    End Function
    Public Sub ThirdAmountA(ByVal value As Decimal)
        amounts(2, 0) = value
    End Sub
    Public Function ThirdAmountB() As Decimal
        Return amounts(2, 1)
    End Function
    Public Sub ThirdAmountB(ByVal value As Decimal)
        amounts(2, 1) = value
    End Sub
    Public Function ThirdAmountC() As Decimal
        Return amounts(2, 2)
    End Function
    Public Sub ThirdAmountC(ByVal value As Decimal)
        amounts(2, 2) = value
    End Sub
    Public Function ThirdAmountD() As Decimal
        Return amounts(2, 3)
    End Function
    Public Sub ThirdAmountD(ByVal value As Decimal)
        amounts(2, 3) = value
    End Sub
    Public Function ThirdAmountE() As Decimal
        Return amounts(2, 4)
    End Function
    Public Sub ThirdAmountE(ByVal value As Decimal)
        amounts(2, 4) = value
    End Sub

    Public Function FourthCaption() As String
        Return captions(3)
    End Function
    Public Sub FourthCaption(ByVal value As String)
        captions(3) = value
    End Sub
    Public Function FourthAmountA() As Decimal
        Return amounts(3, 0)
    End Function
    Public Sub FourthAmountA(ByVal value As Decimal)
        amounts(3, 0) = value
    End Sub
    Public Function FourthAmountB() As Decimal
        Return amounts(3, 1)
    End Function
    Public Sub FourthAmountB(ByVal value As Decimal)
        amounts(3, 1) = value
    End Sub
    Public Function FourthAmountC() As Decimal
        Return amounts(3, 2)
    End Function
    Public Sub FourthAmountC(ByVal value As Decimal)
        amounts(3, 2) = value
    End Sub
    Public Function FourthAmountD() As Decimal
        Return amounts(3, 3)
    End Function
    Public Sub FourthAmountD(ByVal value As Decimal)
        amounts(3, 3) = value
    End Sub
    Public Function FourthAmountE() As Decimal
        Return amounts(3, 4)
    End Function
    Public Sub FourthAmountE(ByVal value As Decimal)
        amounts(3, 4) = value
    End Sub

    Public Function FifthCaption() As String
        Return captions(4)
    End Function
    Public Sub FifthCaption(ByVal value As String)
        captions(4) = value
    End Sub
    Public Function FifthAmountA() As Decimal
        Return amounts(4, 0)
    End Function
    Public Sub FifthAmountA(ByVal value As Decimal)
        amounts(4, 0) = value
    End Sub
    Public Function FifthAmountB() As Decimal
        Return amounts(4, 1)
    End Function
    Public Sub FifthAmountB(ByVal value As Decimal)
        amounts(4, 1) = value
    End Sub
    Public Function FifthAmountC() As Decimal
        Return amounts(4, 2)
    End Function
    Public Sub FifthAmountC(ByVal value As Decimal)
        amounts(4, 2) = value
    End Sub
    Public Function FifthAmountD() As Decimal
        Return amounts(4, 3)
    End Function
    Public Sub FifthAmountD(ByVal value As Decimal)
        amounts(4, 3) = value
    End Sub
    Public Function FifthAmountE() As Decimal
        Return amounts(4, 4)
    End Function
    Public Sub FifthAmountE(ByVal value As Decimal)
        amounts(4, 4) = value
    End Sub

End Class
