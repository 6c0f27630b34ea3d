Partial Public NotInheritable Class LoyaltyStore

    ''' <summary>The sale lines of one receipt.</summary>
    Partial Public NotInheritable Class SaleBatch

        Public Property Lines() As LoyaltyStore.SaleLine()
            Get
                Return _lines
            End Get
            Set(ByVal value As LoyaltyStore.SaleLine())
                _lines = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A customer's points: the lookup key, the rate, the value of one unit and the total. koo()
    ''' is the rate, bgp the unit value and bgq the total; bgo is the key, replaced by the looked-up
    ''' balance.
    ''' </summary>
    Partial Public NotInheritable Class PointsBalance

        Public Function bgo() As String
            Return _key
        End Function
        Public Sub bgo(ByVal value As String)
            _key = value
        End Sub

        Public Function koo() As Decimal
            Return _rate
        End Function

        Public Function bgp() As Decimal
            Return _unitValue
        End Function
        Public Sub bgp(ByVal value As Decimal)
            _unitValue = value
        End Sub

        Public Function bgq() As Decimal
            Return _total
        End Function
        Public Sub bgq(ByVal value As Decimal)
            _total = value
        End Sub
    End Class

    ''' <summary>
    ''' The loyalty totals of one receipt, in the order SaveTransactionTotals writes them: receipt,
    ''' amount and units (set through bhn by the type of the value; read as bhn, kop and koq), then
    ''' the adjustment (bho), discount points (bhp), bonus points (bhq), redeemable points (bhr),
    ''' points used (bhs) and total points (bht).
    ''' </summary>
    Partial Public NotInheritable Class TransactionTotals

        Public Function bhn() As Long
            Return _receiptId
        End Function
        Public Sub bhn(ByVal value As Long)
            _receiptId = value
        End Sub
        Public Sub bhn(ByVal value As Decimal)
            _amount = value
        End Sub
        Public Sub bhn(ByVal value As Integer)
            _units = value
        End Sub

        Public Function kop() As Decimal
            Return _amount
        End Function

        Public Function koq() As Integer
            Return _units
        End Function

        Public Function bho() As Integer
            Return _adjustment
        End Function
        Public Sub bho(ByVal value As Integer)
            _adjustment = value
        End Sub

        Public Function bhp() As Integer
            Return _discountPoints
        End Function
        Public Sub bhp(ByVal value As Integer)
            _discountPoints = value
        End Sub

        Public Function bhq() As Integer
            Return _bonusPoints
        End Function
        Public Sub bhq(ByVal value As Integer)
            _bonusPoints = value
        End Sub

        Public Function bhr() As Integer
            Return _redeemablePoints
        End Function
        Public Sub bhr(ByVal value As Integer)
            _redeemablePoints = value
        End Sub

        Public Function bhs() As Integer
            Return _pointsUsed
        End Function
        Public Sub bhs(ByVal value As Integer)
            _pointsUsed = value
        End Sub

        Public Function bht() As Integer
            Return _totalPoints
        End Function
        Public Sub bht(ByVal value As Integer)
            _totalPoints = value
        End Sub
    End Class
End Class
