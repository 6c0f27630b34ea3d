' Pushes customer rows from a configured SQL Server table to outside services and writes the
' outcome back into that table. StartSync guards a run with a lock file, calls SyncCustomers and
' then SyncCustomersWithRetry, and finally removes the lock through DeleteLockFile. Both sync
' routines read candidate rows with one open reader. For each row they build a customer object
' from its columns, post it, and send a currency amount. When both calls report status "200", one
' of the three update helpers sets the row's status flags. Each helper opens its own connection on
' the alternate connection string, so these updates run while the reader's connection is still
' open.
Imports System.Data.SqlClient
Imports System.IO

Module OrderSyncModule

    '********************************************************************************************************
    '*** Añade o Modifica un Cliente en 1X según configuración
    '********************************************************************************************************
    Public Sub SyncCustomers()
        ' One reader, command and connection serve the whole loop. The customer, address and
        ' attribute objects are recreated for each row so that no values carry over between
        ' customers.
        Dim oreader As SqlClient.SqlDataReader
        Dim ocommand As New SqlClient.SqlCommand
        Dim oconnection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim ods1xcustomer As CustomerModels.Customer2
        Dim ods1xaddress As CustomerModels.CustomerAddress
        Dim ods1xattributes As CustomerModels.CustomerAttributes
        Dim ocod_cli As String
        Dim ivist As ApiResult
        Dim vst As LoyaltyRepository.ServiceResponse
        Dim obj As ActivityLogger
        Dim osend As ActivityLogger.LogEntry
        Dim ovad1x As LoyaltyRepository.RewardOption
        Dim ilast_exists As Integer
        Dim lcod1x As Long
        Dim ilast_1x As Long
        Dim isales As String
        Dim icount As Integer
        Dim dprice As Decimal
        Dim dcalc As Decimal
        Dim iunits As Integer
        Dim scurrency As String

        ocommand.Connection = oconnection
        ' Only rows with ExportRows above zero are selected, and only if they are not yet exported
        ' (Export_status=0) or have no stored code (Cod1x=0). A row that is never flagged later
        ' keeps matching this filter and is picked up again on the next run.
        ocommand.CommandText = "SELECT  " & DatabaseHelper.Config.ClientKeyColumn() & ", Cod1x, Master_Cod, Ref_Time, Email_2, ExportRows,Divisa,CurrencyCod FROM " & DatabaseHelper.Config.TableName() & " WHERE (ExportRows>0) AND ((Export_status=0) or (Cod1x=0))"
        obj = New ActivityLogger
        osend = New ActivityLogger.LogEntry

        ' The single log entry is reused for every write in this routine. It gets its source tag
        ' once here, and later writes reset only the time, the level and the message.
        osend.SetValue(Now)
        osend.SetValue("m1xaddcustomer")
        Try
            oconnection.Open()
            oreader = ocommand.ExecuteReader
            With oreader
                While .Read

                    ods1xcustomer = New CustomerModels.Customer2
                    ods1xaddress = New CustomerModels.CustomerAddress
                    ods1xattributes = New CustomerModels.CustomerAttributes
                    ocod_cli = oreader.Item(DatabaseHelper.Config.ClientKeyColumn()).ToString
                    ' The code read in this row is compared below with a fresh read of the same
                    ' column. It is also the value written back as Cod1x after a successful send.
                    lcod1x = CType(oreader.Item("Cod1x"), Long)
                    isales = oreader.Item("Email_2").ToString
                    ' The number returned for this row's email decides the branch below. A value
                    ' of 1 sends the customer, a value above 1 only logs the 2x1 message, and 0
                    ' sends only when the codes differ.
                    icount = CustomerSync.CountPendingOrders(isales)
                    ' The Export_status currently stored for this key is used after a successful
                    ' send to choose which update helper runs.
                    ilast_exists = GetCustomerOrderCount(ocod_cli)
                    ilast_1x = GetCustomerLastOrderId(ocod_cli)
                    scurrency = oreader.Item("CurrencyCod").ToString
                    iunits = CType(oreader.Item("ExportRows"), Integer)
                    dprice = CustomerSync.GetCustomerBalance(scurrency)
                    ' The amount sent equals the export rows times the rate for the row's
                    ' currency. For example, 3 rows at 2.505 give 7.515, which Math.Round later
                    ' turns into 7.52.
                    dcalc = iunits * dprice

                    ' Or evaluates both sides. The customer is sent when exactly one pending
                    ' record exists for the email, or when Cod1x in the reader differs from the
                    ' value re-read on the other connection. The 2x1 log branch is reached only
                    ' when neither holds and the count is above 1.
                    If icount = 1 Or lcod1x <> ilast_1x Then
                        ods1xcustomer.id = ocod_cli
                        ods1xcustomer.email = oreader.Item("Email_2").ToString
                        ' A blank or whitespace-only contact name or surname is replaced by the
                        ' placeholder "CLIENTE", so the posted customer always has both name
                        ' fields filled.
                        If Len(Trim(oreader.Item("ContactName").ToString)) > 0 Then
                            ods1xcustomer.first_name = oreader.Item("ContactName").ToString
                        Else
                            ods1xcustomer.first_name = "CLIENTE"
                        End If
                        If Len(Trim(oreader.Item("ContactSurname").ToString)) > 0 Then
                            ods1xcustomer.last_name = oreader.Item("ContactSurname").ToString
                        Else
                            ods1xcustomer.last_name = "CLIENTE"
                        End If
                        ods1xaddress.first_name = ods1xcustomer.first_name
                        ods1xaddress.last_name = ods1xcustomer.last_name
                        ods1xaddress.email = ods1xcustomer.email
                        ods1xaddress.country = oreader.Item("Country").ToString
                        ods1xaddress.state = oreader.Item("Province").ToString
                        ods1xaddress.city = oreader.Item("City").ToString
                        ods1xaddress.postcode = oreader.Item("Postcode").ToString
                        ods1xaddress.telephone = oreader.Item("Telephone").ToString
                        ods1xaddress.company = String.Empty
                        ' ReDim with upper bound 2 creates three street slots, filled from the
                        ' street, number and floor columns in that order.
                        ReDim ods1xaddress.street(2)
                        ods1xaddress.street(0) = oreader.Item("Address").ToString
                        ods1xaddress.street(1) = oreader.Item("AddresNumber").ToString
                        ods1xaddress.street(2) = oreader.Item("AddresFloor").ToString
                        ods1xaddress.street = ods1xaddress.street
                        ReDim ods1xcustomer.addresses(0)
                        ods1xcustomer.addresses(0) = ods1xaddress

                        ' The credit limit depends on the client type. For CONTADO it is 100000
                        ' when MainClientCod is "NO", and AmountAllowed otherwise. For PROFORMA it
                        ' is 1. Any other type leaves credit_limit unassigned.
                        If oreader.Item("ClientTypeCod").ToString = "CONTADO" Then
                            If oreader.Item("MainClientCod").ToString = "NO" Then
                                ods1xattributes.credit_limit = "100000"
                            Else
                                ods1xattributes.credit_limit = oreader.Item("AmountAllowed").ToString
                            End If
                        ElseIf oreader.Item("ClientTypeCod").ToString = "PROFORMA" Then
                            ods1xattributes.credit_limit = "1"
                        End If
                        ods1xattributes.is_enabled = oreader.Item("AllowOrder").ToString
                        ods1xattributes.balance = oreader.Item("TotalDebt").ToString
                        ' Available credit is the limit minus the debt, both parsed with Val,
                        ' which reads only the leading number and takes '.' as the decimal point.
                        ' For example, a limit of "100000" and a debt of "2500.5" give "97499.5".
                        ods1xattributes.credit_avaliable = (Val(ods1xattributes.credit_limit) - Val(ods1xattributes.balance)).ToString
                        ods1xattributes.prof_cod_1 = oreader.Item("CustomFieldTxt1").ToString
                        ods1xattributes.prof_cod_2 = oreader.Item("CustomFieldTxt2").ToString
                        ods1xattributes.prof_cod_3 = oreader.Item("CustomFieldTxt3").ToString
                        ods1xattributes.prof_cod_4 = oreader.Item("CustomFieldTxt4").ToString
                        ods1xattributes.prof_cod_5 = oreader.Item("CustomFieldTxt5").ToString
                        ods1xattributes.name = oreader.Item("ClientName").ToString
                        ods1xattributes.terms_cod = oreader.Item("PayTermsCod").ToString
                        ods1xattributes.sls_rep = oreader.Item("CSCodProx").ToString
                        ods1xattributes.categ_cod = oreader.Item("CustomerGroupCod").ToString
                        ods1xcustomer.attributes = ods1xattributes
                        ' No local Try wraps this call. An exception here goes to the outer Catch,
                        ' which ends the loop for all remaining rows.
                        ivist = CustomerSync.PostCustomerLogged(ods1xcustomer)
                        osend.SetValue(Now)
                        osend.SetValue(LogLevel.EVENTS)
                        osend.SetMessage(" CLI: " & ods1xcustomer.id & " STATUS: " & ivist.status & " MSG:" & ivist.message)
                        obj.WriteEntry(osend)
                        ovad1x = New LoyaltyRepository.RewardOption
                        ovad1x.Code = scurrency
                        ' The amount is rounded to two decimals before it is sent and logged.
                        ovad1x.value = Math.Round(dcalc, 2)
                        vst = CustomerSync.SendCustomerUpdate(ovad1x, isales)
                        ' A missing response is replaced by an empty one. The status test and the
                        ' log line below can then read its members instead of throwing into the
                        ' outer Catch.
                        If vst Is Nothing Then vst = New LoyaltyRepository.ServiceResponse
                        osend.SetValue(Now)
                        osend.SetValue(LogLevel.EVENTS)
                        osend.SetMessage(" CLI: " & ods1xcustomer.id & " - " & isales & " Total:" & ovad1x.value.ToString & " STATUS: " & vst.status & " STATUS: " & vst.message)
                        obj.WriteEntry(osend)

                        ' Flags are written only when both calls returned the string "200".
                        ' Otherwise the row is left as it was. If the stored Export_status is 0,
                        ' the row is marked exported with its code. If it is not 0, an AllowOrder
                        ' text of exactly "true" clears only the flags, and any other text also
                        ' rewrites Cod1x.
                        If ivist.status = "200" And vst.status = "200" Then
                            If ilast_exists = 0 Then
                                MarkOrderSynced(ocod_cli, lcod1x)
                            Else
                                If ods1xattributes.is_enabled = "true" Then
                                    RemoveOrderFromQueue(ocod_cli)
                                Else
                                    MarkOrderSyncedWithValues(ocod_cli, lcod1x)
                                End If
                            End If
                        End If
                    ElseIf icount > 1 Then
                        osend.SetValue(Now)
                        osend.SetValue(LogLevel.ERRORS)
                        osend.SetMessage(" CLI: " & ocod_cli & " - " & isales & " - PASA A LA VENTA 2X1")
                        obj.WriteEntry(osend)
                    End If
                End While
            End With
            ' On success the reader and connection are closed here. On an exception only the
            ' connection is closed, after which the reader can no longer be used.
            oreader.Close()
            oconnection.Close()
        Catch ex As Exception
            ' Any unhandled error stops the whole pass and is logged once at CRITICAL level with
            ' the exception text.
            oconnection.Close()
            osend.SetValue(Now)
            osend.SetValue(LogLevel.CRITICAL)
            osend.SetMessage(ex.Message)
            obj.WriteEntry(osend)
        End Try

    End Sub
    '********************************************************************************************************
    '*** Añade o Modifica un Cliente en 1X según configuración
    '********************************************************************************************************
    Public Sub SyncCustomersWithRetry()
        ' Works like SyncCustomers, but selects rows flagged for update, also requires a valid
        ' email, and catches failures of each service call so that one bad customer does not end
        ' the loop.
        Dim oreader As SqlClient.SqlDataReader
        Dim ocommand As New SqlClient.SqlCommand
        Dim oconnection As New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim ods1xattributes As CustomerModels.CustomerAttributes
        Dim ods1xaddress As CustomerModels.CustomerAddress
        Dim ods1xcustomer As CustomerModels.Customer2
        Dim ocod_cli As String
        Dim obj As ActivityLogger
        Dim osend As ActivityLogger.LogEntry
        Dim ivist As ApiResult
        Dim ovist As LoyaltyRepository.ServiceResponse
        Dim ovad1x As LoyaltyRepository.RewardOption
        Dim ilast_exists As Integer
        Dim lcod1x As Long
        Dim isales As String
        Dim icount As Integer
        Dim dprice As Decimal
        Dim dcalc As Decimal
        Dim iunits As Integer
        Dim scurrency As String

        ocommand.Connection = oconnection
        ' Selects rows with Update_status=1 or with no stored code (Cod1x=0). ExportRows is not
        ' filtered here, so a row with zero rows yields an amount of 0.
        ocommand.CommandText = "SELECT " & DatabaseHelper.Config.ClientKeyColumn() & ", Cod1x, Master_Cod, Ref_Time, Email_2, ExportRows,Divisa,CurrencyCod,'" & DatabaseHelper.Config.StartDate().ToShortDateString() & "' FROM " & DatabaseHelper.Config.TableName() & " WHERE ((Update_status=1) or (Cod1x=0))"
        obj = New ActivityLogger
        osend = New ActivityLogger.LogEntry
        osend.SetValue(Now)
        osend.SetValue("m1xupdatecustomer()")
        Try
            oconnection.Open()
            oreader = ocommand.ExecuteReader
            With oreader
                While .Read
                    ods1xcustomer = New CustomerModels.Customer2
                    ods1xaddress = New CustomerModels.CustomerAddress
                    ods1xattributes = New CustomerModels.CustomerAttributes
                    ocod_cli = .Item(DatabaseHelper.Config.ClientKeyColumn()).ToString
                    lcod1x = CType(oreader.Item("Cod1x"), Long)
                    isales = oreader.Item("Email_2").ToString
                    icount = CustomerSync.CountPendingOrders(isales)
                    scurrency = oreader.Item("CurrencyCod").ToString
                    iunits = CType(oreader.Item("ExportRows"), Integer)
                    dprice = CustomerSync.GetCustomerBalance(scurrency)
                    dcalc = iunits * dprice
                    ilast_exists = GetCustomerOrderCount(ocod_cli)
                    GetCustomerLastOrderId(ocod_cli)

                    ' And evaluates both sides. A customer is sent only when exactly one pending
                    ' record exists and the email passes IsValidEmail. The branches below log the
                    ' remaining cases.
                    If icount = 1 And DatabaseHelper.IsValidEmail(isales) Then

                        ods1xcustomer.id = ocod_cli
                        ods1xcustomer.email = .Item("Email_2").ToString
                        ' Unlike SyncCustomers, blank names are not replaced here. A blank first
                        ' name is caught by the check before posting instead.
                        ods1xcustomer.first_name = .Item("ContactName").ToString
                        ods1xcustomer.last_name = .Item("ContactSurname").ToString
                        ods1xaddress.first_name = ods1xcustomer.first_name
                        ods1xaddress.last_name = ods1xcustomer.last_name
                        ods1xaddress.email = ods1xcustomer.email
                        ods1xaddress.country = .Item("Country").ToString
                        ods1xaddress.state = .Item("Province").ToString
                        ods1xaddress.city = .Item("City").ToString
                        ods1xaddress.postcode = .Item("Postcode").ToString
                        ods1xaddress.telephone = .Item("Telephone").ToString
                        ods1xaddress.company = String.Empty
                        ReDim ods1xaddress.street(2)
                        ods1xaddress.street(0) = oreader.Item("Address").ToString
                        ods1xaddress.street(1) = oreader.Item("AddresNumber").ToString
                        ods1xaddress.street(2) = oreader.Item("AddresFloor").ToString
                        ods1xaddress.street = ods1xaddress.street
                        ReDim ods1xcustomer.addresses(0)
                        ods1xcustomer.addresses(0) = ods1xaddress

                        If oreader.Item("ClientTypeCod").ToString = "CONTADO" Then
                            If oreader.Item("MainClientCod").ToString = "NO" Then
                                ods1xattributes.credit_limit = "100000"
                            Else
                                ods1xattributes.credit_limit = oreader.Item("AmountAllowed").ToString
                            End If
                        ElseIf oreader.Item("ClientTypeCod").ToString = "PROFORMA" Then
                            ods1xattributes.credit_limit = "1"
                        End If
                        ods1xattributes.is_enabled = oreader.Item("AllowOrder").ToString
                        ods1xattributes.balance = oreader.Item("TotalDebt").ToString
                        ods1xattributes.credit_avaliable = (Val(ods1xattributes.credit_limit) - Val(ods1xattributes.balance)).ToString
                        ods1xattributes.prof_cod_1 = oreader.Item("CustomFieldTxt1").ToString
                        ods1xattributes.prof_cod_2 = oreader.Item("CustomFieldTxt2").ToString
                        ods1xattributes.prof_cod_3 = oreader.Item("CustomFieldTxt3").ToString
                        ods1xattributes.prof_cod_4 = oreader.Item("CustomFieldTxt4").ToString
                        ods1xattributes.prof_cod_5 = oreader.Item("CustomFieldTxt5").ToString
                        ods1xattributes.name = oreader.Item("ClientName").ToString
                        ods1xattributes.terms_cod = oreader.Item("PayTermsCod").ToString
                        ods1xattributes.sls_rep = oreader.Item("CSCodProx").ToString
                        ods1xattributes.categ_cod = oreader.Item("CustomerGroupCod").ToString
                        ods1xcustomer.attributes = ods1xattributes

                        ' A customer whose first name is empty or whitespace is not posted. It is
                        ' logged as "NO SE ENVIA" and its flags stay unchanged.
                        If Len(Trim(ods1xcustomer.first_name)) > 0 Then

                            ' A failed post is replaced by an empty result, so the loop moves on
                            ' to the amount call instead of aborting the whole pass.
                            Try
                                ivist = CustomerSync.PostCustomerLogged(ods1xcustomer)
                            Catch
                                ivist = New ApiResult
                            End Try
                            osend.SetValue(Now)
                            osend.SetValue(LogLevel.INFORMATIONAL)
                            osend.SetMessage(" CLI: " & ods1xcustomer.id & " STATUS: " & ivist.status & " MSG:" & ivist.message)
                            obj.WriteEntry(osend)
                            ovad1x = New LoyaltyRepository.RewardOption
                            ovad1x.Code = scurrency
                            ovad1x.value = Math.Round(dcalc, 2)
                            ' Everything from the amount call through the flag update sits in this
                            ' Try. An exception at any of these steps skips the flag update for
                            ' this row only.
                            Try
                                ovist = CustomerSync.SendCustomerUpdate(ovad1x, isales)
                                ' When the amount call returns Nothing, nothing is logged and no
                                ' flags change, so the row stays selected for the next run.
                                If Not ovist Is Nothing Then
                                    osend.SetValue(Now)
                                    osend.SetValue(LogLevel.INFORMATIONAL)
                                    osend.SetMessage(" CLI: " & ods1xcustomer.id & " - " & isales & " Total:" & ovad1x.value.ToString & " STATUS: " & ovist.status & " STATUS: " & ovist.message)
                                    obj.WriteEntry(osend)

                                    ' Uses the same rule as SyncCustomers: both statuses must be
                                    ' "200". The stored Export_status and the AllowOrder text then
                                    ' choose the update helper.
                                    If ivist.status = "200" And ovist.status = "200" Then
                                        If ilast_exists = 0 Then
                                            MarkOrderSynced(ocod_cli, lcod1x)
                                        Else
                                            If ods1xattributes.is_enabled = "true" Then
                                                RemoveOrderFromQueue(ocod_cli)
                                            Else
                                                MarkOrderSyncedWithValues(ocod_cli, lcod1x)
                                            End If
                                        End If
                                    End If

                                End If
                            Catch
                                ovist = Nothing
                            End Try
                        Else
                            osend.SetValue(Now)
                            osend.SetValue(LogLevel.ERRORS)
                            osend.SetMessage(" CLI: " & ods1xcustomer.id & " - " & isales & " - NO SE ENVIA")
                            obj.WriteEntry(osend)
                        End If
                    ElseIf icount > 1 Then
                        ' This branch is reached when the count is not 1 or the email failed
                        ' validation. A count above 1 is reported first, even when the email is
                        ' also invalid.
                        osend.SetValue(Now)
                        osend.SetValue(LogLevel.INFORMATIONAL)
                        osend.SetMessage(" CLI: " & ocod_cli & " - " & isales & " - PASA A LA VENTA 2X1")
                        obj.WriteEntry(osend)
                    ElseIf Not DatabaseHelper.IsValidEmail(isales) Then
                        ' Logs an invalid email only when the count is not above 1. A row with a
                        ' count of 0 and a valid email matches no branch and is skipped silently.
                        osend.SetValue(Now)
                        osend.SetValue(LogLevel.INFORMATIONAL)
                        osend.SetMessage(" CLI: " & ocod_cli & " - " & isales & " - A PALABRAS MAYOR.")
                        obj.WriteEntry(osend)
                    End If
                End While
            End With
            ' Closes the reader and connection after the last row has been read.
            oreader.Close()
            oconnection.Close()
        Catch ex As Exception
            oconnection.Close()
            osend.SetValue(Now)
            osend.SetValue(LogLevel.CRITICAL)
            osend.SetMessage(ex.Message)
            obj.WriteEntry(osend)
        End Try
    End Sub

    ''' <summary>
    ''' Runs both sync passes only when the service is available and sync is enabled in
    ''' configuration. The lock file marks a run in progress, so a second call made while it exists
    ''' only logs "SERVICIO YA ACTIVO".
    ''' </summary>
    Public Sub StartSync()
        If DatabaseHelper.ServiceAvailable And DatabaseHelper.Config.SyncEnabled() Then
            If Not File.Exists(DatabaseHelper.LockFilePath) Then
                ' File.Create returns an open stream. Disposing it at once releases the handle, so
                ' DeleteLockFile can remove the file later.
                File.Create(DatabaseHelper.LockFilePath).Dispose()
                SyncCustomers()
                ' The passes run one after the other: first the export pass, then the update pass.
                SyncCustomersWithRetry()
                ' Waits five seconds after both passes before the lock is released.
                Threading.Thread.Sleep(5000)
                DeleteLockFile()
            Else
                Dim obj As New ActivityLogger
                Dim osend As New ActivityLogger.LogEntry
                osend.SetValue(Now)
                osend.SetValue("m1xservice")
                osend.SetValue(LogLevel.INFORMATIONAL)
                osend.SetMessage("SERVICIO YA ACTIVO")
                obj.WriteEntry(osend)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes the lock file, retrying when the delete throws. If the file is already gone, nothing
    ''' is done.
    ''' </summary>
    Public Sub DeleteLockFile()
        If File.Exists(DatabaseHelper.LockFilePath) Then
            ' Makes up to 20 attempts with a 10-second pause after each of the first 19 failures,
            ' about 190 seconds of waiting in the worst case.
            For i = 1 To 20
                Try
                    File.Delete(DatabaseHelper.LockFilePath)
                    ' A successful delete ends the retries at once.
                    Exit For
                Catch ex As Exception
                    ' After the twentieth failure the lock file stays in place and a CRITICAL
                    ' entry is written. Later StartSync calls then find the file and only log that
                    ' the service is already active.
                    If i = 20 Then
                        Dim obj As New ActivityLogger
                        Dim osend As New ActivityLogger.LogEntry
                        osend.SetValue(Now)
                        osend.SetValue("m1xresetsemaphore()")
                        osend.SetValue(LogLevel.CRITICAL)
                        osend.SetMessage("SERVICIO PARADO - SEMAFORO NO DESBLOQUEADO " & DatabaseHelper.LockFilePath & " " & ex.Message)
                        obj.WriteEntry(osend)
                    Else
                        Threading.Thread.Sleep(10000)
                    End If
                End Try
            Next
        End If
    End Sub

    '********************************************************************************************************
    '*** Comprueba si la tabla de interfase existe en la BBDD
    '*** Entrada:  Sin parámetros
    '*** Salida:   Boolean
    '********************************************************************************************************
    Public Function CanConnectToDatabase() As Boolean
        ' Returns True whenever the query runs without error, because the scalar it returns is
        ' discarded. The result therefore reflects only whether a connection and query succeeded.
        Dim oconnection As SqlClient.SqlConnection
        Dim ocommand As SqlClient.SqlCommand
        Dim osend As ActivityLogger.LogEntry
        Dim ocstrexist As String
        Dim obj As ActivityLogger
        ' The configured table name is compared with table_catalog, and the table name is the
        ' literal ONEX. The query selects 1 or 0.
        ocstrexist = "IF EXISTS(SELECT 1 FROM information_schema.tables WHERE table_catalog='" & DatabaseHelper.Config.TableName() & "' AND table_name='ONEX') " _
        & " Select 1 Else Select 0 "
        oconnection = New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        ocommand = New SqlClient.SqlCommand
        ocommand.Connection = oconnection
        Try
            oconnection.Open()
            ocommand.CommandText = ocstrexist
            ocommand.ExecuteScalar()
            oconnection.Close()
            CanConnectToDatabase = True
        Catch ex As Exception
            oconnection.Close()
            ' Any failure, including one while opening the connection, returns False and is logged
            ' at CRITICAL level.
            CanConnectToDatabase = False
            obj = New ActivityLogger
            osend = New ActivityLogger.LogEntry
            osend.SetValue(Now)
            osend.SetValue("mexiste_interfase")
            osend.SetValue(LogLevel.CRITICAL)
            osend.SetMessage(ex.Message)
            obj.WriteEntry(osend)
        End Try
    End Function
    '********************************************************************************************************
    '*** Comprueba si la tabla de interfase tiene campos modificados
    '*** Entrada:  Sin parámetros
    '*** Salida:   Boolean
    '********************************************************************************************************
    Public Function IsFlagSet() As Boolean
        ' Returns True only when the configured table has exactly one column named CodProforma. A
        ' count of 0 or an error returns False.
        Dim ocstrfields As String
        Dim ifids As Integer
        Dim oconnection As SqlClient.SqlConnection
        Dim ocommand As SqlClient.SqlCommand
        Dim osend As ActivityLogger.LogEntry
        Dim obj As ActivityLogger
        ' Looks up the table's id in sysobjects by name and counts its matching entries in
        ' syscolumns.
        ocstrfields = "SELECT COUNT(*) from syscolumns where ID=(
                        SELECT id from sysobjects where name='" & DatabaseHelper.Config.TableName() & "')
                        AND NAME='CodProforma'"
        oconnection = New SqlClient.SqlConnection(DatabaseHelper.BuildConnectionString())
        ocommand = New SqlClient.SqlCommand
        ocommand.Connection = oconnection
        Try
            oconnection.Open()
            ocommand.CommandText = ocstrfields
            ' On error the count is forced to 0, so a failed lookup reads the same as a missing
            ' column.
            ifids = CType(ocommand.ExecuteScalar, Integer)
            oconnection.Close()
        Catch ex As Exception
            oconnection.Close()
            ifids = 0
            obj = New ActivityLogger
            osend = New ActivityLogger.LogEntry
            osend.SetValue(Now)
            osend.SetValue("mexiste_field_1")
            osend.SetValue(LogLevel.CRITICAL)
            osend.SetMessage(ex.Message)
            obj.WriteEntry(osend)
        End Try
        If ifids = 1 Then
            IsFlagSet = True
        Else
            IsFlagSet = False
        End If
    End Function

    ''' <summary>
    ''' Opens a connection on the alternate connection string and runs the command. Any failure,
    ''' whether in opening or executing, is logged at ERRORS level and not rethrown.
    ''' </summary>
    Public Sub VerifyConnection()
        Dim oconnection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim ocommand As New SqlClient.SqlCommand
        ocommand.Connection = oconnection
        ocommand.CommandText = ""
        Try
            oconnection.Open()
            ocommand.ExecuteScalar()
            oconnection.Close()
        Catch ex As Exception
            oconnection.Close()
            Dim obj As New ActivityLogger
            Dim osend As New ActivityLogger.LogEntry
            osend.SetValue(Now)
            osend.SetValue("")
            osend.SetValue(LogLevel.ERRORS)
            osend.SetMessage(ex.Message)
            obj.WriteEntry(osend)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the row identified by the configured key column to exported (Export_status=1), clears
    ''' Update_status and stores the given code in Cod1x. Errors are logged, not rethrown.
    ''' </summary>
    Public Sub MarkOrderSynced(ByVal ocod_ped As String, ByVal lcod As Long)
        Dim oconnection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim ocommand As New SqlClient.SqlCommand
        ' The key is bound as VarChar and the code as BigInt. The key value goes through
        ' parameters, while table and column names are concatenated from configuration.
        ocommand.Parameters.Add("@ocod", SqlDbType.VarChar).Value = ocod_ped
        ocommand.Parameters.Add("@lcod", SqlDbType.BigInt).Value = lcod
        ocommand.Connection = oconnection
        ocommand.CommandText = "UPDATE " & DatabaseHelper.Config.TableName() & " SET Export_status=1,Update_status=0,Cod1x=@lcod WHERE (" & DatabaseHelper.Config.ClientKeyColumn() & "=@ocod)"
        Try
            oconnection.Open()
            ' ExecuteScalar runs the UPDATE. Its return value, which carries no row count, is
            ' ignored.
            ocommand.ExecuteScalar()
            oconnection.Close()
        Catch ex As Exception
            oconnection.Close()
            Dim obj As New ActivityLogger
            Dim osend As New ActivityLogger.LogEntry
            osend.SetValue(Now)
            osend.SetValue("m1xwritelog()")
            osend.SetValue(LogLevel.ERRORS)
            osend.SetMessage(ex.Message)
            obj.WriteEntry(osend)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the same three columns as MarkOrderSynced, but logs failures at CRITICAL level.
    ''' </summary>
    Public Sub MarkOrderSyncedWithValues(ByVal ocod_ped As String, ByVal lcod As Long)
        Dim oconnection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim ocommand As New SqlClient.SqlCommand
        ' AddWithValue infers the parameter types from the values: NVarChar for the string key and
        ' BigInt for the Long code.
        ocommand.Parameters.AddWithValue("@ocod", ocod_ped)
        ocommand.Parameters.AddWithValue("@lcod", lcod)
        ocommand.Connection = oconnection
        ocommand.CommandText = "UPDATE " & DatabaseHelper.Config.TableName() & " SET Update_status=0,Export_status = 1,Cod1x=@lcod WHERE  (" & DatabaseHelper.Config.ClientKeyColumn() & "=@ocod)"
        Try
            oconnection.Open()
            ocommand.ExecuteScalar()
            oconnection.Close()
        Catch ex As Exception
            oconnection.Close()
            Dim obj As New ActivityLogger
            Dim osend As New ActivityLogger.LogEntry
            osend.SetValue(Now)
            osend.SetValue("m1xupdatelog()")
            osend.SetValue(LogLevel.CRITICAL)
            osend.SetMessage(ex.Message)
            obj.WriteEntry(osend)
        End Try
    End Sub
    ''' <summary>
    ''' Sets Export_status to 1 and clears Update_status for the given key, leaving Cod1x unchanged.
    ''' The row then no longer matches either sync query, unless Cod1x is 0.
    ''' </summary>
    Public Sub RemoveOrderFromQueue(ByVal ocod_ped As String)
        Dim oconnection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim ocommand As New SqlClient.SqlCommand
        ocommand.Parameters.AddWithValue("@ocod", ocod_ped)
        ocommand.Connection = oconnection
        ocommand.CommandText = "UPDATE " & DatabaseHelper.Config.TableName() & " SET Update_status=0,Export_status=1 WHERE  (" & DatabaseHelper.Config.ClientKeyColumn() & "=@ocod)"
        Try
            oconnection.Open()
            ocommand.ExecuteScalar()
            oconnection.Close()
        Catch ex As Exception
            oconnection.Close()
            Dim obj As New ActivityLogger
            Dim osend As New ActivityLogger.LogEntry
            osend.SetValue(Now)
            osend.SetValue("m1xwritelog()")
            osend.SetValue(LogLevel.CRITICAL)
            osend.SetMessage(ex.Message)
            obj.WriteEntry(osend)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the stored Export_status for the key, not a count of records. The caller treats 0 as
    ''' not yet exported.
    ''' </summary>
    Public Function GetCustomerOrderCount(ByVal ocod_ped As String) As Integer
        Dim ilast_exists As Integer = 0
        Dim oconnection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim ocommand As New SqlClient.SqlCommand
        Dim osend As ActivityLogger.LogEntry
        ocommand.Parameters.AddWithValue("@ocod", ocod_ped)
        ocommand.Connection = oconnection
        ocommand.CommandText = "SELECT Export_status FROM " & DatabaseHelper.Config.TableName() & " WHERE (" & DatabaseHelper.Config.ClientKeyColumn() & "= @ocod)"
        Try
            oconnection.Open()
            ' When no row matches, ExecuteScalar returns Nothing, which converts to 0. A NULL
            ' value cannot be converted and throws, which the Catch also turns into 0.
            ilast_exists = ocommand.ExecuteScalar
            oconnection.Close()
        Catch ex As Exception
            oconnection.Close()
            Dim obj As New ActivityLogger
            osend = New ActivityLogger.LogEntry
            osend.SetValue(Now)
            osend.SetValue("GetCustomerOrderCount")
            osend.SetValue(LogLevel.ERRORS)
            osend.SetMessage(ex.Message)
            obj.WriteEntry(osend)
            ilast_exists = 0
        End Try
        Return ilast_exists
    End Function
    ''' <summary>
    ''' Returns the stored Cod1x for the key. A missing row gives 0, and an error, including one
    ''' from a NULL value, is logged and also returns 0.
    ''' </summary>
    Public Function GetCustomerLastOrderId(ByVal ocod_ped As String) As Long
        Dim lcod1x As Long = 0
        Dim oconnection As New SqlClient.SqlConnection(DatabaseHelper.BuildAlternateConnectionString())
        Dim ocommand As New SqlClient.SqlCommand
        Dim osend As ActivityLogger.LogEntry
        ocommand.Parameters.AddWithValue("@ocod", ocod_ped)
        ocommand.Connection = oconnection
        ocommand.CommandText = "SELECT Cod1x FROM " & DatabaseHelper.Config.TableName() & " WHERE (" & DatabaseHelper.Config.ClientKeyColumn() & "= @ocod)"
        Try
            oconnection.Open()
            ' The scalar is converted to Long implicitly. With several matching rows, the first
            ' one returned is used.
            lcod1x = ocommand.ExecuteScalar
            oconnection.Close()
        Catch ex As Exception
            oconnection.Close()
            Dim obj As New ActivityLogger
            osend = New ActivityLogger.LogEntry
            osend.SetValue(Now)
            osend.SetValue("m1xcod")
            osend.SetValue(LogLevel.ERRORS)
            osend.SetMessage(ex.Message)
            obj.WriteEntry(osend)
            lcod1x = 0
        End Try
        Return lcod1x
    End Function
End Module
