''' <summary>
''' Lets the user pick a table and one of its fields and add or remove that pair as a mapping row in
''' the shared DataAccess2.ApiData dataset, saving it to the mappings XML file after every change.
''' On load, the table list is filled and its first entry selected, which raises the table selection
''' handler; that handler loads the matching field list. Every add, delete or selection change ends
''' in canAdd_canRemove, which turns on either the add button or the delete button. It does this by
''' checking whether the current table and field pair already exists among the CustomItemAttr rows
''' that are not deleted.
''' </summary>
Public Class MappingForm

    'HANDLES

    Private Sub MappingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' If this call throws, TablesDataSet keeps its earlier value, so the Nothing check
            ' below decides whether the list is filled.
            TablesDataSet = ProductQueries.LoadProductTable()

        Catch ex As Exception
            Dim logger As New Logger()
            Dim entry As New Logger.LogEntry()
            entry.LogDate = Now
            entry.Level = BelviLio.LogLevel.ERRORS
            entry.Message = "Could Not Load Optional Mapping Fields Window"
            entry.Details = ex.Message
            logger.Log(entry)

        End Try


        If TablesDataSet IsNot Nothing Then

        For x = 0 To TablesDataSet.TablesTable.Rows.Count - 1

            TableComboBox.Items.Add(TablesDataSet.TablesTable.Rows(x)("table_name"))

        Next


        If TablesDataSet.TablesTable.Rows.Count > 0 Then
            ' Setting SelectedItem raises TableComboBox.SelectedIndexChanged, so the field list
            ' and button states are loaded here without a separate call.
            TableComboBox.SelectedItem = TablesDataSet.TablesTable.Rows(0)("table_name")
        End If

        End If


        BindingSource.DataSource = DataAccess2.ApiData


    End Sub


    Private Sub exit_click(sender As Object, e As EventArgs)

        Me.Close()

    End Sub


    Private Sub dropdown_tablename_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TableComboBox.SelectedIndexChanged

        FieldComboBox.Items.Clear()

        ' The field list is cleared before loading, so fields from the previously chosen table
        ' never remain.
        If TableComboBox.SelectedItem.ToString IsNot Nothing Then

            Try

                FieldsDataSet = ProductQueries.LoadProductTableByKey(TableComboBox.SelectedItem.ToString)

            Catch ex As Exception

                Dim logger As New Logger()
                Dim entry As New Logger.LogEntry()
                entry.LogDate = Now
                entry.Level = BelviLio.LogLevel.ERRORS
                entry.Message = "Could Bind Optional Field Name Dropdown"
                entry.Details = ex.Message
                logger.Log(entry)

                ' Buttons are still updated before leaving, so the form reflects the now empty
                ' field list rather than the previous table's state.
                Call canAdd_canRemove()
                Exit Sub

            End Try

            For x = 0 To FieldsDataSet.FieldsTable.Rows.Count - 1

                FieldComboBox.Items.Add(FieldsDataSet.FieldsTable.Rows(x)("field_name"))

            Next


            If FieldsDataSet.FieldsTable.Rows.Count > 0 Then
                ' Selecting the first field raises FieldComboBox.SelectedIndexChanged, which
                ' reruns canAdd_canRemove for the new pair.
                FieldComboBox.SelectedItem = FieldsDataSet.FieldsTable.Rows(0)("field_name")
            End If

            Call canAdd_canRemove()

        End If

    End Sub


    Private Sub add_button_Click(sender As Object, e As EventArgs) Handles AddButton.Click

        If TableComboBox.SelectedItem Is Nothing Or FieldComboBox.SelectedItem Is Nothing Then Exit Sub
        Dim tablename As String = TableComboBox.SelectedItem.ToString
        Dim fieldname As String = FieldComboBox.SelectedItem.ToString

        Dim newRow As DataRow = DataAccess2.ApiData.TableCollection("table_mappings").NewRow
        Dim rowCount As Integer = DataAccess2.ApiData.CustomItemAttr.Rows.Count


        Try

            newRow("table_name") = tablename
            newRow("field_name") = fieldname
            ' For example, table "products" and field "color" give the description "products
            ' color".
            newRow("description") = tablename & " " & fieldname

            DataAccess2.ApiData.TableCollection("table_mappings").Rows.Add(newRow)

            ' The whole dataset is written right after the row is added, so the mappings file
            ' matches memory after each successful add.
            DataAccess2.ApiData.WriteXml(DataAccess2.Config.MappingsFilePath)

            MappingGrid.Refresh()

        Catch ex As Exception

            Dim logger As New Logger()
            Dim entry As New Logger.LogEntry()
            entry.LogDate = Now
            entry.Level = BelviLio.LogLevel.ERRORS
            entry.Message = "Could Not Save Optional Field Mapping"
            entry.Details = ex.Message
            logger.Log(entry)

            MessageBox.Show("Could Not Save Optional Field Mapping: " & ex.Message)

        End Try

        Call canAdd_canRemove()

    End Sub

    Private Sub canAdd_canRemove()
        'THIS WILL DETERMIN IF A NEW MAPPING CAN BE INSERT OR A CURIENT MAPPING CAN BE REMOVED

        Dim mapping_count As Integer = DataAccess2.ApiData.CustomItemAttr.Rows.Count
        Dim tablename As String

        Try
            ' ToString on a missing selection throws, and the catch turns that into Nothing so the
            ' scan below still runs.
            tablename = TableComboBox.SelectedItem.ToString
        Catch
            tablename = Nothing
        End Try

        Dim fieldname As String

        Try
            fieldname = FieldComboBox.SelectedItem.ToString
        Catch
            fieldname = Nothing
        End Try

        ' Defaults to assuming no matching mapping exists; the loop flips both buttons when it
        ' finds one.
        AddButton.Enabled = True
        DeleteButton.Enabled = False

        For x = 0 To mapping_count - 1

            ' AndAlso checks RowState first because reading columns of a Deleted row throws
            ' DeletedRowInaccessibleException.
            If DataAccess2.ApiData.CustomItemAttr(x).RowState <> DataRowState.Deleted AndAlso (DataAccess2.ApiData.CustomItemAttr(x).table_name = tablename And DataAccess2.ApiData.CustomItemAttr(x).field_name = fieldname) Then

                AddButton.Enabled = False
                DeleteButton.Enabled = True

                Exit For

            End If

        Next

        MappingGrid.Refresh()
    End Sub

    Private Sub dropdown_fieldname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FieldComboBox.SelectedIndexChanged
        Call canAdd_canRemove()
    End Sub

    Private Sub delete_button_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click

        If TableComboBox.SelectedItem Is Nothing Or FieldComboBox.SelectedItem Is Nothing Then Exit Sub
        Dim mapping_count As Integer = DataAccess2.ApiData.CustomItemAttr.Rows.Count
        Dim tablename As String = TableComboBox.SelectedItem.ToString
        Dim fieldname As String = FieldComboBox.SelectedItem.ToString

        For x = 0 To mapping_count - 1

            If DataAccess2.ApiData.CustomItemAttr(x).RowState <> DataRowState.Deleted AndAlso (DataAccess2.ApiData.CustomItemAttr(x).table_name = tablename And DataAccess2.ApiData.CustomItemAttr(x).field_name = fieldname) Then

                ' Delete marks the row Deleted instead of removing it from Rows, which is why both
                ' scans skip Deleted rows; Exit For limits this to the first match.
                DataAccess2.ApiData.CustomItemAttr(x).Delete()

                Exit For

            End If

        Next

        ' The dataset is saved after the delete, so the mappings file reflects the removal.
        DataAccess2.ApiData.WriteXml(DataAccess2.Config.MappingsFilePath)

        MappingGrid.Refresh()

        Call canAdd_canRemove()

    End Sub

End Class
