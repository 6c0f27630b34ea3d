Option Strict Off
Option Explicit On

<Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapterManager"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerDesigner, Microso"& _ 
    "ft.VSDesigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"& _ 
    "")>  _
Partial Public NotInheritable Class TableAdapterUpdateManager
    Inherits Global.System.ComponentModel.Component
    
    Private _updateOrder As BelviLio.UpdateOrder
    
    Private _backupDataSetBeforeUpdate As Boolean
    
    Private _connection As Global.System.Data.IDbConnection
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Property UpdateOrder() As BelviLio.UpdateOrder
        Get
            Return Me._updateOrder
        End Get
        Set
            Me._updateOrder = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Property RollbackBackup() As Boolean
        Get
            Return Me._backupDataSetBeforeUpdate
        End Get
        Set
            Me._backupDataSetBeforeUpdate = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false)>  _
    Public Property Connection() As Global.System.Data.IDbConnection
        Get
            If (Not (Me._connection) Is Nothing) Then
                Return Me._connection
            End If
            Return Nothing
        End Get
        Set
            Me._connection = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property AdapterCount() As Integer
        Get
            Return 0
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function UpdateUpdatedRows(ByVal dataSet As PlanPromoDataSet, ByVal allChangedRows As Global.System.Collections.Generic.List(Of Global.System.Data.DataRow), ByVal allAddedRows As Global.System.Collections.Generic.List(Of Global.System.Data.DataRow)) As Integer
        Return 0
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function UpdateInsertedRows(ByVal dataSet As PlanPromoDataSet, ByVal allAddedRows As Global.System.Collections.Generic.List(Of Global.System.Data.DataRow)) As Integer
        Return 0
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function UpdateDeletedRows(ByVal dataSet As PlanPromoDataSet, ByVal allChangedRows As Global.System.Collections.Generic.List(Of Global.System.Data.DataRow)) As Integer
        Return 0
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function GetRealUpdatedRows(ByVal updatedRows() As Global.System.Data.DataRow, ByVal allAddedRows As Global.System.Collections.Generic.List(Of Global.System.Data.DataRow)) As Global.System.Data.DataRow()
        If ((updatedRows Is Nothing)  _
                    OrElse (updatedRows.Length < 1)) Then
            Return updatedRows
        End If
        If ((allAddedRows Is Nothing)  _
                    OrElse (allAddedRows.Count < 1)) Then
            Return updatedRows
        End If
        Dim realUpdatedRows As Global.System.Collections.Generic.List(Of Global.System.Data.DataRow) = New Global.System.Collections.Generic.List(Of Global.System.Data.DataRow)()
        Dim i As Integer = 0
        Do While (i < updatedRows.Length)
            Dim row As Global.System.Data.DataRow = updatedRows(i)
            If (allAddedRows.Contains(row) = false) Then
                realUpdatedRows.Add(row)
            End If
            i = (i + 1)
        Loop
        Return realUpdatedRows.ToArray
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Function Update(ByVal dataSet As PlanPromoDataSet) As Integer
        If (dataSet Is Nothing) Then
            Throw New Global.System.ArgumentNullException("dataSet")
        End If
        If (dataSet.HasChanges = false) Then
            Return 0
        End If
        Dim workConnection As Global.System.Data.IDbConnection = Me.Connection
        If (workConnection Is Nothing) Then
            Throw New Global.System.ApplicationException("TableAdapterManager can't update when it has no connections.")
        End If
        Dim workConnOpened As Boolean = false
        If ((workConnection.State And Global.System.Data.ConnectionState.Broken)  _
                    = Global.System.Data.ConnectionState.Broken) Then
            workConnection.Close
        End If
        If (workConnection.State = Global.System.Data.ConnectionState.Closed) Then
            workConnection.Open
            workConnOpened = true
        End If
        Dim workTransaction As Global.System.Data.IDbTransaction = workConnection.BeginTransaction
        If (workTransaction Is Nothing) Then
            Throw New Global.System.ApplicationException("TableAdapterManager could not start a transaction.")
        End If
        Dim allChangedRows As Global.System.Collections.Generic.List(Of Global.System.Data.DataRow) = New Global.System.Collections.Generic.List(Of Global.System.Data.DataRow)()
        Dim allAddedRows As Global.System.Collections.Generic.List(Of Global.System.Data.DataRow) = New Global.System.Collections.Generic.List(Of Global.System.Data.DataRow)()
        Dim adaptersWithAcceptChangesDuringUpdate As Global.System.Collections.Generic.List(Of Global.System.Data.Common.DataAdapter) = New Global.System.Collections.Generic.List(Of Global.System.Data.Common.DataAdapter)()
        Dim revertConnections As Global.System.Collections.Generic.Dictionary(Of Object, Global.System.Data.IDbConnection) = New Global.System.Collections.Generic.Dictionary(Of Object, Global.System.Data.IDbConnection)()
        Dim result As Integer = 0
        Dim backupDataSet As Global.System.Data.DataSet = Nothing
        If Me.RollbackBackup Then
            backupDataSet = New Global.System.Data.DataSet()
            backupDataSet.Merge(dataSet)
        End If
        Try 
            '---- Perform updates -----------
            '
            If (Me.UpdateOrder = BelviLio.UpdateOrder.UpdateInsertDelete) Then
                result = (result + Me.UpdateUpdatedRows(dataSet, allChangedRows, allAddedRows))
                result = (result + Me.UpdateInsertedRows(dataSet, allAddedRows))
            Else
                result = (result + Me.UpdateInsertedRows(dataSet, allAddedRows))
                result = (result + Me.UpdateUpdatedRows(dataSet, allChangedRows, allAddedRows))
            End If
            result = (result + Me.UpdateDeletedRows(dataSet, allChangedRows))
            '
            '---- Commit updates -----------
            '
            workTransaction.Commit
            If (0 < allAddedRows.Count) Then
                Dim addedRows() As Global.System.Data.DataRow = New Global.System.Data.DataRow((allAddedRows.Count) - 1) {}
                allAddedRows.CopyTo(addedRows)
                Dim i As Integer = 0
                Do While (i < addedRows.Length)
                    addedRows(i).AcceptChanges
                    i = (i + 1)
                Loop
            End If
            If (0 < allChangedRows.Count) Then
                Dim changedRows() As Global.System.Data.DataRow = New Global.System.Data.DataRow((allChangedRows.Count) - 1) {}
                allChangedRows.CopyTo(changedRows)
                Dim i As Integer = 0
                Do While (i < changedRows.Length)
                    changedRows(i).AcceptChanges
                    i = (i + 1)
                Loop
            End If
        Catch ex As Global.System.Exception
            workTransaction.Rollback
            '---- Restore the dataset -----------
            If Me.RollbackBackup Then
                Global.System.Diagnostics.Debug.Assert((Not (backupDataSet) Is Nothing))
                dataSet.Clear
                dataSet.Merge(backupDataSet)
            Else
                If (0 < allAddedRows.Count) Then
                    Dim rows((allAddedRows.Count) - 1) As Global.System.Data.DataRow
                    allAddedRows.CopyTo(rows)
                    Dim i As Integer = 0
                    Do While (i < rows.Length)
                        Dim row As Global.System.Data.DataRow = rows(i)
                        row.AcceptChanges
                        row.SetAdded
                        i = (i + 1)
                    Loop
                End If
            End If
            Throw ex
        Finally
            If workConnOpened Then
                workConnection.Close
            End If
            If (0 < adaptersWithAcceptChangesDuringUpdate.Count) Then
                Dim adapters((adaptersWithAcceptChangesDuringUpdate.Count) - 1) As Global.System.Data.Common.DataAdapter
                adaptersWithAcceptChangesDuringUpdate.CopyTo(adapters)
                Dim i As Integer = 0
                Do While (i < adapters.Length)
                    Dim adapter As Global.System.Data.Common.DataAdapter = adapters(i)
                    adapter.AcceptChangesDuringUpdate = true
                    i = (i + 1)
                Loop
            End If
        End Try
        Return result
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Sub SortRowsByRelation(ByVal rows() As Global.System.Data.DataRow, ByVal relation As Global.System.Data.DataRelation, ByVal childFirst As Boolean)
        Global.System.Array.Sort(Of Global.System.Data.DataRow)(rows, New RelationRowComparer(relation, childFirst))
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Function ConnectionsMatch(ByVal inputConnection As Global.System.Data.IDbConnection) As Boolean
        If (Not (Me._connection) Is Nothing) Then
            Return true
        End If
        If ((Me.Connection Is Nothing)  _
                    OrElse (inputConnection Is Nothing)) Then
            Return true
        End If
        If String.Equals(Me.Connection.ConnectionString, inputConnection.ConnectionString, Global.System.StringComparison.Ordinal) Then
            Return true
        End If
        Return false
    End Function
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Partial Private NotInheritable Class RelationRowComparer
        Inherits Object
        Implements Global.System.Collections.Generic.IComparer(Of Global.System.Data.DataRow)
        
        Private _relation As Global.System.Data.DataRelation
        
        Private _childFirst As Integer
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal relation As Global.System.Data.DataRelation, ByVal childFirst As Boolean)
            MyBase.New
            Me._relation = relation
            If childFirst Then
                Me._childFirst = -1
            Else
                Me._childFirst = 1
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function Compare(ByVal x As Global.System.Data.DataRow, ByVal y As Global.System.Data.DataRow) As Integer Implements Global.System.Collections.Generic.IComparer(Of Global.System.Data.DataRow).Compare
            If Object.ReferenceEquals(x, y) Then
                Return 0
            End If
            If (x Is Nothing) Then
                Return -1
            End If
            If (y Is Nothing) Then
                Return 1
            End If
            Dim xParent As Global.System.Data.DataRow = Nothing
            Dim xChildVersion As Integer = 0
            Dim yParent As Global.System.Data.DataRow = Nothing
            Dim yChildVersion As Integer = 0
            xParent = Me.GetSelfReferenceParent(x, xChildVersion)
            yParent = Me.GetSelfReferenceParent(y, yChildVersion)
            If Object.ReferenceEquals(xParent, yParent) Then
                Return (Me._childFirst * xChildVersion.CompareTo(yChildVersion))
            End If
            If (xParent.Table.Rows.IndexOf(xParent) < yParent.Table.Rows.IndexOf(yParent)) Then
                Return -1
            Else
                Return 1
            End If
        End Function
    End Class
End Class
