''' <summary>
''' Copies customer rows from a SQL Server query to CustomerSync2, then records each customer's
''' outcome with the marker procedures at the end of the module. SyncCustomers and
''' SyncRecentCustomers each open one connection and read rows with a data reader. For each row they
''' build a Customer2 holding one Address and a CustomerAttributes, post it with
''' CustomerSync2.PostCustomerLogged, and send a LoyaltyStore.CodeValue with
''' CustomerSync2.SubmitPayload. When both replies carry the expected status, they call
''' MarkCustomerSynced, MarkCustomerDisabled or MarkCustomerFailed. RunStartupSync runs the two
''' passes in that order, guarded by a marker file that DeleteSyncFile removes. The helper queries
''' each open their own connection, run one scalar command, and on any exception log through Logger
''' and return a neutral value instead of rethrowing.
''' </summary>
Module IntegrationSync
    ''' <summary>
    ''' Full pass over the query's rows. A row is posted when CountPendingEntries returns 1 for its
    ''' email, or when its sequence column differs from the id GetCustomerIdByEmail returns.
    ''' Otherwise a count above 1 is logged as an error, and any other row is skipped without a log.
    ''' The whole loop sits inside one Try, so an exception from any single row ends the pass after
    ''' one CRITICAL log. That row can be a DBNull in a numeric column, a thrown post or a Nothing
    ''' reply.
    ''' </summary>
    Public Sub SyncCustomers()
        ' Overwritten for every row before it is compared, so no value carries from one row to the
        ' next.
        Dim idCustomer As Long = 0
        ' The source and target database names are concatenated into the SQL text rather than
        ' passed as parameters, so they must be valid as written inside the statement.
        Dim NombreSql As String = StringTable.GetString(-1303108449) & DataAccess2.Config.GetSourceDatabase() & StringTable.GetString(-1302880049) & DataAccess2.Config.GetTargetDatabase() & StringTable.GetString(-1303102924)
        Dim cn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        cmd.Connection = cn
        cmd.CommandText = NombreSql
        ' One Logger and one LogEntry serve the whole pass; time, level and message are set again
        ' before each Log call, while the value set just below is not set again inside the loop.
        Dim ActualData As New Logger
        Dim entry As New Logger.LogEntry
        entry.SetValue(Now)
        entry.SetValue(StringTable.GetString(-1303103128))
        Try
            Dim newCustomer As CustomerModels.Customer2
            Dim newAddress As CustomerModels.Address
            Dim newAttributes As CustomerModels.CustomerAttributes
            Dim infoCus As ApiResponse
            ' Opening inside the Try sends a failed open to the CRITICAL log in the Catch instead
            ' of out of the method.
            cn.Open()
            dr = cmd.ExecuteReader
            With dr
                ' These locals outlive each iteration, but every one of them is reassigned from
                ' the current row before it is read.
                Dim ActualInvoiceId As String = String.Empty
                Dim ConsecutivoDocumento As Long = 0
                Dim emailCustomer As String = String.Empty
                Dim TipoDocumento As Integer
                Dim valuewh As String
                Dim valuewhWithTax As Decimal
                Dim actualTaxValue As Decimal
                Dim existAccountPay As Integer
                Dim valueTax As Integer

                While .Read
                    newCustomer = New CustomerModels.Customer2
                    newAddress = New CustomerModels.Address
                    newAttributes = New CustomerModels.CustomerAttributes
                    ActualInvoiceId = dr(StringTable.GetString(-1302926691)).ToString
                    ' CType to Long throws on DBNull or non-numeric text, which jumps to the outer
                    ' Catch and stops the remaining rows.
                    ConsecutivoDocumento = CType(dr(StringTable.GetString(-1302958386)), Long)
                    emailCustomer = dr(StringTable.GetString(-1302980924)).ToString
                    ' The count returned for this email decides the branch below: 1 posts the row,
                    ' above 1 logs it as an error.
                    TipoDocumento = CustomerSync2.CountPendingEntries(emailCustomer)
                    ' Both lookups pass the row's id and run before the post, so they describe the
                    ' stored state before this row is processed; each returns 0 when its query
                    ' fails.
                    existAccountPay = GetCustomerCountByEmail(ActualInvoiceId)
                    idCustomer = GetCustomerIdByEmail(ActualInvoiceId)
                    valuewh = dr(StringTable.GetString(-1302986617)).ToString
                    valueTax = CType(dr(StringTable.GetString(-1302933438)), Integer)
                    actualTaxValue = CustomerSync2.GetBalance(valuewh)
                    ' Integer times Decimal gives a Decimal, for example 3 × 12.3456 = 37.0368,
                    ' which is rounded to two places when the amount is sent.
                    valuewhWithTax = valueTax * actualTaxValue

                    ' Example: count 0, sequence 15, stored id 15 matches neither branch, so
                    ' nothing happens. Count 0, sequence 15, stored id 0 (no row or failed lookup)
                    ' posts. Count 2 with equal ids logs an error.
                    If TipoDocumento = 1 Or ConsecutivoDocumento <> idCustomer Then
                        newCustomer.Id = ActualInvoiceId
                        newCustomer.email = dr(StringTable.GetString(-1302980924)).ToString
                        ' Trim is used only for the test, so a non-blank name is stored with its
                        ' original spaces; a blank or whitespace-only name gets the table text
                        ' instead.
                        If (Len(Trim(dr(StringTable.GetString(-1302926671)).ToString))) > 0 Then
                            newCustomer.first_name = dr(StringTable.GetString(-1302926671)).ToString
                        Else
                            newCustomer.first_name = StringTable.GetString(-1303103146)
                        End If
                        If (Len(Trim(dr(StringTable.GetString(-1302926673)).ToString))) > 0 Then
                            newCustomer.last_name = dr(StringTable.GetString(-1302926673)).ToString
                        Else
                            newCustomer.last_name = StringTable.GetString(-1303103146)
                        End If
                        newAddress.first_name = newCustomer.first_name
                        newAddress.last_name = newCustomer.last_name
                        newAddress.email = newCustomer.email
                        newAddress.country = dr(StringTable.GetString(-1302931258)).ToString
                        newAddress.state = dr(StringTable.GetString(-1302931236)).ToString
                        newAddress.City = dr(StringTable.GetString(-1302931229)).ToString
                        newAddress.postcode = dr(StringTable.GetString(-1302931256)).ToString
                        newAddress.telephone = dr(StringTable.GetString(-1302931278)).ToString
                        newAddress.company = String.Empty
                        ' A VB array bound is the upper index, so New String(2) {} holds three
                        ' slots, 0 to 2, one per street column.
                        newAddress.street = New String(2) {}
                        newAddress.street(0) = dr(StringTable.GetString(-1302931446)).ToString
                        newAddress.street(1) = dr(StringTable.GetString(-1302931207)).ToString
                        newAddress.street(2) = dr(StringTable.GetString(-1302931212)).ToString
                        newAddress.street = newAddress.street
                        ' Bound 0 gives a one-element array, so each customer carries exactly this
                        ' one address.
                        newCustomer.addresses = New CustomerModels.Address(0) {}
                        newCustomer.addresses(0) = newAddress
                        ' credit_limit comes from one of three sources: fixed text, the limit
                        ' column, or other fixed text, chosen by the two column tests; if the
                        ' first column matches neither value, credit_limit stays unset.
                        If dr(StringTable.GetString(-1302986600)).ToString = StringTable.GetString(-1302960420) Then
                            If dr(StringTable.GetString(-1302984884)).ToString = StringTable.GetString(-1302986592) Then
                                newAttributes.credit_limit = StringTable.GetString(-1302878313)
                            Else
                                newAttributes.credit_limit = dr(StringTable.GetString(-1302929366)).ToString
                            End If
                        ElseIf dr(StringTable.GetString(-1302986600)).ToString = StringTable.GetString(-1302964704) Then
                            newAttributes.credit_limit = StringTable.GetString(-1302975834)
                        End If
                        newAttributes.is_enabled = dr(StringTable.GetString(-1302929322)).ToString
                        newAttributes.balance = dr(StringTable.GetString(-1302929520)).ToString
                        ' Val reads the leading number of each string with a period as decimal
                        ' point and gives 0 when there is none; "5000" minus "1200.50" yields
                        ' "3799.5".
                        newAttributes.credit_avaliable = (Val(newAttributes.credit_limit) - Val(newAttributes.balance)).ToString
                        newAttributes.prof_cod_1 = dr(StringTable.GetString(-1302985137)).ToString
                        newAttributes.prof_cod_2 = dr(StringTable.GetString(-1302985154)).ToString
                        newAttributes.prof_cod_3 = dr(StringTable.GetString(-1302985183)).ToString
                        newAttributes.prof_cod_4 = dr(StringTable.GetString(-1302985200)).ToString
                        newAttributes.prof_cod_5 = dr(StringTable.GetString(-1302985213)).ToString
                        newAttributes.Name = dr(StringTable.GetString(-1302934474)).ToString
                        newAttributes.terms_cod = dr(StringTable.GetString(-1302984784)).ToString
                        newAttributes.SalesRep = dr(StringTable.GetString(-1302986615)).ToString
                        newAttributes.categ_cod = dr(StringTable.GetString(-1302984725)).ToString
                        newCustomer.attributes = newAttributes
                        ' The reply is used directly, so a thrown exception or a Nothing reply
                        ' ends the whole pass through the outer Catch.
                        infoCus = CustomerSync2.PostCustomerLogged(newCustomer)
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.EVENTS)
                        entry.SetMessage(StringTable.GetString(-1302878596) & newCustomer.Id & StringTable.GetString(-1302981299) & infoCus.status & StringTable.GetString(-1302978600) & infoCus.message)
                        ActualData.Log(entry)
                        Dim AccountToPay As New LoyaltyStore.CodeValue
                        AccountToPay.Key = valuewh
                        ' Math.Round on a Decimal rounds midpoints to even: 2.125 becomes 2.12 and
                        ' 2.135 becomes 2.14.
                        AccountToPay.value = Math.Round(valuewhWithTax, 2)
                        Dim infoWh As LoyaltyStore.ProgramResponse
                        infoWh = CustomerSync2.SubmitPayload(AccountToPay, emailCustomer)
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.EVENTS)
                        entry.SetMessage(StringTable.GetString(-1302878596) & newCustomer.Id & StringTable.GetString(-1303103164) & emailCustomer & StringTable.GetString(-1303103179) & AccountToPay.value.ToString & StringTable.GetString(-1302981299) & infoWh.status & StringTable.GetString(-1302981299) & infoWh.message)
                        ActualData.Log(entry)
                        ' Markers are written only when both replies have the same expected
                        ' status; if either differs, only the two log entries above record this
                        ' row. And evaluates both comparisons.
                        If infoCus.status = StringTable.GetString(-1302980951) And infoWh.status = StringTable.GetString(-1302980951) Then
                            ' A count of 0, which includes a failed lookup, marks the row synced
                            ' with its sequence. A non-zero count marks it disabled when
                            ' is_enabled matches the table value, and failed otherwise.
                            If existAccountPay = 0 Then
                                MarkCustomerSynced(ActualInvoiceId, ConsecutivoDocumento)
                            ElseIf newAttributes.is_enabled = StringTable.GetString(-1302981981) Then
                                MarkCustomerDisabled(ActualInvoiceId)
                            Else
                                MarkCustomerFailed(ActualInvoiceId, ConsecutivoDocumento)
                            End If
                        End If
                    ElseIf TipoDocumento > 1 Then
                        ' Reached only when the count is above 1 and the sequence equals the
                        ' stored id; the row is logged and not posted.
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.ERRORS)
                        entry.SetMessage(StringTable.GetString(-1302878596) & ActualInvoiceId & StringTable.GetString(-1302878612) & emailCustomer & StringTable.GetString(-1302878637))
                        ActualData.Log(entry)
                    End If
                End While
            End With
            cn.Close()
        Catch ex As Exception
            ' SqlConnection.Close does not throw on a connection that is already closed or never
            ' opened, so this is safe whether or not Open succeeded.
            cn.Close()
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            ActualData.Log(entry)
        End Try
    End Sub

    ''' <summary>
    ''' Second pass over a query filtered by the configured sync start date. A row is posted only
    ''' when the count is exactly 1 and the email passes IsValidEmail. A blank first name blocks the
    ''' post instead of getting fallback text. The post and the submit each have their own Try, so
    ''' one failing customer is logged and the loop goes on. Reader and conversion errors still end
    ''' the pass through the outer Catch.
    ''' </summary>
    Public Sub SyncRecentCustomers()
        ' ToShortDateString formats with the current culture's short date pattern, so the date
        ' text in the query depends on the machine's regional settings.
        Dim NombreSql As String = StringTable.GetString(-1303103198) & DataAccess2.Config.GetSourceDatabase() & StringTable.GetString(-1303103271) & DataAccess2.Config.GetSyncStartDate().ToShortDateString & StringTable.GetString(-1303103335) & DataAccess2.Config.GetTargetDatabase() & StringTable.GetString(-1303101655)
        Dim cn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cmd As New SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        cmd.Connection = cn
        cmd.CommandText = NombreSql
        Dim ActualData As New Logger
        Dim entry As New Logger.LogEntry
        entry.SetValue(Now)
        entry.SetValue(StringTable.GetString(-1303101674))
        Try
            Dim newCustomer As CustomerModels.Customer2
            Dim AddressOfCustomer As CustomerModels.Address
            Dim AttributesOfCustomer As CustomerModels.CustomerAttributes
            cn.Open()
            dr = cmd.ExecuteReader
            With dr
                Dim ActualInvoiceId As String = String.Empty
                Dim ConsecutivoDocumento As Long = 0
                Dim emailcustomer As String = String.Empty
                Dim TipoDocumento As Integer
                Dim Valuewh As String
                Dim valuewhWithTax As Decimal
                Dim actualTaxValue As Decimal
                Dim valueTax As Integer

                Dim existAccountPay As Integer

                While .Read
                    newCustomer = New CustomerModels.Customer2
                    AddressOfCustomer = New CustomerModels.Address
                    AttributesOfCustomer = New CustomerModels.CustomerAttributes
                    ActualInvoiceId = dr(StringTable.GetString(-1302926691)).ToString
                    ConsecutivoDocumento = CType(dr(StringTable.GetString(-1302958386)), Long)
                    emailcustomer = dr(StringTable.GetString(-1302980924)).ToString
                    TipoDocumento = CustomerSync2.CountPendingEntries(emailcustomer)
                    Valuewh = dr(StringTable.GetString(-1302986617)).ToString
                    valueTax = CType(dr(StringTable.GetString(-1302933438)), Integer)
                    actualTaxValue = CustomerSync2.GetBalance(Valuewh)
                    valuewhWithTax = valueTax * actualTaxValue

                    ' As in the full pass, the count is read before the post, so it reflects the
                    ' state before this row.
                    existAccountPay = GetCustomerCountByEmail(ActualInvoiceId)
                    GetCustomerIdByEmail(ActualInvoiceId)

                    ' And evaluates IsValidEmail even when the count is not 1. Count 1 with an
                    ' invalid email falls to the invalid-email log below. Count 0 with a valid
                    ' email logs nothing.
                    If TipoDocumento = 1 And DataAccess2.IsValidEmail(emailcustomer) Then

                        newCustomer.Id = ActualInvoiceId
                        newCustomer.email = dr(StringTable.GetString(-1302980924)).ToString
                        ' Names are copied unchanged; blank names are caught by the first-name
                        ' check before posting.
                        newCustomer.first_name = dr(StringTable.GetString(-1302926671)).ToString
                        newCustomer.last_name = dr(StringTable.GetString(-1302926673)).ToString
                        AddressOfCustomer.first_name = newCustomer.first_name
                        AddressOfCustomer.last_name = newCustomer.last_name
                        AddressOfCustomer.email = newCustomer.email
                        AddressOfCustomer.country = dr(StringTable.GetString(-1302931258)).ToString
                        AddressOfCustomer.state = dr(StringTable.GetString(-1302931236)).ToString
                        AddressOfCustomer.City = dr(StringTable.GetString(-1302931229)).ToString
                        AddressOfCustomer.postcode = dr(StringTable.GetString(-1302931256)).ToString
                        AddressOfCustomer.telephone = dr(StringTable.GetString(-1302931278)).ToString
                        AddressOfCustomer.company = String.Empty
                        AddressOfCustomer.street = New String(2) {}
                        AddressOfCustomer.street(0) = dr(StringTable.GetString(-1302931446)).ToString
                        AddressOfCustomer.street(1) = dr(StringTable.GetString(-1302931207)).ToString
                        AddressOfCustomer.street(2) = dr(StringTable.GetString(-1302931212)).ToString
                        AddressOfCustomer.street = AddressOfCustomer.street
                        newCustomer.addresses = New CustomerModels.Address(0) {}
                        newCustomer.addresses(0) = AddressOfCustomer

                        If dr(StringTable.GetString(-1302986600)).ToString = StringTable.GetString(-1302960420) Then
                            If dr(StringTable.GetString(-1302984884)).ToString = StringTable.GetString(-1302986592) Then
                                AttributesOfCustomer.credit_limit = StringTable.GetString(-1302878313)
                            Else
                                AttributesOfCustomer.credit_limit = dr(StringTable.GetString(-1302929366)).ToString
                            End If
                        ElseIf dr(StringTable.GetString(-1302986600)).ToString = StringTable.GetString(-1302964704) Then
                            AttributesOfCustomer.credit_limit = StringTable.GetString(-1302975834)
                        End If

                        AttributesOfCustomer.is_enabled = dr(StringTable.GetString(-1302929322)).ToString
                        AttributesOfCustomer.balance = dr(StringTable.GetString(-1302929520)).ToString
                        AttributesOfCustomer.credit_avaliable = (Val(AttributesOfCustomer.credit_limit) - Val(AttributesOfCustomer.balance)).ToString
                        AttributesOfCustomer.prof_cod_1 = dr(StringTable.GetString(-1302985137)).ToString
                        AttributesOfCustomer.prof_cod_2 = dr(StringTable.GetString(-1302985154)).ToString
                        AttributesOfCustomer.prof_cod_3 = dr(StringTable.GetString(-1302985183)).ToString
                        AttributesOfCustomer.prof_cod_4 = dr(StringTable.GetString(-1302985200)).ToString
                        AttributesOfCustomer.prof_cod_5 = dr(StringTable.GetString(-1302985213)).ToString
                        AttributesOfCustomer.Name = dr(StringTable.GetString(-1302934474)).ToString
                        AttributesOfCustomer.terms_cod = dr(StringTable.GetString(-1302984784)).ToString
                        AttributesOfCustomer.SalesRep = dr(StringTable.GetString(-1302986615)).ToString
                        AttributesOfCustomer.categ_cod = dr(StringTable.GetString(-1302984725)).ToString
                        newCustomer.attributes = AttributesOfCustomer

                        ' A whitespace-only first name counts as empty, so the row is neither
                        ' posted nor submitted nor marked, only logged.
                        If Len(Trim(newCustomer.first_name)) > 0 Then
                            Dim infoCus As ApiResponse
                            Try
                                ' A throw here logs the error and Continue While moves to the next
                                ' row, skipping the submit and the markers.
                                infoCus = CustomerSync2.PostCustomerLogged(newCustomer)
                            Catch ex As Exception
                                infoCus = Nothing
                                entry.SetValue(Now)
                                entry.SetValue(LogLevel.ERRORS)
                                entry.SetMessage(StringTable.GetString(-1302878596) & newCustomer.Id & StringTable.GetString(-1302981299) & ex.Message)
                                ActualData.Log(entry)
                                Continue While
                            End Try

                            entry.SetValue(Now)
                            entry.SetValue(LogLevel.INFORMATIONAL)
                            entry.SetMessage(StringTable.GetString(-1302878596) & newCustomer.Id & StringTable.GetString(-1302981299) & infoCus.status & StringTable.GetString(-1302978600) & infoCus.message)
                            ActualData.Log(entry)

                            Dim AccounToPay As New LoyaltyStore.CodeValue
                            AccounToPay.Key = Valuewh
                            AccounToPay.value = Math.Round(valuewhWithTax, 2)
                            Dim infoWh As LoyaltyStore.ProgramResponse
                            ' Exceptions from the submit or from the marking calls are logged
                            ' here, and the loop goes on to the next row.
                            Try
                                ' A Nothing reply skips both the log entry and the markers without
                                ' any message.
                                infoWh = CustomerSync2.SubmitPayload(AccounToPay, emailcustomer)
                                If infoWh IsNot Nothing Then

                                    entry.SetValue(Now)
                                    entry.SetValue(LogLevel.INFORMATIONAL)
                                    entry.SetMessage(StringTable.GetString(-1302878596) & newCustomer.Id & StringTable.GetString(-1303103164) & emailcustomer & StringTable.GetString(-1303103179) & AccounToPay.value.ToString & StringTable.GetString(-1302981299) & infoWh.status & StringTable.GetString(-1302981299) & infoWh.message)
                                    ActualData.Log(entry)

                                    ' Same marker rules as the full pass: both statuses must
                                    ' match, then the count picks synced, disabled or failed.
                                    If infoCus.status = StringTable.GetString(-1302980951) And infoWh.status = StringTable.GetString(-1302980951) Then
                                        If existAccountPay = 0 Then
                                            MarkCustomerSynced(ActualInvoiceId, ConsecutivoDocumento)
                                        ElseIf AttributesOfCustomer.is_enabled = StringTable.GetString(-1302981981) Then
                                            MarkCustomerDisabled(ActualInvoiceId)
                                        Else
                                            MarkCustomerFailed(ActualInvoiceId, ConsecutivoDocumento)
                                        End If


                                    End If
                                End If
                            Catch ex As Exception
                                infoWh = Nothing
                                entry.SetValue(Now)
                                entry.SetValue(LogLevel.ERRORS)
                                entry.SetMessage(StringTable.GetString(-1302878596) & newCustomer.Id & StringTable.GetString(-1303103164) & emailcustomer & StringTable.GetString(-1302981299) & ex.Message)
                                ActualData.Log(entry)
                            End Try
                        Else
                            ' Logged when the first name was blank; no call to either service was
                            ' made for this row.
                            entry.SetValue(Now)
                            entry.SetValue(LogLevel.ERRORS)
                            entry.SetMessage(StringTable.GetString(-1302878596) & newCustomer.Id & StringTable.GetString(-1303103164) & emailcustomer & StringTable.GetString(-1303101453))
                            ActualData.Log(entry)
                        End If

                    ElseIf TipoDocumento > 1 Then
                        ' Same case as the error branch of the full pass, but logged here at
                        ' INFORMATIONAL level.
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.INFORMATIONAL)
                        entry.SetMessage(StringTable.GetString(-1302878596) & ActualInvoiceId & StringTable.GetString(-1302878612) & emailcustomer & StringTable.GetString(-1302878637))
                        ActualData.Log(entry)
                    ElseIf DataAccess2.IsValidEmail(emailcustomer) = False Then
                        ' Reached when the count is not above 1 and the email fails validation,
                        ' including a count of exactly 1.
                        entry.SetValue(Now)
                        entry.SetValue(LogLevel.INFORMATIONAL)
                        entry.SetMessage(StringTable.GetString(-1302878596) & ActualInvoiceId & StringTable.GetString(-1302878612) & emailcustomer & StringTable.GetString(-1303101496))
                        ActualData.Log(entry)
                    End If
                End While
            End With
            cn.Close()
        Catch ex As Exception
            cn.Close()
            entry.SetValue(Now)
            entry.SetValue(LogLevel.CRITICAL)
            entry.SetMessage(ex.Message)
            ActualData.Log(entry)
        End Try
    End Sub

    ''' <summary>
    ''' Runs both passes only when both configuration checks pass and no marker file exists. The
    ''' file is created first so that a second call made while the passes run finds it and only
    ''' logs. If an exception escapes either pass, the file stays, and later calls skip the run
    ''' until it is removed.
    ''' </summary>
    Public Sub RunStartupSync()
        ' And evaluates both operands, so IsCustomerSyncEnabled is called even when IsEnabled is
        ' False.
        If DataAccess2.IsEnabled And DataAccess2.Config.IsCustomerSyncEnabled() Then
            If Not System.IO.File.Exists(DataAccess2.SyncFilePath) Then
                ' Dispose releases the handle File.Create returns, so the file is not held open
                ' and DeleteSyncFile can remove it.
                System.IO.File.Create(DataAccess2.SyncFilePath).Dispose()
                SyncCustomers()
                SyncRecentCustomers()
                ' Waits five seconds after both passes before removing the marker.
                System.Threading.Thread.Sleep(5000)
                DeleteSyncFile()
            Else
                Dim FilePresent As New Logger
                Dim log As New Logger.LogEntry
                log.SetValue(Now)
                log.SetValue(StringTable.GetString(-1303101517))
                log.SetValue(LogLevel.INFORMATIONAL)
                log.SetMessage(StringTable.GetString(-1303101552))
                FilePresent.Log(log)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tries up to 20 deletes and returns on the first success. After each of failures 1 to 19 it
    ''' waits 10 seconds, so at most 190 seconds of waiting. After the 20th failure it writes one
    ''' CRITICAL log with the path and the last error, and the file remains. If the file does not
    ''' exist, nothing happens.
    ''' </summary>
    Public Sub DeleteSyncFile()
        If System.IO.File.Exists(DataAccess2.SyncFilePath) Then
            For i = 1 To 20
                Try
                    System.IO.File.Delete(DataAccess2.SyncFilePath)
                    Exit Sub
                Catch ex As Exception
                    ' Only the last attempt logs; earlier failures wait and retry silently.
                    If i = 20 Then

                        Dim logfiles As New Logger
                        Dim log As New Logger.LogEntry

                        log.SetValue(Now)
                        log.SetValue(StringTable.GetString(-1303101845))
                        log.SetValue(LogLevel.CRITICAL)
                        log.SetMessage(StringTable.GetString(-1302960245) & DataAccess2.SyncFilePath & StringTable.GetString(-1302960522) & ex.Message)
                        logfiles.Log(log)
                    Else
                        System.Threading.Thread.Sleep(10000)
                    End If
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when both the open and the scalar query on the target database succeed;
    ''' the query's value is ignored. On failure it returns False and logs CRITICAL. The result is
    ''' set by assigning to the function name.
    ''' </summary>
    Public Function CanConnectToDatabase() As Boolean
        Dim sqlText As String = StringTable.GetString(-1302982533) & DataAccess2.Config.GetTargetDatabase() & StringTable.GetString(-1303101879)
        Dim cn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cm As New SqlClient.SqlCommand

        cm.Connection = cn
        Try
            cn.Open()
            cm.CommandText = sqlText
            cm.ExecuteScalar()
            cn.Close()
            CanConnectToDatabase = True
        Catch ex As Exception
            cn.Close()
            CanConnectToDatabase = False

            Dim logG As New Logger
            Dim data As New Logger.LogEntry
            data.SetValue(Now)
            data.SetValue(StringTable.GetString(-1303102178))
            data.SetValue(LogLevel.CRITICAL)
            data.SetMessage(ex.Message)
            logG.Log(data)
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the scalar converts to exactly 1. CInt(Nothing) gives 0 when the
    ''' query returns no row. A DBNull or any other error is caught and forced to 0. So 0, 2 or a
    ''' failure all give False.
    ''' </summary>
    Public Function IsFlagSet() As Boolean
        Dim sqlText As String = StringTable.GetString(-1302982533) & DataAccess2.Config.GetTargetDatabase() & StringTable.GetString(-1303101954)
        Dim cn As New SqlClient.SqlConnection(DataAccess2.BuildConnectionString())
        Dim cm As New SqlClient.SqlCommand
        Dim existtable As Integer

        cm.Connection = cn
        Try
            cn.Open()
            cm.CommandText = sqlText
            ' CInt throws on DBNull or non-numeric results; the Catch turns that into 0.
            existtable = CInt(cm.ExecuteScalar())
            cn.Close()
        Catch ex As Exception
            cn.Close()
            existtable = 0

            Dim logG As New Logger
            Dim data As New Logger.LogEntry
            data.SetValue(Now)
            data.SetValue(StringTable.GetString(-1303102056))
            data.SetValue(LogLevel.CRITICAL)
            data.SetMessage(ex.Message)
            logG.Log(data)
        End Try

        If existtable = 1 Then
            IsFlagSet = True
        Else
            IsFlagSet = False
        End If
    End Function

    ''' <summary>
    ''' Runs a fixed query on the alternate connection and ignores its value. Failures are logged at
    ''' ERRORS level and not returned, so callers cannot tell success from failure.
    ''' </summary>
    Public Sub PingDatabase()
        Dim sqlText As String = StringTable.GetString(-1303102074)
        Dim cn As New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cm As New SqlClient.SqlCommand
        cm.Connection = cn
        cm.CommandText = sqlText
        Try
            cn.Open()
            cm.ExecuteScalar()
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Dim logG As New Logger
            Dim data As New Logger.LogEntry
            data.SetValue(Now)
            data.SetValue(StringTable.GetString(-1303102369))
            data.SetValue(LogLevel.ERRORS)
            data.SetMessage(ex.Message)
            logG.Log(data)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the stored SQL text with the id as VarChar and the sequence as BigInt. The parameter
    ''' names come from the table and must match the placeholders in that text. Errors are logged at
    ''' ERRORS level, while the failed and disabled markers log CRITICAL.
    ''' </summary>
    Public Sub MarkCustomerSynced(ByVal customerId As String, ByVal sequence As Long)
        Dim sqlText As String = StringTable.GetString(-1303102404)
        Dim cn As New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cm As New SqlClient.SqlCommand
        cm.Parameters.Add(StringTable.GetString(-1302985439), SqlDbType.VarChar).Value = customerId
        cm.Parameters.Add(StringTable.GetString(-1302873662), SqlDbType.BigInt).Value = sequence
        cm.Connection = cn
        cm.CommandText = sqlText
        Try
            cn.Open()
            cm.ExecuteScalar()
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Dim logG As New Logger
            Dim data As New Logger.LogEntry
            data.SetValue(Now)
            data.SetValue(StringTable.GetString(-1303102239))
            data.SetValue(LogLevel.ERRORS)
            data.SetMessage(ex.Message)
            logG.Log(data)
        End Try
    End Sub

    ''' <summary>
    ''' Same shape as MarkCustomerSynced. AddWithValue infers the types from the values: NVarChar
    ''' for the String id and BigInt for the Long sequence.
    ''' </summary>
    Public Sub MarkCustomerFailed(ByVal customerId As String, ByVal sequence As Long)
        Dim sqlText As String = StringTable.GetString(-1303102264)
        Dim cn As New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cm As New SqlClient.SqlCommand
        cm.Parameters.AddWithValue(StringTable.GetString(-1302985439), customerId)
        cm.Parameters.AddWithValue(StringTable.GetString(-1302873662), sequence)
        cm.Connection = cn
        cm.CommandText = sqlText
        Try
            cn.Open()
            cm.ExecuteScalar()
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Dim logG As New Logger
            Dim data As New Logger.LogEntry
            data.SetValue(Now)
            data.SetValue(StringTable.GetString(-1303104644))
            data.SetValue(LogLevel.CRITICAL)
            data.SetMessage(ex.Message)
            logG.Log(data)
        End Try
    End Sub


    ''' <summary>
    ''' Takes only the id parameter, using the same parameter name as the other markers; errors are
    ''' logged CRITICAL and swallowed.
    ''' </summary>
    Public Sub MarkCustomerDisabled(ByVal customerId As String)
        Dim sqlText As String = StringTable.GetString(-1303104679)
        Dim cn As New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cm As New SqlClient.SqlCommand
        cm.Parameters.AddWithValue(StringTable.GetString(-1302985439), customerId)
        cm.Connection = cn
        cm.CommandText = sqlText
        Try
            cn.Open()
            cm.ExecuteScalar()
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Dim logG As New Logger
            Dim data As New Logger.LogEntry
            data.SetValue(Now)
            data.SetValue(StringTable.GetString(-1303104741))
            data.SetValue(LogLevel.CRITICAL)
            data.SetMessage(ex.Message)
            logG.Log(data)
        End Try
    End Sub

    ''' <summary>
    ''' Both sync passes call this with the row's id value. Returns the scalar as Integer: 0 when no
    ''' row comes back (CInt of Nothing) or when the query fails. The callers read that 0 as no
    ''' existing record, which leads them to MarkCustomerSynced.
    ''' </summary>
    Public Function GetCustomerCountByEmail(ByVal customerId As String) As Integer
        Dim existInvoiceInReplica As Integer = 0
        Dim sqlText As String = StringTable.GetString(-1303104764)
        Dim cn As New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cm As New SqlClient.SqlCommand
        cm.Parameters.AddWithValue(StringTable.GetString(-1302985439), customerId)
        cm.Connection = cn
        cm.CommandText = sqlText
        Try
            cn.Open()
            existInvoiceInReplica = CInt(cm.ExecuteScalar())
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Dim logG As New Logger
            Dim data As New Logger.LogEntry
            data.SetValue(Now)
            data.SetValue(StringTable.GetString(-1303104577))
            data.SetValue(LogLevel.ERRORS)
            data.SetMessage(ex.Message)
            logG.Log(data)
            existInvoiceInReplica = 0
        End Try
        Return existInvoiceInReplica
    End Function

    ''' <summary>
    ''' Returns the scalar as Long, or 0 on no row or on error. In the full pass a 0 differs from
    ''' any non-zero sequence, so such a row is posted.
    ''' </summary>
    Public Function GetCustomerIdByEmail(ByVal customerId As String) As Long
        Dim existInvoiceInReplica As Long = 0
        Dim sqlText As String = StringTable.GetString(-1303104615)
        Dim cn As New SqlClient.SqlConnection(DataAccess2.BuildAlternateConnectionString())
        Dim cm As New SqlClient.SqlCommand
        cm.Parameters.AddWithValue(StringTable.GetString(-1302985439), customerId)
        cm.Connection = cn
        cm.CommandText = sqlText
        Try
            cn.Open()
            existInvoiceInReplica = CLng(cm.ExecuteScalar())
            cn.Close()
        Catch ex As Exception
            cn.Close()
            Dim logG As New Logger
            Dim data As New Logger.LogEntry
            data.SetValue(Now)
            data.SetValue(StringTable.GetString(-1302872113))
            data.SetValue(LogLevel.ERRORS)
            data.SetMessage(ex.Message)
            logG.Log(data)
            existInvoiceInReplica = 0
        End Try
        Return existInvoiceInReplica
    End Function


End Module
