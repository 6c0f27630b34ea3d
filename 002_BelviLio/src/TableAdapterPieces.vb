''' <summary>
''' The row ordering that the table adapter managers' comparers use: the root of a row through a
''' relation, and its distance from the root (the current parent first, else the original one).
''' </summary>
Friend Module RowRelations

    Friend Function GetRoot(ByVal row As DataRow, ByVal relation As DataRelation, ByRef distance As Integer) As DataRow
        Dim root As DataRow = Climb(row, relation, DataRowVersion.Default, distance)
        If distance = 0 Then
            root = Climb(row, relation, DataRowVersion.Original, distance)
        End If
        Return root
    End Function

    ''' <summary>The table's column of that name, added when the table does not hold it yet.</summary>
    Friend Function BindColumn(ByVal table As DataTable, ByVal name As String, ByVal type As Type) As DataColumn
        If Not table.Columns.Contains(name) Then
            table.Columns.Add(name, type)
        End If
        Return table.Columns(name)
    End Function

    Private Function Climb(ByVal row As DataRow, ByVal relation As DataRelation, ByVal version As DataRowVersion, ByRef distance As Integer) As DataRow
        Dim root As DataRow = row
        Dim seen As New HashSet(Of DataRow) From {row}
        distance = 0
        Dim parent As DataRow = If(relation Is Nothing OrElse Not row.HasVersion(version), Nothing, row.GetParentRow(relation, version))
        Do While parent IsNot Nothing AndAlso seen.Add(parent)
            distance += 1
            root = parent
            parent = If(parent.HasVersion(version), parent.GetParentRow(relation, version), Nothing)
        Loop
        Return root
    End Function
End Module

Partial Class OrderTableAdapterManager
    Partial Private NotInheritable Class ChildRowComparer
        Private Function GetRoot(ByVal row As DataRow, ByRef distance As Integer) As DataRow
            Return RowRelations.GetRoot(row, Me._relation, distance)
        End Function
    End Class
End Class

Partial Class TableAdapterManager12
    Partial Private NotInheritable Class DataRowOrderComparer
        Private Function GetRoot(ByVal row As DataRow, ByRef distance As Integer) As DataRow
            Return RowRelations.GetRoot(row, Me._relation, distance)
        End Function
    End Class
End Class

Partial Class TableAdapterManager22
    Partial Private NotInheritable Class RowComparer
        Private Function GetRoot(ByVal row As DataRow, ByRef distance As Integer) As DataRow
            Return RowRelations.GetRoot(row, Me.relation, distance)
        End Function
    End Class
End Class

Partial Class TableAdapterManager4
    Partial Private NotInheritable Class RelationRowComparer
        Private Function GetRoot(ByVal row As DataRow, ByRef distance As Integer) As DataRow
            Return RowRelations.GetRoot(row, Me._relation, distance)
        End Function
    End Class
End Class

Partial Class TableAdapterUpdateManager
    Partial Private NotInheritable Class RelationRowComparer
        Private Function GetSelfReferenceParent(ByVal row As DataRow, ByRef distance As Integer) As DataRow
            Return RowRelations.GetRoot(row, Me._relation, distance)
        End Function
    End Class
End Class

Partial Class DataSetTableAdapter
    Public Function FillByLocation(ByVal dataTable As Bootstrapper.ContactTable, ByVal AccountNum As Long, ByVal CustomerType As Byte) As Integer
        Return Me.Fill(dataTable, AccountNum, CustomerType)
    End Function
End Class

Partial Class PlanPromoDataSet
    Partial Public NotInheritable Class PlanPromoGroupTable

        Public ReadOnly Property BEG_DATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBEG_DAT
            End Get
        End Property

        Public ReadOnly Property END_DATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEND_DAT
            End Get
        End Property

        Public ReadOnly Property PROMO_PRCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPROMO_PRC
            End Get
        End Property

        Public ReadOnly Property ITEM_NOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnITEM_NO
            End Get
        End Property

        Public ReadOnly Property STR_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSTR_ID
            End Get
        End Property

        Private Sub InitClass()
            Me.InitVars()
        End Sub

        ''' <summary>Finds each column by name, adding it when the table does not hold it yet.</summary>
        Friend Sub InitVars()
            Me.columnBEG_DAT = RowRelations.BindColumn(Me, "BEG_DAT", GetType(Date))
            Me.columnEND_DAT = RowRelations.BindColumn(Me, "END_DAT", GetType(Date))
            Me.columnPROMO_PRC = RowRelations.BindColumn(Me, "PROMO_PRC", GetType(Decimal))
            Me.columnITEM_NO = RowRelations.BindColumn(Me, "ITEM_NO", GetType(String))
            Me.columnSTR_ID = RowRelations.BindColumn(Me, "STR_ID", GetType(String))
        End Sub
    End Class
End Class

Partial Class MaintenanceDataSet
    Partial Public NotInheritable Class MaintenanceTable2

        Public ReadOnly Property gfc_noColumn() As System.Data.DataColumn
            Get
                Return Me.columngfc_no
            End Get
        End Property

        Public ReadOnly Property lst_maint_datColumn() As System.Data.DataColumn
            Get
                Return Me.columnlst_maint_dat
            End Get
        End Property

        Private Sub InitClass()
            Me.InitVars()
        End Sub

        Friend Sub InitVars()
            Me.columngfc_no = RowRelations.BindColumn(Me, "gfc_no", GetType(String))
            Me.columnlst_maint_dat = RowRelations.BindColumn(Me, "lst_maint_dat", GetType(Date))
        End Sub
    End Class
End Class
