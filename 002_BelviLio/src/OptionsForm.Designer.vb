<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsForm))
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.FirstLabel = New System.Windows.Forms.Label()
        Me.FirstComboBox = New System.Windows.Forms.ComboBox()
        Me.OptionCheckBox = New System.Windows.Forms.CheckBox()
        Me.SecondComboBox = New System.Windows.Forms.ComboBox()
        Me.SecondLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = true
        Me.StatusLabel.ForeColor = System.Drawing.Color.Green
        Me.StatusLabel.Location = New System.Drawing.Point(10, 233)
        Me.StatusLabel.Name = "btn_accept"
        Me.StatusLabel.Size = New System.Drawing.Size(101, 13)
        Me.StatusLabel.TabIndex = 21
        Me.StatusLabel.Text = "Cambiado con éxito"
        Me.StatusLabel.Visible = false
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(132, 195)
        Me.CloseButton.Name = "btn_Cancel"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 20
        Me.CloseButton.Text = "Cancelar"
        Me.CloseButton.UseVisualStyleBackColor = true
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(13, 195)
        Me.SaveButton.Name = "Label2"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 19
        Me.SaveButton.Text = "Cambiar"
        Me.SaveButton.UseVisualStyleBackColor = true
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(13, 9)
        Me.TitleLabel.Name = "Label3"
        Me.TitleLabel.Size = New System.Drawing.Size(207, 41)
        Me.TitleLabel.TabIndex = 22
        Me.TitleLabel.Text = "Esta configuración solo afecta a las facturas, al producir nuevas salidas puede m"& Global.Microsoft.VisualBasic.ChrW(111)&"dificar esta configuración"
        '
        'FirstLabel
        '
        Me.FirstLabel.Location = New System.Drawing.Point(12, 50)
        Me.FirstLabel.Name = "Label5"
        Me.FirstLabel.Size = New System.Drawing.Size(182, 22)
        Me.FirstLabel.TabIndex = 23
        Me.FirstLabel.Text = "Tipo de Comprobante A producir"
        '
        'FirstComboBox
        '
        Me.FirstComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FirstComboBox.FormattingEnabled = true
        Me.FirstComboBox.Items.AddRange(New Object() {"A", "B", "E", "M", "C"})
        Me.FirstComboBox.Location = New System.Drawing.Point(16, 65)
        Me.FirstComboBox.Name = "cmb_InvoiceType"
        Me.FirstComboBox.Size = New System.Drawing.Size(178, 21)
        Me.FirstComboBox.TabIndex = 24
        '
        'OptionCheckBox
        '
        Me.OptionCheckBox.AutoSize = true
        Me.OptionCheckBox.Location = New System.Drawing.Point(15, 92)
        Me.OptionCheckBox.Name = "cb_docImpreso"
        Me.OptionCheckBox.Size = New System.Drawing.Size(64, 17)
        Me.OptionCheckBox.TabIndex = 25
        Me.OptionCheckBox.Text = "Impreso"
        Me.OptionCheckBox.UseVisualStyleBackColor = true
        '
        'SecondComboBox
        '
        Me.SecondComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SecondComboBox.FormattingEnabled = true
        Me.SecondComboBox.Items.AddRange(New Object() {"A", "B", "E", "M", "C"})
        Me.SecondComboBox.Location = New System.Drawing.Point(16, 143)
        Me.SecondComboBox.Name = "cmb_tipoNotaCredito"
        Me.SecondComboBox.Size = New System.Drawing.Size(178, 21)
        Me.SecondComboBox.TabIndex = 27
        '
        'SecondLabel
        '
        Me.SecondLabel.Location = New System.Drawing.Point(12, 127)
        Me.SecondLabel.Name = "Label4"
        Me.SecondLabel.Size = New System.Drawing.Size(182, 22)
        Me.SecondLabel.TabIndex = 26
        Me.SecondLabel.Text = "Tipo de Comprobante para NOTA DE CREDITO A producir"
        '
        'OptionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(219, 259)
        Me.Controls.Add(Me.SecondComboBox)
        Me.Controls.Add(Me.SecondLabel)
        Me.Controls.Add(Me.OptionCheckBox)
        Me.Controls.Add(Me.FirstComboBox)
        Me.Controls.Add(Me.FirstLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "bz"
        Me.Text = "Configuración de productor de comprobantes"
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

    Friend WithEvents StatusLabel As Label
    Friend WithEvents CloseButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents TitleLabel As Label
    Friend WithEvents FirstLabel As Label
    Friend WithEvents FirstComboBox As ComboBox
    Friend WithEvents OptionCheckBox As CheckBox
    Friend WithEvents SecondComboBox As ComboBox
    Friend WithEvents SecondLabel As Label
End Class
