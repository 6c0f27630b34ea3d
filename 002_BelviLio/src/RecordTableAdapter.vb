''' <summary>
''' Reads and writes rows of a LoyaltyProgramDataSet.LoyaltyProgramDataTable on SQL Server through
''' one SqlDataAdapter, one SqlConnection, an optional SqlTransaction and a one-command select
''' array, each created lazily on first access. InitAdapter and InitCommandCollection read
''' Connection while building commands, so all commands share one connection, and the Connection and
''' Transaction setters push new values onto every command. Fill and GetData load through
''' Commands(0). The table, data set and row Update overloads let the adapter choose insert, update
''' or delete per row. Delete, Insert and the scalar Update fill parameters by index and run one
''' command. SQL texts and names come from StringTable.ewh.
''' </summary>
<Global.System.ComponentModel.ToolboxItem(True), _
 Global.System.ComponentModel.DataObjectAttribute(True), _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner" & _
        ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
Public NotInheritable Class RecordTableAdapter
    Inherits Global.System.ComponentModel.Component

    ''' <summary>
    ''' Built on the first read of DataAdapter by InitAdapter, which gives it a table mapping and
    ''' delete, insert and update commands; its SelectCommand is set only by Fill and GetData, each
    ''' time from Commands(0).
    ''' </summary>
    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter

    ''' <summary>
    ''' Shared by every command. InitConnection creates it empty when it is first read, and the
    ''' Connection setter replaces it and rewires the commands to match.
    ''' </summary>
    Private _connection As Global.System.Data.SqlClient.SqlConnection

    ''' <summary>
    ''' Stays Nothing until the Transaction setter runs; the getter never creates one, so commands
    ''' run outside a transaction unless a caller assigns it.
    ''' </summary>
    Private _transaction As Global.System.Data.SqlClient.SqlTransaction

    ''' <summary>
    ''' Holds a single command, the select used by Fill and GetData, created on the first read of
    ''' Commands.
    ''' </summary>
    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand

    ''' <summary>
    ''' Read by Fill only; GetData always starts from a new table, so this flag has no effect there.
    ''' </summary>
    Private _clearBeforeFill As Boolean

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Public Sub New()
        MyBase.New()
        ' Clearing is the default, so a repeated Fill on the same table replaces its rows instead
        ' of adding to them.
        Me.ClearBeforeFill = True
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Protected Friend ReadOnly Property DataAdapter() As Global.System.Data.SqlClient.SqlDataAdapter
        Get
            ' The first reader of this getter builds the adapter and its three write commands,
            ' which in turn forces the connection to exist, because InitAdapter reads Connection.
            If (Me._adapter Is Nothing) Then
                Me.InitAdapter()
            End If
            Return Me._adapter
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
        Get
            If (Me._connection Is Nothing) Then
                ' The new connection has no connection string, so a caller must assign Connection
                ' or set its ConnectionString before any command opens it.
                Me.InitConnection()
            End If
            Return Me._connection
        End Get
        Set(ByVal value As Global.System.Data.SqlClient.SqlConnection)
            ' The field is stored before DataAdapter is touched. If the adapter does not exist
            ' yet, InitAdapter reads Connection and so already picks up this value, and the
            ' assignments below only repeat it.
            Me._connection = value
            If (Not (Me.DataAdapter.InsertCommand) Is Nothing) Then
                Me.DataAdapter.InsertCommand.Connection = value
            End If
            If (Not (Me.DataAdapter.DeleteCommand) Is Nothing) Then
                Me.DataAdapter.DeleteCommand.Connection = value
            End If
            If (Not (Me.DataAdapter.UpdateCommand) Is Nothing) Then
                Me.DataAdapter.UpdateCommand.Connection = value
            End If
            ' Reading Commands creates the select command if needed; since _connection is already
            ' set, a freshly built command gets the new value anyway, and an existing one is
            ' reassigned here.
            Dim i As Integer = 0
            Do While (i < Me.Commands.Length)
                If (Not (Me.Commands(i)) Is Nothing) Then
                    CType(Me.Commands(i), Global.System.Data.SqlClient.SqlCommand).Connection = value
                End If
                i = (i + 1)
            Loop
        End Set
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Friend Property Transaction() As Global.System.Data.SqlClient.SqlTransaction
        Get
            Return Me._transaction
        End Get
        Set(ByVal value As Global.System.Data.SqlClient.SqlTransaction)
            ' Every command gets the same transaction, and Nothing detaches them all. SqlClient
            ' refuses to execute a command whose transaction belongs to a different connection, so
            ' the value has to come from the connection held in Connection.
            Me._transaction = value
            Dim i As Integer = 0
            ' No null check here, unlike the Connection setter: InitCommandCollection fills its
            ' only slot, so Commands(i) is never Nothing.
            Do While (i < Me.Commands.Length)
                Me.Commands(i).Transaction = Me._transaction
                i = (i + 1)
            Loop
            ' Reading DataAdapter builds the adapter if needed, so assigning a transaction also
            ' creates the adapter, its three write commands and, when none exists, a connection.
            If ((Not (Me.DataAdapter) Is Nothing) _
                        AndAlso (Not (Me.DataAdapter.DeleteCommand) Is Nothing)) Then
                Me.DataAdapter.DeleteCommand.Transaction = Me._transaction
            End If
            If ((Not (Me.DataAdapter) Is Nothing) _
                        AndAlso (Not (Me.DataAdapter.InsertCommand) Is Nothing)) Then
                Me.DataAdapter.InsertCommand.Transaction = Me._transaction
            End If
            If ((Not (Me.DataAdapter) Is Nothing) _
                        AndAlso (Not (Me.DataAdapter.UpdateCommand) Is Nothing)) Then
                Me.DataAdapter.UpdateCommand.Transaction = Me._transaction
            End If
        End Set
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Protected ReadOnly Property Commands() As Global.System.Data.SqlClient.SqlCommand()
        Get
            ' Same lazy pattern as DataAdapter: the array is built on first access and kept for
            ' the life of the instance.
            If (Me._commandCollection Is Nothing) Then
                Me.InitCommandCollection()
            End If
            Return Me._commandCollection
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Public Property ClearBeforeFill() As Boolean
        Get
            Return Me._clearBeforeFill
        End Get
        Set(ByVal value As Boolean)
            Me._clearBeforeFill = value
        End Set
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Sub InitAdapter()
        ' Runs only from the DataAdapter getter while _adapter is Nothing, and nothing resets that
        ' field, so it runs at most once per instance.
        Me._adapter = New Global.System.Data.SqlClient.SqlDataAdapter()
        ' Maps the source table to the DataSet table and each of five source columns to a DataSet
        ' column under the same key, so the adapter finds the typed table's columns by name.
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = StringTable.ewh(-1302959517)
        tableMapping.DataSetTable = StringTable.ewh(-1302901875)
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302986617), StringTable.ewh(-1302986617))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302958567), StringTable.ewh(-1302958567))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302900750), StringTable.ewh(-1302900750))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302900768), StringTable.ewh(-1302900768))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302958386), StringTable.ewh(-1302958386))
        Me._adapter.TableMappings.Add(tableMapping)
        ' The delete parameters are added in the order Delete writes them by index: three original
        ' text keys, an Int flag and the original decimal cost. All read the Original row version,
        ' so in a batch Update they carry the values the row had when loaded, not later edits.
        Me._adapter.DeleteCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.DeleteCommand.Connection = Me.Connection
        Me._adapter.DeleteCommand.CommandText = StringTable.ewh(-1302900996)
        Me._adapter.DeleteCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923690), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986617), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302901460), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958567), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302901486), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302900750), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        ' SourceColumnNullMapping is True, so when the adapter fills this parameter from a row it
        ' sets 1 if the original cost column is DBNull and 0 otherwise. Delete sets the same flag
        ' by hand.
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302901254), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302900768), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        ' Declared with precision 15 and scale 4, and bound to the same source column as the flag
        ' above.
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302901287), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302900768), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        ' The insert command takes four Current-version values at indexes 0 to 3, in the order
        ' Insert assigns them; there is no null flag here.
        Me._adapter.InsertCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.InsertCommand.Connection = Me.Connection
        Me._adapter.InsertCommand.CommandText = StringTable.ewh(-1302901306)
        Me._adapter.InsertCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985708), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986617), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961797), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958567), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302901552), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302900750), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302901567), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302900768), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        ' The update command has nine parameters. Indexes 0 to 3 are the new (Current) values, and
        ' 4 to 8 repeat the delete command's original-value set, flag included, so the scalar
        ' Update must fill them in exactly this order.
        Me._adapter.UpdateCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.UpdateCommand.Connection = Me.Connection
        Me._adapter.UpdateCommand.CommandText = StringTable.ewh(-1302901577)
        Me._adapter.UpdateCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985708), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986617), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961797), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958567), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302901552), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302900750), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302901567), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302900768), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923690), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986617), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302901460), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958567), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302901486), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302900750), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302901254), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302900768), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302901287), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302900768), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Sub InitConnection()
        ' Created without a connection string; see the Connection getter for the consequence.
        Me._connection = New Global.System.Data.SqlClient.SqlConnection()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Sub InitCommandCollection()
        ' New SqlCommand(0) {} is a one-element array in Visual Basic, because the bound is the
        ' last index, not the length.
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
        Me._commandCollection(0).Connection = Me.Connection
        ' The select text, like every other SQL text in this class, is looked up in
        ' StringTable.ewh.
        Me._commandCollection(0).CommandText = StringTable.ewh(-1302904211)
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, True)> _
    Public Function Fill(ByVal dataTable As LoyaltyProgramDataSet.LoyaltyProgramDataTable) As Integer
        ' SelectCommand is assigned on every call, so the adapter always reads through Commands(0)
        ' with whatever connection and transaction were last pushed onto it.
        Me.DataAdapter.SelectCommand = Me.Commands(0)
        ' Clears only when the flag is True; with False, the loaded rows are added to, or merged
        ' with, the rows already in the table.
        If (Me.ClearBeforeFill = True) Then
            dataTable.Clear()
        End If
        ' DataAdapter.Fill opens the connection if it is closed and closes it again afterwards,
        ' and returns the number of rows added or refreshed, so an empty result gives 0.
        Dim returnValue As Integer = Me.DataAdapter.Fill(dataTable)
        Return returnValue
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function GetData() As LoyaltyProgramDataSet.LoyaltyProgramDataTable
        Me.DataAdapter.SelectCommand = Me.Commands(0)
        ' Always a new table, so ClearBeforeFill plays no part here, and the row count returned by
        ' Fill is discarded.
        Dim dataTable As LoyaltyProgramDataSet.LoyaltyProgramDataTable = New LoyaltyProgramDataSet.LoyaltyProgramDataTable()
        Me.DataAdapter.Fill(dataTable)
        Return dataTable
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
    Public Function Update(ByVal dataTable As LoyaltyProgramDataSet.LoyaltyProgramDataTable) As Integer
        ' The adapter sends each changed row to the insert, update or delete command according to
        ' its RowState and returns the number of rows affected. A command that affects zero rows
        ' makes the adapter raise DBConcurrencyException unless ContinueUpdateOnError is set.
        Return Me.DataAdapter.Update(dataTable)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
    Public Function Update(ByVal dataSet As LoyaltyProgramDataSet) As Integer
        ' Names the table by the same StringTable.ewh key used as the DataSet-side table name in
        ' InitAdapter's mapping.
        Return Me.DataAdapter.Update(dataSet, StringTable.ewh(-1302901875))
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
    Public Function Update(ByVal dataRow As Global.System.Data.DataRow) As Integer
        ' Wraps the single row in a one-element array so it takes the same path as the array
        ' overload below.
        Return Me.DataAdapter.Update(New Global.System.Data.DataRow() {dataRow})
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
    Public Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
        ' An empty array gives the adapter no rows to send, so it returns 0 without touching the
        ' database.
        Return Me.DataAdapter.Update(dataRows)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Original_SourceFile As String, ByVal Original_SKU As String, ByVal Original_AvailabilityDate As String, ByVal Original_CostPrice As Global.System.Nullable(Of Decimal)) As Integer
        ' A null text argument raises ArgumentNullException before any parameter of later index is
        ' set or the connection is touched. Checks run in argument order, so the first null one
        ' decides which name is reported.
        If (Original_SourceFile Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302904087))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(0).Value = CType(Original_SourceFile, String)
        End If
        If (Original_SKU Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302904094))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(1).Value = CType(Original_SKU, String)
        End If
        If (Original_AvailabilityDate Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302904097))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(2).Value = CType(Original_AvailabilityDate, String)
        End If
        ' Worked case: Original_CostPrice = 12.5 sets the flag at index 3 to 0 and the value at
        ' index 4 to 12.5. Nothing sets the flag to 1 and the value to DBNull, matching what
        ' SourceColumnNullMapping produces during batch updates.
        If (Original_CostPrice.HasValue = True) Then
            Me.DataAdapter.DeleteCommand.Parameters(3).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(4).Value = CType(Original_CostPrice.Value, Decimal)
        Else
            Me.DataAdapter.DeleteCommand.Parameters(3).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(4).Value = Global.System.DBNull.Value
        End If
        ' The state is saved before opening so the Finally block can restore it. A connection the
        ' caller already opened, for example to share a transaction, stays open, while one opened
        ' here is closed even if the command throws.
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.DataAdapter.DeleteCommand.Connection.State
        ' ConnectionState is a flags enumeration, so the test masks the Open bit instead of
        ' comparing the whole value.
        If ((Me.DataAdapter.DeleteCommand.Connection.State And Global.System.Data.ConnectionState.Open) _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.DataAdapter.DeleteCommand.Connection.Open()
        End If
        Try
            ' ExecuteNonQuery returns the number of rows the statement affected. This method does
            ' not check it, so 0 reaches the caller as a plain result rather than an exception.
            Dim returnValue As Integer = Me.DataAdapter.DeleteCommand.ExecuteNonQuery
            Return returnValue
        Finally
            ' Only a Closed starting state leads to Close; any other starting state leaves the
            ' connection as the caller had it.
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.DataAdapter.DeleteCommand.Connection.Close()
            End If
        End Try
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Function Insert(ByVal SourceFile As String, ByVal SKU As String, ByVal AvailabilityDate As String, ByVal CostPrice As Global.System.Nullable(Of Decimal)) As Integer
        ' Same null rules as Delete: the three text columns are required, while a missing
        ' CostPrice is sent as DBNull with no flag, because the insert command has only four
        ' parameters.
        If (SourceFile Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302904120))
        Else
            Me.DataAdapter.InsertCommand.Parameters(0).Value = CType(SourceFile, String)
        End If
        If (SKU Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302904123))
        Else
            Me.DataAdapter.InsertCommand.Parameters(1).Value = CType(SKU, String)
        End If
        If (AvailabilityDate Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302904130))
        Else
            Me.DataAdapter.InsertCommand.Parameters(2).Value = CType(AvailabilityDate, String)
        End If
        If (CostPrice.HasValue = True) Then
            Me.DataAdapter.InsertCommand.Parameters(3).Value = CType(CostPrice.Value, Decimal)
        Else
            Me.DataAdapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
        End If
        ' Same open-and-restore handling as Delete, applied to the insert command's connection,
        ' which the Connection setter keeps equal to the others.
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.DataAdapter.InsertCommand.Connection.State
        If ((Me.DataAdapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open) _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.DataAdapter.InsertCommand.Connection.Open()
        End If
        Try
            Dim returnValue As Integer = Me.DataAdapter.InsertCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.DataAdapter.InsertCommand.Connection.Close()
            End If
        End Try
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Function Update(ByVal SourceFile As String, ByVal SKU As String, ByVal AvailabilityDate As String, ByVal CostPrice As Global.System.Nullable(Of Decimal), ByVal Original_SourceFile As String, ByVal Original_SKU As String, ByVal Original_AvailabilityDate As String, ByVal Original_CostPrice As Global.System.Nullable(Of Decimal)) As Integer
        ' Indexes 0 to 3 take the new values and 4 to 8 the originals, following the Add order in
        ' InitAdapter, so changing either list means changing the other.
        If (SourceFile Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302904149))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(0).Value = CType(SourceFile, String)
        End If
        If (SKU Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302904156))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(1).Value = CType(SKU, String)
        End If
        If (AvailabilityDate Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302904175))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(2).Value = CType(AvailabilityDate, String)
        End If
        ' A missing new CostPrice becomes DBNull directly; only the original cost uses the 0/1
        ' flag pair.
        If (CostPrice.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(3).Value = CType(CostPrice.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(3).Value = Global.System.DBNull.Value
        End If
        If (Original_SourceFile Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302904182))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(4).Value = CType(Original_SourceFile, String)
        End If
        If (Original_SKU Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302904185))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(5).Value = CType(Original_SKU, String)
        End If
        If (Original_AvailabilityDate Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302904464))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(6).Value = CType(Original_AvailabilityDate, String)
        End If
        ' For example, Original_CostPrice = Nothing with CostPrice = 9.99 sends 9.99 at index 3, 1
        ' at index 7 and DBNull at index 8.
        If (Original_CostPrice.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(7).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(8).Value = CType(Original_CostPrice.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(7).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(8).Value = Global.System.DBNull.Value
        End If
        ' Same connection handling as Delete and Insert: open only if needed, and close in Finally
        ' only if it started Closed.
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.DataAdapter.UpdateCommand.Connection.State
        If ((Me.DataAdapter.UpdateCommand.Connection.State And Global.System.Data.ConnectionState.Open) _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.DataAdapter.UpdateCommand.Connection.Open()
        End If
        Try
            Dim returnValue As Integer = Me.DataAdapter.UpdateCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.DataAdapter.UpdateCommand.Connection.Close()
            End If
        End Try
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Function Update(ByVal SKU As String, ByVal AvailabilityDate As String, ByVal CostPrice As Global.System.Nullable(Of Decimal), ByVal Original_SourceFile As String, ByVal Original_SKU As String, ByVal Original_AvailabilityDate As String, ByVal Original_CostPrice As Global.System.Nullable(Of Decimal)) As Integer
        ' Passes Original_SourceFile as both the new and the original source file, so this
        ' overload can change every column but that one. For example, SKU "B" with
        ' Original_SourceFile "f" writes "f" as the new source file and "B" as the new SKU.
        Return Me.Update(Original_SourceFile, SKU, AvailabilityDate, CostPrice, Original_SourceFile, Original_SKU, Original_AvailabilityDate, Original_CostPrice)
    End Function
End Class
