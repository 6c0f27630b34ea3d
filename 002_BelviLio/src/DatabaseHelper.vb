' Reads and writes rows of tbIntBOMTemp keyed by file name or record ID, and checks whether the
' configured table exists. Each data method opens its own SqlConnection from DataAccess2's
' alternate connection string, binds parameters, runs one statement and disposes the connection.
' The two table checks use the main connection string instead. No state is shared between calls.
' Errors never reach the caller: the connection is closed, a Logger entry is written and the
' method returns normally.
Imports System.Data.SqlClient

Module DatabaseHelper

    ''' <summary>
    ''' Adds one row per call without checking for an existing Name, so two calls for the same file
    ''' store two rows, which UpdateRecord and DeleteRecord then both affect.
    ''' </summary>
    Public Sub InsertRecord(FileName As String, RecordID As String, RecordCount As Decimal, BulkID As Decimal)

        Dim cn As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cmd As New SqlCommand
        Dim d As Date = Now

        Dim cnParams As SqlParameterCollection = cmd.Parameters
        cnParams.AddWithValue("@FileName", FileName)
        cnParams.AddWithValue("@RecordID", RecordID)
        cnParams.AddWithValue("@RecordCount", RecordCount)
        cnParams.AddWithValue("@BulkID", BulkID)

        cmd.Connection = cn
        cmd.CommandText = "insert into tbIntBOMTemp (Name,FilesRecordID,NcountTemp,BULKID)values (@FileName,@RecordID,@RecordCount,@BulkID)"


        Try
            cn.Open()
            cmd.ExecuteScalar()
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Dim t As New Logger
            Dim th As New Logger.LogEntry
            th.LogDate = Now
            th.Level = LogLevel.ERRORS
            th.Source = "AddNaviseIDTODB"
            th.Message = ex.Message
            t.Log(th)
        End Try

        cn.Dispose()

    End Sub

    ''' <summary>
    ''' Matches by Name alone and sets count and bulk ID on every matching row; if no row has that
    ''' Name, nothing changes and no error is raised.
    ''' </summary>
    Public Sub UpdateRecord(FileName As String, RecordID As String, RecordCount As Decimal, BulkID As Decimal)

        Dim cn As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cmd As New SqlCommand
        Dim d As Date = Now

        Dim cnParams As SqlParameterCollection = cmd.Parameters
        cnParams.AddWithValue("@FileName", FileName)
        cnParams.AddWithValue("@RecordCount", RecordCount)
        cnParams.AddWithValue("@BulkID", BulkID)

        cmd.Connection = cn
        cmd.CommandText = "update tbIntBOMTemp set NcountTemp=@RecordCount,BULKID=@BulkID where Name=@FileName"


        Try
            cn.Open()
            cmd.ExecuteScalar()
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Dim t As New Logger
            Dim th As New Logger.LogEntry
            th.LogDate = Now
            th.Level = LogLevel.ERRORS
            th.Source = "UpdateRecord"
            th.Message = ex.Message
            t.Log(th)
        End Try

        cn.Dispose()

    End Sub

    ''' <summary>
    ''' Deletes every row whose Name matches, whereas RemoveRecord deletes by FilesRecordID; a name
    ''' with no rows changes nothing.
    ''' </summary>
    Public Sub DeleteRecord(FileName As String)

        Dim cn As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cmd As New SqlCommand
        Dim d As Date = Now

        Dim cnParams As SqlParameterCollection = cmd.Parameters
        cnParams.AddWithValue("@FileName", FileName)

        cmd.Connection = cn
        cmd.CommandText = "delete from tbIntBOMTemp where Name=@FileName"


        Try
            cn.Open()
            cmd.ExecuteScalar()
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Dim t As New Logger
            Dim th As New Logger.LogEntry
            th.LogDate = Now
            th.Level = LogLevel.ERRORS
            th.Source = "DeleteRecord"
            th.Message = ex.Message
            t.Log(th)
        End Try

        cn.Dispose()

    End Sub

    Public Sub RemoveRecord(RecordID As String)

        Dim cn As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cmd As New SqlCommand
        Dim d As Date = Now

        Dim cnParams As SqlParameterCollection = cmd.Parameters
        cnParams.AddWithValue("@RecordID", RecordID)

        cmd.Connection = cn
        cmd.CommandText = "delete from tbIntBOMTemp where FilesRecordID=@RecordID"


        Try
            cn.Open()
            cmd.ExecuteScalar()
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Dim t As New Logger
            Dim th As New Logger.LogEntry
            th.LogDate = Now
            th.Level = LogLevel.ERRORS
            th.Source = "AddNaviseIDTODB"
            th.Message = ex.Message
            t.Log(th)
        End Try

        cn.Dispose()

    End Sub

    ''' <summary>
    ''' Returns NcountTemp from the first row ExecuteScalar yields for the given Name, or 0 when no
    ''' value can be read.
    ''' </summary>
    Public Function QueryDecimal(FileName As String) As Decimal

        Dim cn As New SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cmd As New SqlCommand
        Dim d As Date = Now
        Dim dResult As Decimal = 0

        Dim cnParams As SqlParameterCollection = cmd.Parameters
        cnParams.AddWithValue("@FileName", FileName)

        cmd.Connection = cn
        cmd.CommandText = "select NcountTemp from tbIntBOMTemp where Name=@FileName"


        Try
            cn.Open()
            ' If no row matches, ExecuteScalar returns Nothing and CDec turns it into 0. If the
            ' column holds NULL, CDec of DBNull throws, the catch block logs it and dResult is
            ' reset to 0. So a stored 0, a NULL and a missing row all look the same to the caller.
            dResult = CDec(cmd.ExecuteScalar())
            cn.Close()
        Catch ex As Exception
            cn.Close()
            dResult = 0
            Dim t As New Logger
            Dim th As New Logger.LogEntry
            th.LogDate = Now
            th.Level = LogLevel.ERRORS
            th.Source = "UpdateRecord"
            th.Message = ex.Message
            t.Log(th)
        End Try

        cn.Dispose()
        Return dResult

    End Function



    ''' <summary>
    ''' The query yields 1 or 0, but that value is discarded. True means only that the connection
    ''' opened and the query ran; False means one of those steps threw, which is logged at CRITICAL
    ''' level.
    ''' </summary>
    Public Function CanConnect() As Boolean
        Dim sSQL As String = "IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME='" & DataAccess2.Config.TableName & "') BEGIN SELECT 1 AS RES END ELSE BEGIN SELECT 0 AS RES END"
        Dim cn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        Try
            cn.Open()
            cmd.CommandText = sSQL
            cmd.ExecuteScalar()
            cn.Close()
            Return True
        Catch ex As Exception
            cn.Close()
            Dim log As New Logger
            Dim lg As New Logger.LogEntry
            lg.LogDate = Now
            lg.Source = "DoesImportedItemTableExists"
            lg.Level = LogLevel.CRITICAL
            lg.Message = ex.Message
            log.Log(lg)
            Return False
        End Try

    End Function
    Public Function HasRecords() As Boolean
        Dim iCheck As Integer = 0
        ' The scalar is 1 when a table named DataAccess2.Config.TableName exists and 0 otherwise;
        ' rows in that table are not counted.
        Dim sSQL As String = "IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME='" & DataAccess2.Config.TableName & "') BEGIN SELECT 1 AS RES END ELSE BEGIN SELECT 0 AS RES END"
        Dim cn As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        Try
            cn.Open()
            cmd.CommandText = sSQL
            iCheck = CInt(cmd.ExecuteScalar)
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Dim log As New Logger
            Dim lg As New Logger.LogEntry
            lg.LogDate = Now
            lg.Source = "CheckFirstRunAndCreateTable"
            lg.Level = LogLevel.CRITICAL
            lg.Message = ex.Message
            log.Log(lg)
        End Try

        ' iCheck keeps its initial 0 when opening or querying throws, so a connection failure
        ' gives False, the same as a missing table.
        If iCheck = 0 Then
            Return False
        Else
            Return True
        End If


    End Function
    ''' <summary>
    ''' When HasRecords gives False, CanConnect runs the same query once more and its Boolean is
    ''' ignored, so the only lasting effect is a CRITICAL log entry if the connection fails again.
    ''' </summary>
    Public Sub EnsureDatabaseReady()
        If Not HasRecords() Then
            CanConnect()
        End If
    End Sub

End Module
