<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ProgressForm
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
        Me.messageLabel = New System.Windows.Forms.Label()
        Me.closeButton = New System.Windows.Forms.Button()
        Me.startButton = New System.Windows.Forms.Button()
        Me.titleLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'messageLabel
        '
        Me.messageLabel.ForeColor = System.Drawing.Color.Green
        Me.messageLabel.Location = New System.Drawing.Point(22, 49)
        Me.messageLabel.Name = "lbErrorMessage"
        Me.messageLabel.Size = New System.Drawing.Size(293, 47)
        Me.messageLabel.TabIndex = 34
        Me.messageLabel.Text = "Processing..."
        Me.messageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'closeButton
        '
        Me.closeButton.Location = New System.Drawing.Point(249, 114)
        Me.closeButton.Name = "btStopSynchronization"
        Me.closeButton.Size = New System.Drawing.Size(75, 23)
        Me.closeButton.TabIndex = 33
        Me.closeButton.Text = "Stop"
        Me.closeButton.UseVisualStyleBackColor = True
        '
        'startButton
        '
        Me.startButton.Location = New System.Drawing.Point(25, 114)
        Me.startButton.Name = "btReSync"
        Me.startButton.Size = New System.Drawing.Size(75, 23)
        Me.startButton.TabIndex = 32
        Me.startButton.Text = "Re-Sync"
        Me.startButton.UseVisualStyleBackColor = True
        '
        'titleLabel
        '
        Me.titleLabel.Location = New System.Drawing.Point(22, 17)
        Me.titleLabel.Name = "lbSyncTitle"
        Me.titleLabel.Size = New System.Drawing.Size(302, 32)
        Me.titleLabel.TabIndex = 31
        Me.titleLabel.Text = "Synchronization in process..."
        '
        'Synchronization
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 155)
        Me.ControlBox = False
        Me.Controls.Add(Me.messageLabel)
        Me.Controls.Add(Me.closeButton)
        Me.Controls.Add(Me.startButton)
        Me.Controls.Add(Me.titleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Synchronization"
        Me.Text = "Synchronization"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents messageLabel As Label
    Friend WithEvents closeButton As Button
    Friend WithEvents startButton As Button
    Friend WithEvents titleLabel As Label
End Class
