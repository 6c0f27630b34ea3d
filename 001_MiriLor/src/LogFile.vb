' Appends to, checks and deletes two text logs. The main log's path is rebuilt on each call from
' the application path and the configured log name, and is stored in the shared
' DatabaseHelper.LogPath. The error log uses DatabaseHelper.ErrorLogPath as it is already set.
Imports System.IO

Module LogFile

    Public Sub AppendLog(ByVal title As String, ByVal content As String)
        ' Rebuilding the path here means a change to Config.LogName applies from the next write.
        ' File.AppendAllText creates the file if it is missing.
        DatabaseHelper.LogPath = DatabaseHelper.AppPath & StringLookup.xm(1624743840) & DatabaseHelper.Config.LogName & StringLookup.xm(1624766735)
        Dim line As String = Now.ToString() & StringLookup.xm(1624675607) & title & StringLookup.xm(1624675607) & content & StringLookup.xm(1624766919)
        File.AppendAllText(DatabaseHelper.LogPath, line)
    End Sub

    Public Sub DeleteLog()
        DatabaseHelper.LogPath = DatabaseHelper.AppPath & StringLookup.xm(1624743840) & DatabaseHelper.Config.LogName & StringLookup.xm(1624766735)
        If File.Exists(DatabaseHelper.LogPath) Then
            File.Delete(DatabaseHelper.LogPath)
        End If
    End Sub

    Public Function LogExists() As Boolean
        DatabaseHelper.LogPath = DatabaseHelper.AppPath & StringLookup.xm(1624743840) & DatabaseHelper.Config.LogName & StringLookup.xm(1624766735)
        Dim result As Boolean
        If File.Exists(DatabaseHelper.LogPath) Then
            result = True
        Else
            result = False
        End If
        Return result
    End Function

    Public Sub AppendErrorLog(ByVal title As String, ByVal content As String)
        ' Unlike AppendLog, the title and content are joined by the same lookup value that ends
        ' the line.
        Dim line As String = Now.ToString() & StringLookup.xm(1624675607) & title & StringLookup.xm(1624766919) & content & StringLookup.xm(1624766919)
        File.AppendAllText(DatabaseHelper.ErrorLogPath, line)
    End Sub

    Public Function ErrorLogExists() As Boolean
        ' This refreshes the shared main log path, but the existence test below is on
        ' ErrorLogPath.
        DatabaseHelper.LogPath = DatabaseHelper.AppPath & StringLookup.xm(1624743840) & DatabaseHelper.Config.LogName & StringLookup.xm(1624766735)
        Dim result As Boolean
        If File.Exists(DatabaseHelper.ErrorLogPath) Then
            result = True
        Else
            result = False
        End If
        Return result
    End Function

    Public Sub DeleteErrorLog()
        DatabaseHelper.LogPath = DatabaseHelper.AppPath & StringLookup.xm(1624743840) & DatabaseHelper.Config.LogName & StringLookup.xm(1624766735)
        If File.Exists(DatabaseHelper.ErrorLogPath) Then
            File.Delete(DatabaseHelper.ErrorLogPath)
        End If
    End Sub

End Module
