''' <summary>
''' Groups two nested record types that only hold strings, with no logic of their own. PrimaryRecord
''' has eight public string fields and SecondaryRecord has nine, and each field stays Nothing until
''' a caller assigns it.
''' </summary>
Friend NotInheritable Class RecordSet

    Public NotInheritable Class PrimaryRecord
        Public Value1 As String
        Public Value2 As String
        Public Value3 As String
        Public Value4 As String
        Public Value5 As String
        Public Value6 As String
        Public Value7 As String
        Public Value8 As String
    End Class

    Public NotInheritable Class SecondaryRecord
        Public Item1 As String
        Public Item2 As String
        Public Item3 As String
        Public Item4 As String
        Public Item5 As String
        Public Item6 As String
        Public Item7 As String
        Public Item8 As String
        Public Item9 As String
    End Class

End Class
