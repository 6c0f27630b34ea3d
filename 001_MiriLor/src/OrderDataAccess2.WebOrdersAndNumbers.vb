Partial Module OrderDataAccess2

    Public Sub UpdateTriggerRecord(ByVal triggerId As String, ByVal mouRunId As String, ByVal devRunId As String, ByVal reportRunId As String,
                   ByVal sdrFrom As String,
                   ByVal sdrOwner As String,
                   ByVal exchange As String,
                   ByVal opco As String,
                   ByVal port As String,
                   ByVal status As String,
                   ByVal sdrDate As String,
                   ByVal wvDue As String,
                   ByVal reference As String,
                   ByVal ttId As String,
                   ByVal connectionType As String,
                   ByVal ttStatus As String,
                   ByVal dueDate As Date,
                   ByVal ttStartDate As Date,
                   ByVal damageType As String,
                   ByVal reportedDate As Date,
                   ByVal ttState As String,
                   ByVal cpeText As String,
                   ByVal cirText As String,
                   ByVal rirText As String,
                   ByVal downtimeHours As String,
                   ByVal vendorRef As String,
                   ByVal tecIssue As String,
                   ByVal remedyIssue As String,
                   ByVal scIdentifier As String,
                   ByVal mode As InsertMode,
                   ByVal cableId As String,
                   ByVal excludeFromUpdate As String, ByVal sdrIsPd As String)
        Dim command As SqlClient.SqlCommand
        Dim entry As ActivityLogger.LogEntry
        Dim fromCode As String = String.Empty
        Dim toCode As String = String.Empty
        Dim cpeValue, rirValue As Integer
        Dim rreValue As Integer = 0
        Dim rreTotal As Integer = 0
        cpeValue = 0
        Dim cirValue As Integer = 0
        rirValue = 0
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())

        command = New SqlClient.SqlCommand
        If Len(Trim(sdrOwner)) = 0 Then sdrOwner = Nothing
        command.Connection = connection
        command.CommandText = StringLookup.xm(1624755913) & DatabaseHelper.Config.bac() & StringLookup.xm(1624642458)
        command.Parameters.Add(StringLookup.xm(1624754270), SqlDbType.BigInt).Value = triggerId
        command.Parameters.Add(StringLookup.xm(1624743552), SqlDbType.VarChar).Value = mouRunId
        command.Parameters.Add(StringLookup.xm(1624692102), SqlDbType.VarChar).Value = devRunId
        command.Parameters.Add(StringLookup.xm(1624687579), SqlDbType.VarChar).Value = reportRunId
        command.Parameters.Add(StringLookup.xm(1624641650), SqlDbType.VarChar).Value = sdrIsPd
        If mode = InsertMode.PortCIR Or CInt(rirText) > 0 Then
            fromCode = StringLookup.xm(1624641634)
            toCode = StringLookup.xm(1624753834)
            rreValue = 0
            rreTotal = 0
            cpeValue = CInt(cpeText)
            cirValue = CInt(cirText)
            rirValue = CInt(rirText)
            command.Parameters.Add(StringLookup.xm(1624686721), SqlDbType.VarChar).Value = fromCode
            command.Parameters.Add(StringLookup.xm(1624743276), SqlDbType.BigInt).Value = If(sdrOwner Is Nothing, CObj(DBNull.Value), sdrOwner)
            command.Parameters.Add(StringLookup.xm(1624641626), SqlDbType.Int).Value = cpeValue
            command.Parameters.Add(StringLookup.xm(1624641610), SqlDbType.Decimal).Value = Val(cirText)
            command.Parameters.Add(StringLookup.xm(1624641593), SqlDbType.Int).Value = rreValue
            command.Parameters.Add(StringLookup.xm(1624641577), SqlDbType.Int).Value = rirValue
            command.Parameters.Add(StringLookup.xm(1624641561), SqlDbType.VarChar).Value = toCode
            command.Parameters.Add(StringLookup.xm(1624641538), SqlDbType.Int).Value = rreTotal
            command.Parameters.Add(StringLookup.xm(1624641777), SqlDbType.DateTime).Value = ReadDateValue(dueDate)
        ElseIf mode = InsertMode.Suspended Then
            fromCode = StringLookup.xm(1624700813)
            toCode = StringLookup.xm(1624757429)
            rreValue = CInt(cpeText)
            rreTotal = CInt(cpeText)
            cpeValue = 0
            cirValue = 0
            rirValue = 0
            command.Parameters.Add(StringLookup.xm(1624686721), SqlDbType.VarChar).Value = fromCode
            command.Parameters.Add(StringLookup.xm(1624743276), SqlDbType.BigInt).Value = DBNull.Value
            command.Parameters.Add(StringLookup.xm(1624641626), SqlDbType.Int).Value = cpeValue
            command.Parameters.Add(StringLookup.xm(1624641610), SqlDbType.Decimal).Value = cirValue
            command.Parameters.Add(StringLookup.xm(1624641593), SqlDbType.Int).Value = rreValue
            command.Parameters.Add(StringLookup.xm(1624641577), SqlDbType.Int).Value = rirValue
            command.Parameters.Add(StringLookup.xm(1624641561), SqlDbType.VarChar).Value = toCode
            command.Parameters.Add(StringLookup.xm(1624641538), SqlDbType.Int).Value = rreTotal
            command.Parameters.Add(StringLookup.xm(1624641777), SqlDbType.DateTime).Value = DBNull.Value
        ElseIf mode = InsertMode.MSS Then
            fromCode = StringLookup.xm(1624641634)
            toCode = StringLookup.xm(1624753834)
            rreValue = 0
            rreTotal = 0
            cpeValue = 0
            cirValue = 0
            rirValue = CInt(rirText)
            command.Parameters.Add(StringLookup.xm(1624686721), SqlDbType.VarChar).Value = fromCode
            command.Parameters.Add(StringLookup.xm(1624743276), SqlDbType.BigInt).Value = If(sdrOwner Is Nothing, CObj(DBNull.Value), sdrOwner)
            command.Parameters.Add(StringLookup.xm(1624641626), SqlDbType.Int).Value = cpeValue
            command.Parameters.Add(StringLookup.xm(1624641610), SqlDbType.Decimal).Value = cirValue
            command.Parameters.Add(StringLookup.xm(1624641593), SqlDbType.Int).Value = 0
            command.Parameters.Add(StringLookup.xm(1624641577), SqlDbType.Int).Value = rirValue
            command.Parameters.Add(StringLookup.xm(1624641561), SqlDbType.VarChar).Value = toCode
            command.Parameters.Add(StringLookup.xm(1624641538), SqlDbType.Int).Value = rreTotal
            command.Parameters.Add(StringLookup.xm(1624641777), SqlDbType.DateTime).Value = ReadDateValue(dueDate)
        ElseIf mode = InsertMode.AbsentCustomer Then
            fromCode = StringLookup.xm(1624641761)
            toCode = StringLookup.xm(1624753834)
            rreValue = 0
            rreTotal = 0
            cpeValue = CInt(cpeText)
            cirValue = CInt(cirText)
            rirValue = 0
            command.Parameters.Add(StringLookup.xm(1624686721), SqlDbType.VarChar).Value = fromCode
            command.Parameters.Add(StringLookup.xm(1624743276), SqlDbType.BigInt).Value = DBNull.Value
            command.Parameters.Add(StringLookup.xm(1624641626), SqlDbType.Int).Value = cpeValue
            command.Parameters.Add(StringLookup.xm(1624641610), SqlDbType.Decimal).Value = cirValue
            command.Parameters.Add(StringLookup.xm(1624641593), SqlDbType.Int).Value = rreValue
            command.Parameters.Add(StringLookup.xm(1624641577), SqlDbType.Int).Value = rirValue
            command.Parameters.Add(StringLookup.xm(1624641561), SqlDbType.VarChar).Value = toCode
            command.Parameters.Add(StringLookup.xm(1624641538), SqlDbType.Int).Value = 0
            command.Parameters.Add(StringLookup.xm(1624641777), SqlDbType.DateTime).Value = ReadDateValue(dueDate)
        End If
        command.Parameters.Add(StringLookup.xm(1624743282), SqlDbType.VarChar).Value = sdrFrom
        command.Parameters.Add(StringLookup.xm(1624756532), SqlDbType.VarChar).Value = exchange.ToUpper()
        command.Parameters.Add(StringLookup.xm(1624756086), SqlDbType.VarChar).Value = opco
        command.Parameters.Add(StringLookup.xm(1624710533), SqlDbType.VarChar).Value = port
        command.Parameters.Add(StringLookup.xm(1624688962), SqlDbType.VarChar).Value = status
        command.Parameters.Add(StringLookup.xm(1624756293), SqlDbType.VarChar).Value = sdrDate
        command.Parameters.Add(StringLookup.xm(1624641753), SqlDbType.VarChar).Value = wvDue
        command.Parameters.Add(StringLookup.xm(1624691824), SqlDbType.VarChar).Value = reference
        command.Parameters.Add(StringLookup.xm(1624702832), SqlDbType.UniqueIdentifier).Value = Guid.Parse(ttId)
        command.Parameters.Add(StringLookup.xm(1624641743), SqlDbType.VarChar).Value = connectionType
        command.Parameters.Add(StringLookup.xm(1624641717), SqlDbType.VarChar).Value = ttStatus
        command.Parameters.Add(StringLookup.xm(1624641683), SqlDbType.DateTime).Value = ttStartDate
        command.Parameters.Add(StringLookup.xm(1624641677), SqlDbType.VarChar).Value = damageType
        command.Parameters.Add(StringLookup.xm(1624704346), SqlDbType.DateTime).Value = reportedDate
        command.Parameters.Add(StringLookup.xm(1624704334), SqlDbType.VarChar).Value = ttState
        command.Parameters.Add(StringLookup.xm(1624641393), SqlDbType.Decimal).Value = Val(downtimeHours)
        If tecIssue = String.Empty Then
            command.Parameters.Add(StringLookup.xm(1624641380), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringLookup.xm(1624641380), SqlDbType.VarChar).Value = tecIssue
        End If
        If remedyIssue = String.Empty Then
            command.Parameters.Add(StringLookup.xm(1624641353), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringLookup.xm(1624641353), SqlDbType.VarChar).Value = remedyIssue
        End If
        If cableId Is Nothing OrElse cableId.Length = 0 Then
            command.Parameters.Add(StringLookup.xm(1624756249), SqlDbType.VarChar).Value = DBNull.Value
        Else
            command.Parameters.Add(StringLookup.xm(1624756249), SqlDbType.VarChar).Value = cableId
        End If
        command.Parameters.Add(StringLookup.xm(1624641330), SqlDbType.VarChar).Value = scIdentifier
        If DatabaseHelper.Config.UseDrawerQuery() Then
            command.Parameters.AddWithValue(StringLookup.xm(1624641312), excludeFromUpdate)
        Else
            command.Parameters.AddWithValue(StringLookup.xm(1624641312), DBNull.Value)
        End If
        Try
            connection.Open()
            command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            DatabaseHelper.HadError = True
            connection.Close()
            Dim logger As New ActivityLogger
            entry = New ActivityLogger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(StringLookup.xm(1624641299))
            entry.SetValue(MiriLor.LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
            entry.SetValue(MiriLor.LogLevel.DEBUGGING)
            entry.SetMessage(StringLookup.xm(1624641535) & triggerId)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641513) & mouRunId)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641499) & devRunId)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641493) & reportRunId)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641479) & fromCode)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641462) & sdrOwner)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641432) & exchange)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641419) & opco)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641151) & port)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641134) & status)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641112) & sdrDate)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641099) & wvDue)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641081) & reference)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641071) & ttId)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641055) & connectionType)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641029) & ttStatus)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641251) & dueDate.ToString())
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641235) & ttStartDate.ToString())
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641229) & damageType)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641201) & reportedDate.ToString())
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641189) & ttState)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641165) & cpeText)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624640893) & rreValue.ToString())
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624640877) & cirValue.ToString())
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624640848) & rirValue.ToString())
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624640832) & cirValue.ToString())
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624640823) & rreTotal.ToString())
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624640794) & toCode)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624640783) & tecIssue)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624641008) & remedyIssue)
            logger.WriteEntry(entry)
            entry.SetMessage(StringLookup.xm(1624640997) & scIdentifier)
            logger.WriteEntry(entry)
        End Try
    End Sub

    Public Function InsertRecordReturningId(ByVal fromId As Integer, ByVal toId As Integer, ByVal code As String, ByVal entryDate As Date, ByVal engineerId As Integer) As String
        Dim command As SqlClient.SqlCommand
        Dim entry As ActivityLogger.LogEntry
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())

        command = New SqlClient.SqlCommand
        command.Connection = connection
        command.CommandText = StringLookup.xm(1624687780) & DatabaseHelper.Config.bac() & StringLookup.xm(1624640971)
        command.Parameters.Add(StringLookup.xm(1624640908), SqlDbType.Int).Value = fromId
        command.Parameters.Add(StringLookup.xm(1624640638), SqlDbType.Int).Value = toId
        command.Parameters.Add(StringLookup.xm(1624640616), SqlDbType.Char).Value = code
        command.Parameters.Add(StringLookup.xm(1624640600), SqlDbType.DateTime).Value = entryDate
        command.Parameters.Add(StringLookup.xm(1624640587), SqlDbType.BigInt).Value = engineerId
        Dim newId As Long

        Try
            connection.Open()
            newId = CLng(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger
            entry = New ActivityLogger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.CRITICAL)
            entry.SetValue(StringLookup.xm(1624640571))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try

        Return newId.ToString()
    End Function

    Public Function ReadIntValue(ByVal key As String) As Integer
        Dim entry As ActivityLogger.LogEntry
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim command As New SqlClient.SqlCommand

        command.Connection = connection
        command.CommandText = StringLookup.xm(1624640559) & DatabaseHelper.Config.bac() & StringLookup.xm(1624640522) & Replace(key, "'", "''") & StringLookup.xm(1624767162)
        Dim result As String

        Try
            connection.Open()
            result = CStr(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            result = String.Empty
            connection.Close()
            Dim logger As New ActivityLogger
            entry = New ActivityLogger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.CRITICAL)
            entry.SetValue(StringLookup.xm(1624640738))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try

        If result = String.Empty Then Return 0
        Return CInt(result)
    End Function

    Public Function ReadIntValueByPair(ByVal firstKey As String, ByVal secondKey As String) As Integer
        Dim entry As ActivityLogger.LogEntry
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim command As New SqlClient.SqlCommand

        command.Connection = connection
        command.CommandText = StringLookup.xm(1624640726) & DatabaseHelper.Config.bac() & StringLookup.xm(1624640701) & Replace(firstKey, "'", "''") & StringLookup.xm(1624640661) & Replace(secondKey, "'", "''") & StringLookup.xm(1624767162)
        Dim result As Integer

        Try
            connection.Open()
            result = CInt(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            result = 0
            connection.Close()
            Dim logger As New ActivityLogger
            entry = New ActivityLogger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.CRITICAL)
            entry.SetValue(StringLookup.xm(1624640380))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try

        Return result
    End Function

    Public Function NextSequenceValue(ByVal runId As String) As String
        Dim suffix, ch As String
        Dim updateEntry, readEntry As ActivityLogger.LogEntry
        Dim i As Integer
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim currentName As String
        Dim command As New SqlClient.SqlCommand

        currentName = Nothing
        Dim doneEntry As ActivityLogger.LogEntry
        Dim suffixLength As Integer
        Dim nextNumber As String
        Dim nameLength, attempts As Integer
        Dim newName As String = String.Empty
        Dim prefix As String = String.Empty
        suffix = String.Empty
        attempts = 0

        Do
            command.Connection = connection
            command.CommandText = StringLookup.xm(1624640352) & DatabaseHelper.Config.bac() & StringLookup.xm(1624698187) & Replace(runId, "'", "''") & StringLookup.xm(1624767162)
            Dim numberLength As Integer

            Try
                connection.Open()
                currentName = CStr(command.ExecuteScalar())
                connection.Close()
            Catch ex As Exception
                connection.Close()
                Dim logger As New ActivityLogger
                readEntry = New ActivityLogger.LogEntry
                readEntry.SetValue(Now)
                readEntry.SetValue(MiriLor.LogLevel.CRITICAL)
                readEntry.SetValue(StringLookup.xm(1624640323))
                readEntry.SetMessage(ex.Message)
                logger.WriteEntry(readEntry)
                readEntry.SetValue(Now)
                readEntry.SetValue(MiriLor.LogLevel.CRITICAL)
                readEntry.SetValue(StringLookup.xm(1624640302))
                readEntry.SetMessage(ex.Message)
                logger.WriteEntry(readEntry)
                DatabaseHelper.HadError = True
            End Try

            If Not DatabaseHelper.HadError Then

                suffix = String.Empty
                nameLength = Len(currentName)
                For i = 1 To nameLength
                    ch = Mid(currentName, nameLength + 1 - i, 1)
                    If Not (ch = StringLookup.xm(1624750895) Or ch = StringLookup.xm(1624736810) Or ch = StringLookup.xm(1624750887) Or ch = StringLookup.xm(1624736320) Or ch = StringLookup.xm(1624750879) Or ch = StringLookup.xm(1624750871) Or ch = StringLookup.xm(1624698138) Or ch = StringLookup.xm(1624698130) Or ch = StringLookup.xm(1624698122) Or ch = StringLookup.xm(1624698114)) Then
                        Exit For
                    End If
                    suffix = ch & suffix
                Next

                suffixLength = Len(suffix)

                prefix = Left(currentName, nameLength - suffixLength)

                'Increment the value to next number
                nextNumber = (Val(suffix) + 1).ToString
                numberLength = Len(nextNumber)

                'Pad string back to required length
                If numberLength < suffixLength Then
                    suffix = String.Empty
                    For i = 1 To suffixLength - numberLength
                        suffix = suffix & StringLookup.xm(1624750895)
                    Next
                    suffix = suffix & nextNumber
                Else
                    suffix = nextNumber
                End If

                'Combine them
                newName = prefix & suffix

                command.CommandText = StringLookup.xm(1624767506) & DatabaseHelper.Config.bac() & StringLookup.xm(1624640261) & newName & StringLookup.xm(1624698319) & Replace(runId, "'", "''") & StringLookup.xm(1624767162)

                Try
                    connection.Open()
                    command.ExecuteScalar()
                    connection.Close()
                Catch ex As Exception
                    connection.Close()
                    Dim logger As New ActivityLogger
                    updateEntry = New ActivityLogger.LogEntry
                    updateEntry.SetValue(Now)
                    updateEntry.SetValue(MiriLor.LogLevel.CRITICAL)
                    updateEntry.SetValue(StringLookup.xm(1624640323))
                    updateEntry.SetMessage(ex.Message)
                    logger.WriteEntry(updateEntry)
                    updateEntry.SetValue(Now)
                    updateEntry.SetValue(MiriLor.LogLevel.CRITICAL)
                    updateEntry.SetValue(StringLookup.xm(1624640323))
                    updateEntry.SetMessage(StringLookup.xm(1624640457))
                    logger.WriteEntry(updateEntry)
                    logger.WriteEntry(updateEntry)
                    DatabaseHelper.HadError = True
                End Try

                If Not DatabaseHelper.IsRegistered(currentName) Then Exit Do
            End If

            Threading.Thread.Sleep(1000)
            attempts += 1
        Loop Until attempts > 2

        Dim doneLogger As New ActivityLogger
        doneEntry = New ActivityLogger.LogEntry
        doneEntry.SetValue(Now)
        doneEntry.SetValue(MiriLor.LogLevel.INFORMATIONAL)
        doneEntry.SetValue(StringLookup.xm(1624640323))
        doneEntry.SetMessage(StringLookup.xm(1624640420) & currentName)
        doneLogger.WriteEntry(doneEntry)

        Return currentName
    End Function

    Public Function AllocateNextCode(ByVal runId As String) As String
        Dim suffix, ch As String
        Dim i As Integer
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim command As New SqlClient.SqlCommand
        Dim currentName As String = String.Empty

        Dim readEntry, updateEntry As ActivityLogger.LogEntry
        Dim suffixLength As Integer
        Dim nextNumber As String
        Dim nameLength As Integer
        Dim newName As String = String.Empty
        Dim prefix As String = String.Empty

        suffix = String.Empty
        command.Connection = connection
        command.CommandText = StringLookup.xm(1624640404) & DatabaseHelper.Config.bac() & StringLookup.xm(1624698187) & Replace(runId, "'", "''") & StringLookup.xm(1624767162)
        Dim numberLength As Integer

        Try
            connection.Open()
            currentName = CStr(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger
            readEntry = New ActivityLogger.LogEntry
            readEntry.SetValue(Now)
            readEntry.SetValue(MiriLor.LogLevel.CRITICAL)
            readEntry.SetValue(StringLookup.xm(1624640119))
            readEntry.SetMessage(ex.Message)
            logger.WriteEntry(readEntry)
            Return currentName
        End Try

        nameLength = Len(currentName)
        For i = 1 To nameLength
            ch = Mid(currentName, nameLength + 1 - i, 1)
            If Not (ch = StringLookup.xm(1624750895) Or ch = StringLookup.xm(1624736810) Or ch = StringLookup.xm(1624750887) Or ch = StringLookup.xm(1624736320) Or ch = StringLookup.xm(1624750879) Or ch = StringLookup.xm(1624750871) Or ch = StringLookup.xm(1624698138) Or ch = StringLookup.xm(1624698130) Or ch = StringLookup.xm(1624698122) Or ch = StringLookup.xm(1624698114)) Then
                Exit For
            End If
            suffix = ch & suffix
        Next

        suffixLength = Len(suffix)
        prefix = Left(currentName, nameLength - suffixLength)
        nextNumber = (Val(suffix) + 1).ToString
        numberLength = Len(nextNumber)
        If numberLength < suffixLength Then
            suffix = String.Empty
            For i = 1 To suffixLength - numberLength
                suffix = suffix & StringLookup.xm(1624750895)
            Next
            suffix = suffix & nextNumber
        Else
            suffix = nextNumber
        End If

        newName = prefix & suffix

        command.CommandText = StringLookup.xm(1624767506) & DatabaseHelper.Config.bac() & StringLookup.xm(1624640093) & newName & StringLookup.xm(1624698319) & Replace(runId, "'", "''") & StringLookup.xm(1624767162)
        Try
            connection.Open()
            command.ExecuteScalar()
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger
            updateEntry = New ActivityLogger.LogEntry
            updateEntry.SetValue(Now)
            updateEntry.SetValue(MiriLor.LogLevel.CRITICAL)
            updateEntry.SetValue(StringLookup.xm(1624640119))
            updateEntry.SetMessage(ex.Message)
            logger.WriteEntry(updateEntry)
        End Try

        Return currentName
    End Function

    Public Function ReadDateValue(ByVal value As Date) As Date
        Dim entry As ActivityLogger.LogEntry
        Dim connection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim command As New SqlClient.SqlCommand

        command.Connection = connection
        command.Parameters.Add(StringLookup.xm(1624671551), SqlDbType.DateTime).Value = value
        command.CommandText = StringLookup.xm(1624640033)
        Dim result As Date

        Try
            connection.Open()
            result = CDate(command.ExecuteScalar())
            connection.Close()
        Catch ex As Exception
            connection.Close()
            Dim logger As New ActivityLogger
            entry = New ActivityLogger.LogEntry
            entry.SetValue(Now)
            entry.SetValue(MiriLor.LogLevel.CRITICAL)
            entry.SetValue(StringLookup.xm(1624640248))
            entry.SetMessage(ex.Message)
            logger.WriteEntry(entry)
        End Try

        Return result
    End Function

End Module
