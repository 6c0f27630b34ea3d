Imports System.IO

''' <summary>
''' The order archive: one text file a day in the archive folder beside the program, plus the
''' service's availability and version answers, which the maker's service (MRCPIAPIV2) gives for
''' the web key (DatabaseHelper.cgr) and the registration key (Config.baa), as BelviLio's AppState
''' asks them.
''' </summary>
Public Module OrderArchive

    Public Function ArchiveFolder() As String
        Return Path.Combine(DatabaseHelper.AppPath, "archive")
    End Function

    ''' <summary>Appends one line to the archive file of the given name.</summary>
    Public Sub AddNote(ByVal name As String, ByVal line As String)
        Directory.CreateDirectory(ArchiveFolder())
        File.AppendAllText(Path.Combine(ArchiveFolder(), name & "_" & Today.ToString("yyyyMMdd") & ".txt"), line & Environment.NewLine)
    End Sub

    ''' <summary>Archives one imported order as a tab-separated line.</summary>
    Public Sub ArchiveOrder(ByVal transactionId As String, ByVal transactionType As String, ByVal orderId As String, ByVal customerOrderId As String, ByVal storeId As String, ByVal orderDate As Date, ByVal chargeDate As Date, ByVal shipMethod As String, ByVal cardType As String, ByVal taxAmount As Decimal, ByVal shippingAmount As Decimal, ByVal productAmount As Decimal, ByVal couponAmount As Decimal, ByVal totalAmount As Decimal, ByVal giftMessage As String, ByVal webStoreId As String, ByVal statusMessage As String, ByVal info As String, ByVal miscFeeAmount As Decimal)
        AddNote("orders", String.Join(vbTab, New String() {transactionId, transactionType, orderId, customerOrderId, storeId, orderDate.ToString("s"), chargeDate.ToString("s"), shipMethod, cardType, taxAmount.ToString(), shippingAmount.ToString(), productAmount.ToString(), couponAmount.ToString(), totalAmount.ToString(), giftMessage, webStoreId, statusMessage, info, miscFeeAmount.ToString()}))
    End Sub

    ''' <summary>Deletes the archive files last written before the start of the day keepDays ago.</summary>
    Public Sub ArchiveOldProducts(ByVal keepDays As Integer)
        If Not Directory.Exists(ArchiveFolder()) Then Return
        Dim cutoff As Date = Today.AddDays(-keepDays)
        For Each archivePath As String In Directory.GetFiles(ArchiveFolder())
            If File.GetLastWriteTime(archivePath) < cutoff Then File.Delete(archivePath)
        Next
    End Sub

    ''' <summary>Whether the service may do its data loads: True only when the service says this copy is licensed.</summary>
    Public Function IsServiceAvailable() As Boolean
        Try
            Return New BelviLio.MRCPAPIV2.MRCPIAPIV2SoapClient().License(DatabaseHelper.cgr, DatabaseHelper.Config.baa)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The version check of the self-update: True when the service allows this version to be installed.</summary>
    Public Function CheckValue(ByVal version As String) As Boolean
        Dim allowed As Boolean = False
        Dim client As New BelviLio.MRCPAPIV2.MRCPIAPIV2SoapClient()
        Try
            Boolean.TryParse(client.Version(DatabaseHelper.cgr, DatabaseHelper.Config.baa, version), allowed)
        Catch ex As Exception
            allowed = False
        Finally
            BelviLio.AppState.CloseClient(client)
        End Try
        Return allowed
    End Function

    ''' <summary>Ends the program with the given exit code.</summary>
    Public Sub Terminate(ByVal exitCode As Integer)
        Environment.Exit(exitCode)
    End Sub

End Module
