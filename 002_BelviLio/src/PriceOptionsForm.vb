''' <summary>
''' Lets the user pick which price column serves as the primary and the secondary price, and whether
''' price checking is on. Load turns the keys held in DataAccess2.Config into the display labels
''' shown in the two combo boxes. Save turns the chosen labels back into the same keys and writes
''' them both to the setup row and to Config, so the running session sees them without a reload. It
''' then writes the whole ApiData dataset to the XML file. The price-check box disables the
''' secondary choice while it is ticked.
''' </summary>
Public NotInheritable Class PriceOptionsForm
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Each recognised config key selects the matching label, for example "specialprice2" selects
    ''' "2nd Special Price". An empty primary key selects nothing, so save keeps failing until the
    ''' user picks one.
    ''' </summary>
    Private Sub InitAddtlSetup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DataAccess2.Config.cpaddtlreg.Length > 0 Then
            ' These labels must match the combo items and the strings tested in saveButton_Click
            ' exactly, or the round trip breaks.
            If DataAccess2.Config.cpaddtlreg = "cpprice" Then primaryPriceBox.SelectedItem = "Selling Price"
            If DataAccess2.Config.cpaddtlreg = "alternatesellingprice" Then primaryPriceBox.SelectedItem = "2nd Selling Price"
            If DataAccess2.Config.cpaddtlreg = "alternatesellingprice2" Then primaryPriceBox.SelectedItem = "3rd Selling Price"
            If DataAccess2.Config.cpaddtlreg = "specialprice1" Then primaryPriceBox.SelectedItem = "1st Special Price"
            If DataAccess2.Config.cpaddtlreg = "specialprice2" Then primaryPriceBox.SelectedItem = "2nd Special Price"
            If DataAccess2.Config.cpaddtlreg = "specialprice3" Then primaryPriceBox.SelectedItem = "3rd Special Price"
            If DataAccess2.Config.cpaddtlreg = "cpplanning" Then primaryPriceBox.SelectedItem = "Promotional Price"
        End If

        If DataAccess2.Config.cpaddtlsale.Length > 0 Then
            If DataAccess2.Config.cpaddtlsale = "cpprice" Then secondaryPriceBox.SelectedItem = "Selling Price"
            If DataAccess2.Config.cpaddtlsale = "alternatesellingprice" Then secondaryPriceBox.SelectedItem = "2nd Selling Price"
            If DataAccess2.Config.cpaddtlsale = "alternatesellingprice2" Then secondaryPriceBox.SelectedItem = "3rd Selling Price"
            If DataAccess2.Config.cpaddtlsale = "specialprice1" Then secondaryPriceBox.SelectedItem = "1st Special Price"
            If DataAccess2.Config.cpaddtlsale = "specialprice2" Then secondaryPriceBox.SelectedItem = "2nd Special Price"
            If DataAccess2.Config.cpaddtlsale = "specialprice3" Then secondaryPriceBox.SelectedItem = "3rd Special Price"
            If DataAccess2.Config.cpaddtlsale = "cpplanning" Then secondaryPriceBox.SelectedItem = "Promotional Price"
        Else
            ' An empty secondary key falls back to the promotional price. Config is not changed
            ' here, only on save.
            secondaryPriceBox.SelectedItem = "Promotional Price"
        End If

        ' If this changes the value, priceCheckBox_CheckedChanged runs and sets the secondary
        ' box's enabled state to match.
        priceCheckBox.Checked = DataAccess2.Config.PriceCheck_enabled
    End Sub

    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saving needs a non-blank primary selection. Otherwise nothing is written and only the
    ''' failure status is shown.
    ''' </summary>
    Private Sub saveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveButton.Click
        If primaryPriceBox.SelectedItem IsNot Nothing AndAlso Len(Trim(primaryPriceBox.SelectedItem.ToString)) > 0 Then
            ' The row is looked up by the sequence stored in Config. Every edit below goes to both
            ' this row and Config.
            Dim setuprow As SetupDataSet.SetupRow = DataAccess2.ApiData.Setup.GetSetupBySequence(DataAccess2.Config.cpseq)
            ' This is the reverse of the load mapping. For example, "2nd Selling Price" stores
            ' "alternatesellingprice" in the row's cpprice column and in cpaddtlreg.
            If primaryPriceBox.SelectedItem.ToString = "Selling Price" Then setuprow.cpprice = "cpprice" : DataAccess2.Config.cpaddtlreg = "cpprice"
            If primaryPriceBox.SelectedItem.ToString = "2nd Selling Price" Then setuprow.cpprice = "alternatesellingprice" : DataAccess2.Config.cpaddtlreg = "alternatesellingprice"
            If primaryPriceBox.SelectedItem.ToString = "3rd Selling Price" Then setuprow.cpprice = "alternatesellingprice2" : DataAccess2.Config.cpaddtlreg = "alternatesellingprice2"
            If primaryPriceBox.SelectedItem.ToString = "1st Special Price" Then setuprow.cpprice = "specialprice1" : DataAccess2.Config.cpaddtlreg = "specialprice1"
            If primaryPriceBox.SelectedItem.ToString = "2nd Special Price" Then setuprow.cpprice = "specialprice2" : DataAccess2.Config.cpaddtlreg = "specialprice2"
            If primaryPriceBox.SelectedItem.ToString = "3rd Special Price" Then setuprow.cpprice = "specialprice3" : DataAccess2.Config.cpaddtlreg = "specialprice3"
            If primaryPriceBox.SelectedItem.ToString = "Promotional Price" Then setuprow.cpprice = "cpplanning" : DataAccess2.Config.cpaddtlreg = "cpplanning"

            ' This branch runs even when price checking has disabled the box, so the box's last
            ' selection is still saved.
            If secondaryPriceBox.SelectedItem IsNot Nothing Then
            If secondaryPriceBox.SelectedItem.ToString = "Selling Price" Then setuprow.CpSlsPrice = "cpprice" : DataAccess2.Config.cpaddtlsale = "cpprice"
            If secondaryPriceBox.SelectedItem.ToString = "2nd Selling Price" Then setuprow.CpSlsPrice = "alternatesellingprice" : DataAccess2.Config.cpaddtlsale = "alternatesellingprice"
            If secondaryPriceBox.SelectedItem.ToString = "3rd Selling Price" Then setuprow.CpSlsPrice = "alternatesellingprice2" : DataAccess2.Config.cpaddtlsale = "alternatesellingprice2"
            If secondaryPriceBox.SelectedItem.ToString = "1st Special Price" Then setuprow.CpSlsPrice = "specialprice1" : DataAccess2.Config.cpaddtlsale = "specialprice1"
            If secondaryPriceBox.SelectedItem.ToString = "2nd Special Price" Then setuprow.CpSlsPrice = "specialprice2" : DataAccess2.Config.cpaddtlsale = "specialprice2"
            If secondaryPriceBox.SelectedItem.ToString = "3rd Special Price" Then setuprow.CpSlsPrice = "specialprice3" : DataAccess2.Config.cpaddtlsale = "specialprice3"
            If secondaryPriceBox.SelectedItem.ToString = "Promotional Price" Then setuprow.CpSlsPrice = "cpplanning" : DataAccess2.Config.cpaddtlsale = "cpplanning"
            End If

            ' Both branches clear cpplanpromo; only PriceCheck_enabled differs between them.
            If priceCheckBox.Checked = True Then
                setuprow.PriceCheck_enabled = True
                DataAccess2.Config.PriceCheck_enabled = True

                setuprow.cpplanpromo = False
                DataAccess2.Config.cpplanpromo = False
            Else
                setuprow.PriceCheck_enabled = False
                DataAccess2.Config.PriceCheck_enabled = False

                setuprow.cpplanpromo = False
                DataAccess2.Config.cpplanpromo = False
            End If

            ' Persists the edited row by writing the entire dataset. Without this the changes live
            ' only in memory until the program ends.
            DataAccess2.ApiData.WriteXml(DataAccess2.Config.xmlpath)

            statusLabel.Text = "Setup Saved"
            statusLabel.ForeColor = Color.Green
        Else
            statusLabel.Text = "Failed to Save"
            statusLabel.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' A disabled secondary box keeps its current selection and is still read by saveButton_Click.
    ''' </summary>
    Private Sub priceCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles priceCheckBox.CheckedChanged
        If priceCheckBox.Checked = True Then
            secondaryPriceBox.Enabled = False
        Else
            secondaryPriceBox.Enabled = True
        End If
    End Sub
End Class
