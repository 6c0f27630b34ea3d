''' <summary>
''' The program's table of hidden strings. The text behind each id is not known here, so every
''' member answers the id itself as text. The same id always gives the same text.
''' </summary>
Public Module StringLookup

    Public Function xm(ByVal id As Integer) As String
        Return id.ToString()
    End Function

    Public Function GetString(ByVal id As Integer) As String
        Return xm(id)
    End Function

    Public Function GetText(ByVal id As Integer) As String
        Return xm(id)
    End Function

    Public Function Lookup(ByVal id As Integer) As String
        Return xm(id)
    End Function

End Module
