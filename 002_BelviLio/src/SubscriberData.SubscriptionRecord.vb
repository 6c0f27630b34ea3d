Partial Public NotInheritable Class SubscriberData

    ''' <summary>A subscriber as the sync reads and writes it: address, name, status, source, customer and row stamp.</summary>
    Partial Public NotInheritable Class SubscriptionRecord

        Private pvtRowTimestamp As Object

        Public Property Email As String
            Get
                Return pvtEmailAddress
            End Get
            Set(ByVal value As String)
                pvtEmailAddress = value
            End Set
        End Property

        Public Property Status As String
            Get
                Return pvtStatus
            End Get
            Set(ByVal value As String)
                pvtStatus = value
            End Set
        End Property

        Public Property FirstName As String
            Get
                Return pvtFirstName
            End Get
            Set(ByVal value As String)
                pvtFirstName = value
            End Set
        End Property

        Public Property LastName As String
            Get
                Return pvtLastName
            End Get
            Set(ByVal value As String)
                pvtLastName = value
            End Set
        End Property

        Public Property SubscriberSource As String
            Get
                Return pvtSource
            End Get
            Set(ByVal value As String)
                pvtSource = value
            End Set
        End Property

        Public Property CustomerId As Long
            Get
                Return pvtCustomerId
            End Get
            Set(ByVal value As Long)
                pvtCustomerId = value
            End Set
        End Property

        Public Property RowTimestamp As Object
            Get
                Return pvtRowTimestamp
            End Get
            Set(ByVal value As Object)
                pvtRowTimestamp = value
            End Set
        End Property
    End Class
End Class
