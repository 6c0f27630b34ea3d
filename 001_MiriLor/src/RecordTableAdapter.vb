' Loads the rows that match one 64-bit id into a Bootstrapper.RecordTable through SqlClient. The
' adapter, the connection and the one-entry command array are each created lazily on first use.
' The connection starts without a connection string, so one must be supplied through Connection
' before any fill. FillById and GetById both install Commands(0) as the adapter's select command,
' set its only parameter, and let SqlDataAdapter.Fill copy rows through the table mapping built in
' InitAdapter. The Connection and Transaction setters push their value into each existing command,
' so the query and any adapter commands share one connection and one transaction.
Option Strict Off
Option Explicit On

'''<summary>
'''Represents the connection and commands used to retrieve and save data.
'''</summary>
<Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.ComponentModel.DataObjectAttribute(true),  _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
    ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
Public NotInheritable Class RecordTableAdapter
    Inherits Global.System.ComponentModel.Component
    
    ''' <summary>
    ''' Created lazily by the Adapter property. WithEvents lets members of this class handle its
    ''' events with Handles clauses.
    ''' </summary>
    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter
    
    Private _connection As Global.System.Data.SqlClient.SqlConnection
    
    ''' <summary>
    ''' Stays Nothing until it is assigned through Transaction; nothing in this class creates one.
    ''' </summary>
    Private _transaction As Global.System.Data.SqlClient.SqlTransaction
    
    ''' <summary>
    ''' Built on first access to Commands and holds a single parameterized query.
    ''' </summary>
    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand
    
    Private _clearBeforeFill As Boolean
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Sub New()
        MyBase.New
        ' Clearing is the default, so FillById replaces a table's rows instead of adding to them.
        Me.ClearBeforeFill = true
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected Friend ReadOnly Property Adapter() As Global.System.Data.SqlClient.SqlDataAdapter
        Get
            ' The adapter and its table mapping are built once, on the first use from FillById,
            ' GetById or either setter.
            If (Me._adapter Is Nothing) Then
                Me.InitAdapter
            End If
            Return Me._adapter
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
        Get
            ' An unassigned connection is created empty, with no connection string, so one must be
            ' set before Fill tries to open it.
            If (Me._connection Is Nothing) Then
                Me.InitConnection
            End If
            Return Me._connection
        End Get
        Set
            ' The field is stored before Commands is read below. Commands may build the command
            ' array, which reads Connection back and so picks up this value instead of creating a
            ' new empty connection.
            Me._connection = value
            ' InitAdapter creates no insert, delete or update commands, so these branches act only
            ' once such commands have been assigned to the adapter.
            If (Not (Me.Adapter.InsertCommand) Is Nothing) Then
                Me.Adapter.InsertCommand.Connection = value
            End If
            If (Not (Me.Adapter.DeleteCommand) Is Nothing) Then
                Me.Adapter.DeleteCommand.Connection = value
            End If
            If (Not (Me.Adapter.UpdateCommand) Is Nothing) Then
                Me.Adapter.UpdateCommand.Connection = value
            End If
            Dim i As Integer = 0
            ' Each stored command is repointed, so the query always runs on the connection most
            ' recently assigned.
            Do While (i < Me.Commands.Length)
                If (Not (Me.Commands(i)) Is Nothing) Then
                    CType(Me.Commands(i),Global.System.Data.SqlClient.SqlCommand).Connection = value
                End If
                i = (i + 1)
            Loop
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Friend Property Transaction() As Global.System.Data.SqlClient.SqlTransaction
        Get
            Return Me._transaction
        End Get
        Set
            ' The command, and each adapter command that exists, joins this transaction; assigning
            ' Nothing detaches them all. Reading Commands or Adapter here may build them first.
            Me._transaction = value
            Dim i As Integer = 0
            Do While (i < Me.Commands.Length)
                ' InitCommandCollection fills its single slot, so the entry here is always a
                ' command.
                Me.Commands(i).Transaction = Me._transaction
                i = (i + 1)
            Loop
            If ((Not (Me.Adapter) Is Nothing)  _
                        AndAlso (Not (Me.Adapter.DeleteCommand) Is Nothing)) Then
                Me.Adapter.DeleteCommand.Transaction = Me._transaction
            End If
            If ((Not (Me.Adapter) Is Nothing)  _
                        AndAlso (Not (Me.Adapter.InsertCommand) Is Nothing)) Then
                Me.Adapter.InsertCommand.Transaction = Me._transaction
            End If
            If ((Not (Me.Adapter) Is Nothing)  _
                        AndAlso (Not (Me.Adapter.UpdateCommand) Is Nothing)) Then
                Me.Adapter.UpdateCommand.Transaction = Me._transaction
            End If
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected ReadOnly Property Commands() As Global.System.Data.SqlClient.SqlCommand()
        Get
            ' The first read builds the array, which in turn may create the connection through the
            ' Connection getter.
            If (Me._commandCollection Is Nothing) Then
                Me.InitCommandCollection
            End If
            Return Me._commandCollection
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Property ClearBeforeFill() As Boolean
        Get
            Return Me._clearBeforeFill
        End Get
        Set
            Me._clearBeforeFill = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitAdapter()
        Me._adapter = New Global.System.Data.SqlClient.SqlDataAdapter()
        ' One mapping links the query's source table name to the DataSet table name, so filled
        ' rows land in the typed table's columns.
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = StringLookup.xm(1624742373)
        tableMapping.DataSetTable = StringLookup.xm(1624726794)
        ' Each of the 82 mappings from here to the end pairs a result column with a DataTable
        ' column of the same name, so no column is renamed on the way in.
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624716275), StringLookup.xm(1624716275))
        ' This column name is also the source column of the query's only parameter in
        ' InitCommandCollection.
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624716269), StringLookup.xm(1624716269))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624727036), StringLookup.xm(1624727036))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624716254), StringLookup.xm(1624716254))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624739130), StringLookup.xm(1624739130))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624716233), StringLookup.xm(1624716233))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624716218), StringLookup.xm(1624716218))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624727021), StringLookup.xm(1624727021))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624727004), StringLookup.xm(1624727004))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726976), StringLookup.xm(1624726976))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624739144), StringLookup.xm(1624739144))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726962), StringLookup.xm(1624726962))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726959), StringLookup.xm(1624726959))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624717506), StringLookup.xm(1624717506))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624715868), StringLookup.xm(1624715868))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624715853), StringLookup.xm(1624715853))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624736944), StringLookup.xm(1624736944))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624757234), StringLookup.xm(1624757234))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726932), StringLookup.xm(1624726932))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726917), StringLookup.xm(1624726917))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726632), StringLookup.xm(1624726632))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726619), StringLookup.xm(1624726619))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726602), StringLookup.xm(1624726602))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726591), StringLookup.xm(1624726591))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726575), StringLookup.xm(1624726575))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726546), StringLookup.xm(1624726546))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726540), StringLookup.xm(1624726540))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726768), StringLookup.xm(1624726768))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726745), StringLookup.xm(1624726745))
        ' Every pair in this block maps a name to itself; a new column needs a matching pair added
        ' in the same way.
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624757404), StringLookup.xm(1624757404))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726721), StringLookup.xm(1624726721))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624715435), StringLookup.xm(1624715435))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726704), StringLookup.xm(1624726704))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726691), StringLookup.xm(1624726691))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726675), StringLookup.xm(1624726675))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726659), StringLookup.xm(1624726659))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726386), StringLookup.xm(1624726386))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726370), StringLookup.xm(1624726370))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726352), StringLookup.xm(1624726352))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726336), StringLookup.xm(1624726336))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726320), StringLookup.xm(1624726320))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726316), StringLookup.xm(1624726316))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726303), StringLookup.xm(1624726303))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726281), StringLookup.xm(1624726281))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726279), StringLookup.xm(1624726279))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726518), StringLookup.xm(1624726518))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726496), StringLookup.xm(1624726496))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726484), StringLookup.xm(1624726484))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726460), StringLookup.xm(1624726460))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726432), StringLookup.xm(1624726432))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726417), StringLookup.xm(1624726417))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726138), StringLookup.xm(1624726138))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726122), StringLookup.xm(1624726122))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726106), StringLookup.xm(1624726106))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726090), StringLookup.xm(1624726090))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726087), StringLookup.xm(1624726087))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726057), StringLookup.xm(1624726057))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726040), StringLookup.xm(1624726040))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726031), StringLookup.xm(1624726031))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726269), StringLookup.xm(1624726269))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726253), StringLookup.xm(1624726253))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726239), StringLookup.xm(1624726239))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726220), StringLookup.xm(1624726220))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726192), StringLookup.xm(1624726192))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726183), StringLookup.xm(1624726183))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726155), StringLookup.xm(1624726155))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725883), StringLookup.xm(1624725883))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725871), StringLookup.xm(1624725871))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725854), StringLookup.xm(1624725854))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725826), StringLookup.xm(1624725826))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725802), StringLookup.xm(1624725802))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725783), StringLookup.xm(1624725783))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624726010), StringLookup.xm(1624726010))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725997), StringLookup.xm(1624725997))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725969), StringLookup.xm(1624725969))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725956), StringLookup.xm(1624725956))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725941), StringLookup.xm(1624725941))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725906), StringLookup.xm(1624725906))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725889), StringLookup.xm(1624725889))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725623), StringLookup.xm(1624725623))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725594), StringLookup.xm(1624725594))
        tableMapping.ColumnMappings.Add(StringLookup.xm(1624725581), StringLookup.xm(1624725581))
        ' Registering the mapping on the adapter makes Fill apply it to the tables loaded through
        ' this adapter.
        Me._adapter.TableMappings.Add(tableMapping)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitConnection()
        ' Created without a connection string; callers set one through Connection before FillById
        ' or GetById runs.
        Me._connection = New Global.System.Data.SqlClient.SqlConnection()
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitCommandCollection()
        ' An upper bound of 0 gives an array of length 1, so Commands(0) is the only command and
        ' the setter loops run once.
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
        ' Reading Me.Connection here creates the empty connection if none has been assigned yet.
        Me._commandCollection(0).Connection = Me.Connection
        ' With CommandType.Text, this lookup value is sent as SQL text and not as a stored
        ' procedure name.
        Me._commandCollection(0).CommandText = StringLookup.xm(1624721099)
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
        ' The arguments give the parameter name, BigInt with size 8 bytes to match a Long, input
        ' direction, precision and scale 0, the source column shared with the second column
        ' mapping, the current row version, no null mapping, no initial value, and empty XML
        ' schema collection fields. FillById and GetById set the value on each call.
        Me._commandCollection(0).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringLookup.xm(1624754270), Global.System.Data.SqlDbType.BigInt, 8, Global.System.Data.ParameterDirection.Input, 0, 0, StringLookup.xm(1624716269), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
    Public Overloads Function FillById(ByVal dataTable As Bootstrapper.RecordTable, ByVal ServiceId As Long) As Integer
        ' The query becomes the select command on each call. Fill opens the connection if it is
        ' closed and closes it again afterwards.
        Me.Adapter.SelectCommand = Me.Commands(0)
        Me.Adapter.SelectCommand.Parameters(0).Value = CType(ServiceId,Long)
        ' When ClearBeforeFill is False, new rows are added to the existing ones; if the table
        ' defines a primary key, a row with a matching key refreshes the existing row instead.
        If (Me.ClearBeforeFill = true) Then
            dataTable.Clear
        End If
        ' Fill returns the number of rows added or refreshed; e.g. three matching rows loaded into
        ' an empty table return 3.
        Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
        Return returnValue
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
    Public Overloads Function GetById(ByVal ServiceId As Long) As Bootstrapper.RecordTable
        ' This uses the same query as FillById, but always fills a new table, so ClearBeforeFill
        ' has no effect here.
        Me.Adapter.SelectCommand = Me.Commands(0)
        Me.Adapter.SelectCommand.Parameters(0).Value = CType(ServiceId,Long)
        Dim dataTable As Bootstrapper.RecordTable = New Bootstrapper.RecordTable()
        ' The row count is discarded. If no rows match the id, an empty table is returned.
        Me.Adapter.Fill(dataTable)
        Return dataTable
    End Function
End Class
