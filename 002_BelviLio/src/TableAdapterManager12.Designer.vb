Imports System.ComponentModel.Design

<System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerDesigner, Microsoft.VSD" & _
    "esigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
<HelpKeyword("vs.data.TableAdapterManager")> _
<System.ComponentModel.ToolboxItem(true)> _
Partial Public NotInheritable Class TableAdapterManager12
    Inherits System.ComponentModel.Component

    Private _updateOrder As BelviLio.UpdateOrder
    Private _tableAdapter As InsertTableAdapter
    Private _mergeDataSet As Boolean
    Private _connection As System.Data.IDbConnection

    <DebuggerNonUserCodeAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Public Property UpdateOrder() As BelviLio.UpdateOrder
        Get
            Return Me._updateOrder
        End Get
        Set(ByVal value As BelviLio.UpdateOrder)
            Me._updateOrder = value
        End Set
    End Property

    <DebuggerNonUserCodeAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
    System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" & _
            "ft.VSDesigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3" & _
            "a", "System.Drawing.Design.UITypeEditor")> _
    Public Property TableAdapter() As InsertTableAdapter
        Get
            Return Me._tableAdapter
        End Get
        Set(ByVal value As InsertTableAdapter)
            Me._tableAdapter = value
        End Set
    End Property

    <DebuggerNonUserCodeAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Public Property MergeDataSet() As Boolean
        Get
            Return Me._mergeDataSet
        End Get
        Set(ByVal value As Boolean)
            Me._mergeDataSet = value
        End Set
    End Property

    <DebuggerNonUserCodeAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
    System.ComponentModel.Browsable(False)> _
    Public Property Connection() As System.Data.IDbConnection
        Get
            If (Not (Me._connection) Is Nothing) Then
                Return Me._connection
            End If
            If ((Not (Me._tableAdapter) Is Nothing) _
                        AndAlso (Not (Me._tableAdapter.Connection) Is Nothing)) Then
                Return Me._tableAdapter.Connection
            End If
            Return Nothing
        End Get
        Set(ByVal value As System.Data.IDbConnection)
            Me._connection = value
        End Set
    End Property

    <DebuggerNonUserCodeAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
    System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property TableAdapterCount() As Integer
        Get
            Dim count As Integer = 0
            If (Not (Me._tableAdapter) Is Nothing) Then
                count = (count + 1)
            End If
            Return count
        End Get
    End Property

    ''' <summary>
    '''Update rows in top-down order.
    ''' </summary>
    <DebuggerNonUserCodeAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Function UpdateUpdatedRows(ByVal dataSet As RetailDataSet, _
                ByVal allChangedRows As System.Collections.Generic.List(Of System.Data.DataRow), _
                ByVal allAddedRows As System.Collections.Generic.List(Of System.Data.DataRow)) As Integer
        Dim result As Integer = 0
        If (Not (Me._tableAdapter) Is Nothing) Then
            Dim updatedRows() As System.Data.DataRow = dataSet.Master.Select(Nothing, Nothing, System.Data.DataViewRowState.ModifiedCurrent)
            updatedRows = Me.GetRealUpdatedRows(updatedRows, allAddedRows)
            If ((Not (updatedRows) Is Nothing) _
                        AndAlso (0 < updatedRows.Length)) Then
                result = (result + Me._tableAdapter.UpdateRows(updatedRows))
                allChangedRows.AddRange(updatedRows)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    '''Insert rows in top-down order.
    ''' </summary>
    <DebuggerNonUserCodeAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Function UpdateInsertedRows(ByVal dataSet As RetailDataSet, _
                ByVal allAddedRows As System.Collections.Generic.List(Of System.Data.DataRow)) As Integer
        Dim result As Integer = 0
        If (Not (Me._tableAdapter) Is Nothing) Then
            Dim addedRows() As System.Data.DataRow = dataSet.Master.Select(Nothing, Nothing, System.Data.DataViewRowState.Added)
            If ((Not (addedRows) Is Nothing) _
                        AndAlso (0 < addedRows.Length)) Then
                result = (result + Me._tableAdapter.UpdateRows(addedRows))
                allAddedRows.AddRange(addedRows)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    '''Delete rows in bottom-up order.
    ''' </summary>
    <DebuggerNonUserCodeAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Function UpdateDeletedRows(ByVal dataSet As RetailDataSet, _
                ByVal allChangedRows As System.Collections.Generic.List(Of System.Data.DataRow)) As Integer
        Dim result As Integer = 0
        If (Not (Me._tableAdapter) Is Nothing) Then
            Dim deletedRows() As System.Data.DataRow = dataSet.Master.Select(Nothing, Nothing, System.Data.DataViewRowState.Deleted)
            If ((Not (deletedRows) Is Nothing) _
                        AndAlso (0 < deletedRows.Length)) Then
                result = (result + Me._tableAdapter.UpdateRows(deletedRows))
                allChangedRows.AddRange(deletedRows)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    '''Remove inserted rows that become updated rows after calling TableAdapter.Update(inserted rows) first
    ''' </summary>
    <DebuggerNonUserCodeAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Function GetRealUpdatedRows(ByVal updatedRows() As System.Data.DataRow, ByVal allAddedRows As System.Collections.Generic.List(Of System.Data.DataRow)) As System.Data.DataRow()
        If ((updatedRows Is Nothing) _
                    OrElse (updatedRows.Length < 1)) Then
            Return updatedRows
        End If
        If ((allAddedRows Is Nothing) _
                    OrElse (allAddedRows.Count < 1)) Then
            Return updatedRows
        End If
        Dim realUpdatedRows As System.Collections.Generic.List(Of System.Data.DataRow) = New System.Collections.Generic.List(Of System.Data.DataRow)()
        Dim i As Integer = 0
        Do While (i < updatedRows.Length)
            Dim row As System.Data.DataRow = updatedRows(i)
            If (allAddedRows.Contains(row) = False) Then
                realUpdatedRows.Add(row)
            End If
            i = (i + 1)
        Loop
        Return realUpdatedRows.ToArray
    End Function

    ''' <summary>
    '''Update all changes to the dataset.
    ''' </summary>
    <DebuggerNonUserCodeAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Public Function UpdateAll(ByVal dataSet As RetailDataSet) As Integer
        If (dataSet Is Nothing) Then
            Throw New System.ArgumentNullException("dataSet")
        End If
        If (dataSet.HasChanges = False) Then
            Return 0
        End If
        If ((Not (Me._tableAdapter) Is Nothing) _
                    AndAlso (Me.ConnectionMatches(Me._tableAdapter.Connection) = False)) Then
            Throw New System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection s" & _
                    "tring.")
        End If
        Dim workConnection As System.Data.IDbConnection = Me.Connection
        If (workConnection Is Nothing) Then
            Throw New System.ApplicationException("TableAdapterManager contains no connection information. Set each TableAdapterManag" & _
                    "er property to a valid TableAdapter instance.")
        End If
        Dim workConnOpened As Boolean = false
        If ((workConnection.State And System.Data.ConnectionState.Broken)  _
                    = System.Data.ConnectionState.Broken) Then
            workConnection.Close
        End If
        If (workConnection.State = System.Data.ConnectionState.Closed) Then
            workConnection.Open
            workConnOpened = true
        End If
        Dim workTransaction As System.Data.IDbTransaction = workConnection.BeginTransaction
        If (workTransaction Is Nothing) Then
            Throw New System.ApplicationException("Unable to begin a DbTransaction on the Connection. You must select another Connection p" & _
                    "roperty on the TableAdapterManager.")
        End If
        Dim allAddedRows As System.Collections.Generic.List(Of System.Data.DataRow) = New System.Collections.Generic.List(Of System.Data.DataRow)()
        Dim allChangedRows As System.Collections.Generic.List(Of System.Data.DataRow) = New System.Collections.Generic.List(Of System.Data.DataRow)()
        Dim allAdaptersWithAcceptChangesDuringUpdate As System.Collections.Generic.List(Of System.Data.Common.DataAdapter) = New System.Collections.Generic.List(Of System.Data.Common.DataAdapter)()
        Dim revertConnections As System.Collections.Generic.Dictionary(Of Object, System.Data.IDbConnection) = New System.Collections.Generic.Dictionary(Of Object, System.Data.IDbConnection)()
        Dim result As Integer = 0
        Dim backupDataSet As System.Data.DataSet = Nothing
        If Me.MergeDataSet Then
            backupDataSet = New System.Data.DataSet()
            backupDataSet.Merge(dataSet)
        End If
        Try 
            '---- Prepare for update -----------
            If (Not (Me._tableAdapter) Is Nothing) Then
                revertConnections.Add(Me._tableAdapter, Me._tableAdapter.Connection)
                Me._tableAdapter.Connection = CType(workConnection,System.Data.SqlClient.SqlConnection)
                Me._tableAdapter.Transaction = CType(workTransaction,System.Data.SqlClient.SqlTransaction)
                If Me._tableAdapter.Adapter.AcceptChangesDuringUpdate Then
                    Me._tableAdapter.Adapter.AcceptChangesDuringUpdate = false
                    allAdaptersWithAcceptChangesDuringUpdate.Add(Me._tableAdapter.Adapter)
                End If
            End If
            '---- Perform updates -----------
            If (Me.UpdateOrder = BelviLio.UpdateOrder.UpdateInsertDelete) Then
                result = (result + Me.UpdateUpdatedRows(dataSet, allChangedRows, allAddedRows))
                result = (result + Me.UpdateInsertedRows(dataSet, allAddedRows))
            Else
                result = (result + Me.UpdateInsertedRows(dataSet, allAddedRows))
                result = (result + Me.UpdateUpdatedRows(dataSet, allChangedRows, allAddedRows))
            End If
            result = (result + Me.UpdateDeletedRows(dataSet, allChangedRows))
            '---- Commit updates -----------
            workTransaction.Commit
            If (0 < allAddedRows.Count) Then
                Dim rows((allAddedRows.Count) - 1) As System.Data.DataRow
                allAddedRows.CopyTo(rows)
                Dim i As Integer = 0
                Do While (i < rows.Length)
                    Dim row As System.Data.DataRow = rows(i)
                    row.AcceptChanges
                    i = (i + 1)
                Loop
            End If
            If (0 < allChangedRows.Count) Then
                Dim rows((allChangedRows.Count) - 1) As System.Data.DataRow
                allChangedRows.CopyTo(rows)
                Dim i As Integer = 0
                Do While (i < rows.Length)
                    Dim row As System.Data.DataRow = rows(i)
                    row.AcceptChanges
                    i = (i + 1)
                Loop
            End If
        Catch ex As System.Exception
            workTransaction.Rollback
            '---- Restore the dataset -----------
            If Me.MergeDataSet Then
                dataSet.Clear
                dataSet.Merge(backupDataSet)
            Else
                If (0 < allAddedRows.Count) Then
                    Dim rows((allAddedRows.Count) - 1) As System.Data.DataRow
                    allAddedRows.CopyTo(rows)
                    Dim i As Integer = 0
                    Do While (i < rows.Length)
                        Dim row As System.Data.DataRow = rows(i)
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
            If (Not (Me._tableAdapter) Is Nothing) Then
                Me._tableAdapter.Connection = CType(revertConnections(Me._tableAdapter),System.Data.SqlClient.SqlConnection)
                Me._tableAdapter.Transaction = Nothing
            End If
            If (0 < allAdaptersWithAcceptChangesDuringUpdate.Count) Then
                Dim adapters((allAdaptersWithAcceptChangesDuringUpdate.Count) - 1) As System.Data.Common.DataAdapter
                allAdaptersWithAcceptChangesDuringUpdate.CopyTo(adapters)
                Dim i As Integer = 0
                Do While (i < adapters.Length)
                    Dim adapter As System.Data.Common.DataAdapter = adapters(i)
                    adapter.AcceptChangesDuringUpdate = true
                    i = (i + 1)
                Loop
            End If
        End Try
        Return result
    End Function

    <DebuggerNonUserCodeAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Protected Sub SortRows(ByVal rows() As System.Data.DataRow,  _
                ByVal relation As System.Data.DataRelation, _
                ByVal childFirst As Boolean)
        Array.Sort(Of System.Data.DataRow)(rows, New DataRowOrderComparer(relation, childFirst))
    End Sub

    <DebuggerNonUserCodeAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Protected Function ConnectionMatches(ByVal inputConnection As System.Data.IDbConnection) As Boolean
        If (Me._connection IsNot Nothing) Then
            Return true
        End If
        If ((Me.Connection Is Nothing)  _
                    OrElse (inputConnection Is Nothing)) Then
            Return true
        End If
        If String.Equals(Me.Connection.ConnectionString, inputConnection.ConnectionString, System.StringComparison.Ordinal) Then
            Return true
        End If
        Return false
    End Function

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Partial Private NotInheritable Class DataRowOrderComparer
        Inherits Object
        Implements System.Collections.Generic.IComparer(Of System.Data.DataRow)

        Private _relation As System.Data.DataRelation

        Private _childFirst As Integer

        <DebuggerNonUserCodeAttribute(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
        Friend Sub New(ByVal relation As System.Data.DataRelation, ByVal childFirst As Boolean)
            MyBase.New
            Me._relation = relation
            If childFirst Then
                Me._childFirst = -1
            Else
                Me._childFirst = 1
            End If
        End Sub

        <DebuggerNonUserCodeAttribute(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
        Public Function Compare(ByVal x As System.Data.DataRow, ByVal y As System.Data.DataRow) As Integer Implements System.Collections.Generic.IComparer(Of System.Data.DataRow).Compare
            If Object.ReferenceEquals(x, y) Then
                Return 0
            End If
            If (x Is Nothing) Then
                Return -1
            End If
            If (y Is Nothing) Then
                Return 1
            End If
            '---- Test for parent/child relationships -----------
            Dim xParent As System.Data.DataRow = Nothing
            Dim xChildDepth As Integer = 0
            xParent = Me.GetRoot(x, xChildDepth)
            Dim yParent As System.Data.DataRow = Nothing
            Dim yChildDepth As Integer = 0
            yParent = Me.GetRoot(y, yChildDepth)
            If Object.ReferenceEquals(xParent, yParent) Then
                Return (Me._childFirst * xChildDepth.CompareTo(yChildDepth))
            Else
                If (xParent.Table.Rows.IndexOf(xParent) < yParent.Table.Rows.IndexOf(yParent)) Then
                    Return -1
                Else
                    Return 1
                End If
            End If
        End Function
    End Class
End Class
