' Fetches the distinct Company values from view vCP_Pickup_Behaviors for one workstation into a
' StaDataSet.StaDataTable. The SqlDataAdapter, the connection and a one-element command array are
' each built on first access by their getters. Here the connection takes its connection string
' from the application settings, so a new adapter can query without Connection being assigned.
' FillByCode and GetDataByCode point SelectCommand at Commands(0), reject a Nothing workstation,
' and bind the value to @Workstation before the query runs. The Connection and Transaction setters
' copy their value into each command the adapter holds.
Option Strict Off
Option Explicit On

<Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.ComponentModel.DataObjectAttribute(true),  _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
    ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
Public NotInheritable Class FilteredTableAdapter
    Inherits Global.System.ComponentModel.Component
    
    ''' <summary>
    ''' Built only by InitAdapter and reached through DataAdapter. WithEvents allows adapter event
    ''' handlers in this class.
    ''' </summary>
    Private WithEvents _da As Global.System.Data.SqlClient.SqlDataAdapter
    
    Private _connection As Global.System.Data.SqlClient.SqlConnection
    
    ''' <summary>
    ''' The setter also copies this value into the commands, so the field alone does not enlist a
    ''' command.
    ''' </summary>
    Private _transaction As Global.System.Data.SqlClient.SqlTransaction
    
    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand
    
    ''' <summary>
    ''' When True, FillByCode empties the target table before filling it. The constructor sets it to
    ''' True.
    ''' </summary>
    Private _clearBeforeFill As Boolean
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Sub New()
        MyBase.New
        ' Clearing by default makes each FillByCode call show only the current workstation's
        ' companies.
        Me.ClearBeforeFill = true
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected Friend ReadOnly Property DataAdapter() As Global.System.Data.SqlClient.SqlDataAdapter
        Get
            ' The first reader of DataAdapter builds the adapter together with its Pickup table
            ' mapping.
            If (Me._da Is Nothing) Then
                Me.InitAdapter
            End If
            Return Me._da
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
            Me._connection = value
            ' Setting Connection creates the adapter if needed. Its insert, delete and update
            ' commands are Nothing after InitAdapter, so only ones assigned elsewhere receive the
            ' connection.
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
            ' Reading Commands may build the select command, which reads Connection. _connection
            ' is assigned first, so that command picks up this value and not the settings-based
            ' default.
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
            Me._transaction = value
            Dim i As Integer = 0
            Do While (i < Me.Commands.Length)
                ' Slot 0 is always filled by InitCommandCollection, so the select command receives
                ' the transaction. Nothing clears it.
                Me.Commands(i).Transaction = Me._transaction
                i = (i + 1)
            Loop
            ' The DataAdapter getter builds the adapter on demand. Each update command is enlisted
            ' only if it has been assigned.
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
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected ReadOnly Property Commands() As Global.System.Data.SqlClient.SqlCommand()
        Get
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
        Me._da = New Global.System.Data.SqlClient.SqlDataAdapter()
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = "Table"
        ' Rows of the result set named "Table" map to "Pickup", and column Company maps to
        ' Company.
        tableMapping.DataSetTable = "Pickup"
        tableMapping.ColumnMappings.Add("Company", "Company")
        Me._da.TableMappings.Add(tableMapping)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitConnection()
        Me._connection = New Global.System.Data.SqlClient.SqlConnection()
        ' Assigning Connection later replaces this connection for the select command as well.
        Me._connection.ConnectionString = My.MySettings.Default.TestGolfConnectionString
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitCommandCollection()
        ' The (0) is the upper bound, giving a one-command array.
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
        Me._commandCollection(0).Connection = Me.Connection
        ' DISTINCT lists each company once, even when several rows for the workstation share it.
        ' The workstation is compared through a parameter, so its value never becomes part of the
        ' SQL text.
        Me._commandCollection(0).CommandText = "SELECT DISTINCT Company FROM vCP_Pickup_Behaviors WHERE (Workstation = @Workst"& _ 
            "ation)"
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
        ' An input VarChar of size 10 is truncated by SqlClient to that size, so a 12-character
        ' workstation name is compared by its first 10 characters. The source column name ties the
        ' parameter to Workstation.
        Me._commandCollection(0).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Workstation", Global.System.Data.SqlDbType.VarChar, 10, Global.System.Data.ParameterDirection.Input, 0, 0, "Workstation", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
    Public Overloads Function FillByCode(ByVal dataTable As StaDataSet.StaDataTable, ByVal Workstation As String) As Integer
        Me.DataAdapter.SelectCommand = Me.Commands(0)
        ' A Nothing workstation is rejected before any database work. An empty string is accepted
        ' and matches only rows whose Workstation is empty.
        If (Workstation Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Workstation")
        Else
            ' Parameters(0) is the only parameter, @Workstation. Its value stays on the shared
            ' command until the next call overwrites it.
            Me.DataAdapter.SelectCommand.Parameters(0).Value = CType(Workstation,String)
        End If
        If (Me.ClearBeforeFill = true) Then
            ' With ClearBeforeFill set to False, earlier rows remain and this workstation's
            ' companies are added to them.
            dataTable.Clear
        End If
        ' The result is the number of rows added or refreshed. A workstation with no rows gives 0.
        Dim returnValue As Integer = Me.DataAdapter.Fill(dataTable)
        Return returnValue
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
    Public Overloads Function GetDataByCode(ByVal Workstation As String) As StaDataSet.StaDataTable
        Me.DataAdapter.SelectCommand = Me.Commands(0)
        If (Workstation Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Workstation")
        Else
            Me.DataAdapter.SelectCommand.Parameters(0).Value = CType(Workstation,String)
        End If
        ' GetDataByCode always fills a new table, so ClearBeforeFill does not apply here.
        Dim dataTable As StaDataSet.StaDataTable = New StaDataSet.StaDataTable()
        Me.DataAdapter.Fill(dataTable)
        Return dataTable
    End Function
End Class
