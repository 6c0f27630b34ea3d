<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class OrderConfirmationForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrderConfirmationForm))
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.OrderComboBox = New System.Windows.Forms.ComboBox()
        Me.OrderSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.OrderData = New OrderErrorDataSet()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.OrderAdapter = New OrderTableAdapter()
        Me.ContextHelp = New System.Windows.Forms.HelpProvider()
        CType(Me.OrderSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrderData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(300, 138)
        Me.SaveButton.Name = "btnOK"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 21
        Me.SaveButton.Text = "Confirm"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Location = New System.Drawing.Point(207, 138)
        Me.ConfirmButton.Name = "btnRemove"
        Me.ConfirmButton.Size = New System.Drawing.Size(75, 23)
        Me.ConfirmButton.TabIndex = 20
        Me.ConfirmButton.Text = "Print"
        Me.ConfirmButton.UseVisualStyleBackColor = True
        '
        'OrderComboBox
        '
        Me.OrderComboBox.DataSource = Me.OrderSource
        Me.OrderComboBox.DisplayMember = "OrderID"
        Me.OrderComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OrderComboBox.FormattingEnabled = True
        Me.OrderComboBox.Location = New System.Drawing.Point(15, 140)
        Me.OrderComboBox.Name = "cboTrans"
        Me.OrderComboBox.Size = New System.Drawing.Size(170, 21)
        Me.OrderComboBox.TabIndex = 19
        Me.OrderComboBox.ValueMember = "OrderID"
        '
        'OrderSource
        '
        Me.OrderSource.DataMember = "PTrans"
        Me.OrderSource.DataSource = Me.OrderData
        '
        'OrderData
        '
        Me.OrderData.DataSetName = "NgenPOSxDataSet"
        Me.OrderData.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Location = New System.Drawing.Point(12, 122)
        Me.HintLabel.Name = "Label1"
        Me.HintLabel.Size = New System.Drawing.Size(173, 13)
        Me.HintLabel.TabIndex = 18
        Me.HintLabel.Text = "This form will close automatically."
        '
        'InstructionLabel
        '
        Me.InstructionLabel.Location = New System.Drawing.Point(12, 19)
        Me.InstructionLabel.Name = "Label2"
        Me.InstructionLabel.Size = New System.Drawing.Size(456, 103)
        Me.InstructionLabel.TabIndex = 17
        Me.InstructionLabel.Text = resources.GetString("Label2.Text")
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(393, 138)
        Me.CloseButton.Name = "btnCancel"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 16
        Me.CloseButton.Text = "Cancel"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'OrderAdapter
        '
        Me.OrderAdapter.ClearBeforeFill = True
        '
        'ContextHelp
        '
        Me.ContextHelp.HelpNamespace = "Order correction.chm"
        '
        'OrderConfirmationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 180)
        Me.ControlBox = False
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.ConfirmButton)
        Me.Controls.Add(Me.OrderComboBox)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.InstructionLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ContextHelp.SetHelpKeyword(Me, "5.htm")
        Me.ContextHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "Ov"
        Me.ContextHelp.SetShowHelp(Me, True)
        Me.Text = "Order correction"
        CType(Me.OrderSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrderData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents ConfirmButton As System.Windows.Forms.Button
    Friend WithEvents OrderComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents InstructionLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents OrderData As OrderErrorDataSet
    Friend WithEvents OrderSource As System.Windows.Forms.BindingSource
    Friend WithEvents OrderAdapter As OrderTableAdapter
    Friend WithEvents ContextHelp As System.Windows.Forms.HelpProvider
End Class
