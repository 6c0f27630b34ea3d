' A stand-in for SQL Server: one client connection speaking TDS 7.4 as System.Data.SqlClient does
' (PRELOGIN without encryption, LOGIN7, SQL batches, RPC, transaction requests, attention).
Imports System.Net.Sockets

Public Class TdsSession
    Private ReadOnly client As TcpClient
    Private ReadOnly stream As NetworkStream
    Private ReadOnly runner As SqlRunner
    Private packetSize As Integer = 4096
    Private database As String = "master"
    Private output As New MemoryStream
    Private transactionId As Long

    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Sub New(client As TcpClient, store As SqlStore)
        Me.client = client
        stream = client.GetStream()
        runner = New SqlRunner(store)
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte
                Dim data = ReadMessage(type)
                If data Is Nothing Then Exit Do
                Try
                    Select Case type
                        Case &H12 : PreLogin()
                        Case &H10 : Login(data)
                        Case &H1 : Batch(data)
                        Case &H3 : Rpc(data)
                        Case &HE : TransactionRequest(data)
                        Case &H6 : WriteDone(&HFD, &H20, 0, 0)
                        Case Else : Throw New NotSupportedException("TDS message type " & type)
                    End Select
                Catch ex As Exception When type <> &H12 AndAlso type <> &H10
                    output = New MemoryStream
                    WriteError(50000, ex.Message)
                    WriteDone(&HFD, 2, 0, 0)
                End Try
                Flush()
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString())
        Finally
            runner.Close()
            client.Close()
        End Try
    End Sub

    ' ---- packets ----
    Private Function ReadExact(count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim got = 0
        While got < count
            Dim n = stream.Read(buffer, got, count - got)
            If n <= 0 Then Return Nothing
            got += n
        End While
        Return buffer
    End Function

    Private Function ReadMessage(ByRef type As Byte) As Byte()
        Dim message As New MemoryStream
        Do
            Dim header = ReadExact(8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            If (header(1) And &H18) <> 0 Then runner.Reset()
            Dim body = ReadExact(header(2) * 256 + header(3) - 8)
            If body Is Nothing Then Return Nothing
            message.Write(body, 0, body.Length)
            If (header(1) And 1) <> 0 Then Return message.ToArray()
        Loop
    End Function

    Private Sub Flush()
        Dim data = output.ToArray()
        output = New MemoryStream
        Dim offset = 0
        Dim packetId = 1
        Do
            Dim size = Math.Min(packetSize - 8, data.Length - offset)
            Dim last = offset + size >= data.Length
            Dim packet(size + 7) As Byte
            packet(0) = 4
            packet(1) = If(last, CByte(1), CByte(0))
            packet(2) = CByte((size + 8) >> 8) : packet(3) = CByte((size + 8) And 255)
            packet(5) = 51
            packet(6) = CByte(packetId And 255)
            Array.Copy(data, offset, packet, 8, size)
            stream.Write(packet, 0, packet.Length)
            offset += size : packetId += 1
            If last Then Exit Do
        Loop
    End Sub

    ' ---- writing tokens ----
    Private Sub Put(ParamArray bytes As Byte())
        output.Write(bytes, 0, bytes.Length)
    End Sub
    Private Sub PutUShort(value As Integer)
        Put(CByte(value And 255), CByte((value >> 8) And 255))
    End Sub
    Private Sub PutInt(value As Integer)
        Put(BitConverter.GetBytes(value))
    End Sub
    Private Sub PutLong(value As Long)
        Put(BitConverter.GetBytes(value))
    End Sub
    Private Sub PutBString(text As String)
        Put(BString(text))
    End Sub
    Private Sub PutUsString(text As String)
        PutUShort(text.Length) : Put(Encoding.Unicode.GetBytes(text))
    End Sub

    ' A token whose body, written by writeBody, follows its two-byte length.
    Private Sub PutToken(token As Byte, writeBody As Action)
        Dim saved = output
        output = New MemoryStream
        writeBody()
        Dim body = output.ToArray()
        output = saved
        Put(token) : PutUShort(body.Length) : Put(body)
    End Sub

    Private Sub WriteEnvChange(type As Byte, newValue As Byte(), oldValue As Byte())
        Put(&HE3) : PutUShort(1 + newValue.Length + oldValue.Length) : Put(type) : Put(newValue) : Put(oldValue)
    End Sub
    Private Shared Function BString(text As String) As Byte()
        Dim result(text.Length * 2) As Byte
        result(0) = CByte(text.Length)
        Encoding.Unicode.GetBytes(text, 0, text.Length, result, 1)
        Return result
    End Function
    Private Shared Function BBytes(bytes As Byte()) As Byte()
        Dim result(bytes.Length) As Byte
        result(0) = CByte(bytes.Length)
        bytes.CopyTo(result, 1)
        Return result
    End Function

    Private Sub WriteDone(token As Byte, status As Integer, command As Integer, count As Long)
        Put(token) : PutUShort(status) : PutUShort(command) : PutLong(count)
    End Sub

    Private Sub WriteError(number As Integer, message As String)
        PutToken(&HAA, Sub()
                           PutInt(number) : Put(1, 16) : PutUsString(message) : PutBString("127.0.0.1") : PutBString("") : PutInt(1)
                       End Sub)
    End Sub

    ' ---- PRELOGIN and LOGIN7 ----
    Private Sub PreLogin()
        ' VERSION 12.0, ENCRYPTION not supported, INSTOPT ok, MARS off
        Put(0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF)
        Put(12, 0, 0, 0, 0, 0, 2, 0, 0)
    End Sub

    Private Sub Login(data As Byte())
        packetSize = Math.Max(512, BitConverter.ToInt32(data, 8))
        Dim offset = BitConverter.ToUInt16(data, 68)
        Dim length = BitConverter.ToUInt16(data, 70)
        If length > 0 Then database = Encoding.Unicode.GetString(data, offset, length * 2)
        runner.Database = database
        WriteEnvChange(1, BString(database), BString("master"))
        WriteEnvChange(7, BBytes(Collation), {0})
        WriteEnvChange(4, BString(packetSize.ToString()), BString("4096"))
        PutToken(&HAD, Sub()
                           Put(1, &H74, 0, 0, 4) : PutBString("Microsoft SQL Server") : Put(12, 0, 0, 0)
                       End Sub)
        WriteDone(&HFD, 0, 0, 0)
    End Sub

    ' ---- requests ----
    Private Shared Function SkipHeaders(data As Byte()) As Integer
        If data.Length >= 4 Then
            Dim total = BitConverter.ToInt32(data, 0)
            If total >= 4 AndAlso total <= data.Length Then Return total
        End If
        Return 0
    End Function

    Private Sub Batch(data As Byte())
        Dim start = SkipHeaders(data)
        Dim sql = Encoding.Unicode.GetString(data, start, data.Length - start)
        WriteResults(runner.Execute(sql, New Dictionary(Of String, Object)), False)
    End Sub

    Private Sub Rpc(data As Byte())
        Dim reader As New TdsReader(data, SkipHeaders(data))
        Dim nameLength = reader.Word()
        Dim procName As String
        If nameLength = &HFFFF Then
            procName = If(reader.Word() = 10, "sp_executesql", "")
        Else
            procName = reader.Chars(nameLength)
        End If
        reader.Word()
        Dim names As New List(Of String)
        Dim values As New List(Of Object)
        While reader.Position < data.Length AndAlso data(reader.Position) <> &H80 AndAlso data(reader.Position) <> &HFF
            names.Add(reader.Chars(reader.Byte()).ToLowerInvariant())
            reader.Byte()
            values.Add(reader.TypedValue())
        End While
        ' sp_executesql's first two parameters are the statement and the parameters' declarations.
        Dim executeSql = procName.ToLowerInvariant() = "sp_executesql"
        Dim parameters As New Dictionary(Of String, Object)
        For i = If(executeSql, 2, 0) To names.Count - 1
            parameters(names(i)) = values(i)
        Next
        WriteResults(If(executeSql, runner.Execute(CStr(values(0)), parameters), runner.ExecuteProcedure(procName, parameters)), True)
    End Sub

    Private Sub TransactionRequest(data As Byte())
        Dim kind = BitConverter.ToUInt16(data, SkipHeaders(data))
        Try
            Select Case kind
                Case 5
                    runner.BeginTransaction()
                    transactionId += 1
                    WriteEnvChange(8, BBytes(BitConverter.GetBytes(transactionId)), {0})
                Case 7, 8
                    If kind = 7 Then runner.Commit() Else runner.Rollback()
                    WriteEnvChange(CByte(If(kind = 7, 9, 10)), {0}, BBytes(BitConverter.GetBytes(transactionId)))
            End Select
            WriteDone(&HFD, 0, 0, 0)
        Catch ex As Exception
            WriteError(3902, ex.Message)
            WriteDone(&HFD, 2, 0, 0)
        End Try
    End Sub

    ' ---- results ----
    Private Sub WriteResults(results As List(Of StatementResult), inProcedure As Boolean)
        Dim doneToken As Byte = If(inProcedure, CByte(&HFF), CByte(&HFD))
        Dim failed = False
        For Each result In results
            If result.ErrorText IsNot Nothing Then
                WriteError(result.ErrorNumber, result.ErrorText)
                failed = True
                Exit For
            End If
            If result.Columns IsNot Nothing Then WriteRows(result)
            Dim status = If(result.Count >= 0, &H10, 0)
            WriteDone(doneToken, status Or 1, result.Command, Math.Max(0, result.Count))
        Next
        If inProcedure Then
            If Not failed Then Put(&H79) : PutInt(0)
            WriteDone(&HFE, If(failed, 2, 0), 0, 0)
        Else
            WriteDone(&HFD, If(failed, 2, 0), 0, 0)
        End If
    End Sub

    Private Sub WriteRows(result As StatementResult)
        Put(&H81) : PutUShort(result.Columns.Count)
        For Each column In result.Columns
            PutInt(0) : PutUShort(9)
            Select Case column.Kind
                Case ColumnKind.TinyInt : Put(&H26, 1)
                Case ColumnKind.SmallInt : Put(&H26, 2)
                Case ColumnKind.Int : Put(&H26, 4)
                Case ColumnKind.BigInt : Put(&H26, 8)
                Case ColumnKind.Bit : Put(&H68, 1)
                Case ColumnKind.Float : Put(&H6D, 8)
                Case ColumnKind.Decimal : Put(&H6A, 17, 38, CByte(column.Scale))
                Case ColumnKind.DateTime : Put(&H6F, 8)
                Case ColumnKind.Binary : Put(&HA5) : PutUShort(&HFFFF)
                Case Else : Put(&HE7) : PutUShort(&HFFFF) : Put(Collation)
            End Select
            PutBString(column.Name)
        Next
        For Each row In result.Rows
            Put(&HD1)
            For i = 0 To row.Length - 1
                WriteValue(result.Columns(i), row(i))
            Next
        Next
    End Sub

    Private Sub WriteValue(column As ColumnInfo, value As Object)
        Dim isNull = value Is Nothing OrElse TypeOf value Is DBNull
        Select Case column.Kind
            Case ColumnKind.TinyInt, ColumnKind.SmallInt, ColumnKind.Int, ColumnKind.BigInt, ColumnKind.Bit, ColumnKind.Float, ColumnKind.Decimal, ColumnKind.DateTime
                If isNull Then Put(0) : Return
        End Select
        Select Case column.Kind
            Case ColumnKind.TinyInt : Put(1, CByte(value))
            Case ColumnKind.SmallInt : Put(2) : PutUShort(CShort(value) And &HFFFF)
            Case ColumnKind.Int : Put(4) : PutInt(CInt(value))
            Case ColumnKind.BigInt : Put(8) : PutLong(CLng(value))
            Case ColumnKind.Bit : Put(1, If(CBool(value), CByte(1), CByte(0)))
            Case ColumnKind.Float : Put(8) : Put(BitConverter.GetBytes(CDbl(value)))
            Case ColumnKind.Decimal
                Dim d = Math.Round(CDec(value), column.Scale, MidpointRounding.AwayFromZero)
                Dim whole = Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, column.Scale)))
                Dim bits = Decimal.GetBits(whole)
                Put(17, If(d < 0, CByte(0), CByte(1))) : PutInt(bits(0)) : PutInt(bits(1)) : PutInt(bits(2)) : PutInt(0)
            Case ColumnKind.DateTime
                Dim d = CDate(value)
                Dim ticks = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                Dim days = (d.Date - New Date(1900, 1, 1)).Days
                If ticks >= 25920000 Then ticks = 0 : days += 1
                Put(8) : PutInt(days) : PutInt(CInt(ticks))
            Case Else
                If isNull Then PutLong(-1) : Return
                Dim bytes = If(TypeOf value Is Byte(), DirectCast(value, Byte()), Encoding.Unicode.GetBytes(CStr(value)))
                PutLong(bytes.Length)
                If bytes.Length > 0 Then PutInt(bytes.Length) : Put(bytes)
                PutInt(0)
        End Select
    End Sub
End Class

' Reads the typed parameter values of an RPC request.
Public Class TdsReader
    Private ReadOnly data As Byte()
    Public Position As Integer

    Public Sub New(data As Byte(), position As Integer)
        Me.data = data
        Me.Position = position
    End Sub

    Public Function [Byte]() As Integer
        Position += 1
        Return data(Position - 1)
    End Function
    Public Function Word() As Integer
        Position += 2
        Return BitConverter.ToUInt16(data, Position - 2)
    End Function
    Public Function Bytes(count As Integer) As Byte()
        Dim result(count - 1) As Byte
        Array.Copy(data, Position, result, 0, count)
        Position += count
        Return result
    End Function
    Public Function Chars(count As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(count * 2))
    End Function
    Private Function Unsigned(bytes As Byte()) As Long
        Dim value As Long = 0
        For i = bytes.Length - 1 To 0 Step -1
            value = (value << 8) Or bytes(i)
        Next
        Return value
    End Function

    Private Function Plp() As Byte()
        Dim total = BitConverter.ToInt64(Bytes(8), 0)
        If total = -1 Then Return Nothing
        Dim result As New MemoryStream
        Do
            Dim chunk = BitConverter.ToInt32(Bytes(4), 0)
            If chunk = 0 Then Return result.ToArray()
            result.Write(Bytes(chunk), 0, chunk)
        Loop
    End Function

    ' TYPE_INFO followed by the value; returns DBNull for NULL.
    Public Function TypedValue() As Object
        Dim type = [Byte]()
        Select Case type
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 ' INTN BITN FLTN MONEYN DATETIMN GUID
                [Byte]()
                Dim length = [Byte]()
                If length = 0 Then Return DBNull.Value
                Dim raw = Bytes(length)
                Select Case type
                    Case &H26
                        Select Case length
                            Case 1 : Return CInt(raw(0))
                            Case 2 : Return CInt(BitConverter.ToInt16(raw, 0))
                            Case 4 : Return BitConverter.ToInt32(raw, 0)
                            Case Else : Return BitConverter.ToInt64(raw, 0)
                        End Select
                    Case &H68 : Return raw(0) <> 0
                    Case &H6D : Return If(length = 4, CDbl(BitConverter.ToSingle(raw, 0)), BitConverter.ToDouble(raw, 0))
                    Case &H6E
                        If length = 4 Then Return BitConverter.ToInt32(raw, 0) / 10000D
                        Return ((CLng(BitConverter.ToInt32(raw, 0)) << 32) Or BitConverter.ToUInt32(raw, 4)) / 10000D
                    Case &H6F
                        If length = 4 Then Return New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(raw, 0)).AddMinutes(BitConverter.ToUInt16(raw, 2))
                        Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(raw, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(raw, 4) / 0.3))
                    Case Else : Return New Guid(raw)
                End Select
            Case &H6A, &H6C ' DECIMALN NUMERICN
                [Byte]() : [Byte]()
                Dim scale = [Byte]()
                Dim length = [Byte]()
                If length = 0 Then Return DBNull.Value
                Dim sign = [Byte]()
                Dim raw = Bytes(length - 1)
                Dim parts(3) As Integer
                For i = 0 To Math.Min(raw.Length, 12) - 1
                    parts(i \ 4) = parts(i \ 4) Or (CInt(raw(i)) << (8 * (i Mod 4)))
                Next
                Return New Decimal(parts(0), parts(1), parts(2), sign = 0, CByte(scale))
            Case &H28, &H29, &H2A, &H2B ' DATEN TIMEN DATETIME2N DATETIMEOFFSETN
                Dim scale = If(type = &H28, 0, [Byte]())
                Dim length = [Byte]()
                If length = 0 Then Return DBNull.Value
                Dim raw = Bytes(length)
                Dim timeLength = If(type = &H28, 0, If(scale <= 2, 3, If(scale <= 4, 4, 5)))
                Dim time = New TimeSpan(CLng(Unsigned(raw.Take(timeLength).ToArray()) * Math.Pow(10, 7 - scale)))
                If type = &H29 Then Return time
                Dim days = Unsigned(raw.Skip(timeLength).Take(3).ToArray())
                Return New Date(1, 1, 1).AddDays(days).Add(time)
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD ' NVARCHAR NCHAR VARCHAR CHAR VARBINARY BINARY
                Dim maxLength = Word()
                Dim text = type <> &HA5 AndAlso type <> &HAD
                If text Then Bytes(5)
                Dim raw As Byte()
                If maxLength = &HFFFF Then
                    raw = Plp()
                Else
                    Dim length = Word()
                    raw = If(length = &HFFFF, Nothing, Bytes(length))
                End If
                If raw Is Nothing Then Return DBNull.Value
                If Not text Then Return raw
                If type = &HE7 OrElse type = &HEF Then Return Encoding.Unicode.GetString(raw)
                Return Encoding.GetEncoding(28591).GetString(raw)
            Case &H22, &H23, &H63 ' IMAGE TEXT NTEXT
                Bytes(4)
                If type <> &H22 Then Bytes(5)
                Dim length = BitConverter.ToInt32(Bytes(4), 0)
                If length = -1 Then Return DBNull.Value
                Dim raw = Bytes(length)
                If type = &H22 Then Return raw
                Return If(type = &H63, Encoding.Unicode.GetString(raw), Encoding.GetEncoding(28591).GetString(raw))
            Case &HF1 ' XML
                If [Byte]() <> 0 Then Chars([Byte]()) : Chars([Byte]()) : Chars(Word())
                Dim raw = Plp()
                Return If(raw Is Nothing, DBNull.Value, CObj(Encoding.Unicode.GetString(raw)))
            Case Else
                Throw New NotSupportedException("TDS parameter type " & type)
        End Select
    End Function
End Class
