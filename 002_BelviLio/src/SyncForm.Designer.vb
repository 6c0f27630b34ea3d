<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SyncForm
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
        Me.ResultLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.RunButton = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ResultLabel
        '
        Me.ResultLabel.ForeColor = System.Drawing.Color.Green
        Me.ResultLabel.Location = New System.Drawing.Point(22, 67)
        Me.ResultLabel.Name = "Label1"
        Me.ResultLabel.Size = New System.Drawing.Size(293, 29)
        Me.ResultLabel.TabIndex = 30
        Me.ResultLabel.Text = "Campanhas GameSmart"
        Me.ResultLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(249, 114)
        Me.CloseButton.Name = "btnCancel"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 29
        Me.CloseButton.Text = "Cancelar"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'RunButton
        '
        Me.RunButton.Location = New System.Drawing.Point(25, 114)
        Me.RunButton.Name = "btnOK"
        Me.RunButton.Size = New System.Drawing.Size(75, 23)
        Me.RunButton.TabIndex = 28
        Me.RunButton.Text = "OK"
        Me.RunButton.UseVisualStyleBackColor = True
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(22, 17)
        Me.TitleLabel.Name = "lbTitulo"
        Me.TitleLabel.Size = New System.Drawing.Size(302, 50)
        Me.TitleLabel.TabIndex = 27
        Me.TitleLabel.Text = "SmartGeo Configurações"
        '
        'SyncForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 155)
        Me.ControlBox = False
        Me.Controls.Add(Me.ResultLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.RunButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.Name = "GameSmartGeoConfigurations"
        Me.Text = "GameSmartGeoConfigurations"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ResultLabel As Label
    Friend WithEvents CloseButton As Button
    Friend WithEvents RunButton As Button
    Friend WithEvents TitleLabel As Label
End Class
