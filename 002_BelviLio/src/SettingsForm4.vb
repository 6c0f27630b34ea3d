''' <summary>
''' Edits the employee-tips settings. The form loads the stored flag and database name, keeps the
''' combo box enabled only while the checkbox is checked, and saves both on demand, reporting the
''' outcome in a status label.
''' </summary>
Public Class SettingsForm4

    Private Sub SettingsForm4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Fill runs against the main connection string.
        ConfigAdapter.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        ConfigAdapter.Fill(ConfigData.CustomerTable)

        EnableCheckBox.Checked = DataAccess2.Config.useEmpyeeTips()
        DatabaseComboBox.Text = DataAccess2.Config.EmployeeTips()

        ' Repeats the CheckedChanged rule, because setting Checked raises that event only when the
        ' value changes.
        If Not EnableCheckBox.Checked Then
            DatabaseComboBox.Enabled = False
        Else
            DatabaseComboBox.Enabled = True
        End If

        StatusLabel.Visible = False

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub


    Private Sub EnableCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles EnableCheckBox.CheckedChanged
        If Not EnableCheckBox.Checked Then
            DatabaseComboBox.Enabled = False
        Else
            DatabaseComboBox.Enabled = True
        End If
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Try
            ' The text is trimmed before saving. An exception shows its message in red and leaves
            ' the form open.
            DataAccess2.Config.saveTips(EnableCheckBox.Checked, Trim(DatabaseComboBox.Text))
            StatusLabel.Text = "Configuración Guardada"
            StatusLabel.ForeColor = Drawing.Color.Green
            StatusLabel.Visible = True
        Catch ex As Exception
            StatusLabel.Text = ex.Message
            StatusLabel.ForeColor = Drawing.Color.Red
            StatusLabel.Visible = True
        End Try
    End Sub
End Class
