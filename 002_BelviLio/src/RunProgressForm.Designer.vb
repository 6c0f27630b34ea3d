<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RunProgressForm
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
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.RunButton = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'MessageLabel
        '
        Me.MessageLabel.ForeColor = System.Drawing.Color.Green
        Me.MessageLabel.Location = New System.Drawing.Point(22, 49)
        Me.MessageLabel.Name = "exitbutton"
        Me.MessageLabel.Size = New System.Drawing.Size(293, 47)
        Me.MessageLabel.TabIndex = 26
        Me.MessageLabel.Text = "EXIT"
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(249, 114)
        Me.CloseButton.Name = "buttonskip"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 25
        Me.CloseButton.Text = "Skip"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'RunButton
        '
        Me.RunButton.Location = New System.Drawing.Point(25, 114)
        Me.RunButton.Name = "butok"
        Me.RunButton.Size = New System.Drawing.Size(75, 23)
        Me.RunButton.TabIndex = 24
        Me.RunButton.Text = "ON"
        Me.RunButton.UseVisualStyleBackColor = True
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(22, 17)
        Me.TitleLabel.Name = "labelproc"
        Me.TitleLabel.Size = New System.Drawing.Size(302, 32)
        Me.TitleLabel.TabIndex = 23
        Me.TitleLabel.Text = "Server will be reload itself to apply new settings, please press ON button."
        '
        'RunProgressForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 155)
        Me.ControlBox = False
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.RunButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.Name = "skip"
        Me.Text = "REBOOT!"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents RunButton As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
End Class
