<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KeyEditForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KeyEditForm))
        Me.KeyCodeBox = New System.Windows.Forms.TextBox()
        Me.KeyNameBox = New System.Windows.Forms.TextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.WarningLabel = New System.Windows.Forms.Label()
        Me.KeyCodeLabel = New System.Windows.Forms.Label()
        Me.KeyNameLabel = New System.Windows.Forms.Label()
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'KeyCodeBox
        '
        Me.KeyCodeBox.Location = New System.Drawing.Point(116, 68)
        Me.KeyCodeBox.Name = "keyvaluetextbox"
        Me.KeyCodeBox.Size = New System.Drawing.Size(233, 20)
        Me.KeyCodeBox.TabIndex = 13
        '
        'KeyNameBox
        '
        Me.KeyNameBox.Location = New System.Drawing.Point(116, 42)
        Me.KeyNameBox.Name = "keynametextbox"
        Me.KeyNameBox.Size = New System.Drawing.Size(233, 20)
        Me.KeyNameBox.TabIndex = 12
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(274, 116)
        Me.SaveButton.Name = "okbutton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 11
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'WarningLabel
        '
        Me.WarningLabel.ForeColor = System.Drawing.Color.Red
        Me.WarningLabel.Location = New System.Drawing.Point(12, 116)
        Me.WarningLabel.Name = "labelmessage"
        Me.WarningLabel.Size = New System.Drawing.Size(241, 28)
        Me.WarningLabel.TabIndex = 10
        Me.WarningLabel.Text = "Error!"
        Me.WarningLabel.Visible = False
        '
        'KeyCodeLabel
        '
        Me.KeyCodeLabel.AutoSize = True
        Me.KeyCodeLabel.Location = New System.Drawing.Point(12, 68)
        Me.KeyCodeLabel.Name = "keycodelabel"
        Me.KeyCodeLabel.Size = New System.Drawing.Size(87, 13)
        Me.KeyCodeLabel.TabIndex = 9
        Me.KeyCodeLabel.Text = "Enter the Key&Code:"
        '
        'KeyNameLabel
        '
        Me.KeyNameLabel.AutoSize = True
        Me.KeyNameLabel.Location = New System.Drawing.Point(12, 42)
        Me.KeyNameLabel.Name = "keynamelabel"
        Me.KeyNameLabel.Size = New System.Drawing.Size(97, 13)
        Me.KeyNameLabel.TabIndex = 8
        Me.KeyNameLabel.Text = "Enter the Key&Name:"
        '
        'InstructionLabel
        '
        Me.InstructionLabel.AutoSize = True
        Me.InstructionLabel.Location = New System.Drawing.Point(12, 9)
        Me.InstructionLabel.Name = "entertextlabel"
        Me.InstructionLabel.Size = New System.Drawing.Size(350, 13)
        Me.InstructionLabel.TabIndex = 7
        Me.InstructionLabel.Text = "Please keynames and device codes is assosiated with for Cloud Print it must be a" & _
    "ssosiated with the device "
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = "Integrator.chm"
        '
        'KeyEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(382, 168)
        Me.Controls.Add(Me.KeyCodeBox)
        Me.Controls.Add(Me.KeyNameBox)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.WarningLabel)
        Me.Controls.Add(Me.KeyCodeLabel)
        Me.Controls.Add(Me.KeyNameLabel)
        Me.Controls.Add(Me.InstructionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider.SetHelpKeyword(Me, "InputKey.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "hi"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.Text = "Enter Key"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KeyCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents KeyNameBox As System.Windows.Forms.TextBox
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents WarningLabel As System.Windows.Forms.Label
    Friend WithEvents KeyCodeLabel As System.Windows.Forms.Label
    Friend WithEvents KeyNameLabel As System.Windows.Forms.Label
    Friend WithEvents InstructionLabel As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider

End Class
