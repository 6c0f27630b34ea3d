<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PageEditorForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PageEditorForm))
        Me.PagesGrid = New System.Windows.Forms.DataGridView()
        Me.PageNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PageBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PageDataSet = New Global.BelviLio.SetupDataSet()
        Me.PageSelector = New System.Windows.Forms.ComboBox()
        Me.SelectorBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SettingsDataSet = New Global.BelviLio.LocationDataSet()
        Me.AppSettings = New Global.BelviLio.AppSettings()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        CType(Me.PagesGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PageBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PageDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectorBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SettingsDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PagesGrid
        '
        Me.PagesGrid.AllowUserToAddRows = False
        Me.PagesGrid.AllowUserToDeleteRows = False
        Me.PagesGrid.AllowUserToResizeColumns = False
        Me.PagesGrid.AllowUserToResizeRows = False
        Me.PagesGrid.AutoGenerateColumns = False
        Me.PagesGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PagesGrid.ColumnHeadersVisible = False
        Me.PagesGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PageNameColumn})
        Me.PagesGrid.DataSource = Me.PageBindingSource
        Me.PagesGrid.Location = New System.Drawing.Point(9, 133)
        Me.PagesGrid.Name = "dgvUploadedPricesList"
        Me.PagesGrid.RowHeadersVisible = False
        Me.PagesGrid.Size = New System.Drawing.Size(202, 150)
        Me.PagesGrid.TabIndex = 0
        '
        'PageNameColumn
        '
        Me.PageNameColumn.DataPropertyName = "id"
        Me.PageNameColumn.HeaderText = "id"
        Me.PageNameColumn.Name = "km"
        Me.PageNameColumn.ReadOnly = True
        '
        'PageBindingSource
        '
        Me.PageBindingSource.DataMember = "Upload"
        Me.PageBindingSource.DataSource = Me.PageDataSet
        '
        'PageDataSet
        '
        Me.PageDataSet.DataSetName = "UploadedPricesList"
        Me.PageDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PageSelector
        '
        Me.PageSelector.DataSource = Me.SelectorBindingSource
        Me.PageSelector.DisplayMember = "id"
        Me.PageSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PageSelector.FormattingEnabled = True
        Me.PageSelector.Location = New System.Drawing.Point(9, 104)
        Me.PageSelector.Name = "cboUsersId"
        Me.PageSelector.Size = New System.Drawing.Size(80, 21)
        Me.PageSelector.TabIndex = 1
        Me.PageSelector.ValueMember = "id"
        '
        'SelectorBindingSource
        '
        Me.SelectorBindingSource.DataMember = "User"
        Me.SelectorBindingSource.DataSource = Me.SettingsDataSet
        '
        'SettingsDataSet
        '
        Me.SettingsDataSet.DataSetName = "UploadedPricesList"
        Me.SettingsDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'AppSettings
        '
        Me.AppSettings.ClearBeforeFill = True
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(95, 104)
        Me.AddButton.Name = "btnAdd"
        Me.AddButton.Size = New System.Drawing.Size(55, 23)
        Me.AddButton.TabIndex = 2
        Me.AddButton.Text = "Add"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'RemoveButton
        '
        Me.RemoveButton.Location = New System.Drawing.Point(156, 104)
        Me.RemoveButton.Name = "btnRemove"
        Me.RemoveButton.Size = New System.Drawing.Size(55, 23)
        Me.RemoveButton.TabIndex = 3
        Me.RemoveButton.Text = "Remove"
        Me.RemoveButton.UseVisualStyleBackColor = True
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.ForeColor = System.Drawing.Color.Red
        Me.ErrorLabel.Location = New System.Drawing.Point(9, 290)
        Me.ErrorLabel.Name = "lblAlreadyExists"
        Me.ErrorLabel.Size = New System.Drawing.Size(165, 13)
        Me.ErrorLabel.TabIndex = 4
        Me.ErrorLabel.Text = "This prices are already uploaded"
        Me.ErrorLabel.Visible = False
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(9, 9)
        Me.TitleLabel.Name = "Label1"
        Me.TitleLabel.Size = New System.Drawing.Size(204, 43)
        Me.TitleLabel.TabIndex = 5
        Me.TitleLabel.Text = "There are no special actions required to upload this file with the prices. Just it" & _
    " should be uploaded at this page and any other will apply its content."
        '
        'HintLabel
        '
        Me.HintLabel.ForeColor = System.Drawing.Color.DarkGreen
        Me.HintLabel.Location = New System.Drawing.Point(9, 64)
        Me.HintLabel.Name = "Label2"
        Me.HintLabel.Size = New System.Drawing.Size(204, 27)
        Me.HintLabel.TabIndex = 6
        Me.HintLabel.Text = "* This file should contain just one column called 'Price' with numerical values."
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = "help\help.chm"
        '
        'PageEditorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(233, 312)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ErrorLabel)
        Me.Controls.Add(Me.RemoveButton)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.PageSelector)
        Me.Controls.Add(Me.PagesGrid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider.SetHelpKeyword(Me, "thirdparty.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PageEditorForm"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.Text = "Users not covering LKV"
        CType(Me.PagesGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PageBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PageDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectorBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SettingsDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PagesGrid As System.Windows.Forms.DataGridView
    Friend WithEvents PageBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PageDataSet As Global.BelviLio.SetupDataSet
    Friend WithEvents PageNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PageSelector As System.Windows.Forms.ComboBox
    Friend WithEvents SettingsDataSet As Global.BelviLio.LocationDataSet
    Friend WithEvents SelectorBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents AppSettings As Global.BelviLio.AppSettings
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
End Class
