''' <summary>
''' Holds a gift card service reply; new instances start with a GiftCardRecord.
''' </summary>
Public NotInheritable Class ServiceResponse

    Public Sub New()
        giftcard = New GiftCardRecord()
    End Sub

    Public Property status As String

    Public Property message As String

    Public Property giftcard As GiftCardRecord

End Class
