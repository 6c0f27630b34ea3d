''' <summary>
''' A form for adding and removing page ids in the shared DataAccess2.ApiData dataset, using the id
''' chosen in PageSelector. On load it fills the location table and binds the grid's source to that
''' dataset. Each selection change scans PayCode for the id and toggles Add and Remove so that only
''' the fitting action is enabled. Add and Remove both change the dataset, then save it to the
''' configured file and refresh the grid.
''' </summary>
Public NotInheritable Class PageEditorForm

    Private Sub PageEditorForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection string is set before Fill so the adapter fills the location table through
        ' this connection.
        AppSettings.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        AppSettings.Fill(SettingsDataSet.LocationTable)
        PageBindingSource.DataSource = DataAccess2.ApiData
    End Sub

    Private Sub PageSelector_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles PageSelector.SelectedValueChanged

        Dim nrows As Integer
        nrows = DataAccess2.ApiData.PayCode.Rows.Count
        Dim selectedId As String
        Try
            selectedId = PageSelector.SelectedValue.ToString
        Catch
            selectedId = Nothing
        End Try


        AddButton.Enabled = True
        RemoveButton.Enabled = False
        ' Only the first matching row is needed: a found id disables Add so the same id is not
        ' added again.
        For row = 0 To nrows - 1
            If DataAccess2.ApiData.PayCode(row).id = selectedId Then
                AddButton.Enabled = False
                RemoveButton.Enabled = True
                Exit For
            End If
        Next
        PagesGrid.Refresh()

    End Sub

    Private Sub AddButton_Click(sender As System.Object, e As System.EventArgs) Handles AddButton.Click
        Dim nr As DataRow
        Dim selectedId As String
        Dim nrall As Integer
        If PageSelector.SelectedValue Is Nothing Then Return
        selectedId = PageSelector.SelectedValue.ToString()
        nr = DataAccess2.ApiData.TableCollection("Upload").NewRow()
        nrall = DataAccess2.ApiData.PayCode.Rows.Count

        ' Example: with multiple pages disallowed and one PayCode row, nrall is 1, so the add is
        ' refused and ErrorLabel shows.
        If DataAccess2.Config.AllowMultiplePages() Or nrall = 0 Then
            nr("id") = selectedId
            DataAccess2.ApiData.TableCollection("Upload").Rows.Add(nr)
            ' The whole dataset is written after each add, so the file follows the in-memory
            ' state.
            DataAccess2.ApiData.WriteXml(DataAccess2.Config.DataFilePath)
            PagesGrid.Refresh()
            AddButton.Enabled = False
            RemoveButton.Enabled = True
        Else
            ErrorLabel.Visible = True
        End If
    End Sub

    Private Sub RemoveButton_Click(sender As System.Object, e As System.EventArgs) Handles RemoveButton.Click
        Dim nrall As Integer
        Dim rw As Integer
        Dim selectedId As String
        nrall = DataAccess2.ApiData.PayCode.Rows.Count
        If PageSelector.SelectedValue Is Nothing Then Return
        selectedId = PageSelector.SelectedValue.ToString
        For rw = 0 To nrall - 1
            If DataAccess2.ApiData.PayCode(rw).id = selectedId Then
                ' Delete marks only the first matching row, and the WriteXml call below saves the
                ' result.
                DataAccess2.ApiData.PayCode(rw).Delete()
                Exit For
            End If
        Next

        DataAccess2.ApiData.WriteXml(DataAccess2.Config.DataFilePath)

        PagesGrid.Refresh()
        AddButton.Enabled = True
        RemoveButton.Enabled = False

    End Sub

End Class
