Option Strict Off
Option Explicit On

<System.ComponentModel.ToolboxItem(true),  _
 System.ComponentModel.DataObjectAttribute(true),  _
 System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
Public NotInheritable Class RecordTableAdapter3
    Inherits System.ComponentModel.Component
    
    Private WithEvents _adapter As System.Data.SqlClient.SqlDataAdapter
    
    Private _connection As System.Data.SqlClient.SqlConnection
    
    Private _transaction As System.Data.SqlClient.SqlTransaction
    
    Private _commandCollection() As System.Data.SqlClient.SqlCommand
    
    Private _clearBeforeFill As Boolean
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.ClearBeforeFill = true
    End Sub
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected Friend ReadOnly Property DataAdapter() As System.Data.SqlClient.SqlDataAdapter
        Get
            If (Me._adapter Is Nothing) Then
                Me.InitAdapter
            End If
            Return Me._adapter
        End Get
    End Property
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Friend Property Connection() As System.Data.SqlClient.SqlConnection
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
                    CType(Me.Commands(i),System.Data.SqlClient.SqlCommand).Connection = value
                End If
                i = (i + 1)
            Loop
        End Set
    End Property
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Friend Property Transaction() As System.Data.SqlClient.SqlTransaction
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
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected ReadOnly Property Commands() As System.Data.SqlClient.SqlCommand()
        Get
            If (Me._commandCollection Is Nothing) Then
                Me.InitCommandCollection
            End If
            Return Me._commandCollection
        End Get
    End Property
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Property ClearBeforeFill() As Boolean
        Get
            Return Me._clearBeforeFill
        End Get
        Set
            Me._clearBeforeFill = value
        End Set
    End Property
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitAdapter()
        Me._adapter = New System.Data.SqlClient.SqlDataAdapter()
        Dim tableMapping As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = StringTable.ewh(-1302959517)
        tableMapping.DataSetTable = StringTable.ewh(-1302911843)
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302900609), StringTable.ewh(-1302900609))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302900627), StringTable.ewh(-1302900627))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302911869), StringTable.ewh(-1302911869))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302900648), StringTable.ewh(-1302900648))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302958474), StringTable.ewh(-1302958474))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302963992), StringTable.ewh(-1302963992))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302900663), StringTable.ewh(-1302900663))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302905998), StringTable.ewh(-1302905998))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906013), StringTable.ewh(-1302906013))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906025), StringTable.ewh(-1302906025))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302970236), StringTable.ewh(-1302970236))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906043), StringTable.ewh(-1302906043))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906064), StringTable.ewh(-1302906064))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302903288), StringTable.ewh(-1302903288))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302900731), StringTable.ewh(-1302900731))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302900492), StringTable.ewh(-1302900492))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302958567), StringTable.ewh(-1302958567))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984725), StringTable.ewh(-1302984725))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906085), StringTable.ewh(-1302906085))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906102), StringTable.ewh(-1302906102))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302905857), StringTable.ewh(-1302905857))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302905876), StringTable.ewh(-1302905876))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302905891), StringTable.ewh(-1302905891))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302905920), StringTable.ewh(-1302905920))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302905936), StringTable.ewh(-1302905936))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302905947), StringTable.ewh(-1302905947))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302905965), StringTable.ewh(-1302905965))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302905977), StringTable.ewh(-1302905977))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906258), StringTable.ewh(-1302906258))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302986615), StringTable.ewh(-1302986615))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906282), StringTable.ewh(-1302906282))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302899350), StringTable.ewh(-1302899350))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906297), StringTable.ewh(-1302906297))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906316), StringTable.ewh(-1302906316))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906332), StringTable.ewh(-1302906332))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906348), StringTable.ewh(-1302906348))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906363), StringTable.ewh(-1302906363))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906123), StringTable.ewh(-1302906123))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906137), StringTable.ewh(-1302906137))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906153), StringTable.ewh(-1302906153))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906169), StringTable.ewh(-1302906169))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906189), StringTable.ewh(-1302906189))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906208), StringTable.ewh(-1302906208))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906210), StringTable.ewh(-1302906210))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906232), StringTable.ewh(-1302906232))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906503), StringTable.ewh(-1302906503))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906505), StringTable.ewh(-1302906505))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906533), StringTable.ewh(-1302906533))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906557), StringTable.ewh(-1302906557))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906569), StringTable.ewh(-1302906569))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906586), StringTable.ewh(-1302906586))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906611), StringTable.ewh(-1302906611))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906371), StringTable.ewh(-1302906371))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906387), StringTable.ewh(-1302906387))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906403), StringTable.ewh(-1302906403))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906424), StringTable.ewh(-1302906424))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906434), StringTable.ewh(-1302906434))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906449), StringTable.ewh(-1302906449))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906480), StringTable.ewh(-1302906480))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906494), StringTable.ewh(-1302906494))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906766), StringTable.ewh(-1302906766))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906784), StringTable.ewh(-1302906784))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906797), StringTable.ewh(-1302906797))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906809), StringTable.ewh(-1302906809))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906840), StringTable.ewh(-1302906840))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906852), StringTable.ewh(-1302906852))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906868), StringTable.ewh(-1302906868))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906640), StringTable.ewh(-1302906640))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906655), StringTable.ewh(-1302906655))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906667), StringTable.ewh(-1302906667))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906691), StringTable.ewh(-1302906691))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906728), StringTable.ewh(-1302906728))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302906739), StringTable.ewh(-1302906739))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302904974), StringTable.ewh(-1302904974))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302904986), StringTable.ewh(-1302904986))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302905013), StringTable.ewh(-1302905013))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302905030), StringTable.ewh(-1302905030))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302905051), StringTable.ewh(-1302905051))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302905066), StringTable.ewh(-1302905066))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302904840), StringTable.ewh(-1302904840))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302904851), StringTable.ewh(-1302904851))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302904878), StringTable.ewh(-1302904878))
        Me._adapter.TableMappings.Add(tableMapping)
    End Sub
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitConnection()
        Me._connection = New System.Data.SqlClient.SqlConnection()
    End Sub
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitCommandCollection()
        Me._commandCollection = New System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New System.Data.SqlClient.SqlCommand()
        Me._commandCollection(0).Connection = Me.Connection
        Me._commandCollection(0).CommandText = StringTable.ewh(-1302918052)
        Me._commandCollection(0).CommandType = System.Data.CommandType.Text
        Me._commandCollection(0).Parameters.Add(New System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979497), System.Data.SqlDbType.BigInt, 8, System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), StringTable.ewh(-1302900627), System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
    End Sub
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Fill, true)>  _
    Public Overloads Function FillById(ByVal dataTable As Bootstrapper.RecordTable, ByVal id As Long) As Integer
        Me.DataAdapter.SelectCommand = Me.Commands(0)
        Me.DataAdapter.SelectCommand.Parameters(0).Value = CType(id,Long)
        If (Me.ClearBeforeFill = true) Then
            dataTable.Clear
        End If
        Dim returnValue As Integer = Me.DataAdapter.Fill(dataTable)
        Return returnValue
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], true)>  _
    Public Overloads Function GetById(ByVal id As Long) As Bootstrapper.RecordTable
        Me.DataAdapter.SelectCommand = Me.Commands(0)
        Me.DataAdapter.SelectCommand.Parameters(0).Value = CType(id,Long)
        Dim dataTable As Bootstrapper.RecordTable = New Bootstrapper.RecordTable()
        Me.DataAdapter.Fill(dataTable)
        Return dataTable
    End Function
End Class
