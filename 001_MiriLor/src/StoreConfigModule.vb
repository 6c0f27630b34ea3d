''' <summary>
''' Reads store settings from the shared configuration data in DatabaseHelper. DescribeRowCount
''' returns Nothing when no config file exists. When the file exists, it returns a count of stores
''' if the config reads in, or a fixed "none" string if it does not. ApplyConfigRow copies one
''' store's row into the configuration through its setters.
''' </summary>
Module StoreConfigModule
    ''' <summary>
    ''' Get the initially configured store name
    ''' </summary>
    Public Function DescribeRowCount() As String
        Dim dsSOURCE As New CustomerLookup
        ' This stays Nothing when the config file is missing, so callers can get Nothing back.
        Dim strSTORE As String = Nothing

        If DatabaseHelper.Config.myConfigFileExists() Then
            If dsSOURCE.ReadEntireConfig() Then
                dsSOURCE.LoadConfigTables()
                Dim intSTORE As Integer = DatabaseHelper.myConfigData.myConfigTables(ConfigStrings.configTableNames).Rows.Count
                ' For a table with 3 rows, this gives SET_CONFIG_STORE followed by "3".
                strSTORE = ConfigStrings.SET_CONFIG_STORE & intSTORE.ToString
            Else
                strSTORE = ConfigStrings.SET_CONFIG_STORE_NONE
            End If
        End If
        Return strSTORE
    End Function

    Public Sub ApplyConfigRow(ByVal strSTORE As String)
        ' Every setter below reads this one row, so all the values come from the store whose id
        ' matches strSTORE.
        Dim configRow As ConfigDataSet.configRow = DatabaseHelper.myConfigData.configTable.SelectByCPSTOREID(strSTORE)

        DatabaseHelper.Config.SetStoreId(configRow.cpstoreid)
        DatabaseHelper.Config.SetStationId(configRow.cpstationid)
        DatabaseHelper.Config.SetDrawerId(configRow.cpdrawerid)
        DatabaseHelper.Config.SetDefaultPayment(configRow.cppayment)
        DatabaseHelper.Config.SetLiabilityPayment(configRow.cpliabilitypayment)
        DatabaseHelper.Config.SetGiftCertPayment(configRow.cpgcpayment)
        DatabaseHelper.Config.SetDefaultSalesRep(configRow.cpslsrep)
        DatabaseHelper.Config.SetCurrencyCode(configRow.cpcurncycod)
        DatabaseHelper.Config.SetDefaultTaxCode(configRow.cptaxcod)
        DatabaseHelper.Config.SetDefaultInvLocId(configRow.cpinvloc)
        DatabaseHelper.Config.SetDefProContCode(configRow.prc_ovrd_code)
        DatabaseHelper.Config.SetDefaultGiftCardCode(configRow.cpgiftcardcod)
    End Sub
End Module
