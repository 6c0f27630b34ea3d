'''<summary>
'''Represents the connection and commands used to retrieve and save data.
'''</summary>
<Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
    ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 Global.System.ComponentModel.DataObjectAttribute(True),  _
 Global.System.ComponentModel.ToolboxItem(True),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
Public NotInheritable Class RecordTableAdapter6
    Inherits Global.System.ComponentModel.Component
    
    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter
    
    Private _connection As Global.System.Data.SqlClient.SqlConnection
    
    Private _transaction As Global.System.Data.SqlClient.SqlTransaction
    
    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand
    
    Private _clearBeforeFill As Boolean
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.ClearBeforeFill = True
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
                    Me.Commands(i).Connection = value
                End If
                i = (i + 1)
            Loop
        End Set
    End Property
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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
        tableMapping.DataSetTable = StringTable.ewh(-1302928876)
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302926691), StringTable.ewh(-1302926691))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302986600), StringTable.ewh(-1302986600))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302986615), StringTable.ewh(-1302986615))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984855), StringTable.ewh(-1302984855))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984867), StringTable.ewh(-1302984867))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984884), StringTable.ewh(-1302984884))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302929322), StringTable.ewh(-1302929322))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984900), StringTable.ewh(-1302984900))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984927), StringTable.ewh(-1302984927))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984937), StringTable.ewh(-1302984937))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984725), StringTable.ewh(-1302984725))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984741), StringTable.ewh(-1302984741))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984756), StringTable.ewh(-1302984756))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984784), StringTable.ewh(-1302984784))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984800), StringTable.ewh(-1302984800))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984813), StringTable.ewh(-1302984813))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302965387), StringTable.ewh(-1302965387))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984828), StringTable.ewh(-1302984828))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985111), StringTable.ewh(-1302985111))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985126), StringTable.ewh(-1302985126))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985137), StringTable.ewh(-1302985137))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985154), StringTable.ewh(-1302985154))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985183), StringTable.ewh(-1302985183))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985200), StringTable.ewh(-1302985200))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985213), StringTable.ewh(-1302985213))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984974), StringTable.ewh(-1302984974))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302984987), StringTable.ewh(-1302984987))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985004), StringTable.ewh(-1302985004))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985017), StringTable.ewh(-1302985017))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985034), StringTable.ewh(-1302985034))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985063), StringTable.ewh(-1302985063))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985079), StringTable.ewh(-1302985079))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302966084), StringTable.ewh(-1302966084))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985351), StringTable.ewh(-1302985351))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302985367), StringTable.ewh(-1302985367))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302986617), StringTable.ewh(-1302986617))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302929350), StringTable.ewh(-1302929350))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302986385), StringTable.ewh(-1302986385))
        tableMapping.ColumnMappings.Add(StringTable.ewh(-1302929366), StringTable.ewh(-1302929366))
        Me._adapter.TableMappings.Add(tableMapping)
        Me._adapter.DeleteCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.DeleteCommand.Connection = Me.Connection
        Me._adapter.DeleteCommand.CommandText = StringTable.ewh(-1302923029)
        Me._adapter.DeleteCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302929034), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302926691), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302921827), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986600), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302921852), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986615), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922132), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984855), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922166), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984867), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922185), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984884), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922223), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302929322), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302921985), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984900), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922022), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984927), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922054), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984937), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922104), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984725), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924432), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984725), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924454), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984741), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924473), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984741), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924510), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984756), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924530), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984756), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924308), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984784), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924332), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984784), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924354), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984800), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924391), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984800), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924414), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984813), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924689), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984813), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924726), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302965387), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924745), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302965387), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924782), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984828), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924545), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984828), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924582), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985111), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924601), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985111), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924638), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985126), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924657), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985126), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924950), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985137), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924971), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985137), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924994), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985154), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925031), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985154), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925054), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985183), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924819), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985183), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924842), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985200), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924879), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985200), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924902), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985213), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924923), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985213), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925202), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984974), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925239), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984974), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925262), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984987), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925283), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984987), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925306), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985004), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925087), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985004), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925110), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985017), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925131), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985017), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925154), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985034), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923399), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985034), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923422), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985063), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923446), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302985063), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923468), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985079), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923492), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302985079), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923514), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302966084), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923282), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302966084), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923320), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985351), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923344), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302985351), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923366), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985367), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923390), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302985367), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923668), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986617), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923690), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986617), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923726), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302929350), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923750), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302929350), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923772), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986385), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302986311), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986385), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923542), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302929366), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923567), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 2, StringTable.ewh(-1302929366), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.UpdateCommand.Connection = Me.Connection
        Me._adapter.UpdateCommand.CommandText = StringTable.ewh(-1302923578)
        Me._adapter.UpdateCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985439), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302926691), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985284), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986600), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985680), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986615), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985481), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984855), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985510), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984867), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985524), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984884), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985695), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302929322), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985537), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984900), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985565), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984927), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985592), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984937), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302935413), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984725), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979729), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984741), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979757), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984756), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979770), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984784), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979799), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984800), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979813), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984813), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979825), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302965387), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979597), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984828), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979609), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985111), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979637), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985126), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979649), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985137), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979679), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985154), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979693), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985183), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979707), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985200), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979977), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985213), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302980007), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984974), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302980021), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984987), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302980035), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985004), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302933638), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985017), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302980049), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985034), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302980079), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302985063), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302980096), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302985079), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979853), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302966084), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979870), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302985351), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302979883), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302985367), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985708), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986617), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302933652), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302929350), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302986740), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986385), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302933665), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 2, StringTable.ewh(-1302929366), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302929034), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302926691), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302921827), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986600), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302921852), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986615), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922132), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984855), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922166), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984867), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922185), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984884), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922223), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302929322), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302921985), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984900), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922022), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984927), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922054), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984937), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302922104), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984725), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924432), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984725), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924454), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984741), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924473), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984741), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924510), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984756), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924530), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984756), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924308), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984784), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924332), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984784), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924354), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984800), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924391), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984800), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924414), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984813), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924689), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984813), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924726), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302965387), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924745), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302965387), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924782), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984828), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924545), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984828), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924582), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985111), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924601), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985111), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924638), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985126), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924657), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985126), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924950), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985137), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924971), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985137), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924994), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985154), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925031), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985154), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925054), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985183), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924819), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985183), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924842), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985200), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924879), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985200), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924902), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985213), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302924923), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985213), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925202), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984974), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925239), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984974), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925262), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984987), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925283), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302984987), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925306), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985004), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925087), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985004), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925110), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985017), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925131), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985017), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302925154), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985034), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923399), Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985034), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923422), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985063), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923446), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302985063), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923468), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985079), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923492), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302985079), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923514), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302966084), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923282), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302966084), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923320), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985351), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923344), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302985351), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923366), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302985367), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923390), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 4, StringTable.ewh(-1302985367), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923668), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986617), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923690), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986617), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923726), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302929350), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923750), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302929350), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923772), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986385), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302986311), Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302986385), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923542), Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302929366), Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302923567), Global.System.Data.SqlDbType.Decimal, 0, Global.System.Data.ParameterDirection.Input, 15, 2, StringTable.ewh(-1302929366), Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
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
        Me._commandCollection(0).CommandText = StringTable.ewh(-1302933683)
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
        Me._commandCollection(0).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.ewh(-1302985439), Global.System.Data.SqlDbType.VarChar, 15, Global.System.Data.ParameterDirection.Input, 0, 0, StringTable.ewh(-1302926691), Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
    End Sub
    
    <Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, True),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Function Fill(ByVal dataTable As QueryResult.RecordDataTable, ByVal key As String) As Integer
        Me.DataAdapter.SelectCommand = Me.Commands(0)
        If (key Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302933840))
        Else
            Me.DataAdapter.SelectCommand.Parameters(0).Value = CType(key, String)
        End If
        If (Me.ClearBeforeFill = True) Then
            dataTable.Clear
        End If
        Dim returnValue As Integer = Me.DataAdapter.Fill(dataTable)
        Return returnValue
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], True)>  _
    Public Function GetByKey(ByVal key As String) As QueryResult.RecordDataTable
        Me.DataAdapter.SelectCommand = Me.Commands(0)
        If (key Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302933843))
        Else
            Me.DataAdapter.SelectCommand.Parameters(0).Value = CType(key, String)
        End If
        Dim dataTable As QueryResult.RecordDataTable = New QueryResult.RecordDataTable()
        Me.DataAdapter.Fill(dataTable)
        Return dataTable
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Function UpdateTable(ByVal dataTable As QueryResult.RecordDataTable) As Integer
        Return Me.DataAdapter.Update(dataTable)
    End Function
    
    <Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Function UpdateDataSet(ByVal dataSet As QueryResult) As Integer
        Return Me.DataAdapter.Update(dataSet, StringTable.ewh(-1302928876))
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Function UpdateRow(ByVal dataRow As Global.System.Data.DataRow) As Integer
        Return Me.DataAdapter.Update(New Global.System.Data.DataRow() {dataRow})
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Function UpdateRows(ByVal dataRows() As Global.System.Data.DataRow) As Integer
        Return Me.DataAdapter.Update(dataRows)
    End Function
    
    <Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Delete, True),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Function DeleteRecord( _
                ByVal original1 As String,  _
                ByVal original2 As String,  _
                ByVal original3 As String,  _
                ByVal original4 As String,  _
                ByVal original5 As String,  _
                ByVal original6 As String,  _
                ByVal original7 As String,  _
                ByVal original8 As String,  _
                ByVal original9 As String,  _
                ByVal original10 As String,  _
                ByVal original11 As String,  _
                ByVal original12 As String,  _
                ByVal original13 As String,  _
                ByVal original14 As String,  _
                ByVal original15 As String,  _
                ByVal original16 As String,  _
                ByVal original17 As String,  _
                ByVal original18 As String,  _
                ByVal original19 As String,  _
                ByVal original20 As String,  _
                ByVal original21 As String,  _
                ByVal original22 As String,  _
                ByVal original23 As String,  _
                ByVal original24 As String,  _
                ByVal original25 As String,  _
                ByVal original26 As Global.System.Nullable(Of Date),  _
                ByVal original27 As Global.System.Nullable(Of Date),  _
                ByVal original28 As Global.System.Nullable(Of Date),  _
                ByVal original29 As Global.System.Nullable(Of Date),  _
                ByVal original30 As Global.System.Nullable(Of Date),  _
                ByVal original31 As Global.System.Nullable(Of Decimal),  _
                ByVal original32 As Global.System.Nullable(Of Decimal),  _
                ByVal original33 As Global.System.Nullable(Of Decimal),  _
                ByVal original34 As Global.System.Nullable(Of Decimal),  _
                ByVal original35 As Global.System.Nullable(Of Decimal),  _
                ByVal original36 As String,  _
                ByVal original37 As String,  _
                ByVal original38 As String,  _
                ByVal original39 As Global.System.Nullable(Of Decimal)) As Integer
        If (original1 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302933850))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(0).Value = CType(original1, String)
        End If
        If (original2 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302933869))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(1).Value = CType(original2, String)
        End If
        If (original3 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302933876))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(2).Value = CType(original3, String)
        End If
        If (original4 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934151))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(3).Value = CType(original4, String)
        End If
        If (original5 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934158))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(4).Value = CType(original5, String)
        End If
        If (original6 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934161))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(5).Value = CType(original6, String)
        End If
        If (original7 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934184))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(6).Value = CType(original7, String)
        End If
        If (original8 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934187))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(7).Value = CType(original8, String)
        End If
        If (original9 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934194))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(8).Value = CType(original9, String)
        End If
        If (original10 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934213))
        Else
            Me.DataAdapter.DeleteCommand.Parameters(9).Value = CType(original10, String)
        End If
        If (original11 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(10).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(11).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(10).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(11).Value = CType(original11, String)
        End If
        If (original12 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(12).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(13).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(12).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(13).Value = CType(original12, String)
        End If
        If (original13 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(14).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(15).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(14).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(15).Value = CType(original13, String)
        End If
        If (original14 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(16).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(17).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(16).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(17).Value = CType(original14, String)
        End If
        If (original15 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(18).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(19).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(18).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(19).Value = CType(original15, String)
        End If
        If (original16 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(20).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(21).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(20).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(21).Value = CType(original16, String)
        End If
        If (original17 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(22).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(23).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(22).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(23).Value = CType(original17, String)
        End If
        If (original18 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(24).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(25).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(24).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(25).Value = CType(original18, String)
        End If
        If (original19 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(26).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(27).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(26).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(27).Value = CType(original19, String)
        End If
        If (original20 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(28).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(29).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(28).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(29).Value = CType(original20, String)
        End If
        If (original21 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(30).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(31).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(30).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(31).Value = CType(original21, String)
        End If
        If (original22 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(32).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(33).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(32).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(33).Value = CType(original22, String)
        End If
        If (original23 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(34).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(35).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(34).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(35).Value = CType(original23, String)
        End If
        If (original24 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(36).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(37).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(36).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(37).Value = CType(original24, String)
        End If
        If (original25 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(38).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(39).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(38).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(39).Value = CType(original25, String)
        End If
        If (original26.HasValue = True) Then
            Me.DataAdapter.DeleteCommand.Parameters(40).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(41).Value = CType(original26.Value, Date)
        Else
            Me.DataAdapter.DeleteCommand.Parameters(40).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(41).Value = Global.System.DBNull.Value
        End If
        If (original27.HasValue = True) Then
            Me.DataAdapter.DeleteCommand.Parameters(42).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(43).Value = CType(original27.Value, Date)
        Else
            Me.DataAdapter.DeleteCommand.Parameters(42).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(43).Value = Global.System.DBNull.Value
        End If
        If (original28.HasValue = True) Then
            Me.DataAdapter.DeleteCommand.Parameters(44).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(45).Value = CType(original28.Value, Date)
        Else
            Me.DataAdapter.DeleteCommand.Parameters(44).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(45).Value = Global.System.DBNull.Value
        End If
        If (original29.HasValue = True) Then
            Me.DataAdapter.DeleteCommand.Parameters(46).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(47).Value = CType(original29.Value, Date)
        Else
            Me.DataAdapter.DeleteCommand.Parameters(46).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(47).Value = Global.System.DBNull.Value
        End If
        If (original30.HasValue = True) Then
            Me.DataAdapter.DeleteCommand.Parameters(48).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(49).Value = CType(original30.Value, Date)
        Else
            Me.DataAdapter.DeleteCommand.Parameters(48).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(49).Value = Global.System.DBNull.Value
        End If
        If (original31.HasValue = True) Then
            Me.DataAdapter.DeleteCommand.Parameters(50).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(51).Value = CType(original31.Value, Decimal)
        Else
            Me.DataAdapter.DeleteCommand.Parameters(50).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(51).Value = Global.System.DBNull.Value
        End If
        If (original32.HasValue = True) Then
            Me.DataAdapter.DeleteCommand.Parameters(52).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(53).Value = CType(original32.Value, Decimal)
        Else
            Me.DataAdapter.DeleteCommand.Parameters(52).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(53).Value = Global.System.DBNull.Value
        End If
        If (original33.HasValue = True) Then
            Me.DataAdapter.DeleteCommand.Parameters(54).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(55).Value = CType(original33.Value, Decimal)
        Else
            Me.DataAdapter.DeleteCommand.Parameters(54).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(55).Value = Global.System.DBNull.Value
        End If
        If (original34.HasValue = True) Then
            Me.DataAdapter.DeleteCommand.Parameters(56).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(57).Value = CType(original34.Value, Decimal)
        Else
            Me.DataAdapter.DeleteCommand.Parameters(56).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(57).Value = Global.System.DBNull.Value
        End If
        If (original35.HasValue = True) Then
            Me.DataAdapter.DeleteCommand.Parameters(58).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(59).Value = CType(original35.Value, Decimal)
        Else
            Me.DataAdapter.DeleteCommand.Parameters(58).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(59).Value = Global.System.DBNull.Value
        End If
        If (original36 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(60).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(61).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(60).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(61).Value = CType(original36, String)
        End If
        If (original37 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(62).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(63).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(62).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(63).Value = CType(original37, String)
        End If
        If (original38 Is Nothing) Then
            Me.DataAdapter.DeleteCommand.Parameters(64).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(65).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.DeleteCommand.Parameters(64).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(65).Value = CType(original38, String)
        End If
        If (original39.HasValue = True) Then
            Me.DataAdapter.DeleteCommand.Parameters(66).Value = CType(0, Object)
            Me.DataAdapter.DeleteCommand.Parameters(67).Value = CType(original39.Value, Decimal)
        Else
            Me.DataAdapter.DeleteCommand.Parameters(66).Value = CType(1, Object)
            Me.DataAdapter.DeleteCommand.Parameters(67).Value = Global.System.DBNull.Value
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
    
    <Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, True),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overloads Function UpdateRecord( _
                ByVal value1 As String,  _
                ByVal value2 As String,  _
                ByVal value3 As String,  _
                ByVal value4 As String,  _
                ByVal value5 As String,  _
                ByVal value6 As String,  _
                ByVal value7 As String,  _
                ByVal value8 As String,  _
                ByVal value9 As String,  _
                ByVal value10 As String,  _
                ByVal value11 As String,  _
                ByVal value12 As String,  _
                ByVal value13 As String,  _
                ByVal value14 As String,  _
                ByVal value15 As String,  _
                ByVal value16 As String,  _
                ByVal value17 As String,  _
                ByVal value18 As String,  _
                ByVal value19 As String,  _
                ByVal value20 As String,  _
                ByVal value21 As String,  _
                ByVal value22 As String,  _
                ByVal value23 As String,  _
                ByVal value24 As String,  _
                ByVal value25 As String,  _
                ByVal value26 As Global.System.Nullable(Of Date),  _
                ByVal value27 As Global.System.Nullable(Of Date),  _
                ByVal value28 As Global.System.Nullable(Of Date),  _
                ByVal value29 As Global.System.Nullable(Of Date),  _
                ByVal value30 As Global.System.Nullable(Of Date),  _
                ByVal value31 As Global.System.Nullable(Of Decimal),  _
                ByVal value32 As Global.System.Nullable(Of Decimal),  _
                ByVal value33 As Global.System.Nullable(Of Decimal),  _
                ByVal value34 As Global.System.Nullable(Of Decimal),  _
                ByVal value35 As Global.System.Nullable(Of Decimal),  _
                ByVal value36 As String,  _
                ByVal value37 As String,  _
                ByVal value38 As String,  _
                ByVal value39 As Global.System.Nullable(Of Decimal),  _
                ByVal original1 As String,  _
                ByVal original2 As String,  _
                ByVal original3 As String,  _
                ByVal original4 As String,  _
                ByVal original5 As String,  _
                ByVal original6 As String,  _
                ByVal original7 As String,  _
                ByVal original8 As String,  _
                ByVal original9 As String,  _
                ByVal original10 As String,  _
                ByVal original11 As String,  _
                ByVal original12 As String,  _
                ByVal original13 As String,  _
                ByVal original14 As String,  _
                ByVal original15 As String,  _
                ByVal original16 As String,  _
                ByVal original17 As String,  _
                ByVal original18 As String,  _
                ByVal original19 As String,  _
                ByVal original20 As String,  _
                ByVal original21 As String,  _
                ByVal original22 As String,  _
                ByVal original23 As String,  _
                ByVal original24 As String,  _
                ByVal original25 As String,  _
                ByVal original26 As Global.System.Nullable(Of Date),  _
                ByVal original27 As Global.System.Nullable(Of Date),  _
                ByVal original28 As Global.System.Nullable(Of Date),  _
                ByVal original29 As Global.System.Nullable(Of Date),  _
                ByVal original30 As Global.System.Nullable(Of Date),  _
                ByVal original31 As Global.System.Nullable(Of Decimal),  _
                ByVal original32 As Global.System.Nullable(Of Decimal),  _
                ByVal original33 As Global.System.Nullable(Of Decimal),  _
                ByVal original34 As Global.System.Nullable(Of Decimal),  _
                ByVal original35 As Global.System.Nullable(Of Decimal),  _
                ByVal original36 As String,  _
                ByVal original37 As String,  _
                ByVal original38 As String,  _
                ByVal original39 As Global.System.Nullable(Of Decimal)) As Integer
        If (value1 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934220))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(0).Value = CType(value1, String)
        End If
        If (value2 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934239))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(1).Value = CType(value2, String)
        End If
        If (value3 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934246))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(2).Value = CType(value3, String)
        End If
        If (value4 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934249))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(3).Value = CType(value4, String)
        End If
        If (value5 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934272))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(4).Value = CType(value5, String)
        End If
        If (value6 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934019))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(5).Value = CType(value6, String)
        End If
        If (value7 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934026))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(6).Value = CType(value7, String)
        End If
        If (value8 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934045))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(7).Value = CType(value8, String)
        End If
        If (value9 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934052))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(8).Value = CType(value9, String)
        End If
        If (value10 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934071))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(9).Value = CType(value10, String)
        End If
        If (value11 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(10).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(10).Value = CType(value11, String)
        End If
        If (value12 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(11).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(11).Value = CType(value12, String)
        End If
        If (value13 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(12).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(12).Value = CType(value13, String)
        End If
        If (value14 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(13).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(13).Value = CType(value14, String)
        End If
        If (value15 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(14).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(14).Value = CType(value15, String)
        End If
        If (value16 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(15).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(15).Value = CType(value16, String)
        End If
        If (value17 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(16).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(16).Value = CType(value17, String)
        End If
        If (value18 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(17).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(17).Value = CType(value18, String)
        End If
        If (value19 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(18).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(18).Value = CType(value19, String)
        End If
        If (value20 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(19).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(19).Value = CType(value20, String)
        End If
        If (value21 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(20).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(20).Value = CType(value21, String)
        End If
        If (value22 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(21).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(21).Value = CType(value22, String)
        End If
        If (value23 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(22).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(22).Value = CType(value23, String)
        End If
        If (value24 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(23).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(23).Value = CType(value24, String)
        End If
        If (value25 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(24).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(24).Value = CType(value25, String)
        End If
        If (value26.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(25).Value = CType(value26.Value, Date)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(25).Value = Global.System.DBNull.Value
        End If
        If (value27.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(26).Value = CType(value27.Value, Date)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(26).Value = Global.System.DBNull.Value
        End If
        If (value28.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(27).Value = CType(value28.Value, Date)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(27).Value = Global.System.DBNull.Value
        End If
        If (value29.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(28).Value = CType(value29.Value, Date)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(28).Value = Global.System.DBNull.Value
        End If
        If (value30.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(29).Value = CType(value30.Value, Date)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(29).Value = Global.System.DBNull.Value
        End If
        If (value31.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(30).Value = CType(value31.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(30).Value = Global.System.DBNull.Value
        End If
        If (value32.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(31).Value = CType(value32.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(31).Value = Global.System.DBNull.Value
        End If
        If (value33.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(32).Value = CType(value33.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(32).Value = Global.System.DBNull.Value
        End If
        If (value34.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(33).Value = CType(value34.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(33).Value = Global.System.DBNull.Value
        End If
        If (value35.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(34).Value = CType(value35.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(34).Value = Global.System.DBNull.Value
        End If
        If (value36 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(35).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(35).Value = CType(value36, String)
        End If
        If (value37 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(36).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(36).Value = CType(value37, String)
        End If
        If (value38 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(37).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(37).Value = CType(value38, String)
        End If
        If (value39.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(38).Value = CType(value39.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(38).Value = Global.System.DBNull.Value
        End If
        If (original1 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934078))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(39).Value = CType(original1, String)
        End If
        If (original2 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934081))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(40).Value = CType(original2, String)
        End If
        If (original3 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934104))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(41).Value = CType(original3, String)
        End If
        If (original4 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934107))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(42).Value = CType(original4, String)
        End If
        If (original5 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934114))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(43).Value = CType(original5, String)
        End If
        If (original6 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934133))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(44).Value = CType(original6, String)
        End If
        If (original7 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934140))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(45).Value = CType(original7, String)
        End If
        If (original8 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934415))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(46).Value = CType(original8, String)
        End If
        If (original9 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934422))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(47).Value = CType(original9, String)
        End If
        If (original10 Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.ewh(-1302934425))
        Else
            Me.DataAdapter.UpdateCommand.Parameters(48).Value = CType(original10, String)
        End If
        If (original11 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(49).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(50).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(49).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(50).Value = CType(original11, String)
        End If
        If (original12 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(51).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(52).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(51).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(52).Value = CType(original12, String)
        End If
        If (original13 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(53).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(54).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(53).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(54).Value = CType(original13, String)
        End If
        If (original14 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(55).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(56).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(55).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(56).Value = CType(original14, String)
        End If
        If (original15 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(57).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(58).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(57).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(58).Value = CType(original15, String)
        End If
        If (original16 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(59).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(60).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(59).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(60).Value = CType(original16, String)
        End If
        If (original17 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(61).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(62).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(61).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(62).Value = CType(original17, String)
        End If
        If (original18 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(63).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(64).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(63).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(64).Value = CType(original18, String)
        End If
        If (original19 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(65).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(66).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(65).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(66).Value = CType(original19, String)
        End If
        If (original20 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(67).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(68).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(67).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(68).Value = CType(original20, String)
        End If
        If (original21 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(69).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(70).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(69).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(70).Value = CType(original21, String)
        End If
        If (original22 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(71).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(72).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(71).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(72).Value = CType(original22, String)
        End If
        If (original23 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(73).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(74).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(73).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(74).Value = CType(original23, String)
        End If
        If (original24 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(75).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(76).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(75).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(76).Value = CType(original24, String)
        End If
        If (original25 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(77).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(78).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(77).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(78).Value = CType(original25, String)
        End If
        If (original26.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(79).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(80).Value = CType(original26.Value, Date)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(79).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(80).Value = Global.System.DBNull.Value
        End If
        If (original27.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(81).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(82).Value = CType(original27.Value, Date)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(81).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(82).Value = Global.System.DBNull.Value
        End If
        If (original28.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(83).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(84).Value = CType(original28.Value, Date)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(83).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(84).Value = Global.System.DBNull.Value
        End If
        If (original29.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(85).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(86).Value = CType(original29.Value, Date)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(85).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(86).Value = Global.System.DBNull.Value
        End If
        If (original30.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(87).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(88).Value = CType(original30.Value, Date)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(87).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(88).Value = Global.System.DBNull.Value
        End If
        If (original31.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(89).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(90).Value = CType(original31.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(89).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(90).Value = Global.System.DBNull.Value
        End If
        If (original32.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(91).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(92).Value = CType(original32.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(91).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(92).Value = Global.System.DBNull.Value
        End If
        If (original33.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(93).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(94).Value = CType(original33.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(93).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(94).Value = Global.System.DBNull.Value
        End If
        If (original34.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(95).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(96).Value = CType(original34.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(95).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(96).Value = Global.System.DBNull.Value
        End If
        If (original35.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(97).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(98).Value = CType(original35.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(97).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(98).Value = Global.System.DBNull.Value
        End If
        If (original36 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(99).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(100).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(99).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(100).Value = CType(original36, String)
        End If
        If (original37 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(101).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(102).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(101).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(102).Value = CType(original37, String)
        End If
        If (original38 Is Nothing) Then
            Me.DataAdapter.UpdateCommand.Parameters(103).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(104).Value = Global.System.DBNull.Value
        Else
            Me.DataAdapter.UpdateCommand.Parameters(103).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(104).Value = CType(original38, String)
        End If
        If (original39.HasValue = True) Then
            Me.DataAdapter.UpdateCommand.Parameters(105).Value = CType(0, Object)
            Me.DataAdapter.UpdateCommand.Parameters(106).Value = CType(original39.Value, Decimal)
        Else
            Me.DataAdapter.UpdateCommand.Parameters(105).Value = CType(1, Object)
            Me.DataAdapter.UpdateCommand.Parameters(106).Value = Global.System.DBNull.Value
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
    
    <Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, True),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overloads Function UpdateRecord( _
                ByVal value2 As String,  _
                ByVal value3 As String,  _
                ByVal value4 As String,  _
                ByVal value5 As String,  _
                ByVal value6 As String,  _
                ByVal value7 As String,  _
                ByVal value8 As String,  _
                ByVal value9 As String,  _
                ByVal value10 As String,  _
                ByVal value11 As String,  _
                ByVal value12 As String,  _
                ByVal value13 As String,  _
                ByVal value14 As String,  _
                ByVal value15 As String,  _
                ByVal value16 As String,  _
                ByVal value17 As String,  _
                ByVal value18 As String,  _
                ByVal value19 As String,  _
                ByVal value20 As String,  _
                ByVal value21 As String,  _
                ByVal value22 As String,  _
                ByVal value23 As String,  _
                ByVal value24 As String,  _
                ByVal value25 As String,  _
                ByVal value26 As Global.System.Nullable(Of Date),  _
                ByVal value27 As Global.System.Nullable(Of Date),  _
                ByVal value28 As Global.System.Nullable(Of Date),  _
                ByVal value29 As Global.System.Nullable(Of Date),  _
                ByVal value30 As Global.System.Nullable(Of Date),  _
                ByVal value31 As Global.System.Nullable(Of Decimal),  _
                ByVal value32 As Global.System.Nullable(Of Decimal),  _
                ByVal value33 As Global.System.Nullable(Of Decimal),  _
                ByVal value34 As Global.System.Nullable(Of Decimal),  _
                ByVal value35 As Global.System.Nullable(Of Decimal),  _
                ByVal value36 As String,  _
                ByVal value37 As String,  _
                ByVal value38 As String,  _
                ByVal value39 As Global.System.Nullable(Of Decimal),  _
                ByVal original1 As String,  _
                ByVal original2 As String,  _
                ByVal original3 As String,  _
                ByVal original4 As String,  _
                ByVal original5 As String,  _
                ByVal original6 As String,  _
                ByVal original7 As String,  _
                ByVal original8 As String,  _
                ByVal original9 As String,  _
                ByVal original10 As String,  _
                ByVal original11 As String,  _
                ByVal original12 As String,  _
                ByVal original13 As String,  _
                ByVal original14 As String,  _
                ByVal original15 As String,  _
                ByVal original16 As String,  _
                ByVal original17 As String,  _
                ByVal original18 As String,  _
                ByVal original19 As String,  _
                ByVal original20 As String,  _
                ByVal original21 As String,  _
                ByVal original22 As String,  _
                ByVal original23 As String,  _
                ByVal original24 As String,  _
                ByVal original25 As String,  _
                ByVal original26 As Global.System.Nullable(Of Date),  _
                ByVal original27 As Global.System.Nullable(Of Date),  _
                ByVal original28 As Global.System.Nullable(Of Date),  _
                ByVal original29 As Global.System.Nullable(Of Date),  _
                ByVal original30 As Global.System.Nullable(Of Date),  _
                ByVal original31 As Global.System.Nullable(Of Decimal),  _
                ByVal original32 As Global.System.Nullable(Of Decimal),  _
                ByVal original33 As Global.System.Nullable(Of Decimal),  _
                ByVal original34 As Global.System.Nullable(Of Decimal),  _
                ByVal original35 As Global.System.Nullable(Of Decimal),  _
                ByVal original36 As String,  _
                ByVal original37 As String,  _
                ByVal original38 As String,  _
                ByVal original39 As Global.System.Nullable(Of Decimal)) As Integer
        Return Me.UpdateRecord(original1, value2, value3, value4, value5, value6, value7, value8, value9, value10, value11, value12, value13, value14, value15, value16, value17, value18, value19, value20, value21, value22, value23, value24, value25, value26, value27, value28, value29, value30, value31, value32, value33, value34, value35, value36, value37, value38, value39, original1, original2, original3, original4, original5, original6, original7, original8, original9, original10, original11, original12, original13, original14, original15, original16, original17, original18, original19, original20, original21, original22, original23, original24, original25, original26, original27, original28, original29, original30, original31, original32, original33, original34, original35, original36, original37, original38, original39)
    End Function
End Class
