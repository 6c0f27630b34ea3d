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
''' Reads an order's or an account's address of one type. The address query is not in this
''' program, so the table comes back empty.
''' </summary>
Public Class AddressDatabase
    Public ReadOnly Connection As New SqlConnection()

    Private Function FillAddress(ByVal table As DataTable, ByVal id As Long, ByVal addressType As Byte) As Integer
        DatabaseHelper.LogUnknownQuery("AddressDatabase")
        table.Clear()
        Return 0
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
        ' The customer table of SaveCustomer and CustomerExists; CustomerRepository.GetCustomer reads
        ' columns 4 to 37 in this order (0 to 3 are not read).
        Dim adapter As New SqlDataAdapter("SELECT CUST_NO, NAM, FST_NAM, LST_NAM, CUST_TYP, SLS_REP, LOY_PGM_COD, ALLOW_AR_CHRG, ALLOW_TKTS, NO_CR_LIM, CUST_NAM_TYP, EMAIL_STATEMENT, INCLUDE_IN_MARKETING_MAILOUTS, CATEG_COD, SHIP_VIA_COD, SHIP_ZONE_COD, TERMS_COD, AR_ACCT_NO, PROF_ALPHA_1, PROF_ALPHA_2, PROF_ALPHA_3, PROF_ALPHA_4, PROF_ALPHA_5, PROF_COD_1, PROF_COD_2, PROF_COD_3, PROF_COD_4, PROF_COD_5, PROF_DAT_1, PROF_DAT_2, PROF_DAT_3, PROF_DAT_4, PROF_DAT_5, PROF_NO_1, PROF_NO_2, PROF_NO_3, PROF_NO_4, PROF_NO_5 FROM " + DatabaseHelper.Config.var_mrcpicustomer + " WHERE [CUST_NO] = @id", sCon)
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

    Public ReadOnly Property TableCollection As DataTableCollection
        Get
            Return Tables
        End Get
    End Property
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

''' <summary>The report data set the pricing reads its report table from.</summary>
Public Class LegacyHelper
    Inherits DataSet

    Public Sub New()
        Tables.Add(StringLookup.GetString(1624739476))
    End Sub
End Class

''' <summary>The customers (data table Customers, column ACT_NO) the price pass walks.</summary>
Public Class OrderDataSet
    Inherits DataSet
End Class

''' <summary>Price changes waiting to be applied, one row per customer and item.</summary>
Public Class OrderTable
    Inherits DataTable
End Class

''' <summary>
''' Loads what the price passes walk: the customers and the waiting price changes. Their queries
''' are not in this program, so both come back empty.
''' </summary>
Public Module DataProvider
    Public Function LoadItemSet() As DataSet
        DatabaseHelper.LogUnknownQuery("LoadItemSet")
        Dim data As New OrderDataSet()
        data.Tables.Add("Customers").Columns.Add("ACT_NO", GetType(String))
        Return data
    End Function

    Public Function LoadOrderTable() As OrderTable
        DatabaseHelper.LogUnknownQuery("LoadOrderTable")
        Return New OrderTable()
    End Function
End Module

''' <summary>
''' Opens the document batch that an import run files its orders under and returns its id: a new
''' batch row (InsertArchiveRecord) or the open batch of the register (ArchiveFile). The batch
''' queries are not in this program, so no batch id comes back.
''' </summary>
Public Class DocumentArchiver
    Public Function InsertArchiveRecord(ByVal companyId As String, ByVal registerId As String, ByVal closed As Boolean, ByVal openedAt As Date, ByVal location As String, ByVal stationId As String, ByVal status As String) As String
        DatabaseHelper.LogUnknownQuery("InsertArchiveRecord")
        Return String.Empty
    End Function

    Public Function ArchiveFile(ByVal companyId As String, ByVal registerId As String, ByVal account As String, ByVal stationId As String) As String
        DatabaseHelper.LogUnknownQuery("ArchiveFile")
        Return String.Empty
    End Function
End Class
