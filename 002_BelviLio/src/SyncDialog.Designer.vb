<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SyncDialog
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
        Me.DetailLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'MessageLabel
        '
        Me.MessageLabel.ForeColor = System.Drawing.Color.Green
        Me.MessageLabel.Location = New System.Drawing.Point(19, 47)
        Me.MessageLabel.Name = "lblTitle"
        Me.MessageLabel.Size = New System.Drawing.Size(293, 47)
        Me.MessageLabel.TabIndex = 16
        Me.MessageLabel.Text = "Click the start button to inquire about new gift card."
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DetailLabel
        '
        Me.DetailLabel.AutoSize = True
        Me.DetailLabel.Location = New System.Drawing.Point(19, 47)
        Me.DetailLabel.Name = "lblProgress"
        Me.DetailLabel.Size = New System.Drawing.Size(37, 13)
        Me.DetailLabel.TabIndex = 15
        Me.DetailLabel.Text = "label1"
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(237, 110)
        Me.CloseButton.Name = "btnStop"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 14
        Me.CloseButton.Text = "Stop"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'StartButton
        '
        Me.StartButton.Location = New System.Drawing.Point(13, 110)
        Me.StartButton.Name = "btnClose"
        Me.StartButton.Size = New System.Drawing.Size(75, 23)
        Me.StartButton.TabIndex = 13
        Me.StartButton.Text = "Close"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(329, 32)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "To stop inquiry, click the Stop button. To exit screen, click the Close button."
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = "ZaldeVioCPIntGuide.chm"
        '
        'SyncDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 148)
        Me.ControlBox = False
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.DetailLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider.SetHelpKeyword(Me, "GiftCard.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "GCInquiry"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.Text = "Gift Card Inquiry"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents DetailLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents StartButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
End Class
