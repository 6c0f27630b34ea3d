''' <summary>
''' The service's settings. fkt, flx and bbd are MiriLor's settings (DatabaseHelper.Config, loaded
''' by cjj) under the names this service reads them by; the others are this service's own and have
''' no counterpart in the other parts.
''' </summary>
Friend NotInheritable Class chq
    ''' <summary>The data-load interval in minutes (Config.GetDataLoadInterval).</summary>
    Public Shared ReadOnly Property fkt As Integer
        Get
            Return MiriLor.DatabaseHelper.Config.GetDataLoadInterval()
        End Get
    End Property

    ''' <summary>Upload enabled (Config.IsOrderUploadEnabled): gates the item refresh, the
    ''' worker checks, the notifications and the SMS check.</summary>
    Public Shared ReadOnly Property flx As Boolean
        Get
            Return MiriLor.DatabaseHelper.Config.IsOrderUploadEnabled()
        End Get
    End Property

    ''' <summary>The database name put into the import-activity queries (Config.DatabaseName).</summary>
    Public Shared ReadOnly Property bbd As String
        Get
            Return MiriLor.DatabaseHelper.Config.DatabaseName
        End Get
    End Property

    ''' <summary>Heartbeat step cjt.</summary>
    Public Shared Property flo As Boolean
    ''' <summary>Option handed to fy.blr and hx.cay; picks the load functions.</summary>
    Public Shared Property flu As Boolean
    ''' <summary>Notifications on.</summary>
    Public Shared Property flv As Boolean
    ''' <summary>Imports and the 01:01 info messages on.</summary>
    Public Shared Property fls As Boolean
    ''' <summary>The 00:01 info messages on.</summary>
    Public Shared Property fmc As Boolean
    ''' <summary>fp.bje in place of hb.btt.</summary>
    Public Shared Property fmu As Boolean
    ''' <summary>Unsent-SMS check on.</summary>
    Public Shared Property fni As Boolean
    ''' <summary>The 2-hour clean-up of old entries on.</summary>
    Public Shared Property fng As Boolean
    ''' <summary>The secondary source; when set, the secondary/quaternary imports run (dt.apz).</summary>
    Public Shared Property bbp As String

    ' Run after the MRCPAPIV2 client is made on each heartbeat and worker tick; what they do is
    ' not shown in the first commit.
    Public Shared Sub bam()
    End Sub
    Public Shared Sub bab()
    End Sub
End Class
