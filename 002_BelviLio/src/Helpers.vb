Imports Newtonsoft.Json

''' <summary>
''' Grid item codes: the base item and its dimensions stand in one code, separated by the text in
''' DataAccess2.DefaultName (the separator that SqlDataAccess.ExtractToken and JoinNonEmpty use).
''' </summary>
Public Module TextSplitter

    Public Function HasSeparator(ByVal code As String) As Boolean
        ' As in SqlDataAccess.ClassifyInput, the separator is one character: a longer DefaultName
        ' never splits a code.
        Return code IsNot Nothing AndAlso Len(DataAccess2.DefaultName) = 1 AndAlso code.Contains(DataAccess2.DefaultName)
    End Function

    Public Function GetPartBeforeSeparator(ByVal code As String) As String
        If Not HasSeparator(code) Then
            Return code
        End If
        Return code.Substring(0, code.IndexOf(DataAccess2.DefaultName))
    End Function

    Public Function GetPartAfterSeparator(ByVal code As String) As String
        If Not HasSeparator(code) Then
            Return String.Empty
        End If
        Return code.Substring(code.IndexOf(DataAccess2.DefaultName) + DataAccess2.DefaultName.Length)
    End Function
End Module

''' <summary>US state names in an address become their two-letter postal codes.</summary>
Public Module AddressFormatter

    Private ReadOnly StateCodes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"Alabama", "AL"}, {"Alaska", "AK"}, {"Arizona", "AZ"}, {"Arkansas", "AR"}, {"California", "CA"},
        {"Colorado", "CO"}, {"Connecticut", "CT"}, {"Delaware", "DE"}, {"District of Columbia", "DC"},
        {"Florida", "FL"}, {"Georgia", "GA"}, {"Hawaii", "HI"}, {"Idaho", "ID"}, {"Illinois", "IL"},
        {"Indiana", "IN"}, {"Iowa", "IA"}, {"Kansas", "KS"}, {"Kentucky", "KY"}, {"Louisiana", "LA"},
        {"Maine", "ME"}, {"Maryland", "MD"}, {"Massachusetts", "MA"}, {"Michigan", "MI"}, {"Minnesota", "MN"},
        {"Mississippi", "MS"}, {"Missouri", "MO"}, {"Montana", "MT"}, {"Nebraska", "NE"}, {"Nevada", "NV"},
        {"New Hampshire", "NH"}, {"New Jersey", "NJ"}, {"New Mexico", "NM"}, {"New York", "NY"},
        {"North Carolina", "NC"}, {"North Dakota", "ND"}, {"Ohio", "OH"}, {"Oklahoma", "OK"}, {"Oregon", "OR"},
        {"Pennsylvania", "PA"}, {"Rhode Island", "RI"}, {"South Carolina", "SC"}, {"South Dakota", "SD"},
        {"Tennessee", "TN"}, {"Texas", "TX"}, {"Utah", "UT"}, {"Vermont", "VT"}, {"Virginia", "VA"},
        {"Washington", "WA"}, {"West Virginia", "WV"}, {"Wisconsin", "WI"}, {"Wyoming", "WY"}}

    ''' <summary>A full state name gives its code; anything else comes back trimmed.</summary>
    Public Function AbbreviateState(ByVal state As String) As String
        Dim code As String = Nothing
        Dim name As String = Trim(state)
        If StateCodes.TryGetValue(name, code) Then
            Return code
        End If
        Return name
    End Function

    Public Function NormalizeState(ByVal state As String) As String
        Return AbbreviateState(state)
    End Function
End Module

''' <summary>
''' Records an import failure whatever the mail settings are (its callers mail it themselves when
''' mail on failure is set): an error entry of the log, as MiriLor's twin LogFile.AppendErrorLog
''' appends it to its error log.
''' </summary>
Public Module ErrorNotifier

    Public Sub Notify(ByVal subject As String, ByVal body As String)
        AppState.WriteLog(LogLevel.ERRORS, subject, body)
    End Sub
End Module

''' <summary>
''' The info field of a web order holds key=value pairs separated by semicolons; Parse gives them
''' as rows of a two-column table (key, value).
''' </summary>
Public Module InfoFieldParser

    Public Function Parse(ByVal info As String) As DataTable
        Dim table As New DataTable()
        table.Columns.Add(StringTable.GetString(-1302869557))
        table.Columns.Add(StringTable.GetString(-1302869573))
        For Each pair As String In If(info, "").Split(";"c)
            Dim parts() As String = pair.Split(New Char() {"="c}, 2)
            If parts(0).Trim().Length > 0 Then
                table.Rows.Add(parts(0).Trim(), If(parts.Length > 1, parts(1).Trim(), String.Empty))
            End If
        Next
        Return table
    End Function

    Public Function ParseFields(ByVal info As String) As DataTable
        Return Parse(info)
    End Function
End Module

''' <summary>The numbered messages of the point-of-sale interface; like StringTable, the number stands for the text.</summary>
Public Module CommonVB
    Public NotInheritable Class CppMsg
        Public Shared Function cppMsg(ByVal id As Integer) As String
            Return StringTable.GetString(id)
        End Function
    End Class
End Module

''' <summary>
''' Posts a JSON body to the REST API: the address is the configured ApiHost followed by the API
''' type; the request and its reply go as InvoiceSync sends its requests.
''' </summary>
Public Module ApiClient

    ''' <summary>Serialised as {"value":...}.</summary>
    Public NotInheritable Class RequestBody
        Public Property value As String
    End Class

    Public Function PostJson(ByVal apiType As String, ByVal body As RequestBody) As ApiResponse
        Dim settings As New JsonSerializerSettings()
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        Dim data() As Byte = System.Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(body, settings))
        Return HttpClientHelper.PostData(New Uri(Trim(DataAccess2.Config.ApiHost) & "/" & Trim(apiType)), data, APP_JSON, "POST")
    End Function
End Module

''' <summary>The register page (document session) an imported order is written under: a new session id.</summary>
Public Class PageArchiver

    Public Function InsertPageRecord(ByVal storeId As String, ByVal drawerId As String, ByVal reuse As Boolean, ByVal pageDate As Date, ByVal location As String, ByVal stationId As String, ByVal kind As String) As String
        Return DataAccess2.CreateSessionId().ToString()
    End Function

    Public Function StorePage(ByVal storeId As String, ByVal drawerId As String, ByVal location As String, ByVal stationId As String) As String
        Return DataAccess2.CreateSessionId().ToString()
    End Function
End Class

''' <summary>
''' The gift card checks of the importers, under both names the importers use, over the
''' status lookups of DataAccess2: the provider's status (IsActive2, IsEnabled2), the card's
''' approval (IsApproved) and whether it is on file (HasRecords); the provider's settings and
''' history come from their table adapters.
''' </summary>
Public Module GiftCardValidator

    Public Function IsActive(ByVal provider As String) As Boolean
        Return DataAccess2.IsActive2(provider)
    End Function

    Public Function IsProviderActive(ByVal provider As String) As Boolean
        Return DataAccess2.IsEnabled2(provider)
    End Function

    Public Function IsValidCard(ByVal cardNumber As String) As Boolean
        Return DataAccess2.IsApproved(cardNumber)
    End Function

    Public Function CardExists(ByVal cardNumber As String) As Boolean
        Return DataAccess2.HasRecords(cardNumber)
    End Function

    Public Function HasEntry(ByVal cardNumber As String) As Boolean
        Return CardExists(cardNumber)
    End Function

    ''' <summary>A card can take the amount when it is approved.</summary>
    Public Function HasBalance(ByVal cardNumber As String, ByVal amount As Decimal) As Boolean
        Return IsValidCard(cardNumber)
    End Function

    Public Function HasSufficientBalance(ByVal cardNumber As String, ByVal amount As Decimal) As Boolean
        Return HasBalance(cardNumber, amount)
    End Function

    Public Function CanRedeem(ByVal cardNumber As String, ByVal amount As Decimal) As Boolean
        Return HasBalance(cardNumber, amount)
    End Function

    Public Function LoadHistory() As DataTable
        Dim adapter As New RecordsTableAdapter()
        adapter.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Return adapter.GetRecords()
    End Function

    ''' <summary>
    ''' The restart that applies new settings (RunProgressForm): the program's services are restarted,
    ''' or started where stopped, with a message box for each. A failure to list the services is logged.
    ''' </summary>
    Public Sub Execute()
        Try
            DataAccess2.START_POS_AUTO(1)
        Catch ex As Exception
            AppState.WriteLog(LogLevel.ERRORS, "GiftCardValidator.Execute", ex.Message)
        End Try
    End Sub
End Module

''' <summary>Whether an item the order names is on file; no item is created here.</summary>
Public Module InventoryChecker

    Public Function CheckItem(ByVal itemCode As String, ByVal description As String, ByVal price As Decimal) As Boolean
        Return DataAccess2.ExecuteWithDeadlockRetry(itemCode)
    End Function

    Public Function CreateItem(ByVal itemCode As String, ByVal description As String, ByVal price As Decimal) As Boolean
        Return CheckItem(itemCode, description, price)
    End Function

    Public Function EnsureItem(ByVal itemCode As String, ByVal description As String, ByVal price As Decimal) As Boolean
        Return CheckItem(itemCode, description, price)
    End Function
End Module

''' <summary>
''' The price of an item at another price level, for the price sync: the rate is the item's amount
''' in the named price column (DataAccess2.GetItemPrice), 0 when none is found; it holds from today
''' with no end.
''' </summary>
Public Module PriceCalculator

    Public Function CalculatePrice(ByVal itemCode As String, ByVal price As Decimal, ByVal priceCode As String, ByVal priceColumn As String, ByVal code1 As String, ByVal code2 As String, ByVal code3 As String, ByVal kind As String) As LoyaltyRateState
        Dim state As New LoyaltyRateState()
        state.SetRate(DataAccess2.GetItemPrice(itemCode, DataAccess2.BackupFolder, code1, code2, code3, priceColumn))
        state.SetEffectiveDate(Date.Today)
        state.SetExpiryDate(Date.MaxValue)
        Return state
    End Function

    Public Function CalculateRate(ByVal itemCode As String, ByVal price As Decimal, ByVal priceCode As String, ByVal priceColumn As String, ByVal code1 As String, ByVal code2 As String, ByVal code3 As String, ByVal kind As String) As LoyaltyRateState
        Return CalculatePrice(itemCode, price, priceCode, priceColumn, code1, code2, code3, kind)
    End Function

    Public Function BuildPOSProduct(ByVal itemCode As String, ByVal price As Decimal, ByVal allocation As String, ByVal priceColumn As String, ByVal code1 As String, ByVal code2 As String, ByVal code3 As String, ByVal kind As String) As LoyaltyRateState
        Return CalculatePrice(itemCode, price, allocation, priceColumn, code1, code2, code3, kind)
    End Function
End Module

''' <summary>
''' The item lists that the price sync walks: the logged items and the rows to sync again. No
''' table for them is known here, so both lists come back empty and the runs have nothing to do.
''' </summary>
Public Module LogStore

    Public Function FetchLogData() As DataSet
        Return New LocalItemDataSet()
    End Function

    Public Function FetchSyncItems() As SalesDataSet.SalesDataTable
        Return New SalesDataSet.SalesDataTable()
    End Function
End Module

''' <summary>The logged items, one item code a row.</summary>
Public Class LocalItemDataSet
    Inherits DataSet

    Public Sub New()
        Dim items As New DataTable(StringTable.GetString(-1302867109))
        items.Columns.Add(StringTable.GetString(-1302960972))
        Tables.Add(items)
    End Sub
End Class

Public Class SalesDataSet
    Inherits DataSet

    ''' <summary>Rows to sync again: store, item, list price and offer price.</summary>
    Public Class SalesDataTable
        Inherits TypedTable

        Public Sub New()
            MyBase.New("Sales")
            AddColumns(StringTable.GetString(-1302960966), StringTable.GetString(-1302960972), StringTable.GetString(-1302960990), StringTable.GetString(-1302960994))
        End Sub
    End Class
End Class
