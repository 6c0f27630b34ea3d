Imports BelviLio

''' <summary>
''' The menu jobs of the BelviLio window that run here, driven through their own forms (needs a
''' display: xvfb-run). The forms are used late-bound, as the tests project references no Windows Forms.
''' </summary>
Public Class FormsJobs

    Private Shared ReadOnly WindowsForms As Type = GetType(MainForm).BaseType.Assembly.GetType("System.Windows.Forms.Application")

    Friend Shared Sub UseNewSettingsFile()
        DataAccess2.Config = New AppConfig(CoreSettings.TempFile())
        DataAccess2.IsActive = False
    End Sub

    Friend Shared Function Find(ByVal form As Object, ByVal name As String) As Object
        Return form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>Closes every message box or dialog a job opens over the form, as the user would.</summary>
    Private Shared Function CloseDialogsOver(ByVal form As Object) As Threading.Timer
        Dim closeOthers As New Action(Sub()
                                          For Each open As Object In Enumerable.ToArray(CType(WindowsForms.GetProperty("OpenForms").GetValue(Nothing), IEnumerable).Cast(Of Object)())
                                              If open IsNot form Then open.Close()
                                          Next
                                      End Sub)
        Return New Threading.Timer(Sub() form.BeginInvoke(closeOthers), Nothing, 200, 200)
    End Function

    <Fact>
    Public Sub StartShowsTheUnlicensedStateAndPollsTheServices()
        UseNewSettingsFile()
        Dim form As Object = New MainForm
        Using closer As Threading.Timer = CloseDialogsOver(form)
            form.Show()
            Dim bar As Object = Find(form, "StatusStrip")
            Assert.Equal("Red", bar.Items("ErrorCount").ForeColor.Name)
            Dim until As Date = Now.AddSeconds(10)
            While bar.Items("LastEntry").Text = String.Empty AndAlso Now < until
                WindowsForms.GetMethod("DoEvents").Invoke(Nothing, Nothing)
                Threading.Thread.Sleep(50)
            End While
            Assert.Equal(" -=-=-==-", bar.Items("LastEntry").Text)
        End Using
        form.Dispose()
    End Sub

    <Fact>
    Public Sub KeyEntryRefusesAKeyAndClearsIt()
        UseNewSettingsFile()
        Dim form As Object = New KeyEditForm
        form.Show()
        Using closer As Threading.Timer = CloseDialogsOver(form)
            Find(form, "keynametextbox").Text = "Front store"
            Find(form, "keyvaluetextbox").Text = "ABCD-1234"
            Find(form, "okbutton").PerformClick()
            Assert.True(form.Visible)
        End Using
        form.Dispose()
        Assert.False(DataAccess2.IsActive)
        Assert.Equal(String.Empty, DataAccess2.Config.GetKeyName())
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsAssemblyInfo()
        DataAccess2.LoadAssemblyInfo()
        Dim form As Object = New InfoForm
        form.Show()
        Assert.Equal(DataAccess2.AssemblyTitle, Find(form, "ca").Text)
        Assert.Equal(DataAccess2.VersionText, Find(form, "by").Text)
        form.Dispose()
    End Sub

    ''' <summary>Each dialog is saved and the settings read again (LoadSettings), so each save must reach the file.</summary>
    <Fact>
    Public Sub SettingsDialogsAreSavedToTheFileAndLoadBack()
        UseNewSettingsFile()
        Dim database As Object = New DatabaseConnectionForm
        database.Show()
        Find(database, "ServerComboBox").Text = "127.0.0.1,14330"
        Find(database, "UserNameTextBox").Text = "sa"
        Find(database, "DatabaseTextBox").Text = "shop"
        Find(database, "PasswordTextBox").Text = "s3cret"
        Find(database, "SaveButton").PerformClick()
        database.Dispose()
        DataAccess2.LoadSettings()
        Dim options As Object = New OptionsForm
        options.Show()
        Find(options, "cmb_InvoiceType").SelectedItem = "B"
        Find(options, "cmb_tipoNotaCredito").SelectedItem = "C"
        Find(options, "Label2").PerformClick()
        options.Dispose()
        DataAccess2.LoadSettings()
        Dim credentials As Object = New ConnectionSettingsForm
        credentials.Show()
        Find(credentials, "tbStoreLogin").Text = "store"
        Find(credentials, "tbWebServiceKey").Text = "stand-in-key"
        Find(credentials, "btTestConnection").PerformClick()
        credentials.Dispose()
        DataAccess2.LoadSettings()

        database = New DatabaseConnectionForm
        database.Show()
        Assert.Equal("s3cret", Find(database, "PasswordTextBox").Text)
        database.Dispose()
        Assert.EndsWith("s3cret", DataAccess2.BuildConnectionString())
        options = New OptionsForm
        options.Show()
        Assert.Equal("B", Find(options, "cmb_InvoiceType").SelectedItem)
        Assert.Equal("C", Find(options, "cmb_tipoNotaCredito").SelectedItem)
        options.Dispose()
        credentials = New ConnectionSettingsForm
        credentials.Show()
        Assert.Equal("store", Find(credentials, "tbStoreLogin").Text)
        Assert.Equal("stand-in-key", Find(credentials, "tbWebServiceKey").Text)
        credentials.Dispose()
    End Sub

    <Fact>
    Public Sub OptionsWithoutAStoredInvoiceTypeAreSaved()
        UseNewSettingsFile()
        Dim options As Object = New OptionsForm
        options.Show()
        Find(options, "cb_docImpreso").Checked = True
        Find(options, "Label2").PerformClick()
        options.Dispose()
        Assert.True(DataAccess2.Config.Impreso)
    End Sub

    <Fact>
    Public Sub MappingOpensWithoutTablesWhenTheirQueryFails()
        UseNewSettingsFile()
        Dim form As Object = New MappingForm
        form.Show()
        Assert.Equal(0, Find(form, "dropdown_tablename").Items.Count)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub MappingAddWithoutATableAddsNothing()
        UseNewSettingsFile()
        Dim form As Object = New MappingForm
        form.Show()
        Dim mappings As Integer = DataAccess2.ApiData.CustomItemAttr.Rows.Count
        Find(form, "add_button").PerformClick()
        Assert.Equal(mappings, DataAccess2.ApiData.CustomItemAttr.Rows.Count)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub PriceOptionsWithoutALevelAreNotSaved()
        UseNewSettingsFile()
        Dim form As Object = New PriceOptionsForm
        form.Show()
        Find(form, "btnSave").PerformClick()
        Assert.Equal("Failed to Save", Find(form, "lblError").Text)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub PriceOptionsWithAnUnknownSalesLevelAreSaved()
        UseNewSettingsFile()
        DataAccess2.Config.cpaddtlreg = "cpprice"
        DataAccess2.Config.cpaddtlsale = "retired"
        Dim form As Object = New PriceOptionsForm
        form.Show()
        Find(form, "cmbRegPrice").SelectedItem = "Promotional Price"
        Find(form, "btnSave").PerformClick()
        Assert.Equal("Setup Saved", Find(form, "lblError").Text)
        Assert.Equal("cpplanning", DataAccess2.Config.cpaddtlreg)
        Assert.Equal("retired", DataAccess2.Config.cpaddtlsale)
        form.Dispose()
    End Sub

End Class
