' Saves the pending changes of the CurrencyCodeTable in a CurrencyDataSet through one
' ContactUpdater, all inside a single database transaction. UpdateAllChildren first checks the
' adapter's connection and opens the active connection if it is closed. It then lends that
' connection and a new transaction to the adapter and runs the per-row-state helpers in the order
' ChildUpdateSequence picks, with deletes always last. The helpers fill shared lists of added and
' changed rows, and those rows are accepted only after the commit. On failure the transaction is
' rolled back and the data set is restored from a copy when UseBackup is set; otherwise the added
' rows are put back in Added state. In every case the Finally block gives the adapter back its
' earlier connection and turns AcceptChangesDuringUpdate back on. ChildRowComparer orders rows by
' their root row and depth for SortRows.
<System.ComponentModel.ToolboxItem(True),
 System.ComponentModel.Design.HelpKeyword("vs.data.TableAdapterManager"),
 System.ComponentModel.Designer("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerDesigner, Microsoft.VSDesigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")>
Partial Public NotInheritable Class OrderTableAdapterManager
    Inherits System.ComponentModel.Component

    ''' <summary>
    ''' Chooses whether modified rows are sent before or after new rows; deleted rows go last in
    ''' both orders.
    ''' </summary>
    Private _updateOrder As UpdateOrderKind

    ''' <summary>
    ''' The only adapter this manager drives; while it is Nothing every update helper returns 0 and
    ''' AdapterCount is 0.
    ''' </summary>
    Private _orderAdapter As ContactUpdater

    ''' <summary>
    ''' When True, UpdateAllChildren copies the whole data set before writing so that a failure can
    ''' restore it.
    ''' </summary>
    Private _backupDataSetBeforeUpdate As Boolean

    ''' <summary>
    ''' Explicit connection; when set it wins in ActiveConnection and makes HasMatchingConnection
    ''' accept any adapter connection.
    ''' </summary>
    Private _connection As IDbConnection

    Public Sub New()
    End Sub

    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),
     DebuggerNonUserCode()>
    Public Property ChildUpdateSequence() As UpdateOrderKind
        Get
            Return Me._updateOrder
        End Get
        Set(ByVal value As UpdateOrderKind)
            Me._updateOrder = value
        End Set
    End Property

    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),
     DebuggerNonUserCode(),
     System.ComponentModel.Editor("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microsoft.VSDesigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", "System.Drawing.Design.UITypeEditor")>
    Public Property OrderAdapter() As ContactUpdater
        Get
            Return Me._orderAdapter
        End Get
        Set(ByVal value As ContactUpdater)
            Me._orderAdapter = value
        End Set
    End Property

    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),
     DebuggerNonUserCode()>
    Public Property UseBackup() As Boolean
        Get
            Return Me._backupDataSetBeforeUpdate
        End Get
        Set(ByVal value As Boolean)
            Me._backupDataSetBeforeUpdate = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False),
     DebuggerNonUserCode(),
     System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Public Property ActiveConnection() As IDbConnection
        Get
            ' Precedence is the explicit connection, then the adapter's own connection, else
            ' Nothing, which makes UpdateAllChildren throw.
            If (Not (Me._connection) Is Nothing) Then
                Return Me._connection
            End If
            If ((Not (Me._orderAdapter) Is Nothing) AndAlso (Not (Me._orderAdapter.Connection) Is Nothing)) Then
                Return Me._orderAdapter.Connection
            End If
            Return Nothing
        End Get
        Set(ByVal value As IDbConnection)
            Me._connection = value
        End Set
    End Property

    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),
     DebuggerNonUserCode(),
     System.ComponentModel.Browsable(False)>
    Public ReadOnly Property AdapterCount() As Integer
        Get
            Dim count As Integer = 0
            ' Only one adapter slot exists, so the count is 0 or 1.
            If (Not (Me._orderAdapter) Is Nothing) Then
                count = (count + 1)
            End If
            Return count
        End Get
    End Property

    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),
     DebuggerNonUserCode()>
    Private Function UpdateUpdatedRows(ByVal dataSet As CurrencyDataSet, ByVal allChangedRows As List(Of DataRow), ByVal allAddedRows As List(Of DataRow)) As Integer
        Dim result As Integer = 0
        If (Not (Me._orderAdapter) Is Nothing) Then
            ' Only rows in the modified state are picked; new rows are in Added state and go
            ' through UpdateInsertedRows instead.
            Dim updatedRows() As DataRow = dataSet.CurrencyCodeTable.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent)
            ' Drops any row already recorded in allAddedRows, so a row sent as an insert in this
            ' run is not also sent as an update.
            updatedRows = Me.GetRealUpdatedRows(updatedRows, allAddedRows)
            If ((Not (updatedRows) Is Nothing) AndAlso (0 < updatedRows.Length)) Then
                ' Sent rows are recorded in allChangedRows so that UpdateAllChildren can accept
                ' them once the transaction commits.
                result = (result + Me._orderAdapter.Update(updatedRows))
                allChangedRows.AddRange(updatedRows)
            End If
        End If
        Return result
    End Function

    <DebuggerNonUserCode(),
     System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Private Function UpdateInsertedRows(ByVal dataSet As CurrencyDataSet, ByVal allAddedRows As List(Of DataRow)) As Integer
        Dim result As Integer = 0
        If (Not (Me._orderAdapter) Is Nothing) Then
            ' Rows collected here feed GetRealUpdatedRows when inserts run first, and on failure
            ' they are reset to Added state.
            Dim addedRows() As DataRow = dataSet.CurrencyCodeTable.Select(Nothing, Nothing, DataViewRowState.Added)
            If ((Not (addedRows) Is Nothing) AndAlso (0 < addedRows.Length)) Then
                result = (result + Me._orderAdapter.Update(addedRows))
                allAddedRows.AddRange(addedRows)
            End If
        End If
        Return result
    End Function

    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),
     DebuggerNonUserCode()>
    Private Function UpdateDeletedRows(ByVal dataSet As CurrencyDataSet, ByVal allChangedRows As List(Of DataRow)) As Integer
        Dim result As Integer = 0
        If (Not (Me._orderAdapter) Is Nothing) Then
            ' Deleted rows are sent last and recorded so they are accepted, and so removed from
            ' the table, only after the commit.
            Dim deletedRows() As DataRow = dataSet.CurrencyCodeTable.Select(Nothing, Nothing, DataViewRowState.Deleted)
            If ((Not (deletedRows) Is Nothing) AndAlso (0 < deletedRows.Length)) Then
                result = (result + Me._orderAdapter.Update(deletedRows))
                allChangedRows.AddRange(deletedRows)
            End If
        End If
        Return result
    End Function

    <DebuggerNonUserCode(),
     System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Private Function GetRealUpdatedRows(ByVal updatedRows() As DataRow, ByVal allAddedRows As List(Of DataRow)) As DataRow()
        ' A null or empty input, or an empty added list, returns the same array; otherwise a new
        ' filtered array is built, e.g. updated {A, B, C} with added {B} gives {A, C}.
        If ((updatedRows Is Nothing) OrElse (updatedRows.Length < 1)) Then
            Return updatedRows
        End If
        If ((allAddedRows Is Nothing) OrElse (allAddedRows.Count < 1)) Then
            Return updatedRows
        End If
        Dim realUpdatedRows As New List(Of DataRow)()
        For i As Integer = 0 To updatedRows.Length - 1
            Dim row As DataRow = updatedRows(i)
            ' Contains compares DataRow references and scans the whole list for each row.
            If (allAddedRows.Contains(row) = False) Then
                realUpdatedRows.Add(row)
            End If
        Next
        Return realUpdatedRows.ToArray()
    End Function

    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),
     DebuggerNonUserCode()>
    Public Function UpdateAllChildren(ByVal dataSet As CurrencyDataSet) As Integer
        If (dataSet Is Nothing) Then
            Throw New ArgumentNullException(StringTable.ewh(-1302959672))
        End If
        ' With no pending changes, 0 is returned before any connection is opened or any
        ' transaction is begun.
        If (dataSet.HasChanges() = False) Then
            Return 0
        End If
        ' Rejects an adapter whose connection string differs from the active connection, because
        ' the adapter is switched to that shared connection below.
        If ((Not (Me._orderAdapter) Is Nothing) AndAlso (Me.HasMatchingConnection(Me._orderAdapter.Connection) = False)) Then
            Throw New ArgumentException(StringTable.ewh(-1302959675))
        End If
        Dim workConnection As IDbConnection = Me.ActiveConnection
        If (workConnection Is Nothing) Then
            Throw New ApplicationException(StringTable.ewh(-1302960029))
        End If
        Dim workConnOpened As Boolean = False
        ' A broken connection is closed first so that the closed-state check below reopens it.
        If ((workConnection.State And ConnectionState.Broken) = ConnectionState.Broken) Then
            workConnection.Close()
        End If
        If (workConnection.State = ConnectionState.Closed) Then
            workConnection.Open()
            ' Records that this call opened the connection, so the Finally block closes only a
            ' connection it opened itself.
            workConnOpened = True
        End If
        Dim workTransaction As IDbTransaction = workConnection.BeginTransaction()
        If (workTransaction Is Nothing) Then
            Throw New ApplicationException(StringTable.ewh(-1302959916))
        End If
        Dim allChangedRows As New List(Of DataRow)()
        Dim allAddedRows As New List(Of DataRow)()
        Dim adaptersWithAcceptChangesDuringUpdate As New List(Of System.Data.Common.DataAdapter)()
        Dim revertConnections As New Dictionary(Of Object, IDbConnection)()
        Dim result As Integer = 0
        Dim backupDataSet As DataSet = Nothing
        ' Merge into a fresh DataSet copies the tables and rows with their row states before
        ' anything is written.
        If Me.UseBackup Then
            backupDataSet = New DataSet()
            backupDataSet.Merge(dataSet)
        End If
        Try
            If (Not (Me._orderAdapter) Is Nothing) Then
                ' Remembers the adapter's own connection so that the Finally block can put it
                ' back.
                revertConnections.Add(Me._orderAdapter, Me._orderAdapter.Connection)
                Me._orderAdapter.Connection = CType(workConnection, System.Data.SqlClient.SqlConnection)
                Me._orderAdapter.Transaction = CType(workTransaction, System.Data.SqlClient.SqlTransaction)
                ' With AcceptChangesDuringUpdate off, rows keep their changed state until after
                ' the commit, so a rollback leaves them pending; the adapter is listed so the flag
                ' is turned back on later.
                If Me._orderAdapter.Adapter.AcceptChangesDuringUpdate Then
                    Me._orderAdapter.Adapter.AcceptChangesDuringUpdate = False
                    adaptersWithAcceptChangesDuringUpdate.Add(Me._orderAdapter.Adapter)
                End If
            End If
            ' Both branches run deletes afterwards; only the order of updates and inserts changes.
            If (Me.ChildUpdateSequence = UpdateOrderKind.UpdateInsertDelete) Then
                result = (result + Me.UpdateUpdatedRows(dataSet, allChangedRows, allAddedRows))
                result = (result + Me.UpdateInsertedRows(dataSet, allAddedRows))
            Else
                result = (result + Me.UpdateInsertedRows(dataSet, allAddedRows))
                result = (result + Me.UpdateUpdatedRows(dataSet, allChangedRows, allAddedRows))
            End If
            result = (result + Me.UpdateDeletedRows(dataSet, allChangedRows))
            ' Rows are accepted only after the commit succeeds, so a failed commit leaves every
            ' row pending.
            workTransaction.Commit()
            If (0 < allAddedRows.Count) Then
                Dim rows(allAddedRows.Count - 1) As DataRow
                allAddedRows.CopyTo(rows)
                For i As Integer = 0 To rows.Length - 1
                    rows(i).AcceptChanges()
                Next
            End If
            If (0 < allChangedRows.Count) Then
                Dim rows(allChangedRows.Count - 1) As DataRow
                allChangedRows.CopyTo(rows)
                For i As Integer = 0 To rows.Length - 1
                    rows(i).AcceptChanges()
                Next
            End If
        Catch ex As Exception
            workTransaction.Rollback()
            ' With a backup, the data set is cleared and refilled from the copy; without one, each
            ' added row is accepted and then marked Added again, so a later retry inserts it
            ' again.
            If Me.UseBackup Then
                dataSet.Clear()
                dataSet.Merge(backupDataSet)
            ElseIf (0 < allAddedRows.Count) Then
                Dim rows(allAddedRows.Count - 1) As DataRow
                allAddedRows.CopyTo(rows)
                For i As Integer = 0 To rows.Length - 1
                    Dim row As DataRow = rows(i)
                    row.AcceptChanges()
                    row.SetAdded()
                Next
            End If
            Throw ex
        Finally
            ' Closes the connection only if this call opened it; a connection that was open
            ' beforehand stays open.
            If workConnOpened Then
                workConnection.Close()
            End If
            If (Not (Me._orderAdapter) Is Nothing) Then
                ' Restores the remembered connection and clears the transaction whether the update
                ' succeeded or failed.
                Me._orderAdapter.Connection = CType(revertConnections(Me._orderAdapter), System.Data.SqlClient.SqlConnection)
                Me._orderAdapter.Transaction = Nothing
            End If
            If (0 < adaptersWithAcceptChangesDuringUpdate.Count) Then
                Dim adapters(adaptersWithAcceptChangesDuringUpdate.Count - 1) As System.Data.Common.DataAdapter
                adaptersWithAcceptChangesDuringUpdate.CopyTo(adapters)
                For i As Integer = 0 To adapters.Length - 1
                    adapters(i).AcceptChangesDuringUpdate = True
                Next
            End If
        End Try
        Return result
    End Function

    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),
     DebuggerNonUserCode()>
    Protected Sub SortRows(ByVal rows() As DataRow, ByVal relation As DataRelation, ByVal childFirst As Boolean)
        ' Sorts the array in place; the relation and the childFirst flag decide the order through
        ' ChildRowComparer.
        Array.Sort(Of DataRow)(rows, New ChildRowComparer(relation, childFirst))
    End Sub

    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),
     DebuggerNonUserCode()>
    Protected Function HasMatchingConnection(ByVal inputConnection As IDbConnection) As Boolean
        ' An explicit connection makes any input match, because UpdateAllChildren puts that
        ' connection on the adapter anyway.
        If (Not (Me._connection) Is Nothing) Then
            Return True
        End If
        ' A missing connection on either side also counts as a match; otherwise the connection
        ' strings must be equal by ordinal, case-sensitive comparison.
        If ((Me.ActiveConnection Is Nothing) OrElse (inputConnection Is Nothing)) Then
            Return True
        End If
        If String.Equals(Me.ActiveConnection.ConnectionString, inputConnection.ConnectionString, StringComparison.Ordinal) Then
            Return True
        End If
        Return False
    End Function

    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Partial Private NotInheritable Class ChildRowComparer
        Implements IComparer(Of DataRow)

        Private _relation As DataRelation

        ''' <summary>
        ''' Holds -1 when children sort first and 1 otherwise; it flips the sign of the depth
        ''' comparison in Compare.
        ''' </summary>
        Private _childFirst As Integer

        <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),
         DebuggerNonUserCode()>
        Friend Sub New(ByVal relation As DataRelation, ByVal childFirst As Boolean)
            Me._relation = relation
            If childFirst Then
                Me._childFirst = -1
            Else
                Me._childFirst = 1
            End If
        End Sub

        <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),
         DebuggerNonUserCode()>
        Public Function Compare(ByVal row1 As DataRow, ByVal row2 As DataRow) As Integer Implements IComparer(Of DataRow).Compare
            ' The same reference compares equal, and Nothing sorts before any row.
            If Object.ReferenceEquals(row1, row2) Then
                Return 0
            End If
            If (row1 Is Nothing) Then
                Return -1
            End If
            If (row2 Is Nothing) Then
                Return 1
            End If

            Dim distance1 As Integer = 0
            ' Each row's root and its distance from that root are looked up for the comparison.
            Dim root1 As DataRow = Me.GetRoot(row1, distance1)

            Dim distance2 As Integer = 0
            Dim root2 As DataRow = Me.GetRoot(row2, distance2)

            If Object.ReferenceEquals(root1, root2) Then
                ' Rows under the same root are ordered by distance; e.g. distances 2 and 0 with
                ' childFirst True give -1 * 1 = -1, so the deeper row sorts first.
                Return (Me._childFirst * distance1.CompareTo(distance2))
            ElseIf (root1.Table.Rows.IndexOf(root1) < root2.Table.Rows.IndexOf(root2)) Then
                Return -1
            Else
                Return 1
            End If
        End Function
    End Class
End Class
