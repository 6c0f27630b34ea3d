Imports System.Data.SqlClient

''' <summary>
''' Wraps a SqlDataAdapter so that a typed data table can be filled from SQL Server and saved back
''' to it, using one select command and one four-parameter insert command. Adapter, Connection and
''' Commands are each built on first access. InitAdapter and InitCommandCollection both read
''' Connection, so every command this class creates shares one SqlConnection unless Connection is
''' reassigned, and a reassignment pushes the new connection into the existing commands. Transaction
''' is pushed into the same commands in the same way. FillTable and GetData run the single select
''' command, the Update methods hand rows to the adapter, and InsertAttribute runs the insert
''' command directly.
''' </summary>
<Global.System.ComponentModel.DataObjectAttribute(True), _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), _
 Global.System.ComponentModel.ToolboxItem(True), _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
Public NotInheritable Class ProductAttributesTableAdapter
    Inherits Global.System.ComponentModel.Component

    ''' <summary>
    ''' Created on first read of the Adapter property; read it through that property so the table
    ''' mapping and insert command are guaranteed to exist.
    ''' </summary>
    Private WithEvents _adapter As SqlDataAdapter

    ''' <summary>
    ''' Stays Nothing until Connection is first read, when InitConnection builds it; it is never
    ''' opened here except by InsertAttribute or by the adapter during Fill and Update.
    ''' </summary>
    Private _connection As SqlConnection

    ''' <summary>
    ''' Only stored and copied into the commands; this class never begins, commits or rolls back a
    ''' transaction.
    ''' </summary>
    Private _transaction As SqlTransaction

    ''' <summary>
    ''' Built by InitCommandCollection with exactly one command at index 0, which FillTable and
    ''' GetData install as the adapter's SelectCommand.
    ''' </summary>
    Private _commandCollection() As SqlCommand

    ''' <summary>
    ''' When True, FillTable empties the target table first, so repeated fills replace rows instead
    ''' of adding to them.
    ''' </summary>
    Private _clearBeforeFill As Boolean

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub New()
        MyBase.New()
        ' Clearing is the default; set False to let FillTable add rows to those already in the
        ' table.
        Me.ClearBeforeFill = True
    End Sub

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Friend ReadOnly Property Adapter() As SqlDataAdapter
        Get
            ' InitAdapter reads Connection, so the first read of Adapter can also create the
            ' connection.
            If (Me._adapter Is Nothing) Then
                Me.InitAdapter()
            End If
            Return Me._adapter
        End Get
    End Property

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Property Connection() As SqlConnection
        Get
            If (Me._connection Is Nothing) Then
                Me.InitConnection()
            End If
            Return Me._connection
        End Get
        Set(ByVal value As SqlConnection)
            Me._connection = value
            ' Reading Adapter here may run InitAdapter for the first time; because the field
            ' already holds the new value, a freshly built insert command picks it up as well.
            If (Not (Me.Adapter.InsertCommand) Is Nothing) Then
                Me.Adapter.InsertCommand.Connection = value
            End If
            If (Not (Me.Adapter.DeleteCommand) Is Nothing) Then
                Me.Adapter.DeleteCommand.Connection = value
            End If
            If (Not (Me.Adapter.UpdateCommand) Is Nothing) Then
                Me.Adapter.UpdateCommand.Connection = value
            End If
            ' Commands may also be built during this loop, and InitCommandCollection reads
            ' Connection, so new commands receive the value too.
            Dim i As Integer = 0
            Do While (i < Me.Commands.Length)
                If (Not (Me.Commands(i)) Is Nothing) Then
                    Me.Commands(i).Connection = value
                End If
                i = (i + 1)
            Loop
        End Set
    End Property

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Property Transaction() As SqlTransaction
        Get
            Return Me._transaction
        End Get
        Set(ByVal value As SqlTransaction)
            Me._transaction = value
            Dim i As Integer = 0
            ' Reading Commands builds the collection if needed, and its one entry is always
            ' non-null, so no null check is required here.
            Do While (i < Me.Commands.Length)
                Me.Commands(i).Transaction = Me._transaction
                i = (i + 1)
            Loop
            ' The Adapter property builds the adapter on demand and so never returns Nothing; the
            ' command checks matter because InitAdapter creates only an insert command.
            If ((Not (Me.Adapter) Is Nothing) _
                        AndAlso (Not (Me.Adapter.DeleteCommand) Is Nothing)) Then
                Me.Adapter.DeleteCommand.Transaction = Me._transaction
            End If
            If ((Not (Me.Adapter) Is Nothing) _
                        AndAlso (Not (Me.Adapter.InsertCommand) Is Nothing)) Then
                Me.Adapter.InsertCommand.Transaction = Me._transaction
            End If
            If ((Not (Me.Adapter) Is Nothing) _
                        AndAlso (Not (Me.Adapter.UpdateCommand) Is Nothing)) Then
                Me.Adapter.UpdateCommand.Transaction = Me._transaction
            End If
        End Set
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Protected ReadOnly Property Commands() As SqlCommand()
        Get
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

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub InitAdapter()
        Me._adapter = New SqlDataAdapter()
        ' The mapping links the source table name that Fill sees to the dataset table name, and
        ' maps five columns, each to an identically named column, so Fill and Update line up with
        ' the typed table.
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = StringTable.GetString(-1302959517)
        tableMapping.DataSetTable = StringTable.GetString(-1302957411)
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302957291), StringTable.GetString(-1302957291))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302957311), StringTable.GetString(-1302957311))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302957061), StringTable.GetString(-1302957061))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302957066), StringTable.GetString(-1302957066))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302957440), StringTable.GetString(-1302957440))
        Me._adapter.TableMappings.Add(tableMapping)
        ' The insert command is the only modification command configured, and it uses the shared
        ' connection, so building the adapter can also create the connection.
        Me._adapter.InsertCommand = New SqlCommand()
        Me._adapter.InsertCommand.Connection = Me.Connection
        Me._adapter.InsertCommand.CommandText = StringTable.GetString(-1302956615)
        Me._adapter.InsertCommand.CommandType = Global.System.Data.CommandType.Text
        ' Each of the four parameters takes its value from the Current version of a mapped column,
        ' so of the five mapped columns four are written on insert; size 0 leaves the length to be
        ' inferred from the value.
        Me._adapter.InsertCommand.Parameters.Add(New SqlParameter(StringTable.GetString(-1302956981), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302957291), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New SqlParameter(StringTable.GetString(-1302956113), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302957311), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New SqlParameter(StringTable.GetString(-1302956986), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302957061), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New SqlParameter(StringTable.GetString(-1302957004), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302957066), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Sub InitConnection()
        Me._connection = New SqlConnection()
        ' The connection string comes from application settings; the connection is only created
        ' here and is not opened.
        Me._connection.ConnectionString = My.MySettings.Default.MRCPIConnectionString1
    End Sub

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub InitCommandCollection()
        ' An upper bound of 0 gives a one-element array.
        Me._commandCollection = New SqlCommand(0) {}
        Me._commandCollection(0) = New SqlCommand()
        Me._commandCollection(0).Connection = Me.Connection
        Me._commandCollection(0).CommandText = StringTable.GetString(-1302957019)
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
    End Sub

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, True), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Function FillTable(ByVal dataTable As MrcpiDataSet.IntegratorLogDataTable) As Integer
        ' The select command is reinstalled on every call because InitAdapter sets no
        ' SelectCommand of its own.
        Me.Adapter.SelectCommand = Me.Commands(0)
        If (Me.ClearBeforeFill = True) Then
            dataTable.Clear()
        End If
        ' Fill opens a closed connection and closes it again, and returns the number of rows added
        ' or refreshed.
        Return Me.Adapter.Fill(dataTable)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Select, True), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
    Public Function GetData() As MrcpiDataSet.IntegratorLogDataTable
        Me.Adapter.SelectCommand = Me.Commands(0)
        ' A new table is filled on each call, so ClearBeforeFill does not apply, and the row count
        ' from Fill is discarded.
        Dim dataTable As MrcpiDataSet.IntegratorLogDataTable = New MrcpiDataSet.IntegratorLogDataTable()
        Me.Adapter.Fill(dataTable)
        Return dataTable
    End Function

    <Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Public Function UpdateTable(ByVal dataTable As MrcpiDataSet.IntegratorLogDataTable) As Integer
        ' The adapter matches the table through the mapping set up in InitAdapter and returns the
        ' number of rows it wrote.
        Return Me.Adapter.Update(dataTable)
    End Function

    <Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Public Function UpdateDataSet(ByVal dataSet As MrcpiDataSet) As Integer
        ' The table name used is the same StringTable entry given as the mapping's DataSetTable,
        ' so the mapped table inside the dataset is the one written.
        Return Me.Adapter.Update(dataSet, StringTable.GetString(-1302957411))
    End Function

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Function UpdateRow(ByVal dataRow As Global.System.Data.DataRow) As Integer
        ' The single row is wrapped in an array so that it goes through the same Update overload
        ' as UpdateRows.
        Return Me.Adapter.Update(New Global.System.Data.DataRow() {dataRow})
    End Function

    <Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Function UpdateRows(ByVal dataRows() As Global.System.Data.DataRow) As Integer
        Return Me.Adapter.Update(dataRows)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, True), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
    Public Function InsertAttribute(ByVal entryType As String, ByVal entryDate As Date, ByVal entrySource As String, ByVal entryMessage As String) As Integer
        ' Each string is checked just before its parameter is set, so a Nothing in a later
        ' argument throws after earlier parameters on the shared insert command have already been
        ' overwritten; entryDate is a value type and needs no check.
        If (entryType Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302956851))
        End If
        Me.Adapter.InsertCommand.Parameters(0).Value = CType(entryType, String)
        Me.Adapter.InsertCommand.Parameters(1).Value = CType(entryDate, Date)
        If (entrySource Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302956858))
        End If
        Me.Adapter.InsertCommand.Parameters(2).Value = CType(entrySource, String)
        If (entryMessage Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302956877))
        End If
        Me.Adapter.InsertCommand.Parameters(3).Value = CType(entryMessage, String)
        Dim returnValue As Integer
        ' The state is recorded so that a connection the caller already opened, for example inside
        ' a transaction, is left open afterwards.
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
        ' State is a flags value, so the Open bit is masked out instead of comparing the whole
        ' value.
        If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open) _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.Adapter.InsertCommand.Connection.Open()
        End If
        Try
            returnValue = Me.Adapter.InsertCommand.ExecuteNonQuery()
        Finally
            ' The connection is closed only when this method opened it, and the Finally block
            ' ensures this also happens when ExecuteNonQuery throws.
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.Adapter.InsertCommand.Connection.Close()
            End If
        End Try
        ' This is the affected-row count reported by ExecuteNonQuery.
        Return returnValue
    End Function
End Class
