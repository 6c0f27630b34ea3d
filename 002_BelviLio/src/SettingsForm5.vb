''' <summary>
''' Dialog for one switch. On load it shows the stored product-runner flag in OptionCheckBox and
''' hides StatusLabel. Save stores the checkbox value, then applies the setting as re-read from
''' ApiSettings rather than taken from the checkbox, and shows StatusLabel.
''' </summary>
Public NotInheritable Class SettingsForm5
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    Private Sub SettingsForm5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.OptionCheckBox.Checked = DataAccess2.ApiSettings.IsProductRunnerEnabled()
        Me.StatusLabel.Visible = False
    End Sub
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        DataAccess2.ApiSettings.SetProductRunnerEnabled(Me.OptionCheckBox.Checked)
        DataAccess2.ApiSettings.ApplyProductRunner(DataAccess2.ApiSettings.IsProductRunnerEnabled())
        Me.StatusLabel.Visible = True
    End Sub
End Class
