Imports System.IO

''' <summary>Checks on the program's own folder.</summary>
Public Module DiagnosticsHelper

    ''' <summary>True when a file can be written in the program's folder.</summary>
    Public Function IsApplicationDirectoryWritable() As Boolean
        Return IsDirectoryWritable(DatabaseHelper.AppPath)
    End Function

    Public Function IsDirectoryWritable(ByVal folder As String) As Boolean
        Try
            Dim probe As String = Path.Combine(folder, Guid.NewGuid().ToString("N") & ".tmp")
            File.WriteAllText(probe, String.Empty)
            File.Delete(probe)
            Return True
        Catch
            Return False
        End Try
    End Function

End Module

''' <summary>Makes the folders the service writes in beside the program.</summary>
Partial Public Module PermissionGranter

    Public Sub Grant()
        Directory.CreateDirectory(ActivityLogger.LogFolder())
        Directory.CreateDirectory(OrderArchive.ArchiveFolder())
    End Sub

End Module

''' <summary>The account the service runs under.</summary>
Public Class SessionContext

    Public Class SessionOptions
    End Class

    Public Class SessionUser
        Private ReadOnly userName As String

        Public Sub New(ByVal name As String)
            userName = name
        End Sub

        Public Function GetName() As String
            Return userName
        End Function
    End Class

    Public Function GetCurrentUser() As SessionUser
        Return New SessionUser(Environment.UserName)
    End Function

End Class

''' <summary>Logs the program's exit.</summary>
Public Module ApplicationExit

    Private registered As Boolean

    Public Sub Register()
        If registered Then Return
        registered = True
        AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf OnExit
    End Sub

    Private Sub OnExit(ByVal sender As Object, ByVal e As EventArgs)
        DatabaseHelper.WriteLogEntry(LogLevel.EVENTS, "ApplicationExit", "Process exiting.")
    End Sub

End Module
