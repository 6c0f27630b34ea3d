''' <summary>
''' The hidden-string lookup of this part. Each id stands for a string that is not known; the id
''' itself is returned as text, so the same id always gives the same name.
''' </summary>
Friend NotInheritable Class ah
    Public Shared Function xn(ByVal id As Integer) As String
        Return id.ToString()
    End Function
End Class
