''' <summary>
''' Lets the user view and change the voucher type, credit note type and Impreso flag held on
''' DataAccess2.Config. On load, stored names such as "FACTURAB" are turned into single letters to
''' pick the combo items. On save, the chosen letters are turned back into names, copied into each
''' matching Code property and persisted through WriteSettingsFile, after which a status message
''' appears.
''' </summary>
Public NotInheritable Class OptionsForm


    Private Sub OptionsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.StatusLabel.Visible = False
        Me.FirstComboBox.SelectedItem = toTip(DataAccess2.Config.VoucherType)
        Me.OptionCheckBox.Checked = DataAccess2.Config.Impreso
        Me.SecondComboBox.SelectedItem = toTip(DataAccess2.Config.CreditNoteType)
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Inverse of toTip: "B" gives "FACTURAB", and any letter outside A, B, E, M or C gives an
    ''' empty string, which save then stores.
    ''' </summary>
    Private Function sendtoTip(ByVal tip As String) As String

        sendtoTip = String.Empty

        If tip = "A" Then
            sendtoTip = "FACTURAA"
        ElseIf tip = "B" Then
            sendtoTip = "FACTURAB"
        ElseIf tip = "E" Then
            sendtoTip = "FACTURAE"
        ElseIf tip = "M" Then
            sendtoTip = "FACTURAM"
        ElseIf tip = "C" Then
            sendtoTip = "FACTURAC"
        End If

    End Function

    ''' <summary>
    ''' Maps a stored name to its combo letter, for example "FACTURAE" to "E"; an unmatched name
    ''' yields an empty string.
    ''' </summary>
    Private Function toTip(ByVal tip As String) As String

        toTip = String.Empty

        If tip = "FACTURAA" Then
            toTip = "A"
        ElseIf tip = "FACTURAB" Then
            toTip = "B"
        ElseIf tip = "FACTURAE" Then
            toTip = "E"
        ElseIf tip = "FACTURAM" Then
            toTip = "M"
        ElseIf tip = "FACTURAC" Then
            toTip = "C"
        End If

    End Function

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' A combo with no selection keeps its stored value, since SelectedItem is Nothing then.
        Dim invoiceType As String = If(Me.FirstComboBox.SelectedItem Is Nothing, DataAccess2.Config.VoucherType, sendtoTip(Me.FirstComboBox.SelectedItem.ToString()))
        Dim invoiceTypeNoteCredit As String = If(Me.SecondComboBox.SelectedItem Is Nothing, DataAccess2.Config.CreditNoteType, sendtoTip(Me.SecondComboBox.SelectedItem.ToString()))

        DataAccess2.Config.VoucherType = invoiceType
        ' Each Code property receives exactly the value of its counterpart.
        DataAccess2.Config.VoucherTypeCode = invoiceType
        DataAccess2.Config.Impreso = Me.OptionCheckBox.Checked
        DataAccess2.Config.ImpresoCode = DataAccess2.Config.Impreso
        DataAccess2.Config.CreditNoteType = invoiceTypeNoteCredit
        DataAccess2.Config.CreditNoteTypeCode = invoiceTypeNoteCredit
        ' Runs only after all six properties are assigned.
        DataAccess2.Config.WriteSettingsFile()

        ' Hidden on load, so this message shows only after a save in this session.
        Me.StatusLabel.Text = "Cambiado con éxito"
        Me.StatusLabel.Visible = True
    End Sub

End Class
