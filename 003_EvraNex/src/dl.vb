''' <summary>
''' Steps of the service beside its archive step (MiriLor's OrderArchive.ArchiveOldProducts, in the
''' heartbeat as in OrderWatchService.RunServices). aoz (OnStart, heartbeat) and aov (OnStart,
''' the 00:00/12:00 memory clean) have no counterpart; what they do is not in the program.
''' </summary>
Friend Module dl
    Public Sub aoz()
    End Sub

    Public Sub aov()
    End Sub
End Module
