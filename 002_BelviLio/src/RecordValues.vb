Option Strict On
Option Explicit On

''' <summary>
''' Four independent string slots with no checks. Each getter returns Nothing until its setter has
''' been called.
''' </summary>
Public NotInheritable Class RecordValues

    Private firstValue As String
    Private secondValue As String
    Private thirdValue As String
    Private fourthValue As String
    ''' <summary>
    ''' Returns the stored reference; .NET strings are immutable, so only the setter can change the
    ''' slot.
    ''' </summary>
    Public Function GetFirstValue() As String
        Return firstValue
    End Function
    ''' <summary>
    ''' Stores the argument unchanged, so passing Nothing returns the slot to its unset state, while
    ''' an empty string stays distinct from Nothing.
    ''' </summary>
    Public Sub SetFirstValue(ByVal value As String)
        firstValue = value
    End Sub
    Public Function GetSecondValue() As String
        Return secondValue
    End Function
    Public Sub SetSecondValue(ByVal value As String)
        secondValue = value
    End Sub
    Public Function GetThirdValue() As String
        Return thirdValue
    End Function
    Public Sub SetThirdValue(ByVal value As String)
        thirdValue = value
    End Sub
    Public Function GetFourthValue() As String
        Return fourthValue
    End Function
    ''' <summary>
    ''' A later call simply overwrites the earlier value.
    ''' </summary>
    Public Sub SetFourthValue(ByVal value As String)
        fourthValue = value
    End Sub

End Class
