' Lets the user pick a store from the database store list and saves the choice. On load, the form
' fills the combo box and preselects the configured store. On save, it checks the selection,
' writes the new store id into the settings XML file, and then updates the in-memory
' configuration.
Partial Public NotInheritable Class StoreSelectForm

    Private Sub cancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'get db stores and terminals
        storeTableAdapter.Connection.ConnectionString = DataAccess2.BuildConnectionString()

        ' The connection string is set on the line above so that this Fill reads from the database
        ' that DataAccess2 builds.
        storeTableAdapter.Fill(StoreDataSet.Stores)

        ' An empty configured id leaves the combo box on its default selection.
        If DataAccess2.Config.StoreId.Length > 0 Then
            Me.storeComboBox.SelectedValue = DataAccess2.Config.StoreId
        End If

    End Sub

    Private Sub saveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveButton.Click
        ' Whitespace-only values are rejected, so "  " trims to length 0 and shows the red
        ' message.
        If Me.storeComboBox.SelectedValue IsNot Nothing AndAlso Len(Trim(Me.storeComboBox.SelectedValue.ToString)) > 0 Then
            'Set the store id to the user selected value
            DataAccess2.ApiData.SettingsTable.FindByKey(DataAccess2.Config.Key).cpstoreid = Trim(Me.storeComboBox.SelectedValue.ToString)
            ' The settings row for Config.Key must exist, and it is updated before this write so
            ' that the file holds the new store id.
            DataAccess2.ApiData.WriteXml(DataAccess2.Config.FilePath)

            'Save the selection
            DataAccess2.Config.StoreId = Trim(Me.storeComboBox.SelectedValue.ToString)
            Me.statusLabel.Text = "Store Id Selected."
            Me.statusLabel.ForeColor = Color.Green
        Else
            Me.statusLabel.Text = "You need to select a store id."
            Me.statusLabel.ForeColor = Color.Red
        End If
    End Sub
End Class
