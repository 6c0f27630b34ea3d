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
