' The names EvraNex's MaintenanceService calls the activity log by (am = ActivityLogger).
Partial Class ActivityLogger

    ''' <summary>WriteEntry for an EvraNex entry.</summary>
    Public Sub yb(ByVal item As an)
        WriteEntry(item.Entry)
    End Sub

    ''' <summary>TestConnection: the log folder can be written.</summary>
    Public Function fic() As Boolean
        Return TestConnection()
    End Function

    ''' <summary>PurgeOldEntries.</summary>
    Public Sub yc()
        PurgeOldEntries()
    End Sub

    ''' <summary>
    ''' A LogEntry under EvraNex's setter names: yj sets the date, level or source by the type of
    ''' its argument (LogEntry's yi), yk sets the message (LogEntry's yj).
    ''' </summary>
    Public NotInheritable Class an
        Public ReadOnly Entry As New LogEntry

        Public Sub yj(ByVal value As Date)
            Entry.yi(value)
        End Sub
        Public Sub yj(ByVal value As MiriLor.LogLevel)
            Entry.yi(value)
        End Sub
        Public Sub yj(ByVal value As String)
            Entry.yi(value)
        End Sub
        Public Sub yk(ByVal value As String)
            Entry.yj(value)
        End Sub
    End Class
End Class
