Imports System.IO

''' <summary>
''' Completion steps of the primary and tertiary imports: each releases its import's marker file,
''' so the import timer may start that import again. RunStartupTasks and
''' CleanStaleImportMarkers call them to release markers an interrupted run left behind.
''' </summary>
Friend Module ep
    Public Sub ReleasePrimaryImportMarker()
        If File.Exists(PrimaryImportMarker) Then File.Delete(PrimaryImportMarker)
    End Sub

    Public Sub ReleaseTertiaryImportMarker()
        If File.Exists(TertiaryImportMarker) Then File.Delete(TertiaryImportMarker)
    End Sub
End Module
