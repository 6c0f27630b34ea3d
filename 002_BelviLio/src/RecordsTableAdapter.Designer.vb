Option Strict Off
Option Explicit On

<Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
 Global.System.ComponentModel.DataObjectAttribute(true),  _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
    ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Public NotInheritable Class RecordsTableAdapter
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
    Protected Friend ReadOnly Property Adapter() As Global.System.Data.SqlClient.SqlDataAdapter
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
        tableMapping.SourceTable = StringTable.GetString(-1302959517)
        tableMapping.DataSetTable = StringTable.GetString(-1302934451)
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302934469), StringTable.GetString(-1302934469))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302934474), StringTable.GetString(-1302934474))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302934496), StringTable.GetString(-1302934496))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302934498), StringTable.GetString(-1302934498))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302934521), StringTable.GetString(-1302934521))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302934293), StringTable.GetString(-1302934293))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302934319), StringTable.GetString(-1302934319))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302934334), StringTable.GetString(-1302934334))
        tableMapping.ColumnMappings.Add(StringTable.GetString(-1302934357), StringTable.GetString(-1302934357))
        Me._adapter.TableMappings.Add(tableMapping)
        Me._adapter.DeleteCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.DeleteCommand.Connection = Me.Connection
        Me._adapter.DeleteCommand.CommandText = StringTable.GetString(-1302936984)
        Me._adapter.DeleteCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937275), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934469), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937302), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934474), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937314), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934496), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937338), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934498), Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937113), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934498), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937146), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934521), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937180), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934293), Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937214), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934293), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937502), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934319), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937535), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934334), Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937554), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934334), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937599), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934357), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.UpdateCommand.Connection = Me.Connection
        Me._adapter.UpdateCommand.CommandText = StringTable.GetString(-1302937361)
        Me._adapter.UpdateCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302936023), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934469), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302985442), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934474), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302936025), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934496), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302936044), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934498), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302935812), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934521), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302935837), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934293), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302935864), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934319), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302935876), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934334), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302935900), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934357), Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937275), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934469), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937302), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934474), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937314), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934496), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937338), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934498), Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937113), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934498), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937146), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934521), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937180), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934293), Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937214), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934293), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937502), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934319), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937535), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934334), Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937554), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934334), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.GetString(-1302937599), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.GetString(-1302934357), Global.System.Data.DataRowVersion.Original, false, Nothing, "", "", ""))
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
        Me._commandCollection(0).CommandText = StringTable.GetString(-1302935925)
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
    Public Function FillRecords(ByVal dataTable As BrimeRixDataSet.BrimeRixDataTable) As Integer
        Me.Adapter.SelectCommand = Me.Commands(0)
        If (Me.ClearBeforeFill = true) Then
            dataTable.Clear
        End If
        Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
        Return returnValue
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
    Public Function GetRecords() As BrimeRixDataSet.BrimeRixDataTable
        Me.Adapter.SelectCommand = Me.Commands(0)
        Dim dataTable As BrimeRixDataSet.BrimeRixDataTable = New BrimeRixDataSet.BrimeRixDataTable()
        Me.Adapter.Fill(dataTable)
        Return dataTable
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Function UpdateTable(ByVal dataTable As BrimeRixDataSet.BrimeRixDataTable) As Integer
        Return Me.Adapter.Update(dataTable)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Function UpdateDataSet(ByVal dataSet As BrimeRixDataSet) As Integer
        Return Me.Adapter.Update(dataSet, StringTable.GetString(-1302934451))
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Function UpdateRow(ByVal dataRow As Global.System.Data.DataRow) As Integer
        Return Me.Adapter.Update(New Global.System.Data.DataRow() {dataRow})
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Function UpdateRows(ByVal dataRows() As Global.System.Data.DataRow) As Integer
        Return Me.Adapter.Update(dataRows)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Delete, true)>  _
    Public Function DeleteRecord(ByVal Original_id_filial As Integer, ByVal Original_pedi_data As String, ByVal Original_pedi_nume As String, ByVal Original_pedi_disp As String, ByVal Original_pedi_trib As String, ByVal Original_pedi_simp As String, ByVal Original_pedi_versao_sistema As String, ByVal Original_pedi_remarcacao As String, ByVal Original_pedi_modificador As String) As Integer
        Me.Adapter.DeleteCommand.Parameters(0).Value = CType(Original_id_filial,Integer)
        If (Original_pedi_data Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936084))
        Else
            Me.Adapter.DeleteCommand.Parameters(1).Value = CType(Original_pedi_data,String)
        End If
        If (Original_pedi_nume Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936103))
        Else
            Me.Adapter.DeleteCommand.Parameters(2).Value = CType(Original_pedi_nume,String)
        End If
        If (Original_pedi_disp Is Nothing) Then
            Me.Adapter.DeleteCommand.Parameters(3).Value = CType(1,Object)
            Me.Adapter.DeleteCommand.Parameters(4).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.DeleteCommand.Parameters(3).Value = CType(0,Object)
            Me.Adapter.DeleteCommand.Parameters(4).Value = CType(Original_pedi_disp,String)
        End If
        If (Original_pedi_trib Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936110))
        Else
            Me.Adapter.DeleteCommand.Parameters(5).Value = CType(Original_pedi_trib,String)
        End If
        If (Original_pedi_simp Is Nothing) Then
            Me.Adapter.DeleteCommand.Parameters(6).Value = CType(1,Object)
            Me.Adapter.DeleteCommand.Parameters(7).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.DeleteCommand.Parameters(6).Value = CType(0,Object)
            Me.Adapter.DeleteCommand.Parameters(7).Value = CType(Original_pedi_simp,String)
        End If
        If (Original_pedi_versao_sistema Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936113))
        Else
            Me.Adapter.DeleteCommand.Parameters(8).Value = CType(Original_pedi_versao_sistema,String)
        End If
        If (Original_pedi_remarcacao Is Nothing) Then
            Me.Adapter.DeleteCommand.Parameters(9).Value = CType(1,Object)
            Me.Adapter.DeleteCommand.Parameters(10).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.DeleteCommand.Parameters(9).Value = CType(0,Object)
            Me.Adapter.DeleteCommand.Parameters(10).Value = CType(Original_pedi_remarcacao,String)
        End If
        If (Original_pedi_modificador Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936136))
        Else
            Me.Adapter.DeleteCommand.Parameters(11).Value = CType(Original_pedi_modificador,String)
        End If
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.DeleteCommand.Connection.State
        If ((Me.Adapter.DeleteCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.Adapter.DeleteCommand.Connection.Open
        End If
        Try 
            Dim returnValue As Integer = Me.Adapter.DeleteCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.Adapter.DeleteCommand.Connection.Close
            End If
        End Try
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
    Public Function UpdateRecord(ByVal id_filial As Integer, ByVal pedi_data As String, ByVal pedi_nume As String, ByVal pedi_disp As String, ByVal pedi_trib As String, ByVal pedi_simp As String, ByVal pedi_versao_sistema As String, ByVal pedi_remarcacao As String, ByVal pedi_modificador As String, ByVal Original_id_filial As Integer, ByVal Original_pedi_data As String, ByVal Original_pedi_nume As String, ByVal Original_pedi_disp As String, ByVal Original_pedi_trib As String, ByVal Original_pedi_simp As String, ByVal Original_pedi_versao_sistema As String, ByVal Original_pedi_remarcacao As String, ByVal Original_pedi_modificador As String) As Integer
        Me.Adapter.UpdateCommand.Parameters(0).Value = CType(id_filial,Integer)
        If (pedi_data Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936139))
        Else
            Me.Adapter.UpdateCommand.Parameters(1).Value = CType(pedi_data,String)
        End If
        If (pedi_nume Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936146))
        Else
            Me.Adapter.UpdateCommand.Parameters(2).Value = CType(pedi_nume,String)
        End If
        If (pedi_disp Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(3).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(3).Value = CType(pedi_disp,String)
        End If
        If (pedi_trib Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936165))
        Else
            Me.Adapter.UpdateCommand.Parameters(4).Value = CType(pedi_trib,String)
        End If
        If (pedi_simp Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(5).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(5).Value = CType(pedi_simp,String)
        End If
        If (pedi_versao_sistema Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936172))
        Else
            Me.Adapter.UpdateCommand.Parameters(6).Value = CType(pedi_versao_sistema,String)
        End If
        If (pedi_remarcacao Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(7).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(7).Value = CType(pedi_remarcacao,String)
        End If
        If (pedi_modificador Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936191))
        Else
            Me.Adapter.UpdateCommand.Parameters(8).Value = CType(pedi_modificador,String)
        End If
        Me.Adapter.UpdateCommand.Parameters(9).Value = CType(Original_id_filial,Integer)
        If (Original_pedi_data Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936454))
        Else
            Me.Adapter.UpdateCommand.Parameters(10).Value = CType(Original_pedi_data,String)
        End If
        If (Original_pedi_nume Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936457))
        Else
            Me.Adapter.UpdateCommand.Parameters(11).Value = CType(Original_pedi_nume,String)
        End If
        If (Original_pedi_disp Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(12).Value = CType(1,Object)
            Me.Adapter.UpdateCommand.Parameters(13).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(12).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(13).Value = CType(Original_pedi_disp,String)
        End If
        If (Original_pedi_trib Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936480))
        Else
            Me.Adapter.UpdateCommand.Parameters(14).Value = CType(Original_pedi_trib,String)
        End If
        If (Original_pedi_simp Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(15).Value = CType(1,Object)
            Me.Adapter.UpdateCommand.Parameters(16).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(15).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(16).Value = CType(Original_pedi_simp,String)
        End If
        If (Original_pedi_versao_sistema Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936483))
        Else
            Me.Adapter.UpdateCommand.Parameters(17).Value = CType(Original_pedi_versao_sistema,String)
        End If
        If (Original_pedi_remarcacao Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(18).Value = CType(1,Object)
            Me.Adapter.UpdateCommand.Parameters(19).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(18).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(19).Value = CType(Original_pedi_remarcacao,String)
        End If
        If (Original_pedi_modificador Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.GetString(-1302936490))
        Else
            Me.Adapter.UpdateCommand.Parameters(20).Value = CType(Original_pedi_modificador,String)
        End If
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.UpdateCommand.Connection.State
        If ((Me.Adapter.UpdateCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.Adapter.UpdateCommand.Connection.Open
        End If
        Try 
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
    Public Function UpdateRecordFromValues(ByVal pedi_data As String, ByVal pedi_nume As String, ByVal pedi_disp As String, ByVal pedi_trib As String, ByVal pedi_simp As String, ByVal pedi_versao_sistema As String, ByVal pedi_remarcacao As String, ByVal pedi_modificador As String, ByVal Original_id_filial As Integer, ByVal Original_pedi_data As String, ByVal Original_pedi_nume As String, ByVal Original_pedi_disp As String, ByVal Original_pedi_trib As String, ByVal Original_pedi_simp As String, ByVal Original_pedi_versao_sistema As String, ByVal Original_pedi_remarcacao As String, ByVal Original_pedi_modificador As String) As Integer
        Return Me.UpdateRecord(Original_id_filial, pedi_data, pedi_nume, pedi_disp, pedi_trib, pedi_simp, pedi_versao_sistema, pedi_remarcacao, pedi_modificador, Original_id_filial, Original_pedi_data, Original_pedi_nume, Original_pedi_disp, Original_pedi_trib, Original_pedi_simp, Original_pedi_versao_sistema, Original_pedi_remarcacao, Original_pedi_modificador)
    End Function
End Class
