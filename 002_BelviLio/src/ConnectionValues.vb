''' <summary>
''' Holds three string values given at construction, each readable and replaceable through its own
''' Get/Set pair. Nothing is validated, so whatever a caller passes, including Nothing, is returned
''' unchanged. The class cannot be inherited.
''' </summary>
Public NotInheritable Class ConnectionValues
    Private _firstValue As String
    Private _secondValue As String
    Private _thirdValue As String
    Sub New(firstValue As String, secondValue As String, thirdValue As String)
        _firstValue = firstValue
        _secondValue = secondValue
        _thirdValue = thirdValue
    End Sub
    Public Function GetFirstValue() As String
        Return _firstValue
    End Function
    Public Sub SetFirstValue(value As String)
        _firstValue = value
    End Sub
    Public Function GetSecondValue() As String
        Return _secondValue
    End Function
    Public Sub SetSecondValue(value As String)
        _secondValue = value
    End Sub
    Public Function GetThirdValue() As String
        Return _thirdValue
    End Function
    Public Sub SetThirdValue(value As String)
        _thirdValue = value
    End Sub
End Class
