Imports System.Windows.Forms
Imports BelviLio

''' <summary>The menu jobs of the BelviLio window that run here, driven through their own forms (needs a display: xvfb-run).</summary>
Public Class FormsJobs

    Private Shared Sub UseNewSettingsFile()
        DataAccess2.Config = New AppConfig(Path.Combine(Path.GetTempPath(), "belvilio-forms-" & Guid.NewGuid().ToString("N") & ".xml"))
    End Sub

    Private Shared Function Find(ByVal form As Form, ByVal name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>Closes every message box or dialog a job opens over the form, as the user would.</summary>
    Private Shared Function CloseDialogsOver(ByVal form As Form) As Timer
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each open As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                        If open IsNot form Then open.Close()
                                    Next
                                End Sub
        closer.Start()
        Return closer
    End Function

    <Fact>
    Public Sub StartShowsTheUnlicensedStateAndPollsTheServices()
        UseNewSettingsFile()
        DataAccess2.IsActive = False
        Using form As New MainForm, closer As Timer = CloseDialogsOver(form)
            form.Show()
            Dim bar As StatusStrip = CType(Find(form, "StatusStrip"), StatusStrip)
            Assert.Equal(Drawing.Color.Red, bar.Items("ErrorCount").ForeColor)
            Dim until As Date = Now.AddSeconds(10)
            While bar.Items("LastEntry").Text = String.Empty AndAlso Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            Assert.Equal(" -=-=-==-", bar.Items("LastEntry").Text)
        End Using
    End Sub

    <Fact>
    Public Sub KeyEntryRefusesAKeyAndClearsIt()
        UseNewSettingsFile()
        DataAccess2.IsActive = False
        Using form As New KeyEditForm, closer As Timer = CloseDialogsOver(form)
            form.Show()
            Find(form, "keynametextbox").Text = "Front store"
            Find(form, "keyvaluetextbox").Text = "ABCD-1234"
            CType(Find(form, "okbutton"), Button).PerformClick()
            Assert.True(form.Visible)
        End Using
        Assert.False(DataAccess2.IsActive)
        Assert.Equal(String.Empty, DataAccess2.Config.GetKeyName())
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsAssemblyInfo()
        DataAccess2.LoadAssemblyInfo()
        Using form As New InfoForm
            form.Show()
            Assert.Equal(DataAccess2.AssemblyTitle, Find(form, "ca").Text)
            Assert.Equal(DataAccess2.VersionText, Find(form, "by").Text)
        End Using
    End Sub

    <Fact>
    Public Sub InvoiceOptionsSaveTheChosenVoucherTypes()
        UseNewSettingsFile()
        Using form As New OptionsForm
            form.Show()
            CType(Find(form, "cmb_InvoiceType"), ComboBox).SelectedItem = "B"
            CType(Find(form, "cmb_tipoNotaCredito"), ComboBox).SelectedItem = "C"
            CType(Find(form, "Label2"), Button).PerformClick()
        End Using
        Assert.Equal("FACTURAB", DataAccess2.Config.VoucherType)
        Assert.Equal("FACTURAC", DataAccess2.Config.CreditNoteType)

        Using form As New OptionsForm
            form.Show()
            Assert.Equal("B", CType(Find(form, "cmb_InvoiceType"), ComboBox).SelectedItem)
        End Using
    End Sub

    <Fact>
    Public Sub PriceOptionsWithoutALevelAreNotSaved()
        UseNewSettingsFile()
        Using form As New PriceOptionsForm
            form.Show()
            CType(Find(form, "btnSave"), Button).PerformClick()
            Assert.Equal("Failed to Save", Find(form, "lblError").Text)
        End Using
    End Sub

End Class
