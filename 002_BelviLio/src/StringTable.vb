''' <summary>
''' Lookup of the program's hidden strings. Each member gives the id itself as text: the same id
''' always gives the same text, so a name made with id n is found again with id n.
''' </summary>
Public Module StringTable

    Public Function GetString(ByVal id As Integer) As String
        Return id.ToString()
    End Function

    Public Function ewh(ByVal id As Integer) As String
        Return GetString(id)
    End Function

    Public Function GetText(ByVal id As Integer) As String
        Return GetString(id)
    End Function
End Module

''' <summary>The same lookup under the name ow.</summary>
Public Module ow

    Public Function ewh(ByVal id As Integer) As String
        Return StringTable.GetString(id)
    End Function
End Module
