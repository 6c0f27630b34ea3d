Option Strict Off
Option Explicit On

<Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSD"& _ 
    "esigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 Global.System.ComponentModel.DataObjectAttribute(true),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Public NotInheritable Class DateRangeTableAdapter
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
    Protected Friend ReadOnly Property FillAdapter() As Global.System.Data.SqlClient.SqlDataAdapter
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
            If (Not (Me.FillAdapter.InsertCommand) Is Nothing) Then
                Me.FillAdapter.InsertCommand.Connection = value
            End If
            If (Not (Me.FillAdapter.DeleteCommand) Is Nothing) Then
                Me.FillAdapter.DeleteCommand.Connection = value
            End If
            If (Not (Me.FillAdapter.UpdateCommand) Is Nothing) Then
                Me.FillAdapter.UpdateCommand.Connection = value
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
            If ((Not (Me.FillAdapter) Is Nothing)  _
                        AndAlso (Not (Me.FillAdapter.DeleteCommand) Is Nothing)) Then
                Me.FillAdapter.DeleteCommand.Transaction = Me._transaction
            End If
            If ((Not (Me.FillAdapter) Is Nothing)  _
                        AndAlso (Not (Me.FillAdapter.InsertCommand) Is Nothing)) Then
                Me.FillAdapter.InsertCommand.Transaction = Me._transaction
            End If
            If ((Not (Me.FillAdapter) Is Nothing)  _
                        AndAlso (Not (Me.FillAdapter.UpdateCommand) Is Nothing)) Then
                Me.FillAdapter.UpdateCommand.Transaction = Me._transaction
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
        tableMapping.SourceTable = "Table"
        tableMapping.DataSetTable = "config"
        tableMapping.ColumnMappings.Add("cpstoreid", "cpstoreid")
        tableMapping.ColumnMappings.Add("cpstationid", "cpstationid")
        tableMapping.ColumnMappings.Add("stationname", "stationname")
        tableMapping.ColumnMappings.Add("cpdrawerid", "cpdrawerid")
        tableMapping.ColumnMappings.Add("drawername", "drawername")
        tableMapping.ColumnMappings.Add("cppayment", "cppayment")
        tableMapping.ColumnMappings.Add("cppaddesc", "cppaddesc")
        tableMapping.ColumnMappings.Add("cpliabilitypayment", "cpliabilitypayment")
        tableMapping.ColumnMappings.Add("cpliabpaydesc", "cpliabpaydesc")
        tableMapping.ColumnMappings.Add("cpgcpayment", "cpgcpayment")
        tableMapping.ColumnMappings.Add("cpgcpaydesc", "cpgcpaydesc")
        tableMapping.ColumnMappings.Add("cpslrpcod", "cpslrpcod")
        tableMapping.ColumnMappings.Add("cpsrvcegrpcod", "cpsrvcegrpcod")
        tableMapping.ColumnMappings.Add("cpslsrep", "cpslsrep")
        tableMapping.ColumnMappings.Add("cpsrepname", "cpsrepname")
        tableMapping.ColumnMappings.Add("cpcurncycod", "cpcurncycod")
        tableMapping.ColumnMappings.Add("cpcurncydesc", "cpcurncydesc")
        tableMapping.ColumnMappings.Add("cpvatgrpcod", "cpvatgrpcod")
        tableMapping.ColumnMappings.Add("cpprccod", "cpprccod")
        tableMapping.ColumnMappings.Add("cpprcdesc", "cpprcdesc")
        tableMapping.ColumnMappings.Add("cpartloccod", "cpartloccod")
        tableMapping.ColumnMappings.Add("cpartlocdesc", "cpartlocdesc")
        tableMapping.ColumnMappings.Add("cptaxcod", "cptaxcod")
        tableMapping.ColumnMappings.Add("cpinvloc", "cpinvloc")
        tableMapping.ColumnMappings.Add("cpinvlocdesc", "cpinvlocdesc")
        tableMapping.ColumnMappings.Add("cpinvstyp", "cpinvstyp")
        tableMapping.ColumnMappings.Add("cpinvstypdesc", "cpinvstypdesc")
        tableMapping.ColumnMappings.Add("configId2", "configId2")
        tableMapping.ColumnMappings.Add("configName", "configName")
        tableMapping.ColumnMappings.Add("store_name", "store_name")
        tableMapping.ColumnMappings.Add("ho_prefix", "ho_prefix")
        tableMapping.ColumnMappings.Add("register_open_time", "register_open_time")
        tableMapping.ColumnMappings.Add("until_next_day", "until_next_day")
        tableMapping.ColumnMappings.Add("std_terr_cod", "std_terr_cod")
        tableMapping.ColumnMappings.Add("modCount", "modCount")
        tableMapping.ColumnMappings.Add("cpprcgrpcod", "cpprcgrpcod")
        tableMapping.ColumnMappings.Add("cpplcycod", "cpplcycod")
        tableMapping.ColumnMappings.Add("cpplcydesc", "cpplcydesc")
        tableMapping.ColumnMappings.Add("prc_ovrd_code", "prc_ovrd_code")
        tableMapping.ColumnMappings.Add("prc_ovrd_desc", "prc_ovrd_desc")
        tableMapping.ColumnMappings.Add("cash_type_plu_code", "cash_type_plu_code")
        tableMapping.ColumnMappings.Add("cash_type_plu_desc", "cash_type_plu_desc")
        tableMapping.ColumnMappings.Add("tax_ovrd", "tax_ovrd")
        tableMapping.ColumnMappings.Add("tax_ovrd_desc", "tax_ovrd_desc")
        tableMapping.ColumnMappings.Add("cpgiftcardcod", "cpgiftcardcod")
        tableMapping.ColumnMappings.Add("cpgiftcarddesc", "cpgiftcarddesc")
        tableMapping.ColumnMappings.Add("cpdvcgrpcod", "cpdvcgrpcod")
        Me._adapter.TableMappings.Add(tableMapping)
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
        Me._commandCollection(0).CommandText = "EXEC p_GET_CONFIG_UPDXML @last_updated_time=@last_updated_time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ""
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
        Me._commandCollection(0).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@last_updated_time", Global.System.Data.SqlDbType.SmallDateTime, 4, Global.System.Data.ParameterDirection.Input, 0, 0, "cpstoreid", Global.System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
    Public Overloads Function FillByDate(ByVal dataTable As Bootstrapper.DateRowTable, ByVal last_updated_time As System.DateTime) As Integer
        Me.FillAdapter.SelectCommand = Me.Commands(0)
        Me.FillAdapter.SelectCommand.Parameters(0).Value = CType(last_updated_time,Date)
        If (Me.ClearBeforeFill = true) Then
            dataTable.Clear
        End If
        Dim returnValue As Integer = Me.FillAdapter.Fill(dataTable)
        Return returnValue
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
    Public Overloads Function GetByDate(ByVal last_updated_time As System.DateTime) As Bootstrapper.DateRowTable
        Me.FillAdapter.SelectCommand = Me.Commands(0)
        Me.FillAdapter.SelectCommand.Parameters(0).Value = CType(last_updated_time,Date)
        Dim dataTable As Bootstrapper.DateRowTable = New Bootstrapper.DateRowTable()
        Me.FillAdapter.Fill(dataTable)
        Return dataTable
    End Function
End Class
