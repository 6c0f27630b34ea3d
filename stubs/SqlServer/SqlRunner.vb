' A stand-in for SQL Server: runs each T-SQL statement on the SQLite file through Mono.Data.Sqlite
' and hands back rows typed as SQL Server would send them.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Enum ColumnKind
    Text
    TinyInt
    SmallInt
    Int
    BigInt
    Bit
    Float
    [Decimal]
    DateTime
    Binary
End Enum

Public Class ColumnInfo
    Public Name As String
    Public Kind As ColumnKind
    Public Scale As Integer
End Class

Public Class StatementResult
    Public Columns As List(Of ColumnInfo)
    Public Rows As New List(Of Object())
    Public Count As Long = -1
    Public Command As Integer
    Public ErrorNumber As Integer
    Public ErrorText As String
End Class

' The SQLite file; a new file gets the schema.
Public Class SqlStore
    Public ReadOnly ConnectionString As String

    Public Sub New(path As String, schemaPath As String)
        Dim isNew = Not File.Exists(path)
        Dim folder = System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(path))
        Directory.CreateDirectory(folder)
        ConnectionString = "Data Source=" & path & ";Version=3;"
        If isNew AndAlso schemaPath IsNot Nothing Then
            Dim runner As New SqlRunner(Me)
            For Each result In runner.Execute(File.ReadAllText(schemaPath), New Dictionary(Of String, Object))
                If result.ErrorText IsNot Nothing Then Throw New InvalidDataException(schemaPath & ": " & result.ErrorText)
            Next
            runner.Close()
        End If
        ' readers go on while another connection writes
        Using connection As New SqliteConnection(ConnectionString), command As New SqliteCommand("PRAGMA journal_mode = WAL", connection)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub
End Class

Public Class SqlRunner
    Private ReadOnly connection As SqliteConnection
    Private noCount As Boolean
    Public Database As String = "master"

    Public Sub New(store As SqlStore)
        connection = New SqliteConnection(store.ConnectionString)
        connection.Open()
        Using pragma As New SqliteCommand("PRAGMA busy_timeout = 10000; PRAGMA synchronous = NORMAL", connection)
            pragma.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub Close()
        connection.Close()
    End Sub

    ' A pooled connection handed out again starts with the session's defaults.
    Public Sub Reset()
        noCount = False
    End Sub

    Public Sub BeginTransaction()
        Run("BEGIN")
    End Sub
    Public Sub Commit()
        Run("COMMIT")
    End Sub
    Public Sub Rollback()
        Run("ROLLBACK")
    End Sub

    Private Sub Run(sql As String)
        Using command As New SqliteCommand(sql, connection)
            command.ExecuteNonQuery()
        End Using
    End Sub

    ' The schema defines no stored procedures: a call by name fails as SQL Server does for an unknown one.
    Public Function ExecuteProcedure(name As String, parameters As Dictionary(Of String, Object)) As List(Of StatementResult)
        Return New List(Of StatementResult) From {Failure(2812, "Could not find stored procedure '" & name & "'.")}
    End Function

    Public Function Execute(batch As String, parameters As Dictionary(Of String, Object)) As List(Of StatementResult)
        Dim results As New List(Of StatementResult)
        For Each statement In SqlRewriter.Split(batch)
            Dim result = ExecuteStatement(statement, parameters, results)
            If result Is Nothing Then Continue For
            results.Add(result)
            If result.ErrorText IsNot Nothing Then Exit For
        Next
        Return results
    End Function

    Private Shared ReadOnly IfElse As New Regex("^IF\s+(.+?)\s+BEGIN\s+(.*?)\s+END(?:\s+ELSE\s+BEGIN\s+(.*?)\s+END)?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private Shared ReadOnly IfPlain As New Regex("^IF\s+((?:NOT\s+)?EXISTS\s*\((?>[^()]+|\((?<d>)|\)(?<-d>))*(?(d)(?!))\))\s*(.+?)(?:\s+ELSE\s+(.+))?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

    Private Function ExecuteStatement(statement As String, parameters As Dictionary(Of String, Object), results As List(Of StatementResult)) As StatementResult
        Dim m = Regex.Match(statement, "^SET\s+NOCOUNT\s+(ON|OFF)$", RegexOptions.IgnoreCase)
        If m.Success Then noCount = m.Groups(1).Value.ToUpperInvariant() = "ON" : Return Nothing
        If Regex.IsMatch(statement, "^SET\s+(?!@)", RegexOptions.IgnoreCase) Then Return Nothing
        m = IfElse.Match(statement)
        If Not m.Success Then m = IfPlain.Match(statement)
        If m.Success Then
            Dim test = ExecuteStatement("SELECT CASE WHEN " & m.Groups(1).Value & " THEN 1 ELSE 0 END", parameters, results)
            If test.ErrorText IsNot Nothing Then Return test
            Dim branch = If(CLng(test.Rows(0)(0)) = 1, m.Groups(2).Value, m.Groups(3).Value)
            Dim inner = Execute(branch, parameters)
            If inner.Count = 0 Then Return Nothing
            results.AddRange(inner.Take(inner.Count - 1))
            Return inner.Last()
        End If
        m = Regex.Match(statement, "^EXEC(?:UTE)?\s+(?:@\w+\s*=\s*)?([\w\.\[\]""]+)", RegexOptions.IgnoreCase)
        If m.Success Then Return ExecuteProcedure(m.Groups(1).Value, parameters)(0)
        Dim sql = SqlRewriter.Rewrite(statement, Database)
        Try
            Using command As New SqliteCommand(sql, connection)
                For Each name In Regex.Matches(sql, "'(?:[^']|'')*'|@\w+").Cast(Of Match)().Select(Function(x) x.Value).Where(Function(x) x.StartsWith("@")).Distinct()
                    Dim value As Object = Nothing
                    If Not parameters.TryGetValue(name, value) Then Return Failure(137, "Must declare the scalar variable """ & name & """.")
                    command.Parameters.Add(New SqliteParameter(name, ToSqlite(value)))
                Next
                Return Read(command, sql)
            End Using
        Catch ex As SqliteException
            Return Translate(ex.Message)
        Catch ex As Exception
            Return Failure(50000, ex.Message)
        End Try
    End Function

    Private Function Read(command As SqliteCommand, sql As String) As StatementResult
        Dim result As New StatementResult
        Dim verb = sql.TrimStart().Split({" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, 2)(0).ToUpperInvariant()
        Using reader = command.ExecuteReader()
            If reader.FieldCount = 0 Then
                result.Command = If(verb = "INSERT", &HC3, If(verb = "DELETE", &HC4, If(verb = "UPDATE", &HC5, 0)))
                If result.Command <> 0 AndAlso Not noCount Then result.Count = reader.RecordsAffected
                Return result
            End If
            Dim raw As New List(Of Object())
            Dim types(reader.FieldCount - 1) As String
            While reader.Read()
                Dim row(reader.FieldCount - 1) As Object
                For i = 0 To row.Length - 1
                    If types(i) Is Nothing OrElse types(i) = "" Then types(i) = reader.GetDataTypeName(i)
                    Try
                        row(i) = reader.GetValue(i)
                    Catch ex As Exception
                        row(i) = DBNull.Value
                    End Try
                Next
                raw.Add(row)
            End While
            result.Columns = New List(Of ColumnInfo)
            For i = 0 To reader.FieldCount - 1
                If types(i) Is Nothing Then types(i) = reader.GetDataTypeName(i)
                result.Columns.Add(Describe(reader.GetName(i), types(i), raw, i))
            Next
            For Each row In raw
                For i = 0 To row.Length - 1
                    row(i) = Convert(result.Columns(i).Kind, row(i))
                Next
                result.Rows.Add(row)
            Next
        End Using
        result.Command = &HC1
        If Not noCount Then result.Count = result.Rows.Count
        Return result
    End Function

    ' SQL Server's type for a column from its declared type (or, for an expression, from its values).
    Private Shared Function Describe(name As String, declared As String, rows As List(Of Object()), index As Integer) As ColumnInfo
        Dim column As New ColumnInfo With {.Name = name}
        Dim type = If(declared, "").ToLowerInvariant()
        Dim baseType = Regex.Match(type, "^\w*").Value
        Select Case baseType
            Case "tinyint" : column.Kind = ColumnKind.TinyInt
            Case "smallint" : column.Kind = ColumnKind.SmallInt
            Case "int", "integer"
                column.Kind = ColumnKind.Int
                For Each row In rows
                    If BeyondInt(row(index)) Then column.Kind = ColumnKind.BigInt
                    If TypeOf row(index) Is String OrElse TypeOf row(index) Is Double Then column.Kind = If(TypeOf row(index) Is Double, ColumnKind.Float, ColumnKind.Text) : Exit For
                Next
            Case "bigint" : column.Kind = ColumnKind.BigInt
            Case "bit", "bool", "boolean" : column.Kind = ColumnKind.Bit
            Case "float", "real", "double" : column.Kind = ColumnKind.Float
            Case "decimal", "numeric", "money", "smallmoney"
                column.Kind = ColumnKind.Decimal
                Dim scale = Regex.Match(type, ",\s*(\d+)")
                column.Scale = If(scale.Success, CInt(scale.Groups(1).Value), If(baseType.EndsWith("money"), 4, 0))
            Case "datetime", "datetime2", "date", "smalldatetime", "timestamp" : column.Kind = ColumnKind.DateTime
            Case "varbinary", "binary", "image", "blob" : column.Kind = ColumnKind.Binary
            Case "nvarchar", "varchar", "nchar", "char", "text", "ntext" : column.Kind = ColumnKind.Text
            Case Else
                ' an expression: the type of its values
                Dim kinds = rows.Select(Function(row) row(index)).Where(Function(value) Not (value Is Nothing OrElse TypeOf value Is DBNull)).Select(Function(value) System.Type.GetTypeCode(value.GetType())).Distinct().ToList()
                column.Kind = ColumnKind.Text
                If kinds.Count = 1 Then
                    Select Case kinds(0)
                        Case TypeCode.Int64, TypeCode.Int32, TypeCode.Int16, TypeCode.Byte
                            column.Kind = If(rows.Any(Function(row) BeyondInt(row(index))), ColumnKind.BigInt, ColumnKind.Int)
                        Case TypeCode.Double, TypeCode.Single : column.Kind = ColumnKind.Float
                        Case TypeCode.Decimal : column.Kind = ColumnKind.Decimal : column.Scale = 4
                        Case TypeCode.Boolean : column.Kind = ColumnKind.Bit
                        Case TypeCode.DateTime : column.Kind = ColumnKind.DateTime
                        Case TypeCode.Object : column.Kind = ColumnKind.Binary
                    End Select
                End If
        End Select
        Return column
    End Function

    ' A whole number that an int column cannot hold.
    Private Shared Function BeyondInt(value As Object) As Boolean
        Return TypeOf value Is Long AndAlso (CLng(value) > Integer.MaxValue OrElse CLng(value) < Integer.MinValue)
    End Function

    Private Shared Function Convert(kind As ColumnKind, value As Object) As Object
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
        Try
            Select Case kind
                Case ColumnKind.TinyInt : Return CByte(value)
                Case ColumnKind.SmallInt : Return CShort(value)
                Case ColumnKind.Int : Return CInt(value)
                Case ColumnKind.BigInt : Return CLng(value)
                Case ColumnKind.Bit : Return CBool(value)
                Case ColumnKind.Float : Return CDbl(value)
                Case ColumnKind.Decimal : Return CDec(value)
                Case ColumnKind.DateTime : Return CDate(value)
                Case ColumnKind.Binary : Return If(TypeOf value Is Byte(), value, Encoding.UTF8.GetBytes(value.ToString()))
                Case Else
                    If TypeOf value Is Date Then Return CDate(value).ToString("yyyy-MM-dd HH:mm:ss.fff")
                    If TypeOf value Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(value, Byte()))
                    Return System.Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
            End Select
        Catch ex As Exception
            Return DBNull.Value
        End Try
    End Function

    Private Shared Function ToSqlite(value As Object) As Object
        If TypeOf value Is Boolean Then Return If(CBool(value), 1L, 0L)
        If TypeOf value Is Date Then Return CDate(value).ToString("yyyy-MM-dd HH:mm:ss.fff")
        If TypeOf value Is Decimal Then Return CDbl(value)
        If TypeOf value Is Guid OrElse TypeOf value Is TimeSpan Then Return value.ToString()
        Return value
    End Function

    Private Shared Function Failure(number As Integer, text As String) As StatementResult
        Return New StatementResult With {.ErrorNumber = number, .ErrorText = text}
    End Function

    ' SQLite's messages put in SQL Server's numbers and words.
    Private Shared Function Translate(message As String) As StatementResult
        message = message.Replace("SQLite error", "").Trim()
        Dim m = Regex.Match(message, "(?:no such table|unknown database):? (?:\w+\.)?(\S+)")
        If m.Success Then Return Failure(208, "Invalid object name '" & m.Groups(1).Value & "'.")
        m = Regex.Match(message, "no such column: (\S+)")
        If m.Success Then Return Failure(207, "Invalid column name '" & m.Groups(1).Value & "'.")
        m = Regex.Match(message, "ambiguous column name: (\S+)")
        If m.Success Then Return Failure(209, "Ambiguous column name '" & m.Groups(1).Value & "'.")
        If message.Contains("UNIQUE constraint") Then Return Failure(2627, "Violation of PRIMARY KEY or UNIQUE KEY constraint. " & message)
        If message.Contains("syntax error") Then Return Failure(102, "Incorrect syntax. " & message)
        Return Failure(50000, message)
    End Function
End Class
