''' <summary>
''' The program's state as the maker's service (MRCPIAPIV2) sees it: reachability, the licence,
''' the latest version, and the record of imported orders and order notes, which go to the log.
''' The key sent with each call is the one the licence dialog sends.
''' </summary>
Public Module AppState

    Private Function NewClient() As MRCPAPIV2.MRCPIAPIV2SoapClient
        Return New MRCPAPIV2.MRCPIAPIV2SoapClient()
    End Function

    ''' <summary>Closes a service client, or aborts it when it is faulted or cannot close.</summary>
    Public Sub CloseClient(ByVal client As System.ServiceModel.ICommunicationObject)
        Try
            If client.State = System.ServiceModel.CommunicationState.Faulted Then
                client.Abort()
            Else
                client.Close()
            End If
        Catch
            client.Abort()
        End Try
    End Sub

    ''' <summary>Makes one call on a new client, then closes the client (aborts it when it cannot close).</summary>
    Private Function Ask(Of T)(ByVal request As Func(Of MRCPAPIV2.MRCPIAPIV2SoapClient, T)) As T
        Dim client As MRCPAPIV2.MRCPIAPIV2SoapClient = NewClient()
        Try
            Return request(client)
        Finally
            CloseClient(client)
        End Try
    End Function

    ''' <summary>True when the service answers a ping.</summary>
    Public Function Ping() As Boolean
        Try
            Return Not String.IsNullOrEmpty(Ask(Function(c) c.Ping(DataAccess2.SettingsFilePath, DataAccess2.Config.bwm())))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Opens a connection to the POS database (the main one, Config.DatabaseName): True when it opens; a failure is logged.</summary>
    Public Function ConnectToCPSalesPath() As Boolean
        Return DataAccess2.CanConnect()
    End Function

    ''' <summary>Opens a connection to the integration database (Config.AlternateDatabaseName): True when it opens; a failure is logged.</summary>
    Public Function ConnectToBridge() As Boolean
        Return DataAccess2.TestConnection()
    End Function

    ''' <summary>The licence check: True only when the service says this copy is licensed.</summary>
    Public Function knc() As Boolean
        Try
            Return NewClient().License(DataAccess2.SettingsFilePath, DataAccess2.Config.bwm())
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Asks the service for the latest version of the program and keeps it in LatestVersion.</summary>
    Public Sub yi()
        Dim reply As String = Ask(Function(c) c.Version(DataAccess2.SettingsFilePath, DataAccess2.Config.bwm(), DataAccess2.VersionText))
        If Not String.IsNullOrEmpty(reply) Then
            DataAccess2.LatestVersion = reply
        End If
    End Sub

    ''' <summary>True when the service allows this version to be installed.</summary>
    Public Function CheckVersion(ByVal version As String) As Boolean
        Dim allowed As Boolean = False
        Try
            Boolean.TryParse(Ask(Function(c) c.Version(DataAccess2.SettingsFilePath, DataAccess2.Config.bwm(), version)), allowed)
        Catch ex As Exception
            allowed = False
        End Try
        Return allowed
    End Function

    ''' <summary>Writes one entry, dated now, of the level, source and message to the log.</summary>
    Public Sub WriteLog(ByVal level As LogLevel, ByVal source As String, ByVal text As String)
        Dim entry As New Logger.LogEntry()
        entry.SetDate(Now)
        entry.SetLevel(level)
        entry.SetSource(source)
        entry.SetMessage(text)
        Dim log As New Logger()
        log.Log(entry)
    End Sub

    ''' <summary>Writes a note of the given section to the log.</summary>
    Public Sub AddNote(ByVal section As String, ByVal text As String)
        WriteLog(LogLevel.INFORMATIONAL, section, text)
    End Sub

    ''' <summary>Records an imported order: one log entry that lists its fields.</summary>
    Public Sub RecordOrder(ByVal transactionId As String, ByVal transactionType As String, ByVal orderId As String, ByVal customerOrderId As String, ByVal storeId As String, ByVal orderDate As String, ByVal chargeDate As String, ByVal shipMethod As String, ByVal cardType As String, ByVal taxAmount As Decimal, ByVal shippingAmount As Decimal, ByVal productAmount As Decimal, ByVal couponAmount As Decimal, ByVal totalAmount As Decimal, ByVal giftMessage As String, ByVal webStoreId As String, ByVal status As String, ByVal info As String, ByVal miscFeeAmount As Decimal)
        Dim fields() As String = {transactionId, transactionType, orderId, customerOrderId, storeId, orderDate, chargeDate, shipMethod, cardType, taxAmount.ToString(), shippingAmount.ToString(), productAmount.ToString(), couponAmount.ToString(), totalAmount.ToString(), giftMessage, webStoreId, status, info, miscFeeAmount.ToString()}
        WriteLog(LogLevel.EVENTS, "AppState.RecordOrder", String.Join(vbTab, fields))
    End Sub

    Public Sub RecordImportedOrder(ByVal transactionId As String, ByVal transactionType As String, ByVal orderId As String, ByVal customerOrderId As String, ByVal storeId As String, ByVal orderDate As String, ByVal chargeDate As String, ByVal shipMethod As String, ByVal cardType As String, ByVal taxAmount As Decimal, ByVal shippingAmount As Decimal, ByVal productAmount As Decimal, ByVal couponAmount As Decimal, ByVal totalAmount As Decimal, ByVal giftMessage As String, ByVal webStoreId As String, ByVal status As String, ByVal info As String, ByVal miscFeeAmount As Decimal)
        RecordOrder(transactionId, transactionType, orderId, customerOrderId, storeId, orderDate, chargeDate, shipMethod, cardType, taxAmount, shippingAmount, productAmount, couponAmount, totalAmount, giftMessage, webStoreId, status, info, miscFeeAmount)
    End Sub
End Module
