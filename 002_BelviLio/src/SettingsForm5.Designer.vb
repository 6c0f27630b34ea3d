<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public NotInheritable Class SettingsForm5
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm5))
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.OptionCheckBox = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'debug_state
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.ForeColor = System.Drawing.Color.Green
        Me.StatusLabel.Location = New System.Drawing.Point(-1, 203)
        Me.StatusLabel.Name = "debug_state"
        Me.StatusLabel.Size = New System.Drawing.Size(135, 13)
        Me.StatusLabel.TabIndex = 18
        Me.StatusLabel.Text = "debug_state information"
        Me.StatusLabel.Visible = False
        '
        'system_synCust
        '
        Me.CloseButton.Location = New System.Drawing.Point(152, 168)
        Me.CloseButton.Name = "system_synCust"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 17
        Me.CloseButton.Text = "Customer"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'system_synOrder
        '
        Me.SaveButton.Location = New System.Drawing.Point(33, 168)
        Me.SaveButton.Name = "system_synOrder"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 16
        Me.SaveButton.Text = "Order"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'system_synProduct
        '
        Me.InfoLabel.Location = New System.Drawing.Point(13, 9)
        Me.InfoLabel.Name = "system_synProduct"
        Me.InfoLabel.Size = New System.Drawing.Size(241, 102)
        Me.InfoLabel.TabIndex = 19
        Me.InfoLabel.Text = resources.GetString("system_synProduct.Text")
        '
        'enableDebug
        '
        Me.OptionCheckBox.AutoSize = True
        Me.OptionCheckBox.Location = New System.Drawing.Point(16, 114)
        Me.OptionCheckBox.Name = "enableDebug"
        Me.OptionCheckBox.Size = New System.Drawing.Size(195, 17)
        Me.OptionCheckBox.TabIndex = 20
        Me.OptionCheckBox.Text = "Enable runner for products support"
        Me.OptionCheckBox.UseVisualStyleBackColor = True
        '
        'win_Info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(266, 226)
        Me.Controls.Add(Me.OptionCheckBox)
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "win_Info"
        Me.Text = "Magento Integration For Customers"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents OptionCheckBox As System.Windows.Forms.CheckBox
End Class
