' Stores product detail rows and reads or advances per-system counter values in SQL Server. Each
' method opens its own SqlConnection from DataAccess2.BuildConnectionString, runs its command or a
' read-then-write pair, closes the connection, and logs failures through Logger and LogEntry
' rather than rethrowing them. Table names are formed by placing DataAccess2.Config.TablePrefix()
' between two fixed command fragments. Both increment methods read a stored value, add one to its
' trailing run of matched characters without narrowing it, and write the result back.
' InsertProductDetails and IncrementSequenceWithRetry set the shared DataAccess2.ErrorOccurred
' flag on failure, and the retry loop reads that flag.
Imports System.Data.SqlClient

Partial Module SqlDataAccess

    ''' <summary>
    ''' Builds one insert command whose kind-specific parameters depend on kind, then adds the
    ''' common descriptive, audit and optional fields and runs it. Conversions such as CInt on the
    ''' quantity texts, source.ToUpper and Guid.Parse(recordGuid) run before the Try. Non-numeric
    ''' text, a null source or a malformed GUID therefore raises to the caller and is not logged,
    ''' and ErrorOccurred is left unchanged.
    ''' </summary>
    Public Sub InsertProductDetails(ByVal productId As String, ByVal scu As String, ByVal aux As String, ByVal alu As String, ByVal status As String, ByVal parentId As String, ByVal source As String, ByVal description As String, ByVal category As String, ByVal department As String, ByVal subCategory As String, ByVal brand As String, ByVal unitOfMeasure As String, ByVal recordGuid As String, ByVal vnd As String, ByVal mfc As String, ByVal startDate As DateTime, ByVal createdDate As DateTime, ByVal createdBy As String, ByVal modifiedDate As DateTime, ByVal modifiedBy As String, ByVal firstQtyText As String, ByVal amountText As String, ByVal maxQtyText As String, ByVal price As String, ByVal reserved As String, ByVal note As String, ByVal reference As String, ByVal direction As String, ByVal kind As RecordKind, ByVal extra As String, ByVal importData As String, ByVal alternateCode As String)

        ' These locals start empty or zero and are filled only by the matching branch below. The
        ' catch block logs them, so a failed insert records the values that were actually
        ' converted for the row's kind.
        Dim typeCode As String = String.Empty
        Dim modeCode As String = String.Empty
        Dim firstQty As Int32 = 0
        Dim maxQty As Int32 = 0
        Dim secondQty As Int32 = 0
        Dim thirdQty As Int32 = 0
        Dim amount As Int32 = 0

        Dim conn As SqlConnection = New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As SqlCommand = New SqlCommand()

        ' Trim and Len treat Nothing as empty, so both a null and a blank parentId become Nothing
        ' here. The later If(CObj(parentId), DBNull.Value) then sends a database null instead of
        ' an empty BigInt.
        If Len(Trim(parentId)) = 0 Then
            parentId = Nothing
        End If

        cmd.Connection = conn
        cmd.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.TablePrefix() & StringTable.GetString(-1303115362)

        cmd.Parameters.Add(StringTable.GetString(-1302979497), SqlDbType.BigInt).Value = productId
        cmd.Parameters.Add(StringTable.GetString(-1302958472), SqlDbType.VarChar).Value = scu
        cmd.Parameters.Add(StringTable.GetString(-1303098685), SqlDbType.VarChar).Value = aux
        cmd.Parameters.Add(StringTable.GetString(-1303095223), SqlDbType.VarChar).Value = alu
        cmd.Parameters.Add(StringTable.GetString(-1303114122), SqlDbType.VarChar).Value = alternateCode

        ' Only Standard rows take this branch. Each kind below converts just the texts it uses.
        If kind = RecordKind.Standard Then

            ' The amount parameter takes Val(amountText), which keeps any fraction. The local
            ' amount holds the CInt-rounded value and is used only for logging; for example, "2.5"
            ' sends 2.5 but logs 2.
            typeCode = StringTable.GetString(-1303114138)
            modeCode = StringTable.GetString(-1302981981)
            secondQty = 0
            thirdQty = 0
            firstQty = CInt(firstQtyText)
            amount = CInt(amountText)
            maxQty = CInt(maxQtyText)
            cmd.Parameters.Add(StringTable.GetString(-1303093773), SqlDbType.VarChar).Value = typeCode
            cmd.Parameters.Add(StringTable.GetString(-1302960694), SqlDbType.BigInt).Value = If(CObj(parentId), DBNull.Value)
            cmd.Parameters.Add(StringTable.GetString(-1303114146), SqlDbType.Int).Value = firstQty
            cmd.Parameters.Add(StringTable.GetString(-1303114162), SqlDbType.Decimal).Value = Val(amountText)
            cmd.Parameters.Add(StringTable.GetString(-1303114189), SqlDbType.Int).Value = secondQty
            cmd.Parameters.Add(StringTable.GetString(-1303114205), SqlDbType.Int).Value = maxQty
            cmd.Parameters.Add(StringTable.GetString(-1303114221), SqlDbType.VarChar).Value = modeCode
            cmd.Parameters.Add(StringTable.GetString(-1303114234), SqlDbType.Int).Value = thirdQty
            cmd.Parameters.Add(StringTable.GetString(-1303114005), SqlDbType.DateTime).Value = FetchLastDate(startDate)

        ElseIf kind = RecordKind.Quantity Then

            ' For Quantity, firstQtyText feeds both secondQty and thirdQty, and every other
            ' numeric slot is zero. The parent and the date are always DBNull, whatever parentId
            ' and startDate hold.
            typeCode = StringTable.GetString(-1303096217)
            modeCode = StringTable.GetString(-1302986592)
            secondQty = CInt(firstQtyText)
            thirdQty = CInt(firstQtyText)
            firstQty = 0
            amount = 0
            maxQty = 0
            cmd.Parameters.Add(StringTable.GetString(-1303093773), SqlDbType.VarChar).Value = typeCode
            cmd.Parameters.Add(StringTable.GetString(-1302960694), SqlDbType.BigInt).Value = DBNull.Value
            cmd.Parameters.Add(StringTable.GetString(-1303114146), SqlDbType.Int).Value = firstQty
            cmd.Parameters.Add(StringTable.GetString(-1303114162), SqlDbType.Decimal).Value = amount
            cmd.Parameters.Add(StringTable.GetString(-1303114189), SqlDbType.Int).Value = secondQty
            cmd.Parameters.Add(StringTable.GetString(-1303114205), SqlDbType.Int).Value = maxQty
            cmd.Parameters.Add(StringTable.GetString(-1303114221), SqlDbType.VarChar).Value = modeCode
            cmd.Parameters.Add(StringTable.GetString(-1303114234), SqlDbType.Int).Value = thirdQty
            cmd.Parameters.Add(StringTable.GetString(-1303114005), SqlDbType.DateTime).Value = DBNull.Value

        ElseIf kind = RecordKind.Limit Then

            ' Limit shares its type and mode codes with Standard. It differs only in zeroing
            ' firstQty and amount, so the two kinds are told apart by which quantities are
            ' non-zero.
            typeCode = StringTable.GetString(-1303114138)
            modeCode = StringTable.GetString(-1302981981)
            secondQty = 0
            thirdQty = 0
            firstQty = 0
            amount = 0
            ' Limit carries only the max quantity, the parent and the date.
            maxQty = CInt(maxQtyText)
            cmd.Parameters.Add(StringTable.GetString(-1303093773), SqlDbType.VarChar).Value = typeCode
            cmd.Parameters.Add(StringTable.GetString(-1302960694), SqlDbType.BigInt).Value = If(CObj(parentId), DBNull.Value)
            cmd.Parameters.Add(StringTable.GetString(-1303114146), SqlDbType.Int).Value = firstQty
            cmd.Parameters.Add(StringTable.GetString(-1303114162), SqlDbType.Decimal).Value = amount
            cmd.Parameters.Add(StringTable.GetString(-1303114189), SqlDbType.Int).Value = 0
            cmd.Parameters.Add(StringTable.GetString(-1303114205), SqlDbType.Int).Value = maxQty
            cmd.Parameters.Add(StringTable.GetString(-1303114221), SqlDbType.VarChar).Value = modeCode
            cmd.Parameters.Add(StringTable.GetString(-1303114234), SqlDbType.Int).Value = thirdQty
            cmd.Parameters.Add(StringTable.GetString(-1303114005), SqlDbType.DateTime).Value = FetchLastDate(startDate)

        ElseIf kind = RecordKind.Discount Then

            ' Discount always sends a null parent and a zero max quantity. Unlike Standard, it
            ' sends the CInt-rounded amount rather than Val(amountText). Any kind value matching
            ' none of the four branches adds none of these nine kind-specific parameters.
            typeCode = StringTable.GetString(-1303114021)
            modeCode = StringTable.GetString(-1302981981)
            secondQty = 0
            thirdQty = 0
            firstQty = CInt(firstQtyText)
            amount = CInt(amountText)
            maxQty = 0
            cmd.Parameters.Add(StringTable.GetString(-1303093773), SqlDbType.VarChar).Value = typeCode
            cmd.Parameters.Add(StringTable.GetString(-1302960694), SqlDbType.BigInt).Value = DBNull.Value
            cmd.Parameters.Add(StringTable.GetString(-1303114146), SqlDbType.Int).Value = firstQty
            cmd.Parameters.Add(StringTable.GetString(-1303114162), SqlDbType.Decimal).Value = amount
            cmd.Parameters.Add(StringTable.GetString(-1303114189), SqlDbType.Int).Value = secondQty
            cmd.Parameters.Add(StringTable.GetString(-1303114205), SqlDbType.Int).Value = maxQty
            cmd.Parameters.Add(StringTable.GetString(-1303114221), SqlDbType.VarChar).Value = modeCode
            cmd.Parameters.Add(StringTable.GetString(-1303114234), SqlDbType.Int).Value = 0
            cmd.Parameters.Add(StringTable.GetString(-1303114005), SqlDbType.DateTime).Value = FetchLastDate(startDate)

        End If

        ' The parameters from here on are added for every kind. Source is upper-cased before it is
        ' stored, while the logged source keeps its original casing.
        cmd.Parameters.Add(StringTable.GetString(-1302960676), SqlDbType.VarChar).Value = status
        cmd.Parameters.Add(StringTable.GetString(-1302985439), SqlDbType.VarChar).Value = source.ToUpper
        cmd.Parameters.Add(StringTable.GetString(-1302979729), SqlDbType.VarChar).Value = description
        cmd.Parameters.Add(StringTable.GetString(-1302986740), SqlDbType.VarChar).Value = category
        cmd.Parameters.Add(StringTable.GetString(-1302963825), SqlDbType.VarChar).Value = department
        cmd.Parameters.Add(StringTable.GetString(-1302985680), SqlDbType.VarChar).Value = subCategory
        cmd.Parameters.Add(StringTable.GetString(-1303114029), SqlDbType.VarChar).Value = brand
        cmd.Parameters.Add(StringTable.GetString(-1303098703), SqlDbType.VarChar).Value = unitOfMeasure
        cmd.Parameters.Add(StringTable.GetString(-1303093792), SqlDbType.UniqueIdentifier).Value = Guid.Parse(recordGuid)

        cmd.Parameters.Add(StringTable.GetString(-1303114043), SqlDbType.VarChar).Value = vnd
        cmd.Parameters.Add(StringTable.GetString(-1303114065), SqlDbType.VarChar).Value = mfc

        cmd.Parameters.Add(StringTable.GetString(-1303114103), SqlDbType.DateTime).Value = createdDate
        cmd.Parameters.Add(StringTable.GetString(-1303114105), SqlDbType.VarChar).Value = createdBy
        cmd.Parameters.Add(StringTable.GetString(-1302961831), SqlDbType.DateTime).Value = modifiedDate
        cmd.Parameters.Add(StringTable.GetString(-1302961843), SqlDbType.VarChar).Value = modifiedBy
        cmd.Parameters.Add(StringTable.GetString(-1303114389), SqlDbType.Decimal).Value = Val(price)

        ' In Visual Basic, comparing Nothing with String.Empty gives True, so both a null and an
        ' empty note are stored as DBNull. The reference check below behaves the same way.
        If note = String.Empty Then
            cmd.Parameters.Add(StringTable.GetString(-1302952457), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302952457), SqlDbType.VarChar).Value = note
        End If

        If reference = String.Empty Then
            cmd.Parameters.Add(StringTable.GetString(-1303114404), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1303114404), SqlDbType.VarChar).Value = reference
        End If

        ' Extra is tested for Nothing and for length explicitly; either case stores DBNull.
        If extra Is Nothing OrElse extra.Length = 0 Then
            cmd.Parameters.Add(StringTable.GetString(-1302985708), SqlDbType.VarChar).Value = DBNull.Value
        Else
            cmd.Parameters.Add(StringTable.GetString(-1302985708), SqlDbType.VarChar).Value = extra
        End If

        cmd.Parameters.Add(StringTable.GetString(-1303114429), SqlDbType.VarChar).Value = direction

        ' When the extended-fields setting is off, the import parameter is still added with a
        ' DBNull value. The command therefore gets this parameter in both configurations.
        If DataAccess2.Config.UseExtendedFields() Then
            ' AddWithValue infers the SQL type from the value passed in, unlike the typed Add
            ' calls above.
            cmd.Parameters.AddWithValue(StringTable.GetString(-1303114443), importData)
        Else
            cmd.Parameters.AddWithValue(StringTable.GetString(-1303114443), DBNull.Value)
        End If

        Try
            conn.Open()
            ' The scalar returned by the insert is discarded; callers learn of failure only
            ' through DataAccess2.ErrorOccurred.
            cmd.ExecuteScalar()
            conn.Close()

        Catch ex As Exception

            ' The flag is only ever set to True here, never cleared, so it stays raised for later
            ' readers such as IncrementSequenceWithRetry.
            DataAccess2.ErrorOccurred = True

            conn.Close()

            Dim log As Logger = New Logger()

            Dim logMsg As LogEntry = New LogEntry()

            logMsg.AddToLogMessage(Now)
            logMsg.AddToLogMessage(StringTable.GetString(-1303114462))
            ' A critical entry carrying the exception text comes first. The entry is then switched
            ' to debugging level and one message is written for each input or derived value.
            logMsg.AddToLogMessage(LogLevel.CRITICAL)
            logMsg.SetMessage(ex.Message)
            log.Log(logMsg)
            logMsg.AddToLogMessage(LogLevel.DEBUGGING)
            logMsg.SetMessage(StringTable.GetString(-1303114482) & productId)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114244) & scu)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114262) & aux)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114280) & alu)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114282) & typeCode)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114297) & parentId)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114323) & source)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114342) & description)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114354) & category)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114625) & department)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114643) & subCategory)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114662) & brand)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114676) & unitOfMeasure)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114690) & recordGuid)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114706) & vnd)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114744) & mfc)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114510) & startDate.ToString())
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114526) & createdDate.ToString())
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114544) & createdBy)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114556) & modifiedDate.ToString())
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114584) & modifiedBy)
            log.Log(logMsg)
            ' The first quantity is logged as the raw text, while the other quantities are logged
            ' as the integers the branch produced.
            logMsg.SetMessage(StringTable.GetString(-1303114608) & firstQtyText)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303114624) & secondQty.ToString())
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303116944) & amount.ToString())
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303116955) & maxQty.ToString())
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303116971) & amount.ToString())
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303116986) & thirdQty.ToString())
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303117013) & modeCode)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303117026) & note)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303117051) & reference)
            log.Log(logMsg)
            logMsg.SetMessage(StringTable.GetString(-1303116824) & direction)
            log.Log(logMsg)

        End Try
    End Sub

    ''' <summary>
    ''' Inserts one row from the five arguments and returns the scalar the command yields, as text.
    ''' If anything fails, including a DBNull scalar that CLng cannot convert, result keeps its
    ''' default of zero and "0" is returned. A Nothing scalar also converts to 0.
    ''' </summary>
    Public Function InsertRecordAndGetId(ByVal pID As Int32, ByVal procID As Int32, ByVal bchID As String, ByVal scd As DateTime, ByVal rTp As Int32) As String

        Dim conn As SqlConnection = New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As SqlCommand = New SqlCommand()

        cmd.Connection = conn
        cmd.CommandText = StringTable.GetString(-1303095020) & DataAccess2.Config.TablePrefix() & StringTable.GetString(-1303116838)

        cmd.Parameters.Add(StringTable.GetString(-1303116911), SqlDbType.Int).Value = pID
        cmd.Parameters.Add(StringTable.GetString(-1303116913), SqlDbType.Int).Value = procID
        cmd.Parameters.Add(StringTable.GetString(-1303117187), SqlDbType.Char).Value = bchID
        cmd.Parameters.Add(StringTable.GetString(-1303117203), SqlDbType.DateTime).Value = scd
        ' The Int32 argument rTp is sent as BigInt, which widens it without loss.
        cmd.Parameters.Add(StringTable.GetString(-1303117222), SqlDbType.BigInt).Value = rTp

        Dim result As Int64

        Try
            conn.Open()
            result = CLng(cmd.ExecuteScalar())
            conn.Close()
        Catch ex As Exception
            conn.Close()

            Dim log As Logger = New Logger()

            Dim logMsg As LogEntry = New LogEntry()

            logMsg.AddToLogMessage(Now)
            logMsg.AddToLogMessage(LogLevel.CRITICAL)
            logMsg.AddToLogMessage(StringTable.GetString(-1303117238))
            logMsg.SetMessage(ex.Message)
            log.Log(logMsg)

        End Try

        Return result.ToString()
    End Function

    ''' <summary>
    ''' Returns the stored value for one key as an integer. A missing row gives Nothing, which CInt
    ''' turns into 0, and any database error also yields "0". Callers therefore cannot tell 0 from
    ''' absent or failed.
    ''' </summary>
    Public Function GetIntValueByKey(ByVal sysAlias As String) As Int32

        Dim conn As SqlConnection = New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As SqlCommand = New SqlCommand()

        cmd.Connection = conn
        ' Each single quote in sysAlias is doubled so the value stays inside the quoted literal
        ' the fixed fragments build.
        cmd.CommandText = StringTable.GetString(-1303117250) & DataAccess2.Config.TablePrefix() & StringTable.GetString(-1303117285) & Replace(sysAlias, "'", "''") & StringTable.GetString(-1302925628)

        Dim result As String

        Try
            conn.Open()
            result = CStr(cmd.ExecuteScalar())
            conn.Close()
        Catch ex As Exception
            result = "0"
            conn.Close()

            Dim log As Logger = New Logger()

            Dim logMsg As LogEntry = New LogEntry()

            logMsg.AddToLogMessage(Now)
            logMsg.AddToLogMessage(LogLevel.CRITICAL)
            logMsg.AddToLogMessage(StringTable.GetString(-1303117069))
            logMsg.SetMessage(ex.Message)
            log.Log(logMsg)

        End Try

        ' This conversion sits outside the Try, so stored text that is not numeric raises to the
        ' caller instead of being logged.
        Return CInt(result)

    End Function


    ''' <summary>
    ''' Looks up one integer by two keys, with each key's quotes doubled before it is placed in the
    ''' command text. No row, a DBNull result or any failure all return 0.
    ''' </summary>
    Public Function GetIntValueByKeys(ByVal pID As String, ByVal sysId As String) As Int32

        Dim conn As SqlConnection = New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As SqlCommand = New SqlCommand()

        cmd.Connection = conn
        cmd.CommandText = StringTable.GetString(-1303117081) & DataAccess2.Config.TablePrefix() & StringTable.GetString(-1303117120) & Replace(pID, "'", "''") & StringTable.GetString(-1303117160) & Replace(sysId, "'", "''") & StringTable.GetString(-1302925628)

        Dim result As Int32

        Try
            conn.Open()
            result = CInt(cmd.ExecuteScalar())
            conn.Close()
        Catch ex As Exception
            result = 0
            conn.Close()

            Dim log As Logger = New Logger()

            Dim logMsg As LogEntry = New LogEntry()

            logMsg.AddToLogMessage(Now)
            logMsg.AddToLogMessage(LogLevel.CRITICAL)
            logMsg.AddToLogMessage(StringTable.GetString(-1303117183))
            logMsg.SetMessage(ex.Message)
            log.Log(logMsg)

        End Try

        Return result

    End Function


    ''' <summary>
    ''' Makes up to three passes. Each pass reads the stored value for sysId, writes back the
    ''' incremented value, and asks DataAccess2.HasPendingItem whether the value just read is still
    ''' pending. A pass answering no ends the loop; otherwise the method waits one second and
    ''' repeats with a fresh read. The value returned is the last one read, not the one written.
    ''' </summary>
    Public Function IncrementSequenceWithRetry(ByVal sysId As String) As String

        Dim conn As SqlConnection = New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As SqlCommand = New SqlCommand()

        ' It starts as Nothing, so if every read fails the method returns Nothing.
        Dim newBatch As String = Nothing
        Dim idx As Int32

        Dim valHold As String = String.Empty
        Dim charHold As String
        Dim len1 As Int32
        Dim len2 As Int32
        Dim len3 As Int32

        Dim outStr As String = String.Empty
        Dim tmpStr As String = String.Empty 'holds the new batch increment
        Dim calStr As String = String.Empty 'holds the calculated value
        Dim bySize As Int32

        ' comp_Count only bounds the attempts at three; it is not used inside the loop.
        For comp_Count As Int32 = 0 To 2

            ' The same command object is reused on every pass, and its CommandText is replaced for
            ' the read and again for the write.
            cmd.Connection = conn
            cmd.CommandText = StringTable.GetString(-1303117451) & DataAccess2.Config.TablePrefix() & StringTable.GetString(-1303108813) & Replace(sysId, "'", "''") & StringTable.GetString(-1302925628)

            Try
                conn.Open()
                newBatch = CStr(cmd.ExecuteScalar())
                conn.Close()
            Catch ex As Exception
                conn.Close()

                Dim log As Logger = New Logger()

                Dim logMsg As LogEntry = New LogEntry()

                logMsg.AddToLogMessage(Now)
                logMsg.AddToLogMessage(LogLevel.CRITICAL)
                logMsg.AddToLogMessage(StringTable.GetString(-1303117486))
                logMsg.SetMessage(ex.Message)
                log.Log(logMsg)
                logMsg.AddToLogMessage(Now)
                logMsg.AddToLogMessage(LogLevel.CRITICAL)
                logMsg.AddToLogMessage(StringTable.GetString(-1303117505))
                logMsg.SetMessage(ex.Message)
                log.Log(logMsg)
                ' Setting the flag makes this pass and any later pass skip the increment and only
                ' sleep, because the check below reads the shared value.
                DataAccess2.ErrorOccurred = True
            End Try

            If Not DataAccess2.ErrorOccurred Then

                'The information is obtained from the table

                len1 = Len(newBatch)
                ' valHold is built by prepending characters, so it must be cleared on each pass.
                ' Otherwise the suffix from an earlier pass would be glued onto the new one.
                valHold = String.Empty

                ' Scans from the last character backwards, taking the one-character slice at
                ' position len1 + 1 - idx. The scan stops at the first character outside the ten
                ' compared below, so valHold ends up as the longest trailing run of those
                ' characters.
                For idx = 1 To len1

                    charHold = Mid(newBatch, len1 + 1 - idx, 1)

                    If charHold <> StringTable.GetString(-1302975834) And charHold <> StringTable.GetString(-1302965345) And charHold <> StringTable.GetString(-1302975842) And charHold <> StringTable.GetString(-1302965827) And charHold <> StringTable.GetString(-1302975850) And charHold <> StringTable.GetString(-1302975858) And charHold <> StringTable.GetString(-1303108864) And charHold <> StringTable.GetString(-1303108616) And charHold <> StringTable.GetString(-1303108624) And charHold <> StringTable.GetString(-1303108632) Then
                        Exit For
                    End If

                    valHold = charHold & valHold

                Next


                'Calculations are done on a copy
                len2 = Len(valHold)
                ' outStr is everything before the trailing run. If the value ends in an unmatched
                ' character, the run is empty, outStr is the whole value, and the new value gets
                ' "1" appended.
                outStr = Left(newBatch, len1 - len2)

                ' Val of an empty run is 0, so an empty or null stored value becomes "1".
                tmpStr = (Val(valHold) + 1).ToString

                len3 = Len(tmpStr)

                ' This keeps the run's width. If the run is 4 characters and the incremented
                ' number prints as 3, bySize is 1 and one padding character is prefixed. If it
                ' prints as 5, the else branch keeps all 5 and the value grows by one.
                If len3 < len2 Then
                    valHold = String.Empty

                    bySize = len2 - len3

                    For idx = 1 To bySize
                        valHold = valHold & StringTable.GetString(-1302975834)
                    Next

                    valHold = valHold & tmpStr

                Else
                    valHold = tmpStr

                End If

                calStr = outStr & valHold

                ' The write goes to the same sysId the read used, with quotes doubled in both the
                ' new value and the key.
                cmd.CommandText = StringTable.GetString(-1302927332) & DataAccess2.Config.TablePrefix() & StringTable.GetString(-1303117560) & Replace(calStr, "'", "''") & StringTable.GetString(-1303108681) & Replace(sysId, "'", "''") & StringTable.GetString(-1302925628)

                Try
                    conn.Open()
                    cmd.ExecuteScalar()
                    conn.Close()
                Catch ex As Exception
                    conn.Close()

                    Dim log As Logger = New Logger()
                    Dim logMsg As LogEntry = New LogEntry()

                    logMsg.AddToLogMessage(Now)
                    logMsg.AddToLogMessage(LogLevel.CRITICAL)
                    logMsg.AddToLogMessage(StringTable.GetString(-1303117486))
                    logMsg.SetMessage(ex.Message)
                    log.Log(logMsg)
                    logMsg.AddToLogMessage(Now)
                    logMsg.AddToLogMessage(LogLevel.CRITICAL)
                    logMsg.AddToLogMessage(StringTable.GetString(-1303117486))
                    logMsg.SetMessage(StringTable.GetString(-1303117348))
                    log.Log(logMsg)
                    ' The same entry is logged twice here, so the write failure shows up as two
                    ' identical records.
                    log.Log(logMsg)
                    DataAccess2.ErrorOccurred = True

                End Try

                ' The pending check is made with the value read before the increment, not with
                ' calStr.
                If Not DataAccess2.HasPendingItem(newBatch) Then
                    Exit For
                End If

            End If

            ' This wait runs after every pass that did not exit early, including the third one, so
            ' a fully retried call takes at least three seconds.
            System.Threading.Thread.Sleep(1000)

        Next

        Dim log1 As Logger = New Logger()

        Dim logMsg1 As LogEntry = New LogEntry()
        logMsg1.AddToLogMessage(Now)
        logMsg1.AddToLogMessage(LogLevel.INFORMATIONAL)
        logMsg1.AddToLogMessage(StringTable.GetString(-1303117486))
        ' An informational entry records the value handed back to the caller.
        logMsg1.SetMessage(StringTable.GetString(-1303117399) & newBatch)
        log1.Log(logMsg1)

        Return newBatch

    End Function

    ''' <summary>
    ''' Performs one read and one increment-and-write with the same suffix rule as the retry
    ''' version, but without retries, without the pending check and without touching
    ''' DataAccess2.ErrorOccurred. It returns the value read before the increment.
    ''' </summary>
    Public Function IncrementSequenceOnce(ByVal sysId As String) As String

        Dim conn As SqlConnection = New SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As SqlCommand = New SqlCommand()

        ' It starts as String.Empty, so a failed read returns an empty string rather than Nothing.
        Dim newBatch As String = String.Empty
        Dim idx As Int32

        Dim valHold As String = String.Empty
        Dim charHold As String
        Dim len1 As Int32
        Dim len2 As Int32
        Dim len3 As Int32

        Dim outStr As String = String.Empty
        Dim tmpStr As String 'holds the new batch increment
        Dim calStr As String = String.Empty 'holds the calculated value
        Dim bySize As Int32

        cmd.Connection = conn
        cmd.CommandText = StringTable.GetString(-1303117415) & DataAccess2.Config.TablePrefix() & StringTable.GetString(-1303108813) & Replace(sysId, "'", "''") & StringTable.GetString(-1302925628)

        Try
            conn.Open()
            newBatch = CStr(cmd.ExecuteScalar())
            conn.Close()
        Catch ex As Exception
            conn.Close()
            Dim log As Logger = New Logger()

            Dim logMsg As LogEntry = New LogEntry()
            logMsg.AddToLogMessage(Now)
            logMsg.AddToLogMessage(LogLevel.CRITICAL)
            logMsg.AddToLogMessage(StringTable.GetString(-1303117434))
            logMsg.SetMessage(ex.Message)
            log.Log(logMsg)
            ' Returning here skips the increment entirely.
            Return newBatch
        End Try

        ' The write runs only after a successful read, so a failed read leaves the stored value
        ' as it was.
        len1 = Len(newBatch)

        ' Walks backwards over the trailing run of matched characters, exactly as in
        ' IncrementSequenceWithRetry; valHold needs no reset because this method makes only one
        ' pass.
        For idx = 1 To len1

            charHold = Mid(newBatch, len1 + 1 - idx, 1)

            If charHold <> StringTable.GetString(-1302975834) And charHold <> StringTable.GetString(-1302965345) And charHold <> StringTable.GetString(-1302975842) And charHold <> StringTable.GetString(-1302965827) And charHold <> StringTable.GetString(-1302975850) And charHold <> StringTable.GetString(-1302975858) And charHold <> StringTable.GetString(-1303108864) And charHold <> StringTable.GetString(-1303108616) And charHold <> StringTable.GetString(-1303108624) And charHold <> StringTable.GetString(-1303108632) Then
                Exit For
            End If

            valHold = charHold & valHold

        Next

        len2 = Len(valHold)
        outStr = Left(newBatch, len1 - len2)

        ' For example, a 2-character run that increments to a 1-character number gets one padding
        ' character prefixed, so the run stays 2 characters wide.
        tmpStr = (Val(valHold) + 1).ToString

        len3 = Len(tmpStr)

        If len3 < len2 Then
            valHold = String.Empty

            bySize = len2 - len3

            For idx = 1 To bySize
                valHold = valHold & StringTable.GetString(-1302975834)
            Next

            valHold = valHold & tmpStr

        Else
            valHold = tmpStr

        End If

        calStr = outStr & valHold

        ' The middle fragment of this write differs from the one in IncrementSequenceWithRetry,
        ' while the read and the key clause match.
        cmd.CommandText = StringTable.GetString(-1302927332) & DataAccess2.Config.TablePrefix() & StringTable.GetString(-1303117728) & Replace(calStr, "'", "''") & StringTable.GetString(-1303108681) & Replace(sysId, "'", "''") & StringTable.GetString(-1302925628)

        Try
            conn.Open()
            cmd.ExecuteScalar()
            conn.Close()
        Catch ex As Exception
            ' A failed write is logged, but the method still returns the value it read, so the
            ' caller cannot tell whether the stored value advanced.
            conn.Close()
            Dim log As Logger = New Logger()

            Dim logMsg As LogEntry = New LogEntry()
            logMsg.AddToLogMessage(Now)
            logMsg.AddToLogMessage(LogLevel.CRITICAL)
            logMsg.AddToLogMessage(StringTable.GetString(-1303117434))
            logMsg.SetMessage(ex.Message)
            log.Log(logMsg)
        End Try

        Return newBatch

    End Function
End Module
