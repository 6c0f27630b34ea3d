<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MappingForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MappingForm))
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.MappingGrid = New System.Windows.Forms.DataGridView()
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ViewData = New SetupDataSet()
        Me.TableComboBox = New System.Windows.Forms.ComboBox()
        Me.TableLabel = New System.Windows.Forms.Label()
        Me.FieldLabel = New System.Windows.Forms.Label()
        Me.FieldComboBox = New System.Windows.Forms.ComboBox()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.TablesDataSet = New TypedTablesDataSet()
        Me.FieldsDataSet = New TypedTablesDataSet()
        Me.TableColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FieldColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MappingColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.MappingGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ViewData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TablesDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FieldsDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HeaderLabel
        '
        Me.HeaderLabel.Location = New System.Drawing.Point(9, 9)
        Me.HeaderLabel.Name = "table_description"
        Me.HeaderLabel.Size = New System.Drawing.Size(539, 25)
        Me.HeaderLabel.TabIndex = 18
        Me.HeaderLabel.Text = "Optional Table/Field Mappings"
        '
        'MappingGrid
        '
        Me.MappingGrid.AllowUserToAddRows = False
        Me.MappingGrid.AllowUserToDeleteRows = False
        Me.MappingGrid.AllowUserToResizeRows = False
        Me.MappingGrid.AutoGenerateColumns = False
        Me.MappingGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.MappingGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MappingGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TableColumn, Me.FieldColumn, Me.MappingColumn})
        Me.MappingGrid.DataSource = Me.BindingSource
        Me.MappingGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.MappingGrid.Location = New System.Drawing.Point(14, 101)
        Me.MappingGrid.Name = "mapping_grid"
        Me.MappingGrid.RowHeadersVisible = False
        Me.MappingGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.MappingGrid.Size = New System.Drawing.Size(533, 385)
        Me.MappingGrid.TabIndex = 25
        '
        'BindingSource
        '
        Me.BindingSource.DataMember = "table_mappings"
        Me.BindingSource.DataSource = Me.ViewData
        '
        'ViewData
        '
        Me.ViewData.DataSetName = "optional_field_mappings"
        Me.ViewData.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TableComboBox
        '
        Me.TableComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TableComboBox.FormattingEnabled = True
        Me.TableComboBox.Location = New System.Drawing.Point(11, 54)
        Me.TableComboBox.Name = "dropdown_tablename"
        Me.TableComboBox.Size = New System.Drawing.Size(169, 21)
        Me.TableComboBox.TabIndex = 26
        '
        'TableLabel
        '
        Me.TableLabel.AutoSize = True
        Me.TableLabel.Location = New System.Drawing.Point(8, 35)
        Me.TableLabel.Name = "Label1"
        Me.TableLabel.Size = New System.Drawing.Size(34, 13)
        Me.TableLabel.TabIndex = 27
        Me.TableLabel.Text = "Table"
        '
        'FieldLabel
        '
        Me.FieldLabel.AutoSize = True
        Me.FieldLabel.Location = New System.Drawing.Point(188, 35)
        Me.FieldLabel.Name = "Label2"
        Me.FieldLabel.Size = New System.Drawing.Size(29, 13)
        Me.FieldLabel.TabIndex = 29
        Me.FieldLabel.Text = "Field"
        '
        'FieldComboBox
        '
        Me.FieldComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldComboBox.FormattingEnabled = True
        Me.FieldComboBox.Location = New System.Drawing.Point(191, 54)
        Me.FieldComboBox.Name = "dropdown_fieldname"
        Me.FieldComboBox.Size = New System.Drawing.Size(169, 21)
        Me.FieldComboBox.TabIndex = 28
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(482, 52)
        Me.DeleteButton.Name = "delete_button"
        Me.DeleteButton.Size = New System.Drawing.Size(55, 23)
        Me.DeleteButton.TabIndex = 31
        Me.DeleteButton.Text = "Remove"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(398, 52)
        Me.AddButton.Name = "add_button"
        Me.AddButton.Size = New System.Drawing.Size(55, 23)
        Me.AddButton.TabIndex = 30
        Me.AddButton.Text = "Add"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'TablesDataSet
        '
        Me.TablesDataSet.DataSetName = "TypedTablesDataSet"
        Me.TablesDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'FieldsDataSet
        '
        Me.FieldsDataSet.DataSetName = "TypedTablesDataSet"
        Me.FieldsDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TableColumn
        '
        Me.TableColumn.DataPropertyName = "table_name"
        Me.TableColumn.FillWeight = 200.0!
        Me.TableColumn.HeaderText = "Table"
        Me.TableColumn.Name = "tbl_tablename"
        Me.TableColumn.ReadOnly = True
        '
        'FieldColumn
        '
        Me.FieldColumn.DataPropertyName = "field_name"
        Me.FieldColumn.FillWeight = 200.0!
        Me.FieldColumn.HeaderText = "Field"
        Me.FieldColumn.Name = "tbl_fieldname"
        Me.FieldColumn.ReadOnly = True
        '
        'MappingColumn
        '
        Me.MappingColumn.DataPropertyName = "description"
        Me.MappingColumn.FillWeight = 300.0!
        Me.MappingColumn.HeaderText = "Description"
        Me.MappingColumn.Name = "description"
        Me.MappingColumn.ReadOnly = True
        '
        'MappingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 498)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.FieldLabel)
        Me.Controls.Add(Me.FieldComboBox)
        Me.Controls.Add(Me.TableLabel)
        Me.Controls.Add(Me.TableComboBox)
        Me.Controls.Add(Me.MappingGrid)
        Me.Controls.Add(Me.HeaderLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "optional_field_mappings"
        Me.Text = "Mapping Configuration Screen"
        CType(Me.MappingGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ViewData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TablesDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FieldsDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents MappingGrid As System.Windows.Forms.DataGridView
    Friend WithEvents TableComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TableLabel As System.Windows.Forms.Label
    Friend WithEvents FieldLabel As System.Windows.Forms.Label
    Friend WithEvents FieldComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents TablesDataSet As TypedTablesDataSet
    Friend WithEvents FieldsDataSet As TypedTablesDataSet
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ViewData As SetupDataSet
    Friend WithEvents SpareColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TableColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FieldColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MappingColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
