<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivationForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActivationForm))
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        'StatusLabel
        Me.StatusLabel.ForeColor = System.Drawing.Color.Green
        Me.StatusLabel.Location = New System.Drawing.Point(22, 67)
        Me.StatusLabel.Name = "Label1"
        Me.StatusLabel.Size = New System.Drawing.Size(293, 29)
        Me.StatusLabel.TabIndex = 30
        Me.StatusLabel.Text = "I know what I am doing :)"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'CloseButton
        Me.CloseButton.Location = New System.Drawing.Point(249, 114)
        Me.CloseButton.Name = "Button1_Yes"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 29
        Me.CloseButton.Text = "Yes"
        Me.CloseButton.UseVisualStyleBackColor = True
        'StartButton
        Me.StartButton.Location = New System.Drawing.Point(25, 114)
        Me.StartButton.Name = "Button2_No"
        Me.StartButton.Size = New System.Drawing.Size(75, 23)
        Me.StartButton.TabIndex = 28
        Me.StartButton.Text = "No"
        Me.StartButton.UseVisualStyleBackColor = True
        'TitleLabel
        Me.TitleLabel.Location = New System.Drawing.Point(22, 17)
        Me.TitleLabel.Name = "Label2_Important"
        Me.TitleLabel.Size = New System.Drawing.Size(302, 50)
        Me.TitleLabel.TabIndex = 27
        Me.TitleLabel.Text = resources.GetString("Label2_Important.Text")
        'ActivationForm
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 155)
        Me.ControlBox = False
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "ActivationForm"
        Me.Text = "Warning! Modifier Group Clean"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StatusLabel As Label
    Friend WithEvents CloseButton As Button
    Friend WithEvents StartButton As Button
    Friend WithEvents TitleLabel As Label
End Class
