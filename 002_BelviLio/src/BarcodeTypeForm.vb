' Loads the barcode types into a table when the form opens and preselects any type already
' configured. On OK, it stores the trimmed choice in the current settings row, writes the settings
' to the XML file and updates the in-memory config, showing green or red status text.
Partial NotInheritable Class BarcodeTypeForm

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmCpItemPropertyBag_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        XmlDataDocument1.Connection.ConnectionString = DataAccess2.BuildConnectionString()
        XmlDataDocument1.FillTable(CpItemPropertyBag1.BarcodeTable)
        ' An empty configured type leaves the list without a selection.
        If DataAccess2.Config.BarcodeType.Length > 0 Then
            Cb_Barcode.SelectedValue = DataAccess2.Config.BarcodeType
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Nothing selected or a blank value only shows the red prompt; no setting changes.
        If Cb_Barcode.SelectedValue IsNot Nothing AndAlso (Len(Trim(Cb_Barcode.SelectedValue.ToString())) > 0) Then
            DataAccess2.ApiData.Settings.GetRow(DataAccess2.Config.CurrentRow).cpbarcodtype = Trim(Cb_Barcode.SelectedValue.ToString())
            DataAccess2.ApiData.WriteXml(DataAccess2.Config.XmlFilePath)
            ' The config changes only after the XML write returns, so a failed write leaves it
            ' untouched.
            DataAccess2.Config.BarcodeType = Trim(Cb_Barcode.SelectedValue.ToString())
            Label3.Text = "Set"
            Label3.ForeColor = Color.Green
        Else
            Label3.Text = "Please Select barcode."
            Label3.ForeColor = Color.Red
        End If

    End Sub
End Class
