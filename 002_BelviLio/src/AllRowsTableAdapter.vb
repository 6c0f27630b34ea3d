' Reads the PSM column of view vCP_DOS into a PlanPromoDataSet.PlanPromoGroupTable through a
' SqlDataAdapter. The adapter, the connection and a one-element command array are each created on
' first access by their property getters, so callers may set Connection or Transaction before any
' query runs. Fill and GetData both point the adapter's SelectCommand at Commands(0) before each
' fill. Nothing here sets a connection string, so a configured connection has to be assigned
' through Connection before Fill or GetData open it. The Connection and Transaction setters push
' their value into each command the adapter holds, so the query and any update commands share
' them.
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.ComponentModel.DataObjectAttribute(true),  _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
    ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
Public NotInheritable Class AllRowsTableAdapter
    Inherits Global.System.ComponentModel.Component
    
    ''' <summary>
    ''' Created only by InitAdapter and reached through the DataAdapter getter. WithEvents lets
    ''' handlers in this class attach to the adapter's events.
    ''' </summary>
    Private WithEvents _da As Global.System.Data.SqlClient.SqlDataAdapter
    
    Private _connection As Global.System.Data.SqlClient.SqlConnection
    
    ''' <summary>
    ''' Kept so the getter can return it. The setter also copies the value into the commands, so a
    ''' command built later would not see it by itself.
    ''' </summary>
    Private _transaction As Global.System.Data.SqlClient.SqlTransaction
    
    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand
    
    ''' <summary>
    ''' When True, Fill empties the target table first. The constructor sets it to True.
    ''' </summary>
    Private _clearBeforeFill As Boolean
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        ' With this default, a Fill replaces the table's rows instead of adding to them.
        Me.ClearBeforeFill = true
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Friend ReadOnly Property DataAdapter() As Global.System.Data.SqlClient.SqlDataAdapter
        Get
            ' Lazy creation: the first reader of DataAdapter builds the adapter and its table
            ' mapping.
            If (Me._da Is Nothing) Then
                Me.InitAdapter
            End If
            Return Me._da
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
        Get
            If (Me._connection Is Nothing) Then
                Me.InitConnection
            End If
            Return Me._connection
        End Get
        Set
            Me._connection = value
            ' Reading DataAdapter here creates the adapter if needed. After InitAdapter the
            ' insert, delete and update commands are still Nothing, so only commands assigned
            ' elsewhere receive the new connection.
            If (Not (Me.DataAdapter.InsertCommand) Is Nothing) Then
                Me.DataAdapter.InsertCommand.Connection = value
            End If
            If (Not (Me.DataAdapter.DeleteCommand) Is Nothing) Then
                Me.DataAdapter.DeleteCommand.Connection = value
            End If
            If (Not (Me.DataAdapter.UpdateCommand) Is Nothing) Then
                Me.DataAdapter.UpdateCommand.Connection = value
            End If
            Dim i As Integer = 0
            ' Reading Commands may build the command array, and InitCommandCollection reads
            ' Connection. Because _connection was already set above, the new command gets this
            ' value rather than a fresh SqlConnection.
            Do While (i < Me.Commands.Length)
                If (Not (Me.Commands(i)) Is Nothing) Then
                    CType(Me.Commands(i),Global.System.Data.SqlClient.SqlCommand).Connection = value
                End If
                i = (i + 1)
            Loop
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Property Transaction() As Global.System.Data.SqlClient.SqlTransaction
        Get
            Return Me._transaction
        End Get
        Set
            Me._transaction = value
            Dim i As Integer = 0
            Do While (i < Me.Commands.Length)
                ' InitCommandCollection fills slot 0, so each element here has a command to
                ' receive the transaction. Passing Nothing detaches the commands from any
                ' transaction.
                Me.Commands(i).Transaction = Me._transaction
                i = (i + 1)
            Loop
            ' The DataAdapter getter creates the adapter on demand. Each update command gets the
            ' transaction only if one has been assigned to it.
            If ((Not (Me.DataAdapter) Is Nothing)  _
                        AndAlso (Not (Me.DataAdapter.DeleteCommand) Is Nothing)) Then
                Me.DataAdapter.DeleteCommand.Transaction = Me._transaction
            End If
            If ((Not (Me.DataAdapter) Is Nothing)  _
                        AndAlso (Not (Me.DataAdapter.InsertCommand) Is Nothing)) Then
                Me.DataAdapter.InsertCommand.Transaction = Me._transaction
            End If
            If ((Not (Me.DataAdapter) Is Nothing)  _
                        AndAlso (Not (Me.DataAdapter.UpdateCommand) Is Nothing)) Then
                Me.DataAdapter.UpdateCommand.Transaction = Me._transaction
            End If
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected ReadOnly Property Commands() As Global.System.Data.SqlClient.SqlCommand()
        Get
            If (Me._commandCollection Is Nothing) Then
                Me.InitCommandCollection
            End If
            Return Me._commandCollection
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Property ClearBeforeFill() As Boolean
        Get
            Return Me._clearBeforeFill
        End Get
        Set
            Me._clearBeforeFill = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitAdapter()
        Me._da = New Global.System.Data.SqlClient.SqlDataAdapter()
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        ' Rows from the first result set, which the adapter names "Table", map to "DOS", and
        ' column PSM maps to PSM in the filled table.
        tableMapping.SourceTable = "Table"
        tableMapping.DataSetTable = "DOS"
        tableMapping.ColumnMappings.Add("PSM", "PSM")
        Me._da.TableMappings.Add(tableMapping)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitConnection()
        Me._connection = New Global.System.Data.SqlClient.SqlConnection()
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitCommandCollection()
        ' In VB the (0) is the upper bound, so the array holds exactly one command.
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
        ' Reading Connection creates a bare SqlConnection if none was assigned yet.
        Me._commandCollection(0).Connection = Me.Connection
        ' No WHERE clause and no parameters, so every row of the view is returned.
        Me._commandCollection(0).CommandText = "SELECT PSM FROM vCP_DOS "
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
    Public Overloads Function Fill(ByVal dataTable As PlanPromoDataSet.PlanPromoGroupTable) As Integer
        ' SelectCommand is set again on each call, so the adapter runs Commands(0) even if
        ' something else replaced it in between.
        Me.DataAdapter.SelectCommand = Me.Commands(0)
        If (Me.ClearBeforeFill = true) Then
            ' With ClearBeforeFill set to False, rows already in dataTable are kept alongside the
            ' ones the query returns.
            dataTable.Clear
        End If
        ' The result is the number of rows the adapter added or refreshed in dataTable. An empty
        ' view gives 0.
        Dim returnValue As Integer = Me.DataAdapter.Fill(dataTable)
        Return returnValue
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
    Public Overloads Function GetData() As PlanPromoDataSet.PlanPromoGroupTable
        Me.DataAdapter.SelectCommand = Me.Commands(0)
        ' A new table is always built here, so ClearBeforeFill has no effect on GetData.
        Dim dataTable As PlanPromoDataSet.PlanPromoGroupTable = New PlanPromoDataSet.PlanPromoGroupTable()
        Me.DataAdapter.Fill(dataTable)
        Return dataTable
    End Function
End Class
