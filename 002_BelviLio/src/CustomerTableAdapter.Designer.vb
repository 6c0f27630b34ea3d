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
Public NotInheritable Class CustomerTableAdapter
    Inherits Global.System.ComponentModel.Component
    
    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter
    
    Private _connection As Global.System.Data.SqlClient.SqlConnection
    
    Private _transaction As Global.System.Data.SqlClient.SqlTransaction
    
    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand
    
    Private _clearBeforeFill As Boolean
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.ClearBeforeFill = true
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected Friend ReadOnly Property DataAdapter() As Global.System.Data.SqlClient.SqlDataAdapter
        Get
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
            Dim i As Integer = 0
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
                Me.Commands(i).Transaction = Me._transaction
                i = (i + 1)
            Loop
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
        Me._adapter = New Global.System.Data.SqlClient.SqlDataAdapter()
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = StringTable.ewh(-1302959517)
        tableMapping.DataSetTable = StringTable.ewh(-1302895213)
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302895230), StringTable.ewh(-1302895230))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302958567), StringTable.ewh(-1302958567))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302958571), StringTable.ewh(-1302958571))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302895504), StringTable.ewh(-1302895504))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302895517), StringTable.ewh(-1302895517))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302895536), StringTable.ewh(-1302895536))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302895545), StringTable.ewh(-1302895545))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302895576), StringTable.ewh(-1302895576))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302895592), StringTable.ewh(-1302895592))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302895606), StringTable.ewh(-1302895606))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302895365), StringTable.ewh(-1302895365))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302895380), StringTable.ewh(-1302895380))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302895396), StringTable.ewh(-1302895396))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302895424), StringTable.ewh(-1302895424))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302958587), StringTable.ewh(-1302958587))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302958346), StringTable.ewh(-1302958346))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302958369), StringTable.ewh(-1302958369))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302958386), StringTable.ewh(-1302958386))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302958403), StringTable.ewh(-1302958403))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302958419), StringTable.ewh(-1302958419))
        Me._adapter.TableMappings.Add(tableMapping)
        Me._adapter.DeleteCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.DeleteCommand.Connection = Me.Connection
        Me._adapter.DeleteCommand.CommandText = StringTable.ewh(-1302890098)
        Me._adapter.DeleteCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302890250), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895230), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961202), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958386), Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961227), Global.System.Data.SqlDbType.Timestamp, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958386), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.InsertCommand.Connection = Me.Connection
        Me._adapter.InsertCommand.CommandText = StringTable.ewh(-1302890274)
        Me._adapter.InsertCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888930), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895230), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961797), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958567), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961802), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958571), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888945), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895504), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888719), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 2, StringTable.ewh(-1302895517), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888735), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895536), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888745), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895545), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888773), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895576), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888790), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895592), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888801), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895606), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888817), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895365), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302889101), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895380), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302889118), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895396), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302889143), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895424), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961831), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958587), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961843), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958346), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961867), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958369), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961881), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958403), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961898), Global.System.Data.SqlDbType.TinyInt, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958419), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.UpdateCommand.Connection = Me.Connection
        Me._adapter.UpdateCommand.CommandText = StringTable.ewh(-1302889146)
        Me._adapter.UpdateCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888930), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895230), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961797), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958567), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961802), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958571), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888945), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895504), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888719), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 2, StringTable.ewh(-1302895517), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888735), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895536), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888745), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895545), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888773), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895576), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888790), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895592), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888801), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895606), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888817), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895365), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302889101), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895380), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302889118), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895396), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302889143), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895424), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961831), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958587), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961843), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958346), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961867), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958369), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961881), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958403), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961898), Global.System.Data.SqlDbType.TinyInt, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958419), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302890250), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895230), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961202), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958386), Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302961227), Global.System.Data.SqlDbType.Timestamp, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302958386), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitConnection()
        Me._connection = New Global.System.Data.SqlClient.SqlConnection()
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitCommandCollection()
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
        Me._commandCollection(0).Connection = Me.Connection
        Me._commandCollection(0).CommandText = StringTable.ewh(-1302891743)
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
        Me._commandCollection(0).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302888930), Global.System.Data.SqlDbType.VarChar, 10, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302895230), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
    Public Overloads Function Fill(ByVal dataTable As CustomerDataSet2.CustomerDataTable, ByVal Column0 As String) As Integer
        Me.DataAdapter.SelectCommand = Me.Commands(0)
        If (Column0 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302892014))
        Else
            Me.DataAdapter.SelectCommand.Parameters(0).Value = CType(Column0,String)
        End If
        If (Me.ClearBeforeFill = true) Then
            dataTable.Clear
        End If
        Dim returnValue As Integer = Me.DataAdapter.Fill(dataTable)
        Return returnValue
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
    Public Overloads Function GetDataBy(ByVal Column0 As String) As CustomerDataSet2.CustomerDataTable
        Me.DataAdapter.SelectCommand = Me.Commands(0)
        If (Column0 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302892017))
        Else
            Me.DataAdapter.SelectCommand.Parameters(0).Value = CType(Column0,String)
        End If
        Dim dataTable As CustomerDataSet2.CustomerDataTable = New CustomerDataSet2.CustomerDataTable()
        Me.DataAdapter.Fill(dataTable)
        Return dataTable
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Overloads Function Update(ByVal dataTable As CustomerDataSet2.CustomerDataTable) As Integer
        Return Me.DataAdapter.Update(dataTable)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Overloads Function Update(ByVal dataSet As CustomerDataSet2) As Integer
        Return Me.DataAdapter.Update(dataSet, StringTable.ewh(-1302895213))
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Overloads Function Update(ByVal dataRow As Global.System.Data.DataRow) As Integer
        Return Me.DataAdapter.Update(New Global.System.Data.DataRow() {dataRow})
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Overloads Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
        Return Me.DataAdapter.Update(dataRows)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Delete, true)>  _
    Public Overloads Function Delete(ByVal Original_Column0 As String, ByVal Original_Column17() As Byte) As Integer
        If (Original_Column0 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302891784))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(0).Value = CType(Original_Column0,String)
        End If
        If (Original_Column17 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(1).Value = CType(1,Object)
            Me.DataAdapter.DeleteCommand.Parameters(2).Value = System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(1).Value = CType(0,Object)
            Me.DataAdapter.DeleteCommand.Parameters(2).Value = CType(Original_Column17,Byte())
        End If
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.DataAdapter.DeleteCommand.Connection.State
        If ((Me.DataAdapter.DeleteCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.DataAdapter.DeleteCommand.Connection.Open
        End If
        Try 
            Dim returnValue As Integer = Me.DataAdapter.DeleteCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.DataAdapter.DeleteCommand.Connection.Close
            End If
        End Try
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
    Public Overloads Function Insert(ByVal Column0 As String, ByVal Column1 As String, ByVal Column2 As String, ByVal Column3 As String, ByVal Column4 As Global.System.Nullable(Of Decimal), ByVal Column5 As String, ByVal Column6 As String, ByVal Column7 As String, ByVal Column8 As String, ByVal Column9 As String, ByVal Column10 As String, ByVal Column11 As String, ByVal Column12 As String, ByVal Column13 As String, ByVal Column14 As Global.System.Nullable(Of Date), ByVal Column15 As String, ByVal Column16 As Global.System.Nullable(Of Date), ByVal Column18 As Global.System.Nullable(Of Date), ByVal Column19 As Byte) As Integer
        If (Column0 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302891787))
        Else
            Me.DataAdapter.InsertCommand.Parameters(0).Value = CType(Column0,String)
        End If
        If (Column1 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302891794))
        Else
            Me.DataAdapter.InsertCommand.Parameters(1).Value = CType(Column1,String)
        End If
        If (Column2 Is Nothing) Then
            Me.DataAdapter.InsertCommand.Parameters(2).Value = System.DBNull.Value
        Else
            Me.DataAdapter.InsertCommand.Parameters(2).Value = CType(Column2,String)
        End If
        If (Column3 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302891813))
        Else
            Me.DataAdapter.InsertCommand.Parameters(3).Value = CType(Column3,String)
        End If
        If (Column4.HasValue = true) Then
            Me.DataAdapter.InsertCommand.Parameters(4).Value = CType(Column4.Value,Decimal)
        Else
            Me.DataAdapter.InsertCommand.Parameters(4).Value = System.DBNull.Value
        End If
        If (Column5 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302891820))
        Else
            Me.DataAdapter.InsertCommand.Parameters(5).Value = CType(Column5,String)
        End If
        If (Column6 Is Nothing) Then
            Me.DataAdapter.InsertCommand.Parameters(6).Value = System.DBNull.Value
        Else
            Me.DataAdapter.InsertCommand.Parameters(6).Value = CType(Column6,String)
        End If
        If (Column7 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302891839))
        Else
            Me.DataAdapter.InsertCommand.Parameters(7).Value = CType(Column7,String)
        End If
        If (Column8 Is Nothing) Then
            Me.DataAdapter.InsertCommand.Parameters(8).Value = System.DBNull.Value
        Else
            Me.DataAdapter.InsertCommand.Parameters(8).Value = CType(Column8,String)
        End If
        If (Column9 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302891846))
        Else
            Me.DataAdapter.InsertCommand.Parameters(9).Value = CType(Column9,String)
        End If
        If (Column10 Is Nothing) Then
            Me.DataAdapter.InsertCommand.Parameters(10).Value = System.DBNull.Value
        Else
            Me.DataAdapter.InsertCommand.Parameters(10).Value = CType(Column10,String)
        End If
        If (Column11 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302891849))
        Else
            Me.DataAdapter.InsertCommand.Parameters(11).Value = CType(Column11,String)
        End If
        If (Column12 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302891872))
        Else
            Me.DataAdapter.InsertCommand.Parameters(12).Value = CType(Column12,String)
        End If
        If (Column13 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302891875))
        Else
            Me.DataAdapter.InsertCommand.Parameters(13).Value = CType(Column13,String)
        End If
        If (Column14.HasValue = true) Then
            Me.DataAdapter.InsertCommand.Parameters(14).Value = CType(Column14.Value,Date)
        Else
            Me.DataAdapter.InsertCommand.Parameters(14).Value = System.DBNull.Value
        End If
        If (Column15 Is Nothing) Then
            Me.DataAdapter.InsertCommand.Parameters(15).Value = System.DBNull.Value
        Else
            Me.DataAdapter.InsertCommand.Parameters(15).Value = CType(Column15,String)
        End If
        If (Column16.HasValue = true) Then
            Me.DataAdapter.InsertCommand.Parameters(16).Value = CType(Column16.Value,Date)
        Else
            Me.DataAdapter.InsertCommand.Parameters(16).Value = System.DBNull.Value
        End If
        If (Column18.HasValue = true) Then
            Me.DataAdapter.InsertCommand.Parameters(17).Value = CType(Column18.Value,Date)
        Else
            Me.DataAdapter.InsertCommand.Parameters(17).Value = System.DBNull.Value
        End If
        Me.DataAdapter.InsertCommand.Parameters(18).Value = CType(Column19,Byte)
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.DataAdapter.InsertCommand.Connection.State
        If ((Me.DataAdapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.DataAdapter.InsertCommand.Connection.Open
        End If
        Try 
            Dim returnValue As Integer = Me.DataAdapter.InsertCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.DataAdapter.InsertCommand.Connection.Close
            End If
        End Try
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
    Public Overloads Function Update(ByVal Column0 As String, ByVal Column1 As String, ByVal Column2 As String, ByVal Column3 As String, ByVal Column4 As Global.System.Nullable(Of Decimal), ByVal Column5 As String, ByVal Column6 As String, ByVal Column7 As String, ByVal Column8 As String, ByVal Column9 As String, ByVal Column10 As String, ByVal Column11 As String, ByVal Column12 As String, ByVal Column13 As String, ByVal Column14 As Global.System.Nullable(Of Date), ByVal Column15 As String, ByVal Column16 As Global.System.Nullable(Of Date), ByVal Column18 As Global.System.Nullable(Of Date), ByVal Column19 As Byte, ByVal Original_Column0 As String, ByVal Original_Column17() As Byte) As Integer
        If (Column0 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302891882))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(0).Value = CType(Column0,String)
        End If
        If (Column1 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302891901))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(1).Value = CType(Column1,String)
        End If
        If (Column2 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(2).Value = System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(2).Value = CType(Column2,String)
        End If
        If (Column3 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302892164))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(3).Value = CType(Column3,String)
        End If
        If (Column4.HasValue = true) Then
            Me.DataAdapter.UpdateCommand.Parameters(4).Value = CType(Column4.Value,Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(4).Value = System.DBNull.Value
        End If
        If (Column5 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302892183))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(5).Value = CType(Column5,String)
        End If
        If (Column6 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(6).Value = System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(6).Value = CType(Column6,String)
        End If
        If (Column7 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302892190))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(7).Value = CType(Column7,String)
        End If
        If (Column8 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(8).Value = System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(8).Value = CType(Column8,String)
        End If
        If (Column9 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302892193))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(9).Value = CType(Column9,String)
        End If
        If (Column10 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(10).Value = System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(10).Value = CType(Column10,String)
        End If
        If (Column11 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302892216))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(11).Value = CType(Column11,String)
        End If
        If (Column12 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302892219))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(12).Value = CType(Column12,String)
        End If
        If (Column13 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302892226))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(13).Value = CType(Column13,String)
        End If
        If (Column14.HasValue = true) Then
            Me.DataAdapter.UpdateCommand.Parameters(14).Value = CType(Column14.Value,Date)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(14).Value = System.DBNull.Value
        End If
        If (Column15 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(15).Value = System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(15).Value = CType(Column15,String)
        End If
        If (Column16.HasValue = true) Then
            Me.DataAdapter.UpdateCommand.Parameters(16).Value = CType(Column16.Value,Date)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(16).Value = System.DBNull.Value
        End If
        If (Column18.HasValue = true) Then
            Me.DataAdapter.UpdateCommand.Parameters(17).Value = CType(Column18.Value,Date)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(17).Value = System.DBNull.Value
        End If
        Me.DataAdapter.UpdateCommand.Parameters(18).Value = CType(Column19,Byte)
        If (Original_Column0 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302892245))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(19).Value = CType(Original_Column0,String)
        End If
        If (Original_Column17 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(20).Value = CType(1,Object)
            Me.DataAdapter.UpdateCommand.Parameters(21).Value = System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(20).Value = CType(0,Object)
            Me.DataAdapter.UpdateCommand.Parameters(21).Value = CType(Original_Column17,Byte())
        End If
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.DataAdapter.UpdateCommand.Connection.State
        If ((Me.DataAdapter.UpdateCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.DataAdapter.UpdateCommand.Connection.Open
        End If
        Try 
            Dim returnValue As Integer = Me.DataAdapter.UpdateCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.DataAdapter.UpdateCommand.Connection.Close
            End If
        End Try
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
    Public Overloads Function Update( _
                ByVal Column1 As String,  _
                ByVal Column2 As String,  _
                ByVal Column3 As String,  _
                ByVal Column4 As Global.System.Nullable(Of Decimal),  _
                ByVal Column5 As String,  _
                ByVal Column6 As String,  _
                ByVal Column7 As String,  _
                ByVal Column8 As String,  _
                ByVal Column9 As String,  _
                ByVal Column10 As String,  _
                ByVal Column11 As String,  _
                ByVal Column12 As String,  _
                ByVal Column13 As String,  _
                ByVal Column14 As Global.System.Nullable(Of Date),  _
                ByVal Column15 As String,  _
                ByVal Column16 As Global.System.Nullable(Of Date),  _
                ByVal Column18 As Global.System.Nullable(Of Date),  _
                ByVal Column19 As Byte,  _
                ByVal Original_Column0 As String,  _
                ByVal Original_Column17() As Byte) As Integer
        Return Me.Update(Original_Column0, Column1, Column2, Column3, Column4, Column5, Column6, Column7, Column8, Column9, Column10, Column11, Column12, Column13, Column14, Column15, Column16, Column18, Column19, Original_Column0, Original_Column17)
    End Function
End Class
