' This settings form edits a transfer option and a list of store codes paired with API strings. On
' load it fills the pay code table through Connector, shows the saved option, and copies store
' pairs from DataAccess2.ApiData into the local Store table for the grid. On save it writes the
' option, rebuilds ApiData's Store table from LocalDataSet.Config, and writes that data set to the
' configured XML path.
Imports System

Public NotInheritable Class SettingsForm
    Private Sub CancelButton_Click(sender As System.Object, e As System.EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

    Private Sub SettingsForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The connection string has to be set before Fill opens the connection.
        Connector.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Connector.Fill(ConfigDataSet.PayCodeTable)

        OptionCheckBox.Checked = DataAccess2.Config.GetTransferMaxOnly()
        Dim i As Integer
        Dim store, storeid As String
        Dim newrow As DataRow
        For i = 0 To DataAccess2.ApiData.Config.Rows.Count - 1
            store = DataAccess2.ApiData.Config(i).code
            storeid = DataAccess2.ApiData.Config(i).apistring

            newrow = LocalDataSet.TableCollection("Store").NewRow
            newrow("code") = store
            newrow("apistring") = storeid
            LocalDataSet.TableCollection("Store").Rows.Add(newrow)
        Next
        PairGrid.Refresh()
    End Sub

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        DataAccess2.Config.SetTransferMaxOnly(OptionCheckBox.Checked)
        DataAccess2.Config.WriteSettings(DataAccess2.Config.GetTransferMaxOnly())

        ' Commits any pending grid edit so the row being edited is included in the row count and
        ' the copy.
        GridBindingSource.EndEdit()
        Dim numrows As Integer = LocalDataSet.Config.Rows.Count
        Dim i As Integer
        Dim store, storeid As String
        Dim newrow As DataRow

        ' Clearing first leaves Store with exactly the local rows; if an exception occurs partway,
        ' the table stays partially rebuilt and no XML is written.
        DataAccess2.ApiData.TableCollection("Store").Clear()
        Try
            For i = 0 To numrows - 1
                store = LocalDataSet.Config(i).code
                storeid = LocalDataSet.Config(i).apistring

                newrow = DataAccess2.ApiData.TableCollection("Store").NewRow
                newrow("code") = store
                newrow("apistring") = storeid
                DataAccess2.ApiData.TableCollection("Store").Rows.Add(newrow)
            Next
            DataAccess2.ApiData.WriteXml(DataAccess2.Config.dataTransferSetting_sourceXML)

            StatusLabel.ForeColor = Drawing.Color.Green
            StatusLabel.Text = "Data Transfer Complete"
        Catch ex As Exception
            StatusLabel.ForeColor = Drawing.Color.Red
            StatusLabel.Text = "Error"
        End Try
        ' Runs after both success and failure, so the label always shows an outcome.
        StatusLabel.Visible = True
    End Sub
End Class
