<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm2))
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.EnabledCheckBox = New System.Windows.Forms.CheckBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SavedLabel = New System.Windows.Forms.Label()
        Me.ItemsGrid = New System.Windows.Forms.DataGridView()
        Me.CodeColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.GridBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ItemsDataSet = New ShipViaDataSet()
        Me.ApiStringColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ComboBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LookupDataSet = New SetupDataSet()
        Me.TableAdapter = New TableAdapter()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemsDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookupDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Location = New System.Drawing.Point(12, 9)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(373, 37)
        Me.DescriptionLabel.TabIndex = 6
        Me.DescriptionLabel.Text = "Label1"
        '
        'EnabledCheckBox
        '
        Me.EnabledCheckBox.AutoSize = True
        Me.EnabledCheckBox.Location = New System.Drawing.Point(15, 61)
        Me.EnabledCheckBox.Name = "EnabledCheckBox"
        Me.EnabledCheckBox.Size = New System.Drawing.Size(155, 17)
        Me.EnabledCheckBox.TabIndex = 8
        Me.EnabledCheckBox.Text = "Wird301Wird-HTTPS-Nutzung"
        Me.EnabledCheckBox.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(223, 277)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 14
        Me.CloseButton.Text = "Wird301Wird-Cancel"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(104, 277)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 13
        Me.SaveButton.Text = "Wird301Wird-Add"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'SavedLabel
        '
        Me.SavedLabel.AutoSize = True
        Me.SavedLabel.ForeColor = System.Drawing.Color.Green
        Me.SavedLabel.Location = New System.Drawing.Point(12, 310)
        Me.SavedLabel.Name = "SavedLabel"
        Me.SavedLabel.Size = New System.Drawing.Size(123, 13)
        Me.SavedLabel.TabIndex = 15
        Me.SavedLabel.Text = "Wird301Wird-AddedReady"
        Me.SavedLabel.Visible = False
        '
        'ItemsGrid
        '
        Me.ItemsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemsGrid.AutoGenerateColumns = False
        Me.ItemsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ItemsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodeColumn, Me.ApiStringColumn})
        Me.ItemsGrid.DataSource = Me.ComboBindingSource
        Me.ItemsGrid.Location = New System.Drawing.Point(15, 84)
        Me.ItemsGrid.Name = "ItemsGrid"
        Me.ItemsGrid.Size = New System.Drawing.Size(370, 176)
        Me.ItemsGrid.TabIndex = 16
        '
        'CodeColumn
        '
        Me.CodeColumn.DataPropertyName = "code"
        Me.CodeColumn.DataSource = Me.GridBindingSource
        Me.CodeColumn.DisplayMember = "Code"
        Me.CodeColumn.HeaderText = "Wird301Wird-Code"
        Me.CodeColumn.Name = "CodeColumn"
        Me.CodeColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CodeColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.CodeColumn.ValueMember = "Code"
        Me.CodeColumn.Width = 150
        '
        'GridBindingSource
        '
        Me.GridBindingSource.DataMember = "Code"
        Me.GridBindingSource.DataSource = Me.ItemsDataSet
        '
        'ItemsDataSet
        '
        Me.ItemsDataSet.DataSetName = "ShipViaDataSet"
        Me.ItemsDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ApiStringColumn
        '
        Me.ApiStringColumn.DataPropertyName = "apistring"
        Me.ApiStringColumn.HeaderText = "Wird301Wird-ApiString"
        Me.ApiStringColumn.Name = "ApiStringColumn"
        Me.ApiStringColumn.Width = 175
        '
        'ComboBindingSource
        '
        Me.ComboBindingSource.DataMember = "CodeValues"
        Me.ComboBindingSource.DataSource = Me.LookupDataSet
        '
        'LookupDataSet
        '
        Me.LookupDataSet.DataSetName = "SetupDataSet"
        Me.LookupDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TableAdapter
        '
        Me.TableAdapter.ClearBeforeFill = True
        '
        'SettingsForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 327)
        Me.Controls.Add(Me.ItemsGrid)
        Me.Controls.Add(Me.SavedLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.EnabledCheckBox)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingsForm2"
        Me.Text = "Wird301Wird-HostOptions"
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemsDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookupDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents EnabledCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents SavedLabel As System.Windows.Forms.Label
    Friend WithEvents ItemsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ItemsDataSet As ShipViaDataSet
    Friend WithEvents GridBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TableAdapter As TableAdapter
    Friend WithEvents ComboBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LookupDataSet As SetupDataSet
    Friend WithEvents CodeColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ApiStringColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
