''' <summary>
''' The service's own settings, which have no counterpart in the other parts. The settings it shares
''' with MiriLor it reads from DatabaseHelper.Config (loaded by LoadSettings).
''' </summary>
Friend NotInheritable Class ServiceSettings
    ' The service's own switches have no counterpart: they are kept in the same
    ' settings file (Setup.xml) under the names the service reads them by.
    Private Shared Function Flag(ByVal name As String) As Boolean
        Return CBool(MiriLor.DatabaseHelper.Config.Setting(name, False))
    End Function

    ''' <summary>Heartbeat step cjt on.</summary>
    Public Shared ReadOnly Property flo As Boolean
        Get
            Return Flag("flo")
        End Get
    End Property
    ''' <summary>Handed to both product syncs (SyncProducts): True reads through their stored
    ''' procedures in place of SQL text; it also picks the worker's load functions.</summary>
    Public Shared ReadOnly Property UseStoredProcedure As Boolean
        Get
            Return Flag("flu")
        End Get
    End Property
    ''' <summary>Notifications on.</summary>
    Public Shared ReadOnly Property NotificationsEnabled As Boolean
        Get
            Return Flag("flv")
        End Get
    End Property
    ''' <summary>Imports and the 01:01 info messages on.</summary>
    Public Shared ReadOnly Property ImportsEnabled As Boolean
        Get
            Return Flag("fls")
        End Get
    End Property
    ''' <summary>The 00:01 info messages on.</summary>
    Public Shared ReadOnly Property fmc As Boolean
        Get
            Return Flag("fmc")
        End Get
    End Property
    ''' <summary>fp.bje in place of hb.btt.</summary>
    Public Shared ReadOnly Property fmu As Boolean
        Get
            Return Flag("fmu")
        End Get
    End Property
    ''' <summary>Unsent-SMS check on.</summary>
    Public Shared ReadOnly Property UnsentSmsCheckEnabled As Boolean
        Get
            Return Flag("fni")
        End Get
    End Property
    ''' <summary>The 2-hour clean-up of old entries on.</summary>
    Public Shared ReadOnly Property CleanOldEntriesEnabled As Boolean
        Get
            Return Flag("fng")
        End Get
    End Property

    ' Run after the MRCPAPIV2 client is made on each heartbeat and worker tick; what they do is
    ' not in the program.
    Public Shared Sub bam()
    End Sub
    Public Shared Sub bab()
    End Sub
End Class
