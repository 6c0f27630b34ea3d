' Edits the database connection settings. On load the boxes are filled from DataAccess2.Config,
' and Save or Test writes the trimmed values back, with the password passed through
' DataAccess2.EncodePassword. Test then calls DataAccess2.CanConnect and shows the outcome in
' StatusLabel, which each button handler reuses for feedback. Refresh fills the server dropdown by
' enumerating SQL Server instances on the network.
Option Explicit On
Public NotInheritable Class DatabaseConnectionForm
    Sub New()
        InitializeComponent()
    End Sub

    Private Sub DatabaseConnectionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ServerComboBox.Text = DataAccess2.Config.GetServerName()
        UserNameTextBox.Text = DataAccess2.Config.GetUserName()
        DatabaseTextBox.Text = DataAccess2.Config.GetDatabaseName()
        ' The password box is filled from DataAccess2.ConnectionSuffix, not from Config.
        PasswordTextBox.Text = DataAccess2.ConnectionSuffix
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        DataAccess2.Config.SaveSettings(Trim(ServerComboBox.Text), Trim(UserNameTextBox.Text), Trim(DatabaseTextBox.Text), DataAccess2.EncodePassword(Trim(PasswordTextBox.Text)))
        StatusLabel.Text = "Saved"
        StatusLabel.ForeColor = Color.Green
        StatusLabel.Visible = True
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        ' Return control back to the main program.
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestButton.Click
        StatusLabel.Visible = False

        DataAccess2.Config.SaveSettings(Trim(ServerComboBox.Text), Trim(UserNameTextBox.Text), Trim(DatabaseTextBox.Text), DataAccess2.EncodePassword(PasswordTextBox.Text))    ' need to save first
        Dim result As Boolean = DataAccess2.CanConnect()
        ' The one-second pause blocks the UI thread before the result is shown.
        System.Threading.Thread.Sleep(1000)
        If result = True Then
            StatusLabel.Text = "Success"
            StatusLabel.ForeColor = Color.Green
            StatusLabel.Visible = True
        Else
            StatusLabel.Text = "Failure"
            StatusLabel.ForeColor = Color.Red
            StatusLabel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The dropdown is cleared first, so on any error it stays empty and the message is shown in a
    ''' box.
    ''' </summary>
    Private Sub GetSqlServers()
        Dim td As System.Data.DataTable = Nothing
        Dim tr As DataRow = Nothing
        ServerComboBox.Items.Clear()
        Try
            td = System.Data.Sql.SqlDataSourceEnumerator.Instance.GetDataSources
            For Each tr In td.Rows
                ' Column 0 holds the server name and column 1 the instance, so "SRV1" with
                ' "SQLEXPRESS" becomes "SRV1\SQLEXPRESS", while an empty instance gives just
                ' "SRV1".
                If Len(tr(1).ToString) > 0 Then
                    ServerComboBox.Items.Add(tr(0).ToString & "\" & tr(1).ToString)
                Else
                    ServerComboBox.Items.Add(tr(0).ToString)
                End If
            Next
        Catch ex As System.Data.SqlClient.SqlException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")
        Finally
            tr = Nothing
            td = Nothing
        End Try
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshButton.Click
        StatusLabel.Text = "Refreshing...."
        StatusLabel.ForeColor = Color.Green
        StatusLabel.Visible = True
        ' The enumeration runs on the UI thread, so Refresh forces the label to paint before the
        ' form blocks.
        Me.Refresh()
        GetSqlServers()
        StatusLabel.Text = "Complete"
        StatusLabel.ForeColor = Color.Green
        StatusLabel.Visible = True
        Me.Refresh()
        System.Threading.Thread.Sleep(1000)
        ' Only the text is cleared; the label stays visible.
        StatusLabel.Text = String.Empty
        Me.Refresh()

    End Sub

    Private Sub ShowPasswordMenuItem_Click(sender As Object, e As EventArgs) Handles ShowPasswordMenuItem.Click
        If PasswordTextBox.PasswordChar = "*" Then
            ' Nothing sets PasswordChar to the zero character, which shows the text as typed.
            PasswordTextBox.PasswordChar = Nothing
        Else
            PasswordTextBox.PasswordChar = "*"
        End If
    End Sub
End Class
