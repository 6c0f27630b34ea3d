''' <summary>
''' Windows form listing IntegratorLogTable rows in a grid, with last-name filtering and a confirmed
''' reset. Loading and refreshing both point the table adapter at
''' DataAccess2.BuildAlternateConnectionString before filling the dataset. Filtering goes through
''' the binding source, so it narrows the rows already loaded and does not query the database again.
''' Each handler acts only while DataAccess2.IsDebug is True; otherwise every button does nothing.
''' </summary>
Public NotInheritable Class RecordsForm

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub Users_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If DataAccess2.IsDebug = True Then
            ' The connection string is set before each Fill, so every load reads through the
            ' alternate connection.
            Me.RecordsAdapter.Connection.ConnectionString = DataAccess2.BuildAlternateConnectionString()
            Me.RecordsAdapter.Fill(Me.RecordsDataSet.IntegratorLogTable)
        End If
    End Sub

    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles RefreshButton.Click
        If DataAccess2.IsDebug = True Then
            CurrentUserManage()
        End If
    End Sub

    Private Sub CurrentUserManage()
        If DataAccess2.IsDebug = True Then
            Dim bindingManager As CurrencyManager = DirectCast(Me.BindingContext(RecordsGrid.DataSource), CurrencyManager)

            ' Used by both refresh and reset, so the grid shows the database state after either
            ' action.
            Me.RecordsAdapter.Connection.ConnectionString = DataAccess2.BuildAlternateConnectionString()
            Me.RecordsAdapter.Fill(Me.RecordsDataSet.IntegratorLogTable)
        End If
    End Sub

    Private Sub btnSave_Click_1(sender As System.Object, e As System.EventArgs)
        If DataAccess2.IsDebug = True Then
            Dim logManager As New Logger()
            logManager.PurgeOldLogs()
            CurrentUserManage()
        End If
    End Sub

    Private Sub btnCancel_Click_1(sender As System.Object, e As System.EventArgs) Handles ResetButton.Click
        If DataAccess2.IsDebug = True Then
            ' Only a Yes answer continues; any other answer leaves the data and grid unchanged.
            If MessageBox.Show("This will permanently reset the users password. Proceed?", "Alert", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Dim logManager As New Logger()
                logManager.InitializeDatabase()
                CurrentUserManage()
            End If
        End If
    End Sub

    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles ApplyFilterButton.Click
        If DataAccess2.IsDebug = True Then
            ' The filter is a DataColumn expression, so the raw text is escaped first; a bare
            ' quote would end the string literal early.
            Dim searchFilter As String = EscapeLikeValue(FilterTextBox.Text)
            searchFilter = "(NameLast LIKE '%" + searchFilter + "%')"

            RecordsBindingSource.Filter = searchFilter
        End If
    End Sub

    Private Sub btnClear_Click(sender As System.Object, e As System.EventArgs) Handles ClearFilterButton.Click
        If DataAccess2.IsDebug = True Then
            ' An empty filter shows every loaded row again.
            RecordsBindingSource.Filter = String.Empty
            FilterTextBox.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Bracketing *, %, [ and ] makes LIKE match them literally, and a doubled quote stays inside
    ''' the literal; "O'Br%" becomes "O''Br[%]".
    ''' </summary>
    Private Shared Function EscapeLikeValue(ByVal value As String) As String
        Dim builder As New System.Text.StringBuilder()
        For Each character As Char In value
            Select Case character
                Case "*"c, "%"c, "["c, "]"c
                    builder.Append("[").Append(character).Append("]")
                Case "'"c
                    builder.Append("''")
                Case Else
                    builder.Append(character)
            End Select
        Next
        Return builder.ToString()
    End Function

End Class
