Option Strict Off
Option Explicit On

<System.ComponentModel.ToolboxItem(True), _
 System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapterManager"), _
 System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerDesigner, Microsoft.VSD" & _
    "esigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
Partial Public NotInheritable Class TableAdapterManager22
    Inherits System.ComponentModel.Component

    Private mUpdateOrder As UpdateOrder

    Private mAdapter As CustomerTableAdapter

    Private mBackupDataSetBeforeUpdate As Boolean

    Private mConnection As System.Data.IDbConnection

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Public Property ProcessingOrder() As UpdateOrder
        Get
            Return Me.mUpdateOrder
        End Get
        Set
            Me.mUpdateOrder = value
        End Set
    End Property

    <System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microsoft.VSD" & _
        "esigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", "System.Drawing.Design.UITypeEditor"), _
     System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Public Property Adapter() As CustomerTableAdapter
        Get
            Return Me.mAdapter
        End Get
        Set
            Me.mAdapter = value
        End Set
    End Property

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Public Property ClearOnFailure() As Boolean
        Get
            Return Me.mBackupDataSetBeforeUpdate
        End Get
        Set
            Me.mBackupDataSetBeforeUpdate = value
        End Set
    End Property

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     System.ComponentModel.Browsable(False)> _
    Public Property Connection() As System.Data.IDbConnection
        Get
            If (Not (Me.mConnection) Is Nothing) Then
                Return Me.mConnection
            End If
            If ((Not (Me.mAdapter) Is Nothing) _
                        AndAlso (Not (Me.mAdapter.Connection) Is Nothing)) Then
                Return Me.mAdapter.Connection
            End If
            Return Nothing
        End Get
        Set
            Me.mConnection = value
        End Set
    End Property

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"), _
     System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property AdapterCount() As Integer
        Get
            Dim count As Integer = 0
            If (Not (Me.mAdapter) Is Nothing) Then
                count = (count + 1)
            End If
            Return count
        End Get
    End Property

    '''<summary>
    '''Update rows in top-down order.
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Function UpdateUpdatedRows(ByVal dataSet As CustomerDataSet2, ByVal allChangedRows As System.Collections.Generic.List(Of System.Data.DataRow), ByVal allAddedRows As System.Collections.Generic.List(Of System.Data.DataRow)) As Integer

        Dim result As Integer = 0

        If (Not (Me.mAdapter) Is Nothing) Then

            Dim updatedRows() As System.Data.DataRow = dataSet.Customer.Select(Nothing, Nothing, System.Data.DataViewRowState.ModifiedCurrent)
            updatedRows = Me.GetRealUpdatedRows(updatedRows, allAddedRows)
            If ((Not (updatedRows) Is Nothing) _
                        AndAlso (0 < updatedRows.Length)) Then
                result = (result + Me.mAdapter.Update(updatedRows))
                allChangedRows.AddRange(updatedRows)
            End If
        End If

        Return result
    End Function

    '''<summary>
    '''Insert rows in top-down order.
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Function UpdateInsertedRows(ByVal dataSet As CustomerDataSet2, ByVal allAddedRows As System.Collections.Generic.List(Of System.Data.DataRow)) As Integer

        Dim result As Integer = 0

        If (Not (Me.mAdapter) Is Nothing) Then

            Dim addedRows() As System.Data.DataRow = dataSet.Customer.Select(Nothing, Nothing, System.Data.DataViewRowState.Added)
            If ((Not (addedRows) Is Nothing) _
                        AndAlso (0 < addedRows.Length)) Then
                result = (result + Me.mAdapter.Update(addedRows))
                allAddedRows.AddRange(addedRows)
            End If
        End If

        Return result
    End Function

    '''<summary>
    '''Delete rows in bottom-up order.
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Private Function UpdateDeletedRows(ByVal dataSet As CustomerDataSet2, ByVal allChangedRows As System.Collections.Generic.List(Of System.Data.DataRow)) As Integer

        Dim result As Integer = 0

        If (Not (Me.mAdapter) Is Nothing) Then

            Dim deletedRows() As System.Data.DataRow = dataSet.Customer.Select(Nothing, Nothing, System.Data.DataViewRowState.Deleted)
            If ((Not (deletedRows) Is Nothing) _
                        AndAlso (0 < deletedRows.Length)) Then
                result = (result + Me.mAdapter.Update(deletedRows))
                allChangedRows.AddRange(deletedRows)
            End If
        End If

        Return result
    End Function

    '''<summary>
    '''Remove inserted rows that become updated rows after calling TableAdapter.Update(inserted rows) first
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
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

        Dim index As Integer = 0
        Do While (index < updatedRows.Length)

            Dim row As System.Data.DataRow = updatedRows(index)
            If (allAddedRows.Contains(row) = False) Then
                realUpdatedRows.Add(row)
            End If
            index = (index + 1)
        Loop

        Return realUpdatedRows.ToArray
    End Function

    '''<summary>
    '''Update all changes to the dataset.
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Public Function UpdateAll(ByVal dataSet As CustomerDataSet2) As Integer

        If (dataSet Is Nothing) Then
            Throw New System.ArgumentNullException("dataSet")
        End If

        If (dataSet.HasChanges = False) Then
            Return 0
        End If

        If ((Not (Me.mAdapter) Is Nothing) _
                AndAlso (Me.MatchTableAdapterConnection(Me.mAdapter.Connection) = False)) Then
            Throw New System.ArgumentException("Connections used by the TableAdapters are different. Use Connection property to set all" & _
                    " TableAdapters to a same connection, or call UpdateAll on individual TableAdapt" & _
                    "ers using appropriate syntax.")
        End If

        Dim workConnection As System.Data.IDbConnection = Me.Connection
        If (workConnection Is Nothing) Then
            Throw New System.ApplicationException("TableAdapterManager contains no connection information. Unable to process updates.")
        End If

        Dim workConnOpened As Boolean = False
        If ((workConnection.State And System.Data.ConnectionState.Broken) = System.Data.ConnectionState.Broken) Then
            workConnection.Close()
        End If
        If (workConnection.State = System.Data.ConnectionState.Closed) Then
            workConnection.Open()
            workConnOpened = True
        End If

        Dim workTransaction As System.Data.IDbTransaction = workConnection.BeginTransaction
        If (workTransaction Is Nothing) Then
            Throw New System.ApplicationException("Unable to open a transaction to batch the updates.")
        End If

        Dim allAddedRows As System.Collections.Generic.List(Of System.Data.DataRow) = New System.Collections.Generic.List(Of System.Data.DataRow)
        Dim allChangedRows As System.Collections.Generic.List(Of System.Data.DataRow) = New System.Collections.Generic.List(Of System.Data.DataRow)

        Dim adaptersWithAcceptChangesDuringUpdate As System.Collections.Generic.List(Of System.Data.Common.DataAdapter) = New System.Collections.Generic.List(Of System.Data.Common.DataAdapter)
        Dim revertConnections As System.Collections.Generic.Dictionary(Of Object, System.Data.IDbConnection) = New System.Collections.Generic.Dictionary(Of Object, System.Data.IDbConnection)
        Dim result As Integer = 0
        Dim backupDataSet As System.Data.DataSet = Nothing
        If Me.ClearOnFailure Then
            backupDataSet = New System.Data.DataSet()
            backupDataSet.Merge(dataSet)
        End If
        Try
            '---- Prepare for update -----------
            If (Not (Me.mAdapter) Is Nothing) Then
                revertConnections.Add(Me.mAdapter, Me.mAdapter.Connection)
                Me.mAdapter.Connection = CType(workConnection, System.Data.SqlClient.SqlConnection)
                Me.mAdapter.Transaction = CType(workTransaction, System.Data.SqlClient.SqlTransaction)
                If Me.mAdapter.DataAdapter.AcceptChangesDuringUpdate Then
                    Me.mAdapter.DataAdapter.AcceptChangesDuringUpdate = False
                    adaptersWithAcceptChangesDuringUpdate.Add(Me.mAdapter.DataAdapter)
                End If
            End If
            '---- Perform updates -----------
            If (Me.ProcessingOrder = UpdateOrder.UpdateInsertDelete) Then
                result = (result + Me.UpdateUpdatedRows(dataSet, allChangedRows, allAddedRows))
                result = (result + Me.UpdateInsertedRows(dataSet, allAddedRows))
            Else
                result = (result + Me.UpdateInsertedRows(dataSet, allAddedRows))
                result = (result + Me.UpdateUpdatedRows(dataSet, allChangedRows, allAddedRows))
            End If
            result = (result + Me.UpdateDeletedRows(dataSet, allChangedRows))
            '---- Commit updates -----------
            workTransaction.Commit()

            If (0 < allAddedRows.Count) Then
                Dim rows((allAddedRows.Count) - 1) As System.Data.DataRow
                allAddedRows.CopyTo(rows)
                Dim i As Integer = 0
                Do While (i < rows.Length)
                    Dim row As System.Data.DataRow = rows(i)
                    row.AcceptChanges()
                    i = (i + 1)
                Loop
            End If

            If (0 < allChangedRows.Count) Then
                Dim rows((allChangedRows.Count) - 1) As System.Data.DataRow
                allChangedRows.CopyTo(rows)
                Dim i As Integer = 0
                Do While (i < rows.Length)
                    Dim row As System.Data.DataRow = rows(i)
                    row.AcceptChanges()
                    i = (i + 1)
                Loop
            End If

        Catch ex As System.Exception
            workTransaction.Rollback()
            '---- Restore the dataset -----------
            If Me.ClearOnFailure Then
                dataSet.Clear()
                dataSet.Merge(backupDataSet)
            Else
                If (0 < allAddedRows.Count) Then
                    Dim rows((allAddedRows.Count) - 1) As System.Data.DataRow
                    allAddedRows.CopyTo(rows)
                    Dim i As Integer = 0
                    Do While (i < rows.Length)
                        Dim row As System.Data.DataRow = rows(i)
                        row.AcceptChanges()
                        row.SetAdded()
                        i = (i + 1)
                    Loop
                End If
            End If
            Throw ex
        Finally
            If workConnOpened Then
                workConnection.Close()
            End If
            If (Not (Me.mAdapter) Is Nothing) Then
                Me.mAdapter.Connection = CType(revertConnections(Me.mAdapter), System.Data.SqlClient.SqlConnection)
                Me.mAdapter.Transaction = Nothing
            End If
            If (0 < adaptersWithAcceptChangesDuringUpdate.Count) Then
                Dim adapters((adaptersWithAcceptChangesDuringUpdate.Count) - 1) As System.Data.Common.DataAdapter
                adaptersWithAcceptChangesDuringUpdate.CopyTo(adapters)
                Dim i As Integer = 0
                Do While (i < adapters.Length)
                    Dim adapter As System.Data.Common.DataAdapter = adapters(i)
                    adapter.AcceptChangesDuringUpdate = True
                    i = (i + 1)
                Loop
            End If
        End Try
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Protected Sub SortSelfReferenceRows(ByVal rows() As System.Data.DataRow, ByVal relation As System.Data.DataRelation, ByVal childFirst As Boolean)
        System.Array.Sort(Of System.Data.DataRow)(rows, New RowComparer(relation, childFirst))
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Protected Function MatchTableAdapterConnection(ByVal connection As System.Data.IDbConnection) As Boolean
        If (Not (Me.mConnection) Is Nothing) Then
            Return True
        End If
        If ((Me.Connection Is Nothing) _
                    OrElse (connection Is Nothing)) Then
            Return True
        End If
        If String.Equals(Me.Connection.ConnectionString, connection.ConnectionString, System.StringComparison.Ordinal) Then
            Return True
        End If
        Return False
    End Function

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
    Partial Private NotInheritable Class RowComparer
        Inherits System.Object
        Implements System.Collections.Generic.IComparer(Of System.Data.DataRow)

        Private relation As System.Data.DataRelation

        Private childFirst As Integer

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
        Friend Sub New(ByVal relation As System.Data.DataRelation, ByVal childFirst As Boolean)
            MyBase.New()
            Me.relation = relation
            If childFirst Then
                Me.childFirst = -1
            Else
                Me.childFirst = 1
            End If
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")> _
        Public Function Compare(ByVal x As System.Data.DataRow, ByVal y As System.Data.DataRow) As Integer Implements System.Collections.Generic.IComparer(Of System.Data.DataRow).Compare
            If System.Object.ReferenceEquals(x, y) Then
                Return 0
            End If
            If (x Is Nothing) Then
                Return -1
            End If
            If (y Is Nothing) Then
                Return 1
            End If

            Dim xLevel As Integer = 0
            Dim xRowParent As System.Data.DataRow = Me.GetRoot(x, xLevel)
            Dim yLevel As Integer = 0
            Dim yRowParent As System.Data.DataRow = Me.GetRoot(y, yLevel)

            If System.Object.ReferenceEquals(xRowParent, yRowParent) Then
                Return (Me.childFirst * xLevel.CompareTo(yLevel))
            Else
                If (xRowParent.Table.Rows.IndexOf(xRowParent) < yRowParent.Table.Rows.IndexOf(yRowParent)) Then
                    Return -1
                Else
                    Return 1
                End If
            End If
        End Function
    End Class
End Class
