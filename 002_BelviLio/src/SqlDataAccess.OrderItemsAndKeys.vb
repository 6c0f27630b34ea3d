' Stores order line records and answers lookups against SQL Server tables. It also splits
' delimited text, using the single character held in DataAccess2.DefaultName as the delimiter.
' Each database method builds its own SqlConnection from DataAccess2.BuildConnectionString. It
' assembles its SQL from StringTable pieces placed around DataAccess2.Config.DatabasePrefix, then
' opens the connection, runs one ExecuteScalar and closes it again. Errors are caught and written
' through Logger, and the caller gets a neutral result: False, zero, or the shared
' DataAccess2.ErrorOccurred flag for the insert. ExtractSegment calls RecordExists at every
' delimiter it meets, and ExtractToken calls two DataAccess2 checks the same way, so parsing a
' string can cost several database round trips.
Imports System.Data.SqlClient

Partial Module SqlDataAccess
    ''' <summary>
    ''' Binds 88 positional string arguments to typed SQL parameters and runs a single insert whose
    ''' result is ignored. Callers must pass the fields in exactly this order, because nothing here
    ''' checks names. The method returns nothing, so a database failure shows up only as
    ''' DataAccess2.ErrorOccurred being True and a log entry. Argument conversions placed outside
    ''' the Try, such as Guid.Parse and CDec, throw straight to the caller instead.
    ''' </summary>
    Public Sub InsertLineRecord(ByVal value1 As String, ByVal value2 As String, ByVal value3 As String, ByVal value4 As String, ByVal value5 As String, ByVal value6 As String, ByVal value7 As String, ByVal value8 As String, ByVal value9 As String, ByVal value10 As String,
                                ByVal value11 As String, ByVal value12 As String, ByVal value13 As String, ByVal value14 As String, ByVal value15 As String, ByVal value16 As String, ByVal value17 As String, ByVal value18 As String, ByVal value19 As String, ByVal value20 As String,
                                ByVal value21 As String, ByVal value22 As String, ByVal value23 As String, ByVal value24 As String, ByVal value25 As String, ByVal value26 As String, ByVal value27 As String, ByVal value28 As String, ByVal value29 As String, ByVal value30 As String,
                                ByVal value31 As String, ByVal value32 As String, ByVal value33 As String, ByVal value34 As String, ByVal value35 As String, ByVal value36 As String, ByVal value37 As String, ByVal value38 As String, ByVal value39 As String, ByVal value40 As String,
                                ByVal value41 As String, ByVal value42 As String, ByVal value43 As String, ByVal value44 As String, ByVal value45 As String, ByVal value46 As String, ByVal value47 As String, ByVal value48 As String, ByVal value49 As String, ByVal value50 As String,
                                ByVal value51 As String, ByVal value52 As String, ByVal value53 As String, ByVal value54 As String, ByVal value55 As String, ByVal value56 As String, ByVal value57 As String, ByVal value58 As String, ByVal value59 As String, ByVal value60 As String,
                                ByVal value61 As String, ByVal value62 As String, ByVal value63 As String, ByVal value64 As String, ByVal value65 As String, ByVal value66 As String, ByVal value67 As String, ByVal value68 As String, ByVal value69 As String, ByVal value70 As String,
                                ByVal value71 As String, ByVal value72 As String, ByVal value73 As String, ByVal value74 As String, ByVal value75 As String, ByVal value76 As String, ByVal value77 As String, ByVal value78 As String, ByVal value79 As String, ByVal value80 As String,
                                ByVal value81 As String, ByVal value82 As String, ByVal value83 As String, ByVal value84 As String, ByVal value85 As String, ByVal value86 As String, ByVal value87 As String, ByVal value88 As String)
        ' The connection is created here but opened only inside the Try below. Any exception
        ' raised while the parameters are being built therefore leaves the method before the error
        ' flag is set.
        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim command As New SqlCommand
        command.Connection = connection
        ' Two SQL templates share the same leading piece and database prefix and differ only in
        ' their tail. The choice depends on whether ExportFolder equals a fixed StringTable entry.
        ' Both templates receive the same full parameter set, so both must accept every parameter
        ' added below.
        If DataAccess2.ExportFolder = StringTable.GetString(-1303099594) Then
            command.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.DatabasePrefix() & StringTable.GetString(-1303111087)
        Else
            command.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.DatabasePrefix() & StringTable.GetString(-1303110569)
        End If
        ' The raw string is assigned to a BigInt parameter, and SqlClient converts it only when
        ' the command executes. Text that is not a number therefore fails inside the Try and sets
        ' ErrorOccurred rather than throwing here.
        command.Parameters.Add(StringTable.GetString(-1302979497), SqlDbType.BigInt).Value = value1
        ' Val reads only the leading numeric part of the text, so "12abc" becomes 12 and "" or
        ' "abc" becomes 0. Columns filled through Val never receive NULL and never throw on
        ' malformed input.
        command.Parameters.Add(StringTable.GetString(-1302979515), SqlDbType.Int).Value = Val(value2)
        command.Parameters.Add(StringTable.GetString(-1302958472), SqlDbType.VarChar).Value = value3
        command.Parameters.Add(StringTable.GetString(-1303098685), SqlDbType.VarChar).Value = value4
        command.Parameters.Add(StringTable.GetString(-1303095223), SqlDbType.VarChar).Value = value5
        command.Parameters.Add(StringTable.GetString(-1303112078), SqlDbType.VarChar).Value = value6
        command.Parameters.Add(StringTable.GetString(-1303112093), SqlDbType.VarChar).Value = value7
        ' Unlike its neighbours, this Money value is passed as raw text, so conversion is deferred
        ' to execution time. Text that is not a number makes ExecuteScalar fail inside the Try.
        command.Parameters.Add(StringTable.GetString(-1303112107), SqlDbType.Money).Value = value8
        ' This parameter name is the same StringTable entry that RecordExists uses for its code
        ' argument.
        command.Parameters.Add(StringTable.GetString(-1302890860), SqlDbType.VarChar).Value = value9
        command.Parameters.Add(StringTable.GetString(-1303112114), SqlDbType.Money).Value = Val(value10)
        ' This is the empty-to-NULL pattern used throughout the method. Len of Nothing is 0, so
        ' both Nothing and "" are sent as DBNull. Any other text goes through Val, so "abc" is
        ' stored as 0 rather than NULL.
        If Len(value11) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303112139), SqlDbType.Int).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303112139), SqlDbType.Int).Value = Val(value11)
        End If
        command.Parameters.Add(StringTable.GetString(-1303112166), SqlDbType.Money).Value = Val(value12)
        command.Parameters.Add(StringTable.GetString(-1303112182), SqlDbType.Money).Value = Val(value13)
        command.Parameters.Add(StringTable.GetString(-1303114029), SqlDbType.VarChar).Value = value14
        command.Parameters.Add(StringTable.GetString(-1303111942), SqlDbType.Money).Value = Val(value15)
        command.Parameters.Add(StringTable.GetString(-1303098703), SqlDbType.VarChar).Value = value16
        ' Mid is 1-based, so a 60-character value keeps characters 1 to 50 and drops the rest.
        ' Values of 50 characters or fewer pass through unchanged.
        If Len(value17) > 50 Then
            command.Parameters.Add(StringTable.GetString(-1302961797), SqlDbType.VarChar).Value = Mid(value17, 1, 50)
        Else
            command.Parameters.Add(StringTable.GetString(-1302961797), SqlDbType.VarChar).Value = value17
        End If
        command.Parameters.Add(StringTable.GetString(-1302935413), SqlDbType.VarChar).Value = value18
        command.Parameters.Add(StringTable.GetString(-1303111957), SqlDbType.VarChar).Value = value19
        command.Parameters.Add(StringTable.GetString(-1303111971), SqlDbType.VarChar).Value = value20
        command.Parameters.Add(StringTable.GetString(-1303111999), SqlDbType.Decimal).Value = Val(value21)
        command.Parameters.Add(StringTable.GetString(-1303112015), SqlDbType.Decimal).Value = Val(value22)
        command.Parameters.Add(StringTable.GetString(-1303112032), SqlDbType.Decimal).Value = Val(value23)
        command.Parameters.Add(StringTable.GetString(-1303112045), SqlDbType.VarChar).Value = value24
        command.Parameters.Add(StringTable.GetString(-1303112061), SqlDbType.VarChar).Value = value25
        If Len(value26) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303112334), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303112334), SqlDbType.VarChar).Value = value26
        End If
        command.Parameters.Add(StringTable.GetString(-1303112350), SqlDbType.Decimal).Value = Val(value27)
        command.Parameters.Add(StringTable.GetString(-1303112365), SqlDbType.VarChar).Value = value28
        ' In Visual Basic, comparing a String with Nothing treats Nothing as "". An empty string
        ' therefore also takes the DBNull branch, which matches the Len checks elsewhere.
        If value29 = Nothing Then
            command.Parameters.Add(StringTable.GetString(-1303114443), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303114443), SqlDbType.VarChar).Value = value29
        End If
        command.Parameters.Add(StringTable.GetString(-1302985680), SqlDbType.VarChar).Value = value30
        If Len(value31) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303112384), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303112384), SqlDbType.VarChar).Value = value31
        End If
        command.Parameters.Add(StringTable.GetString(-1303112387), SqlDbType.VarChar).Value = value32
        command.Parameters.Add(StringTable.GetString(-1303112403), SqlDbType.Money).Value = Val(value33)
        command.Parameters.Add(StringTable.GetString(-1303112424), SqlDbType.Int).Value = Val(value34)
        command.Parameters.Add(StringTable.GetString(-1303112440), SqlDbType.Int).Value = Val(value35)
        If Len(value36) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303112200), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303112200), SqlDbType.VarChar).Value = value36
        End If
        command.Parameters.Add(StringTable.GetString(-1303112202), SqlDbType.VarChar).Value = value37
        If Len(value38) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303112228), SqlDbType.Int).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303112228), SqlDbType.Int).Value = Val(value38)
        End If
        If Len(value39) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303112241), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303112241), SqlDbType.VarChar).Value = value39
        End If
        If Len(value40) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303112279), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303112279), SqlDbType.VarChar).Value = value40
        End If
        If Len(value41) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303112289), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303112289), SqlDbType.VarChar).Value = value41
        End If
        command.Parameters.Add(StringTable.GetString(-1303112306), SqlDbType.VarChar).Value = value42
        If Len(value43) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303112590), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303112590), SqlDbType.VarChar).Value = value43
        End If
        command.Parameters.Add(StringTable.GetString(-1303112606), SqlDbType.VarChar).Value = value44
        If Len(value45) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303112622), SqlDbType.Int).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303112622), SqlDbType.Int).Value = Val(value45)
        End If
        command.Parameters.Add(StringTable.GetString(-1303112634), SqlDbType.Decimal).Value = Val(value46)
        command.Parameters.Add(StringTable.GetString(-1303112650), SqlDbType.Decimal).Value = Val(value47)
        command.Parameters.Add(StringTable.GetString(-1303112677), SqlDbType.VarChar).Value = value48
        If Len(value49) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303112702), SqlDbType.Decimal).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303112702), SqlDbType.Decimal).Value = Val(value49)
        End If
        If Len(value50) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303112480), SqlDbType.Money).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303112480), SqlDbType.Money).Value = Val(value50)
        End If
        command.Parameters.Add(StringTable.GetString(-1303112491), SqlDbType.Money).Value = Val(value51)
        command.Parameters.Add(StringTable.GetString(-1303112506), SqlDbType.Money).Value = Val(value52)
        ' Guid.Parse runs before the Try, so a Nothing or malformed value53 throws to the caller.
        ' In that case the connection is never opened and ErrorOccurred stays unchanged.
        command.Parameters.Add(StringTable.GetString(-1303112535), SqlDbType.UniqueIdentifier).Value = Guid.Parse(value53)
        ' This parameter is always sent as NULL. No argument feeds it.
        command.Parameters.Add(StringTable.GetString(-1303112551), SqlDbType.UniqueIdentifier).Value = DBNull.Value
        command.Parameters.Add(StringTable.GetString(-1303091821), SqlDbType.VarChar).Value = value55
        command.Parameters.Add(StringTable.GetString(-1303091838), SqlDbType.VarChar).Value = value56
        ' An empty value57 is replaced with the same StringTable default that ExtractValue and
        ' ExtractTail return for blank results.
        If Len(value57) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303092107), SqlDbType.VarChar).Value = StringTable.GetString(-1302914103)
        Else
            command.Parameters.Add(StringTable.GetString(-1303092107), SqlDbType.VarChar).Value = value57
        End If
        command.Parameters.Add(StringTable.GetString(-1303112564), SqlDbType.Money).Value = value58
        ' The Decimal value is passed as raw text and converted only at execution time, so text
        ' that is not a number fails inside the Try.
        command.Parameters.Add(StringTable.GetString(-1303057537), SqlDbType.Decimal).Value = value60
        command.Parameters.Add(StringTable.GetString(-1303057556), SqlDbType.VarChar).Value = value61
        If Len(value62) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303057570), SqlDbType.BigInt).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303057570), SqlDbType.BigInt).Value = Val(value62)
        End If
        command.Parameters.Add(StringTable.GetString(-1303057595), SqlDbType.Decimal).Value = Val(value63)
        command.Parameters.Add(StringTable.GetString(-1303057624), SqlDbType.Decimal).Value = Val(value64)
        ' Empty text becomes NULL. Non-empty text must be a valid GUID string, otherwise
        ' Guid.Parse throws before the Try is reached.
        If Len(value65) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303057636), SqlDbType.UniqueIdentifier).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303057636), SqlDbType.UniqueIdentifier).Value = Guid.Parse(value65)
        End If
        command.Parameters.Add(StringTable.GetString(-1303057664), SqlDbType.VarChar).Value = value66
        command.Parameters.Add(StringTable.GetString(-1303057422), SqlDbType.VarChar).Value = value67
        If Len(value68) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303057434), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303057434), SqlDbType.VarChar).Value = value68
        End If
        If Len(value69) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303057459), SqlDbType.Money).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303057459), SqlDbType.Money).Value = Val(value69)
        End If
        command.Parameters.Add(StringTable.GetString(-1303057473), SqlDbType.Money).Value = Val(value70)
        command.Parameters.Add(StringTable.GetString(-1303057502), SqlDbType.Decimal).Value = Val(value71)
        If Len(value72) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303057525), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303057525), SqlDbType.VarChar).Value = value72
        End If
        command.Parameters.Add(StringTable.GetString(-1303057794), SqlDbType.Decimal).Value = Val(value73)
        If Len(value74) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303057831), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303057831), SqlDbType.VarChar).Value = value74
        End If
        command.Parameters.Add(StringTable.GetString(-1303057849), SqlDbType.VarChar).Value = value75
        command.Parameters.Add(StringTable.GetString(-1303057877), SqlDbType.Decimal).Value = Val(value76)
        command.Parameters.Add(StringTable.GetString(-1303057899), SqlDbType.VarChar).Value = value77
        ' CDec, unlike Val, throws on empty or non-numeric text. Because this runs outside the
        ' Try, such input escapes to the caller.
        command.Parameters.Add(StringTable.GetString(-1303057914), SqlDbType.Decimal).Value = CDec(value78)
        command.Parameters.Add(StringTable.GetString(-1303057686), SqlDbType.Decimal).Value = Val(value79)
        command.Parameters.Add(StringTable.GetString(-1303057702), SqlDbType.Decimal).Value = Val(value80)
        command.Parameters.Add(StringTable.GetString(-1303057718), SqlDbType.Decimal).Value = Val(value81)
        command.Parameters.Add(StringTable.GetString(-1303057729), SqlDbType.Decimal).Value = Val(value82)
        command.Parameters.Add(StringTable.GetString(-1303057746), SqlDbType.Decimal).Value = Val(value83)
        command.Parameters.Add(StringTable.GetString(-1303057773), SqlDbType.Decimal).Value = Val(value84)
        command.Parameters.Add(StringTable.GetString(-1303057787), SqlDbType.Decimal).Value = Val(value85)
        If Len(value86) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303058071), SqlDbType.UniqueIdentifier).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303058071), SqlDbType.UniqueIdentifier).Value = Guid.Parse(value86)
        End If
        ' SqlClient binds parameters by name, not by the order they were added. Adding value59
        ' after value86 therefore has no effect on which column it fills.
        If Len(value59) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303058083), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringTable.GetString(-1303058083), SqlDbType.VarChar).Value = value59
        End If
        ' An empty value87 is replaced by the integer 0 on a VarChar parameter. SqlClient sends it
        ' as the text "0", so this column never receives NULL.
        If Len(value87) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303058101), SqlDbType.VarChar).Value = 0
        Else
            command.Parameters.Add(StringTable.GetString(-1303058101), SqlDbType.VarChar).Value = value87
        End If
        If Len(value88) = 0 Then
            command.Parameters.Add(StringTable.GetString(-1303058114), SqlDbType.VarChar).Value = 0
        Else
            command.Parameters.Add(StringTable.GetString(-1303058114), SqlDbType.VarChar).Value = value88
        End If
        ' The connection is opened, one ExecuteScalar runs and the connection is closed. The
        ' scalar result is discarded. This method only ever sets ErrorOccurred to True and never
        ' resets it, so a caller that wants per-call status must clear the flag itself.
        Try
            connection.Open()
            command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            DataAccess2.ErrorOccurred = True
            connection.Close()
            ' Each log entry records the current time, the CRITICAL level, a fixed StringTable
            ' label naming the failing operation, and the exception message.
            Dim errorLog As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetValue(StringTable.GetString(-1303058152))
            entry.SetMessage(ex.Message)
            errorLog.Log(entry)
        End Try
    End Sub
    ''' <summary>
    ''' Scans text one character at a time and builds a token. At each delimiter it asks both
    ''' DataAccess2 checks about the token accumulated so far. If both return True, it stops and
    ''' returns the token without that delimiter; otherwise the delimiter is kept and scanning
    ''' continues. Writing the delimiter as D, the text "aDbDc" returns "aDb" when both checks first
    ''' accept "aDb". If nothing is accepted, the whole text comes back, and empty text returns "".
    ''' </summary>
    Public Function ExtractToken(ByVal text As String) As String
        Dim textLength As Integer = Len(text)
        Dim position As Integer = 0
        Dim token As String = String.Empty
        Dim character As String = String.Empty
        For position = 1 To textLength
            character = Mid(text, position, 1)
            ' Each single character is compared with DataAccess2.DefaultName. Only a one-character
            ' value can ever match, and if it never matches the whole text is copied unchanged.
            If character <> DataAccess2.DefaultName Then
                token &= character
            Else
                ' And, unlike AndAlso, evaluates both calls every time. Each delimiter therefore
                ' triggers both checks even when the first one returns False.
                If DataAccess2.ExecuteWithDeadlockRetry(token) = True And DataAccess2.ExecuteWithRetryAudit(token) = True Then
                    Exit For
                End If
                token &= character
            End If
        Next
        ExtractToken = token
    End Function
    ''' <summary>
    ''' Skips the first Len(code) characters of text, on the assumption that text begins with code,
    ''' then accumulates characters up to delimiters. At each delimiter it asks RecordExists whether
    ''' the segment so far matches code and key, and stops at the first match. With code "AB" and
    ''' text "ABDxDy", scanning starts at position 3. If "x" exists the result is "x"; if no segment
    ''' exists it is "xDy".
    ''' </summary>
    Public Function ExtractSegment(ByVal code As String, ByVal text As String, ByVal key As String) As String
        Dim codeLength As Integer = Len(code)
        Dim textLength As Integer = Len(text)
        Dim position As Integer = 0
        Dim segment As String = String.Empty
        Dim character As String = String.Empty
        For position = codeLength + 1 To textLength
            character = Mid(text, position, 1)
            If character <> DataAccess2.DefaultName Then
                segment &= character
            Else
                ' Each delimiter costs one database query, including a query for the empty segment
                ' when a delimiter follows the code prefix immediately. A database error counts as
                ' "not found", so scanning then simply continues.
                If RecordExists(code, key, segment) = True Then
                    Exit For
                End If

                ' A delimiter is appended only after some text has been collected. Leading
                ' delimiters are dropped, while inner ones are kept as part of the segment.
                If Len(segment) > 0 Then
                    segment &= character
                End If
            End If
        Next
        ExtractSegment = segment
    End Function
    ''' <summary>
    ''' Counts rows that match key, code and value, and returns True when the count is above zero.
    ''' Any error, including a NULL scalar that CInt cannot convert, is logged as CRITICAL and
    ''' returns False. Callers therefore cannot tell a database failure from a missing record.
    ''' </summary>
    Public Function RecordExists(ByVal code As String, ByVal key As String, ByVal value As String) As Boolean
        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim command As New SqlCommand
        command.Connection = connection
        ' The parameter names for code and value are the same StringTable entries that
        ' InsertLineRecord uses for its value9 and value55 columns.
        command.Parameters.AddWithValue(StringTable.GetString(-1302890677), key)
        command.Parameters.AddWithValue(StringTable.GetString(-1302890860), code)
        command.Parameters.AddWithValue(StringTable.GetString(-1303091821), value)
        ' The query is built from the same leading piece as IsRegistered's and differs from it
        ' only in the tail after the database prefix.
        command.CommandText = StringTable.GetString(-1303098353) & DataAccess2.Config.DatabasePrefix() & StringTable.GetString(-1303058173)
        Dim count As Integer
        Try
            connection.Open()
            count = CInt(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            connection.Close()
            count = 0
            Dim errorLog As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetValue(StringTable.GetString(-1303058010))
            entry.SetMessage(ex.Message)
            errorLog.Log(entry)
        End Try
        If count > 0 Then
            RecordExists = True
        Else
            RecordExists = False
        End If
    End Function
    ''' <summary>
    ''' Uses the same count-and-compare pattern as RecordExists, but over four keys. It returns True
    ''' only when at least one row matches all four. Errors are logged as CRITICAL and reported as
    ''' False, so a failure reads as "not registered".
    ''' </summary>
    Public Function IsRegistered(ByVal key1 As String, ByVal key2 As String, ByVal key3 As String, ByVal key4 As String) As Boolean
        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim command As New SqlCommand
        command.Connection = connection
        command.CommandText = StringTable.GetString(-1303098353) & DataAccess2.Config.DatabasePrefix() & StringTable.GetString(-1303058033)
        ' The key1 and key2 parameter names are the same entries used by GetScaledAmount and
        ' GetPercentageAmount, so all three queries filter on those same two parameters.
        command.Parameters.AddWithValue(StringTable.GetString(-1302956007), key1)
        command.Parameters.AddWithValue(StringTable.GetString(-1303091859), key2)
        command.Parameters.AddWithValue(StringTable.GetString(-1303058415), key3)
        command.Parameters.AddWithValue(StringTable.GetString(-1303058419), key4)
        Dim count As Integer
        Try
            connection.Open()
            count = CInt(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            connection.Close()
            count = 0
            Dim errorLog As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetValue(StringTable.GetString(-1303058183))
            entry.SetMessage(ex.Message)
            errorLog.Log(entry)
        End Try
        If count > 0 Then
            IsRegistered = True
        Else
            IsRegistered = False
        End If
    End Function
    ''' <summary>
    ''' Reads one field that follows a fixed header and stops at the first delimiter. The header
    ''' holds prefix and key plus two other characters, so reading starts just past it at position
    ''' prefixLength + keyLength + 3. For a 1-character prefix and a 2-character key, reading starts
    ''' at position 6. If text is too short to reach that position, the loop never runs and the
    ''' default is returned.
    ''' </summary>
    Public Function ExtractValue(ByVal prefix As String, ByVal text As String, ByVal key As String) As String
        Dim prefixLength As Integer = Len(prefix)
        Dim position As Integer
        Dim result As String
        Dim character As String
        Dim textLength As Integer = Len(text)
        Dim keyLength As Integer = Len(key)
        position = 0
        result = String.Empty
        character = String.Empty
        For position = prefixLength + keyLength + 3 To textLength
            character = Mid(text, position, 1)
            If character = DataAccess2.DefaultName Then
                Exit For
            End If
            result &= character
        Next
        ' Only the blank check uses Trim. A non-blank result is returned with its surrounding
        ' spaces intact, while a whitespace-only result becomes the StringTable default.
        If Len(Trim(result)) = 0 Then
            result = StringTable.GetString(-1302914103)
        End If
        ExtractValue = result
    End Function
    ''' <summary>
    ''' Skips a header made of prefix, key and subKey plus three other characters, then copies every
    ''' remaining character except delimiters. For lengths 1, 2 and 1, copying starts at position 8.
    ''' Trailing text "aDb" yields "ab", because later fields are joined together without
    ''' separators.
    ''' </summary>
    Public Function ExtractTail(ByVal prefix As String, ByVal text As String, ByVal key As String, ByVal subKey As String) As String
        Dim prefixLength As Integer = Len(prefix)
        Dim position As Integer
        Dim result As String
        Dim character As String
        Dim textLength As Integer = Len(text)
        Dim keyLength As Integer = Len(key)
        Dim subKeyLength As Integer = Len(subKey)
        position = 0
        result = String.Empty
        character = String.Empty
        For position = prefixLength + keyLength + subKeyLength + 4 To textLength
            character = Mid(text, position, 1)
            If character <> DataAccess2.DefaultName Then
                result &= character
            End If
        Next
        ' As in ExtractValue, a result that is empty or only whitespace becomes the shared
        ' StringTable default.
        If Len(Trim(result)) = 0 Then
            result = StringTable.GetString(-1302914103)
        End If
        ExtractTail = result
    End Function
    ''' <summary>
    ''' Fetches one decimal amount for the two keys and multiplies it by an integer multiplier. A
    ''' stored 12.50 with multiplier 3 gives 37.50. A NULL scalar makes CDec throw inside the Try,
    ''' so NULL and database errors both produce 0, whatever the multiplier.
    ''' </summary>
    Public Function GetScaledAmount(ByVal key1 As String, ByVal key2 As String, ByVal multiplier As Integer) As Decimal
        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim command As New SqlCommand
        command.Connection = connection
        ' This query combines the linked database prefix and the local database prefix. It shares
        ' its tail piece with the query in GetPercentageAmount.
        command.CommandText = StringTable.GetString(-1303092124) & DataAccess2.Config.LinkedDatabasePrefix() & StringTable.GetString(-1303058194) & DataAccess2.Config.DatabasePrefix() & StringTable.GetString(-1303058209)
        command.Parameters.AddWithValue(StringTable.GetString(-1302956007), key1)
        command.Parameters.AddWithValue(StringTable.GetString(-1303091859), key2)
        Dim amount As Decimal
        Try
            connection.Open()
            amount = CDec(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            connection.Close()
            amount = 0
            Dim errorLog As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            ' Lookup failures are logged at ERRORS level, whereas the insert and count methods
            ' above log at CRITICAL.
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue(StringTable.GetString(-1303058285))
            entry.SetMessage(ex.Message)
            errorLog.Log(entry)
        End Try
        GetScaledAmount = amount * multiplier
    End Function
    ''' <summary>
    ''' Uses the same key-based lookup as GetScaledAmount but with a different leading piece and
    ''' only the local database prefix. It returns that percentage of the stored amount: 80 at 15
    ''' gives 12. NULL and database errors both give 0.
    ''' </summary>
    Public Function GetPercentageAmount(ByVal key1 As String, ByVal key2 As String, ByVal percentage As Decimal) As Decimal
        Dim connection As New SqlConnection(DataAccess2.BuildConnectionString())
        Dim command As New SqlCommand
        Dim amount As Decimal
        amount = 0
        command.Connection = connection
        command.CommandText = StringTable.GetString(-1303058297) & DataAccess2.Config.DatabasePrefix() & StringTable.GetString(-1303058209)
        command.Parameters.AddWithValue(StringTable.GetString(-1302956007), key1)
        command.Parameters.AddWithValue(StringTable.GetString(-1303091859), key2)
        Try
            connection.Open()
            amount = CDec(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            connection.Close()
            amount = 0
            Dim errorLog As New Logger
            Dim entry As New Logger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(LogLevel.ERRORS)
            entry.SetValue(StringTable.GetString(-1303056550))
            entry.SetMessage(ex.Message)
            errorLog.Log(entry)
        End Try
        ' The 100D literal keeps the whole expression in Decimal arithmetic. Multiplying before
        ' dividing keeps the full decimal precision of the product.
        GetPercentageAmount = amount * percentage / 100D
    End Function
End Module
