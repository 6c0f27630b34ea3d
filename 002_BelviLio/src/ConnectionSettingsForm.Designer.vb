<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConnectionSettingsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConnectionSettingsForm))
        Me.webServiceKeyBox = New System.Windows.Forms.TextBox()
        Me.statusLabel = New System.Windows.Forms.Label()
        Me.cancelButton = New System.Windows.Forms.Button()
        Me.saveButton = New System.Windows.Forms.Button()
        Me.testButton = New System.Windows.Forms.Button()
        Me.passwordBox = New System.Windows.Forms.TextBox()
        Me.loginBox = New System.Windows.Forms.TextBox()
        Me.contextHelp = New System.Windows.Forms.HelpProvider()
        Dim lbStoreLogin As System.Windows.Forms.Label
        Dim lbStorePassword As System.Windows.Forms.Label
        Dim lbWebServiceKey As System.Windows.Forms.Label
        lbStoreLogin = New System.Windows.Forms.Label()
        lbStorePassword = New System.Windows.Forms.Label()
        lbWebServiceKey = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbStoreLogin
        '
        lbStoreLogin.AutoSize = True
        lbStoreLogin.Location = New System.Drawing.Point(13, 15)
        lbStoreLogin.Name = "lbStoreLogin"
        lbStoreLogin.Size = New System.Drawing.Size(87, 13)
        lbStoreLogin.TabIndex = 24
        lbStoreLogin.Text = "PriteLor login:"
        '
        'lbStorePassword
        '
        lbStorePassword.AutoSize = True
        lbStorePassword.Location = New System.Drawing.Point(26, 40)
        lbStorePassword.Name = "lbStorePassword"
        lbStorePassword.Size = New System.Drawing.Size(76, 13)
        lbStorePassword.TabIndex = 19
        lbStorePassword.Text = "PriteLor pwd:"
        '
        'lbWebServiceKey
        '
        lbWebServiceKey.AutoSize = True
        lbWebServiceKey.Location = New System.Drawing.Point(50, 66)
        lbWebServiceKey.Name = "lbWebServiceKey"
        lbWebServiceKey.Size = New System.Drawing.Size(52, 13)
        lbWebServiceKey.TabIndex = 17
        lbWebServiceKey.Text = "Auth key:"
        '
        'webServiceKeyBox
        '
        Me.webServiceKeyBox.Location = New System.Drawing.Point(108, 63)
        Me.webServiceKeyBox.Name = "tbWebServiceKey"
        Me.webServiceKeyBox.Size = New System.Drawing.Size(200, 20)
        Me.webServiceKeyBox.TabIndex = 26
        '
        'statusLabel
        '
        Me.statusLabel.AutoSize = True
        Me.statusLabel.Location = New System.Drawing.Point(29, 151)
        Me.statusLabel.Name = "lbErrorMessage"
        Me.statusLabel.Size = New System.Drawing.Size(50, 13)
        Me.statusLabel.TabIndex = 25
        Me.statusLabel.Text = "no error"
        Me.statusLabel.Visible = False
        '
        'cancelButton
        '
        Me.cancelButton.Location = New System.Drawing.Point(214, 113)
        Me.cancelButton.Name = "btRegister"
        Me.cancelButton.Size = New System.Drawing.Size(75, 23)
        Me.cancelButton.TabIndex = 23
        Me.cancelButton.Text = "Cancel"
        Me.cancelButton.UseVisualStyleBackColor = True
        '
        'saveButton
        '
        Me.saveButton.Location = New System.Drawing.Point(122, 113)
        Me.saveButton.Name = "btTestConnection"
        Me.saveButton.Size = New System.Drawing.Size(75, 23)
        Me.saveButton.TabIndex = 22
        Me.saveButton.Text = "Save"
        Me.saveButton.UseVisualStyleBackColor = True
        '
        'testButton
        '
        Me.testButton.Location = New System.Drawing.Point(29, 113)
        Me.testButton.Name = "btSave"
        Me.testButton.Size = New System.Drawing.Size(75, 23)
        Me.testButton.TabIndex = 21
        Me.testButton.Text = "Test"
        Me.testButton.UseVisualStyleBackColor = True
        '
        'passwordBox
        '
        Me.passwordBox.Location = New System.Drawing.Point(108, 37)
        Me.passwordBox.Name = "tbStorePassword"
        Me.passwordBox.Size = New System.Drawing.Size(200, 20)
        Me.passwordBox.TabIndex = 20
        '
        'loginBox
        '
        Me.loginBox.Location = New System.Drawing.Point(108, 12)
        Me.loginBox.Name = "tbStoreLogin"
        Me.loginBox.Size = New System.Drawing.Size(200, 20)
        Me.loginBox.TabIndex = 18
        '
        'contextHelp
        '
        Me.contextHelp.HelpNamespace = "http://help.example/iservice.chm"
        '
        'ConnectionSettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(330, 186)
        Me.ControlBox = False
        Me.Controls.Add(lbStoreLogin)
        Me.Controls.Add(Me.webServiceKeyBox)
        Me.Controls.Add(Me.statusLabel)
        Me.Controls.Add(Me.cancelButton)
        Me.Controls.Add(Me.saveButton)
        Me.Controls.Add(Me.testButton)
        Me.Controls.Add(lbStorePassword)
        Me.Controls.Add(Me.passwordBox)
        Me.Controls.Add(lbWebServiceKey)
        Me.Controls.Add(Me.loginBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.contextHelp.SetHelpKeyword(Me, "iserv.htm")
        Me.contextHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConnectionSettingsForm"
        Me.contextHelp.SetShowHelp(Me, True)
        Me.Text = "Web-service parameters"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents webServiceKeyBox As System.Windows.Forms.TextBox
    Friend WithEvents statusLabel As System.Windows.Forms.Label
    Friend WithEvents cancelButton As System.Windows.Forms.Button
    Friend WithEvents saveButton As System.Windows.Forms.Button
    Friend WithEvents testButton As System.Windows.Forms.Button
    Friend WithEvents passwordBox As System.Windows.Forms.TextBox
    Friend WithEvents loginBox As System.Windows.Forms.TextBox
    Friend WithEvents contextHelp As System.Windows.Forms.HelpProvider
End Class
