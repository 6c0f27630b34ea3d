<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class WaitForm
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.ResultLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.StatusLabel.ForeColor = System.Drawing.Color.Green
        Me.StatusLabel.Location = New System.Drawing.Point(22, 49)
        Me.StatusLabel.Name = StringTable.ewh(-1302921078)
        Me.StatusLabel.Size = New System.Drawing.Size(293, 47)
        Me.StatusLabel.TabIndex = 26
        Me.StatusLabel.Text = StringTable.ewh(-1302921082)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CloseButton.Location = New System.Drawing.Point(249, 114)
        Me.CloseButton.Name = StringTable.ewh(-1302919344)
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 25
        Me.CloseButton.Text = StringTable.ewh(-1302921136)
        Me.CloseButton.UseVisualStyleBackColor = True
        Me.StartButton.Location = New System.Drawing.Point(25, 114)
        Me.StartButton.Name = StringTable.ewh(-1302919359)
        Me.StartButton.Size = New System.Drawing.Size(75, 23)
        Me.StartButton.TabIndex = 24
        Me.StartButton.Text = StringTable.ewh(-1302919362)
        Me.StartButton.UseVisualStyleBackColor = True
        Me.ResultLabel.Location = New System.Drawing.Point(22, 17)
        Me.ResultLabel.Name = StringTable.ewh(-1302986223)
        Me.ResultLabel.Size = New System.Drawing.Size(302, 32)
        Me.ResultLabel.TabIndex = 23
        Me.ResultLabel.Text = StringTable.ewh(-1302865163)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 155)
        Me.ControlBox = False
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.ResultLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = StringTable.ewh(-1302865268)
        Me.Text = StringTable.ewh(-1302865560)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents StartButton As System.Windows.Forms.Button
    Friend WithEvents ResultLabel As System.Windows.Forms.Label
End Class
