Partial Friend Module SqlDataAccess

#Region "Database Interface"

	Public Function QueryText(ByVal key As String) As String

		Dim entry As Logger.LogEntry
		Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		Dim command As New SqlClient.SqlCommand

		command.Connection = connection
		command.CommandText = StringTable.GetString(-1303056572) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303056606)
		command.Parameters.AddWithValue(StringTable.GetString(-1302956007), key)

		Try
			connection.Open()
			QueryText = CStr(command.ExecuteScalar)
			connection.Close()
		Catch ex As Exception
			connection.Close()
			QueryText = String.Empty
			Dim writer As New Logger
			entry = New Logger.LogEntry
			entry.SetTimestamp(Now)
			entry.SetLevel(LogLevel.DEBUGGING)
			entry.SetAction(StringTable.GetString(-1303056398))
			entry.SetMessage(ex.Message)
			writer.Log(entry)
		End Try

	End Function

	Public Function QueryDecimal(ByVal key As String, ByVal secondKey As String) As Decimal

		Dim command As SqlClient.SqlCommand
		Dim entry As Logger.LogEntry
		Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		command = New SqlClient.SqlCommand

		command.Connection = connection
		command.CommandText = StringTable.GetString(-1303092124) & DataAccess2.Config.SecondarySchema() & StringTable.GetString(-1303058194) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303058209)

		command.Parameters.AddWithValue(StringTable.GetString(-1302956007), key)
		command.Parameters.AddWithValue(StringTable.GetString(-1303091859), secondKey)

		Try
			connection.Open()
			QueryDecimal = CDec(command.ExecuteScalar)
			connection.Close()
		Catch ex As Exception
			connection.Close()
			QueryDecimal = 0D
			Dim writer As New Logger
			entry = New Logger.LogEntry
			entry.SetTimestamp(Now)
			entry.SetLevel(LogLevel.ERRORS)
			entry.SetAction(StringTable.GetString(-1303056422))
			entry.SetMessage(ex.Message)
			writer.Log(entry)
		End Try

	End Function

	Public Function QueryLabel(ByVal key As String) As String
		Dim entry As Logger.LogEntry
		Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		Dim command As New SqlClient.SqlCommand
		command.Connection = connection
		command.CommandText = StringTable.GetString(-1303056433) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303056606)
		command.Parameters.AddWithValue(StringTable.GetString(-1302956007), key)
		Try
			connection.Open()
			QueryLabel = CStr(command.ExecuteScalar)
			connection.Close()
		Catch ex As Exception
			connection.Close()
			QueryLabel = String.Empty
			Dim writer As New Logger
			entry = New Logger.LogEntry
			entry.SetTimestamp(Now)
			entry.SetLevel(LogLevel.DEBUGGING)
			entry.SetAction(StringTable.GetString(-1303056468))
			entry.SetMessage(ex.Message)
			writer.Log(entry)
		End Try
	End Function

	Public Function QueryDescription(ByVal key As String) As String
		Dim entry As Logger.LogEntry
		Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		Dim command As New SqlClient.SqlCommand
		command.Connection = connection
		command.CommandText = StringTable.GetString(-1303056493) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303056606)
		command.Parameters.AddWithValue(StringTable.GetString(-1302956007), key)
		Try
			connection.Open()
			QueryDescription = CStr(command.ExecuteScalar)
			connection.Close()
		Catch ex As Exception
			connection.Close()
			QueryDescription = String.Empty
			Dim writer As New Logger
			entry = New Logger.LogEntry
			entry.SetTimestamp(Now)
			entry.SetLevel(LogLevel.DEBUGGING)
			entry.SetAction(StringTable.GetString(-1303056781))
			entry.SetMessage(ex.Message)
			writer.Log(entry)
		End Try
	End Function

	Public Function QueryValueQuiet(ByVal key As String) As String
		Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		Dim command As New SqlClient.SqlCommand
		command.Connection = connection
		command.CommandText = StringTable.GetString(-1303056807) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303056606)
		command.Parameters.AddWithValue(StringTable.GetString(-1302956007), key)
		Try
			connection.Open()
			QueryValueQuiet = CStr(command.ExecuteScalar)
			connection.Close()
		Catch ex As Exception
			connection.Close()
			QueryValueQuiet = String.Empty
		End Try
	End Function

	Public Function QueryTextWithRetry(ByVal key As String) As String
		Dim entry As Logger.LogEntry, connection As SqlClient.SqlConnection, sqlError As SqlClient.SqlException, command As SqlClient.SqlCommand, retriesLeft As Integer, result As String
		Dim writer As New Logger

		entry = New Logger.LogEntry
		entry.SetAction(StringTable.GetString(-1303056837))

		connection = New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		command = New SqlClient.SqlCommand
		result = Nothing

		Dim success As Boolean = False

		command.Connection = connection
		command.CommandText = StringTable.GetString(-1303056849) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303095105)
		command.Parameters.AddWithValue(StringTable.GetString(-1302956007), key)
		retriesLeft = 3
		Do While retriesLeft > 0 And Not success
			Try
				connection.Open()
				result = CStr(command.ExecuteScalar)
				connection.Close()
				success = True
			Catch sqlError
				connection.Close()
				If sqlError.Number = -1 Or sqlError.Number = -2 Or sqlError.Number = 1205 Then
					Dim msg As String = StringTable.GetString(-1302978572) & sqlError.Number.ToString & StringTable.GetString(-1302978600) & sqlError.Message
					entry.SetLevel(LogLevel.DEBUGGING)
					entry.SetTimestamp(Now)
					entry.SetMessage(msg)
					writer.Log(entry)
					Threading.Thread.Sleep(500)
					retriesLeft -= 1
				Else
					entry.SetLevel(LogLevel.ERRORS)
					entry.SetTimestamp(Now)
					entry.SetMessage(sqlError.Message)
					writer.Log(entry)
					retriesLeft = 0
				End If
			Catch ex As Exception
				connection.Close()
				result = Nothing
				entry.SetLevel(LogLevel.ERRORS)
				entry.SetTimestamp(Now)
				entry.SetMessage(ex.Message)
				writer.Log(entry)
				retriesLeft = 0
			End Try
		Loop

		Return result

	End Function

	Public Function QueryNameWithRetry(ByVal key As String) As String
		Dim entry As Logger.LogEntry, connection As SqlClient.SqlConnection, sqlError As SqlClient.SqlException, command As SqlClient.SqlCommand, retriesLeft As Integer, result As String
		Dim writer As New Logger

		entry = New Logger.LogEntry
		entry.SetAction(StringTable.GetString(-1303056883))

		connection = New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		command = New SqlClient.SqlCommand
		Dim success As Boolean = False
		result = Nothing

		command.Connection = connection
		command.CommandText = StringTable.GetString(-1303056653) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303095105)
		command.Parameters.AddWithValue(StringTable.GetString(-1302956007), key)
		retriesLeft = 3
		While retriesLeft > 0 And Not success
			Try
				connection.Open()
				result = CStr(command.ExecuteScalar)
				connection.Close()
				success = True
			Catch sqlError
				connection.Close()
				If sqlError.Number = -1 Or sqlError.Number = -2 Or sqlError.Number = 1205 Then
					Dim msg As String = StringTable.GetString(-1302978572) & sqlError.Number.ToString & StringTable.GetString(-1302978600) & sqlError.Message
					entry.SetLevel(LogLevel.DEBUGGING)
					entry.SetTimestamp(Now)
					entry.SetMessage(msg)
					writer.Log(entry)
					Threading.Thread.Sleep(500)
					retriesLeft -= 1
				Else
					entry.SetLevel(LogLevel.ERRORS)
					entry.SetTimestamp(Now)
					entry.SetMessage(sqlError.Message)
					writer.Log(entry)
					retriesLeft = 0
				End If
			Catch ex As Exception
				connection.Close()
				result = Nothing
				entry.SetLevel(LogLevel.ERRORS)
				entry.SetTimestamp(Now)
				entry.SetMessage(ex.Message)
				writer.Log(entry)
				retriesLeft = 0
			End Try
		End While
		Return result
	End Function

	Public Function QueryStatus(ByVal key As String) As String
		Dim entry As Logger.LogEntry
		Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		Dim command As New SqlClient.SqlCommand

		command.Connection = connection
		command.CommandText = StringTable.GetString(-1303056673) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303095105)
		command.Parameters.AddWithValue(StringTable.GetString(-1302956007), key)

		Try
			connection.Open()
			QueryStatus = CStr(command.ExecuteScalar)
			connection.Close()
		Catch ex As Exception
			connection.Close()
			QueryStatus = String.Empty
			Dim writer As New Logger
			entry = New Logger.LogEntry
			entry.SetTimestamp(Now)
			entry.SetLevel(LogLevel.ERRORS)
			entry.SetAction(StringTable.GetString(-1303056705))
			entry.SetMessage(ex.Message)
			writer.Log(entry)
		End Try

	End Function

	Public Function QueryCodeWithRetry(ByVal key As String) As String
		Dim entry As Logger.LogEntry, connection As SqlClient.SqlConnection, sqlError As SqlClient.SqlException, command As SqlClient.SqlCommand, retriesLeft As Integer, result As String
		Dim writer As New Logger

		entry = New Logger.LogEntry
		entry.SetAction(StringTable.GetString(-1303056733))

		connection = New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		command = New SqlClient.SqlCommand
		Dim success As Boolean = False
		result = Nothing

		command.Connection = connection
		command.CommandText = StringTable.GetString(-1303056757) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303095105)
		command.Parameters.AddWithValue(StringTable.GetString(-1302956007), key)
		retriesLeft = 3
		While retriesLeft > 0 And Not success
			Try
				connection.Open()
				result = CStr(command.ExecuteScalar)
				connection.Close()
				success = True
			Catch sqlError
				connection.Close()
				If sqlError.Number = -1 Or sqlError.Number = -2 Or sqlError.Number = 1205 Then
					Dim msg As String = StringTable.GetString(-1302978572) & sqlError.Number.ToString & StringTable.GetString(-1302978600) & sqlError.Message
					entry.SetLevel(LogLevel.DEBUGGING)
					entry.SetTimestamp(Now)
					entry.SetMessage(msg)
					writer.Log(entry)
					Threading.Thread.Sleep(500)
					retriesLeft -= 1
				Else
					entry.SetLevel(LogLevel.ERRORS)
					entry.SetTimestamp(Now)
					entry.SetMessage(sqlError.Message)
					writer.Log(entry)
					retriesLeft = 0
				End If
			Catch ex As Exception
				connection.Close()
				result = Nothing
				entry.SetLevel(LogLevel.ERRORS)
				entry.SetTimestamp(Now)
				entry.SetMessage(ex.Message)
				writer.Log(entry)
				retriesLeft = 0
			End Try
		End While
		Return result
	End Function

	Public Sub SaveRecord(ByVal itemNumber As String, ByVal locationCode As String, ByVal eventType As String, ByVal previousValue As String, ByVal newValue As String, ByVal referenceNumber As String, ByVal comment As String, ByVal eventId As String, ByVal labelFormat As String, ByVal labelQuantity As String, ByVal weight As String, ByVal cost As String, ByVal createdDate As String, ByVal actionedDate As String, ByVal processedDate As String)
		Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		Dim command As New SqlClient.SqlCommand

		command.Parameters.Add(StringTable.GetString(-1302979497), SqlDbType.BigInt).Value = Val(itemNumber)
		command.Parameters.Add(StringTable.GetString(-1302979515), SqlDbType.Int).Value = Val(locationCode)
		command.Parameters.Add(StringTable.GetString(-1303057055), SqlDbType.VarChar).Value = eventType
		If Len(previousValue) = 0 Then command.Parameters.Add(StringTable.GetString(-1303057067), SqlDbType.VarChar).Value = DBNull.Value Else command.Parameters.Add(StringTable.GetString(-1303057067), SqlDbType.VarChar).Value = previousValue
		If Len(newValue) = 0 Then command.Parameters.Add(StringTable.GetString(-1303057082), SqlDbType.VarChar).Value = DBNull.Value Else command.Parameters.Add(StringTable.GetString(-1303057082), SqlDbType.VarChar).Value = newValue
		If Len(referenceNumber) = 0 Then command.Parameters.Add(StringTable.GetString(-1303057107), SqlDbType.VarChar).Value = DBNull.Value Else command.Parameters.Add(StringTable.GetString(-1303057107), SqlDbType.VarChar).Value = referenceNumber
		command.Parameters.Add(StringTable.GetString(-1303057136), SqlDbType.VarChar).Value = comment
		command.Parameters.Add(StringTable.GetString(-1303057147), SqlDbType.Int).Value = Val(eventId)
		command.Parameters.Add(StringTable.GetString(-1303056917), SqlDbType.VarChar).Value = labelFormat
		command.Parameters.Add(StringTable.GetString(-1303056930), SqlDbType.Int).Value = Val(labelQuantity)
		command.Parameters.Add(StringTable.GetString(-1303056960), SqlDbType.Decimal).Value = Val(weight)
		command.Parameters.Add(StringTable.GetString(-1303056976), SqlDbType.Decimal).Value = Val(cost)
		If Len(createdDate) = 0 Then command.Parameters.Add(StringTable.GetString(-1303091821), SqlDbType.VarChar).Value = DBNull.Value Else command.Parameters.Add(StringTable.GetString(-1303091821), SqlDbType.VarChar).Value = createdDate
		If Len(actionedDate) = 0 Then command.Parameters.Add(StringTable.GetString(-1303091838), SqlDbType.VarChar).Value = DBNull.Value Else command.Parameters.Add(StringTable.GetString(-1303091838), SqlDbType.VarChar).Value = actionedDate
		If Len(processedDate) = 0 Then command.Parameters.Add(StringTable.GetString(-1303092107), SqlDbType.VarChar).Value = DBNull.Value Else command.Parameters.Add(StringTable.GetString(-1303092107), SqlDbType.VarChar).Value = processedDate

		command.Connection = connection
		command.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303056992)
		Try
			connection.Open()
			command.ExecuteScalar()
			connection.Close()
		Catch ex As Exception
			DataAccess2.ErrorOccurred = True
			connection.Close()
			Dim writer As New Logger
			Dim entry As New Logger.LogEntry
			entry.SetTimestamp(Now)
			entry.SetLevel(LogLevel.CRITICAL)
			entry.SetAction(StringTable.GetString(-1303057268))
			entry.SetMessage(ex.Message)
			writer.Log(entry)
		End Try
	End Sub

	Public Sub SaveRecordExtended(ByVal itemNumber As String, ByVal locationCode As String, ByVal createdDate As String, ByVal actionedDate As String, ByVal processedDate As String, ByVal amount1 As String, ByVal amount2 As String, ByVal amount3 As String, ByVal amount4 As String, ByVal amount5 As String, ByVal amount6 As String, ByVal amount7 As String, ByVal amount8 As String, ByVal amount9 As String, ByVal amount10 As String, ByVal sequenceNumber As String)
		Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		Dim command As New SqlClient.SqlCommand

		command.Parameters.Add(StringTable.GetString(-1302979497), SqlDbType.BigInt).Value = Val(itemNumber)
		command.Parameters.Add(StringTable.GetString(-1302979515), SqlDbType.Int).Value = Val(locationCode)
		If Len(createdDate) = 0 Then command.Parameters.Add(StringTable.GetString(-1303091821), SqlDbType.VarChar).Value = DBNull.Value Else command.Parameters.Add(StringTable.GetString(-1303091821), SqlDbType.VarChar).Value = createdDate
		If Len(actionedDate) = 0 Then command.Parameters.Add(StringTable.GetString(-1303091838), SqlDbType.VarChar).Value = DBNull.Value Else command.Parameters.Add(StringTable.GetString(-1303091838), SqlDbType.VarChar).Value = actionedDate
		If Len(processedDate) = 0 Then command.Parameters.Add(StringTable.GetString(-1303092107), SqlDbType.VarChar).Value = DBNull.Value Else command.Parameters.Add(StringTable.GetString(-1303092107), SqlDbType.VarChar).Value = processedDate
		command.Parameters.Add(StringTable.GetString(-1303111999), SqlDbType.Decimal).Value = Val(amount1)
		command.Parameters.Add(StringTable.GetString(-1303112634), SqlDbType.Decimal).Value = Val(amount2)
		command.Parameters.Add(StringTable.GetString(-1303112650), SqlDbType.Decimal).Value = Val(amount3)
		command.Parameters.Add(StringTable.GetString(-1303057537), SqlDbType.Decimal).Value = Val(amount4)
		command.Parameters.Add(StringTable.GetString(-1303057686), SqlDbType.Decimal).Value = Val(amount5)
		command.Parameters.Add(StringTable.GetString(-1303057702), SqlDbType.Decimal).Value = Val(amount6)
		command.Parameters.Add(StringTable.GetString(-1303057718), SqlDbType.Decimal).Value = Val(amount7)
		command.Parameters.Add(StringTable.GetString(-1303057729), SqlDbType.Decimal).Value = Val(amount8)
		command.Parameters.Add(StringTable.GetString(-1303057746), SqlDbType.Decimal).Value = Val(amount9)
		command.Parameters.Add(StringTable.GetString(-1303057773), SqlDbType.Decimal).Value = Val(amount10)
		command.Parameters.Add(StringTable.GetString(-1303057787), SqlDbType.BigInt).Value = Val(sequenceNumber)

		command.Connection = connection
		command.CommandText = StringTable.GetString(-1302979900) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303059603)
		Try
			connection.Open()
			command.ExecuteScalar()
			connection.Close()
		Catch ex As Exception
			DataAccess2.ErrorOccurred = True
			connection.Close()
			Dim writer As New Logger
			Dim entry As New Logger.LogEntry
			entry.SetTimestamp(Now)
			entry.SetLevel(LogLevel.CRITICAL)
			entry.SetAction(StringTable.GetString(-1303059909))
			entry.SetMessage(ex.Message)
			writer.Log(entry)
		End Try
	End Sub

	Public Function QueryTextFiltered(ByVal key As String) As String

		Dim entry As Logger.LogEntry
		Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		Dim command As New SqlClient.SqlCommand

		QueryTextFiltered = String.Empty

		command.Connection = connection

		command.CommandText = StringTable.GetString(-1303097218) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303087978) & Replace(key, "'", "''") & StringTable.GetString(-1302925628)

		Try
			connection.Open()
			QueryTextFiltered = CStr(command.ExecuteScalar)
			connection.Close()
		Catch ex As Exception
			connection.Close()
			QueryTextFiltered = String.Empty
			Dim writer As New Logger
			entry = New Logger.LogEntry
			entry.SetTimestamp(Now)
			entry.SetLevel(LogLevel.CRITICAL)
			entry.SetAction(StringTable.GetString(-1303059943))
			entry.SetMessage(ex.Message)
			writer.Log(entry)
		End Try

	End Function

	Public Function QueryNameFiltered(ByVal key As String) As String
		Dim entry As Logger.LogEntry
		Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		Dim command As New SqlClient.SqlCommand

		command.Connection = connection
		command.CommandText = StringTable.GetString(-1303115395) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303087978) & Replace(key, "'", "''") & StringTable.GetString(-1302925628)

		Try
			connection.Open()
			QueryNameFiltered = CStr(command.ExecuteScalar)
			connection.Close()
		Catch ex As Exception
			connection.Close()
			QueryNameFiltered = String.Empty
			Dim writer As New Logger
			entry = New Logger.LogEntry
			entry.SetTimestamp(Now)
			entry.SetLevel(LogLevel.ERRORS)
			entry.SetAction(StringTable.GetString(-1303059719))
			entry.SetMessage(ex.Message)
			writer.Log(entry)
		End Try
	End Function

	Public Function QueryCodeFiltered(ByVal key As String) As String
		Dim entry As Logger.LogEntry
		Dim connection As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
		Dim command As New SqlClient.SqlCommand

		command.Connection = connection
		command.CommandText = StringTable.GetString(-1303059740) & DataAccess2.Config.PrimarySchema() & StringTable.GetString(-1303087978) & Replace(key, "'", "''") & StringTable.GetString(-1302925628)

		Try
			connection.Open()
			QueryCodeFiltered = CStr(command.ExecuteScalar)
			connection.Close()
		Catch ex As Exception
			connection.Close()
			QueryCodeFiltered = String.Empty
			Dim writer As New Logger
			entry = New Logger.LogEntry
			entry.SetTimestamp(Now)
			entry.SetLevel(LogLevel.ERRORS)
			entry.SetAction(StringTable.GetString(-1303059771))
			entry.SetMessage(ex.Message)
			writer.Log(entry)
		End Try
	End Function

#End Region

End Module
