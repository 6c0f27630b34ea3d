<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NotificationForm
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
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'InfoLabel
        '
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.Location = New System.Drawing.Point(13, 13)
        Me.InfoLabel.Name = "Label1"
        Me.InfoLabel.Size = New System.Drawing.Size(124, 13)
        Me.InfoLabel.TabIndex = 0
        Me.InfoLabel.Text = "Which TLS is enabled?"
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Location = New System.Drawing.Point(13, 42)
        Me.ConfirmButton.Name = "btn_TLS"
        Me.ConfirmButton.Size = New System.Drawing.Size(75, 23)
        Me.ConfirmButton.TabIndex = 1
        Me.ConfirmButton.Text = "TLS 1.0"
        Me.ConfirmButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(105, 42)
        Me.CloseButton.Name = "btn_TLS11"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "TLS 1.1"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.ForeColor = System.Drawing.Color.Red
        Me.ErrorLabel.Location = New System.Drawing.Point(13, 78)
        Me.ErrorLabel.Name = "Label2"
        Me.ErrorLabel.Size = New System.Drawing.Size(131, 13)
        Me.ErrorLabel.TabIndex = 3
        Me.ErrorLabel.Text = "TLS enabled and working"
        Me.ErrorLabel.Visible = False
        '
        'NotificationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(196, 100)
        Me.ControlBox = False
        Me.Controls.Add(Me.ErrorLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ConfirmButton)
        Me.Controls.Add(Me.InfoLabel)
        Me.Name = "DialogCheckTLS"
        Me.Text = "Which TLS is enabled? [ Close this dialog after you are done ]"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents InfoLabel As Label
    Friend WithEvents ConfirmButton As Button
    Friend WithEvents CloseButton As Button
    Friend WithEvents ErrorLabel As Label
End Class
