<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SettingsForm3
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblConnected = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.UseCustomOptionsCheckBox = New System.Windows.Forms.CheckBox()
        Me.PrimaryComboBox = New System.Windows.Forms.ComboBox()
        Me.PrimaryLabel = New System.Windows.Forms.Label()
        Me.SecondaryComboBox = New System.Windows.Forms.ComboBox()
        Me.SecondaryLabel = New System.Windows.Forms.Label()
        Me.AutoSaveCheckBox = New System.Windows.Forms.CheckBox()
        Me.PrimaryDataSet = New LoyaltyDataSet()
        Me.PrimaryBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PrimaryTableBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ProgramTableAdapter = New ConnectedAdapter()
        Me.OptionsDataSet = New PayCodeDataSet()
        Me.SecondaryBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SecondaryTableBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PayCodeTableAdapter = New LookupAdapter()
        CType(Me.PrimaryDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrimaryBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrimaryTableBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OptionsDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SecondaryBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SecondaryTableBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblConnected
        '
        Me.lblConnected.Location = New System.Drawing.Point(19, 200)
        Me.lblConnected.Name = "lblConnected"
        Me.lblConnected.Size = New System.Drawing.Size(225, 27)
        Me.lblConnected.TabIndex = 76
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(155, 160)
        Me.CloseButton.Name = "btnCancel"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 78
        Me.CloseButton.Text = "Cancel"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(23, 160)
        Me.SaveButton.Name = "btnOK"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 77
        Me.SaveButton.Text = "OK"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'UseCustomOptionsCheckBox
        '
        Me.UseCustomOptionsCheckBox.AutoSize = True
        Me.UseCustomOptionsCheckBox.Location = New System.Drawing.Point(12, 12)
        Me.UseCustomOptionsCheckBox.Name = "cbKeepPostDatedVouchers"
        Me.UseCustomOptionsCheckBox.Size = New System.Drawing.Size(127, 17)
        Me.UseCustomOptionsCheckBox.TabIndex = 79
        Me.UseCustomOptionsCheckBox.Text = "Keep PostDated Vouchers"
        Me.UseCustomOptionsCheckBox.UseVisualStyleBackColor = True
        '
        'PrimaryComboBox
        '
        Me.PrimaryComboBox.DataSource = Me.PrimaryTableBindingSource
        Me.PrimaryComboBox.DisplayMember = "configName"
        Me.PrimaryComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PrimaryComboBox.FormattingEnabled = True
        Me.PrimaryComboBox.Location = New System.Drawing.Point(123, 65)
        Me.PrimaryComboBox.Name = "ComboBox2"
        Me.PrimaryComboBox.Size = New System.Drawing.Size(121, 21)
        Me.PrimaryComboBox.TabIndex = 82
        Me.PrimaryComboBox.ValueMember = "configName"
        '
        'PrimaryLabel
        '
        Me.PrimaryLabel.AutoSize = True
        Me.PrimaryLabel.Location = New System.Drawing.Point(9, 68)
        Me.PrimaryLabel.Name = "Label4"
        Me.PrimaryLabel.Size = New System.Drawing.Size(85, 13)
        Me.PrimaryLabel.TabIndex = 83
        Me.PrimaryLabel.Text = "Location Config:"
        '
        'SecondaryComboBox
        '
        Me.SecondaryComboBox.DataSource = Me.SecondaryTableBindingSource
        Me.SecondaryComboBox.DisplayMember = "IdEventMonitorSource"
        Me.SecondaryComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SecondaryComboBox.FormattingEnabled = True
        Me.SecondaryComboBox.Location = New System.Drawing.Point(123, 92)
        Me.SecondaryComboBox.Name = "ComboBox1"
        Me.SecondaryComboBox.Size = New System.Drawing.Size(121, 21)
        Me.SecondaryComboBox.TabIndex = 84
        Me.SecondaryComboBox.ValueMember = "IdEventMonitorSource"
        '
        'SecondaryLabel
        '
        Me.SecondaryLabel.AutoSize = True
        Me.SecondaryLabel.Location = New System.Drawing.Point(9, 95)
        Me.SecondaryLabel.Name = "Label3"
        Me.SecondaryLabel.Size = New System.Drawing.Size(92, 13)
        Me.SecondaryLabel.TabIndex = 85
        Me.SecondaryLabel.Text = "Log Source Name:"
        '
        'AutoSaveCheckBox
        '
        Me.AutoSaveCheckBox.AutoSize = True
        Me.AutoSaveCheckBox.Location = New System.Drawing.Point(12, 35)
        Me.AutoSaveCheckBox.Name = "chkKeepSyncInventory"
        Me.AutoSaveCheckBox.Size = New System.Drawing.Size(136, 17)
        Me.AutoSaveCheckBox.TabIndex = 86
        Me.AutoSaveCheckBox.Text = "Keep Sync Inventory"
        Me.AutoSaveCheckBox.UseVisualStyleBackColor = True
        '
        'PrimaryDataSet
        '
        Me.PrimaryDataSet.DataSetName = "figuSettings"
        Me.PrimaryDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PrimaryBindingSource
        '
        Me.PrimaryBindingSource.DataSource = Me.PrimaryDataSet
        Me.PrimaryBindingSource.Position = 0
        '
        'PrimaryTableBindingSource
        '
        Me.PrimaryTableBindingSource.DataMember = "Configs"
        Me.PrimaryTableBindingSource.DataSource = Me.PrimaryBindingSource
        '
        'ProgramTableAdapter
        '
        Me.ProgramTableAdapter.ClearBeforeFill = True
        '
        'OptionsDataSet
        '
        Me.OptionsDataSet.DataSetName = "MaginontoudrData"
        Me.OptionsDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SecondaryBindingSource
        '
        Me.SecondaryBindingSource.DataSource = Me.OptionsDataSet
        Me.SecondaryBindingSource.Position = 0
        '
        'SecondaryTableBindingSource
        '
        Me.SecondaryTableBindingSource.DataMember = "EventMonitorSources"
        Me.SecondaryTableBindingSource.DataSource = Me.SecondaryBindingSource
        '
        'PayCodeTableAdapter
        '
        Me.PayCodeTableAdapter.ClearBeforeFill = True
        '
        'SettingsForm3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(256, 226)
        Me.ControlBox = False
        Me.Controls.Add(Me.AutoSaveCheckBox)
        Me.Controls.Add(Me.SecondaryComboBox)
        Me.Controls.Add(Me.SecondaryLabel)
        Me.Controls.Add(Me.PrimaryComboBox)
        Me.Controls.Add(Me.PrimaryLabel)
        Me.Controls.Add(Me.UseCustomOptionsCheckBox)
        Me.Controls.Add(Me.lblConnected)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "SettingsForm"
        Me.Text = "Settings"
        CType(Me.PrimaryDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrimaryBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrimaryTableBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OptionsDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SecondaryBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SecondaryTableBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblConnected As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents UseCustomOptionsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PrimaryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents PrimaryLabel As System.Windows.Forms.Label
    Friend WithEvents SecondaryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SecondaryLabel As System.Windows.Forms.Label
    Friend WithEvents AutoSaveCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PrimaryBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PrimaryDataSet As LoyaltyDataSet
    Friend WithEvents PrimaryTableBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ProgramTableAdapter As ConnectedAdapter
    Friend WithEvents SecondaryBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents OptionsDataSet As PayCodeDataSet
    Friend WithEvents SecondaryTableBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PayCodeTableAdapter As LookupAdapter
End Class
