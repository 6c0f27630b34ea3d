Imports System.Data.SqlClient

' DatabaseHelper members that only the job modules call.
Partial Module DatabaseHelper
    Public Enum SyncMode
        Full
        FullCatalog
        Changed
        SingleItem
    End Enum

    ' Separator of grid item keys (item, then its two or three segments: "SHIRT-RED-XL") and of
    ' the variant SKUs built from an item and its variants.
    Public cgk As String = "-"
    Public gsComma As String = ","

    ' Read by the jobs and assigned nowhere in the part: the host platform ("WIN" skips the
    ' Magento lock file), the run mode of the invoice export and the customer-number mode.
    Public Platform As String
    Public RunMode As String
    Public che As String

    Public ReadOnly Property KeySeparator As String
        Get
            Return cgk
        End Get
    End Property

    Public ReadOnly Property Separator As String
        Get
            Return cgk
        End Get
    End Property

    ' The loyalty cache under the names the loyalty jobs use.
    Public ReadOnly Property ItemCache As CacheItem
        Get
            Return CachedItems
        End Get
    End Property

    Public ReadOnly Property cgo As CacheItem
        Get
            Return CachedItems
        End Get
    End Property

    Public Function CreateTrackingId() As Guid
        Return Guid.NewGuid()
    End Function

    ' Keeps the printable ASCII characters of a product text (space to tilde).
    Public Function FilterPrintableChars(ByVal text As String) As String
        If text Is Nothing Then Return Nothing
        Dim kept As New System.Text.StringBuilder()
        For Each ch As Char In text
            If AscW(ch) >= 32 And AscW(ch) <= 126 Then kept.Append(ch)
        Next
        Return kept.ToString()
    End Function

    ' Checks a lookup up to three times, a second apart, because a failed query also reads False.
    Private Function WithRetry(ByVal check As Func(Of String, Boolean), ByVal key As String) As Boolean
        For attempt As Integer = 1 To 3
            If check(key) Then Return True
            If attempt < 3 Then Threading.Thread.Sleep(1000)
        Next
        Return False
    End Function

    Public Function HasRecordWithRetry(ByVal key As String) As Boolean
        Return WithRetry(AddressOf HasRecord, key)
    End Function

    Public Function HasEntryWithRetry(ByVal key As String) As Boolean
        Return WithRetry(AddressOf RecordExists2, key)
    End Function

    Public Sub UpsertRecord(ByVal key As String, ByVal value As String)
        LogKeyedEvent(key, value)
    End Sub

    Public Function LoadReportDataSet(ByVal productCode As String, ByVal accountCode As String) As DataSet
        Return GetDataSet(productCode)
    End Function

    Public Function GetNameByCode(ByVal itemCode As String) As String
        Return GetScalarString(itemCode, "DESCR")
    End Function

    Public Function GetTitleByCode(ByVal itemCode As String) As String
        Return GetScalarString(itemCode, "LONG_DESCR")
    End Function

    Public Function GetAliasByCode(ByVal code As String) As String
        Return GetScalarString(code, "ALIAS")
    End Function

    Public Sub ExecutePrimaryProcedure(ByVal instanceOnly As Object)
        ExecuteProcedure("ProductSync", 0, CStr(instanceOnly), False)
    End Sub

    Public Sub ExecuteSecondaryProcedure(ByVal itemKey As String)
        ExecuteProcedureAudited("ProductSync", 0, itemKey, False)
    End Sub

    ' One value of a parameterized query; Nothing when there is no row or the query fails.
    Private Function JobScalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Dim connection As New SqlConnection(BuildConnectionString())
        Dim command As New SqlCommand(sql, connection)
        For index As Integer = 0 To values.Length - 1
            command.Parameters.AddWithValue("@p" & index, If(values(index), DBNull.Value))
        Next
        Try
            connection.Open()
            Dim value As Object = command.ExecuteScalar()
            If IsDBNull(value) Then Return Nothing
            Return value
        Catch ex As Exception
            Return Nothing
        Finally
            connection.Close()
        End Try
    End Function

    Private Function JobCount(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Dim value As Object = JobScalar(sql, values)
        If value Is Nothing Then Return 0
        Return CInt(value)
    End Function

    ' The web orders already imported (table WebOrders: TransactionId, Reference).
    Public Function HasMatchingRecord(ByVal transactionId As String, ByVal reference As String) As Boolean
        Return JobCount("SELECT COUNT(*) FROM [dbo].[WebOrders] WHERE [TransactionId] = @p0 AND [Reference] = @p1", transactionId, reference) > 0
    End Function

    ' Files an order whose card data could not be read, so later runs pass it over.
    Public Function RunTwoParamScalar(ByVal transactionId As String, ByVal reference As String) As Object
        Return JobScalar("INSERT INTO [dbo].[WebOrders] ([TransactionId], [Reference]) VALUES (@p0, @p1)", transactionId, reference)
    End Function

    Public Function HasPositiveCount(ByVal location As String) As Boolean
        Return JobCount("SELECT COUNT(*) FROM [dbo].[IM_LOC] WHERE [LOC_ID] = @p0", location) > 0
    End Function

    Public Function HasRowsForKey(ByVal account As String) As Boolean
        Return JobCount("SELECT COUNT(*) FROM [dbo].[GL_ACCT] WHERE [ACCT_NO] = @p0", account) > 0
    End Function

    Public Function IsRecordApproved(ByVal paymentCode As String) As Boolean
        Return JobCount("SELECT COUNT(*) FROM [dbo].[PAY_COD] WHERE [PAY_COD] = @p0", paymentCode) > 0
    End Function

    Public Function IsRecordLocked(ByVal customerId As String) As Boolean
        Return JobCount("SELECT COUNT(*) FROM [dbo].[AR_CUST] WHERE [CUST_NO] = @p0 AND [IS_LOCKED] = 'Y'", customerId) > 0
    End Function

    ' The customer number on file for a phone number, or Nothing.
    Public Function LookupStringValue(ByVal phone As String) As String
        Dim value As Object = JobScalar("SELECT TOP 1 [CUST_NO] FROM [dbo].[AR_CUST] WHERE [PHONE_1] = @p0", phone)
        If value Is Nothing Then Return Nothing
        Return value.ToString()
    End Function

    ' A customer whose status is to stand as the bill name, and that status text.
    Public Function CheckResultIsYes(ByVal customerId As String) As Boolean
        Return UCase(CStr(JobScalar("SELECT [STAT_AS_NAM] FROM [dbo].[AR_CUST] WHERE [CUST_NO] = @p0", customerId))) = "Y"
    End Function

    Public Function GetStatusText(ByVal customerId As String) As String
        Return CStr(JobScalar("SELECT [STAT_TXT] FROM [dbo].[AR_CUST] WHERE [CUST_NO] = @p0", customerId))
    End Function

    ' The number of price overrides an item holds after a price pass.
    Public Function ReadIntegerValue(ByVal itemNumber As String) As Integer
        Return JobCount("SELECT COUNT(*) FROM [dbo].[PriceOverrides] WHERE [ItemNumber] = @p0", itemNumber)
    End Function

    Private Sub LogItemCount(ByVal what As String, ByVal sql As String)
        Dim logger As New ActivityLogger()
        Dim entry As New ActivityLogger.LogEntry()
        entry.SetTime(Now)
        entry.SetLevel(LogLevel.INFORMATIONAL)
        entry.SetMessage(what & JobCount(sql).ToString())
        logger.WriteEntry(entry)
    End Sub

    Public Sub LogPendingCount()
        LogItemCount("Products to send: ", "SELECT COUNT(*) FROM [dbo].[IM_ITEM]")
    End Sub

    Public Sub LogActiveCount()
        LogItemCount("Active products: ", "SELECT COUNT(*) FROM [dbo].[IM_ITEM] WHERE [STAT] = 'A'")
    End Sub
End Module
