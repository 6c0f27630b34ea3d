''' <summary>
''' Plain data holders for mailing-list subscriber information, nested in one class. Subscriber
''' wraps five private fields in read/write properties named in lowercase with underscores, while
''' SubscriptionRecord and SubscriberBatch keep only private fields with no accessors.
''' </summary>
Public NotInheritable Class SubscriberData

    Public NotInheritable Class SubscriptionRecord

        Private pvtEmailAddress As String
        Private pvtStatus As String
        Private pvtListId As String
        Private pvtFirstName As String
        Private pvtLastName As String
        Private pvtCustomerId As Long
        Private pvtSource As String

    End Class

    ''' <summary>
    ''' Each property below reads or writes its backing field directly, with no checks, so Nothing
    ''' and empty strings pass through unchanged.
    ''' </summary>
    Public NotInheritable Class Subscriber

        Private pvtEmail As String
        Private pvtStatus As String
        Private pvtSource As String
        Private pvtFirstName As String
        Private pvtLastName As String

        Public Property email As String
            Get
                Return pvtEmail
            End Get
            Set(value As String)
                pvtEmail = value
            End Set
        End Property

        Public Property status As String
            Get
                Return pvtStatus
            End Get
            Set(value As String)
                pvtStatus = value
            End Set
        End Property

        ''' <summary>
        ''' The property name differs from its field: subscriber_source reads and writes pvtSource.
        ''' </summary>
        Public Property subscriber_source As String
            Get
                Return pvtSource
            End Get
            Set(value As String)
                pvtSource = value
            End Set
        End Property

        Public Property first_name As String
            Get
                Return pvtFirstName
            End Get
            Set(value As String)
                pvtFirstName = value
            End Set
        End Property

        Public Property last_name As String
            Get
                Return pvtLastName
            End Get
            Set(value As String)
                pvtLastName = value
            End Set
        End Property

    End Class

    Public NotInheritable Class SubscriberBatch

        ''' <summary>
        ''' An array of Subscriber objects, left as Nothing until something assigns it.
        ''' </summary>
        Private pvtSubscribers As Subscriber()

    End Class

End Class
