Imports BelviLio

''' <summary>
''' The menu jobs of the BelviLio window that run here, driven through their own forms (needs a
''' display: xvfb-run). The forms are used late-bound, as the tests project references no Windows Forms.
''' </summary>
Public Class FormsJobs

    Private Shared ReadOnly WindowsForms As Type = GetType(MainForm).BaseType.Assembly.GetType("System.Windows.Forms.Application")

    Private Shared Sub UseNewSettingsFile()
        DataAccess2.Config = New AppConfig(Path.Combine(Path.GetTempPath(), "belvilio-forms-" & Guid.NewGuid().ToString("N") & ".xml"))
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

    <Fact>
    Public Sub InvoiceOptionsSaveTheChosenVoucherTypes()
        UseNewSettingsFile()
        Dim form As Object = New OptionsForm
        form.Show()
        Find(form, "cmb_InvoiceType").SelectedItem = "B"
        Find(form, "cmb_tipoNotaCredito").SelectedItem = "C"
        Find(form, "Label2").PerformClick()
        form.Dispose()
        Assert.Equal("FACTURAB", DataAccess2.Config.VoucherType)
        Assert.Equal("FACTURAC", DataAccess2.Config.CreditNoteType)

        Dim reopened As Object = New OptionsForm
        reopened.Show()
        Assert.Equal("B", Find(reopened, "cmb_InvoiceType").SelectedItem)
        reopened.Dispose()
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

End Class
