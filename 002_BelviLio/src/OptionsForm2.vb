''' <summary>
''' A WinForms options dialog that loads lookup lists into combo boxes, selects each one's stored
''' value from DataAccess2.Config, and writes the user's choices back on Save. EnableCheck controls
''' whether the other settings can be edited, and when Config.P21IsEnabled is True the combos stay
''' locked whatever EnableCheck says. Changing PrimaryCombo or SupplierCombo runs a check through
''' DataAccess2.ValidateCredentials and colours both boxes by the result. Each list must be filled
''' before its SelectedValue is assigned, because a value is only selected if it exists in the bound
''' table.
''' </summary>
Public NotInheritable Class OptionsForm2


    ''' <summary>
    ''' Each block points an adapter at the current connection string, fills its DataSet table, and
    ''' then selects the saved code; a code missing from the loaded table leaves the combo without a
    ''' selection.
    ''' </summary>
    Private Sub OptionsForm2_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.UserUpdater.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Me.UserUpdater.Fill(Me.UserDataSet.CodeTable)
        Me.SupplierCombo.SelectedValue = DataAccess2.Config.SupplierCode

        Me.ProductUpdater.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Me.ProductUpdater.Fill(Me.ProductDataSet.PayCodeTable)
        Me.LedgerCombo.SelectedValue = DataAccess2.Config.LedgerCode

        Me.AccountUpdater.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Me.AccountUpdater.Fill(Me.AccountDataSet.PayCodes)
        Me.PrimaryCombo.SelectedValue = DataAccess2.Config.PrimaryCode

        Me.RateUpdater.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        ' Unlike the plain Fill calls, this list and the next are narrowed to rows for
        ' Config.CompanyCode.
        Me.RateUpdater.FillByCode(Me.LookupDataSet.StaTable, DataAccess2.Config.CompanyCode)
        Me.BranchCombo.SelectedValue = DataAccess2.Config.BranchCode

        Me.CodeUpdater.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Me.CodeUpdater.FillByCode(Me.CodeDataSet.DrwTable, DataAccess2.Config.CompanyCode)
        Me.OwnerCombo.SelectedValue = DataAccess2.Config.OwnerCode

        Me.ProviderUpdater.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Me.ProviderUpdater.Fill(Me.ProviderDataSet.PayCodeTable)
        Me.AccountCombo.SelectedValue = DataAccess2.Config.AccountCode

        Me.TermUpdater.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Me.TermUpdater.Fill(Me.TermDataSet.SyUsrTable)
        Me.ProviderCombo.SelectedValue = DataAccess2.Config.ProviderCode

        Me.ContactUpdater.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Me.ContactUpdater.Fill(Me.ContactDataSet.CurrencyCodeTable)
        Me.RateCombo.SelectedValue = DataAccess2.Config.RateCode

        Me.BranchUpdater.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Me.BranchUpdater.Fill(Me.BranchDataSet.TaxCodeTable)
        Me.TermsCombo.SelectedValue = DataAccess2.Config.TermsCode

        Me.ChannelUpdater.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Me.ChannelUpdater.Fill(Me.ChannelDataSet.LocTable)
        Me.ChannelCombo.SelectedValue = DataAccess2.Config.ChannelCode

        Me.SupplierUpdater.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        Me.SupplierUpdater.Fill(Me.SupplierDataSet.ReasonCodes)
        Me.TaxCombo.SelectedValue = DataAccess2.Config.TaxCode

        'CHECKBOX VALUES READ FROM XML
        Me.OptionCombo.SelectedItem = DataAccess2.Config.OptionValue

        ' Setting Checked raises CheckedChanged only when the value actually changes, so the
        ' handler below may already have run at this point.
        Me.EnableCheck.Checked = DataAccess2.Config.CP_ENABLE_INVENTORY_SEEDING
        Me.FlagCheck.Checked = DataAccess2.Config.FlagEnabled
        Me.SecondFlagCheck.Checked = DataAccess2.Config.SecondFlagEnabled


        ' Disables the dependent controls so the form opens in the right state even if
        ' CheckedChanged did not fire.
        If Not Me.EnableCheck.Checked Then
            Me.BranchCombo.Enabled = False
            Me.OwnerCombo.Enabled = False
            Me.AccountCombo.Enabled = False
            Me.PrimaryCombo.Enabled = False
            Me.LedgerCombo.Enabled = False
            Me.ProviderCombo.Enabled = False
            Me.RateCombo.Enabled = False
            Me.TermsCombo.Enabled = False
            Me.ChannelCombo.Enabled = False
            Me.OptionCombo.Enabled = False
            Me.FlagCheck.Enabled = False
            Me.SecondFlagCheck.Enabled = False
            Me.TaxCombo.Enabled = False
            Me.SupplierCombo.Enabled = False

        End If
        ' Runs last so the P21 lock overrides anything enabled above.
        InventoryEnabledCB()
    End Sub


    ''' <summary>
    ''' Turns all fourteen dependent controls on or off together with EnableCheck, then reapplies
    ''' the P21 lock. Because of that lock, checking the box while P21IsEnabled is True re-enables
    ''' only FlagCheck and SecondFlagCheck.
    ''' </summary>
    Private Sub InventoryEnabledCB(sender As Object, e As EventArgs) Handles EnableCheck.CheckedChanged


        If Not Me.EnableCheck.Checked Then
            Me.BranchCombo.Enabled = False
            Me.OwnerCombo.Enabled = False
            Me.AccountCombo.Enabled = False
            Me.PrimaryCombo.Enabled = False
            Me.LedgerCombo.Enabled = False
            Me.ProviderCombo.Enabled = False
            Me.RateCombo.Enabled = False
            Me.TermsCombo.Enabled = False
            Me.ChannelCombo.Enabled = False
            Me.OptionCombo.Enabled = False
            Me.FlagCheck.Enabled = False
            Me.SecondFlagCheck.Enabled = False
            Me.TaxCombo.Enabled = False
            Me.SupplierCombo.Enabled = False

        ElseIf EnableCheck.Checked Then

            Me.BranchCombo.Enabled = True
            Me.OwnerCombo.Enabled = True
            Me.AccountCombo.Enabled = True
            Me.PrimaryCombo.Enabled = True
            Me.LedgerCombo.Enabled = True
            Me.ProviderCombo.Enabled = True
            Me.RateCombo.Enabled = True
            Me.TermsCombo.Enabled = True
            Me.ChannelCombo.Enabled = True
            Me.OptionCombo.Enabled = True
            Me.FlagCheck.Enabled = True
            Me.SecondFlagCheck.Enabled = True
            Me.TaxCombo.Enabled = True
            Me.SupplierCombo.Enabled = True

        End If
        InventoryEnabledCB()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Collects every control's value and hands it to Config. A combo with no selection yields an
    ''' empty string whichever read method is used.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click


        ' This is assigned outside the Try below, so it is kept even when the wizard call throws.
        DataAccess2.Config.OptionValue = Convert.ToString(Me.OptionCombo.SelectedItem)
        Dim inventoryEnabled As Boolean = Me.EnableCheck.Checked
        ' Convert.ToString turns a Nothing SelectedValue into String.Empty, for example when the
        ' saved code was not found in the list.
        Dim branchCode As String = Convert.ToString(Me.BranchCombo.SelectedValue)
        Dim ownerCode As String = Convert.ToString(Me.OwnerCombo.SelectedValue)
        Dim accountCode As String = Convert.ToString(Me.AccountCombo.SelectedValue)
        Dim providerCode As String = Convert.ToString(Me.ProviderCombo.SelectedValue)
        Dim rateCode As String = Convert.ToString(Me.RateCombo.SelectedValue)
        Dim termsCode As String
        Try
            ' Calling ToString on a Nothing SelectedValue throws, and the Catch turns that into
            ' String.Empty, the same result Convert.ToString gives.
            termsCode = Me.TermsCombo.SelectedValue.ToString()
        Catch
            termsCode = String.Empty
        End Try

        Dim channelCode As String = Convert.ToString(Me.ChannelCombo.SelectedValue)
        Dim optionValue As String = Convert.ToString(Me.OptionCombo.SelectedItem)
        Dim flagEnabled As Boolean = Me.FlagCheck.Checked
        Dim secondFlagEnabled As Boolean = Me.SecondFlagCheck.Checked

        'ENABLE WEB INV PROCESSING & DATE ERP PRE HOOK WAS ADDED
        Dim primaryCode As String
        Try
            primaryCode = Me.PrimaryCombo.SelectedValue.ToString()
        Catch
            primaryCode = String.Empty
        End Try
        Dim ledgerCode As String = Convert.ToString(Me.LedgerCombo.SelectedValue)
        Dim taxCode As String
        Try
            taxCode = Me.TaxCombo.SelectedValue.ToString()
        Catch
            taxCode = String.Empty
        End Try
        Dim supplierCode As String
        Try
            supplierCode = Me.SupplierCombo.SelectedValue.ToString()
        Catch
            supplierCode = String.Empty
        End Try



        Try
            ' Arguments are positional, thirteen of them, so their order must match the method's
            ' parameter list exactly.
            DataAccess2.Config.CP_WEB_CONFIG_SETTINGS_WIZ(inventoryEnabled,
                                                            branchCode, ownerCode, accountCode, providerCode, rateCode, termsCode, channelCode, optionValue, flagEnabled, secondFlagEnabled, primaryCode, ledgerCode)
            ' TaxCode and SupplierCode are stored separately, and only when the wizard call did
            ' not throw.
            DataAccess2.Config.TaxCode = taxCode
            DataAccess2.Config.SupplierCode = supplierCode
            StatusLabel.Text = "Settings Saved."
            StatusLabel.ForeColor = Color.Green
            StatusLabel.Visible = True

        Catch ex As Exception
            ' Any failure from the save is shown in red on the form instead of propagating.
            StatusLabel.Text = ex.Message
            StatusLabel.ForeColor = Color.Red
            StatusLabel.Visible = True
        End Try


    End Sub

    ''' <summary>
    ''' When Config.P21IsEnabled is True, disables the twelve combos but leaves both flag checkboxes
    ''' alone. It does not set StatusLabel.Visible, so the message shows only if the label is
    ''' already visible.
    ''' </summary>
    Private Sub InventoryEnabledCB()
        If DataAccess2.Config.P21IsEnabled Then
            Me.BranchCombo.Enabled = False
            Me.OwnerCombo.Enabled = False
            Me.AccountCombo.Enabled = False
            Me.PrimaryCombo.Enabled = False
            Me.LedgerCombo.Enabled = False
            Me.ProviderCombo.Enabled = False
            Me.RateCombo.Enabled = False
            Me.TermsCombo.Enabled = False
            Me.ChannelCombo.Enabled = False
            Me.OptionCombo.Enabled = False
            Me.TaxCombo.Enabled = False
            Me.SupplierCombo.Enabled = False
            ' Whichever status message was shown before is replaced here.
            Me.StatusLabel.ForeColor = Color.Green
            Me.StatusLabel.Text = "P21 Inventory Enabled"
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever PrimaryCombo's selection changes, including changes made by data binding
    ''' during Load.
    ''' </summary>
    Private Sub Preorder_IsItemPrerderableCB(sender As Object, e As EventArgs) Handles PrimaryCombo.SelectedIndexChanged
        ' And evaluates both tests, which is harmless here because neither operand can throw.
        If Not Me.PrimaryCombo.SelectedValue Is Nothing And
            Not Me.SupplierCombo.SelectedValue Is Nothing Then

            Preorder_IsItemPrerderableCB()

        End If
    End Sub
    ''' <summary>
    ''' Repeats the Nothing checks so it can be called on its own, because SelectedValue is
    ''' converted with ToString, which would throw on Nothing.
    ''' </summary>
    Private Sub Preorder_IsItemPrerderableCB()
        If Not Me.PrimaryCombo.SelectedValue Is Nothing And
            Not Me.SupplierCombo.SelectedValue Is Nothing Then

            ' When ValidateCredentials returns False, both combos turn pink and the message is
            ' shown in red. When it returns True, they turn green and the status label is hidden,
            ' which also hides any earlier save message.
            If Not DataAccess2.ValidateCredentials(Me.PrimaryCombo.SelectedValue.ToString(), Me.SupplierCombo.SelectedValue.ToString()) Then


                Me.PrimaryCombo.BackColor = Color.LightPink
                Me.SupplierCombo.BackColor = Color.LightPink
                Me.StatusLabel.Text = "'Action On No Sale' and 'Preorder Available' must be mapped to seperate attributes"
                Me.StatusLabel.ForeColor = Color.Red
                Me.StatusLabel.Visible = True
            Else
                Me.PrimaryCombo.BackColor = Color.LightGreen
                Me.SupplierCombo.BackColor = Color.LightGreen
                Me.StatusLabel.Visible = False
            End If

        End If
    End Sub


    ''' <summary>
    ''' The same check as for PrimaryCombo, so whichever of the pair changes, the other is checked
    ''' against it.
    ''' </summary>
    Private Sub Preorder_IsItemPrerderableSelection(sender As Object, e As EventArgs) Handles SupplierCombo.SelectedIndexChanged
        If Not Me.PrimaryCombo.SelectedValue Is Nothing And
           Not Me.SupplierCombo.SelectedValue Is Nothing Then

            Preorder_IsItemPrerderableCB()

        End If
    End Sub

End Class
