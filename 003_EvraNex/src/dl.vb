''' <summary>
''' The archive steps of the service: aox is MiriLor's OrderArchive.ArchiveOldProducts (same place
''' in the heartbeat as in OrderWatchService.RunServices). aoz (OnStart, heartbeat) and aov (OnStart,
''' the 00:00/12:00 memory clean) have no counterpart and are not shown in the first commit.
''' </summary>
Friend Module dl
    Public Sub aox(ByVal days As Integer)
        MiriLor.OrderArchive.ArchiveOldProducts(days)
    End Sub

    Public Sub aoz()
    End Sub

    Public Sub aov()
    End Sub
End Module
