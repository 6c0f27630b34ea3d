<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LicenseForm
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
        Me.ResultLabel = New System.Windows.Forms.Label()
        Me.CheckLicenseButton = New System.Windows.Forms.Button()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ResultLabel
        '
        Me.ResultLabel.Location = New System.Drawing.Point(12, 64)
        Me.ResultLabel.Name = "Label1"
        Me.ResultLabel.Size = New System.Drawing.Size(185, 60)
        Me.ResultLabel.TabIndex = 11
        Me.ResultLabel.Text = "Label1"
        Me.ResultLabel.Visible = False
        '
        'CheckLicenseButton
        '
        Me.CheckLicenseButton.Location = New System.Drawing.Point(15, 25)
        Me.CheckLicenseButton.Name = "OK_Button"
        Me.CheckLicenseButton.Size = New System.Drawing.Size(75, 23)
        Me.CheckLicenseButton.TabIndex = 10
        Me.CheckLicenseButton.Text = "Verify"
        Me.CheckLicenseButton.UseVisualStyleBackColor = True
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Location = New System.Drawing.Point(12, 9)
        Me.HeaderLabel.Name = "Label2"
        Me.HeaderLabel.Size = New System.Drawing.Size(78, 13)
        Me.HeaderLabel.TabIndex = 9
        Me.HeaderLabel.Text = "License Control"
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(122, 25)
        Me.CloseButton.Name = "Button1"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 12
        Me.CloseButton.Text = "Log"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'MessageForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(215, 135)
        Me.ControlBox = False
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ResultLabel)
        Me.Controls.Add(Me.CheckLicenseButton)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Name = "MessageForm"
        Me.Text = "License Control"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ResultLabel As Label
    Friend WithEvents CheckLicenseButton As Button
    Friend WithEvents HeaderLabel As Label
    Friend WithEvents CloseButton As Button
End Class
