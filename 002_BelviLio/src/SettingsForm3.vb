' Settings dialog that loads pay-code and program lists from the database, preselects the stored
' choices, and writes the user's selections back through DataAccess2.Config. On load, both table
' adapters take their connection string from DataAccess2.BuildConnectionString before filling
' their data sets, then the combo boxes and check boxes are set from the stored configuration. The
' custom-options check box decides whether the other three inputs can be edited, both after
' loading and on every change. Saving reads the controls and stores them in a fixed order, then
' reports the outcome in lblConnected.
Imports System.Windows.Forms

Public NotInheritable Class SettingsForm3

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles CloseButton.Click

        Me.Close()

    End Sub

    Private Sub SettingsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.PayCodeTableAdapter.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        ' The lists must be filled before SelectedValue is set, or the stored code has no item to
        ' match and nothing is selected.
        Me.PayCodeTableAdapter.Fill(Me.OptionsDataSet.PayCodeTable)

        SecondaryComboBox.SelectedValue = DataAccess2.Config.GetPayCode()

        Me.ProgramTableAdapter.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Me.ProgramTableAdapter.Fill(Me.PrimaryDataSet.ProgramTable)

        PrimaryComboBox.SelectedValue = DataAccess2.Config.GetProgramName()

        AutoSaveCheckBox.Checked = DataAccess2.Config.GetAutoSave()
        UseCustomOptionsCheckBox.Checked = DataAccess2.Config.GetUseCustomOptions()

        ' Called directly after the check boxes are set, so the enabled state matches the loaded
        ' value even if CheckedChanged did not fire.
        AutomaticPostingCheckBox_CheckedChanged()

    End Sub

    Private Sub AutomaticPostingCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles UseCustomOptionsCheckBox.CheckedChanged

        AutomaticPostingCheckBox_CheckedChanged()

    End Sub

    ''' <summary>
    ''' When custom options are off, the early return leaves the auto-save box and both combo boxes
    ''' disabled; otherwise all three are enabled.
    ''' </summary>
    Private Sub AutomaticPostingCheckBox_CheckedChanged()

        If Not UseCustomOptionsCheckBox.Checked Then
            AutoSaveCheckBox.Enabled = False
            SecondaryComboBox.Enabled = False
            PrimaryComboBox.Enabled = False
            Return
        End If

        AutoSaveCheckBox.Enabled = True
        SecondaryComboBox.Enabled = True
        PrimaryComboBox.Enabled = True

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        Dim automatedPosting As Boolean
        Dim enableAutomatedPosting As Boolean

        ' Both flags simply mirror the custom-options box, so posting is stored as on only when
        ' custom options are on.
        If UseCustomOptionsCheckBox.Checked Then

            automatedPosting = True
            enableAutomatedPosting = True

        Else
            automatedPosting = False
            enableAutomatedPosting = False

        End If

        Dim locationConfigKey As String
        Dim loggingSourceKey As String
        Dim syncInventory As Boolean = AutoSaveCheckBox.Checked

        Try
            ' With no item selected, SelectedValue is Nothing and ToString throws, so the catch
            ' stores an empty key instead.
            locationConfigKey = PrimaryComboBox.SelectedValue.ToString
        Catch ex As Exception
            locationConfigKey = String.Empty
        End Try

        Try
            loggingSourceKey = SecondaryComboBox.SelectedValue.ToString
        Catch ex As Exception
            loggingSourceKey = String.Empty
        End Try

        Try
            ' An exception in any of these calls skips the calls after it and the success text,
            ' and its message is shown in red.
            DataAccess2.Config.SaveOptions(automatedPosting, syncInventory, locationConfigKey)
            DataAccess2.Config.SetUseCustomOptions(enableAutomatedPosting)
            DataAccess2.Config.SetPayCode(loggingSourceKey)

            lblConnected.Text = "SUCCESS"

            lblConnected.ForeColor = System.Drawing.Color.Green
            lblConnected.Visible = True

        Catch ex As Exception
            lblConnected.Text = ex.Message
            lblConnected.ForeColor = System.Drawing.Color.Red
            lblConnected.Visible = True
        End Try

    End Sub

End Class
