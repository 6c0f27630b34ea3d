''' <summary>
''' The item source of RefreshStaleItems and the bodies of the primary and secondary imports.
''' LoadItems gives the items as an ItemDataSet; the query that fills it is not in the
''' program, so the list comes back empty. Whether an item is due before its 14 days are up is
''' MiriLor's DatabaseHelper.SetLastUpdate, the same (key, date) check. The import bodies and the
''' start-up steps (bwm, fpx, bwq) are not shown either and do no work.
''' </summary>
Friend Module hn
    Public bwm As Boolean

    Public Function LoadItems() As DataSet
        Return New ItemDataSet
    End Function

    Public Sub bwp()
    End Sub

    Public Sub fqb()
    End Sub

    Public Sub fpx()
    End Sub

    Public Sub bwq()
    End Sub
End Module
