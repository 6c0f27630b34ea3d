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
    ''' A customer's points: the lookup key, the rate, the value of one unit and the total. Key is
    ''' replaced by the looked-up balance.
    ''' </summary>
    Partial Public NotInheritable Class PointsBalance

        Public Property Key() As String
            Get
                Return _key
            End Get
            Set(ByVal value As String)
                _key = value
            End Set
        End Property

        Public ReadOnly Property Rate() As Decimal
            Get
                Return _rate
            End Get
        End Property

        Public Property UnitValue() As Decimal
            Get
                Return _unitValue
            End Get
            Set(ByVal value As Decimal)
                _unitValue = value
            End Set
        End Property

        Public Property Total() As Decimal
            Get
                Return _total
            End Get
            Set(ByVal value As Decimal)
                _total = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The loyalty totals of one receipt, in the order SaveTransactionTotals writes them: receipt,
    ''' amount and units, then the adjustment, discount points, bonus points, redeemable points,
    ''' points used and total points.
    ''' </summary>
    Partial Public NotInheritable Class TransactionTotals

        Public Property ReceiptId() As Long
            Get
                Return _receiptId
            End Get
            Set(ByVal value As Long)
                _receiptId = value
            End Set
        End Property

        Public Property Amount() As Decimal
            Get
                Return _amount
            End Get
            Set(ByVal value As Decimal)
                _amount = value
            End Set
        End Property

        Public Property Units() As Integer
            Get
                Return _units
            End Get
            Set(ByVal value As Integer)
                _units = value
            End Set
        End Property

        Public Property Adjustment() As Integer
            Get
                Return _adjustment
            End Get
            Set(ByVal value As Integer)
                _adjustment = value
            End Set
        End Property

        Public Property DiscountPoints() As Integer
            Get
                Return _discountPoints
            End Get
            Set(ByVal value As Integer)
                _discountPoints = value
            End Set
        End Property

        Public Property BonusPoints() As Integer
            Get
                Return _bonusPoints
            End Get
            Set(ByVal value As Integer)
                _bonusPoints = value
            End Set
        End Property

        Public Property RedeemablePoints() As Integer
            Get
                Return _redeemablePoints
            End Get
            Set(ByVal value As Integer)
                _redeemablePoints = value
            End Set
        End Property

        Public Property PointsUsed() As Integer
            Get
                Return _pointsUsed
            End Get
            Set(ByVal value As Integer)
                _pointsUsed = value
            End Set
        End Property

        Public Property TotalPoints() As Integer
            Get
                Return _totalPoints
            End Get
            Set(ByVal value As Integer)
                _totalPoints = value
            End Set
        End Property
    End Class
End Class
