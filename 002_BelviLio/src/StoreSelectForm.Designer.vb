<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StoreSelectForm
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
        Me.storeComboBox = New System.Windows.Forms.ComboBox()
        Me.storeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.StoreDataSet = New StoreDataSet2()
        Me.instructionLabel = New System.Windows.Forms.Label()
        Me.cancelButton = New System.Windows.Forms.Button()
        Me.saveButton = New System.Windows.Forms.Button()
        Me.storeTableAdapter = New StoreTableAdapter()
        Me.statusLabel = New System.Windows.Forms.Label()
        Me.helpInfo = New System.Windows.Forms.HelpProvider()
        CType(Me.storeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StoreDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'storeComboBox
        '
        Me.storeComboBox.DataSource = Me.storeBindingSource
        Me.storeComboBox.DisplayMember = "CPTerminal"
        Me.storeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.storeComboBox.FormattingEnabled = True
        Me.storeComboBox.Location = New System.Drawing.Point(6, 25)
        Me.storeComboBox.Name = "storeComboBox"
        Me.storeComboBox.Size = New System.Drawing.Size(121, 21)
        Me.storeComboBox.TabIndex = 0
        Me.storeComboBox.ValueMember = "CPTerminal"
        '
        'storeBindingSource
        '
        Me.storeBindingSource.DataMember = "CPStore"
        Me.storeBindingSource.DataSource = Me.StoreDataSet
        '
        'StoreDataSet
        '
        Me.StoreDataSet.DataSetName = "Data"
        Me.StoreDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'instructionLabel
        '
        Me.instructionLabel.AutoSize = True
        Me.instructionLabel.Location = New System.Drawing.Point(6, 9)
        Me.instructionLabel.Name = "instructionLabel"
        Me.instructionLabel.Size = New System.Drawing.Size(101, 13)
        Me.instructionLabel.TabIndex = 1
        Me.instructionLabel.Text = "Pick a Sales Channel"
        '
        'cancelButton
        '
        Me.cancelButton.Location = New System.Drawing.Point(125, 75)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(75, 23)
        Me.cancelButton.TabIndex = 12
        Me.cancelButton.Text = "Cancel"
        Me.cancelButton.UseVisualStyleBackColor = True
        '
        'saveButton
        '
        Me.saveButton.Location = New System.Drawing.Point(6, 75)
        Me.saveButton.Name = "saveButton"
        Me.saveButton.Size = New System.Drawing.Size(75, 23)
        Me.saveButton.TabIndex = 11
        Me.saveButton.Text = "OK"
        Me.saveButton.UseVisualStyleBackColor = True
        '
        'storeTableAdapter
        '
        Me.storeTableAdapter.ClearBeforeFill = True
        '
        'statusLabel
        '
        Me.statusLabel.AutoSize = True
        Me.statusLabel.Location = New System.Drawing.Point(6, 117)
        Me.statusLabel.Name = "statusLabel"
        Me.statusLabel.Size = New System.Drawing.Size(0, 13)
        Me.statusLabel.TabIndex = 13
        '
        'helpInfo
        '
        Me.helpInfo.HelpNamespace = "integrator.chm"
        '
        'StoreSelectForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(207, 146)
        Me.ControlBox = False
        Me.Controls.Add(Me.statusLabel)
        Me.Controls.Add(Me.cancelButton)
        Me.Controls.Add(Me.saveButton)
        Me.Controls.Add(Me.instructionLabel)
        Me.Controls.Add(Me.storeComboBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.helpInfo.SetHelpKeyword(Me, "CP-")
        Me.helpInfo.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "StoreSelectForm"
        Me.helpInfo.SetShowHelp(Me, True)
        Me.Text = "CPSelect"
        CType(Me.storeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StoreDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents storeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents instructionLabel As System.Windows.Forms.Label
    Friend WithEvents cancelButton As System.Windows.Forms.Button
    Friend WithEvents saveButton As System.Windows.Forms.Button
    Friend WithEvents StoreDataSet As StoreDataSet2
    Friend WithEvents storeBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents storeTableAdapter As StoreTableAdapter
    Friend WithEvents statusLabel As System.Windows.Forms.Label
    Friend WithEvents helpInfo As System.Windows.Forms.HelpProvider
End Class
