<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm))
        Me.PairGrid = New System.Windows.Forms.DataGridView()
        Me.CodeColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ComboBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ConfigDataSet = New PayCodeSetupDataSet()
        Me.ApiStringColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LocalDataSet = New SetupDataSet()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.OptionCheckBox = New System.Windows.Forms.CheckBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.Connector = New LookupAdapter()
        CType(Me.PairGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConfigDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocalDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PairGrid
        '
        Me.PairGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PairGrid.AutoGenerateColumns = False
        Me.PairGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PairGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodeColumn, Me.ApiStringColumn})
        Me.PairGrid.DataSource = Me.GridBindingSource
        Me.PairGrid.Location = New System.Drawing.Point(15, 81)
        Me.PairGrid.Name = "PairGrid"
        Me.PairGrid.Size = New System.Drawing.Size(370, 176)
        Me.PairGrid.TabIndex = 22
        '
        'CodeColumn
        '
        Me.CodeColumn.DataPropertyName = "code"
        Me.CodeColumn.DataSource = Me.ComboBindingSource
        Me.CodeColumn.DisplayMember = "Code"
        Me.CodeColumn.HeaderText = "Store"
        Me.CodeColumn.Name = "CodeColumn"
        Me.CodeColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CodeColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.CodeColumn.ValueMember = "Code"
        Me.CodeColumn.Width = 150
        '
        'ComboBindingSource
        '
        Me.ComboBindingSource.DataMember = "Store"
        Me.ComboBindingSource.DataSource = Me.ConfigDataSet
        '
        'ConfigDataSet
        '
        Me.ConfigDataSet.DataSetName = "DataSet2"
        Me.ConfigDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ApiStringColumn
        '
        Me.ApiStringColumn.DataPropertyName = "apistring"
        Me.ApiStringColumn.HeaderText = "Store ID"
        Me.ApiStringColumn.Name = "ApiStringColumn"
        Me.ApiStringColumn.Width = 175
        '
        'GridBindingSource
        '
        Me.GridBindingSource.DataMember = "Store"
        Me.GridBindingSource.DataSource = Me.LocalDataSet
        '
        'LocalDataSet
        '
        Me.LocalDataSet.DataSetName = "DataSet1"
        Me.LocalDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.ForeColor = System.Drawing.Color.Green
        Me.StatusLabel.Location = New System.Drawing.Point(12, 307)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(131, 13)
        Me.StatusLabel.TabIndex = 21
        Me.StatusLabel.Text = "Data Transfer Complete"
        Me.StatusLabel.Visible = False
        '
        'CancelButton
        '
        Me.CancelButton.Location = New System.Drawing.Point(223, 274)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 20
        Me.CancelButton.Text = "Save and OK"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(104, 274)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 19
        Me.SaveButton.Text = "Refresh"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'OptionCheckBox
        '
        Me.OptionCheckBox.AutoSize = True
        Me.OptionCheckBox.Location = New System.Drawing.Point(15, 58)
        Me.OptionCheckBox.Name = "OptionCheckBox"
        Me.OptionCheckBox.Size = New System.Drawing.Size(152, 17)
        Me.OptionCheckBox.TabIndex = 18
        Me.OptionCheckBox.Text = "Transfer Max ID Data Only"
        Me.OptionCheckBox.UseVisualStyleBackColor = True
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(12, 6)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(373, 37)
        Me.TitleLabel.TabIndex = 17
        Me.TitleLabel.Text = "ZaldeVio only needs the last few days of transaction in its database. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You may pick whi" & _
    "ch data between two data sources will be transferred to the other."
        '
        'Connector
        '
        Me.Connector.ClearBeforeFill = True
        '
        'SettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 327)
        Me.ControlBox = False
        Me.Controls.Add(Me.PairGrid)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.OptionCheckBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingsForm"
        Me.Text = "Transfer Transaction Data"
        CType(Me.PairGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConfigDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocalDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PairGrid As System.Windows.Forms.DataGridView
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents OptionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents GridBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LocalDataSet As SetupDataSet
    Friend WithEvents Connector As LookupAdapter
    Friend WithEvents ConfigDataSet As PayCodeSetupDataSet
    Friend WithEvents ComboBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CodeColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ApiStringColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
