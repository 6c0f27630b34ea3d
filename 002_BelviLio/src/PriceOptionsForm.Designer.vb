<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PriceOptionsForm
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
        Me.statusLabel = New System.Windows.Forms.Label()
        Me.cancelButton = New System.Windows.Forms.Button()
        Me.saveButton = New System.Windows.Forms.Button()
        Me.titleLabel = New System.Windows.Forms.Label()
        Me.primaryPriceBox = New System.Windows.Forms.ComboBox()
        Me.contextHelp = New System.Windows.Forms.HelpProvider()
        Me.secondaryPriceLabel = New System.Windows.Forms.Label()
        Me.secondaryPriceBox = New System.Windows.Forms.ComboBox()
        Me.priceCheckBox = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'statusLabel
        '
        Me.statusLabel.AutoSize = True
        Me.statusLabel.Location = New System.Drawing.Point(15, 235)
        Me.statusLabel.Name = "lblError"
        Me.statusLabel.Size = New System.Drawing.Size(0, 13)
        Me.statusLabel.TabIndex = 18
        '
        'cancelButton
        '
        Me.cancelButton.Location = New System.Drawing.Point(131, 188)
        Me.cancelButton.Name = "btnCancel"
        Me.cancelButton.Size = New System.Drawing.Size(75, 23)
        Me.cancelButton.TabIndex = 17
        Me.cancelButton.Text = "Cancel"
        Me.cancelButton.UseVisualStyleBackColor = True
        '
        'saveButton
        '
        Me.saveButton.Location = New System.Drawing.Point(12, 188)
        Me.saveButton.Name = "btnSave"
        Me.saveButton.Size = New System.Drawing.Size(75, 23)
        Me.saveButton.TabIndex = 16
        Me.saveButton.Text = "Save"
        Me.saveButton.UseVisualStyleBackColor = True
        '
        'titleLabel
        '
        Me.titleLabel.AutoSize = True
        Me.titleLabel.Location = New System.Drawing.Point(12, 9)
        Me.titleLabel.Name = "Label1"
        Me.titleLabel.Size = New System.Drawing.Size(129, 13)
        Me.titleLabel.TabIndex = 15
        Me.titleLabel.Text = "Item Retrieval Price Type"
        '
        'primaryPriceBox
        '
        Me.primaryPriceBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.primaryPriceBox.FormattingEnabled = True
        Me.primaryPriceBox.Items.AddRange(New Object() {"Selling Price", "2nd Selling Price", "3rd Selling Price", "1st Special Price", "2nd Special Price", "3rd Special Price", "Promotional Price"})
        Me.primaryPriceBox.Location = New System.Drawing.Point(12, 25)
        Me.primaryPriceBox.Name = "cmbRegPrice"
        Me.primaryPriceBox.Size = New System.Drawing.Size(121, 21)
        Me.primaryPriceBox.TabIndex = 14
        '
        'contextHelp
        '
        Me.contextHelp.HelpNamespace = ""
        '
        'secondaryPriceLabel
        '
        Me.secondaryPriceLabel.AutoSize = True
        Me.secondaryPriceLabel.Location = New System.Drawing.Point(9, 72)
        Me.secondaryPriceLabel.Name = "Label2"
        Me.secondaryPriceLabel.Size = New System.Drawing.Size(153, 13)
        Me.secondaryPriceLabel.TabIndex = 20
        Me.secondaryPriceLabel.Text = "Sales Line Retrieval Price Type"
        '
        'secondaryPriceBox
        '
        Me.secondaryPriceBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.secondaryPriceBox.FormattingEnabled = True
        Me.secondaryPriceBox.Items.AddRange(New Object() {"Selling Price", "2nd Selling Price", "3rd Selling Price", "1st Special Price", "2nd Special Price", "3rd Special Price", "Promotional Price"})
        Me.secondaryPriceBox.Location = New System.Drawing.Point(9, 88)
        Me.secondaryPriceBox.Name = "cmbSalePrice"
        Me.secondaryPriceBox.Size = New System.Drawing.Size(121, 21)
        Me.secondaryPriceBox.TabIndex = 19
        '
        'priceCheckBox
        '
        Me.priceCheckBox.AutoSize = True
        Me.priceCheckBox.Checked = True
        Me.priceCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.priceCheckBox.Location = New System.Drawing.Point(9, 133)
        Me.priceCheckBox.Name = "chkPriceCheck"
        Me.priceCheckBox.Size = New System.Drawing.Size(178, 17)
        Me.priceCheckBox.TabIndex = 21
        Me.priceCheckBox.Text = "Item Retrieval and Price Checking"
        Me.priceCheckBox.UseVisualStyleBackColor = True
        '
        'PriceOptionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(215, 263)
        Me.ControlBox = False
        Me.Controls.Add(Me.priceCheckBox)
        Me.Controls.Add(Me.secondaryPriceLabel)
        Me.Controls.Add(Me.secondaryPriceBox)
        Me.Controls.Add(Me.statusLabel)
        Me.Controls.Add(Me.cancelButton)
        Me.Controls.Add(Me.saveButton)
        Me.Controls.Add(Me.titleLabel)
        Me.Controls.Add(Me.primaryPriceBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.contextHelp.SetHelpKeyword(Me, "Master_Operation.htm#Sales")
        Me.contextHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "frmAdditionalSetup"
        Me.contextHelp.SetShowHelp(Me, True)
        Me.Text = "Additional Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents statusLabel As System.Windows.Forms.Label
    Friend WithEvents cancelButton As System.Windows.Forms.Button
    Friend WithEvents saveButton As System.Windows.Forms.Button
    Friend WithEvents titleLabel As System.Windows.Forms.Label
    Friend WithEvents primaryPriceBox As System.Windows.Forms.ComboBox
    Friend WithEvents contextHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents secondaryPriceLabel As System.Windows.Forms.Label
    Friend WithEvents secondaryPriceBox As System.Windows.Forms.ComboBox
    Friend WithEvents priceCheckBox As System.Windows.Forms.CheckBox
End Class
