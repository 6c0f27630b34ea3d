''' <summary>
''' Reports a row count or an error message for a configuration table, and copies one named
''' configuration row into the API settings. GetSysConfigToText returns text only when the API
''' settings are active. It then calls Load on the session, if available, and counts the rows in the
''' shared DataTable1. GetConfigRowForname looks up a row by name and passes its values to the
''' ApiSettings setters.
''' </summary>
Module ArchiveService
    Public Function GetSysConfigToText() As String
        Dim adpSystem As New CashDrawerSession
        ' Stays Nothing when the API settings are not active, so callers can receive Nothing as
        ' well as either message.
        Dim strReturn As String = Nothing
        If DataAccess2.ApiSettings.GetActive() Then
            If adpSystem.IsAvailable() Then
                adpSystem.Load()
                Dim count As Integer = DataAccess2.Helper.TableCollection("DataTable1").Rows.Count
                ' With three rows in DataTable1, the result is "Count 3".
                strReturn = "Count " + count.ToString
            Else
                strReturn = "unable to access the Systemconfig table"
            End If

        End If

        Return strReturn

    End Function
    Public Sub GetConfigRowForname(ByVal configname As String)
        Dim row As StoreDataSet.configRow = DataAccess2.Helper.Configs.mfrConfigRowByName(configname)
        ' The setters run one after another, so an exception partway through leaves the earlier
        ' settings already changed.
        DataAccess2.ApiSettings.SetStoreid(row.cpstoreid)
        DataAccess2.ApiSettings.Setstationid(row.cpstationid)
        DataAccess2.ApiSettings.SetdrawerID(row.cpdrawerid)
        DataAccess2.ApiSettings.SetPayment(row.cppayment)
        DataAccess2.ApiSettings.SetLiabilityPayment(row.cpliabilitypayment)
        DataAccess2.ApiSettings.SetGiftCardPayment(row.GcPayment)
        DataAccess2.ApiSettings.SetSalesRep(row.SalesRep)
        DataAccess2.ApiSettings.SetCurrencyCode(row.cpcurncycod)
        DataAccess2.ApiSettings.SetTaxCode(row.cptaxcod)
        DataAccess2.ApiSettings.SetInvoiceLocation(row.cpinvloc)
        DataAccess2.ApiSettings.SetPriceOverrideCode(row.prc_ovrd_code)
        DataAccess2.ApiSettings.SetGiftCardCode(row.cpgiftcardcod)
    End Sub

End Module
