' Lets the user edit the HTTPS flag and the code-to-apistring pairs held in DataAccess2. Loading
' connects the table adapter, fills the ship-via table, shows the flag and copies each ApiData row
' into the form's CodeValues table. Saving stores the flag, commits pending edits, rebuilds
' ApiData's CodeValues from the form's rows and writes ApiData to the configured file as XML.
Imports System.Data.SqlClient
Imports System

Partial Public NotInheritable Class SettingsForm2


    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub SettingsForm2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The connection string is set before Fill so that the fill runs against the built
        ' connection.
        Me.TableAdapter.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Me.TableAdapter.Fill(Me.ItemsDataSet.ShipViaTable)

        Me.EnabledCheckBox.Checked = DataAccess2.Config.UseHttps()


        ' Rows are appended without clearing CodeValues first.
        For cI As Integer = 0 To (DataAccess2.ApiData.Item.Rows.Count - 1)
            Dim code As String = DataAccess2.ApiData.Item(cI).code
            Dim apistring As String = DataAccess2.ApiData.Item(cI).apistring

            Dim row As DataRow = Me.LookupDataSet.TableCollection("CodeValues").NewRow
            row("code") = code
            row("apistring") = apistring
            Me.LookupDataSet.TableCollection("CodeValues").Rows.Add(row)
        Next


        Me.ItemsGrid.Refresh()

    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        DataAccess2.Config.SetUseHttps(Me.EnabledCheckBox.Checked)
        DataAccess2.Config.SaveUseHttps(DataAccess2.Config.UseHttps())

        ' This commits an edit still in progress so that the copy below sees it.
        Me.ComboBindingSource.EndEdit()


        Dim rowC As Integer = Me.LookupDataSet.Item.Rows.Count

        ' Clearing first makes the save a full replacement: pairs removed in the form also
        ' disappear from ApiData, and zero rows leave an empty table.
        DataAccess2.ApiData.TableCollection("CodeValues").Clear()

        For cI As Integer = 0 To (rowC - 1)

            Dim code As String = Me.LookupDataSet.Item(cI).code
            Dim apistring As String = Me.LookupDataSet.Item(cI).apistring

            Dim row As DataRow = DataAccess2.ApiData.TableCollection("CodeValues").NewRow
            row("code") = code
            row("apistring") = apistring
            DataAccess2.ApiData.TableCollection("CodeValues").Rows.Add(row)
        Next

        DataAccess2.ApiData.WriteXml(DataAccess2.Config.DataFilePath)
        Me.SavedLabel.Visible = True

    End Sub

    Private Sub SavedLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SavedLabel.Click


    End Sub


End Class
