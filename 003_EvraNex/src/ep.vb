Imports System.IO

''' <summary>
''' Completion steps of the primary (cis) and tertiary (ciu) imports: each releases its import's
''' marker file, so the import timer may start that import again. RunStartupTasks and
''' CleanStaleImportMarkers call them to release markers an interrupted run left behind.
''' </summary>
Friend Module ep
    Public Sub auc()
        If File.Exists(cis) Then File.Delete(cis)
    End Sub

    Public Sub aud()
        If File.Exists(ciu) Then File.Delete(ciu)
    End Sub
End Module
