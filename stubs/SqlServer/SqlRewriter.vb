' A stand-in for SQL Server: rewrites the T-SQL forms the program's SQL uses into SQLite's forms.
Imports System.Text.RegularExpressions

Public Module SqlRewriter
    Private Const Mark As Char = ChrW(1)
    Private Const Now As String = "strftime('%Y-%m-%d %H:%M:%f','now','localtime')"

    ' Splits a batch at semicolons and GO lines outside quotes, brackets and BEGIN ... END blocks.
    Public Function Split(batch As String) As List(Of String)
        Dim statements As New List(Of String)
        Dim current As New StringBuilder
        Dim depth = 0
        Dim i = 0
        While i < batch.Length
            Dim c = batch(i)
            If c = "'"c OrElse c = """"c OrElse c = "["c Then
                Dim close = If(c = "["c, "]"c, c)
                Dim j = batch.IndexOf(close, i + 1)
                While j >= 0 AndAlso j + 1 < batch.Length AndAlso batch(j + 1) = close
                    j = batch.IndexOf(close, j + 2)
                End While
                If j < 0 Then j = batch.Length - 1
                current.Append(batch, i, j - i + 1)
                i = j + 1
                Continue While
            End If
            If c = "-"c AndAlso i + 1 < batch.Length AndAlso batch(i + 1) = "-"c Then
                Dim j = batch.IndexOf(ControlChars.Lf, i)
                i = If(j < 0, batch.Length, j)
                Continue While
            End If
            If Char.IsLetter(c) AndAlso (i = 0 OrElse Not (Char.IsLetterOrDigit(batch(i - 1)) OrElse batch(i - 1) = "_"c OrElse batch(i - 1) = "@"c)) Then
                Dim word = Regex.Match(batch.Substring(i), "^\w+").Value
                Dim upper = word.ToUpperInvariant()
                If upper = "CASE" OrElse upper = "BEGIN" AndAlso Not Regex.IsMatch(batch.Substring(i), "^BEGIN\s+TRAN", RegexOptions.IgnoreCase) Then depth += 1
                If upper = "END" AndAlso depth > 0 Then depth -= 1
                If upper = "GO" AndAlso depth = 0 AndAlso Regex.IsMatch(batch.Substring(0, i), "(^|\n)[ \t]*$") AndAlso Regex.IsMatch(batch.Substring(i + 2), "^[ \t]*(\r?\n|$)") Then
                    statements.Add(current.ToString()) : current.Clear() : i += 2
                    Continue While
                End If
                ' T-SQL needs no semicolon before the SELECT after INSERT ... VALUES (...) or SET NOCOUNT ON
                If upper = "SELECT" AndAlso depth = 0 AndAlso Regex.IsMatch(current.ToString(), "^\s*(INSERT\b.*\bVALUES\s*\(.*\)|SET\s+NOCOUNT\s+\w+)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Then
                    statements.Add(current.ToString()) : current.Clear()
                End If
                current.Append(word)
                i += word.Length
                Continue While
            End If
            If c = ";"c AndAlso depth = 0 Then
                statements.Add(current.ToString()) : current.Clear()
            Else
                current.Append(c)
            End If
            i += 1
        End While
        statements.Add(current.ToString())
        Return statements.Select(Function(s) s.Trim()).Where(Function(s) s <> "").ToList()
    End Function

    Public Function Rewrite(statement As String, database As String) As String
        ' string literals are set aside so that nothing below touches them
        Dim literals As New List(Of String)
        Dim sql = Regex.Replace(statement, "(?:\bN)?'((?:[^']|'')*)'", Function(m)
                                                                    literals.Add("'" & m.Groups(1).Value & "'")
                                                                    Return Mark & (literals.Count - 1) & Mark
                                                                End Function)
        sql = Regex.Replace(sql, "\[((?:[^\]]|\]\])*)\]", Function(m) """" & m.Groups(1).Value.Replace("]]", "]").Replace("""", """""") & """")
        sql = Regex.Replace(sql, "(?:(?:""[^""]*""|\w+)\s*\.\s*)?(?:""dbo""|\bdbo)\s*\.\s*", "", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "(?:""[^""]*""|\b\w+)\s*\.\.", "")
        sql = Regex.Replace(sql, "(?:(?:""[^""]*""|\b\w+)\s*\.\s*)?(?:""sys""|\bsys)\s*\.\s*(?:""tables""|tables\b)", "(SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite_%')", RegexOptions.IgnoreCase)
        ' the database's own name before a table stands for the default schema
        sql = Regex.Replace(sql, "(?:""" & Regex.Escape(database) & """|\b" & Regex.Escape(database) & ")\s*\.\s*(?:""([^""]+)""|(\w+))", """$1$2""", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bsysobjects\b", "(SELECT name COLLATE NOCASE AS id, name COLLATE NOCASE AS name FROM sqlite_master)", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bsyscolumns\b", "(SELECT t.name COLLATE NOCASE AS id, c.name COLLATE NOCASE AS name FROM sqlite_master t, pragma_table_info(t.name) c)", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bWITH\s*\(\s*NOLOCK\s*\)", "", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "@@ROWCOUNT", "changes()", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "@@IDENTITY", "last_insert_rowid()", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "@@TRANCOUNT", "0", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bCURRENT_TIMESTAMP\b", Now, RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "@\w+", Function(m) m.Value.ToLowerInvariant())
        sql = Regex.Replace(sql, "^TRUNCATE\s+TABLE\b", "DELETE FROM", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "^(BEGIN|COMMIT|ROLLBACK)\s+TRAN(SACTION)?\b.*$", "$1", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, """?INFORMATION_SCHEMA""?\s*\.\s*""?TABLES""?", "(SELECT '" & database & "' AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name COLLATE NOCASE AS TABLE_NAME, CASE type WHEN 'view' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite_%')", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, """?INFORMATION_SCHEMA""?\s*\.\s*""?COLUMNS""?", "(SELECT '" & database & "' AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, t.name COLLATE NOCASE AS TABLE_NAME, c.name COLLATE NOCASE AS COLUMN_NAME, c.type AS DATA_TYPE, c.cid + 1 AS ORDINAL_POSITION FROM sqlite_master t, pragma_table_info(t.name) c WHERE t.type IN ('table','view'))", RegexOptions.IgnoreCase)
        If Regex.IsMatch(sql, "^CREATE\s+TABLE", RegexOptions.IgnoreCase) Then
            sql = Regex.Replace(sql, "\b(?:BIG)?INT\s+IDENTITY\s*(?:\(\s*\d+\s*,\s*\d+\s*\))?\s*(?:NOT\s+NULL\s+)?PRIMARY\s+KEY", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\(\s*max\s*\)", "", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\b(N?VARCHAR|N?CHAR|N?TEXT)\b(\s*\(\s*\d+\s*\))?", "$0 COLLATE NOCASE", RegexOptions.IgnoreCase)
        End If
        sql = Functions(sql)
        sql = Top(sql)
        ' + next to a string literal joins strings
        sql = Regex.Replace(sql, "(" & Mark & "\d+" & Mark & ")\s*\+", "$1 ||")
        sql = Regex.Replace(sql, "\+\s*(" & Mark & "\d+" & Mark & ")", "|| $1")
        Return Regex.Replace(sql, Mark & "(\d+)" & Mark, Function(m) literals(CInt(m.Groups(1).Value)))
    End Function

    ' SELECT TOP n ... becomes SELECT ... LIMIT n at the end of that SELECT.
    Private Function Top(sql As String) As String
        Do
            Dim m = Regex.Match(sql, "\bSELECT\s+(DISTINCT\s+)?TOP\s*\(?\s*(\d+|@\w+)\s*\)?\s*", RegexOptions.IgnoreCase)
            If Not m.Success Then Return sql
            Dim depth = 0
            Dim [end] = sql.Length
            For i = m.Index + m.Length To sql.Length - 1
                If sql(i) = "("c Then depth += 1
                If sql(i) = ")"c Then
                    If depth = 0 Then [end] = i : Exit For
                    depth -= 1
                End If
            Next
            sql = sql.Substring(0, m.Index) & "SELECT " & m.Groups(1).Value & sql.Substring(m.Index + m.Length, [end] - m.Index - m.Length) & " LIMIT " & m.Groups(2).Value & sql.Substring([end])
        Loop
    End Function

    ' Rewrites calls of T-SQL functions, innermost arguments first.
    Private Function Functions(sql As String) As String
        Dim result As New StringBuilder
        Dim i = 0
        For Each m As Match In Regex.Matches(sql, "\b(\w+)\s*\(")
            If m.Index < i Then Continue For
            Dim name = m.Groups(1).Value.ToLowerInvariant()
            Dim start = m.Index + m.Length
            Dim args As New List(Of String)
            Dim depth = 0
            Dim argStart = start
            Dim [end] = -1
            For j = start To sql.Length - 1
                If sql(j) = "("c Then depth += 1
                If sql(j) = ")"c Then
                    If depth = 0 Then args.Add(sql.Substring(argStart, j - argStart)) : [end] = j : Exit For
                    depth -= 1
                End If
                If sql(j) = ","c AndAlso depth = 0 Then args.Add(sql.Substring(argStart, j - argStart)) : argStart = j + 1
            Next
            If [end] < 0 Then Exit For
            Dim rewritten = Translate(name, args.Select(Function(a) Functions(a).Trim()).ToList())
            If rewritten Is Nothing Then Continue For
            result.Append(sql, i, m.Index - i).Append(rewritten)
            i = [end] + 1
        Next
        Return result.Append(sql.Substring(i)).ToString()
    End Function

    Private Function Translate(name As String, args As List(Of String)) As String
        Select Case name
            Case "getdate", "sysdatetime" : Return Now
            Case "getutcdate", "sysutcdatetime" : Return "strftime('%Y-%m-%d %H:%M:%f','now')"
            Case "isnull" : Return "ifnull(" & String.Join(", ", args) & ")"
            Case "len" : Return "length(rtrim(" & args(0) & "))"
            Case "charindex" : Return "instr(" & args(1) & ", " & args(0) & ")"
            Case "left" : Return "substr(" & args(0) & ", 1, " & args(1) & ")"
            Case "right" : Return "substr(" & args(0) & ", -(" & args(1) & "))"
            Case "substring" : Return "substr(" & String.Join(", ", args) & ")"
            Case "scope_identity", "ident_current" : Return "last_insert_rowid()"
            Case "newid" : Return "lower(hex(randomblob(16)))"
            Case "serverproperty" : Return If(args(0).Contains("Clustered"), "0", "'" & Environment.MachineName & "'")
            Case "year" : Return DateNumber("%Y", args(0))
            Case "month" : Return DateNumber("%m", args(0))
            Case "day" : Return DateNumber("%d", args(0))
            Case "dateadd" : Return DateAdd(args(0), args(1), args(2))
            Case "datediff" : Return DateDiff(args(0), args(1), args(2))
            Case "cast"
                Dim m = Regex.Match(args(0), "^(.*)\s+AS\s+(\w+)\s*(\(.*\))?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                If Not m.Success Then Return Nothing
                Return CastTo(m.Groups(1).Value, m.Groups(2).Value, Nothing)
            Case "convert"
                Dim type = Regex.Match(args(0), "^\w+").Value
                Return CastTo(args(1), type, If(args.Count > 2, args(2), Nothing))
        End Select
        Return Nothing
    End Function

    Private Function CastTo(value As String, type As String, style As String) As String
        Select Case type.ToLowerInvariant()
            Case "int", "bigint", "smallint", "tinyint", "bit" : Return "CAST(" & value & " AS INTEGER)"
            Case "decimal", "numeric", "money", "float", "real" : Return "CAST(" & value & " AS REAL)"
            Case "date" : Return "date(" & value & ")"
            Case "datetime", "datetime2", "smalldatetime" : Return "strftime('%Y-%m-%d %H:%M:%f', " & value & ")"
            Case "varchar", "nvarchar", "char", "nchar", "text", "ntext"
                Dim format As String = Nothing
                Select Case If(style, "").Trim()
                    Case "112" : format = "%Y%m%d"
                    Case "101" : format = "%m/%d/%Y"
                    Case "103" : format = "%d/%m/%Y"
                    Case "23" : format = "%Y-%m-%d"
                    Case "108" : format = "%H:%M:%S"
                    Case "120" : format = "%Y-%m-%d %H:%M:%S"
                    Case "121" : format = "%Y-%m-%d %H:%M:%f"
                End Select
                If format IsNot Nothing Then Return "strftime('" & format & "', " & value & ")"
                Return "CAST(" & value & " AS TEXT)"
        End Select
        Return "(" & value & ")"
    End Function

    Private Function DateAdd(part As String, number As String, value As String) As String
        Dim amount = "(" & number & ")"
        Dim unit As String
        Select Case part.ToLowerInvariant()
            Case "year", "yy", "yyyy" : unit = "years"
            Case "quarter", "qq", "q" : unit = "months" : amount = amount & " * 3"
            Case "month", "mm", "m" : unit = "months"
            Case "week", "wk", "ww" : unit = "days" : amount = amount & " * 7"
            Case "hour", "hh" : unit = "hours"
            Case "minute", "mi", "n" : unit = "minutes"
            Case "second", "ss", "s" : unit = "seconds"
            Case "millisecond", "ms" : unit = "seconds" : amount = amount & " / 1000.0"
            Case Else : unit = "days"
        End Select
        Return "strftime('%Y-%m-%d %H:%M:%f', " & value & ", (" & amount & ") || ' " & unit & "')"
    End Function

    Private Function DateDiff(part As String, first As String, second As String) As String
        Select Case part.ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return "(" & DateNumber("%Y", second) & " - " & DateNumber("%Y", first) & ")"
            Case "month", "mm", "m" : Return "((" & DateNumber("%Y", second) & " - " & DateNumber("%Y", first) & ") * 12 + " & DateNumber("%m", second) & " - " & DateNumber("%m", first) & ")"
            Case "hour", "hh" : Return Span("%Y-%m-%d %H:00:00", 24, first, second)
            Case "minute", "mi", "n" : Return Span("%Y-%m-%d %H:%M:00", 1440, first, second)
            Case "second", "ss", "s" : Return Span("%Y-%m-%d %H:%M:%S", 86400, first, second)
            Case "week", "wk", "ww" : Return "(" & Span("%Y-%m-%d", 1, first, second) & " / 7)"
            Case Else : Return Span("%Y-%m-%d", 1, first, second)
        End Select
    End Function

    ' A part of a date (strftime format) as a number: YEAR, MONTH and DAY, and DATEDIFF by years or months.
    Private Function DateNumber(format As String, value As String) As String
        Return "CAST(strftime('" & format & "', " & value & ") AS INTEGER)"
    End Function

    Private Function Span(format As String, perDay As Integer, first As String, second As String) As String
        Return "CAST(round((julianday(strftime('" & format & "', " & second & ")) - julianday(strftime('" & format & "', " & first & "))) * " & perDay & ") AS INTEGER)"
    End Function
End Module
