'''<summary>
'''Represents the connection and commands used to retrieve and save data.
'''</summary>
<Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSD"& _ 
    "esigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 Global.System.ComponentModel.DataObjectAttribute(true),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
Public NotInheritable Class RetailTableAdapter
    Inherits Global.System.ComponentModel.Component
    
    ''' <summary>
    ''' Created on first read of the Adapter property, not in the constructor, so building the
    ''' mappings and the insert, update and delete commands costs nothing until a fill, save or
    ''' direct command call needs them.
    ''' </summary>
    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter
    
    ''' <summary>
    ''' One connection is shared by the adapter's insert, update and delete commands and by every
    ''' entry in the command collection; the Connection property setter keeps them pointing at the
    ''' same object.
    ''' </summary>
    Private _connection As Global.System.Data.SqlClient.SqlConnection
    
    ''' <summary>
    ''' Unlike the other fields this one is never created here; it stays Nothing until a caller
    ''' assigns the Transaction property, and the setter copies it onto each command.
    ''' </summary>
    Private _transaction As Global.System.Data.SqlClient.SqlTransaction
    
    ''' <summary>
    ''' Holds the select statements; InitCommandCollection fills it with exactly one command, which
    ''' FillTable and GetData install as the adapter's SelectCommand.
    ''' </summary>
    Private _commandCollection As Global.System.Data.SqlClient.SqlCommand()
    
    ''' <summary>
    ''' Read only by FillTable; GetData always starts from a new, empty table, so this flag has no
    ''' effect there.
    ''' </summary>
    Private _clearBeforeFill As Boolean
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Sub New()
        MyBase.New
        ' Defaults to clearing, so a repeated FillTable on the same table replaces its rows
        ' instead of adding the fetched rows to those already there.
        Me.ClearBeforeFill = true
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected Friend ReadOnly Property Adapter() As Global.System.Data.SqlClient.SqlDataAdapter
        Get
            ' First access runs InitAdapter, which reads the Connection property in turn, so
            ' touching Adapter can also create the connection from the settings string.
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
            If (Me._connection Is Nothing) Then
                Me.InitConnection
            End If
            Return Me._connection
        End Get
        Set
            ' The field must be stored before Adapter and Commands are touched below: if either is
            ' still uninitialised, its init routine reads Me.Connection, and with the field
            ' already set it picks up this new value instead of building a default connection from
            ' settings.
            Me._connection = value
            ' The adapter's SelectCommand is not re-pointed here; the fill methods take it from
            ' Commands(0), which the loop below updates, so selects follow the new connection too.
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
            ' Reading Commands may run InitCommandCollection, which already binds the command to
            ' the new connection; the loop then assigns the same value again without harm.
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
            ' A SqlClient command running on a connection with a pending local transaction must
            ' carry that transaction, so every command is updated here; the caller still has to
            ' assign a transaction that was begun on this adapter's Connection.
            Me._transaction = value
            Dim i As Integer = 0
            Do While (i < Me.Commands.Length)
                ' Commands(0) is the statement later used as SelectCommand, so fills issued after
                ' this assignment also run inside the transaction; assigning Nothing detaches all
                ' the commands again.
                Me.Commands(i).Transaction = Me._transaction
                i = (i + 1)
            Loop
            ' The Adapter getter creates the adapter when it is missing, so setting a transaction
            ' before any fill also triggers InitAdapter and builds the three data-changing
            ' commands.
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
            If (Me._commandCollection Is Nothing) Then
                Me.InitCommandCollection
            End If
            Return Me._commandCollection
        End Get
    End Property
    
    ''' <summary>
    ''' Lets a caller switch off clearing so FillTable adds fetched rows to the table, or, where the
    ''' table has a primary key, refreshes rows whose keys match.
    ''' </summary>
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
        ' Builds the adapter that DataAdapter.Update uses to push row changes: a table mapping
        ' plus parameterised delete, insert and update commands whose parameters read their values
        ' from the mapped columns.
        Me._adapter = New Global.System.Data.SqlClient.SqlDataAdapter
        ' Links the result set named by the source entry to the dataset table named by the second
        ' entry; UpdateDataSet later passes that same dataset-table entry.
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping
        tableMapping.SourceTable = StringTable.GetString(-1302959517)
        tableMapping.DataSetTable = StringTable.GetString(-1302958524)
        ' Each of the nine column mappings uses the same StringTable entry on both sides, so
        ' column names pass through unchanged between the database and the DataTable.
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302958551), StringTable.GetString(-1302958551))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302958567), StringTable.GetString(-1302958567))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302958571), StringTable.GetString(-1302958571))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302958587), StringTable.GetString(-1302958587))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302958346), StringTable.GetString(-1302958346))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302958369), StringTable.GetString(-1302958369))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302958386), StringTable.GetString(-1302958386))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302958403), StringTable.GetString(-1302958403))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302958419), StringTable.GetString(-1302958419))
        Me._adapter.TableMappings.Add(tableMapping)
        ' Each command is bound to Me.Connection as it is created, so all three share the one
        ' lazily created connection.
        Me._adapter.DeleteCommand = New Global.System.Data.SqlClient.SqlCommand
        Me._adapter.DeleteCommand.Connection = Me.Connection
        Me._adapter.DeleteCommand.CommandText = StringTable.GetString(-1302958976)
        Me._adapter.DeleteCommand.CommandType = Global.System.Data.CommandType.Text
        ' Matches the row on its key column's Original value, so a row whose key was edited in
        ' memory is still found by the value it was loaded with.
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961180), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958551), Global.System.Data.DataRowVersion.Original, false, Nothing, String.Empty, String.Empty, String.Empty))
        ' This parameter and the next are bound to the same source column; with
        ' SourceColumnNullMapping set to true, the adapter puts 1 here when the row's original
        ' value is null and 0 otherwise, and the next parameter carries the value itself as
        ' Timestamp.
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961202), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958386), Global.System.Data.DataRowVersion.Original, true, Nothing, String.Empty, String.Empty, String.Empty))
        ' Size 0 leaves the parameter length to be inferred from the value; the Delete method
        ' fills this pair by hand with the same 1/DBNull or 0/value convention.
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961227), Global.System.Data.SqlDbType.Timestamp, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958386), Global.System.Data.DataRowVersion.Original, false, Nothing, String.Empty, String.Empty, String.Empty))
        ' The insert takes eight Current-version values; of the nine mapped columns, the one
        ' behind the null-flag and Timestamp pair is never written, only compared in delete and
        ' update.
        Me._adapter.InsertCommand = New Global.System.Data.SqlClient.SqlCommand
        Me._adapter.InsertCommand.Connection = Me.Connection
        Me._adapter.InsertCommand.CommandText = StringTable.GetString(-1302961254)
        Me._adapter.InsertCommand.CommandType = Global.System.Data.CommandType.Text
        ' Parameter order matters: Insert and UpdateRecord set these values by position (0 to 7),
        ' so the list must stay aligned with the argument order of those methods.
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961528), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958551), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961797), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958567), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961802), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958571), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        ' Column types run VarChar, VarChar, VarChar, DateTime, VarChar, DateTime, DateTime,
        ' TinyInt, which is why Insert takes Nullable(Of Date) for arguments three, five and six
        ' and a Byte for the last.
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961831), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958587), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961843), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958346), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961867), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958369), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961881), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958403), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961898), Global.System.Data.SqlDbType.TinyInt, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958419), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        ' The update command reuses the insert's eight parameter names and columns for the new
        ' values, then appends the delete command's three original-value parameters, giving
        ' positions 0 to 10.
        Me._adapter.UpdateCommand = New Global.System.Data.SqlClient.SqlCommand
        Me._adapter.UpdateCommand.Connection = Me.Connection
        Me._adapter.UpdateCommand.CommandText = StringTable.GetString(-1302961913)
        Me._adapter.UpdateCommand.CommandType = Global.System.Data.CommandType.Text
        ' Positions 0 to 7 carry the row's Current values, including a possibly changed key, while
        ' position 8 below carries the Original key used to locate the row.
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961528), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958551), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961797), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958567), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961802), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958571), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961831), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958587), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961843), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958346), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961867), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958369), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961881), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958403), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961898), Global.System.Data.SqlDbType.TinyInt, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958419), Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        ' Same name and Original-version binding as the delete's first parameter, so a changed key
        ' is written through position 0 while the row is still found by its old key.
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961180), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958551), Global.System.Data.DataRowVersion.Original, false, Nothing, String.Empty, String.Empty, String.Empty))
        ' Positions 9 and 10 repeat the delete's null-flag and Timestamp pair; UpdateRecord relies
        ' on these exact indexes when it sets the values by hand.
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961202), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958386), Global.System.Data.DataRowVersion.Original, true, Nothing, String.Empty, String.Empty, String.Empty))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302961227), Global.System.Data.SqlDbType.Timestamp, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302958386), Global.System.Data.DataRowVersion.Original, false, Nothing, String.Empty, String.Empty, String.Empty))
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitConnection()
        ' The connection is only created and configured here, not opened; fills, adapter updates
        ' and the direct command methods open it when needed.
        Me._connection = New Global.System.Data.SqlClient.SqlConnection
        ' The connection string comes from the application's settings, so pointing the adapter at
        ' another database is a settings change; callers can also replace the whole connection
        ' through the Connection property.
        Me._connection.ConnectionString = Global.BelviLio.My.MySettings.Default.TestGolfConnectionString
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitCommandCollection()
        ' In Visual Basic the bound 0 is the upper index, so this array holds exactly one command.
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand
        Me._commandCollection(0).Connection = Me.Connection
        ' The text of the single select command comes from the StringTable entry; FillTable and
        ' GetData both run it with no parameters.
        Me._commandCollection(0).CommandText = StringTable.GetString(-1302962014)
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
    Public Function FillTable(ByVal dataTable As BarcodeDataSet.BarcodeDataTable) As Integer
        ' The select command is reassigned on every call, so a connection or transaction applied
        ' through the properties beforehand is always the one used.
        Me.Adapter.SelectCommand = Me.Commands(0)
        If (Me.ClearBeforeFill = true) Then
            ' Clearing drops all rows, including unsaved changes, before the fetch; with
            ' ClearBeforeFill false nothing is removed first.
            dataTable.Clear
        End If
        ' Fill opens the connection itself when it is closed and closes it again afterwards; the
        ' returned count is the number of rows added or refreshed in the table.
        Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
        Return returnValue
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
    Public Function GetData() As BarcodeDataSet.BarcodeDataTable
        ' Unlike FillTable this ignores ClearBeforeFill and the row count, because the table is
        ' freshly created and handed to the caller.
        Me.Adapter.SelectCommand = Me.Commands(0)
        Dim dataTable As BarcodeDataSet.BarcodeDataTable = New BarcodeDataSet.BarcodeDataTable
        Me.Adapter.Fill(dataTable)
        Return dataTable
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Function UpdateTable(ByVal dataTable As BarcodeDataSet.BarcodeDataTable) As Integer
        ' Update walks the table's rows by RowState and runs the insert, update or delete command
        ' for each; the result is the total of rows affected, and a command that affects no rows
        ' raises a DBConcurrencyException unless the adapter is set to continue on errors.
        Return Me.Adapter.Update(dataTable)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Function UpdateDataSet(ByVal dataSet As BarcodeDataSet) As Integer
        ' Pushes only the rows of the table named by the same StringTable entry used as
        ' DataSetTable in the mapping; other tables in the dataset are left alone.
        Return Me.Adapter.Update(dataSet, StringTable.GetString(-1302958524))
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Function UpdateRow(ByVal dataRow As Global.System.Data.DataRow) As Integer
        ' Wraps the single row in a one-element array so it goes through the same per-RowState
        ' command dispatch as UpdateRows.
        Return Me.Adapter.Update(New Global.System.Data.DataRow() {dataRow})
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Function UpdateRows(ByVal dataRows() As Global.System.Data.DataRow) As Integer
        ' Rows may come from any table whose columns match the mappings; an empty array leads to
        ' no command being executed.
        Return Me.Adapter.Update(dataRows)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Delete, true)>  _
    Public Function Delete(ByVal pk_id As String, ByVal row_version As Byte()) As Integer
        ' The key is required because the delete locates the row by it; the exception's parameter
        ' name comes from StringTable.
        If (pk_id Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302960357))
        Else
            Me.Adapter.DeleteCommand.Parameters(0).Value = CType(pk_id,String)
        End If
        ' Reproduces by hand what SourceColumnNullMapping does during an adapter update: with no
        ' row version the flag is 1 and the value DBNull, and with one, for example an 8-byte
        ' array, the flag is 0 and the bytes are sent.
        If (row_version Is Nothing) Then
            Me.Adapter.DeleteCommand.Parameters(1).Value = CType(1,Object)
            Me.Adapter.DeleteCommand.Parameters(2).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.DeleteCommand.Parameters(1).Value = CType(0,Object)
            Me.Adapter.DeleteCommand.Parameters(2).Value = CType(row_version,Byte())
        End If
        ' The state is saved before opening so the Finally block can restore it; a connection the
        ' caller already opened, for instance to run a transaction, is left open afterwards.
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.DeleteCommand.Connection.State
        ' The bitwise test checks the Open flag within the state value, so the connection is
        ' opened only when that flag is not set.
        If ((Me.Adapter.DeleteCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.Adapter.DeleteCommand.Connection.Open
        End If
        Try 
            ' ExecuteNonQuery reports the rows affected; unlike the adapter's Update, a result of
            ' 0 throws nothing, so callers must check the count to see whether a row matched.
            Dim returnValue As Integer = Me.Adapter.DeleteCommand.ExecuteNonQuery
            Return returnValue
        Finally
            ' Only a connection this call found Closed is closed again; if it was already open,
            ' the caller keeps ownership of it.
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.Adapter.DeleteCommand.Connection.Close
            End If
        End Try
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
    Public Function Insert(ByVal pk_id As String, ByVal fragname As String, ByVal value_integer As String, ByVal value_float_as_text As Global.System.Nullable(Of Date), ByVal value_character_varying As String, ByVal value_big_int As Global.System.Nullable(Of Date), ByVal value_date As Global.System.Nullable(Of Date), ByVal value_boolean As Byte) As Integer
        ' The key and the second argument are required and throw ArgumentNullException; every
        ' other reference-type or nullable argument is sent as DBNull when missing.
        If (pk_id Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302960364))
        Else
            Me.Adapter.InsertCommand.Parameters(0).Value = CType(pk_id,String)
        End If
        If (fragname Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302960383))
        Else
            Me.Adapter.InsertCommand.Parameters(1).Value = CType(fragname,String)
        End If
        If (value_integer Is Nothing) Then
            Me.Adapter.InsertCommand.Parameters(2).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.InsertCommand.Parameters(2).Value = CType(value_integer,String)
        End If
        ' Argument three is a Nullable(Of Date) bound to a DateTime parameter: with a value the
        ' date is sent, without one DBNull is sent.
        If (value_float_as_text.HasValue = true) Then
            Me.Adapter.InsertCommand.Parameters(3).Value = CType(value_float_as_text.Value,Date)
        Else
            Me.Adapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
        End If
        If (value_character_varying Is Nothing) Then
            Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.InsertCommand.Parameters(4).Value = CType(value_character_varying,String)
        End If
        If (value_big_int.HasValue = true) Then
            Me.Adapter.InsertCommand.Parameters(5).Value = CType(value_big_int.Value,Date)
        Else
            Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
        End If
        If (value_date.HasValue = true) Then
            Me.Adapter.InsertCommand.Parameters(6).Value = CType(value_date.Value,Date)
        Else
            Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
        End If
        ' The last argument is a non-nullable Byte bound to the TinyInt parameter, so this column
        ' always receives a value and can never be sent as null through this method.
        Me.Adapter.InsertCommand.Parameters(7).Value = CType(value_boolean,Byte)
        ' Same open-if-needed and restore-only-if-previously-Closed handling as Delete, so an
        ' insert can join a transaction on a caller-opened connection.
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
        If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.Adapter.InsertCommand.Connection.Open
        End If
        Try 
            ' Returns the rows affected, normally 1 for a single-row insert; failures such as a
            ' duplicate key surface as exceptions from ExecuteNonQuery after the Finally block has
            ' run.
            Dim returnValue As Integer = Me.Adapter.InsertCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.Adapter.InsertCommand.Connection.Close
            End If
        End Try
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
    Public Function UpdateRecord(ByVal pk_id As String, ByVal fragname As String, ByVal value_integer As String, ByVal value_float_as_text As Global.System.Nullable(Of Date), ByVal value_character_varying As String, ByVal value_big_int As Global.System.Nullable(Of Date), ByVal value_date As Global.System.Nullable(Of Date), ByVal value_boolean As Byte, ByVal original_pk_id As String, ByVal row_version As Byte()) As Integer
        ' New values go into positions 0 to 7 in the same order and with the same null rules as
        ' Insert, so the two methods must change together if the column list changes.
        If (pk_id Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302960134))
        Else
            Me.Adapter.UpdateCommand.Parameters(0).Value = CType(pk_id,String)
        End If
        If (fragname Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302960137))
        Else
            Me.Adapter.UpdateCommand.Parameters(1).Value = CType(fragname,String)
        End If
        If (value_integer Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(2).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(2).Value = CType(value_integer,String)
        End If
        If (value_float_as_text.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(3).Value = CType(value_float_as_text.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(3).Value = Global.System.DBNull.Value
        End If
        If (value_character_varying Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(4).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(4).Value = CType(value_character_varying,String)
        End If
        If (value_big_int.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(5).Value = CType(value_big_int.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(5).Value = Global.System.DBNull.Value
        End If
        If (value_date.HasValue = true) Then
            Me.Adapter.UpdateCommand.Parameters(6).Value = CType(value_date.Value,Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(6).Value = Global.System.DBNull.Value
        End If
        Me.Adapter.UpdateCommand.Parameters(7).Value = CType(value_boolean,Byte)
        ' The original key is required separately from the new one, which lets a caller change a
        ' row's key: position 0 gets the new key and position 8 the old key used to find the row.
        If (original_pk_id Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302960160))
        Else
            Me.Adapter.UpdateCommand.Parameters(8).Value = CType(original_pk_id,String)
        End If
        ' Same flag-and-value convention as Delete: no row version gives flag 1 and DBNull, and a
        ' supplied array gives flag 0 and the bytes at position 10.
        If (row_version Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(9).Value = CType(1,Object)
            Me.Adapter.UpdateCommand.Parameters(10).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(9).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(10).Value = CType(row_version,Byte())
        End If
        ' Opens the connection only when needed and restores it only if it was Closed, matching
        ' Insert and Delete.
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.UpdateCommand.Connection.State
        If ((Me.Adapter.UpdateCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.Adapter.UpdateCommand.Connection.Open
        End If
        Try 
            ' A count of 0 means no row matched the original key and row version pair; no
            ' exception is raised, so the caller must check the count.
            Dim returnValue As Integer = Me.Adapter.UpdateCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.Adapter.UpdateCommand.Connection.Close
            End If
        End Try
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
    Public Function UpdateRecordCompact(ByVal fragname As String, ByVal value_integer As String, ByVal value_float_as_text As Global.System.Nullable(Of Date), ByVal value_character_varying As String, ByVal value_big_int As Global.System.Nullable(Of Date), ByVal value_date As Global.System.Nullable(Of Date), ByVal value_boolean As Byte, ByVal original_pk_id As String, ByVal row_version As Byte()) As Integer
        ' Passes original_pk_id as both the new and the original key, so the key cannot change
        ' through this overload; with original_pk_id "X1", positions 0 and 8 both receive "X1".
        Return Me.UpdateRecord(original_pk_id, fragname, value_integer, value_float_as_text, value_character_varying, value_big_int, value_date, value_boolean, original_pk_id, row_version)
    End Function
    
End Class
