' Three routines, each writing one row to the configured database by building a fresh connection
' and command, filling named parameters and running the statement once. Parameter names and the
' statement text come from StringLookup, with the database name from DatabaseHelper.Config spliced
' between a prefix and a suffix. No routine returns a value or throws on database failure. A
' failure instead sets DatabaseHelper.HadError and writes a CRITICAL entry through ActivityLogger,
' so callers that need to know about failure must check that flag.
Imports System.Data.SqlClient

Partial Module OrderDataAccess2
    ''' <summary>
    ''' Inserts one measurement record. productName,
    ''' comments, address, loadNumber, invoiceNumber, consignee and the four weights go through at
    ''' full length.
    ''' </summary>
    Public Sub InsertRecord(ByVal total As String, ByVal typeCode As String, ByVal units As String, ByVal weighingNumber As String, ByVal scaleId As String, ByVal truckNumber As String, ByVal productName As String, ByVal ilName As String, ByVal supplierName As String, ByVal comments As String, ByVal lorryNumber As String, ByVal colorCode As String, ByVal grade As String, ByVal deliveryId As String, ByVal destination As String, ByVal address As String, ByVal tareWeight As String, ByVal netWeight As String, ByVal actualWeight As String, ByVal grossWeight As String, ByVal customer As String, ByVal consignee As String, ByVal loadNumber As String, ByVal invoiceNumber As String)
        ' Each call opens its own connection from DatabaseHelper.BuildConnectionString, so no
        ' connection state is shared between calls or routines.
        Dim objconn As New SqlConnection(DatabaseHelper.BuildConnectionString()), objcommand As New SqlCommand
        ' Only the listed fields are cut down, keeping their first N characters; for example, a
        ' 45-character weighingNumber keeps characters 1 to 40. Len of Nothing is 0, so a Nothing
        ' argument passes through unchanged.
        If Len(weighingNumber) > 40 Then weighingNumber = Mid(weighingNumber, 1, 40)
        If Len(scaleId) > 15 Then scaleId = Mid(scaleId, 1, 15)
        If Len(truckNumber) > 25 Then truckNumber = Mid(truckNumber, 1, 25)
        If Len(ilName) > 40 Then ilName = Mid(ilName, 1, 40)
        If Len(supplierName) > 40 Then supplierName = Mid(supplierName, 1, 40)
        If Len(lorryNumber) > 20 Then lorryNumber = Mid(lorryNumber, 1, 20)
        If Len(colorCode) > 10 Then colorCode = Mid(colorCode, 1, 10)
        If Len(grade) > 15 Then grade = Mid(grade, 1, 15)
        If Len(deliveryId) > 20 Then deliveryId = Mid(deliveryId, 1, 20)
        If Len(destination) > 25 Then destination = Mid(destination, 1, 25)
        If Len(customer) > 50 Then customer = Mid(customer, 1, 50)
        ' All 24 arguments are bound with AddWithValue as strings, including the four weights, so
        ' any numeric conversion is left to the statement or the server.
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624754270), total)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624756532), typeCode)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624721125), units)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624756519), weighingNumber)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624756493), scaleId)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624756707), truckNumber)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624640237), productName)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624756657), ilName)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624756643), supplierName)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624756236), comments)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624756637), lorryNumber)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624756617), colorCode)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624756346), grade)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624756341), deliveryId)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624756326), destination)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624640211), address)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624640194), loadNumber)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624640189), invoiceNumber)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624756305), customer)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624640172), consignee)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624640144), actualWeight)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624640128), grossWeight)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624639856), tareWeight)
        objcommand.Parameters.AddWithValue(StringLookup.GetString(1624639853), netWeight)
        objcommand.Connection = objconn
        ' The database name is read from configuration on every call, so a change to it takes
        ' effect on the next insert without restarting.
        objcommand.CommandText = StringLookup.GetString(1624755913) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624639838)
        ' Open and execute sit inside the Try, so connection failures and statement errors both
        ' end up in the same logging path.
        Try
            objconn.Open()
            ' ExecuteScalar is used only to run the statement; whatever it returns is discarded.
            objcommand.ExecuteScalar()
            objconn.Close()
        Catch ex As System.Exception
            ' HadError is only ever set to True here and never cleared, so it stays raised after a
            ' later successful call.
            DatabaseHelper.HadError = True
            ' Close is also called when Open itself failed; closing a connection that was never
            ' opened is harmless for SqlConnection.
            objconn.Close()
            Dim lobjException As New ActivityLogger()
            Dim objEventLog As New ActivityLogger.LogEntry

            ' The log entry gets its time, severity and a fixed message in that order, and the
            ' exception text is attached as details. Each routine differs only in the fixed
            ' message.
            objEventLog.SetValue(Now())
            objEventLog.SetValue(MiriLor.LogLevel.CRITICAL)
            objEventLog.SetValue(StringLookup.GetString(1624639502))
            objEventLog.SetDetails(ex.Message) 'Sets the details of the log which will be appended in the file
            lobjException.WriteEntry(objEventLog) 'calls the function to make a entry in the log file
        End Try
    End Sub
    ''' <summary>
    ''' Inserts an adjusted record whose numeric fields are mostly parsed with Val, so empty or
    ''' non-numeric text becomes 0 rather than an error. For example, "12abc" becomes 12, and the
    ''' decimal point is read as "." regardless of culture.
    ''' </summary>
    Public Sub InsertAdjustedRecord(ByVal recordId As String, ByVal typeCode As String, ByVal value1 As String, ByVal code As String, ByVal value2 As String, ByVal value3 As String, ByVal value4 As String, ByVal value5 As String, ByVal value6 As String, ByVal flag As String, ByVal value7 As String, ByVal value8 As String, ByVal value9 As String, ByVal value10 As String, ByVal value11 As String, ByVal value12 As String, ByVal value13 As String, ByVal value14 As String, ByVal value15 As String, ByVal value16 As String, ByVal value17 As String, ByVal value18 As String, ByVal value19 As String)
        Dim objconn As New SqlConnection(DatabaseHelper.BuildConnectionString()), objcommand As New SqlCommand
        objcommand.Connection = objconn
        objcommand.CommandText = StringLookup.GetString(1624755913) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624639723)
        ' For each of the four recognised type codes, flag is overwritten only when value9 parses
        ' above zero. Otherwise the caller's flag is kept, and any other type code leaves every
        ' value untouched.
        If typeCode = StringLookup.GetString(1624700813) Then
            If Val(value9) > 0 Then flag = StringLookup.GetString(1624750895)
        ElseIf typeCode = StringLookup.GetString(1624639048) Then
            If Val(value9) > 0 Then flag = StringLookup.GetString(1624750895)
            ' For this type code, value8 and value9 are folded into value16 as their negated sum.
            ' For example, value8 "10" and value9 "2.5" give value16 "-12.5". InvariantCulture
            ' keeps "." as the separator so the later Val call reads the value back correctly.
            value16 = ((Val(value8) + Val(value9)) * -1).ToString(System.Globalization.CultureInfo.InvariantCulture)
            ' After being folded into value16, value8, value9 and value10 are reset to the same
            ' lookup string, and value15 takes a copy of value6.
            value8 = StringLookup.GetString(1624750895)
            value9 = StringLookup.GetString(1624750895)
            value10 = StringLookup.GetString(1624750895)
            value15 = value6
        ElseIf typeCode = StringLookup.GetString(1624639040) Then
            If Val(value9) > 0 Then flag = StringLookup.GetString(1624750895)
        ElseIf typeCode = StringLookup.GetString(1624701547) Then
            If Val(value9) > 0 Then flag = StringLookup.GetString(1624750895)
        End If
        ' recordId, value2, value3 and flag are assigned as raw strings to typed parameters. Their
        ' conversion to BigInt, Decimal or Int happens when the command executes, inside the Try,
        ' so malformed text is logged rather than thrown to the caller.
        objcommand.Parameters.Add(StringLookup.GetString(1624754270), SqlDbType.BigInt).Value = recordId
        objcommand.Parameters.Add(StringLookup.GetString(1624639032), SqlDbType.VarChar).Value = typeCode
        objcommand.Parameters.Add(StringLookup.GetString(1624639019), SqlDbType.Decimal).Value = Val(value1)
        objcommand.Parameters.Add(StringLookup.GetString(1624638994), SqlDbType.VarChar).Value = code
        objcommand.Parameters.Add(StringLookup.GetString(1624638982), SqlDbType.Decimal).Value = value2
        objcommand.Parameters.Add(StringLookup.GetString(1624639209), SqlDbType.Int).Value = value3
        objcommand.Parameters.Add(StringLookup.GetString(1624639205), SqlDbType.Decimal).Value = Val(value4)
        objcommand.Parameters.Add(StringLookup.GetString(1624639176), SqlDbType.Decimal).Value = Val(value5)
        objcommand.Parameters.Add(StringLookup.GetString(1624639167), SqlDbType.Decimal).Value = Val(value6)
        objcommand.Parameters.Add(StringLookup.GetString(1624639150), SqlDbType.Int).Value = flag
        objcommand.Parameters.Add(StringLookup.GetString(1624639123), SqlDbType.Decimal).Value = Val(value7)
        objcommand.Parameters.Add(StringLookup.GetString(1624639111), SqlDbType.Decimal).Value = Val(value8)
        objcommand.Parameters.Add(StringLookup.GetString(1624638839), SqlDbType.Decimal).Value = Val(value9)
        objcommand.Parameters.Add(StringLookup.GetString(1624638822), SqlDbType.Decimal).Value = Val(value10)
        objcommand.Parameters.Add(StringLookup.GetString(1624638794), SqlDbType.Decimal).Value = Val(value11)
        objcommand.Parameters.Add(StringLookup.GetString(1624638789), SqlDbType.Decimal).Value = Val(value12)
        objcommand.Parameters.Add(StringLookup.GetString(1624638773), SqlDbType.Decimal).Value = Val(value13)
        objcommand.Parameters.Add(StringLookup.GetString(1624638747), SqlDbType.Decimal).Value = Val(value14)
        objcommand.Parameters.Add(StringLookup.GetString(1624638731), SqlDbType.Decimal).Value = Val(value15)
        objcommand.Parameters.Add(StringLookup.GetString(1624638726), SqlDbType.Decimal).Value = Val(value16)
        ' value18 and value19 are bound before value17; binding is by parameter name, so this
        ' order does not decide which value goes where.
        objcommand.Parameters.Add(StringLookup.GetString(1624638961), SqlDbType.Decimal).Value = Val(value18)
        objcommand.Parameters.Add(StringLookup.GetString(1624638949), SqlDbType.Decimal).Value = Val(value19)
        objcommand.Parameters.Add(StringLookup.GetString(1624638913), SqlDbType.Decimal).Value = Val(value17)
        Try
            objconn.Open()
            objcommand.ExecuteScalar()
            objconn.Close()
        Catch ex As System.Exception
            ' Failure handling matches InsertRecord: the error flag is set, the connection is
            ' closed and a CRITICAL entry is written with this routine's own message.
            DatabaseHelper.HadError = True
            objconn.Close()
            Dim lobjException As New ActivityLogger()
            Dim objEventLog As New ActivityLogger.LogEntry

            objEventLog.SetValue(Now())
            objEventLog.SetValue(MiriLor.LogLevel.CRITICAL)
            objEventLog.SetValue(StringLookup.GetString(1624638901))
            objEventLog.SetDetails(ex.Message) 'Sets the details of the log which will be appended in the file
            lobjException.WriteEntry(objEventLog) 'calls the function to make a entry in the log file
        End Try
    End Sub
    ''' <summary>
    ''' Writes a single amount against a record id. Its statement prefix comes from a different
    ''' lookup entry than the other two routines, while the id parameter name is shared with them.
    ''' </summary>
    Public Sub InsertAmount(ByVal recordId As String, ByVal amount As Decimal)
        Dim objconn As New SqlConnection(DatabaseHelper.BuildConnectionString()), objcommand As New SqlCommand
        objcommand.Connection = objconn
        objcommand.CommandText = StringLookup.GetString(1624767506) & DatabaseHelper.Config.GetDatabaseName() & StringLookup.GetString(1624638870)
        ' recordId is a string bound to a BigInt parameter, so non-numeric text fails at execution
        ' and is logged instead of thrown.
        objcommand.Parameters.Add(StringLookup.GetString(1624754270), SqlDbType.BigInt).Value = recordId
        ' The amount parameter reuses the same name key as value7 in InsertAdjustedRecord, and
        ' arrives already as a Decimal, so no Val parsing is needed.
        objcommand.Parameters.Add(StringLookup.GetString(1624639123), SqlDbType.Decimal).Value = amount
        Try
            objconn.Open()
            objcommand.ExecuteScalar()
            objconn.Close()
        Catch ex As System.Exception
            ' As in the other routines, a failure only sets HadError and logs the exception
            ' message, so the caller gets no return value showing whether the amount was stored.
            DatabaseHelper.HadError = True
            objconn.Close()
            Dim lobjException As New ActivityLogger()
            Dim objEventLog As New ActivityLogger.LogEntry

            objEventLog.SetValue(Now())
            objEventLog.SetValue(MiriLor.LogLevel.CRITICAL)
            objEventLog.SetValue(StringLookup.GetString(1624638471))
            objEventLog.SetDetails(ex.Message) 'Sets the details of the log which will be appended in the file
            lobjException.WriteEntry(objEventLog) 'calls the function to make a entry in the log file
        End Try
    End Sub

End Module
