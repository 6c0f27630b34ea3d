Imports System.Data.SqlClient

''' <summary>
''' Working tables of the order and invoice exports: the order's addresses, its item rows and
''' the account's item rows, filled by AddressDatabase and RecordTableAdapter.
''' </summary>
Public Class Bootstrapper
    Inherits DataSet

    Public ReadOnly AddressTable As New RecordTable()
    Public ReadOnly OrderItemTable As New RecordTable()
    Public ReadOnly ItemTable As New RecordTable()

    Public Sub New()
        AddressTable.TableName = "Address"
        Tables.Add(AddressTable)
        Tables.Add(OrderItemTable)
        ItemTable.TableName = "Item"
        Tables.Add(ItemTable)
    End Sub

    Public Class RecordTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Record")
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property
    End Class
End Class

''' <summary>
''' Reads an order's or an account's address of one type (table OrderAddresses: OrderId,
''' AddressType and the address columns).
''' </summary>
Public Class AddressDatabase
    Public ReadOnly Connection As New SqlConnection()

    Private Function FillAddress(ByVal table As DataTable, ByVal id As Long, ByVal addressType As Byte) As Integer
        Dim adapter As New SqlDataAdapter("SELECT * FROM [dbo].[OrderAddresses] WHERE [OrderId] = @id AND [AddressType] = @type", Connection)
        adapter.SelectCommand.Parameters.AddWithValue("@id", id)
        adapter.SelectCommand.Parameters.AddWithValue("@type", CInt(addressType))
        table.Clear()
        Return adapter.Fill(table)
    End Function

    Public Function FillByOrderAddress(ByVal table As DataTable, ByVal orderId As Long, ByVal addressType As Byte) As Integer
        Return FillAddress(table, orderId, addressType)
    End Function

    Public Function GetInvoiceAddress(ByVal table As DataTable, ByVal accountId As Long, ByVal addressType As Byte) As Integer
        Return FillAddress(table, accountId, addressType)
    End Function
End Class

''' <summary>
''' The template customer's row that CustomerRepository.GetCustomer reads its defaults from.
''' </summary>
Public Class QueryResult
    Public ReadOnly Table As New DataTable("Customer")
End Class

Public Class DataAccess
    Public ReadOnly sCon As New SqlConnection()

    Public Function GetCustomer(ByVal table As DataTable, ByVal customerId As String) As Integer
        Dim adapter As New SqlDataAdapter("SELECT * FROM [dbo].[AR_CUST] WHERE [CUST_NO] = @id", sCon)
        adapter.SelectCommand.Parameters.AddWithValue("@id", customerId)
        table.Clear()
        Return adapter.Fill(table)
    End Function
End Class

''' <summary>
''' The contact export's table Crm_exp, one row per contact to send.
''' </summary>
Public Class ContactDataSet
    Inherits DataSet

    Public Sub New()
        Dim table As DataTable = Tables.Add("Crm_exp")
        For Each name As String In New String() {"Cons_acc_no", "Stage", "Action", "Postcode", "Surname", "Install_app_due", "Attempt_Date", "Consultant"}
            table.Columns.Add(name, GetType(String))
        Next
    End Sub

    Public Function ess(ByVal name As String) As DataTable
        Return Tables(name)
    End Function
End Class

''' <summary>
''' The column lists the change notifier reads: every product column (SqlColumnMap) and the
''' columns of one table (SqlColumnInit).
''' </summary>
Public Class ProductTable
    Inherits DataSet

    Public ReadOnly SqlColumnMap As New DataTable("SqlColumnMap")
    Public ReadOnly SqlColumnInit As New DataTable("SqlColumnInit")

    Public Sub New()
        Tables.Add(SqlColumnMap)
        Tables.Add(SqlColumnInit)
    End Sub
End Class

''' <summary>
''' The execution comments that SalesTableAdapter reads and writes ([dbo].[iExecutionComment]).
''' </summary>
Public Class AppDataSet
    Inherits DataSet

    Public Sub New()
        Tables.Add(New ProductTableRequest())
    End Sub

    Public Class ProductTableRequest
        Inherits DataTable

        Public Sub New()
            MyBase.New("ExecutionComment")
        End Sub
    End Class
End Class

''' <summary>A report data set the pricing reads its report table into.</summary>
Public Class LegacyHelper
    Inherits DataSet
End Class

''' <summary>The customers (table Customers, column ACT_NO) the price pass walks.</summary>
Public Class OrderDataSet
    Inherits DataSet
End Class

''' <summary>Price changes waiting to be applied, one row per customer and item.</summary>
Public Class OrderTable
    Inherits DataTable
End Class

''' <summary>
''' Loads what the price passes walk: the customers and the waiting price changes.
''' </summary>
Public Module DataProvider
    Public Function LoadItemSet() As DataSet
        Dim data As New OrderDataSet()
        Dim adapter As New SqlDataAdapter("SELECT [ACT_NO] FROM [dbo].[Customers]", DatabaseHelper.BuildConnectionString())
        adapter.Fill(data, "Customers")
        Return data
    End Function

    Public Function LoadOrderTable() As OrderTable
        Dim table As New OrderTable()
        Dim adapter As New SqlDataAdapter("SELECT * FROM [dbo].[PriceChanges]", DatabaseHelper.BuildConnectionString())
        adapter.Fill(table)
        Return table
    End Function
End Module

''' <summary>
''' Opens the document batch that an import run files its orders under and returns its id: a new
''' batch row (InsertArchiveRecord) or the open batch of the register (ArchiveFile).
''' </summary>
Public Class DocumentArchiver
    Public Function InsertArchiveRecord(ByVal companyId As String, ByVal registerId As String, ByVal closed As Boolean, ByVal openedAt As Date, ByVal location As String, ByVal stationId As String, ByVal status As String) As String
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim command As New SqlCommand("INSERT INTO [dbo].[DocumentBatches] ([CompanyId], [RegisterId], [Closed], [OpenedAt], [Location], [StationId], [Status]) VALUES (@company, @register, @closed, @opened, @location, @station, @status); SELECT CAST(SCOPE_IDENTITY() AS int)", connection)
        command.Parameters.AddWithValue("@company", companyId)
        command.Parameters.AddWithValue("@register", registerId)
        command.Parameters.AddWithValue("@closed", closed)
        command.Parameters.AddWithValue("@opened", openedAt)
        command.Parameters.AddWithValue("@location", location)
        command.Parameters.AddWithValue("@station", stationId)
        command.Parameters.AddWithValue("@status", status)
        Try
            connection.Open()
            Return CStr(command.ExecuteScalar())
        Catch ex As Exception
            DatabaseHelper.HadError = True
            Return String.Empty
        Finally
            connection.Close()
        End Try
    End Function

    Public Function ArchiveFile(ByVal companyId As String, ByVal registerId As String, ByVal account As String, ByVal stationId As String) As String
        Dim connection As New SqlConnection(DatabaseHelper.BuildConnectionString())
        Dim command As New SqlCommand("SELECT MAX([BatchId]) FROM [dbo].[DocumentBatches] WHERE [CompanyId] = @company AND [RegisterId] = @register AND [StationId] = @station AND [Closed] = 0", connection)
        command.Parameters.AddWithValue("@company", companyId)
        command.Parameters.AddWithValue("@register", registerId)
        command.Parameters.AddWithValue("@station", stationId)
        Try
            connection.Open()
            Dim value As Object = command.ExecuteScalar()
            If value Is Nothing OrElse IsDBNull(value) Then Return InsertArchiveRecord(companyId, registerId, False, Now, account, stationId, String.Empty)
            Return value.ToString()
        Catch ex As Exception
            DatabaseHelper.HadError = True
            Return String.Empty
        Finally
            connection.Close()
        End Try
    End Function
End Class
