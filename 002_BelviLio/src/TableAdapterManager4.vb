' Saves the pending changes of an InventoryLocationDataSet inside one transaction on the
' connection stored through Connection. UpdateAll opens that connection if it is closed, begins a
' transaction, and runs the update, insert and delete helpers in the order UpdateSequence selects.
' It then commits and accepts the rows the helpers recorded. No table adapter is held, and each
' helper returns 0 without touching the rows, so UpdateAll returns 0 and its row lists stay empty.
' On failure it rolls back, restores the data set from a copy when BackupEnabled is set, and
' rethrows. The Finally block closes the connection only if this call opened it.
' RelationRowComparer orders rows by root and depth for SortRows.
<System.ComponentModel.Designer("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerDesigner, Microsoft.VSDesigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),
 System.ComponentModel.Design.HelpKeyword("vs.data.TableAdapterManager"),
 System.ComponentModel.ToolboxItem(True)>
Partial Public NotInheritable Class TableAdapterManager4
    Inherits System.ComponentModel.Component

    ''' <summary>
    ''' Picks whether the update helper runs before or after the insert helper; the delete helper
    ''' always runs last.
    ''' </summary>
    Private _updateOrder As UpdateOrder

    ''' <summary>
    ''' When True, UpdateAll copies the data set before the transaction so that a failure can
    ''' restore it.
    ''' </summary>
    Private _backupDataSetBeforeUpdate As Boolean

    ''' <summary>
    ''' The only source of the working connection; there is no adapter connection to fall back on.
    ''' </summary>
    Private _connection As IDbConnection

    Public Sub New()
    End Sub

    <DebuggerNonUserCode(),
     System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Public Property UpdateSequence() As UpdateOrder
        Get
            Return Me._updateOrder
        End Get
        Set(ByVal value As UpdateOrder)
            Me._updateOrder = value
        End Set
    End Property

    <DebuggerNonUserCode(),
     System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Public Property BackupEnabled() As Boolean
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
    Public Property Connection() As IDbConnection
        Get
            ' Returns the stored connection or Nothing; Nothing makes UpdateAll throw once the
            ' data set has changes.
            If (Not (Me._connection) Is Nothing) Then
                Return Me._connection
            End If
            Return Nothing
        End Get
        Set(ByVal value As IDbConnection)
            Me._connection = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False),
     DebuggerNonUserCode(),
     System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Public ReadOnly Property ActiveCount() As Integer
        Get
            ' Always 0, as this manager holds no adapter.
            Return 0
        End Get
    End Property

    <DebuggerNonUserCode(),
     System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Private Function UpdateUpdatedRows(ByVal dataSet As InventoryLocationDataSet, ByVal allChangedRows As List(Of DataRow), ByVal allAddedRows As List(Of DataRow)) As Integer
        ' Returns 0 without reading the data set, leaving allChangedRows and allAddedRows as they
        ' were.
        Return 0
    End Function

    <DebuggerNonUserCode(),
     System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Private Function UpdateInsertedRows(ByVal dataSet As InventoryLocationDataSet, ByVal allAddedRows As List(Of DataRow)) As Integer
        Return 0
    End Function

    <DebuggerNonUserCode(),
     System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Private Function UpdateDeletedRows(ByVal dataSet As InventoryLocationDataSet, ByVal allChangedRows As List(Of DataRow)) As Integer
        Return 0
    End Function

    <DebuggerNonUserCode(),
     System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Private Function GetRealUpdatedRows(ByVal updatedRows() As DataRow, ByVal allAddedRows As List(Of DataRow)) As DataRow()
        ' Null or empty input, or no added rows, returns the input array itself; e.g. updated {R1,
        ' R2} with added {R2, R3} gives a new array {R1}.
        If ((updatedRows Is Nothing) OrElse (updatedRows.Length < 1)) Then
            Return updatedRows
        End If
        If ((allAddedRows Is Nothing) OrElse (allAddedRows.Count < 1)) Then
            Return updatedRows
        End If
        Dim realUpdatedRows As New List(Of DataRow)()
        For i As Integer = 0 To updatedRows.Length - 1
            Dim row As DataRow = updatedRows(i)
            ' Membership is by DataRow reference, checked with a linear scan of the added list.
            If (allAddedRows.Contains(row) = False) Then
                realUpdatedRows.Add(row)
            End If
        Next
        Return realUpdatedRows.ToArray()
    End Function

    <DebuggerNonUserCode(),
     System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Public Function UpdateAll(ByVal dataSet As InventoryLocationDataSet) As Integer
        If (dataSet Is Nothing) Then
            Throw New ArgumentNullException(StringTable.ewh(-1302892138))
        End If
        ' An unchanged data set returns 0 before any connection or transaction work.
        If (dataSet.HasChanges() = False) Then
            Return 0
        End If
        Dim workConnection As IDbConnection = Me.Connection
        If (workConnection Is Nothing) Then
            Throw New ApplicationException(StringTable.ewh(-1302960029))
        End If
        Dim workConnOpened As Boolean = False
        ' A broken connection is closed so that the closed-state check below reopens it.
        If ((workConnection.State And ConnectionState.Broken) = ConnectionState.Broken) Then
            workConnection.Close()
        End If
        If (workConnection.State = ConnectionState.Closed) Then
            workConnection.Open()
            ' Marks that this call opened the connection, so Finally closes it only in that case.
            workConnOpened = True
        End If
        ' A provider that yields no transaction stops the save before any rows or backup are
        ' touched.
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
        ' Merge into a new DataSet copies tables, rows and row states before any write.
        If Me.BackupEnabled Then
            backupDataSet = New DataSet()
            backupDataSet.Merge(dataSet)
        End If
        Try
            ' Deletes follow in both branches; only the order of updates and inserts differs.
            If (Me.UpdateSequence = UpdateOrder.UpdateInsertDelete) Then
                result = (result + Me.UpdateUpdatedRows(dataSet, allChangedRows, allAddedRows))
                result = (result + Me.UpdateInsertedRows(dataSet, allAddedRows))
            Else
                result = (result + Me.UpdateInsertedRows(dataSet, allAddedRows))
                result = (result + Me.UpdateUpdatedRows(dataSet, allChangedRows, allAddedRows))
            End If
            result = (result + Me.UpdateDeletedRows(dataSet, allChangedRows))
            ' Rows are accepted only after the commit, so a failed commit leaves them pending.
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
            ' With a backup, the data set is cleared and refilled from the copy; otherwise added
            ' rows are accepted and then set to Added again, ready for a retry.
            If Me.BackupEnabled Then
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
            ' A connection that was already open before UpdateAll stays open.
            If workConnOpened Then
                workConnection.Close()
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

    <DebuggerNonUserCode(),
     System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Protected Sub SortRows(ByVal rows() As DataRow, ByVal relation As DataRelation, ByVal childFirst As Boolean)
        ' Sorts the array in place with a RelationRowComparer built from the relation and the
        ' direction flag.
        Array.Sort(Of DataRow)(rows, New RelationRowComparer(relation, childFirst))
    End Sub

    <DebuggerNonUserCode(),
     System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Protected Function HasMatchingConnection(ByVal inputConnection As IDbConnection) As Boolean
        ' Since Connection returns _connection, every path returns True: a set field returns here,
        ' and an unset field makes Connection Nothing at the next check.
        If (Not (Me._connection) Is Nothing) Then
            Return True
        End If
        If ((Me.Connection Is Nothing) OrElse (inputConnection Is Nothing)) Then
            Return True
        End If
        If String.Equals(Me.Connection.ConnectionString, inputConnection.ConnectionString, StringComparison.Ordinal) Then
            Return True
        End If
        Return False
    End Function

    <System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
    Partial Private NotInheritable Class RelationRowComparer
        Implements IComparer(Of DataRow)

        Private _relation As DataRelation

        ''' <summary>
        ''' Holds -1 for child-first order and 1 otherwise, and multiplies the depth comparison in
        ''' Compare.
        ''' </summary>
        Private _childFirst As Integer

        <DebuggerNonUserCode(),
         System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
        Friend Sub New(ByVal relation As DataRelation, ByVal childFirst As Boolean)
            Me._relation = relation
            If childFirst Then
                Me._childFirst = -1
            Else
                Me._childFirst = 1
            End If
        End Sub

        <DebuggerNonUserCode(),
         System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>
        Public Function Compare(ByVal row1 As DataRow, ByVal row2 As DataRow) As Integer Implements IComparer(Of DataRow).Compare
            ' The same reference gives 0, and Nothing sorts before any row.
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
            Dim root1 As DataRow = Me.GetRoot(row1, distance1)

            Dim distance2 As Integer = 0
            Dim root2 As DataRow = Me.GetRoot(row2, distance2)

            If Object.ReferenceEquals(root1, root2) Then
                ' Rows sharing a root are ordered by depth; e.g. distances 1 and 3 with childFirst
                ' False give 1 * -1 = -1, so the shallower row comes first.
                Return (Me._childFirst * distance1.CompareTo(distance2))
            ElseIf (root1.Table.Rows.IndexOf(root1) < root2.Table.Rows.IndexOf(root2)) Then
                Return -1
            Else
                Return 1
            End If
        End Function
    End Class
End Class
