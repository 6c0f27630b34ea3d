<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InfoForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InfoForm))
        Me.InfoLabel1 = New System.Windows.Forms.Label()
        Me.InfoLabel2 = New System.Windows.Forms.Label()
        Me.InfoLabel3 = New System.Windows.Forms.Label()
        Me.InfoLabel4 = New System.Windows.Forms.Label()
        Me.InfoLabel5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'InfoLabel1
        '
        Me.InfoLabel1.AutoSize = True
        Me.InfoLabel1.Location = New System.Drawing.Point(12, 75)
        Me.InfoLabel1.Name = "ar"
        Me.InfoLabel1.Size = New System.Drawing.Size(39, 13)
        Me.InfoLabel1.TabIndex = 9
        Me.InfoLabel1.Text = "Label2"
        Me.InfoLabel1.Visible = False
        '
        'InfoLabel2
        '
        Me.InfoLabel2.AutoSize = True
        Me.InfoLabel2.Location = New System.Drawing.Point(12, 62)
        Me.InfoLabel2.Name = "as"
        Me.InfoLabel2.Size = New System.Drawing.Size(39, 13)
        Me.InfoLabel2.TabIndex = 8
        Me.InfoLabel2.Text = "Label2"
        Me.InfoLabel2.Visible = False
        '
        'InfoLabel3
        '
        Me.InfoLabel3.AutoSize = True
        Me.InfoLabel3.Location = New System.Drawing.Point(12, 35)
        Me.InfoLabel3.Name = "by"
        Me.InfoLabel3.Size = New System.Drawing.Size(39, 13)
        Me.InfoLabel3.TabIndex = 7
        Me.InfoLabel3.Text = "Label2"
        '
        'InfoLabel4
        '
        Me.InfoLabel4.AutoSize = True
        Me.InfoLabel4.Location = New System.Drawing.Point(12, 22)
        Me.InfoLabel4.Name = "bz"
        Me.InfoLabel4.Size = New System.Drawing.Size(39, 13)
        Me.InfoLabel4.TabIndex = 6
        Me.InfoLabel4.Text = "Label2"
        '
        'InfoLabel5
        '
        Me.InfoLabel5.AutoSize = True
        Me.InfoLabel5.Location = New System.Drawing.Point(12, 9)
        Me.InfoLabel5.Name = "ca"
        Me.InfoLabel5.Size = New System.Drawing.Size(39, 13)
        Me.InfoLabel5.TabIndex = 5
        Me.InfoLabel5.Text = "Label1"
        '
        'InfoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 116)
        Me.Controls.Add(Me.InfoLabel1)
        Me.Controls.Add(Me.InfoLabel2)
        Me.Controls.Add(Me.InfoLabel3)
        Me.Controls.Add(Me.InfoLabel4)
        Me.Controls.Add(Me.InfoLabel5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "az"
        Me.Text = "MireZo Modern Retail CP Integrator"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents InfoLabel1 As Windows.Forms.Label
    Friend WithEvents InfoLabel2 As Windows.Forms.Label
    Friend WithEvents InfoLabel3 As Windows.Forms.Label
    Friend WithEvents InfoLabel4 As Windows.Forms.Label
    Friend WithEvents InfoLabel5 As Windows.Forms.Label
End Class
