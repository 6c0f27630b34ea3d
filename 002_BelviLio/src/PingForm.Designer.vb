<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class PingForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblPingReply = New System.Windows.Forms.Label()
        Me.PingButton = New System.Windows.Forms.Button()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPingReply
        '
        Me.lblPingReply.Location = New System.Drawing.Point(12, 64)
        Me.lblPingReply.Name = "lblPingReply"
        Me.lblPingReply.Size = New System.Drawing.Size(194, 60)
        Me.lblPingReply.TabIndex = 5
        Me.lblPingReply.Text = "Ping Reply"
        Me.lblPingReply.Visible = False
        '
        'PingButton
        '
        Me.PingButton.Location = New System.Drawing.Point(15, 25)
        Me.PingButton.Name = "btnPing"
        Me.PingButton.Size = New System.Drawing.Size(75, 23)
        Me.PingButton.TabIndex = 4
        Me.PingButton.Text = "Send Ping"
        Me.PingButton.UseVisualStyleBackColor = True
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Location = New System.Drawing.Point(12, 9)
        Me.HeaderLabel.Name = "lblTestConnection"
        Me.HeaderLabel.Size = New System.Drawing.Size(97, 13)
        Me.HeaderLabel.TabIndex = 3
        Me.HeaderLabel.Text = "Test Connection To:"
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(131, 25)
        Me.CloseButton.Name = "btnClose"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 6
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'PingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(223, 122)
        Me.ControlBox = False
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.lblPingReply)
        Me.Controls.Add(Me.PingButton)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Name = "frmPing"
        Me.Text = "Ping MRCPIAPI"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPingReply As System.Windows.Forms.Label
    Friend WithEvents PingButton As System.Windows.Forms.Button
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
#End Region
End Class
