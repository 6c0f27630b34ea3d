''' <summary>
''' The typed DataSets that the table adapters and table adapter managers fill and save. A table
''' holds the columns its adapter's query returns: Fill adds them from the result. Each table is
''' named as its adapter's table mapping names it.
''' </summary>
Public Class TypedTable
    Inherits TypedTableBase(Of DataRow)

    Public Sub New(ByVal name As String)
        TableName = name
    End Sub

    ''' <summary>Adds the named columns, as text, that are not there yet.</summary>
    Protected Sub AddColumns(ParamArray names() As String)
        For Each name As String In names
            RowRelations.BindColumn(Me, name, GetType(String))
        Next
    End Sub
End Class

''' <summary>The loyalty programs kept in the program's own file (LoyaltyStore.DataSetPath).</summary>
Public Class LoyaltyProgramDataSet
    Inherits DataSet

    Private ReadOnly programTable As New LoyaltyProgramDataTable()

    Public Sub New()
        DataSetName = "LoyaltyProgramDataSet"
        Tables.Add(programTable)
    End Sub

    Public ReadOnly Property LoyaltyProgram() As LoyaltyProgramDataTable
        Get
            Return programTable
        End Get
    End Property

    Public Class LoyaltyProgramDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New(StringTable.ewh(-1302901875))
            Dim key As DataColumn = Columns.Add("LOY_PGM_COD", GetType(String))
            Columns.Add("DESCR", GetType(String))
            Columns.Add("ENABLED", GetType(String))
            Columns.Add("LOY_PT_RDM_VAL", GetType(Decimal))
            Columns.Add("ROW_TS", GetType(Integer))
            PrimaryKey = New DataColumn() {key}
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New AR_LOY_PGMRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(AR_LOY_PGMRow)
        End Function

        Public Sub AddAR_LOY_PGMRow(ByVal row As AR_LOY_PGMRow)
            Rows.Add(row)
        End Sub

        Public Function FindByLOY_PGM_COD(ByVal programCode As String) As AR_LOY_PGMRow
            Return CType(Rows.Find(programCode), AR_LOY_PGMRow)
        End Function
    End Class

    Public Class AR_LOY_PGMRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property LOY_PGM_COD() As String
            Get
                Return CStr(Me("LOY_PGM_COD"))
            End Get
            Set(ByVal value As String)
                Me("LOY_PGM_COD") = value
            End Set
        End Property

        Public Property DESCR() As String
            Get
                Return CStr(Me("DESCR"))
            End Get
            Set(ByVal value As String)
                Me("DESCR") = value
            End Set
        End Property

        Public Property ENABLED() As String
            Get
                Return CStr(Me("ENABLED"))
            End Get
            Set(ByVal value As String)
                Me("ENABLED") = value
            End Set
        End Property

        Public Property LOY_PT_RDM_VAL() As Decimal
            Get
                Return CDec(Me("LOY_PT_RDM_VAL"))
            End Get
            Set(ByVal value As Decimal)
                Me("LOY_PT_RDM_VAL") = value
            End Set
        End Property

        Public Property ROW_TS() As Integer
            Get
                Return CInt(Me("ROW_TS"))
            End Get
            Set(ByVal value As Integer)
                Me("ROW_TS") = value
            End Set
        End Property
    End Class
End Class

''' <summary>
''' The store configurations: one row for each Setup row of the settings file (CashDrawerSession.Load
''' copies them), found by key name, in the Setup columns of the same names. The table is named DataTable1.
''' </summary>
Public Class StoreDataSet
    Inherits DataSet

    Private ReadOnly configTable As New configDataTable()

    Public Sub New()
        DataSetName = "StoreDataSet"
        Tables.Add(configTable)
    End Sub

    Public ReadOnly Property Configs() As configDataTable
        Get
            Return configTable
        End Get
    End Property

    Public ReadOnly Property TableCollection() As DataTableCollection
        Get
            Return Tables
        End Get
    End Property

    Public Class configDataTable
        Inherits TypedTable

        Public Shared ReadOnly ColumnNames() As String = {"keyname", "cpstoreid", "cpstationid", "cpdrawerid", "cppayment", "cpliabilitypayment", "CpgcPayment", "CpSlsRep", "cpcurncycod", "cptaxcod", "cpinvloc", "prc_ovrd_code", "cpgiftcardcod"}

        Public Sub New()
            MyBase.New("DataTable1")
            AddColumns(ColumnNames)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New configRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(configRow)
        End Function

        Public Function mfrConfigRowByName(ByVal name As String) As configRow
            For Each row As configRow In Rows
                If CStr(row("keyname")) = name Then
                    Return row
                End If
            Next
            Return Nothing
        End Function
    End Class

    Public Class configRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Private Function Text(ByVal name As String) As String
            Return If(IsNull(name), "", CStr(Me(name)))
        End Function

        Public ReadOnly Property keyname() As String
            Get
                Return Text("keyname")
            End Get
        End Property
        Public ReadOnly Property cpstoreid() As String
            Get
                Return Text("cpstoreid")
            End Get
        End Property
        Public ReadOnly Property cpstationid() As String
            Get
                Return Text("cpstationid")
            End Get
        End Property
        Public ReadOnly Property cpdrawerid() As String
            Get
                Return Text("cpdrawerid")
            End Get
        End Property
        Public ReadOnly Property cppayment() As String
            Get
                Return Text("cppayment")
            End Get
        End Property
        Public ReadOnly Property cpliabilitypayment() As String
            Get
                Return Text("cpliabilitypayment")
            End Get
        End Property
        Public ReadOnly Property GcPayment() As String
            Get
                Return Text("CpgcPayment")
            End Get
        End Property
        Public ReadOnly Property SalesRep() As String
            Get
                Return Text("CpSlsRep")
            End Get
        End Property
        Public ReadOnly Property cpcurncycod() As String
            Get
                Return Text("cpcurncycod")
            End Get
        End Property
        Public ReadOnly Property cptaxcod() As String
            Get
                Return Text("cptaxcod")
            End Get
        End Property
        Public ReadOnly Property cpinvloc() As String
            Get
                Return Text("cpinvloc")
            End Get
        End Property
        Public ReadOnly Property prc_ovrd_code() As String
            Get
                Return Text("prc_ovrd_code")
            End Get
        End Property
        Public ReadOnly Property cpgiftcardcod() As String
            Get
                Return Text("cpgiftcardcod")
            End Get
        End Property
    End Class
End Class

Public Class CustomerDataSet2
    Inherits DataSet

    Public ReadOnly Customer As New CustomerDataTable()

    Public Sub New()
        Tables.Add(Customer)
    End Sub

    Public Class CustomerDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New(StringTable.ewh(-1302895213))
        End Sub
    End Class
End Class

Public Class RetailDataSet
    Inherits DataSet

    Public ReadOnly Master As New TypedTable(StringTable.GetString(-1302928876))

    Public Sub New()
        Tables.Add(Master)
    End Sub
End Class

Public Class InventoryLocationDataSet
    Inherits DataSet
End Class

Public Class CurrencyDataSet
    Inherits DataSet

    ''' <summary>The inventory actions (OptionsForm2 binds table IWizardAction, column Description).</summary>
    Public ReadOnly CurrencyCodeTable As New TypedTable("IWizardAction")

    Public Sub New()
        CurrencyCodeTable.Columns.Add("Description")
        Tables.Add(CurrencyCodeTable)
    End Sub
End Class

''' <summary>The adapter that saves the currency code rows of OrderTableAdapterManager.</summary>
Public Class ContactUpdater
    Inherits System.ComponentModel.Component

    Private _transaction As System.Data.SqlClient.SqlTransaction

    Friend ReadOnly Adapter As New System.Data.SqlClient.SqlDataAdapter()

    Friend Property Connection() As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection()

    Friend Property Transaction() As System.Data.SqlClient.SqlTransaction
        Get
            Return _transaction
        End Get
        Set(ByVal value As System.Data.SqlClient.SqlTransaction)
            _transaction = value
        End Set
    End Property

    Public Function Update(ByVal dataRows() As DataRow) As Integer
        Return Adapter.Update(dataRows)
    End Function

    Public Property ClearBeforeFill() As Boolean = True

    ''' <summary>Fills the table as the form's other lookup adapters do, on this adapter's connection.</summary>
    Public Function Fill(ByVal dataTable As DataTable) As Integer
        Dim lookup As New LookupAdapter()
        lookup.Connection.ConnectionString = Connection.ConnectionString
        lookup.ClearBeforeFill = ClearBeforeFill
        Return lookup.Fill(dataTable)
    End Function
End Class

Public Class QueryResult
    Inherits DataSet

    Public ReadOnly ResultTable As New RecordDataTable()

    Public Sub New()
        Tables.Add(ResultTable)
    End Sub

    Public Class RecordDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New(StringTable.ewh(-1302928876))
        End Sub
    End Class
End Class

Public Class MrcpiDataSet
    Inherits DataSet
    Public Class IntegratorLogDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New(StringTable.GetString(-1302957411))
        End Sub
    End Class
End Class

Public Class BrimeRixDataSet
    Inherits DataSet
    Public Class BrimeRixDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New(StringTable.GetString(-1302934451))
        End Sub
    End Class
End Class

Public Class BarcodeDataSet
    Inherits DataSet

    Public ReadOnly BarcodeTable As New BarcodeDataTable()

    Public Sub New()
        Tables.Add(BarcodeTable)
    End Sub
    Public Class BarcodeDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New(StringTable.GetString(-1302958524))
        End Sub
    End Class
End Class

Public Class StaDataSet
    Inherits DataSet

    Public ReadOnly StaTable As New StaDataTable()

    Public Sub New()
        Tables.Add(StaTable)
    End Sub
    Public Class StaDataTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("Pickup")
        End Sub
    End Class
End Class

''' <summary>The tables and fields of the product database that the attribute mapping lists.</summary>
Public Class TypedTablesDataSet
    Inherits DataSet

    Public ReadOnly TablesTable As New TypedTable("Tables")
    Public ReadOnly FieldsTable As New TypedTable("Fields")

    Public Sub New()
        Tables.Add(TablesTable)
        Tables.Add(FieldsTable)
    End Sub
End Class

''' <summary>The web order staging tables that OrderSyncJob and InvoiceSync read through their adapters.</summary>
Public Class Bootstrapper
    Inherits DataSet

    Public ReadOnly KEYNavLocation As New ContactTable()
    Public ReadOnly KEYNav As New RecordTable()

    Public Sub New()
        Tables.Add(KEYNavLocation)
        Tables.Add(KEYNav)
    End Sub

    Public Class ContactTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("CustomerTempTable")
        End Sub
    End Class

    Public Class DateRowTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New("config")
        End Sub
    End Class

    Public Class RecordTable
        Inherits TypedTable
        Public Sub New()
            MyBase.New(StringTable.ewh(-1302911843))
        End Sub
    End Class
End Class
