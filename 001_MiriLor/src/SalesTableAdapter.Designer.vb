'''<summary>
'''Represents the connection and commands used to retrieve and save data.
'''</summary>
<Global.System.ComponentModel.ToolboxItem(True), _
 Global.System.ComponentModel.DataObjectAttribute(True), _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner" & _
    ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
Public NotInheritable Class SalesTableAdapter
    Inherits Global.System.ComponentModel.Component

    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter

    Private _connection As Global.System.Data.SqlClient.SqlConnection

    Private _transaction As Global.System.Data.SqlClient.SqlTransaction

    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand

    Private _clearBeforeFill As Boolean

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Public Sub New()
        MyBase.New()
        Me.ClearBeforeFill = True
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Protected Friend ReadOnly Property Adapter() As Global.System.Data.SqlClient.SqlDataAdapter
        Get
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
                Me.InitConnection()
            End If
            Return Me._connection
        End Get
        Set(ByVal value As Global.System.Data.SqlClient.SqlConnection)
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
            Me._transaction = value
            Dim i As Integer = 0
            Do While (i < Me.Commands.Length)
                Me.Commands(i).Transaction = Me._transaction
                i = (i + 1)
            Loop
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
    Protected ReadOnly Property Commands() As Global.System.Data.SqlClient.SqlCommand()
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

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Sub InitAdapter()
        Me._adapter = New Global.System.Data.SqlClient.SqlDataAdapter()
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = "Table"
        tableMapping.DataSetTable = "ExecutionComment"
        tableMapping.ColumnMappings.Add("ExecutingUser", "ExecutingUser")
        tableMapping.ColumnMappings.Add("State", "State")
        tableMapping.ColumnMappings.Add("Resource", "Resource")
        tableMapping.ColumnMappings.Add("LineNo", "LineNo")
        tableMapping.ColumnMappings.Add("Item", "Item")
        tableMapping.ColumnMappings.Add("Handler", "Handler")
        tableMapping.ColumnMappings.Add("TimeComment", "TimeComment")
        tableMapping.ColumnMappings.Add("User1", "User1")
        tableMapping.ColumnMappings.Add("User2", "User2")
        tableMapping.ColumnMappings.Add("Comment", "Comment")
        tableMapping.ColumnMappings.Add("OutReqNo", "OutReqNo")
        tableMapping.ColumnMappings.Add("LeadName", "LeadName")
        tableMapping.ColumnMappings.Add("DocNo", "DocNo")
        tableMapping.ColumnMappings.Add("RefLineNo", "RefLineNo")
        tableMapping.ColumnMappings.Add("LastModified", "LastModified")
        tableMapping.ColumnMappings.Add("RefTblNo", "RefTblNo")
        tableMapping.ColumnMappings.Add("TimeReceived", "TimeReceived")
        tableMapping.ColumnMappings.Add("xmin", "xmin")
        tableMapping.ColumnMappings.Add("OrderNo", "OrderNo")
        tableMapping.ColumnMappings.Add("Deleted", "Deleted")
        Me._adapter.TableMappings.Add(tableMapping)
        Me._adapter.DeleteCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.DeleteCommand.Connection = Me.Connection
        Me._adapter.DeleteCommand.CommandText = "DELETE FROM [dbo].[iExecutionComment] WHERE (([ExecutingUser] = @Original_Execut" & _
            "ingUser) AND ((@Original_ReqNo = 1 AND [xmin] IS NULL) OR ([xmin] = @Original_xmin)))"
        Me._adapter.DeleteCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_ExecutingUser", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "ExecutingUser", Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_ReqNo", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "xmin", Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.DeleteCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_xmin", Global.System.Data.SqlDbType.Timestamp, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "xmin", Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.InsertCommand.Connection = Me.Connection
        Me._adapter.InsertCommand.CommandText = "INSERT INTO [dbo].[iExecutionComment] ([ExecutingUser], [State], [Resource], [Line" & _
            "No], [Item], [Handler], [TimeComment], [User1], [User2], [Comment], [OutReqNo], " & _
            "[LeadName], [DocNo], [RefLineNo], [RefTblNo], [LastModified], " & _
            "[TimeReceived], [OrderNo], [Deleted]) VALUES (@ExecutingUser, @State, @Resource, @LineNo, @" & _
            "Item, @Handler, @TimeComment, @User1, @User2, @Comment, @OutReqNo, @LeadName, @D" & _
            "ocNo, @RefLineNo, @RefTblNo, @LastModified, @TimeReceived, @Order" & _
            "No, @Deleted)"
        Me._adapter.InsertCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@ExecutingUser", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "ExecutingUser", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@State", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "State", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Resource", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "Resource", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@LineNo", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "LineNo", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Item", Global.System.Data.SqlDbType.[Decimal], 0, Global.System.Data.ParameterDirection.Input, 15, 2, "Item", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Handler", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "Handler", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@TimeComment", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "TimeComment", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@User1", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "User1", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@User2", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "User2", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Comment", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "Comment", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@OutReqNo", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "OutReqNo", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@LeadName", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "LeadName", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@DocNo", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "DocNo", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@RefLineNo", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "RefLineNo", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@LastModified", Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "LastModified", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@RefTblNo", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "RefTblNo", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@TimeReceived", Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "TimeReceived", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@OrderNo", Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "OrderNo", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Deleted", Global.System.Data.SqlDbType.TinyInt, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "Deleted", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand = New Global.System.Data.SqlClient.SqlCommand()
        Me._adapter.UpdateCommand.Connection = Me.Connection
        Me._adapter.UpdateCommand.CommandText = "UPDATE [dbo].[iExecutionComment] SET [ExecutingUser] = @ExecutingUser, [State] = " & _
            "@State, [Resource] = @Resource, [LineNo] = @LineNo, [Item] = @Item, [Handler] = " & _
            "@Handler, [TimeComment] = @TimeComment, [User1] = @User1, [User2] = @User2, [Co" & _
            "mment] = @Comment, [OutReqNo] = @OutReqNo, [LeadName] = @LeadName, [DocNo] = @Do" & _
            "cNo, [RefLineNo] = @RefLineNo, [RefTblNo] = @RefTblNo" & _
            ", [LastModified] = @LastModified, [TimeReceived] = @TimeReceived, [OrderN" & _
            "o] = @OrderNo, [Deleted] = @Deleted WHERE (([ExecutingUser] = @Original_ExecutingUser) AND ((@Original_ReqNo = 1 AND [xmin] IS NULL) OR " & _
            "([xmin] = @Original_xmin)))"
        Me._adapter.UpdateCommand.CommandType = Global.System.Data.CommandType.Text
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@ExecutingUser", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "ExecutingUser", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@State", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "State", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Resource", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "Resource", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@LineNo", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "LineNo", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Item", Global.System.Data.SqlDbType.[Decimal], 0, Global.System.Data.ParameterDirection.Input, 15, 2, "Item", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Handler", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "Handler", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@TimeComment", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "TimeComment", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@User1", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "User1", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@User2", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "User2", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Comment", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "Comment", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@OutReqNo", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "OutReqNo", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@LeadName", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "LeadName", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@DocNo", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "DocNo", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@RefLineNo", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "RefLineNo", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@LastModified", Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "LastModified", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@RefTblNo", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "RefTblNo", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@TimeReceived", Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "TimeReceived", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@OrderNo", Global.System.Data.SqlDbType.DateTime, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "OrderNo", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Deleted", Global.System.Data.SqlDbType.TinyInt, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "Deleted", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_ExecutingUser", Global.System.Data.SqlDbType.VarChar, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "ExecutingUser", Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_ReqNo", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "xmin", Global.System.Data.DataRowVersion.Original, True, Nothing, "", "", ""))
        Me._adapter.UpdateCommand.Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Original_xmin", Global.System.Data.SqlDbType.Timestamp, 0, Global.System.Data.ParameterDirection.Input, 0, 0, "xmin", Global.System.Data.DataRowVersion.Original, False, Nothing, "", "", ""))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Sub InitConnection()
        Me._connection = New Global.System.Data.SqlClient.SqlConnection()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Sub InitCommandCollection()
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
        Me._commandCollection(0).Connection = Me.Connection
        Me._commandCollection(0).CommandText = "SELECT * FROM [dbo].[iExecutionComment] WHERE ([ExecutingUser] = '-' OR [Executin" & _
            "gUser] = @ExecutingUser)"
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
        Me._commandCollection(0).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@ExecutingUser", Global.System.Data.SqlDbType.VarChar, 10, Global.System.Data.ParameterDirection.Input, 0, 0, "ExecutingUser", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, True)> _
    Public Function Fill(ByVal dataTable As AppDataSet.ProductTableRequest, ByVal executingUser As String) As Integer
        Me.Adapter.SelectCommand = Me.Commands(0)
        If (executingUser Is Nothing) Then
            Throw New Global.System.ArgumentNullException("executingUser")
        Else
            Me.Adapter.SelectCommand.Parameters(0).Value = CType(executingUser, String)
        End If
        If (Me.ClearBeforeFill = True) Then
            dataTable.Clear()
        End If
        Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
        Return returnValue
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function GetDataByKey(ByVal executingUser As String) As AppDataSet.ProductTableRequest
        Me.Adapter.SelectCommand = Me.Commands(0)
        If (executingUser Is Nothing) Then
            Throw New Global.System.ArgumentNullException("executingUser")
        Else
            Me.Adapter.SelectCommand.Parameters(0).Value = CType(executingUser, String)
        End If
        Dim dataTable As AppDataSet.ProductTableRequest = New AppDataSet.ProductTableRequest()
        Me.Adapter.Fill(dataTable)
        Return dataTable
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
    Public Function UpdateTable(ByVal dataTable As AppDataSet.ProductTableRequest) As Integer
        Return Me.Adapter.Update(dataTable)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
    Public Function UpdateDataSet(ByVal dataSet As AppDataSet) As Integer
        Return Me.Adapter.Update(dataSet, "ExecutionComment")
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
    Public Function UpdateRow(ByVal dataRow As Global.System.Data.DataRow) As Integer
        Return Me.Adapter.Update(New Global.System.Data.DataRow() {dataRow})
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")> _
    Public Function UpdateRows(ByVal dataRows() As Global.System.Data.DataRow) As Integer
        Return Me.Adapter.Update(dataRows)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function DeleteRow(ByVal Original_ExecutingUser As String, ByVal Original_xmin() As Byte) As Integer
        If (Original_ExecutingUser Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_ExecutingUser")
        Else
            Me.Adapter.DeleteCommand.Parameters(0).Value = CType(Original_ExecutingUser, String)
        End If
        If (Original_xmin Is Nothing) Then
            Me.Adapter.DeleteCommand.Parameters(1).Value = CType(1, Object)
            Me.Adapter.DeleteCommand.Parameters(2).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.DeleteCommand.Parameters(1).Value = CType(0, Object)
            Me.Adapter.DeleteCommand.Parameters(2).Value = CType(Original_xmin, Byte())
        End If
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.DeleteCommand.Connection.State
        If ((Me.Adapter.DeleteCommand.Connection.State And Global.System.Data.ConnectionState.Open) _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.Adapter.DeleteCommand.Connection.Open()
        End If
        Try
            Dim returnValue As Integer = Me.Adapter.DeleteCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.Adapter.DeleteCommand.Connection.Close()
            End If
        End Try
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Function InsertRow(ByVal ExecutingUser As String, ByVal State As String, ByVal Resource As String, ByVal LineNo As String, ByVal Item As Global.System.Nullable(Of Decimal), ByVal Handler As String, ByVal TimeComment As String, ByVal User1 As String, ByVal User2 As String, ByVal Comment As String, ByVal OutReqNo As String, ByVal LeadName As String, ByVal DocNo As String, ByVal RefLineNo As String, ByVal LastModified As Global.System.Nullable(Of Date), ByVal RefTblNo As String, ByVal TimeReceived As Global.System.Nullable(Of Date), ByVal OrderNo As Global.System.Nullable(Of Date), ByVal Deleted As Byte) As Integer
        If (ExecutingUser Is Nothing) Then
            Throw New Global.System.ArgumentNullException("ExecutingUser")
        Else
            Me.Adapter.InsertCommand.Parameters(0).Value = CType(ExecutingUser, String)
        End If
        If (State Is Nothing) Then
            Throw New Global.System.ArgumentNullException("State")
        Else
            Me.Adapter.InsertCommand.Parameters(1).Value = CType(State, String)
        End If
        If (Resource Is Nothing) Then
            Me.Adapter.InsertCommand.Parameters(2).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.InsertCommand.Parameters(2).Value = CType(Resource, String)
        End If
        If (LineNo Is Nothing) Then
            Throw New Global.System.ArgumentNullException("LineNo")
        Else
            Me.Adapter.InsertCommand.Parameters(3).Value = CType(LineNo, String)
        End If
        If (Item.HasValue = True) Then
            Me.Adapter.InsertCommand.Parameters(4).Value = CType(Item.Value, Decimal)
        Else
            Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
        End If
        If (Handler Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Handler")
        Else
            Me.Adapter.InsertCommand.Parameters(5).Value = CType(Handler, String)
        End If
        If (TimeComment Is Nothing) Then
            Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.InsertCommand.Parameters(6).Value = CType(TimeComment, String)
        End If
        If (User1 Is Nothing) Then
            Throw New Global.System.ArgumentNullException("User1")
        Else
            Me.Adapter.InsertCommand.Parameters(7).Value = CType(User1, String)
        End If
        If (User2 Is Nothing) Then
            Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.InsertCommand.Parameters(8).Value = CType(User2, String)
        End If
        If (Comment Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Comment")
        Else
            Me.Adapter.InsertCommand.Parameters(9).Value = CType(Comment, String)
        End If
        If (OutReqNo Is Nothing) Then
            Me.Adapter.InsertCommand.Parameters(10).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.InsertCommand.Parameters(10).Value = CType(OutReqNo, String)
        End If
        If (LeadName Is Nothing) Then
            Throw New Global.System.ArgumentNullException("LeadName")
        Else
            Me.Adapter.InsertCommand.Parameters(11).Value = CType(LeadName, String)
        End If
        If (DocNo Is Nothing) Then
            Throw New Global.System.ArgumentNullException("DocNo")
        Else
            Me.Adapter.InsertCommand.Parameters(12).Value = CType(DocNo, String)
        End If
        If (RefLineNo Is Nothing) Then
            Throw New Global.System.ArgumentNullException("RefLineNo")
        Else
            Me.Adapter.InsertCommand.Parameters(13).Value = CType(RefLineNo, String)
        End If
        If (LastModified.HasValue = True) Then
            Me.Adapter.InsertCommand.Parameters(14).Value = CType(LastModified.Value, Date)
        Else
            Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
        End If
        If (RefTblNo Is Nothing) Then
            Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.InsertCommand.Parameters(15).Value = CType(RefTblNo, String)
        End If
        If (TimeReceived.HasValue = True) Then
            Me.Adapter.InsertCommand.Parameters(16).Value = CType(TimeReceived.Value, Date)
        Else
            Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
        End If
        If (OrderNo.HasValue = True) Then
            Me.Adapter.InsertCommand.Parameters(17).Value = CType(OrderNo.Value, Date)
        Else
            Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
        End If
        Me.Adapter.InsertCommand.Parameters(18).Value = CType(Deleted, Byte)
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
        If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open) _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.Adapter.InsertCommand.Connection.Open()
        End If
        Try
            Dim returnValue As Integer = Me.Adapter.InsertCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.Adapter.InsertCommand.Connection.Close()
            End If
        End Try
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Overloads Function UpdateRecord(ByVal ExecutingUser As String, ByVal State As String, ByVal Resource As String, ByVal LineNo As String, ByVal Item As Global.System.Nullable(Of Decimal), ByVal Handler As String, ByVal TimeComment As String, ByVal User1 As String, ByVal User2 As String, ByVal Comment As String, ByVal OutReqNo As String, ByVal LeadName As String, ByVal DocNo As String, ByVal RefLineNo As String, ByVal LastModified As Global.System.Nullable(Of Date), ByVal RefTblNo As String, ByVal TimeReceived As Global.System.Nullable(Of Date), ByVal OrderNo As Global.System.Nullable(Of Date), ByVal Deleted As Byte, ByVal Original_ExecutingUser As String, ByVal Original_xmin() As Byte) As Integer
        If (ExecutingUser Is Nothing) Then
            Throw New Global.System.ArgumentNullException("ExecutingUser")
        Else
            Me.Adapter.UpdateCommand.Parameters(0).Value = CType(ExecutingUser, String)
        End If
        If (State Is Nothing) Then
            Throw New Global.System.ArgumentNullException("State")
        Else
            Me.Adapter.UpdateCommand.Parameters(1).Value = CType(State, String)
        End If
        If (Resource Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(2).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(2).Value = CType(Resource, String)
        End If
        If (LineNo Is Nothing) Then
            Throw New Global.System.ArgumentNullException("LineNo")
        Else
            Me.Adapter.UpdateCommand.Parameters(3).Value = CType(LineNo, String)
        End If
        If (Item.HasValue = True) Then
            Me.Adapter.UpdateCommand.Parameters(4).Value = CType(Item.Value, Decimal)
        Else
            Me.Adapter.UpdateCommand.Parameters(4).Value = Global.System.DBNull.Value
        End If
        If (Handler Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Handler")
        Else
            Me.Adapter.UpdateCommand.Parameters(5).Value = CType(Handler, String)
        End If
        If (TimeComment Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(6).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(6).Value = CType(TimeComment, String)
        End If
        If (User1 Is Nothing) Then
            Throw New Global.System.ArgumentNullException("User1")
        Else
            Me.Adapter.UpdateCommand.Parameters(7).Value = CType(User1, String)
        End If
        If (User2 Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(8).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(8).Value = CType(User2, String)
        End If
        If (Comment Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Comment")
        Else
            Me.Adapter.UpdateCommand.Parameters(9).Value = CType(Comment, String)
        End If
        If (OutReqNo Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(10).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(10).Value = CType(OutReqNo, String)
        End If
        If (LeadName Is Nothing) Then
            Throw New Global.System.ArgumentNullException("LeadName")
        Else
            Me.Adapter.UpdateCommand.Parameters(11).Value = CType(LeadName, String)
        End If
        If (DocNo Is Nothing) Then
            Throw New Global.System.ArgumentNullException("DocNo")
        Else
            Me.Adapter.UpdateCommand.Parameters(12).Value = CType(DocNo, String)
        End If
        If (RefLineNo Is Nothing) Then
            Throw New Global.System.ArgumentNullException("RefLineNo")
        Else
            Me.Adapter.UpdateCommand.Parameters(13).Value = CType(RefLineNo, String)
        End If
        If (LastModified.HasValue = True) Then
            Me.Adapter.UpdateCommand.Parameters(14).Value = CType(LastModified.Value, Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(14).Value = Global.System.DBNull.Value
        End If
        If (RefTblNo Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(15).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(15).Value = CType(RefTblNo, String)
        End If
        If (TimeReceived.HasValue = True) Then
            Me.Adapter.UpdateCommand.Parameters(16).Value = CType(TimeReceived.Value, Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(16).Value = Global.System.DBNull.Value
        End If
        If (OrderNo.HasValue = True) Then
            Me.Adapter.UpdateCommand.Parameters(17).Value = CType(OrderNo.Value, Date)
        Else
            Me.Adapter.UpdateCommand.Parameters(17).Value = Global.System.DBNull.Value
        End If
        Me.Adapter.UpdateCommand.Parameters(18).Value = CType(Deleted, Byte)
        If (Original_ExecutingUser Is Nothing) Then
            Throw New Global.System.ArgumentNullException("Original_ExecutingUser")
        Else
            Me.Adapter.UpdateCommand.Parameters(19).Value = CType(Original_ExecutingUser, String)
        End If
        If (Original_xmin Is Nothing) Then
            Me.Adapter.UpdateCommand.Parameters(20).Value = CType(1, Object)
            Me.Adapter.UpdateCommand.Parameters(21).Value = Global.System.DBNull.Value
        Else
            Me.Adapter.UpdateCommand.Parameters(20).Value = CType(0, Object)
            Me.Adapter.UpdateCommand.Parameters(21).Value = CType(Original_xmin, Byte())
        End If
        Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.UpdateCommand.Connection.State
        If ((Me.Adapter.UpdateCommand.Connection.State And Global.System.Data.ConnectionState.Open) _
                    <> Global.System.Data.ConnectionState.Open) Then
            Me.Adapter.UpdateCommand.Connection.Open()
        End If
        Try
            Dim returnValue As Integer = Me.Adapter.UpdateCommand.ExecuteNonQuery
            Return returnValue
        Finally
            If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                Me.Adapter.UpdateCommand.Connection.Close()
            End If
        End Try
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Overloads Function UpdateRecord(ByVal State As String, ByVal Resource As String, ByVal LineNo As String, ByVal Item As Global.System.Nullable(Of Decimal), ByVal Handler As String, ByVal TimeComment As String, ByVal User1 As String, ByVal User2 As String, ByVal Comment As String, ByVal OutReqNo As String, ByVal LeadName As String, ByVal DocNo As String, ByVal RefLineNo As String, ByVal LastModified As Global.System.Nullable(Of Date), ByVal RefTblNo As String, ByVal TimeReceived As Global.System.Nullable(Of Date), ByVal OrderNo As Global.System.Nullable(Of Date), ByVal Deleted As Byte, ByVal Original_ExecutingUser As String, ByVal Original_xmin() As Byte) As Integer
        Return Me.UpdateRecord(Original_ExecutingUser, State, Resource, LineNo, Item, Handler, TimeComment, User1, User2, Comment, OutReqNo, LeadName, DocNo, RefLineNo, LastModified, RefTblNo, TimeReceived, OrderNo, Deleted, Original_ExecutingUser, Original_xmin)
    End Function
End Class
