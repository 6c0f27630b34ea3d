Imports System.Data.SqlClient
Imports System.Xml
Imports System.Xml.Linq
Imports MiriLor

Namespace Tests

    ''' <summary>
    ''' The MiriLor service's settings file (Setup.xml, as shipped) in a folder of its own, pointed at
    ''' the SQL Server stand-in (server 127.0.0.1,port, database MRCPI) and loaded by LoadSettings.
    ''' Further values go in the settings row under their column: a hidden column by its id, a
    ''' named setting by its name.
    ''' </summary>
    Public NotInheritable Class JobsSettings
        Public Shared Function Load(ByVal host As SqlServerHost, ByVal ParamArray values() As String) As String
            Dim folder As String = Write(host, values)
            DatabaseHelper.LoadSettings()
            Return folder
        End Function

        ' The same folder and file as the service finds them before its first start, not yet loaded.
        Public Shared Function Write(ByVal host As SqlServerHost, ByVal ParamArray values() As String) As String
            Dim shipped As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(OrderWatchService).Assembly.CodeBase).LocalPath), "Setup.xml")
            DatabaseHelper.Initialize()
            Dim folder As String = Path.Combine(Path.GetTempPath(), "mirilor-jobs-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(folder)
            DatabaseHelper.AppPath = folder
            DatabaseHelper.StartupFlagPath = Path.Combine(folder, "startup.flag")
            Dim text As String = File.ReadAllText(shipped).Replace("127.0.0.1,14330", If(host Is Nothing, "127.0.0.1,1", host.ServerName)).Replace(">MiriLor<", ">MRCPI<")
            Dim settings As XDocument = XDocument.Parse(text)
            Dim row As XElement = settings.Root.Elements().First()
            For i As Integer = 0 To values.Length - 2 Step 2
                Dim name As String = If(IsNumeric(values(i)), XmlConvert.EncodeLocalName(values(i)), values(i))
                row.SetElementValue(row.Name.Namespace + name, values(i + 1))
            Next
            settings.Save(Path.Combine(folder, "Setup.xml"))
            Return folder
        End Function

        ' A statement on the store's database, as its other programs or its staff run them.
        Public Shared Sub Run(ByVal sql As String)
            Using connection As New SqlConnection(DatabaseHelper.BuildConnectionString())
                connection.Open()
                Call New SqlCommand(sql, connection).ExecuteNonQuery()
            End Using
        End Sub

        ' The service's log file of the day that many days back.
        Public Shared Function LogFile(Optional ByVal daysBack As Integer = 0) As String
            Return Path.Combine(ActivityLogger.LogFolder(), "MiriLor_" & Today.AddDays(-daysBack).ToString("yyyyMMdd") & ".log")
        End Function

        Public Shared Function LogText() As String
            Return If(File.Exists(LogFile()), File.ReadAllText(LogFile()), String.Empty)
        End Function
    End Class

    ''' <summary>
    ''' The jobs' own data code against the SQL Server stand-in: what one job writes another reads,
    ''' the row counts the code acts on, and a failed statement.
    ''' </summary>
    Public Class JobsStore
        Implements IDisposable

        Private ReadOnly host As New SqlServerHost()

        Public Sub New()
            ' Log level 4 (debugging); the loyalty sales table, the customer table, the template
            ' customer and the mailing list tables by name.
            JobsSettings.Load(host, "1624736337", "4", "bac", "SALE", "var_mrcpicustomer", "CMTCMF", "ReturnCustomerID", "TEMPLATE", "CustomerTable", "customers", "SubscriberTable", "subscribers")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            host.Dispose()
        End Sub

        Private Function Batch(ByVal accountId As Long, ByVal ParamArray amounts() As Decimal) As LoyaltyRepository.TransactionBatch
            Return JobsLoyalty.Batch(accountId, amounts)
        End Function

        ' The transaction import (SOAP-01) files the loyalty summary of a sale; the Sage X3 import
        ' reads the sale's type back by the same id. The totals go in by parameter name.
        <Fact>
        Public Sub LoyaltySaleFiledByOneImportIsReadByTheOther()
            Dim repository As New LoyaltyRepository()
            Dim summary As LoyaltyRepository.Summary = repository.BuildSummary(Batch(1001, 3D, 4D), "1001", 0)
            Assert.True(repository.InsertSummary(summary))

            Assert.Equal("7", New LoyaltyRepository().GetProgramName("1001"))
            Assert.Null(New LoyaltyRepository().GetProgramName("1002"))
            Using connection As New SqlConnection(DatabaseHelper.BuildConnectionString())
                connection.Open()
                Dim row As New SqlCommand("select total_loy_pt_rdm_val, total_rdm_val, cash_amount, trx_type from SALE where order_id = 1001", connection)
                Using reader As SqlDataReader = row.ExecuteReader()
                    Assert.True(reader.Read())
                    Assert.Equal(7D, reader.GetDecimal(0))
                    Assert.Equal(7D, reader.GetDecimal(1))
                    Assert.Equal(7D, reader.GetDecimal(2))
                    Assert.False(reader.Read())
                End Using
            End Using
        End Sub

        ' The adjusted summary reads the sale's stored type (5 keeps the points) by the order's id.
        <Fact>
        Public Sub AdjustedSummaryTakesThePointsOfTheOrdersStoredType()
            JobsSettings.Run("insert into SALE (order_id, chto, trx_type) values ('1001', '0', 5)")

            Dim summary As LoyaltyRepository.Summary = New LoyaltyRepository().BuildAdjustedSummary(Batch(5, 2.5D, 2.5D), "1001", 10)
            Assert.Equal(4, summary.GetPointAddValue())
            Assert.Equal(8, summary.GetTrxType())
        End Sub

        ' The customer check of the imports counts rows of the customer table; the template's
        ' defaults come from its row by position, and a saved customer is read back.
        <Fact>
        Public Sub TemplateCustomerIsCountedAndItsDefaultsRead()
            JobsSettings.Run("insert into CMTCMF (CUST_NO, CUST_TYP, SLS_REP, CATEG_COD, AR_ACCT_NO, PROF_NO_5) values ('TEMPLATE', 'A', 'REP1', 'WEB', 'AR-9', 2.5)")

            Assert.True(OrderDataAccess2.CustomerExists("TEMPLATE"))
            Assert.False(OrderDataAccess2.CustomerExists("NOBODY"))
            Dim template As CustomerRepository.CustomerRecord = New CustomerRepository().GetCustomer()
            Assert.Equal("A", template.CUST_TYP)
            Assert.Equal("REP1", template.SLS_REP)
            Assert.Equal("WEB", template.CATEG_COD)
            Assert.Equal("AR-9", template.AR_ACCT_NO)
            Assert.Equal(2.5D, template.PROF_NO_5)
            Assert.Equal(CDate("1900-01-01"), template.PROF_DAT_1)

            ' The customer save of the imports and the subscriber sync updates the row by number.
            template.CUST_NO = "TEMPLATE"
            template.CUST_TYP = "B"
            OrderDataAccess2.SaveCustomer(template)
            Assert.Equal("B", New CustomerRepository().GetCustomer().CUST_TYP)
        End Sub

        ' A new shopper's number has no row yet: the save inserts it from the template's defaults,
        ' with the template's empty profile dates stored as NULL.
        <Fact>
        Public Sub SavedCustomerWithANewNumberIsCreated()
            JobsSettings.Run("insert into CMTCMF (CUST_NO, CUST_TYP) values ('TEMPLATE', 'A')")
            Dim customer As CustomerRepository.CustomerRecord = New CustomerRepository().GetCustomer()
            customer.CUST_NO = "S900"

            Assert.True(OrderDataAccess2.SaveCustomer(customer))

            Using connection As New SqlConnection(DatabaseHelper.BuildConnectionString())
                connection.Open()
                Assert.IsType(Of DBNull)(New SqlCommand("select PROF_DAT_1 from CMTCMF where CUST_NO = 'S900'", connection).ExecuteScalar())
            End Using
        End Sub

        ' A customer check that fails is no answer: it flags the error, so the import does not go
        ' on to create a customer that may exist.
        <Fact>
        Public Sub CustomerCheckThatFailsFlagsTheError()
            JobsSettings.Run("drop table CMTCMF")
            DatabaseHelper.HadError = False

            Assert.False(OrderDataAccess2.CustomerExists("S501"))
            Assert.True(DatabaseHelper.HadError)
        End Sub

        ' The mailing list sync reads the customers flagged for the list and not yet sent, and ends
        ' at the newsletter service, whose address is hidden: nothing is recorded as subscribed.
        <Fact>
        Public Sub SubscriberSyncReadsFlaggedCustomersAndStopsAtTheHiddenServiceAddress()
            JobsSettings.Run("insert into customers (id, customer_id, email, first_name, last_name, status, row_ts, subscribers, mailchimp) values (1, 1, 'ann@example.com', 'Ann', 'Lee', 'subscribed', 5, 'T', 'F')")

            Call New SubscriberSyncService().SyncSubscribers()

            Assert.Contains("Invalid URI", JobsSettings.LogText())
            Using connection As New SqlConnection(DatabaseHelper.BuildConnectionString())
                connection.Open()
                Assert.Equal(0, CInt(New SqlCommand("select count(*) from subscribers", connection).ExecuteScalar()))
            End Using
        End Sub

        ' The status check leaves a subscriber whose customer is still active as subscribed.
        <Fact>
        Public Sub StatusCheckKeepsASubscriberWhoseCustomerIsActive()
            JobsSettings.Run("insert into customers (id, customer_id, email, first_name, last_name, status, row_ts, subscribers, mailchimp) values (1, 1, 'ann@example.com', 'Ann', 'Lee', 'Active', 5, 'T', 'T')")
            JobsSettings.Run("insert into subscribers (email, first_name, last_name, status, customer_id, row_ts, subscriber_source, created_at, updated_at, source_updated_at, source_pushed_at) values ('ann@example.com', 'Ann', 'Lee', 'subscribed', 1, 5, 'importer', '2024-01-02', '2024-01-02', '2024-01-02', '2024-01-02')")

            Call New SubscriberSyncService().ReconcileStatuses()

            Using connection As New SqlConnection(DatabaseHelper.BuildConnectionString())
                connection.Open()
                Assert.Equal("subscribed", CStr(New SqlCommand("select status from subscribers where customer_id = 1", connection).ExecuteScalar()))
            End Using
        End Sub

        ' A missing table: the loyalty summary is refused, logged and flagged as the code says.
        <Fact>
        Public Sub SummaryIntoAMissingTableIsLoggedAndFlagged()
            JobsSettings.Run("drop table SALE")
            DatabaseHelper.HadError = False

            Assert.False(New LoyaltyRepository().InsertSummary(New LoyaltyRepository().BuildSummary(Batch(5, 1D), "5", 0)))
            Assert.True(DatabaseHelper.HadError)
            Assert.Contains("Invalid object name", JobsSettings.LogText())
        End Sub
    End Class

End Namespace
