<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsForm2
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
        Me.TermsCombo = New System.Windows.Forms.ComboBox()
        Me.BranchSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BranchDataSet = New Global.BelviLio.TaxCodeDataSet()
        Me.TermsLabel = New System.Windows.Forms.Label()
        Me.RateCombo = New System.Windows.Forms.ComboBox()
        Me.ContactSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ContactDataSet = New Global.BelviLio.CurrencyDataSet()
        Me.RateLabel = New System.Windows.Forms.Label()
        Me.ProviderCombo = New System.Windows.Forms.ComboBox()
        Me.TermSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TermDataSet = New Global.BelviLio.SlsRepDataSet()
        Me.ProviderLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.AccountCombo = New System.Windows.Forms.ComboBox()
        Me.ProviderSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ProviderDataSet = New Global.BelviLio.PayCodeDataSet3()
        Me.OwnerCombo = New System.Windows.Forms.ComboBox()
        Me.CodeSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CodeDataSet = New Global.BelviLio.DrwDataSet()
        Me.BranchCombo = New System.Windows.Forms.ComboBox()
        Me.LookupSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LookupDataSet = New Global.BelviLio.StaDataSet()
        Me.EnableCheck = New System.Windows.Forms.CheckBox()
        Me.AccountLabel = New System.Windows.Forms.Label()
        Me.OwnerLabel = New System.Windows.Forms.Label()
        Me.BranchLabel = New System.Windows.Forms.Label()
        Me.RateUpdater = New Global.BelviLio.FilteredTableAdapter()
        Me.CodeUpdater = New Global.BelviLio.CodeUpdater()
        Me.ProviderUpdater = New Global.BelviLio.ProviderUpdater()
        Me.TermUpdater = New Global.BelviLio.TableAdapter3()
        Me.ContactUpdater = New Global.BelviLio.ContactUpdater()
        Me.BranchUpdater = New Global.BelviLio.BranchUpdater()
        Me.ChannelCombo = New System.Windows.Forms.ComboBox()
        Me.ChannelSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ChannelDataSet = New Global.BelviLio.LocalizationDataSet()
        Me.ChannelLabel = New System.Windows.Forms.Label()
        Me.ChannelUpdater = New Global.BelviLio.ChannelUpdater()
        Me.OptionCombo = New System.Windows.Forms.ComboBox()
        Me.OptionLabel = New System.Windows.Forms.Label()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.FlagCheck = New System.Windows.Forms.CheckBox()
        Me.SecondFlagCheck = New System.Windows.Forms.CheckBox()
        Me.PrimaryCombo = New System.Windows.Forms.ComboBox()
        Me.AccountSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.AccountDataSet = New Global.BelviLio.PayCodeDataSet4()
        Me.PrimaryLabel = New System.Windows.Forms.Label()
        Me.AccountUpdater = New Global.BelviLio.AccountUpdater()
        Me.LedgerCombo = New System.Windows.Forms.ComboBox()
        Me.ProductSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ProductDataSet = New Global.BelviLio.PayCodeDataSet2()
        Me.LedgerLabel = New System.Windows.Forms.Label()
        Me.ProductUpdater = New Global.BelviLio.ProductUpdater()
        Me.ProductLabel = New System.Windows.Forms.Label()
        Me.TaxCombo = New System.Windows.Forms.ComboBox()
        Me.TaxSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SupplierDataSet = New Global.BelviLio.OverrideCodeDataSet()
        Me.SupplierUpdater = New Global.BelviLio.SupplierUpdater()
        Me.SupplierCombo = New System.Windows.Forms.ComboBox()
        Me.UserSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.UserDataSet = New Global.BelviLio.GfcCodeDataSet()
        Me.SupplierLabel = New System.Windows.Forms.Label()
        Me.UserUpdater = New Global.BelviLio.ReportTableAdapter()
        CType(Me.BranchSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BranchDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContactSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContactDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TermSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TermDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProviderSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProviderDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CodeSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CodeDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookupSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookupDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChannelSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChannelDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccountSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccountDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaxSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TermsCombo
        '
        Me.TermsCombo.DataSource = Me.BranchSource
        Me.TermsCombo.DisplayMember = "Price_Book_ID"
        Me.TermsCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TermsCombo.FormattingEnabled = True
        Me.TermsCombo.Location = New System.Drawing.Point(123, 227)
        Me.TermsCombo.Name = "TermsCombo"
        Me.TermsCombo.Size = New System.Drawing.Size(121, 21)
        Me.TermsCombo.TabIndex = 45
        Me.TermsCombo.ValueMember = "Price_Book_ID"
        '
        'BranchSource
        '
        Me.BranchSource.DataMember = "dtPriceBooks"
        Me.BranchSource.DataSource = Me.BranchDataSet
        '
        'BranchDataSet
        '
        Me.BranchDataSet.DataSetName = "DsPriceBooks"
        Me.BranchDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TermsLabel
        '
        Me.TermsLabel.AutoSize = True
        Me.TermsLabel.Location = New System.Drawing.Point(9, 230)
        Me.TermsLabel.Name = "TermsLabel"
        Me.TermsLabel.Size = New System.Drawing.Size(82, 13)
        Me.TermsLabel.TabIndex = 31
        Me.TermsLabel.Text = "Default Pricing"
        '
        'RateCombo
        '
        Me.RateCombo.DataSource = Me.ContactSource
        Me.RateCombo.DisplayMember = "Description"
        Me.RateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RateCombo.FormattingEnabled = True
        Me.RateCombo.Location = New System.Drawing.Point(123, 200)
        Me.RateCombo.Name = "RateCombo"
        Me.RateCombo.Size = New System.Drawing.Size(121, 21)
        Me.RateCombo.TabIndex = 40
        Me.RateCombo.ValueMember = "Description"
        '
        'ContactSource
        '
        Me.ContactSource.DataMember = "IWizardAction"
        Me.ContactSource.DataSource = Me.ContactDataSet
        '
        'ContactDataSet
        '
        Me.ContactDataSet.DataSetName = "dsInventoryActions"
        Me.ContactDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'RateLabel
        '
        Me.RateLabel.AutoSize = True
        Me.RateLabel.Location = New System.Drawing.Point(8, 203)
        Me.RateLabel.Name = "RateLabel"
        Me.RateLabel.Size = New System.Drawing.Size(103, 13)
        Me.RateLabel.TabIndex = 29
        Me.RateLabel.Text = "Preorder Action"
        '
        'ProviderCombo
        '
        Me.ProviderCombo.DataSource = Me.TermSource
        Me.ProviderCombo.DisplayMember = "UserId"
        Me.ProviderCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProviderCombo.FormattingEnabled = True
        Me.ProviderCombo.Location = New System.Drawing.Point(123, 173)
        Me.ProviderCombo.Name = "ProviderCombo"
        Me.ProviderCombo.Size = New System.Drawing.Size(121, 21)
        Me.ProviderCombo.TabIndex = 35
        Me.ProviderCombo.ValueMember = "UserId"
        '
        'TermSource
        '
        Me.TermSource.DataMember = "SyUsrTable"
        Me.TermSource.DataSource = Me.TermDataSet
        '
        'TermDataSet
        '
        Me.TermDataSet.DataSetName = "SlsRepDataSet"
        Me.TermDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ProviderLabel
        '
        Me.ProviderLabel.AutoSize = True
        Me.ProviderLabel.Location = New System.Drawing.Point(9, 176)
        Me.ProviderLabel.Name = "ProviderLabel"
        Me.ProviderLabel.Size = New System.Drawing.Size(85, 13)
        Me.ProviderLabel.TabIndex = 27
        Me.ProviderLabel.Text = "Clearance Item"
        '
        'StatusLabel
        '
        Me.StatusLabel.Location = New System.Drawing.Point(12, 476)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(225, 27)
        Me.StatusLabel.TabIndex = 26
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(150, 450)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancel.TabIndex = 75
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(18, 450)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 70
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'AccountCombo
        '
        Me.AccountCombo.DataSource = Me.ProviderSource
        Me.AccountCombo.DisplayMember = "Attribute_Name"
        Me.AccountCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AccountCombo.FormattingEnabled = True
        Me.AccountCombo.Location = New System.Drawing.Point(123, 92)
        Me.AccountCombo.Name = "AccountCombo"
        Me.AccountCombo.Size = New System.Drawing.Size(121, 21)
        Me.AccountCombo.TabIndex = 20
        Me.AccountCombo.ValueMember = "Attribute_Value"
        '
        'ProviderSource
        '
        Me.ProviderSource.DataMember = "dtPreorderAttributes"
        Me.ProviderSource.DataSource = Me.ProviderDataSet
        '
        'ProviderDataSet
        '
        Me.ProviderDataSet.DataSetName = "DsPreorderAttributes"
        Me.ProviderDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'OwnerCombo
        '
        Me.OwnerCombo.DataSource = Me.CodeSource
        Me.OwnerCombo.DisplayMember = "DrawerId"
        Me.OwnerCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OwnerCombo.FormattingEnabled = True
        Me.OwnerCombo.Location = New System.Drawing.Point(123, 65)
        Me.OwnerCombo.Name = "OwnerCombo"
        Me.OwnerCombo.Size = New System.Drawing.Size(121, 21)
        Me.OwnerCombo.TabIndex = 15
        Me.OwnerCombo.ValueMember = "DrawerId"
        '
        'CodeSource
        '
        Me.CodeSource.DataMember = "DrwTable"
        Me.CodeSource.DataSource = Me.CodeDataSet
        '
        'CodeDataSet
        '
        Me.CodeDataSet.DataSetName = "DrwDataSet"
        Me.CodeDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'BranchCombo
        '
        Me.BranchCombo.DataSource = Me.LookupSource
        Me.BranchCombo.DisplayMember = "StationId"
        Me.BranchCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BranchCombo.FormattingEnabled = True
        Me.BranchCombo.Location = New System.Drawing.Point(123, 38)
        Me.BranchCombo.Name = "BranchCombo"
        Me.BranchCombo.Size = New System.Drawing.Size(121, 21)
        Me.BranchCombo.TabIndex = 10
        Me.BranchCombo.ValueMember = "StationId"
        '
        'LookupSource
        '
        Me.LookupSource.DataMember = "StaTable"
        Me.LookupSource.DataSource = Me.LookupDataSet
        '
        'LookupDataSet
        '
        Me.LookupDataSet.DataSetName = "StaDataSet"
        Me.LookupDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'EnableCheck
        '
        Me.EnableCheck.AutoSize = True
        Me.EnableCheck.Location = New System.Drawing.Point(12, 12)
        Me.EnableCheck.Name = "EnableCheck"
        Me.EnableCheck.Size = New System.Drawing.Size(120, 17)
        Me.EnableCheck.TabIndex = 5
        Me.EnableCheck.Text = "Inventory Seeding"
        Me.EnableCheck.UseVisualStyleBackColor = True
        '
        'AccountLabel
        '
        Me.AccountLabel.AutoSize = True
        Me.AccountLabel.Location = New System.Drawing.Point(8, 95)
        Me.AccountLabel.Name = "AccountLabel"
        Me.AccountLabel.Size = New System.Drawing.Size(102, 13)
        Me.AccountLabel.TabIndex = 19
        Me.AccountLabel.Text = "Preorder Action   >"
        '
        'OwnerLabel
        '
        Me.OwnerLabel.AutoSize = True
        Me.OwnerLabel.Location = New System.Drawing.Point(8, 68)
        Me.OwnerLabel.Name = "OwnerLabel"
        Me.OwnerLabel.Size = New System.Drawing.Size(81, 13)
        Me.OwnerLabel.TabIndex = 18
        Me.OwnerLabel.Text = "Preorder Status    >"
        '
        'BranchLabel
        '
        Me.BranchLabel.AutoSize = True
        Me.BranchLabel.Location = New System.Drawing.Point(9, 41)
        Me.BranchLabel.Name = "BranchLabel"
        Me.BranchLabel.Size = New System.Drawing.Size(80, 13)
        Me.BranchLabel.TabIndex = 17
        Me.BranchLabel.Text = "Branch"
        '
        'RateUpdater
        '
        Me.RateUpdater.ClearBeforeFill = True
        '
        'CodeUpdater
        '
        Me.CodeUpdater.ClearBeforeFill = True
        '
        'ProviderUpdater
        '
        Me.ProviderUpdater.ClearBeforeFill = True
        '
        'TermUpdater
        '
        Me.TermUpdater.ClearBeforeFill = True
        '
        'ContactUpdater
        '
        Me.ContactUpdater.ClearBeforeFill = True
        '
        'BranchUpdater
        '
        Me.BranchUpdater.ClearBeforeFill = True
        '
        'ChannelCombo
        '
        Me.ChannelCombo.DataSource = Me.ChannelSource
        Me.ChannelCombo.DisplayMember = "Attribute_Name"
        Me.ChannelCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ChannelCombo.FormattingEnabled = True
        Me.ChannelCombo.Location = New System.Drawing.Point(123, 254)
        Me.ChannelCombo.Name = "ChannelCombo"
        Me.ChannelCombo.Size = New System.Drawing.Size(121, 21)
        Me.ChannelCombo.TabIndex = 50
        Me.ChannelCombo.ValueMember = "Attribute_Name"
        '
        'ChannelSource
        '
        Me.ChannelSource.DataMember = "dtPreorderAttributes"
        Me.ChannelSource.DataSource = Me.ChannelDataSet
        '
        'ChannelDataSet
        '
        Me.ChannelDataSet.DataSetName = "DsPreorderAttributes"
        Me.ChannelDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ChannelLabel
        '
        Me.ChannelLabel.AutoSize = True
        Me.ChannelLabel.Location = New System.Drawing.Point(8, 257)
        Me.ChannelLabel.Name = "ChannelLabel"
        Me.ChannelLabel.Size = New System.Drawing.Size(92, 13)
        Me.ChannelLabel.TabIndex = 33
        Me.ChannelLabel.Text = "Channel"
        '
        'ChannelUpdater
        '
        Me.ChannelUpdater.ClearBeforeFill = True
        '
        'OptionCombo
        '
        Me.OptionCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OptionCombo.FormattingEnabled = True
        Me.OptionCombo.Items.AddRange(New Object() {"COA", "CMD", "Stock Over Price", "Tag Over Price"})
        Me.OptionCombo.Location = New System.Drawing.Point(123, 335)
        Me.OptionCombo.Name = "OptionCombo"
        Me.OptionCombo.Size = New System.Drawing.Size(121, 21)
        Me.OptionCombo.TabIndex = 55
        Me.OptionCombo.Visible = False
        '
        'OptionLabel
        '
        Me.OptionLabel.AutoSize = True
        Me.OptionLabel.Location = New System.Drawing.Point(9, 338)
        Me.OptionLabel.Name = "OptionLabel"
        Me.OptionLabel.Size = New System.Drawing.Size(95, 13)
        Me.OptionLabel.TabIndex = 35
        Me.OptionLabel.Text = "Active Action   >"
        Me.OptionLabel.Visible = False
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = ""
        '
        'FlagCheck
        '
        Me.FlagCheck.AutoSize = True
        Me.FlagCheck.Location = New System.Drawing.Point(11, 382)
        Me.FlagCheck.Name = "FlagCheck"
        Me.FlagCheck.Size = New System.Drawing.Size(195, 17)
        Me.FlagCheck.TabIndex = 60
        Me.FlagCheck.Text = "Enable Inventory/ eSales Processing"
        Me.FlagCheck.UseVisualStyleBackColor = True
        '
        'SecondFlagCheck
        '
        Me.SecondFlagCheck.AutoSize = True
        Me.SecondFlagCheck.Location = New System.Drawing.Point(11, 405)
        Me.SecondFlagCheck.Name = "SecondFlagCheck"
        Me.SecondFlagCheck.Size = New System.Drawing.Size(114, 17)
        Me.SecondFlagCheck.TabIndex = 65
        Me.SecondFlagCheck.Text = "CP Web Active"
        Me.SecondFlagCheck.UseVisualStyleBackColor = True
        '
        'PrimaryCombo
        '
        Me.PrimaryCombo.DataSource = Me.AccountSource
        Me.PrimaryCombo.DisplayMember = "Attribute_Name"
        Me.PrimaryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PrimaryCombo.FormattingEnabled = True
        Me.PrimaryCombo.Location = New System.Drawing.Point(123, 146)
        Me.PrimaryCombo.Name = "PrimaryCombo"
        Me.PrimaryCombo.Size = New System.Drawing.Size(121, 21)
        Me.PrimaryCombo.TabIndex = 30
        Me.PrimaryCombo.ValueMember = "Attribute_Value"
        '
        'AccountSource
        '
        Me.AccountSource.DataMember = "dtPreorderAttributes"
        Me.AccountSource.DataSource = Me.AccountDataSet
        '
        'AccountDataSet
        '
        Me.AccountDataSet.DataSetName = "DsPreorderAttributes"
        Me.AccountDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PrimaryLabel
        '
        Me.PrimaryLabel.AutoSize = True
        Me.PrimaryLabel.Location = New System.Drawing.Point(9, 149)
        Me.PrimaryLabel.Name = "PrimaryLabel"
        Me.PrimaryLabel.Size = New System.Drawing.Size(97, 13)
        Me.PrimaryLabel.TabIndex = 39
        Me.PrimaryLabel.Text = "Web Store Inactive"
        '
        'AccountUpdater
        '
        Me.AccountUpdater.ClearBeforeFill = True
        '
        'LedgerCombo
        '
        Me.LedgerCombo.DataSource = Me.ProductSource
        Me.LedgerCombo.DisplayMember = "Attribute_Name"
        Me.LedgerCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LedgerCombo.FormattingEnabled = True
        Me.LedgerCombo.Location = New System.Drawing.Point(123, 119)
        Me.LedgerCombo.Name = "LedgerCombo"
        Me.LedgerCombo.Size = New System.Drawing.Size(121, 21)
        Me.LedgerCombo.TabIndex = 25
        Me.LedgerCombo.ValueMember = "Attribute_Value"
        '
        'ProductSource
        '
        Me.ProductSource.DataMember = "dtPreorderAttributes"
        Me.ProductSource.DataSource = Me.ProductDataSet
        '
        'ProductDataSet
        '
        Me.ProductDataSet.DataSetName = "DsPreorderAttributes"
        Me.ProductDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'LedgerLabel
        '
        Me.LedgerLabel.AutoSize = True
        Me.LedgerLabel.Location = New System.Drawing.Point(9, 122)
        Me.LedgerLabel.Name = "LedgerLabel"
        Me.LedgerLabel.Size = New System.Drawing.Size(116, 13)
        Me.LedgerLabel.TabIndex = 41
        Me.LedgerLabel.Text = "Web Store Not Transact"
        '
        'ProductUpdater
        '
        Me.ProductUpdater.ClearBeforeFill = True
        '
        'ProductLabel
        '
        Me.ProductLabel.AutoSize = True
        Me.ProductLabel.Location = New System.Drawing.Point(8, 284)
        Me.ProductLabel.Name = "ProductLabel"
        Me.ProductLabel.Size = New System.Drawing.Size(111, 13)
        Me.ProductLabel.TabIndex = 77
        Me.ProductLabel.Text = "Downloadable Item"
        '
        'TaxCombo
        '
        Me.TaxCombo.DataSource = Me.TaxSource
        Me.TaxCombo.DisplayMember = "Attribute_Value"
        Me.TaxCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TaxCombo.FormattingEnabled = True
        Me.TaxCombo.Location = New System.Drawing.Point(123, 281)
        Me.TaxCombo.Name = "TaxCombo"
        Me.TaxCombo.Size = New System.Drawing.Size(121, 21)
        Me.TaxCombo.TabIndex = 76
        Me.TaxCombo.ValueMember = "Attribute_Value"
        '
        'TaxSource
        '
        Me.TaxSource.DataMember = "dtPreorderAttributes"
        Me.TaxSource.DataSource = Me.SupplierDataSet
        '
        'SupplierDataSet
        '
        Me.SupplierDataSet.DataSetName = "DsPreorderAttributes"
        Me.SupplierDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SupplierUpdater
        '
        Me.SupplierUpdater.ClearBeforeFill = True
        '
        'SupplierCombo
        '
        Me.SupplierCombo.DataSource = Me.UserSource
        Me.SupplierCombo.DisplayMember = "Attribute_Name"
        Me.SupplierCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SupplierCombo.FormattingEnabled = True
        Me.SupplierCombo.Location = New System.Drawing.Point(123, 308)
        Me.SupplierCombo.Name = "SupplierCombo"
        Me.SupplierCombo.Size = New System.Drawing.Size(121, 21)
        Me.SupplierCombo.TabIndex = 79
        Me.SupplierCombo.ValueMember = "Attribute_Name"
        '
        'UserSource
        '
        Me.UserSource.DataMember = "dtPreorderAttributes"
        Me.UserSource.DataSource = Me.UserDataSet
        '
        'UserDataSet
        '
        Me.UserDataSet.DataSetName = "DsPreorderAttributes"
        Me.UserDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SupplierLabel
        '
        Me.SupplierLabel.AutoSize = True
        Me.SupplierLabel.Location = New System.Drawing.Point(9, 311)
        Me.SupplierLabel.Name = "SupplierLabel"
        Me.SupplierLabel.Size = New System.Drawing.Size(76, 13)
        Me.SupplierLabel.TabIndex = 78
        Me.SupplierLabel.Text = "Erp Post POD"
        '
        'UserUpdater
        '
        Me.UserUpdater.ClearBeforeFill = True
        '
        'OptionsForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(256, 503)
        Me.ControlBox = False
        Me.Controls.Add(Me.SupplierCombo)
        Me.Controls.Add(Me.SupplierLabel)
        Me.Controls.Add(Me.ProductLabel)
        Me.Controls.Add(Me.TaxCombo)
        Me.Controls.Add(Me.LedgerCombo)
        Me.Controls.Add(Me.LedgerLabel)
        Me.Controls.Add(Me.PrimaryCombo)
        Me.Controls.Add(Me.PrimaryLabel)
        Me.Controls.Add(Me.SecondFlagCheck)
        Me.Controls.Add(Me.FlagCheck)
        Me.Controls.Add(Me.OptionCombo)
        Me.Controls.Add(Me.OptionLabel)
        Me.Controls.Add(Me.ChannelCombo)
        Me.Controls.Add(Me.ChannelLabel)
        Me.Controls.Add(Me.TermsCombo)
        Me.Controls.Add(Me.TermsLabel)
        Me.Controls.Add(Me.RateCombo)
        Me.Controls.Add(Me.RateLabel)
        Me.Controls.Add(Me.ProviderCombo)
        Me.Controls.Add(Me.ProviderLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.AccountCombo)
        Me.Controls.Add(Me.OwnerCombo)
        Me.Controls.Add(Me.BranchCombo)
        Me.Controls.Add(Me.EnableCheck)
        Me.Controls.Add(Me.AccountLabel)
        Me.Controls.Add(Me.OwnerLabel)
        Me.Controls.Add(Me.BranchLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider.SetHelpKeyword(Me, "Options")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "OptionsForm2"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.Text = "P21 CP Inventory Integrator Wizard"
        CType(Me.BranchSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BranchDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContactSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContactDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TermSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TermDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProviderSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProviderDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CodeSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CodeDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookupSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookupDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChannelSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChannelDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccountSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccountDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaxSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TermsCombo As System.Windows.Forms.ComboBox
    Friend WithEvents TermsLabel As System.Windows.Forms.Label
    Friend WithEvents RateCombo As System.Windows.Forms.ComboBox
    Friend WithEvents RateLabel As System.Windows.Forms.Label
    Friend WithEvents ProviderCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ProviderLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents AccountCombo As System.Windows.Forms.ComboBox
    Friend WithEvents OwnerCombo As System.Windows.Forms.ComboBox
    Friend WithEvents BranchCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EnableCheck As System.Windows.Forms.CheckBox
    Friend WithEvents AccountLabel As System.Windows.Forms.Label
    Friend WithEvents OwnerLabel As System.Windows.Forms.Label
    Friend WithEvents BranchLabel As System.Windows.Forms.Label
    Friend WithEvents LookupDataSet As Global.BelviLio.StaDataSet
    Friend WithEvents LookupSource As System.Windows.Forms.BindingSource
    Friend WithEvents RateUpdater As Global.BelviLio.FilteredTableAdapter
    Friend WithEvents CodeDataSet As Global.BelviLio.DrwDataSet
    Friend WithEvents CodeSource As System.Windows.Forms.BindingSource
    Friend WithEvents CodeUpdater As Global.BelviLio.CodeUpdater
    Friend WithEvents ProviderDataSet As Global.BelviLio.PayCodeDataSet3
    Friend WithEvents ProviderSource As System.Windows.Forms.BindingSource
    Friend WithEvents ProviderUpdater As Global.BelviLio.ProviderUpdater
    Friend WithEvents TermDataSet As Global.BelviLio.SlsRepDataSet
    Friend WithEvents TermSource As System.Windows.Forms.BindingSource
    Friend WithEvents TermUpdater As Global.BelviLio.TableAdapter3
    Friend WithEvents ContactDataSet As Global.BelviLio.CurrencyDataSet
    Friend WithEvents ContactSource As System.Windows.Forms.BindingSource
    Friend WithEvents ContactUpdater As Global.BelviLio.ContactUpdater
    Friend WithEvents BranchDataSet As Global.BelviLio.TaxCodeDataSet
    Friend WithEvents BranchSource As System.Windows.Forms.BindingSource
    Friend WithEvents BranchUpdater As Global.BelviLio.BranchUpdater
    Friend WithEvents ChannelCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ChannelLabel As System.Windows.Forms.Label
    Friend WithEvents ChannelDataSet As Global.BelviLio.LocalizationDataSet
    Friend WithEvents ChannelSource As System.Windows.Forms.BindingSource
    Friend WithEvents ChannelUpdater As Global.BelviLio.ChannelUpdater
    Friend WithEvents OptionCombo As System.Windows.Forms.ComboBox
    Friend WithEvents OptionLabel As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents FlagCheck As System.Windows.Forms.CheckBox
    Friend WithEvents SecondFlagCheck As System.Windows.Forms.CheckBox
    Friend WithEvents PrimaryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents PrimaryLabel As System.Windows.Forms.Label
    Friend WithEvents AccountDataSet As Global.BelviLio.PayCodeDataSet4
    Friend WithEvents AccountSource As System.Windows.Forms.BindingSource
    Friend WithEvents AccountUpdater As Global.BelviLio.AccountUpdater
    Friend WithEvents LedgerCombo As System.Windows.Forms.ComboBox
    Friend WithEvents LedgerLabel As System.Windows.Forms.Label
    Friend WithEvents ProductDataSet As Global.BelviLio.PayCodeDataSet2
    Friend WithEvents ProductSource As System.Windows.Forms.BindingSource
    Friend WithEvents ProductUpdater As Global.BelviLio.ProductUpdater
    Friend WithEvents ProductLabel As System.Windows.Forms.Label
    Friend WithEvents TaxCombo As System.Windows.Forms.ComboBox
    Friend WithEvents TaxSource As System.Windows.Forms.BindingSource
    Friend WithEvents SupplierDataSet As Global.BelviLio.OverrideCodeDataSet
    Friend WithEvents SupplierUpdater As Global.BelviLio.SupplierUpdater
    Friend WithEvents SupplierCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SupplierLabel As System.Windows.Forms.Label
    Friend WithEvents UserDataSet As Global.BelviLio.GfcCodeDataSet
    Friend WithEvents UserSource As System.Windows.Forms.BindingSource
    Friend WithEvents UserUpdater As Global.BelviLio.ReportTableAdapter

End Class
