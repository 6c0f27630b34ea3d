<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RefreshButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.RecordsGrid = New System.Windows.Forms.DataGridView()
        Me.FilterLabel = New System.Windows.Forms.Label()
        Me.FilterTextBox = New System.Windows.Forms.TextBox()
        Me.ApplyFilterButton = New System.Windows.Forms.Button()
        Me.ClearFilterButton = New System.Windows.Forms.Button()
        Me.RecordsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RecordsDataSet = New LogDataSet()
        Me.RecordsAdapter = New LookupAdapter()
        Me.FirstColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SecondColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ThirdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FourthColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FillColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.RecordsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RecordsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RecordsDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RefreshButton
        '
        Me.RefreshButton.Location = New System.Drawing.Point(275, 475)
        Me.RefreshButton.Name = "btnSave"
        Me.RefreshButton.Size = New System.Drawing.Size(128, 23)
        Me.RefreshButton.TabIndex = 8
        Me.RefreshButton.Text = "Add"
        Me.RefreshButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(452, 475)
        Me.CloseButton.Name = "btnCancel"
        Me.CloseButton.Size = New System.Drawing.Size(128, 23)
        Me.CloseButton.TabIndex = 7
        Me.CloseButton.Text = "Reset Password"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ResetButton
        '
        Me.ResetButton.Location = New System.Drawing.Point(104, 475)
        Me.ResetButton.Name = "btnEdit"
        Me.ResetButton.Size = New System.Drawing.Size(128, 23)
        Me.ResetButton.TabIndex = 6
        Me.ResetButton.Text = "Deactivate"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'RecordsGrid
        '
        Me.RecordsGrid.AllowUserToAddRows = False
        Me.RecordsGrid.AllowUserToDeleteRows = False
        Me.RecordsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RecordsGrid.AutoGenerateColumns = False
        Me.RecordsGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader
        Me.RecordsGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.RecordsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RecordsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FirstColumn, Me.SecondColumn, Me.ThirdColumn, Me.FourthColumn, Me.FillColumn})
        Me.RecordsGrid.DataSource = Me.RecordsBindingSource
        Me.RecordsGrid.Location = New System.Drawing.Point(2, 48)
        Me.RecordsGrid.Name = "dgvUsers"
        Me.RecordsGrid.ReadOnly = True
        Me.RecordsGrid.Size = New System.Drawing.Size(727, 402)
        Me.RecordsGrid.TabIndex = 5
        '
        'FilterLabel
        '
        Me.FilterLabel.AutoSize = True
        Me.FilterLabel.Location = New System.Drawing.Point(10, 17)
        Me.FilterLabel.Name = "Label1"
        Me.FilterLabel.Size = New System.Drawing.Size(143, 13)
        Me.FilterLabel.TabIndex = 10
        Me.FilterLabel.Text = "Search by first or last name"
        '
        'FilterTextBox
        '
        Me.FilterTextBox.Location = New System.Drawing.Point(143, 14)
        Me.FilterTextBox.Name = "txtSearch"
        Me.FilterTextBox.Size = New System.Drawing.Size(157, 20)
        Me.FilterTextBox.TabIndex = 11
        '
        'ApplyFilterButton
        '
        Me.ApplyFilterButton.Location = New System.Drawing.Point(306, 12)
        Me.ApplyFilterButton.Name = "btnSearch"
        Me.ApplyFilterButton.Size = New System.Drawing.Size(75, 23)
        Me.ApplyFilterButton.TabIndex = 12
        Me.ApplyFilterButton.Text = "Search"
        Me.ApplyFilterButton.UseVisualStyleBackColor = True
        '
        'ClearFilterButton
        '
        Me.ClearFilterButton.Location = New System.Drawing.Point(387, 12)
        Me.ClearFilterButton.Name = "btnClear"
        Me.ClearFilterButton.Size = New System.Drawing.Size(75, 23)
        Me.ClearFilterButton.TabIndex = 13
        Me.ClearFilterButton.Text = "Clear"
        Me.ClearFilterButton.UseVisualStyleBackColor = True
        '
        'RecordsBindingSource
        '
        Me.RecordsBindingSource.DataMember = "TP_Users_"
        Me.RecordsBindingSource.DataSource = Me.RecordsDataSet
        '
        'RecordsDataSet
        '
        Me.RecordsDataSet.DataSetName = "ZaldeVioCPIDataSet"
        Me.RecordsDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'RecordsAdapter
        '
        Me.RecordsAdapter.ClearBeforeFill = True
        '
        'FirstColumn
        '
        Me.FirstColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.FirstColumn.DataPropertyName = "NameLast"
        Me.FirstColumn.FillWeight = 125.0!
        Me.FirstColumn.HeaderText = "Last Name"
        Me.FirstColumn.Name = "DataGridViewTextBoxColumn1"
        Me.FirstColumn.ReadOnly = True
        Me.FirstColumn.Width = 67
        '
        'SecondColumn
        '
        Me.SecondColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.SecondColumn.DataPropertyName = "NameFirst"
        Me.SecondColumn.HeaderText = "First Name"
        Me.SecondColumn.Name = "DataGridViewTextBoxColumn2"
        Me.SecondColumn.ReadOnly = True
        Me.SecondColumn.Width = 79
        '
        'ThirdColumn
        '
        Me.ThirdColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ThirdColumn.DataPropertyName = "UsernameDomain"
        Me.ThirdColumn.FillWeight = 110.0!
        Me.ThirdColumn.HeaderText = "Username"
        Me.ThirdColumn.Name = "DataGridViewTextBoxColumn3"
        Me.ThirdColumn.ReadOnly = True
        Me.ThirdColumn.Width = 110
        '
        'FourthColumn
        '
        Me.FourthColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.FourthColumn.DataPropertyName = "Enabled"
        Me.FourthColumn.HeaderText = "Active?"
        Me.FourthColumn.Name = "DataGridViewTextBoxColumn4"
        Me.FourthColumn.ReadOnly = True
        Me.FourthColumn.Width = 66
        '
        'FillColumn
        '
        Me.FillColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FillColumn.DataPropertyName = "Privileges"
        Me.FillColumn.HeaderText = "Privileges"
        Me.FillColumn.Name = "DataGridViewTextBoxColumn5"
        Me.FillColumn.ReadOnly = True
        '
        'Users
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(731, 510)
        Me.ControlBox = False
        Me.Controls.Add(Me.ClearFilterButton)
        Me.Controls.Add(Me.ApplyFilterButton)
        Me.Controls.Add(Me.FilterTextBox)
        Me.Controls.Add(Me.FilterLabel)
        Me.Controls.Add(Me.RefreshButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.RecordsGrid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Users"
        Me.Text = "Users"
        CType(Me.RecordsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecordsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecordsDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RefreshButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents RecordsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents FilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ApplyFilterButton As System.Windows.Forms.Button
    Friend WithEvents ClearFilterButton As System.Windows.Forms.Button
    Friend WithEvents RecordsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RecordsDataSet As LogDataSet
    Friend WithEvents RecordsAdapter As LookupAdapter
    Friend WithEvents FirstColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SecondColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ThirdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FourthColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FillColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
